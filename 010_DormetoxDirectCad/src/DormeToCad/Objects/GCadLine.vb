' A straight segment between two GCadPoint endpoints, drawn with a GDI+ pen built from its colour,
' width, dash and cap settings. Geometry is kept in drawing units in the endpoints. Draw, IsInside
' and the grip logic convert to pixels through the CAD object, which the constructor sets to
' PubFun.dcTemp. Hit-testing and grip dragging are passed to the endpoints, which are the live
' objects returned by Vertex, StartPoint and EndPoint. A Tag equal to "linea con infinito" turns
' the segment into a guide line drawn across the whole draw buffer.
Imports System.Drawing
Imports System.Drawing.Drawing2D


Namespace DormeToCad.Objects

<Serializable()> Public Class GCadLine

    Inherits GCadObjBase

    ''' <summary>
    ''' Rebuilt at the start of each Draw that paints and disposed at its end, and excluded from
    ''' serialization.
    ''' </summary>
    <NonSerialized()> Dim p As Pen

    Private _P0 As GCadPoint
    Private _P1 As GCadPoint

    ''' <summary>
    ''' Colore in cui disegnare la linea
    ''' </summary>
    ''' <remarks></remarks>
    Private _Colore As Color

    ''' <summary>
    ''' True means LineWidth is in screen pixels; False means it is in drawing units and Draw scales
    ''' it with the zoom.
    ''' </summary>
    Private _IsPixelWidth As Boolean

    ''' <summary>
    ''' Defaults give a solid black line, 1 pixel wide, with round caps and both endpoints at the
    ''' origin.
    ''' </summary>
    Public Sub New()
        MyBase.New(ClassEnum.EnumObjectType.ELine)
        Me.IsPixelWidth = True

        _P0 = New GCadPoint
        _P1 = New GCadPoint

        _Colore = Color.Black
        LineWidth = 1
        DashStyle = DashStyle.Solid
        _StartCap = LineCap.Round
        _EndCap = LineCap.Round

        _P0.CAD = PubFun.dcTemp
        _P1.CAD = PubFun.dcTemp
        Me.CAD = PubFun.dcTemp

        Me.IsPixelWidth = True
    End Sub

    ''' <summary>
    ''' Bounding box in drawing units. The endpoints are swapped so that q0 has the smaller X, which
    ''' becomes the left edge, and Y is the smaller of the two Y values. Example: P0 (5,2) and P1
    ''' (1,7) swap to q0 (1,7), giving RectangleF(1, 2, 4, 5).
    ''' </summary>
    Public Overrides Function Rectangle() As RectangleF
        Dim temp As New GCadPoint
        Dim q0 As GCadPoint = _P0
        Dim q1 As GCadPoint = _P1

        If q1.X < q0.X Then
            temp = q0
            q0 = q1
            q1 = temp
        End If

        Dim h As Double = Math.Abs(q0.Y - q1.Y)
        Dim w As Double = Math.Abs(q0.X - q1.X)
        Dim y As Double = MathModule.Min(q0.Y, q1.Y) ' top

        Return New RectangleF(q0.X, y, w, h)
    End Function

    ''' <summary>
    ''' Euclidean length in drawing units; (0,0) to (3,4) gives 5.
    ''' </summary>
    Public Function Dist() As Single
        Return Math.Sqrt((_P1.X - _P0.X) ^ 2 + (_P1.Y - _P0.Y) ^ 2)
    End Function

    ''' <summary>
    ''' Find mid point line
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MidLine() As GCadPoint
        MidLine = MathModule.MidLine(StartPoint, EndPoint)
    End Function

    Public Overrides Function OnGrip(ByVal x As Double, ByVal y As Double) As GripResult
        Dim g As New GripResult

        ' With grips turned off the result is an empty, invalid GripResult, so the line cannot be
        ' picked for dragging.
        If Not ShowGrips Then Return g
        For i As Integer = 0 To Me.Vertex.Length - 1
            ' An endpoint's own OnGrip returns nothing while its ShowGrips is off, so it is
            ' switched on here, and the flag stays set on the endpoint afterwards.
            Me.Vertex(i).ShowGrips = True
            g = Me.Vertex(i).OnGrip(x, y)

            ' The first hit wins, so the start point (index 0) is preferred over the end point
            ' (index 1) when both are in range. The result is restamped with the line's ID and the
            ' vertex index.
            If g.Valid = True Then
                g.ObjID = Me.ID
                g.VertIdx = i
                Return g
            End If
        Next
        Return g
    End Function

    Public Overrides Function IsInside(x As Single, y As Single) As Boolean

        ' x and y arrive in drawing units and are converted to pixels, so the segment, the probe
        ' and the tolerance passed to PubFun.Intersect are all in screen pixels.
        If PubFun.Intersect(_P0.xPix, _P0.yPix, _P1.xPix, _P1.yPix, BaseXToPix(x), BaseYToPix(y), Me.CAD.TollerancePixel) Then
            Return True
        End If

        Return False
    End Function

    Public Function LineAngle() As Single
        ' Algorithm:
        ' make triangle with vertix: P0, P1 and vert will be P0.y
        'Translate Me to x,y coord
        Dim P0 As Coord = Geometry.GCadPointToCoord(Me.StartPoint)
        Dim P1 As Coord = Geometry.GCadPointToCoord(Me.EndPoint)
        ' V takes P0's Y and P1's X, which makes it the right-angle corner of the triangle that is
        ' handed to MathModule.CalcolaAngolo.
        Dim V As Coord = Geometry.GCadPointToCoord(Me.StartPoint)
        V.X = P1.X
        LineAngle = MathModule.CalcolaAngolo(P0, P1, V)
    End Function

    Public Overrides Sub Draw()
        ' A width of zero paints nothing at all, not even the grips.
        If Not LineWidth = 0 Then
            p = New Pen(_Colore) With {
                .DashStyle = _DashStyle,
                .StartCap = _StartCap,
                .EndCap = _EndCap
            }

            ' Dash lengths are stored in drawing units. Each one becomes a pixel length, computed
            ' as the distance between xToPix(value) and xToPix(0), so dashes grow with the zoom.
            If DashPattern IsNot Nothing Then
                Dim t As Single() = New Single(DashPattern.Length - 1) {}
                For i As Integer = 0 To DashPattern.Length - 1
                    t(i) = Math.Abs(CAD.xToPix(DashPattern(i)) - CAD.xToPix(0))
                Next
                p.DashPattern = t
            End If

            ' Pixel widths are used as they are; drawing-unit widths are converted the same way as
            ' the dash lengths.
            If IsPixelWidth Then
                p.Width = LineWidth
            Else
                p.Width = Math.Abs(CAD.xToPix(LineWidth) - CAD.xToPix(0))
            End If


            Dim g As Graphics = CAD.getGraphics

            ' In print preview a pixel width is rescaled by the DPI and PrinterScaleUser: width 2,
            ' DpiX 96 and PrinterScaleUser 48 give 1.
            If CAD.PrintPreview Then
                If IsPixelWidth Then
                    p.Width = p.Width / g.DpiX * CAD.PrinterScaleUser
                End If
            End If


            Dim x1 As Single = _P0.xPix
            Dim y1 As Single = _P0.yPix
            Dim x2 As Single = _P1.xPix
            Dim y2 As Single = _P1.yPix

            ' Any other Tag, including Nothing, draws the plain segment between the endpoints.
            If Tag <> "linea con infinito" Then
                g.DrawLine(p, x1, y1, x2, y2)
            Else

                ' The two ends sit at pixel X 0 and at the buffer width, so where the endpoints
                ' lie along X does not limit the drawn line.
                Dim pPointA As Coord
                Dim pPointB As Coord
                pPointA.X = 0
                ' A guide line extends across the whole draw buffer. Y is taken from
                ' MathModule.Get_y at pixel x = 0 and at x = DrawBuffer.Width.
                Dim t As Double = MathModule.Get_y(x1, y1, x2, y2, 0)
                pPointA.Y = t
                pPointB.X = CAD.DrawBuffer.Width
                t = MathModule.Get_y(x1, y1, x2, y2, pPointB.X)
                pPointB.Y = t

                g.DrawLine(p, New PointF(pPointA.X, pPointA.Y), New PointF(pPointB.X, pPointB.Y))
            End If

            ' visualizza fino a 2 grips
            If ShowGrips Then
                ' These assignments stay on the endpoint objects, so after a draw with grips their
                ' Width is 4 and their Color is black.
                StartPoint.Width = 4
                StartPoint.Color = Color.Black
                StartPoint.DrawGrip()

                EndPoint.Width = 4
                EndPoint.Color = Color.Black
                EndPoint.DrawGrip()
            End If
            p.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Returns a restyled-identical copy moved sideways by size drawing units. A negative size
    ''' becomes its magnitude plus a direction flag of -1 for MathModule.OffsetLine.
    ''' </summary>
    Public Function Offset(ByVal size As Double) As GCadLine
        Offset = Me.Clone()

        ' Both Coord arrays are filled and read from index 1; index 0 stays unused, and 2 is the
        ' count passed to OffsetLine.
        Dim P(2) As Coord
        P(1).X = Me.StartPoint.X
        P(1).Y = Me.StartPoint.Y

        P(2).X = Me.EndPoint.X
        P(2).Y = Me.EndPoint.Y
        Dim a As Integer
        Dim pointLine(2) As Coord

        If size < 0 Then
            size = -1 * size
            a = -1
        Else
            a = 1
        End If
        MathModule.OffsetLine(P, 2, pointLine, size, a)

        Offset.StartPoint.X = pointLine(1).X
        Offset.StartPoint.Y = pointLine(1).Y
        Offset.EndPoint.X = pointLine(2).X
        Offset.EndPoint.Y = pointLine(2).Y
    End Function

    Protected Overrides Function IsFilled() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The copy gets a fresh ID from the constructor, its own endpoint copies and its own dash
    ''' array, so editing it leaves this line untouched. CAD and ShowGrips keep the constructor's
    ''' defaults.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim g1 As New GCadLine
        g1.LineWidth = Me.LineWidth
        g1.Colore = Me.Colore
        ' Must follow the Colore assignment, because the Colore setter clears ColorByLayer.
        g1.ColorByLayer = Me.ColorByLayer
        g1.DashStyle = Me.DashStyle
        g1.DashPattern = If(Me.DashPattern Is Nothing, Nothing, DirectCast(Me.DashPattern.Clone(), Single()))
        g1.EndCap = Me.EndCap
        g1.Label = Me.Label
        g1.LayerName = Me.LayerName
        g1.StartPoint = DirectCast(Me.StartPoint.Clone(), GCadPoint)
        g1.EndPoint = DirectCast(Me.EndPoint.Clone(), GCadPoint)
        g1.p = Me.p
        g1.StartCap = Me.StartCap
        g1.Tag = Me.Tag
        g1.Name = Me.Name
        g1.IsPixelWidth = Me.IsPixelWidth
        g1.Visible = Me.Visible
        Return g1
    End Function

    Public Overrides ReadOnly Property Vertex As GCadPoint()
        Get
            ' A new array on each call, but its elements are the live endpoints, so changing them
            ' moves the line.
            Return {_P0, _P1}
        End Get
    End Property

    Public Overrides ReadOnly Property PerimeterPoits As GCadPoint()
        Get
            Return {StartPoint, EndPoint}
        End Get
    End Property

    ''' <summary>
    ''' coordinate punti
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StartPoint As GCadPoint
        Get
            Return _P0
        End Get
        Set(ByVal value As GCadPoint)
            _P0 = value
        End Set
    End Property

    Public Property EndPoint As GCadPoint
        Get
            Return _P1
        End Get
        Set(ByVal value As GCadPoint)
            _P1 = value
        End Set
    End Property


    Public Property Colore As System.Drawing.Color
        Get
            Return _Colore
        End Get
        Set(ByVal value As System.Drawing.Color)
            _Colore = value
            ' Choosing an explicit colour detaches the line from its layer colour.
            ColorByLayer = False
        End Set
    End Property


    Public Property DashStyle As DashStyle

    Public Property StartCap As LineCap

    Public Property EndCap As LineCap

    Public Property IsPixelWidth As Boolean
        Get
            Return _IsPixelWidth
        End Get
        Set(ByVal value As Boolean)
            _IsPixelWidth = value
        End Set
    End Property


    Private _lineWidth As Single
    Public Property LineWidth As Single
        Get
            Return _lineWidth
        End Get
        Set(ByVal value As Single)
            ' Zero is accepted and makes Draw skip the line; negative values throw.
            If (value < 0) Then
                Throw New ArgumentException("Invalid line width")
            End If
            _lineWidth = value
        End Set
    End Property


    ''' <summary>
    ''' Nothing leaves dashing to DashStyle; otherwise Draw converts each entry from drawing units
    ''' to pixels.
    ''' </summary>
    Private _DashPattern As Single()
    Public Property DashPattern As Single()
        Get
            Return _DashPattern
        End Get
        Set(ByVal value As Single())
            _DashPattern = value
        End Set
    End Property



End Class

End Namespace
