' Converts between the application's drawing objects and DXF files through the netDxf library, in
' both directions. On writing, ScriviDXF stores the Y-flip flag in an instance field, sends each
' object by its Type to a Write converter that reads that flag, then replaces the header comments
' and saves. On reading, LeggiDXF checks the file version: unknown or old files go to CaricaDXF, a
' line-by-line parser whose helpers share one index passed ByRef, while newer files are loaded by
' netDxf and turned into objects by the Read converters. Reading never flips Y, whatever flag was
' used when writing.
Imports System.IO
Imports netDxf
Imports netDxf.Tables
Imports netDxf.Collections
Imports netDxf.Header
Imports netDxf.Entities
Imports netDxf.Units
Imports Dormeto.xDirectCad.DormeToCad.Objects

Public Class DXFManager

    ' Flag per invertire l'asse Y (da sistema GC a CAD tradizionale)
    Dim invertOrigin As Boolean

#Region "SCRITTURA"
    ' Metodo principale per scrivere DXF
    Public Sub ScriviDXF(oggetti As List(Of GCadObjBase),
                        path As String,
                        dxfVer As DxfVersion,
                        invertOrigin As Boolean)
        ' The document is created with the requested version and saved as text DXF.
        Dim doc As DxfDocument = New DxfDocument(dxfVer)
        ' The field is shared state that every Write converter reads, so it has to be set before
        ' the loop; each call overwrites the value left by the previous call on the same instance.
        Me.invertOrigin = invertOrigin

        ' 1. Geometria
        For Each obiettino As GCadObjBase In oggetti
            ' Each Type value leads to a converter that casts with CType to the matching subclass,
            ' so an object whose Type does not match its actual class throws InvalidCastException
            ' here.
            Select Case obiettino.Type
                Case ClassEnum.EnumObjectType.ECircle
                    doc.Entities.Add(WriteCircle(obiettino))
                Case ClassEnum.EnumObjectType.EDim
                    ' WriteDim also needs the document, so it can reuse a dimension style already
                    ' present in doc.DimensionStyles.
                    doc.Entities.Add(WriteDim(obiettino, doc))
                Case ClassEnum.EnumObjectType.ELine
                    doc.Entities.Add(WriteGCLine(obiettino))
                Case ClassEnum.EnumObjectType.EPolygon
                    doc.Entities.Add(WriteGCPolygon(obiettino))
                Case ClassEnum.EnumObjectType.ERectangle
                    doc.Entities.Add(WriteGCRectangle(obiettino))
                Case ClassEnum.EnumObjectType.EText
                    doc.Entities.Add(WriteGCText(obiettino))
                Case ClassEnum.EnumObjectType.EPoint
                    doc.Entities.Add(WriteGCPoint(obiettino))
                Case ClassEnum.EnumObjectType.EPrintToText
                    doc.Entities.Add(WriteGCPrintToText(obiettino))
                Case ClassEnum.EnumObjectType.EArc
                    Dim dxfArc As Arc = WriteArc(obiettino)
                    ' WriteArc returns Nothing for arc types other than EMeasure and for a radius
                    ' of zero or less; those arcs are skipped rather than added.
                    If dxfArc IsNot Nothing Then doc.Entities.Add(dxfArc)
                ' EPool and ERegion have empty branches, so such objects are left out of the file;
                ' any Type value not listed also passes through the Select without output.
                Case ClassEnum.EnumObjectType.EPool
                Case ClassEnum.EnumObjectType.ERegion
            End Select
        Next

        ' 2. Commento personalizzato (Aggiunta)
        doc.Comments.Clear()
        ' The header comments are cleared first so that only these two lines are written; the
        ' second fills a lookup format string with DateTime.Now, so every save is stamped with the
        ' local time it was written.
        doc.Comments.Add(StringLookup.kc(24285))
        doc.Comments.Add(String.Format(StringLookup.kc(22746), DateTime.Now))

        ' Salva il documento (dopo aver aggiunto i commenti)
        doc.Save(path, False)
    End Sub
#End Region

