' Hosts a DirectCAD document inside a Windows Forms control and turns mouse and keyboard input
' into drawing, selection, zoom and pan operations on it. The constructor creates the document and
' subscribes to its PaintComplete event, which hands each rendered bitmap to AssociateImage; that
' stores it in _Image, and OnPaint and AttachImage copy it to the window. The Tool field is the
' mode switch: the Tool* methods and properties set it, and HandleMouseDown advances a multi-click
' command by collecting world points in TempPoly and toggling the document's ShapeOpen flag.
' HandleMouseMove draws rubber-band previews over a clone of the document image through the
' GraphicOpen and GraphicApply pair. HandleMouseUp only records pan and dynamic-zoom views in the
' zoom history, and hosts that clear AllowMouseFunct can call the three Handle* methods
' themselves.
Imports System.ComponentModel
Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects
Public Class Canvas
#Region "Fields"
    ''' <summary>
    ''' Category name shared by the Trial and License properties in the designer property grid.
    ''' </summary>
    Private Const GROUP_LICENSING = "Licensing"
    ''' <summary>
    ''' Read only by GraphicOpen for the scratch Graphics used in previews and markers; the
    ''' document's own rendering does not take it from here.
    ''' </summary>
    Private _DrawSmoothingMode As Drawing2D.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
    Private _AllowMouseFunct As Boolean = True
    Private _Trial As Boolean = False
    Private _GuideLines As Boolean = False
    ''' <summary>
    ''' Passed to DrawLineDistance while the angle and distance tool is dragged, and formatted by
    ''' the AngleDistance getter.
    ''' </summary>
    Private _distance As Single
    Private _Angle As Single
    Private _ActiveDocument As DormeToCad.DirectCAD
    ''' <summary>
    ''' Latest bitmap rendered by the document. AssociateImage replaces it on every PaintComplete,
    ''' and OnPaint and AttachImage copy it to the window.
    ''' </summary>
    Protected Friend _Image As Image
    ''' <summary>
    ''' Starts empty, so the document built in the constructor gets an empty license until the
    ''' License setter forwards a new one.
    ''' </summary>
    Private _license As String = ""
    Private _drawStyle As Integer
    ''' <summary>
    ''' Incremented on every AssociateImage call, so it is positive once the document has completed
    ''' at least one paint; Canvas_Disposed uses that to decide whether to detach the handler.
    ''' </summary>
    Private _cntHandler As Integer = 0

#Region "After Conding Simplify"
    ''' <summary>
    ''' Set by the selection tool when a press lands on a grip: the entity, its index in the
    ''' document and the grip's vertex index. The vertex-move and circle-resize tools read them
    ''' while dragging.
    ''' </summary>
    Friend SelectedObject As Object
    Friend SelectedObjectIdx As Integer
    Friend SelectedObjectVertex As Integer
    ''' <summary>
    ''' Pixel anchor of the first press for the rectangle, zoom window, angle, circle, measure,
    ''' dimension, rotate and selection-rectangle tools; dynamic zoom keeps its last Y here.
    ''' </summary>
    Friend tmpSx As Single
    Friend tmpSy As Single
    ''' <summary>
    ''' Pixel position of the previous pan step. Each move pans from here to the pointer and then
    ''' updates it, so panning is applied in small increments.
    ''' </summary>
    Friend tmpBx As Single
    Friend tmpBy As Single
    ''' <summary>
    ''' Scratch state owned by the GraphicOpen and GraphicApply pair: a clone of the document image,
    ''' a Graphics on it, and the pen and brush for the overlay. GraphicApply disposes them, so they
    ''' are only usable between the two calls.
    ''' </summary>
    Private BTemp As Bitmap
    Dim myGr As System.Drawing.Graphics
    Private myPen As System.Drawing.Pen
    Private myBrush As System.Drawing.Brush
    ''' <summary>
    ''' Collects clicked points in world coordinates for the current multi-click command; each
    ''' finished or cancelled command replaces it with a new empty polygon.
    ''' </summary>
    Private TempPoly As GCadPoligon
    Private BitMapFreeze As Bitmap
    ''' <summary>
    ''' Current interaction mode that every mouse handler branches on; with ENone, HandleMouseUp
    ''' returns at once and HandleMouseDown matches no tool case.
    ''' </summary>
    Private Tool As DormeToCad.DirectCAD.EnumTool
    ''' <summary>
    ''' Dimension built by the EDim tool over three presses and previewed during mouse moves.
    ''' </summary>
    Private TempDim As New GCadDim
    ''' <summary>
    ''' Cursor saved by Pan(True) and put back by Pan(False).
    ''' </summary>
    Private previousCursor As Cursor

#End Region

#End Region

#Region "Properties"
    ''' <summary>
    ''' True only when the control is sited and the site reports design mode; OnPaint uses it to
    ''' choose designer drawing over the document image.
    ''' </summary>
    Friend Function IsInDesignMode() As Boolean
        Return (Not (Site Is Nothing)) AndAlso (Site.DesignMode)
    End Function

    ''' <summary>
    ''' Gets or sets the color of the your Canvas
    ''' </summary>
    ''' <value>
    ''' A Color value that represents the drawing color
    ''' </value>
    <Obsolete("Use ForeColor property instead")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Browsable(False)> _
    Public Property DrawColor() As Color
        Get
            Return ForeColor
        End Get
        Set(value As Color)
            ' Also copies the color to the document, so tools that read the document's ForeColor
            ' pick it up. In the constructor this runs before the document exists, so only the
            ' control's ForeColor changes there.
            ForeColor = value
            If _ActiveDocument IsNot Nothing Then
                _ActiveDocument.ForeColor = ForeColor
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the line style passed to the active document
    ''' </summary>
    <Obsolete("Ignored")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Browsable(False)> _
    Public Property DrawStyle() As Integer
        Get
            Return _drawStyle
        End Get
        Set(value As Integer)
            ' Forwarded to the document's LineStyle whenever the document exists.
            _drawStyle = value
            If _ActiveDocument IsNot Nothing Then
                ActiveDocument.LineStyle = _drawStyle
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets a value that tells whether Pan is active
    ''' </summary>
    ''' <remarks>Obsoleted - use Pan property instead</remarks>
    <Obsolete("Use Pan property instead")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Browsable(False)> _
    Public ReadOnly Property PanAttivo() As Boolean
        Get
            Return Tool = DirectCAD.EnumTool.EPan
        End Get
    End Property

    ''' <summary>
    ''' Gets the distance and the angle measured with the angle and distance tool
    ''' </summary>
    ''' <value>
    ''' Setting the value "AngleDistance" (in any case) enables the angle and distance tool,
    ''' any other value disables the active tool
    ''' </value>
    ''' <remarks>
    ''' Values are formatted with five decimal places
    ''' </remarks>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Browsable(False)> _
    Public Property AngleDistance() As String
        Get
            ' A distance of 12.5 and an angle of 30 give "Distance=12.50000 Angle=30.00000°"; the
            ' decimal separator follows the current culture.
            Return "Distance=" & _distance.ToString("0.00000") & " Angle=" & _Angle.ToString("0.00000") & "°"
        End Get
        Set(value As String)
            ' The value is upper-cased first, so any casing of AngleDistance selects the tool and
            ' anything else resets to ENone; both branches leave the cross cursor. A Nothing value
            ' throws on ToUpper.
            If value.ToUpper() = "ANGLEDISTANCE" Then
                Tool = DirectCAD.EnumTool.EAngleDistance
                Cursor = Cursors.Cross
            Else
                Tool = DirectCAD.EnumTool.ENone
                Cursor = Cursors.Cross
            End If
        End Set
    End Property

    ''' <summary>
    ''' Specifies whether edges and lines should be redrawn using smoothing (also called antialiasing)
    ''' </summary>
    ''' <value>
    ''' Possible values :
    ''' <para>Default - No antialiasing</para>
    ''' <para>None - Smoothing mode not enabled</para>
    ''' <para>AntiAlias - Smoothing mode enabled</para>
    ''' <para>HighQuality - High quality, low speed rendering</para>
    ''' <para>HighSpeed - High speed, low quality rendering</para>
    '''</value>
    ''' <remarks>There is a <see cref="Text.TextRenderingHint">text antialiasing</see> and a document antialiasing</remarks>
    <Category("Appearance"), _
       Description("Specifies whether lines, curves, and the edges of filled areas use smoothing (also called antialiasing)")> _
    Public Property DrawSmoothingMode As Drawing2D.SmoothingMode
        Get
            Return _DrawSmoothingMode
        End Get
        Set
            _DrawSmoothingMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets a value that allow Canvas mouse functions
    ''' </summary>
    ''' <value>A boolean value that when <c>True</c> enable mouse functions</value>
    ''' <remarks>
    ''' When developing you will probably want to handle directly Canvas mouse
    ''' functions so Set it to <c>False</c>
    ''' </remarks>
    <Category("Behavior"), _
     Description("Allow DirectCad mouse operations (Zoom, Pan...)")> _
    Public Property AllowMouseFunct As Boolean
        Get
            Return _AllowMouseFunct
        End Get
        Set(value As Boolean)
            _AllowMouseFunct = value
        End Set
    End Property

    ''' <summary>
    ''' Set or get the status as Trial/Not Trial to inhibit / Make active the
    ''' function: print, Dxt, object insertion etc.
    ''' </summary>
    ''' <value>
    ''' A boolean value set to <c>True</c> as the version is Trial
    ''' </value>
    <Category(GROUP_LICENSING), _
     Description("Set Canvas to Trial version and blocks some functions (like printing)")> _
    Public Property Trial As Boolean
        Get
            Return _Trial
        End Get
        Set(value As Boolean)
            _Trial = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the license code
    ''' </summary>
    ''' <value>
    ''' A string value that represent an unique license code
    ''' </value>
    <Category(GROUP_LICENSING), _
     Description("License")> _
    Public Property License As String
        Get
            Return _license
        End Get
        Set(value As String)
            ' Stored locally and forwarded to the document when it exists; the constructor also
            ' passes this field when creating the document.
            _license = value
            If _ActiveDocument IsNot Nothing Then
                _ActiveDocument.License = _license
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets the foreground color of the control
    ''' </summary>
    ''' <value>
    ''' A Color value that represents the foreground color of the control
    '''</value>
    <Description("The foreground color of this Canvas, which is used to draw directly on this Canvas and will be also set as the default new active document color")>
    Public Overrides Property ForeColor As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(value As Color)
            MyBase.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Get or set the mouse cursor crosshair (x, y)
    ''' </summary>
    ''' <value>
    ''' A boolean values that is equal to: 
    ''' <c>True</c> if the mouse cursor crosshair option is active, 
    ''' <c>False</c> if option is not active.
    '''</value>
    <Category("Appearance"), _
     Description("Show mouse position guidelines")> _
    Public Property GuideLines() As Boolean
        Get
            Return _GuideLines
        End Get
        Set
            _GuideLines = Value
        End Set
    End Property

    ''' <summary>
    ''' The current document object
    ''' </summary>
    <Browsable(False)> _
    ReadOnly Property ActiveDocument() As DormeToCad.DirectCAD
        Get
            Return _ActiveDocument
        End Get
    End Property

    ''' <summary>
    ''' Gets whether a drawing tool is active
    ''' </summary>
    ''' <returns>
    ''' Returns <c>True</c> when a tool is active, <c>False</c> otherwise
    ''' </returns>
    <Browsable(False)>
    ReadOnly Property OpenLoops() As Boolean
        Get
            ' True for every tool except ENone, including view-only modes such as pan and dynamic
            ' zoom.
            Return (Tool <> DirectCAD.EnumTool.ENone)
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets whether you are Zoom windowing
    ''' </summary>
    ''' <value>
    ''' Tell whether you are in the process of zoom windowing
    ''' </value>
    <Browsable(False)> _
    Property ZoomRWindow As Boolean
        Get
            Return Tool = DirectCAD.EnumTool.EZoomWindow
        End Get
        Set(value As Boolean)
            ' Turning it on arms the two-click zoom window handled in HandleMouseDown. Turning it
            ' off drops to ENone whatever tool was active and redraws the document, which clears
            ' any rubber-band overlay.
            If value = True Then
                Tool = DirectCAD.EnumTool.EZoomWindow
                Cursor = Cursors.Cross
                CommandDescrition(0)
            Else
                Tool = DirectCAD.EnumTool.ENone
                If ActiveDocument IsNot Nothing Then
                    ActiveDocument.DrawAll()
                End If
            End If
        End Set
    End Property

    Friend ReadOnly Property ToolActive As DirectCAD.EnumTool
        Get
            Return Tool
        End Get
    End Property

    Friend Sub CommandDescrition(Optional vertex As Integer = 0)
    End Sub

