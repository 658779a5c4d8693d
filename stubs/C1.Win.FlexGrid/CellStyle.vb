' Stand-in for the ComponentOne grid library C1.Win.FlexGrid: cell styles and the grid's named style list.
Namespace C1.Win.FlexGrid

    ''' <summary>Look of a cell; a property left unset is taken from the next style down (cell, column, row, grid).</summary>
    Public Class CellStyle
        Friend ReadOnly Grid As C1FlexGrid
        Friend AlignSet As TextAlignEnum?
        Friend WrapSet As Boolean?
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property BackgroundImage As Image

        Friend Sub New(grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Public Property TextAlign As TextAlignEnum
            Get
                Return AlignSet.GetValueOrDefault()
            End Get
            Set(value As TextAlignEnum)
                AlignSet = value
                Grid?.Invalidate()
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                Return WrapSet.GetValueOrDefault()
            End Get
            Set(value As Boolean)
                WrapSet = value
                Grid?.Invalidate()
            End Set
        End Property

        Friend Sub CopyFrom(s As CellStyle)
            If s Is Nothing Then Return
            AlignSet = s.AlignSet : WrapSet = s.WrapSet
            BackColor = s.BackColor : ForeColor = s.ForeColor : BackgroundImage = s.BackgroundImage
        End Sub
    End Class

    ''' <summary>The grid's styles by name: the built-in Normal, Fixed, EmptyArea, Highlight and those the program adds.</summary>
    Public Class CellStyleCollection
        Private ReadOnly _grid As C1FlexGrid
        Private ReadOnly _byName As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
            Normal.BackColor = SystemColors.Window : Normal.ForeColor = SystemColors.WindowText
            Fixed.BackColor = SystemColors.Control : Fixed.ForeColor = SystemColors.ControlText
            EmptyArea.BackColor = SystemColors.AppWorkspace
            Highlight.BackColor = SystemColors.Highlight : Highlight.ForeColor = SystemColors.HighlightText
        End Sub

        ''' <summary>A new style under this name; cells that hold an older style of the same name keep it.</summary>
        Public Function Add(name As String) As CellStyle
            Dim s As New CellStyle(_grid)
            _byName(name) = s
            Return s
        End Function

        ''' <summary>The style of this name, made when first asked for.</summary>
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Dim s As CellStyle = Nothing
                If _byName.TryGetValue(name, s) Then Return s
                Return Add(name)
            End Get
        End Property

        Public ReadOnly Property Fixed As CellStyle
            Get
                Return Item("Fixed")
            End Get
        End Property

        Public ReadOnly Property EmptyArea As CellStyle
            Get
                Return Item("EmptyArea")
            End Get
        End Property

        Friend ReadOnly Property Normal As CellStyle
            Get
                Return Item("Normal")
            End Get
        End Property

        Friend ReadOnly Property Highlight As CellStyle
            Get
                Return Item("Highlight")
            End Get
        End Property
    End Class

End Namespace
