' A single point in drawing units (X, Y, Z) that draws itself as a dot, cross, square or disc. It
' also serves as the grip handle of other objects through DrawGrip and OnGrip. Width is read as
' pixels when IsWidthPixel is set and as drawing units otherwise. Every screen operation converts
' through the CAD object, which each constructor sets to PubFun.dcTemp. Rectangle, RectangleDrawn,
' Draw, DrawGrip and DrawPix each replace a zero Width with a default and store it, so these calls
' can change Width. Vertex and PerimeterPoits both return the point itself.
Imports System.Drawing
Imports System.ComponentModel

Namespace DormeToCad.Objects

<Serializable>
Public Class GCadPoint
    Inherits GCadObjBase

    ''' <summary>
    ''' Coordinate punto
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property X As Single
    Public Property Y As Single
    Public Property Z As Single

    ''' <summary>
    ''' Misura del punto: se maggiore di 0 disegna un rettangolo
    ''' attorno al punto, altimenti di 1 come spessore della linea
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Width As Single

    ''' <summary>
    ''' Forma del punto
    ''' </summary>
    Public Enum ShapeAspect
        ''' <summary>
        ''' None draws a stroke one pixel long whose pen width is the point size, which gives a dot.
        ''' </summary>
        None = 0
        Cross
        Square
        Circle
    End Enum

    Public Property Aspect As ShapeAspect
    Public Property Color As Color
    ''' <summary>
    ''' True means Width is a fixed screen size in pixels; False means it is in drawing units and
    ''' scales with the zoom.
    ''' </summary>
    Public Property IsWidthPixel As Boolean

    Public Overrides Function Rectangle() As RectangleF
        ' A zero Width is stored back as 0.0001 before use.
        If Me.Width = 0 Then Me.Width = 0.0001

        ' With a drawing-unit width this is a square of side Width centred on the point, so
        ' (10,20) with Width 2 gives (9,19,2,2). A pixel width has no fixed size in drawing units,
        ' so an empty rectangle at the point is returned instead.
        If Not IsWidthPixel Then
            Return New RectangleF(Me.X - Me.Width / 2, Me.Y - Me.Width / 2, Me.Width, Me.Width)
        Else
            Return New RectangleF(Me.X, Me.Y, 0, 0)
        End If
    End Function

    ''' <summary>
    ''' Restituisce le coordinate in pixel
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function RectangleDrawn() As RectangleF
        If Me.Width = 0 Then Me.Width = 0.0001
        ' Unlike Rectangle, this pixel box runs from the point to the point plus Width on both
        ' axes, rather than being centred on the point.
        Dim b As New Box
        b.Min.X = BaseXToPix(Me.X)
        b.Max.X = BaseXToPix(Me.X + Me._Width)
        b.Min.Y = BaseYToPix(Me.Y)
        b.Max.Y = BaseYToPix(Me.Y + Me._Width)

        Return b.ToRectangleF
    End Function

    ''' <summary>
    ''' Crea un punto in 0,0
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New(ClassEnum.EnumObjectType.EPoint)
        Me.Aspect = ShapeAspect.Circle
        Me.X = 0
        Me.Y = 0
        Me.Z = 0
        Me.CAD = PubFun.dcTemp
        Me.IsWidthPixel = False
    End Sub

    ''' <summary>
    ''' Crea un punto in p
    ''' </summary>
    ''' <param name="p"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal p As PointF, Optional ByVal z As Single = 0)
        MyBase.New(ClassEnum.EnumObjectType.EPoint)
        Me.Aspect = ShapeAspect.Circle
        Me.X = p.X
        Me.Y = p.Y
        Me.Z = z
        Me.IsWidthPixel = False

        Me.CAD = PubFun.dcTemp
    End Sub

    ''' <summary>
    ''' Crea un punto in p
    ''' </summary>
    ''' <param name="p"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal p As GCadPoint)
        MyBase.New(ClassEnum.EnumObjectType.EPoint)
        Me.Aspect = ShapeAspect.Circle
        Me.X = p.X
        Me.Y = p.Y

        Me.CAD = PubFun.dcTemp
    End Sub

    ''' <summary>
    ''' Crea un punto in (x,y)
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal x As Single, ByVal y As Single, Optional ByVal z As Single = 0)
        ' IsWidthPixel is not assigned here and keeps the Boolean default, False.
        MyBase.New(ClassEnum.EnumObjectType.EPoint)
        Me.Aspect = ShapeAspect.Circle
        Me.X = x
        Me.Y = y
        Me.Z = z

        Me.CAD = PubFun.dcTemp
    End Sub


    Public Overrides Sub Draw()
        ' Calcola le coordinate in pixel correnti .. potrebbe essere lento
        Dim xt As Single = Me.CAD.xToPix(Me.X)
        Dim yt As Single = Me.CAD.yToPix(Me.Y)

        ' Calcola le dimensioni corrette in base al nuovo zoom
        If _Width = 0 Then _Width = 1

        ' W is the size in pixels. For drawing units it is the pixel length of Width, so Width 0.5
        ' at 10 pixels per unit gives a W of 5.
        Dim W As Single = If(IsWidthPixel, _Width, Me.CAD.xToPix(_Width) - Me.CAD.xToPix(0))

        Dim g As Graphics = Me.CAD.getGraphics

        Using b As New SolidBrush(_Color)
            Using p As New Pen(b)
                ' determina anchezza di disegno in base a IsWidthPixel
                p.Width = 1

                ' Disegna il simbolo scelto
                Select Case _Aspect
                    Case ShapeAspect.None
                        p.Width = W
                        g.DrawLine(p, xt, yt, xt + 1, yt)
                    Case ShapeAspect.Circle
                        ' W acts as the radius here, so the disc is 2W across, which matches the
                        ' pixel radius that IsInside tests against.
                        g.FillEllipse(b, xt - W, yt - W, 2 * W, 2 * W)
                    Case ShapeAspect.Cross
                        ' Each arm of the cross reaches W pixels from the centre.
                        g.DrawLine(p, xt, yt - W, xt, yt + W)
                        g.DrawLine(p, xt - W, yt, xt + W, yt)
                    Case ShapeAspect.Square
                        ' Five points, with the last repeating the first, close the outline; the
                        ' side of the square is W.
                        Dim pp(4) As PointF

                        Dim px1, px2 As PointF
                        px1.X = xt - W * 0.5
                        px1.Y = yt - W * 0.5
                        px2.X = xt + W * 0.5
                        px2.Y = yt + W * 0.5

                        pp(0) = px1
                        pp(1) = New PointF(px2.X, px1.Y)
                        pp(2) = px2
                        pp(3) = New PointF(px1.X, px2.Y)
                        pp(4) = px1

                        g.DrawLines(p, pp)
                End Select
            End Using
        End Using

        ' visualizza fino a 2 grips
        If Me.ShowGrips Then
            ' Grips are drawn as a black box 4 pixels wide, so Width and Color are saved first and
            ' restored afterwards, leaving the point's own look unchanged.
            Dim w0 = Width ' salva
            Dim c0 = Color
            Width = 4
            Color = Color.Black
            DrawGrip()
            Width = w0 ' ripristina
            Color = c0
        End If

    End Sub

    ''' <summary>
    ''' Draws a square outline of side Width centred on the pixel position. Width is taken as pixels
    ''' whatever IsWidthPixel says, and the coordinates are converted to Integer for Rectangle.
    ''' </summary>
    Public Sub DrawGrip()
        ' Calcola le coordinate in pixel
        Dim xt As Single = Me.xPix
        Dim yt As Single = Me.yPix

        If _Width = 0 Then _Width = 1

        Dim g As Graphics = Me.CAD.getGraphics
        Dim b As New SolidBrush(_Color)
        Dim p As New Pen(b)
        g.DrawRectangle(p, New Rectangle(xt - Width * 0.5, yt - Width * 0.5, Width, Width))
        b.Dispose()
        p.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a filled disc of radius Width, taken as pixels, regardless of Aspect and IsWidthPixel.
    ''' </summary>
    Public Sub DrawPix()
        ' Calcola le coordinate in pixel
        Dim xt As Single = Me.CAD.xToPix(Me.X)
        Dim yt As Single = Me.CAD.yToPix(Me.Y)

        If _Width = 0 Then _Width = 1

        Dim g As Graphics = Me.CAD.getGraphics
        Dim b As New SolidBrush(_Color)
        g.FillEllipse(b, xt - _Width, yt - _Width, 2 * _Width, 2 * _Width)
        b.Dispose()

    End Sub

    Public Overrides Function OnGrip(ByVal x As Double, ByVal y As Double) As GripResult
        Dim g As New GripResult

        If Not ShowGrips Then Return g

        ' Margine aiuta a centrare meglio il mouse sul punto
        Dim margin As Double = CAD.xPixToPt(2) - CAD.xPixToPt(0)

        ' margin is two pixels expressed in drawing units, and x and y are compared in drawing
        ' units. At 0.5 units per pixel, the grip catches a probe within 1 unit.
        Dim d As Single = MathModule.Distanza_Single(_X, _Y, x, y)


        If d < margin Then
            ' A point has a single vertex, so the index is 0; a containing object such as GCadLine
            ' overwrites the ID and the index.
            g.VertIdx = 0
            g.ObjID = Me.ID
            g.Dist = d
            g.Valid = True
            Return g
        End If


        Return g

    End Function

    ''' <summary>
    ''' Planar distance from X and Y only; Z is ignored.
    ''' </summary>
    Public Function Distance(p As GCadPoint) As Double

        Return MathModule.Distanza_Single(Me.X, Me.Y, p.X, p.Y)

    End Function

    ''' <summary>
    ''' x and y are in drawing units. Both they and the point are converted to pixels, and the hit
    ''' radius W is in pixels, converted from Width when Width is in drawing units. The test is
    ''' strict, so a probe exactly W away misses.
    ''' </summary>
    Public Overrides Function IsInside(ByVal x As Single, ByVal y As Single) As Boolean

        Dim W As Single = Me.Width

        If Not IsWidthPixel Then
            W = Math.Abs(BaseXToPix(Width) - BaseXToPix(0))
        End If

        If Math.Sqrt((BaseXToPix(x) - BaseXToPix(Me.X)) ^ 2 + (BaseYToPix(y) - BaseYToPix(Me.Y)) ^ 2) < W Then
            Return True
        End If

        Return False

    End Function

    Protected Overrides Function IsFilled() As Boolean
        Return False
    End Function

    Public Overrides Function ToString() As String
        Return String.Format("(x:{0}, y:{1}, z:{2})", Me.X, Me.Y, Me.Z)
    End Function
    
    ''' <summary>
    ''' Builds a new point with a fresh ID. ShowGrips and ColorByLayer are not copied, and CAD comes
    ''' from the constructor.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim p As New GCadPoint

        p.X = Me.X
        p.Y = Me.Y
        p.Z = Me.Z
        p.Width = Me.Width
        p.Color = Me.Color
        p.IsWidthPixel = Me.IsWidthPixel
        p.Aspect = Me.Aspect
        p.LayerName = Me.LayerName
        p.Name = Me.Name
        p.Tag = Me.Tag
        p.Visible = Me.Visible

        Return p
    End Function

    Public Overrides ReadOnly Property Vertex As GCadPoint()
        Get
            ' Because this returns the point itself, GetVertex(0) and grip edits act on this
            ' object directly.
            Dim vertexes(0) As GCadPoint

            ' get the vertex: only himself
            vertexes(0) = Me
            Return vertexes
        End Get
    End Property

    Public Overrides ReadOnly Property PerimeterPoits As GCadPoint()
        Get
            Dim nodes(0) As GCadPoint

            ' get the perimeter: only himself
            nodes(0) = Me
            Return nodes
        End Get
    End Property

    ''' <summary>
    ''' Reading converts X to pixels through CAD. Writing converts the pixel value back, so
    ''' assigning xPix moves the point in drawing units.
    ''' </summary>
    Public Property xPix() As Single
        Get
            Return BaseXToPix(Me.X)
        End Get
        Set(ByVal value As Single)
            Me.X = BaseXPixToPt(value)
        End Set
    End Property


    Public Property yPix() As Single
        Get
            Return BaseYToPix(Me.Y)
        End Get
        Set(ByVal value As Single)
            Me.Y = BaseYPixToPt(value)
        End Set
    End Property
End Class
End Namespace
