' Models a CAD dimension annotation built from two measured points and a reference point that
' places the dimension line, and renders it through the CAD context taken from PubFun.dcTemp. Draw
' saves width, height and line offset, applies print-preview scaling and a default offset, calls
' DisegnaQuota, then restores those values. DisegnaQuota reads the three points through Vertex,
' which may write a default ReferencePoint first, converts them to pixels, draws extension and
' dimension lines for the QuoteType, and caches bounds in _rectangle. It then passes the line ends
' to DisegnaTestoSuLinea for the measurement text and to DrawFrecce and DrawF for the end symbols.
' Quota2Linee rebuilds the same segments as coordinate pairs, which PerimeterPoits exposes.
Imports Dormeto.xDirectCad.DormeToCad.Constants
Imports Dormeto.xDirectCad.DormeToCad

Namespace DormeToCad.Objects

    <Serializable()> _
Public Class GCadDim
        Inherits GCadObjBase

#Region " ************************ Variables and constants ************************ "

        ''' <summary>
        ''' _P0 and _P1 are the measured points, exposed as FirstPoint and SecondPoint; _P2 is
        ''' ReferencePoint, which decides where the dimension line runs and, for linear dimensions,
        ''' whether it is horizontal or vertical.
        ''' </summary>
        Private _P0 As GCadPoint
        Private _P1 As GCadPoint
        Private _P2 As GCadPoint
        ''' <summary>
        ''' Extra offset in drawing units, added to the text insertion point in DisegnaTestoSuLinea
        ''' after the line-based placement is computed.
        ''' </summary>
        Private _SpostaTesto As GCadPoint
        ''' <summary>
        ''' Text height; DisegnaQuota passes it as Th to the text routine, and Draw derives a
        ''' default LineOffset of Height / 3 from it.
        ''' </summary>
        Private _Height As Single
        ''' <summary>
        ''' In this class read only by Vertex while it fills a default ReferencePoint for an
        ''' axis-aligned segment.
        ''' </summary>
        Private _Delta As Single
        Private _Color As Color
        ''' <summary>
        ''' Exposed as LineOffset. DisegnaQuota turns it into pixels for the extension-line
        ''' overshoot and the tick half-length, and DrawFrecce uses it as the end-symbol size;
        ''' DrawAligned forces it non-negative.
        ''' </summary>
        Private _d As Single
        Private _Text As String
        Private _Width As Single
        Private _QuoteType As EnumQuoteType
        Private _SymbolType As EnumQuoteSymbol
        Private _DimSymbolPos As EnumSymbolPos
        Private _Font As Font
        ''' <summary>
        ''' In this class only stored, read back and copied by Clone; none of the drawing code reads
        ''' it.
        ''' </summary>
        Private _HeightLinesPix As Integer = 10
        Private _VectorFont As Boolean
        Private _HideText As Boolean
        ''' <summary>
        ''' Digits used by GetMisura to round and format the measured value; the Decimals setter
        ''' keeps it within 0 to 8.
        ''' </summary>
        Private decimalsToShow As Short = 2
        ''' <summary>
        ''' When True, DisegnaQuota omits the extension lines from the measured points and, if
        ''' ShowDelimiters is set, draws only short ticks across the dimension line ends.
        ''' </summary>
        Private distanceLinesHide As Boolean = False
        Private _showDelimiters As Boolean

        ''' <summary>
        ''' Buffer returned by Vertex; each read reallocates it to three elements, so earlier
        ''' results are not updated by later reads.
        ''' </summary>
        Private VV(0) As GCadPoint
#End Region

#Region "Properties"

        Public Property FirstPoint As GCadPoint
            Get
                Return _P0
            End Get
            Set(value As GCadPoint)
                _P0 = value
            End Set
        End Property

        Public Property SecondPoint As GCadPoint
            Get
                Return _P1
            End Get
            Set(value As GCadPoint)
                _P1 = value
            End Set
        End Property

        Public Property ReferencePoint As GCadPoint
            Get
                Return _P2
            End Get
            Set(value As GCadPoint)
                _P2 = value
            End Set
        End Property

        Public Property SpostaTesto As GCadPoint
            Get
                Return _SpostaTesto
            End Get
            Set(value As GCadPoint)
                _SpostaTesto = value
            End Set
        End Property

        Public Property Height As Single
            Get
                Return _Height
            End Get
            Set(value As Single)
                _Height = value
            End Set
        End Property

        Public Property Delta As Single
            Get
                Return _Delta
            End Get
            Set(value As Single)
                _Delta = value
            End Set
        End Property

        Public Property Color As Color
            Get
                Return _Color
            End Get
            Set(value As Color)
                _Color = value
            End Set
        End Property

        Public Property LineOffset As Single
            Get
                Return _d
            End Get
            Set(value As Single)
                _d = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(value As String)
                _Text = value
            End Set
        End Property

        Public Property Width As Single
            Get
                Return _Width
            End Get
            Set(value As Single)
                _Width = value
            End Set
        End Property

        Public Property QuoteType As EnumQuoteType
            Get
                Return _QuoteType
            End Get
            Set(value As EnumQuoteType)
                _QuoteType = value
            End Set
        End Property

        Public Property SymbolType As EnumQuoteSymbol
            Get
                Return _SymbolType
            End Get
            Set(value As EnumQuoteSymbol)
                _SymbolType = value
            End Set
        End Property

        Public Property DimSymbolPos As EnumSymbolPos
            Get
                Return _DimSymbolPos
            End Get
            Set(value As EnumSymbolPos)
                _DimSymbolPos = value
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _Font
            End Get
            Set(value As Font)
                _Font = value
            End Set
        End Property

        Public Property HeightLinesPix As Integer
            Get
                Return _HeightLinesPix
            End Get
            Set(value As Integer)
                _HeightLinesPix = value
            End Set
        End Property

        Public Property VectorFont As Boolean
            Get
                Return _VectorFont
            End Get
            Set(value As Boolean)
                _VectorFont = value
            End Set
        End Property

        Public Property HideText As Boolean
            Get
                Return _HideText
            End Get
            Set(value As Boolean)
                _HideText = value
            End Set
        End Property

        ''' <summary>
        ''' Math.Atan2 takes (y, x), so dx is passed as the y argument and the negated dy as x, and
        ''' 90 is then subtracted. Worked: First (0,0), Second (10,0) gives Atan2(10, 0) = 90, so 0
        ''' degrees; Second (0,10) gives Atan2(0, -10) = 180, so 90 degrees.
        ''' </summary>
        Public ReadOnly Property Angle As Single
            Get
                Dim ang As Single
                ang = -90.0! + Geometry.RadiansToDegree(
                    CSng(Math.Atan2((SecondPoint.X - FirstPoint.X), (-SecondPoint.Y + FirstPoint.Y)))
                )
                Return ang
            End Get
        End Property

#End Region

#Region "********************** public void AddDimLinera ..."
        ''' <summary>
        ''' Sets the measured points and orders them so a vertical segment runs from smaller to
        ''' larger Y and any other segment runs from smaller to larger X. Example: (5,0) and (1,0)
        ''' are stored as First (1,0), Second (5,0). ReferencePoint is not written here, so Vertex
        ''' derives it later while it is still at the origin.
        ''' </summary>
        Public Sub AddDim(x0 As Single, y0 As Single, x1 As Single, y1 As Single, x2 As Single, y2 As Single, QuoteType As EnumQuoteType,
             d As Single, TextHeight As Single, Angle As Single, Color As Color, Width As Single)

            FirstPoint = New GCadPoint()
            SecondPoint = New GCadPoint()
            Dim pt As New GCadPoint()
            FirstPoint.X = x0
            FirstPoint.Y = y0
            SecondPoint.X = x1
            SecondPoint.Y = y1

            ' Equal X marks a vertical segment, where only the Y order decides the swap; both
            ' non-vertical branches below swap on X alone.
            If x0 = x1 Then
                If y1 < y0 Then
                    pt = FirstPoint
                    FirstPoint = SecondPoint
                    SecondPoint = pt
                End If
            Else
                If y0 = y1 Then
                    If x1 < x0 Then
                        pt = FirstPoint
                        FirstPoint = SecondPoint
                        SecondPoint = pt
                    End If
                Else
                    If x1 < x0 Then
                        pt = FirstPoint
                        FirstPoint = SecondPoint
                        SecondPoint = pt
                    End If
                End If
            End If
            Me.QuoteType = QuoteType
            Me.LineOffset = d
            Me.Color = Color
            Me.Height = TextHeight
            Me.Width = Width

            ' Font defaults and the CAD context both come from PubFun.dcTemp, which must be set
            ' before this call or these member reads throw.
            VectorFont = PubFun.dcTemp.FontDefaultVectorial
            Font = PubFun.dcTemp.FontDefault
            CAD = PubFun.dcTemp

        End Sub

        ''' <summary>
        ''' Stores all three points as given, with no reordering, and fixes the type to EAligned, so
        ''' the reference point alone sets the side and distance of the dimension line.
        ''' </summary>
        Public Sub AddDimAligned(x0 As Single, y0 As Single, x1 As Single, y1 As Single, x2 As Single, y2 As Single,
             d As Single, TextHeight As Single, Color As Color, mWidth As Single)
            FirstPoint = New GCadPoint()
            SecondPoint = New GCadPoint()
            ReferencePoint = New GCadPoint()
            Dim pt As New GCadPoint()
            FirstPoint.X = x0
            FirstPoint.Y = y0
            SecondPoint.X = x1
            SecondPoint.Y = y1
            ReferencePoint.X = x2
            ReferencePoint.Y = y2

            QuoteType = EnumQuoteType.EAligned
            Me.LineOffset = d
            Me.Color = Color
            Me.Height = TextHeight
            Me.Width = mWidth
            ' Font and VectorFont are read from the CAD context already held by the object, which
            ' the constructor sets, before CAD is reassigned from PubFun.dcTemp.
            Font = CAD.FontDefault
            VectorFont = CAD.FontDefaultVectorial
            CAD = PubFun.dcTemp
        End Sub
#End Region

#Region "********************* New() ...  New(ByVal Cad ..."
        ''' <summary>
        ''' Allocates all four points, so Vertex, Rectangle and Clone can read them without null
        ''' checks on a freshly created dimension. With no CAD context the font falls back to Tahoma
        ''' 12; symbols default to arrows at both ends with delimiters shown.
        ''' </summary>
        Public Sub New()
            MyBase.New(ClassEnum.EnumObjectType.EDim)

            FirstPoint = New GCadPoint()
            SecondPoint = New GCadPoint()
            ReferencePoint = New GCadPoint()
            SpostaTesto = New GCadPoint()


            Height = 1.0F
            Color = Color.Black
            Me.Width = 1.0F
            CAD = PubFun.dcTemp
            If CAD IsNot Nothing Then
                _Font = CAD.FontDefault
            Else
                _Font = New Font("Tahoma", 12)
            End If
            SymbolType = EnumQuoteSymbol.EArrow
            DimSymbolPos = EnumSymbolPos.EBoth
            ShowDelimiters = True
        End Sub