#Region "Obsoleted"
    ''' <summary>
    ''' ReDraws the polygon dynamically allowing online responsiveness in editing
    ''' </summary>
    ''' <remarks>Do not use</remarks>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub DrawDynamicPolygon()
        ' Starts a fresh vertex list and keeps a copy of the current image in BitMapFreeze.
        Tool = DirectCAD.EnumTool.EDynamicPolygon
        TempPoly = New GCadPoligon
        BitMapFreeze = _Image.Clone
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Make zoom at a specific size (dragging the mouse)
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ZoomWindow()
        ' Goes through ZoomRWindow so tool and cursor are set in one place.
        ZoomRWindow = True
    End Sub

    ''' <summary>
    ''' Enabling the insertion of interpolated segments
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolSPLine()
        ' Spline entry shares the polygon click logic in HandleMouseDown; the first left press
        ' marks TempPoly as a Bezier with the document's default Bezier type.
        Tool = DirectCAD.EnumTool.ESPLine
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the objects rotation
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolRotate()
        ' Rotation takes a pivot press, a second press, then a final press whose direction from
        ' the pivot sets the angle; see RotateSelection.
        Tool = DirectCAD.EnumTool.ERotate
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the line drawing
    ''' </summary>
    ''' <remarks>
    ''' Enter 2 endpoints to build a line
    ''' </remarks>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolLine()
        ' After the first point, a right press cancels the line instead of finishing it.
        Tool = DirectCAD.EnumTool.ELine
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the polygon drawing
    ''' </summary>
    ''' <remarks>
    ''' Enter a sequence of 3 or more endpoints to built a close polygon
    ''' </remarks>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolPoly()
        ' Left presses add vertices; a right press closes the polygon only if it has at least
        ' three.
        Tool = DirectCAD.EnumTool.EPolygon
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the rectangle drawing
    ''' </summary>
    ''' <remarks>
    ''' Enter 2 endpoints to built the opposite corners of a rectangle
    ''' </remarks>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolRectangle()
        ' Corners may be clicked in either order; HandleMouseDown normalizes them.
        Tool = DirectCAD.EnumTool.ERectangle
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the guide-line drawing
    ''' </summary>
    ''' <remarks>
    ''' Enter 2 endpoints to built a guide-line object
    ''' </remarks>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolGuideLine()
        ' The second point is previewed as an infinite line through the first.
        Tool = DirectCAD.EnumTool.EGuideLine
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the angle and distance drawing
    ''' </summary>
    ''' <remarks>
    ''' Mark 2 endpoints, the Canvas will draw a line between them and it will
    ''' show the angle in sexagesimal degrees and the inclination. You can read
    ''' the angle and distance with the AngleDistance property
    ''' </remarks>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolAngle()
        ' The first press anchors the start point; moving with the left button held redraws the
        ' measuring line and updates distance and angle.
        Tool = DirectCAD.EnumTool.EAngleDistance
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the DimAlign with two arrows function
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolDimAlign()
        Tool = DirectCAD.EnumTool.EDimAlign
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling Dim drawing function
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolDim()
        ' Three presses: first point, second point, then the placement of the dimension line.
        Tool = DirectCAD.EnumTool.EDim
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling text insertion
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolText()
        ' Each press opens the text dialog and places the text at the pressed point.
        Tool = DirectCAD.EnumTool.EText
        Cursor = Cursors.IBeam
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling Circle function
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolCircle()
        ' Center press, then a press on the circumference; the radius is the world distance
        ' between them.
        Tool = DirectCAD.EnumTool.ECircle
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling Arc function
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolArc()
        ' Three presses define the arc through AddArc3P.
        Tool = DirectCAD.EnumTool.EArc
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the selection rectangle
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolSelectByRect()
        ' Default arrow cursor; two presses give the corners of the selection rectangle.
        Tool = DirectCAD.EnumTool.ESelectionRect
        Cursor = Cursors.Default
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the point insertion
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolPoint()
        ' Each press adds a point object at the pressed world position.
        Tool = DirectCAD.EnumTool.EPoint
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub
    ''' <summary>
    ''' Enabling the selection and deleting
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolDelete()
        ' Each press removes the entity under the pointer, if there is one.
        Tool = DirectCAD.EnumTool.EDelete
        Cursor = Cursors.Default
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the distance computing
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolMeasureDistance()
        ' Two presses; the world distance between them is shown in a message box.
        Tool = DirectCAD.EnumTool.EMeasure
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the objects select
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolSelect()
        ' A press on a grip starts vertex moving or circle resizing; a press elsewhere picks an
        ' entity.
        Tool = DirectCAD.EnumTool.ESelection
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the objects movement
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolMove()
        ' After the first press the selection's minimum corner follows the pointer, and the second
        ' press commits the move.
        Tool = DirectCAD.EnumTool.EMove
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enabling the polyline drawing
    ''' </summary>
    <Obsolete("Do not use")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ToolPLine()
        ' Left presses add vertices and a right press finishes the open polyline.
        Tool = DirectCAD.EnumTool.EPolyLine
        Cursor = Cursors.Cross
        CommandDescrition(0)
    End Sub


#End Region

    ''' <summary>
    ''' Show whole object
    ''' </summary>
    ''' <remarks>
    ''' Some small objects might be too small to be viewed after a zoom all. In this
    ''' case zooming on them after a zoom all leads to have a view of graph paper.
    ''' </remarks>
    Sub ZoomAll()
        ' Fits the document's extents into the view; GetBitmapCurrentView relies on this to render
        ' the whole drawing into a temporary buffer.
        _ActiveDocument.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_EXTENTS)
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enable moving in the canvas by holding down a mouse button
    ''' </summary>
    ''' <param name="Enabled">
    ''' Gets or sets a boolean value which states whether Pan is active
    ''' or not
    ''' <list type="bullet">
    ''' <item><c>True</c> Pan is active</item>
    ''' <item><c>False</c> Pan is not active</item>
    ''' </list>
    ''' </param>
    Sub Pan(Enabled As Boolean)
        ' Enabling remembers the current cursor so disabling can restore it; disabling also
        ' redraws the document. The middle button uses this pair for panning from any tool, and
        ' afterwards no tool is active.
        If Enabled Then
            previousCursor = Cursor
            Tool = DirectCAD.EnumTool.EPan
            Cursor = Cursors.NoMove2D
        Else
            Tool = DirectCAD.EnumTool.ENone
            Cursor = previousCursor
            ActiveDocument.DrawAll()
        End If
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Zoomin at a doubled magnified level
    ''' </summary>
    Sub ZoomIn()
        ' Delegates to the document's Zoom with the matching viewing constant; the same holds for
        ' the other zoom commands below.
        _ActiveDocument.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_IN)
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Zoom out setting the size to half
    ''' </summary>
    Sub ZoomOut()
        _ActiveDocument.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_OUT)
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Return to the previous view or zoom level
    ''' </summary>
    Sub ZoomLast()
        _ActiveDocument.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_LAST)
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Back to the next view or zoom level
    ''' </summary>
    Sub ZoomNext()
        _ActiveDocument.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_NEXT)
        CommandDescrition(0)
    End Sub

    ''' <summary>
    ''' Enable dynamic zoom function
    ''' </summary>
    Sub DynamicZoom()
        ' Left drag up or down zooms; a right press leaves the mode.
        Tool = DirectCAD.EnumTool.EDynamicZoom
        Cursor = Cursors.NoMoveVert
        CommandDescrition(0)
    End Sub

