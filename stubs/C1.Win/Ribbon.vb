' Stand-in for the ComponentOne C1.Win.Ribbon library: ribbon form, ribbon, tabs, groups, application
' menu, quick access and status bars, laid out with plain WinForms controls (TabControl and ToolStrips).
Imports System.Linq
Imports C1.Framework

Namespace C1.Win.Ribbon

    ''' <summary>A form that hosts a ribbon.</summary>
    Public Class C1RibbonForm
        Inherits Form
    End Class

    Public Class RibbonEventArgs
        Inherits EventArgs
        Public Sub New(item As Object)
            Me.Item = item
        End Sub
        ''' <summary>The ribbon part the event is about (the newly selected tab).</summary>
        Public ReadOnly Property Item As Object
    End Class

    Public Class RibbonToolTipSettings
        Public Property AutomaticDelay As Integer = 500
    End Class

    ' The strip that shows items of a group or bar.
    Friend Class ItemStrip
        Inherits ToolStrip
        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            GripStyle = ToolStripGripStyle.Hidden
            Dock = DockStyle.None
            AutoSize = True
        End Sub
    End Class

    Public Class RibbonTabCollection
        Inherits RibbonCollectionBase(Of RibbonTab)
    End Class

    Public Class RibbonGroupCollection
        Inherits RibbonCollectionBase(Of RibbonGroup)
    End Class

    ' The look of a group: its items flow in a strip, the caption (and launcher button) below.
    Friend Class GroupPanel
        Inherits Panel

        Friend ReadOnly Strip As New ItemStrip With {.LayoutStyle = ToolStripLayoutStyle.Flow}
        Friend ReadOnly Caption As New System.Windows.Forms.Label With {.AutoSize = True, .ForeColor = SystemColors.GrayText}
        Friend ReadOnly Launcher As New Button With {.Text = "...", .FlatStyle = FlatStyle.Flat, .Size = New Size(22, 16), .Font = New Font(FontFamily.GenericSansSerif, 6.0F)}

        Public Sub New()
            Margin = New Padding(2, 2, 4, 2)
            Controls.Add(Strip)
            Controls.Add(Caption)
            Controls.Add(Launcher)
            AddHandler Strip.SizeChanged, Sub(s, e) PerformLayout()
            AddHandler Caption.TextChanged, Sub(s, e) PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            Dim sp As Size = Strip.GetPreferredSize(Size.Empty)
            Strip.SetBounds(0, 0, sp.Width, sp.Height)
            Dim cap As Size = Caption.PreferredSize
            Dim w As Integer = Math.Max(sp.Width, cap.Width + If(Launcher.Visible, Launcher.Width + 4, 0)) + 4
            Dim y As Integer = Math.Max(sp.Height, 58) + 2
            Caption.Location = New Point((w - cap.Width) \ 2, y)
            Launcher.Location = New Point(w - Launcher.Width - 2, y)
            Dim total As New Size(w + 2, y + cap.Height + 2)
            If Size <> total Then Size = total
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawLine(SystemPens.ControlDark, Width - 1, 2, Width - 1, Height - 2)
        End Sub
    End Class

    ''' <summary>A group of items with a caption; shown as a strip above its caption on the tab page.</summary>
    Public Class RibbonGroup
        Inherits RibbonItem

        Private ReadOnly _items As New RibbonItemCollection()
        Private _panel As GroupPanel
        Private _hasLauncher As Boolean

        Public Event DialogLauncherClick As EventHandler

        Public Sub New()
            AddHandler _items.Changed, Sub() RebuildStrip()
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property

        Public Property HasLauncherButton As Boolean
            Get
                Return _hasLauncher
            End Get
            Set(value As Boolean)
                _hasLauncher = value
                RefreshViews()
            End Set
        End Property

        Friend ReadOnly Property Panel As Control
            Get
                If _panel Is Nothing Then
                    _panel = New GroupPanel()
                    AddHandler _panel.Launcher.Click, Sub(s, e) RaiseEvent DialogLauncherClick(Me, EventArgs.Empty)
                    RebuildStrip()
                    RefreshViews()
                End If
                Return _panel
            End Get
        End Property

        Private Sub RebuildStrip()
            If _panel Is Nothing Then Return
            Dim strip As ItemStrip = _panel.Strip
            strip.SuspendLayout()
            ReleaseViews(strip.Items)
            For Each it As RibbonItem In _items
                it.AddViews(strip.Items, ViewKind.Group)
            Next
            strip.ResumeLayout()
            _panel.PerformLayout()
        End Sub

        Friend Overrides Sub RefreshViews()
            If _panel Is Nothing Then Return
            _panel.Caption.Text = Text
            _panel.Launcher.Visible = _hasLauncher
            _panel.Visible = Visible
            _panel.Enabled = Enabled
            _panel.PerformLayout()
        End Sub
    End Class

    ''' <summary>A ribbon tab: one page of the ribbon's tab control.</summary>
    Public Class RibbonTab
        Inherits RibbonItem

        Private ReadOnly _groups As New RibbonGroupCollection()
        Private _page As TabPage
        Private _flow As FlowLayoutPanel
        Friend Ribbon As C1Ribbon

        Public Sub New()
            AddHandler _groups.Changed, Sub() RebuildGroups()
        End Sub

        Public ReadOnly Property Groups As RibbonGroupCollection
            Get
                Return _groups
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Return Ribbon IsNot Nothing AndAlso Ribbon.SelectedTab Is Me
            End Get
            Set(value As Boolean)
                If value AndAlso Ribbon IsNot Nothing Then Ribbon.SelectedTab = Me
            End Set
        End Property

        Friend ReadOnly Property Page As TabPage
            Get
                If _page Is Nothing Then
                    _page = New TabPage()
                    _flow = New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
                    _page.Controls.Add(_flow)
                    RebuildGroups()
                    RefreshViews()
                End If
                Return _page
            End Get
        End Property

        Private Sub RebuildGroups()
            If _flow Is Nothing Then Return
            _flow.SuspendLayout()
            _flow.Controls.Clear()
            For Each g As RibbonGroup In _groups
                _flow.Controls.Add(g.Panel)
            Next
            _flow.ResumeLayout()
        End Sub

        Private _shown As Boolean = True
        Friend Overrides Sub RefreshViews()
            If _page IsNot Nothing Then
                _page.Text = Text
                _page.Enabled = Enabled
            End If
            If _shown <> Visible Then
                _shown = Visible
                If Ribbon IsNot Nothing Then Ribbon.RebuildPages()
            End If
        End Sub
    End Class

    ''' <summary>The application (File) menu: a drop-down with the left, right and bottom pane items.</summary>
    Public Class RibbonApplicationMenu
        Inherits RibbonItem

        Private ReadOnly _left As New RibbonItemCollection()
        Private ReadOnly _right As New RibbonItemCollection()
        Private ReadOnly _bottom As New RibbonItemCollection()
        Private _dropDownWidth As Integer

        Public Event DoubleClick As EventHandler

        Public Sub New()
            AddHandler _left.Changed, Sub() RebuildDropDowns()
            AddHandler _right.Changed, Sub() RebuildDropDowns()
            AddHandler _bottom.Changed, Sub() RebuildDropDowns()
        End Sub

        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
            Get
                Return _left
            End Get
        End Property
        Public ReadOnly Property RightPaneItems As RibbonItemCollection
            Get
                Return _right
            End Get
        End Property
        Public ReadOnly Property BottomPaneItems As RibbonItemCollection
            Get
                Return _bottom
            End Get
        End Property

        Public Property DropDownWidth As Integer
            Get
                Return _dropDownWidth
            End Get
            Set(value As Integer)
                _dropDownWidth = value
                RefreshViews()
            End Set
        End Property

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Dim b As New ToolStripDropDownButton With {.DoubleClickEnabled = True, .ShowDropDownArrow = False}
            AddHandler b.DoubleClick, Sub(s, e) RaiseEvent DoubleClick(Me, e)
            Fill(b)
            Return b
        End Function

        Private Sub Fill(b As ToolStripDropDownItem)
            ReleaseViews(b.DropDownItems)
            Dim panes As RibbonItemCollection() = {_left, _right, _bottom}
            For Each pane As RibbonItemCollection In panes
                If pane.Count = 0 Then Continue For
                If b.DropDownItems.Count > 0 Then b.DropDownItems.Add(New ToolStripSeparator())
                For Each it As RibbonItem In pane
                    it.AddViews(b.DropDownItems, ViewKind.Menu)
                Next
            Next
        End Sub

        Private Sub RebuildDropDowns()
            For Each v As ToolStripItem In Views.Keys.ToArray()
                Fill(DirectCast(v, ToolStripDropDownItem))
            Next
        End Sub

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            MyBase.UpdateView(v, kind)
            If Text = "" Then v.Text = "File"
            If _dropDownWidth > 0 Then DirectCast(v, ToolStripDropDownItem).DropDown.MinimumSize = New Size(_dropDownWidth, 0)
        End Sub
    End Class

    ''' <summary>A bar of the ribbon's top strip (quick access, top, bottom and config toolbars).</summary>
    Public Class RibbonBar
        Inherits Component

        Private ReadOnly _items As New RibbonItemCollection()
        Friend Ribbon As C1Ribbon

        Public Sub New()
            AddHandler _items.Changed, Sub() If Ribbon IsNot Nothing Then Ribbon.RebuildTop()
        End Sub

        Public Property Name As String = ""

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
    End Class

    Public Class RibbonQat
        Inherits RibbonBar
        Public ReadOnly Property ItemLinks As RibbonItemCollection
            Get
                Return Items
            End Get
        End Property
    End Class

    Public Class RibbonTopToolBar
        Inherits RibbonBar
    End Class

    Public Class RibbonBottomToolBar
        Inherits RibbonBar
    End Class

    Public Class RibbonConfigToolBar
        Inherits RibbonBar
    End Class

    ''' <summary>
    ''' The ribbon: docked at the top, a strip with the application menu and the quick access and
    ''' tool bars above a tab control with one page per visible tab.
    ''' </summary>
    Public Class C1Ribbon
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _tabs As New RibbonTabCollection()
        Private ReadOnly _top As New ItemStrip With {.Dock = DockStyle.Top}
        Private ReadOnly _tabControl As New TabControl With {.Dock = DockStyle.Fill}
        Private _appMenu As RibbonApplicationMenu
        Private _qat As RibbonQat
        Private _topBar As RibbonTopToolBar
        Private _bottomBar As RibbonBottomToolBar
        Private _configBar As RibbonConfigToolBar
        Private _rebuilding As Boolean

        Public Event RibbonEvent As EventHandler(Of RibbonEventArgs)

        Public Sub New()
            Dock = DockStyle.Top
            Size = New Size(800, 150)
            Controls.Add(_tabControl)
            Controls.Add(_top)
            AddHandler _tabs.Changed, Sub() RebuildPages()
            AddHandler _tabControl.SelectedIndexChanged, Sub(s, e) If Not _rebuilding Then RaiseEvent RibbonEvent(Me, New RibbonEventArgs(SelectedTab))
            RebuildTop()
        End Sub

        Public ReadOnly Property Tabs As RibbonTabCollection
            Get
                Return _tabs
            End Get
        End Property

        Public Property AutoSizeElement As AutoSizeElement
        Public Property CapturedElement As Object
        Public Property HandleElementFocus As Boolean
        Public ReadOnly Property ToolTipSettings As New RibbonToolTipSettings()

        Public Property ShowToolTips As Boolean
            Get
                Return _top.ShowItemToolTips
            End Get
            Set(value As Boolean)
                _top.ShowItemToolTips = value
            End Set
        End Property

        Public Property ApplicationMenuHolder As RibbonApplicationMenu
            Get
                Return _appMenu
            End Get
            Set(value As RibbonApplicationMenu)
                _appMenu = value
                RebuildTop()
            End Set
        End Property

        Public ReadOnly Property ApplicationMenu As RibbonApplicationMenu
            Get
                If _appMenu Is Nothing Then ApplicationMenuHolder = New RibbonApplicationMenu()
                Return _appMenu
            End Get
        End Property

        Public Property QatHolder As RibbonQat
            Get
                Return _qat
            End Get
            Set(value As RibbonQat)
                _qat = value
                Attach(value)
            End Set
        End Property

        Public ReadOnly Property Qat As RibbonQat
            Get
                If _qat Is Nothing Then QatHolder = New RibbonQat()
                Return _qat
            End Get
        End Property

        Public Property TopToolBarHolder As RibbonTopToolBar
            Get
                Return _topBar
            End Get
            Set(value As RibbonTopToolBar)
                _topBar = value
                Attach(value)
            End Set
        End Property

        Public Property BottomToolBarHolder As RibbonBottomToolBar
            Get
                Return _bottomBar
            End Get
            Set(value As RibbonBottomToolBar)
                _bottomBar = value
                Attach(value)
            End Set
        End Property

        Public Property ConfigToolBarHolder As RibbonConfigToolBar
            Get
                Return _configBar
            End Get
            Set(value As RibbonConfigToolBar)
                _configBar = value
                Attach(value)
            End Set
        End Property

        Public ReadOnly Property ConfigToolBar As RibbonConfigToolBar
            Get
                If _configBar Is Nothing Then ConfigToolBarHolder = New RibbonConfigToolBar()
                Return _configBar
            End Get
        End Property

        Private Sub Attach(bar As RibbonBar)
            If bar IsNot Nothing Then bar.Ribbon = Me
            RebuildTop()
        End Sub

        Public Property SelectedTab As RibbonTab
            Get
                Dim p As TabPage = _tabControl.SelectedTab
                Return _tabs.FirstOrDefault(Function(t) t.Visible AndAlso p IsNot Nothing AndAlso t.Page Is p)
            End Get
            Set(value As RibbonTab)
                If value IsNot Nothing AndAlso value.Visible AndAlso _tabControl.TabPages.Contains(value.Page) Then _tabControl.SelectedTab = value.Page
            End Set
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return _tabs.IndexOf(SelectedTab)
            End Get
            Set(value As Integer)
                SelectedTab = _tabs(value)
            End Set
        End Property

        Friend Sub RebuildPages()
            Dim sel As RibbonTab = SelectedTab
            _rebuilding = True
            Try
                _tabControl.SuspendLayout()
                _tabControl.TabPages.Clear()
                For Each t As RibbonTab In _tabs
                    t.Ribbon = Me
                    If t.Visible Then _tabControl.TabPages.Add(t.Page)
                Next
                _tabControl.ResumeLayout()
            Finally
                _rebuilding = False
            End Try
            If sel IsNot Nothing Then SelectedTab = sel
        End Sub

        Friend Sub RebuildTop()
            _top.SuspendLayout()
            RibbonItem.ReleaseViews(_top.Items)
            If _appMenu IsNot Nothing Then _appMenu.AddViews(_top.Items, ViewKind.Strip)
            AddBar(_qat, ToolStripItemAlignment.Left)
            AddBar(_configBar, ToolStripItemAlignment.Right)
            AddBar(_topBar, ToolStripItemAlignment.Right)
            AddBar(_bottomBar, ToolStripItemAlignment.Right)
            _top.ResumeLayout()
        End Sub

        Private Sub AddBar(bar As RibbonBar, align As ToolStripItemAlignment)
            If bar Is Nothing Then Return
            Dim first As Integer = _top.Items.Count
            For Each it As RibbonItem In bar.Items
                it.AddViews(_top.Items, ViewKind.Strip)
            Next
            For i As Integer = first To _top.Items.Count - 1
                _top.Items(i).Alignment = align
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A status bar: the left pane items, then the right pane items at the right end.</summary>
    Public Class C1StatusBar
        Inherits StatusStrip
        Implements ISupportInitialize

        Private ReadOnly _left As New RibbonItemCollection()
        Private ReadOnly _right As New RibbonItemCollection()

        Public Sub New()
            SizingGrip = False
            AddHandler _left.Changed, Sub() Rebuild()
            AddHandler _right.Changed, Sub() Rebuild()
        End Sub

        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
            Get
                Return _left
            End Get
        End Property
        Public ReadOnly Property RightPaneItems As RibbonItemCollection
            Get
                Return _right
            End Get
        End Property

        Private Sub Rebuild()
            SuspendLayout()
            RibbonItem.ReleaseViews(Items)
            For Each it As RibbonItem In _left
                it.AddViews(Items, ViewKind.Strip)
            Next
            Items.Add(New ToolStripStatusLabel() With {.Spring = True})
            For Each it As RibbonItem In _right
                it.AddViews(Items, ViewKind.Strip)
            Next
            ResumeLayout()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