#End Region

#Region "********************************* Rectangle() As System.Drawing.RectangleF"

        Private _rectangle As RectangleF
        ''' <summary>
        ''' Returns the cached bounds. They are computed from the three points only while width,
        ''' height and X are all zero; DisegnaQuota overwrites the cache on each draw. Example:
        ''' First (0,0), Second (10,0), Reference (5,4) gives X 0, Y 0, width 10, height 4. Bounds
        ''' that are really zero-sized at X = 0 are recomputed on every call.
        ''' </summary>
        Public Overrides Function Rectangle() As System.Drawing.RectangleF

            If _rectangle.Width = 0.0F AndAlso _rectangle.Height = 0.0F AndAlso _rectangle.X = 0.0F Then

                Dim aX = Math.Min(Math.Min(FirstPoint.X, SecondPoint.X), ReferencePoint.X)
                Dim aY = Math.Min(Math.Min(FirstPoint.Y, SecondPoint.Y), ReferencePoint.Y)
                Dim bX = Math.Max(Math.Max(FirstPoint.X, SecondPoint.X), ReferencePoint.X)
                Dim bY = Math.Max(Math.Max(FirstPoint.Y, SecondPoint.Y), ReferencePoint.Y)
                _rectangle = New RectangleF(aX, aY, Math.Abs(bX - aX), Math.Abs(bY - aY))
            End If
            Return _rectangle
        End Function

#End Region

#Region "******************** Private Sub DrawLine R..."
        ''' <summary>
        ''' Draws one segment in pixel coordinates with a pen of the dimension's Color and Width;
        ''' the whole call is a no-op in DXF mode or when the CAD context has no Graphics.
        ''' </summary>
        Private Sub DrawLine(x1 As Single, y1 As Single, x2 As Single, y2 As Single, Optional isDXF As Boolean = False)

            Dim myGr As Graphics = CAD.getGraphics()

            If myGr IsNot Nothing AndAlso isDXF = False Then

                Using myPen = New Pen(Color, Width)

                    Dim myGrF As Graphics = CAD.getGraphics()
                    If myGrF Is Nothing Then
                        myGrF = Graphics.FromImage(CAD.DrawBuffer)
                    End If

                    myGrF.DrawLine(myPen, x1, y1, x2, y2)
                    myPen.Dispose()
                    If myGr Is Nothing AndAlso myGrF IsNot Nothing Then
                        myGrF.Dispose()
                    End If
                End Using
            End If
        End Sub

