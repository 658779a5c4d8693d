Imports System.Text
Imports Dormeto.xDirectCad.Geometry
Imports Dormeto.xDirectCad.DormeToCad.Elements
Namespace DormeToCad.Objects
    <Serializable()>
    Public Class GCadText
        Inherits GCadObjBase

#Region "Fields"
        Dim _InsertPoint As GCadPoint
        ''' <summary>
        ''' Text height: in drawing units, converted to pixels when a font is built, unless
        ''' IsPixelFixed is set, in which case it is used directly as a pixel size.
        ''' </summary>
        Dim _Height As Single = 1
        Dim _angle As Single = 0
        Dim _Color As Color = Drawing.Color.Black
        Dim _Text As String = ""
        ''' <summary>
        ''' Only this font's name and style are used for drawing; GetDrawingFont builds a new
        ''' pixel-sized font from Height on every call, so this font's own size has no effect.
        ''' </summary>
        Dim _Font As Font
        ''' <summary>
        ''' When set, Draw strokes each character as line segments from Fonter instead of calling
        ''' DrawString.
        ''' </summary>
        Dim _VectorialFont As Boolean
        Dim _IsPixelFixed As Boolean
        Public Enum HEnumAlign
            Left
            Center
            Right
        End Enum
        Public Enum VEnumAlign
            Top
            Middle
            Bottom
        End Enum
        ''' <summary>
        ''' Size of Text in pixels, as last measured by Rectangle or Draw with the current drawing
        ''' font; each call overwrites it.
        ''' </summary>
        Private sizePix As SizeF
        Private sizeUser As SizeF
#End Region

#Region "Properties"
        Public Property InsertPoint() As GCadPoint
            Get
                Return _InsertPoint
            End Get
            Set(ByVal value As GCadPoint)
                _InsertPoint = value
            End Set
        End Property
        Public Property Height() As Single
            Get
                Return _Height
            End Get
            Set(ByVal value As Single)
                _Height = value
            End Set
        End Property
        Public Property Color() As Drawing.Color
            Get
                Return _Color
            End Get
            Set(ByVal value As Drawing.Color)
                _Color = value
            End Set
        End Property
        Public Property Text() As String
            Get
                Return _Text
            End Get
            Set(ByVal value As String)
                _Text = value
            End Set
        End Property
        Public Property Font() As Drawing.Font
            Get
                Return _Font
            End Get
            Set(ByVal value As Drawing.Font)
                _Font = value
            End Set
        End Property
        Public Property VectorialFont() As Boolean
            Get
                Return _VectorialFont
            End Get
            Set(ByVal value As Boolean)
                _VectorialFont = value
            End Set
        End Property
        Public Property IsPixelFixed() As Boolean
            Get
                Return _IsPixelFixed
            End Get
            Set(ByVal value As Boolean)
                _IsPixelFixed = value
            End Set
        End Property
        Public Property DXFRectangle As RectangleF
#End Region

