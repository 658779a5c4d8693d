' Represents a cubic Bézier curve built from four GCadPoint: the start P0, the control points P1
' and P2, and the end P3, together with pen styling. Draw converts all four points to pixels and
' strokes them through the CAD graphics, then adds grips on the two endpoints only. Rectangle and
' IsInside work from P0 and P3 alone, so the control points do not affect the bounding box or the
' hit test. Clone copies the points and the styling into a new instance.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports Dormeto.xDirectCad.DormeToCad.ClassEnum

Namespace DormeToCad.Objects
    <Serializable()> _
    Public Class GCadBezier
        Inherits GCadObjBase
        ''' <summary>
        ''' Pen kept as a field. Draw creates a new one on every call and disposes it before
        ''' returning, so between calls this field refers only to a disposed pen.
        ''' </summary>
        Private p As Pen
        Private _P0 As GCadPoint
        Private _P1 As GCadPoint
        Private _P2 As GCadPoint
        Private _P3 As GCadPoint
        Private _Colore As Color
        Private _BorderWidth As Single
        Private _DashStyle As Drawing2D.DashStyle
        Private _StartCap As Drawing2D.LineCap
        Private _EndCap As Drawing2D.LineCap
        Sub New()
            MyBase.New(EnumObjectType.EBezier)
            _P0 = New GCadPoint
            _P1 = New GCadPoint
            _P2 = New GCadPoint
            _P3 = New GCadPoint
            _Colore = Color.Black
            _BorderWidth = 1
            ' This line goes through the DashStyle property, which only stores into _DashStyle, so
            ' it has the same effect as the direct field assignments around it.
            DashStyle = Drawing2D.DashStyle.Solid
            _StartCap = Drawing2D.LineCap.Round
            _EndCap = Drawing2D.LineCap.Round

            CAD = dcTemp
        End Sub

        ''' <summary>
        ''' Swaps local copies of the endpoints when P3 lies left of P0, so the object keeps its
        ''' points. Width and height are absolute differences of the endpoints, and the
        ''' control points P1 and P2 are not included. Example: P0=(10,5) and P3=(4,9) give
        ''' X 4, Y 5, width 6 and height 4.
        ''' </summary>
        Public Overrides Function Rectangle() As RectangleF
            Dim p As GCadPoint = New GCadPoint
            Dim q0 As GCadPoint = _P0
            Dim q3 As GCadPoint = _P3
            If q3.X < q0.X Then
                p = q0
                q0 = q3
                q3 = p
            End If
            Return New RectangleF(q0.X, Min(q0.Y, q3.Y), Abs(q3.X - q0.X), Abs(q3.Y - q0.Y))
        End Function


        Public Overrides Function IsInside(ByVal x As Single, ByVal y As Single) As Boolean
            ' Only the pixel positions of P0 and P3, the query point converted to pixels and the
            ' pixel tolerance are passed to the test; P1 and P2 take no part. Because the
            ' tolerance is in pixels, it stays the same on screen at any zoom.
            Return Intersect(_P0.xPix, _P0.yPix, _P3.xPix, _P3.yPix, BaseXToPix(x), BaseYToPix(y), CAD.TollerancePixel)
        End Function


        Public Overrides Sub Draw()
            p = New Pen(_Colore)
            p.Width = _BorderWidth
            p.DashStyle = _DashStyle
            p.StartCap = _StartCap
            p.EndCap = _EndCap
            Dim g As Graphics = CAD.getGraphics()
            ' In print preview the width is rescaled by the graphics resolution and the user print
            ' scale. Example: width 1 at DpiX 96 with PrinterScaleUser 100 gives about 1.04.
            If CAD.PrintPreview Then
                p.Width = p.Width / g.DpiX * CAD.PrinterScaleUser
            End If
            ' CInt rounds each pixel coordinate to the nearest integer, with ties going to even
            ' (2.5 becomes 2, 3.5 becomes 4), so the curve is drawn on whole pixels.
            Dim x0 As Integer = CInt(_P0.xPix)
            Dim y0 As Integer = CInt(_P0.yPix)
            Dim x1 As Integer = CInt(_P1.xPix)
            Dim y1 As Integer = CInt(_P1.yPix)
            Dim x2 As Integer = CInt(_P2.xPix)
            Dim y2 As Integer = CInt(_P2.yPix)
            Dim x3 As Integer = CInt(_P3.xPix)
            Dim y3 As Integer = CInt(_P3.yPix)
            g.DrawBezier(p, x0, y0, x1, y1, x2, y2, x3, y3)
            p.Dispose()
            ' Only the endpoints get grips. Width and Color are set on the stored P0 and P3
            ' objects themselves, so these values remain on the points after drawing.
            If ShowGrips Then
                P0.Width = 4
                P0.Color = Color.Black
                P0.DrawPix()

                P3.Width = 4
                P3.Color = Color.Black
                P3.DrawPix()
            End If
        End Sub

        Protected Overrides Function IsFilled() As Boolean
            Return False
        End Function

        Public Overrides Function OnGrip(x As Double, y As Double) As GripResult
            Dim g As GripResult = New GripResult
            If ShowGrips Then
            End If
            Return g
        End Function

        ''' <summary>
        ''' The points are cloned, as GCadCircle.Clone clones its Center, so editing the copy leaves
        ''' the original alone. ID is not copied.
        ''' </summary>
        Public Overrides Function Clone() As Object
            Dim t As GCadBezier = New GCadBezier()
            t.P0 = CType(P0.Clone(), GCadPoint)
            t.P1 = CType(P1.Clone(), GCadPoint)
            t.P2 = CType(P2.Clone(), GCadPoint)
            t.P3 = CType(P3.Clone(), GCadPoint)
            t.Colore = Colore
            t.BorderWidth = BorderWidth
            t.DashStyle = DashStyle
            t.StartCap = StartCap
            t.EndCap = EndCap
            t.LayerName = LayerName
            t.Visible = Visible
            Return t
        End Function

        Public Overrides ReadOnly Property Vertex As GCadPoint()
            Get
                ' Returns the stored P0 and P1 objects themselves, not copies, so any change made
                ' through the array reaches this curve.
                Return New GCadPoint() {_P0, _P1}
            End Get
        End Property

        Public Overrides ReadOnly Property PerimeterPoits As GCadPoint()
            Get
                Return New GCadPoint() {P0, P1}
            End Get
        End Property

        'Restituisce o imposta il GCadPoint dell'estremo di partenza
        Public Property P0() As GCadPoint
            Set(ByVal Value As GCadPoint)
                _P0 = Value
            End Set
            Get
                Return _P0
            End Get
        End Property

        Public Property P1() As GCadPoint
            Set(ByVal Value As GCadPoint)
                _P1 = Value
            End Set
            Get
                Return _P1
            End Get
        End Property

        Public Property P2() As GCadPoint
            Set(ByVal Value As GCadPoint)
                _P2 = Value
            End Set
            Get
                Return _P2
            End Get
        End Property

        Public Property P3() As GCadPoint
            Set(ByVal Value As GCadPoint)
                _P3 = Value
            End Set
            Get
                Return _P3
            End Get
        End Property

        'Restituisce o imposta il colore della linea
        Public Property Colore() As System.Drawing.Color
            Set(ByVal Value As System.Drawing.Color)
                _Colore = Value
                ' Setting a colour clears ColorByLayer. Clone assigns Colore through this setter,
                ' so every clone ends with ColorByLayer False. The constructor writes _Colore
                ' directly and leaves the flag unchanged.
                ColorByLayer = False
            End Set
            Get
                Return _Colore
            End Get
        End Property

        Public Property BorderWidth() As Single
            Set(ByVal Value As Single)
                _BorderWidth = Value
            End Set
            Get
                Return _BorderWidth
            End Get
        End Property
        Public Property DashStyle() As DashStyle
            Set(ByVal Value As DashStyle)
                _DashStyle = Value
            End Set
            Get
                Return _DashStyle
            End Get
        End Property
        Public Property StartCap() As LineCap
            Set(ByVal Value As LineCap)
                _StartCap = Value
            End Set
            Get
                Return _StartCap
            End Get
        End Property

        Public Property EndCap() As LineCap
            Set(ByVal Value As LineCap)
                _EndCap = Value
            End Set
            Get
                Return _EndCap
            End Get
        End Property

    End Class

End Namespace
