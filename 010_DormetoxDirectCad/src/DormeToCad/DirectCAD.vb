' Drawing engine behind a Canvas control: it keeps a list of GCadObjBase shapes and a list of
' layers, maps between world coordinates and canvas pixels, and paints the shapes into the
' DrawBuffer bitmap or onto a printer page. View methods such as SetBoxWindow, SetBoxViewPort,
' SetView, Zoom, DinamicPAN and WhellZoom change RectWorldSpace and PScale. SetViewPort then fits
' the world window to the pixel aspect ratio and derives the scale Eye that every pixel and world
' conversion uses. DrawAll rebuilds the bitmap, or uses the printer page, draws each visible shape
' that meets the clip through the shared Graphics _g, recomputes the extents and raises
' PaintComplete. Add methods store shapes for the next DrawAll, Draw methods wire a throwaway
' shape to PaintComplete and call its Invalidate, and dw methods either store or paint depending
' on UseBuffer, extent capture and whether a redraw is running. The view setters, Zoom and DrawAll
' do nothing until mbInit is set by the canvas constructor or Init.
Option Explicit On
Imports netDxf
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Dormeto.xDirectCad.DormeToCad.Elements
Imports Dormeto.xDirectCad.DormeToCad.Objects
Namespace DormeToCad
Public Class DirectCAD
    ''' <summary>
    ''' Marked Serializable so that a shape list and a layer list can travel through binary
    ''' serialization together as one object graph.
    ''' </summary>
    <Serializable>
    Private Class ObjectsBuffer
        Public Shapes As List(Of GCadObjBase)
        Public Layers As List(Of GCadLayer)
    End Class

    ''' <summary>
    ''' Small geometry helper exposed through the GCadMath field; it unpacks GCad types into the
    ''' plain values that MathModule works with.
    ''' </summary>
    Public Class _GCadMath
        Public Function Distance2D(ByVal p1 As GCadPoint, ByVal p2 As GCadPoint) As Double
            Return MathModule.Distanza_Single(p1.X, p1.Y, p2.X, p2.Y)
        End Function

        ''' <summary>
        ''' Builds a right triangle from the line's two ends and the corner (end X, start Y), so the
        ''' angle CalcolaAngolo returns is taken against a horizontal leg through the start point.
        ''' </summary>
        Public Function GetAngle(ByVal ln As GCadLine) As Single
            Dim startP As New PointF(ln.StartPoint.X, ln.StartPoint.Y)
            Dim endP As New PointF(ln.EndPoint.X, ln.EndPoint.Y)
            Dim cornerP As New PointF(ln.EndPoint.X, ln.StartPoint.Y)
            Return MathModule.CalcolaAngolo(startP, endP, cornerP)
        End Function
    End Class

    ''' <summary>
    ''' Raised with DrawBuffer itself, not a copy, after a full screen redraw, after an immediate dw
    ''' draw outside a redraw, and whenever a shape wired through invalidated raises its Invalidated
    ''' event.
    ''' </summary>
    Public Event PaintComplete(ByVal sender As Object, ByVal Image As System.Drawing.Image)
    'Properties
    Public DrawBuffer As Bitmap
#Region "Enumerations"

    ''' <summary>
    ''' Commands for Zoom. Only LAST, NEXT, IN, OUT, EXTENTS, MAX and PRINTING change the window
    ''' there; the other values leave it as it is but still record it in the zoom history and
    ''' redraw.
    ''' </summary>
    Public Enum CmdViewing
        'zoom comands
        VIEW_ZOOM_IN = 1
        VIEW_ZOOM_OUT = 2
        VIEW_ZOOM_LAST = 3
        VIEW_ZOOM_EXTENTS = 4
        VIEW_FORCE_EXTENTS = 5
        VIEW_ZOOM_SELECTION = 6
        VIEW_ZOOM_WIDTH = 7
        VIEW_ZOOM_MAX = 8
        VIEW_ZOOM_NEXT
        VIEW_ZOOM_PRINTING
    End Enum


    ''' <summary>
    ''' Interaction mode held by the Tool property; this class stores the value and never branches
    ''' on it.
    ''' </summary>
    Public Enum EnumTool
        ENone
        EDynamicPolygon
        EZoomWindow
        EPan
        EDynamicZoom
        EAngleDistance
        EDynamicPan
        EPoint
        ELine
        EPolygon
        EPolyLine
        EText
        ERectangle
        ECircle
        EArc
        EPicture
        ESelection
        ESelectionRect
        EZoomPan
        EMove
        EMoveVert
        ERotate
        EGuideLine
        EDelete
        ESPLine
        EMeasure
        EDim
        EDimAlign
        EResizeCircle
        ETraslate
        EQuadrilatero
    End Enum
#End Region

    ''' <summary>
    ''' Cached pens that CreateNewBitmap rebuilds whenever their colour no longer matches BackColor
    ''' or ForeColor.
    ''' </summary>
    Private PenBackColor As Pen
    Private PenForeColor As Pen

    ''' <summary>
    ''' Reset to zero by Init.
    ''' </summary>
    Private MaxId As Long
    ''' <summary>
    ''' Read by AddLine: 1 puts an arrow anchor at the start, 2 at the end, 3 at both ends; any
    ''' other value leaves the line's caps untouched.
    ''' </summary>
    Public LineCapMode As Integer

#Region "Fill Gradient property"
    Public PathRetini As String = ""

    Public FillMode As Integer = 0
    Public FillRetino As String = ""
    Public FillStartColor As System.Drawing.Color = System.Drawing.Color.Transparent
    Public FillEndColor As System.Drawing.Color = System.Drawing.Color.Transparent
    Public FillOpacity As Integer = 0

#End Region
    ''' <summary>
    ''' Aspect given to points created by AddPoint and AddPointPx.
    ''' </summary>
    Public PointAspectDefault As GCadPoint.ShapeAspect
    Private Xmax As Single

#Region "Region Declares"
    Public DefaultDimType As EnumQuoteType
    ''' <summary>
    ''' Shared, so every DirectCAD instance reads and writes the same bounds. CalculateMaxExtends
    ''' resets it to the plus and minus 1E30 sentinels and grows it over the shapes; DrawObjects
    ''' outlines it when ShowExtents is on.
    ''' </summary>
    Protected Friend Shared Extends As ExtentsBounds
    ''' <summary>
    ''' Zoom history: Zoom adds every new window to it and steps back or forward through it for
    ''' VIEW_ZOOM_LAST and VIEW_ZOOM_NEXT.
    ''' </summary>
    Public ManageZoom As ClassUndoZoom = New ClassUndoZoom()
#End Region
#Region "Declare Variable"
    '***************************************************
    Protected Friend Shared RectWorldSpacePrint As RectangleF
    ''' <summary>
    ''' Checked by dwArc, dwDim, dwLine, dwPoint and dwPrint, which return Nothing while it is
    ''' False; the canvas constructor sets it to True.
    ''' </summary>
    Public Enabled As Boolean 'Or abilitato
    ''' <summary>
    ''' Either this or ShowRulers makes DrawAll call GridAndRulers.Draw after the shapes, except
    ''' during print pages and copy mode.
    ''' </summary>
    Public ShowGrid As Boolean
    Public ShowRulers As Boolean
    Private _GridAndRulers As GCadGridAndRulers = New GCadGridAndRulers(Me)
    ''' <summary>
    ''' Makes DrawObjects outline the Extends box with a dotted black rectangle on screen redraws;
    ''' print pages skip it.
    ''' </summary>
    Public ShowExtents As Boolean
    ''' <summary>
    ''' When set, SetViewPort limits LocalClipBox to the pixel rectangle of the drawing extents
    ''' instead of the whole viewport.
    ''' </summary>
    Public ClipToExtents As Boolean
    ''' <summary>
    ''' Set by SetViewPort to 100 times the smaller side of the world window, including its small
    ''' epsilon.
    ''' </summary>
    Public mScala As Double
    ''' <summary>
    ''' Set through ZoomCaptureExtents; while True the dw methods store shapes in the list instead
    ''' of painting them, just as UseBuffer makes them do.
    ''' </summary>
    Private mZoomCaptureExtents As Boolean
    Private rect As New RectXOR() 'Rettangolo modificato non per zoom
    '***************************************************
    Public OnDraw As Boolean
#End Region
#Region "Declare changeable Varible From Property"
    ''' <summary>
    ''' Raw pen width behind DrawWidth; the dw methods copy this field directly, so they see the
    ''' stored value rather than the getter's fallback.
    ''' </summary>
    Private mDrawWidth As Single 'Spessore della linea
    ''' <summary>
    ''' Gate for the view setters, Zoom, Cls, dwArc and the redraw; set by the canvas constructor
    ''' and by Init.
    ''' </summary>
    Private mbInit As Boolean
    Private mvarBackColor As Color 'local copy
    Private mvarForeColor As Color 'local copy
    ''' <summary>
    ''' Samples per control point in GetBezier: 4 control points at 20 give a buffer of 81 samples
    ''' and 80 returned points.
    ''' </summary>
    Public BezierQuality As Integer = 20
    Public DefaultBezierType As ClassEnum.EnumBezierType
    Public FontDefault As Font
    Public FontDefaultSizeF As Double
    Public FontDefaultVectorial As Boolean
    Public ActiveTag As String
    ''' <summary>
    ''' Handed on by Refresh.
    ''' </summary>
    Private m_Bitmap As Bitmap 'generico
    ''' <summary>
    ''' CurCLB is the pixel rectangle of RectMax, recomputed by SetViewPort, which first moves the
    ''' previous value into LastCLB.
    ''' </summary>
    Private CurCLB As RectangleF
    Private LastCLB As RectangleF
    ''' <summary>
    ''' Pen width copied into shapes made by the Add and Draw methods.
    ''' </summary>
    Private _PenWidth As Single
    ''' <summary>
    ''' Layer list; the canvas constructor and NewDocument seed it with layer "0", and DrawObjects
    ''' recreates that single layer if the list is Nothing.
    ''' </summary>
    Private _Layers As List(Of GCadLayer)
    ''' <summary>
    ''' Layer whose name the Add and Draw methods stamp on new shapes; it must be set before any of
    ''' them runs.
    ''' </summary>
    Private _activeLayer As GCadLayer
    ''' <summary>
    ''' Raised while the pan and zoom methods rebuild the window.
    ''' </summary>
    Private ScrollLock As Boolean
    ''' <summary>
    ''' World rectangle currently mapped onto PScale; as SetView and SetBoxWindow store it, X and Y
    ''' hold the minimum corner and Right and Bottom the maximum, whatever the screen orientation.
    ''' </summary>
    Friend RectWorldSpace As RectangleF
    ''' <summary>
    ''' Set to the extents' minimum corner by the centre-view methods.
    ''' </summary>
    Private Origine As Coord
    ''' <summary>
    ''' Copy of the window chosen by the centre-view methods.
    ''' </summary>
    Private RectOri As RectangleF
    ''' <summary>
    ''' Pixel viewport inside the canvas, stored by SetBoxViewPort; it is inset by GAP from the
    ''' client area.
    ''' </summary>
    Friend PScale As RectangleF
    ''' <summary>
    ''' Window in force before the last SetView.
    ''' </summary>
    Private LastView As RectangleF 'as Box
    ''' <summary>
    ''' Pixels per world unit. SetViewPort takes the smaller of the horizontal and vertical ratios
    ''' and copies it into both parts of PEye, so one scale serves both axes; Print in fast mode
    ''' sets Eye and PEye to 1.
    ''' </summary>
    Public PEye As Coord
    Public Eye As Double
    Private _tool As EnumTool
    ''' <summary>
    ''' Drawing extents in world units: set by SetBoxWindow and ZoomCaptureExtents and recomputed
    ''' from the shapes by CalculateMaxExtends.
    ''' </summary>
    Private RectMax As RectangleF
    ''' <summary>
    ''' SetViewPort clamps it so it starts no left of or above pixel 0 and is no wider or taller
    ''' than PScale.
    ''' </summary>
    Public LocalClipBox As RectangleF 'Rappresenta le dimensioni in pixel disegnabili sulla partcital-screen
    Private R As RkObj, t As RkObj
    ''' <summary>
    ''' World-unit counterpart of LocalClipBox, filled by SetViewPort.
    ''' </summary>
    Private RBox As RectangleF 'As RectangleF
    ''' <summary>
    ''' Target size of DrawBuffer; CreateNewBitmap rebuilds the bitmap whenever its size differs,
    ''' and a zero side turns the bitmap into 1 by 1.
    ''' </summary>
    Friend WBitmap As Integer = 1
    Friend HBitmap As Integer = 1

    ''' <summary>
    ''' Compared by IsRegistered against a fixed license text before any shape is drawn.
    ''' </summary>
    Private _License As String = ""
    ''' <summary>
    ''' While True, DrawAll skips the grid, rulers and PaintComplete.
    ''' </summary>
    Private _CopyMode As Boolean
    Private _name As String = "DC1"
    Private _TollerancePixel As Integer = 10
    Private _LineStyle As Integer = 0
    Private _shapeopen As Boolean
    ''' <summary>
    ''' True only while DrawAll runs. The dw methods check it so shapes created during a redraw are
    ''' painted rather than appended to the list being walked, which would make the For Each throw,
    ''' and so no PaintComplete fires mid-redraw.
    ''' </summary>
    Private DrawMode As Boolean
    Private p As Pen 'generico
    Private GAP As Integer = 0 'Definisce la distanza tra la canvas e l'origine di coordinate grafiche
    ''' <summary>
    ''' Graphics shared during a redraw or a print page. getGraphics hands it out; callers must not
    ''' dispose it, only the Graphics they get while it is Nothing. DrawAll disposes and clears it
    ''' at the end.
    ''' </summary>
    Private _g As Graphics
    ''' <summary>
    ''' Image cache keyed by file path, or by "@" plus an Image hash code; each cached Image is
    ''' shared by every GCadPool that asked for the same key.
    ''' </summary>
    Private Pool As New Dictionary(Of String, Image)
    ''' <summary>
    ''' Set by Print in fast mode for one job: DrawObjects then clips to 0, 0, fastW, fastH and,
    ''' with y upwards, the page is shifted down by fastH.
    ''' </summary>
    Private fastPrintEnabled As Boolean = False
    Private fastW As Integer
    Private fastH As Integer
    ''' <summary>
    ''' Per-page shape lists and the queue of page indexes that pd_PrintMultiPage consumes, one
    ''' index per printed page.
    ''' </summary>
    Private pagesObj As List(Of List(Of GCadObjBase))
    Private pagesQueue As Queue(Of Short)
    ''' <summary>
    ''' Shape list in drawing order: later entries are painted over earlier ones and
    ''' GetEntityFromPoint searches it from the end.
    ''' </summary>
    Private _ListaOggetti As List(Of GCadObjBase)
    ''' <summary>
    ''' Canvas that owns this engine; DrawAll calls into it on its first line, so it must be set
    ''' before any redraw.
    ''' </summary>
    Friend _ownerCanvas As Canvas
    Public mBufferState As String
    Public UseBuffer As Boolean
    ''' <summary>
    ''' While True, the ForeColor setter stores black whatever value it is given.
    ''' </summary>
    Public PrintMono As Boolean
    Public IsPrinting As Boolean
    ''' <summary>
    ''' True while a print page is drawn: getGraphics then returns PrintGr and DrawObjects keeps the
    ''' printer Graphics instead of building a new bitmap.
    ''' </summary>
    Public PrintPreview As Boolean = False
    ''' <summary>
    ''' Page size that CenterViewPrinting divides by PrinterScaleUser to get the world window for
    ''' one page.
    ''' </summary>
    Public PrintPreviewPage As RectangleF
    Public PrintingFlag As Boolean = False
#End Region
#Region "stampa"
    Public PrintGr As Graphics
    ''' <summary>
    ''' The Print methods attach their PrintPage handler only for the duration of each job.
    ''' </summary>
    Public WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Page units per world unit: a 200 by 300 page at scale 2 shows a 100 by 150 world window.
    ''' xPolyGon also scales pen widths by it in print preview.
    ''' </summary>
    Public PrinterScaleUser As Single

    ''' <summary>
    ''' Selects the branch in CenterViewPrinting: STANDARD anchors the page at the drawing's corner,
    ''' any other value centres the page on the drawing.
    ''' </summary>
    Friend PrinterDrawPositioning As PrintValues.DrawingPosition

    Friend PrinterOrientation As PrintValues.PageOrientation
#End Region
    Public DebugOn As Boolean
    Public _settingsDialog As cDialog
    ''' <summary>
    ''' Hidden form that ScreenDpiX uses as a Graphics source.
    ''' </summary>
    Private f As Form = New Form
    Public GCadMath As New _GCadMath

#Region "Proprieta'"
    Public Property GridAndRulers As GCadGridAndRulers
        Get
            Return _GridAndRulers
        End Get
        Set(value As GCadGridAndRulers)
            _GridAndRulers = value
        End Set
    End Property

    ''' <summary>
    ''' Width copied into shapes made by the Add and Draw methods; the dw methods use the DrawWidth
    ''' field instead.
    ''' </summary>
    Public Property PenWidth() As Single
        Get
            Return _PenWidth
        End Get
        Set(value As Single)
            _PenWidth = value
        End Set
    End Property

    Public Property License() As String
        Get
            Return _License
        End Get
        Set(value As String)
            _License = value
        End Set
    End Property
    Friend Property CopyMode() As Boolean
        Get
            Return _CopyMode
        End Get
        Set(value As Boolean)
            _CopyMode = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

    Public ReadOnly Property MaxExtendRect() As RectangleF
        Get
            Return New RectangleF(RectMax.X, RectMax.Y, RectMax.Width, RectMax.Height)
        End Get
    End Property

    Public Property TollerancePixel() As Integer
        Get
            Return _TollerancePixel
        End Get
        Set(value As Integer)
            _TollerancePixel = value
        End Set
    End Property

    Public Property LineStyle() As Integer
        Get
            Return _LineStyle
        End Get
        Set(value As Integer)
            _LineStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Maps LineStyle 1 to 5 to Dash, Dot, DashDot, DashDotDot and Custom; 0 and any other value
    ''' give Solid. AddLine applies the result to new lines.
    ''' </summary>
    Public ReadOnly Property DashStyle() As System.Drawing.Drawing2D.DashStyle
        Get
            Select Case _LineStyle
                Case 1
                    Return System.Drawing.Drawing2D.DashStyle.Dash
                Case 2
                    Return System.Drawing.Drawing2D.DashStyle.Dot
                Case 3
                    Return System.Drawing.Drawing2D.DashStyle.DashDot
                Case 4
                    Return System.Drawing.Drawing2D.DashStyle.DashDotDot
                Case 5
                    Return System.Drawing.Drawing2D.DashStyle.Custom
                Case Else
                    Return System.Drawing.Drawing2D.DashStyle.Solid
            End Select
        End Get
    End Property

    Public Property ShapeOpen() As Boolean
        Get
            Return _shapeopen
        End Get
        Set(value As Boolean)
            _shapeopen = value
        End Set
    End Property

#Region "Tool Mouse"
    Public Property Tool As EnumTool
        Get
            Return _tool
        End Get
        Set(ByVal value As EnumTool)
            _tool = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Turning it on also resets RectMax to an inside-out rectangle whose left is greater than its
    ''' right; turning it off leaves RectMax as it is.
    ''' </summary>
    Public WriteOnly Property ZoomCaptureExtents() As Boolean
        Set(value As Boolean)
            mZoomCaptureExtents = value
            If value Then
                RectMax = RectangleF.FromLTRB(1.0E+30!, 1.0E+30!, -1.0E+30!, -1.0E+30!)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A stored value of zero or less reads as 1 and the setter stores 1 for such input; positive
    ''' values, even below 1, pass through unchanged.
    ''' </summary>
    Public Property DrawWidth() As Single
        Get
            If mDrawWidth <= 0 Then
                Return 1
            Else
                Return mDrawWidth
            End If
        End Get
        Set(value As Single)
            If value <= 0 Then
                mDrawWidth = 1
                Return
            End If
            mDrawWidth = value
        End Set
    End Property

    Public Property BackColor() As Color
        Get
            Return mvarBackColor
        End Get
        Set(value As Color)
            mvarBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Black replaces any value while PrintMono is on, so turning PrintMono off later does not
    ''' bring back the colour that was passed in.
    ''' </summary>
    Public Property ForeColor() As Color
        Get
            Return mvarForeColor
        End Get
        Set(value As Color)
            If PrintMono Then
                mvarForeColor = Color.Black
                Return
            End If
            mvarForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Kept in PubFun, not in this instance. When True, world y grows downwards like pixel rows;
    ''' when False, y grows upwards and every y conversion flips it.
    ''' </summary>
    Public Property InvertOrigin() As Boolean
        Get
            Return PubFun.IsInverted
        End Get
        Set(value As Boolean)
            PubFun.IsInverted = value
        End Set
    End Property