#Region "LETTURA"
    ' Metodo principale per leggere DXF
    Public Function LeggiDXF(path As String) As List(Of GCadObjBase)
        ' Files whose version is Unknown, or whose DxfVersion enum value is below 13, are never
        ' passed to DxfDocument.Load and are parsed as plain text by CaricaDXF instead.
        Dim vers As DxfVersion = DxfDocument.CheckDxfFileVersion(path)
        Dim Lines As New List(Of GCadObjBase)
        Dim doc As DxfDocument = Nothing
        If vers = DxfVersion.Unknown OrElse vers < CType(13, DxfVersion) Then
            Return CaricaDXF(path)
        End If
        If doc Is Nothing Then
            doc = DxfDocument.Load(path)
        End If
        ' Entities are converted in the order netDxf lists them, and the result list keeps that
        ' order; a converter that returns Nothing adds no object.
        For Each entity As EntityObject In doc.Entities.All
            Select Case entity.Type
                Case EntityType.Circle
                    Dim c As GCadCircle = ReadCircle(CType(entity, Circle))
                    If c IsNot Nothing Then
                        Lines.Add(c)
                    End If
                Case EntityType.Dimension
                    Dim [dim] As GCadDim = ReadDim(CType(entity, Dimension))
                    If [dim] IsNot Nothing Then
                        Lines.Add([dim])
                    End If
                Case EntityType.Line
                    Dim l As GCadLine = ReadLine(CType(entity, Line))
                    If l IsNot Nothing Then
                        Lines.Add(l)
                    End If
                Case EntityType.MText
                    Dim p2r As GCadPrintToRect = ReadMText(CType(entity, MText))
                    If p2r IsNot Nothing Then
                        Lines.Add(p2r)
                    End If
                Case EntityType.Point
                    Dim p As GCadPoint = ReadPoint(CType(entity, Point))
                    If p IsNot Nothing Then
                        Lines.Add(p)
                    End If
                ' Both polyline kinds become GCadPoligon: the 2D reader sets Z to 0 and the 3D
                ' reader keeps each vertex's Z.
                Case EntityType.Polyline2D
                    Dim poly As GCadPoligon = ReadPolyline2D(CType(entity, Polyline2D))
                    If poly IsNot Nothing Then
                        Lines.Add(poly)
                    End If
                Case EntityType.Polyline3D
                    Dim poly As GCadPoligon = ReadPolyline3D(CType(entity, Polyline3D))
                    If poly IsNot Nothing Then
                        Lines.Add(poly)
                    End If
                Case EntityType.Text
                    Dim t As GCadText = ReadText(CType(entity, Text))
                    If t IsNot Nothing Then
                        Lines.Add(t)
                    End If
                ' Arc and the other types listed here have empty branches, and types not listed at
                ' all produce nothing too, so arcs written by WriteArc are not read back as
                ' objects.
                Case EntityType.Arc
                Case EntityType.Tolerance
                Case EntityType.Trace
                Case EntityType.Underlay
                Case EntityType.Viewport
                Case EntityType.Wipeout
                Case EntityType.XLine
            End Select
        Next
        Return Lines
    End Function
