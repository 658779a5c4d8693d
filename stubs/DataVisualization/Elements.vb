' Stand-in for System.Windows.Forms.DataVisualization (whose Mono implementation is incomplete): the chart's
' elements (series and their points, chart areas and axes, titles, legends) and their lists.
Imports System.Collections.ObjectModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point
        Line
        Column
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    Public Enum ChartElementType
        [Nothing]
        DataPoint
    End Enum

    Public MustInherit Class ChartElement
        Friend Owner As Chart

        ''' <summary>Redraws the chart holding this element, if any.</summary>
        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    ''' <summary>A list of chart elements; adding, replacing or removing one redraws the chart.</summary>
    Public Class ChartCollection(Of T As ChartElement)
        Inherits Collection(Of T)
        Private ReadOnly _owner As Chart

        Friend Sub New(owner As Chart)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Owner = _owner
            MyBase.InsertItem(index, item)
            item.Changed()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            item.Owner = _owner
            MyBase.SetItem(index, item)
            item.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If _owner IsNot Nothing Then _owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If _owner IsNot Nothing Then _owner.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Inherits ChartElement
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits ChartCollection(Of DataPoint)

        Friend Sub New()
            MyBase.New(Nothing)
        End Sub

        ''' <summary>Adds a point and returns its index.</summary>
        Public Function AddXY(xValue As Double, yValue As Double) As Integer
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Inherits ChartElement
        Private _showValues As Boolean

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Property Name As String
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public ReadOnly Property Points As New DataPointCollection
        ''' <summary>Format of the value labels (a .NET number format such as "F").</summary>
        Public Property LabelFormat As String = ""

        Public Property IsValueShownAsLabel As Boolean
            Get
                Return _showValues
            End Get
            Set(value As Boolean)
                _showValues = value
                Changed()
            End Set
        End Property
    End Class

    Public Class LabelStyle
        ''' <summary>Format of the axis labels (a .NET number format such as "0.00").</summary>
        Public Property Format As String = ""
    End Class

    Public Class Axis
        Public Property Title As String = ""
        Public ReadOnly Property LabelStyle As New LabelStyle
    End Class

    Public Class ChartArea
        Inherits ChartElement

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Title
        Inherits ChartElement

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Property Text As String
    End Class

    Public Class Legend
        Inherits ChartElement
        Public Property Docking As Docking = Docking.Right
    End Class

    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType = ChartElementType.Nothing
        Public Property Series As Series
        Public Property PointIndex As Integer = -1
    End Class

End Namespace
