' Stand-in for the ComponentOne C1.Win.Command library: commands, command links, context menus and
' tool bars, shown with plain WinForms controls (ContextMenuStrip, buttons in a flow panel).
Imports System.Collections.ObjectModel
Imports System.Linq

Namespace C1.Win.Command

    <Flags>
    Public Enum ButtonLookFlags
        [Default] = 0
        Text = 1
        Image = 2
        TextAndImage = 3
    End Enum

    Public Class ClickEventArgs
        Inherits EventArgs
        Public Sub New(callerLink As C1CommandLink)
            Me.CallerLink = callerLink
        End Sub
        ''' <summary>The link the user clicked, or Nothing when run from code.</summary>
        Public ReadOnly Property CallerLink As C1CommandLink
    End Class

    Public Delegate Sub ClickEventHandler(sender As Object, e As ClickEventArgs)

    ''' <summary>An action shown by one or more links; Click is raised with the command as sender.</summary>
    Public Class C1Command
        Inherits Component

        Private _text As String = ""
        Private _icon As Icon
        Private _checked As Boolean
        Private _enabled As Boolean = True

        Public Event Click As ClickEventHandler
        Friend Event Changed As EventHandler

        Public Property Name As String = ""
        Public Property ShortcutText As String = ""
        Public Property Virgin As Boolean
        Public Property Tag As Object

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Icon As Icon
            Get
                Return _icon
            End Get
            Set(value As Icon)
                _icon = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub PerformClick()
            Invoke(Nothing)
        End Sub

        Friend Sub Invoke(link As C1CommandLink)
            If _enabled Then RaiseEvent Click(Me, New ClickEventArgs(link))
        End Sub
    End Class

    ''' <summary>A command that stands for a control (shown in place of a button on a tool bar).</summary>
    Public Class C1CommandControl
        Inherits C1Command
        Public Property Control As Control
    End Class

    ''' <summary>A place where a command is shown (a tool bar button or menu entry).</summary>
    Public Class C1CommandLink
        Inherits Component

        Private _text As String

        Public Sub New()
        End Sub
        Public Sub New(command As C1Command)
            Me.Command = command
        End Sub

        Public Property Command As C1Command
        Public Property ButtonLook As ButtonLookFlags
        Public Property NewColumn As Boolean
        Public Property SortOrder As Integer

        ''' <summary>The link's own text, or else its command's.</summary>
        Public Property Text As String
            Get
                If _text IsNot Nothing Then Return _text
                Return If(Command Is Nothing, "", Command.Text)
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property

        Friend Function ShowsText() As Boolean
            Return ButtonLook = ButtonLookFlags.Default OrElse (ButtonLook And ButtonLookFlags.Text) <> 0 OrElse Command Is Nothing OrElse Command.Icon Is Nothing
        End Function

        Friend Function ShowsImage() As Boolean
            Return Command IsNot Nothing AndAlso Command.Icon IsNot Nothing AndAlso (ButtonLook = ButtonLookFlags.Default OrElse (ButtonLook And ButtonLookFlags.Image) <> 0)
        End Function

        Friend Function MenuEntry() As ToolStripItem
            Dim sub_ As C1CommandMenu = TryCast(Command, C1CommandMenu)
            Dim mi As New ToolStripMenuItem(Text) With {.Tag = Me}
            If Command IsNot Nothing Then
                If Command.Icon IsNot Nothing Then mi.Image = Command.Icon.ToBitmap()
                mi.Checked = Command.Checked
                mi.Enabled = Command.Enabled
                mi.ShortcutKeyDisplayString = Command.ShortcutText
            End If
            If sub_ IsNot Nothing Then
                For Each l As C1CommandLink In sub_.CommandLinks
                    mi.DropDownItems.Add(l.MenuEntry())
                Next
            ElseIf Command IsNot Nothing Then
                AddHandler mi.Click, Sub(s, e) Command.Invoke(Me)
            End If
            Return mi
        End Function
    End Class

    Public Class C1CommandLinks
        Inherits Collection(Of C1CommandLink)

        Friend Event Changed As EventHandler

        Public Sub AddRange(links As C1CommandLink())
            For Each l As C1CommandLink In links
                Add(l)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As C1CommandLink)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As C1CommandLink)
            MyBase.SetItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A command holding a list of links (a submenu).</summary>
    Public Class C1CommandMenu
        Inherits C1Command

        Public Event Popup As EventHandler

        Public ReadOnly Property CommandLinks As New C1CommandLinks()

        Protected Sub OnPopup()
            RaiseEvent Popup(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A context menu: its links become the entries of a ContextMenuStrip.</summary>
    Public Class C1ContextMenu
        Inherits C1CommandMenu

        Public Property Font As Font

        ''' <summary>Raises Popup, then shows the menu at a point of a control.</summary>
        Public Sub ShowContextMenu(control As Control, pos As Point)
            OnPopup()
            Dim cms As New ContextMenuStrip()
            If Font IsNot Nothing Then cms.Font = Font
            For Each l As C1CommandLink In CommandLinks
                cms.Items.Add(l.MenuEntry())
            Next
            AddHandler cms.Closed, Sub(s, e) control.BeginInvoke(New Action(AddressOf cms.Dispose))
            cms.Show(control, pos)
        End Sub
    End Class

    ''' <summary>Keeps the commands of a form.</summary>
    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Commands As New Collection(Of C1Command)()
        Public Property Owner As Form

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A tool bar: a button per link (or the linked control), in link order.</summary>
    Public Class C1ToolBar
        Inherits FlowLayoutPanel

        Private ReadOnly made As New List(Of Control)

        Public Sub New()
            WrapContents = False
            AutoSize = True
            AddHandler CommandLinks.Changed, Sub() If Created Then Rebuild()
        End Sub

        Public ReadOnly Property CommandLinks As New C1CommandLinks()
        Public Property CommandHolder As C1CommandHolder

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Rebuild()
        End Sub

        Private Sub Rebuild()
            SuspendLayout()
            For Each c As Control In made
                Controls.Remove(c)
                c.Dispose()
            Next
            made.Clear()
            Dim index As Integer = 0
            For Each link As C1CommandLink In CommandLinks
                Dim cc As C1CommandControl = TryCast(link.Command, C1CommandControl)
                Dim ctl As Control
                If cc IsNot Nothing AndAlso cc.Control IsNot Nothing Then
                    ctl = cc.Control
                    If Not Controls.Contains(ctl) Then Controls.Add(ctl)
                Else
                    ctl = LinkButton(link)
                    made.Add(ctl)
                    Controls.Add(ctl)
                End If
                Controls.SetChildIndex(ctl, index)
                index += 1
            Next
            ResumeLayout()
        End Sub

        Private Function LinkButton(link As C1CommandLink) As Button
            Dim b As New Button With {.AutoSize = True, .FlatStyle = FlatStyle.Flat, .Tag = link}
            Dim show As Action = Sub()
                                     b.Text = If(link.ShowsText(), link.Text, "")
                                     b.Image = If(link.ShowsImage(), link.Command.Icon.ToBitmap(), Nothing)
                                     b.TextImageRelation = TextImageRelation.ImageBeforeText
                                     b.Enabled = link.Command Is Nothing OrElse link.Command.Enabled
                                     b.BackColor = If(link.Command IsNot Nothing AndAlso link.Command.Checked, SystemColors.Highlight, SystemColors.Control)
                                 End Sub
            show()
            If link.Command IsNot Nothing Then
                Dim h As EventHandler = Sub(s, e) If Not b.IsDisposed Then show()
                AddHandler link.Command.Changed, h
                AddHandler b.Disposed, Sub(s, e) RemoveHandler link.Command.Changed, h
                AddHandler b.Click, Sub(s, e) link.Command.Invoke(link)
            End If
            Return b
        End Function
    End Class

    ''' <summary>A tab page of a docking tab.</summary>
    Public Class C1DockingTabPage
        Inherits TabPage
    End Class

End Namespace
