' Stand-in for the ComponentOne grid library C1.Win.FlexGrid: rows, columns, their collections and event data.

Namespace C1.Win.FlexGrid

    ''' <summary>What one cell holds.</summary>
    Friend Class CellData
        Public Value As Object
        Public Check As CheckEnum
        Public Image As Image
        Public UserData As Object
        Public Style As CellStyle
    End Class

    ''' <summary>What rows and columns share: visibility and an own style.</summary>
    Public MustInherit Class RowCol
        Friend Grid As C1FlexGrid
        Friend Style As CellStyle
        Private _visible As Boolean = True

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Grid?.LayoutChanged()
            End Set
        End Property

        ''' <summary>The own style of this row or column, made when first asked for.</summary>
        Public ReadOnly Property StyleNew As CellStyle
            Get
                If Style Is Nothing Then Style = New CellStyle(Grid)
                Return Style
            End Get
        End Property
    End Class

    Public Class Row
        Inherits RowCol
        ''' <summary>The row's cells by column, so that they follow the column when columns change.</summary>
        Friend ReadOnly Cells As New Dictionary(Of Column, CellData)
        Private _height As Integer = -1

        ''' <summary>Height in pixels; -1 takes Rows.DefaultSize.</summary>
        Public Property Height As Integer
            Get
                Return _height
            End Get
            Set(value As Integer)
                _height = value
                Grid?.LayoutChanged()
            End Set
        End Property
    End Class

    Public Class Column
        Inherits RowCol
        Private _width As Integer = -1
        Private _combo As String = ""

        ''' <summary>Width in pixels; -1 takes Cols.DefaultSize.</summary>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Grid?.LayoutChanged()
            End Set
        End Property

        ''' <summary>Items split by "|" give the editor a drop-down list; any other text that is not empty gives the cell a button that raises CellButtonClick.</summary>
        Public Property ComboList As String
            Get
                Return _combo
            End Get
            Set(value As String)
                _combo = If(value, "")
                Grid?.Invalidate()
            End Set
        End Property

        ''' <summary>Key to shown text: cells hold keys, show the mapped text and are edited in a drop-down list of the texts.</summary>
        Public Property DataMap As IDictionary

        Friend ReadOnly Property HasButton As Boolean
            Get
                Return _combo.Length > 0 AndAlso Not _combo.Contains("|")
            End Get
        End Property
    End Class

    ''' <summary>Rows or columns of a grid; the first Fixed ones are headers and count in Count.</summary>
    Public Class RowColCollection(Of T As {RowCol, New})
        Friend ReadOnly List As New List(Of T)
        Private ReadOnly _grid As C1FlexGrid
        Private _fixed As Integer
        Private _defaultSize As Integer

        Friend Sub New(grid As C1FlexGrid, count As Integer, fixed As Integer, defaultSize As Integer)
            _grid = grid
            _defaultSize = defaultSize
            Me.Count = count
            Me.Fixed = fixed
        End Sub

        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(value As Integer)
                If value < 0 Then Throw New ArgumentOutOfRangeException(NameOf(Count))
                While List.Count < value
                    List.Add(New T With {.Grid = _grid})
                End While
                If List.Count > value Then List.RemoveRange(value, List.Count - value)
                _grid.LayoutChanged()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return Math.Min(_fixed, List.Count)
            End Get
            Set(value As Integer)
                _fixed = Math.Max(0, value)
                _grid.LayoutChanged()
            End Set
        End Property

        ''' <summary>Size in pixels of a row (height) or column (width) whose own size is not set.</summary>
        Public Property DefaultSize As Integer
            Get
                Return _defaultSize
            End Get
            Set(value As Integer)
                _defaultSize = value
                _grid.LayoutChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class RowCollection
        Inherits RowColCollection(Of Row)
        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid, 50, 1, 19)
        End Sub
    End Class

    Public Class ColumnCollection
        Inherits RowColCollection(Of Column)
        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid, 10, 1, 75)
        End Sub
    End Class

    ''' <summary>Outline settings; the grid shows no outline, it only keeps the line colour.</summary>
    Public Class GridTree
        Public Property LineColor As Color = Color.Gray
    End Class

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean

        Public Sub New(row As Integer, col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

End Namespace
