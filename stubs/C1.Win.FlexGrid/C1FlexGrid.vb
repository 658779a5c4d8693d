' Stand-in for the ComponentOne grid library C1.Win.FlexGrid: the grid control (cells, selection, editing).
Imports System.ComponentModel
Imports C1.Win.FlexGrid.Util.BaseControls

Namespace C1.Win.FlexGrid

    ''' <summary>
    ''' Grid of cells by (row, column). The first Rows.Fixed rows and Cols.Fixed columns are headers and
    ''' count in Rows.Count and Cols.Count. The user selects with mouse and arrows, edits a cell with a
    ''' double-click, Enter, F2 or typing, toggles check boxes, and presses the cell buttons of columns
    ''' whose ComboList asks for one.
    ''' </summary>
    Partial Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Public Event AfterEdit As EventHandler(Of RowColEventArgs)
        Public Event SetupEditor As EventHandler(Of RowColEventArgs)
        Public Event CellButtonClick As EventHandler(Of RowColEventArgs)
        Public Event CellChecked As EventHandler(Of RowColEventArgs)

        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Cols As ColumnCollection
        Public ReadOnly Property Styles As CellStyleCollection
        Public ReadOnly Property Tree As New GridTree
        ''' <summary>Kept as given; styles are set through Styles and the cell, row and column styles.</summary>
        Public Property StyleInfo As String = ""
        Public Property AllowEditing As Boolean = True
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Both
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowSorting As AllowSortingEnum

        Private ReadOnly _vs As New VScrollBar
        Private ReadOnly _hs As New HScrollBar
        Private _initializing As Boolean
        Private _row, _col, _rowSel, _colSel As Integer
        Private _mouseRow As Integer = -1, _mouseCol As Integer = -1
        Private _showButtons As ShowButtonsEnum
        Private _border As BorderStyleEnum
        Private _extendLastCol As Boolean
        Private _columnInfo As String = ""
        Private _dropMode As DropModeEnum
        Private _rowPos, _colPos As Integer()
        Private _selecting As Boolean
        Private _resizeCol As Integer = -1, _resizeStart As Integer, _resizeWidth As Integer

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            Styles = New CellStyleCollection(Me)
            Rows = New RowCollection(Me)
            Cols = New ColumnCollection(Me)
            _row = Rows.Fixed : _rowSel = _row : _col = Cols.Fixed : _colSel = _col
            _vs.Visible = False : _hs.Visible = False
            AddHandler _vs.ValueChanged, Sub() Invalidate()
            AddHandler _hs.ValueChanged, Sub() Invalidate()
            AddHandler _vs.Scroll, Sub() FinishEditing(True)
            AddHandler _hs.Scroll, Sub() FinishEditing(True)
            Controls.Add(_vs) : Controls.Add(_hs)
            BackColor = SystemColors.Window
            Size = New Size(240, 150)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            LayoutChanged()
        End Sub

#Region "Settings"
        Public Property BorderStyle As BorderStyleEnum
            Get
                Return _border
            End Get
            Set(value As BorderStyleEnum)
                _border = value
                LayoutChanged()
            End Set
        End Property

        Public Property ShowButtons As ShowButtonsEnum
            Get
                Return _showButtons
            End Get
            Set(value As ShowButtonsEnum)
                _showButtons = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The last column reaches the right edge of the grid.</summary>
        Public Property ExtendLastCol As Boolean
            Get
                Return _extendLastCol
            End Get
            Set(value As Boolean)
                _extendLastCol = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Manual lets the program take drops through the DragEnter, DragOver and DragDrop events.</summary>
        Public Property DropMode As DropModeEnum
            Get
                Return _dropMode
            End Get
            Set(value As DropModeEnum)
                _dropMode = value
                AllowDrop = value = DropModeEnum.Manual
            End Set
        End Property

        ''' <summary>"count,fixed,...,Columns:i{Width:w;}...": column count and fixed columns, then widths by column.</summary>
        Public Property ColumnInfo As String
            Get
                Return _columnInfo
            End Get
            Set(value As String)
                _columnInfo = If(value, "")
                Dim head = _columnInfo.Split(New String() {"Columns:"}, StringSplitOptions.None)
                Dim nums = head(0).Split(","c)
                Dim n As Integer
                If nums.Length > 1 AndAlso Integer.TryParse(nums(0), n) AndAlso n > 0 Then Cols.Count = n
                If nums.Length > 1 AndAlso Integer.TryParse(nums(1), n) Then Cols.Fixed = n
                If head.Length < 2 Then Return
                For Each part In head(1).Split(New Char() {"}"c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim brace = part.IndexOf("{"c)
                    Dim c As Integer
                    If brace < 0 OrElse Not Integer.TryParse(part.Substring(0, brace), c) Then Continue For
                    If c >= Cols.Count Then Cols.Count = c + 1
                    For Each setting In part.Substring(brace + 1).Split(";"c)
                        Dim kv = setting.Split(":"c)
                        If kv.Length = 2 AndAlso kv(0).Trim() = "Width" AndAlso Integer.TryParse(kv(1), n) Then Cols(c).Width = n
                    Next
                Next
            End Set
        End Property
#End Region

#Region "Cells"
        Private Function Cell(row As Integer, col As Integer, create As Boolean) As CellData
            Dim r = Rows(row), c = Cols(col)
            Dim d As CellData = Nothing
            If Not r.Cells.TryGetValue(c, d) AndAlso create Then
                d = New CellData
                r.Cells(c) = d
            End If
            Return d
        End Function

        ''' <summary>Value of a cell; Nothing for a cell never set.</summary>
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(value As Object)
                SetData(row, col, value)
            End Set
        End Property

        Public Function GetData(row As Integer, col As Integer) As Object
            Return Cell(row, col, False)?.Value
        End Function

        Public Sub SetData(row As Integer, col As Integer, value As Object)
            Cell(row, col, True).Value = value
            Invalidate()
        End Sub

        Public Function GetCellCheck(row As Integer, col As Integer) As CheckEnum
            Dim d = Cell(row, col, False)
            Return If(d Is Nothing, CheckEnum.None, d.Check)
        End Function

        Public Sub SetCellCheck(row As Integer, col As Integer, check As CheckEnum)
            Cell(row, col, True).Check = check
            Invalidate()
        End Sub

        Public Function GetCellImage(row As Integer, col As Integer) As Image
            Return Cell(row, col, False)?.Image
        End Function

        Public Sub SetCellImage(row As Integer, col As Integer, img As Image)
            Cell(row, col, True).Image = img
            Invalidate()
        End Sub

        Public Function GetUserData(row As Integer, col As Integer) As Object
            Return Cell(row, col, False)?.UserData
        End Function

        Public Sub SetUserData(row As Integer, col As Integer, data As Object)
            Cell(row, col, True).UserData = data
        End Sub

        ''' <summary>The cell's own style; Nothing when it has none.</summary>
        Public Function GetCellStyle(row As Integer, col As Integer) As CellStyle
            Return Cell(row, col, False)?.Style
        End Function

        Public Sub SetCellStyle(row As Integer, col As Integer, style As CellStyle)
            Cell(row, col, True).Style = style
            Invalidate()
        End Sub

        Public Function GetCellRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        ''' <summary>Removes values, check boxes, images, user data and cell styles of every cell.</summary>
        Public Sub Clear()
            FinishEditing(False)
            For Each r In Rows.List
                r.Cells.Clear()
            Next
            Invalidate()
        End Sub

        ''' <summary>The text a cell shows: its value, or the column's DataMap text for that value.</summary>
        Friend Function DisplayText(row As Integer, col As Integer) As String
            Dim v = GetData(row, col)
            If v Is Nothing Then Return ""
            Dim map = Cols(col).DataMap
            If map IsNot Nothing Then
                If map.Contains(v) Then Return CStr(map(v))
                For Each k In map.Keys
                    If CStr(k) = CStr(v) Then Return CStr(map(k))
                Next
            End If
            Return CStr(v)
        End Function

        ''' <summary>Text of the current cell.</summary>
        Public Overrides Property Text As String
            Get
                If Rows Is Nothing OrElse _row < 0 OrElse _col < 0 OrElse _row >= Rows.Count OrElse _col >= Cols.Count Then Return ""
                Return DisplayText(_row, _col)
            End Get
            Set(value As String)
                If Rows IsNot Nothing AndAlso _row >= 0 AndAlso _col >= 0 Then SetData(_row, _col, value)
            End Set
        End Property

        ''' <summary>Sets the row height to the tallest text of the row, wrapped where the style says so.</summary>
        Public Sub AutoSizeRow(row As Integer)
            Dim h = Rows.DefaultSize
            Using g = CreateGraphics()
                For c = 0 To Cols.Count - 1
                    Dim w = ColWidth(c)
                    If w = 0 Then Continue For
                    Dim wrap = Resolve(row, c).WrapSet.GetValueOrDefault()
                    Dim sz = g.MeasureString(DisplayText(row, c), Font, If(wrap, w - 4, 100000))
                    h = Math.Max(h, CInt(Math.Ceiling(sz.Height)) + 4)
                Next
            End Using
            Rows(row).Height = h
        End Sub
#End Region

#Region "Selection"
        ''' <summary>Current row; -1 when there is none.</summary>
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(value As Integer)
                FinishEditing(True)
                _row = value : _rowSel = value
                ShowCell(_row, _col)
                Invalidate()
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                FinishEditing(True)
                _col = value : _colSel = value
                ShowCell(_row, _col)
                Invalidate()
            End Set
        End Property

        ''' <summary>Row at the other end of the selection from Row.</summary>
        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(value As Integer)
                _rowSel = value
                Invalidate()
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(value As Integer)
                _colSel = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Row under the mouse; -1 when it is over no row.</summary>
        Public ReadOnly Property MouseRow As Integer
            Get
                Return _mouseRow
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return _mouseCol
            End Get
        End Property

        Public ReadOnly Property Selection As CellRange
            Get
                Return GetCellRange(_row, _col, _rowSel, _colSel)
            End Get
        End Property

        Public Overloads Sub [Select](row As Integer, col As Integer)
            Me.Row = row : Me.Col = col
        End Sub

        Public Overloads Sub [Select](range As CellRange)
            Me.Row = range.r1 : Me.Col = range.c1
            _rowSel = range.r2 : _colSel = range.c2
            Invalidate()
        End Sub

        Private Function InSelection(r As Integer, c As Integer) As Boolean
            Return r >= Math.Min(_row, _rowSel) AndAlso r <= Math.Max(_row, _rowSel) AndAlso
                   c >= Math.Min(_col, _colSel) AndAlso c <= Math.Max(_col, _colSel)
        End Function

        ''' <summary>Copies the selection to the clipboard and empties its cells.</summary>
        Public Sub Cut()
            Dim sel = Selection
            Clipboard.SetText(sel.Clip)
            sel.Data = Nothing
        End Sub

        ''' <summary>Puts clipboard text (tabs between cells, line ends between rows) from the current cell on.</summary>
        Public Sub Paste()
            If _row < 0 OrElse _col < 0 OrElse Not Clipboard.ContainsText() Then Return
            Dim lines = Clipboard.GetText().Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
            For i = 0 To lines.Length - 1
                If _row + i >= Rows.Count Then Exit For
                Dim parts = lines(i).TrimEnd(ChrW(13)).Split(ChrW(9))
                For j = 0 To parts.Length - 1
                    If _col + j < Cols.Count Then SetData(_row + i, _col + j, parts(j))
                Next
            Next
        End Sub
#End Region

#Region "Editing"
        Private _editor As Control
        Private _editRow, _editCol As Integer

        ''' <summary>The control that edits the current cell (a TextBox, or a ComboBox for DataMap and list columns); Nothing when not editing.</summary>
        Public ReadOnly Property Editor As Control
            Get
                Return _editor
            End Get
        End Property

        Private Function Editable(r As Integer, c As Integer) As Boolean
            Return AllowEditing AndAlso r >= Rows.Fixed AndAlso c >= Cols.Fixed AndAlso r < Rows.Count AndAlso c < Cols.Count
        End Function

        ''' <summary>Opens the editor on a cell; a check-box cell toggles instead. typed replaces the text.</summary>
        Private Sub StartEditing(r As Integer, c As Integer, Optional typed As String = Nothing)
            FinishEditing(True)
            If Not Editable(r, c) Then Return
            If GetCellCheck(r, c) <> CheckEnum.None Then
                ToggleCheck(r, c)
                Return
            End If
            ShowCell(r, c)
            Dim column = Cols(c)
            Dim items As New List(Of String)
            If column.DataMap IsNot Nothing Then
                For Each v In column.DataMap.Values
                    items.Add(CStr(v))
                Next
            ElseIf column.ComboList.Contains("|") Then
                items.AddRange(column.ComboList.Split("|"c).Where(Function(s) s.Length > 0))
            End If
            If items.Count > 0 Then
                Dim cmb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown}
                cmb.Items.AddRange(items.ToArray())
                AddHandler cmb.SelectionChangeCommitted, Sub() If Not cmb.DroppedDown Then FinishEditing(True)
                AddHandler cmb.DropDownClosed, Sub() If cmb.SelectedIndex >= 0 Then BeginInvoke(New Action(Sub() FinishEditing(True)))
                _editor = cmb
            Else
                _editor = New TextBox With {.BorderStyle = System.Windows.Forms.BorderStyle.None}
            End If
            _editRow = r : _editCol = c
            _editor.Font = Font
            _editor.Bounds = CellBounds(r, c)
            RaiseEvent SetupEditor(Me, New RowColEventArgs(r, c))
            Dim shown = DisplayText(r, c)
            If TypeOf _editor Is ComboBox Then
                Dim cmb = DirectCast(_editor, ComboBox)
                cmb.SelectedIndex = cmb.Items.IndexOf(shown)
                If cmb.DropDownStyle <> ComboBoxStyle.DropDownList AndAlso cmb.SelectedIndex < 0 Then cmb.Text = shown
            Else
                _editor.Text = If(typed, shown)
            End If
            AddHandler _editor.KeyDown, AddressOf EditorKeyDown
            AddHandler _editor.Leave, Sub() FinishEditing(True)
            Controls.Add(_editor)
            _editor.Focus()
            If TypeOf _editor Is TextBox Then
                Dim tb = DirectCast(_editor, TextBox)
                If typed Is Nothing Then tb.SelectAll() Else tb.SelectionStart = tb.TextLength
            End If
        End Sub

        Private Sub EditorKeyDown(sender As Object, e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Enter
                    e.Handled = True : e.SuppressKeyPress = True
                    FinishEditing(True)
                Case Keys.Escape
                    e.Handled = True : e.SuppressKeyPress = True
                    FinishEditing(False)
                Case Keys.Up, Keys.Down
                    If TypeOf sender Is TextBox Then
                        e.Handled = True
                        FinishEditing(True)
                        MoveCursor(If(e.KeyCode = Keys.Up, -1, 1), 0, False)
                    End If
            End Select
        End Sub

        ''' <summary>Closes the editor; with save the text goes into the cell (the DataMap key for a mapped text) and AfterEdit follows.</summary>
        Private Sub FinishEditing(save As Boolean)
            Dim ed = _editor
            If ed Is Nothing Then Return
            _editor = Nothing
            Dim text = ed.Text
            Dim hadFocus = ed.ContainsFocus
            Controls.Remove(ed)
            ed.Dispose()
            If hadFocus Then Focus()
            If Not save OrElse _editRow >= Rows.Count OrElse _editCol >= Cols.Count Then Invalidate() : Return
            Dim value As Object = text
            Dim map = Cols(_editCol).DataMap
            If map IsNot Nothing Then
                For Each k In map.Keys
                    If CStr(map(k)) = text Then value = k : Exit For
                Next
            End If
            SetData(_editRow, _editCol, value)
            RaiseEvent AfterEdit(Me, New RowColEventArgs(_editRow, _editCol))
        End Sub

        Private Sub ToggleCheck(r As Integer, c As Integer)
            SetCellCheck(r, c, If(GetCellCheck(r, c) = CheckEnum.Checked, CheckEnum.Unchecked, CheckEnum.Checked))
            RaiseEvent CellChecked(Me, New RowColEventArgs(r, c))
        End Sub
#End Region

#Region "Mouse and keys"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            FinishEditing(True)
            Focus()
            If e.Button = MouseButtons.Left Then
                _resizeCol = ResizeColumnAt(e.Location)
                If _resizeCol >= 0 Then
                    _resizeStart = e.X : _resizeWidth = ColWidth(_resizeCol)
                Else
                    Dim hit = HitTest(e.Location)
                    If hit.X >= Rows.Fixed AndAlso hit.Y >= Cols.Fixed Then
                        If (ModifierKeys And Keys.Shift) = Keys.Shift Then
                            RowSel = hit.X : ColSel = hit.Y
                        Else
                            [Select](hit.X, hit.Y)
                            _selecting = True
                            If ButtonBounds(hit.X, hit.Y).Contains(e.Location) Then
                                RaiseEvent CellButtonClick(Me, New RowColEventArgs(hit.X, hit.Y))
                            ElseIf GetCellCheck(hit.X, hit.Y) <> CheckEnum.None AndAlso AllowEditing AndAlso
                                   CheckBounds(CellBounds(hit.X, hit.Y)).Contains(e.Location) Then
                                ToggleCheck(hit.X, hit.Y)
                            End If
                        End If
                    End If
                End If
            ElseIf e.Button = MouseButtons.Right Then
                Dim hit = HitTest(e.Location)
                If hit.X >= Rows.Fixed AndAlso hit.Y >= Cols.Fixed AndAlso Not InSelection(hit.X, hit.Y) Then [Select](hit.X, hit.Y)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim hit = HitTest(e.Location)
            _mouseRow = hit.X : _mouseCol = hit.Y
            If _resizeCol >= 0 Then
                Dim w = Math.Max(2, _resizeWidth + e.X - _resizeStart)
                If AllowResizing = AllowResizingEnum.ColumnsUniform Then
                    For c = Cols.Fixed To Cols.Count - 1
                        Cols(c).Width = w
                    Next
                Else
                    Cols(_resizeCol).Width = w
                End If
            ElseIf _selecting AndAlso hit.X >= Rows.Fixed AndAlso hit.Y >= Cols.Fixed AndAlso (hit.X <> _rowSel OrElse hit.Y <> _colSel) Then
                RowSel = hit.X : ColSel = hit.Y
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _selecting = False
            _resizeCol = -1
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _mouseRow = -1 : _mouseCol = -1
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            Dim hit = HitTest(PointToClient(MousePosition))
            If hit.X = _row AndAlso hit.Y = _col AndAlso GetCellCheck(_row, _col) = CheckEnum.None AndAlso
               Not ButtonBounds(_row, _col).Contains(PointToClient(MousePosition)) Then StartEditing(_row, _col)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If _vs.Visible Then
                FinishEditing(True)
                _vs.Value = Math.Max(0, Math.Min(_vs.Maximum - _vs.LargeChange + 1, _vs.Value - e.Delta \ 120 * 3 * Rows.DefaultSize))
            End If
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Sub OnDragOver(e As DragEventArgs)
            Dim hit = HitTest(PointToClient(New Point(e.X, e.Y)))
            _mouseRow = hit.X : _mouseCol = hit.Y
            MyBase.OnDragOver(e)
        End Sub

        Protected Overrides Sub OnDragDrop(e As DragEventArgs)
            Dim hit = HitTest(PointToClient(New Point(e.X, e.Y)))
            _mouseRow = hit.X : _mouseCol = hit.Y
            MyBase.OnDragDrop(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim page = Math.Max(1, (ClientSize.Height - FixedHeight()) \ Math.Max(1, Rows.DefaultSize) - 1)
            Select Case e.KeyCode
                Case Keys.Up : MoveCursor(-1, 0, e.Shift)
                Case Keys.Down : MoveCursor(1, 0, e.Shift)
                Case Keys.Left : MoveCursor(0, -1, e.Shift)
                Case Keys.Right : MoveCursor(0, 1, e.Shift)
                Case Keys.PageUp : MoveCursor(-page, 0, e.Shift)
                Case Keys.PageDown : MoveCursor(page, 0, e.Shift)
                Case Keys.F2, Keys.Enter : StartEditing(_row, _col)
                Case Keys.Space
                    If Editable(_row, _col) AndAlso GetCellCheck(_row, _col) <> CheckEnum.None Then ToggleCheck(_row, _col)
                Case Else : Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse Not Editable(_row, _col) OrElse GetCellCheck(_row, _col) <> CheckEnum.None Then Return
            If Cols(_col).DataMap Is Nothing AndAlso Not Cols(_col).ComboList.Contains("|") Then
                StartEditing(_row, _col, e.KeyChar.ToString())
                e.Handled = True
            End If
        End Sub

        Private Sub MoveCursor(dr As Integer, dc As Integer, extend As Boolean)
            If Rows.Count <= Rows.Fixed OrElse Cols.Count <= Cols.Fixed Then Return
            Dim r = Math.Max(Rows.Fixed, Math.Min(Rows.Count - 1, If(extend, _rowSel, _row) + dr))
            Dim c = If(extend, _colSel, _col)
            Dim stepC = Math.Sign(dc)
            If stepC <> 0 Then
                Dim n = c + stepC
                While n >= Cols.Fixed AndAlso n < Cols.Count AndAlso Not Cols(n).Visible
                    n += stepC
                End While
                If n >= Cols.Fixed AndAlso n < Cols.Count Then c = n
            End If
            If extend Then
                RowSel = r : ColSel = c
            Else
                [Select](r, c)
            End If
            ShowCell(r, c)
        End Sub
#End Region

    End Class

End Namespace
