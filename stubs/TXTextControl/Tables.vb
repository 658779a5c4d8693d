' Stand-in for the TX Text Control library (TXTextControl): tables. A table is shown in the text as one
' paragraph per row, its cells separated by a tab (or " | " while grid lines are on).
Namespace TXTextControl

    Public Enum TableAddPosition
        Before
        After
    End Enum

    Public Class TableCollection
        Private ReadOnly _tx As TextControl
        Private _grid As Boolean
        Friend Sub New(tx As TextControl)
            _tx = tx
        End Sub
        Friend ReadOnly Property Sep As String
            Get
                Return If(_grid, " | ", vbTab)
            End Get
        End Property
        Public Property GridLines As Boolean
            Get
                Return _grid
            End Get
            Set(value As Boolean)
                If value = _grid Then Return
                _grid = value
                For Each t As Table In _tx.Items(Of Table)()
                    t.Refresh()
                Next
            End Set
        End Property
        Public ReadOnly Property CanAdd As Boolean
            Get
                Return GetItem() Is Nothing
            End Get
        End Property
        Public Function Add(rows As Integer, columns As Integer) As Boolean
            Return Add(rows, columns, 0)
        End Function
        ''' <summary>Inserts an empty table at the input position (in a paragraph of its own).</summary>
        Public Function Add(rows As Integer, columns As Integer, id As Integer) As Boolean
            If GetItem() IsNot Nothing OrElse rows < 1 OrElse columns < 1 Then Return False
            _tx.PushUndo()
            Dim p As Integer = _tx.SelectionStart
            If p > 0 AndAlso _tx.Text(p - 1) <> vbLf Then _tx.Splice(p, 0, vbLf) : p += 1
            Dim t As New Table With {.ID = id, .Owner = _tx, .Pos = p}
            For r As Integer = 1 To rows
                t.Data.Add(New List(Of TableCell))
                For c As Integer = 1 To columns
                    t.Data(r - 1).Add(New TableCell(t))
                Next
            Next
            t.Refresh()
            _tx.Select(p, 0)
            Return True
        End Function
        ''' <summary>The table at the input position, or Nothing.</summary>
        Public Function GetItem() As Table
            Dim s As Integer = _tx.SelectionStart
            Return _tx.Items(Of Table)().Find(Function(t) s >= t.Pos AndAlso s < t.Pos + t.Len)
        End Function
        Public Function GetItem(id As Integer) As Table
            Return _tx.Items(Of Table)().Find(Function(t) t.ID = id)
        End Function
        ''' <summary>Removes the table at the input position.</summary>
        Public Function Remove() As Boolean
            Dim t As Table = GetItem()
            If t Is Nothing Then Return False
            _tx.PushUndo()
            _tx.Splice(t.Pos, t.Len, "")
            Return True
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return _tx.Items(Of Table)().Count
            End Get
        End Property
    End Class

    Public Class Table
        Inherits DocObject
        Public Property ID As Integer
        Friend ReadOnly Data As New List(Of List(Of TableCell))
        Public ReadOnly Property Rows As TableRowCollection
        Public ReadOnly Property Columns As TableColumnCollection
        Public ReadOnly Property Cells As TableCellCollection
        Friend Sub New()
            Rows = New TableRowCollection(Me)
            Columns = New TableColumnCollection(Me)
            Cells = New TableCellCollection(Me)
        End Sub
        Friend ReadOnly Property ColCount As Integer
            Get
                Return If(Data.Count = 0, 0, Data.Max(Function(r) r.Count))
            End Get
        End Property
        Friend Function RowText(r As Integer) As String
            Return String.Join(Owner.Tables.Sep, Data(r).Select(Function(c) c.Value))
        End Function
        Friend Function RowStart(r As Integer) As Integer
            Dim p As Integer = Pos
            For i As Integer = 0 To r - 1
                p += RowText(i).Length + 1
            Next
            Return p
        End Function
        Friend Function CellStart(r As Integer, c As Integer) As Integer
            Dim p As Integer = RowStart(r)
            For i As Integer = 0 To c - 1
                p += Data(r)(i).Value.Length + Owner.Tables.Sep.Length
            Next
            Return p
        End Function
        ''' <summary>Row and column (0-based) of a text position inside the table.</summary>
        Friend Function CellAt(pos As Integer) As TableCell
            For r As Integer = Data.Count - 1 To 0 Step -1
                If pos >= RowStart(r) Then
                    For c As Integer = Data(r).Count - 1 To 0 Step -1
                        If pos >= CellStart(r, c) Then Return Data(r)(c)
                    Next
                End If
            Next
            Return Data(0)(0)
        End Function
        ''' <summary>Writes the table's text again in place and applies the cell colours.</summary>
        Friend Sub Refresh()
            Dim s As String = String.Join(vbLf, Enumerable.Range(0, Data.Count).Select(Function(r) RowText(r))) & vbLf
            Owner.Objects.Remove(Me)
            Owner.Splice(Pos, Len, s)
            Len = s.Length
            Owner.Objects.Add(Me)
            For Each row In Data
                For Each c As TableCell In row
                    c.ApplyLook()
                Next
            Next
        End Sub
        ''' <summary>After the user typed inside the table, the cells are read back from the text.</summary>
        Friend Overrides Sub Edited()
            Dim lines() As String = Owner.Text.Substring(Pos, Len).TrimEnd(ChrW(10)).Split(ChrW(10))
            For r As Integer = 0 To lines.Length - 1
                If r >= Data.Count Then Data.Add(New List(Of TableCell))
                Dim v() As String = lines(r).Split({Owner.Tables.Sep}, StringSplitOptions.None)
                For c As Integer = 0 To v.Length - 1
                    If c >= Data(r).Count Then Data(r).Add(New TableCell(Me))
                    Data(r)(c).Value = v(c)
                Next
                If Data(r).Count > v.Length Then Data(r).RemoveRange(v.Length, Data(r).Count - v.Length)
            Next
            If Data.Count > lines.Length Then Data.RemoveRange(lines.Length, Data.Count - lines.Length)
        End Sub
        ''' <summary>Replaces text inside the table without moving the table itself.</summary>
        Friend Sub SpliceIn(p As Integer, remove As Integer, ins As String)
            Owner.Objects.Remove(Me)
            Owner.Splice(p, remove, ins)
            Len += ins.Length - remove
            Owner.Objects.Add(Me)
        End Sub
        Friend Sub Index(cell As TableCell, ByRef r As Integer, ByRef c As Integer)
            For r = 0 To Data.Count - 1
                c = Data(r).IndexOf(cell)
                If c >= 0 Then Return
            Next
        End Sub
        Public Sub [Select]()
            Owner.Select(Pos, Len - 1)
        End Sub
        Friend Overrides Function Save() As String
            Dim f As New List(Of String)
            For Each row In Data
                f.Add(String.Join(";", row.Select(Function(c) c.CellFormat.BackColor.ToArgb() & "," & c.CellFormat.TextColor.ToArgb() & "," & CInt(c.Alignment) & "," & c.CellFormat.TopBorderWidth & "," & c.CellFormat.BottomBorderWidth)))
            Next
            Return String.Join("|", "T", Pos, Len, ID, String.Join("/", f))
        End Function
        Friend Shared Function Parse(tx As TextControl, f() As String) As Table
            Dim t As New Table With {.ID = CInt(f(3)), .Owner = tx, .Pos = CInt(f(1)), .Len = CInt(f(2))}
            t.Edited()
            Dim rows() As String = f(4).Split("/"c)
            For r As Integer = 0 To Math.Min(rows.Length, t.Data.Count) - 1
                Dim cs() As String = rows(r).Split(";"c)
                For c As Integer = 0 To Math.Min(cs.Length, t.Data(r).Count) - 1
                    Dim v() As String = cs(c).Split(","c)
                    If v.Length < 5 Then Continue For
                    With t.Data(r)(c)
                        .CellFormat.BackColor = Color.FromArgb(CInt(v(0))) : .CellFormat.TextColor = Color.FromArgb(CInt(v(1)))
                        .Alignment = CType(CInt(v(2)), HorizontalAlignment)
                        .CellFormat.TopBorderWidth = CInt(v(3)) : .CellFormat.BottomBorderWidth = CInt(v(4))
                    End With
                Next
            Next
            Return t
        End Function
    End Class

    Public Class TableRowCollection
        Private ReadOnly _t As Table
        Friend Sub New(t As Table)
            _t = t
        End Sub
        Public ReadOnly Property CanAdd As Boolean = True
        Public ReadOnly Property Count As Integer
            Get
                Return _t.Data.Count
            End Get
        End Property
        ''' <summary>Adds count empty rows before or after the row at the input position.</summary>
        Public Function Add(position As TableAddPosition, count As Integer) As Boolean
            Dim r As Integer = GetItem().Row - 1 + If(position = TableAddPosition.After, 1, 0)
            _t.Owner.PushUndo()
            For i As Integer = 1 To count
                Dim row As New List(Of TableCell)
                For c As Integer = 1 To _t.ColCount
                    row.Add(New TableCell(_t))
                Next
                _t.Data.Insert(r, row)
            Next
            _t.Refresh()
            _t.Owner.Select(_t.RowStart(r), 0)
            Return True
        End Function
        ''' <summary>Removes the row at the input position (the table, when it was the last row).</summary>
        Public Function Remove() As Boolean
            Dim r As Integer = GetItem().Row - 1
            If _t.Data.Count = 1 Then
                _t.Owner.Select(_t.Pos, 0)
                Return _t.Owner.Tables.Remove()
            End If
            _t.Owner.PushUndo()
            _t.Data.RemoveAt(r)
            _t.Refresh()
            _t.Owner.Select(_t.RowStart(Math.Min(r, _t.Data.Count - 1)), 0)
            Return True
        End Function
        Public Function GetItem() As TableRow
            Dim c As TableCell = _t.CellAt(_t.Owner.SelectionStart)
            Return New TableRow(_t, c.Row)
        End Function
    End Class

    Public Class TableRow
        Private ReadOnly _t As Table
        Public ReadOnly Property Row As Integer
        Friend Sub New(t As Table, row As Integer)
            _t = t : Me.Row = row
        End Sub
        Public Sub [Select]()
            _t.Owner.Select(_t.RowStart(Row - 1), _t.RowText(Row - 1).Length)
        End Sub
    End Class

    Public Class TableColumnCollection
        Private ReadOnly _t As Table
        Friend Sub New(t As Table)
            _t = t
        End Sub
        Public ReadOnly Property CanAdd As Boolean = True
        Public ReadOnly Property Count As Integer
            Get
                Return _t.ColCount
            End Get
        End Property
        ''' <summary>Adds an empty column before or after the column at the input position.</summary>
        Public Function Add(position As TableAddPosition) As Boolean
            Dim c As Integer = _t.CellAt(_t.Owner.SelectionStart).Column - 1 + If(position = TableAddPosition.After, 1, 0)
            _t.Owner.PushUndo()
            For Each row In _t.Data
                row.Insert(Math.Min(c, row.Count), New TableCell(_t))
            Next
            _t.Refresh()
            _t.Owner.Select(_t.CellStart(0, c), 0)
            Return True
        End Function
        Public Function Remove() As Boolean
            Dim c As Integer = _t.CellAt(_t.Owner.SelectionStart).Column - 1
            If _t.ColCount = 1 Then
                _t.Owner.Select(_t.Pos, 0)
                Return _t.Owner.Tables.Remove()
            End If
            _t.Owner.PushUndo()
            For Each row In _t.Data
                If c < row.Count Then row.RemoveAt(c)
            Next
            _t.Refresh()
            _t.Owner.Select(_t.Pos, 0)
            Return True
        End Function
    End Class

    Public Class TableCellCollection
        Private ReadOnly _t As Table
        Friend Sub New(t As Table)
            _t = t
        End Sub
        Public Function GetItem() As TableCell
            Return _t.CellAt(_t.Owner.SelectionStart)
        End Function
        ''' <summary>The cell at row, column (both 1-based), or Nothing.</summary>
        Public Function GetItem(row As Integer, column As Integer) As TableCell
            If row < 1 OrElse row > _t.Data.Count OrElse column < 1 OrElse column > _t.Data(row - 1).Count Then Return Nothing
            Return _t.Data(row - 1)(column - 1)
        End Function
    End Class

    Public Class TableCell
        Friend Value As String = ""
        Private ReadOnly _t As Table
        Public ReadOnly Property CellFormat As TableCellFormat
        ''' <summary>Alignment of the cell's text when printed or exported.</summary>
        Public Property Alignment As HorizontalAlignment
        Friend Sub New(t As Table)
            _t = t
            CellFormat = New TableCellFormat(Me)
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Dim r, c As Integer
                _t.Index(Me, r, c)
                Return r + 1
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Dim r, c As Integer
                _t.Index(Me, r, c)
                Return c + 1
            End Get
        End Property
        Public Property Text As String
            Get
                Return Value
            End Get
            Set(value As String)
                value = If(value, "").Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
                Dim r, c As Integer
                _t.Index(Me, r, c)
                _t.SpliceIn(_t.CellStart(r, c), Me.Value.Length, value)
                Me.Value = value
                ApplyLook()
            End Set
        End Property
        Friend Sub ApplyLook()
            If CellFormat.BackColor.IsEmpty AndAlso CellFormat.TextColor.IsEmpty OrElse Value.Length = 0 Then Return
            Dim r, c As Integer
            _t.Index(Me, r, c)
            If r < 0 OrElse c < 0 Then Return
            Dim tx As TextControl = _t.Owner
            tx.Internal(Sub()
                            tx.Select(_t.CellStart(r, c), Value.Length)
                            If Not CellFormat.BackColor.IsEmpty Then tx.SelectionBackColor = CellFormat.BackColor
                            If Not CellFormat.TextColor.IsEmpty Then tx.SelectionColor = CellFormat.TextColor
                        End Sub)
        End Sub
        Public Sub [Select]()
            Dim r, c As Integer
            _t.Index(Me, r, c)
            _t.Owner.Select(_t.CellStart(r, c), Value.Length)
        End Sub
    End Class

    Public Class TableCellFormat
        Private ReadOnly _cell As TableCell
        Private _back As Color
        Friend Sub New(cell As TableCell)
            _cell = cell
        End Sub
        Public Property BackColor As Color
            Get
                Return _back
            End Get
            Set(value As Color)
                _back = value
                _cell.ApplyLook()
            End Set
        End Property
        Public Property TextColor As Color
        ''' <summary>Border widths in twips, drawn when printed or exported.</summary>
        Public Property TopBorderWidth As Integer
        Public Property BottomBorderWidth As Integer
    End Class

End Namespace
