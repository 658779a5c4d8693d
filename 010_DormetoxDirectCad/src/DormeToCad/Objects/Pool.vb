' Defines two drawable CAD objects built on GCadObjBase: GCadPool places a bitmap in a
' world-coordinate box, and GCadPrintToRect lays text out inside a world rectangle. Both Draw
' methods convert world values to pixels through CAD, which the constructors set to dcTemp. Both
' use IsInverted to decide whether the converted Y is the top or the bottom edge of the pixel box.
' GCadPool.Draw fills the optional background and then sends the pixel box to one helper chosen by
' Stretch. Those helpers share scratch fields and, when AlphaPercent is below 100, draw a
' translucent copy made by SetImageOpacity. GCadPrintToRect.Draw builds a scaled font and a
' StringFormat from the alignment codes, then draws an optional border.
Namespace DormeToCad.Objects
    ''' <summary>
    ''' Bitmap indipendent supply object
    ''' </summary>
    <Serializable()> Public Class GCadPool
        Inherits GCadObjBase

        ''' <summary>
        ''' Draw returns at once while this is Nothing. Clone gives the copy its own Image.Clone, so
        ''' two objects never share one image instance.
        ''' </summary>
        Dim _DIB As Image                                       ' Contains the Bitmap Image / DIB bits
        Public Property DIB() As Image
            Get
                Return _DIB
            End Get

            Set(ByVal Value As Image)
                _DIB = Value
            End Set
        End Property
        Dim _File As String                                     ' File name to load Image
        Public Property File() As String
            Get
                Return _File
            End Get

            Set(ByVal Value As String)
                _File = Value
            End Set
        End Property
        ''' <summary>
        ''' Draw uses the absolute values of Height and Width, so a negative size draws the same
        ''' box. Rectangle and PerimeterPoits use the raw signed values.
        ''' </summary>
        Dim _Height As Single                                   ' Actual size and screen position
        Public Property Height() As Single
            Get
                Return _Height
            End Get

            Set(ByVal Value As Single)
                _Height = Value
            End Set
        End Property

        Dim _Width As Single
        Public Property Width() As Single
            Get
                Return _Width
            End Get

            Set(ByVal Value As Single)
                _Width = Value
            End Set
        End Property

        ''' <summary>
        ''' X and Y are the world point that Draw maps to pixels. With IsInverted false, that pixel
        ''' point becomes the bottom-left corner of the drawn box.
        ''' </summary>
        Dim _X As Single
        Public Property X() As Single
            Get
                Return _X
            End Get

            Set(ByVal Value As Single)
                _X = Value
            End Set
        End Property

        Dim _Y As Single
        Public Property Y() As Single
            Get
                Return _Y
            End Get

            Set(ByVal Value As Single)
                _Y = Value
            End Set
        End Property

        Dim _MaskColor As Color                                 ' Transparent color
        Public Property MaskColor() As Color
            Get
                Return _MaskColor
            End Get

            Set(ByVal Value As Color)
                _MaskColor = Value
            End Set
        End Property

        Dim _BackColor As Color                                 ' Background color
        Public Property BackColor() As Color
            Get
                Return _BackColor
            End Get

            Set(ByVal Value As Color)
                _BackColor = Value
            End Set
        End Property

        Dim _ForeColor As Color                                 ' Foreground color
        Public Property ForeColor() As Color
            Get
                Return _ForeColor
            End Get

            Set(ByVal Value As Color)
                _ForeColor = Value
            End Set
        End Property

        Dim _Stretch As Integer                                 ' 0=ImageDrawn 1=ZoomToFit 2=Centered 3=Titled 4=Stretched
        Public Property Stretch() As Integer
            Get
                Return _Stretch
            End Get

            Set(ByVal Value As Integer)
                _Stretch = Value
            End Set
        End Property

        ''' <summary>
        ''' Read only by StrKeepNoMagnify and NoStretch, which centre the image vertically inside
        ''' the box. The horizontal position always stays at the left edge.
        ''' </summary>
        Dim _yCentered As Boolean
        Public Property yCentered() As Boolean
            Get
                Return _yCentered
            End Get

            Set(ByVal Value As Boolean)
                _yCentered = Value
            End Set
        End Property
        ''' <summary>
        ''' At 100 the helpers draw DIB itself. Any lower value makes each draw build and dispose a
        ''' translucent copy.
        ''' </summary>
        Dim _alphaPercent As Single = 100
        Public Property AlphaPercent As Single
            Get
                Return _alphaPercent
            End Get
            Set(value As Single)
                ' The value is clamped into 0..100 before it is stored, so setting 150 stores 100
                ' and setting -5 stores 0.
                If value < 0 Then value = 0
                If value > 100 Then value = 100
                _alphaPercent = value

            End Set
        End Property

        Public Sub New()
            ' The base constructor receives the pool object type. CAD is then bound to dcTemp, and
            ' Clone relies on this because it does not copy CAD.
            MyBase.New(ClassEnum.EnumObjectType.EPool)
            CAD = dcTemp
            AlphaPercent = 100
        End Sub

        Public Overrides Sub Draw()
            If (DIB Is Nothing) Then
                Return
            End If
            ' xp and yp are the pixel position of the world anchor (X, Y).
            Dim xp As Single = CAD.xToPix(X)
            Dim yp As Single = CAD.yToPix(Y)
            ' The size is measured as a pixel distance from the mapped origin, so the map's offset
            ' cancels out. For example, if xToPix(v) = 10 + 2v and Width = -5, then w = |20 - 10|
            ' = 10.
            Dim w As Single = Math.Abs(CAD.xToPix(Math.Abs(Width)) - CAD.xToPix(0))
            Dim h As Single = Math.Abs(CAD.yToPix(Math.Abs(Height)) - CAD.yToPix(0))
            Dim gdi As Graphics = CAD.getGraphics()
            ' A Color left at its default compares equal to Nothing, so an unset BackColor skips
            ' the fill, and so does Transparent.
            If BackColor <> Nothing Then
                If BackColor <> Color.Transparent Then
                    Using brush As New SolidBrush(BackColor)
                        ' When not inverted, yp is the bottom edge and the box extends upward to
                        ' yp - h. When inverted, yp is the top edge.
                        If (Not IsInverted) Then
                            gdi.FillRectangle(brush, xp, yp - h, w, h)
                        Else
                            gdi.FillRectangle(brush, xp, yp, w, h)
                        End If

                    End Using
                End If
            End If
            ' Mapping: 1 crops to fill, 2 scales to width or height, 3 tiles, 4 stretches, and 6
            ' fits the whole image centred. Case 5 draws no image, and every other value draws at
            ' native pixel size.
            Select Case Stretch
                Case 1
                    StKeep(xp, yp, w, h, gdi)
                Case 2
                    StrKeepNoMagnify(xp, yp, w, h, gdi)
                Case 3
                    Tile(xp, yp, w, h, gdi)
                Case 4
                    StrToBox(xp, yp, w, h, gdi)
                Case 6
                    StKeepNoFill(xp, yp, w, h, gdi)
                Case 5
                Case Else
                    NoStretch(xp, yp, w, h, gdi)
            End Select
            ' The dashed outline comes from Rectangle, not from the pixel box computed above.
            If (CAD.DebugOn) Then
                drawPerimeter(gdi)
            End If
        End Sub

        ''' <summary>
        ''' Stretches the whole image to exactly w by h, so the aspect ratio is not kept.
        ''' </summary>
        Private Sub StrToBox(ByVal xp As Single, ByVal yp As Single, ByVal w As Single, ByVal h As Single, ByVal gr As Graphics)
            If (Not IsInverted) Then
                If AlphaPercent <> 100 Then
                    ' Using disposes only the temporary translucent copy; DIB itself is never
                    ' disposed here.
                    Using newImage = SetImageOpacity(DIB, AlphaPercent)
                        gr.DrawImage(newImage, xp, yp - h, w, h)
                    End Using
                Else
                    gr.DrawImage(DIB, xp, yp - h, w, h)
                End If

            Else
                If AlphaPercent <> 100 Then
                    Using newImage = SetImageOpacity(DIB, AlphaPercent)
                        gr.DrawImage(newImage, xp, yp, w, h)
                    End Using
                Else
                    gr.DrawImage(DIB, xp, yp, w, h)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Scratch values shared by the drawing helpers. Each helper assigns the ones it reads
        ''' before reading them, so no value carries over between calls.
        ''' </summary>
        Dim tmp1 As Single, tmp2 As Single, tmp3 As Single
        ''' <summary>
        ''' Picks a source rectangle anchored at the image's top-left that has the box's aspect
        ''' ratio, then scales it to fill the box, cropping the right or bottom. Example: for a
        ''' 200x100 box and a 400x300 image, tmp1 = 2 &gt; tmp2 ≈ 1.33, so r1 = 400x200.
        ''' </summary>
        Private Sub StKeep(ByVal xp As Single, ByVal yp As Single, ByVal w As Single, ByVal h As Single, ByVal gr As Graphics)
            tmp1 = w / h
            tmp2 = DIB.Width / DIB.Height
            If w >= h Then
                ' Width use
                If DIB.Width >= DIB.Height Then
                    If tmp1 <= tmp2 Then
                        r1 = New RectangleF(0, 0, (DIB.Height * w) / h, DIB.Height)
                    Else
                        r1 = New RectangleF(0, 0, DIB.Width, (DIB.Width * h) / w)
                    End If
                Else
                    r1 = New RectangleF(0, 0, DIB.Width, (DIB.Width * h) / w)
                End If
            Else
                ' Height use
                If DIB.Width <= DIB.Height Then
                    If tmp1 >= tmp2 Then
                        r1 = New RectangleF(0, 0, DIB.Width, (DIB.Width * h) / w)
                    Else
                        r1 = New RectangleF(0, 0, (DIB.Height * w) / h, DIB.Height)
                    End If
                Else
                    r1 = New RectangleF(0, 0, (DIB.Height * w) / h, DIB.Height)
                End If
            End If
            ' r2 is the destination box in pixels, with its top edge chosen by IsInverted as in
            ' Draw.
            If (Not IsInverted) Then
                r2 = New RectangleF(xp, yp - h, w, h)
            Else
                r2 = New RectangleF(xp, yp, w, h)

            End If

            If AlphaPercent <> 100 Then
                Using newImage = SetImageOpacity(DIB, AlphaPercent)
                    ' With GraphicsUnit.Pixel, the r1 region of the image in source pixels is
                    ' scaled onto r2.
                    gr.DrawImage(newImage, r2, r1, GraphicsUnit.Pixel)
                End Using
            Else
                gr.DrawImage(DIB, r2, r1, GraphicsUnit.Pixel)
            End If

        End Sub
        ''' <summary>
        ''' Fits the whole image and centres it. The source rectangle is enlarged past the image
        ''' along one axis so its aspect matches the box, and that extra part draws as empty space.
        ''' Example: for a 200x100 box and a 100x100 image, 100*100 &lt;= 100*200, so r1 = 200x100.
        ''' </summary>
        Private Sub StKeepNoFill(ByVal xp As Single, ByVal yp As Single, ByVal w As Single, ByVal h As Single, ByVal gr As Graphics)
            Dim heightTh As Boolean = h >= w
            Dim picBiggerHeight As Boolean = DIB.Height >= DIB.Width
            If heightTh Then
                ' Width use
                If picBiggerHeight Then
                    ' use new width
                    r1 = New RectangleF(0, 0, (DIB.Height * w) / h, DIB.Height)
                Else
                    r1 = New RectangleF(0, 0, DIB.Width, (DIB.Width * h) / w)
                End If
            Else
                ' use new height
                If DIB.Width * h <= DIB.Height * w Then
                    r1 = New RectangleF(0, 0, (DIB.Height * w) / h, DIB.Height)
                Else
                    r1 = New RectangleF(0, 0, DIB.Width, (DIB.Width * h) / w)
                End If
            End If
            If (Not IsInverted) Then
                r2 = New RectangleF(xp, yp - h, w, h)
            Else
                r2 = New RectangleF(xp, yp, w, h)

            End If
            ' The offset is half the size difference in source pixels, rescaled to destination
            ' pixels by r2/r1. In the example, xdiff = 50 * 200/200 = 50, which centres the
            ' 100-pixel image in the 200-pixel box.
            Dim xdiff As Single = Math.Abs(DIB.Width - r1.Width) * 0.5F
            Dim ydiff As Single = Math.Abs(DIB.Height - r1.Height) * 0.5F

            xdiff = xdiff * r2.Width / r1.Width
            ydiff = ydiff * r2.Height / r1.Height


            ' The translation is applied to the shared Graphics, so the saved state is restored
            ' afterwards to keep later drawing unshifted.
            Dim savedState = gr.Save()
            gr.TranslateTransform(xdiff, ydiff)

            If AlphaPercent <> 100 Then
                Using newImage = SetImageOpacity(DIB, AlphaPercent)
                    gr.DrawImage(newImage, r2, r1, GraphicsUnit.Pixel)
                End Using
            Else
                gr.DrawImage(DIB, r2, r1, GraphicsUnit.Pixel)
            End If
            gr.Restore(savedState)

        End Sub

        ' Same of StKeep but in only Zoom In, at 100% is dot by dot
        Private Sub StrKeepNoMagnify(ByVal xp As Single, ByVal yp As Single, ByVal w As Single, ByVal h As Single, ByVal gr As Graphics)
            ' Scales the image to the box width or to the box height, keeping its aspect ratio and
            ' anchoring it at the left edge. tmp1 and tmp2 compare the box and image aspect
            ' ratios.
            tmp1 = w / h
            tmp2 = DIB.Width / DIB.Height
            ' tmp3 turns yp into the top edge: it is h when not inverted, because yp is then the
            ' bottom edge.
            If (Not IsInverted) Then
                tmp3 = h
            Else
                tmp3 = 0
            End If
            ' im is either a new translucent copy or DIB itself, which decides the disposal at the
            ' end.
            Dim im As Image
            If AlphaPercent <> 100 Then
                im = SetImageOpacity(DIB, AlphaPercent)
            Else
                im = DIB
            End If
            If w >= h Then
                ' Width use
                If (im.Width >= im.Height) Then
                    ' larghezza massima dell'immagine supera l'altezza
                    If tmp1 <= tmp2 Then
                        ' Width use and center on height
                        If yCentered Then
                            ' Example: a 200x100 box with a 400x100 image fits to width, giving a
                            ' drawn height of 200/400*100 = 50. Centring then places the top at
                            ' top + 50 - 25 = top + 25.
                            gr.DrawImage(im, xp, yp - tmp3 + h * 0.5F - (w / im.Width * im.Height) * 0.5F, w, w / im.Width * im.Height)
                        Else
                            gr.DrawImage(im, xp, yp - tmp3, w, w / im.Width * im.Height)
                        End If
                    Else
                        gr.DrawImage(im, xp, yp - tmp3, h / im.Height * im.Width, h)
                    End If
                Else
                    gr.DrawImage(im, xp, yp - tmp3, h / im.Height * im.Width, h)
                End If
            Else
                ' Height use
                If (im.Width >= im.Height) Then
                    ' larghezza massima dell'immagine supera l'altezza
                    ' Width use and center on height
                    If yCentered Then
                        gr.DrawImage(im, xp, yp - tmp3 + h * 0.5F - (w / im.Width * im.Height) * 0.5F, w, w / im.Width * im.Height)
                    Else
                        gr.DrawImage(im, xp, yp - tmp3, w, w / im.Width * im.Height)
                    End If
                Else
                    ' larghezza massima dell'immagine inferiore dell'altezza
                    If tmp1 >= tmp2 Then
                        gr.DrawImage(im, xp, yp - tmp3, h / im.Height * im.Width, h)
                    Else
                        If yCentered Then
                            gr.DrawImage(im, xp, yp - tmp3 + h * 0.5F - (w / im.Width * im.Height) * 0.5F, w, w / im.Width * im.Height)
                        Else
                            gr.DrawImage(im, xp, yp - tmp3, w, w / im.Width * im.Height)
                        End If
                    End If
                End If
            End If
            ' Only the copy made by SetImageOpacity is disposed; disposing im when it is DIB would
            ' destroy the object's image.
            If AlphaPercent <> 100 Then
                im.Dispose()
            End If

        End Sub

        ''' <summary>
        ''' Repeats the image across the box with a TextureBrush at the image's own pixel size. The
        ''' pattern is anchored at the Graphics origin, not at the box corner.
        ''' </summary>
        Private Sub Tile(ByVal xp As Single, ByVal yp As Single, ByVal w As Single, ByVal h As Single, ByVal gr As Graphics)
            Dim br As TextureBrush
            Dim im As Image = Nothing
            If AlphaPercent <> 100 Then
                im = SetImageOpacity(DIB, AlphaPercent)
                br = New TextureBrush(im)
            Else
                br = New TextureBrush(DIB)
            End If
            ' In print preview the tile is scaled by the ratio of screen DPI to the target's DPI,
            ' times PrinterScaleUser, to keep its on-screen size consistent with the preview
            ' scale.
            If CAD.PrintPreview Then
                br.ScaleTransform((CAD.ScreenDpiX / gr.DpiX) * CAD.PrinterScaleUser, (CAD.ScreenDpiX / gr.DpiX) * CAD.PrinterScaleUser)
            End If

            If (Not IsInverted) Then
                gr.FillRectangle(br, xp, yp - h, w, h)
            Else
                gr.FillRectangle(br, xp, yp, w, h)
            End If

            ' The brush is disposed before the translucent image it was built from.
            br.Dispose()
            If AlphaPercent <> 100 Then
                im.Dispose()
            End If
        End Sub
        ''' <summary>
        ''' Draws the image one image pixel per output pixel from the box's top-left, cropping it at
        ''' the box when it is larger.
        ''' </summary>
        Private Sub NoStretch(ByVal xp As Single, ByVal yp As Single, ByVal w As Single, ByVal h As Single, ByVal gr As Graphics)
            If (Not IsInverted) Then
                tmp3 = h
            Else
                tmp3 = 0
            End If
            ' When the image is smaller than the box in both directions, it is drawn whole. The
            ' explicit size keeps the image's DPI setting from changing the drawn size.
            If (DIB.Width < w AndAlso DIB.Height < h) Then
                If yCentered Then
                    gr.DrawImage(DIB, xp, yp - tmp3 + h * 0.5F - DIB.Height * 0.5F, DIB.Width, DIB.Height)
                    Return
                End If
                gr.DrawImage(DIB, xp, yp - tmp3, DIB.Width, DIB.Height)
                Return
            End If
            If yCentered Then
                ' Source and destination have the same size, so no scaling happens, and the crop
                ' keeps the image's top-left part. Example: for a 300x80 image in a 200x100 box,
                ' r1 = r2 size = 200x80.
                r1 = New RectangleF(0, 0, Math.Min(w, DIB.Width), Math.Min(h, DIB.Height))
                r2 = New RectangleF(xp, yp - tmp3 + h * 0.5F - Math.Min(h, DIB.Height) * 0.5F, Math.Min(w, DIB.Width), Math.Min(h, DIB.Height))
            Else
                r1 = New RectangleF(0, 0, Math.Min(w, DIB.Width), Math.Min(h, DIB.Height))
                r2 = New RectangleF(xp, yp - tmp3, Math.Min(w, DIB.Width), Math.Min(h, DIB.Height))
            End If
            gr.DrawImage(DIB, r2, r1, GraphicsUnit.Pixel)

        End Sub
        ''' <summary>
        ''' Working values for drawPerimeter, kept as fields and overwritten on each call.
        ''' </summary>
        Dim _rectangle As RectangleF
        Dim a As PointF, b As PointF, c As PointF, d As PointF
        Dim i As Single, j As Single
        Dim r1 As RectangleF, r2 As RectangleF
        ''' <summary>
        ''' Converts the four corners of Rectangle to pixels and outlines them with a translucent
        ''' dashed 3-pixel pen.
        ''' </summary>
        Private Sub drawPerimeter(ByVal gr As Graphics)
            _rectangle = Rectangle()
            a = New PointF(CAD.xToPix(_rectangle.X), CAD.yToPix(_rectangle.Y))
            b = New PointF(CAD.xToPix(_rectangle.X + _rectangle.Width), CAD.yToPix(_rectangle.Y))
            c = New PointF(CAD.xToPix(_rectangle.X + _rectangle.Width), CAD.yToPix(_rectangle.Y + _rectangle.Height))
            d = New PointF(CAD.xToPix(_rectangle.X), CAD.yToPix(_rectangle.Y + _rectangle.Height))
            Using p As New Pen(Color.FromArgb(100, 50, 150, 0), 3) With {
                    .DashStyle = Drawing2D.DashStyle.Dash
                }
                gr.DrawLine(p, a, b)
                gr.DrawLine(p, b, c)
                gr.DrawLine(p, c, d)
                gr.DrawLine(p, d, a)
            End Using

        End Sub

        ''' <summary>
        ''' Returns a new Bitmap of the same size that the caller owns and must dispose. The source
        ''' is drawn through an identity ColorMatrix whose alpha factor scales every pixel's
        ''' opacity.
        ''' </summary>
        Public Function SetImageOpacity(ByVal sourceImage As Image, ByVal opacityPercent As Single) As Bitmap
            ' Disegno immagine 100% trasparente
            Dim bm As New Bitmap(sourceImage.Width, sourceImage.Height)
            Using gr = Graphics.FromImage(bm)
                Using attr As New Imaging.ImageAttributes
                    Dim mx As New Imaging.ColorMatrix
                    ' Matrix33 multiplies alpha. For example, 40 percent gives 0.4, so an opaque
                    ' pixel (alpha 255) becomes alpha 102.
                    mx.Matrix33 = opacityPercent / 100.0F
                    attr.SetColorMatrix(mx)
                    gr.DrawImage(sourceImage,
                        New Rectangle(Point.Empty, bm.Size),
                        0, 0, bm.Width, bm.Height,
                        GraphicsUnit.Pixel, attr)
                End Using
            End Using
            Return bm
        End Function


        ''' <summary>
        ''' World-space bounds built from the raw X, Y, Width and Height, without the absolute
        ''' values Draw uses.
        ''' </summary>
        Public Overrides Function Rectangle() As RectangleF
            Rectangle = New RectangleF(X, Y, Width, Height)
        End Function

        ''' <summary>
        ''' There is no body, so the function returns the default value of GripResult.
        ''' </summary>
        Public Overrides Function OnGrip(ByVal x As Double, ByVal y As Double) As GripResult
        End Function

        Protected Overrides Function IsFilled() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Copies every property except CAD. The copy keeps the dcTemp binding set by the
        ''' constructor and gets its own copy of the image.
        ''' </summary>
        Public Overrides Function Clone() As Object
            Dim obj As New GCadPool With {
                .X = X,
                .Y = Y,
                .Width = Width,
                .Height = Height,
                .DIB = If(DIB Is Nothing, Nothing, CType(DIB.Clone(), Image)),
                .File = File,
                .Stretch = Stretch,
                .BackColor = BackColor,
                .ForeColor = ForeColor,
                .MaskColor = MaskColor,
                .yCentered = yCentered,
                .AlphaPercent = AlphaPercent,
                .Visible = Visible
                }
            Return obj
        End Function

        Public Overrides ReadOnly Property Vertex() As GCadPoint()
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        ''' <summary>
        ''' Corners in world units, going from (X, Y) up to (X, Y+Height), across to (X+Width,
        ''' Y+Height) and down to (X+Width, Y), with z = 0.
        ''' </summary>
        Public Overrides ReadOnly Property PerimeterPoits() As GCadPoint()
            Get
                Return New GCadPoint() {
                    New GCadPoint(X, Y, 0),
                    New GCadPoint(X, Y + Height, 0),
                    New GCadPoint(X + Width, Y + Height, 0),
                    New GCadPoint(X + Width, Y, 0)
                }
            End Get
        End Property
    End Class


    ' The PrintToRect class defines a rectangle area to print in
    ' an area to print text. The print process is driven by the rectangle
    ' it should not allow the print to escape in other area or set people
    ' for draw the block into the correct rectangle.
    ' This is a problem because the basic class it is not prepared
    ' for draw in a predefined rectangle, but it draw given a X,Y position
    ' and it has a bottom-left defined area...
    ' In this rappresentation the Y must be still at bottom left point in the screen
    ' but the align must be referred to top
    <Serializable()> Public Class GCadPrintToRect
        Inherits GCadObjBase

        ''' <summary>
        ''' Defaults: a black 12-unit Arial font, empty text, border width 1, a zero rectangle, and
        ''' near alignment on both axes.
        ''' </summary>
        Public Sub New()
            MyBase.New(ClassEnum.EnumObjectType.EPrintToText) 'Define the type of object, and call superclass to initializate fields.
            BorderWidth = 1
            TextColor = Color.Black
            Text = ""
            Font = New Font("ARIAL", 12)
            CAD = dcTemp
            XLeft = 0
            YTop = 0
            XRight = 0
            YBottom = 0
            Justification = 0
            VAlign = 0
        End Sub

        ''' <summary>
        ''' XLeft/XRight and YTop/YBottom are world coordinates of the text box edges. Draw maps
        ''' them through CAD.xToPix and CAD.yToPix.
        ''' </summary>
        Dim _XLeft As Single
        Public Property XLeft() As Single
            Get
                Return _XLeft
            End Get

            Set(ByVal Value As Single)
                _XLeft = Value
            End Set
        End Property
        Dim _YTop As Single
        Public Property YTop() As Single
            Get
                Return _YTop
            End Get

            Set(ByVal Value As Single)
                _YTop = Value
            End Set
        End Property

        Dim _XRight As Single
        Public Property XRight() As Single
            Get
                Return _XRight
            End Get

            Set(ByVal Value As Single)
                _XRight = Value
            End Set
        End Property
        Dim _YBottom As Single
        Public Property YBottom() As Single
            Get
                Return _YBottom
            End Get

            Set(ByVal Value As Single)
                _YBottom = Value
            End Set
        End Property


        ''' <summary>
        ''' The code reads 1 as centre and 2 as far (right); any other value is near (left).
        ''' </summary>
        Dim _Justification As Integer
        Public Property Justification() As Integer
            Get
                Return _Justification
            End Get

            Set(ByVal Value As Integer)
                _Justification = Value
            End Set
        End Property

        Dim _TextColor As Color
        Public Property TextColor() As Color
            Get
                Return _TextColor
            End Get

            Set(ByVal Value As Color)
                _TextColor = Value
            End Set
        End Property

        Dim _Text As String
        Public Property Text() As String
            Get
                Return _Text
            End Get

            Set(ByVal Value As String)
                _Text = Value
            End Set
        End Property

        Dim _Font As Font
        Public Property Font() As Font
            Get
                Return _Font
            End Get

            Set(ByVal Value As Font)
                _Font = Value
            End Set
        End Property

        ''' <summary>
        ''' Used only as the pen width of the non-debug border.
        ''' </summary>
        Dim _BorderWidth As Single
        Public Property BorderWidth() As Single
            Get
                Return _BorderWidth
            End Get

            Set(ByVal Value As Single)
                _BorderWidth = Value
            End Set
        End Property

        Dim _showBorder As Boolean
        Public Property showBorder() As Boolean
            Get
                Return _showBorder
            End Get

            Set(ByVal Value As Boolean)
                _showBorder = Value
            End Set
        End Property

        ''' <summary>
        ''' The code reads 1 as centre and 2 as far (bottom); any other value is near (top).
        ''' </summary>
        Dim _VAlign As Integer
        Public Property VAlign() As Integer
            Get
                Return _VAlign
            End Get

            Set(ByVal Value As Integer)
                _VAlign = Value
            End Set
        End Property
        Public Overrides Function Rectangle() As RectangleF
            ' The origin is (XLeft, YBottom); width and height come from Distanza_Single between
            ' the two x edges and the two y edges.
            Rectangle = New RectangleF(XLeft, YBottom, Distanza_Single(XRight, 0, XLeft, 0), Distanza_Single(0, YBottom, 0, YTop))
        End Function

        Public Overrides Sub Draw()
            ' Font.Size is treated as a world length and converted to a pixel length using the
            ' difference from BaseYToPix(0). That pixel count is then used as a point size below.
            Dim fontSize As Single = Math.Abs(BaseYToPix(Font.Size()) - BaseYToPix(0))
            Dim fo As Font
            Dim br As Brush = New SolidBrush(TextColor)
            Dim sfont As Single
            ' In print preview the size is also multiplied by CAD.Eye and divided by
            ' CAD.PrinterScaleUser.
            If CAD.PrintPreview Then
                sfont = fontSize * CAD.Eye / CAD.PrinterScaleUser
                ' Sizes below 0.01 or above 500 skip drawing entirely. The brush is disposed first
                ' because nothing else would release it on this early return.
                If sfont < 0.01 Or sfont > 500 Then br.Dispose() : Return
                fo = New Font(Font.Name(), sfont, Font.Style(), GraphicsUnit.Point)
            Else
                sfont = fontSize
                If sfont < 0.01 Or sfont > 500 Then br.Dispose() : Return
                fo = New Font(Font.Name(), sfont, Font.Style(), GraphicsUnit.Point)
            End If

            Dim gr As Graphics = CAD.getGraphics()

            Dim gs As System.Drawing.Drawing2D.GraphicsState = gr.Save()
            Dim r As RectangleF
            ' The layout rectangle's top comes from YTop when not inverted and from YBottom when
            ' inverted. Its width and height are Distanza_Single of the pixel-mapped edges.
            If (Not IsInverted) Then
                r = New RectangleF(CAD.xToPix(XLeft), CAD.yToPix(YTop), Distanza_Single(CAD.xToPix(XRight), 0, CAD.xToPix(XLeft), 0), Distanza_Single(0, CAD.yToPix(YBottom), 0, CAD.yToPix(YTop)))

            Else
                r = New RectangleF(CAD.xToPix(XLeft), CAD.yToPix(YBottom), Distanza_Single(CAD.xToPix(XRight), 0, CAD.xToPix(XLeft), 0), Distanza_Single(0, CAD.yToPix(YTop), 0, CAD.yToPix(YBottom)))
            End If

            Dim sf As StringFormat = New StringFormat

            ' Justification and VAlign map to StringFormat alignment, so text is wrapped and
            ' aligned inside r rather than placed at a point.
            Select Case Justification
                Case 1
                    sf.Alignment = StringAlignment.Center
                Case 2
                    sf.Alignment = StringAlignment.Far
                Case Else
                    sf.Alignment = StringAlignment.Near
            End Select

            Select Case VAlign
                Case 1
                    sf.LineAlignment = StringAlignment.Center
                Case 2
                    sf.LineAlignment = StringAlignment.Far
                Case Else
                    sf.LineAlignment = StringAlignment.Near
            End Select

            gr.DrawString(Text, fo, br, r, sf)
            ' Any transform is cleared and the state saved before drawing is restored, so the
            ' border and debug outline draw without it.
            gr.ResetTransform()
            gr.Restore(gs)
            ' The border and the debug outline both use Rectangle, so they follow the world box,
            ' not the layout rectangle r.
            If showBorder() Then
                DrawPerimeter(gr, False)
            End If
            If (CAD.DebugOn) Then
                DrawPerimeter(gr, True)
            End If

            ' The font, brush and StringFormat created in this call are released here; Font is
            ' untouched.
            fo.Dispose() : br.Dispose() : sf.Dispose()
        End Sub

        Dim _rectangle As RectangleF
        ''' <summary>
        ''' Public so callers can outline the box. With deb true it uses a translucent red dashed
        ''' 3-pixel pen; otherwise it uses a solid black pen of BorderWidth.
        ''' </summary>
        Public Sub DrawPerimeter(ByVal gr As Graphics, ByVal deb As Boolean)
            _rectangle = Rectangle()
            Dim a As PointF = New PointF(CAD.xToPix(_rectangle.X), CAD.yToPix(_rectangle.Y))
            Dim b As PointF = New PointF(CAD.xToPix(_rectangle.X + _rectangle.Width), CAD.yToPix(_rectangle.Y))
            Dim c As PointF = New PointF(CAD.xToPix(_rectangle.X + _rectangle.Width), CAD.yToPix(_rectangle.Y + _rectangle.Height))
            Dim d As PointF = New PointF(CAD.xToPix(_rectangle.X), CAD.yToPix(_rectangle.Y + _rectangle.Height))

            Dim p As Pen
            If deb Then
                p = New Pen(Color.FromArgb(100, 255, 0, 0), 3)
                p.DashStyle = Drawing2D.DashStyle.Dash
            Else
                p = New Pen(Color.Black)
                p.Width = BorderWidth
            End If

            gr.DrawLine(p, a, b)
            gr.DrawLine(p, b, c)
            gr.DrawLine(p, c, d)
            gr.DrawLine(p, d, a)
            p.Dispose()
        End Sub

        Protected Overrides Function IsFilled() As Boolean
            Return False
        End Function

        ' Implementazione interfaccia funzionale
        Public Overrides ReadOnly Property Vertex() As GCadPoint()
            Get
                ' Corners go anticlockwise in world terms: bottom-left, bottom-right, top-right,
                ' top-left. A new array is built on each read.
                Vertex = {New GCadPoint() With {.X = XLeft, .Y = YBottom},
                          New GCadPoint() With {.X = XRight, .Y = YBottom},
                           New GCadPoint() With {.X = XRight, .Y = YTop},
                           New GCadPoint() With {.X = XLeft, .Y = YTop}}
            End Get
        End Property
        Public Overrides ReadOnly Property PerimeterPoits As GCadPoint()
            Get
                ' Same four corners as Vertex, in the same order.
                Return Vertex
            End Get
        End Property
        ''' <summary>
        ''' There is no body, so the function returns the default value of GripResult.
        ''' </summary>
        Public Overrides Function OnGrip(ByVal x As Double, ByVal y As Double) As GripResult
        End Function
        Public Overrides Function Clone() As Object
            ' Font.Clone gives the copy its own Font instance, so disposing one object's font does
            ' not affect the other. CAD comes from the constructor, not from this object.
            Dim obj As New GCadPrintToRect With {
                .XLeft = XLeft,
                .YTop = YTop,
                .XRight = XRight,
                .YBottom = YBottom,
                .Font = CType(Font.Clone(), Font),
                .Text = Text,
                .TextColor = TextColor,
                .Justification = Justification,
                .VAlign = VAlign,
                .showBorder = showBorder,
                .BorderWidth = BorderWidth,
                .Visible = Visible
                }
            Return obj
        End Function
    End Class
End Namespace