#Region "Methods"
        ''' <summary>
        ''' The CAD context comes from PubFun.dcTemp at construction time. The font falls back from
        ''' that context's FontDefault to 12-point Verdana, so Font is never Nothing after this
        ''' constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New(ClassEnum.EnumObjectType.EText)
            _InsertPoint = New GCadPoint
            CAD = PubFun.dcTemp
            If CAD IsNot Nothing Then _Font = CAD.FontDefault
            If _Font Is Nothing Then _Font = New Font("Verdana", 12, FontStyle.Regular)
        End Sub

        Private Sub SetSize(ByVal Gr As Graphics)

        End Sub

        ''' <summary>
        ''' Returns the bounding box in drawing units. The text is measured in pixels with the same
        ''' font Draw uses, so the box matches the current zoom. If that font cannot be built (zero,
        ''' NaN or out-of-range pixel height), an empty box at the insertion point is returned
        ''' instead.
        ''' </summary>
        Public Overrides Function Rectangle() As RectangleF
            Dim xi, yi As Single
            xi = InsertPoint.xPix
            yi = InsertPoint.yPix

            Dim Gr As Graphics = GetGraphics()
            Dim Fnt As Font = GetDrawingFont(Gr)

            If Fnt Is Nothing Then
                Return New RectangleF With {.X = InsertPoint.X,
                .Y = InsertPoint.Y,
                .Width = 0,
                .Height = 0}
            End If

            sizePix = Gr.MeasureString(Text, Fnt)
            Fnt.Dispose()
            Dim hh As Single = sizePix.Height
            Dim ww As Single = sizePix.Width

            ' For rotated text, the four corners (0,0), (ww,0), (0,hh) and (ww,hh) are rotated
            ' about the insertion point and the axis-aligned box around them is kept. Example, not
            ' inverted, Angle 90, ww 100, hh 20, point (50,50): corners give x 50, 30, 50, 30 and
            ' y 50, 50, -50, -50, so the box is x 30..50, y -50..50.
            If Angle <> 0 Then
                Dim xMin, yMin, xMax, yMax As Single
                Dim x, y As Single
                ' Starting min and max at the insertion point is the same as seeding them with the
                ' (0,0) corner, which is always part of the box.
                xMin = xi
                yMin = yi
                xMax = xi
                yMax = yi
                For Each xx As Single In {0, ww}
                    For Each yy As Single In {0, hh}
                        x = xi + xx * Coseno - yy * Seno
                        If x < xMin Then
                            xMin = x
                        ElseIf x > xMax Then
                            xMax = x
                        End If
                        If PubFun.IsInverted = False Then
                            y = yi - xx * Seno - yy * Coseno
                        Else
                            y = yi + xx * Seno + yy * Coseno
                        End If
                        If y < yMin Then
                            yMin = y
                        ElseIf y > yMax Then
                            yMax = y
                        End If
                    Next
                Next
                ' Width and height are converted as pixel distances measured from pixel 0, so the
                ' offset of the conversion cancels out and only the scale remains.
                Dim xxMin As Single = CAD.xPixToPt(xMin)
                Dim yyMin As Single = CAD.yPixToPt(yMin)
                If PubFun.IsInverted = False Then
                    Dim _h As Single = Math.Abs(CAD.yPixToPt(MathModule.Distanza_Single(0, yMin, 0, yMax)) - CAD.yPixToPt(0))
                    Return New RectangleF(xxMin, yyMin - _h, Math.Abs(CAD.xPixToPt(MathModule.Distanza_Single(xMin, 0, xMax, 0)) - CAD.xPixToPt(0)), _h)
                Else
                    Return New RectangleF(xxMin, yyMin, Math.Abs(CAD.xPixToPt(MathModule.Distanza_Single(xMin, 0, xMax, 0)) - CAD.xPixToPt(0)), Math.Abs(CAD.yPixToPt(MathModule.Distanza_Single(0, yMin, 0, yMax)) - CAD.yPixToPt(0)))
                End If
            Else
                ' Unrotated text needs no corner search: its box starts at the insertion point and
                ' has the measured size converted to drawing units.
                If PubFun.IsInverted = False Then
                    Dim h As Single = Math.Abs(CAD.yPixToPt(hh) - CAD.yPixToPt(0))
                    Return New RectangleF(InsertPoint.X, InsertPoint.Y, Math.Abs(CAD.xPixToPt(ww) - CAD.xPixToPt(0)), h)
                Else
                    Return New RectangleF(InsertPoint.X, InsertPoint.Y, Math.Abs(CAD.xPixToPt(ww) - CAD.xPixToPt(0)), Math.Abs(CAD.yPixToPt(hh) - CAD.yPixToPt(0)))
                End If
            End If


        End Function

        Public Overrides Sub Draw()
            ' Any runtime error inside Draw is ignored and execution resumes at the next
            ' statement, so a failing draw never stops the redraw of other objects.
            On Error Resume Next
            Dim Gr As Graphics = GetGraphics()

            Dim Fnt As Font = GetDrawingFont(Gr)

            ' A Nothing font means the text would be too small, too large or invalid at this zoom,
            ' so nothing is drawn.
            If Fnt Is Nothing Then Exit Sub
            sizePix = Gr.MeasureString(Text, Fnt)
            Dim hh As Single = sizePix.Height
            Dim ww As Single = sizePix.Width

            Dim xi As Single = InsertPoint.xPix
            Dim yi As Single = InsertPoint.yPix


            If VectorialFont = True Then
                Dim s As String
                Dim i As Int32
                Dim xc As Single
                Dim yc As Single
                For i = 1 To Len(Text)
                    s = Mid(Text, i, 1)
                    ' Each character is shifted by a fixed 120 per index before SetLetter scales
                    ' it, so character 3 gets xc = 240.
                    xc = (i - 1) * 120
                    yc = 0
                    SetLetter(Gr, s, xi, yi, xc, yc, Fnt.Size, Angle)
                Next
                ' In this branch only the font is released. The Graphics and the debug perimeter
                ' are handled in the other branch alone.
                Fnt.Dispose()
            Else
                Dim Brush As New SolidBrush(Color)

                If Angle <> 0 Then
                    Dim State As Drawing2D.GraphicsState
                    ' The state is saved so that the translation and rotation applied here do not
                    ' remain on a Graphics that other objects also draw with.
                    State = Gr.Save
                    Gr.TranslateTransform(xi, yi)
                    If PubFun.IsInverted = False Then
                        ' GDI+ rotates clockwise on a y-down surface, so the angle is negated here
                        ' to turn the text counterclockwise on screen. Drawing at y -hh puts the
                        ' baseline box's lower-left corner on the insertion point.
                        Gr.RotateTransform(-Angle)

                        Gr.DrawString(Text, Fnt, Brush, 0, -hh)

                    Else
                        Gr.RotateTransform(Angle)
                        Gr.DrawString(Text, Fnt, Brush, 0, 0)
                    End If
                    Gr.ResetTransform()
                    Gr.Restore(State)
                    ' Same corner rotation as in Rectangle.
                    Dim xMin, yMin, xMax, yMax As Single
                    Dim x, y As Single
                    xMin = xi
                    yMin = yi
                    xMax = xi
                    yMax = yi
                    For Each xx As Single In {0, ww}
                        For Each yy As Single In {0, hh}
                            x = xi + xx * Coseno - yy * Seno
                            If x < xMin Then
                                xMin = x
                            ElseIf x > xMax Then
                                xMax = x
                            End If
                            If PubFun.IsInverted = False Then
                                y = yi - xx * Seno - yy * Coseno
                            Else
                                y = yi + xx * Seno + yy * Coseno
                            End If
                            If y < yMin Then
                                yMin = y
                            ElseIf y > yMax Then
                                yMax = y
                            End If
                        Next
                    Next

                Else
                    If PubFun.IsInverted = False Then
                        ' Unrotated text is shifted up by its height in the non-inverted case,
                        ' matching the rotated branch's -hh offset.
                        Gr.DrawString(Text, Fnt, Brush, xi, yi - hh)
                    Else
                        Gr.DrawString(Text, Fnt, Brush, xi, yi)
                    End If

                End If
                If CAD.DebugOn = True Then DrawPerimeter(Gr)
                Fnt.Dispose()
                Brush.Dispose()
                ' A Graphics is disposed only when GetGraphics had to create it from DrawBuffer; a
                ' Graphics supplied by the CAD context belongs to that context.
                If CAD.getGraphics Is Nothing Then
                    If Gr IsNot Nothing Then
                        Gr.Dispose()
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Prefers the CAD context's current Graphics. Otherwise it creates a new one over
        ''' DrawBuffer, which the caller then owns.
        ''' </summary>
        Private Function GetGraphics() As Graphics
            Dim Gr As Graphics = CAD.getGraphics
            If Gr Is Nothing Then
                Gr = Graphics.FromImage(CAD.DrawBuffer)
            End If
            Return Gr
        End Function

        ''' <summary>
        ''' Builds a new pixel-unit font for the current view, and the caller must dispose it.
        ''' Returns Nothing when no usable size results, and both Rectangle and Draw treat that as
        ''' nothing to show.
        ''' </summary>
        Private Function GetDrawingFont(ByVal Gr As Graphics) As Font
            Dim fsz As Single
            Dim hPix As Single
            If IsPixelFixed = False Then
                hPix = Math.Abs(BaseYToPix(Height) - BaseYToPix(0))
            Else
                hPix = Height
            End If
            ' In print preview the pixel height is scaled by Eye / PrinterScaleUser, and only
            ' non-positive sizes are rejected.
            If CAD.PrintPreview = True Then
                fsz = hPix * CAD.Eye / CAD.PrinterScaleUser
                If fsz <= 0 Then
                    Return Nothing
                Else
                    Return New Font(Font.Name, fsz, Font.Style, GraphicsUnit.Pixel)
                End If

            Else
                fsz = hPix
                ' On screen, sizes below 1 pixel, above 500 pixels, or NaN are rejected. Example:
                ' Height 2 mapping to 24 pixels gives a 24-pixel font, while the same text zoomed
                ' to 600 pixels is not drawn.
                If (fsz < 1 OrElse fsz > 500 OrElse Single.IsNaN(fsz)) Then
                    Return Nothing
                Else
                    Return New Font(Font.Name, fsz, Font.Style, GraphicsUnit.Pixel)
                End If

            End If

        End Function

        ''' <summary>
        ''' Draws one character from Fonter's vertex list for its code point. Vertex i is scaled as
        ''' x = (xc + vx) / 230 * Size and y = vy / 200 * Size, rotated by Angolo, then offset to
        ''' Sx, Sy. Example: xc 120, vx 10, vy 100, Size 23 gives x = 13, y = 11.5 before rotation
        ''' and offset.
        ''' </summary>
        Private Sub SetLetter(ByVal Gr As Graphics, ByRef c As String, ByRef Sx As Integer, ByRef Sy As Integer, ByRef xc As Integer, ByRef yc As Integer, ByRef Size As Single, ByRef Angolo As Single)
            Dim i As Integer
            Dim lp As New Pen(Color)
            Dim xt, yt As Single
            Dim Ascii As Int16 = AscW(c)
            Dim px As Single
            Dim py As Single
            Dim ln As Integer
            Dim x1, y1, cosA, sinA As Single
            Dim temp As Single
            Dim ox As Single = 230
            Dim oy As Single = 200
            ln = Fonter.VertexCount(Ascii)
            ' Characters with no vertices in Fonter draw nothing.
            If (ln < 1) Then Exit Sub
            For i = 1 To ln
                xt = Fonter.GetVert(Ascii, i).x
                yt = Fonter.GetVert(Ascii, i).y
                xt = (xc + xt) / ox
                yt = yt / oy
                xt = xt * Size
                yt = yt * Size
                If (Angolo <> 0) Then
                    sinA = Math.Sin(Rad(Angolo))
                    cosA = Math.Cos(Rad(Angolo))
                    x1 = cosA * xt - sinA * yt
                    temp = sinA * xt + cosA * yt
                    xt = x1
                    yt = temp
                End If
                xt = Sx + xt
                yt = Sy + yt

                ' Vertices are read in pairs: an odd index stores a segment's start, and the
                ' following even index draws the line to it. With an odd vertex count, the last
                ' vertex is never drawn.
                If (i Mod 2 <> 0) Then
                    px = xt
                    py = yt
                Else
                    Dim a As New PointF(px, py)
                    Dim b As New PointF(xt, yt)
                    Gr.DrawLine(lp, a, b)
                End If
            Next i
            lp.Dispose()
        End Sub

        ''' <summary>
        ''' Outlines the box from Rectangle in translucent red by converting its corners back to
        ''' pixels. Draw calls it only when CAD.DebugOn is set.
        ''' </summary>
        Public Sub DrawPerimeter(ByVal gr As Graphics)
            Dim r As RectangleF = Rectangle()
            Dim a As New PointF(CAD.xToPix(r.X), CAD.yToPix(r.Y))
            Dim b As New PointF(CAD.xToPix(r.X + r.Width), CAD.yToPix(r.Y))
            Dim c As New PointF(CAD.xToPix(r.X + r.Width), CAD.yToPix(r.Y + r.Height))
            Dim d As New PointF(CAD.xToPix(r.X), CAD.yToPix(r.Y + r.Height))
            Dim p As Pen
            If CAD.PrintPreview = True Then
                ' In print preview the pen width is rescaled by DPI and PrinterScaleUser so the
                ' outline keeps a visible thickness.
                p = New Pen(Drawing.Color.FromArgb(100, 255, 0, 0), 3 / gr.DpiX * CAD.PrinterScaleUser)
            Else
                p = New Pen(Drawing.Color.FromArgb(100, 255, 0, 0), 3)
            End If
            gr.DrawLine(p, a, b)
            gr.DrawLine(p, b, c)
            gr.DrawLine(p, c, d)
            gr.DrawLine(p, d, a)
            p.Dispose()
        End Sub

        ''' <summary>
        ''' Hit-testing uses the axis-aligned box, so for rotated text a point in the empty corners
        ''' of the box still counts as inside.
        ''' </summary>
        Public Overrides Function IsInside(ByVal x As Single, ByVal y As Single) As Boolean
            Return Rectangle.Contains(New PointF(x, y))
        End Function

        Protected Overrides Function IsFilled() As Boolean
            Return False
        End Function

        Public Overrides ReadOnly Property Vertex As GCadPoint()
            Get
                ' Corners in order: (X,Y), (X+W,Y), (X+W,Y+H), (X,Y+H), all taken from the box
                ' that Rectangle computes.
                Dim gr As RectangleF = Rectangle()
                Dim p1 As New GCadPoint With {.X = gr.X, .Y = gr.Y}
                Dim p2 As New GCadPoint With {.X = gr.X + gr.Width, .Y = gr.Y}
                Dim p3 As New GCadPoint With {.X = gr.X + gr.Width, .Y = gr.Y + Rectangle.Height}
                Dim p4 As New GCadPoint With {.X = gr.X, .Y = gr.Y + Rectangle.Height}
                Return New GCadPoint() {p1, p2, p3, p4}
            End Get
        End Property

        Public Overrides ReadOnly Property PerimeterPoits As GCadPoint()
            Get
                ' An upper bound of 4 gives five elements, each a new default GCadPoint.
                Dim pp(4) As GCadPoint
                For i = 0 To 4
                    pp(i) = New GCadPoint
                Next
                Return pp
            End Get
        End Property

        ''' <summary>
        ''' Cosine and sine of Angle, cached by its setter for the corner rotation in Rectangle and
        ''' Draw. The setter is the only place _angle changes, so these always match any nonzero
        ''' angle.
        ''' </summary>
        Dim Coseno, Seno As Single
        Public Property Angle() As Single
            Get
                Return _angle
            End Get
            Set(ByVal value As Single)
                _angle = value
                Dim angRad As Single = Rad(value)
                Coseno = Math.Cos(angRad)
                Seno = Math.Sin(angRad)
            End Set
        End Property

        Public Overrides Function OnGrip(ByVal x As Double, ByVal y As Double) As GripResult

        End Function

        ''' <summary>
        ''' InsertPoint and Font are cloned rather than shared, so editing the copy does not move or
        ''' restyle the original. Angle is assigned through its setter, which also recomputes the
        ''' cached cosine and sine.
        ''' </summary>
        Public Overrides Function Clone() As Object
            Dim T As New GCadText
            T.InsertPoint = InsertPoint.Clone
            T.Height = Height
            T.Angle = Angle
            T.Color = Color
            T.Text = Text
            T.Font = Font.Clone
            T.VectorialFont = VectorialFont
            T.IsPixelFixed = IsPixelFixed
            T.Name = Name
            T.Tag = Tag
            T.DXFRectangle = New RectangleF() With {
            .X = DXFRectangle.Left,
            .Y = DXFRectangle.Top,
            .Width = DXFRectangle.Width,
            .Height = DXFRectangle.Height
            }
            T.LayerName = LayerName
            T.Visible = Visible
            T.Label = Label

            Return T
        End Function

#End Region
    End Class
End Namespace
