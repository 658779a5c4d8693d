' Stand-in for the ComponentOne C1.Win.Ribbon library: the ribbon items, shown as plain ToolStrip items.
Imports System.Collections.ObjectModel
Imports System.Linq
Imports C1.Framework

Namespace C1.Win.Ribbon

    Public Enum SupportedGroupSizing
        [Default]
        TextAlwaysVisible
    End Enum

    ' Where a view of an item sits: a ribbon group (large image), a small strip (toolbar, QAT,
    ' status bar) or a drop-down menu.
    Friend Enum ViewKind
        Group
        Strip
        Menu
    End Enum

    ''' <summary>A list of ribbon parts that tells its owner when it changes.</summary>
    Public Class RibbonCollectionBase(Of T As Class)
        Inherits Collection(Of T)

        Friend Event Changed As EventHandler

        Friend Sub NotifyChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Dim ri As RibbonItem = TryCast(item, RibbonItem)
            If ri IsNot Nothing Then ri.Containers.Add(AddressOf NotifyChanged)
            NotifyChanged()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As T)
            Forget(Me(index))
            MyBase.SetItem(index, item)
            Dim ri As RibbonItem = TryCast(item, RibbonItem)
            If ri IsNot Nothing Then ri.Containers.Add(AddressOf NotifyChanged)
            NotifyChanged()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Forget(Me(index))
            MyBase.RemoveItem(index)
            NotifyChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each it As T In Me
                Forget(it)
            Next
            MyBase.ClearItems()
            NotifyChanged()
        End Sub
        Private Sub Forget(item As T)
            Dim ri As RibbonItem = TryCast(item, RibbonItem)
            If ri IsNot Nothing Then ri.Containers.Remove(AddressOf NotifyChanged)
        End Sub

        Public Sub AddRange(items As IEnumerable(Of T))
            For Each it As T In items
                Add(it)
            Next
        End Sub
    End Class

    Public Class RibbonItemCollection
        Inherits RibbonCollectionBase(Of RibbonItem)

        ''' <summary>Adds a plain item showing the text (combo box entries).</summary>
        Public Overloads Function Add(text As String) As RibbonButton
            Dim b As New RibbonButton With {.Text = text}
            Add(b)
            Return b
        End Function
    End Class

    ''' <summary>
    ''' Base of every ribbon element. The item holds its state; each place showing it gets its own
    ''' ToolStripItem (a view) that follows the state and sends clicks back here, with the item as sender.
    ''' </summary>
    Public Class RibbonItem
        Inherits Component

        Private _text As String = ""
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private _toolTip As String = ""
        Private _small As Image
        Private _large As Image
        Private _icons As C1IconSet
        Friend ReadOnly Views As New Dictionary(Of ToolStripItem, ViewKind)
        Friend ReadOnly Containers As New List(Of Action)

        Private _name As String = ""
        Public Property Tag As Object
        Public Property SupportedGroupSizing As SupportedGroupSizing

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = If(value, "")
                RefreshViews()
            End Set
        End Property

        Public Event Click As EventHandler
        Public Event MouseEnter As EventHandler
        Public Event TextChanged As EventHandler

        Public Overridable Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                If value Is Nothing Then value = ""
                If value = _text Then Return
                _text = value
                RefreshViews()
                OnTextChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                RefreshViews()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                RefreshViews()
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return _toolTip
            End Get
            Set(value As String)
                _toolTip = If(value, "")
                RefreshViews()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return _small
            End Get
            Set(value As Image)
                _small = value
                RefreshViews()
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return _large
            End Get
            Set(value As Image)
                _large = value
                RefreshViews()
            End Set
        End Property

        ''' <summary>The image of a pane or menu entry (set late-bound as "image"); the same as SmallImage.</summary>
        Public Property Image As Image
            Get
                Return SmallImage
            End Get
            Set(value As Image)
                SmallImage = value
            End Set
        End Property

        Public ReadOnly Property IconSet As C1IconSet
            Get
                If _icons Is Nothing Then
                    _icons = New C1IconSet()
                    AddHandler _icons.Changed, Sub() RefreshViews()
                End If
                Return _icons
            End Get
        End Property

        ''' <summary>Acts as a click of the user.</summary>
        Public Sub PerformClick()
            OnClick(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Protected Overridable Sub OnTextChanged(e As EventArgs)
            RaiseEvent TextChanged(Me, e)
        End Sub

        Friend Function ImageFor(kind As ViewKind) As Image
            Dim large As Boolean = (kind = ViewKind.Group)
            Dim img As Image = If(large, If(_large, _small), If(_small, _large))
            If img Is Nothing AndAlso _icons IsNot Nothing Then img = _icons.GetImage(If(large, 32, 16))
            Return img
        End Function

        ''' <summary>Adds the view(s) of this item to a strip or menu.</summary>
        Friend Overridable Sub AddViews(target As ToolStripItemCollection, kind As ViewKind)
            Dim v As ToolStripItem = CreateView(kind)
            v.Tag = Me
            Views(v) = kind
            AddHandler v.MouseEnter, Sub(s, e) RaiseEvent MouseEnter(Me, e)
            UpdateView(v, kind)
            target.Add(v)
        End Sub

        Friend Overridable Function CreateView(kind As ViewKind) As ToolStripItem
            Dim v As ToolStripItem = If(kind = ViewKind.Menu, CType(New ToolStripMenuItem(), ToolStripItem), New ToolStripButton())
            AddHandler v.Click, Sub(s, e) OnClick(EventArgs.Empty)
            Return v
        End Function

        Friend Overridable Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            Dim t As String = Text
            If v.Text <> t Then v.Text = t
            v.Enabled = _enabled
            v.Available = _visible
            v.ToolTipText = _toolTip
            Dim img As Image = ImageFor(kind)
            v.Image = img
            ' A button with neither text nor image would be an empty spot: it shows its name.
            If t = "" AndAlso img Is Nothing AndAlso (TypeOf v Is ToolStripButton OrElse TypeOf v Is ToolStripDropDownItem) Then v.Text = Name
            If kind = ViewKind.Group Then
                v.ImageScaling = ToolStripItemImageScaling.None
                v.TextImageRelation = If(img IsNot Nothing AndAlso img.Height > 20, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
            End If
        End Sub

        Friend Overridable Sub RefreshViews()
            For Each kv As KeyValuePair(Of ToolStripItem, ViewKind) In Views.ToArray()
                UpdateView(kv.Key, kv.Value)
            Next
        End Sub

        ''' <summary>Makes the strips and menus holding this item build it again.</summary>
        Friend Sub NotifyContainers()
            For Each a As Action In Containers.ToArray()
                a()
            Next
        End Sub

        ''' <summary>Empties a strip or menu, detaching its views from their items.</summary>
        Friend Shared Sub ReleaseViews(items As ToolStripItemCollection)
            Dim list As ToolStripItem() = items.Cast(Of ToolStripItem)().ToArray()
            items.Clear()
            For Each v As ToolStripItem In list
                Dim dd As ToolStripDropDownItem = TryCast(v, ToolStripDropDownItem)
                If dd IsNot Nothing Then ReleaseViews(dd.DropDownItems)
                Dim it As RibbonItem = TryCast(v.Tag, RibbonItem)
                If it IsNot Nothing Then it.Views.Remove(v)
            Next
        End Sub

        ''' <summary>Wraps a control as a strip item sized to the control.</summary>
        Friend Shared Function Host(c As Control) As ToolStripControlHost
            Dim h As New ToolStripControlHost(c) With {.AutoSize = False}
            FitHost(h)
            Return h
        End Function

        Friend Shared Sub FitHost(h As ToolStripItem)
            Dim c As Control = DirectCast(h, ToolStripControlHost).Control
            h.Size = If(c.AutoSize, c.GetPreferredSize(Size.Empty), c.Size)
        End Sub

        ''' <summary>Shows the items as the entries of a drop-down.</summary>
        Friend Shared Sub FillDropDown(dd As ToolStripDropDownItem, items As RibbonItemCollection)
            ReleaseViews(dd.DropDownItems)
            For Each it As RibbonItem In items
                it.AddViews(dd.DropDownItems, ViewKind.Menu)
            Next
        End Sub
    End Class

    Public Class RibbonButton
        Inherits RibbonItem
    End Class

    Public Class RibbonToggleButton
        Inherits RibbonItem

        Private _pressed As Boolean

        Public Property Pressed As Boolean
            Get
                Return _pressed
            End Get
            Set(value As Boolean)
                _pressed = value
                RefreshViews()
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            Pressed = Not _pressed
            MyBase.OnClick(e)
        End Sub

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            MyBase.UpdateView(v, kind)
            If TypeOf v Is ToolStripButton Then DirectCast(v, ToolStripButton).Checked = _pressed
            If TypeOf v Is ToolStripMenuItem Then DirectCast(v, ToolStripMenuItem).Checked = _pressed
        End Sub
    End Class

    ''' <summary>A check box; a click flips Checked and raises Click like a button.</summary>
    Public Class RibbonCheckBox
        Inherits RibbonButton

        Private _checked As Boolean

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                RefreshViews()
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            Checked = Not _checked
            MyBase.OnClick(e)
        End Sub

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            If kind = ViewKind.Menu Then Return MyBase.CreateView(kind)
            Dim cb As New CheckBox With {.AutoCheck = False, .AutoSize = True, .BackColor = Color.Transparent}
            AddHandler cb.Click, Sub(s, e) OnClick(EventArgs.Empty)
            Return Host(cb)
        End Function

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            MyBase.UpdateView(v, kind)
            Dim host As ToolStripControlHost = TryCast(v, ToolStripControlHost)
            If host IsNot Nothing Then DirectCast(host.Control, CheckBox).Checked = _checked : FitHost(host)
            If TypeOf v Is ToolStripMenuItem Then DirectCast(v, ToolStripMenuItem).Checked = _checked
        End Sub
    End Class

    ''' <summary>A button with a drop-down of further items.</summary>
    Public Class RibbonSplitButton
        Inherits RibbonButton

        Private ReadOnly _items As New RibbonItemCollection()

        Public Sub New()
            AddHandler _items.Changed, Sub() RebuildDropDowns()
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Dim v As ToolStripDropDownItem
            If kind = ViewKind.Menu Then
                v = New ToolStripMenuItem()
                AddHandler v.Click, Sub(s, e) OnClick(EventArgs.Empty)
            Else
                Dim sb As New ToolStripSplitButton()
                AddHandler sb.ButtonClick, Sub(s, e) OnClick(EventArgs.Empty)
                v = sb
            End If
            FillDropDown(v, _items)
            Return v
        End Function

        Private Sub RebuildDropDowns()
            For Each v As ToolStripItem In Views.Keys.ToArray()
                FillDropDown(DirectCast(v, ToolStripDropDownItem), _items)
            Next
        End Sub
    End Class

    ''' <summary>A drop-down menu of items.</summary>
    Public Class RibbonMenu
        Inherits RibbonItem

        Private ReadOnly _items As New RibbonItemCollection()

        Public Sub New()
            AddHandler _items.Changed, Sub() RebuildDropDowns()
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Dim v As ToolStripDropDownItem = If(kind = ViewKind.Menu, CType(New ToolStripMenuItem(), ToolStripDropDownItem), New ToolStripDropDownButton())
            FillDropDown(v, _items)
            Return v
        End Function

        Private Sub RebuildDropDowns()
            For Each v As ToolStripItem In Views.Keys.ToArray()
                FillDropDown(DirectCast(v, ToolStripDropDownItem), _items)
            Next
        End Sub
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Return New ToolStripSeparator()
        End Function
        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            v.Available = Visible
        End Sub
    End Class

    Public Class RibbonLabel
        Inherits RibbonItem

        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Property MaxTextWidth As Integer
        Public Property MinTextWidth As Integer

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Return New ToolStripLabel()
        End Function
    End Class

    ''' <summary>An editable text; typing updates Text and raises TextChanged and KeyPress.</summary>
    Public Class RibbonTextBox
        Inherits RibbonItem

        Private syncing As Boolean

        Public Property TextAreaWidth As Integer = 100
        Public Event KeyPress As KeyPressEventHandler

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Dim tb As New ToolStripTextBox()
            AddHandler tb.TextChanged, Sub(s, e) If Not syncing Then Text = tb.Text
            AddHandler tb.KeyPress, Sub(s, e) RaiseEvent KeyPress(Me, e)
            Return tb
        End Function

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            syncing = True
            Try
                MyBase.UpdateView(v, kind)
                v.Width = TextAreaWidth
            Finally
                syncing = False
            End Try
        End Sub
    End Class

    ''' <summary>A drop-down list whose entries are items; it holds the selected index and the text.</summary>
    Public Class RibbonComboBox
        Inherits RibbonItem

        Private ReadOnly _items As New RibbonItemCollection()
        Private _selected As Integer = -1
        Private syncing As Boolean

        Public Sub New()
            AddHandler _items.Changed, Sub() RefreshViews()
        End Sub

        Public Property TextAreaWidth As Integer = 120
        Public Event SelectedIndexChanged As EventHandler

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return _selected
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= _items.Count Then Throw New ArgumentOutOfRangeException(NameOf(value))
                If value = _selected Then Return
                _selected = value
                MyBase.Text = If(value >= 0, _items(value).Text, "")
                RefreshViews()
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SelectedItem As RibbonItem
            Get
                Return If(_selected >= 0 AndAlso _selected < _items.Count, _items(_selected), Nothing)
            End Get
            Set(value As RibbonItem)
                SelectedIndex = If(value Is Nothing, -1, _items.IndexOf(value))
            End Set
        End Property

        ''' <summary>Setting a text that names an entry selects that entry.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Dim i As Integer = -1
                For k As Integer = 0 To _items.Count - 1
                    If _items(k).Text = MyBase.Text Then i = k : Exit For
                Next
                If i >= 0 Then
                    SelectedIndex = i
                ElseIf _selected <> -1 Then
                    _selected = -1
                    RefreshViews()
                End If
            End Set
        End Property

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Dim cb As New ToolStripComboBox()
            AddHandler cb.SelectedIndexChanged, Sub(s, e) If Not syncing Then SelectedIndex = cb.SelectedIndex
            AddHandler cb.TextChanged, Sub(s, e) If Not syncing Then Text = cb.Text
            Return cb
        End Function

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            Dim cb As ToolStripComboBox = DirectCast(v, ToolStripComboBox)
            syncing = True
            Try
                Dim texts As String() = _items.Select(Function(it) it.Text).ToArray()
                If Not texts.SequenceEqual(cb.Items.Cast(Of Object)().Select(Function(o) CStr(o))) Then
                    cb.Items.Clear()
                    cb.Items.AddRange(texts)
                End If
                If cb.SelectedIndex <> _selected Then cb.SelectedIndex = _selected
                If cb.Text <> Text Then cb.Text = Text
                cb.Enabled = Enabled
                cb.Available = Visible
                cb.ToolTipText = ToolTip
                cb.Width = TextAreaWidth
            Finally
                syncing = False
            End Try
        End Sub
    End Class

    ''' <summary>A combo box listing the installed font families.</summary>
    Public Class RibbonFontComboBox
        Inherits RibbonComboBox

        Public Sub New()
            Using fonts As New Drawing.Text.InstalledFontCollection()
                For Each f As FontFamily In fonts.Families
                    Items.Add(f.Name)
                Next
            End Using
        End Sub
    End Class

    ''' <summary>A number with up/down buttons and a caption; Text is the value in Format.</summary>
    Public Class RibbonNumericBox
        Inherits RibbonItem

        Private _value As Decimal
        Private syncing As Boolean

        Public Property DecimalPlaces As Integer
        Public Property Increment As Decimal = 1D
        Public Property Format As String = ""
        Public Property Label As String = ""
        Public Property LabelWidth As Integer
        Public Property TextAreaWidth As Integer = 60
        Public Event ValueChanged As EventHandler

        Public Property Value As Decimal
            Get
                Return _value
            End Get
            Set(value As Decimal)
                If value = _value Then Return
                _value = value
                RefreshViews()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
                OnTextChanged(EventArgs.Empty)
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return If(String.IsNullOrEmpty(Format), _value.ToString(), _value.ToString(Format))
            End Get
            Set(value As String)
                Dim d As Decimal
                If Decimal.TryParse(value, d) Then Me.Value = d
            End Set
        End Property

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Dim p As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False, .BackColor = Color.Transparent, .Margin = Padding.Empty}
            Dim lbl As New System.Windows.Forms.Label With {.AutoSize = True, .Anchor = AnchorStyles.Left, .TextAlign = ContentAlignment.MiddleLeft}
            Dim nud As New NumericUpDown With {.Minimum = -1000000D, .Maximum = 1000000D}
            p.Controls.Add(lbl)
            p.Controls.Add(nud)
            AddHandler nud.ValueChanged, Sub(s, e) If Not syncing Then Value = nud.Value
            Return Host(p)
        End Function

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            Dim p As Control = DirectCast(v, ToolStripControlHost).Control
            Dim lbl As Control = p.Controls(0)
            Dim nud As NumericUpDown = DirectCast(p.Controls(1), NumericUpDown)
            syncing = True
            Try
                lbl.Text = Label
                lbl.Visible = Label <> ""
                If LabelWidth > 0 Then lbl.AutoSize = False : lbl.Width = LabelWidth
                nud.DecimalPlaces = DecimalPlaces
                nud.Increment = Increment
                nud.Width = TextAreaWidth
                nud.Value = Math.Max(nud.Minimum, Math.Min(nud.Maximum, _value))
                FitHost(v)
                v.Enabled = Enabled
                v.Available = Visible
                v.ToolTipText = ToolTip
            Finally
                syncing = False
            End Try
        End Sub
    End Class

    ''' <summary>A slider between Minimum and Maximum.</summary>
    Public Class RibbonTrackBar
        Inherits RibbonItem

        Private _min As Integer, _max As Integer = 100, _value As Integer
        Private syncing As Boolean

        Public Event ValueChanged As EventHandler

        Public Property Minimum As Integer
            Get
                Return _min
            End Get
            Set(value As Integer)
                _min = value
                If _max < _min Then _max = _min
                Me.Value = _value
                RefreshViews()
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _max
            End Get
            Set(value As Integer)
                _max = value
                If _min > _max Then _min = _max
                Me.Value = _value
                RefreshViews()
            End Set
        End Property

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                value = Math.Max(_min, Math.Min(_max, value))
                If value = _value Then Return
                _value = value
                RefreshViews()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Dim tb As New TrackBar With {.AutoSize = False, .Height = 22, .Width = 110, .TickStyle = TickStyle.None}
            AddHandler tb.ValueChanged, Sub(s, e) If Not syncing Then Value = tb.Value
            Return Host(tb)
        End Function

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            Dim tb As TrackBar = DirectCast(DirectCast(v, ToolStripControlHost).Control, TrackBar)
            syncing = True
            Try
                tb.Minimum = _min : tb.Maximum = _max
                tb.Value = _value
                tb.SmallChange = 1 : tb.LargeChange = Math.Max(1, (_max - _min) \ 10)
                v.Enabled = Enabled
                v.Available = Visible
                v.ToolTipText = ToolTip
            Finally
                syncing = False
            End Try
        End Sub
    End Class

    Public Class RibbonProgressBar
        Inherits RibbonItem

        Private _min As Integer, _max As Integer = 100, _value As Integer

        Public Property Minimum As Integer
            Get
                Return _min
            End Get
            Set(value As Integer)
                _min = value
                RefreshViews()
            End Set
        End Property
        Public Property Maximum As Integer
            Get
                Return _max
            End Get
            Set(value As Integer)
                _max = value
                RefreshViews()
            End Set
        End Property
        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                _value = value
                RefreshViews()
            End Set
        End Property

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Return New ToolStripProgressBar()
        End Function

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            Dim pb As ToolStripProgressBar = DirectCast(v, ToolStripProgressBar)
            pb.Minimum = Math.Min(_min, _max) : pb.Maximum = Math.Max(_min, _max)
            pb.Value = Math.Max(pb.Minimum, Math.Min(pb.Maximum, _value))
            v.Available = Visible
        End Sub
    End Class

    ''' <summary>A button showing a colour; its drop-down lets the user pick another.</summary>
    Public Class RibbonColorPicker
        Inherits RibbonItem

        Private Shared ReadOnly Swatches As Color() = {Color.Black, Color.White, Color.Gray, Color.Red, Color.Orange, Color.Yellow, Color.Green, Color.Cyan, Color.Blue, Color.Magenta, Color.Brown, Color.DarkOliveGreen}
        Private _color As Color = Color.Black

        Public Property DefaultColor As Color = Color.Black
        Public Property AutomaticColor As Color = Color.Black
        Public Property ShowAutomaticColor As Boolean
        Public Event SelectedColorChanged As EventHandler

        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(value As Color)
                _color = value
                RefreshViews()
            End Set
        End Property

        Private Sub Pick(c As Color)
            Color = c
            RaiseEvent SelectedColorChanged(Me, EventArgs.Empty)
        End Sub

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            Dim v As ToolStripDropDownItem
            If kind = ViewKind.Menu Then
                v = New ToolStripMenuItem()
            Else
                Dim sb As New ToolStripSplitButton()
                AddHandler sb.ButtonClick, Sub(s, e) OnClick(EventArgs.Empty)
                v = sb
            End If
            AddHandler v.DropDownOpening, Sub(s, e) FillColours(v)
            v.DropDownItems.Add(New ToolStripSeparator())
            Return v
        End Function

        Private Sub FillColours(v As ToolStripDropDownItem)
            v.DropDownItems.Clear()
            If ShowAutomaticColor Then v.DropDownItems.Add(ColourEntry("Automatic", AutomaticColor))
            For Each c As Color In Swatches
                v.DropDownItems.Add(ColourEntry(c.Name, c))
            Next
            Dim more As New ToolStripMenuItem("More colors...")
            AddHandler more.Click, Sub(s, e)
                                       Using dlg As New ColorDialog With {.Color = _color}
                                           If dlg.ShowDialog() = DialogResult.OK Then Pick(dlg.Color)
                                       End Using
                                   End Sub
            v.DropDownItems.Add(more)
        End Sub

        Private Function ColourEntry(caption As String, c As Color) As ToolStripMenuItem
            Dim mi As New ToolStripMenuItem(caption, Swatch(Nothing, c, 16))
            AddHandler mi.Click, Sub(s, e) Pick(c)
            Return mi
        End Function

        Private Shared Function Swatch(icon As Image, c As Color, side As Integer) As Image
            Dim bmp As New Bitmap(side, side)
            Using g As Graphics = Graphics.FromImage(bmp), br As New SolidBrush(c)
                If icon Is Nothing Then
                    g.FillRectangle(br, 1, 1, side - 2, side - 2)
                    g.DrawRectangle(Pens.Gray, 1, 1, side - 3, side - 3)
                Else
                    Dim bar As Integer = Math.Max(3, side \ 5)
                    g.DrawImage(icon, 0, 0, side, side - bar)
                    g.FillRectangle(br, 0, side - bar, side, bar)
                End If
            End Using
            Return bmp
        End Function

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            MyBase.UpdateView(v, kind)
            Dim side As Integer = If(kind = ViewKind.Group, 32, 16)
            v.Image = Swatch(ImageFor(kind), _color, side)
        End Sub
    End Class

    ''' <summary>An entry of a list (application menu panes) made of inner items.</summary>
    Public Class RibbonListItem
        Inherits RibbonItem

        Private ReadOnly _items As New RibbonItemCollection()

        Public Sub New()
            AddHandler _items.Changed, Sub() NotifyContainers()
        End Sub
        Public Sub New(ParamArray items As RibbonItem())
            Me.New()
            For Each it As RibbonItem In items
                _items.Add(it)
            Next
        End Sub

        Public Property AllowSelection As Boolean = True

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>Its own text, or else the texts of its inner items.</summary>
        Public Overrides Property Text As String
            Get
                If MyBase.Text <> "" Then Return MyBase.Text
                Return String.Join(" ", _items.Select(Function(it) it.Text).Where(Function(t) t <> ""))
            End Get
            Set(value As String)
                MyBase.Text = value
            End Set
        End Property

        Friend Overrides Function CreateView(kind As ViewKind) As ToolStripItem
            If _items.Count = 1 AndAlso TypeOf _items(0) Is RibbonSeparator Then Return New ToolStripSeparator()
            If Not AllowSelection Then Return New ToolStripLabel() With {.Font = New Font(SystemFonts.MenuFont, FontStyle.Bold)}
            Return MyBase.CreateView(kind)
        End Function

        Friend Overrides Sub UpdateView(v As ToolStripItem, kind As ViewKind)
            MyBase.UpdateView(v, kind)
            If v.Image Is Nothing Then
                For Each it As RibbonItem In _items
                    v.Image = it.ImageFor(ViewKind.Menu)
                    If v.Image IsNot Nothing Then Exit For
                Next
            End If
        End Sub
    End Class

    ''' <summary>A row of small items inside a group; its items sit in the group's strip.</summary>
    Public Class RibbonToolBar
        Inherits RibbonItem

        Private ReadOnly _items As New RibbonItemCollection()

        Public Sub New()
            AddHandler _items.Changed, Sub() NotifyContainers()
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property

        Friend Overrides Sub AddViews(target As ToolStripItemCollection, kind As ViewKind)
            For Each it As RibbonItem In _items
                it.AddViews(target, If(kind = ViewKind.Menu, ViewKind.Menu, ViewKind.Strip))
            Next
        End Sub
    End Class

End Namespace
