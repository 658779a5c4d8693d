' Stores a CAD polygon or polyline as a growable array of GCadPoint vertices, along with its
' border, fill, gradient, transparency and curve settings, and draws it through GDI+. Vertices are
' added one at a time by AddVertex, which the coordinate-array constructors and Clone also use,
' and ClosePolygon can add or snap the closing vertex. Draw converts each vertex's xPix/yPix to
' PointF, then either passes the work to DrawBezier or draws a polyline, an outlined polygon, or a
' polygon filled with a texture, a solid colour or a gradient. Rectangle measures model X/Y, while
' RectangleDrawn, GetRegion and the drawing code use the pixel values the vertices hold when
' called.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Dormeto.xDirectCad.DormeToCad.Enums

Namespace DormeToCad.Objects

    <Serializable>
    Public Class GCadPoligon
        Inherits GCadObjBase
        Implements IRegionable

        ' SONO PER TUTTE LE FIGURE APERTE E CHIUSE
        Private _Vertici As GCadPoint()

        ''' <summary>
        ''' Chooses which branch of Draw paints the interior; it is ignored when the shape is a
        ''' polyline or a curve.
        ''' </summary>
        Private _FillMode As ClassEnum.EnumFill
        Private _FillColor As Color
        Private _BorderColor As Color
        Private _BorderStyle As DashStyle
        ''' <summary>
        ''' Path of an image file that Draw opens as a Bitmap on every Bitmap-fill redraw.
        ''' </summary>
        Private _FillTexture As String
        Private _BorderWidth As Single
        Private _GradientMode As LinearGradientMode
        Private _GradientColor1 As Color
        Private _GradientColor2 As Color
        ''' <summary>
        ''' Opacity as a percentage: 100 (the default) is fully opaque, and it is scaled to an alpha
        ''' of 0-255 or to a 0-1 colour-matrix factor when drawing.
        ''' </summary>
        Private _Transparency As Single
        ''' <summary>
        ''' When True, Draw strokes the vertices as open lines and applies no fill.
        ''' </summary>
        Private _IsPolyLine As Boolean
        ''' <summary>
        ''' When True, Draw hands the whole shape to DrawBezier, so fill and polyline settings are
        ''' not used.
        ''' </summary>
        Private _IsBezier As Boolean
        ''' <summary>
        ''' Selects the curve routine DrawBezier uses, either the built-in GDI+ cardinal curve or
        ''' one of the spline/Bezier helpers.
        ''' </summary>
        Private _BezierType As ClassEnum.EnumBezierType

        Public Property Vertici As GCadPoint()
            Get
                Return _Vertici
            End Get
            Set(value As GCadPoint())
                _Vertici = value
            End Set
        End Property

        Public Property FillMode As ClassEnum.EnumFill
            Get
                Return _FillMode
            End Get
            Set(value As ClassEnum.EnumFill)
                _FillMode = value
            End Set
        End Property

        Public Property FillColor As Color
            Get
                Return _FillColor
            End Get
            Set(value As Color)
                _FillColor = value
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _BorderColor
            End Get
            Set(value As Color)
                _BorderColor = value
            End Set
        End Property

        Public Property BorderStyle As DashStyle
            Get
                Return _BorderStyle
            End Get
            Set(value As DashStyle)
                _BorderStyle = value
            End Set
        End Property

        Public Property FillTexture As String
            Get
                Return _FillTexture
            End Get
            Set(value As String)
                _FillTexture = value
            End Set
        End Property

        Public Property BorderWidth As Single
            Get
                Return _BorderWidth
            End Get
            Set(value As Single)
                _BorderWidth = value
            End Set
        End Property

        Public Property GradientMode As LinearGradientMode
            Get
                Return _GradientMode
            End Get
            Set(value As LinearGradientMode)
                _GradientMode = value
            End Set
        End Property

        Public Property GradientColor1 As Color
            Get
                Return _GradientColor1
            End Get
            Set(value As Color)
                _GradientColor1 = value
            End Set
        End Property

        Public Property GradientColor2 As Color
            Get
                Return _GradientColor2
            End Get
            Set(value As Color)
                _GradientColor2 = value
            End Set
        End Property

        Public Property Transparency As Single
            Get
                Return _Transparency
            End Get
            Set(value As Single)
                _Transparency = value
            End Set
        End Property

        Public Property IsPolyLine As Boolean
            Get
                Return _IsPolyLine
            End Get
            Set(value As Boolean)
                _IsPolyLine = value
            End Set
        End Property

        Public Property IsBezier As Boolean
            Get
                Return _IsBezier
            End Get
            Set(value As Boolean)
                _IsBezier = value
            End Set
        End Property

        Public Property BezierType As ClassEnum.EnumBezierType
            Get
                Return _BezierType
            End Get
            Set(value As ClassEnum.EnumBezierType)
                _BezierType = value
            End Set
        End Property

        ' Costruttore di default
        Public Sub New()
            ' The default constructor sets a 1-unit black border, no fill, full opacity and the
            ' Base layer; the array constructors chain to it first, so these defaults apply to
            ' every instance.
            MyBase.New(ClassEnum.EnumObjectType.EPolygon)
            _BorderWidth = 1.0F
            _FillMode = ClassEnum.EnumFill.None
            _FillColor = Color.White
            _BorderColor = Color.Black
            _FillTexture = ""
            _GradientColor1 = Color.Blue
            _GradientColor2 = Color.Red
            _GradientMode = LinearGradientMode.Horizontal
            _Transparency = 100
            LayerName = "Base"
            CAD = PubFun.dcTemp
        End Sub

        Public Sub New(xCoord As Single(), yCoord As Single())
            Me.New()
            ' Both arrays are paired index by index, so a length mismatch is rejected before any
            ' vertex is added; two empty arrays add nothing and leave _Vertici as Nothing.
            If xCoord.Length <> yCoord.Length Then
                Throw New ArgumentException("Argument xCoord.Length must be equal to yCoord.Length")
            End If

            For savedCounter As Integer = 0 To xCoord.Length - 1
                ' Each pair becomes one vertex with Z = 0 through the optional parameter of
                ' AddVertex.
                AddVertex(xCoord(savedCounter), yCoord(savedCounter))
            Next
        End Sub

        Public Sub New(xCoord As Double(), yCoord As Double())
            Me.New()
            If xCoord.Length <> yCoord.Length Then
                Throw New ArgumentException("Argument xCoord.Length must be equal to yCoord.Length")
            End If

            For savedCounter As Integer = 0 To xCoord.Length - 1
                ' Doubles are narrowed to Single inside AddVertex, so precision past Single range
                ' is lost here.
                AddVertex(xCoord(savedCounter), yCoord(savedCounter))
            Next
        End Sub

        ''' <summary>
        '''     AGGIORNO O CREO ARRAY DI VERTICI
        ''' </summary>
        ''' <param name="G">PUNTO COORDINATE
        ''' </param>
        ''' <remarks>
        ''' </remarks>
        Public Sub AddVertex(G As GCadPoint)
            'AGGIORNO O CREO ARRAY DI VERTICI
            AddVertex(G.X, G.Y, G.Z)
        End Sub

        Public Sub AddVertex(x As Double, y As Double, Optional z As Double = 0R)
            'AGGIORNO O CREO ARRAY DI VERTICI
            Dim savedCounter As Integer
            ' The next free index is 0 for a new array, otherwise UBound + 1; for example, three
            ' existing vertices (UBound 2) put the new one at index 3.
            If _Vertici Is Nothing Then
                savedCounter = 0
            Else
                savedCounter = UBound(_Vertici)
                savedCounter += 1
            End If

            ' ReDim Preserve copies the whole array on each call, so building an n-vertex shape
            ' this way copies the array n times.
            ReDim Preserve _Vertici(savedCounter)
            _Vertici(savedCounter) = New GCadPoint()
            ' All three coordinates are stored as Single regardless of the Double parameters.
            _Vertici(savedCounter).X = CSng(x)
            _Vertici(savedCounter).Y = CSng(y)
            _Vertici(savedCounter).Z = CSng(z)
        End Sub

        Public Function GetLastVertex() As GCadPoint
            ' Returns Nothing for an empty shape instead of failing on UBound.
            Return If(_Vertici Is Nothing, Nothing, _Vertici(UBound(_Vertici)))
        End Function

        Public Sub RemoveLastVertex()
            ' Drops the last slot by shrinking the array by one; the other vertices keep their
            ' order and indices.
            ReDim Preserve _Vertici(UBound(_Vertici) - 1)
        End Sub

        ''' <summary>
        '''     Ritorna un rettangolo che rappresenta il punto più in
        '''     basso a sinistra e il punto più in alto a destra
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Overrides Function Rectangle() As RectangleF
            Try
                Dim bounds As Box
                ' UBound equals the vertex count minus one, so savedCounter = 0 means exactly one
                ' vertex, and that returns an empty rectangle.
                Dim savedCounter As Integer = UBound(_Vertici)
                If savedCounter = 0 Then
                    Return New RectangleF()
                End If

                ' The box starts from whatever Init sets and widens with each vertex's model X/Y;
                ' Z is not considered.
                bounds.Init()
                For i As Integer = 0 To savedCounter
                    bounds.Min.X = Min(_Vertici(i).X, bounds.Min.X)
                    bounds.Min.Y = Min(_Vertici(i).Y, bounds.Min.Y)
                    bounds.Max.X = Max(_Vertici(i).X, bounds.Max.X)
                    bounds.Max.Y = Max(_Vertici(i).Y, bounds.Max.Y)
                Next

                Return bounds.ToRectangleF()
            Catch ex As Exception
                ' Any failure, such as _Vertici being Nothing, yields an empty rectangle instead
                ' of propagating.
                Return New RectangleF()
            End Try
        End Function

        Public Overrides Function RectangleDrawn() As RectangleF
            Try
                ' Like Rectangle, a single vertex gives an empty result.
                Dim savedCounter As Integer = UBound(_Vertici)
                If savedCounter = 0 Then
                    Return New RectangleF()
                End If

                ' Starting min and max from vertex 0 lets the loop begin at 1. For example, pixels
                ' (10,20) and (30,5) give X 10, Y 5, width 20, height 15.
                Dim xMin As Single = _Vertici(0).xPix
                Dim xMax As Single = _Vertici(0).xPix
                Dim yMin As Single = _Vertici(0).yPix
                Dim yMax As Single = _Vertici(0).yPix
                For i As Integer = 1 To savedCounter
                    If _Vertici(i).xPix < xMin Then
                        xMin = _Vertici(i).xPix
                    End If

                    If _Vertici(i).xPix > xMax Then
                        xMax = _Vertici(i).xPix
                    End If

                    If _Vertici(i).yPix < yMin Then
                        yMin = _Vertici(i).yPix
                    End If

                    If _Vertici(i).yPix > yMax Then
                        yMax = _Vertici(i).yPix
                    End If
                Next

                Return New RectangleF(xMin, yMin, Math.Abs(xMax - xMin), Math.Abs(yMax - yMin))
            Catch ex As Exception
                Return New RectangleF()
            End Try
        End Function

        Public Sub ClosePolygon()
            ' Needs at least three vertices (UBound >= 2); shorter shapes are left unchanged.
            Dim n As Integer = UBound(_Vertici)
            If n >= 2 Then
                Dim p1 As GCadPoint = _Vertici(0)
                Dim pn As GCadPoint = _Vertici(n)
                ' If the last vertex lies within 0.1 model units of the first, it is snapped onto
                ' it. For example, (0,0) and (0.05,0) are 0.05 apart, so the last vertex becomes
                ' (0,0). A gap of 0.1 or more adds a new closing vertex at Z = 0.
                If Math.Sqrt(Math.Pow(p1.X - pn.X, 2) + Math.Pow(p1.Y - pn.Y, 2)) < 0.1R Then
                    _Vertici(n).X = p1.X
                    _Vertici(n).Y = p1.Y
                Else
                    AddVertex(p1.X, p1.Y)
                End If
            End If
        End Sub

        Public Sub DrawBezier(gr As Graphics)
            Dim N As Integer
            Dim spp As Coord()
            Dim Punti As PointF()
            Dim savedCounter As Integer
            Dim points As PointF()
            ' N is the number of vertices; fewer than two cannot form a curve, and the early
            ' return skips creating the pen.
            N = _Vertici.Length

            ' SPLINES
            If N < 2 Then Return
            Using borderPen As New Pen(BorderColor)
                borderPen.Width = BorderWidth
                borderPen.DashStyle = BorderStyle
                borderPen.Color = BorderColor
                ' Curves are computed in pixel space from xPix/yPix, the same points that Draw
                ' uses.
                points = New PointF(N - 1) {}
                For savedCounter = 0 To N - 1
                    points(savedCounter).X = _Vertici(savedCounter).xPix
                    points(savedCounter).Y = _Vertici(savedCounter).yPix
                Next

                If BezierType = ClassEnum.EnumBezierType.NetFramework Then
                    If N > 2 Then
                        ' The built-in mode needs at least three points. A first point equal to
                        ' the last draws a closed cardinal curve; otherwise it draws an open one.
                        If points(0) = points(UBound(points)) Then
                            gr.DrawClosedCurve(borderPen, points)
                        Else
                            gr.DrawCurve(borderPen, points)
                        End If
                    End If
                Else
                    ' The spline/Bezier helpers need three or more control points, so two-point
                    ' shapes draw nothing in this mode.
                    If N < 3 Then
                        Return
                    End If

                    Dim sp As Coord() = New Coord(N - 1) {}
                    ' The output buffer holds N * BezierQuality + 1 entries; for example, 4
                    ' vertices with a quality of 10 give 41 slots, which the selected routine
                    ' fills.
                    spp = New Coord(N * CAD.BezierQuality) {}
                    Dim j As Integer
                    For j = 0 To N - 1
                        sp(j).X = points(j).X
                        sp(j).Y = points(j).Y
                    Next

                    Select Case BezierType
                        Case ClassEnum.EnumBezierType.T_Spline
                            ' T_Spline and B_Spline also receive the highest control-point index;
                            ' an unmatched BezierType leaves spp at its zero defaults.
                            T_Spline(sp, UBound(sp), spp)
                        Case ClassEnum.EnumBezierType.C_Spline
                            C_Spline(sp, spp)
                        Case ClassEnum.EnumBezierType.BezierA
                            BezierA(sp, spp)
                        Case ClassEnum.EnumBezierType.BezierP
                            BezierP(sp, spp)
                        Case ClassEnum.EnumBezierType.B_Spline
                            B_Spline(sp, UBound(sp), spp)
                    End Select

                    ' All buffer entries except the last are drawn, so 41 slots become 40 points
                    ' joined by straight segments.
                    Punti = New PointF(spp.Length - 2) {}
                    ' The generated curve is always stroked at width 1, overriding BorderWidth for
                    ' these curve types.
                    borderPen.Width = 1.0F
                    Dim k As Integer
                    For k = 0 To spp.Length - 2
                        Punti(k).X = CSng(spp(k).X)
                        Punti(k).Y = CSng(spp(k).Y)
                    Next

                    gr.DrawLines(borderPen, Punti)
                End If
            End Using
        End Sub

        Public Overrides Sub Draw()
            ' Any runtime error, such as an unreadable texture file, jumps to the next statement
            ' instead of aborting the draw.
            On Error Resume Next

            'TEMPORANEO
            Dim vertices = New PointF(_Vertici.Length - 1) {}
            Dim savedCounter As Integer
            ' Every later primitive in this method draws onto the Graphics that the CAD object
            ' provides.
            Dim grp = CAD.getGraphics()

            ' -----PORTANDO IL MOUSE IN PIXEL L'ABBIAMO GIà PORTATO IN PERCENTUALI------
            For savedCounter = 0 To _Vertici.Length - 1
                vertices(savedCounter).X = _Vertici(savedCounter).xPix
                vertices(savedCounter).Y = _Vertici(savedCounter).yPix
            Next

            '##DISEGNA: PUNTI DI COSTRUZIONE
            If ShowGrips Then
                ' Grips are configured and drawn on the original vertex objects at a fixed width
                ' of 4 in black.
                For savedCounter = 0 To Vertici.Length - 1
                    Vertici(savedCounter).Width = 4.0F
                    Vertici(savedCounter).Color = Color.Black
                    Vertici(savedCounter).DrawGrip()
                Next
            End If

            If IsBezier Then
                DrawBezier(grp)
            Else
                '##DISEGNA: PERIMETRO
                Dim colour As New Pen(BorderColor)
                colour.Width = BorderWidth
                ' In print preview the pen width is divided by DpiX and multiplied by
                ' PrinterScaleUser; for example, width 2 at 96 DPI with a scale of 48 becomes 1.
                If CAD.PrintPreview Then
                    colour.Width = colour.Width / grp.DpiX * CAD.PrinterScaleUser
                End If

                If IsPolyLine Then
                    'PLINEBASE
                    grp.DrawLines(colour, vertices)
                    colour.Dispose()
                Else
                    '##DISEGNA: CAMPITURE
                    Select Case FillMode
                        Case ClassEnum.EnumFill.None
                            grp.DrawPolygon(colour, vertices)
                            colour.Dispose()

                        Case ClassEnum.EnumFill.Bitmap
                            ' The file bitmap is copied into Img and then disposed, so only the
                            ' in-memory copy is used for the rest of the draw.
                            Dim ImgFile As New Bitmap(FillTexture)
                            Dim Img As New Bitmap(ImgFile)
                            ImgFile.Dispose()
                            ' The initial brush clamps the texture instead of tiling it.
                            Dim fillBrush As New TextureBrush(Img, WrapMode.Clamp)
                            ' Below 100, the colour matrix scales alpha by Transparency/100 (40
                            ' gives 0.4) while keeping RGB unchanged, and the faded image is drawn
                            ' onto a white-cleared clone.
                            If Transparency <> 100.0F Then
                                'gestione trasparenza immagine
                                Dim bm0 = CType(Img.Clone(), Bitmap)
                                Dim colorMatrixElements As Single()() = {
                                    New Single() {1.0F, 0.0F, 0.0F, 0.0F, 0.0F},
                                    New Single() {0.0F, 1.0F, 0.0F, 0.0F, 0.0F},
                                    New Single() {0.0F, 0.0F, 1.0F, 0.0F, 0.0F},
                                    New Single() {0.0F, 0.0F, 0.0F, Transparency / 100, 0.0F},
                                    New Single() {0.0F, 0.0F, 0.0F, 0.0F, 1.0F}
                                }
                                Dim alphaMatrix As New ColorMatrix(colorMatrixElements)
                                Dim imgAtt As New ImageAttributes()
                                imgAtt.SetColorMatrix(alphaMatrix, ColorMatrixFlag.Default,
                                    ColorAdjustType.Bitmap)
                                Dim g As Graphics = Graphics.FromImage(bm0)
                                g.Clear(Color.White)
                                g.DrawImage(Img, New System.Drawing.Rectangle(0, 0, Img.Width, Img.Height), 0, 0, Img.Width,
                                    Img.Height, GraphicsUnit.Pixel, imgAtt)
                                g.Dispose()
                                imgAtt.Dispose()
                                fillBrush.Dispose()
                                ' The replacement brush is built from the faded copy with the
                                ' default wrap mode, not the Clamp mode used above.
                                fillBrush = New TextureBrush(bm0)
                                bm0.Dispose()
                            End If

                            'FILLNG
                            Dim m As New Matrix()
                            ' Translating the brush to the first vertex's pixel position anchors
                            ' the texture to the shape, not to the canvas origin.
                            m.Translate(_Vertici(0).xPix, _Vertici(0).yPix)
                            fillBrush.MultiplyTransform(m)
                            Dim PX As Single = 1
                            Dim PY As Single = 1
                            colour.Dispose()
                            colour = New Pen(BorderColor)
                            colour.Width = BorderWidth
                            If CAD.PrintPreview Then
                                colour.Width = colour.Width / grp.DpiX * CAD.PrinterScaleUser
                                PX = 0.26458332F
                                PY = 0.26458332F
                                ' In print preview the texture is also scaled by PX/PY so that it
                                ' matches the rescaled output.
                                fillBrush.ScaleTransform(PX, PY)
                            End If

                            ' The fill is painted before the outline, so the border stays visible
                            ' over the texture.
                            grp.FillPolygon(fillBrush, vertices)
                            grp.DrawPolygon(colour, vertices)
                            colour.Dispose()
                            fillBrush.Dispose()
                            Img.Dispose()

                        Case ClassEnum.EnumFill.Color
                            ' The percentage maps to alpha by multiplying by 2.55: 100 gives 255,
                            ' and 50 gives 127.5, which CInt rounds to 128.
                            Dim CA As New SolidBrush(Color.FromArgb(CInt(_Transparency * 2.55R), FillColor))
                            colour.Dispose()
                            colour = New Pen(BorderColor)
                            colour.Width = BorderWidth
                            If CAD.PrintPreview Then
                                colour.Width = colour.Width / grp.DpiX * CAD.PrinterScaleUser
                            End If

                            grp.FillPolygon(CA, vertices)
                            grp.DrawPolygon(colour, vertices)
                            colour.Dispose()
                            CA.Dispose()

                        Case ClassEnum.EnumFill.Gradient
                            'Gradienti
                            colour.Dispose()
                            ' The gradient is built over the pixel bounding box, so shapes whose
                            ' drawn box has no width (for example one vertex, or all vertices in
                            ' one pixel column) draw nothing in this branch.
                            If RectangleDrawn().Width > 0.0F Then
                                ' Both gradient end colours use the same transparency-derived
                                ' alpha, and RectangleDrawn is computed again here.
                                Dim Gr As New LinearGradientBrush(RectangleDrawn(),
                                    Color.FromArgb(CInt(_Transparency * 2.55R), _GradientColor1),
                                    Color.FromArgb(CInt(_Transparency * 2.55R), _GradientColor2), _GradientMode)
                                colour = New Pen(BorderColor)
                                colour.Width = BorderWidth
                                If CAD.PrintPreview Then
                                    colour.Width = colour.Width / grp.DpiX * CAD.PrinterScaleUser
                                End If

                                grp.FillPolygon(Gr, vertices)
                                grp.DrawPolygon(colour, vertices)
                                colour.Dispose()
                                Gr.Dispose()
                            End If
                    End Select
                End If
            End If
        End Sub

        Protected Overrides Function IsFilled() As Boolean
            ' Compares the numeric value of FillMode with zero, so any fill mode whose value is
            ' not zero counts as filled, whatever IsPolyLine or IsBezier say.
            Return FillMode <> 0
        End Function

        Public Overrides Function OnGrip(x As Double, y As Double) As GripResult
            Dim grip As GripResult = Nothing
            ' With grips hidden the result is Nothing, so callers must check for Nothing before
            ' reading Valid.
            If ShowGrips = False Then
                Return grip
            End If

            Dim Vt As GCadPoint()
            Dim savedCounter As Integer
            ' Vertex returns a new array holding the same vertex entries, and grip flags are set
            ' on those entries while each one is hit-tested in index order.
            Vt = Vertex
            For savedCounter = 0 To Vt.Length - 1
                Vt(savedCounter).ShowGrips = True
                grip = Vt(savedCounter).OnGrip(x, y)
                ' The first vertex whose grip contains (x, y) wins; its result is tagged with this
                ' object's ID and the vertex index so the caller can edit that vertex.
                If grip.Valid Then
                    ' Sono sul grip savedCounter-esimo
                    grip.ObjID = ID
                    ' Set the object id as a reference for the grip
                    grip.VertIdx = savedCounter
                    ' Set the grip idx
                    Return grip
                End If
            Next

            ' With no hit, the result of the last vertex test is returned, and it is not valid.
            Return grip
        End Function

        Public Function VertexCount() As Integer
            ' Safe for a shape with no vertices yet, where it reports 0.
            Return If(_Vertici Is Nothing, 0, _Vertici.Length)
        End Function

        Public Overrides Function Clone() As Object
            Dim newPoligon As New GCadPoligon()
            ' The clone keeps the same _ID, so the copy and the source share one identifier.
            newPoligon._ID = _ID
            newPoligon._BorderColor = BorderColor
            newPoligon._FillMode = _FillMode
            newPoligon._FillColor = _FillColor
            newPoligon._FillTexture = _FillTexture
            ' Style values, layer, curve settings, name, tag and visibility are copied; the
            ' vertices are added again one by one below.
            newPoligon.Transparency = Transparency
            newPoligon.GradientColor1 = GradientColor1
            newPoligon.GradientColor2 = GradientColor2
            newPoligon.GradientMode = GradientMode
            newPoligon.BorderWidth = BorderWidth
            newPoligon.LayerName = LayerName
            newPoligon.IsBezier = IsBezier
            newPoligon.IsPolyLine = IsPolyLine
            newPoligon.BorderStyle = BorderStyle
            newPoligon.BezierType = BezierType

            newPoligon.Name = Name
            newPoligon.Tag = Tag
            newPoligon.Visible = Visible
            For i As Integer = 0 To UBound(_Vertici)
                ' X, Y and Z are copied for every vertex. CAD comes from the
                ' default constructor, not from this object.
                newPoligon.AddVertex(_Vertici(i).X, _Vertici(i).Y, _Vertici(i).Z)
            Next

            Return newPoligon
        End Function

        Public Function GetRegion() As Region Implements IRegionable.GetRegion
            Dim savedCounter As Integer
            Dim pT As GCadPoint
            ' The region follows pixel coordinates, so it matches what Draw outlines, not the
            ' model X/Y.
            Dim PointArrayPix = New PointF(Vertici.Length - 1) {}
            Dim PoinTypes = New Byte(Vertici.Length - 1) {}
            For savedCounter = 0 To _Vertici.Length - 1
                pT = _Vertici(savedCounter)
                PointArrayPix(savedCounter) = New PointF(pT.xPix, pT.yPix)
                ' Type 1 marks each point as a straight-line point in GraphicsPath terms, so the
                ' region's edge joins the vertices with straight segments even when the shape is
                ' drawn as a curve.
                PoinTypes(savedCounter) = 1
            Next

            Using path As New GraphicsPath(PointArrayPix, PoinTypes)
                ' The path is disposed when the Using block ends, after the Region has been built
                ' from it.
                Return New Region(path)
            End Using
        End Function

#Region "Interface Implementations"

        Public Overrides ReadOnly Property Vertex As GCadPoint()
            Get
                ' Returns Nothing when there are no vertices; OnGrip reads .Length on this result.
                If _Vertici Is Nothing Then Return Nothing
                Dim savedCounter As Integer
                ' A new array is built on every access, so resizing or reassigning its slots does
                ' not change the polygon's own vertex list.
                Dim Temp = New GCadPoint(_Vertici.Length - 1) {}
                For savedCounter = 0 To _Vertici.Length - 1
                    Temp(savedCounter) = _Vertici(savedCounter)
                Next
                Return Temp
            End Get
        End Property

        Public Overrides ReadOnly Property PerimeterPoits As GCadPoint()
            Get
                ' Copies the vertex list into a new array like Vertex does, but it has no Nothing
                ' check, so it needs at least one vertex to have been added.
                Dim tmp As GCadPoint() = New GCadPoint(_Vertici.Length - 1) {}
                For i As Integer = 0 To _Vertici.Length - 1
                    tmp(i) = _Vertici(i)
                Next
                Return tmp
            End Get
        End Property

#End Region

    End Class

End Namespace
