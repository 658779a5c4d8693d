' Represents a circle defined by a centre point and a radius in base units. Draw converts both to
' pixels and strokes the outline, then fills it according to FillMode: nothing, a tiled bitmap
' texture, a solid colour or a linear gradient, with Transparency setting the opacity of the fill.
' Vertex produces two temporary grip points, the centre and a point on the right edge, which
' OnGrip hit-tests and reports by index. IsInside accepts points near the outline only,
' PerimeterPoits approximates the circle with 64 points, and Clone deep-copies the centre.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Math
Imports Dormeto.xDirectCad.DormeToCad.ClassEnum

Namespace DormeToCad.Objects
    <Serializable()> _
    Public Class GCadCircle
        Inherits GCadObjBase
        Private _Center As GCadPoint
        ''' <summary>
        ''' Radius is in the same base units as Center. Rectangle, Vertex and PerimeterPoits use it
        ''' directly, while Draw, RectangleDrawn and IsInside convert it to a pixel length.
        ''' </summary>
        Private _Radius As Single
        Private _BorderColor As Color
        Private _FillColor As Color
        ''' <summary>
        ''' File path passed to New Bitmap(String) when FillMode is Bitmap; an empty or missing path
        ''' makes that constructor throw during Draw.
        ''' </summary>
        Private _FillTexture As String
        Private _FillMode As ClassEnum.EnumFill
        Private _BorderWidth As Single
        ''' <summary>
        ''' Opacity as a percentage, where 100 is fully opaque. The fills turn it into an alpha byte
        ''' with CInt(_Transparency * 2.55): 100 gives 255, 50 gives 128 (127.5 rounded to even) and
        ''' 40 gives 102. Nothing clamps it, and Color.FromArgb rejects alpha outside 0 to 255, so
        ''' values outside 0 to 100 fail in the Color and Gradient fills.
        ''' </summary>
        Private _Transparency As Single
        Private _GradientColor1 As Color
        Private _GradientColor2 As Color
        Private _GradientMode As LinearGradientMode
        Private _Tag As String

        Public Property Center() As GCadPoint
            Get
                Return _Center
            End Get
            Set(ByVal Value As GCadPoint)
                _Center = Value
            End Set
        End Property

        Public Property Radius() As Single
            Get
                Return _Radius
            End Get
            Set(Value As Single)
                _Radius = Value
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return _BorderColor
            End Get
            Set(ByVal Value As Color)
                _BorderColor = Value
            End Set
        End Property

        Public Property FillColor() As Color
            Get
                Return _FillColor
            End Get
            Set(ByVal Value As Color)
                _FillColor = Value
            End Set
        End Property

        Public Property FillTexture() As String
            Get
                Return _FillTexture
            End Get
            Set(ByVal Value As String)
                _FillTexture = Value
            End Set
        End Property

        Public Property FillMode() As ClassEnum.EnumFill
            Set(ByVal Value As ClassEnum.EnumFill)
                _FillMode = Value
            End Set
            Get
                Return _FillMode
            End Get
        End Property

        Public Property BorderWidth() As Single
            Get
                Return _BorderWidth
            End Get
            Set(ByVal Value As Single)
                _BorderWidth = Value
            End Set
        End Property

        Public Property Transparency() As Single
            Get
                Return _Transparency
            End Get
            Set(ByVal Value As Single)
                _Transparency = Value
            End Set
        End Property

        'Restituisce o imposta il primo colore del gradiente
        Public Property GradientColor1() As System.Drawing.Color
            Set(ByVal Value As System.Drawing.Color)
                _GradientColor1 = Value
            End Set
            Get
                Return _GradientColor1
            End Get
        End Property

        'Restituisce o imposta il secondo colore del gradiente
        Public Property GradientColor2() As System.Drawing.Color
            Set(ByVal Value As System.Drawing.Color)
                _GradientColor2 = Value
            End Set
            Get
                Return _GradientColor2
            End Get
        End Property

        Public Property GradientMode() As LinearGradientMode
            Set(ByVal Value As LinearGradientMode)
                _GradientMode = Value
            End Set
            Get
                Return _GradientMode
            End Get
        End Property

        Public Property Tag() As String
            Get
                Return _Tag
            End Get
            Set(Value As String)
                _Tag = Value
            End Set
        End Property


        Sub New()
            MyBase.New(ClassEnum.EnumObjectType.ECircle)

            CAD = dcTemp

            _Center = New GCadPoint()
            _Center.X = 0
            _Center.Y = 0
            _Center.Z = 0

            _Radius = 0
            _BorderColor = Color.Black
            _FillColor = Color.White
            _FillTexture = ""
            _FillMode = EnumFill.None
            _BorderWidth = 1
            _GradientColor1 = Color.Blue
            _GradientColor2 = Color.Red
            _GradientMode = LinearGradientMode.Horizontal
            ' Transparency starts at 100, so a new circle is opaque and the Bitmap fill skips the
            ' alpha pass.
            _Transparency = 100
            _Tag = ""

        End Sub


        'Gestisce la creazione del riquadro di selezione dell'_Object()
        Public Overrides Function Rectangle() As RectangleF
            ' Selection box in base units, centred on Center with sides of twice the radius.
            ' Example: centre (10,5) and radius 3 give X 7, Y 2, width 6, height 6.
            Return New RectangleF(_Center.X - _Radius, _Center.Y - _Radius, 2 * _Radius, 2 * _Radius)
        End Function

        'Restituisce il rettangolo che contiene la figura da disegnare
        Public Overrides Function RectangleDrawn() As RectangleF

            ' The radius is converted as the difference between two converted X values, which
            ' turns a position mapping into a length. Abs keeps it positive, and the Y scale is
            ' not consulted, so on screen the shape is always round. Example: if BaseXToPix(0) is
            ' 100 and BaseXToPix(3) is 130, d is 30.
            Dim d As Single = Abs(BaseXToPix(_Radius) - BaseXToPix(0))
            Return New RectangleF(_Center.xPix - d, _Center.yPix - d, 2 * d, 2 * d)

        End Function

        'Disegna il Circle.
        Public Overrides Sub Draw()

            Dim X0 As Single = _Center.xPix
            Dim Y0 As Single = _Center.yPix

            ' Same pixel radius as RectangleDrawn, so the gradient brush built from RectangleDrawn
            ' covers exactly this rect.
            Dim dim1 As Single = Abs(BaseXToPix(_Radius) - BaseXToPix(0))

            Dim rect As New System.Drawing.RectangleF(X0 - dim1, Y0 - dim1, 2 * dim1, 2 * dim1)

            Dim p As Pen = New Pen(_BorderColor, BorderWidth)

            'Gestione Stampa
            Dim g As Graphics = CAD.getGraphics()
            ' Print preview rescales the border width by DpiX and PrinterScaleUser. Each fill
            ' branch below builds a fresh pen and repeats this adjustment.
            If CAD.PrintPreview Then
                p.Width = _BorderWidth / g.DpiX * CAD.PrinterScaleUser
            End If
            g.DrawEllipse(p, rect)
            Select Case FillMode
                Case EnumFill.None
                    g.DrawEllipse(p, rect)
                    p.Dispose()

                Case EnumFill.Bitmap
                    ' The file image is copied into a second Bitmap and the file-backed source is
                    ' disposed at once. GDI+ keeps an image file open while a Bitmap loaded from
                    ' it is alive, so this releases the file.
                    Dim source As New Bitmap(_FillTexture)
                    Dim bitmap As New Bitmap(source)
                    source.Dispose()
                    Dim t As TextureBrush = New TextureBrush(bitmap, WrapMode.Tile)
                    ' The alpha channel is scaled by Transparency/100. Example: 40 gives
                    ' factor 0.4. The copy is cleared to white first, so the faded texture is
                    ' blended onto white and the result is opaque, lighter, and hides what lies
                    ' beneath.
                    If _Transparency <> 100 Then 'Se la trasparenza è presente
                        'Attribuisco un bitmap che sarà De la copia di quello precedentemente memorizzato
                        Dim b As Bitmap = CType(bitmap.Clone(), Bitmap)
                        Dim colorMatrixElements As Single()() = {
                            New Single() {1, 0, 0, 0, 0},
                            New Single() {0, 1, 0, 0, 0},
                            New Single() {0, 0, 1, 0, 0},
                            New Single() {0, 0, 0, _Transparency / 100, 0},
                            New Single() {0, 0, 0, 0, 1}
                        }
                        Dim colorMatrix As New ColorMatrix(colorMatrixElements)
                        Dim attributes As New ImageAttributes()
                        attributes.SetColorMatrix(colorMatrix, ColorMatrixFlag.[Default], ColorAdjustType.Bitmap)
                        Dim graphs As Graphics = Graphics.FromImage(b)
                        graphs.Clear(Color.White)
                        graphs.DrawImage(bitmap, New System.Drawing.Rectangle(0, 0, bitmap.Width, bitmap.Height), 0, 0, bitmap.Width, bitmap.Height, GraphicsUnit.Pixel, attributes)
                        graphs.Dispose()
                        attributes.Dispose()
                        t.Dispose()
                        t = New TextureBrush(b)
                        b.Dispose()
                    End If
                    Dim mx As New Matrix()
                    ' The brush origin is moved to the pixel position of Vertex(0), which is the
                    ' centre. The tile pattern therefore stays anchored to the circle rather than
                    ' to the canvas origin when the circle is moved or panned.
                    mx.Translate(Vertex(0).xPix, Vertex(0).yPix)
                    t.MultiplyTransform(mx)

                    Dim FormX As Single = 1
                    Dim FormY As Single = 1
                    p.Dispose()
                    p = New Pen(BorderColor)
                    p.Width = BorderWidth
                    ' In print preview the texture is also shrunk by the same fixed factor on both
                    ' axes, alongside the pen adjustment.
                    If CAD.PrintPreview Then
                        p.Width = p.Width / g.DpiX * CAD.PrinterScaleUser
                        FormX = 0.26458333
                        FormY = 0.26458333
                        t.ScaleTransform(FormX, FormY)
                    End If
                    ' The fill is drawn first and the border second, so the outline lies over the
                    ' edge of the fill; the Color and Gradient branches keep the same order.
                    g.FillEllipse(t, rect)
                    g.DrawEllipse(p, rect)
                    p.Dispose()
                    t.Dispose()
                    bitmap.Dispose()

                Case EnumFill.Color
                    Dim s As New SolidBrush(Color.FromArgb(CInt(_Transparency * 2.55), FillColor))
                    p.Dispose()
                    p = New Pen(BorderColor)
                    p.Width = BorderWidth
                    If CAD.PrintPreview Then
                        p.Width = p.Width / g.DpiX * CAD.PrinterScaleUser
                    End If
                    g.FillEllipse(s, rect)
                    g.DrawEllipse(p, rect)
                    p.Dispose()
                    s.Dispose()

                Case EnumFill.Gradient
                    Dim lgb As New LinearGradientBrush(RectangleDrawn(), System.Drawing.Color.FromArgb(CInt(_Transparency * 2.55), GradientColor1), System.Drawing.Color.FromArgb(CInt(_Transparency * 2.55), GradientColor2), GradientMode)
                    p.Dispose()
                    p = New Pen(BorderColor)
                    p.Width = BorderWidth
                    If CAD.PrintPreview Then
                        p.Width = p.Width / g.DpiX * CAD.PrinterScaleUser
                    End If
                    ' AntiAlias is set on the shared Graphics from CAD and is not restored, so it
                    ' stays in effect for whatever draws on that Graphics afterwards.
                    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    g.FillEllipse(lgb, rect)
                    g.DrawEllipse(p, rect)
                    p.Dispose()
                    lgb.Dispose()
            End Select

            'Disegna i GCadPoint caratteristici del poligono
            If ShowGrips Then
                ' Vertex builds new points on each call, so the colour set here does not touch
                ' Center.
                Dim GCadPoints() As GCadPoint = Vertex
                For i As Integer = 0 To GCadPoints.Length - 1
                    GCadPoints(i).Color = Color.Black
                    GCadPoints(i).DrawGrip()
                Next
            End If

        End Sub


        Protected Overrides Function IsFilled() As Boolean
            ' Any fill mode other than None counts as filled.
            Return Me.FillMode <> ClassEnum.EnumFill.None
        End Function


        Public Overrides ReadOnly Property Vertex() As GCadPoint()
            Get
                ' Builds two fresh points: index 0 copies the centre, and index 1 sits on the
                ' right edge at the same Y. Example: centre (2,3) and radius 5 give (2,3) and
                ' (7,3). Z is copied only for the centre. These indices are what OnGrip reports as
                ' VertIdx.
                Dim g As GCadPoint() = New GCadPoint(1) {}
                g(0) = New GCadPoint()
                g(0).Width = 8
                g(0).X = _Center.X
                g(0).Y = _Center.Y
                g(0).Z = _Center.Z
                g(1) = New GCadPoint()
                g(1).Width = 8
                g(1).X = g(0).X + _Radius
                g(1).Y = g(0).Y
                Return g
            End Get
        End Property


        'Verica se il punto è all'interno della figura, nel caso caso in cui esso rappresenta un bordo
        Public Overrides Function IsInside(ByVal x As Single, ByVal y As Single) As Boolean

            Dim rst As Boolean = False
            ' Distance in pixels from the query point to the centre, so the tolerance works in
            ' screen units.
            Dim distance As Double = Sqrt((BaseXToPix(x) - Center.xPix) ^ 2 + (BaseYToPix(y) - Center.yPix) ^ 2)
            ' A hit needs the distance to lie within half the pixel tolerance of the pixel radius,
            ' a thin band around the outline, so clicks deep inside a filled circle do not count.
            ' Example: a pixel radius of 50 and a tolerance of 6 accept distances above 47 and
            ' below 53.
            If Math.Abs(distance - (BaseXToPix(Radius) - BaseXToPix(0))) < (CAD.TollerancePixel / 2) Then
                rst = True
            End If
            Return rst

        End Function


        'Gestione dei grip
        Public Overrides Function OnGrip(ByVal x As Double, ByVal y As Double) As GripResult
            Dim g As New GripResult
            ' With grips hidden, a fresh GripResult is returned without any hit test.
            If Not ShowGrips Then Return g

            Dim GCadPoints() As GCadPoint = Vertex

            For i As Integer = 0 To GCadPoints.Length - 1
                ' ShowGrips is forced on for the temporary points so that their own OnGrip
                ' performs the hit test.
                GCadPoints(i).ShowGrips = True
                g = GCadPoints(i).OnGrip(x, y)
                ' The first valid point wins, so where the centre and edge grips overlap, the
                ' centre (index 0) is chosen. If no point hits, the last point's result is
                ' returned.
                If g.Valid Then
                    g.ObjID = ID : g.VertIdx = i
                    Return g
                End If
            Next
            Return g
        End Function

        Public Overrides Function Clone() As Object
            Dim t As New GCadCircle()
            ' Center is cloned so the copy can be moved without moving the original; the remaining
            ' fields are values or strings and are copied as they are.
            t.Center = CType(Center.Clone(), GCadPoint)
            t.Radius = Radius
            t.BorderColor = BorderColor
            t.FillColor = FillColor
            t.FillTexture = FillTexture
            t.FillMode = FillMode
            t.BorderWidth = BorderWidth
            t.GradientColor1 = GradientColor1
            t.GradientColor2 = GradientColor2
            t.GradientMode = GradientMode
            t.Transparency = Transparency
            t.Tag = Tag
            t.LayerName = LayerName
            t.Name = Name
            t.Visible = Visible
            Return t
        End Function

        Public Overrides ReadOnly Property PerimeterPoits As GCadPoint()
            Get
                ' Produces 64 points with a step of 2π/64 ≈ 0.098 rad (5.625°). The first point is
                ' at angle 0 on the right edge, the same spot as Vertex(1), and the points advance
                ' with rising Y in base units. The last point is at 354.375°, so the first point
                ' is not repeated to close the loop.
                Dim vn As Integer = 64
                Dim pp(vn - 1) As GCadPoint
                Dim angle As Double = 0.0
                Dim da As Double = 2 * PI / vn
                For i As Integer = 0 To vn - 1
                    pp(i) = New GCadPoint()
                    pp(i).X = Center.X + Radius * Cos(angle)
                    pp(i).Y = Center.Y + Radius * Sin(angle)
                    angle += da
                Next
                Return pp
            End Get
        End Property


    End Class

End Namespace
