''' <summary>
''' Built-in stroke font. Every glyph is a list of line segments in a fixed cell, stored as vertex
''' pairs: vertices 1 and 2 form the first segment, 3 and 4 the second, and so on. Glyphs that are
''' not defined report a vertex count of zero, so callers can treat them as blank without a special
''' case.
''' </summary>
Friend Class GCadTextAsVector
    ''' <summary>
    ''' The array is indexed directly by character code. Declared with upper bound 256, it holds
    ''' slots 0 to 256. Only 33 to 249 are ever filled, and VertexCount refuses anything outside
    ''' that range, so slots 0 to 32 and 250 to 256 stay empty. Any slot that MapFont never touches
    ''' keeps Vert = Nothing, which is how "no glyph" is represented.
    ''' </summary>
    Private xFont(256) As RkFont

    ''' <summary>
    ''' One glyph. Vert is filled from index 1, and index 0 is left at its default (0,0) and never
    ''' drawn. That is why UBound(Vert) equals the number of vertices in use.
    ''' </summary>
    Private Structure RkFont
        ''' <summary>
        ''' Always an even count, because the vertices are consumed in pairs as independent
        ''' segments. An odd count would leave a final vertex with no partner. Nothing in the code
        ''' enforces this, so every new glyph has to keep it.
        ''' </summary>
        Dim Vert() As FontCoord
        ''' <summary>
        ''' When greater than zero, this value replaces UBound(Vert) as the vertex count. It must
        ''' never exceed UBound(Vert), or callers would ask GetVert for indices past the end of the
        ''' array. It is zero, and therefore ignored, for every glyph except 33.
        ''' </summary>
        Dim VertexCountOverride As Integer
    End Structure

    Private Const PIgra = 3.14159265358979

    ''' <summary>
    ''' Single-precision coordinates in glyph-cell units. Across the whole table, x runs from 20 to
    ''' 100 and y from 20 to 200. Larger y is lower in the cell: capitals span 20 to 160, and the
    ''' tails of 44, 59, 103, 112, 113 and 121 extend past 160 to 180 or 200. A consumer working in
    ''' a y-up space has to invert y.
    ''' </summary>
    Public Structure FontCoord
        ''' <summary>
        ''' Every x that MapFont writes is a multiple of 10 between 20 and 100, so any scale that
        ''' turns 10 units into a whole number keeps every vertex on a whole-number grid.
        ''' </summary>
        Dim x As Single
        ''' <summary>
        ''' Every y that MapFont writes is also a multiple of 10. Several symmetric glyphs are
        ''' centred on (60,90), which is halfway between 20 and 100 on x and halfway between 20 and
        ''' 160 on y.
        ''' </summary>
        Dim y As Single
    End Structure

    ''' <summary>
    ''' The whole table is built once per instance here. After the constructor returns,
    ''' FontInitialized is True and every GetVert and VertexCount call works on a complete table.
    ''' </summary>
    Public Sub New()
        ' Each instance owns its own xFont array because the field is not Shared, so every New
        ' runs the whole MapFont fill again, and creating many instances repeats that work each
        ' time.
        MapFont()
    End Sub

    ''' <summary>
    ''' Only MapFont writes this flag, and the constructor always runs MapFont. In practice it is
    ''' True for every constructed instance. The checks on it only guard calls made during
    ''' construction, before MapFont has run.
    ''' </summary>
    Private FontInitialized As Boolean
    ''' <summary>
    ''' Returns one vertex through the ByRef arguments. iChar must be between 0 and 256 and must
    ''' have a glyph: a slot with Vert = Nothing throws instead of returning zeros. v must be
    ''' between 1 and VertexCount(iChar), so check VertexCount first. v = 0 returns the unused (0,0)
    ''' entry rather than part of the glyph.
    ''' </summary>
    Public Sub GetVert(ByVal iChar As Integer, ByVal v As Integer, ByRef x As Single, ByRef y As Single)
        ' If the flag is False, x and y are left exactly as the caller passed them, so the
        ' caller's previous values survive.
        If FontInitialized Then
            ' Nothing here checks bounds. An iChar outside 0 to 256, or a v above UBound(Vert),
            ' raises IndexOutOfRangeException, and a slot whose Vert is Nothing raises
            ' NullReferenceException.
            x = xFont(iChar).Vert(v).x
            ' This reads the same array element as the line above, so if the x read succeeded this
            ' one does too, and the caller never gets a new x paired with an old y.
            y = xFont(iChar).Vert(v).y
        End If
    End Sub

    ''' <summary>
    ''' Returns the same vertex as the Sub overload, as a value. Because FontCoord is a Structure,
    ''' the caller gets a copy and cannot change the table through it. The index rules are the same
    ''' as for the Sub: a glyph must exist, and iv must be between 1 and VertexCount.
    ''' </summary>
    Public Function GetVert(ByVal iChar As Integer, ByVal iv As Integer) As FontCoord
        ' Before initialization this returns (0,0) instead of throwing. A caller cannot tell that
        ' apart from a real vertex at the origin, but that vertex never occurs in the table, where
        ' x is at least 20.
        If Not FontInitialized Then Return CType(Nothing, FontCoord)
        ' Unlike the overload, this reads the table with no check that iChar has a glyph. Callers
        ' must have checked VertexCount(iChar) > 0.
        GetVert.x = xFont(iChar).Vert(iv).x
        ' Both fields of the returned value are assigned, so nothing from its default value
        ' survives. A bad index fails here with the same exceptions as in the Sub overload.
        GetVert.y = xFont(iChar).Vert(iv).y
    End Function
    ''' <summary>
    ''' Fills the glyph table. Each block has the same shape: ReDim Vert(n) where n is the even
    ''' vertex count, then vertices 1 to n as pairs. Character codes are filled in ascending order,
    ''' but the order only matters for readability, since each block touches its own slot. When
    ''' adding a glyph, give it a slot between 33 and 249 or VertexCount will hide it. Also keep n
    ''' equal to the last vertex index written, because UBound is what gets reported.
    ''' </summary>
    Private Sub MapFont()

        ' The flag is set before any glyph is filled. Nothing reads the table until the
        ' constructor returns, so the partial state is never seen.
        FontInitialized = True

        ' This override of 4 equals UBound(Vert) after the ReDim below. For example, Vert(4) has
        ' indices 0 to 4, and UBound is 4. The reported count is therefore the same with or
        ' without the override. If this glyph is ever resized, the override has to change with it,
        ' or it would keep reporting 4.
        xFont(33).VertexCountOverride = 4
        ' Two separate strokes on x = 60: the first from y 20 to 120, the second from y 140 to
        ' 160. The gap between them comes from the pairing. Vertices 2 and 3 are not joined,
        ' because each pair is its own segment.
        ReDim xFont(33).Vert(4)
        xFont(33).Vert(1).x = 60
        xFont(33).Vert(1).y = 20
        xFont(33).Vert(2).x = 60
        xFont(33).Vert(2).y = 120
        xFont(33).Vert(3).x = 60
        xFont(33).Vert(3).y = 140
        xFont(33).Vert(4).x = 60
        xFont(33).Vert(4).y = 160
        ' Vertices 1-2 and 3-4 are unrelated segments. No line is drawn from vertex 2 to vertex 3.
        ' The same holds between any two pairs in every glyph.
        ReDim xFont(34).Vert(4)
        xFont(34).Vert(1).x = 50
        xFont(34).Vert(1).y = 20
        xFont(34).Vert(2).x = 40
        xFont(34).Vert(2).y = 50
        xFont(34).Vert(3).x = 70
        xFont(34).Vert(3).y = 20
        xFont(34).Vert(4).x = 60
        xFont(34).Vert(4).y = 50
        ' Eight vertices give four segments: two vertical strokes at x 40 and x 80, and two
        ' horizontal strokes at y 60 and y 120.
        ReDim xFont(35).Vert(8)
        xFont(35).Vert(1).x = 40
        xFont(35).Vert(1).y = 20
        xFont(35).Vert(2).x = 40
        xFont(35).Vert(2).y = 160
        xFont(35).Vert(3).x = 80
        xFont(35).Vert(3).y = 20
        xFont(35).Vert(4).x = 80
        xFont(35).Vert(4).y = 160
        xFont(35).Vert(5).x = 20
        xFont(35).Vert(5).y = 60
        xFont(35).Vert(6).x = 100
        xFont(35).Vert(6).y = 60
        xFont(35).Vert(7).x = 20
        xFont(35).Vert(7).y = 120
        xFont(35).Vert(8).x = 100
        xFont(35).Vert(8).y = 120
        ' From here on, most glyphs are polylines written out as separate segments. Each interior
        ' point appears twice, as the end of one pair and the start of the next. For example,
        ' vertices 2 and 3 are both (80,140). A polyline of k points therefore needs 2(k - 1)
        ' vertices. Dropping one of the repeated points shifts every later pair and scrambles the
        ' rest of the glyph.
        ReDim xFont(36).Vert(20)
        xFont(36).Vert(1).x = 20
        xFont(36).Vert(1).y = 140
        xFont(36).Vert(2).x = 80
        xFont(36).Vert(2).y = 140
        xFont(36).Vert(3).x = 80
        xFont(36).Vert(3).y = 140
        xFont(36).Vert(4).x = 100
        xFont(36).Vert(4).y = 120
        xFont(36).Vert(5).x = 100
        xFont(36).Vert(5).y = 120
        xFont(36).Vert(6).x = 100
        xFont(36).Vert(6).y = 110
        xFont(36).Vert(7).x = 100
        xFont(36).Vert(7).y = 110
        xFont(36).Vert(8).x = 80
        xFont(36).Vert(8).y = 90
        xFont(36).Vert(9).x = 80
        xFont(36).Vert(9).y = 90
        xFont(36).Vert(10).x = 40
        xFont(36).Vert(10).y = 90
        xFont(36).Vert(11).x = 40
        xFont(36).Vert(11).y = 90
        xFont(36).Vert(12).x = 20
        xFont(36).Vert(12).y = 70
        xFont(36).Vert(13).x = 20
        xFont(36).Vert(13).y = 70
        xFont(36).Vert(14).x = 20
        xFont(36).Vert(14).y = 60
        xFont(36).Vert(15).x = 20
        xFont(36).Vert(15).y = 60
        xFont(36).Vert(16).x = 40
        xFont(36).Vert(16).y = 40
        xFont(36).Vert(17).x = 40
        xFont(36).Vert(17).y = 40
        xFont(36).Vert(18).x = 100
        xFont(36).Vert(18).y = 40
        ' Pair 19-20 breaks the chain. It is a full-height vertical at x 60 from y 20 to 160, and
        ' it crosses the chain's horizontal strokes at y 140, y 90 and y 40.
        xFont(36).Vert(19).x = 60
        xFont(36).Vert(19).y = 20
        xFont(36).Vert(20).x = 60
        xFont(36).Vert(20).y = 160
        ' Two closed 20-unit squares, at the top left and bottom right, joined by the diagonal
        ' pair 9-10. Each square is four pairs that return to their starting point.
        ReDim xFont(37).Vert(18)
        xFont(37).Vert(1).x = 20
        xFont(37).Vert(1).y = 20
        xFont(37).Vert(2).x = 40
        xFont(37).Vert(2).y = 20
        xFont(37).Vert(3).x = 40
        xFont(37).Vert(3).y = 20
        xFont(37).Vert(4).x = 40
        xFont(37).Vert(4).y = 40
        xFont(37).Vert(5).x = 40
        xFont(37).Vert(5).y = 40
        xFont(37).Vert(6).x = 20
        xFont(37).Vert(6).y = 40
        xFont(37).Vert(7).x = 20
        xFont(37).Vert(7).y = 40
        xFont(37).Vert(8).x = 20
        xFont(37).Vert(8).y = 20
        xFont(37).Vert(9).x = 100
        xFont(37).Vert(9).y = 20
        xFont(37).Vert(10).x = 20
        xFont(37).Vert(10).y = 160
        xFont(37).Vert(11).x = 100
        xFont(37).Vert(11).y = 160
        xFont(37).Vert(12).x = 100
        xFont(37).Vert(12).y = 140
        xFont(37).Vert(13).x = 100
        xFont(37).Vert(13).y = 140
        xFont(37).Vert(14).x = 80
        xFont(37).Vert(14).y = 140
        xFont(37).Vert(15).x = 80
        xFont(37).Vert(15).y = 140
        xFont(37).Vert(16).x = 80
        xFont(37).Vert(16).y = 160
        xFont(37).Vert(17).x = 80
        xFont(37).Vert(17).y = 160
        xFont(37).Vert(18).x = 100
        xFont(37).Vert(18).y = 160
        ' Vertex pairs do not have to follow one continuous path. Pair 1-2 is a long diagonal,
        ' pair 3-4 a separate short stroke, and only later pairs chain through repeated points.
        ReDim xFont(38).Vert(22)
        xFont(38).Vert(1).x = 100
        xFont(38).Vert(1).y = 160
        xFont(38).Vert(2).x = 20
        xFont(38).Vert(2).y = 80
        xFont(38).Vert(3).x = 70
        xFont(38).Vert(3).y = 160
        xFont(38).Vert(4).x = 100
        xFont(38).Vert(4).y = 130
        xFont(38).Vert(5).x = 70
        xFont(38).Vert(5).y = 160
        xFont(38).Vert(6).x = 40
        xFont(38).Vert(6).y = 160
        xFont(38).Vert(7).x = 40
        xFont(38).Vert(7).y = 160
        xFont(38).Vert(8).x = 20
        xFont(38).Vert(8).y = 140
        xFont(38).Vert(9).x = 20
        xFont(38).Vert(9).y = 140
        xFont(38).Vert(10).x = 20
        xFont(38).Vert(10).y = 120
        xFont(38).Vert(11).x = 20
        xFont(38).Vert(11).y = 80
        xFont(38).Vert(12).x = 20
        xFont(38).Vert(12).y = 40
        xFont(38).Vert(13).x = 20
        xFont(38).Vert(13).y = 40
        xFont(38).Vert(14).x = 40
        xFont(38).Vert(14).y = 20
        ' Pair 15-16 starts at (20,120), the point of vertex 10, and cuts diagonally to (70,70).
        ' The chain that follows climbs to (70,40) and hooks back to (40,20), where pair 13-14
        ' ends, which closes the upper loop.
        xFont(38).Vert(15).x = 20
        xFont(38).Vert(15).y = 120
        xFont(38).Vert(16).x = 70
        xFont(38).Vert(16).y = 70
        xFont(38).Vert(17).x = 70
        xFont(38).Vert(17).y = 70
        xFont(38).Vert(18).x = 70
        xFont(38).Vert(18).y = 40
        xFont(38).Vert(19).x = 70
        xFont(38).Vert(19).y = 40
        xFont(38).Vert(20).x = 50
        xFont(38).Vert(20).y = 20
        xFont(38).Vert(21).x = 50
        xFont(38).Vert(21).y = 20
        xFont(38).Vert(22).x = 40
        xFont(38).Vert(22).y = 20
        ' The smallest glyph size: two vertices make one segment. Below this, VertexCount would
        ' report 0 and the glyph would be treated as blank.
        ReDim xFont(39).Vert(2)
        xFont(39).Vert(1).x = 60
        xFont(39).Vert(1).y = 20
        xFont(39).Vert(2).x = 60
        xFont(39).Vert(2).y = 50
        ' Three segments form a bracket: a vertical at x 40 from y 50 to 130, with diagonals out
        ' to (70,20) and (70,160). The bottom diagonal is written first and the vertical last,
        ' which shows that pair order does not have to follow the stroke. Glyph 41 is this shape
        ' with every x replaced by 120 - x, so (70,160) becomes (50,160).
        ReDim xFont(40).Vert(6)
        xFont(40).Vert(1).x = 70
        xFont(40).Vert(1).y = 160
        xFont(40).Vert(2).x = 40
        xFont(40).Vert(2).y = 130
        xFont(40).Vert(3).x = 70
        xFont(40).Vert(3).y = 20
        xFont(40).Vert(4).x = 40
        xFont(40).Vert(4).y = 50
        xFont(40).Vert(5).x = 40
        xFont(40).Vert(5).y = 50
        xFont(40).Vert(6).x = 40
        xFont(40).Vert(6).y = 130
        ' This is the mirror of glyph 40 about x 60: the vertical is at x 80 and the diagonals run
        ' to (50,20) and (50,160). The pairs come in the same order as in glyph 40, so the two
        ' stay symmetric only if they are edited together.
        ReDim xFont(41).Vert(6)
        xFont(41).Vert(1).x = 50
        xFont(41).Vert(1).y = 20
        xFont(41).Vert(2).x = 80
        xFont(41).Vert(2).y = 50
        xFont(41).Vert(3).x = 50
        xFont(41).Vert(3).y = 160
        xFont(41).Vert(4).x = 80
        xFont(41).Vert(4).y = 130
        xFont(41).Vert(5).x = 80
        xFont(41).Vert(5).y = 130
        xFont(41).Vert(6).x = 80
        xFont(41).Vert(6).y = 50
        ' All four segments pass through (60,90): the horizontal at y 90, the vertical at x 60
        ' from 50 to 130, and two diagonals. Each diagonal has its midpoint there; for example,
        ' (20,50) and (100,130) average to (60,90).
        ReDim xFont(42).Vert(8)
        xFont(42).Vert(1).x = 20
        xFont(42).Vert(1).y = 90
        xFont(42).Vert(2).x = 100
        xFont(42).Vert(2).y = 90
        xFont(42).Vert(3).x = 60
        xFont(42).Vert(3).y = 50
        xFont(42).Vert(4).x = 60
        xFont(42).Vert(4).y = 130
        xFont(42).Vert(5).x = 20
        xFont(42).Vert(5).y = 50
        xFont(42).Vert(6).x = 100
        xFont(42).Vert(6).y = 130
        xFont(42).Vert(7).x = 100
        xFont(42).Vert(7).y = 50
        xFont(42).Vert(8).x = 20
        xFont(42).Vert(8).y = 130
        ' The cross shares its centre with glyph 42. Both strokes are 80 units long and meet at
        ' (60,90). The vertical is written from y 130 up to 50, and the direction within a pair
        ' does not change the segment.
        ReDim xFont(43).Vert(4)
        xFont(43).Vert(1).x = 20
        xFont(43).Vert(1).y = 90
        xFont(43).Vert(2).x = 100
        xFont(43).Vert(2).y = 90
        xFont(43).Vert(3).x = 60
        xFont(43).Vert(3).y = 130
        xFont(43).Vert(4).x = 60
        xFont(43).Vert(4).y = 50
        ' A short vertical runs from y 140 to 160, followed by a tail to (40,180) below the
        ' baseline. Glyph 59 begins with these same two pairs and adds one more.
        ReDim xFont(44).Vert(4)
        xFont(44).Vert(1).x = 60
        xFont(44).Vert(1).y = 140
        xFont(44).Vert(2).x = 60
        xFont(44).Vert(2).y = 160
        xFont(44).Vert(3).x = 60
        xFont(44).Vert(3).y = 160
        xFont(44).Vert(4).x = 40
        xFont(44).Vert(4).y = 180
        ' The horizontal bar at y 90 sits in the middle of the 20 to 160 capital band. Several
        ' other glyphs reuse y 90 for their middle strokes.
        ReDim xFont(45).Vert(2)
        xFont(45).Vert(1).x = 20
        xFont(45).Vert(1).y = 90
        xFont(45).Vert(2).x = 100
        xFont(45).Vert(2).y = 90
        ' A dot is drawn as a short 20-unit horizontal segment, not as a point. A zero-length pair
        ' would give a line-segment consumer nothing visible to draw.
        ReDim xFont(46).Vert(2)
        xFont(46).Vert(1).x = 50
        xFont(46).Vert(1).y = 160
        xFont(46).Vert(2).x = 70
        xFont(46).Vert(2).y = 160
        ' A single diagonal crosses the full cell from the top right (100,20) to the bottom left
        ' (20,160). Glyph 92 uses the other two corners, and glyph 248 reuses this exact segment
        ' with its ends swapped.
        ReDim xFont(47).Vert(2)
        xFont(47).Vert(1).x = 100
        xFont(47).Vert(1).y = 20
        xFont(47).Vert(2).x = 20
        xFont(47).Vert(2).y = 160
        ' A closed outline. The last vertex (20,140) repeats the first, so the final pair ends
        ' where the outline began. Closing is not automatic, because the pairs carry no "close"
        ' flag.
        ReDim xFont(48).Vert(16)
        xFont(48).Vert(1).x = 20
        xFont(48).Vert(1).y = 140
        xFont(48).Vert(2).x = 40
        xFont(48).Vert(2).y = 160
        xFont(48).Vert(3).x = 40
        xFont(48).Vert(3).y = 160
        xFont(48).Vert(4).x = 80
        xFont(48).Vert(4).y = 160
        xFont(48).Vert(5).x = 80
        xFont(48).Vert(5).y = 160
        xFont(48).Vert(6).x = 100
        xFont(48).Vert(6).y = 140
        xFont(48).Vert(7).x = 100
        xFont(48).Vert(7).y = 140
        xFont(48).Vert(8).x = 100
        xFont(48).Vert(8).y = 40
        xFont(48).Vert(9).x = 100
        xFont(48).Vert(9).y = 40
        xFont(48).Vert(10).x = 80
        xFont(48).Vert(10).y = 20
        xFont(48).Vert(11).x = 80
        xFont(48).Vert(11).y = 20
        xFont(48).Vert(12).x = 40
        xFont(48).Vert(12).y = 20
        xFont(48).Vert(13).x = 40
        xFont(48).Vert(13).y = 20
        xFont(48).Vert(14).x = 20
        xFont(48).Vert(14).y = 40
        xFont(48).Vert(15).x = 20
        xFont(48).Vert(15).y = 40
        xFont(48).Vert(16).x = 20
        xFont(48).Vert(16).y = 140
        ' The vertical stroke is 1-2. The horizontal base at y 160 is 3-4. Pair 5-6 is a separate
        ' diagonal at the top.
        ReDim xFont(49).Vert(6)
        xFont(49).Vert(1).x = 60
        xFont(49).Vert(1).y = 20
        xFont(49).Vert(2).x = 60
        xFont(49).Vert(2).y = 160
        xFont(49).Vert(3).x = 40
        xFont(49).Vert(3).y = 160
        xFont(49).Vert(4).x = 80
        xFont(49).Vert(4).y = 160
        xFont(49).Vert(5).x = 40
        xFont(49).Vert(5).y = 40
        xFont(49).Vert(6).x = 60
        xFont(49).Vert(6).y = 20
        ' This is a single chain of 10 points, so it needs 2 × (10 - 1) = 18 vertices. It runs
        ' from (20,40) over the top, back across at y 90, and down to the base at y 160. Its first
        ' five pairs, ending at (80,90), are identical to the first five pairs of glyph 51.
        ReDim xFont(50).Vert(18)
        xFont(50).Vert(1).x = 20
        xFont(50).Vert(1).y = 40
        xFont(50).Vert(2).x = 40
        xFont(50).Vert(2).y = 20
        xFont(50).Vert(3).x = 40
        xFont(50).Vert(3).y = 20
        xFont(50).Vert(4).x = 80
        xFont(50).Vert(4).y = 20
        xFont(50).Vert(5).x = 80
        xFont(50).Vert(5).y = 20
        xFont(50).Vert(6).x = 100
        xFont(50).Vert(6).y = 40
        xFont(50).Vert(7).x = 100
        xFont(50).Vert(7).y = 40
        xFont(50).Vert(8).x = 100
        xFont(50).Vert(8).y = 70
        xFont(50).Vert(9).x = 100
        xFont(50).Vert(9).y = 70
        xFont(50).Vert(10).x = 80
        xFont(50).Vert(10).y = 90
        xFont(50).Vert(11).x = 80
        xFont(50).Vert(11).y = 90
        xFont(50).Vert(12).x = 40
        xFont(50).Vert(12).y = 90
        xFont(50).Vert(13).x = 40
        xFont(50).Vert(13).y = 90
        xFont(50).Vert(14).x = 20
        xFont(50).Vert(14).y = 110
        xFont(50).Vert(15).x = 20
        xFont(50).Vert(15).y = 110
        xFont(50).Vert(16).x = 20
        xFont(50).Vert(16).y = 160
        xFont(50).Vert(17).x = 20
        xFont(50).Vert(17).y = 160
        xFont(50).Vert(18).x = 100
        xFont(50).Vert(18).y = 160
        ' Vertices 1 to 20 form one chain of 11 points, from (20,40) round to (20,140), bending
        ' inward at (80,90). Pair 21-22 is a separate bar at y 90 from x 80 back to 40, starting
        ' at the chain's inner corner.
        ReDim xFont(51).Vert(22)
        xFont(51).Vert(1).x = 20
        xFont(51).Vert(1).y = 40
        xFont(51).Vert(2).x = 40
        xFont(51).Vert(2).y = 20
        xFont(51).Vert(3).x = 40
        xFont(51).Vert(3).y = 20
        xFont(51).Vert(4).x = 80
        xFont(51).Vert(4).y = 20
        xFont(51).Vert(5).x = 80
        xFont(51).Vert(5).y = 20
        xFont(51).Vert(6).x = 100
        xFont(51).Vert(6).y = 40
        xFont(51).Vert(7).x = 100
        xFont(51).Vert(7).y = 40
        xFont(51).Vert(8).x = 100
        xFont(51).Vert(8).y = 70
        xFont(51).Vert(9).x = 100
        xFont(51).Vert(9).y = 70
        xFont(51).Vert(10).x = 80
        xFont(51).Vert(10).y = 90
        xFont(51).Vert(11).x = 80
        xFont(51).Vert(11).y = 90
        xFont(51).Vert(12).x = 100
        xFont(51).Vert(12).y = 110
        xFont(51).Vert(13).x = 100
        xFont(51).Vert(13).y = 110
        xFont(51).Vert(14).x = 100
        xFont(51).Vert(14).y = 140
        xFont(51).Vert(15).x = 100
        xFont(51).Vert(15).y = 140
        xFont(51).Vert(16).x = 80
        xFont(51).Vert(16).y = 160
        xFont(51).Vert(17).x = 80
        xFont(51).Vert(17).y = 160
        xFont(51).Vert(18).x = 40
        xFont(51).Vert(18).y = 160
        xFont(51).Vert(19).x = 40
        xFont(51).Vert(19).y = 160
        xFont(51).Vert(20).x = 20
        xFont(51).Vert(20).y = 140
        xFont(51).Vert(21).x = 80
        xFont(51).Vert(21).y = 90
        xFont(51).Vert(22).x = 40
        xFont(51).Vert(22).y = 90
        ' A 4-point chain draws the horizontal at y 120, the diagonal up to (80,20), and then the
        ' full-height vertical at x 80. The vertical crosses the y-120 stroke at (80,120), 20
        ' units in from that stroke's right end.
        ReDim xFont(52).Vert(6)
        xFont(52).Vert(1).x = 100
        xFont(52).Vert(1).y = 120
        xFont(52).Vert(2).x = 20
        xFont(52).Vert(2).y = 120
        xFont(52).Vert(3).x = 20
        xFont(52).Vert(3).y = 120
        xFont(52).Vert(4).x = 80
        xFont(52).Vert(4).y = 20
        xFont(52).Vert(5).x = 80
        xFont(52).Vert(5).y = 20
        xFont(52).Vert(6).x = 80
        xFont(52).Vert(6).y = 160
        ' Pair 1-2 is the top bar. Vertices 3 to 16 are one 8-point chain from (20,140) round the
        ' bottom and up to (20,80), finishing with the vertical back to (20,20). The chain and the
        ' bar meet at (20,20), so the outline is continuous even though it is written in two
        ' pieces.
        ReDim xFont(53).Vert(16)
        xFont(53).Vert(1).x = 100
        xFont(53).Vert(1).y = 20
        xFont(53).Vert(2).x = 20
        xFont(53).Vert(2).y = 20
        xFont(53).Vert(3).x = 20
        xFont(53).Vert(3).y = 140
        xFont(53).Vert(4).x = 40
        xFont(53).Vert(4).y = 160
        xFont(53).Vert(5).x = 40
        xFont(53).Vert(5).y = 160
        xFont(53).Vert(6).x = 80
        xFont(53).Vert(6).y = 160
        xFont(53).Vert(7).x = 80
        xFont(53).Vert(7).y = 160
        xFont(53).Vert(8).x = 100
        xFont(53).Vert(8).y = 140
        xFont(53).Vert(9).x = 100
        xFont(53).Vert(9).y = 140
        xFont(53).Vert(10).x = 100
        xFont(53).Vert(10).y = 100
        xFont(53).Vert(11).x = 100
        xFont(53).Vert(11).y = 100
        xFont(53).Vert(12).x = 80
        xFont(53).Vert(12).y = 80
        xFont(53).Vert(13).x = 80
        xFont(53).Vert(13).y = 80
        xFont(53).Vert(14).x = 20
        xFont(53).Vert(14).y = 80
        xFont(53).Vert(15).x = 20
        xFont(53).Vert(15).y = 80
        xFont(53).Vert(16).x = 20
        xFont(53).Vert(16).y = 20
        ' This is one 10-point chain. It starts at (80,20), runs down the left side at x 20 and
        ' round the bottom, and ends at (20,90). That end point lies on the x-20 stroke from y 60
        ' to 140, so it closes the lower loop without repeating an earlier vertex.
        ReDim xFont(54).Vert(18)
        xFont(54).Vert(1).x = 80
        xFont(54).Vert(1).y = 20
        xFont(54).Vert(2).x = 60
        xFont(54).Vert(2).y = 20
        xFont(54).Vert(3).x = 60
        xFont(54).Vert(3).y = 20
        xFont(54).Vert(4).x = 20
        xFont(54).Vert(4).y = 60
        xFont(54).Vert(5).x = 20
        xFont(54).Vert(5).y = 60
        xFont(54).Vert(6).x = 20
        xFont(54).Vert(6).y = 140
        xFont(54).Vert(7).x = 20
        xFont(54).Vert(7).y = 140
        xFont(54).Vert(8).x = 40
        xFont(54).Vert(8).y = 160
        xFont(54).Vert(9).x = 40
        xFont(54).Vert(9).y = 160
        xFont(54).Vert(10).x = 80
        xFont(54).Vert(10).y = 160
        xFont(54).Vert(11).x = 80
        xFont(54).Vert(11).y = 160
        xFont(54).Vert(12).x = 100
        xFont(54).Vert(12).y = 140
        xFont(54).Vert(13).x = 100
        xFont(54).Vert(13).y = 140
        xFont(54).Vert(14).x = 100
        xFont(54).Vert(14).y = 110
        xFont(54).Vert(15).x = 100
        xFont(54).Vert(15).y = 110
        xFont(54).Vert(16).x = 80
        xFont(54).Vert(16).y = 90
        xFont(54).Vert(17).x = 80
        xFont(54).Vert(17).y = 90
        xFont(54).Vert(18).x = 20
        xFont(54).Vert(18).y = 90
        ' A 3-point chain draws the top bar and then a diagonal from (100,20) down to (40,160).
        ReDim xFont(55).Vert(4)
        xFont(55).Vert(1).x = 20
        xFont(55).Vert(1).y = 20
        xFont(55).Vert(2).x = 100
        xFont(55).Vert(2).y = 20
        xFont(55).Vert(3).x = 100
        xFont(55).Vert(3).y = 20
        xFont(55).Vert(4).x = 40
        xFont(55).Vert(4).y = 160
        ' The largest glyph in the table, with 30 vertices (15 segments): a closed figure of 14
        ' segments plus the crossbar pair 29-30 at y 90.
        ReDim xFont(56).Vert(30)
        xFont(56).Vert(1).x = 20
        xFont(56).Vert(1).y = 40
        xFont(56).Vert(2).x = 40
        xFont(56).Vert(2).y = 20
        xFont(56).Vert(3).x = 40
        xFont(56).Vert(3).y = 20
        xFont(56).Vert(4).x = 80
        xFont(56).Vert(4).y = 20
        xFont(56).Vert(5).x = 80
        xFont(56).Vert(5).y = 20
        xFont(56).Vert(6).x = 100
        xFont(56).Vert(6).y = 40
        xFont(56).Vert(7).x = 100
        xFont(56).Vert(7).y = 40
        xFont(56).Vert(8).x = 100
        xFont(56).Vert(8).y = 70
        xFont(56).Vert(9).x = 100
        xFont(56).Vert(9).y = 70
        xFont(56).Vert(10).x = 80
        xFont(56).Vert(10).y = 90
        xFont(56).Vert(11).x = 80
        xFont(56).Vert(11).y = 90
        xFont(56).Vert(12).x = 100
        xFont(56).Vert(12).y = 110
        xFont(56).Vert(13).x = 100
        xFont(56).Vert(13).y = 110
        xFont(56).Vert(14).x = 100
        xFont(56).Vert(14).y = 140
        xFont(56).Vert(15).x = 100
        xFont(56).Vert(15).y = 140
        xFont(56).Vert(16).x = 80
        xFont(56).Vert(16).y = 160
        xFont(56).Vert(17).x = 80
        xFont(56).Vert(17).y = 160
        xFont(56).Vert(18).x = 40
        xFont(56).Vert(18).y = 160
        xFont(56).Vert(19).x = 40
        xFont(56).Vert(19).y = 160
        xFont(56).Vert(20).x = 20
        xFont(56).Vert(20).y = 140
        xFont(56).Vert(21).x = 20
        xFont(56).Vert(21).y = 140
        xFont(56).Vert(22).x = 20
        xFont(56).Vert(22).y = 110
        xFont(56).Vert(23).x = 20
        xFont(56).Vert(23).y = 110
        xFont(56).Vert(24).x = 40
        xFont(56).Vert(24).y = 90
        xFont(56).Vert(25).x = 40
        xFont(56).Vert(25).y = 90
        xFont(56).Vert(26).x = 20
        xFont(56).Vert(26).y = 70
        xFont(56).Vert(27).x = 20
        xFont(56).Vert(27).y = 70
        xFont(56).Vert(28).x = 20
        xFont(56).Vert(28).y = 40
        xFont(56).Vert(29).x = 40
        xFont(56).Vert(29).y = 90
        xFont(56).Vert(30).x = 80
        xFont(56).Vert(30).y = 90
        ' This is glyph 54 rotated 180 degrees about (60,90): each point (x,y) becomes (120 - x,
        ' 180 - y). For example, glyph 54's first point (80,20) maps to (40,160), which is the
        ' first point here, and its last point (20,90) maps to (100,90). Point order is preserved,
        ' so the two glyphs stay in step only if they are edited together.
        ReDim xFont(57).Vert(18)
        xFont(57).Vert(1).x = 40
        xFont(57).Vert(1).y = 160
        xFont(57).Vert(2).x = 60
        xFont(57).Vert(2).y = 160
        xFont(57).Vert(3).x = 60
        xFont(57).Vert(3).y = 160
        xFont(57).Vert(4).x = 100
        xFont(57).Vert(4).y = 120
        xFont(57).Vert(5).x = 100
        xFont(57).Vert(5).y = 120
        xFont(57).Vert(6).x = 100
        xFont(57).Vert(6).y = 40
        xFont(57).Vert(7).x = 100
        xFont(57).Vert(7).y = 40
        xFont(57).Vert(8).x = 80
        xFont(57).Vert(8).y = 20
        xFont(57).Vert(9).x = 80
        xFont(57).Vert(9).y = 20
        xFont(57).Vert(10).x = 40
        xFont(57).Vert(10).y = 20
        xFont(57).Vert(11).x = 40
        xFont(57).Vert(11).y = 20
        xFont(57).Vert(12).x = 20
        xFont(57).Vert(12).y = 40
        xFont(57).Vert(13).x = 20
        xFont(57).Vert(13).y = 40
        xFont(57).Vert(14).x = 20
        xFont(57).Vert(14).y = 70
        xFont(57).Vert(15).x = 20
        xFont(57).Vert(15).y = 70
        xFont(57).Vert(16).x = 40
        xFont(57).Vert(16).y = 90
        xFont(57).Vert(17).x = 40
        xFont(57).Vert(17).y = 90
        xFont(57).Vert(18).x = 100
        xFont(57).Vert(18).y = 90
        ' Two short vertical strokes on x = 60, at y 80 to 100 and y 140 to 160. Both are drawn as
        ' segments, not points.
        ReDim xFont(58).Vert(4)
        xFont(58).Vert(1).x = 60
        xFont(58).Vert(1).y = 80
        xFont(58).Vert(2).x = 60
        xFont(58).Vert(2).y = 100
        xFont(58).Vert(3).x = 60
        xFont(58).Vert(3).y = 160
        xFont(58).Vert(4).x = 60
        xFont(58).Vert(4).y = 140
        ' Pairs 1-2 and 3-4 repeat glyph 44. Pair 5-6 adds a short stroke at x 60 from y 80 to
        ' 100, the same segment as the upper stroke of glyph 58.
        ReDim xFont(59).Vert(6)
        xFont(59).Vert(1).x = 60
        xFont(59).Vert(1).y = 140
        xFont(59).Vert(2).x = 60
        xFont(59).Vert(2).y = 160
        xFont(59).Vert(3).x = 60
        xFont(59).Vert(3).y = 160
        xFont(59).Vert(4).x = 40
        xFont(59).Vert(4).y = 180
        xFont(59).Vert(5).x = 60
        xFont(59).Vert(5).y = 80
        xFont(59).Vert(6).x = 60
        xFont(59).Vert(6).y = 100
        ' A 3-point chevron points left, with its tip at (20,90). Glyph 62 is the same shape with
        ' every x replaced by 120 - x.
        ReDim xFont(60).Vert(4)
        xFont(60).Vert(1).x = 100
        xFont(60).Vert(1).y = 40
        xFont(60).Vert(2).x = 20
        xFont(60).Vert(2).y = 90
        xFont(60).Vert(3).x = 20
        xFont(60).Vert(3).y = 90
        xFont(60).Vert(4).x = 100
        xFont(60).Vert(4).y = 140
        ' Two horizontal bars, each 80 units wide, sit at y 70 and y 110. That places them 20
        ' units either side of y 90, the middle line used by glyphs 43 and 45.
        ReDim xFont(61).Vert(4)
        xFont(61).Vert(1).x = 20
        xFont(61).Vert(1).y = 70
        xFont(61).Vert(2).x = 100
        xFont(61).Vert(2).y = 70
        xFont(61).Vert(3).x = 20
        xFont(61).Vert(3).y = 110
        xFont(61).Vert(4).x = 100
        xFont(61).Vert(4).y = 110
        ' This is the mirror of glyph 60, with its tip at (100,90). The two pairs chain through
        ' the repeated point (100,90).
        ReDim xFont(62).Vert(4)
        xFont(62).Vert(1).x = 20
        xFont(62).Vert(1).y = 40
        xFont(62).Vert(2).x = 100
        xFont(62).Vert(2).y = 90
        xFont(62).Vert(3).x = 100
        xFont(62).Vert(3).y = 90
        xFont(62).Vert(4).x = 20
        xFont(62).Vert(4).y = 140
        ' Vertices 1 to 12 form a 7-point chain. Its first four pairs match glyph 50's; it then
        ' cuts inward to (60,100) and drops to (60,130). Pair 13-14 is a separate 10-unit stroke
        ' from y 160 up to 150, which leaves a 20-unit gap below the end of the chain.
        ReDim xFont(63).Vert(14)
        xFont(63).Vert(1).x = 20
        xFont(63).Vert(1).y = 40
        xFont(63).Vert(2).x = 40
        xFont(63).Vert(2).y = 20
        xFont(63).Vert(3).x = 40
        xFont(63).Vert(3).y = 20
        xFont(63).Vert(4).x = 80
        xFont(63).Vert(4).y = 20
        xFont(63).Vert(5).x = 80
        xFont(63).Vert(5).y = 20
        xFont(63).Vert(6).x = 100
        xFont(63).Vert(6).y = 40
        xFont(63).Vert(7).x = 100
        xFont(63).Vert(7).y = 40
        xFont(63).Vert(8).x = 100
        xFont(63).Vert(8).y = 70
        xFont(63).Vert(9).x = 100
        xFont(63).Vert(9).y = 70
        xFont(63).Vert(10).x = 60
        xFont(63).Vert(10).y = 100
        xFont(63).Vert(11).x = 60
        xFont(63).Vert(11).y = 100
        xFont(63).Vert(12).x = 60
        xFont(63).Vert(12).y = 130
        xFont(63).Vert(13).x = 60
        xFont(63).Vert(13).y = 160
        xFont(63).Vert(14).x = 60
        xFont(63).Vert(14).y = 150
        ' This is one unbroken chain of 15 points, needing 2 × 14 = 28 vertices, and it is the
        ' longest single chain in the table. The outer part runs from (100,160) round the left
        ' side and the top to (100,100). The inner part turns back to (80,120) and winds through
        ' (60,70), (40,90) and (40,110) to finish at (80,90).
        ReDim xFont(64).Vert(28)
        xFont(64).Vert(1).x = 100
        xFont(64).Vert(1).y = 160
        xFont(64).Vert(2).x = 40
        xFont(64).Vert(2).y = 160
        xFont(64).Vert(3).x = 40
        xFont(64).Vert(3).y = 160
        xFont(64).Vert(4).x = 20
        xFont(64).Vert(4).y = 140
        xFont(64).Vert(5).x = 20
        xFont(64).Vert(5).y = 140
        xFont(64).Vert(6).x = 20
        xFont(64).Vert(6).y = 40
        xFont(64).Vert(7).x = 20
        xFont(64).Vert(7).y = 40
        xFont(64).Vert(8).x = 40
        xFont(64).Vert(8).y = 20
        xFont(64).Vert(9).x = 40
        xFont(64).Vert(9).y = 20
        xFont(64).Vert(10).x = 80
        xFont(64).Vert(10).y = 20
        xFont(64).Vert(11).x = 80
        xFont(64).Vert(11).y = 20
        xFont(64).Vert(12).x = 100
        xFont(64).Vert(12).y = 40
        xFont(64).Vert(13).x = 100
        xFont(64).Vert(13).y = 40
        xFont(64).Vert(14).x = 100
        xFont(64).Vert(14).y = 100
        xFont(64).Vert(15).x = 100
        xFont(64).Vert(15).y = 100
        xFont(64).Vert(16).x = 80
        xFont(64).Vert(16).y = 120
        xFont(64).Vert(17).x = 80
        xFont(64).Vert(17).y = 120
        xFont(64).Vert(18).x = 80
        xFont(64).Vert(18).y = 70
        xFont(64).Vert(19).x = 80
        xFont(64).Vert(19).y = 70
        xFont(64).Vert(20).x = 60
        xFont(64).Vert(20).y = 70
        xFont(64).Vert(21).x = 60
        xFont(64).Vert(21).y = 70
        xFont(64).Vert(22).x = 40
        xFont(64).Vert(22).y = 90
        xFont(64).Vert(23).x = 40
        xFont(64).Vert(23).y = 90
        xFont(64).Vert(24).x = 40
        xFont(64).Vert(24).y = 110
        xFont(64).Vert(25).x = 40
        xFont(64).Vert(25).y = 110
        xFont(64).Vert(26).x = 60
        xFont(64).Vert(26).y = 110
        xFont(64).Vert(27).x = 60
        xFont(64).Vert(27).y = 110
        xFont(64).Vert(28).x = 80
        xFont(64).Vert(28).y = 90
        ' Vertices 1 to 8 chain five points: up the left side, to the apex at (60,20), and down
        ' the right side. Pair 9-10 is the crossbar at y 110, and both of its ends coincide with
        ' chain corners at x 20 and x 100.
        ReDim xFont(65).Vert(10)
        xFont(65).Vert(1).x = 20
        xFont(65).Vert(1).y = 160
        xFont(65).Vert(2).x = 20
        xFont(65).Vert(2).y = 110
        xFont(65).Vert(3).x = 20
        xFont(65).Vert(3).y = 110
        xFont(65).Vert(4).x = 60
        xFont(65).Vert(4).y = 20
        xFont(65).Vert(5).x = 60
        xFont(65).Vert(5).y = 20
        xFont(65).Vert(6).x = 100
        xFont(65).Vert(6).y = 110
        xFont(65).Vert(7).x = 100
        xFont(65).Vert(7).y = 110
        xFont(65).Vert(8).x = 100
        xFont(65).Vert(8).y = 160
        xFont(65).Vert(9).x = 20
        xFont(65).Vert(9).y = 110
        xFont(65).Vert(10).x = 100
        xFont(65).Vert(10).y = 110
        ' Vertices 1 to 16 form a 9-point outline from (20,20) round the right side to (20,160).
        ' Pair 17-18 is a vertical at x 30, 10 units inside the outline's x-20 ends. Pair 19-20
        ' joins that vertical to the inner corner at (80,90).
        ReDim xFont(66).Vert(20)
        xFont(66).Vert(1).x = 20
        xFont(66).Vert(1).y = 20
        xFont(66).Vert(2).x = 80
        xFont(66).Vert(2).y = 20
        xFont(66).Vert(3).x = 80
        xFont(66).Vert(3).y = 20
        xFont(66).Vert(4).x = 100
        xFont(66).Vert(4).y = 40
        xFont(66).Vert(5).x = 100
        xFont(66).Vert(5).y = 40
        xFont(66).Vert(6).x = 100
        xFont(66).Vert(6).y = 70
        xFont(66).Vert(7).x = 100
        xFont(66).Vert(7).y = 70
        xFont(66).Vert(8).x = 80
        xFont(66).Vert(8).y = 90
        xFont(66).Vert(9).x = 80
        xFont(66).Vert(9).y = 90
        xFont(66).Vert(10).x = 100
        xFont(66).Vert(10).y = 110
        xFont(66).Vert(11).x = 100
        xFont(66).Vert(11).y = 110
        xFont(66).Vert(12).x = 100
        xFont(66).Vert(12).y = 140
        xFont(66).Vert(13).x = 100
        xFont(66).Vert(13).y = 140
        xFont(66).Vert(14).x = 80
        xFont(66).Vert(14).y = 160
        xFont(66).Vert(15).x = 80
        xFont(66).Vert(15).y = 160
        xFont(66).Vert(16).x = 20
        xFont(66).Vert(16).y = 160
        xFont(66).Vert(17).x = 30
        xFont(66).Vert(17).y = 20
        xFont(66).Vert(18).x = 30
        xFont(66).Vert(18).y = 160
        xFont(66).Vert(19).x = 30
        xFont(66).Vert(19).y = 90
        xFont(66).Vert(20).x = 80
        xFont(66).Vert(20).y = 90
        ' The glyph has three pieces: a top arc from (20,40) to (100,40), the left vertical as
        ' pair 7-8, and a bottom arc from (20,140) to (100,140). Pair 7-8 reuses the arc's first
        ' point, not its last, so the pairs do not form one chain.
        ReDim xFont(67).Vert(14)
        xFont(67).Vert(1).x = 20
        xFont(67).Vert(1).y = 40
        xFont(67).Vert(2).x = 40
        xFont(67).Vert(2).y = 20
        xFont(67).Vert(3).x = 40
        xFont(67).Vert(3).y = 20
        xFont(67).Vert(4).x = 80
        xFont(67).Vert(4).y = 20
        xFont(67).Vert(5).x = 80
        xFont(67).Vert(5).y = 20
        xFont(67).Vert(6).x = 100
        xFont(67).Vert(6).y = 40
        xFont(67).Vert(7).x = 20
        xFont(67).Vert(7).y = 40
        xFont(67).Vert(8).x = 20
        xFont(67).Vert(8).y = 140
        xFont(67).Vert(9).x = 20
        xFont(67).Vert(9).y = 140
        xFont(67).Vert(10).x = 40
        xFont(67).Vert(10).y = 160
        xFont(67).Vert(11).x = 40
        xFont(67).Vert(11).y = 160
        xFont(67).Vert(12).x = 80
        xFont(67).Vert(12).y = 160
        xFont(67).Vert(13).x = 80
        xFont(67).Vert(13).y = 160
        xFont(67).Vert(14).x = 100
        xFont(67).Vert(14).y = 140
        ' A 6-point chain runs from (20,20) round the right side to (20,160), plus the x-30
        ' vertical that glyph 66 also uses. The first two pairs here are identical to the first
        ' two pairs of glyph 66.
        ReDim xFont(68).Vert(12)
        xFont(68).Vert(1).x = 20
        xFont(68).Vert(1).y = 20
        xFont(68).Vert(2).x = 80
        xFont(68).Vert(2).y = 20
        xFont(68).Vert(3).x = 80
        xFont(68).Vert(3).y = 20
        xFont(68).Vert(4).x = 100
        xFont(68).Vert(4).y = 40
        xFont(68).Vert(5).x = 100
        xFont(68).Vert(5).y = 40
        xFont(68).Vert(6).x = 100
        xFont(68).Vert(6).y = 140
        xFont(68).Vert(7).x = 100
        xFont(68).Vert(7).y = 140
        xFont(68).Vert(8).x = 80
        xFont(68).Vert(8).y = 160
        xFont(68).Vert(9).x = 80
        xFont(68).Vert(9).y = 160
        xFont(68).Vert(10).x = 20
        xFont(68).Vert(10).y = 160
        xFont(68).Vert(11).x = 30
        xFont(68).Vert(11).y = 20
        xFont(68).Vert(12).x = 30
        xFont(68).Vert(12).y = 160
        ' A 4-point chain forms the top, the left side and the base. Pair 7-8 is the middle bar at
        ' y 90; it ends at x 70 instead of reaching x 100 like the bar of glyph 72.
        ReDim xFont(69).Vert(8)
        xFont(69).Vert(1).x = 100
        xFont(69).Vert(1).y = 20
        xFont(69).Vert(2).x = 20
        xFont(69).Vert(2).y = 20
        xFont(69).Vert(3).x = 20
        xFont(69).Vert(3).y = 20
        xFont(69).Vert(4).x = 20
        xFont(69).Vert(4).y = 160
        xFont(69).Vert(5).x = 20
        xFont(69).Vert(5).y = 160
        xFont(69).Vert(6).x = 100
        xFont(69).Vert(6).y = 160
        xFont(69).Vert(7).x = 20
        xFont(69).Vert(7).y = 90
        xFont(69).Vert(8).x = 70
        xFont(69).Vert(8).y = 90
        ' This is glyph 69 without its base: the same top and left pairs, and the same y-90 bar
        ' ending at x 70.
        ReDim xFont(70).Vert(6)
        xFont(70).Vert(1).x = 100
        xFont(70).Vert(1).y = 20
        xFont(70).Vert(2).x = 20
        xFont(70).Vert(2).y = 20
        xFont(70).Vert(3).x = 20
        xFont(70).Vert(3).y = 20
        xFont(70).Vert(4).x = 20
        xFont(70).Vert(4).y = 160
        xFont(70).Vert(5).x = 20
        xFont(70).Vert(5).y = 90
        xFont(70).Vert(6).x = 70
        xFont(70).Vert(6).y = 90
        ' An 8-point chain runs from (100,20) round the left side and the bottom, up the right
        ' side to y 90, and then inward to (70,90). The inward stroke stops at x 70, where the
        ' bars of glyphs 69 and 70 also end.
        ReDim xFont(71).Vert(14)
        xFont(71).Vert(1).x = 100
        xFont(71).Vert(1).y = 20
        xFont(71).Vert(2).x = 40
        xFont(71).Vert(2).y = 20
        xFont(71).Vert(3).x = 40
        xFont(71).Vert(3).y = 20
        xFont(71).Vert(4).x = 20
        xFont(71).Vert(4).y = 40
        xFont(71).Vert(5).x = 20
        xFont(71).Vert(5).y = 40
        xFont(71).Vert(6).x = 20
        xFont(71).Vert(6).y = 140
        xFont(71).Vert(7).x = 20
        xFont(71).Vert(7).y = 140
        xFont(71).Vert(8).x = 40
        xFont(71).Vert(8).y = 160
        xFont(71).Vert(9).x = 40
        xFont(71).Vert(9).y = 160
        xFont(71).Vert(10).x = 100
        xFont(71).Vert(10).y = 160
        xFont(71).Vert(11).x = 100
        xFont(71).Vert(11).y = 160
        xFont(71).Vert(12).x = 100
        xFont(71).Vert(12).y = 90
        xFont(71).Vert(13).x = 100
        xFont(71).Vert(13).y = 90
        xFont(71).Vert(14).x = 70
        xFont(71).Vert(14).y = 90
        ' Three separate pairs draw verticals at x 20 and x 100 and a bar at y 90 whose ends touch
        ' both verticals.
        ReDim xFont(72).Vert(6)
        xFont(72).Vert(1).x = 20
        xFont(72).Vert(1).y = 20
        xFont(72).Vert(2).x = 20
        xFont(72).Vert(2).y = 160
        xFont(72).Vert(3).x = 100
        xFont(72).Vert(3).y = 20
        xFont(72).Vert(4).x = 100
        xFont(72).Vert(4).y = 160
        xFont(72).Vert(5).x = 20
        xFont(72).Vert(5).y = 90
        xFont(72).Vert(6).x = 100
        xFont(72).Vert(6).y = 90
        ' A full-height vertical at x 60 has 40-unit bars at y 20 and y 160, each centred on the
        ' vertical.
        ReDim xFont(73).Vert(6)
        xFont(73).Vert(1).x = 60
        xFont(73).Vert(1).y = 20
        xFont(73).Vert(2).x = 60
        xFont(73).Vert(2).y = 160
        xFont(73).Vert(3).x = 40
        xFont(73).Vert(3).y = 20
        xFont(73).Vert(4).x = 80
        xFont(73).Vert(4).y = 20
        xFont(73).Vert(5).x = 40
        xFont(73).Vert(5).y = 160
        xFont(73).Vert(6).x = 80
        xFont(73).Vert(6).y = 160
        ' A 5-point chain runs down the right side from (100,20) and round the bottom to (20,140).
        ReDim xFont(74).Vert(8)
        xFont(74).Vert(1).x = 100
        xFont(74).Vert(1).y = 20
        xFont(74).Vert(2).x = 100
        xFont(74).Vert(2).y = 140
        xFont(74).Vert(3).x = 100
        xFont(74).Vert(3).y = 140
        xFont(74).Vert(4).x = 80
        xFont(74).Vert(4).y = 160
        xFont(74).Vert(5).x = 80
        xFont(74).Vert(5).y = 160
        xFont(74).Vert(6).x = 40
        xFont(74).Vert(6).y = 160
        xFont(74).Vert(7).x = 40
        xFont(74).Vert(7).y = 160
        xFont(74).Vert(8).x = 20
        xFont(74).Vert(8).y = 140
        ' The glyph is built from the x-20 vertical, a short bar to (40,90), and two diagonals
        ' from (40,90) to the right-hand corners. Pairs 3-4, 5-6 and 7-8 all touch (40,90), so
        ' three strokes meet at that point.
        ReDim xFont(75).Vert(8)
        xFont(75).Vert(1).x = 20
        xFont(75).Vert(1).y = 20
        xFont(75).Vert(2).x = 20
        xFont(75).Vert(2).y = 160
        xFont(75).Vert(3).x = 20
        xFont(75).Vert(3).y = 90
        xFont(75).Vert(4).x = 40
        xFont(75).Vert(4).y = 90
        xFont(75).Vert(5).x = 40
        xFont(75).Vert(5).y = 90
        xFont(75).Vert(6).x = 100
        xFont(75).Vert(6).y = 160
        xFont(75).Vert(7).x = 40
        xFont(75).Vert(7).y = 90
        xFont(75).Vert(8).x = 100
        xFont(75).Vert(8).y = 20
        ' A 3-point chain runs down the left side and along the base.
        ReDim xFont(76).Vert(4)
        xFont(76).Vert(1).x = 20
        xFont(76).Vert(1).y = 20
        xFont(76).Vert(2).x = 20
        xFont(76).Vert(2).y = 160
        xFont(76).Vert(3).x = 20
        xFont(76).Vert(3).y = 160
        xFont(76).Vert(4).x = 100
        xFont(76).Vert(4).y = 160
        ' A 5-point chain goes up the left side, down in a V to (60,90), back up to (100,20), and
        ' then down the right side.
        ReDim xFont(77).Vert(8)
        xFont(77).Vert(1).x = 20
        xFont(77).Vert(1).y = 160
        xFont(77).Vert(2).x = 20
        xFont(77).Vert(2).y = 20
        xFont(77).Vert(3).x = 20
        xFont(77).Vert(3).y = 20
        xFont(77).Vert(4).x = 60
        xFont(77).Vert(4).y = 90
        xFont(77).Vert(5).x = 60
        xFont(77).Vert(5).y = 90
        xFont(77).Vert(6).x = 100
        xFont(77).Vert(6).y = 20
        xFont(77).Vert(7).x = 100
        xFont(77).Vert(7).y = 20
        xFont(77).Vert(8).x = 100
        xFont(77).Vert(8).y = 160
        ' A 4-point chain goes up the left side, along the diagonal from (20,20) to (100,160), and
        ' then up the right side.
        ReDim xFont(78).Vert(6)
        xFont(78).Vert(1).x = 20
        xFont(78).Vert(1).y = 160
        xFont(78).Vert(2).x = 20
        xFont(78).Vert(2).y = 20
        xFont(78).Vert(3).x = 20
        xFont(78).Vert(3).y = 20
        xFont(78).Vert(4).x = 100
        xFont(78).Vert(4).y = 160
        xFont(78).Vert(5).x = 100
        xFont(78).Vert(5).y = 160
        xFont(78).Vert(6).x = 100
        xFont(78).Vert(6).y = 20
        ' This is a closed rectangle with square corners at x 20 and 100 and at y 20 and 160. Pair
        ' 3-4 runs from bottom to top and pair 5-6 starts at the bottom, so the sides are not
        ' written head to tail. Even so, every corner is shared by two pairs.
        ReDim xFont(79).Vert(8)
        xFont(79).Vert(1).x = 20
        xFont(79).Vert(1).y = 20
        xFont(79).Vert(2).x = 100
        xFont(79).Vert(2).y = 20
        xFont(79).Vert(3).x = 100
        xFont(79).Vert(3).y = 160
        xFont(79).Vert(4).x = 100
        xFont(79).Vert(4).y = 20
        xFont(79).Vert(5).x = 100
        xFont(79).Vert(5).y = 160
        xFont(79).Vert(6).x = 20
        xFont(79).Vert(6).y = 160
        xFont(79).Vert(7).x = 20
        xFont(79).Vert(7).y = 160
        xFont(79).Vert(8).x = 20
        xFont(79).Vert(8).y = 20
        ' Pair 1-2 is the full-height left vertical. Vertices 3 to 12 are a 6-point chain from
        ' (20,20) round to (20,90), which closes a bowl on the upper half. Glyph 82 draws the same
        ' bowl as two chains.
        ReDim xFont(80).Vert(12)
        xFont(80).Vert(1).x = 20
        xFont(80).Vert(1).y = 20
        xFont(80).Vert(2).x = 20
        xFont(80).Vert(2).y = 160
        xFont(80).Vert(3).x = 20
        xFont(80).Vert(3).y = 20
        xFont(80).Vert(4).x = 80
        xFont(80).Vert(4).y = 20
        xFont(80).Vert(5).x = 80
        xFont(80).Vert(5).y = 20
        xFont(80).Vert(6).x = 100
        xFont(80).Vert(6).y = 40
        xFont(80).Vert(7).x = 100
        xFont(80).Vert(7).y = 40
        xFont(80).Vert(8).x = 100
        xFont(80).Vert(8).y = 70
        xFont(80).Vert(9).x = 100
        xFont(80).Vert(9).y = 70
        xFont(80).Vert(10).x = 80
        xFont(80).Vert(10).y = 90
        xFont(80).Vert(11).x = 80
        xFont(80).Vert(11).y = 90
        xFont(80).Vert(12).x = 20
        xFont(80).Vert(12).y = 90
        ' Vertices 1 to 16 form a closed eight-sided outline through (40,20), (100,40), (60,160)
        ' and (20,140). The pairs are out of order and some run backwards; for example, pair 5-6
        ' goes from (100,40) to (80,20). Pair 17-18 is a separate diagonal from (70,130) out to
        ' (100,160).
        ReDim xFont(81).Vert(18)
        xFont(81).Vert(1).x = 20
        xFont(81).Vert(1).y = 40
        xFont(81).Vert(2).x = 40
        xFont(81).Vert(2).y = 20
        xFont(81).Vert(3).x = 40
        xFont(81).Vert(3).y = 20
        xFont(81).Vert(4).x = 80
        xFont(81).Vert(4).y = 20
        xFont(81).Vert(5).x = 100
        xFont(81).Vert(5).y = 40
        xFont(81).Vert(6).x = 80
        xFont(81).Vert(6).y = 20
        xFont(81).Vert(7).x = 20
        xFont(81).Vert(7).y = 40
        xFont(81).Vert(8).x = 20
        xFont(81).Vert(8).y = 140
        xFont(81).Vert(9).x = 20
        xFont(81).Vert(9).y = 140
        xFont(81).Vert(10).x = 40
        xFont(81).Vert(10).y = 160
        xFont(81).Vert(11).x = 60
        xFont(81).Vert(11).y = 160
        xFont(81).Vert(12).x = 100
        xFont(81).Vert(12).y = 120
        xFont(81).Vert(13).x = 100
        xFont(81).Vert(13).y = 40
        xFont(81).Vert(14).x = 100
        xFont(81).Vert(14).y = 120
        xFont(81).Vert(15).x = 40
        xFont(81).Vert(15).y = 160
        xFont(81).Vert(16).x = 60
        xFont(81).Vert(16).y = 160
        xFont(81).Vert(17).x = 70
        xFont(81).Vert(17).y = 130
        xFont(81).Vert(18).x = 100
        xFont(81).Vert(18).y = 160
        ' The left vertical comes first, then the bowl as two chains that meet at (100,40): one
        ' along the top from (20,20), and one from the y-90 bar up through (100,70). Pair 13-14 is
        ' a separate leg from (50,90) on the bar down to (100,160).
        ReDim xFont(82).Vert(14)
        xFont(82).Vert(1).x = 20
        xFont(82).Vert(1).y = 20
        xFont(82).Vert(2).x = 20
        xFont(82).Vert(2).y = 160
        xFont(82).Vert(3).x = 20
        xFont(82).Vert(3).y = 20
        xFont(82).Vert(4).x = 80
        xFont(82).Vert(4).y = 20
        xFont(82).Vert(5).x = 80
        xFont(82).Vert(5).y = 20
        xFont(82).Vert(6).x = 100
        xFont(82).Vert(6).y = 40
        xFont(82).Vert(7).x = 20
        xFont(82).Vert(7).y = 90
        xFont(82).Vert(8).x = 80
        xFont(82).Vert(8).y = 90
        xFont(82).Vert(9).x = 80
        xFont(82).Vert(9).y = 90
        xFont(82).Vert(10).x = 100
        xFont(82).Vert(10).y = 70
        xFont(82).Vert(11).x = 100
        xFont(82).Vert(11).y = 70
        xFont(82).Vert(12).x = 100
        xFont(82).Vert(12).y = 40
        xFont(82).Vert(13).x = 50
        xFont(82).Vert(13).y = 90
        xFont(82).Vert(14).x = 100
        xFont(82).Vert(14).y = 160
        ' This open stroke is written in two pieces. Vertices 1 to 6 are the top arc, ending at
        ' (100,40). Vertices 7 to 14 start again at (20,140), run along the bottom to (100,140),
        ' and end with the long diagonal back to (20,40), where the arc began.
        ReDim xFont(83).Vert(14)
        xFont(83).Vert(1).x = 20
        xFont(83).Vert(1).y = 40
        xFont(83).Vert(2).x = 40
        xFont(83).Vert(2).y = 20
        xFont(83).Vert(3).x = 40
        xFont(83).Vert(3).y = 20
        xFont(83).Vert(4).x = 80
        xFont(83).Vert(4).y = 20
        xFont(83).Vert(5).x = 80
        xFont(83).Vert(5).y = 20
        xFont(83).Vert(6).x = 100
        xFont(83).Vert(6).y = 40
        xFont(83).Vert(7).x = 20
        xFont(83).Vert(7).y = 140
        xFont(83).Vert(8).x = 40
        xFont(83).Vert(8).y = 160
        xFont(83).Vert(9).x = 40
        xFont(83).Vert(9).y = 160
        xFont(83).Vert(10).x = 80
        xFont(83).Vert(10).y = 160
        xFont(83).Vert(11).x = 80
        xFont(83).Vert(11).y = 160
        xFont(83).Vert(12).x = 100
        xFont(83).Vert(12).y = 140
        xFont(83).Vert(13).x = 100
        xFont(83).Vert(13).y = 140
        xFont(83).Vert(14).x = 20
        xFont(83).Vert(14).y = 40
        ' The top bar is drawn first, followed by a full-height vertical at x 60 that starts from
        ' the bar's midpoint.
        ReDim xFont(84).Vert(4)
        xFont(84).Vert(1).x = 20
        xFont(84).Vert(1).y = 20
        xFont(84).Vert(2).x = 100
        xFont(84).Vert(2).y = 20
        xFont(84).Vert(3).x = 60
        xFont(84).Vert(3).y = 20
        xFont(84).Vert(4).x = 60
        xFont(84).Vert(4).y = 160
        ' A 6-point chain runs down the left side, round the bottom corners, and up the right
        ' side. Glyph 74 is this chain reversed, without its final climb to (20,20).
        ReDim xFont(85).Vert(10)
        xFont(85).Vert(1).x = 20
        xFont(85).Vert(1).y = 20
        xFont(85).Vert(2).x = 20
        xFont(85).Vert(2).y = 140
        xFont(85).Vert(3).x = 20
        xFont(85).Vert(3).y = 140
        xFont(85).Vert(4).x = 40
        xFont(85).Vert(4).y = 160
        xFont(85).Vert(5).x = 40
        xFont(85).Vert(5).y = 160
        xFont(85).Vert(6).x = 80
        xFont(85).Vert(6).y = 160
        xFont(85).Vert(7).x = 80
        xFont(85).Vert(7).y = 160
        xFont(85).Vert(8).x = 100
        xFont(85).Vert(8).y = 140
        xFont(85).Vert(9).x = 100
        xFont(85).Vert(9).y = 140
        xFont(85).Vert(10).x = 100
        xFont(85).Vert(10).y = 20
        ' A 3-point V has its point at (60,160).
        ReDim xFont(86).Vert(4)
        xFont(86).Vert(1).x = 20
        xFont(86).Vert(1).y = 20
        xFont(86).Vert(2).x = 60
        xFont(86).Vert(2).y = 160
        xFont(86).Vert(3).x = 60
        xFont(86).Vert(3).y = 160
        xFont(86).Vert(4).x = 100
        xFont(86).Vert(4).y = 20
        ' A 5-point chain forms two V shapes that share the inner peak at (60,100), which sits 80
        ' units below the top at y 20.
        ReDim xFont(87).Vert(8)
        xFont(87).Vert(1).x = 20
        xFont(87).Vert(1).y = 20
        xFont(87).Vert(2).x = 40
        xFont(87).Vert(2).y = 160
        xFont(87).Vert(3).x = 40
        xFont(87).Vert(3).y = 160
        xFont(87).Vert(4).x = 60
        xFont(87).Vert(4).y = 100
        xFont(87).Vert(5).x = 60
        xFont(87).Vert(5).y = 100
        xFont(87).Vert(6).x = 80
        xFont(87).Vert(6).y = 160
        xFont(87).Vert(7).x = 80
        xFont(87).Vert(7).y = 160
        xFont(87).Vert(8).x = 100
        xFont(87).Vert(8).y = 20
        ' Two full diagonals join opposite corners and cross at (60,90).
        ReDim xFont(88).Vert(4)
        xFont(88).Vert(1).x = 20
        xFont(88).Vert(1).y = 20
        xFont(88).Vert(2).x = 100
        xFont(88).Vert(2).y = 160
        xFont(88).Vert(3).x = 100
        xFont(88).Vert(3).y = 20
        xFont(88).Vert(4).x = 20
        xFont(88).Vert(4).y = 160
        ' Two arms from the top corners meet at (60,90), and pair 5-6 drops from that point to the
        ' base. Pair 5-6 repeats (60,90) from vertex 2, not from vertex 4, because each pair
        ' stands on its own.
        ReDim xFont(89).Vert(6)
        xFont(89).Vert(1).x = 20
        xFont(89).Vert(1).y = 20
        xFont(89).Vert(2).x = 60
        xFont(89).Vert(2).y = 90
        xFont(89).Vert(3).x = 60
        xFont(89).Vert(3).y = 90
        xFont(89).Vert(4).x = 100
        xFont(89).Vert(4).y = 20
        xFont(89).Vert(5).x = 60
        xFont(89).Vert(5).y = 90
        xFont(89).Vert(6).x = 60
        xFont(89).Vert(6).y = 160
        ' A 4-point chain draws the top bar, the diagonal from (100,20) to (20,160), and the base.
        ' Glyph 122 follows the same path confined to the band from y 80 to 160.
        ReDim xFont(90).Vert(6)
        xFont(90).Vert(1).x = 20
        xFont(90).Vert(1).y = 20
        xFont(90).Vert(2).x = 100
        xFont(90).Vert(2).y = 20
        xFont(90).Vert(3).x = 100
        xFont(90).Vert(3).y = 20
        xFont(90).Vert(4).x = 20
        xFont(90).Vert(4).y = 160
        xFont(90).Vert(5).x = 20
        xFont(90).Vert(5).y = 160
        xFont(90).Vert(6).x = 100
        xFont(90).Vert(6).y = 160
        ' A 4-point bracket opens to the right, with its vertical at x 40. Glyph 93 is this shape
        ' mirrored about x 60.
        ReDim xFont(91).Vert(6)
        xFont(91).Vert(1).x = 80
        xFont(91).Vert(1).y = 20
        xFont(91).Vert(2).x = 40
        xFont(91).Vert(2).y = 20
        xFont(91).Vert(3).x = 40
        xFont(91).Vert(3).y = 20
        xFont(91).Vert(4).x = 40
        xFont(91).Vert(4).y = 160
        xFont(91).Vert(5).x = 40
        xFont(91).Vert(5).y = 160
        xFont(91).Vert(6).x = 80
        xFont(91).Vert(6).y = 160
        ' A single diagonal runs from (20,20) to (100,160). Glyph 88 draws both this diagonal and
        ' the one from glyph 47.
        ReDim xFont(92).Vert(2)
        xFont(92).Vert(1).x = 20
        xFont(92).Vert(1).y = 20
        xFont(92).Vert(2).x = 100
        xFont(92).Vert(2).y = 160
        ' This is the mirror of glyph 91: the vertical moves to x 80 and the bars reach back to x
        ' 40.
        ReDim xFont(93).Vert(6)
        xFont(93).Vert(1).x = 40
        xFont(93).Vert(1).y = 20
        xFont(93).Vert(2).x = 80
        xFont(93).Vert(2).y = 20
        xFont(93).Vert(3).x = 80
        xFont(93).Vert(3).y = 20
        xFont(93).Vert(4).x = 80
        xFont(93).Vert(4).y = 160
        xFont(93).Vert(5).x = 80
        xFont(93).Vert(5).y = 160
        xFont(93).Vert(6).x = 40
        xFont(93).Vert(6).y = 160
        ' A 3-point caret has its apex at (60,20) and its feet at y 60.
        ReDim xFont(94).Vert(4)
        xFont(94).Vert(1).x = 20
        xFont(94).Vert(1).y = 60
        xFont(94).Vert(2).x = 60
        xFont(94).Vert(2).y = 20
        xFont(94).Vert(3).x = 60
        xFont(94).Vert(3).y = 20
        xFont(94).Vert(4).x = 100
        xFont(94).Vert(4).y = 60
        ' Both vertices lie at y 200, below the 160 baseline and at the lowest y used anywhere in
        ' the table.
        ReDim xFont(95).Vert(2)
        xFont(95).Vert(1).x = 20
        xFont(95).Vert(1).y = 200
        xFont(95).Vert(2).x = 100
        xFont(95).Vert(2).y = 200
        ' Slot 96 is never filled, so VertexCount returns 0 for it. From here to 122, the glyph
        ' bodies use the band from y 80 to 160. Strokes that start at y 20 or go down to 200 rise
        ' above or drop below that band.
        ReDim xFont(97).Vert(18)
        xFont(97).Vert(1).x = 20
        xFont(97).Vert(1).y = 100
        xFont(97).Vert(2).x = 20
        xFont(97).Vert(2).y = 140
        xFont(97).Vert(3).x = 20
        xFont(97).Vert(3).y = 140
        xFont(97).Vert(4).x = 40
        xFont(97).Vert(4).y = 160
        xFont(97).Vert(5).x = 40
        xFont(97).Vert(5).y = 160
        xFont(97).Vert(6).x = 60
        xFont(97).Vert(6).y = 160
        xFont(97).Vert(7).x = 60
        xFont(97).Vert(7).y = 160
        xFont(97).Vert(8).x = 80
        xFont(97).Vert(8).y = 140
        xFont(97).Vert(9).x = 80
        xFont(97).Vert(9).y = 140
        xFont(97).Vert(10).x = 100
        xFont(97).Vert(10).y = 160
        ' Pair 11-12 is the right stem, from (80,140) up to (80,100). Together with the pairs over
        ' the top, it closes the bowl back to (20,100). Pair 9-10 is a separate flick from
        ' (80,140) to (100,160).
        xFont(97).Vert(11).x = 80
        xFont(97).Vert(11).y = 140
        xFont(97).Vert(12).x = 80
        xFont(97).Vert(12).y = 100
        xFont(97).Vert(13).x = 20
        xFont(97).Vert(13).y = 100
        xFont(97).Vert(14).x = 40
        xFont(97).Vert(14).y = 80
        xFont(97).Vert(15).x = 40
        xFont(97).Vert(15).y = 80
        xFont(97).Vert(16).x = 60
        xFont(97).Vert(16).y = 80
        xFont(97).Vert(17).x = 60
        xFont(97).Vert(17).y = 80
        xFont(97).Vert(18).x = 80
        xFont(97).Vert(18).y = 100
        ' Pair 1-2 is the left vertical over the full height from y 20. Vertices 3 to 8 chain
        ' along the bottom to (100,140). Pair 9-10 starts the top at (20,100), and vertices 11 to
        ' 16 chain down to the same point (100,140), which closes the bowl. Glyph 100 has the same
        ' shape mirrored about x 60.
        ReDim xFont(98).Vert(16)
        xFont(98).Vert(1).x = 20
        xFont(98).Vert(1).y = 20
        xFont(98).Vert(2).x = 20
        xFont(98).Vert(2).y = 160
        xFont(98).Vert(3).x = 20
        xFont(98).Vert(3).y = 140
        xFont(98).Vert(4).x = 40
        xFont(98).Vert(4).y = 160
        xFont(98).Vert(5).x = 40
        xFont(98).Vert(5).y = 160
        xFont(98).Vert(6).x = 80
        xFont(98).Vert(6).y = 160
        xFont(98).Vert(7).x = 80
        xFont(98).Vert(7).y = 160
        xFont(98).Vert(8).x = 100
        xFont(98).Vert(8).y = 140
        xFont(98).Vert(9).x = 20
        xFont(98).Vert(9).y = 100
        xFont(98).Vert(10).x = 40
        xFont(98).Vert(10).y = 80
        xFont(98).Vert(11).x = 40
        xFont(98).Vert(11).y = 80
        xFont(98).Vert(12).x = 80
        xFont(98).Vert(12).y = 80
        xFont(98).Vert(13).x = 80
        xFont(98).Vert(13).y = 80
        xFont(98).Vert(14).x = 100
        xFont(98).Vert(14).y = 100
        xFont(98).Vert(15).x = 100
        xFont(98).Vert(15).y = 100
        xFont(98).Vert(16).x = 100
        xFont(98).Vert(16).y = 140
        ' The chain starts at (100,80), runs left and round the left side, and ends at (100,160),
        ' so the right side stays open.
        ReDim xFont(99).Vert(12)
        xFont(99).Vert(1).x = 100
        xFont(99).Vert(1).y = 80
        xFont(99).Vert(2).x = 40
        xFont(99).Vert(2).y = 80
        xFont(99).Vert(3).x = 40
        xFont(99).Vert(3).y = 80
        xFont(99).Vert(4).x = 40
        xFont(99).Vert(4).y = 80
        xFont(99).Vert(5).x = 40
        xFont(99).Vert(5).y = 80
        xFont(99).Vert(6).x = 20
        xFont(99).Vert(6).y = 100
        xFont(99).Vert(7).x = 20
        xFont(99).Vert(7).y = 100
        xFont(99).Vert(8).x = 20
        xFont(99).Vert(8).y = 140
        xFont(99).Vert(9).x = 20
        xFont(99).Vert(9).y = 140
        xFont(99).Vert(10).x = 40
        xFont(99).Vert(10).y = 160
        xFont(99).Vert(11).x = 40
        xFont(99).Vert(11).y = 160
        xFont(99).Vert(12).x = 100
        xFont(99).Vert(12).y = 160
        ' This is glyph 98's shape mirrored about x 60, with each x becoming 120 - x. The vertical
        ' moves to x 100, and the bowl is written here as one 8-point chain from (100,140) round
        ' to (100,100).
        ReDim xFont(100).Vert(16)
        xFont(100).Vert(1).x = 100
        xFont(100).Vert(1).y = 20
        xFont(100).Vert(2).x = 100
        xFont(100).Vert(2).y = 160
        xFont(100).Vert(3).x = 100
        xFont(100).Vert(3).y = 140
        xFont(100).Vert(4).x = 80
        xFont(100).Vert(4).y = 160
        xFont(100).Vert(5).x = 80
        xFont(100).Vert(5).y = 160
        xFont(100).Vert(6).x = 40
        xFont(100).Vert(6).y = 160
        xFont(100).Vert(7).x = 40
        xFont(100).Vert(7).y = 160
        xFont(100).Vert(8).x = 20
        xFont(100).Vert(8).y = 140
        xFont(100).Vert(9).x = 20
        xFont(100).Vert(9).y = 140
        xFont(100).Vert(10).x = 20
        xFont(100).Vert(10).y = 100
        xFont(100).Vert(11).x = 20
        xFont(100).Vert(11).y = 100
        xFont(100).Vert(12).x = 40
        xFont(100).Vert(12).y = 80
        xFont(100).Vert(13).x = 40
        xFont(100).Vert(13).y = 80
        xFont(100).Vert(14).x = 80
        xFont(100).Vert(14).y = 80
        xFont(100).Vert(15).x = 80
        xFont(100).Vert(15).y = 80
        xFont(100).Vert(16).x = 100
        xFont(100).Vert(16).y = 100
        ' The outline is split into four pieces with the pairs out of order. Pairs 1-2 and 3-4
        ' chain down the left side to (40,160), and pairs 5-6 to 9-10 chain over the top to
        ' (100,100). Pair 11-12 is the base. Pairs 13 to 16 form the middle stroke, which slants
        ' from (100,100) to (70,120) and then runs flat to (20,120).
        ReDim xFont(101).Vert(16)
        xFont(101).Vert(1).x = 20
        xFont(101).Vert(1).y = 100
        xFont(101).Vert(2).x = 20
        xFont(101).Vert(2).y = 140
        xFont(101).Vert(3).x = 20
        xFont(101).Vert(3).y = 140
        xFont(101).Vert(4).x = 40
        xFont(101).Vert(4).y = 160
        xFont(101).Vert(5).x = 20
        xFont(101).Vert(5).y = 100
        xFont(101).Vert(6).x = 40
        xFont(101).Vert(6).y = 80
        xFont(101).Vert(7).x = 40
        xFont(101).Vert(7).y = 80
        xFont(101).Vert(8).x = 80
        xFont(101).Vert(8).y = 80
        xFont(101).Vert(9).x = 80
        xFont(101).Vert(9).y = 80
        xFont(101).Vert(10).x = 100
        xFont(101).Vert(10).y = 100
        xFont(101).Vert(11).x = 40
        xFont(101).Vert(11).y = 160
        xFont(101).Vert(12).x = 80
        xFont(101).Vert(12).y = 160
        xFont(101).Vert(13).x = 100
        xFont(101).Vert(13).y = 100
        xFont(101).Vert(14).x = 70
        xFont(101).Vert(14).y = 120
        xFont(101).Vert(15).x = 70
        xFont(101).Vert(15).y = 120
        xFont(101).Vert(16).x = 20
        xFont(101).Vert(16).y = 120
        ' A 5-point chain runs up the stem at x 40 and over the top to (100,40). A crossbar at y
        ' 90, from x 20 to 60, crosses the stem at (40,90).
        ReDim xFont(102).Vert(10)
        xFont(102).Vert(1).x = 40
        xFont(102).Vert(1).y = 160
        xFont(102).Vert(2).x = 40
        xFont(102).Vert(2).y = 40
        xFont(102).Vert(3).x = 40
        xFont(102).Vert(3).y = 40
        xFont(102).Vert(4).x = 60
        xFont(102).Vert(4).y = 20
        xFont(102).Vert(5).x = 60
        xFont(102).Vert(5).y = 20
        xFont(102).Vert(6).x = 80
        xFont(102).Vert(6).y = 20
        xFont(102).Vert(7).x = 80
        xFont(102).Vert(7).y = 20
        xFont(102).Vert(8).x = 100
        xFont(102).Vert(8).y = 40
        xFont(102).Vert(9).x = 20
        xFont(102).Vert(9).y = 90
        xFont(102).Vert(10).x = 60
        xFont(102).Vert(10).y = 90
        ' Vertices 1 to 14 form an 8-point chain over the top, down the right side to y 180, and
        ' round the tail at y 200 to (20,180). Vertices 15 to 20 chain the left side from (20,100)
        ' down to the base and end at (100,160) on the right stroke, which closes the upper bowl.
        ReDim xFont(103).Vert(20)
        xFont(103).Vert(1).x = 20
        xFont(103).Vert(1).y = 100
        xFont(103).Vert(2).x = 40
        xFont(103).Vert(2).y = 80
        xFont(103).Vert(3).x = 40
        xFont(103).Vert(3).y = 80
        xFont(103).Vert(4).x = 80
        xFont(103).Vert(4).y = 80
        xFont(103).Vert(5).x = 80
        xFont(103).Vert(5).y = 80
        xFont(103).Vert(6).x = 100
        xFont(103).Vert(6).y = 100
        xFont(103).Vert(7).x = 100
        xFont(103).Vert(7).y = 100
        xFont(103).Vert(8).x = 100
        xFont(103).Vert(8).y = 180
        xFont(103).Vert(9).x = 100
        xFont(103).Vert(9).y = 180
        xFont(103).Vert(10).x = 80
        xFont(103).Vert(10).y = 200
        xFont(103).Vert(11).x = 80
        xFont(103).Vert(11).y = 200
        xFont(103).Vert(12).x = 40
        xFont(103).Vert(12).y = 200
        xFont(103).Vert(13).x = 40
        xFont(103).Vert(13).y = 200
        xFont(103).Vert(14).x = 20
        xFont(103).Vert(14).y = 180
        xFont(103).Vert(15).x = 20
        xFont(103).Vert(15).y = 100
        xFont(103).Vert(16).x = 20
        xFont(103).Vert(16).y = 140
        xFont(103).Vert(17).x = 20
        xFont(103).Vert(17).y = 140
        xFont(103).Vert(18).x = 40
        xFont(103).Vert(18).y = 160
        xFont(103).Vert(19).x = 40
        xFont(103).Vert(19).y = 160
        xFont(103).Vert(20).x = 100
        xFont(103).Vert(20).y = 160
        ' Pair 1-2 is the left vertical from y 20. Vertices 3 to 10 branch off it at (20,120) and
        ' arch over to end at (100,160). Glyph 110 has identical vertices 3 to 10, but its stem
        ' starts at y 80.
        ReDim xFont(104).Vert(10)
        xFont(104).Vert(1).x = 20
        xFont(104).Vert(1).y = 20
        xFont(104).Vert(2).x = 20
        xFont(104).Vert(2).y = 160
        xFont(104).Vert(3).x = 20
        xFont(104).Vert(3).y = 120
        xFont(104).Vert(4).x = 60
        xFont(104).Vert(4).y = 80
        xFont(104).Vert(5).x = 60
        xFont(104).Vert(5).y = 80
        xFont(104).Vert(6).x = 80
        xFont(104).Vert(6).y = 80
        xFont(104).Vert(7).x = 80
        xFont(104).Vert(7).y = 80
        xFont(104).Vert(8).x = 100
        xFont(104).Vert(8).y = 100
        xFont(104).Vert(9).x = 100
        xFont(104).Vert(9).y = 100
        xFont(104).Vert(10).x = 100
        xFont(104).Vert(10).y = 160
        ' A stem at x 60 runs through the body band, and a separate stroke from y 20 to 50 sits
        ' above it, leaving a 30-unit gap between them.
        ReDim xFont(105).Vert(4)
        xFont(105).Vert(1).x = 60
        xFont(105).Vert(1).y = 80
        xFont(105).Vert(2).x = 60
        xFont(105).Vert(2).y = 160
        xFont(105).Vert(3).x = 60
        xFont(105).Vert(3).y = 20
        xFont(105).Vert(4).x = 60
        xFont(105).Vert(4).y = 50
        ' A 4-point chain runs down the stem at x 80, hooks below the baseline to (60,180), and
        ' comes back up to (40,160). Pair 7-8 is the same y 20 to 50 upper stroke as in glyph 105,
        ' moved to x 80.
        ReDim xFont(106).Vert(8)
        xFont(106).Vert(1).x = 80
        xFont(106).Vert(1).y = 80
        xFont(106).Vert(2).x = 80
        xFont(106).Vert(2).y = 160
        xFont(106).Vert(3).x = 80
        xFont(106).Vert(3).y = 160
        xFont(106).Vert(4).x = 60
        xFont(106).Vert(4).y = 180
        xFont(106).Vert(5).x = 60
        xFont(106).Vert(5).y = 180
        xFont(106).Vert(6).x = 40
        xFont(106).Vert(6).y = 160
        xFont(106).Vert(7).x = 80
        xFont(106).Vert(7).y = 20
        xFont(106).Vert(8).x = 80
        xFont(106).Vert(8).y = 50
        ' The glyph uses the full-height left vertical, a bar from (20,120) to (60,120), and two
        ' diagonals from (60,120) to (100,80) and (100,160). Three strokes therefore meet at
        ' (60,120), just as three meet at (40,90) in glyph 75.
        ReDim xFont(107).Vert(8)
        xFont(107).Vert(1).x = 20
        xFont(107).Vert(1).y = 20
        xFont(107).Vert(2).x = 20
        xFont(107).Vert(2).y = 160
        xFont(107).Vert(3).x = 20
        xFont(107).Vert(3).y = 120
        xFont(107).Vert(4).x = 60
        xFont(107).Vert(4).y = 120
        xFont(107).Vert(5).x = 60
        xFont(107).Vert(5).y = 120
        xFont(107).Vert(6).x = 100
        xFont(107).Vert(6).y = 80
        xFont(107).Vert(7).x = 60
        xFont(107).Vert(7).y = 120
        xFont(107).Vert(8).x = 100
        xFont(107).Vert(8).y = 160
        ' A 3-point chain draws a stem at x 50 from y 20 that curves out to (70,160). Glyph 116
        ' begins with these same two pairs.
        ReDim xFont(108).Vert(4)
        xFont(108).Vert(1).x = 50
        xFont(108).Vert(1).y = 20
        xFont(108).Vert(2).x = 50
        xFont(108).Vert(2).y = 140
        xFont(108).Vert(3).x = 50
        xFont(108).Vert(3).y = 140
        xFont(108).Vert(4).x = 70
        xFont(108).Vert(4).y = 160
        ' Pair 1-2 is the left stem. Vertices 3 to 16 form one chain that starts at (100,160),
        ' climbs the right stem, and crosses two arches through (60,100) to reach (20,100). Pair
        ' 17-18 is the middle stem, which runs only from y 100 to 120 and stops 40 units above the
        ' baseline.
        ReDim xFont(109).Vert(18)
        xFont(109).Vert(1).x = 20
        xFont(109).Vert(1).y = 80
        xFont(109).Vert(2).x = 20
        xFont(109).Vert(2).y = 160
        xFont(109).Vert(3).x = 100
        xFont(109).Vert(3).y = 160
        xFont(109).Vert(4).x = 100
        xFont(109).Vert(4).y = 100
        xFont(109).Vert(5).x = 100
        xFont(109).Vert(5).y = 100
        xFont(109).Vert(6).x = 90
        xFont(109).Vert(6).y = 80
        xFont(109).Vert(7).x = 90
        xFont(109).Vert(7).y = 80
        xFont(109).Vert(8).x = 70
        xFont(109).Vert(8).y = 80
        xFont(109).Vert(9).x = 70
        xFont(109).Vert(9).y = 80
        xFont(109).Vert(10).x = 60
        xFont(109).Vert(10).y = 100
        xFont(109).Vert(11).x = 60
        xFont(109).Vert(11).y = 100
        xFont(109).Vert(12).x = 50
        xFont(109).Vert(12).y = 80
        xFont(109).Vert(13).x = 50
        xFont(109).Vert(13).y = 80
        xFont(109).Vert(14).x = 30
        xFont(109).Vert(14).y = 80
        xFont(109).Vert(15).x = 30
        xFont(109).Vert(15).y = 80
        xFont(109).Vert(16).x = 20
        xFont(109).Vert(16).y = 100
        xFont(109).Vert(17).x = 60
        xFont(109).Vert(17).y = 100
        xFont(109).Vert(18).x = 60
        xFont(109).Vert(18).y = 120
        ' The left stem starts at y 80, and the arch runs from (20,120) over to the right side and
        ' down to y 160. Glyph 114 is this glyph without its last pair.
        ReDim xFont(110).Vert(10)
        xFont(110).Vert(1).x = 20
        xFont(110).Vert(1).y = 80
        xFont(110).Vert(2).x = 20
        xFont(110).Vert(2).y = 160
        xFont(110).Vert(3).x = 20
        xFont(110).Vert(3).y = 120
        xFont(110).Vert(4).x = 60
        xFont(110).Vert(4).y = 80
        xFont(110).Vert(5).x = 60
        xFont(110).Vert(5).y = 80
        xFont(110).Vert(6).x = 80
        xFont(110).Vert(6).y = 80
        xFont(110).Vert(7).x = 80
        xFont(110).Vert(7).y = 80
        xFont(110).Vert(8).x = 100
        xFont(110).Vert(8).y = 100
        xFont(110).Vert(9).x = 100
        xFont(110).Vert(9).y = 100
        xFont(110).Vert(10).x = 100
        xFont(110).Vert(10).y = 160
        ' One closed chain of nine points makes eight segments, starting and ending at (20,140)
        ' and spanning y 80 to 160. Glyph 242 traces the same outline in reverse order, and glyph
        ' 248 repeats it with every y reduced by 20.
        ReDim xFont(111).Vert(16)
        xFont(111).Vert(1).x = 20
        xFont(111).Vert(1).y = 140
        xFont(111).Vert(2).x = 20
        xFont(111).Vert(2).y = 100
        xFont(111).Vert(3).x = 20
        xFont(111).Vert(3).y = 100
        xFont(111).Vert(4).x = 40
        xFont(111).Vert(4).y = 80
        xFont(111).Vert(5).x = 40
        xFont(111).Vert(5).y = 80
        xFont(111).Vert(6).x = 80
        xFont(111).Vert(6).y = 80
        xFont(111).Vert(7).x = 80
        xFont(111).Vert(7).y = 80
        xFont(111).Vert(8).x = 100
        xFont(111).Vert(8).y = 100
        xFont(111).Vert(9).x = 100
        xFont(111).Vert(9).y = 100
        xFont(111).Vert(10).x = 100
        xFont(111).Vert(10).y = 140
        xFont(111).Vert(11).x = 100
        xFont(111).Vert(11).y = 140
        xFont(111).Vert(12).x = 80
        xFont(111).Vert(12).y = 160
        xFont(111).Vert(13).x = 80
        xFont(111).Vert(13).y = 160
        xFont(111).Vert(14).x = 40
        xFont(111).Vert(14).y = 160
        xFont(111).Vert(15).x = 40
        xFont(111).Vert(15).y = 160
        xFont(111).Vert(16).x = 20
        xFont(111).Vert(16).y = 140
        ' Pair 1-2 is the left stem, running from y 80 down to 200, the lowest y in the table.
        ' Vertices 3 to 14 chain the bowl from (20,100) round to (20,160). Glyph 113 is this glyph
        ' mirrored about x 60.
        ReDim xFont(112).Vert(14)
        xFont(112).Vert(1).x = 20
        xFont(112).Vert(1).y = 80
        xFont(112).Vert(2).x = 20
        xFont(112).Vert(2).y = 200
        xFont(112).Vert(3).x = 20
        xFont(112).Vert(3).y = 100
        xFont(112).Vert(4).x = 40
        xFont(112).Vert(4).y = 80
        xFont(112).Vert(5).x = 40
        xFont(112).Vert(5).y = 80
        xFont(112).Vert(6).x = 80
        xFont(112).Vert(6).y = 80
        xFont(112).Vert(7).x = 80
        xFont(112).Vert(7).y = 80
        xFont(112).Vert(8).x = 100
        xFont(112).Vert(8).y = 100
        xFont(112).Vert(9).x = 100
        xFont(112).Vert(9).y = 100
        xFont(112).Vert(10).x = 100
        xFont(112).Vert(10).y = 140
        xFont(112).Vert(11).x = 100
        xFont(112).Vert(11).y = 140
        xFont(112).Vert(12).x = 80
        xFont(112).Vert(12).y = 160
        xFont(112).Vert(13).x = 80
        xFont(112).Vert(13).y = 160
        xFont(112).Vert(14).x = 20
        xFont(112).Vert(14).y = 160
        ' This is the mirror of glyph 112: the stem is at x 100 and reaches y 200, and the bowl is
        ' chained from (100,100) round to (100,160).
        ReDim xFont(113).Vert(14)
        xFont(113).Vert(1).x = 100
        xFont(113).Vert(1).y = 80
        xFont(113).Vert(2).x = 100
        xFont(113).Vert(2).y = 200
        xFont(113).Vert(3).x = 100
        xFont(113).Vert(3).y = 100
        xFont(113).Vert(4).x = 80
        xFont(113).Vert(4).y = 80
        xFont(113).Vert(5).x = 80
        xFont(113).Vert(5).y = 80
        xFont(113).Vert(6).x = 40
        xFont(113).Vert(6).y = 80
        xFont(113).Vert(7).x = 40
        xFont(113).Vert(7).y = 80
        xFont(113).Vert(8).x = 20
        xFont(113).Vert(8).y = 100
        xFont(113).Vert(9).x = 20
        xFont(113).Vert(9).y = 100
        xFont(113).Vert(10).x = 20
        xFont(113).Vert(10).y = 140
        xFont(113).Vert(11).x = 20
        xFont(113).Vert(11).y = 140
        xFont(113).Vert(12).x = 40
        xFont(113).Vert(12).y = 160
        xFont(113).Vert(13).x = 40
        xFont(113).Vert(13).y = 160
        xFont(113).Vert(14).x = 100
        xFont(113).Vert(14).y = 160
        ' This is glyph 110 without its final pair, so the arch stops at (100,100) and nothing
        ' descends on the right.
        ReDim xFont(114).Vert(8)
        xFont(114).Vert(1).x = 20
        xFont(114).Vert(1).y = 80
        xFont(114).Vert(2).x = 20
        xFont(114).Vert(2).y = 160
        xFont(114).Vert(3).x = 20
        xFont(114).Vert(3).y = 120
        xFont(114).Vert(4).x = 60
        xFont(114).Vert(4).y = 80
        xFont(114).Vert(5).x = 60
        xFont(114).Vert(5).y = 80
        xFont(114).Vert(6).x = 80
        xFont(114).Vert(6).y = 80
        xFont(114).Vert(7).x = 80
        xFont(114).Vert(7).y = 80
        xFont(114).Vert(8).x = 100
        xFont(114).Vert(8).y = 100
        ' Two chains both end at (100,140). Vertices 1 to 4 run along the base from (20,160).
        ' Vertices 5 to 14 run from (100,80) along the top, down to (20,100), across the middle at
        ' y 120, and down to (100,140).
        ReDim xFont(115).Vert(14)
        xFont(115).Vert(1).x = 20
        xFont(115).Vert(1).y = 160
        xFont(115).Vert(2).x = 80
        xFont(115).Vert(2).y = 160
        xFont(115).Vert(3).x = 80
        xFont(115).Vert(3).y = 160
        xFont(115).Vert(4).x = 100
        xFont(115).Vert(4).y = 140
        xFont(115).Vert(5).x = 100
        xFont(115).Vert(5).y = 80
        xFont(115).Vert(6).x = 40
        xFont(115).Vert(6).y = 80
        xFont(115).Vert(7).x = 40
        xFont(115).Vert(7).y = 80
        xFont(115).Vert(8).x = 20
        xFont(115).Vert(8).y = 100
        xFont(115).Vert(9).x = 20
        xFont(115).Vert(9).y = 100
        xFont(115).Vert(10).x = 40
        xFont(115).Vert(10).y = 120
        xFont(115).Vert(11).x = 40
        xFont(115).Vert(11).y = 120
        xFont(115).Vert(12).x = 80
        xFont(115).Vert(12).y = 120
        xFont(115).Vert(13).x = 80
        xFont(115).Vert(13).y = 120
        xFont(115).Vert(14).x = 100
        xFont(115).Vert(14).y = 140
        ' This is glyph 108's stem and curve, extended by one more pair up to (90,140). A crossbar
        ' at y 60, from x 20 to 80, crosses the stem at (50,60).
        ReDim xFont(116).Vert(8)
        xFont(116).Vert(1).x = 50
        xFont(116).Vert(1).y = 20
        xFont(116).Vert(2).x = 50
        xFont(116).Vert(2).y = 140
        xFont(116).Vert(3).x = 50
        xFont(116).Vert(3).y = 140
        xFont(116).Vert(4).x = 70
        xFont(116).Vert(4).y = 160
        xFont(116).Vert(5).x = 70
        xFont(116).Vert(5).y = 160
        xFont(116).Vert(6).x = 90
        xFont(116).Vert(6).y = 140
        xFont(116).Vert(7).x = 20
        xFont(116).Vert(7).y = 60
        xFont(116).Vert(8).x = 80
        xFont(116).Vert(8).y = 60
        ' Pairs 1-2 and 3-4 chain the left side down to (40,160), and pair 5-6 is the full right
        ' stem. Pairs 7-8 and 9-10 both start at (60,160): one rises to the stem at (100,120), and
        ' the other runs left to meet the left side at (40,160).
        ReDim xFont(117).Vert(10)
        xFont(117).Vert(1).x = 20
        xFont(117).Vert(1).y = 80
        xFont(117).Vert(2).x = 20
        xFont(117).Vert(2).y = 140
        xFont(117).Vert(3).x = 20
        xFont(117).Vert(3).y = 140
        xFont(117).Vert(4).x = 40
        xFont(117).Vert(4).y = 160
        xFont(117).Vert(5).x = 100
        xFont(117).Vert(5).y = 80
        xFont(117).Vert(6).x = 100
        xFont(117).Vert(6).y = 160
        xFont(117).Vert(7).x = 60
        xFont(117).Vert(7).y = 160
        xFont(117).Vert(8).x = 100
        xFont(117).Vert(8).y = 120
        xFont(117).Vert(9).x = 60
        xFont(117).Vert(9).y = 160
        xFont(117).Vert(10).x = 40
        xFont(117).Vert(10).y = 160
        ' A 3-point V sits within the body band, with its point at (60,160).
        ReDim xFont(118).Vert(4)
        xFont(118).Vert(1).x = 20
        xFont(118).Vert(1).y = 80
        xFont(118).Vert(2).x = 60
        xFont(118).Vert(2).y = 160
        xFont(118).Vert(3).x = 60
        xFont(118).Vert(3).y = 160
        xFont(118).Vert(4).x = 100
        xFont(118).Vert(4).y = 80
        ' A 5-point chain forms two V shapes that share the peak at (60,80). It resembles glyph 87
        ' but spans only y 80 to 160.
        ReDim xFont(119).Vert(8)
        xFont(119).Vert(1).x = 20
        xFont(119).Vert(1).y = 80
        xFont(119).Vert(2).x = 40
        xFont(119).Vert(2).y = 160
        xFont(119).Vert(3).x = 40
        xFont(119).Vert(3).y = 160
        xFont(119).Vert(4).x = 60
        xFont(119).Vert(4).y = 80
        xFont(119).Vert(5).x = 60
        xFont(119).Vert(5).y = 80
        xFont(119).Vert(6).x = 80
        xFont(119).Vert(6).y = 160
        xFont(119).Vert(7).x = 80
        xFont(119).Vert(7).y = 160
        xFont(119).Vert(8).x = 100
        xFont(119).Vert(8).y = 80
        ' Two diagonals cross the body band and meet at (60,120).
        ReDim xFont(120).Vert(4)
        xFont(120).Vert(1).x = 20
        xFont(120).Vert(1).y = 80
        xFont(120).Vert(2).x = 100
        xFont(120).Vert(2).y = 160
        xFont(120).Vert(3).x = 20
        xFont(120).Vert(3).y = 160
        xFont(120).Vert(4).x = 100
        xFont(120).Vert(4).y = 80
        ' Pair 1-2 runs from (20,80) to (60,160). Pair 3-4 is the long stroke from (100,80) to
        ' (40,200). It passes through (60,160): x falls by 60 over 120 units of y, so at y 160 x
        ' is 100 - 40 = 60. Pair 5-6 adds a foot at y 200 back to x 20.
        ReDim xFont(121).Vert(6)
        xFont(121).Vert(1).x = 20
        xFont(121).Vert(1).y = 80
        xFont(121).Vert(2).x = 60
        xFont(121).Vert(2).y = 160
        xFont(121).Vert(3).x = 100
        xFont(121).Vert(3).y = 80
        xFont(121).Vert(4).x = 40
        xFont(121).Vert(4).y = 200
        xFont(121).Vert(5).x = 40
        xFont(121).Vert(5).y = 200
        xFont(121).Vert(6).x = 20
        xFont(121).Vert(6).y = 200
        ReDim xFont(122).Vert(6)
        xFont(122).Vert(1).x = 20
        xFont(122).Vert(1).y = 80
        xFont(122).Vert(2).x = 100
        xFont(122).Vert(2).y = 80
        xFont(122).Vert(3).x = 100
        xFont(122).Vert(3).y = 80
        xFont(122).Vert(4).x = 20
        xFont(122).Vert(4).y = 160
        xFont(122).Vert(5).x = 20
        xFont(122).Vert(5).y = 160
        xFont(122).Vert(6).x = 100
        xFont(122).Vert(6).y = 160
        ' A 7-point chain runs down x 60, with a point jutting left to (40,90) at mid-height and
        ' short flares at both ends out to x 80. Glyph 125 mirrors this about x 60.
        ReDim xFont(123).Vert(12)
        xFont(123).Vert(1).x = 80
        xFont(123).Vert(1).y = 20
        xFont(123).Vert(2).x = 60
        xFont(123).Vert(2).y = 30
        xFont(123).Vert(3).x = 60
        xFont(123).Vert(3).y = 30
        xFont(123).Vert(4).x = 60
        xFont(123).Vert(4).y = 80
        xFont(123).Vert(5).x = 60
        xFont(123).Vert(5).y = 80
        xFont(123).Vert(6).x = 40
        xFont(123).Vert(6).y = 90
        xFont(123).Vert(7).x = 40
        xFont(123).Vert(7).y = 90
        xFont(123).Vert(8).x = 60
        xFont(123).Vert(8).y = 100
        xFont(123).Vert(9).x = 60
        xFont(123).Vert(9).y = 100
        xFont(123).Vert(10).x = 60
        xFont(123).Vert(10).y = 150
        xFont(123).Vert(11).x = 60
        xFont(123).Vert(11).y = 150
        xFont(123).Vert(12).x = 80
        xFont(123).Vert(12).y = 160
        ' One vertical at x 60 spans the full height; it is the same segment as the stem of glyph
        ' 84.
        ReDim xFont(124).Vert(2)
        xFont(124).Vert(1).x = 60
        xFont(124).Vert(1).y = 20
        xFont(124).Vert(2).x = 60
        xFont(124).Vert(2).y = 160
        ' This is the mirror of glyph 123: the middle point juts right to (80,90), and the ends
        ' flare out to x 40.
        ReDim xFont(125).Vert(12)
        xFont(125).Vert(1).x = 40
        xFont(125).Vert(1).y = 20
        xFont(125).Vert(2).x = 60
        xFont(125).Vert(2).y = 30
        xFont(125).Vert(3).x = 60
        xFont(125).Vert(3).y = 30
        xFont(125).Vert(4).x = 60
        xFont(125).Vert(4).y = 80
        xFont(125).Vert(5).x = 60
        xFont(125).Vert(5).y = 80
        xFont(125).Vert(6).x = 80
        xFont(125).Vert(6).y = 90
        xFont(125).Vert(7).x = 80
        xFont(125).Vert(7).y = 90
        xFont(125).Vert(8).x = 60
        xFont(125).Vert(8).y = 100
        xFont(125).Vert(9).x = 60
        xFont(125).Vert(9).y = 100
        xFont(125).Vert(10).x = 60
        xFont(125).Vert(10).y = 150
        xFont(125).Vert(11).x = 60
        xFont(125).Vert(11).y = 150
        xFont(125).Vert(12).x = 40
        xFont(125).Vert(12).y = 160
        ' A 4-point zigzag runs between y 60 and y 80, at and just above the top of the body band.
        ReDim xFont(126).Vert(6)
        xFont(126).Vert(1).x = 20
        xFont(126).Vert(1).y = 80
        xFont(126).Vert(2).x = 40
        xFont(126).Vert(2).y = 60
        xFont(126).Vert(3).x = 40
        xFont(126).Vert(3).y = 60
        xFont(126).Vert(4).x = 80
        xFont(126).Vert(4).y = 80
        xFont(126).Vert(5).x = 80
        xFont(126).Vert(5).y = 80
        xFont(126).Vert(6).x = 100
        xFont(126).Vert(6).y = 60
        ' Slot 127 is skipped, and 128 is the first code above 127 with a glyph. Codes from 128 up
        ' are filled only where shown. Every other slot up to 249 reports 0.
        ReDim xFont(128).Vert(18)
        xFont(128).Vert(1).x = 100
        xFont(128).Vert(1).y = 140
        xFont(128).Vert(2).x = 80
        xFont(128).Vert(2).y = 160
        xFont(128).Vert(3).x = 80
        xFont(128).Vert(3).y = 160
        xFont(128).Vert(4).x = 50
        xFont(128).Vert(4).y = 160
        xFont(128).Vert(5).x = 50
        xFont(128).Vert(5).y = 160
        xFont(128).Vert(6).x = 30
        xFont(128).Vert(6).y = 140
        xFont(128).Vert(7).x = 30
        xFont(128).Vert(7).y = 140
        xFont(128).Vert(8).x = 30
        xFont(128).Vert(8).y = 90
        xFont(128).Vert(9).x = 30
        xFont(128).Vert(9).y = 90
        xFont(128).Vert(10).x = 50
        xFont(128).Vert(10).y = 70
        xFont(128).Vert(11).x = 50
        xFont(128).Vert(11).y = 70
        xFont(128).Vert(12).x = 80
        xFont(128).Vert(12).y = 70
        xFont(128).Vert(13).x = 80
        xFont(128).Vert(13).y = 70
        xFont(128).Vert(14).x = 100
        xFont(128).Vert(14).y = 90
        ' Pairs 15-16 and 17-18 are two bars from x 20 to 80, at y 120 and y 110, 10 units apart.
        ' Both extend past the chain's left side at x 30.
        xFont(128).Vert(15).x = 20
        xFont(128).Vert(15).y = 120
        xFont(128).Vert(16).x = 80
        xFont(128).Vert(16).y = 120
        xFont(128).Vert(17).x = 20
        xFont(128).Vert(17).y = 110
        xFont(128).Vert(18).x = 80
        xFont(128).Vert(18).y = 110
        ' Slots 129 to 136 have no glyph. This glyph reuses the 20-unit square outlines of the one
        ' at 37: one square at the top left, two at the bottom right, plus a diagonal.
        ReDim xFont(137).Vert(26)
        xFont(137).Vert(1).x = 20
        xFont(137).Vert(1).y = 160
        xFont(137).Vert(2).x = 100
        xFont(137).Vert(2).y = 20
        xFont(137).Vert(3).x = 20
        xFont(137).Vert(3).y = 20
        xFont(137).Vert(4).x = 40
        xFont(137).Vert(4).y = 20
        xFont(137).Vert(5).x = 40
        xFont(137).Vert(5).y = 20
        xFont(137).Vert(6).x = 40
        xFont(137).Vert(6).y = 40
        xFont(137).Vert(7).x = 40
        xFont(137).Vert(7).y = 40
        xFont(137).Vert(8).x = 20
        xFont(137).Vert(8).y = 40
        xFont(137).Vert(9).x = 20
        xFont(137).Vert(9).y = 40
        xFont(137).Vert(10).x = 20
        xFont(137).Vert(10).y = 20
        xFont(137).Vert(11).x = 100
        xFont(137).Vert(11).y = 160
        xFont(137).Vert(12).x = 100
        xFont(137).Vert(12).y = 140
        xFont(137).Vert(13).x = 100
        xFont(137).Vert(13).y = 140
        xFont(137).Vert(14).x = 80
        xFont(137).Vert(14).y = 140
        xFont(137).Vert(15).x = 80
        xFont(137).Vert(15).y = 140
        xFont(137).Vert(16).x = 80
        xFont(137).Vert(16).y = 160
        xFont(137).Vert(17).x = 80
        xFont(137).Vert(17).y = 160
        xFont(137).Vert(18).x = 100
        xFont(137).Vert(18).y = 160
        ' Vertices 19 to 26 form a second closed square at x 50 to 70, 10 units to the left of the
        ' square at x 80 to 100.
        xFont(137).Vert(19).x = 70
        xFont(137).Vert(19).y = 160
        xFont(137).Vert(20).x = 70
        xFont(137).Vert(20).y = 140
        xFont(137).Vert(21).x = 70
        xFont(137).Vert(21).y = 140
        xFont(137).Vert(22).x = 50
        xFont(137).Vert(22).y = 140
        xFont(137).Vert(23).x = 50
        xFont(137).Vert(23).y = 140
        xFont(137).Vert(24).x = 50
        xFont(137).Vert(24).y = 160
        xFont(137).Vert(25).x = 50
        xFont(137).Vert(25).y = 160
        xFont(137).Vert(26).x = 70
        xFont(137).Vert(26).y = 160
        ' These are the same two vertices as glyph 45, so codes 45 and 151 draw identically.
        ReDim xFont(151).Vert(2)
        xFont(151).Vert(1).x = 20
        xFont(151).Vert(1).y = 90
        xFont(151).Vert(2).x = 100
        xFont(151).Vert(2).y = 90
        ' A 6-point chain runs from (100,40) over the top, down the stem at x 40, and out along
        ' the base. A bar at y 80, from x 20 to 60, crosses the stem at (40,80).
        ReDim xFont(163).Vert(12)
        xFont(163).Vert(1).x = 100
        xFont(163).Vert(1).y = 40
        xFont(163).Vert(2).x = 60
        xFont(163).Vert(2).y = 20
        xFont(163).Vert(3).x = 60
        xFont(163).Vert(3).y = 20
        xFont(163).Vert(4).x = 40
        xFont(163).Vert(4).y = 40
        xFont(163).Vert(5).x = 40
        xFont(163).Vert(5).y = 40
        xFont(163).Vert(6).x = 40
        xFont(163).Vert(6).y = 140
        xFont(163).Vert(7).x = 40
        xFont(163).Vert(7).y = 140
        xFont(163).Vert(8).x = 20
        xFont(163).Vert(8).y = 160
        xFont(163).Vert(9).x = 20
        xFont(163).Vert(9).y = 160
        xFont(163).Vert(10).x = 100
        xFont(163).Vert(10).y = 160
        xFont(163).Vert(11).x = 20
        xFont(163).Vert(11).y = 80
        xFont(163).Vert(12).x = 60
        xFont(163).Vert(12).y = 80
        ' The glyph has two chains and a spur. Vertices 1 to 8 run along the base and back up the
        ' diagonal to (20,60). Vertices 9 to 18 run over the top and down the parallel diagonal
        ' from (20,40) to (100,120), ending in a 10-unit hook to (90,130). Pair 19-20 is a
        ' matching hook from (20,60). Along the two diagonals y - x stays at 40 and 20, so they
        ' remain 20 units apart vertically.
        ReDim xFont(167).Vert(20)
        xFont(167).Vert(1).x = 20
        xFont(167).Vert(1).y = 140
        xFont(167).Vert(2).x = 40
        xFont(167).Vert(2).y = 160
        xFont(167).Vert(3).x = 40
        xFont(167).Vert(3).y = 160
        xFont(167).Vert(4).x = 80
        xFont(167).Vert(4).y = 160
        xFont(167).Vert(5).x = 80
        xFont(167).Vert(5).y = 160
        xFont(167).Vert(6).x = 100
        xFont(167).Vert(6).y = 140
        xFont(167).Vert(7).x = 100
        xFont(167).Vert(7).y = 140
        xFont(167).Vert(8).x = 20
        xFont(167).Vert(8).y = 60
        xFont(167).Vert(9).x = 100
        xFont(167).Vert(9).y = 40
        xFont(167).Vert(10).x = 80
        xFont(167).Vert(10).y = 20
        xFont(167).Vert(11).x = 80
        xFont(167).Vert(11).y = 20
        xFont(167).Vert(12).x = 40
        xFont(167).Vert(12).y = 20
        xFont(167).Vert(13).x = 40
        xFont(167).Vert(13).y = 20
        xFont(167).Vert(14).x = 20
        xFont(167).Vert(14).y = 40
        xFont(167).Vert(15).x = 20
        xFont(167).Vert(15).y = 40
        xFont(167).Vert(16).x = 100
        xFont(167).Vert(16).y = 120
        xFont(167).Vert(17).x = 100
        xFont(167).Vert(17).y = 120
        xFont(167).Vert(18).x = 90
        xFont(167).Vert(18).y = 130
        xFont(167).Vert(19).x = 20
        xFont(167).Vert(19).y = 60
        xFont(167).Vert(20).x = 30
        xFont(167).Vert(20).y = 50
        ' Two chevrons point left, each a 3-point chain with its tip at y 110. The second is the
        ' first moved 30 units to the left. Glyph 187 mirrors both about x 60.
        ReDim xFont(171).Vert(8)
        xFont(171).Vert(1).x = 100
        xFont(171).Vert(1).y = 160
        xFont(171).Vert(2).x = 50
        xFont(171).Vert(2).y = 110
        xFont(171).Vert(3).x = 50
        xFont(171).Vert(3).y = 110
        xFont(171).Vert(4).x = 100
        xFont(171).Vert(4).y = 60
        xFont(171).Vert(5).x = 70
        xFont(171).Vert(5).y = 160
        xFont(171).Vert(6).x = 20
        xFont(171).Vert(6).y = 110
        xFont(171).Vert(7).x = 20
        xFont(171).Vert(7).y = 110
        xFont(171).Vert(8).x = 70
        xFont(171).Vert(8).y = 60
        ' A single bar at the top line, y 20, spans x 20 to 100, the same span as the bars of
        ' glyphs 45 and 95.
        ReDim xFont(175).Vert(2)
        xFont(175).Vert(1).x = 20
        xFont(175).Vert(1).y = 20
        xFont(175).Vert(2).x = 100
        xFont(175).Vert(2).y = 20
        ' A closed diamond surrounds (60,40), with its corners 20 units out. Pair 3-4 runs from
        ' (60,60) back to (40,40), the end of pair 1-2, so the pairs share corners without
        ' chaining head to tail.
        ReDim xFont(176).Vert(8)
        xFont(176).Vert(1).x = 60
        xFont(176).Vert(1).y = 20
        xFont(176).Vert(2).x = 40
        xFont(176).Vert(2).y = 40
        xFont(176).Vert(3).x = 60
        xFont(176).Vert(3).y = 60
        xFont(176).Vert(4).x = 40
        xFont(176).Vert(4).y = 40
        xFont(176).Vert(5).x = 60
        xFont(176).Vert(5).y = 60
        xFont(176).Vert(6).x = 80
        xFont(176).Vert(6).y = 40
        xFont(176).Vert(7).x = 80
        xFont(176).Vert(7).y = 40
        xFont(176).Vert(8).x = 60
        xFont(176).Vert(8).y = 20
        ' This is the mirror of glyph 171: two chevrons point right, with their tips at (70,110)
        ' and (100,110).
        ReDim xFont(187).Vert(8)
        xFont(187).Vert(1).x = 20
        xFont(187).Vert(1).y = 160
        xFont(187).Vert(2).x = 70
        xFont(187).Vert(2).y = 110
        xFont(187).Vert(3).x = 70
        xFont(187).Vert(3).y = 110
        xFont(187).Vert(4).x = 20
        xFont(187).Vert(4).y = 60
        xFont(187).Vert(5).x = 50
        xFont(187).Vert(5).y = 160
        xFont(187).Vert(6).x = 100
        xFont(187).Vert(6).y = 110
        xFont(187).Vert(7).x = 100
        xFont(187).Vert(7).y = 110
        xFont(187).Vert(8).x = 50
        xFont(187).Vert(8).y = 60
        ' Codes 224, 232, 233, 236, 242 and 249 end with one extra pair inside the y band 40 to
        ' 60, above the y-80 top of the lowercase body. That pair is part of the glyph and is
        ' counted in UBound like any other.
        ReDim xFont(224).Vert(20)
        xFont(224).Vert(1).x = 20
        xFont(224).Vert(1).y = 100
        xFont(224).Vert(2).x = 40
        xFont(224).Vert(2).y = 80
        xFont(224).Vert(3).x = 40
        xFont(224).Vert(3).y = 80
        xFont(224).Vert(4).x = 60
        xFont(224).Vert(4).y = 80
        xFont(224).Vert(5).x = 60
        xFont(224).Vert(5).y = 80
        xFont(224).Vert(6).x = 80
        xFont(224).Vert(6).y = 100
        xFont(224).Vert(7).x = 80
        xFont(224).Vert(7).y = 100
        xFont(224).Vert(8).x = 80
        xFont(224).Vert(8).y = 140
        xFont(224).Vert(9).x = 80
        xFont(224).Vert(9).y = 140
        xFont(224).Vert(10).x = 100
        xFont(224).Vert(10).y = 160
        ' Pair 11-12 starts again at (80,140), a point already on the chain. The rest runs left
        ' along the base and closes the outline at (20,100).
        xFont(224).Vert(11).x = 80
        xFont(224).Vert(11).y = 140
        xFont(224).Vert(12).x = 60
        xFont(224).Vert(12).y = 160
        xFont(224).Vert(13).x = 60
        xFont(224).Vert(13).y = 160
        xFont(224).Vert(14).x = 40
        xFont(224).Vert(14).y = 160
        xFont(224).Vert(15).x = 40
        xFont(224).Vert(15).y = 160
        xFont(224).Vert(16).x = 20
        xFont(224).Vert(16).y = 140
        xFont(224).Vert(17).x = 20
        xFont(224).Vert(17).y = 140
        xFont(224).Vert(18).x = 20
        xFont(224).Vert(18).y = 100
        ' This pair, from (30,40) to (80,60), is repeated exactly in glyphs 232, 242 and 249.
        xFont(224).Vert(19).x = 30
        xFont(224).Vert(19).y = 40
        xFont(224).Vert(20).x = 80
        xFont(224).Vert(20).y = 60
        ' Vertices 1 to 10 chain from (100,80) round the left side to (100,160). Vertices 11 to 18
        ' hang a hook from (60,160) on the base down to y 200, turning at (80,180) and (80,200).
        ReDim xFont(231).Vert(18)
        xFont(231).Vert(1).x = 100
        xFont(231).Vert(1).y = 80
        xFont(231).Vert(2).x = 40
        xFont(231).Vert(2).y = 80
        xFont(231).Vert(3).x = 40
        xFont(231).Vert(3).y = 80
        xFont(231).Vert(4).x = 20
        xFont(231).Vert(4).y = 100
        xFont(231).Vert(5).x = 20
        xFont(231).Vert(5).y = 100
        xFont(231).Vert(6).x = 20
        xFont(231).Vert(6).y = 140
        xFont(231).Vert(7).x = 20
        xFont(231).Vert(7).y = 140
        xFont(231).Vert(8).x = 40
        xFont(231).Vert(8).y = 160
        xFont(231).Vert(9).x = 40
        xFont(231).Vert(9).y = 160
        xFont(231).Vert(10).x = 100
        xFont(231).Vert(10).y = 160
        xFont(231).Vert(11).x = 60
        xFont(231).Vert(11).y = 160
        xFont(231).Vert(12).x = 60
        xFont(231).Vert(12).y = 180
        xFont(231).Vert(13).x = 60
        xFont(231).Vert(13).y = 180
        xFont(231).Vert(14).x = 80
        xFont(231).Vert(14).y = 180
        xFont(231).Vert(15).x = 80
        xFont(231).Vert(15).y = 180
        xFont(231).Vert(16).x = 80
        xFont(231).Vert(16).y = 200
        xFont(231).Vert(17).x = 80
        xFont(231).Vert(17).y = 200
        xFont(231).Vert(18).x = 60
        xFont(231).Vert(18).y = 200
        ' Vertices 1 to 10 chain over the top and back along the middle stroke at y 120 to
        ' (20,120). Vertices 11 to 16 restart at (20,100) and chain down the left side and along
        ' the base to (80,160). The final pair is the shared accent.
        ReDim xFont(232).Vert(18)
        xFont(232).Vert(1).x = 20
        xFont(232).Vert(1).y = 100
        xFont(232).Vert(2).x = 40
        xFont(232).Vert(2).y = 80
        xFont(232).Vert(3).x = 40
        xFont(232).Vert(3).y = 80
        xFont(232).Vert(4).x = 80
        xFont(232).Vert(4).y = 80
        xFont(232).Vert(5).x = 80
        xFont(232).Vert(5).y = 80
        xFont(232).Vert(6).x = 100
        xFont(232).Vert(6).y = 100
        xFont(232).Vert(7).x = 100
        xFont(232).Vert(7).y = 100
        xFont(232).Vert(8).x = 80
        xFont(232).Vert(8).y = 120
        xFont(232).Vert(9).x = 80
        xFont(232).Vert(9).y = 120
        xFont(232).Vert(10).x = 20
        xFont(232).Vert(10).y = 120
        xFont(232).Vert(11).x = 20
        xFont(232).Vert(11).y = 100
        xFont(232).Vert(12).x = 20
        xFont(232).Vert(12).y = 140
        xFont(232).Vert(13).x = 20
        xFont(232).Vert(13).y = 140
        xFont(232).Vert(14).x = 40
        xFont(232).Vert(14).y = 160
        xFont(232).Vert(15).x = 40
        xFont(232).Vert(15).y = 160
        xFont(232).Vert(16).x = 80
        xFont(232).Vert(16).y = 160
        xFont(232).Vert(17).x = 30
        xFont(232).Vert(17).y = 40
        xFont(232).Vert(18).x = 80
        xFont(232).Vert(18).y = 60
        ' A 7-point chain runs from (100,100) over the top, down the left side, and along the base
        ' to (80,160). Pair 13-14 then restarts at (100,100), and pair 15-16 finishes the y-120
        ' stroke. The accent runs from (80,40) to (30,60), sloping the opposite way to the one in
        ' glyph 232.
        ReDim xFont(233).Vert(18)
        xFont(233).Vert(1).x = 100
        xFont(233).Vert(1).y = 100
        xFont(233).Vert(2).x = 80
        xFont(233).Vert(2).y = 80
        xFont(233).Vert(3).x = 80
        xFont(233).Vert(3).y = 80
        xFont(233).Vert(4).x = 40
        xFont(233).Vert(4).y = 80
        xFont(233).Vert(5).x = 40
        xFont(233).Vert(5).y = 80
        xFont(233).Vert(6).x = 20
        xFont(233).Vert(6).y = 100
        xFont(233).Vert(7).x = 20
        xFont(233).Vert(7).y = 100
        xFont(233).Vert(8).x = 20
        xFont(233).Vert(8).y = 140
        xFont(233).Vert(9).x = 20
        xFont(233).Vert(9).y = 140
        xFont(233).Vert(10).x = 40
        xFont(233).Vert(10).y = 160
        xFont(233).Vert(11).x = 40
        xFont(233).Vert(11).y = 160
        xFont(233).Vert(12).x = 80
        xFont(233).Vert(12).y = 160
        xFont(233).Vert(13).x = 100
        xFont(233).Vert(13).y = 100
        xFont(233).Vert(14).x = 80
        xFont(233).Vert(14).y = 120
        xFont(233).Vert(15).x = 80
        xFont(233).Vert(15).y = 120
        xFont(233).Vert(16).x = 20
        xFont(233).Vert(16).y = 120
        xFont(233).Vert(17).x = 80
        xFont(233).Vert(17).y = 40
        xFont(233).Vert(18).x = 30
        xFont(233).Vert(18).y = 60
        ' This is glyph 105's stem at x 60 from y 80 to 160, with an accent from (30,40) to
        ' (90,60). The accent reaches 10 units further right than the ones in glyphs 224 and 232.
        ReDim xFont(236).Vert(4)
        xFont(236).Vert(1).x = 60
        xFont(236).Vert(1).y = 80
        xFont(236).Vert(2).x = 60
        xFont(236).Vert(2).y = 160
        xFont(236).Vert(3).x = 30
        xFont(236).Vert(3).y = 40
        xFont(236).Vert(4).x = 90
        xFont(236).Vert(4).y = 60
        ' This is glyph 111's closed outline in reverse order, from (20,140) along the base and
        ' back over the top to (20,140), plus the shared accent pair.
        ReDim xFont(242).Vert(18)
        xFont(242).Vert(1).x = 20
        xFont(242).Vert(1).y = 140
        xFont(242).Vert(2).x = 40
        xFont(242).Vert(2).y = 160
        xFont(242).Vert(3).x = 40
        xFont(242).Vert(3).y = 160
        xFont(242).Vert(4).x = 80
        xFont(242).Vert(4).y = 160
        xFont(242).Vert(5).x = 80
        xFont(242).Vert(5).y = 160
        xFont(242).Vert(6).x = 100
        xFont(242).Vert(6).y = 140
        xFont(242).Vert(7).x = 100
        xFont(242).Vert(7).y = 140
        xFont(242).Vert(8).x = 100
        xFont(242).Vert(8).y = 100
        xFont(242).Vert(9).x = 100
        xFont(242).Vert(9).y = 100
        xFont(242).Vert(10).x = 80
        xFont(242).Vert(10).y = 80
        xFont(242).Vert(11).x = 80
        xFont(242).Vert(11).y = 80
        xFont(242).Vert(12).x = 40
        xFont(242).Vert(12).y = 80
        xFont(242).Vert(13).x = 40
        xFont(242).Vert(13).y = 80
        xFont(242).Vert(14).x = 20
        xFont(242).Vert(14).y = 100
        xFont(242).Vert(15).x = 20
        xFont(242).Vert(15).y = 100
        xFont(242).Vert(16).x = 20
        xFont(242).Vert(16).y = 140
        xFont(242).Vert(17).x = 30
        xFont(242).Vert(17).y = 40
        xFont(242).Vert(18).x = 80
        xFont(242).Vert(18).y = 60
        ' The y-90 bar of glyph 45 is joined by two 20-unit vertical strokes on x 60: one from y
        ' 110 to 130 below the bar, and one from y 70 up to 50 above it. Each stroke stays 20
        ' units clear of the bar.
        ReDim xFont(247).Vert(6)
        xFont(247).Vert(1).x = 20
        xFont(247).Vert(1).y = 90
        xFont(247).Vert(2).x = 100
        xFont(247).Vert(2).y = 90
        xFont(247).Vert(3).x = 60
        xFont(247).Vert(3).y = 110
        xFont(247).Vert(4).x = 60
        xFont(247).Vert(4).y = 130
        xFont(247).Vert(5).x = 60
        xFont(247).Vert(5).y = 70
        xFont(247).Vert(6).x = 60
        xFont(247).Vert(6).y = 50
        ' Vertices 1 to 16 are glyph 111's octagon with every y reduced by 20, so it spans y 60 to
        ' 140. Pair 17-18 is glyph 47's full diagonal with its ends swapped; it cuts through the
        ' octagon and runs out past it to both corners.
        ReDim xFont(248).Vert(18)
        xFont(248).Vert(1).x = 20
        xFont(248).Vert(1).y = 120
        xFont(248).Vert(2).x = 20
        xFont(248).Vert(2).y = 80
        xFont(248).Vert(3).x = 20
        xFont(248).Vert(3).y = 80
        xFont(248).Vert(4).x = 40
        xFont(248).Vert(4).y = 60
        xFont(248).Vert(5).x = 40
        xFont(248).Vert(5).y = 60
        xFont(248).Vert(6).x = 80
        xFont(248).Vert(6).y = 60
        xFont(248).Vert(7).x = 80
        xFont(248).Vert(7).y = 60
        xFont(248).Vert(8).x = 100
        xFont(248).Vert(8).y = 80
        xFont(248).Vert(9).x = 100
        xFont(248).Vert(9).y = 80
        xFont(248).Vert(10).x = 100
        xFont(248).Vert(10).y = 120
        xFont(248).Vert(11).x = 100
        xFont(248).Vert(11).y = 120
        xFont(248).Vert(12).x = 80
        xFont(248).Vert(12).y = 140
        xFont(248).Vert(13).x = 80
        xFont(248).Vert(13).y = 140
        xFont(248).Vert(14).x = 40
        xFont(248).Vert(14).y = 140
        xFont(248).Vert(15).x = 40
        xFont(248).Vert(15).y = 140
        xFont(248).Vert(16).x = 20
        xFont(248).Vert(16).y = 120
        xFont(248).Vert(17).x = 20
        xFont(248).Vert(17).y = 160
        xFont(248).Vert(18).x = 100
        xFont(248).Vert(18).y = 20
        ' The highest filled slot. VertexCount's upper limit of 249 matches this. A glyph added
        ' above 249 would be defined but never reported until that limit is raised.
        ReDim xFont(249).Vert(12)
        xFont(249).Vert(1).x = 20
        xFont(249).Vert(1).y = 80
        xFont(249).Vert(2).x = 20
        xFont(249).Vert(2).y = 140
        xFont(249).Vert(3).x = 20
        xFont(249).Vert(3).y = 140
        xFont(249).Vert(4).x = 40
        xFont(249).Vert(4).y = 160
        xFont(249).Vert(5).x = 40
        xFont(249).Vert(5).y = 160
        xFont(249).Vert(6).x = 60
        xFont(249).Vert(6).y = 160
        xFont(249).Vert(7).x = 60
        xFont(249).Vert(7).y = 160
        xFont(249).Vert(8).x = 100
        xFont(249).Vert(8).y = 120
        ' Pair 9-10 is the right stem, from y 80 to 160. Vertices 1 to 8 chain the left side and
        ' the bottom up to (100,120), which lies on this stem, and their last pair is the same
        ' segment as pair 7-8 of glyph 117.
        xFont(249).Vert(9).x = 100
        xFont(249).Vert(9).y = 80
        xFont(249).Vert(10).x = 100
        xFont(249).Vert(10).y = 160
        xFont(249).Vert(11).x = 30
        xFont(249).Vert(11).y = 40
        xFont(249).Vert(12).x = 80
        xFont(249).Vert(12).y = 60

    End Sub

    ''' <summary>
    ''' The number of vertices to read with GetVert, always 0 or an even count, with segments at
    ''' (1,2), (3,4) and so on. Zero means "draw nothing". This covers codes below 33, codes above
    ''' 249, codes in between with no glyph, and calls made before initialization.
    ''' </summary>
    Public Function VertexCount(ByVal iChar As Integer) As Integer
        ' This check has to come before the array is indexed. It keeps negative codes and codes
        ' above 256 from throwing, and it also screens out 0 to 32 and 250 to 256, which never
        ' have glyphs.
        If Not FontInitialized Or iChar < 33 Or iChar > 249 Then Return 0

        ' Covers the gaps inside 33 to 249, such as 96, 127 and 129 to 136. Their Vert arrays were
        ' never ReDim'd.
        If xFont(iChar).Vert Is Nothing Then Return 0

        ' UBound counts only the vertices in use, because index 0 is not part of the glyph. For
        ' example, ReDim Vert(18) gives UBound 18, meaning 18 vertices and 9 segments.
        If xFont(iChar).VertexCountOverride > 0 Then Return xFont(iChar).VertexCountOverride Else Return UBound(xFont(iChar).Vert)

    End Function

End Class
