' Defines a drawable rectangle shape and a composite region shape for the CAD canvas. The
' rectangle keeps an insert point, a signed width and height, a rotation angle, border pen
' settings and one of several interior fills (none, bitmap texture, solid color, linear gradient,
' hatch). Draw turns these into pixels through the CAD object's coordinate functions and paints on
' the graphics it supplies, then may add grips and a debug outline. Vertex, PerimeterPoits and
' OnGrip all derive the same four corners from the insert point plus width and height, so grip
' indices match across them. The region holds a base shape and an ordered list of exclude, union
' and intersect steps, which every Draw replays in insertion order to build one GDI+ Region filled
' with a single color.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Math
Imports Dormeto.xDirectCad.DormeToCad

Namespace DormeToCad.Objects

    ''' <summary>
    ''' GCadRectangle
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class GCadRectangle
        Inherits GCadObjBase
        Implements IDisposable

#Region "ATTRIBUTI"

        'Property privati
        Private _InsertPoint As GCadPoint
        ''' <summary>
        ''' Rotation in degrees about the insert point; Draw negates it unless PubFun.IsInverted is
        ''' set, and both bounds functions always negate it.
        ''' </summary>
        Private _Angle As Single
        Private _BorderColor As Color
        ''' <summary>
        ''' Read as pixels when IsPixelWidth is true, otherwise as drawing units that Draw converts
        ''' through CAD.xToPix.
        ''' </summary>
        Private _BorderWidth As Single
        Private _BorderStyle As DashStyle
        ''' <summary>
        ''' Width and Height may be negative; corners are insert point plus these signed values,
        ''' while Draw paints with their absolute sizes and shifts the origin instead.
        ''' </summary>
        Private _Width As Single 'Larghezza rettangolo
        Private _Height As Single 'Altezza rettangolo
        'Gradiente
        Private _GradientMode As LinearGradientMode
        Private _GradientColor1 As Color
        Private _GradientColor2 As Color
        ''' <summary>
        ''' Percentage where 100 is fully opaque; the color and gradient fills scale it by 2.55 into
        ''' an alpha byte, e.g. 50 gives CInt(127.5) = 128. Values above 100 exceed 255, which
        ''' Color.FromArgb rejects with an ArgumentException.
        ''' </summary>
        Private _Transparency As Single
        'Riempimento col bitmap e colore
        Private _FillMode As ClassEnum.EnumFill
        ''' <summary>
        ''' Image file path that the Bitmap fill reopens on every Draw.
        ''' </summary>
        Private _FillTexture As String
        Private _FillColor As Color
        'Proprieta di campitura
        Private _hPName As String     'Pattern name
        Private _hPAngle As Single     'Pattern rotation angle
        Private _hPLineColor As Color     'Pattern line color
        Private _hPBackColor As Color     'Pattern background color
        Private _hPFactor As Single     'Factor scala
        ''' <summary>
        ''' Used as a flag: 0 means _hPName is a pattern file path, -1 (from setHatchPattern) means
        ''' it names pattern content, and Draw tests it against 0.
        ''' </summary>
        Private _hIsContent As Single     'TRUE se il dettaglio di campitura proviene dal contenuto del file associato al layer di lavoro

#End Region