#End Region

        ''' <summary>
        ''' x1 and y1 are the top-left corner of a square of side rad that bounds the arc; an1 is
        ''' the start angle and an2 the sweep, both in degrees as GDI+ DrawArc expects. Nothing is
        ''' drawn without a Graphics.
        ''' </summary>
        Private Sub DrawArc(x1 As Integer, y1 As Integer, rad As Single, an1 As Single, an2 As Single)

            Dim myGr As Graphics = CAD.getGraphics()

            If myGr IsNot Nothing Then

                Using myPen = New Pen(Color, Width)
                    myPen.Width = Width
                    myGr.DrawArc(myPen, x1, y1, rad, rad, an1, an2)
                End Using

            End If
        End Sub

        ''' <summary>
        ''' Straight-line length between FirstPoint and SecondPoint in drawing units, computed in
        ''' Double and narrowed to Single. Example: (0,0) to (3,4) gives 5.
        ''' </summary>
        Private Function Distance() As Single
            Dim x0, x1, y0, y1 As Double

            x0 = FirstPoint.X
            x1 = SecondPoint.X
            y0 = FirstPoint.Y
            y1 = SecondPoint.Y
            Dim dist = CSng(Math.Sqrt(Math.Pow(x1 - x0, 2) + Math.Pow(y1 - y0, 2)))
            Return dist
        End Function

#Region "****************** Private Sub DrawAligned(Optional ByVal isDXF ... ****************"

        ''' <summary>
        ''' Draws an aligned dimension by offsetting the measured segment by the reference point's
        ''' perpendicular distance, drawing it with arrow caps, then adding extension lines, grips
        ''' and, for non-vector fonts, a text label placed at the reference point.
        ''' </summary>
        Private Sub DrawAligned(Optional isDXF As Boolean = False)

            Dim myGr As Graphics = CAD.getGraphics()
            ' In print preview the pen width is rescaled from pixels by DpiX and the printer
            ' scale, and the result stays in _Width after this method returns.
            If CAD.PrintPreview Then
                Me._Width = Me.Width / myGr.DpiX * CAD.PrinterScaleUser
            End If

            Dim x0 As Double = FirstPoint.X
            Dim x1 As Double = SecondPoint.X
            Dim x2 As Double
            If ReferencePoint IsNot Nothing Then
                x2 = ReferencePoint.X
            End If

            Dim y0 As Double = FirstPoint.Y
            Dim y1 As Double = SecondPoint.Y
            Dim y2 As Double
            If ReferencePoint IsNot Nothing Then
                y2 = ReferencePoint.Y
            End If

            Dim p0Array As Coord = Geometry.GCadPointToCoord(Me.FirstPoint)
            Dim p1Array As Coord = Geometry.GCadPointToCoord(Me.SecondPoint)
            Dim p2Array As Coord = Geometry.GCadPointToCoord(Me.ReferencePoint)
            Dim bounds As Box
            bounds.Init()
            bounds.EvaluateCoord(p0Array)
            bounds.EvaluateCoord(p1Array)
            ' The side of the reference point relative to the line from First to Second multiplies
            ' the offset below, choosing which side of the measured segment the dimension line
            ' lands on.
            Dim sid As Short = MathModule.PointSide(p0Array, p1Array, p2Array)
            Dim W As Double = bounds.Width()
            Dim H As Double = bounds.Height()
            Dim d = Distance()
            Dim xMedio As Single = CSng((x1 + x0) / 2.0)
            Dim yMedio As Single = CSng((y1 + y0) / 2.0)
            _d = Math.Abs(_d)

            Dim ang As Single = 0
            Dim linea = New GCadLine()
            Dim M0 As GCadPoint = Me.FirstPoint
            ' The perpendicular point of ReferencePoint on the line through First and Second, so
            ' dist is the reference point's distance from the measured line, used as the offset
            ' magnitude.
            Dim perp = MathModule.CalcPerpend(M0.X, M0.Y, SecondPoint.X, SecondPoint.Y, ReferencePoint.X, ReferencePoint.Y)
            Dim dist = MathModule.Distanza_Single(ReferencePoint.X, ReferencePoint.Y, perp.X, perp.Y)

            linea.StartPoint = CType(Me.FirstPoint.Clone(), GCadPoint)
            linea.EndPoint = CType(Me.SecondPoint.Clone(), GCadPoint)
            Dim lineCap = linea.Offset(dist * sid)
            lineCap.StartCap = System.Drawing.Drawing2D.LineCap.ArrowAnchor
            lineCap.EndCap = System.Drawing.Drawing2D.LineCap.ArrowAnchor
            lineCap.Draw()

            Dim d1 As Double
            ' Eight pixels expressed in drawing units; this is the amount passed to RedimLine for
            ' each extension line.
            d1 = Math.Abs(Me.BaseXPixToPt(8) - Me.BaseXPixToPt(0))

            p0Array = Geometry.GCadPointToCoord(Me.FirstPoint)
            Dim l0Array = Geometry.GCadPointToCoord(lineCap.StartPoint)

            ' RedimLine rewrites l0Array, and its result becomes the cap line's start before the
            ' first extension line is drawn from FirstPoint to it; the same is done for the end
            ' below.
            MathModule.RedimLine(p0Array, l0Array, d1, 1)

            lineCap.StartPoint.X = l0Array.X
            lineCap.StartPoint.Y = l0Array.Y
            DrawLine(Me.FirstPoint.xPix, Me.FirstPoint.yPix, lineCap.StartPoint.xPix, lineCap.StartPoint.yPix, isDXF)

            p1Array = Geometry.GCadPointToCoord(Me.SecondPoint)
            Dim l1Array = Geometry.GCadPointToCoord(lineCap.EndPoint)

            MathModule.RedimLine(p1Array, l1Array, d1, 1)

            lineCap.EndPoint.X = l1Array.X
            lineCap.EndPoint.Y = l1Array.Y
            DrawLine(Me.SecondPoint.xPix, Me.SecondPoint.yPix, lineCap.EndPoint.xPix, lineCap.EndPoint.yPix, isDXF)

            ' Grips are drawn on the points returned by Vertex, sized 4 and coloured black for
            ' each of them.
            If Me.ShowGrips Then
                For i As Integer = 0 To Me.Vertex.Length - 1
                    Me.Vertex(i).Width = 4.0F
                    Me.Vertex(i).Color = Color.Black
                    Me.Vertex(i).DrawGrip()
                Next
            End If

            ' The label is the Text prefix followed by the measured distance formatted by UT_Fmt
            ' with 4, rotated to the cap line's angle and placed at the reference point.
            If Me.VectorFont = False Then
                If Me.HideText = False Then
                    ang = lineCap.LineAngle()
                    Dim s = Me.CAD.UT_Fmt(d, 4)
                    Dim t As New GCadText()
                    t.InsertPoint.X = Me._P2.X
                    t.InsertPoint.Y = Me._P2.Y
                    t.Height = Me.Height
                    t.Angle = ang
                    t.Text = Me.Text & s
                    t.Font = Me.Font
                    t.Draw()
                End If
            End If

        End Sub

#End Region
        Public Sub Animate(myGr As Graphics)

        End Sub

        ''' <summary>
        ''' Height, LineOffset and Width are saved first because the print-preview scaling and the
        ''' default offset below change them, and they are restored after drawing so those changes
        ''' do not persist.
        ''' </summary>
        Public Overrides Sub Draw()
            Dim Height = Me.Height
            Dim D = Me.LineOffset
            Dim W = Me.Width
            Dim myGr As Graphics = CAD.getGraphics()
            If CAD.PrintPreview Then
                Me._Width = Me.Width / myGr.DpiX * CAD.PrinterScaleUser
                Me.Height = Me.Height / myGr.DpiX * CAD.PrinterScaleUser

            End If

            ' A zero offset defaults to a third of the text height, e.g. Height 1.5 gives 0.5.
            ' Height is then restored before DisegnaQuota, so during drawing only the pen width
            ' keeps the print-preview scaling.
            If Me.LineOffset = 0 Then Me.LineOffset = CSng(Me.Height / 3.0)
            Me.Height = Height
            DisegnaQuota(Me.LineOffset)
            Me.LineOffset = D
            Me._Width = W
            If Me.ShowGrips Then
                Dim grips = Me.Vertex
                For i As Integer = 0 To grips.Length - 1
                    grips(i).Width = 4.0F
                    grips(i).Color = Color.Black
                    grips(i).DrawGrip()
                Next
            End If

            ' In debug mode the cached bounding rectangle is outlined, which shows the bounds
            ' DisegnaQuota has just stored.
            If Me.CAD.DebugOn = True Then
                DrawPerimeter(myGr)
            End If

        End Sub

        ''' <summary>
        ''' Converts the four corners of Rectangle() to pixels and joins them with a dashed 3-pixel
        ''' CornflowerBlue pen; the rectangle may be the cache left by the last DisegnaQuota rather
        ''' than a fresh computation.
        ''' </summary>
        Private Sub DrawPerimeter(gr As Graphics)
            Dim r As RectangleF = Rectangle()
            Dim p0 As PointF = New PointF(CAD.xToPix(r.X), CAD.yToPix(r.Y))

            Dim p1 As PointF = New PointF(CAD.xToPix(r.X + r.Width), CAD.yToPix(r.Y))

            Dim p2 As PointF = New PointF(CAD.xToPix(r.X + r.Width), CAD.yToPix(r.Y + r.Height))

            Dim p3 As PointF = New PointF(CAD.xToPix(r.X), CAD.yToPix(r.Y + r.Height))

            Using perimeterPen = New Pen(Color.CornflowerBlue, 3) With {
                .DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
            }
                gr.DrawLine(perimeterPen, p0, p1)
                gr.DrawLine(perimeterPen, p1, p2)
                gr.DrawLine(perimeterPen, p2, p3)
                gr.DrawLine(perimeterPen, p3, p0)
            End Using
        End Sub

        ''' <summary>
        ''' Dimensions are drawn only as lines, text and symbols, so the object reports itself as
        ''' never filled.
        ''' </summary>
        Protected Overrides Function IsFilled() As Boolean
            Return False
        End Function