#End Region

#Region "Initialization and Destruction"
    Public Sub New()
        ' Runs before the document exists, so the setter only changes the control's ForeColor.
        DrawColor = Color.Black
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        _ActiveDocument = New DormeToCad.DirectCAD(_license, Me, New Rectangle(0, 0, Me.Width, Me.Height), Color.White, True)

#Region "Load ActiveDocument property"

#Region "Change Document Properties"
        ' Defaults for a fresh document: no rulers, black ink, buffered drawing, width 1, an Arial
        ' 12 non-vectorial default font and an initial 0 to 100 box window.
        ActiveDocument.ShowRulers = False
        ActiveDocument.ForeColor = Color.Black
        ActiveDocument.Cls()
        ActiveDocument.UseBuffer = True
        ActiveDocument.DrawWidth = 1.0F
        ActiveDocument.ChangeDefaultFont("Arial", 12.0F, 0, False, False)
        ActiveDocument.FontDefaultVectorial = False
        ActiveDocument.SetBoxWindow(0, 0, 100, 100)
        ActiveDocument.License = _license
#End Region

#End Region

        ' Blank image of the control's size that OnPaint shows until the first PaintComplete
        ' delivers the document's rendering.
        Me._Image = New Bitmap(Me.Width, Me.Height)
        ' Every completed document paint comes back through AssociateImage, which is how the
        ' window gets updated.
        AddHandler ActiveDocument.PaintComplete, New DormeToCad.DirectCAD.PaintCompleteEventHandler(AddressOf AssociateImage)