#Region "IMPLEMENTAZIONI PUBLIC"

        ''' <summary>
        ''' Getter and setter pass the same GCadPoint reference, so a caller that edits the returned
        ''' point moves the rectangle.
        ''' </summary>
        Public Property InsertPoint() As GCadPoint
            Get
                Return Me._InsertPoint
            End Get
            Set(ByVal vect As GCadPoint)
                Me._InsertPoint = vect
            End Set
        End Property

        Public Property Angle() As Single
            Get
                Return Me._Angle
            End Get
            Set(ByVal value As Single)
                Me._Angle = value
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return Me._BorderColor
            End Get
            Set(ByVal value As Color)
                Me._BorderColor = value
            End Set
        End Property

        Public Property BorderWidth() As Single
            Get
                Return Me._BorderWidth
            End Get
            Set(ByVal value As Single)
                Me._BorderWidth = value
            End Set
        End Property

        Public Property BorderStyle() As DashStyle
            Get
                Return Me._BorderStyle
            End Get
            Set(ByVal value As DashStyle)
                Me._BorderStyle = value
            End Set
        End Property

        Public Property Width() As Single
            Get
                Return Me._Width
            End Get
            Set(ByVal value As Single)
                Me._Width = value
            End Set
        End Property

        Public Property Height() As Single
            Get
                Return Me._Height
            End Get
            Set(ByVal value As Single)
                Me._Height = value
            End Set
        End Property

        Public Property GradientMode() As LinearGradientMode
            Get
                Return Me._GradientMode
            End Get
            Set(ByVal value As LinearGradientMode)
                Me._GradientMode = value
            End Set
        End Property

        Public Property GradientColor1() As Color
            Get
                Return Me._GradientColor1
            End Get
            Set(ByVal value As Color)
                Me._GradientColor1 = value
            End Set
        End Property

        Public Property GradientColor2() As Color
            Get
                Return Me._GradientColor2
            End Get
            Set(ByVal value As Color)
                Me._GradientColor2 = value
            End Set
        End Property

        Public Property Transparency() As Single
            Get
                Return Me._Transparency
            End Get
            Set(ByVal value As Single)
                Me._Transparency = value
            End Set
        End Property

        Public Property FillMode() As ClassEnum.EnumFill
            Get
                Return Me._FillMode
            End Get
            Set(ByVal value As ClassEnum.EnumFill)
                Me._FillMode = value
            End Set
        End Property

        Public Property FillTexture() As String
            Get
                Return Me._FillTexture
            End Get
            Set(ByVal value As String)
                Me._FillTexture = value
            End Set
        End Property

        Public Property FillColor() As Color
            Get
                Return Me._FillColor
            End Get
            Set(ByVal value As Color)
                Me._FillColor = value
            End Set
        End Property

        ''' <summary>
        ''' New
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'GCadObjBase class constructor
            MyBase.New(ClassEnum.EnumObjectType.ERectangle)

            ' New rectangles measure BorderWidth in pixels, so zooming does not change border
            ' thickness until the flag is cleared.
            Me.IsPixelWidth = True

            'INITIALISE THE CLASS
            Me._InsertPoint = New GCadPoint
            Me._Angle = 0.0F
            Me._Width = 0.0F
            Me._Height = 0.0F
            Me._FillMode = ClassEnum.EnumFill.None 'INITIALISE FILL TYPE TO NONE
            Me._FillColor = Color.Transparent 'INITIALISE FILL COLOR TO TRANSPARENT
            Me._BorderColor = Color.Black 'INITIALISE BORDER COLOR TO BLACK
            Me.BorderStyle = DashStyle.Solid 'INITIALISE BORDER LINE TO FULL
            Me._FillTexture = "" 'INITIALISE FILL TEXTURE
            Me._GradientColor1 = Color.Blue 'INITIALISE GRADIENT COLOR TO BLUE
            Me.GradientColor2 = Color.Red 'INITIALISE GRADIENT COLOR TO RED
            Me._GradientMode = LinearGradientMode.Horizontal 'INITIALISE GRADIENT BRUSH TO HORIZONTAL
            ' 100 means opaque, so a fresh rectangle gets full alpha in color and gradient fills
            ' and the bitmap fill skips its fading pass.
            Me._Transparency = 100.0F 'INITIALISE TRANSPARENT LEVEL TO 100
            ' Draw, RectangleDrawn and DrawPerimeter all convert through CAD, so it must point at
            ' a live drawing context before any of them run.
            Me.CAD = PubFun.dcTemp
            Me.BorderWidth = 1.0F
            'Cam HatchPattern information
            Me._hPName = ""
            Me._hPAngle = 0.0F
            Me._hPLineColor = New Color
            Me._hPBackColor = New Color
            Me._hPFactor = 0.0F
            Me.IsPixelWidth = True
            ' 0 marks the hatch as file-based, matching the file-existence check in Draw.
            Me._hIsContent = 0.0F
        End Sub

        ''' <summary>
        ''' ' QUESTA FUNZIONE CALCOLA IL RETTANGOLO ESTERNO USATO PER IL RIDISEGNO E PER IL RILEVAMENTO DEL PUNTATORE DEL MOUSE 
        ''' </summary>
        ''' <returns>Rectangle F</returns>
        ''' <remarks></remarks>
        Public Overrides Function Rectangle() As RectangleF
            ' Corners are built in drawing units with the top edge at Y - |Height|; e.g. insert
            ' (10,20), width 5, height 4 gives (10,16), (15,16), (15,20), (10,20).
            Dim pts(3) As Point
            pts(0) = New Point(CInt(_InsertPoint.X), CInt(_InsertPoint.Y - Abs(Me._Height)))
            pts(1) = New Point(CInt(_InsertPoint.X + Me._Width), CInt(_InsertPoint.Y - Abs(Me._Height)))
            pts(2) = New Point(CInt(_InsertPoint.X + Me._Width), CInt(_InsertPoint.Y + Me._Height - Abs(Me._Height)))
            pts(3) = New Point(CInt(_InsertPoint.X), CInt(_InsertPoint.Y + Me._Height - Abs(Me._Height)))
            Dim pathTypes(3) As Byte
            ' The first point starts the figure and the other three are line segments, giving an
            ' open four-point path whose bounds are the same as the closed rectangle's.
            pathTypes(0) = CInt(PathPointType.Start)
            pathTypes(1) = CInt(PathPointType.Line)
            pathTypes(2) = CInt(PathPointType.Line)
            pathTypes(3) = CInt(PathPointType.Line)
            ' CInt rounds each coordinate to the nearest integer before the path is built, so the
            ' bounds come out in whole units.
            Dim gp As New GraphicsPath(pts, pathTypes)
            ' Translate, rotate, then translate back rotates the path about the insert point
            ' rather than about the origin.
            Dim matrix As New Matrix()
            matrix.Translate(_InsertPoint.X, _InsertPoint.Y)
            matrix.Rotate(-Me._Angle)
            matrix.Translate(-_InsertPoint.X, -_InsertPoint.Y)
            gp.Transform(matrix)
            ' GetBounds gives the axis-aligned box around the rotated corners, so it grows with
            ' rotation: a 5 x 4 box turned 90 degrees spans 4 x 5.
            Dim rect As RectangleF = gp.GetBounds
            ' The Y placed in the result is the box's Bottom (its largest Y), not its Top; for the
            ' unrotated example this returns (10, 20, 5, 4).
            Return New RectangleF(rect.Left, rect.Bottom, rect.Width, rect.Height)
        End Function

        ''' <summary>
        ''' Parametri RectangleF shall be always in class enum BaseUnit
        ''' </summary>
        ''' <returns>RectangleF</returns>
        ''' <remarks></remarks>
        Public Overrides Function RectangleDrawn() As System.Drawing.RectangleF
            ' Same corner construction as Rectangle but in pixels and with the signed Height; the
            ' rotation pivot is the insert point's own pixel position.
            Dim pts(3) As Point
            pts(0) = New Point(CInt(CAD.xToPix(_InsertPoint.X)), CInt(BaseYToPix(_InsertPoint.Y - Me._Height)))
            pts(1) = New Point(CInt(BaseXToPix(_InsertPoint.X + Me._Width)), CInt(BaseYToPix(_InsertPoint.Y - Me._Height)))
            pts(2) = New Point(CInt(BaseXToPix(_InsertPoint.X + Me._Width)), CInt(BaseYToPix(_InsertPoint.Y + Me._Height - Me._Height)))
            pts(3) = New Point(CInt(BaseXToPix(_InsertPoint.X)), CInt(BaseYToPix(_InsertPoint.Y + Me._Height - Me._Height)))
            Dim pathTypes(3) As Byte
            pathTypes(0) = CInt(PathPointType.Start)
            pathTypes(1) = CInt(PathPointType.Line)
            pathTypes(2) = CInt(PathPointType.Line)
            pathTypes(3) = CInt(PathPointType.Line)
            Dim gp As New GraphicsPath(pts, pathTypes)
            Dim matrix As New Matrix()
            matrix.Translate(_InsertPoint.xPix, _InsertPoint.yPix)
            matrix.Rotate(-Me._Angle)
            matrix.Translate(-_InsertPoint.xPix, -_InsertPoint.yPix)
            gp.Transform(matrix)
            Dim rect As RectangleF = gp.GetBounds
            ' As in Rectangle, the returned Y is the Bottom of the pixel bounds; the Gradient
            ' branch of Draw uses this box as its brush rectangle.
            Return New RectangleF(rect.Left, rect.Bottom, rect.Width, rect.Height)
        End Function

        ' DISEGNA IL RETTANGOLO SUL CONTESTO CORRENTE
        Public Overrides Sub Draw()
            Dim gr As Graphics
            Dim drawPen As Pen
            ' The pen is disposed at the end of Draw, or just before the early exit in the Hatch
            ' branch.
            drawPen = New Pen(Me._BorderColor)

            'Add BorderStyle and BorderWidth 180521
            drawPen.DashStyle = Me.BorderStyle

            ' A drawing-unit width becomes pixels as the gap between two converted points, e.g. 2
            ' units at 3 px per unit gives |6 - 0| = 6; a zero width keeps 0 and skips the
            ' conversion.
            If Not Me.IsPixelWidth AndAlso Me.BorderWidth <> 0 Then
                drawPen.Width = Abs(CAD.xToPix(Me.BorderWidth) - CAD.xToPix(0))
            Else
                drawPen.Width = Me.BorderWidth
            End If


            gr = CAD.getGraphics
            ' In print preview a pixel width is rescaled to printer space, e.g. 2 px at DpiX 96
            ' with PrinterScaleUser 48 gives 2 / 96 * 48 = 1.
            If CAD.PrintPreview Then
                If Me.IsPixelWidth Then
                    drawPen.Width = drawPen.Width / gr.DpiX * CAD.PrinterScaleUser
                End If
            End If

            ' The insert point in pixels is the anchor for every branch, both for unrotated
            ' drawing and as the rotation origin.
            Dim X As Single = _InsertPoint.xPix
            Dim Y As Single = _InsertPoint.yPix
            ' Sizes come from absolute values, so wpix and hpix are never negative; the sign of
            ' Width and Height only picks the offsets below.
            Dim wpix As Single = Abs(CAD.xToPix(Abs(Me._Width)) - CAD.xToPix(0))
            Dim hpix As Single = Abs(CAD.yToPix(Abs(Me._Height)) - CAD.yToPix(0))
            Dim offsetY As Single
            ' offsetY picks which side of Y the rectangle grows toward: without inversion a
            ' positive height draws from Y - hpix down to Y, and a negative one from Y downward;
            ' PubFun.IsInverted swaps these.
            If (PubFun.IsInverted) Then
                offsetY = 1 * If(Me.Height < 0, hpix, 0)
            Else
                offsetY = 1 * If(Me.Height < 0, 0, hpix)
            End If
            ' A negative width moves the left edge left by the full pixel width, e.g. width -5 at
            ' 3 px per unit draws from X - 15 to X.
            Dim offsetW As Single = (If(Me.Width < 0, wpix, 0))
            Select Case Me.FillMode
                Case ClassEnum.EnumFill.None
                    ' Unrotated shapes draw in place; rotated ones save the graphics state, move
                    ' the origin to the insert point, rotate, draw at local offsets, then restore
                    ' so later objects keep the old transform.
                    If Me._Angle = 0 Then
                        gr.DrawRectangle(drawPen, X - offsetW, Y - offsetY, wpix, hpix)
                    Else
                        Dim grsave As GraphicsState = gr.Save
                        ' Append puts this translation after any transform already on the
                        ' graphics, and the following RotateTransform prepends, so the rotation
                        ' turns about the insert point.
                        gr.TranslateTransform(X, Y, MatrixOrder.Append)
                        ' The rotation sign flips with the axis inversion so the on-screen turn
                        ' direction stays the same.
                        If Not PubFun.IsInverted Then
                            gr.RotateTransform(-Me._Angle)
                        Else
                            gr.RotateTransform(Me._Angle)
                        End If
                        gr.DrawRectangle(drawPen, 0 - offsetW, 0 - offsetY, wpix, hpix)
                        gr.Restore(grsave)
                    End If
                Case ClassEnum.EnumFill.Bitmap
                    ' The file is read again on each Draw; copying it into a new Bitmap and
                    ' disposing the source releases the file lock that a file-loaded Bitmap holds.
                    Dim srcBmp As New Bitmap(Me.FillTexture)
                    Dim Bmp As New Bitmap(srcBmp)
                    srcBmp.Dispose()
                    Dim myBrush As New TextureBrush(Bmp, WrapMode.Tile)
                    ' The alpha-fading pass runs only when Transparency is not exactly 100.
                    If Transparency <> 100 Then
                        ' The faded image is drawn into this copy so Bmp stays unchanged as the
                        ' source.
                        Dim imageSource As Bitmap = CType(Bmp.Clone(), Bitmap)
                        Dim colorMatrix As Single()() = New Single(4)() {}
                        colorMatrix(0) = New Single() {1, 0, 0, 0, 0}
                        colorMatrix(1) = New Single() {0, 1, 0, 0, 0}
                        colorMatrix(2) = New Single() {0, 0, 1, 0, 0}
                        ' Only the alpha row is scaled. Transparency 25 multiplies each pixel's
                        ' alpha by 0.25, and Transparency 0 multiplies it by 0.
                        colorMatrix(3) = New Single() {0, 0, 0, (Transparency) / 100, 0}
                        colorMatrix(4) = New Single() {0, 0, 0, 0, 1}

                        ' Create the ImageAttributes object and set the color matrix
                        Dim colorImageAttributes As New ImageAttributes()
                        colorImageAttributes.SetColorMatrix(
                        New ColorMatrix(colorMatrix),
                        ColorMatrixFlag.[Default],
                        ColorAdjustType.Bitmap)

                        ' Use the color bitmap to draw onto the target bitmap
                        Dim g As Graphics = Graphics.FromImage(imageSource)

                        ' Clearing to opaque white before drawing the faded image blends it toward
                        ' white, so lower transparency gives a paler texture rather than a
                        ' see-through one.
                        g.Clear(Color.White) ' Set your background color

                        ' Copy the rectangle of the image that is in the drawRect variable.        
                        g.DrawImage(
                        Bmp,
                        New System.Drawing.Rectangle(0, 0, Bmp.Width, Bmp.Height),
                        0,
                        0,
                        Bmp.Width,
                        Bmp.Height,
                        GraphicsUnit.Pixel,
                        colorImageAttributes)

                        g.Dispose()
                        colorImageAttributes.Dispose()
                        myBrush.Dispose()
                        ' The faded copy replaces the first brush, which is disposed first; a
                        ' TextureBrush built without a WrapMode tiles by default.
                        myBrush = New TextureBrush(imageSource)
                        imageSource.Dispose()
                    End If


                    Dim translateMatrix As New Matrix()
                    ' Moving the brush origin to the rectangle's corner anchors the tile pattern
                    ' to the shape, so it moves with the rectangle instead of staying fixed to the
                    ' canvas.
                    myBrush.TranslateTransform(X - offsetW, Y - offsetY)
                    If CAD.PrintPreview Then
                        ' In print preview the texture is scaled by the same factor on both axes
                        ' so tiles keep their on-screen size on the printer.
                        myBrush.ScaleTransform(Utilities.ImagePrintScaleFactor(CAD, gr), Utilities.ImagePrintScaleFactor(CAD, gr))
                    End If
                    If Me._Angle = 0 Then
                        ' Here the border is drawn before the fill, so the fill covers the inner
                        ' half of the border; the Color and Hatch branches fill first and stroke
                        ' last.
                        gr.DrawRectangle(drawPen, X - offsetW, Y - offsetY, wpix, hpix)
                        gr.FillRectangle(myBrush, X - offsetW, Y - offsetY, wpix, hpix)
                    Else
                        Dim grsave As GraphicsState = gr.Save
                        gr.TranslateTransform(X, Y, MatrixOrder.Append)
                        If Not PubFun.IsInverted Then
                            gr.RotateTransform(-Me._Angle)
                        Else
                            gr.RotateTransform(Me._Angle)
                        End If
                        gr.DrawRectangle(drawPen, 0 - offsetW, 0 - offsetY, wpix, hpix)
                        gr.FillRectangle(myBrush, 0 - offsetW, 0 - offsetY, wpix, hpix)
                        gr.Restore(grsave)
                    End If
                    myBrush.Dispose()
                    Bmp.Dispose()

                Case ClassEnum.EnumFill.Color
                    ' Alpha comes from Transparency as described at its field; only the fill is
                    ' faded, while the border pen stays opaque.
                    Dim b As New SolidBrush(Color.FromArgb(CInt(Me._Transparency * 2.55), Me.FillColor))
                    If Me._Angle = 0 Then
                        gr.FillRectangle(b, X - offsetW, Y - offsetY, wpix, hpix)
                        gr.DrawRectangle(drawPen, X - offsetW, Y - offsetY, wpix, hpix)
                    Else
                        Dim grsave As GraphicsState = gr.Save
                        gr.TranslateTransform(X, Y, MatrixOrder.Append)
                        If Not PubFun.IsInverted Then
                            gr.RotateTransform(-Me._Angle)
                        Else
                            gr.RotateTransform(Me._Angle)
                        End If
                        gr.FillRectangle(b, 0 - offsetW, 0 - offsetY, wpix, hpix)
                        gr.DrawRectangle(drawPen, 0 - offsetW, 0 - offsetY, wpix, hpix)
                        gr.Restore(grsave)
                    End If
                    b.Dispose()

                Case ClassEnum.EnumFill.Gradient
                    ' LinearGradientBrush throws on a rectangle with zero width or height, so a
                    ' degenerate shape draws nothing here, border included; RectangleDrawn is
                    ' recomputed on each use.
                    If RectangleDrawn.Width > 0 Then
                        If RectangleDrawn.Height > 0 Then
                            ' The gradient spans the rotated shape's axis-aligned pixel box, so
                            ' for a rotated rectangle it runs across that wider box rather than
                            ' along the shape's own edges.
                            Dim b As New LinearGradientBrush(RectangleDrawn,
                                                         Color.FromArgb(CInt(Me._Transparency * 2.55), Me._GradientColor1),
                                                         Color.FromArgb(CInt(Me._Transparency * 2.55), Me._GradientColor2),
                                                         Me._GradientMode)
                            If Me._Angle = 0 Then
                                gr.DrawRectangle(drawPen, X - offsetW, Y - offsetY, wpix, hpix)
                                gr.FillRectangle(b, X - offsetW, Y - offsetY, wpix, hpix)
                            Else
                                Dim grsave As GraphicsState = gr.Save
                                gr.TranslateTransform(X, Y, MatrixOrder.Append)
                                If Not PubFun.IsInverted Then
                                    gr.RotateTransform(-Me._Angle)
                                Else
                                    gr.RotateTransform(Me._Angle)
                                End If
                                gr.DrawRectangle(drawPen, 0 - offsetW, 0 - offsetY, wpix, hpix)
                                gr.FillRectangle(b, 0 - offsetW, 0 - offsetY, wpix, hpix)
                                gr.Restore(grsave)
                            End If
                            b.Dispose()
                        End If
                    End If
                Case ClassEnum.EnumFill.Hatch
                    'verifico l'esistenza del file di campitura
                    If Not Me._hIsContent AndAlso Not File.Exists(Me._hPName) Then
                        'Attenzione il file di campitura non esiste
                        drawPen.Dispose()
                        ' Leaving through END_FCT skips the grips and the debug outline as well as
                        ' the fill.
                        GoTo END_FCT
                    End If
                    ' The flag picks whether the pattern is built from named content or loaded
                    ' from the file; Using disposes the brush on every path out of the block.
                    Using fillBrush As TextureBrush = If(Me._hIsContent <> 0,
                        HatchPattern.PatternFromHatchContent(Me._hPName, Me._hPAngle, Me._hPLineColor, Me._hPBackColor, Me._hPFactor),
                        HatchPattern.PatternFromFile(Me._hPName, Me._hPAngle, Me._hPLineColor, Me._hPBackColor, Me._hPFactor))

                        'custom scale user setting
                        If CAD.PrintPreview Then
                            ' Print preview scales the hatch texture by the same factor as the
                            ' bitmap fill.
                            fillBrush.ScaleTransform(Utilities.ImagePrintScaleFactor(CAD, gr), Utilities.ImagePrintScaleFactor(CAD, gr))
                        End If
                        If Me._Angle = 0 Then
                            gr.FillRectangle(fillBrush, X - offsetW, Y - offsetY, wpix, hpix)
                            gr.DrawRectangle(drawPen, X - offsetW, Y - offsetY, wpix, hpix)
                        Else
                            Dim grsave As GraphicsState = gr.Save
                            gr.TranslateTransform(X, Y, MatrixOrder.Append)
                            If Not PubFun.IsInverted Then
                                gr.RotateTransform(-Me._Angle)
                            Else
                                gr.RotateTransform(Me._Angle)
                            End If
                            gr.FillRectangle(fillBrush, 0 - offsetW, 0 - offsetY, wpix, hpix)
                            gr.DrawRectangle(drawPen, 0 - offsetW, 0 - offsetY, wpix, hpix)
                            gr.Restore(grsave)
                        End If
                    End Using
            End Select

            ' Grips are drawn after the fill and border so they stay on top.
            If Me.ShowGrips Then
                Me.DrawGrips()
            End If
            ' In debug mode the axis-aligned bounds from Rectangle are outlined to show the area
            ' used for hit testing.
            If CAD.DebugOn Then
                DrawPerimeter(gr)
            End If

            drawPen.Dispose()

            'RETURN