#Region "********************  Public Function Quota2Linee() As Coord() *******************"

        ''' <summary>
        ''' Returns the dimension's segments as coordinate pairs in drawing units. The array starts
        ''' with three elements and Q2LAddLine appends each pair from index 1, so after three
        ''' segments it has 7 elements with element 0 left default. For EAngle and EDiameter nothing
        ''' is added and three default coordinates come back.
        ''' </summary>
        Public Function Quota2Linee() As Coord()

            Dim P0, P1, P2 As Coord
            Dim Array As Coord()
            Dim LSize As Integer
            Dim ValoreAbsMisura As Single
            Dim dxx As Single
            Dim dyy As Single

            ReDim Array(2)
            LSize = 0
            ' The offset is the extension-line overshoot past the dimension line, applied away
            ' from each measured point.
            ValoreAbsMisura = Me.LineOffset
            Dim c As Integer = Vertex.Length
            P0 = CAD.GCadPointToCoord(Vertex(0))
            P1 = CAD.GCadPointToCoord(Vertex(1))
            P2 = CAD.GCadPointToCoord(Vertex(2))
            Dim C0, C1 As Coord
            Select Case QuoteType
                ' If the reference X lies between the two measured X values the dimension line is
                ' horizontal at the reference Y, otherwise it is vertical at the reference X.
                ' Example: P0 (0,0), P1 (10,0), P2 (5,4), offset 1 gives extension lines
                ' (0,0)-(0,5) and (10,0)-(10,5) and dimension line (0,4)-(10,4).
                Case EnumQuoteType.ELinear
                    If (P2.X >= P0.X AndAlso P2.X <= P1.X) OrElse
                            (P2.X >= P1.X AndAlso P2.X <= P0.X) Then
                        If P0.Y < P2.Y Then
                            dyy = ValoreAbsMisura
                        Else
                            dyy = -ValoreAbsMisura
                        End If
                        C0 = P0
                        C1.X = P0.X
                        C1.Y = P2.Y + dyy
                        Q2LAddLine(C0, C1, Array, LSize)
                        If P1.Y < P2.Y Then
                            dyy = ValoreAbsMisura
                        Else
                            dyy = -ValoreAbsMisura
                        End If
                        C0 = P1
                        C1.X = P1.X
                        C1.Y = P2.Y + dyy
                        Q2LAddLine(C0, C1, Array, LSize)
                        C0.X = P0.X
                        C0.Y = P2.Y
                        C1.X = P1.X
                        C1.Y = P2.Y
                        Q2LAddLine(C0, C1, Array, LSize)
                    Else
                        ' Vertical case: each extension line runs horizontally from its point to
                        ' the reference X and overshoots by the offset on the side away from the
                        ' point, then the dimension line joins (P2.X, P0.Y) to (P2.X, P1.Y).
                        If P0.X > P2.X Then
                            dxx = ValoreAbsMisura
                        Else
                            dxx = -ValoreAbsMisura
                        End If
                        C0 = P0
                        C1.X = P2.X - dxx
                        C1.Y = P0.Y
                        Q2LAddLine(C0, C1, Array, LSize)
                        If P1.X > P2.X Then
                            dxx = ValoreAbsMisura
                        Else
                            dxx = -ValoreAbsMisura
                        End If
                        C0 = P1
                        C1.X = P2.X - dxx
                        C1.Y = P1.Y
                        Q2LAddLine(C0, C1, Array, LSize)
                        C0.X = P2.X
                        C0.Y = P0.Y
                        C1.X = P2.X
                        C1.Y = P1.Y
                        Q2LAddLine(C0, C1, Array, LSize)
                    End If
                ' Subtracting P1 - P2 from both measured points shifts the measured line parallel
                ' to itself so its second end lands on P2; each measured point is then projected
                ' onto that shifted line. Example: P0 (0,0), P1 (10,0), P2 (10,3) gives the
                ' shifted line (0,3)-(10,3) and ends (0,3) and (10,3).
                Case EnumQuoteType.EAligned
                    dxx = CSng(P1.X - P2.X)
                    dyy = CSng(P1.Y - P2.Y)
                    Dim perp0 = MathModule.CalcPerpend(P0.X - dxx, P0.Y - dyy, P1.X - dxx, P1.Y - dyy, P0.X, P0.Y)
                    Dim perp1 = MathModule.CalcPerpend(P0.X - dxx, P0.Y - dyy, P1.X - dxx, P1.Y - dyy, P1.X, P1.Y)
                    C0 = P0
                    C1 = perp0
                    Q2LAddLine(C0, C1, Array, LSize)
                    C0 = P1
                    C1 = perp1
                    Q2LAddLine(C0, C1, Array, LSize)
                    C0 = perp0
                    C1 = perp1
                    Q2LAddLine(C0, C1, Array, LSize)
                Case EnumQuoteType.EAngle

                Case EnumQuoteType.EDiameter

            End Select
            Return Array
        End Function

        ''' <summary>
        ''' Grows the array by two and writes the pair into the last two slots, so with n starting
        ''' at 0 the pairs land at indices 1-2, 3-4 and 5-6. n is ByRef so successive calls keep
        ''' appending.
        ''' </summary>
        Private Sub Q2LAddLine(A1 As Coord, A2 As Coord, ByRef V() As Coord, ByRef n As Integer)
            n = n + 2
            ReDim Preserve V(n)
            V(n - 1) = A1
            V(n) = A2
        End Sub

#End Region

        ''' <summary>
        ''' Returns the default GripResult when grips are hidden. Otherwise it tests the points from
        ''' Vertex in order and returns the first hit, tagged with this object's ID and the vertex
        ''' index (0 first point, 1 second, 2 reference); with no hit the last tested result is
        ''' returned.
        ''' </summary>
        Public Overrides Function OnGrip(x As Double, y As Double) As GripResult

            Dim mGrip As GripResult
            If Not ShowGrips Then
                Return mGrip
            End If

            For i As Integer = 0 To Me.Vertex.Length - 1
                Me.Vertex(i).ShowGrips = True
                mGrip = Me.Vertex(i).OnGrip(x, y)
                If mGrip.Valid Then
                    mGrip.ObjID = ID
                    mGrip.VertIdx = i
                    Return mGrip
                End If
            Next
            Return mGrip

        End Function

        ''' <summary>
        ''' Returns the first, second and reference points as new GCadPoint objects from Clone.
        ''' Reading this property can change the object: while ReferencePoint is exactly (0,0) a
        ''' default is written into it, so a reference really placed at the origin is replaced on
        ''' the next read.
        ''' </summary>
        Public Overrides ReadOnly Property Vertex() As GCadPoint()
            Get

                ReDim VV(2)
                VV(0) = CType(Me.FirstPoint.Clone(), GCadPoint)
                VV(1) = CType(Me.SecondPoint.Clone(), GCadPoint)

                Dim vert = False

                ' Only the axis that is shared is filled. Example: First (2,1), Second (2,7) sets
                ' the reference X to 2 and leaves Y at 0. With equal coordinates every branch of
                ' the Delta test yields the same value.
                If Me.ReferencePoint.X = 0 AndAlso Me.ReferencePoint.Y = 0 Then
                    If Me.FirstPoint.X = Me.SecondPoint.X Then
                        vert = True
                        If Me.Delta <> 0 Then
                            Me.ReferencePoint.X = Me.FirstPoint.X
                        Else
                            If Me.FirstPoint.X < Me.SecondPoint.X Then
                                Me.ReferencePoint.X = Me.FirstPoint.X
                            Else
                                Me.ReferencePoint.X = Me.SecondPoint.X
                            End If
                        End If
                    End If

                    If Me.FirstPoint.Y = Me.SecondPoint.Y Then
                        vert = True
                        If Me.Delta <> 0 Then
                            Me.ReferencePoint.Y = Me.FirstPoint.Y
                        Else
                            If Me.FirstPoint.Y < Me.SecondPoint.Y Then
                                Me.ReferencePoint.Y = Me.FirstPoint.Y
                            Else
                                Me.ReferencePoint.Y = Me.SecondPoint.Y
                            End If
                        End If
                    End If

                    ' For a segment that is neither vertical nor horizontal the reference becomes
                    ' the MidLine point of a line built from the two measured points.
                    If Not vert Then
                        Me.ReferencePoint.X = Me.SecondPoint.X
                        Me.ReferencePoint.Y = Me.SecondPoint.Y
                        Dim perp = MathModule.CalcPerpend(FirstPoint.X, FirstPoint.Y, SecondPoint.X, SecondPoint.Y, ReferencePoint.X, ReferencePoint.Y)
                        Dim linea = New GCadLine()
                        linea.StartPoint = Me.FirstPoint
                        linea.EndPoint = Me.SecondPoint
                        Me.ReferencePoint = linea.MidLine()
                    End If
                End If
                VV(2) = CType(Me.ReferencePoint.Clone(), GCadPoint)

                Return VV
            End Get
        End Property

        ''' <summary>
        ''' Drops element 0 of Quota2Linee, which is left unused, so linear and aligned dimensions
        ''' yield six points, the ends of their three segments in order.
        ''' </summary>
        Public Overrides ReadOnly Property PerimeterPoits() As GCadPoint()
            Get
                Dim cArr As Coord() = Me.Quota2Linee
                Dim mArr(cArr.Length - 2) As GCadPoint
                For i As Integer = 0 To cArr.Length - 2
                    mArr(i) = New GCadPoint
                    mArr(i).X = cArr(i + 1).X
                    mArr(i).Y = cArr(i + 1).Y
                Next

                Return mArr
            End Get
        End Property

        ''' <summary>
        ''' Accepts 0 through 8 and throws ArgumentException for any other value; the value feeds
        ''' both the Math.Round digits and the "N" format in GetMisura.
        ''' </summary>
        Public Property Decimals As Short
            Get
                Return decimalsToShow
            End Get
            Set(value As Short)
                If value < 0 OrElse value > 8 Then
                    Throw New ArgumentException("Set Decimals must be minor zero and bigger to 8")
                End If
                decimalsToShow = value
            End Set
        End Property

        Public Property HideDistanceLines As Boolean
            Get
                Return distanceLinesHide
            End Get
            Set(value As Boolean)
                distanceLinesHide = value
            End Set
        End Property

#Region "********************* Disegna una Quota ********************** "
        ''' <summary>
        ''' Draws the dimension for its QuoteType in pixel coordinates, keeping drawing-unit copies
        ''' for the measured length, text placement and arrows. With isDXF True, DrawLine, the text
        ''' routine and DrawF skip their drawing, while the geometry and the _rectangle cache are
        ''' still computed.
        ''' </summary>
        Public Sub DisegnaQuota(xPoints As Single, Optional isDXF As Boolean = False)
            Dim Tipo As EnumQuoteType
            Tipo = Me.QuoteType
            Dim d = Me.LineOffset
            Dim simbol = Me.SymbolType
            Dim P0, P1, PA0, PA1 As Coord
            Dim PP0, PP1, D1, OffsetX, OffsetY As Single
            Dim symbolPos As EnumSymbolPos
            symbolPos = Me.DimSymbolPos
            Dim Th = Me.Height
            Dim P As Coord
            Dim M As Single
            ' The offset in pixels is the difference of two mapped X values; under one pixel,
            ' including negative offsets, it becomes 3. Example: an offset mapping to 0.5 pixels
            ' is drawn with 3-pixel overshoot and ticks.
            PP0 = CAD.xToPix(d) - CAD.xToPix(0.0)
            If PP0 < 1 Then PP0 = 3
            Dim Ch As Integer
            ' The points are read through Vertex, so a default reference point is written first if
            ' ReferencePoint is still at the origin.
            P0 = Geometry.GCadPointToCoord(Me.Vertex(0))
            P1 = Geometry.GCadPointToCoord(Me.Vertex(1))
            P = Geometry.GCadPointToCoord(Me.Vertex(2))
            Dim CP0 = CAD.CoordRealToPixCoord(P0)
            Dim CP1 = CAD.CoordRealToPixCoord(P1)
            Dim CP = CAD.CoordRealToPixCoord(P)
            Select Case Tipo
                Case EnumQuoteType.ELinear

                    ' Same between test as in Quota2Linee, done on pixel X values to choose a
                    ' horizontal or a vertical dimension line.
                    If (CP.X >= CP0.X AndAlso CP.X <= CP1.X) OrElse
                        (CP.X >= CP1.X AndAlso CP.X <= CP0.X) Then
                        ' PP1 takes the sign that moves the overshoot away from the measured point
                        ' along pixel Y, so the extension line crosses the dimension line by PP0
                        ' pixels.
                        If CP0.Y < CP.Y Then
                            PP1 = PP0
                        Else
                            PP1 = -PP0
                        End If

                        ' Either the full extension line from the measured point, or, when
                        ' distance lines are hidden and delimiters shown, a tick of 2 × PP0 pixels
                        ' centred on the dimension line.
                        If Me.distanceLinesHide = False Then
                            DrawLine(CP0.X, CP0.Y, CP0.X, CP.Y + PP1, isDXF)
                        ElseIf Me.ShowDelimiters Then
                            DrawLine(CP0.X, CP.Y - PP1, CP0.X, CP.Y + PP1, isDXF)
                        End If

                        If CP1.Y < CP.Y Then
                            PP1 = PP0
                        Else
                            PP1 = -PP0
                        End If

                        If Me.distanceLinesHide = False Then
                            DrawLine(CP1.X, CP1.Y, CP1.X, CP.Y + PP1, isDXF)
                        ElseIf Me.ShowDelimiters Then
                            DrawLine(CP1.X, CP.Y - PP1, CP1.X, CP.Y + PP1, isDXF)
                        End If

                        DrawLine(CP0.X, CP.Y, CP1.X, CP.Y, isDXF)

                        ' The measured value is the horizontal distance between the points in
                        ' drawing units. Example: P0 (0,0), P1 (10,3) gives 10 whatever the
                        ' reference height.
                        D1 = CSng(MathModule.Dist(P0.X, P.Y, P1.X, P.Y))

                        ' PA0 and PA1 are the dimension line ends in drawing units, passed on for
                        ' text placement and end symbols.
                        PA0.X = P0.X
                        PA0.Y = P.Y
                        PA1.X = P1.X
                        PA1.Y = P.Y

                        ' Bounds cover the three points. Because the reference X lies between the
                        ' measured X values here, D1 equals the span from the smallest to the
                        ' largest X.
                        Dim PMax As New PointF(CSng(P0.X), CSng(P0.Y))
                        Dim PMin As New PointF(CSng(P0.X), CSng(P0.Y))

                        If P1.X < PMin.X Then
                            PMin.X = CSng(P1.X)
                        End If

                        If P.X < PMin.X Then
                            PMin.X = CSng(P.X)
                        End If

                        If P1.Y < PMin.Y Then
                            PMin.Y = CSng(P1.Y)
                        End If

                        If P.Y < PMin.Y Then
                            PMin.Y = CSng(P.Y)
                        End If

                        If P1.X > PMax.X Then
                            PMax.X = CSng(P1.X)
                        End If

                        If P.X > PMax.X Then
                            PMax.X = CSng(P.X)
                        End If

                        If P1.Y > PMax.Y Then
                            PMax.Y = CSng(P1.Y)
                        End If

                        If P.Y > PMax.Y Then
                            PMax.Y = CSng(P.Y)
                        End If
                        _rectangle = New RectangleF(PMin.X, PMin.Y, D1, MathModule.Distanza_Single(0.0F, PMin.Y, 0.0F, PMax.Y))
                    Else

                        ' Vertical variant: the overshoot sign follows pixel X, extension lines
                        ' run horizontally to the reference column, and the dimension line is
                        ' vertical there.
                        If CP0.X > CP.X Then
                            PP1 = PP0
                        Else
                            PP1 = -PP0
                        End If

                        If Me.distanceLinesHide = False Then
                            DrawLine(CP0.X, CP0.Y, CP.X - PP1, CP0.Y, isDXF)
                        ElseIf Me.ShowDelimiters Then
                            DrawLine(CP.X + PP1, CP0.Y, CP.X - PP1, CP0.Y, isDXF)
                        End If

                        If CP1.X > CP.X Then
                            PP1 = PP0
                        Else
                            PP1 = -PP0
                        End If

                        If Me.distanceLinesHide = False Then
                            DrawLine(CP1.X, CP1.Y, CP.X - PP1, CP1.Y, isDXF)
                        ElseIf Me.ShowDelimiters Then
                            DrawLine(CP.X + PP1, CP1.Y, CP.X - PP1, CP1.Y, isDXF)
                        End If
                        DrawLine(CP.X, CP0.Y, CP.X, CP1.Y, isDXF)
                        ' The measured value is the vertical distance between the points, e.g. P0
                        ' (0,0), P1 (3,10) gives 10.
                        D1 = CSng(MathModule.Dist(P.X, P0.Y, P.X, P1.Y))

                        PA0.X = P.X
                        PA0.Y = P0.Y
                        PA1.X = P.X
                        PA1.Y = P1.Y

                        Dim PMax As New PointF(CSng(P0.X), CSng(P0.Y))
                        Dim PMin As New PointF(CSng(P0.X), CSng(P0.Y))

                        If P1.X < PMin.X Then
                            PMin.X = CSng(P1.X)
                        End If

                        If P.X < PMin.X Then
                            PMin.X = CSng(P.X)
                        End If

                        If P1.Y < PMin.Y Then
                            PMin.Y = CSng(P1.Y)
                        End If

                        If P.Y < PMin.Y Then
                            PMin.Y = CSng(P.Y)
                        End If

                        If P1.X > PMax.X Then
                            PMax.X = CSng(P1.X)
                        End If

                        If P.X > PMax.X Then
                            PMax.X = CSng(P.X)
                        End If

                        If P1.Y > PMax.Y Then
                            PMax.Y = CSng(P1.Y)
                        End If

                        If P.Y > PMax.Y Then
                            PMax.Y = CSng(P.Y)
                        End If
                        ' Width spans the smallest to the largest X of the three points, and
                        ' height is the measured vertical distance D1.
                        _rectangle = New RectangleF(PMin.X, PMin.Y, MathModule.Distanza_Single(PMin.X, 0.0F, PMax.X, 0.0F), D1)

                    End If
                ' Same shift and projection as the EAligned case of Quota2Linee, while the
                ' measured value is the full distance between the two points.
                Case EnumQuoteType.EAligned
                    OffsetX = CSng(P1.X - P.X)
                    OffsetY = CSng(P1.Y - P.Y)
                    Dim Peperp0 = MathModule.CalcPerpend(P0.X - OffsetX, P0.Y - OffsetY, P1.X - OffsetX, P1.Y - OffsetY, P0.X, P0.Y)
                    Dim Peperp1 = MathModule.CalcPerpend(P0.X - OffsetX, P0.Y - OffsetY, P1.X - OffsetX, P1.Y - OffsetY, P1.X, P1.Y)
                    PA0 = Peperp0
                    PA1 = Peperp1
                    D1 = CSng(MathModule.Dist(P0.X, P0.Y, P1.X, P1.Y))

                    ' Drawing-unit copies of the line ends are kept because PA0 and PA1 are
                    ' converted to pixels for drawing and put back afterwards for text, symbols
                    ' and bounds.
                    Dim PLoc0, PLoc1 As Coord
                    PLoc0.X = PA0.X
                    PLoc0.Y = PA0.Y
                    PLoc1.X = PA1.X
                    PLoc1.Y = PA1.Y
                    PA0 = CAD.CoordRealToPixCoord(PA0)
                    PA1 = CAD.CoordRealToPixCoord(PA1)
                    If Me.distanceLinesHide = False Then
                        DrawLine(CP0.X, CP0.Y, PA0.X, PA0.Y, isDXF)
                        DrawLine(CP1.X, CP1.Y, PA1.X, PA1.Y, isDXF)
                    Else
                        If Me.ShowDelimiters = True Then

                            ' M22 is the negative reciprocal of the segment's pixel slope, the
                            ' perpendicular direction, and dx = M / sqrt(1 + M22²) makes (dx,
                            ' M22·dx) M pixels long. Example: CP0 (0,0), CP1 (10,10), M 3 gives
                            ' M22 -1 and dx about 2.12, a tick about 6 pixels long through each
                            ' end.
                            M = Math.Abs(PP0)
                            If CP1.Y <> CP0.Y AndAlso CP1.X <> CP0.X Then
                                Dim D21, dx, dy, M22 As Single
                                M22 = CSng(-1 / ((CP1.Y - CP0.Y) / (CP1.X - CP0.X)))

                                D21 = M * M / (1 + M22 * M22)

                                If D21 > 0 Then
                                    dx = CSng(Math.Sqrt(D21))
                                    dy = M22 * dx
                                    Dim p01, p02 As Coord
                                    p01.X = dx
                                    p01.Y = dy
                                    p02.X = -dx
                                    p02.Y = -M22 * dx
                                    DrawLine(p01.X + PA0.X, p01.Y + PA0.Y, p02.X + PA0.X, p02.Y + PA0.Y, isDXF)
                                    DrawLine(p01.X + PA1.X, p01.Y + PA1.Y, p02.X + PA1.X, p02.Y + PA1.Y, isDXF)
                                End If

                            Else
                                ' Axis-aligned segments, where the slope formula would divide by
                                ' zero, get plain ticks: vertical ones for a horizontal segment,
                                ' horizontal ones for a vertical segment.
                                If CP1.Y = CP0.Y Then
                                    DrawLine(PA0.X, PA0.Y - M, PA0.X, PA0.Y + M, isDXF)
                                    DrawLine(PA1.X, PA1.Y - M, PA1.X, PA1.Y + M, isDXF)
                                Else
                                    DrawLine(PA0.X - M, PA0.Y, PA0.X + M, PA0.Y, isDXF)
                                    DrawLine(PA1.X - M, PA1.Y, PA1.X + M, PA1.Y, isDXF)
                                End If
                            End If
                        End If
                    End If

                    'linea parallela all'allineamento
                    DrawLine(PA0.X, PA0.Y, PA1.X, PA1.Y, isDXF)

                    ' Back to drawing units, so the bounds below, the text and the end symbols use
                    ' real coordinates.
                    PA0 = PLoc0
                    PA1 = PLoc1

                    ' Bounds span both measured points and both ends of the shifted dimension
                    ' line.
                    Dim RMinX As Single = CSng(P0.X)
                    Dim RMaxX As Single = CSng(P0.X)
                    Dim RMinY As Single = CSng(P0.Y)
                    Dim RMaxY As Single = CSng(P0.Y)

                    If P1.X < RMinX Then
                        RMinX = CSng(P1.X)
                    End If

                    If PA0.X < RMinX Then
                        RMinX = CSng(PA0.X)
                    End If

                    If PA1.X < RMinX Then
                        RMinX = CSng(PA1.X)
                    End If

                    If P1.X > RMaxX Then
                        RMaxX = CSng(P1.X)
                    End If

                    If PA0.X > RMaxX Then
                        RMaxX = CSng(PA0.X)
                    End If

                    If PA1.X > RMaxX Then
                        RMaxX = CSng(PA1.X)
                    End If

                    If P1.Y < RMinY Then
                        RMinY = CSng(P1.Y)
                    End If

                    If PA0.Y < RMinY Then
                        RMinY = CSng(PA0.Y)
                    End If

                    If PA1.Y < RMinY Then
                        RMinY = CSng(PA1.Y)
                    End If

                    If P1.Y > RMaxY Then
                        RMaxY = CSng(P1.Y)
                    End If

                    If PA0.Y > RMaxY Then
                        RMaxY = CSng(PA0.Y)
                    End If

                    If PA1.Y > RMaxY Then
                        RMaxY = CSng(PA1.Y)
                    End If

                    _rectangle = New RectangleF(RMinX, RMinY, MathModule.Distanza_Single(RMinX, 0.0F, RMaxX, 0.0F), MathModule.Distanza_Single(0.0F, RMinY, 0.0F, RMaxY))

                ' Leader style: a line from the first point to the second, then to the reference
                ' point. D1 is not set in this branch and stays 0, so a "<>" placeholder shows
                ' zero, and the text sits along the second segment.
                Case EnumQuoteType.EPoint
                    DrawLine(CP0.X, CP0.Y, CP1.X, CP1.Y, isDXF)
                    DrawLine(CP1.X, CP1.Y, CP.X, CP.Y, isDXF)
                    PA0 = P1
                    PA1 = P

                Case EnumQuoteType.EAngle
                    'vecchio codice':
                    Stop
                    MathModule.CAngolo(CP0, CP1, CP)
                    MathModule.Dist(CP1.X, CP1.Y, CP.X, CP.Y)
                    DrawLine(CP1.X, CP1.Y, CP.X, CP.Y, isDXF)
            End Select

            ' GetMisura formats D1 into the label, which is placed along the dimension line ends.
            Dim MS = GetMisura(D1)
            DisegnaTestoSuLinea(MS, PA0, PA1, Th, isDXF)

            ' Ch encodes the symbol ends: 1 first end, 2 second end, 3 both, 0 none. Leader
            ' dimensions always draw one symbol, at the first measured point, oriented along the
            ' first-to-second segment.
            If Tipo <> EnumQuoteType.EPoint Then
                Ch = 0
                If symbolPos = EnumSymbolPos.EBoth Then Ch = 3
                If symbolPos = EnumSymbolPos.EP0 Then Ch = 1
                If symbolPos = EnumSymbolPos.EP1 Then Ch = 2
                If Ch > 0 Then
                    DrawFrecce(PA0, PA1, Ch, simbol, d, isDXF)
                End If
            Else
                DrawFrecce(P0, P1, 1, simbol, d, isDXF)
            End If
        End Sub

        ''' <summary>
        ''' Nothing yields an empty label; otherwise "&lt;&gt;" is replaced by the value rounded and
        ''' formatted with the Decimals digits, with commas turned into dots. Example: Text
        ''' "L=&lt;&gt;", size 7.5, 2 decimals gives "L=7.50", even where the culture would format
        ''' "7,50". Text without "&lt;&gt;" is returned unchanged.
        ''' </summary>
        Private Function GetMisura(size As Double) As String
            If Text Is Nothing Then
                Return ""
            End If
            If Text.Contains("<>") Then
                Return Text.Replace("<>", Math.Round(size, decimalsToShow).ToString("N" & CStr(decimalsToShow)).Replace(",", "."))
            Else
                Return Text
            End If
        End Function

        ''' <summary>
        ''' Works out where the label goes along the line from P1 to P2, in drawing units, and at
        ''' what angle, then draws it as a GCadText. The width is measured with a pixel-sized font
        ''' of height Th and is taken as zero in DXF mode.
        ''' </summary>
        Private Sub DisegnaTestoSuLinea(Testo As String, P1 As Coord, P2 As Coord, Th As Single, Optional isDXF As Boolean = False)
            If Me.HideText = False Then

                Dim x0, y0, sw, tLen, XP0, YP0, YP, A0, A1 As Double
                Dim Pt, Dp0, Dp1 As Coord
                Dim Angolo As Single

                Dim fnt As Font = New Font(Font.Name, Th, FontStyle.Regular, GraphicsUnit.Pixel)
                Dim myGr As Graphics = CAD.getGraphics()

                ' Without a live Graphics a temporary one is made from the draw buffer only to
                ' measure the string; it is disposed at the end.
                If myGr Is Nothing Then
                    myGr = Graphics.FromImage(CAD.DrawBuffer)
                End If

                Dim size As SizeF = If(isDXF = False, (myGr.MeasureString(Testo, fnt)), New SizeF(0.0F, 0.0F))
                fnt.Dispose()
                sw = size.Width

                ' Horizontal line: the text starts at the midpoint less half its width, on the
                ' line's Y, and moves down by one text height when the inverted axis flag is set.
                If P1.Y = P2.Y Then
                    tLen = P1.X + (P2.X - P1.X) * 0.5 - sw * 0.5
                    YP = P2.Y
                    Pt.X = tLen
                    Pt.Y = YP
                    If (PubFun.IsInverted) Then
                        Pt.Y -= CAD.TextHeight(Th)
                    End If
                Else
                    ' Vertical linear dimension: the text is rotated 90 degrees and starts half
                    ' its width past the midpoint, so it is centred along the line.
                    If QuoteType <> EnumQuoteType.EAligned AndAlso P1.X = P2.X Then
                        YP = P1.Y + (P2.Y - P1.Y) * 0.5 + sw * 0.5
                        tLen = P2.X
                        Pt.X = tLen
                        Pt.Y = YP
                        If (PubFun.IsInverted) Then
                            Pt.X -= CAD.TextHeight(Th)
                        End If
                        Angolo = 90.0F
                    Else
                        Dim p180 = New Coord With {
                            .X = P2.X,
                            .Y = P1.Y
                        }
                        ' The line's angle against the horizontal, taken at the right-angle corner
                        ' (P2.X, P1.Y); its negation sets the rotation that lays the line flat.
                        Angolo = -MathModule.CalcolaAngolo(P1, P2, p180)

                        ' Both ends are moved so the lower-left of their box is the origin, which
                        ' keeps the rotations below about a nearby point.
                        A0 = MathModule.Min(P1.X, P2.X)
                        A1 = MathModule.Min(P1.Y, P2.Y)
                        Dp0.X = P1.X - A0
                        Dp0.Y = P1.Y - A1
                        Dp1.X = P2.X - A0
                        Dp1.Y = P2.Y - A1

                        ' After the rotation the end is pulled back by the text width, rotated
                        ' back with the opposite angle and moved home; the insertion point is then
                        ' the midpoint between the start and that shortened end.
                        If Angolo <> 0 Then
                            Dim SinX = Math.Sin(MathModule.Rad(Angolo))
                            Dim CosX = Math.Cos(MathModule.Rad(Angolo))
                            x0 = CosX * Dp0.X - SinX * Dp0.Y
                            y0 = SinX * Dp0.X + CosX * Dp0.Y
                            XP0 = x0
                            YP0 = y0

                            x0 = CosX * Dp1.X - SinX * Dp1.Y
                            y0 = SinX * Dp1.X + CosX * Dp1.Y
                            tLen = x0
                            YP = y0
                        Else
                            tLen = Dp1.X
                            YP = Dp1.Y
                        End If

                        tLen -= sw
                        If (PubFun.IsInverted) Then
                            YP -= CAD.TextHeight(Th) * 2
                        End If
                        If Angolo <> 0 Then
                            Dim negAngle = -Angolo

                            Dim SinX = Math.Sin(MathModule.Rad(negAngle))
                            negAngle = -Angolo

                            Dim CosX = Math.Cos(MathModule.Rad(negAngle))
                            x0 = CosX * XP0 - SinX * YP0
                            y0 = SinX * XP0 + CosX * YP0
                            Dp0.X = x0 + A0
                            Dp0.Y = y0 + A1

                            x0 = CosX * tLen - SinX * YP
                            y0 = SinX * tLen + CosX * YP
                            Dp1.X = x0 + A0
                            Dp1.Y = y0 + A1
                        Else
                            Dp1.X = tLen + A0
                            Dp1.Y = YP + A1
                        End If

                        Pt = MathModule.MidLine(Dp0, Dp1)
                    End If
                End If

                Dim MyText As New GCadText()

                ' The label angle is the negated line angle brought into 0 to 360, e.g. -30
                ' becomes 330.
                Dim ang As Single = -Angolo
                While ang < 0
                    ang += 360.0F
                End While
                While ang > 360
                    ang -= 360.0F
                End While

                Dim SpostaTestoX = SpostaTesto.X
                Dim SpostaTestoY = SpostaTesto.Y
                ' With a normal axis, angles that would point the text leftwards are turned by 180
                ' degrees and the start is moved back by the text width along the new direction,
                ' so the text covers the same span. Example: 210 becomes 30 with the start moved
                ' back one text width along 30 degrees. Angles between 90 and 180 are also shifted
                ' by one text height across the line.
                If PubFun.IsInverted = False Then
                    If ang > 180.0F Then
                        ang = ang - 180

                        Dim t = CSng(CAD.TextWidth(Testo, Th))
                        SpostaTestoX = CSng(SpostaTestoX - t * Math.Cos(ang * Math.PI / 180.0))
                        SpostaTestoY = CSng(SpostaTestoY - t * Math.Sin(ang * Math.PI / 180.0))

                    End If
                    If ang < 180.0F AndAlso ang > 90 Then
                        ang = ang - 180
                        Dim t = CAD.TextWidth(Testo, Th)
                        SpostaTestoX = CSng(SpostaTestoX - t * Math.Cos(ang * Math.PI / 180.0))
                        SpostaTestoY = CSng(SpostaTestoY - t * Math.Sin(ang * Math.PI / 180.0))
                        'sposta testo in alto
                        t = CAD.TextHeight(Testo, Th)

                        SpostaTestoX = CSng(SpostaTestoX + t * Math.Sin(ang * Math.PI / 180.0))
                        SpostaTestoY = CSng(SpostaTestoY - t * Math.Cos(ang * Math.PI / 180.0))
                    End If
                End If

                MyText = New GCadText()
                MyText.InsertPoint.X = Pt.X + SpostaTestoX
                MyText.InsertPoint.Y = Pt.Y + SpostaTestoY
                MyText.Height = Th
                MyText.VectorialFont = VectorFont
                MyText.Angle = ang
                MyText.Color = Color
                MyText.Text = Testo

                ' The text is drawn only in screen mode.
                If Not isDXF Then
                    MyText.Draw()
                Else
                    MyText.InsertPoint.X -= CAD.TextWidth(MyText.Text, Height) * 0.5 * Math.Cos(MyText.Angle * Math.PI / 180.0)
                    MyText.InsertPoint.Y -= CAD.TextWidth(MyText.Text, Height) * 0.5 * Math.Sin(MyText.Angle * Math.PI / 180.0)
                End If

                ' Disposes only a Graphics that this method created from the draw buffer, never
                ' one owned by the CAD context.
                If CAD.getGraphics() Is Nothing AndAlso myGr IsNot Nothing Then
                    myGr.Dispose()
                End If
            End If
        End Sub

        ''' <summary>
        ''' P1 and P2 are dimension line ends in drawing units. They are moved so their lower-left
        ''' corner is the origin and rotated by -A, the angle CalcolaAngolo measures against the
        ''' horizontal through Dp1, so each symbol is built along the X axis and then rotated back
        ''' and moved home. Vnum picks the ends: 1 first, 2 second, 3 both.
        ''' </summary>
        Private Sub DrawFrecce(P1 As Coord, P2 As Coord, Vnum As Integer, Tipo As EnumQuoteSymbol, Optional dimen As Single = 0.0F, Optional isDXF As Boolean = False)
            Dim PC(2) As Coord
            Dim Size As Single
            Dim Dp1, Dp2, pComodo As Coord
            Dim x0 As Double
            Dim y0, n1 As Double
            ' Size is the symbol size in pixels, which DrawF uses for the circle diameter; n1
            ' keeps it in drawing units for building the shapes.
            Size = CSng(Math.Abs((CAD.xToPix(dimen) - CAD.xToPix(0.0))))
            x0 = MathModule.Min(P1.X, P2.X)
            y0 = MathModule.Min(P1.Y, P2.Y)

            Dp1.X = P1.X - x0
            Dp1.Y = P1.Y - y0
            Dp2.X = P2.X - x0
            Dp2.Y = P2.Y - y0
            pComodo.X = Dp2.X
            pComodo.Y = Dp1.Y
            Dim A = MathModule.CalcolaAngolo(Dp1, Dp2, pComodo)
            Dim I As Integer
            Dp1 = MathModule.Ruota(Dp1, -A)
            Dp2 = MathModule.Ruota(Dp2, -A)

            n1 = dimen

            'up
            If Vnum = 1 OrElse Vnum = 3 Then
                ' Arrow at the first end: tip on the end, base n1 towards the other end,
                ' half-width n1 / 3. Example: dimen 3 and Dp1 (0,0) give the triangle (0,0),
                ' (3,-1), (3,1) before rotating back.
                If Tipo = EnumQuoteSymbol.EArrow Then
                    PC(0) = Dp1
                    PC(1).X = Dp1.X + n1
                    PC(1).Y = Dp1.Y - n1 / 3
                    PC(2).X = Dp1.X + n1
                    PC(2).Y = Dp1.Y + n1 / 3
                    For I = 0 To 2
                        PC(I) = MathModule.Ruota(PC(I), A)
                        PC(I).X = PC(I).X + x0
                        PC(I).Y = PC(I).Y + y0
                    Next
                ElseIf Tipo = EnumQuoteSymbol.ECircle Then
                    PC(0) = Dp1
                    PC(0) = MathModule.Ruota(PC(0), A)
                    PC(0).X = PC(0).X + x0
                    PC(0).Y = PC(0).Y + y0
                ElseIf Tipo = EnumQuoteSymbol.ELine Then
                    PC(0).X = Dp1.X - n1 * 0.5
                    PC(0).Y = Dp1.Y - n1 * 0.5
                    PC(1).X = Dp1.X + n1 * 0.5
                    PC(1).Y = Dp1.Y + n1 * 0.5
                    For I = 0 To 1
                        PC(I) = MathModule.Ruota(PC(I), A)
                        PC(I).X = PC(I).X + x0
                        PC(I).Y = PC(I).Y + y0
                    Next
                End If
                DrawF(Tipo, PC, Size, isDXF, dimen)
            End If
            'down
            If Vnum = 2 OrElse Vnum = 3 Then

                ' The second end mirrors the first: the arrow base lies n1 back towards the first
                ' end, so both arrows point outwards.
                If Tipo = EnumQuoteSymbol.EArrow Then
                    PC(0) = Dp2
                    PC(1).X = Dp2.X - n1
                    PC(1).Y = Dp2.Y - n1 / 3
                    PC(2).X = Dp2.X - n1
                    PC(2).Y = Dp2.Y + n1 / 3
                    For I = 0 To 2
                        PC(I) = MathModule.Ruota(PC(I), A)
                        PC(I).X = PC(I).X + x0
                        PC(I).Y = PC(I).Y + y0
                    Next
                ElseIf Tipo = EnumQuoteSymbol.ECircle Then
                    PC(0) = Dp2
                    PC(0) = MathModule.Ruota(PC(0), A)
                    PC(0).X = PC(0).X + x0
                    PC(0).Y = PC(0).Y + y0
                ElseIf Tipo = EnumQuoteSymbol.ELine Then
                    PC(0).X = Dp2.X - n1 * 0.5
                    PC(0).Y = Dp2.Y - n1 * 0.5
                    PC(1).X = Dp2.X + n1 * 0.5
                    PC(1).Y = Dp2.Y + n1 * 0.5
                    For I = 0 To 1
                        PC(I) = MathModule.Ruota(PC(I), A)
                        PC(I).X = PC(I).X + x0
                        PC(I).Y = PC(I).Y + y0
                    Next
                End If
                DrawF(Tipo, PC, Size, isDXF, dimen)
            End If
        End Sub

        ''' <summary>
        ''' Converts the symbol points from drawing units to pixels. Arrows become filled polygons
        ''' and circles filled ellipses in the dimension colour made fully opaque, and neither is
        ''' drawn in DXF mode. Line symbols go through DrawLine, which applies the DXF and
        ''' no-Graphics checks itself.
        ''' </summary>
        Private Sub DrawF(Tipo As EnumQuoteSymbol, pc() As Coord, size As Single, Optional isDXF As Boolean = False, Optional dimen As Single = 0.0F)
            Dim myGr As Graphics = CAD.getGraphics()

            Dim xPoints() As PointF
            ReDim xPoints(pc.Length - 1)
            For i As Integer = 0 To pc.Length - 1
                xPoints(i) = New PointF(CAD.xToPix(pc(i).X), CAD.yToPix(pc(i).Y))
            Next
            Select Case Tipo
                Case EnumQuoteSymbol.EArrow
                    If isDXF = False Then
                        Using myBr = New SolidBrush(Color.FromArgb(255, Color))
                            myGr.FillPolygon(myBr, xPoints)
                        End Using
                    End If
                Case EnumQuoteSymbol.ECircle
                    ' On screen the circle diameter is half the pixel size, e.g. a 4-pixel offset
                    ' gives a 2-pixel dot, and the ellipse is offset by half that so it is centred
                    ' on the end point.
                    Dim dmm As Single = If(Not isDXF, size * 0.5, dimen * 0.5)
                    If isDXF = False Then
                        Using myBr = New SolidBrush(Color.FromArgb(255, Color))
                            myGr.FillEllipse(myBr, CSng(xPoints(0).X - dmm * 0.5), CSng(xPoints(0).Y - dmm * 0.5), dmm, dmm)
                        End Using
                    End If
                Case EnumQuoteSymbol.ELine
                    DrawLine(xPoints(0).X, xPoints(0).Y, xPoints(1).X, xPoints(1).Y, isDXF)
            End Select

            If CAD.getGraphics() Is Nothing AndAlso myGr IsNot Nothing Then
                myGr.Dispose()
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Builds the copy through the constructor, so the CAD context and defaults are set first,
        ''' then overwrites the geometry and style. The three measured and reference points and the
        ''' font are copied through their own Clone methods.
        ''' </summary>
        Public Overrides Function Clone() As Object

            Dim retVal As GCadDim = New GCadDim With {
                .FirstPoint = CType(FirstPoint.Clone(), GCadPoint),
                .SecondPoint = CType(SecondPoint.Clone(), GCadPoint),
                .ReferencePoint = CType(ReferencePoint.Clone(), GCadPoint),
                .Tag = Tag,
                .Name = Name,
                .Label = Label,
                .Color = Color,
                .LineOffset = LineOffset,
                .Width = Width,
                .Height = Height,
                .QuoteType = QuoteType,
                .Font = CType(Font.Clone(), Font),
                .HeightLinesPix = HeightLinesPix,
                .LayerName = LayerName,
                .Text = Text,
                .HideText = HideText,
                .VectorFont = VectorFont,
                .SymbolType = SymbolType,
                .DimSymbolPos = DimSymbolPos,
                .Delta = Delta,
                .SpostaTesto = SpostaTesto,
                .HideDistanceLines = HideDistanceLines
            }

            ' Decimals goes through its setter, so the 0 to 8 range check applies to the copy as
            ' well; Visible and ShowDelimiters are set after the initializer.
            retVal.Decimals = Decimals
            retVal.Visible = Visible
            retVal.ShowDelimiters = ShowDelimiters
            Return retVal
        End Function

        ''' <summary>
        ''' Read by DisegnaQuota only while HideDistanceLines is True, to decide whether ticks
        ''' replace the extension lines; the constructor sets it True.
        ''' </summary>
        Public Property ShowDelimiters As Boolean
            Get
                Return _showDelimiters
            End Get
            Set(value As Boolean)
                _showDelimiters = value
            End Set
        End Property

    End Class
End Namespace