#Region "Double Buffer"
        ' Normal painting goes through OnPaint into an off-screen buffer; previews bypass this by
        ' drawing straight to the window handle.
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        Me.UpdateStyles()
#End Region

        ' Gives the first tool press an empty vertex list to append to.
        TempPoly = New GCadPoligon
    End Sub

    Private Sub Canvas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Canvas_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If _ActiveDocument IsNot Nothing Then
            ' Keeps the document's drawing area matched to the client size; the guard covers
            ' Resize events that arrive before the constructor creates the document.
            _ActiveDocument.SetResize(ClientSize)
        End If
    End Sub

    Private Sub Canvas_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Try
            ' Detaches only after at least one paint has arrived. A new delegate to the same
            ' method on the same instance compares equal, so RemoveHandler finds the one added in
            ' the constructor; any exception during teardown is ignored.
            If _cntHandler > 0 Then
                RemoveHandler _ActiveDocument.PaintComplete, New DormeToCad.DirectCAD.PaintCompleteEventHandler(AddressOf AssociateImage)
                _cntHandler -= 1
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Keys And Mouse"
    Private Sub Canvas_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
    End Sub

    Private Sub Canvas_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Delete removes the document's selected objects whichever tool is active.
        If e.KeyCode = Keys.Delete Then
            ActiveDocument.RemoveSelectedObjects()
        End If
    End Sub

    ''' <summary>
    ''' Advances the active tool by one press. Multi-point tools use the document's ShapeOpen as a
    ''' "first point taken" flag: the first press stores the point and sets it, the last press
    ''' builds and adds the object, resets TempPoly and clears the flag. Public so hosts with
    ''' AllowMouseFunct off can forward presses themselves.
    ''' </summary>
    Public Sub HandleMouseDown(sender As Object, e As MouseEventArgs)
        Dim p, pw1 As PointF
        Dim PP0, PP1, PP2 As GCadPoint
        Dim ctrlDown As Boolean

        p.X = e.X
        p.Y = e.Y
        ' The middle button pans from any tool, anchored at the press; the matching release in
        ' HandleMouseUp ends the pan.
        If e.Button = MouseButtons.Middle Then
            tmpBx = p.X
            tmpBy = p.Y
            Pan(True)
            Return
        End If
        ' True only when Shift is the only modifier held; it turns on the horizontal or vertical
        ' constraint in VerifyRightLines.
        ctrlDown = (Control.ModifierKeys = Keys.Shift)
        ' While a shape is open the press is constrained relative to the previous point, which is
        ' the dragged vertex for EMoveVert or else the last TempPoly vertex. p is passed ByRef, so
        ' the adjusted position feeds PP2 and every case below.
        If ActiveDocument.ShapeOpen Then
            PP0 = New GCadPoint()
            If Tool = DirectCAD.EnumTool.EMoveVert Then
                PP0 = SelectedObject.GetVertex(SelectedObjectVertex)
            ElseIf TempPoly IsNot Nothing Then
                PP0 = TempPoly.GetLastVertex
            End If
            VerifyRightLines((ctrlDown), PP0, pw1, p)
        End If

        ' World-coordinate version of the possibly constrained press point.
        PP2 = ActiveDocument.PointFPixToGCadPoint(p)

        Select Case Tool
            Case DirectCAD.EnumTool.EPolygon, DirectCAD.EnumTool.ESPLine, DirectCAD.EnumTool.EPolyLine, DirectCAD.EnumTool.ETraslate
                ' Each left press appends a vertex; the first also opens the shape and sets its
                ' kind. Later presses replace the document's copy by ID so it shows the growing
                ' shape, and since the first press adds nothing, the first visible copy appears on
                ' the second press.
                If e.Button = MouseButtons.Left Then
                    tmpBx = p.X : tmpBy = p.Y
                    TempPoly.AddVertex(PP2)
                    If Not _ActiveDocument.ShapeOpen Then
                        _ActiveDocument.ShapeOpen = True
                        If Tool = DirectCAD.EnumTool.ESPLine Then
                            TempPoly.IsBezier = True
                            TempPoly.BezierType = ActiveDocument.DefaultBezierType
                            TempPoly.BorderColor = _ActiveDocument.ForeColor
                        Else
                            TempPoly.IsPolyLine = True
                        End If
                    Else
                        _ActiveDocument.RemoveObjectByID(TempPoly.ID)
                        _ActiveDocument.AddObject(TempPoly)
                    End If
                    _ActiveDocument.DrawAll()
                    CommandDescrition(TempPoly.VertexCount)
                ElseIf e.Button = MouseButtons.Right Then
                    _ActiveDocument.RemoveObjectByID(TempPoly.ID)

                    If Tool = DirectCAD.EnumTool.EPolyLine Then
                        TempPoly.IsPolyLine = True
                        TempPoly.BorderColor = _ActiveDocument.ForeColor
                        _ActiveDocument.AddObject(TempPoly.Clone)
                    End If

                    If Tool = DirectCAD.EnumTool.ESPLine Then
                        _ActiveDocument.AddObject(TempPoly.Clone)
                    End If

                    If Tool = DirectCAD.EnumTool.EPolygon Then
                        TempPoly.IsBezier = False
                        TempPoly.IsPolyLine = False
                        ' UBound is the last index, so 2 or more means at least three vertices; a
                        ' shorter polygon is discarded without adding anything.
                        If UBound(TempPoly.Vertici) >= 2 Then
                            TempPoly.ClosePolygon()
                            TempPoly.BorderWidth = ActiveDocument.DrawWidth
                            ' FillMode maps 0 to no fill, 1 to solid, 2 to 4 to vertical,
                            ' horizontal and forward-diagonal gradients, and 10 to a bitmap
                            ' texture from the document's texture path plus name. Values 5 to 9
                            ' match empty cases and leave the polygon's fill mode as it was.
                            Select Case ActiveDocument.FillMode
                                Case 0
                                    TempPoly.FillMode = ClassEnum.EnumFill.None
                                Case 1
                                    TempPoly.FillMode = ClassEnum.EnumFill.Color
                                Case 2
                                    TempPoly.FillMode = ClassEnum.EnumFill.Gradient
                                    TempPoly.GradientMode = Drawing2D.LinearGradientMode.Vertical
                                Case 3
                                    TempPoly.FillMode = ClassEnum.EnumFill.Gradient
                                    TempPoly.GradientMode = Drawing2D.LinearGradientMode.Horizontal
                                Case 4
                                    TempPoly.FillMode = ClassEnum.EnumFill.Gradient
                                    TempPoly.GradientMode = Drawing2D.LinearGradientMode.ForwardDiagonal
                                Case 5
                                Case 6
                                Case 7
                                Case 8
                                Case 9
                                Case 10
                                    TempPoly.FillMode = ClassEnum.EnumFill.Bitmap
                                    TempPoly.FillTexture = ActiveDocument.PathRetini & ActiveDocument.FillRetino
                            End Select
                            TempPoly.BorderColor = ActiveDocument.ForeColor
                            TempPoly.FillColor = ActiveDocument.FillStartColor
                            TempPoly.GradientColor1 = ActiveDocument.FillStartColor
                            TempPoly.GradientColor2 = ActiveDocument.FillEndColor
                            TempPoly.Transparency = ActiveDocument.FillOpacity
                            _ActiveDocument.AddObject(TempPoly.Clone)
                        End If
                    End If
                    TempPoly = New GCadPoligon
                    _ActiveDocument.ShapeOpen = False
                    ActiveDocument.DrawAll()
                    CommandDescrition(0)
                End If
            ' The first press stores only the pixel anchor; the second press acts on the two
            ' corners.
            Case DirectCAD.EnumTool.ERectangle, DirectCAD.EnumTool.EZoomWindow, DirectCAD.EnumTool.EAngleDistance
                If Not ActiveDocument.ShapeOpen Then
                    tmpSx = p.X : tmpSy = p.Y
                    ActiveDocument.ShapeOpen = True
                Else
                    If Tool = DirectCAD.EnumTool.EZoomWindow Then
                        ' Both corners are converted from pixels to world units, the view and
                        ' viewport are set, the tool is dropped and the new world rectangle is
                        ' pushed onto ManageZoom.
                        _ActiveDocument.SetView(ActiveDocument.xPixToPt(tmpSx), ActiveDocument.yPixToPt(tmpSy), ActiveDocument.xPixToPt(p.X), ActiveDocument.yPixToPt(p.Y))
                        _ActiveDocument.SetViewPort()
                        _ActiveDocument.DrawAll()
                        Tool = DirectCAD.EnumTool.ENone
                        Cursor = Cursors.Default
                        _ActiveDocument.ManageZoom.ADD(ActiveDocument.RectWorldSpace)
                        ActiveDocument.ShapeOpen = False
                    End If
                    ' Corners are normalized so the insert point is the minimum corner: world
                    ' points (10,40) and (30,20) give insert (10,20), width 20 and height 20.
                    If Tool = DirectCAD.EnumTool.ERectangle Then
                        Dim r As GCadRectangle = New GCadRectangle()
                        Dim p1 As New PointF(CSng(ActiveDocument.xPixToPt(tmpSx)), CSng(ActiveDocument.yPixToPt(tmpSy)))
                        Dim p2 As New PointF(CSng(ActiveDocument.xPixToPt(p.X)), CSng(ActiveDocument.yPixToPt(p.Y)))
                        r.InsertPoint.X = MathModule.Min(p1.X, p2.X)
                        r.InsertPoint.Y = MathModule.Min(p1.Y, p2.Y)
                        r.Width = Math.Abs(p2.X - p1.X)
                        r.Height = Math.Abs(p2.Y - p1.Y)
                        r.BorderColor = ActiveDocument.ForeColor
                        r.BorderWidth = ActiveDocument.DrawWidth
                        ' Same FillMode mapping as for polygons, including the empty cases 5 to 9.
                        Select Case ActiveDocument.FillMode
                            Case 0
                                r.FillMode = ClassEnum.EnumFill.None
                            Case 1
                                r.FillMode = ClassEnum.EnumFill.Color
                            Case 2
                                r.FillMode = ClassEnum.EnumFill.Gradient
                                r.GradientMode = Drawing2D.LinearGradientMode.Vertical
                            Case 3
                                r.FillMode = ClassEnum.EnumFill.Gradient
                                r.GradientMode = Drawing2D.LinearGradientMode.Horizontal
                            Case 4
                                r.FillMode = ClassEnum.EnumFill.Gradient
                                r.GradientMode = Drawing2D.LinearGradientMode.ForwardDiagonal
                            Case 5
                            Case 6
                            Case 7
                            Case 8
                            Case 9
                            Case 10
                                r.FillMode = ClassEnum.EnumFill.Bitmap
                                r.FillTexture = ActiveDocument.PathRetini & ActiveDocument.FillRetino
                        End Select
                        r.FillColor = ActiveDocument.FillStartColor
                        r.GradientColor1 = ActiveDocument.FillStartColor
                        r.GradientColor2 = ActiveDocument.FillEndColor
                        r.Transparency = ActiveDocument.FillOpacity
                        _ActiveDocument.AddObject(r)
                        ActiveDocument.ShapeOpen = False
                        ActiveDocument.DrawAll()
                    End If
                End If

            ' In pan mode a left or middle press resets the anchor; a right press leaves pan
            ' without restoring the saved cursor.
            Case DirectCAD.EnumTool.EPan
                If e.Button = MouseButtons.Left OrElse e.Button = MouseButtons.Middle Then
                    tmpBx = p.X : tmpBy = p.Y
                ElseIf e.Button = MouseButtons.Right Then
                    Me.Tool = DirectCAD.EnumTool.ENone
                    Me.Cursor = Cursors.Default
                End If
            ' A left press records the starting Y; a right press exits and repaints the last
            ' document image to drop any overlay.
            Case DirectCAD.EnumTool.EDynamicZoom
                If e.Button = MouseButtons.Left Then
                    tmpSx = p.X : tmpSy = p.Y
                ElseIf e.Button = MouseButtons.Right Then
                    Me.Tool = DirectCAD.EnumTool.ENone
                    Me.Cursor = Cursors.Default
                    AttachImage()
                End If
            Case DirectCAD.EnumTool.EPoint
                ' Uses DrawColor, which is the control's ForeColor, with the document's current
                ' width.
                ActiveDocument.AddPoint(PP2.X, PP2.Y, DrawColor, ActiveDocument.DrawWidth)
                TempPoly = New GCadPoligon
                ActiveDocument.DrawAll()
            Case DirectCAD.EnumTool.ELine, DirectCAD.EnumTool.EGuideLine, DirectCAD.EnumTool.EMove
                ' The first press of a two-point tool stores the world point; for EMove the
                ' selection then follows the pointer in HandleMouseMove.
                If Not _ActiveDocument.ShapeOpen Then
                    tmpBx = p.X : tmpBy = p.Y
                    TempPoly.AddVertex(PP2)
                    _ActiveDocument.ShapeOpen = True
                Else
                    If Tool = DirectCAD.EnumTool.ELine Then
                        If _ActiveDocument.ShapeOpen Then
                            ' A right press with a line started cancels it without adding
                            ' anything.
                            If e.Button = MouseButtons.Right Then
                                TempPoly = New GCadPoligon
                                _ActiveDocument.ShapeOpen = False
                                ActiveDocument.DrawAll()
                                Exit Sub
                            End If
                        End If

                        TempPoly.AddVertex(PP2)
                        ' Line between the two stored world points in the canvas color.
                        ActiveDocument.AddLine(TempPoly.Vertex(0).X, TempPoly.Vertex(0).Y, _
                                               TempPoly.Vertex(1).X, TempPoly.Vertex(1).Y, _
                                               DrawColor)
                    End If
                    If Tool = DirectCAD.EnumTool.EGuideLine Then
                        ' The guide line is a GCadLine taking the document's pen width, dash style
                        ' and active layer, linked back to the document and added as a clone.
                        Dim t As New GCadLine
                        TempPoly.AddVertex(PP2)
                        t.StartPoint.X = TempPoly.Vertex(0).X
                        t.StartPoint.Y = TempPoly.Vertex(0).Y
                        t.EndPoint.X = TempPoly.Vertex(1).X
                        t.EndPoint.Y = TempPoly.Vertex(1).Y
                        t.Colore = DrawColor
                        t.LineWidth = ActiveDocument.PenWidth
                        t.DashStyle = ActiveDocument.DashStyle
                        t.LayerName = ActiveDocument.ActiveLAyer
                        t.CAD = ActiveDocument
                        t.Tag = "linea con infinito"
                        _ActiveDocument.AddObject(t.Clone)
                    End If
                    If Tool = DirectCAD.EnumTool.EMove Then
                        ' The move was already applied during mouse moves, so this press only
                        ' refreshes the selection extents and returns to selection mode.
                        ActiveDocument.RecomputeSelectionExtents(ActiveDocument.getGraphics())
                        ToolSelect()
                    End If
                    TempPoly = New GCadPoligon
                    _ActiveDocument.ShapeOpen = False
                    ActiveDocument.DrawAll()
                End If
            Case DirectCAD.EnumTool.EText
                ' The dialog edits t in place; a Tag still equal to "begin" or an empty text after
                ' it closes means nothing is inserted. Vectorial default fonts go through AddText,
                ' otherwise t itself is added, pixel-fixed when the default size is 0.
                Dim t As New GCadText
                Dim inst As New InsertText
                t.Font = ActiveDocument.FontDefault.Clone
                inst.TextObj = t
                inst.ShowDialog(Me)
                inst.Dispose()
                If t.Tag = "begin" OrElse String.IsNullOrEmpty(t.Text) Then
                Else
                    t.InsertPoint.X = CSng(ActiveDocument.xPixToPt(p.X))
                    t.InsertPoint.Y = CSng(ActiveDocument.yPixToPt(p.Y))
                    If ActiveDocument.FontDefaultVectorial Then
                        ActiveDocument.AddText(t.Text, t.InsertPoint.X, t.InsertPoint.Y, _
                                               ActiveDocument.FontDefaultSizeF, t.Angle, _
                                               ActiveDocument.ForeColor, "Arial")
                    Else
                        t.Color = ActiveDocument.ForeColor
                        t.VectorialFont = ActiveDocument.FontDefaultVectorial
                        t.IsPixelFixed = ActiveDocument.FontDefaultSizeF = 0
                        t.Height = ActiveDocument.FontDefaultSizeF
                        ActiveDocument.AddObject(t)
                    End If
                    TempPoly = New GCadPoligon
                    ActiveDocument.DrawAll()
                End If
            Case DirectCAD.EnumTool.ECircle
                If Not _ActiveDocument.ShapeOpen Then
                    tmpSx = p.X : tmpSy = p.Y
                    TempPoly.AddVertex(PP2)
                    _ActiveDocument.ShapeOpen = True
                Else
                    TempPoly.AddVertex(PP2)
                    ' World distance between the center and the second press.
                    Dim raggio As Double = _ActiveDocument.GCadMath.Distance2D(TempPoly.Vertex(0), TempPoly.Vertex(1))
                    ActiveDocument.AddCircle(TempPoly.Vertex(0).X, TempPoly.Vertex(0).Y, raggio, DrawColor)
                    TempPoly = New GCadPoligon
                    ActiveDocument.DrawAll()
                    _ActiveDocument.ShapeOpen = False
                End If
            Case DirectCAD.EnumTool.EArc
                If Not _ActiveDocument.ShapeOpen Then
                    TempPoly.AddVertex(PP2)
                    _ActiveDocument.ShapeOpen = True
                Else
                    ' The second press only stores the middle point; the third builds the arc
                    ' through all three and closes the shape.
                    If TempPoly.VertexCount = 1 Then
                        TempPoly.AddVertex(PP2)
                    Else
                        PP0 = New GCadPoint(TempPoly.Vertex(0))
                        PP1 = New GCadPoint(TempPoly.Vertex(1))
                        _ActiveDocument.AddArc3P(PP0.X, PP0.Y, PP1.X, PP1.Y, PP2.X, PP2.Y, ForeColor)
                        _ActiveDocument.ShapeOpen = False
                        TempPoly = New GCadPoligon
                        ActiveDocument.DrawAll()
                    End If
                End If
            Case DirectCAD.EnumTool.EDimAlign
            Case DirectCAD.EnumTool.ESelection
                ' A press on a grip starts editing: vertex 1 of a circle resizes it, any other
                ' grip drags that vertex with ShapeOpen set. Exit Sub skips the final redraw.
                Dim gr As GripResult = ActiveDocument.MouseOnGrip(p.X, p.Y)
                If gr.Valid Then
                    SelectedObjectIdx = gr.ObjIdx
                    SelectedObjectVertex = gr.VertIdx
                    SelectedObject = ActiveDocument.GetEntityByIndex(SelectedObjectIdx)
                    If SelectedObject.Type = ClassEnum.EnumObjectType.ECircle AndAlso SelectedObjectVertex = 1 Then
                        Tool = DirectCAD.EnumTool.EResizeCircle
                        CommandDescrition(0)
                    Else
                        ActiveDocument.ShapeOpen = True
                        Tool = DirectCAD.EnumTool.EMoveVert
                        CommandDescrition(0)
                    End If
                    Exit Sub
                Else
                    If Control.ModifierKeys <> Keys.Shift Then
                        ' se il tasto Shift è premuto lascia inalterata la selezione
                        ActiveDocument.ObjectsDeselect()
                    End If
                    ' The entity under the pointer gets its grips shown; with no hit, only the
                    ' deselection takes effect.
                    SelectedObject = ActiveDocument.GetEntityFromPoint(p.X, p.Y, ClassEnum.EnumObjectType.EArc)
                    If SelectedObject IsNot Nothing Then
                        SelectedObject.ShowGrips = True
                    End If
                End If
                ActiveDocument.DrawAll()
            Case DirectCAD.EnumTool.ESelectionRect
                ' The first press stores the first corner and clears the selection; the second
                ' selects within the rectangle spanned by both corners.
                If Not _ActiveDocument.ShapeOpen Then
                    tmpSx = p.X : tmpSy = p.Y
                    TempPoly.AddVertex(PP2)
                    ActiveDocument.ObjectsDeselect()
                    _ActiveDocument.ShapeOpen = True
                Else
                    TempPoly.AddVertex(PP2)
                    ActiveDocument.ObjectsSelectByRect(TempPoly.Rectangle)
                    _ActiveDocument.ShapeOpen = False
                    TempPoly = New GCadPoligon
                    ActiveDocument.DrawAll()
                End If
            ' A press while dragging a vertex ends the drag and returns to selection.
            Case DirectCAD.EnumTool.EMoveVert
                ToolSelect()
                ActiveDocument.DrawAll()
                ActiveDocument.ShapeOpen = False
            Case DirectCAD.EnumTool.EResizeCircle
                ' A press while resizing keeps the radius already written during moves and returns
                ' to selection.
                _ActiveDocument.ShapeOpen = False
                ToolSelect()
                TempPoly = New GCadPoligon
                ActiveDocument.DrawAll()
            Case DirectCAD.EnumTool.ERotate
                ' The first press sets the pivot, the second stores another point, and the third
                ' applies the rotation for the direction from the pivot to this press.
                If Not _ActiveDocument.ShapeOpen Then
                    tmpSx = p.X : tmpSy = p.Y
                    TempPoly.AddVertex(PP2)
                    _ActiveDocument.ShapeOpen = True
                Else
                    If TempPoly.Vertici.Length = 1 Then
                        tmpSx = p.X : tmpSy = p.Y
                        TempPoly.AddVertex(PP2)
                    Else
                        RotateSelection(True, PP2)
                        _ActiveDocument.ShapeOpen = False
                        TempPoly = New GCadPoligon
                        ActiveDocument.DrawAll()
                    End If
                End If
            Case DirectCAD.EnumTool.EDelete
                ' Marks the picked entity the way the selection tool does, then removes the
                ' selected objects.
                SelectedObject = ActiveDocument.GetEntityFromPoint(p.X, p.Y, ClassEnum.EnumObjectType.EArc)
                If SelectedObject IsNot Nothing Then
                    SelectedObject.ShowGrips = True
                    ActiveDocument.RemoveSelectedObjects()
                    ActiveDocument.DrawAll()
                End If
            Case DirectCAD.EnumTool.EMeasure
                If Not _ActiveDocument.ShapeOpen Then
                    tmpSx = p.X : tmpSy = p.Y
                    TempPoly.AddVertex(PP2)
                    _ActiveDocument.ShapeOpen = True
                Else
                    Dim distanza As Double
                    TempPoly.AddVertex(PP2)
                    distanza = _ActiveDocument.GCadMath.Distance2D(TempPoly.Vertex(0), TempPoly.Vertex(1))
                    ' Distance in world units, shown with default Double formatting.
                    MsgBox("Distance: " & distanza)
                    _ActiveDocument.ShapeOpen = False
                    TempPoly = New GCadPoligon
                    ActiveDocument.DrawAll()
                End If
            Case DirectCAD.EnumTool.EDim
                If Not _ActiveDocument.ShapeOpen Then
                    tmpSx = p.X
                    tmpSy = p.Y
                    TempPoly.AddVertex(PP2)
                    ' All three points start at the first press; the second and third presses
                    ' overwrite SecondPoint and ReferencePoint. With a default font size of 0 the
                    ' height converts the font's pixel size to world units: if 1 pixel spans 0.5
                    ' units, a 12-pixel font gives 6.
                    TempDim = New GCadDim()
                    TempDim.AddDim(PP2.X, PP2.Y, PP2.X, PP2.Y, PP2.X, PP2.Y, ActiveDocument.DefaultDimType, 0, 1, 0, ForeColor, ActiveDocument.DrawWidth)
                    With TempDim
                        .SymbolType = EnumQuoteSymbol.EArrow
                        .DimSymbolPos = EnumSymbolPos.EBoth
                        If _ActiveDocument.FontDefaultSizeF = 0 Then
                            .Height = CSng(Math.Abs(_ActiveDocument.xPixToPt(_ActiveDocument.FontDefault.Size) - _ActiveDocument.xPixToPt(0)))
                        Else
                            .Height = _ActiveDocument.FontDefaultSizeF
                        End If
                        .Text = "output"
                        .Name = "dimension"
                    End With
                    _ActiveDocument.ShapeOpen = True
                Else
                    If TempPoly.Vertici.Length = 1 Then
                        tmpSx = p.X
                        tmpSy = p.Y
                        TempPoly.AddVertex(PP2)
                        TempDim.SecondPoint.X = PP2.X
                        TempDim.SecondPoint.Y = PP2.Y
                    Else
                        TempPoly.AddVertex(PP2)
                        TempDim.ReferencePoint.X = PP2.X
                        TempDim.ReferencePoint.Y = PP2.Y
                        ' Point-type dimensions ask for their text instead of keeping the
                        ' placeholder.
                        If ActiveDocument.DefaultDimType = EnumQuoteType.EPoint Then
                            TempDim.Text = InputBox("Dimension")
                        End If
                        ActiveDocument.AddObject(TempDim)
                        _ActiveDocument.ShapeOpen = False
                        TempPoly = New GCadPoligon
                        ActiveDocument.DrawAll()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Draws the live preview for the active tool, or applies continuous edits for move, pan,
    ''' dynamic zoom, vertex drag and resize. Previews draw on a clone of the document image and
    ''' copy it to the window, so only those edits change the document.
    ''' </summary>
    Public Sub HandleMouseMove(sender As Object, e As MouseEventArgs)
        Dim p, pw1 As PointF
        Dim PP0, PP1 As GCadPoint
        Dim gr As GripResult
        Dim idx, v As Integer
        Dim ctrlDown As Boolean

        p.X = e.X
        p.Y = e.Y
        ' The Shift constraint is only read while a shape is open.
        If ActiveDocument.ShapeOpen Then
            ctrlDown = (Control.ModifierKeys = Keys.Shift)
        End If
        If _ActiveDocument.ShapeOpen Then
            If Tool = DirectCAD.EnumTool.EMoveVert Then
                PP0 = SelectedObject.GetVertex(SelectedObjectVertex)
            ElseIf TempPoly IsNot Nothing Then
                PP0 = TempPoly.GetLastVertex
            End If
            VerifyRightLines((ctrlDown), PP0, pw1, p)
        End If

        Dim PP2 As GCadPoint = ActiveDocument.PointFPixToGCadPoint(p)

        ' With any tool active, hovering a grip shows a cyan marker and jumps the cursor onto that
        ' vertex, except for the vertex being dragged. The nonzero Dist check stops the jump from
        ' repeating once the pointer already sits on it.
        If Not Tool = DirectCAD.EnumTool.ENone Then
            gr = ActiveDocument.MouseOnGrip(p.X, p.Y)
            If gr.Valid Then
                idx = gr.ObjIdx
                v = gr.VertIdx
                If (idx <> SelectedObjectIdx OrElse Tool <> DirectCAD.EnumTool.EMoveVert OrElse Not ActiveDocument.ShapeOpen OrElse v <> SelectedObjectVertex) Then
                    Dim vx As GCadPoint = ActiveDocument.GetEntityByIndex(idx).GetVertex(v)
                    If gr.Dist <> 0 Then
                        SetMousePos(vx.xPix, vx.yPix)
                    End If
                End If
            End If
        End If

        Select Case Tool
            Case DirectCAD.EnumTool.EPolygon, DirectCAD.EnumTool.ESPLine, DirectCAD.EnumTool.EMove, DirectCAD.EnumTool.EPolyLine, DirectCAD.EnumTool.EGuideLine, DirectCAD.EnumTool.ELine, DirectCAD.EnumTool.EMeasure
                If _ActiveDocument.ShapeOpen Then
                    Try
                        ' Shifts by minus the buffer extents' minimum corner, then by the
                        ' pointer's world position, so that corner lands under the pointer:
                        ' minimum (5,5) and pointer (12,8) give a net shift of (7,3).
                        If Tool = DirectCAD.EnumTool.EMove AndAlso ActiveDocument.ObjectsCount(True) > 0 Then
                            Dim ImgRectF As Box
                            ActiveDocument.GetBufferExtents(ImgRectF.Min.X, ImgRectF.Max.X, ImgRectF.Min.Y, ImgRectF.Max.Y, True)  'rettangolo che include l'immagine salvata per overpaint (oggetto selezionato piu uno spessore ) 
                            Dim delta As Coord
                            delta = ActiveDocument.GCadPointToCoord(PP2)   'get coordinates in real pt to enable translation

                            ActiveDocument.Traslate(-ImgRectF.Min.X, -ImgRectF.Min.Y)

                            ActiveDocument.Traslate(delta.X, delta.Y)

                            ActiveDocument.DrawAll()
                            Exit Sub
                        End If
                        ' Rubber line from the last vertex to the pointer, drawn on a clone and
                        ' copied straight to the window; guide lines preview as infinite lines.
                        ' Errors during preview are ignored.
                        If TempPoly.Vertici Is Nothing Then Exit Sub
                        Dim VertexP0 As GCadPoint = TempPoly.GetLastVertex()
                        Dim previewImage As Bitmap = _ActiveDocument.getImage.Clone

                        Dim previewGr As Graphics = Graphics.FromImage(previewImage)

                        If Tool <> DirectCAD.EnumTool.EGuideLine Then
                            _ActiveDocument.DrawLine(previewGr, Pens.Black, New PointF(VertexP0.xPix, VertexP0.yPix), p)
                        Else
                            _ActiveDocument.DrawLineInfinite(previewGr, Pens.Black, VertexP0.xPix, VertexP0.yPix, p.X, p.Y)
                        End If
                        Dim screenGr As Graphics = System.Drawing.Graphics.FromHwnd(Me.Handle)
                        screenGr.DrawImage(previewImage, New Point(0, 0))
                        screenGr.Dispose()
                        previewGr.Dispose()
                        previewImage.Dispose()
                    Catch ex As Exception
                    End Try
                End If
            ' X and W are normalized for any drag direction: anchor 50 and pointer 20 give X 20
            ' and W 30; pointer 80 gives X 50 and W 30. Y and H follow the same rule.
            Case DirectCAD.EnumTool.ERectangle, DirectCAD.EnumTool.EZoomWindow, DirectCAD.EnumTool.ESelectionRect
                If ActiveDocument.ShapeOpen Then
                    GraphicOpen()
                    Dim X As Single = p.X
                    Dim W As Single = tmpSx - p.X
                    If p.X > tmpSx Then
                        X = tmpSx
                        W = p.X - tmpSx
                    End If
                    Dim Y As Single = p.Y
                    Dim H As Single = tmpSy - p.Y
                    If p.Y > tmpSy Then
                        Y = tmpSy
                        H = p.Y - tmpSy
                    End If

                    ' Replaces the pen GraphicOpen made with a 1.2-wide dashed black pen;
                    ' GraphicApply disposes it.
                    myPen.Dispose()
                    myPen = New Pen(System.Drawing.Color.Black)
                    myPen.Width = 1.2F
                    myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

                    myGr.DrawRectangle(myPen, X, Y, W, H)
                    GraphicApply()
                End If

            Case DirectCAD.EnumTool.EPan
                ' Pans by the step since the last move, then makes the pointer the new anchor.
                If e.Button = MouseButtons.Left OrElse e.Button = MouseButtons.Middle Then
                    _ActiveDocument.DinamicPAN(tmpBx, tmpBy, p.X, p.Y)

                    _ActiveDocument.DrawAll()
                    tmpBx = p.X : tmpBy = p.Y
                End If

            Case DirectCAD.EnumTool.EDynamicZoom
                ' Each move zooms by the vertical change since the last one, then makes the
                ' current Y the new reference.
                If e.Button = MouseButtons.Left Then
                    _ActiveDocument.DinamicZoom(tmpSy, p.Y)
                    ActiveDocument.DrawAll()
                    tmpSy = p.Y
                End If

            Case DirectCAD.EnumTool.EAngleDistance

                If e.Button = MouseButtons.Left Then
                    ' Redraws the measuring line from the anchor to the pointer, passing _distance
                    ' and _Angle, the fields the AngleDistance getter formats.
                    _ActiveDocument.DrawLineDistance(p.X, p.Y, tmpSx, tmpSy, _distance, _Angle)
                End If
            Case DirectCAD.EnumTool.ECircle
                If _ActiveDocument.ShapeOpen Then
                    ' Radius in pixels between the anchor and the pointer; both GCadPoints are
                    ' built from pixel coordinates just to reuse Distance2D.
                    Dim radius As Single = CSng(_ActiveDocument.GCadMath.Distance2D(New GCadPoint(New PointF(tmpSx, tmpSy), 0.0F), New GCadPoint(New PointF(p.X, p.Y), 0.0F)))
                    AnimateCircle(tmpSx, tmpSy, radius)
                End If

            Case DirectCAD.EnumTool.EArc
                If _ActiveDocument.ShapeOpen Then
                    ' With one point, previews a line; with two, adds a real arc through the
                    ' pointer, redraws and removes it again, so no extra object stays in the
                    ' document between moves.
                    If TempPoly.VertexCount = 1 Then
                        AnimateLine(TempPoly.Vertex(0).xPix, TempPoly.Vertex(0).yPix, p.X, p.Y)
                    Else
                        PP0 = New GCadPoint(TempPoly.Vertex(0))
                        PP1 = New GCadPoint(TempPoly.Vertex(1))
                        _ActiveDocument.AddArc3P(PP0.X, PP0.Y, PP1.X, PP1.Y, PP2.X, PP2.Y, ForeColor)
                        ActiveDocument.DrawAll()
                        _ActiveDocument.RemoveLastObject()
                    End If
                End If

            Case DirectCAD.EnumTool.EDynamicPolygon
                'non fare nulla

            Case DirectCAD.EnumTool.ESelection
                ' Cross cursor over a grip, default elsewhere.
                If gr.Valid Then
                    Cursor = Cursors.Cross
                Else
                    Cursor = Cursors.Default
                End If

            Case DirectCAD.EnumTool.EMoveVert
                ' The grabbed vertex follows the pointer's world position through TraslateVert,
                ' and the document redraws on each move.
                Dim target As Coord = ActiveDocument.GCadPointToCoord(PP2)
                Dim entity As GCadObjBase = ActiveDocument.GetEntityByIndex(SelectedObjectIdx)
                If entity.Type = ClassEnum.EnumObjectType.ELine Then
                    Dim movedLine As GCadLine = entity
                    Dim startPt As GCadPoint = movedLine.StartPoint
                    If movedLine.EndPoint.Y - startPt.Y = 0 Then
                        Console.WriteLine("")
                    End If
                    Console.WriteLine("" & SelectedObjectVertex & "" & startPt.X & "" & startPt.Y & "" & target.X & "" & target.Y)
                End If
                ActiveDocument.TraslateVert(target.X, target.Y, entity.ID, SelectedObjectVertex)
                ActiveDocument.DrawAll()

            Case DirectCAD.EnumTool.ENone

            Case DirectCAD.EnumTool.EPoint
                'non fare nulla

            Case DirectCAD.EnumTool.EQuadrilatero

            Case DirectCAD.EnumTool.ERotate
                If _ActiveDocument.ShapeOpen Then
                    ' Before the second point, a temporary vertex at the pointer lets AnimateLine
                    ' draw from the pivot and is then removed; afterwards RotateSelection previews
                    ' without keeping the rotation.
                    If TempPoly.Vertici.Length < 2 Then
                        TempPoly.AddVertex(PP2)
                        AnimateLine(TempPoly.Vertici(0).xPix, TempPoly.Vertici(0).yPix, p.X, p.Y)
                        TempPoly.RemoveLastVertex()
                    Else
                        RotateSelection(False, PP2)
                    End If
                End If

            Case DirectCAD.EnumTool.EText

            Case DirectCAD.EnumTool.ETraslate
                If _ActiveDocument.ShapeOpen Then
                    ' A temporary vertex at the pointer lets the Bezier preview include it, then
                    ' is removed.
                    TempPoly.AddVertex(PP2)
                    GraphicOpen()
                    TempPoly.DrawBezier(myGr)
                    GraphicApply()
                    TempPoly.RemoveLastVertex()
                End If
            Case DirectCAD.EnumTool.EDim, DirectCAD.EnumTool.EDimAlign
                If _ActiveDocument.ShapeOpen Then
                    GraphicOpen()
                    ' After the first point, the second point follows the pointer and a line
                    ' previews it; after the second, the reference point follows and the dimension
                    ' draws its own preview.
                    If TempPoly.Vertex.Length = 1 Then
                        TempDim.SecondPoint.X = PP2.X
                        TempDim.SecondPoint.Y = PP2.Y
                        _ActiveDocument.DrawLine(myGr, myPen, New PointF(TempDim.FirstPoint.xPix, TempDim.FirstPoint.yPix), p)
                        GraphicApply()
                    Else
                        TempDim.ReferencePoint = New GCadPoint()
                        TempDim.ReferencePoint.X = PP2.X
                        TempDim.ReferencePoint.Y = PP2.Y
                        TempDim.Animate(myGr)
                        GraphicApply()
                    End If
                End If

            Case DirectCAD.EnumTool.EResizeCircle
                ' GetRadius gives the world distance from center to pointer, written straight into
                ' the circle; the pixel radius is that world radius mapped through xToPix relative
                ' to 0.
                Dim raggio As Double = SelectedObject.Center.GetRadius(PP2)
                Dim nuovo As Single = CSng(Math.Abs(ActiveDocument.xToPix(raggio) - ActiveDocument.xToPix(0)))
                SelectedObject.Radius = raggio
                AnimateCircle(SelectedObject.Center.xPix, SelectedObject.Center.yPix, nuovo)

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Rotates about the first TempPoly vertex: translate it to the origin, rotate by the angle of
    ''' the line from it to eReal, translate back. With MouseDown False it redraws and then applies
    ''' the same steps in reverse, leaving the document as before; with True the rotation stays.
    ''' </summary>
    Sub RotateSelection(ByVal MouseDown As Boolean, ByVal eReal As GCadPoint)
        Dim PA As GCadPoint = TempPoly.Vertici(0)
        Dim e As GCadPoint = eReal
        _ActiveDocument.Traslate(-PA.X, -PA.Y)
        Dim l As New GCadLine
        l.StartPoint = TempPoly.Vertici(0)
        l.EndPoint = e
        Dim rot As Single = _ActiveDocument.GCadMath.GetAngle(l)
        _ActiveDocument.Rotate(rot)
        _ActiveDocument.Traslate(PA.X, PA.Y)
        If Not MouseDown Then
            _ActiveDocument.DrawAll()
            _ActiveDocument.Traslate(-PA.X, -PA.Y)
            _ActiveDocument.Rotate(-rot)
            _ActiveDocument.Traslate(PA.X, PA.Y)
        End If
    End Sub

    ''' <summary>
    ''' Previews a circle outline on a clone of the current image; the Integer parameters round the
    ''' pixel center.
    ''' </summary>
    Private Sub AnimateCircle(ByVal x1 As Integer, ByVal y1 As Integer, ByVal Raggio As Single)
        GraphicOpen()
        _ActiveDocument.DrawCircle(myGr, myPen, x1, y1, Raggio)
        GraphicApply()
    End Sub

    ''' <summary>
    ''' Must be paired with GraphicApply: clones the document image into BTemp, opens myGr on it
    ''' with DrawSmoothingMode and creates a black myPen.
    ''' </summary>
    Private Sub GraphicOpen()
        BTemp = _ActiveDocument.getImage.Clone

        myGr = Graphics.FromImage(BTemp)

        myGr.SmoothingMode = DrawSmoothingMode

        myPen = New Pen(System.Drawing.Color.Black)
    End Sub

    ''' <summary>
    ''' Copies BTemp to the window through its handle, bypassing OnPaint, then disposes the Graphics
    ''' objects, the bitmap, the pen and any brush. The next paint from the document covers the
    ''' overlay.
    ''' </summary>
    Private Sub GraphicApply()
        Dim Gr As Graphics = System.Drawing.Graphics.FromHwnd(Me.Handle)
        Gr.DrawImage(BTemp, New Point(0, 0))

        myGr.Dispose()
        Gr.Dispose()
        BTemp.Dispose()
        If myPen IsNot Nothing Then myPen.Dispose()
        If myBrush IsNot Nothing Then myBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Previews a single line on a clone of the current image.
    ''' </summary>
    Private Sub AnimateLine(ByVal x1 As Integer, ByVal y1 As Integer, ByVal X2 As Integer, ByVal y2 As Integer)
        GraphicOpen()
        _ActiveDocument.DrawLine(myGr, myPen, x1, y1, X2, y2)
        GraphicApply()
    End Sub

    ''' <summary>
    ''' Turns pw2 into a pixel point relative to P0. With CTRL set, the axis with the smaller world
    ''' difference is flattened: P0 (0,0) and pointer (3,10) give (0,10), a vertical segment, while
    ''' equal differences keep X and give a horizontal one. pw1 receives P0 in pixels; without CTRL
    ''' pw2 just goes through pixel to world and back.
    ''' </summary>
    Public Sub VerifyRightLines(ByVal CTRL As Boolean, ByVal P0 As GCadPoint, ByRef pw1 As PointF, ByRef pw2 As PointF)
        Dim c1, C2, P1, pDist As Coord
        If CTRL Then
            c1 = ActiveDocument.GCadPointToCoord(P0)
            C2 = ActiveDocument.XYPixToRealCoord(pw2.X, pw2.Y)

            pDist.X = Math.Abs(C2.X - c1.X)
            pDist.Y = Math.Abs(C2.Y - c1.Y)
            If (pDist.X < pDist.Y) Then
                C2.X = c1.X
            Else
                C2.Y = c1.Y
            End If
            P1 = c1
        Else
            P1 = ActiveDocument.GCadPointToCoord(P0)
            C2 = ActiveDocument.XYPixToRealCoord(pw2.X, pw2.Y)
        End If
        pw1 = ActiveDocument.CoordRealToPixPointF(P1)
        pw2 = ActiveDocument.CoordRealToPixPointF(C2)
    End Sub

    ''' <summary>
    ''' Only pan and dynamic zoom react to a release: each records the resulting world rectangle in
    ''' ManageZoom, and a middle release also ends the pan started by the middle press.
    ''' </summary>
    Public Sub HandleMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Tool = DirectCAD.EnumTool.ENone Then Exit Sub

        Select Case Tool
            Case DirectCAD.EnumTool.EPan
                If e.Button = MouseButtons.Left Then
                    _ActiveDocument.ManageZoom.ADD(ActiveDocument.RectWorldSpace)
                ElseIf e.Button = MouseButtons.Middle Then
                    _ActiveDocument.ManageZoom.ADD(ActiveDocument.RectWorldSpace)
                    Pan(False)
                End If
            Case DirectCAD.EnumTool.EDynamicZoom
                If e.Button = MouseButtons.Left Then
                    _ActiveDocument.ManageZoom.ADD(ActiveDocument.RectWorldSpace)
                End If
        End Select
    End Sub

    Private Sub Canvas_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Built-in mouse handling runs only when AllowMouseFunct is True; otherwise the host
        ' decides whether to call the Handle* methods.
        If Me.AllowMouseFunct Then Me.HandleMouseDown(sender, e)
    End Sub
    Private Sub Canvas_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If Me.AllowMouseFunct Then Me.HandleMouseMove(sender, e)
    End Sub
    Private Sub Canvas_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If Me.AllowMouseFunct Then Me.HandleMouseUp(sender, e)
    End Sub
    Private Sub Canvas_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave

    End Sub
    Public Sub Canvas_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If Me.AllowMouseFunct Then
            ' Zooms around the pointer by the wheel delta, then redraws, regardless of the active
            ' tool.
            _ActiveDocument.WhellZoom(e.Delta, e.X, e.Y)
            _ActiveDocument.DrawAll()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Returns the visible world window through the ByRef arguments.
    ''' </summary>
    Public Sub GetClientView(ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double)
        ActiveDocument.GetCurrentView(x1, y1, x2, y2)
    End Sub

    'carica l'immagine nel canvas
    Private Sub AssociateImage(sender As Object, bmp As Image)
        ' Counts calls for Canvas_Disposed, keeps the new image and paints it at once.
        _cntHandler += 1
        _Image = bmp
        AttachImage()
    End Sub

    Private Sub AttachImage()
        Try
            ' Calls the library's FreeMemory, then draws straight to the window handle; any error
            ' is ignored.
            DormeToCad.PubFun.FreeMemory()
            Using Gr As Graphics = System.Drawing.Graphics.FromHwnd(Me.Handle)
                Gr.DrawImage(_Image, 0, 0)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' In the designer, draws a red diagonal and the design-time background instead of a
        ' document image.
        If IsInDesignMode() Then  ' disegna la grafica della scrivania in design time
            Dim g As Graphics = e.Graphics
            g.DrawLine(System.Drawing.Pens.Red, 100, 100, 200, 200)
            Utilities.DrawDesignModeBackground(Me, g, ClientSize.Width, ClientSize.Height)
        Else ' scrivania in runtime
            ' At run time, repaints the last document image; drawing errors are ignored.
            If _Image IsNot Nothing Then
                Try
                    e.Graphics.DrawImage(_Image, 0, 0)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Public Function DXFImport() As Boolean
        ' Delegates the import to the document.
        Return _ActiveDocument.DXFImport()
    End Function

    Public Function DXFExport() As String
        ' Delegates the export to the document's GUI export and returns its string result.
        Return _ActiveDocument.DXFExportGUI("")
    End Function

    ''' <summary>
    ''' Draws a translucent cyan 20-pixel disc centered on (x, y), so x 100 spans 90 to 110, then
    ''' moves the system cursor there after converting to screen coordinates. The cyan pen replaces
    ''' GraphicOpen's black one, and GraphicApply disposes both pen and brush.
    ''' </summary>
    Private Sub SetMousePos(ByVal x As Single, ByVal y As Single)
        GraphicOpen()

        myPen.Dispose()
        myPen = New Pen(System.Drawing.Color.Cyan)
        myBrush = New SolidBrush(Color.FromArgb(127, System.Drawing.Color.Cyan))

        Dim DimensioneMarker As New Size(20, 20)
        myGr.FillEllipse(myBrush, New Rectangle(New Point(CInt(x - (DimensioneMarker.Width * 0.5)), CInt(y - (DimensioneMarker.Height * 0.5))), DimensioneMarker))

        GraphicApply()
        System.Windows.Forms.Cursor.Position = PointToScreen(New Point(CInt(x), CInt(y)))
    End Sub

    ''' <summary>
    ''' Crea un bitmap con la larghezza e l'altezza passata in parametro dell'area visualizzata
    ''' in questo momento su Canvas
    ''' </summary>
    ''' <param name="w"></param>
    ''' <param name="h"></param>
    ''' <returns>Restituisce la bitmap della dimensione desiderata.
    ''' Nel bmp non vengono disegnati eventuali marker o cursori.</returns>
    ''' <exception cref="ArgumentException">se w or h sono minori di zero</exception>
    Public Function GetBitmapCurrentView(ByVal w As Integer, ByVal h As Integer) As Bitmap
        ' Negative sizes throw. Otherwise the document's buffer, size, scale and world rectangle
        ' are saved, a w-by-h buffer is swapped in with CopyMode on, ZoomAll fits the drawing's
        ' extents into it, and each saved value is restored; the returned bitmap is that temporary
        ' buffer.
        If w < 0 OrElse h < 0 Then Throw New ArgumentException($"w = {w} or h = {h} must be greater or equal than zero")

        Dim oldBmp As Bitmap = _ActiveDocument.DrawBuffer
        Dim int_oldWBmp As Integer = _ActiveDocument.WBitmap
        Dim int_oldHBmp As Integer = _ActiveDocument.HBitmap
        Dim oldPScale As RectangleF = _ActiveDocument.PScale
        Dim oldRectangleF As RectangleF = _ActiveDocument.RectWorldSpace
        _ActiveDocument.CopyMode = True
        Dim v As Bitmap
        _ActiveDocument.DrawBuffer = New Bitmap(w, h)
        _ActiveDocument.WBitmap = w
        _ActiveDocument.HBitmap = h
        _ActiveDocument.PScale = New RectangleF(0, 0, w, h)
        ZoomAll()
        v = _ActiveDocument.DrawBuffer
        _ActiveDocument.WBitmap = int_oldWBmp
        _ActiveDocument.HBitmap = int_oldHBmp
        _ActiveDocument.PScale = oldPScale
        _ActiveDocument.RectWorldSpace = oldRectangleF
        _ActiveDocument.DrawBuffer = oldBmp
        _ActiveDocument.CopyMode = False

        Return v
    End Function

    ''' <summary>
    ''' Dashed black overlay of the given lines in pixel coordinates; the new pen replaces
    ''' GraphicOpen's and GraphicApply disposes it.
    ''' </summary>
    Public Sub dwTempLines(ByVal l As Generic.List(Of GCadLine))
        GraphicOpen()
        myPen = New Pen(System.Drawing.Color.Black)
        myPen.Width = 1
        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

        For Each element As GCadLine In l
            myGr.DrawLine(myPen, element.StartPoint.xPix, element.StartPoint.yPix, element.EndPoint.xPix, element.EndPoint.yPix)
        Next
        GraphicApply()
    End Sub

    ''' <summary>
    ''' A single object opens and applies its own overlay.
    ''' </summary>
    Public Sub dwTempObject(ByVal o As GCadObjBase)
        dwTempObject(o, True)
    End Sub

    ''' <summary>
    ''' One GraphicOpen and GraphicApply pair around the whole list, so all objects appear together;
    ''' separate calls would each start from a fresh image and show only the last.
    ''' </summary>
    Public Sub dwTempObject(ByVal l As Generic.List(Of GCadObjBase))
        GraphicOpen()
        For Each element As GCadObjBase In l
            dwTempObject(element, False)
        Next
        GraphicApply()
    End Sub

    Private Sub dwTempObject(ByVal o As GCadObjBase, ByVal manageGraphic As Boolean)
        If manageGraphic Then GraphicOpen()
        ' Resets myPen to black, width 1 and dashed on each call, since earlier callers may have
        ' left it otherwise.
        If myPen Is Nothing Then myPen = New Pen(System.Drawing.Color.Black)
        If myPen.Color <> Color.Black Then myPen.Color = Color.Black
        If myPen.Width <> 1 Then myPen.Width = 1
        If myPen.DashStyle <> Drawing2D.DashStyle.Dash Then myPen.DashStyle = Drawing2D.DashStyle.Dash
        ' Matches the exact runtime type, so a subclass of these types draws nothing.
        Select Case o.GetType

            Case GetType(GCadText)
                Dim t As GCadText = o
                ' Only pixel-fixed texts are drawn, using Height as the font size.
                If t.IsPixelFixed Then
                    Using f As New Font(t.Font.Name, t.Height)
                        myGr.DrawString(t.Text, f, Brushes.Black, t.InsertPoint.xPix, t.InsertPoint.yPix)
                    End Using
                End If
            Case GetType(GCadLine)
                Dim l As GCadLine = o
                myGr.DrawLine(myPen, l.StartPoint.xPix, l.StartPoint.yPix, l.EndPoint.xPix, l.EndPoint.yPix)
            Case GetType(GCadCircle)
                Dim c As GCadCircle = o
                Dim myRadius As Single
                ' A world radius becomes pixels by its xToPix distance from 0: if xToPix maps 0 to
                ' 40 and 5 to 90, a radius of 5 draws 50 pixels.
                myRadius = Math.Abs(ActiveDocument.xToPix(c.Radius) - ActiveDocument.xToPix(0))
                myGr.DrawEllipse(myPen, c.Center.xPix - myRadius, c.Center.yPix - myRadius, myRadius * 2, myRadius * 2)
            Case GetType(GCadDim)
                Dim quota As GCadDim = o
                myGr.DrawLine(myPen, quota.FirstPoint.xPix, quota.FirstPoint.yPix, quota.SecondPoint.xPix, quota.SecondPoint.yPix)
                ' The dimension text is drawn at the midpoint of its two measured points.
                Dim m As GCadPoint = MathModule.MidLine(quota.FirstPoint, quota.SecondPoint)
                Using myBrush As Brush = New SolidBrush(Color.Black)
                    myGr.DrawString(quota.Text, quota.Font, myBrush, m.xPix, m.yPix)
                End Using
            Case GetType(GCadPoligon)
                Dim p As GCadPoligon = o
                ' Needs at least two perimeter points; polylines draw open segments between
                ' consecutive points, the others a closed outline.
                If p.PerimeterPoits.Length > 1 Then
                    'Get The long of the array PerimeterPoints
                    Dim i32PoligoPxLength As Integer = p.PerimeterPoits.Length - 1
                    Dim pts(i32PoligoPxLength) As Point
                    'Scan the array PerimeterPoints and save it point to
                    For i As Integer = 0 To UBound(pts)
                        pts(i) = New Point(CInt(p.PerimeterPoits(i).xPix), CInt(p.PerimeterPoits(i).yPix))
                    Next
                    If p.IsPolyLine Then
                        For i As Integer = 0 To UBound(pts) - 1
                            myGr.DrawLine(myPen, pts(i), pts(i + 1))
                        Next
                    Else
                        myGr.DrawPolygon(myPen, pts)
                    End If
                End If
            Case GetType(GCadArc)
                Dim a As GCadArc = o
                Dim new_vector As Single
                With a
                    new_vector = CSng(Math.Abs(ActiveDocument.xToPix(.Radius) - ActiveDocument.xToPix(0)))
                    ' DrawArc measures angles clockwise, so the stored start and sweep angles are
                    ' negated to run the other way.
                    myGr.DrawArc(myPen, .Center.xPix - new_vector, .Center.yPix - new_vector, 2 * new_vector, 2 * new_vector, -a.StartAngle, -a.SweepAngle)

                End With
        End Select
        If manageGraphic Then GraphicApply()
    End Sub

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        ' With rulers shown, clicks inside the ruler area go to GridAndRulers; the EventArgs is
        ' cast to MouseEventArgs to read the location.
        If ActiveDocument.ShowRulers Then
            If ActiveDocument.GridAndRulers.Contains(CType(e, System.Windows.Forms.MouseEventArgs).Location) Then
                ActiveDocument.GridAndRulers.HandleMouseClick(Me, CType(e, System.Windows.Forms.MouseEventArgs))
            End If
        End If
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseClick(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
    End Sub


    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
    End Sub

    Private Sub B_Credits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_Credits.Click
        ' Shows the credits form modally; Using disposes it when it closes.
        Using FC As New Form_Credits
            FC.ShowDialog()
        End Using
    End Sub

End Class