END_FCT:
            Exit Sub
        End Sub

        Private Sub DrawPerimeter(ByVal gr As Graphics)
            Dim rect As RectangleF = Me.Rectangle
            Dim l1 As New PointF(CAD.xToPix(rect.X), CAD.yToPix(rect.Y))
            Dim l2 As New PointF(CAD.xToPix(rect.X + rect.Width), CAD.yToPix(rect.Y))
            Dim l3 As New PointF(CAD.xToPix(rect.X + rect.Width), CAD.yToPix(rect.Y + rect.Height))
            Dim l4 As New PointF(CAD.xToPix(rect.X), CAD.yToPix(rect.Y + rect.Height))
            Using drwPen As New Pen(Color.Violet, 3) With {.DashStyle = DashStyle.Dash}
                gr.DrawLine(drwPen, l1, l2)
                gr.DrawLine(drwPen, l2, l3)
                gr.DrawLine(drwPen, l3, l4)
                gr.DrawLine(drwPen, l4, l1)
            End Using
        End Sub

        'QUESTA FUNZIONE DISEGNA LA GRIGLIA PER IL RETTANGOLO
        Public Sub DrawGrips()
            'PER MODIFICARE LA LARGHEZZA E LA TIPOLOGIA DI RILEVAMENTO DI UN VERTICE
            Dim gripPnt() As GCadPoint = {Me._InsertPoint,
                                   CType(Me._InsertPoint.Clone, GCadPoint),
                                   CType(Me._InsertPoint.Clone, GCadPoint),
                                   CType(Me._InsertPoint.Clone, GCadPoint)}

            ' Corners go in the order insert, +Width, +Width+Height, +Height, e.g. insert (0,0),
            ' width 5, height 4 gives (0,0), (5,0), (5,4), (0,4).
            gripPnt(1).X += Me._Width
            gripPnt(2).X += Me._Width
            gripPnt(2).Y += Me._Height
            gripPnt(3).Y += Me._Height
            For i As Integer = 0 To gripPnt.Length - 1
                With gripPnt(i)
                    ' Element 0 is the stored insert point itself, so this size and color are also
                    ' written onto the rectangle's own insert point.
                    .Width = 4 'Dimensione grigila
                    .Color = Color.Black 'Colore Grigila
                    .DrawGrip()
                End With
            Next

        End Sub

        Protected Overrides Function IsFilled() As Boolean
            ' Compares the enum's numeric value with 0, so any non-zero fill mode reports the
            ' shape as filled.
            Return (Me._FillMode <> 0)
        End Function

        Public Overrides ReadOnly Property Vertex() As GCadPoint()
            Get
                ' Same order as DrawGrips; element 0 is the live insert point, so editing it moves
                ' the rectangle while edits to the other three are lost.
                Dim gripPnt() As GCadPoint = {Me._InsertPoint,
                                   CType(Me._InsertPoint.Clone, GCadPoint),
                                   CType(Me._InsertPoint.Clone, GCadPoint),
                                   CType(Me._InsertPoint.Clone, GCadPoint)}
                gripPnt(1).X += Me._Width
                gripPnt(2).X += Me._Width
                gripPnt(2).Y += Me._Height
                gripPnt(3).Y += Me._Height
                Return gripPnt
            End Get
        End Property

        Public Overrides ReadOnly Property PerimeterPoits() As GCadPoint()
            Get
                Dim gripPnt() As GCadPoint = {Me._InsertPoint,
                                   CType(Me._InsertPoint.Clone, GCadPoint),
                                   CType(Me._InsertPoint.Clone, GCadPoint),
                                   CType(Me._InsertPoint.Clone, GCadPoint)}
                gripPnt(1).X += Me._Width
                gripPnt(2).X += Me._Width
                gripPnt(2).Y += Me._Height
                gripPnt(3).Y += Me._Height
                ' Array.Clone is shallow, so the returned element 0 is still the live insert
                ' point.
                Return CType(gripPnt.Clone, GCadPoint())
            End Get
        End Property

        Public ReadOnly Property HatchPatternName() As String
            Get
                Return Me._hPName
            End Get
        End Property

        Public Sub setHatchPatternFromFile(ByVal fileName As String, ByVal rotation As Single, ByVal lineColor As Color, ByVal fillColor As Color, ByVal factor As Single)
            If fileName IsNot Nothing AndAlso fileName <> "" AndAlso File.Exists(fileName) Then
                Me._hPName = fileName
                Me._hPAngle = rotation
                Me._hPLineColor = lineColor
                Me._hPBackColor = fillColor
                Me._hPFactor = factor
                Me._hIsContent = 0.0F
            End If
        End Sub

        Public Sub setHatchPattern(ByVal fileName As String, ByVal rotation As Single, ByVal lineColor As Color, ByVal fillColor As Color, ByVal factor As Single)
            Me._hPName = fileName
            Me._hPAngle = rotation
            Me._hPLineColor = lineColor
            Me._hPBackColor = fillColor
            Me._hPFactor = factor
            Me._hIsContent = -1.0F
        End Sub

        ''' <summary>
        ''' QUESTA FUNZIONE VERIFICA SE IL CURSORE DEL MOUSE SI TROVA SU UN VERTICE DELL'OGGETTO
        ''' </summary>
        ''' <param name="x">Coordinata X cursore xPix</param>
        ''' <param name="y">Coordinata Y cursore yPix</param>
        ''' <returns>
        ''' x, y    :Coordinate GCadPoint
        ''' VertIdx :se >= 0 alloda il mouse si trova su un vertice dell'oggetto,  
        '''           in questo caso OnGrip contiene le coordinte del vertice
        '''           altrimenti se è < 0 significa che il cursore non si trova su nessun veretice
        ''' ObjID   :Identificativo oggetto
        ''' </returns>
        ''' <remarks></remarks>

        Public Overrides Function OnGrip(ByVal x As Double, ByVal y As Double) As GripResult
            Dim gripPnt() As GCadPoint
            ' Hidden grips can never be hit, so the caller gets Nothing.
            If Not ShowGrips Then Return Nothing
            gripPnt = Me.PerimeterPoits
            Dim gr As GripResult
            ' Corners are tested in order 0 to 3 and the first hit wins; VertIdx uses the same
            ' index order as Vertex.
            For i As Integer = 0 To gripPnt.Length - 1
                ' Each corner is made grip-enabled so its own OnGrip does the hit test, and
                ' because element 0 is the insert point that point keeps the flag afterwards.
                gripPnt(i).ShowGrips = True 'true abilita la gestione modifica afferrando un grip ovvero la funzione modifica
                gr = gripPnt(i).OnGrip(x, y)
                If gr.Valid Then
                    gr.ObjID = Me.ID
                    gr.VertIdx = i
                    Return gr
                End If
            Next
            ' With no hit this returns the result of the last corner test, whose Valid flag is
            ' false.
            Return gr
        End Function

        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            ' Only fields are reset, since Draw creates and disposes every pen and brush within
            ' one call and nothing unmanaged is kept between calls.
            If Not Me.disposedValue Then
                Me._InsertPoint = Nothing
                Me._Angle = 0
                Me._Width = 0
                Me._Height = 0
                Me._FillMode = ClassEnum.EnumFill.None
                Me._FillColor = Nothing
                Me._BorderColor = Nothing
                Me.BorderStyle = Nothing
                Me._FillTexture = ""
                Me._GradientColor1 = Nothing
                Me.GradientColor2 = Nothing
                Me._GradientMode = Nothing
                Me._Transparency = 0
                Me.CAD = Nothing
                'Cam HatchPattern information
                Me._hPName = ""
                Me._hPAngle = 0.0F
                Me._hPLineColor = Nothing
                Me._hPBackColor = Nothing
                Me._hPFactor = 0.0F
            End If
            ' Set after the check so that later Dispose calls do nothing.
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        Private disposedValue As Boolean ' Per rilevare le chiamate ridondanti
        ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            ' Non modificare questo codice. Inserire il codice di pulitura in Dispose().
            Dispose(True)
        End Sub
#End Region

        ''' <summary>
        ''' The insert point is cloned so the copy moves on its own; CAD comes from the constructor,
        ''' not from this object.
        ''' </summary>
        Public Overrides Function Clone() As Object
            Dim objRectangle As New GCadRectangle
            objRectangle.InsertPoint = CType(Me.InsertPoint.Clone, GCadPoint)
            objRectangle.Angle = Me.Angle
            objRectangle.Width = Me.Width
            objRectangle.Height = Me.Height
            objRectangle.FillMode = Me.FillMode
            objRectangle.FillColor = Me.FillColor
            objRectangle.BorderColor = Me.BorderColor
            objRectangle.BorderStyle = Me.BorderStyle
            objRectangle.FillTexture = Me.FillTexture
            objRectangle.GradientColor1 = Me.GradientColor1
            objRectangle.GradientColor2 = Me.GradientColor2
            objRectangle.GradientMode = Me.GradientMode
            objRectangle.Transparency = Me.Transparency

            objRectangle.LayerName = Me.LayerName
            objRectangle.Name = Me.Name
            objRectangle.Tag = Me.Tag

            'Cam aggiunta dei colori del contenuto partendo da un file di campitura
            objRectangle._hPName = Me._hPName
            objRectangle._hPAngle = Me._hPAngle
            objRectangle._hPLineColor = Me._hPLineColor
            objRectangle._hPBackColor = Me._hPBackColor
            objRectangle._hPFactor = Me._hPFactor
            objRectangle.IsPixelWidth = Me.IsPixelWidth
            objRectangle.BorderWidth = Me.BorderWidth
            objRectangle._hIsContent = Me._hIsContent
            objRectangle.Visible = Me.Visible

            Return objRectangle
        End Function

        ''' <summary>
        ''' Defaults to False for an auto-property, but the constructor sets it to True.
        ''' </summary>
        Public Property IsPixelWidth As Boolean

