' Models a circular arc on the CAD surface, defined either by a centre, radius, start angle and
' sweep in degrees or by three stored points, as chosen by ArcType. Draw renders it through the
' Graphics of the shared CAD object. The grip code, both grip drawing and OnGrip, reads the
' three-slot VV array, which InitVertex refreshes first. In measure mode InitVertex derives those
' points from the centre and angles through MathModule. Rectangle, IsInside and PerimeterPoits
' read only the centre, radius and angles, whatever ArcType is.
#Region "Imports"

Imports System.Drawing.Drawing2D
Imports Dormeto.xDirectCad.DormeToCad.CAD
Imports System.Drawing

Imports Dormeto.xDirectCad.DormeToCad.xNative
#End Region

Namespace DormeToCad.Objects


    <Serializable()>
    Public Class GCadArc
        Inherits GCadObjBase

        ''' <summary>
        ''' EMeasure draws from Center, Radius, StartAngle and SweepAngle. E3Points draws from P1,
        ''' P2 and P3. InitVertex tests this value against zero, so any value other than EMeasure
        ''' takes the three-point path.
        ''' </summary>
        Public Enum EnumArcType
            EMeasure = 0
            E3Points = 1
        End Enum

        ''' <summary>
        ''' Centre in world coordinates. Draw and IsInside also read its pixel position through xPix
        ''' and yPix.
        ''' </summary>
        Private _Center As GCadPoint
        ''' <summary>
        ''' P1 to P3 are read only on the E3Points path of Draw and InitVertex; Clone copies each
        ''' one into a new point.
        ''' </summary>
        Private _P1 As GCadPoint
        Private _P2 As GCadPoint
        Private _P3 As GCadPoint
        Private _Radius As Single
        Private _ArcType As EnumArcType
        ''' <summary>
        ''' Angles are in degrees from the +X axis, and the end angle is StartAngle + SweepAngle.
        ''' Rectangle and PerimeterPoits use them with Cos and Sin as given, while Draw and
        ''' InitVertex pass them negated.
        ''' </summary>
        Private _StartAngle As Single
        Private _SweepAngle As Single
        Private _BorderColor As Color
        Private _FillColor As Color
        Private _FillTexture As String
        Private _FillMode As ClassEnum.EnumFill
        Private _BorderWidth As Single

        Public Property Center() As GCadPoint
            Get
                Return _Center
            End Get
            Set
                _Center = Value
            End Set
        End Property

        Public Property P1() As GCadPoint
            Get
                Return _P1
            End Get
            Set
                _P1 = Value
            End Set
        End Property

        Public Property P2() As GCadPoint
            Get
                Return _P2
            End Get
            Set
                _P2 = Value
            End Set
        End Property

        Public Property P3() As GCadPoint
            Get
                Return _P3
            End Get
            Set
                _P3 = Value
            End Set
        End Property

        Public Property Radius() As Single
            Get
                Return _Radius
            End Get
            Set
                _Radius = Value
            End Set
        End Property

        Public Property ArcType() As EnumArcType
            Get
                Return _ArcType
            End Get
            Set
                _ArcType = Value
            End Set
        End Property

        Public Property StartAngle() As Single
            Get
                Return _StartAngle
            End Get
            Set
                _StartAngle = Value
            End Set
        End Property

        Public Property SweepAngle() As Single
            Get
                Return _SweepAngle
            End Get
            Set
                _SweepAngle = Value
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return _BorderColor
            End Get
            Set
                _BorderColor = Value
            End Set
        End Property

        Public Property FillColor() As Color
            Get
                Return _FillColor
            End Get
            Set
                _FillColor = Value
            End Set
        End Property

        Public Property FillTexture() As String
            Get
                Return _FillTexture
            End Get
            Set
                _FillTexture = Value
            End Set
        End Property

        Public Property FillMode() As ClassEnum.EnumFill
            Get
                Return _FillMode
            End Get
            Set
                _FillMode = Value
            End Set
        End Property

        Public Property BorderWidth() As Single
            Get
                Return _BorderWidth
            End Get
            Set
                _BorderWidth = Value
            End Set
        End Property

        ''' <summary>
        ''' Every new arc starts in EMeasure mode, because _ArcType is left at its zero default,
        ''' with a zero radius and zero angles at the origin. It takes its CAD context from
        ''' PubFun.dcTemp.
        ''' </summary>
        Public Sub New()
            MyBase.New(ClassEnum.EnumObjectType.EArc)
            CAD = PubFun.dcTemp
            _Center = New GCadPoint
            _P1 = New GCadPoint
            _P2 = New GCadPoint
            _P3 = New GCadPoint

            _Center.X = 0
            _Center.Y = 0
            _Center.Z = 0
            _Radius = 0
            _StartAngle = 0
            _SweepAngle = 0
            _BorderColor = Color.Black
            _FillColor = Color.White
            _FillTexture = ""
            _FillMode = ClassEnum.EnumFill.None
            _BorderWidth = 1

        End Sub

        Public Overrides Function Rectangle() As System.Drawing.RectangleF

            Dim X1, X2, Y1, Y2 As Single

            ' The box is taken from the arc's start and end points, then widened to each axis
            ' direction that the sweep passes. For centre (0,0), radius 10,
            ' start 0 and sweep 90, the ends are (10,0) and (0,10), giving a box at (0,0) of size
            ' 10 by 10.
            X1 = CSng(_Center.X + _Radius * Math.Cos(DegToRad(_StartAngle)))
            Y1 = CSng(_Center.Y + _Radius * Math.Sin(DegToRad(_StartAngle)))
            X2 = CSng(_Center.X + _Radius * Math.Cos(DegToRad(_StartAngle + _SweepAngle)))
            Y2 = CSng(_Center.Y + _Radius * Math.Sin(DegToRad(_StartAngle + _SweepAngle)))

            If X1 > X2 Then
                Dim a = X1
                X1 = X2
                X2 = a
            End If

            If Y1 > Y2 Then
                Dim A = Y1
                Y1 = Y2
                Y2 = A
            End If

            ' Ordering the two end angles lets a negative sweep scan the same range. Each multiple
            ' of 90 between them is an axis direction the arc crosses, where the circle reaches
            ' its extreme.
            Dim s As Single = Math.Min(_StartAngle, _StartAngle + _SweepAngle)
            Dim e As Single = Math.Max(_StartAngle, _StartAngle + _SweepAngle)
            For k As Integer = CInt(Math.Ceiling(s / 90)) To CInt(Math.Floor(e / 90))
                ' VB's Mod keeps the dividend's sign, so -1 Mod 4 is -1; adding 4 and taking Mod
                ' again maps k=-1 to case 3. Example: centre (0,0), radius 10, start 45, sweep 90
                ' gives ends near (7.07,7.07) and (-7.07,7.07). k runs only over 1, so case 1
                ' raises Y2 to 10 and the box spans X -7.07 to 7.07 and Y 7.07 to 10.
                Select Case ((k Mod 4) + 4) Mod 4
                    Case 0 : X2 = Math.Max(X2, CSng(_Center.X + _Radius))
                    Case 1 : Y2 = Math.Max(Y2, CSng(_Center.Y + _Radius))
                    Case 2 : X1 = Math.Min(X1, CSng(_Center.X - _Radius))
                    Case 3 : Y1 = Math.Min(Y1, CSng(_Center.Y - _Radius))
                End Select
            Next

            ' After the swaps X1 <= X2 and Y1 <= Y2, and the loop only pushes edges outward, so
            ' width and height are never negative.
            Return New System.Drawing.RectangleF(X1, Y1, X2 - X1, Y2 - Y1)

        End Function

        Private Function DegToRad(value As Single) As Single
            Return value * Math.PI / 180
        End Function

        Private Function RadToDeg(value As Single) As Single
            Return value * 180 / Math.PI
        End Function

        Public Overrides Sub Draw()

            Dim P As Pen = New Pen(_BorderColor)

            P.Width = _BorderWidth
            Dim gr As Graphics = CAD.getGraphics

            If CAD.PrintPreview Then
                ' In print preview the width is divided by the horizontal DPI and scaled by
                ' CAD.PrinterScaleUser. With width 1, DpiX 96 and a scale of 192, the pen becomes
                ' 2.
                P.Width = (P.Width / gr.DpiX) * CAD.PrinterScaleUser
            End If

            If ArcType = EnumArcType.E3Points Then

                ' VV must hold P1 to P3 before Vertex is read. Each point is converted to a Coord
                ' and passed through CoordSwap. MathModule.DrawArco3P gets the Graphics but not
                ' the pen built above.
                InitVertex()

                Dim P1 As Coord = CAD.CoordSwap(CAD.GCadPointToCoord(Me.Vertex(0)))
                Dim P2 As Coord = CAD.CoordSwap(CAD.GCadPointToCoord(Me.Vertex(1)))
                Dim P3 As Coord = CAD.CoordSwap(CAD.GCadPointToCoord(Me.Vertex(2)))

                MathModule.DrawArco3P(gr, P1, P2, P3)

            Else

                Dim cx As Single = _Center.xPix
                Dim cy As Single = _Center.yPix
                ' Converting both the radius and 0 and taking the difference turns a world length
                ' into pixels without the origin offset that BaseXToPix adds.
                Dim r As Single = Math.Abs(BaseXToPix(Me.Radius) - BaseXToPix(0))

                ' A zero-pixel radius is raised to 1, so DrawArc gets a 2 by 2 bounding box
                ' instead of an empty one.
                If r = 0 Then r = 1

                ' GDI+ measures DrawArc angles clockwise from the x-axis, so both angles are
                ' negated here.
                gr.DrawArc(P, cx - r, cy - r, 2 * r, 2 * r, -_StartAngle, -_SweepAngle)

            End If

            ' Draw Grips
            If Me.ShowGrips Then
                ' InitVertex runs again so the grips match the current geometry. Each vertex is
                ' drawn as a black grip of width 4.
                InitVertex()
                Dim i As Integer
                For i = 0 To Me.Vertex.Length - 1
                    Me.Vertex(i).Width = 4
                    Me.Vertex(i).Color = Color.Black
                    Me.Vertex(i).DrawGrip()
                Next i
            End If

            If CAD.DebugOn Then
                Using br As New SolidBrush(Color.FromArgb(50, Color.Red))
                    Me.DrawPerimeter(gr)
                End Using
            End If

            P.Dispose()

        End Sub

        ''' <summary>
        ''' Rectangle is in world units, so each corner goes through xToPix and yToPix. The four
        ''' dashed deep-pink lines outline the box as it appears on screen.
        ''' </summary>
        Private Sub DrawPerimeter(ByVal gr As Graphics)

            Dim RR As RectangleF = Me.Rectangle

            Dim P1 As PointF = New PointF(CAD.xToPix(RR.X), CAD.yToPix(RR.Y))
            Dim P2 As PointF = New PointF(CAD.xToPix(RR.X + RR.Width), CAD.yToPix(RR.Y))
            Dim P3 As PointF = New PointF(CAD.xToPix(RR.X + RR.Width), CAD.yToPix(RR.Y + RR.Height))
            Dim P4 As PointF = New PointF(CAD.xToPix(RR.X), CAD.yToPix(RR.Y + RR.Height))

            Using p As Pen = New Pen(Color.DeepPink, 3)
                p.DashStyle = DashStyle.Dash
                gr.DrawLine(p, P1, P2)
                gr.DrawLine(p, P2, P3)
                gr.DrawLine(p, P3, P4)
                gr.DrawLine(p, P4, P1)
            End Using

        End Sub

        ''' <summary>
        ''' The vertices are refreshed and tested in order 0 to 2. The first valid hit is stamped
        ''' with this object's ID and the index of the matching vertex.
        ''' </summary>
        Public Overrides Function OnGrip(x As Double, y As Double) As GripResult

            If Not Me.ShowGrips Then Return Nothing
            Dim Res As GripResult = Nothing
            InitVertex()
            Dim i As Integer
            For i = 0 To Me.Vertex.Length - 1
                Me.Vertex(i).ShowGrips = True
                Res = Me.Vertex(i).OnGrip(x, y)
                If Res.Valid Then
                    Res.ObjID = Me.ID
                    Res.VertIdx = i
                    Return Res
                End If
            Next i

            ' When no vertex matches, the result of the last vertex tested is returned.
            Return Res

        End Function

        ''' <summary>
        ''' Compares FillMode's underlying value with zero, so any mode with a non-zero value counts
        ''' as filled.
        ''' </summary>
        Protected Overrides Function IsFilled() As Boolean
            Return FillMode <> 0
        End Function

        Public Overrides Function IsInside(x As Single, y As Single) As Boolean

            Dim x1 As Integer
            Dim y1 As Integer

            x1 = BaseXToPix(x)
            y1 = BaseYToPix(y)

            Dim a As Double

            ' Atan2 gives the full -180 to 180 range. The angle is taken relative to the start and
            ' brought into 0 to 360, so it can be compared with the sweep directly.
            a = Math.Atan2(y - Center.Y, x - Center.X)
            a = (a * 180) / Math.PI

            a = a - Me.StartAngle
            a = a - 360 * Math.Floor(a / 360)

            ' Example: with start 30 and sweep 90, a point at 100 degrees gives 70, which passes.
            ' A point at 10 degrees gives -20, which becomes 340 and is rejected.
            If a > Me.SweepAngle Then
                Return False
            End If

            ' The radial test is in pixels: the point passes if its distance from the centre is
            ' within half of CAD.TollerancePixel of the pixel radius. This makes a band one
            ' tolerance wide centred on the arc.
            If Math.Abs(Math.Sqrt((x1 - Center.xPix) ^ 2 + (y1 - Center.yPix) ^ 2) - (BaseXToPix(Me.Radius) - BaseXToPix(0))) < CAD.TollerancePixel / 2 Then Return True

            Return False

        End Function

        ''' <summary>
        ''' Fills VV for grips and for the three-point drawing path. It must run before Vertex is
        ''' read, because the slots start as Nothing.
        ''' </summary>
        Private Sub InitVertex()

            If ArcType <> 0 Then
                ' Three-point mode puts P1 to P3 themselves into the slots. Grip drawing then sets
                ' Width and Color on those same points.
                VV(0) = P1
                VV(1) = P2
                VV(2) = P3
            Else
                Dim p1 As Coord
                Dim p3 As Coord
                Dim p2 As Coord
                Dim p4 As Coord
                Dim a1 As Double
                Dim a2 As Double
                ' The angles are negated, as in Draw. The results p1, p3 and p2 go into slots 0, 1
                ' and 2 in that order, and only X and Y are set on the new points.
                MathModule.GetMisureArco3P(_Center.X, _Center.Y, _Radius, -_StartAngle, -_SweepAngle, p1, p2, p3, p4, a2, a1)
                VV(0) = New GCadPoint
                VV(0).X = p1.X
                VV(0).Y = p1.Y
                VV(1) = New GCadPoint
                VV(1).X = p3.X
                VV(1).Y = p3.Y
                VV(2) = New GCadPoint
                VV(2).X = p2.X
                VV(2).Y = p2.Y
            End If

        End Sub

        ''' <summary>
        ''' Fixed at three slots, indexes 0 to 2. Vertex returns this same array, not a copy.
        ''' </summary>
        Dim VV(2) As GCadPoint
        Public Overrides ReadOnly Property Vertex As GCadPoint()
            Get
                Return VV
            End Get
        End Property

        ''' <summary>
        ''' Builds 1024 points from StartAngle in equal steps of the sweep. The last point sits at
        ''' Start + Sweep*1023/1024, one step short of the end angle.
        ''' </summary>
        Public Overrides ReadOnly Property PerimeterPoits As GCadPoint()
            Get

                Dim num As Integer = 1024

                Dim arco(num - 1) As GCadPoint

                Dim angolo As Single = StartAngle * Math.PI / 180

                Dim da As Single = (StartAngle + SweepAngle) * Math.PI / 180
                ' Example: a sweep of 90 gives a step of about 0.001534 radians, so point 1023
                ' lies near 89.91 degrees.
                Dim incAngolo As Double = SweepAngle * Math.PI / 180 / num

                For nn As Integer = 0 To num - 1

                    arco(nn) = New GCadPoint()
                    arco(nn).X = Me.Center.X + Me.Radius * Math.Cos(angolo)
                    arco(nn).Y = Me.Center.Y + Me.Radius * Math.Sin(angolo)
                    angolo = angolo + incAngolo

                Next

                ' The array is built fresh on each call; Clone returns a shallow copy that shares
                ' the same point objects.
                Return arco.Clone

            End Get
        End Property

        ''' <summary>
        ''' Center and P1 to P3 are copied into new points, so the clone does not share geometry
        ''' with this arc. The clone gets its CAD context from the constructor, and ID and ShowGrips
        ''' are not copied.
        ''' </summary>
        Public Overrides Function Clone() As Object

            Return New GCadArc() With {
                .Center = New GCadPoint() With {
                    .X = Me.Center.X,
                    .Y = Me.Center.Y,
                    .Z = Me.Center.Z
                },
                .Radius = Me.Radius,
                .BorderColor = Me.BorderColor,
                .FillColor = Me.FillColor,
                .Name = Me.Name,
                .Tag = Me.Tag,
                .FillTexture = Me.FillTexture,
                .FillMode = Me.FillMode,
                .BorderWidth = Me.BorderWidth,
                .StartAngle = Me.StartAngle,
                .SweepAngle = Me.SweepAngle,
                .LayerName = Me.LayerName,
                .ArcType = Me.ArcType,
                .P1 = New GCadPoint() With {
                    .X = Me.P1.X,
                    .Y = Me.P1.Y,
                    .Z = Me.P1.Z
                },
                .P2 = New GCadPoint() With {
                    .X = Me.P2.X,
                    .Y = Me.P2.Y,
                    .Z = Me.P2.Z
                },
                .P3 = New GCadPoint() With {
                    .X = Me.P3.X,
                    .Y = Me.P3.Y,
                    .Z = Me.P3.Z
                },
                .Visible = Me.Visible
            }

        End Function

    End Class
End Namespace
