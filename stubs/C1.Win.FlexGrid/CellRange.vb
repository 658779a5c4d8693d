' Stand-in for the ComponentOne grid library C1.Win.FlexGrid: a block of cells of a grid.
Imports System.Text

Namespace C1.Win.FlexGrid

    ''' <summary>Cells r1..r2 x c1..c2 of a grid; reading gives the top-left cell, writing sets every cell.</summary>
    Public Class CellRange
        Private ReadOnly _grid As C1FlexGrid
        Friend ReadOnly r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer

        ''' <summary>An empty range, to be replaced by one from GetCellRange.</summary>
        Public Sub New()
        End Sub

        Friend Sub New(grid As C1FlexGrid, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            _grid = grid
            r1 = Math.Min(row1, row2) : r2 = Math.Max(row1, row2)
            c1 = Math.Min(col1, col2) : c2 = Math.Max(col1, col2)
        End Sub

        Private Sub ForEach(act As Action(Of Integer, Integer))
            For r = r1 To r2
                For c = c1 To c2
                    act(r, c)
                Next
            Next
            _grid.Invalidate()
        End Sub

        Public Property Data As Object
            Get
                Return _grid(r1, c1)
            End Get
            Set(value As Object)
                ForEach(Sub(r, c) _grid.SetData(r, c, value))
            End Set
        End Property

        Public ReadOnly Property Checkbox As CheckEnum
            Get
                Return _grid.GetCellCheck(r1, c1)
            End Get
        End Property

        ''' <summary>Text the top-left cell shows.</summary>
        Public ReadOnly Property DataDisplay As String
            Get
                Return _grid.DisplayText(r1, c1)
            End Get
        End Property

        ''' <summary>A new style for the range, starting from the top-left cell's own style, given to every cell of the range.</summary>
        Public ReadOnly Property StyleNew As CellStyle
            Get
                Dim s As New CellStyle(_grid)
                s.CopyFrom(_grid.GetCellStyle(r1, c1))
                ForEach(Sub(r, c) _grid.SetCellStyle(r, c, s))
                Return s
            End Get
        End Property

        ''' <summary>The shown texts, cells split by tabs and rows by line ends, as the clipboard takes them.</summary>
        Public ReadOnly Property Clip As String
            Get
                Dim sb As New StringBuilder()
                For r = r1 To r2
                    If r > r1 Then sb.Append(vbCrLf)
                    For c = c1 To c2
                        If c > c1 Then sb.Append(vbTab)
                        sb.Append(_grid.DisplayText(r, c))
                    Next
                Next
                Return sb.ToString()
            End Get
        End Property
    End Class

End Namespace