#End Region

    End Class

    ''' <summary>
    ''' Represents a closed region defined by composing together closed shape objects
    ''' </summary>
    <Serializable()>
    Public Class GCadRegion
        Inherits GCadObjBase

        ''' <summary>
        ''' The region reports this shape's vertices, perimeter and bounds as its own, so the
        ''' combine steps do not affect grips or hit bounds.
        ''' </summary>
        Private base As GCadObjBase

        ''' <summary>
        ''' Pairs a shape with the way it combines into the region; both are fixed once it is built.
        ''' </summary>
        Private Class Operation

            Public ReadOnly Action As Actions
            Private _GCObj As GCadObjBase

            Public ReadOnly Property GCObj As GCadObjBase
                Get
                    Return Me._GCObj
                End Get
            End Property

            Public Sub New(obj As GCadObjBase, action As Actions)
                Me._GCObj = obj
                Me.Action = action
            End Sub

            Enum Actions
                EXCLUDE
                UNION
                INTERSECT
            End Enum
        End Class

        ''' <summary>
        ''' Steps apply in insertion order, and order changes the result: excluding a square then
        ''' adding it back keeps it, while the reverse removes it.
        ''' </summary>
        Private OpList As New LinkedList(Of Operation)
        ''' <summary>
        ''' Only colour used to paint the region; Draw strokes no border.
        ''' </summary>
        Public fillColor As Color = Color.Black


        Overrides ReadOnly Property Vertex As GCadPoint()
            Get
                Return base.Vertex
            End Get
        End Property

        Overrides ReadOnly Property PerimeterPoits As GCadPoint()
            Get
                Return base.PerimeterPoits
            End Get
        End Property

        Public Sub New(obj As GCadObjBase)
            MyBase.New(ClassEnum.EnumObjectType.ERegion)
            ' Only IRegionable shapes can give Draw a GDI+ Region, so the check happens here
            ' instead of when drawing.
            If Not TypeOf obj Is IRegionable Then
                Throw New ArgumentException()
            End If

            Me.base = obj
            Me.CAD = PubFun.dcTemp
        End Sub

        Public Sub New(obj As GCadObjBase, fillColor As Color)
            Me.New(obj)
            Me.fillColor = fillColor
        End Sub


        ''' <summary>
        ''' Make the region and render on screen
        ''' </summary>
        ''' 
        Public Overrides Sub Draw()
            ' The region is rebuilt from the current shapes on every Draw, so later edits to the
            ' base or member shapes show on the next redraw.
            Dim obj As IRegionable = CType(Me.base, IRegionable)
            ' Each step combines in place into this one Region, starting from the base shape.
            Dim reg As Region = obj.GetRegion()
            For Each op As Operation In OpList
                obj = CType(op.GCObj, IRegionable)

                Select Case op.Action
                    Case Operation.Actions.EXCLUDE
                        reg.Exclude(obj.GetRegion())
                    Case Operation.Actions.UNION
                        reg.Union(obj.GetRegion())
                    Case Operation.Actions.INTERSECT
                        reg.Intersect(obj.GetRegion())
                    Case Else
                        Throw New NotImplementedException()
                End Select
            Next

            ' The combined region is filled only, with no border, grips or debug outline.
            Dim g As Graphics = CAD.getGraphics()
            Using b As New SolidBrush(fillColor)
                g.FillRegion(b, reg)
            End Using
        End Sub

        Public Overrides Function Rectangle() As System.Drawing.RectangleF
            Return base.Rectangle
        End Function

        ''' <summary>
        ''' Returns Nothing for any point, so a region's grips can never be picked.
        ''' </summary>
        Public Overrides Function OnGrip(x As Double, y As Double) As GripResult

            Return Nothing
        End Function

        Public Overrides Function Clone() As Object
            ' The base and every step's shape are cloned, and the steps are replayed through the
            ' public methods in their original order, so the copy shares no shapes and gives the
            ' same region.
            Dim vRegion As New GCadRegion(CType(base.Clone(), GCadObjBase), fillColor)
            For Each op As Operation In getOperationsList()
                If op.Action = Operation.Actions.EXCLUDE Then
                    vRegion.exclude(CType(op.GCObj.Clone, GCadObjBase))
                ElseIf op.Action = Operation.Actions.UNION Then
                    vRegion.union(CType(op.GCObj.Clone, GCadObjBase))
                ElseIf op.Action = Operation.Actions.INTERSECT Then
                    vRegion.intersect(CType(op.GCObj.Clone, GCadObjBase))
                Else
                    Throw New NotImplementedException()
                End If
            Next
            vRegion.Visible = Me.Visible
            Return vRegion
        End Function

        ''' <summary>
        ''' exclude, union and intersect differ only in the action they append; each rejects shapes
        ''' that are not IRegionable before the list changes.
        ''' </summary>
        Public Sub exclude(obj As GCadObjBase)
            If Not TypeOf obj Is IRegionable Then
                Throw New ArgumentException()
            End If

            OpList.AddLast(New Operation(obj, Operation.Actions.EXCLUDE))
        End Sub

        Public Sub union(obj As GCadObjBase)
            If Not TypeOf obj Is IRegionable Then
                Throw New ArgumentException()
            End If

            OpList.AddLast(New Operation(obj, Operation.Actions.UNION))
        End Sub

        Public Sub intersect(obj As GCadObjBase)
            If Not TypeOf obj Is IRegionable Then
                Throw New ArgumentException()
            End If

            OpList.AddLast(New Operation(obj, Operation.Actions.INTERSECT))
        End Sub


        Protected Overrides Function IsFilled() As Boolean
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Returns the live list, not a copy, so changes made through it alter what Draw combines.
        ''' </summary>
        Private Function getOperationsList() As LinkedList(Of Operation)
            Return Me.OpList
        End Function
    End Class
End Namespace