#End Region
#Region "Current Folder"
    ''' <summary>
    ''' Return bitmap contents of control
    ''' </summary>
    Public ReadOnly Property getImage() As Image
        Get

            ' Returns the live DrawBuffer, not a copy; when the size changes, the next redraw
            ' disposes this bitmap and builds a new one.
            Return DrawBuffer
        End Get
    End Property

    ''' <summary>
    ''' A size of zero or less falls back to 10; SizeF is kept separately in FontDefaultSizeF.
    ''' </summary>
    Public Sub ChangeDefaultFont(ByVal Name As String, ByVal Size As Single, ByVal SizeF As Double, Optional ByVal Bold As Boolean = False, Optional ByVal Italic As Boolean = False)
        If Size <= 0 Then Size = 10
        FontDefault = PubFun.CreateFont(Name, Size, Bold, Italic, False)
        FontDefaultSizeF = SizeF
    End Sub


#End Region
#Region "Costruttori"
    ''' <summary>
    ''' Leaves mbInit False and sets no canvas, layer list or shape list, so the members gated by
    ''' mbInit do nothing.
    ''' </summary>
    Public Sub New()
        FontDefault = PubFun.CreateFont("Times New Roman", 10.0!, False, False, False)
    End Sub

    ''' <summary>
    ''' Same bare setup as the parameterless constructor, plus the license and an Arial default
    ''' font.
    ''' </summary>
    Public Sub New(_License As String)
        Me.License = _License
        FontDefault = PubFun.CreateFont("Arial", 10.0!, False, False, False)
    End Sub

    ''' <summary>
    ''' Full setup: BoxWindow gives both the bitmap size and the first world window, the canvas
    ''' client area gives the pixel viewport, and Init then builds the bitmap and runs a first
    ''' redraw.
    ''' </summary>
    Public Sub New(License As String, ByRef Canvas As Canvas, ByVal BoxWindow As Rectangle, ByVal backColor As System.Drawing.Color, Optional ByVal _ShowRulers As Boolean = False)

        Me.License = License
        WBitmap = BoxWindow.Width
        HBitmap = BoxWindow.Height
        ShowRulers = _ShowRulers
        ' Set before the view calls because SetBoxWindow, SetBoxViewPort and SetViewPort all
        ' return at once while it is False.
        mbInit = True

        With BoxWindow
            ' The window rectangle in pixels doubles as the first world window, so one world unit
            ' starts as one pixel before SetViewPort refits it.
            SetBoxWindow(.Left, .Top, .Right, .Bottom)
        End With
        DrawWidth() = 1
        mvarBackColor = backColor

        _ownerCanvas = Canvas

        ' GAP pixels are kept free on every side of the client area.
        SetBoxViewPort(GAP, GAP, Canvas.ClientSize.Width - GAP, Canvas.ClientSize.Height - GAP)

        SetViewPort()

        ' Runs before _Layers exists; the first redraw meets an empty shape list and returns
        ' before any layer is read.
        Init(Nothing)
        Enabled = True
        _PenWidth = 1
        _Layers = New List(Of GCadLayer)
        ' Layer "0" becomes the active layer; AddLayer's ColorChanged handler is not attached to
        ' it.
        _Layers.Add(New GCadLayer("0"))

        _activeLayer = _Layers(0)

        FontDefault = PubFun.CreateFont("Arial", 10.0!, False, False, False)
    End Sub
#End Region
#Region "Buffer generali"

    ''' <summary>
    ''' Search for file in pool. if not found add it to the pool.
    ''' </summary>
    Private Function SearchOrAddInPool(ByVal fileName As String, Optional ByVal i As Image = Nothing) As Image
        ' With no pool there is nothing to cache, so the caller gets Nothing.
        If Pool Is Nothing Then
            Return Nothing
        End If
        ' Cached entries come back as they are, so the rotation below happens once per key and
        ' every caller shares that one Image object.
        If Pool.ContainsKey(fileName) Then
            Return Pool(fileName)
        Else
            If i Is Nothing Then
                ' Loads from disk only when the caller passed no image; a missing or unreadable
                ' file throws here.
                i = Image.FromFile(fileName)
            End If
            ' Looks for either of two property ids the code treats as EXIF rotation and reads the
            ' first byte of the value: 6 turns the image by 90 degrees, 8 by 270, 3 by 180, any
            ' other value leaves it; the loop stops after the first turn.
            For Each prop As PropertyItem In i.PropertyItems
                If prop.Id = 5029 OrElse prop.Id = 274 Then 'EXIF rotation
                    Dim o As Integer = prop.Value(0)
                    If o = 6 Then
                        i.RotateFlip(RotateFlipType.Rotate90FlipNone)
                        Exit For
                    ElseIf o = 8 Then
                        i.RotateFlip(RotateFlipType.Rotate270FlipNone)
                        Exit For
                    ElseIf o = 3 Then
                        i.RotateFlip(RotateFlipType.Rotate180FlipNone)
                        Exit For
                    End If
                End If
            Next
            ' Dictionary.Add throws on a duplicate key, which the ContainsKey test above rules
            ' out.
            Pool.Add(fileName, i)
            Return i
        End If

    End Function

#End Region
#Region "Proprieta' della MIA Canvas"

    ''' <summary>
    ''' The new bitmap is blank, not filled with BackColor, and is skipped while IsPrinting. The
    ''' shape list is replaced rather than cleared, so lists handed out earlier keep their shapes.
    ''' </summary>
    Public Sub Cls()
        If Not mbInit Then Return
        If Not IsPrinting Then DrawBuffer = New Bitmap(DrawBuffer.Size.Width, DrawBuffer.Size.Height)
        _ListaOggetti = New List(Of GCadObjBase)
    End Sub

    ''' <summary>
    ''' Late-bound: D must expose a writable Refresh member that accepts a Bitmap.
    ''' </summary>
    Public Sub Refresh(D As Object)
        D.Refresh = m_Bitmap
    End Sub

    ''' <summary>
    ''' Draws a one-off text at a pixel position: x and y are converted to world units and the
    ''' GCadText is painted at once with the default font, never stored in the shape list.
    ''' </summary>
    Private Sub TextTo(ByRef Text As String, ByRef x As Single, ByRef y As Single, _
        ByRef Size As Single, ByRef Angolo As Single, _
        Optional ByVal HAlign As GCadText.HEnumAlign = GCadText.HEnumAlign.Left, _
        Optional ByVal VAlign As GCadText.VEnumAlign = GCadText.VEnumAlign.Middle)

        Dim o As New GCadText
        o.Color = ForeColor
        o.Text = Text
        o.VectorialFont = FontDefaultVectorial
        o.Font = FontDefault
        o.Height = Size
        o.Angle = Angolo
        o.InsertPoint.X = xPixToPt(x)
        o.InsertPoint.Y = yPixToPt(y)
        o.Draw()
    End Sub

    ''' <summary>
    ''' Returns the shared _g when a redraw or print page owns one, otherwise a new Graphics on
    ''' DrawBuffer, creating the bitmap first if needed; that new Graphics belongs to the caller,
    ''' who tests _g Is Nothing to know whether to dispose it. In print preview _g is first pointed
    ''' at PrintGr.
    ''' </summary>
    Friend Function getGraphics() As Graphics
        If PrintPreview Then
            _g = PrintGr
        End If


        Dim g As Graphics = _g

        If g Is Nothing Then
            If DrawBuffer Is Nothing Then CreateNewBitmap2()
            g = Graphics.FromImage(DrawBuffer)

        End If
        Return g
    End Function

    ''' <summary>
    ''' Full redraw. DrawMode stays True throughout so dw calls made by shapes paint instead of
    ''' buffering; the extents are recomputed after the shapes, and the shared Graphics is released
    ''' at the end.
    ''' </summary>
    Public Sub DrawAll()
        ' Needs _ownerCanvas set; inside the designer no redraw happens.
        If _ownerCanvas.IsInDesignMode() Then Return
        If Not mbInit Then Return


        PubFun.FreeMemory()
        DrawMode = True

        DrawObjects()
        ' Runs after DrawObjects, so the ShowExtents outline drawn during this pass used the
        ' bounds left by the previous DrawAll.
        CalculateMaxExtends()
        If Not _ownerCanvas Is Nothing = True Then
            ' Print pages and copy mode get neither grid and rulers nor PaintComplete.
            If PrintPreview OrElse CopyMode Then
            Else
                If ShowRulers OrElse ShowGrid Then
                    If GridAndRulers IsNot Nothing Then GridAndRulers.Draw()
                End If
                RaiseEvent PaintComplete(Me, DrawBuffer)
            End If
        End If
        ' From here on getGraphics builds fresh Graphics objects until the next redraw or print
        ' page sets _g again.
        If _g IsNot Nothing = True Then
            _g.Dispose()
            _g = Nothing
        End If

        DrawMode = False
    End Sub

    ''' <summary>
    ''' Paints the shape list onto the current target. On screen it rebuilds DrawBuffer cleared to
    ''' BackColor and opens _g with the canvas smoothing mode; in print preview the target comes
    ''' from getGraphics. Only shapes that are Visible, on a visible or unknown layer, and whose
    ''' Rectangle meets the world clip rectangle are drawn, in list order.
    ''' </summary>
    Private Sub DrawObjects()
        If Not mbInit Then
            Return
        End If

        CheckCollection()

        If Not PrintPreview Then
            CreateNewBitmap()

            _g = Graphics.FromImage(DrawBuffer)
            _g.SmoothingMode = _ownerCanvas.DrawSmoothingMode
        End If

        Dim ClipRect As RectangleF
        ' Fast printing clips in page units because Eye is 1 there; otherwise the clip is the
        ' world area under the whole bitmap.
        If PrintPreview AndAlso fastPrintEnabled Then
            ClipRect = New RectangleF(0, 0, fastW, fastH)
        ElseIf Not PubFun.IsInverted Then
            ClipRect = New RectangleF(CSng(xPixToPt(0)), CSng(yPixToPt(DrawBuffer.Height)), CSng(xPixToPt(DrawBuffer.Width) - xPixToPt(0)), CSng(yPixToPt(0) - yPixToPt(DrawBuffer.Height)))
        Else
            ClipRect = New RectangleF(CSng(xPixToPt(0)), CSng(yPixToPt(0)), CSng(xPixToPt(DrawBuffer.Width) - xPixToPt(0)), CSng(yPixToPt(DrawBuffer.Height) - yPixToPt(0)))
        End If

        Dim lw As Single = DrawWidth

        'se c'è almeno un oggetto
        If _ListaOggetti IsNot Nothing Then
            ' An empty list ends the pass before the license check, so an empty canvas never
            ' prompts.
            If _ListaOggetti.Count = 0 Then Exit Sub

            ' IsRegistered returns True or throws, so a missing license stops the redraw with an
            ' exception rather than a blank canvas.
            If Not IsRegistered() Then Exit Sub
            ' The outline is built from Extends, which still holds the bounds computed at the end
            ' of the previous DrawAll.
            If ShowExtents AndAlso Not PrintPreview Then
                Dim E1, E2 As Coord
                E1.X = Extends.Xmin
                E1.Y = Extends.Ymin
                E2.X = Extends.XMax
                E2.Y = Extends.YMax

                Dim r0 As New Objects.GCadRectangle

                r0.InsertPoint.X = CSng(E1.X)
                r0.InsertPoint.Y = CSng(E1.Y)
                r0.Width = CSng(E2.X - E1.X)
                r0.Height = CSng(Math.Abs(E2.Y - E1.Y))
                r0.BorderColor = Color.Black
                r0.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot

                ' Drawn and disposed at once; it never enters the shape list.
                r0.Draw()
                r0.Dispose()
            End If
            If _Layers Is Nothing Then
                _Layers = New List(Of GCadLayer) From {New GCadLayer("0")}
            End If

            Dim visibleObject As Boolean
            For Each obj As GCadObjBase In _ListaOggetti
                Dim l1 As GCadLayer = Nothing
                visibleObject = False
                ' A shape with no layer name is visible; a name that matches no layer also counts
                ' as visible; otherwise the first layer whose name is equal under the default
                ' binary string comparison decides.
                If String.IsNullOrEmpty(obj.LayerName) Then
                    visibleObject = True
                End If


                If Not visibleObject Then l1 = _Layers.Where(Function(a) a.LayerName = obj.LayerName).FirstOrDefault()

                If l1 Is Nothing Then
                    visibleObject = True
                Else
                    visibleObject = l1.Visible
                End If


                ' Shapes whose Rectangle misses the clip are skipped without calling Draw, so
                ' Rectangle must be in world units for this test to work.
                If visibleObject AndAlso ClipRect.IntersectsWith(obj.Rectangle) AndAlso obj.Visible Then obj.Draw()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws the shapes from index in1 to in2 inclusive with the same layer rule as DrawObjects,
    ''' but without testing each shape's Visible flag.
    ''' </summary>
    Private Sub Test(in1 As Integer, in2 As Integer, ClipRect As RectangleF)
        For i = in1 To in2
            Dim obj As GCadObjBase = _ListaOggetti(i)
            Dim visibleObject As Boolean = False

            If String.IsNullOrEmpty(obj.LayerName) Then visibleObject = True

            Dim l1 As GCadLayer = Nothing
            If Not visibleObject Then l1 = _Layers.Where(Function(a) a.LayerName = obj.LayerName).FirstOrDefault()

            If l1 Is Nothing Then
                visibleObject = True
            Else : visibleObject = l1.Visible
            End If


            If visibleObject AndAlso ClipRect.IntersectsWith(obj.Rectangle) Then obj.Draw()
        Next
    End Sub

    ''' <summary>
    ''' Interconnessione degli oggetti
    ''' </summary>
    Private Sub invalidated(ByVal sender As Object, ByVal e As EventArgs)
        ' Every shape made by the Add and Draw methods is wired here, so any Invalidated event
        ' from such a shape reaches PaintComplete listeners with the current DrawBuffer.
        RaiseEvent PaintComplete(Me, DrawBuffer)
    End Sub
#End Region
#Region "Metodi di gruppo"

    ''' <summary>
    ''' Draws a glyph from three points: type 0 gives two lines from p(0) to p(1) and to p(2), type
    ''' 1 a filled triangle with a black border, type 2 nothing, type 3 the p(0)-p(1) line at width
    ''' 2. Each goes through dwLine or dwPolyGon, so buffering decides whether it is stored or
    ''' painted.
    ''' </summary>
    Private Sub DrawF(ByVal p() As PointF, ByVal Tipo As Int32, ByVal Color As Color)
        Dim x1 As Double, y1 As Double
        Dim x2 As Double, y2 As Double
        ' Five slots, but only the first three are filled and dwPolyGon is told nv = 3.
        Dim xv(4) As Double
        Dim yv(4) As Double
        Select Case Tipo
            Case 0 'linea
                x1 = p(0).X
                y1 = p(0).Y
                x2 = p(1).X
                y2 = p(1).Y
                dwLine(x1, y1, x2, y2, Color)

                x1 = p(0).X
                y1 = p(0).Y
                x2 = p(2).X
                y2 = p(2).Y
                dwLine(x1, y1, x2, y2, Color)
            Case 1 'poligono
                Dim i As Integer
                For i = 0 To 2
                    xv(i) = p(i).X
                    yv(i) = p(i).Y
                Next
                dwPolyGon(xv, yv, 3, Color.Black, Color)
            Case 2 'rettangolo
            Case 3 'linea spessa
                ' The width is saved as an integer with CInt, so a DrawWidth of 1.5 comes back as
                ' 2 after the thick line is drawn.
                Dim lo As Integer = CInt(DrawWidth)
                x1 = p(0).X
                y1 = p(0).Y
                x2 = p(1).X
                y2 = p(1).Y
                DrawWidth = 2
                dwLine(x1, y1, x2, y2, Color)
                DrawWidth = lo
        End Select


    End Sub

    ''' <summary>
    ''' Grows R.PT to npt + 1 slots after incrementing npt and writes at the new npt, so starting
    ''' from npt = 0 the first point lands at index 1 and index 0 is left as it was.
    ''' </summary>
    Private Sub AddPt(ByRef R As RkObj, ByRef x As Double, ByRef y As Double)

        R.npt = R.npt + 1
        ReDim Preserve R.PT(R.npt)
        R.PT(R.npt).X = x
        R.PT(R.npt).Y = y
    End Sub

    ''' <summary>
    ''' Measures text with the default font at dimen pixels and returns its height; the Graphics is
    ''' disposed only when it was not the shared _g.
    ''' </summary>
    Public Function TextHeight(ByVal text As String, ByVal dimen As Double) As Single
        Dim f As Font
        f = New Font(FontDefault.Name, CSng(dimen), FontDefault.Style, GraphicsUnit.Pixel)
        Dim g As Graphics = getGraphics()
        dimen = g.MeasureString(text, f).Height
        If _g Is Nothing Then g.Dispose()
        f.Dispose()
        Return CSng(dimen)
    End Function

    ''' <summary>
    ''' Measures a fixed sample mixing a capital, an accented capital and a Q instead of caller
    ''' text, so one height fits any line at that size.
    ''' </summary>
    Public Function TextHeight(ByVal dimen As Double) As Single
        Dim f As Font
        f = New Font(FontDefault.Name, CSng(dimen), FontDefault.Style, GraphicsUnit.Pixel)
        Dim g As Graphics = getGraphics()
        If g Is Nothing Then
            g = Graphics.FromImage(DrawBuffer)
        End If
        dimen = g.MeasureString("AÀQ", f).Height
        If _g Is Nothing Then
            If Not g Is Nothing Then
                g.Dispose()
            End If
        End If
        f.Dispose()
        Return CSng(dimen)
    End Function


    ''' <summary>
    ''' Same measuring and disposal rules as TextHeight, returning the width in pixels as a Double.
    ''' </summary>
    Public Function TextWidth(ByVal text As String, ByVal dimen As Double) As Double
        Dim f As Font
        f = New Font(FontDefault.Name, CSng(dimen), FontDefault.Style, GraphicsUnit.Pixel)

        Dim g As Graphics = getGraphics()
        If g Is Nothing Then
            g = Graphics.FromImage(DrawBuffer)
        End If

        dimen = g.MeasureString(text, f).Width
        If _g Is Nothing Then
            If Not g Is Nothing Then
                g.Dispose()
            End If
        End If
        f.Dispose()

        Return dimen
    End Function