#End Region

    ''' <summary>
    ''' Copies X, Y and Z unchanged; any Y flip is done by the caller before it converts.
    ''' </summary>
    Private Function GCPointToVector3(p As GCadPoint) As Vector3
        Return New Vector3(p.X, p.Y, p.Z)
    End Function

    ''' <summary>
    ''' Drops Z, which is why every writer that builds 2D entities loses the objects' Z values.
    ''' </summary>
    Private Function GCPointToVector2(p As GCadPoint) As Vector2
        Return New Vector2(p.X, p.Y)
    End Function

    ''' <summary>
    ''' Black maps to AciColor.Default and every other color becomes a true color built from its RGB
    ''' bytes; the alpha channel is ignored, so FromArgb(128, 255, 0, 0) is written as opaque (255,
    ''' 0, 0).
    ''' </summary>
    Private Function ColorToAciColor(color As System.Drawing.Color) As AciColor
        If color = System.Drawing.Color.Black OrElse color = System.Drawing.Color.Black Then
            Return AciColor.Default
        End If
        Return New AciColor(color.R, color.G, color.B)
    End Function

    ''' <summary>
    ''' Returns the perpendicular distance of p2 from the line p0 to p1, positive on the side the
    ''' direction (dx, dy) turned 90 degrees counterclockwise points to. Example: p0 (0,0), p1
    ''' (10,0), p2 (5,3) gives n (0,10), v (5,3), dot 30, len 10, result 3; with p2 at (5,-3) the
    ''' result is -3. When p0 and p1 coincide, len is 0 and the result is NaN.
    ''' </summary>
    Private Function SignedOffset(p0 As GCadPoint, p1 As GCadPoint, p2 As GCadPoint) As Double
        Dim dx As Double = p1.X - p0.X
        Dim dy As Double = p1.Y - p0.Y
        Dim nx As Double = -dy
        Dim ny As Double = dx
        Dim vx As Double = p2.X - p0.X
        Dim vy As Double = p2.Y - p0.Y
        Dim dot As Double = vx * nx + vy * ny
        Dim len As Double = Math.Sqrt(nx * nx + ny * ny)
        Return dot / len
    End Function

#Region "WRITE DXF"

    ''' <summary>
    ''' Only the center is flipped when invertOrigin is set; the radius is copied unchanged.
    ''' </summary>
    Private Function WriteCircle(obj As GCadObjBase) As Circle
        Dim cercio As GCadCircle = CType(obj, GCadCircle)
        Dim dxfCircle As New Circle()
        Dim puntodentro As GCadPoint = cercio.Center
        If invertOrigin Then
            puntodentro = New GCadPoint(cercio.Center.X, -cercio.Center.Y, cercio.Center.Z)
        End If
        dxfCircle.Center = GCPointToVector3(puntodentro)
        dxfCircle.Radius = cercio.Radius
        ' A black border with a non-transparent fill exports the fill color, so a black-bordered
        ' circle filled red is written red; any other border color is exported as it is, even when
        ' there is a fill.
        If cercio.BorderColor = System.Drawing.Color.Black AndAlso cercio.FillColor <> System.Drawing.Color.Transparent Then
            dxfCircle.Color = ColorToAciColor(cercio.FillColor)
        Else
            dxfCircle.Color = ColorToAciColor(cercio.BorderColor)
        End If
        Return dxfCircle
    End Function

    ''' <summary>
    ''' Only arcs of type EMeasure with a positive radius are converted; the end angle is the start
    ''' angle plus the sweep, so start 30 with sweep 60 gives 30 to 90.
    ''' </summary>
    Private Function WriteArc(obj As GCadObjBase) As Arc
        Dim arco As GCadArc = CType(obj, GCadArc)
        If arco.ArcType <> GCadArc.EnumArcType.EMeasure Then Return Nothing
        If arco.Radius <= 0 Then Return Nothing
        Dim cx As Double = arco.Center.X
        Dim cy As Double = arco.Center.Y
        Dim a1 As Double = arco.StartAngle
        Dim a2 As Double = arco.StartAngle + arco.SweepAngle
        ' Mirroring across the X axis reverses the direction of travel, so the angles are negated
        ' and swapped so that the arc still runs from a1 to a2: 30 to 90 becomes -90 to -30.
        If invertOrigin Then
            cy = -cy
            Dim tmp1 As Double = -a2
            Dim tmp2 As Double = -a1
            a1 = tmp1
            a2 = tmp2
        End If
        Dim dxfArc As Arc = New Arc(New Vector2(cx, cy), arco.Radius, a1, a2)
        dxfArc.Color = ColorToAciColor(arco.BorderColor)
        Return dxfArc
    End Function

    ''' <summary>
    ''' Builds an aligned dimension from the first and second points, uses the reference point only
    ''' to get the signed offset, and names its style after the quote's text height and offset.
    ''' </summary>
    Private Function WriteDim(obj As GCadObjBase, doc As DxfDocument) As AlignedDimension
        Dim quota As GCadDim = CType(obj, GCadDim)
        ' The style name is made from a lookup prefix, the formatted Height, a lookup separator
        ' and the formatted doubled LineOffset, with one character replaced in each number; quotes
        ' that share Height and LineOffset therefore share one style name.
        Dim key As String = StringLookup.kc(22670) & quota.Height.ToString(StringLookup.kc(22717)).Replace(StringLookup.kc(22706), StringLookup.kc(22708)) & StringLookup.kc(22710) & (quota.LineOffset * 2.0F).ToString(StringLookup.kc(22717)).Replace(StringLookup.kc(22706), StringLookup.kc(22708))

        Dim dimStyle As DimensionStyle

        ' An existing style of that name is reused as it is; only a new style gets TextHeight from
        ' Height and ArrowSize from LineOffset, which is not doubled here although it is doubled
        ' in the name.
        If doc.DimensionStyles.Contains(key) Then
            dimStyle = doc.DimensionStyles.Item(key)
        Else
            dimStyle = New DimensionStyle(key)
            dimStyle.TextHeight = quota.Height
            dimStyle.ArrowSize = quota.LineOffset
        End If

        Dim p0 As GCadPoint = quota.FirstPoint
        Dim p1 As GCadPoint = quota.SecondPoint
        Dim p2 As GCadPoint = quota.ReferencePoint

        ' All three points are flipped together, so the offset sign worked out below matches the
        ' flipped geometry.
        If invertOrigin Then
            p0 = New GCadPoint(quota.FirstPoint.X, -quota.FirstPoint.Y, quota.FirstPoint.Z)
            p1 = New GCadPoint(quota.SecondPoint.X, -quota.SecondPoint.Y, quota.SecondPoint.Z)
            p2 = New GCadPoint(quota.ReferencePoint.X, -quota.ReferencePoint.Y, quota.ReferencePoint.Z)
        End If

        ' The offset sign decides which side of the measured segment the dimension line goes on;
        ' see SignedOffset for a worked case.
        Dim systemOffset As Double = SignedOffset(p0, p1, p2)
        Dim aligned As AlignedDimension = New AlignedDimension(GCPointToVector2(p0), GCPointToVector2(p1), systemOffset, dimStyle)
        ' The text first goes through CorreggiCaratteri, where Nothing becomes an empty string,
        ' and then through one more lookup replacement.
        aligned.UserText = CorreggiCaratteri(quota.Text).Replace(StringLookup.kc(22696), StringLookup.kc(22592))
        aligned.Color = ColorToAciColor(quota.Color)
        Return aligned
    End Function

    ''' <summary>
    ''' Writes a 2D line from the start and end points, flipped when needed, and copies LineWidth
    ''' into the entity's Thickness.
    ''' </summary>
    Private Function WriteGCLine(obj As GCadObjBase) As Line
        Dim l1 As GCadLine = CType(obj, GCadLine)
        Dim p0 As GCadPoint = l1.StartPoint
        Dim p1 As GCadPoint = l1.EndPoint
        If invertOrigin Then
            p0 = New GCadPoint(l1.StartPoint.X, -l1.StartPoint.Y, l1.StartPoint.Z)
            p1 = New GCadPoint(l1.EndPoint.X, -l1.EndPoint.Y, l1.EndPoint.Z)
        End If
        Dim dxfLine As Line = New Line(GCPointToVector2(p0), GCPointToVector2(p1))
        dxfLine.Color = ColorToAciColor(l1.Colore)
        dxfLine.Thickness = l1.LineWidth
        Return dxfLine
    End Function

    ''' <summary>
    ''' Keeps the vertex order; IsPolyLine set means an open polyline, so only polygons are written
    ''' with IsClosed true.
    ''' </summary>
    Private Function WriteGCPolygon(obj As GCadObjBase) As Polyline2D
        Dim polyline As GCadPoligon = CType(obj, GCadPoligon)
        Dim points As List(Of Vector2) = New List(Of Vector2)()
        For Each p As GCadPoint In polyline.Vertex
            Dim p0 As GCadPoint = p
            If invertOrigin Then
                p0 = New GCadPoint(p.X, -p.Y, p.Z)
            End If
            points.Add(GCPointToVector2(p0))
        Next
        Dim poly As Polyline2D = New Polyline2D(points)
        poly.IsClosed = Not polyline.IsPolyLine
        ' Same color rule as circles: a black border with a non-transparent fill exports the fill
        ' color.
        If polyline.BorderColor = System.Drawing.Color.Black AndAlso polyline.FillColor <> System.Drawing.Color.Transparent Then
            poly.Color = ColorToAciColor(polyline.FillColor)
        Else
            poly.Color = ColorToAciColor(polyline.BorderColor)
        End If
        Return poly
    End Function

    ''' <summary>
    ''' The point keeps its Z, and its Y is negated when invertOrigin is set.
    ''' </summary>
    Private Function WriteGCPoint(obj As GCadObjBase) As Point
        Dim p As GCadPoint = CType(obj, GCadPoint)
        Dim dxfPoint As Point = New Point(p.X, If(invertOrigin, -p.Y, p.Y), p.Z)
        dxfPoint.Color = ColorToAciColor(p.Color)
        Return dxfPoint
    End Function

    Private Function WriteGCPrintToText(obj As GCadObjBase) As MText
        Dim printToText As GCadPrintToRect = CType(obj, GCadPrintToRect)
        ' The converted text is written back into the caller's object, so the GCadPrintToRect
        ' passed in is changed by exporting it.
        printToText.Text = CorreggiCaratteri(printToText.Text)
        Dim mt As MText
        ' Width is the absolute horizontal extent. When flipped, the anchor Y is -YTop plus the
        ' rectangle height: YTop 10 and YBottom 30 give -10 + 20 = 10; when not flipped, YTop is
        ' used directly.
        If invertOrigin Then
            mt = New MText(printToText.Text, New Vector2(printToText.XLeft, -printToText.YTop + Math.Abs(printToText.YTop - printToText.YBottom)), printToText.Font.Size, Math.Abs(printToText.XRight - printToText.XLeft))
        Else
            mt = New MText(printToText.Text, New Vector2(printToText.XLeft, printToText.YTop), printToText.Font.Size, Math.Abs(printToText.XRight - printToText.XLeft))
        End If
        mt.Color = ColorToAciColor(printToText.TextColor)
        ' Sets the font name on the style object the MText refers to, and the font size becomes
        ' the text height.
        mt.Style.FontFamilyName = printToText.Font.Name
        Return mt
    End Function

    Private Function WriteGCText(obj As GCadObjBase) As Text
        Dim gcText As GCadText = CType(obj, GCadText)
        Dim p0 As GCadPoint = If(invertOrigin, New GCadPoint(gcText.InsertPoint.X, -gcText.InsertPoint.Y, gcText.InsertPoint.Z), gcText.InsertPoint)
        Dim txt As Text = New Text(CorreggiCaratteri(gcText.Text), GCPointToVector2(p0), gcText.Height)
        txt.Color = ColorToAciColor(gcText.Color)
        ' The flip negates the rotation as well as Y, so a 30 degree angle is written as -30 to
        ' keep the text in its mirrored direction.
        txt.Rotation = gcText.Angle * If(invertOrigin, -1, 1)
        Return txt
    End Function

    ''' <summary>
    ''' Uses the rectangle's perimeter points in order and always closes the polyline; fill and
    ''' border colors follow the same rule as circles and polygons.
    ''' </summary>
    Private Function WriteGCRectangle(obj As GCadObjBase) As Polyline2D
        Dim rec As GCadRectangle = CType(obj, GCadRectangle)
        Dim points As List(Of Vector2) = New List(Of Vector2)()
        For Each p As GCadPoint In rec.PerimeterPoits
            If invertOrigin Then
                points.Add(GCPointToVector2(New GCadPoint(p.X, -p.Y, p.Z)))
            Else
                points.Add(GCPointToVector2(p))
            End If
        Next
        Dim poly As Polyline2D = New Polyline2D(points)
        If rec.BorderColor = System.Drawing.Color.Black AndAlso rec.FillColor <> System.Drawing.Color.Transparent Then
            poly.Color = ColorToAciColor(rec.FillColor)
        Else
            poly.Color = ColorToAciColor(rec.BorderColor)
        End If
        poly.IsClosed = True
        Return poly
    End Function

#End Region

#Region "READ DXF"

    ''' <summary>
    ''' Only the border color is read from the entity's color, so fill colors are not restored.
    ''' </summary>
    Private Function ReadCircle(c As Circle) As GCadCircle
        Dim gcCircle As GCadCircle = New GCadCircle()
        gcCircle.Center = New GCadPoint(c.Center.X, c.Center.Y, c.Center.Z)
        gcCircle.Radius = c.Radius
        gcCircle.BorderColor = c.Color.ToColor()
        Return gcCircle
    End Function

    ''' <summary>
    ''' Only aligned dimensions are filled in; other dimension types return a GCadDim that still has
    ''' its default values rather than Nothing, so LeggiDXF adds them anyway. The reference point
    ''' and the offset are not read back.
    ''' </summary>
    Private Function ReadDim(o As Dimension) As GCadDim
        Dim gcDim As GCadDim = New GCadDim()
        Select Case o.DimensionType
            Case DimensionType.Aligned
                Dim aligned As AlignedDimension = CType(o, AlignedDimension)
                gcDim.FirstPoint = New GCadPoint(aligned.FirstReferencePoint.X, aligned.FirstReferencePoint.Y, 0)
                gcDim.SecondPoint = New GCadPoint(aligned.SecondReferencePoint.X, aligned.SecondReferencePoint.Y, 0)
                gcDim.QuoteType = EnumQuoteType.EAligned
                ' LineOffset comes from the style's ArrowSize, which is the value a style created
                ' by WriteDim gets from LineOffset.
                gcDim.LineOffset = o.Style.ArrowSize
                gcDim.Height = o.Style.TextStyle.Height
                ' A zero text height is replaced by 1, so the object never gets a height of zero.
                If gcDim.Height = 0 Then
                    gcDim.Height = 1
                End If
                gcDim.Color = o.Color.ToColor()
                gcDim.Text = aligned.UserText.Replace(StringLookup.kc(22595), StringLookup.kc(31134))
        End Select
        Return gcDim
    End Function

    ''' <summary>
    ''' The stored thickness is not read back into LineWidth; only the endpoints, with Z, and the
    ''' color are kept.
    ''' </summary>
    Private Function ReadLine(o As Line) As GCadLine
        Dim l As New GCadLine
        l.StartPoint = New GCadPoint(o.StartPoint.X, o.StartPoint.Y, o.StartPoint.Z)
        l.EndPoint = New GCadPoint(o.EndPoint.X, o.EndPoint.Y, o.EndPoint.Z)
        l.Colore = o.Color.ToColor()
        Return l
    End Function

    ''' <summary>
    ''' Z of the insertion point is set to 0, and the font is built from the style's font family
    ''' with the text height as its size.
    ''' </summary>
    Private Function ReadText(o As Text) As GCadText
        Dim gcText As New GCadText
        gcText.Text = o.Value
        gcText.Color = o.Color.ToColor()
        gcText.Angle = CSng(o.Rotation)
        gcText.InsertPoint = New GCadPoint(o.Position.X, o.Position.Y, 0)
        gcText.Font = New Font(o.Style.FontFamilyName, CSng(o.Height))
        gcText.Height = o.Height
        Return gcText
    End Function

    ''' <summary>
    ''' The rectangle is rebuilt from the insertion point: position (5, 20), width 40 and height 2.5
    ''' give XLeft 5, XRight 45, YTop 20 and YBottom 17.5.
    ''' </summary>
    Private Function ReadMText(o As MText) As GCadPrintToRect
        Dim gcText As New GCadPrintToRect
        gcText.Text = o.Value
        gcText.TextColor = o.Color.ToColor()
        gcText.XLeft = CSng(o.Position.X)
        gcText.XRight = CSng(o.Position.X + o.RectangleWidth)
        gcText.YTop = CSng(o.Position.Y)
        gcText.YBottom = CSng(o.Position.Y - o.Height)
        gcText.Font = New Font(o.Style.FontFamilyName, CSng(o.Height))
        Return gcText
    End Function

    ''' <summary>
    ''' Only the coordinates are kept, narrowed to Single; the point's color is not read.
    ''' </summary>
    Private Function ReadPoint(o As Point) As GCadPoint
        Return New GCadPoint(CSng(o.Position.X), CSng(o.Position.Y), CSng(o.Position.Z))
    End Function

    ''' <summary>
    ''' The vertex array is sized to the vertex count, so an empty polyline gives an empty array and
    ''' the function returns Nothing. ClosePolygon runs only after every vertex has been filled in.
    ''' </summary>
    Private Function ReadPolyline2D(o As Polyline2D) As GCadPoligon
        Dim poly As New GCadPoligon()
        ReDim poly.Vertici(o.Vertexes.Count() - 1)
        For i As Integer = 0 To o.Vertexes.Count() - 1
            poly.Vertici(i) = New GCadPoint(CSng(o.Vertexes(i).Position.X), CSng(o.Vertexes(i).Position.Y), 0)
        Next
        poly.BorderColor = o.Color.ToColor()
        If o.IsClosed Then
            poly.ClosePolygon()
        End If
        If poly.Vertici.Count > 0 Then
            Return poly
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Works the same way as the 2D reader but keeps each vertex's Z.
    ''' </summary>
    Private Function ReadPolyline3D(o As Polyline3D) As GCadPoligon
        Dim poly As New GCadPoligon()
        ReDim poly.Vertici(o.Vertexes.Count() - 1)
        For i As Integer = 0 To o.Vertexes.Count() - 1
            poly.Vertici(i) = New GCadPoint(CSng(o.Vertexes(i).X), CSng(o.Vertexes(i).Y), CSng(o.Vertexes(i).Z))
        Next
        poly.BorderColor = o.Color.ToColor()
        If o.IsClosed Then
            poly.ClosePolygon()
        End If
        If poly.Vertici.Count > 0 Then
            Return poly
        End If
        Return Nothing
    End Function
#End Region

#Region "Importa DXF"

    ' ------------------ CARICO DXF ------------------
    Function CaricaDXF(percorso As String) As List(Of GCadObjBase)
        ' Reads the whole file as lines of code and value pairs and turns only the entities found
        ' inside the entity section into objects; everything else is skipped.
        Dim righe() As String = IO.File.ReadAllLines(percorso)
        Dim i As Integer = 0
        Dim oggetti As List(Of GCadObjBase) = New List(Of GCadObjBase)
        Dim inEntitySection As Boolean = False

        ' The loop stops before the last line so that i + 1 is always a valid index; each pass
        ' uses up one pair.
        While i < righe.Length - 1
            Dim codice As String = righe(i).Trim()
            Dim valore As String = righe(i + 1).Trim()
            i += 2

            ' Rileva ENTITIES section
            If codice = StringLookup.kc(31139) AndAlso valore = StringLookup.kc(31141) Then
                ' A section start is followed by a pair that holds the section's name, which is
                ' upper-cased before the comparison; only one name switches entity reading on, and
                ' any other section switches it off.
                If righe(i).Trim() = StringLookup.kc(31069) Then
                    Dim nomeSezione As String = righe(i + 1).Trim().ToUpper()
                    i += 2
                    inEntitySection = nomeSezione = StringLookup.kc(31071)
                End If
                Continue While
            End If
            ' Rileva ENDSEC
            If codice = StringLookup.kc(31139) AndAlso valore = StringLookup.kc(31048) Then
                ' An end-of-section pair always switches entity reading off, so entities in later
                ' sections are skipped until a matching section starts again.
                inEntitySection = False
                Continue While
            End If

            ' Salta tutto se non siamo in ENTITIES
            If Not inEntitySection Then Continue While

            ' Ora possiamo leggere entità normalmente
            If codice = StringLookup.kc(31139) Then
                ' When a helper is called, i already points past the entity-type pair. Helpers
                ' move i forward by reference and stop with it on the next entity marker, so the
                ' outer loop reads that marker next; unrecognised entities are skipped one pair
                ' per pass.
                Select Case valore.ToUpper()
                    Case StringLookup.kc(31055)
                        oggetti.Add(LeggiLinea(righe, i))
                    Case StringLookup.kc(31460), StringLookup.kc(31368)
                        oggetti.Add(LeggiPolilinea(righe, i))
                    Case StringLookup.kc(29832), StringLookup.kc(29877)
                        oggetti.Add(LeggiTesto(righe, i))
                    Case Else
                        ' Ignora entità non gestite per ora
                        Continue While
                End Select
            End If
        End While
        Return oggetti
    End Function

    ''' <summary>
    ''' Fills the start and end X and Y from their code lines; missing coordinates keep the values
    ''' of a new GCadPoint, and Val reads a leading number with a period as the decimal point,
    ''' returning 0 for text it cannot parse.
    ''' </summary>
    Private Shared Function LeggiLinea(righe() As String, ByRef i As Integer) As GCadLine
        Dim l As GCadLine = New GCadLine With {
         .StartPoint = New GCadPoint,
         .EndPoint = New GCadPoint
     }
        While i < righe.Length - 1
            Dim codice = righe(i).Trim()
            Dim valore = righe(i + 1).Trim()
            i += 2
            Select Case codice
                Case StringLookup.kc(29779) 'X inizio
                    l.StartPoint.X = Val(valore)
                Case StringLookup.kc(29764) 'Y inizio
                    l.StartPoint.Y = Val(valore)
                Case StringLookup.kc(29767) 'X fine
                    l.EndPoint.X = Val(valore)
                Case StringLookup.kc(29818) 'Y fine
                    l.EndPoint.Y = Val(valore)
                Case StringLookup.kc(29734) 'successiva entità
                    ' Going back one pair leaves the marker for CaricaDXF to read as the next
                    ' entity.
                    i -= 2
                    Exit While
            End Select
        End While
        Return l
    End Function

    ''' <summary>
    ''' Works in two phases: a header scan that looks for the first entity marker, then either
    ''' per-vertex reading or, when no vertex marker comes, flat reading of X/Y pairs that appear
    ''' inline. The points are returned as parallel Single arrays.
    ''' </summary>
    Private Shared Function LeggiPolilinea(righe() As String, ByRef i As Integer) As GCadPoligon
        Dim punti As List(Of GCadPoint) = New List(Of GCadPoint)
        Dim inVertici As Boolean = False
        Dim valido As Boolean = True
        Dim primaX As Integer = -1

        'cerco la sezione VERTEX dentro la polyline
        While i < righe.Length - 1
            Dim codice = righe(i).Trim()
            Dim valore = righe(i + 1).Trim()
            i += 2
            ' Records where the first X code pair begins, stored as the index before it was
            ' consumed, so flat reading can later restart from it.
            If primaX < 0 AndAlso codice = StringLookup.kc(30200) Then primaX = i - 2
            ' This scan stops at the first entity marker. A vertex marker switches to
            ' per-vertex reading; any other marker ends the polyline header. In both cases i
            ' is rewound so the marker, or the first X coordinate before it, is read again below.
            If codice = StringLookup.kc(30156) Then
                If valore.ToUpper() = StringLookup.kc(30145) Then
                    inVertici = True
                    i -= 2
                    Exit While
                Else
                    'Trovata nuova entità: stop sezione verticies
                    i -= 2
                    ' Without a vertex marker, i goes back to the first X found, or to the marker
                    ' if there was none, so the flat reader below sees every inline coordinate.
                    If primaX >= 0 Then i = primaX
                    Exit While
                End If
            End If

        End While

        'Inizio a leggere VERTICIES
        If inVertici Then
            ' Each vertex marker starts a new point; the end-of-sequence marker stops reading, and
            ' other pairs between vertices are skipped.
            While i < righe.Length - 1
                Dim codice = righe(i).Trim()
                Dim valore = righe(i + 1).Trim()
                i += 2
                'primo CODICE -> dovrebbe essere "VERTEX" o "SEQEND" per la coda
                If codice = StringLookup.kc(30156) AndAlso valore.ToUpper() = StringLookup.kc(30145) Then
                    ' Collects X and Y until the next marker pair, then steps back so the outer
                    ' loop sees that marker.
                    Dim p As New GCadPoint
                    While i < righe.Length - 1
                        Dim codice2 As String = righe(i).Trim()
                        Dim valore2 As String = righe(i + 1).Trim()
                        i += 2
                        Select Case codice2
                            Case StringLookup.kc(30200) 'X
                                p.X = Val(valore2)
                            Case StringLookup.kc(30203) 'Y
                                p.Y = Val(valore2)
                            Case StringLookup.kc(30156)
                                i -= 2
                                Exit While
                        End Select
                    End While
                    ' The point is added even when X or Y was never found, in which case it keeps
                    ' its default value.
                    punti.Add(p)
                ElseIf codice = StringLookup.kc(30156) AndAlso valore.ToUpper() = StringLookup.kc(30206) Then
                    Exit While
                End If
            End While
        Else
            ' IN CASO DI VERTEXON=0
            Do While i < righe.Length - 1 AndAlso valido
                ' Flat mode: every X pair creates a point, and an entity marker ends the polyline
                ' with i stepped back onto it.
                Dim codice = righe(i).Trim()
                Dim valore = righe(i + 1).Trim()
                i += 2
                Select Case codice
                    Case StringLookup.kc(30200) 'Prima X disponibile
                        Dim p As New GCadPoint
                        p.X = Val(valore)
                        ' Y is taken only when its code line comes right after X; otherwise the
                        ' point keeps its default Y and the later Y pair is ignored.
                        If i < righe.Length - 1 AndAlso righe(i).Trim() = StringLookup.kc(30203) Then
                            'Y se disponibile subito dopo X
                            p.Y = Val(righe(i + 1).Trim())
                            i += 2
                        End If
                        punti.Add(p)
                    Case StringLookup.kc(30156)
                        i -= 2
                        valido = False
                End Select
            Loop
        End If

        ' An empty point list gives zero-length arrays, so the polygon is still built and
        ' returned, never Nothing.
        Dim xs(punti.Count - 1) As Single
        Dim ys(punti.Count - 1) As Single
        For j As Integer = 0 To punti.Count - 1
            xs(j) = punti(j).X
            ys(j) = punti(j).Y
        Next
        Return New GCadPoligon(xs, ys)
    End Function

    ''' <summary>
    ''' Reads the insertion X and Y and the text value until the marker pair, then steps i back onto
    ''' it, in the same way as LeggiLinea.
    ''' </summary>
    Private Shared Function LeggiTesto(righe() As String, ByRef i As Integer) As GCadText
        Dim testo As GCadText = New GCadText With {
            .InsertPoint = New GCadPoint
        }
        While i < righe.Length - 1
            Dim codice = righe(i).Trim()
            Dim valore = righe(i + 1).Trim()
            i += 2
            Select Case codice
                Case StringLookup.kc(30097) 'x inizio testo
                    testo.InsertPoint.X = Val(valore)
                Case StringLookup.kc(28804) 'y inizio testo
                    testo.InsertPoint.Y = Val(valore)
                Case StringLookup.kc(28807) 'effettivo testo
                    ' The value has already been trimmed, so leading and trailing spaces in the
                    ' text are lost.
                    testo.Text = valore
                Case StringLookup.kc(28857)
                    i += -2
                    Exit While
            End Select
        End While
        Return testo
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string; every other text goes through a fixed chain of
    ''' lookup-string replacements and the result is returned.
    ''' </summary>
    Public Function CorreggiCaratteri(ByVal testo As String) As String
        'Controllo che il testo proveniente dalla funzione non sia vuoto
        If testo Is Nothing Then
            Return ""
        End If

        ' Order matters because each Replace works on the output of the one before, so a later
        ' pair can change characters produced earlier; the first two sources map to the same
        ' target.
        Dim caratteriConvertiti As String = testo.Replace(StringLookup.kc(28859), StringLookup.kc(28862)).Replace(StringLookup.kc(28850), StringLookup.kc(28862))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28769), StringLookup.kc(28698))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28702), StringLookup.kc(28689))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28691), StringLookup.kc(28694))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28713), StringLookup.kc(28716))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29064), StringLookup.kc(29067))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29069), StringLookup.kc(29056))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28995), StringLookup.kc(28998))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29048), StringLookup.kc(29051))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29053), StringLookup.kc(28958))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28930), StringLookup.kc(28933))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28979), StringLookup.kc(28982))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29400), StringLookup.kc(29385))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29387), StringLookup.kc(29391))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29379), StringLookup.kc(29383))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29416), StringLookup.kc(29419))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29421), StringLookup.kc(29408))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29410), StringLookup.kc(29414))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29337), StringLookup.kc(29341))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29328), StringLookup.kc(29332))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(29320), StringLookup.kc(29369))
        ' Two different sources here are replaced with the same lookup string, so after conversion
        ' they can no longer be told apart.
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(27660), StringLookup.kc(27648))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(27696), StringLookup.kc(27648))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(27700), StringLookup.kc(27688))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(27691), StringLookup.kc(27694))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(27681), StringLookup.kc(27684))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(27687), StringLookup.kc(28122))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28125), StringLookup.kc(28113))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28116), StringLookup.kc(28104))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28107), StringLookup.kc(28153))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28137), StringLookup.kc(28141))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28090), StringLookup.kc(28094))
        caratteriConvertiti = caratteriConvertiti.Replace(StringLookup.kc(28076), StringLookup.kc(27988))

        Return caratteriConvertiti
    End Function

#End Region

End Class