#End Region
#Region "Disegno Completo delle forme geomechanice"
    ''' <summary>
    ''' Outlines, without filling, the pixel polygon pp through getGraphics using ForeColor and the
    ''' raw mDrawWidth; fewer than three points draw nothing.
    ''' </summary>
    Public Sub xPolyGon(ByVal pp() As PointF)
        If UBound(pp) < 2 Then Return
        Dim Rectan As New SolidBrush(mvarForeColor) 'generico
        Dim p As New Pen(mvarForeColor) 'generico
        p.Width = mDrawWidth


        Dim g As Graphics = getGraphics()

        ' Print pages are in millimetres, so the pixel width is divided by the page DpiX and
        ' multiplied by PrinterScaleUser: width 2 at 600 dpi and scale 1 gives about 0.0033.
        If PrintPreview Then p.Width = p.Width / g.DpiX * PrinterScaleUser
        g.DrawPolygon(p, pp)


        Rectan.Dispose()
        p.Dispose()
        If _g Is Nothing Then g.Dispose()
    End Sub

    Public Sub DrawLine(ByVal g As Graphics, ByVal p As Pen, ByVal A As PointF, ByVal B As PointF)
        g.DrawLine(p, A, B)
    End Sub

    ''' <summary>
    ''' Rounds both ends to whole pixels with CInt, which rounds halves to even: 2.5 becomes 2 and
    ''' 3.5 becomes 4.
    ''' </summary>
    Public Sub DrawLine(ByVal g As Graphics, ByVal p As Pen, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        g.DrawLine(p, New Point(CInt(x1), CInt(y1)), New Point(CInt(x2), CInt(y2)))
    End Sub

    ''' <summary>
    ''' Linea infinita che interseca l'intera Bmp
    ''' </summary>
    Public Sub DrawLineInfinite(ByVal g As Graphics, ByVal p As Pen, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim xy1, xy2 As Coord
        xy1.X = 0
        ' Takes y at x = 0 and at x = DrawBuffer.Width from MathModule.Get_y for the line through
        ' the two given pixel points, so the drawn segment spans the bitmap's full width.
        xy1.Y = MathModule.Get_y(x1, y1, x2, y2, 0)
        xy2.X = DrawBuffer.Width
        xy2.Y = MathModule.Get_y(x1, y1, x2, y2, xy2.X)
        g.DrawLine(p, New Point(CInt(xy1.X), CInt(xy1.Y)), New Point(CInt(xy2.X), CInt(xy2.Y)))

    End Sub


    ''' <summary>
    ''' Builds a closed path of four edges and four quarter arcs clockwise from the top-left corner,
    ''' outlines it with p and then fills it with Brush when IsFilled; the fill is painted after the
    ''' outline, so it covers the outline's inner half.
    ''' </summary>
    Public Sub DrawRoundRect(ByVal g As Graphics, ByVal p As Pen, _
    ByVal x As Single, ByVal y As Single, ByVal width As Single, _
    ByVal height As Single, ByVal radius As Single, ByVal Brush As SolidBrush, ByVal IsFilled As Boolean)
        Dim gp As New GraphicsPath


        ' fix corner radius if the control is too small
        If (width < radius * 4) Then
            radius = CSng(width / 4)
        End If
        ' Each side must be at least four radii long: width 40 with radius 15 drops the radius to
        ' 10, and a height of 20 then drops it to 5.
        If (height < radius * 4) Then
            radius = CSng(height / 4)
        End If

        ' A zero radius becomes 0.1 so every arc keeps a nonzero bounding box.
        If (radius = 0) Then
            radius = 0.1!
        End If


        ' create round corners
        gp.AddLine(x + radius, y, x + width - radius * 2, y)
        gp.AddArc(x + width - radius * 2, y, radius * 2, radius * 2, 270, 90)

        gp.AddLine(x + width, y + radius, x + width, y + height - radius * 2)
        gp.AddArc(x + width - radius * 2, y + height - radius * 2, radius * 2, radius * 2, 0, 90)

        gp.AddLine(x + width - radius * 2, y + height, x + radius, y + height)
        gp.AddArc(x, y + height - radius * 2, radius * 2, radius * 2, 90, 90)

        gp.AddLine(x, y + height - radius * 2, x, y + radius)
        gp.AddArc(x, y, radius * 2, radius * 2, 180, 90)
        gp.CloseFigure()


        g.DrawPath(p, gp) ''Drawing path using  back color
        If IsFilled Then
            g.FillPath(Brush, gp) ''Filling path using foreground color
        End If
        gp.Dispose()
    End Sub

#End Region
#Region "BackColor ForeColor"

    ''' <summary>
    ''' Replaces DrawBuffer with a new WBitmap by HBitmap bitmap, disposing the old one first; if
    ''' either side is zero both become 1. The new bitmap is not cleared to BackColor here.
    ''' </summary>
    Private Sub CreateNewBitmap2()
        Dim e As New Size(WBitmap, HBitmap)
        If e.Height = 0 OrElse e.Width = 0 Then
            e.Height = 1
            e.Width = 1
        End If


        If DrawBuffer IsNot Nothing = True Then DrawBuffer.Dispose()
        DrawBuffer = New Bitmap(e.Width, e.Height)
    End Sub

    ''' <summary>
    ''' Makes sure DrawBuffer exists at the current size, refreshes the cached pens when their
    ''' colours differ from BackColor or ForeColor, and finally clears the whole bitmap to
    ''' BackColor, so each redraw starts from a plain background.
    ''' </summary>
    Private Sub CreateNewBitmap()
        If DrawBuffer Is Nothing Then CreateNewBitmap2()

        If DrawBuffer.Width <> WBitmap OrElse DrawBuffer.Height <> HBitmap Then CreateNewBitmap2()
        If PenBackColor Is Nothing = True Then
            If PenBackColor Is Nothing = False Then PenBackColor.Dispose()
            PenBackColor = New Pen(mvarBackColor)
        End If
        If PenForeColor Is Nothing = True Then
            If PenForeColor Is Nothing = False Then PenForeColor.Dispose()
            PenForeColor = New Pen(mvarForeColor)
        End If

        ' ColorsEQ compares the pen colour with the stored colour; only a mismatch replaces the
        ' pen.
        If Not PubFun.ColorsEQ(PenBackColor.Color, mvarBackColor) Then
            If PenBackColor Is Nothing = False Then PenBackColor.Dispose()
            PenBackColor = New Pen(mvarBackColor)
        End If
        If Not PubFun.ColorsEQ(PenForeColor.Color, mvarForeColor) Then
            If PenForeColor Is Nothing = False Then PenForeColor.Dispose()
            PenForeColor = New Pen(mvarForeColor)
        End If

        Using tempGraphics As Graphics = Graphics.FromImage(DrawBuffer)
            tempGraphics.Clear(mvarBackColor)
        End Using
    End Sub
#End Region
#Region "Trasformazioni World->View"


    ''' <summary>
    ''' Registers this instance in PubFun.dcTemp; the bitmap-fill AddPolyGon overload links its
    ''' polygon to whichever instance was registered last.
    ''' </summary>
    Public Sub SetAsDefaultCad()


        PubFun.dcTemp = Me
    End Sub

    'Calcola una nuova world space


    Public Sub SetView(ByRef xmin As Double, ByRef ymin As Double, _
                       ByRef xmax As Double, ByRef ymax As Double) 'questa libreria deve essere pubblica
        Dim _Temp As Double
        If Not mbInit Then Return
        ' Swaps reversed bounds so the stored window has non-negative width and height; the
        ' arguments are ByRef, so the caller's variables are swapped too.
        If (xmin > xmax) Then
            _Temp = xmax
            xmax = xmin
            xmin = _Temp
        End If
        If (ymin > ymax) Then
            _Temp = ymax
            ymax = ymin
            ymin = _Temp
        End If
        ' Keeps the previous window in LastView. SetView does not refit the aspect ratio, so the
        ' window is only used consistently after SetViewPort runs.
        LastView = RectWorldSpace
        RectWorldSpace = RectangleF.FromLTRB(CSng(xmin), CSng(ymin), CSng(xmax), CSng(ymax))
    End Sub

    ''' <summary>
    ''' Returns the window's minimum and maximum corners; while mbInit is False the outputs are left
    ''' untouched.
    ''' </summary>
    Public Sub GetCurrentView(ByRef xmin As Double, ByRef ymin As Double, _
                              ByRef xmax As Double, ByRef ymax As Double)
        If mbInit Then
            xmin = RectWorldSpace.X
            xmax = RectWorldSpace.Right
            ymin = RectWorldSpace.Y
            ymax = RectWorldSpace.Bottom
        End If
    End Sub

    ''' <summary>
    ''' Redraws and swallows any exception.
    ''' </summary>
    Private Sub SetResizeEnd()
        Try
            DrawAll()
        Catch ex As Exception
        End Try

    End Sub

#Region "Resize e riferimentoAssi"
    ''' <summary>
    ''' PScale and the mapping are updated before the bitmap size, so the DrawAll at the end
    ''' rebuilds DrawBuffer at the new client size with the new mapping. Any exception is swallowed,
    ''' leaving the view as far as it got.
    ''' </summary>
    Public Sub SetResize(ByVal ClientSize As Size)
        Try
            SetBoxViewPort(GAP, GAP, CSng(ClientSize.Width - GAP), CSng(ClientSize.Height - GAP))
            SetViewPort()

            WBitmap = ClientSize.Width
            HBitmap = ClientSize.Height

            DrawAll()

        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Metodi e proprieta' misti"

    ''' <summary>
    ''' Rebuilds the bitmap, resets MaxId, opens the mbInit gate and redraws; the shape list is
    ''' created here only when Name is empty, otherwise DrawObjects creates it on demand.
    ''' </summary>
    Public Sub Init(Optional ByVal P As Object = Nothing)
        CreateNewBitmap()
        MaxId = 0
        mbInit = True
        If String.IsNullOrEmpty(Name) Then
            _ListaOggetti = New List(Of GCadObjBase)
        End If

        DrawAll()
    End Sub

    ''' <summary>
    ''' Returns True when License equals a fixed license text; with an empty License it asks once
    ''' through InputBox and accepts a matching reply. Every other path shows an error box and
    ''' throws, so the function never returns False.
    ''' </summary>
    Public Function IsRegistered() As Boolean

        If License = "Licenza di utilizzo DirectCAD.NET" Then Return True
        If String.IsNullOrEmpty(License) OrElse License Is Nothing Then
            Dim Resp As String = InputBox("Licenza DirectCAD mancante! " & vbCrLf & vbCrLf & _
                "Prego contattare Dormeto Software per richiederne una o " & _
                "inserire la proprietà License con un numero valido per visualizzare i contenuti della canvas. Grazie.", _
                Application.ProductName)
            License = Resp
            If License = "Licenza di utilizzo DirectCAD.NET" Then Return True
        End If

        MessageBox.Show("Nessun numero di licenza di utilizzo del componente trovato!!", "Attenzione", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        Throw New Exception("Non una licenza valida di DirectCAD.NET. Prego contattare Dormeto Software. Grazie")


    End Function

    ''' <summary>
    ''' Sets both RectMax and the world window to the given box after swapping reversed bounds; the
    ''' ByRef arguments come back swapped.
    ''' </summary>
    Public Sub SetBoxWindow(ByRef xmin As Double, ByRef ymin As Double, ByRef xmax As Double, ByRef ymax As Double)

        If Not mbInit Then Return
        If (xmin > xmax) Then
            Dim _Temp As Double
            _Temp = xmax
            xmax = xmin
            xmin = _Temp
        End If
        If (ymin > ymax) Then
            Dim _Temp As Double
            _Temp = ymax
            ymax = ymin
            ymin = _Temp
        End If

        RectMax = RectangleF.FromLTRB(CSng(xmin), CSng(ymin), CSng(xmax), CSng(ymax))

        RectWorldSpace = RectangleF.FromLTRB(CSng(xmin), CSng(ymin), CSng(xmax), CSng(ymax))

    End Sub

    ''' <summary>
    ''' Passes Bottom as ymin and Top as ymax; the swap in the other overload restores the order, so
    ''' PScale ends equal to r.
    ''' </summary>
    Public Sub SetBoxViewPort(ByVal r As RectangleF)
        SetBoxViewPort(r.Left, r.Bottom, r.Right, r.Top)
    End Sub

    ''' <summary>
    ''' Stores the pixel viewport in PScale after swapping reversed bounds; the mapping only changes
    ''' once SetViewPort runs afterwards.
    ''' </summary>
    Public Sub SetBoxViewPort(ByRef xmin As Single, ByRef ymin As Single, ByRef xmax As Single, ByRef ymax As Single)

        If Not mbInit Then Return
        If (xmin > xmax) Then
            Dim _Temp As Double
            _Temp = xmax
            xmax = xmin
            xmin = CSng(_Temp)
        End If
        If (ymin > ymax) Then
            Dim _Temp As Double
            _Temp = ymax
            ymax = ymin
            ymin = CSng(_Temp)
        End If
        PScale = RectangleF.FromLTRB(xmin, ymin, xmax, ymax)

    End Sub

    ''' <summary>
    ''' Refits the world window to the viewport's aspect ratio with ModifyBox, then derives Eye,
    ''' mScala, the pixel box of the extents and the clip boxes. It returns False only when mbInit
    ''' is False, the window has zero width or height, or the viewport has no positive size;
    ''' otherwise True.
    ''' </summary>
    Public Function SetViewPort() As Boolean
        Dim xyw As Double 'generici
        Dim xyh As Double 'generici
        Dim xvp As Double 'generici
        Dim yvp As Double 'generici

        Dim _r As RectangleF
        If Not mbInit Then Return False

        If RectWorldSpace.Width = 0 OrElse RectWorldSpace.Height = 0 Then Return False
        If PScale.Width <= 0 OrElse PScale.Height <= 0 Then Return False

        LastCLB = CurCLB
        ' Example: a 200 by 100 pixel viewport with a world window 0..100 by 0..100 widens the
        ' window to -50..150 by 0..100, keeping its centre.
        _r = ModifyBox(PScale, RectWorldSpace)


        RectWorldSpace = _r


        xvp = 1
        yvp = 1
        ' A millionth is added to each side before dividing, so the scale ends a hair below the
        ' exact ratio.
        xyw = RectWorldSpace.Width + 1.0# / 1000000.0#
        xyh = RectWorldSpace.Height + 1.0# / 1000000.0#


        PEye.X = PScale.Width / xyw
        PEye.Y = PScale.Height / xyh

        ' Taking the smaller ratio keeps one scale for both axes; in the example above both ratios
        ' are about 1, so Eye is about 1 pixel per unit.
        Eye = MathModule.Min(PEye.X, PEye.Y)
        PEye.X = Eye
        PEye.Y = Eye

        Dim _min As Double 'generici
        _min = MathModule.Min(xvp, yvp) * 100
        _min = MathModule.Min(xyw, xyh) * 100 / 1.0#
        mScala = _min
        SetViewPort = mScala > 0
        'Scala maestra
        CurCLB = RectangleF.FromLTRB(xToPix(RectMax.X), yToPix(RectMax.Bottom), _
                                     xToPix(RectMax.Right), yToPix(RectMax.Y))

        ' Either choice is then trimmed below so it starts at or after pixel 0 and is no bigger
        ' than the viewport.
        If ClipToExtents Then
            LocalClipBox = CurCLB
        Else
            LocalClipBox = RectangleF.FromLTRB(CSng(PScale.Left), CSng(PScale.Top), CSng(PScale.Right), _
                                               CSng(PScale.Bottom))
        End If
        With LocalClipBox
            If .Left < 0 Then .X = 0
            If .Top < 0 Then .Y = 0
            If .Width > PScale.Width Then .Width = PScale.Width
            If .Height > PScale.Height Then .Height = PScale.Height

            ' RBox covers the same area in world units; with y upwards the bottom pixel row gives
            ' the smaller world y, so the rows used for Y and Height swap compared with the
            ' inverted case.
            RBox.X = CSng(xPixToPt(.Left))
            RBox.Width = CSng(xPixToPt(.Right) - RBox.X)

            If InvertOrigin Then
                RBox.Y = CSng(yPixToPt(.Top))
                RBox.Height = CSng(yPixToPt(.Bottom) - RBox.Y)
            Else
                RBox.Y = CSng(yPixToPt(.Bottom))
                RBox.Height = CSng(yPixToPt(.Top) - RBox.Y)
            End If
        End With
        Return True

    End Function

    ''' <summary>
    ''' Grows one side of b so its width-to-height ratio matches a's, keeping b's centre. If b is
    ''' relatively wider, its height becomes width divided by a's ratio; if narrower, its width
    ''' becomes height times a's ratio; equal ratios return b unchanged. Example: a 200 by 100, b
    ''' 300 by 100 gives ratios 2 and 3, so the height becomes 150.
    ''' </summary>
    Private Function ModifyBox(ByRef a As RectangleF, ByRef b As RectangleF) As RectangleF
        Dim _r As RectangleF = b 'generici
        Dim Borigin As Single
        Dim Bextent As Single 'generici
        Dim Aorigin As Single
        Dim Aextent As Single 'generici
        Dim lambda As Double 'generici
        '
        Aorigin = a.Width / a.Height
        Aextent = b.Width / b.Height

        If Aextent > Aorigin Then
            lambda = 1 / Aorigin
            Borigin = _r.Y
            Bextent = _r.Bottom
            ModifyBoxCoord(_r.X, _r.Right, lambda, Borigin, Bextent)
            _r.Y = Borigin
            _r.Height = Bextent - _r.Y
        ElseIf Aextent < Aorigin Then
            Borigin = _r.X
            Bextent = _r.Right
            ModifyBoxCoord(_r.Y, _r.Bottom, Aorigin, Borigin, Bextent)
            _r.X = Borigin
            _r.Width = Bextent - _r.X
        End If
        Return _r 'function return
    End Function

    ''' <summary>
    ''' Recentres min_ and max_ on their own midpoint with a half-extent of (Mx - Mn) * a / 2: Mn 0,
    ''' Mx 300, a 0.5, min_ 0 and max_ 100 give -25 and 125.
    ''' </summary>
    Private Sub ModifyBoxCoord(ByRef Mn As Single, ByRef Mx As Single, ByRef a As Single, ByRef _
                               min_ As Single, ByRef max_ As Single)
        Dim boxCenter As Double 'generici
        Dim boxExtent As Double 'generici
        boxCenter = (max_ + min_) / 2
        boxExtent = (Mx - Mn) * a / 2
        min_ = CSng(boxCenter - boxExtent)
        max_ = CSng(boxCenter + boxExtent)
    End Sub

    ''' <summary>
    ''' Recomputes the extents as the union of every shape's Rectangle, hidden shapes and shapes on
    ''' hidden layers included. With no shapes RectMax becomes an empty rectangle at 0,0 while
    ''' Extends keeps its 1E30 sentinels.
    ''' </summary>
    Private Sub CalculateMaxExtends()
        Extends.XMax = -1.0E+30!
        Extends.Xmin = 1.0E+30!
        Extends.YMax = -1.0E+30!
        Extends.Ymin = 1.0E+30!

        If _ListaOggetti Is Nothing OrElse _ListaOggetti.Count = 0 Then
            RectMax = New RectangleF(0, 0, 0, 0)
            Exit Sub
        End If


        For Each ob As GCadObjBase In _ListaOggetti
            AggionaMaxMin(ob.Rectangle)
        Next

        RectMax = New RectangleF(CSng(Extends.Xmin), CSng(Extends.Ymin), CSng(Extends.XMax - Extends.Xmin), CSng(Extends.YMax - Extends.Ymin))
    End Sub

    ''' <summary>
    ''' Widens the shared Extends to include R, reading R's Top as the minimum y and Bottom as the
    ''' maximum, matching the minimum-corner layout of world rectangles.
    ''' </summary>
    Private Sub AggionaMaxMin(ByVal R As RectangleF)

        With Extends
            If R.Left < .Xmin Then .Xmin = R.Left
            If R.Right > .XMax Then .XMax = R.Right
            If R.Bottom > .YMax Then .YMax = R.Bottom
            If R.Top < .Ymin Then .Ymin = R.Top
        End With

    End Sub

    ''' <summary>
    ''' Splits a packed colour code with red in the lowest byte, green next and blue above, then
    ''' clamps each part to 0..255; 0x0080FF gives red 255, green 128, blue 0. It returns True in
    ''' every case.
    ''' </summary>
    Private Function ColorCodeToRGB(ByVal lColorCode As Long, ByRef iRed As Integer, _
                                    ByRef iGreen As Integer, ByRef iBlue As Integer) As Boolean

        Dim Udt As Long 'generici
        Udt = lColorCode
        iRed = CInt(Udt Mod 256)
        Udt = Udt \ 256
        iGreen = CInt(Udt Mod 256)
        Udt = Udt \ 256
        iBlue = CInt(Udt Mod 256)

        If iBlue < 0 Then
            iBlue = 0
        End If
        If iRed < 0 Then
            iRed = 0
        End If
        If iGreen < 0 Then
            iGreen = 0
        End If

        If iBlue > 255 Then
            iBlue = 255
        End If
        If iRed > 255 Then
            iRed = 255
        End If
        If iGreen > 255 Then
            iGreen = 255
        End If

        Return True
    End Function
#End Region
#Region "Eventi Mouse"
    ''' <summary>
    ''' Shifts the world window by the world distance from the second pixel to the first, so
    ''' dragging from x1 to x2 moves the content with the mouse. Example: at Eye 2 a drag from pixel
    ''' 100 to 140 subtracts 20 units from both x bounds.
    ''' </summary>
    Public Sub DinamicPAN(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim p1, p2 As Coord
        Dim xmin As Double, xmax As Double, ymin As Double, ymax As Double
        p1.X = xPixToPt(x1)
        p2.X = xPixToPt(x2)
        p1.Y = yPixToPt(y1)
        p2.Y = yPixToPt(y2)

        p1.X = p1.X - p2.X
        p1.Y = p1.Y - p2.Y

        GetCurrentView(xmin, ymin, xmax, ymax)
        xmin = xmin + p1.X
        xmax = xmax + p1.X
        ymin = ymin + p1.Y
        ymax = ymax + p1.Y
        SetView(xmin, ymin, xmax, ymax)

        ScrollLock = True
        ' Refits aspect and scale only; nothing is redrawn here, so the caller repaints.
        SetViewPort()
        ScrollLock = False
    End Sub

#Region "Metodi comandi zoom"
    ''' <summary>
    ''' Applies one view command, records the resulting window in ManageZoom unless stepping through
    ''' history, then refits the viewport and redraws.
    ''' </summary>
    Public Sub Zoom(ByVal Tipo As CmdViewing)

        Dim Figuredimention(50, 4) As Double


        Dim wOr As Double
        Dim hOr As Double
        Dim Direction As Single 'generici
        If Not mbInit Then
            Return
        End If
        wOr = CDbl(RectWorldSpace.Width)
        hOr = CDbl(RectWorldSpace.Height)

        Select Case Tipo
            Case CmdViewing.VIEW_ZOOM_LAST
                RectWorldSpace = ManageZoom.GetPrev
            Case CmdViewing.VIEW_ZOOM_NEXT
                RectWorldSpace = ManageZoom.GetNext
            Case CmdViewing.VIEW_ZOOM_IN
                ' IN and OUT reuse DinamicZoom with a 20-pixel move: each side of the window
                ' shrinks, or grows, by 20 / Eye world units, so at Eye 2 a 0..100 window becomes
                ' 10..90 for IN.
                Direction = -20.0!
                DinamicZoom(0, Direction)
            Case CmdViewing.VIEW_ZOOM_OUT
                Direction = 20.0!
                DinamicZoom(0, Direction)
            Case CmdViewing.VIEW_ZOOM_EXTENTS
                CalculateMaxExtends()
                CenterView()
            Case CmdViewing.VIEW_ZOOM_MAX
                CalculateMaxExtends()
                CenterViewNoMargin()
            Case CmdViewing.VIEW_ZOOM_PRINTING
                CalculateMaxExtends()
                CenterViewPrinting()
        End Select

        If Tipo <> CmdViewing.VIEW_ZOOM_LAST AndAlso Tipo <> CmdViewing.VIEW_ZOOM_NEXT Then
            ManageZoom.ADD(RectWorldSpace)
        End If

        SetViewPort()
        DrawAll()
    End Sub

    ''' <summary>
    ''' Fits the window to the extents with a margin of one fortieth of their size on each side:
    ''' extents of 400 by 200 get 10 and 5 units of margin.
    ''' </summary>
    Private Sub CenterView()
        Dim w As Double, h As Double
        w = RectMax.Width
        h = RectMax.Height
        w = w / 40.0#
        h = h / 40.0#

        RectWorldSpace = _
        RectangleF.FromLTRB(CSng(RectMax.X - w), CSng(RectMax.Y - h), _
                            CSng(RectMax.Right + w), CSng(RectMax.Bottom + h))

        RectOri = RectWorldSpace
        Origine.X = RectMax.X

        Origine.Y = RectMax.Y
    End Sub

    ''' <summary>
    ''' Fits the window exactly to the extents, without margin.
    ''' </summary>
    Private Sub CenterViewNoMargin()
        RectWorldSpace = RectMax

        RectOri = RectWorldSpace


        Origine.X = RectMax.X

        Origine.Y = RectMax.Y
    End Sub

    ''' <summary>
    ''' Sizes the world window to one printed page, PrintPreviewPage divided by PrinterScaleUser,
    ''' and places it against RectMax according to PrinterDrawPositioning and PrinterOrientation.
    ''' </summary>
    Private Sub CenterViewPrinting()
        Select Case PrinterDrawPositioning
            Case PrintValues.DrawingPosition.STANDARD
                Select Case PrinterOrientation
                    Case PrintValues.PageOrientation.PORTRAIT
                        If Not InvertOrigin Then
                            ' With y upwards the window's Bottom is aligned with RectMax.Bottom,
                            ' so the page starts at the drawing's top-left corner: RectMax Y 0 and
                            ' height 50 with a window height of 150 give Y -100.
                            RectWorldSpace = New RectangleF(RectMax.X, _
                                                RectMax.Y - PrintPreviewPage.Height / PrinterScaleUser + RectMax.Height, _
                                                PrintPreviewPage.Width / PrinterScaleUser, _
                                                PrintPreviewPage.Height / PrinterScaleUser)
                        Else
                            ' With y downwards the page simply starts at RectMax's minimum corner.
                            RectWorldSpace = New RectangleF(RectMax.X, RectMax.Y, _
                                                PrintPreviewPage.Width / PrinterScaleUser, _
                                                PrintPreviewPage.Height / PrinterScaleUser)
                        End If
                    Case Else
                        If Not InvertOrigin Then
                            RectWorldSpace = New RectangleF(RectMax.X, _
                                                RectMax.Y - PrintPreviewPage.Height / PrinterScaleUser + RectMax.Height, _
                                                PrintPreviewPage.Width / PrinterScaleUser, _
                                                PrintPreviewPage.Height / PrinterScaleUser)
                        Else
                            RectWorldSpace = New RectangleF(RectMax.X, RectMax.Y, _
                                                PrintPreviewPage.Width / PrinterScaleUser, _
                                                PrintPreviewPage.Height / PrinterScaleUser)
                        End If
                End Select
            Case Else
                Select Case PrinterOrientation
                    Case PrintValues.PageOrientation.PORTRAIT
                        ' Centres the page window on the middle of RectMax.
                        RectWorldSpace = New RectangleF(CSng(RectMax.X + RectMax.Width * 0.5# - PrintPreviewPage.Width / PrinterScaleUser * 0.5#), _
                                                        CSng(RectMax.Y + RectMax.Height * 0.5# - PrintPreviewPage.Height / PrinterScaleUser * 0.5#), _
                                                        PrintPreviewPage.Width / PrinterScaleUser, _
                                                        PrintPreviewPage.Height / PrinterScaleUser)
                    Case Else
                        If Not InvertOrigin Then
                            ' This case takes its horizontal offset from the page height and its
                            ' vertical offset from the page width, while the window size stays
                            ' width by height.
                            RectWorldSpace = New RectangleF(CSng(RectMax.X + RectMax.Width * 0.5# - PrintPreviewPage.Height / PrinterScaleUser * 0.5#), _
                                                            CSng(RectMax.Y - PrintPreviewPage.Height / PrinterScaleUser + RectMax.Height - RectMax.Height * 0.5# + PrintPreviewPage.Width / PrinterScaleUser * 0.5#), _
                                                            PrintPreviewPage.Width / PrinterScaleUser, _
                                                            PrintPreviewPage.Height / PrinterScaleUser)
                        Else
                            RectWorldSpace = New RectangleF(CSng(RectMax.X + RectMax.Width * 0.5# - PrintPreviewPage.Height / PrinterScaleUser * 0.5#), _
                                                            CSng(RectMax.Y + RectMax.Height * 0.5# - PrintPreviewPage.Width / PrinterScaleUser * 0.5#), _
                                                            PrintPreviewPage.Width / PrinterScaleUser, _
                                                            PrintPreviewPage.Height / PrinterScaleUser)
                        End If
                End Select
        End Select
        RectOri = RectWorldSpace
        Origine.X = RectMax.X
        Origine.Y = RectMax.Y

    End Sub

    ''' <summary>
    ''' Converts the canvas's pixel corners (0, 0) and (Width, Height) to world units; with y
    ''' upwards Min.Y is the top edge and therefore the larger value.
    ''' </summary>
    Public Function GetWorldViewPort(ByVal canvas As Canvas) As Box
        Dim viewPortBox As Box 'generici

        viewPortBox.Min.X = xPixToPt(0)
        viewPortBox.Min.Y = yPixToPt(0)
        viewPortBox.Max.X = xPixToPt(canvas.Width)
        viewPortBox.Max.Y = yPixToPt(canvas.Height)

        Return viewPortBox
    End Function
#End Region
#Region "Conversioni Spaziali"
    ''' <summary>
    ''' Subtracts the viewport's left, divides by Eye and adds the window's left: PScale.X 5, Eye 2
    ''' and window left 10 turn pixel 25 into 20.
    ''' </summary>
    Public Function xPixToPt(ByRef x As Single) As Double
        Return CDbl(((x - PScale.X) / Eye) + RectWorldSpace.Left)
    End Function

    ''' <summary>
    ''' Inverse of xPixToPt using PEye.X, which SetViewPort keeps equal to Eye; world 20 gives pixel
    ''' 25 in the example above.
    ''' </summary>
    Public Function xToPix(ByVal x As Double) As Single
        Return CSng(((x - RectWorldSpace.Left) * PEye.X) + PScale.X)
    End Function

    ''' <summary>
    ''' With y upwards this reduces to Bottom - (y - PScale.Top) / Eye: a window 0..50 at Eye 2
    ''' turns pixel 0 into 50 and pixel 100 into 0. With y downwards it mirrors xPixToPt.
    ''' </summary>
    Public Function yPixToPt(ByVal y As Single) As Double
        If Not PubFun.IsInverted Then
            Return CDbl(RectWorldSpace.Top + (RectWorldSpace.Bottom - ((y - PScale.Top) / Eye + RectWorldSpace.Top)))
        Else
            Return CDbl(((y - PScale.Y) / Eye) + RectWorldSpace.Y)
        End If
    End Function

    ''' <summary>
    ''' Inverse of yPixToPt; with y upwards a larger world y gives a smaller pixel row.
    ''' </summary>
    Public Function yToPix(ByVal y As Double) As Single

        If Not PubFun.IsInverted Then
            Return CSng(((RectWorldSpace.Bottom - y) * PEye.Y) + PScale.Y)
        Else
            Return CSng(((y - RectWorldSpace.Top) * PEye.Y) + PScale.Y)
        End If
    End Function

    ''' <summary>
    ''' Rounds with CInt, which sends halves to the even neighbour.
    ''' </summary>
    Public Sub RealToPix(ByVal xUser As Double, ByVal yUser As Double, ByRef xPix As Integer, ByRef yPix As Integer)
        xPix = CInt(xToPix(xUser))
        yPix = CInt(yToPix(yUser))
    End Sub


    Public Function XYPixToRealCoord(ByVal x As Single, ByVal y As Single) As Coord
        Dim c As Coord 'generico

        c.X = xPixToPt(x)
        c.Y = yPixToPt(y)
        Return c
    End Function

    Public Function XYRealToPixCoord(ByVal x As Double, ByVal y As Double) As Coord
        Dim c As Coord


        c.X = xToPix(x)
        c.Y = yToPix(y)
        Return c

    End Function

    ''' <summary>
    ''' Rappresenta le coordinate Real del punto -ipotizzato- pix
    ''' </summary>
    ''' <param name="pix"></param>
    ''' <returns>Coordinate reali</returns>
    ''' <remarks></remarks>
    Public Function CoordPixCoordToReal(ByVal pix As Coord) As Coord
        ' The Coord's Double values are narrowed to Single before conversion.
        Dim r As New Coord
        r.X = xPixToPt(CSng(pix.X))
        r.Y = yPixToPt(CSng(pix.Y))
        '
        Return r
    End Function

    Public Function CoordRealToPixCoord(ByVal real As Coord) As Coord
        Dim p As New Coord 'restituito
        p.X = xToPix(real.X)
        p.Y = yToPix(real.Y)
        Return p
    End Function
#End Region
#Region "Point Conversions"
    Public Function CoordPixToRealPointF(ByVal p As Coord) As PointF
        Return New PointF(CSng(xPixToPt(CSng(p.X))), CSng(yPixToPt(CSng(p.Y))))
    End Function

    Public Function CoordRealToPixPointF(ByVal p As Coord) As PointF
        Return New PointF(xToPix(p.X), yToPix(p.Y))
    End Function

    Public Function XYRealToPixPointF(ByVal xReal As Double, ByVal yReal As Double) As PointF
        Return New PointF(xToPix(xReal), yToPix(yReal))
    End Function

    Public Function XYPixToRealPointF(ByVal xPix As Single, ByVal yPix As Single) As PointF
        Return New PointF(CSng(xPixToPt(xPix)), CSng(yPixToPt(yPix)))
    End Function

    ''' <summary>
    ''' Despite sharing its name with the Double overload, this Single overload converts pixels to
    ''' world coordinates, the opposite direction.
    ''' </summary>
    Public Function XYRealToPixCoord(ByVal xPix As Single, ByVal yPix As Single) As Coord
        Dim o As New Coord

        o.X = xPixToPt(xPix)
        o.Y = yPixToPt(yPix)
        Return o
    End Function
#End Region
#Region "Object Conversions"
    ''' <summary>
    ''' Copies world X and Y plus the point's xPix and yPix into X, Y, Xs and Ys; a Nothing point
    ''' yields a default Coord with zero fields.
    ''' </summary>
    Public Shared Function GCadPointToCoord(ByVal p As GCadPoint) As Coord
        Dim c As New Coord 'generico

        If p Is Nothing Then Return Nothing

        c.X = p.X
        c.Xs = p.xPix
        c.Y = p.Y
        c.Ys = p.yPix
        Return c
    End Function

    ''' <summary>
    ''' Returns a Coord whose X and Y are the input's screen fields Xs and Ys; the result's own
    ''' screen fields stay zero.
    ''' </summary>
    Public Function CoordSwap(ByVal c As Coord) As Coord


        Dim o As New Coord 'generico

        o.X = c.Xs
        o.Y = c.Ys

        Return o
    End Function

    Public Function CoordToGCadPoint(ByVal c As Coord) As GCadPoint
        Dim p As New GCadPoint 'restituito

        p.X = CSng(c.X)
        p.Y = CSng(c.Y)
        Return p
    End Function

    ''' <summary>
    ''' Treats the Coord as pixels and returns a new GCadPoint at the matching world position.
    ''' </summary>
    Public Function CoordToGCadPointReal(ByVal pix As Coord) As GCadPoint
        Dim p As New GCadPoint


        Dim r As Coord
        r = CoordPixCoordToReal(pix)
        p = CoordToGCadPoint(r)
        Return p
    End Function

    Public Function PointPixToCoordReal(ByVal pix As Point) As Coord
        Dim c As New Coord 'restituito

        c.X = xPixToPt(pix.X)
        c.Y = yPixToPt(pix.Y)
        Return c

    End Function

    Public Function PointFPixToCoordReal(ByVal pix As PointF) As Coord
        Dim c As New Coord 'restituito

        c.X = xPixToPt(pix.X)
        c.Y = yPixToPt(pix.Y)
        Return c

    End Function

    ''' <summary>
    ''' Pixel PointF to world GCadPoint, narrowed to Single.
    ''' </summary>
    Public Function PointFPixToGCadPoint(ByVal f As PointF) As GCadPoint
        Dim p As New GCadPoint 'restituito

        p.X = CSng(xPixToPt(f.X))
        p.Y = CSng(yPixToPt(f.Y))

        Return p
    End Function
#End Region
#End Region
#Region "Metodi Mouse generici"

    ''' <summary>
    ''' Zooms about the window's centre by the world height between two pixel rows: the difference
    ''' is subtracted from both minimums and added to both maximums. Moving from row 0 to row 20 at
    ''' Eye 2 grows each side by 10 units; the opposite move shrinks it.
    ''' </summary>
    Public Sub DinamicZoom(ByRef PrevY As Single, ByRef CurY As Single) '' Generico
        Dim p1, p2 As Coord
        Dim xmin As Double, xmax As Double, ymin As Double, ymax As Double

        p1.Y = yPixToPt(PrevY)
        p2.Y = yPixToPt(CurY)


        ' Both branches give the same signed amount, because with y downwards the world difference
        ' between the rows has the opposite sign.
        If InvertOrigin Then
            p1.Y = p2.Y - p1.Y
        Else
            p1.Y -= p2.Y
        End If


        GetCurrentView(xmin, ymin, xmax, ymax)
        xmin -= p1.Y
        ymin -= p1.Y
        xmax += p1.Y
        ymax += p1.Y

        ScrollLock = True
        ' ZoomWindow sorts the bounds, so a shrink larger than half the window flips it rather
        ' than failing.
        ZoomWindow(xmin, ymin, xmax, ymax)

        ScrollLock = False
    End Sub


    ''' <summary>
    ''' Each wheel step changes every side by 5% of the window width and moves the window by 10% of
    ''' the distance from its centre to the world point under the mouse. Direction above 0 zooms in
    ''' towards the mouse, other values zoom out. Example: window 0..100 with the mouse at x 80
    ''' becomes 8..98 when zooming in.
    ''' </summary>
    Public Sub WhellZoom(ByVal Direction As Integer, ByVal xPix As Integer, ByVal yPix As Integer)
        Dim xmin As Single, xMax As Single, ymin As Single, ymax As Single
        Dim deltaX As Double, deltaY As Double, OFFSET As Single
        GetCurrentView(xmin, ymin, xMax, ymax)

        ' The same x-based offset is applied to y, so the margin is uniform in world units;
        ' SetViewPort then refits the aspect ratio.
        OFFSET = (xMax - xmin) * 5 / 100

        ScrollLock = True
        Dim xcentroid As Double = xPixToPt(xPix)
        Dim ycentroid1 As Double = yPixToPt(yPix)
        deltaX = (xcentroid - (xMax + xmin) / 2) * 10 / 100
        deltaY = (ycentroid1 - (ymax + ymin) / 2) * 10 / 100
        If Direction > 0 Then
            OFFSET *= -1
            deltaX *= -1
            deltaY *= -1
        End If
        xmin = CSng(xmin - OFFSET - deltaX)
        ymin = CSng(ymin - OFFSET - deltaY)
        xMax = CSng(xMax + OFFSET - deltaX)
        ymax = CSng(ymax + OFFSET - deltaY)
        ScrollLock = True
        ZoomWindow(xmin, ymin, xMax, ymax)
        ScrollLock = False
    End Sub


#End Region
#Region "Zoom window"
    ''' <summary>
    ''' Shows the box given by any two opposite corners: the bounds are sorted, stored with SetView
    ''' and refitted by SetViewPort; nothing is redrawn.
    ''' </summary>
    Public Sub ZoomWindow(ByRef x As Double, ByRef y As Double, ByRef x1 As Double, ByRef y1 As Double)

        Dim xMin As Double, xmax As Double, ymin As Double, ymax As Double

        xMin = MathModule.Min(x, x1)
        ymin = MathModule.Min(y, y1)
        xmax = MathModule.Max(x, x1)
        ymax = MathModule.Max(y, y1)
        SetView(xMin, ymin, xmax, ymax)
        SetViewPort()
    End Sub

    '**************************************************************

#End Region
#Region "Metodi per stampa"
    ''' <summary>
    ''' Abilita/disabilita (default) la possibilità di stampa della porzione visibile del disegno.
    ''' </summary>
    ''' <param name="fast">Disabilita (default) questa funzione</param>
    ''' <param name="w">Larghezza finestra di stampa (default=0)</param>
    ''' <param name="h">Altezza finestra di stampa (default=0)</param>
    Friend Sub Print(Optional ByVal fast As Boolean = False, Optional ByVal w As Integer = 0, Optional ByVal h As Integer = 0)
        ' Fast mode needs positive w and h; it sets one page unit per world unit, with millimetres
        ' set by pd_PrintPage, and clips to a w by h area. Eye and PEye stay at 1 after the job
        ' until SetViewPort recomputes them.
        If fast Then
            If w = 0 OrElse h = 0 OrElse w <= 0 OrElse h <= 0 Then
                Throw New ArgumentException("Stampa in finestra: dimensioni errate.")
            End If
            fastPrintEnabled = fast

            Eye = 1.0
            PEye.X = 1.0
            PEye.Y = 1.0
            fastW = w
            fastH = h
        End If
        ' PrintDocument.Print returns after all pages are printed, so the handler can be removed
        ' right after it.
        AddHandler PrintDocument.PrintPage, New PrintPageEventHandler(AddressOf pd_PrintPage)
        PrintDocument.Print()
        RemoveHandler PrintDocument.PrintPage, AddressOf pd_PrintPage
        fastPrintEnabled = False
    End Sub

    ''' <summary>
    ''' Prints one page per queued index, taking each page's shapes from l; the queue is emptied,
    ''' and the document's own shape list ends up holding the last printed page.
    ''' </summary>
    Friend Sub Print(ByVal l As List(Of List(Of GCadObjBase)), ByVal q As Queue(Of Short))
        AddHandler PrintDocument.PrintPage, New PrintPageEventHandler(AddressOf pd_PrintMultiPage)
        pagesObj = l
        pagesQueue = q
        PrintDocument.Print()
        RemoveHandler PrintDocument.PrintPage, AddressOf pd_PrintMultiPage
    End Sub

    ''' <summary>
    ''' Draws the current document on the printer page: PrintPreview routes getGraphics to the page
    ''' Graphics and stops DrawObjects from rebuilding the bitmap, and the page unit is millimetres.
    ''' In fast mode with y upwards the origin moves down by fastH.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        PrintPreview = True
        PrintGr = ev.Graphics
        PrintGr.PageUnit = GraphicsUnit.Millimeter

        If fastPrintEnabled AndAlso Not PubFun.IsInverted Then PrintGr.TranslateTransform(0.0!, fastH)
        DrawAll()

        PrintPreview = False
    End Sub

    ''' <summary>
    ''' The dequeued index picks a shape list that replaces the document, also resetting layers to
    ''' layer "0", then the view is zoomed to the page window and drawn as in pd_PrintPage;
    ''' HasMorePages stays True while indexes remain.
    ''' </summary>
    Private Sub pd_PrintMultiPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        'Carico un oggetto per pagina e ... STAMPEZZO! (cit.)
        ImportObjects(pagesObj(pagesQueue.Dequeue()))
        Zoom(CmdViewing.VIEW_ZOOM_PRINTING)
        '-- Inizio gestione stampa
        PrintPreview = True
        PrintGr = ev.Graphics
        PrintGr.PageUnit = GraphicsUnit.Millimeter

        If fastPrintEnabled AndAlso Not PubFun.IsInverted Then PrintGr.TranslateTransform(0.0!, fastH)
        DrawAll()
        PrintPreview = False
        If pagesQueue.Count > 0 Then
            ev.HasMorePages = True
        End If
        '-- Fine gestione stampa
    End Sub
#End Region
#Region "Metodi per files esportati"
    ''' <summary>
    ''' Writes every shape to a DXF file through DXFManager. With no file name a save dialog asks
    ''' for one and a cancel returns an empty string; the DXF version follows the dialog's filter
    ''' index, defaulting to the first case. Any exception also returns an empty string, otherwise
    ''' the written path is returned.
    ''' </summary>
    Public Function DXFExportGUI(Optional ByVal fileName As String = "") As String
        Try

            Dim dxfVersion As Header.DxfVersion = Header.DxfVersion.AutoCad2018 'default
            If String.IsNullOrWhiteSpace(fileName) Then

                Using S As New SaveFileDialog 'Generico
                    S.Title = "Salva DXF come"
                    S.Filter = "file DXF|*.dxf"
                    S.FilterIndex = 1
                    S.DefaultExt = "dxf"
                    S.AddExtension = True
                    If S.ShowDialog = DialogResult.OK = False Then
                        Return ""
                    End If

                    Select Case S.FilterIndex
                        Case 1
                            dxfVersion = Header.DxfVersion.AutoCad2018
                        Case 2
                            dxfVersion = Header.DxfVersion.AutoCad2013
                        Case 3
                            dxfVersion = Header.DxfVersion.AutoCad2010
                        Case 4
                            dxfVersion = Header.DxfVersion.AutoCad2007
                        Case 5
                            dxfVersion = Header.DxfVersion.AutoCad2004
                        Case 6
                            dxfVersion = Header.DxfVersion.AutoCad2000
                    End Select
                    fileName = S.FileName
                End Using
            End If

            Dim m As New DXFManager
            m.ScriviDXF(_ListaOggetti, fileName, dxfVersion, InvertOrigin)

            Return fileName
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Lets the user pick a DXF file and, when DXFManager returns a list, replaces the shapes in
    ''' place, keeping the same list object. It returns True also after a cancel and False only when
    ''' an exception occurs.
    ''' </summary>
    Public Function DXFImport() As Boolean
        Try
            Using o As New OpenFileDialog
                o.Filter = "file DXF (*.dxf)|*.dxf"
                If o.ShowDialog = DialogResult.OK Then
                    Dim m As New DXFManager
                    Dim l As List(Of GCadObjBase) = m.LeggiDXF(o.FileName)
                    If Not l Is Nothing Then
                        GetObjectList.Clear()

                        GetObjectList.AddRange(l)

                    End If
                End If
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Logs the request and opens the log file with the editor path stored in settings.
    ''' </summary>
    Public Sub ShowLog()
        PubFun.Logger.Info("visualizzazione file log")
        Process.Start(My.Settings.EditorPath, PubFun.Logger.FileName)
    End Sub

    ''' <summary>
    ''' The dialog receives the Clone results from getAllObjects, not the shape list itself.
    ''' </summary>
    Public Sub ShowObjectsProperties(parent As Form)
        Dim f As New ObjectsInfo 'generico

        f.Objects = getAllObjects()
        f.canvas = _ownerCanvas
        f.ShowDialog(parent)
    End Sub

#Region "ActiveLAyer"
    ''' <summary>
    ''' Get needs an active layer. Set compares names case-insensitively, the last matching layer
    ''' wins, and a name that matches nothing leaves the active layer unchanged.
    ''' </summary>
    Public Property ActiveLAyer() As String
        Get
            Return _activeLayer.LayerName
        End Get
        Set(value As String)
            For Each lay As GCadLayer In _Layers
                If lay.LayerName.ToUpper = value.ToUpper Then
                    _activeLayer = lay
                End If
            Next
        End Set
    End Property


    Public ReadOnly Property Layers() As List(Of GCadLayer)
        Get
            Return _Layers
        End Get
    End Property

    ''' <summary>
    ''' Adds a layer without a duplicate check and wires its ColorChanged event to
    ''' Layer_ColorChanged; layers put in the list by other means, such as layer "0", get no such
    ''' handler.
    ''' </summary>
    Public Sub AddLayer(ByVal LayerName As String)
        Dim lay As New GCadLayer(LayerName)
        _Layers.Add(lay)
        AddHandler lay.ColorChanged, AddressOf Layer_ColorChanged 'Gestore dell' avvenuto cambiamento del colore
    End Sub

    'aggiorna tutti gli oggetti nella canvas
    Public Sub Layer_ColorChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Copies the layer's colour into each shape on that layer through the colour property of
        ' its type, then redraws; points, arrows, images and types without a case keep their
        ' colour.
        Dim lay As GCadLayer = CType(sender, GCadLayer)
        For Each obj As GCadObjBase In _ListaOggetti
            If obj.LayerName <> lay.LayerName Then Continue For

            Select Case obj.Type
                Case ClassEnum.EnumObjectType.EPoint

                Case ClassEnum.EnumObjectType.EArrow

                Case ClassEnum.EnumObjectType.EImage

                Case ClassEnum.EnumObjectType.EArc
                    Dim p As GCadArc = CType(obj, GCadArc)
                    p.BorderColor = lay.Color
                Case ClassEnum.EnumObjectType.ECircle
                    Dim p As GCadCircle = CType(obj, GCadCircle)
                    p.BorderColor = lay.Color
                Case ClassEnum.EnumObjectType.EDim
                    Dim p As GCadDim = CType(obj, GCadDim)

                    p.Color = lay.Color
                Case ClassEnum.EnumObjectType.ELine
                    Dim p As GCadLine = CType(obj, GCadLine)

                    p.Colore = lay.Color
                Case ClassEnum.EnumObjectType.EPolygon
                    Dim p As GCadPoligon = CType(obj, GCadPoligon)
                    p.BorderColor = lay.Color
                Case ClassEnum.EnumObjectType.ERectangle
                    Dim p As GCadRectangle = CType(obj, GCadRectangle)
                    p.BorderColor = lay.Color
                Case ClassEnum.EnumObjectType.EText
                    Dim p As GCadText = CType(obj, GCadText)
                    p.Color = lay.Color
            End Select
        Next
        DrawAll()
    End Sub
#End Region

    ''' <summary>
    ''' Shows a dashed rubber-band line between two pixels and measures it in world units. The line
    ''' is drawn on DrawBuffer, announced through PaintComplete, and the bitmap is then replaced by
    ''' a copy taken beforehand, so the line never stays in the drawing.
    ''' </summary>
    Public Sub DrawLineDistance(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, _
                                ByVal y2 As Integer, ByRef d As Single, ByRef Angle As Single)


        Dim conta As Bitmap = CType(DrawBuffer.Clone(), Bitmap) 'generica

        Dim g As Graphics = getGraphics() 'generica

        Dim p As New Pen(Brushes.Black) 'generica

        p.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        g.DrawLine(p, x1, y1, x2, y2)
        p.Dispose()
        If _g Is Nothing Then g.Dispose()

        invalidated(Me, EventArgs.Empty)
        DrawBuffer = CType(conta.Clone(), Bitmap)
        conta.Dispose()
        Dim p1, p2, p3 As PointF
        p1.X = CSng(xPixToPt(x1))
        p1.Y = CSng(yPixToPt(y1))
        p2.X = CSng(xPixToPt(x2))
        p2.Y = CSng(yPixToPt(y2))

        p3.X = p2.X
        p3.Y = p1.Y
        ' World distance: pixel ends (0, 0) and (6, 8) at Eye 2 are 5 units apart.
        d = CSng(Math.Sqrt(Math.Pow(p2.X - p1.X, 2) + Math.Pow(p2.Y - p1.Y, 2)))
        ' p3 shares p2's x and p1's y, forming a right triangle with a horizontal leg; 180 is
        ' subtracted from CalcolaAngolo's result.
        Angle = MathModule.CalcolaAngolo(p1, p2, p3) - 180
    End Sub

#Region "GEstione Entities"
    ''' <summary>
    ''' First shape with that ID, or Nothing.
    ''' </summary>
    Public Function GetEntityByID(ByVal id As Integer) As GCadObjBase
        Return _ListaOggetti.Find(Function(x) x.ID = id)
    End Function

    ''' <summary>
    ''' Throws when idx is outside 0 to Count - 1.
    ''' </summary>
    Public Function GetEntityByIndex(ByVal idx As Integer) As GCadObjBase
        Return _ListaOggetti(idx)
    End Function

    ''' <summary>
    ''' Compares Tag late-bound with =, returning the first match in list order or Nothing.
    ''' </summary>
    Public Function GetEntityFromTag(ByVal tag As Object) As GCadObjBase
        Dim l() As GCadObjBase = (From obj In _ListaOggetti Where obj.Tag = tag Select obj).ToArray()
        If l.Count = 0 Then Return Nothing
        Return l(0)
    End Function

    Public Function GetEntityFromName(ByVal Name As String) As GCadObjBase
        Dim l() As GCadObjBase = (From obj In _ListaOggetti Where obj.Name = Name Select obj).ToArray()
        If l.Count = 0 Then Return Nothing
        Return l(0)
    End Function

    Public Function GetEntityFromLabel(ByVal Label As String) As GCadObjBase
        Dim l() As GCadObjBase = (From obj In _ListaOggetti Where obj.Label = Label Select obj).ToArray()
        If l.Count = 0 Then Return Nothing
        Return l(0)
    End Function

    ''' <summary>
    ''' Returns the topmost shape under a pixel: candidates are filtered by layer visibility,
    ''' reversed so the last drawn is tested first, and the first whose IsInside accepts the world
    ''' point wins. The default EArc means any type, so arcs cannot be filtered on their own; any
    ''' other value keeps only shapes of that type.
    ''' </summary>
    Public Function GetEntityFromPoint(ByVal x As Integer, ByVal y As Integer, _
                                       Optional ByVal type As ClassEnum.EnumObjectType = ClassEnum.EnumObjectType.EArc) As GCadObjBase
        Dim xx As Single = CSng(xPixToPt(x))
        Dim yy As Single = CSng(yPixToPt(y))
        Dim l As New List(Of GCadObjBase)

        If type = ClassEnum.EnumObjectType.EArc Then
            For Each obj As GCadObjBase In _ListaOggetti
                Dim visibleObject As Boolean = False
                If String.IsNullOrEmpty(obj.LayerName) Then visibleObject = True
                If Not visibleObject Then
                    Dim lay As GCadLayer = _Layers.Where(Function(a) a.LayerName = obj.LayerName).FirstOrDefault()
                    If lay Is Nothing Then
                        visibleObject = True
                    Else
                        visibleObject = lay.Visible
                    End If
                End If
                If visibleObject Then l.Add(obj)
            Next
        Else
            For Each obj As GCadObjBase In _ListaOggetti
                Dim visibleObject As Boolean = False
                If String.IsNullOrEmpty(obj.LayerName) Then visibleObject = True
                If Not visibleObject Then
                    Dim lay As GCadLayer = _Layers.Where(Function(a) a.LayerName = obj.LayerName).FirstOrDefault()
                    If lay Is Nothing Then
                        visibleObject = True
                    Else
                        visibleObject = lay.Visible
                    End If
                End If
                If visibleObject Then visibleObject = obj.Type = type
                If visibleObject Then l.Add(obj)
            Next
        End If

        l.Reverse()
        For Each obj As GCadObjBase In l
            If obj.IsInside(xx, yy) Then Return obj
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The live list, the same object GetObjectList returns; changes through it show at the next
    ''' redraw.
    ''' </summary>
    Public ReadOnly Property Entities() As List(Of GCadObjBase)
        Get
            Return _ListaOggetti
        End Get
    End Property


#End Region

#Region "traslazione , rotazione"
    ''' <summary>
    ''' Acts only on selected shapes, passing each defining point through MathModule.Ruota with the
    ''' same angle. Rectangles get Angle set to the value rather than added to, texts only get their
    ''' Angle set with the insert point unmoved, and arcs and circles move their centre only; types
    ''' without a case stay as they are.
    ''' </summary>
    Public Sub Rotate(ByVal Angle As Single)
        For Each obj As GCadObjBase In _ListaOggetti
            If obj.ShowGrips = False Then Continue For

            Select Case obj.Type
                Case ClassEnum.EnumObjectType.EArc
                    Dim _ob As GCadArc = CType(obj, GCadArc)
                    Dim p0 As Coord
                    p0.X = _ob.Center.X
                    p0.Y = _ob.Center.Y
                    p0 = MathModule.Ruota(p0, Angle)
                    _ob.Center.X = CSng(p0.X)
                    _ob.Center.Y = CSng(p0.Y)
                Case ClassEnum.EnumObjectType.ECircle
                    Dim _ob As GCadCircle = CType(obj, GCadCircle)
                    Dim p0 As Coord
                    p0.X = _ob.Center.X
                    p0.Y = _ob.Center.Y
                    p0 = MathModule.Ruota(p0, Angle)
                    _ob.Center.X = CSng(p0.X)
                    _ob.Center.Y = CSng(p0.Y)
                Case ClassEnum.EnumObjectType.EDim
                    Dim _ob As GCadDim = CType(obj, GCadDim)
                    Dim p0 As Coord
                    p0.X = _ob.FirstPoint.X
                    p0.Y = _ob.FirstPoint.Y
                    p0 = MathModule.Ruota(p0, Angle)
                    _ob.FirstPoint.X = CSng(p0.X)
                    _ob.FirstPoint.Y = CSng(p0.Y)

                    p0.X = _ob.SecondPoint.X
                    p0.Y = _ob.SecondPoint.Y
                    p0 = MathModule.Ruota(p0, Angle)
                    _ob.SecondPoint.X = CSng(p0.X)
                    _ob.SecondPoint.Y = CSng(p0.Y)
                Case ClassEnum.EnumObjectType.ELine
                    Dim _ob As GCadLine = CType(obj, GCadLine)
                    Dim p0 As Coord
                    p0.X = _ob.StartPoint.X
                    p0.Y = _ob.StartPoint.Y
                    p0 = MathModule.Ruota(p0, Angle)
                    _ob.StartPoint.X = CSng(p0.X)
                    _ob.StartPoint.Y = CSng(p0.Y)

                    p0.X = _ob.EndPoint.X
                    p0.Y = _ob.EndPoint.Y
                    p0 = MathModule.Ruota(p0, Angle)
                    _ob.EndPoint.X = CSng(p0.X)
                    _ob.EndPoint.Y = CSng(p0.Y)
                Case ClassEnum.EnumObjectType.EPoint
                    Dim _ob As GCadPoint = CType(obj, GCadPoint)
                    Dim p0 As Coord
                    p0.X = _ob.X
                    p0.Y = _ob.Y
                    p0 = MathModule.Ruota(p0, Angle)
                    _ob.X = CSng(p0.X)
                    _ob.Y = CSng(p0.Y)
                Case ClassEnum.EnumObjectType.EPolygon
                    Dim _ob As GCadPoligon = CType(obj, GCadPoligon)
                    For i As Integer = 0 To _ob.Vertici.Length - 1
                        Dim p As Coord
                        p.X = _ob.Vertici(i).X
                        p.Y = _ob.Vertici(i).Y
                        p = MathModule.Ruota(p, Angle)
                        _ob.Vertici(i).X = CSng(p.X)
                        _ob.Vertici(i).Y = CSng(p.Y)
                    Next
                Case ClassEnum.EnumObjectType.ERectangle
                    Dim _ob As GCadRectangle = CType(obj, GCadRectangle)
                    Dim p0 As Coord
                    p0.X = _ob.InsertPoint.X
                    p0.Y = _ob.InsertPoint.Y
                    _ob.Angle = Angle
                    p0 = MathModule.Ruota(p0, Angle)
                    _ob.InsertPoint.X = CSng(p0.X)
                    _ob.InsertPoint.Y = CSng(p0.Y)
                Case ClassEnum.EnumObjectType.EText
                    Dim _ob As GCadText = CType(obj, GCadText)
                    _ob.Angle = Angle
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Moves each selected shape by DX and DY through its defining points; types without a case,
    ''' such as GCadBezier, GCadPool, GCadPrintToRect and GCadRegion, stay where they are.
    ''' </summary>
    Public Sub Traslate(ByVal DX As Double, ByVal DY As Double)
        For Each obj As GCadObjBase In _ListaOggetti
            If obj.ShowGrips = False Then Continue For

            Select Case obj.Type
                Case ClassEnum.EnumObjectType.EArc
                    Dim _ob As GCadArc = CType(obj, GCadArc)
                    _ob.Center.X += CSng(DX)
                    _ob.Center.Y += CSng(DY)
                Case ClassEnum.EnumObjectType.EArrow
                    Dim _ob As GCadArrow = CType(obj, GCadArrow)
                    _ob.StartPoint.X += CSng(DX)
                    _ob.StartPoint.Y += CSng(DY)

                    _ob.EndPoint.X += CSng(DX)
                    _ob.EndPoint.Y += CSng(DY)
                Case ClassEnum.EnumObjectType.ECircle
                    Dim _ob As GCadCircle = CType(obj, GCadCircle)
                    _ob.Center.X += CSng(DX)
                    _ob.Center.Y += CSng(DY)
                Case ClassEnum.EnumObjectType.EDim
                    Dim _ob As GCadDim = CType(obj, GCadDim)
                    _ob.FirstPoint.X += CSng(DX)
                    _ob.FirstPoint.Y += CSng(DY)
                    _ob.SecondPoint.X += CSng(DX)
                    _ob.SecondPoint.Y += CSng(DY)
                Case ClassEnum.EnumObjectType.ELine
                    Dim _ob As GCadLine = CType(obj, GCadLine)
                    _ob.StartPoint.X += CSng(DX)
                    _ob.StartPoint.Y += CSng(DY)
                    _ob.EndPoint.X += CSng(DX)
                    _ob.EndPoint.Y += CSng(DY)
                Case ClassEnum.EnumObjectType.EPoint
                    Dim _ob As GCadPoint = CType(obj, GCadPoint)
                    _ob.X += CSng(DX)
                    _ob.Y += CSng(DY)
                Case ClassEnum.EnumObjectType.EPolygon
                    Dim _ob As GCadPoligon = CType(obj, GCadPoligon)
                    For i As Integer = 0 To _ob.Vertici.Length - 1
                        _ob.Vertici(i).X += CSng(DX)
                        _ob.Vertici(i).Y += CSng(DY)
                    Next
                Case ClassEnum.EnumObjectType.ERectangle
                    Dim _ob As GCadRectangle = CType(obj, GCadRectangle)
                    _ob.InsertPoint.X += CSng(DX)
                    _ob.InsertPoint.Y += CSng(DY)
                Case ClassEnum.EnumObjectType.EText
                    With CType(obj, GCadText)
                        .InsertPoint.X += CSng(DX)
                        .InsertPoint.Y += CSng(DY)
                    End With
            End Select
        Next
    End Sub

    Public Sub TraslateVert(ByVal DX As Double, ByVal DY As Double, ByVal ID As Integer, ByVal iv As Integer)

        Dim o As GCadObjBase = GetEntityByID(ID)
        If Not o.ShowGrips Then Exit Sub
        Select Case o.Type
            Case ClassEnum.EnumObjectType.EArc
                CType(o, GCadArc).Center.X = CSng(DX)
                CType(o, GCadArc).Center.Y = CSng(DY)
            Case ClassEnum.EnumObjectType.EArrow
                CType(o, GCadArrow).StartPoint.X = CSng(DX)
                CType(o, GCadArrow).StartPoint.Y = CSng(DY)

                CType(o, GCadArrow).EndPoint.X = CSng(DX)
                CType(o, GCadArrow).EndPoint.Y = CSng(DY)
            Case ClassEnum.EnumObjectType.ECircle
                CType(o, GCadCircle).Center.X = CSng(DX)
                CType(o, GCadCircle).Center.Y = CSng(DY)
            Case ClassEnum.EnumObjectType.EDim
                If iv = 1 Then
                    CType(o, GCadDim).FirstPoint.X = CSng(DX)
                    CType(o, GCadDim).FirstPoint.Y = CSng(DY)
                Else
                    CType(o, GCadDim).SecondPoint.X = CSng(DX)
                    CType(o, GCadDim).SecondPoint.Y = CSng(DY)
                End If
            Case ClassEnum.EnumObjectType.ELine
                If iv = 0 Then
                    CType(o, GCadLine).StartPoint.X = CSng(DX)
                    CType(o, GCadLine).StartPoint.Y = CSng(DY)
                Else
                    CType(o, GCadLine).EndPoint.X = CSng(DX)
                    CType(o, GCadLine).EndPoint.Y = CSng(DY)
                End If
            Case ClassEnum.EnumObjectType.EPoint
                CType(o, GCadPoint).X = CSng(DX)
                CType(o, GCadPoint).Y = CSng(DY)
            Case ClassEnum.EnumObjectType.EPolygon
                Dim f As GCadPoligon = CType(o, GCadPoligon)
                f.Vertici(iv).X = CSng(DX)
                f.Vertici(iv).Y = CSng(DY)
                ' Closed polygons keep their first and last vertices equal, so moving either one
                ' moves the other; Bezier and polyline shapes skip this.
                If f.IsBezier OrElse f.IsPolyLine Then Exit Sub
                If iv = f.Vertici.Length - 1 Then
                    f.Vertici(0).X = CSng(DX)
                    f.Vertici(0).Y = CSng(DY)
                End If
                If iv <> 0 Then Exit Sub

                f.Vertici(f.Vertici.Length - 1).X = CSng(DX)
                f.Vertici(f.Vertici.Length - 1).Y = CSng(DY)

            Case ClassEnum.EnumObjectType.ERectangle
                If iv = 0 Then
                    CType(o, GCadRectangle).InsertPoint.X = CSng(DX)
                    CType(o, GCadRectangle).InsertPoint.Y = CSng(DY)
                End If
                Dim RX, RY As Double
                If iv = 1 Then
                    ' Sizes come from the distance to the insert point: insert (10, 10) with grip
                    ' 3 dragged to (25, 40) gives width 15 and height 30, and dragging to the
                    ' other side gives the same positive size.
                    RX = Math.Abs(CType(o, GCadRectangle).InsertPoint.X - DX)
                    CType(o, GCadRectangle).Width = CSng(RX)
                End If
                If iv = 2 Then
                    RY = Math.Abs(CType(o, GCadRectangle).InsertPoint.Y - DY)
                    CType(o, GCadRectangle).Height = CSng(RY)
                End If

                If iv <> 3 Then Exit Sub
                RX = Math.Abs(CType(o, GCadRectangle).InsertPoint.X - DX)
                RY = Math.Abs(CType(o, GCadRectangle).InsertPoint.Y - DY)
                CType(o, GCadRectangle).Width = CSng(RX)
                CType(o, GCadRectangle).Height = CSng(RY)
            Case ClassEnum.EnumObjectType.EText
                CType(o, GCadText).InsertPoint.X = CSng(DX)
                CType(o, GCadText).InsertPoint.Y = CSng(DY)
        End Select
    End Sub

#End Region


    Public Function UT_Fmt(ByVal v As Double, ByVal dec As Integer) As String
        Return PubFun.Fmt(v, dec, 1)
    End Function


    ''' <summary>
    ''' Samples a curve through the control points with the chosen MathModule routine into n *
    ''' BezierQuality + 1 Coords and returns all but the last as GCadPoints: 4 points at quality 20
    ''' give 80 points. Nothing entries in pp stay as zero Coords.
    ''' </summary>
    Public Function GetBezier(ByVal pp() As GCadPoint, ByVal BezierType As ClassEnum.EnumBezierType) As _
        GCadPoint()


        Try
            ' This plain Exception is outside the ArgumentException handler below, so it reaches
            ' the caller; an ArgumentException during sampling is logged and the function returns
            ' Nothing.
            If BezierType = ClassEnum.EnumBezierType.NetFramework Then

                Throw New Exception("Operazione non possibile con questo tipo di Bezier")

            End If
            Dim n As Integer = pp.Length 'punti

            Dim cp(n - 1) As Coord
            For r As Integer = 0 To n - 1
                If pp(r) IsNot Nothing Then
                    cp(r) = GCadPointToCoord(pp(r))
                End If
            Next

            Dim cbb As Box
            cbb.Init()
            For i As Integer = 1 To UBound(cp)
                cbb.Min.X = MathModule.Min(cp(i).X, cbb.Min.X)
                cbb.Min.Y = MathModule.Min(cp(i).Y, cbb.Min.Y)
                cbb.Max.X = MathModule.Max(cp(i).X, cbb.Max.X)
                cbb.Max.Y = MathModule.Max(cp(i).Y, cbb.Max.Y)
            Next


            Dim n1 As Integer = n * BezierQuality
            Dim pt(n1) As Coord
            ' A BezierType without a case leaves every sample at zero.
            Select Case BezierType
                Case ClassEnum.EnumBezierType.T_Spline
                    MathModule.T_Spline(cp, UBound(cp), pt)
                Case ClassEnum.EnumBezierType.C_Spline
                    MathModule.C_Spline(cp, pt)
                Case ClassEnum.EnumBezierType.BezierA
                    MathModule.BezierA(cp, pt)
                Case ClassEnum.EnumBezierType.BezierP
                    MathModule.BezierP(cp, pt)
                Case ClassEnum.EnumBezierType.B_Spline
                    MathModule.B_Spline(cp, UBound(cp), pt)
            End Select

            Dim ppt(pt.Length - 2) As GCadPoint

            For j As Integer = 0 To pt.Length - 2
                ppt(j) = New GCadPoint
                ppt(j) = CoordToGCadPoint(pt(j))
            Next

            Return ppt

        Catch e As ArgumentException
            PubFun.Logger.Err(e.Message)
        End Try

    End Function

    ''' <summary>
    ''' Samples 101 points with MathModule.BezierA and writes them to the console, then returns the
    ''' y where the vertical line at x crosses the first left-to-right segment whose ends lie
    ''' strictly on either side of x. It returns -1 when no segment brackets x, including when x
    ''' equals a sample's X exactly.
    ''' </summary>
    Public Function GetBezierY(ByVal p() As Coord, ByVal x As Double) As Double
        Dim bb As Box
        bb.Init()
        For i As Integer = 1 To UBound(p)
            bb.Min.X = MathModule.Min(p(i).X, bb.Min.X)
            bb.Min.Y = MathModule.Min(p(i).Y, bb.Min.Y)
            bb.Max.X = MathModule.Max(p(i).X, bb.Max.X)
            bb.Max.Y = MathModule.Max(p(i).Y, bb.Max.Y)
        Next

        Dim pt(100) As Coord
        MathModule.BezierA(p, pt)
        'pt è una quadratica con le inflessioni nei punti noti...

        Console.WriteLine("Valore coordinate bezier trovato")
        For i As Integer = 0 To UBound(pt) - 1
            Dim p0 As Coord = pt(i)
            Dim p1 As Coord = pt(i + 1)
            If i = 0 Then
                Console.WriteLine("Punto numero " & i & " asse x = " & p0.X)
                Console.WriteLine("Punto numero " & i & " asse y = " & p0.Y)
            Else
                Console.WriteLine("Punto numero " & i & " asse x = " & p1.X)
                Console.WriteLine("Punto numero " & i & " asse y = " & p1.Y)
            End If
        Next
        For i As Integer = 0 To UBound(pt) - 1
            Dim p0 As Coord = pt(i)
            Dim p1 As Coord = pt(i + 1)
            If p0.X < x AndAlso p1.X > x Then

                Dim pt1 As Coord
                MathModule.LINE_INTERSECTION(p0.X, p0.Y, p1.X, p1.Y, x, bb.Min.Y, x, bb.Max.Y, pt1.X, pt1.Y)

                Return pt1.Y
            End If
        Next

        Return -1
    End Function

    Public Sub RecomputeSelectionExtents(ByVal Gr As Graphics)
    End Sub

    ''' <summary>
    ''' Needs Enabled and mbInit. While buffering is on and no redraw runs, the arc is stored for
    ''' DrawAll; otherwise it is painted at once and, outside a redraw, PaintComplete is raised. The
    ''' other dw methods buffer by the same rule.
    ''' </summary>
    Public Function dwArc(ByVal x1 As Single, ByVal y1 As Single, ByVal Radius As Double, _
                          ByVal sAn As Single, ByVal eAn As Single, ByVal Color As Color) As GCadArc

        If Not Enabled Then Return Nothing
        If Not mbInit Then Return Nothing
        Dim a As New GCadArc 'generico
        a.Center.X = x1
        a.Center.Y = y1
        a.Radius = CSng(Radius)
        a.StartAngle = sAn
        ' Adds 360 until the end is not before the start, so the sweep is never negative: start
        ' 350 and end 10 give a sweep of 20.
        While eAn < sAn
            eAn += 360
        End While
        a.SweepAngle = eAn - sAn
        a.BorderColor = Color
        a.BorderWidth = mDrawWidth


        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If
        Return a
    End Function

    ''' <summary>
    ''' No Enabled or mbInit check here; the arrow's width comes from the raw DrawWidth field.
    ''' </summary>
    Public Function dwArrow(ByRef px1 As Double, ByRef py1 As Double, ByRef px2 As Double, _
                            ByRef py2 As Double, ByRef ArrowModel As Integer, ByRef ArrowSize As Double, _
                            ByRef Color As Color) As GCadArrow

        Dim a As New GCadArrow

        a.StartPoint.X = CSng(px1)
        a.StartPoint.Y = CSng(py1)

        a.EndPoint.X = CSng(px2)
        a.EndPoint.Y = CSng(py2)

        a.ArrowModel = ArrowModel
        a.ArrowSize = ArrowSize
        a.BorderColor = Color
        a.Width = mDrawWidth
        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a
    End Function

    ''' <summary>
    ''' The fill mode becomes Color only when ColorF is neither Transparent nor the empty Color.
    ''' </summary>
    Public Function dwCircle(ByVal x As Double, ByVal y As Double, ByVal Radius As Double, _
                             ByVal ColorB As Color, ByVal ColorF As Color) As GCadCircle

        Dim a As New GCadCircle

        a.Center.X = CSng(x)
        a.Center.Y = CSng(y)
        a.Radius = CSng(Radius)
        a.BorderColor = ColorB


        If Not ColorF = Color.Transparent Then
            If Not ColorF = Nothing Then a.FillMode = ClassEnum.EnumFill.Color
        End If

        If Not ColorF = Color.Black Then a.FillColor = ColorF

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a
    End Function

    ''' <summary>
    ''' Stores a dimension with the text "&lt;&gt;"; QuoteType, the line offset d and the text
    ''' height TextH go into the GCadDim unchanged.
    ''' </summary>
    Public Function dwDim(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, _
                          ByVal y2 As Single, ByVal QuoteType As EnumQuoteType, ByVal d As Single, _
                          ByVal TextH As Single, ByVal color As Color) As GCadDim

        If Not Enabled Then Return Nothing


        Dim a As New GCadDim

        a.FirstPoint.X = x1
        a.FirstPoint.Y = y1
        a.SecondPoint.X = x2
        a.SecondPoint.Y = y2

        a.Color = color
        a.Height = TextH
        a.LineOffset = d
        a.Width = mDrawWidth
        a.QuoteType = QuoteType
        a.Text = "<>"
        a.ReferencePoint = CType(a.ReferencePoint.Clone(), GCadPoint)

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else
            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If
        Return a
    End Function

    ''' <summary>
    ''' Unlike the other dw methods, an immediate draw raises PaintComplete only when UseBuffer is
    ''' also off.
    ''' </summary>
    Public Function dwLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                           ByVal y2 As Double, ByVal Color As Color, Optional _
                           ByVal dashstyle As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid) As GCadLine

        If Not Enabled Then Return Nothing


        Dim a As New GCadLine

        a.StartPoint.X = CSng(x1)
        a.StartPoint.Y = CSng(y1)
        a.EndPoint.X = CSng(x2)
        a.EndPoint.Y = CSng(y2)


        a.Colore = Color
        a.DashStyle = dashstyle
        a.LineWidth = mDrawWidth
        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode AndAlso Not UseBuffer Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a
    End Function

#Region "Images"
    ''' <summary>
    ''' Returns Nothing when the file is missing; otherwise the image comes from the pool, so all
    ''' pictures of the same path share one Image.
    ''' </summary>
    Public Function dwPicture(ByVal x As Double, ByVal y As Double, ByVal FileName As String, _
                              ByVal Width As Double, ByVal Height As Double, Optional _
                              ByVal Stretch As Integer = 0, Optional ByVal MaskColor As Color = Nothing, _
                              Optional ByVal ModifyBackColor As Color = Nothing, Optional _
                              ByVal ModifyForeColor As Color = Nothing, Optional _
                              ByVal yCentered As Boolean = False) As GCadPool
        If Not File.Exists(FileName) Then Return Nothing

        Dim a As New GCadPool

        a.X = CSng(x)
        a.Y = CSng(y)
        a.File = FileName
        a.Width = CSng(Width)
        a.Height = CSng(Height)
        a.Stretch = Stretch
        a.DIB = SearchOrAddInPool(FileName, Nothing)

        a.MaskColor = MaskColor
        a.BackColor = ModifyBackColor
        a.ForeColor = ModifyForeColor
        a.yCentered = yCentered

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a

    End Function

    ''' <summary>
    ''' Keys the pool by "@" plus the image's hash code and stores a clone only for a new key, so
    ''' repeated calls with the same Image instance reuse the first clone and later changes to that
    ''' instance are not seen.
    ''' </summary>
    Public Function dwPicture(ByVal x As Double, ByVal y As Double, ByVal Img As Image, _
                              ByVal Width As Double, ByVal Height As Double, Optional _
                              ByVal Stretch As Integer = 0, Optional ByVal MaskColor As Color = Nothing, _
                              Optional ByVal ModifyBackColor As Color = Nothing, Optional _
                              ByVal ModifyForeColor As Color = Nothing, Optional _
                              ByVal yCentered As Boolean = False) As GCadPool

        If Img Is Nothing Then Return Nothing

        Dim a As New GCadPool

        a.X = CSng(x)
        a.Y = CSng(y)
        a.File = "@" & Img.GetHashCode.ToString
        a.Width = CSng(Width)
        a.Height = CSng(Height)
        a.Stretch = Stretch
        a.DIB = SearchOrAddInPool(a.File, If(Pool.ContainsKey(a.File), Nothing, CType(Img.Clone, Image)))

        a.MaskColor = MaskColor
        a.BackColor = ModifyBackColor
        a.ForeColor = ModifyForeColor
        a.yCentered = yCentered

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a

    End Function
#End Region

    ''' <summary>
    ''' Aspect None becomes Circle; fixedWidth marks the width as pixels instead of world units.
    ''' </summary>
    Public Function dwPoint(ByVal x As Single, ByVal y As Single, ByVal color As Color, _
                            ByVal width As Single, Optional ByVal aspect As GCadPoint.ShapeAspect = _
                                            GCadPoint.ShapeAspect.None, Optional _
                            ByVal fixedWidth As Boolean = False) As GCadPoint
        If aspect = GCadPoint.ShapeAspect.None Then aspect = GCadPoint.ShapeAspect.Circle
        If Not Enabled Then Return Nothing
        Dim a As New GCadPoint
        a.X = x
        a.Y = y
        a.Color = color
        a.Width = width
        a.Aspect = aspect
        a.IsWidthPixel = fixedWidth

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a
    End Function

    ''' <summary>
    ''' Needs at least three vertices and reads nv entries from x and y. An existing Bitmap file
    ''' gives a texture fill, else a non-empty ColorF gives a colour fill, else there is no fill.
    ''' </summary>
    Function dwPolyGon(ByVal x() As Double, ByVal y() As Double, ByVal nv As Integer, _
                       ByVal ColorB As Color, ByVal ColorF As Color, Optional _
                       ByRef Bitmap As String = "") As GCadPoligon
        If nv < 3 Then Return Nothing

        Dim a As New GCadPoligon
        a.BorderColor = ColorB

        a.FillMode = ClassEnum.EnumFill.None


        a.BorderWidth = mDrawWidth

        For i As Integer = 0 To nv - 1
            a.AddVertex(x(i), y(i), 0)
        Next

        If File.Exists(Bitmap) Then
            a.FillTexture = Bitmap
            a.FillMode = ClassEnum.EnumFill.Bitmap
        ElseIf Not ColorF = Nothing Then
            a.FillColor = ColorF
            a.FillMode = ClassEnum.EnumFill.Color
        End If

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If
        Return a

    End Function

    ''' <summary>
    ''' Needs at least two vertices; the shape is flagged as an open polyline with no fill.
    ''' </summary>
    Public Function dwPolyLine(ByVal x() As Double, ByVal y() As Double, ByVal nv As Integer, _
                               ByVal ColorB As Color) As GCadPoligon
        If nv < 2 Then Return Nothing

        Dim a As New GCadPoligon

        a.IsPolyLine = True

        a.BorderColor = ColorB


        a.FillMode = ClassEnum.EnumFill.None
        a.BorderWidth = mDrawWidth
        For i As Integer = 0 To nv - 1
            a.AddVertex(x(i), y(i), 0)
        Next

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a
    End Function

    ''' <summary>
    ''' Unlike TextTo, FontDefault is not passed to the text.
    ''' </summary>
    Public Function dwPrint(ByVal Text As String, ByVal x As Double, ByVal y As Double, _
                            ByVal Height As Double, ByVal Angle As Single, ByVal Color As Color) As GCadText

        If Not Enabled Then Return Nothing


        Dim a As New GCadText

        a.Height = CSng(Height)
        a.Angle = Angle
        a.Color = Color
        a.Text = Text
        a.InsertPoint.X = CSng(x)
        a.InsertPoint.Y = CSng(y)

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a
    End Function

    ''' <summary>
    ''' The box is given by its four edges; textJust and vAlign are stored as plain integers on the
    ''' GCadPrintToRect.
    ''' </summary>
    Public Function dwPrintToRect(ByVal s As String, ByVal xLeft As Single, ByVal yTop As Single, _
                                  ByVal xRight As Single, ByVal yBottom As Single, ByVal textFont As Font, _
                                  ByVal textColor As Color, Optional ByVal textJust As Integer = 0, Optional _
                                  ByVal vAlign As Integer = 0) As GCadPrintToRect

        Dim a As New GCadPrintToRect 'generico
        a.Text = s
        a.XLeft = xLeft
        a.YTop = yTop
        a.XRight = xRight
        a.YBottom = yBottom
        a.Font = textFont
        a.TextColor = textColor
        a.Justification = textJust
        a.VAlign = vAlign

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else


            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a

    End Function

    ''' <summary>
    ''' The insert point is (x1, y1) and the size the absolute differences, so the second corner
    ''' only sets the size: corners (10, 10) and (0, 0) give a 10 by 10 rectangle inserted at (10,
    ''' 10). An empty or Transparent ColorF means no fill.
    ''' </summary>
    Public Function dwRect(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                           ByVal y2 As Double, ByVal ColorB As Color, ByVal ColorF As Color, Optional _
                           ByVal Angle As Single = 0) As GCadRectangle

        Dim a As New GCadRectangle

        a.BorderColor = ColorB


        a.Angle = Angle
        a.Width = CSng(Math.Abs(x2 - x1))
        a.Height = CSng(Math.Abs(y2 - y1))
        a.BorderWidth = mDrawWidth

        a.InsertPoint.X = CSng(x1)
        a.InsertPoint.Y = CSng(y1)
        If ColorF = Nothing OrElse ColorF = Color.Transparent Then
            a.FillMode = ClassEnum.EnumFill.None
        Else
            a.FillColor = ColorF
            a.FillMode = ClassEnum.EnumFill.Color
        End If

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else

            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a
    End Function

    ''' <summary>
    ''' Same as the corner overload but takes the insert point and size directly; w and h are not
    ''' made positive.
    ''' </summary>
    Public Function dwRect(ByVal insertPoint As PointF, ByVal w As Double, ByVal h As Double, _
                           ByVal ColorB As Color, ByVal ColorF As Color, Optional _
                           ByVal Angle As Single = 0) As GCadRectangle

        Dim a As New GCadRectangle

        a.BorderColor = ColorB


        a.Angle = Angle
        a.Width = CSng(w)
        a.Height = CSng(h)
        a.BorderWidth = mDrawWidth

        a.InsertPoint.X = insertPoint.X
        a.InsertPoint.Y = insertPoint.Y
        If ColorF = Nothing OrElse ColorF = Color.Transparent Then
            a.FillMode = ClassEnum.EnumFill.None
        Else
            a.FillColor = ColorF
            a.FillMode = ClassEnum.EnumFill.Color
        End If

        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else

            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a
    End Function

    ''' <summary>
    ''' Always hatch-filled. Empty or Transparent colours fall back to a black border and a white
    ''' fill on the rectangle, but the pattern call receives the colours as passed. isContent
    ''' chooses setHatchPattern, taking texture as pattern content, over setHatchPatternFromFile,
    ''' taking it as a path.
    ''' </summary>
    Public Function dwHatchRect(ByVal texture As String, ByVal isContent As Boolean, ByVal x1 As Double, _
                                ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal textureFactor As Double, _
                                ByVal textureRotation As Double, ByVal ColorB As Color, ByVal ColorF As Color, _
                                Optional ByVal Angle As Single = 0) As GCadRectangle
        Dim a As New GCadRectangle With {.Angle = Angle, .Width = CSng(Math.Abs(x2 - x1)), _
                                        .Height = CSng(Math.Abs(y2 - y1)), .BorderWidth = mDrawWidth, _
                                        .InsertPoint = New GCadPoint With {.X = CSng(x1), .Y = CSng(y1)}}
        If ColorB = Nothing OrElse ColorB = Color.Transparent Then
            a.BorderColor = Color.Black
        Else
            a.BorderColor = ColorB
        End If
        If ColorF = Nothing OrElse ColorF = Color.Transparent Then
            a.FillColor = Color.White
        Else
            a.FillColor = ColorF
        End If
        a.FillMode = ClassEnum.EnumFill.Hatch
        If isContent Then
            a.setHatchPattern(texture, CSng(textureRotation), ColorB, ColorF, CSng(textureFactor))
        Else
            a.setHatchPatternFromFile(texture, CSng(textureRotation), ColorB, ColorF, CSng(textureFactor))
        End If


        If (UseBuffer OrElse mZoomCaptureExtents) AndAlso Not DrawMode Then
            _ListaOggetti.Add(a)
        Else

            a.Draw()
            If Not DrawMode Then RaiseEvent PaintComplete(Me, DrawBuffer)
        End If

        Return a
    End Function


#Region "gestione delle proprieta"
    Public Property PrintMonoChrome() As Boolean
        Get
            Return PrintMono 'scala in rapporto alla stampante default
        End Get
        Set(value As Boolean)
            PrintMono = value 'scala in rapporto alla stampante default
        End Set
    End Property

    Public Property PrinterOn() As Boolean
        'Stampa automatico
        Get
            Return IsPrinting
        End Get
        Set(value As Boolean)
            IsPrinting = value
        End Set
    End Property

    ''' <summary>
    ''' Stored upper-cased. BUFFER_ON and AUTO turn buffering on; BUFFER_OFF turns it off and starts
    ''' an empty document with layers reset; any other text is stored without changing UseBuffer.
    ''' </summary>
    Public Property BufferState() As String
        Get
            Return mBufferState
        End Get
        Set(value As String)
            mBufferState = UCase(value)
            Select Case mBufferState
                Case "BUFFER_ON", "AUTO"
                    UseBuffer = True
                Case "BUFFER_OFF"
                    UseBuffer = False
                    NewDocument()
            End Select
        End Set
    End Property

#End Region
#Region "Funzioni di copia tra DirectCad"
    ''' <summary>
    ''' The live shape list, not a copy.
    ''' </summary>
    Public ReadOnly Property GetObjectList As List(Of GCadObjBase)
        Get
            Return _ListaOggetti
        End Get
    End Property

    ''' <summary>
    ''' Clears this document unless Append, appends clones of e's layers after the existing ones and
    ''' adds the entries of e.getAllObjects, which are Clone results limited to the types listed
    ''' there.
    ''' </summary>
    Public Sub CloneObjects(ByVal e As DirectCAD, Optional ByVal Append As Boolean = False)

        If Not Append Then NewDocument()
        If Not Layers Is Nothing Then
            For Each lay As GCadLayer In e.Layers
                Layers.Add(CType(lay.Clone, GCadLayer))
            Next
        End If
        Dim l As List(Of GCadObjBase) = e.getAllObjects

        For Each obj As GCadObjBase In l
            Dim h As GCadObjBase = CType(obj.Clone(), GCadObjBase)
            _ListaOggetti.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Adds a Clone of each shape in l; without Append the document and its layers are reset first.
    ''' </summary>
    Public Sub ImportObjects(ByVal l As List(Of GCadObjBase), Optional ByVal Append As Boolean = False)

        If Not Append Then NewDocument()
        For Each obj As GCadObjBase In l
            Dim o As GCadObjBase = CType(obj.Clone(), GCadObjBase)
            _ListaOggetti.Add(o)
        Next
    End Sub
#End Region

#Region "Selezione degli oggetti"
    ''' <summary>Togliere selezione a tutti gli oggetti.</summary>
    Public Sub ObjectsDeselect()
        For Each obj As GCadObjBase In _ListaOggetti
            obj.ShowGrips = False
        Next
    End Sub
    ''' <summary>Seleziona tutti gli oggetti.</summary>
    Public Sub ObjectsSelectAll()
        For Each obj As GCadObjBase In _ListaOggetti
            obj.ShowGrips = True
        Next
    End Sub

    ''' <summary>
    ''' Seleziona tutti gli oggetti che si trovano in un layer specifico.
    ''' </summary>
    ''' <param name="layname">Nome layer contenitore</param>
    ''' <returns>Numero oggetti selezionati</returns>
    Public Function ObjectsSelectByLayer(ByVal layname As String) As Integer
        Dim c As Integer
        ' Case-insensitive match; the new selection adds to any existing one, and the count
        ' includes shapes that were already selected.
        Dim lo As String = layname.ToLower
        For Each obj As GCadObjBase In _ListaOggetti
            If obj.LayerName.ToLower = lo Then
                c += 1
                obj.ShowGrips = True
            End If
        Next
        Return c
    End Function

    ''' <summary>
    ''' Seleziona tutti gli oggetti contenuti in un'area rettangolare.
    ''' </summary>
    ''' <param name="rec">Rettangolo di controllo</param>
    ''' <returns>Numero oggetti selezionati</returns>
    Public Function ObjectsSelectByRect(ByVal rec As RectangleF) As Integer
        Dim c As Integer
        For Each obj As GCadObjBase In _ListaOggetti
            ' Points, images, rectangles and texts are picked when their bounding Rectangle
            ' touches rec; other shapes when any non-Nothing vertex lies inside rec, counted once
            ' even if several do. Both sides are compared in world units.
            If obj.Type = ClassEnum.EnumObjectType.EPoint OrElse _
               obj.Type = ClassEnum.EnumObjectType.EImage OrElse _
               obj.Type = ClassEnum.EnumObjectType.ERectangle OrElse _
               obj.Type = ClassEnum.EnumObjectType.EText Then
                If obj.Rectangle.IntersectsWith(rec) Then
                    c += 1
                    obj.ShowGrips = True
                End If
            Else
                Dim v() As GCadPoint = obj.Vertex 'generica

                For k As Integer = 0 To v.Length - 1
                    If Not v(k) Is Nothing = True AndAlso rec.Contains(v(k).X, v(k).Y) Then
                        c += 1
                        obj.ShowGrips = True
                        Exit For
                    End If
                Next
            End If
        Next
        Return c
    End Function
#End Region

    ''' <summary>
    ''' Builds a new list of Clone results for the listed shape types only; shapes of any other type
    ''' are left out.
    ''' </summary>
    Public Function getAllObjects() As List(Of GCadObjBase)
        Dim list As New List(Of GCadObjBase)

        For Each obj As GCadObjBase In _ListaOggetti

            If obj.Type = ClassEnum.EnumObjectType.EPoint Then
                Dim c As GCadPoint = CType(obj, GCadPoint)
                list.Add(CType(c.Clone(), GCadPoint))
            End If

            If obj.Type = ClassEnum.EnumObjectType.ELine Then
                Dim c As GCadLine = CType(obj, GCadLine)
                list.Add(CType(c.Clone(), GCadLine))
            End If

            If obj.Type = ClassEnum.EnumObjectType.EText Then
                Dim c As GCadText = CType(obj, GCadText)
                list.Add(CType(c.Clone(), GCadText))
            End If

            If obj.Type = ClassEnum.EnumObjectType.ECircle Then
                Dim c As GCadCircle = CType(obj, GCadCircle)
                list.Add(CType(c.Clone(), GCadCircle))
            End If

            If obj.Type = ClassEnum.EnumObjectType.EArc Then
                Dim c As GCadArc = CType(obj, GCadArc)
                list.Add(CType(c.Clone(), GCadArc))
            End If

            If obj.Type = ClassEnum.EnumObjectType.EPolygon Then
                Dim c As GCadPoligon = CType(obj, GCadPoligon)
                list.Add(CType(c.Clone(), GCadPoligon))
            End If

            If obj.Type = ClassEnum.EnumObjectType.EDim Then
                Dim c As GCadDim = CType(obj, GCadDim)
                list.Add(CType(c.Clone(), GCadDim))
            End If

            If obj.Type = ClassEnum.EnumObjectType.EBezier Then
                Dim c As GCadBezier = CType(obj, GCadBezier)
                list.Add(CType(c.Clone(), GCadBezier))
            End If

            If obj.Type = ClassEnum.EnumObjectType.ERectangle Then
                Dim c As GCadRectangle = CType(obj, GCadRectangle)
                list.Add(CType(c.Clone(), GCadRectangle))
            End If
            If obj.Type = ClassEnum.EnumObjectType.EArrow Then
                Dim c As GCadArrow = CType(obj, GCadArrow)
                list.Add(CType(c.Clone(), GCadArrow))
            End If

            If obj.Type = ClassEnum.EnumObjectType.EPrintToText Then
                Dim c As GCadPrintToRect = CType(obj, GCadPrintToRect)
                list.Add(CType(c.Clone(), GCadPrintToRect))
            End If

            If obj.Type = ClassEnum.EnumObjectType.EPool Then
                Dim c As GCadPool = CType(obj, GCadPool)
                list.Add(CType(c.Clone(), GCadPool))
            End If
            If obj.Type = ClassEnum.EnumObjectType.ERegion Then
                Dim c As GCadRegion = CType(obj, GCadRegion)
                list.Add(CType(c.Clone(), GCadRegion))
            End If
        Next

        Return list
    End Function

    ''' <summary>
    ''' Reads the horizontal DPI from the hidden form's Graphics.
    ''' </summary>
    Friend Function ScreenDpiX() As Single
        Dim _dp As Single
        Using g As Graphics = f.CreateGraphics
            _dp = g.DpiX
        End Using
        Return _dp
    End Function

    Public Sub DrawPrePrint() ''Generico

    End Sub
    ''' <summary>
    ''' Replaces the shape list with a new empty one and, unless ClearLayers is False, empties the
    ''' layer list in place and adds layer "0". The active layer reference is left as it was.
    ''' </summary>
    Public Sub NewDocument(Optional ByVal ClearLayers As Boolean = True)
        _ListaOggetti = New List(Of GCadObjBase)
        If ClearLayers And Not Layers Is Nothing Then
            Layers.Clear()
            Layers.Add(New GCadLayer("0"))
        End If
    End Sub

#Region "Elementi Grafici"

    Private Sub CheckCollection()
        'If Vector of objects is nothing then create one
        If _ListaOggetti Is Nothing Then
            _ListaOggetti = New List(Of GCadObjBase)
        End If
    End Sub

    ''' <summary>
    ''' Rappresenta il numero degli oggetti contenuti nella Canvas.
    ''' </summary>
    ''' <param name="selected">True: conta solo gli oggetti selezionati.</param>
    Public Function ObjectsCount(Optional ByVal selected As Boolean = False) As Integer
        Dim conta As Integer
        CheckCollection()

        ' Counting selected shapes walks the list; otherwise the list's Count is returned.
        If selected Then
            For i As Integer = 0 To _ListaOggetti.Count - 1
                If _ListaOggetti(i).ShowGrips Then conta += 1
            Next
            Return conta
        End If

        Return _ListaOggetti.Count
    End Function

    ''' <summary>
    ''' Merges the Rectangles of all shapes, or only selected ones, into a Box; with nothing to
    ''' merge the outputs are whatever Box.Init sets.
    ''' </summary>
    Public Sub GetBufferExtents(ByRef xmin As Double, ByRef xmax As Double, ByRef ymin As Double, _
                                ByRef ymax As Double, Optional ByVal OnlySelected As Boolean = False)
        Dim b As Box
        b.Init()

        CheckCollection()

        Dim ok As Boolean 'generica

        For Each obj As GCadObjBase In _ListaOggetti
            ok = False
            If OnlySelected AndAlso obj.ShowGrips Then ok = True
            If Not OnlySelected Then ok = True
            If ok Then
                Dim c As Box


                c.FromRectangleF(obj.Rectangle)
                b.Min.X = MathModule.Min(c.Min.X, b.Min.X)
                b.Min.Y = MathModule.Min(c.Min.Y, b.Min.Y)
                b.Max.X = MathModule.Max(c.Max.X, b.Max.X)
                b.Max.Y = MathModule.Max(c.Max.Y, b.Max.Y)
            End If
        Next

        xmin = b.Min.X
        xmax = b.Max.X
        ymin = b.Min.Y
        ymax = b.Max.Y

    End Sub
    ''' <summary>
    ''' Builds a second engine on dcUserControl with the same license, back colour, rulers, extents
    ''' and viewport; of the shapes, only points and lines are carried over, as clones.
    ''' </summary>
    Public Function Clone(ByVal dcUserControl As Canvas) As DirectCAD


        Dim r As New Rectangle(New Point(dcUserControl.Left, dcUserControl.Top), _
                               New Size(dcUserControl.Width, dcUserControl.Height))



        Dim dc As DirectCAD = New DirectCAD(License, dcUserControl, r, BackColor, ShowRulers)

        dc.Init(dcUserControl)
        dc.SetBoxWindow(Me.RectMax.Left, Me.RectMax.Top, Me.RectMax.Right, Me.RectMax.Bottom)
        dc.SetBoxViewPort(Me.PScale)
        dc.SetViewPort()
        dc.Layers.Clear()
        For Each lay As GCadLayer In Layers
            dc.Layers.Add(lay)
        Next
        dc.NewDocument()

        For Each obj As GCadObjBase In _ListaOggetti
            If obj.Type = ClassEnum.EnumObjectType.EPoint Then
                Dim c As GCadPoint = CType(obj, GCadPoint)
                dc._ListaOggetti.Add(CType(c.Clone(), GCadPoint))
            End If
            If obj.Type = ClassEnum.EnumObjectType.ELine Then
                Dim c As GCadLine = CType(obj, GCadLine)
                dc._ListaOggetti.Add(CType(c.Clone(), GCadLine))
            End If
        Next

        Return dc

    End Function

#Region "GCadPoint"
    ''' <summary>
    ''' Stores a point on the active layer with the default aspect and links it to this engine; it
    ''' appears at the next DrawAll.
    ''' </summary>
    Public Function AddPoint(ByVal x As Single, ByVal y As Single, ByVal color As Color, _
                             ByVal width As Single) As GCadPoint
        Dim a As New GCadPoint
        a.X = x
        a.Y = y
        a.Color = color
        a.Width = width
        a.LayerName = _activeLayer.LayerName
        a.Aspect = PointAspectDefault
        a.CAD = Me


        AddHandler a.Invalidated, AddressOf invalidated
        _ListaOggetti.Add(a)
        Return a
    End Function

    ''' <summary>
    ''' As AddPoint, but the width is in pixels.
    ''' </summary>
    Public Function AddPointPx(ByVal x As Single, ByVal y As Single, ByVal color As Color, _
                               ByVal width As Single) As GCadPoint
        Dim a As New GCadPoint
        a.X = x
        a.Y = y
        a.Color = color
        a.Width = width
        a.IsWidthPixel = True
        a.LayerName = _activeLayer.LayerName
        a.Aspect = PointAspectDefault

        AddHandler a.Invalidated, AddressOf invalidated
        a.CAD = Me
        _ListaOggetti.Add(a)
        Return a
    End Function

    ''' <summary>
    ''' Paints a one-off point: its Invalidated event is wired to PaintComplete before Invalidate is
    ''' called, and it is not added to the list, so no later DrawAll draws it.
    ''' </summary>
    Public Sub DrawPoint(ByVal x As Single, ByVal y As Single, ByVal color As Color, _
                         ByVal width As Single)
        Dim a As GCadPoint
        a = New GCadPoint
        a.X = x
        a.Y = y
        a.Color = color
        a.Width = width
        a.LayerName = _activeLayer.LayerName

        AddHandler a.Invalidated, AddressOf invalidated
        a.Invalidate()
    End Sub

    Public Sub DrawPointPx(ByVal x As Single, ByVal y As Single, ByVal color As Color, _
                           ByVal width As Single)

        Dim a As GCadPoint
        a = New GCadPoint
        a.X = x
        a.Y = y
        a.Color = color
        a.Width = width
        a.IsWidthPixel = True
        a.LayerName = _activeLayer.LayerName

        AddHandler a.Invalidated, AddressOf invalidated
        a.Invalidate()

    End Sub

#End Region
#Region "Disegno delle linee"
    ''' <summary>
    ''' Stores a line using the current PenWidth, the dash style from LineStyle and the end caps
    ''' from LineCapMode.
    ''' </summary>
    Public Function AddLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                            ByVal y2 As Double, ByVal Color As Color) As GCadLine
        Dim a As New GCadLine
        a.StartPoint.X = CSng(x1)
        a.StartPoint.Y = CSng(y1)
        a.EndPoint.X = CSng(x2)
        a.EndPoint.Y = CSng(y2)
        a.Colore = Color
        a.LineWidth = _PenWidth
        a.DashStyle = DashStyle
        a.LayerName = _activeLayer.LayerName

        Select Case LineCapMode
            Case 1
                a.StartCap = LineCap.ArrowAnchor
            Case 2
                a.EndCap = LineCap.ArrowAnchor
            Case 3
                a.StartCap = LineCap.ArrowAnchor
                a.EndCap = LineCap.ArrowAnchor
        End Select
        AddHandler a.Invalidated, AddressOf invalidated
        a.CAD = Me

        _ListaOggetti.Add(a)
        Return a

    End Function

    ''' <summary>
    ''' One-off line that is not kept; LineStyle and LineCapMode are not applied to it.
    ''' </summary>
    Public Sub DrawLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                        ByVal y2 As Double, ByVal Color As Color)
        Dim a As GCadLine
        a = New GCadLine
        a.StartPoint.X = CSng(x1)
        a.StartPoint.Y = CSng(y1)
        a.EndPoint.X = CSng(x2)
        a.EndPoint.Y = CSng(y2)
        a.Colore = Color
        a.LineWidth = _PenWidth
        a.LayerName = _activeLayer.LayerName

        AddHandler a.Invalidated, AddressOf invalidated
        a.Invalidate()
    End Sub

#End Region

#Region "GCadBezier"

    ''' <summary>
    ''' Stores a GCadBezier with P0 to P3 taken from the four coordinate pairs in order.
    ''' </summary>
    Public Function AddBezier(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                              ByVal y2 As Double, ByVal x3 As Double, ByVal y3 As Double, _
                              ByVal x4 As Double, ByVal y4 As Double, ByVal BorderColor As Color) As GCadBezier

        Dim a As New GCadBezier

        a.P0.X = CSng(x1)
        a.P0.Y = CSng(y1)
        a.P1.X = CSng(x2)
        a.P1.Y = CSng(y2)
        a.P2.X = CSng(x3)
        a.P2.Y = CSng(y3)
        a.P3.X = CSng(x4)
        a.P3.Y = CSng(y4)
        a.Colore = BorderColor
        a.BorderWidth = _PenWidth
        a.LayerName = _activeLayer.LayerName
        AddHandler a.Invalidated, AddressOf invalidated
        a.CAD = Me
        _ListaOggetti.Add(a)
        Return a

    End Function



    ''' <summary>
    ''' Stores the points as vertices of a GCadPoligon flagged IsBezier with the given BezierType.
    ''' </summary>
    Public Function AddBezier(ByVal pt() As GCadPoint, ByVal BorderColor As Color, ByVal BezierType As  _
                                                                                ClassEnum.EnumBezierType) _
        As GCadPoligon


        Dim p As New GCadPoligon
        For Each cp As GCadPoint In pt
            p.AddVertex(cp)
        Next
        p.IsBezier = True
        p.BorderColor = BorderColor

        p.BezierType = BezierType
        p.BorderWidth = _PenWidth
        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated


        p.CAD = Me
        _ListaOggetti.Add(p)
        Return p

    End Function


#End Region
#Region "Forme serrante"

#Region "poligono"
    ''' <summary>
    ''' Reads as many vertices as x holds, so y must be at least as long; the polygon is unfilled
    ''' although FillColor is preset to white.
    ''' </summary>
    Public Function AddPolyGon(ByVal x() As Double, ByVal y() As Double, ByVal BorderColor As Color) As _
                                                       GCadPoligon
        Dim p As GCadPoligon
        p = New GCadPoligon
        For i As Integer = 0 To x.Length - 1
            p.AddVertex(x(i), y(i), 0)
        Next
        p.BorderColor = BorderColor
        p.FillMode = ClassEnum.EnumFill.None
        p.FillColor = Color.White
        p.BorderWidth = _PenWidth
        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated
        p.CAD = Me
        _ListaOggetti.Add(p)
        Return p
    End Function

    ''' <summary>
    ''' Fill mode is Color unless the Bitmap file exists, in which case it becomes a texture fill;
    ''' CAD is set to PubFun.dcTemp, the instance last registered by SetAsDefaultCad.
    ''' </summary>
    Public Function AddPolyGon(ByVal x() As Double, ByVal y() As Double, ByVal borderColor As Color, _
                               ByRef Bitmap As String) As GCadPoligon
        Dim p As GCadPoligon
        p = New GCadPoligon
        For i As Integer = 0 To x.Length - 1
            p.AddVertex(x(i), y(i), 0)
        Next
        p.BorderColor = borderColor
        p.FillMode = ClassEnum.EnumFill.Color
        If File.Exists(Bitmap) Then
            p.FillTexture = Bitmap
            p.FillMode = ClassEnum.EnumFill.Bitmap
        End If
        p.BorderWidth = _PenWidth
        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated


        p.CAD = PubFun.dcTemp
        _ListaOggetti.Add(p)
        Return p
    End Function

    ''' <summary>
    ''' Colour-filled polygon; vertex count follows the length of x.
    ''' </summary>
    Public Function AddPolyGon(ByVal x() As Double, ByVal y() As Double, ByVal borderColor As Color, _
                               ByVal FillColor As Color) As GCadPoligon
        Dim p As GCadPoligon
        p = New GCadPoligon
        For i As Integer = 0 To x.Length - 1
            p.AddVertex(x(i), y(i), 0)
        Next

        p.BorderColor = borderColor
        p.FillMode = ClassEnum.EnumFill.Color
        p.FillColor = FillColor
        p.BorderWidth = _PenWidth
        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated
        p.CAD = Me
        _ListaOggetti.Add(p)
        Return p
    End Function

    ''' <summary>
    ''' Gradient-filled polygon using the two colours and the linear gradient mode.
    ''' </summary>
    Public Function AddPolyGon(ByVal x() As Double, ByVal y() As Double, ByVal BorderColor As Color, _
                               ByVal GradientColor1 As Color, ByVal GradientColor2 As Color, _
                               ByVal GradientMode As  _
                                               LinearGradientMode) As GCadPoligon

        Dim p As GCadPoligon
        p = New GCadPoligon
        For i As Integer = 0 To x.Length - 1
            p.AddVertex(x(i), y(i), 0)
        Next

        p.BorderColor = BorderColor
        p.FillMode = ClassEnum.EnumFill.Gradient
        p.GradientColor1 = GradientColor1

        p.GradientColor2 = GradientColor2
        p.GradientMode = GradientMode
        p.BorderWidth = _PenWidth
        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated
        p.CAD = Me

        _ListaOggetti.Add(p)
        Return p
    End Function

    ''' <summary>
    ''' Reads indexes 0 to nv inclusive, so x and y need nv + 1 entries; the polygon is painted once
    ''' through Invalidate and not stored.
    ''' </summary>
    Public Sub DrawPolyGon(ByVal x() As Double, ByVal y() As Double, ByVal nv As Integer, _
                           ByVal Color As Color, Optional ByRef Bitmap As String = "")
        Dim p As GCadPoligon
        p = New GCadPoligon
        For i As Integer = 0 To nv
            p.AddVertex(x(i), y(i), 0)
        Next
        p.BorderColor = Color
        p.FillMode = ClassEnum.EnumFill.Color
        If File.Exists(Bitmap) Then
            p.FillTexture = Bitmap
            p.FillMode = ClassEnum.EnumFill.Bitmap
        End If
        p.BorderWidth = _PenWidth
        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated
        p.Invalidate()
    End Sub
#End Region
#Region "dim"
    ''' <summary>
    ''' Stores a dimension with the default font and vector-font flag; d is the line offset and
    ''' TextH the text height.
    ''' </summary>
    Public Function AddDim(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, _
                           ByVal y2 As Single, ByVal QuoteType As EnumQuoteType, ByVal d As Single, _
                           ByVal TextH As Single, ByVal color As Color) As GCadDim

        Dim a As New GCadDim
        a.FirstPoint.X = CSng(x1)
        a.FirstPoint.Y = CSng(y1)
        a.SecondPoint.X = CSng(x2)
        a.SecondPoint.Y = CSng(y2)
        a.Color = color
        a.Height = TextH
        a.LineOffset = d
        a.Width = _PenWidth
        a.QuoteType = QuoteType
        a.LayerName = _activeLayer.LayerName
        AddHandler a.Invalidated, AddressOf invalidated
        a.CAD = Me
        a.Font = FontDefault
        a.VectorFont = FontDefaultVectorial

        _ListaOggetti.Add(a)
        Return a
    End Function
#End Region
#End Region
#Region "Rimozione Oggetti"
    ''' <summary>
    ''' Removes the first shape with that ID; an unknown ID does nothing.
    ''' </summary>
    Public Sub RemoveObjectByID(ByVal id As Integer)
        Dim Obj As GCadObjBase = _ListaOggetti.Find(Function(x) (x.ID = id))


        If Obj IsNot Nothing = True Then _ListaOggetti.Remove(Obj)
    End Sub

    ''' <summary>
    ''' Removes only the first shape carrying the tag.
    ''' </summary>
    Public Sub RemoveObjectByTag(ByVal tag As String)
        Dim Obj As GCadObjBase = _ListaOggetti.Find(Function(x) (x.Tag = tag))


        If Obj IsNot Nothing = True Then _ListaOggetti.Remove(Obj)
    End Sub

    ''' <summary>
    ''' Throws on an empty list.
    ''' </summary>
    Public Sub RemoveLastObject()

        _ListaOggetti.RemoveAt(_ListaOggetti.Count - 1)
    End Sub

    ''' <summary>
    ''' For each selected vector-font dimension, first removes one shape whose Tag equals the
    ''' dimension's ID as text, so ID 42 removes the first shape tagged "42"; then every selected
    ''' shape is removed. IDs are gathered first because the list cannot change inside its own For
    ''' Each.
    ''' </summary>
    Public Sub RemoveSelectedObjects()
        Dim c As New Collection 'generico
        For Each obj As GCadObjBase In _ListaOggetti
            If obj.Type = ClassEnum.EnumObjectType.EDim AndAlso obj.ShowGrips Then

                If CType(obj, GCadDim).VectorFont Then
                    c.Add(CType(obj, GCadDim).ID.ToString)
                End If
            End If
        Next
        For Each id As Object In c
            RemoveObjectByTag(CStr(id))
        Next

        _ListaOggetti.RemoveAll(Function(x) x.ShowGrips)
    End Sub
#End Region

#Region "Aggancio ai punti"
    ''' <summary>
    ''' Tests the shapes in list order and returns the first valid grip hit with ObjIdx set to that
    ''' shape's index; if none hits, the result is not valid.
    ''' </summary>
    Public Function MouseOnGrip(ByVal x As Integer, ByVal y As Integer) As GripResult
        Dim g As GripResult
        Dim xx As Double, yy As Double
        xx = xPixToPt(x)
        yy = yPixToPt(y)
        For i As Integer = 0 To _ListaOggetti.Count - 1
            g = _ListaOggetti(i).OnGrip(xx, yy)
            If g.Valid Then
                g.ObjIdx = i
                Return g
            End If
        Next
        Return g
    End Function
#End Region
#Region "Gestione eventi SIMPLEENGINE"
    ''' <summary>
    ''' Late-bound. obj must expose CAD and LayerName and must be a GCadObjBase.
    ''' </summary>
    Public Sub AddObject(ByVal obj As Object)
        ' Late-bound property sets, so this needs Option Strict Off; the shape joins the active
        ' layer and is stored for the next DrawAll.
        obj.CAD = Me
        obj.LayerName = _activeLayer.LayerName
        _ListaOggetti.Add(CType(obj, GCadObjBase))
    End Sub
#End Region
#Region "Disegno arco"
    ''' <summary>
    ''' Stores an arc of type EMeasure; unlike dwArc the sweep is eAn - sAn as given, so start 350
    ''' and end 10 give -340.
    ''' </summary>
    Public Function AddArc(ByVal x1 As Double, ByVal y1 As Double, ByVal Radius As Double, _
                           ByVal sAn As Single, ByVal eAn As Single, ByVal Color As Color) As GCadArc
        Dim a As New GCadArc
        a.Center.X = CSng(x1)
        a.Center.Y = CSng(y1)
        a.ArcType = GCadArc.EnumArcType.EMeasure
        a.Radius = CSng(Radius)
        a.StartAngle = sAn
        a.SweepAngle = eAn - sAn
        a.BorderColor = Color
        a.BorderWidth = _PenWidth
        a.LayerName = _activeLayer.LayerName
        AddHandler a.Invalidated, AddressOf invalidated
        a.CAD = Me
        _ListaOggetti.Add(a)
        Return a

    End Function

    ''' <summary>
    ''' Stores an arc defined by three points in P1 to P3 with type E3Points; centre and radius are
    ''' not set here.
    ''' </summary>
    Public Function AddArc3P(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                             ByVal y2 As Double, ByVal x3 As Double, ByVal y3 As Double, _
                             ByVal Color As Color) As GCadArc


        Dim a As New GCadArc 'generico
        a.P1.X = CSng(x1)
        a.P1.Y = CSng(y1)
        a.P2.X = CSng(x2)
        a.P2.Y = CSng(y2)
        a.P3.X = CSng(x3)
        a.P3.Y = CSng(y3)
        a.ArcType = GCadArc.EnumArcType.E3Points
        a.BorderColor = Color
        a.BorderWidth = _PenWidth
        a.LayerName = _activeLayer.LayerName
        AddHandler a.Invalidated, AddressOf invalidated


        a.CAD = Me
        _ListaOggetti.Add(a)
        Return a

    End Function

    ''' <summary>
    ''' One-off arc painted through Invalidate and not stored; the sweep is eAn - sAn as given.
    ''' </summary>
    Public Sub DrawArc(ByVal x1 As Double, ByVal y1 As Double, ByVal Radius As Double, _
                       ByVal sAn As Single, ByVal eAn As Single, ByVal Color As Color)
        Dim a As New GCadArc

        a.Center.X = CSng(x1)
        a.Center.Y = CSng(y1)
        a.Radius = CSng(Radius)
        a.StartAngle = sAn
        a.SweepAngle = eAn - sAn
        a.BorderColor = Color
        a.BorderWidth = _PenWidth
        a.LayerName = _activeLayer.LayerName

        AddHandler a.Invalidated, AddressOf invalidated
        a.Invalidate()
    End Sub

#End Region
#Region "Disegno cerchio"
    ''' <summary>
    ''' Fill mode is Color but FillColor is not set here, so it keeps its initial value.
    ''' </summary>
    Public Function AddCircle(ByVal x As Double, ByVal y As Double, ByVal Radius As Double, _
                              ByVal Color As Color) As GCadCircle

        Dim p As New GCadCircle

        p.Center.X = CSng(x)
        p.Center.Y = CSng(y)
        p.Radius = CSng(Radius)
        p.BorderColor = Color
        p.FillMode = ClassEnum.EnumFill.Color
        p.BorderWidth = _PenWidth
        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated
        p.CAD = Me
        _ListaOggetti.Add(p)
        Return p

    End Function

    Public Function AddCircle(ByVal x As Double, ByVal y As Double, ByVal Radius As Double, _
                              ByVal BorderColor As Color, ByVal FillColor As Color) As GCadCircle

        Dim p As New GCadCircle

        p.Center.X = CSng(x)
        p.Center.Y = CSng(y)
        p.Radius = CSng(Radius)
        p.BorderColor = BorderColor
        p.FillColor = FillColor
        p.FillMode = ClassEnum.EnumFill.Color
        p.FillMode = ClassEnum.EnumFill.Color
        p.BorderWidth = _PenWidth
        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated
        p.CAD = Me
        _ListaOggetti.Add(p)
        Return p
    End Function

    Public Function AddCircle(ByVal x As Double, ByVal y As Double, ByVal Radius As Double, _
                              ByVal BorderColor As Color, ByVal GradientColor1 As Color, _
                              ByVal GradientColor2 As Color, _
                              ByVal GradientMode As LinearGradientMode) As GCadCircle

        Dim p As New GCadCircle

        p.Center.X = CSng(x)
        p.Center.Y = CSng(y)
        p.Radius = CSng(Radius)
        p.BorderColor = BorderColor
        p.GradientColor1 = GradientColor1

        p.GradientColor2 = GradientColor2
        p.GradientMode = GradientMode
        p.FillMode = ClassEnum.EnumFill.Gradient
        p.BorderWidth = _PenWidth

        p.LayerName = _activeLayer.LayerName
        p.CAD = Me
        AddHandler p.Invalidated, AddressOf invalidated

        _ListaOggetti.Add(p)
        Return p

    End Function

    ''' <summary>
    ''' Texture-filled circle; FillTexture is stored as given, with no file check.
    ''' </summary>
    Public Function AddCircle(ByVal x As Double, ByVal y As Double, ByVal Radius As Double, _
                              ByVal BorderColor As Color, ByVal FillTexture As String) As GCadCircle

        Dim p As New GCadCircle


        p.Center.X = CSng(x)
        p.Center.Y = CSng(y)
        p.Radius = CSng(Radius)
        p.BorderColor = BorderColor
        p.FillTexture = FillTexture
        p.FillMode = ClassEnum.EnumFill.Bitmap
        p.BorderWidth = _PenWidth

        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated


        p.CAD = Me
        _ListaOggetti.Add(p)
        Return p

    End Function

    ''' <summary>
    ''' Draws straight on g; the bounding square is rounded to whole pixels.
    ''' </summary>
    Public Sub DrawCircle(ByVal g As Graphics, ByVal p As Pen, ByVal x1 As Single, _
                          ByVal y1 As Single, ByVal radius As Single)
        Dim R As Rectangle = Rectangle.FromLTRB(CInt(x1 - radius), CInt(y1 - radius), CInt(x1 + radius), CInt(y1 + radius))
        g.DrawEllipse(p, R)
    End Sub
#End Region
#Region "Disegno del testo"
    '''
    ''' <param name="Text"></param>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <param name="Height">deve essere double perche' altrimenti le dimensioni non sono precise.</param>
    ''' <param name="Angle"></param>
    ''' <param name="Color"></param>
    ''' <param name="FontName"></param>
    Public Function AddText(ByVal Text As String, ByVal x As Double, ByVal y As Double, _
                            ByVal Height As Double, ByVal Angle As Single, ByVal Color As Color, _
                            Optional ByVal FontName As String = "Arial") As GCadText


        Dim t As New GCadText

        t.InsertPoint.X = CSng(x)
        t.InsertPoint.Y = CSng(y)


        t.Height = CSng(Height)
        t.Color = Color

        t.Angle = Angle
        ' FontName only matters when it equals "vettoriale", which turns on the vector font; the
        ' raster font is always Arial 20.
        If FontName = "vettoriale" Then
            t.VectorialFont = True
        End If
        t.IsPixelFixed = False
        t.Font = New Font("Arial", 20.0F)
        t.Text = Text
        t.LayerName = _activeLayer.LayerName
        AddHandler t.Invalidated, AddressOf invalidated
        t.CAD = Me
        _ListaOggetti.Add(t)
        Return t


    End Function

    ''' <summary>
    ''' One-off text painted through Invalidate and not stored.
    ''' </summary>
    Public Sub DrawText(ByVal Text As String, ByVal x As Double, ByVal y As Double, _
                        ByVal Height As Double, ByVal Angle As Single, ByVal Color As Color)


        Dim t As New GCadText
        t.InsertPoint.X = CSng(x)
        t.InsertPoint.Y = CSng(y)
        t.Height = CSng(Height)
        t.Angle = Angle
        t.Color = Color
        t.Text = Text
        t.LayerName = _activeLayer.LayerName

        AddHandler t.Invalidated, AddressOf invalidated
        t.Invalidate()
    End Sub
#End Region
#Region "disegno di forme serrate"
    ''' <summary>
    ''' Insert point is (x1, y1) and the size the absolute differences, as in dwRect; no fill mode
    ''' is set.
    ''' </summary>
    Public Function AddRect(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                            ByVal y2 As Double, ByVal BorderColor As Color, Optional _
                            ByVal Angle As Single = 0) As GCadRectangle

        Dim p As New GCadRectangle

        p.InsertPoint.X = CSng(x1)
        p.InsertPoint.Y = CSng(y1)
        p.BorderColor = BorderColor
        p.Angle = Angle
        p.Width = CSng(Math.Abs(x2 - x1))
        p.Height = CSng(Math.Abs(y2 - y1))

        p.BorderWidth = _PenWidth

        p.LayerName = _activeLayer.LayerName

        AddHandler p.Invalidated, AddressOf invalidated
        p.CAD = Me

        _ListaOggetti.Add(p)
        Return p

    End Function

    ''' <summary>
    ''' Colour-filled rectangle with the same corner rule.
    ''' </summary>
    Public Function AddRect(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                            ByVal y2 As Double, ByVal BorderColor As Color, ByVal FillColor As Color, _
                            Optional _
                            ByVal Angle As Single = 0) As GCadRectangle

        Dim p As New GCadRectangle

        p.InsertPoint.X = CSng(x1)
        p.InsertPoint.Y = CSng(y1)
        p.BorderColor = BorderColor
        p.FillMode = ClassEnum.EnumFill.Color
        p.FillColor = FillColor
        p.Angle = Angle
        p.Width = CSng(Math.Abs(x2 - x1))
        p.Height = CSng(Math.Abs(y2 - y1))
        p.BorderWidth = _PenWidth

        p.LayerName = _activeLayer.LayerName

        AddHandler p.Invalidated, AddressOf invalidated
        p.CAD = Me

        _ListaOggetti.Add(p)
        Return p

    End Function

    ''' <summary>
    ''' Texture-filled rectangle; FillTexture is stored without a file check.
    ''' </summary>
    Public Function AddRect(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                            ByVal y2 As Double, ByVal BorderColor As Color, ByVal FillTexture As String, _
                            Optional _
                            ByVal Angle As Single = 0) As GCadRectangle

        Dim p As New GCadRectangle

        p.InsertPoint.X = CSng(x1)
        p.InsertPoint.Y = CSng(y1)
        p.BorderColor = BorderColor
        p.FillMode = ClassEnum.EnumFill.Bitmap
        p.FillTexture = FillTexture
        p.Angle = Angle
        p.Width = CSng(Math.Abs(x2 - x1))
        p.Height = CSng(Math.Abs(y2 - y1))
        p.BorderWidth = _PenWidth
        p.LayerName = _activeLayer.LayerName

        AddHandler p.Invalidated, AddressOf invalidated
        p.CAD = Me

        _ListaOggetti.Add(p)
        Return p
    End Function

    ''' <summary>
    ''' Gradient-filled rectangle; this overload takes no angle.
    ''' </summary>
    Public Function AddRect(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                            ByVal y2 As Double, ByVal BorderColor As Color, ByVal GradientColor1 As Color, _
                            ByVal GradientColor2 As Color, _
                            ByVal GradientMode As LinearGradientMode) As GCadRectangle

        Dim p As New GCadRectangle

        p.InsertPoint.X = CSng(x1)
        p.InsertPoint.Y = CSng(y1)
        p.BorderColor = BorderColor
        p.GradientColor1 = GradientColor1
        p.GradientColor2 = GradientColor2
        p.FillMode = ClassEnum.EnumFill.Gradient
        p.GradientMode = GradientMode
        p.Width = CSng(Math.Abs(x2 - x1))
        p.Height = CSng(Math.Abs(y2 - y1))
        p.BorderWidth = _PenWidth


        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated
        p.CAD = Me
        _ListaOggetti.Add(p)
        Return p

    End Function

    ''' <summary>
    ''' One-off rectangle painted through Invalidate and not stored.
    ''' </summary>
    Public Sub DrawRect(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, _
                        ByVal y2 As Double, ByVal Color As Color, Optional ByVal Angle As Single = 0)

        Dim p As New GCadRectangle
        p.InsertPoint.X = CSng(x1)
        p.InsertPoint.Y = CSng(y1)

        p.BorderColor = Color
        p.Angle = Angle
        p.Width = CSng(Math.Abs(x2 - x1))
        p.Height = CSng(Math.Abs(y2 - y1))
        p.BorderWidth = _PenWidth

        p.LayerName = _activeLayer.LayerName
        AddHandler p.Invalidated, AddressOf invalidated
        p.Invalidate()
    End Sub
#End Region
#Region "Debug"
    ''' <summary>
    ''' Recomputes the extents, swallowing any exception.
    ''' </summary>
    Public Sub DebugDrawStatus(ByVal context As String)
        Try

            If _ownerCanvas IsNot Nothing Then
                Dim status As String = " geo:" & _ownerCanvas.Tag
            End If
            CalculateMaxExtends()
        Catch ex As Exception
        End Try
    End Sub


    Public Sub DebugMouseStatus(ByVal context As String, ByVal x As Integer, ByVal y As Integer)
        Try
            If _ownerCanvas IsNot Nothing Then
                Dim status As String = " geo:" & _ownerCanvas.Tag
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
#End Region
#End Region

End Class

End Namespace
