' Stand-in for the netDxf library (not served by any registry here): the drawing entities.
Imports netDxf.Tables

Namespace netDxf.Entities
    Public Enum EntityType
        Arc
        Circle
        Dimension
        Line
        MText
        Point
        Polyline2D
        Polyline3D
        Text
        Tolerance
        Trace
        Underlay
        Viewport
        Wipeout
        XLine
    End Enum

    Public Enum DimensionType
        Linear
        Aligned
    End Enum

    Public MustInherit Class EntityObject
        Public Property Color As AciColor = AciColor.Default
        Public ReadOnly Property Type As EntityType
        Protected Sub New(type As EntityType)
            Me.Type = type
        End Sub
    End Class

    Public Class Line
        Inherits EntityObject
        Public Property StartPoint As Vector3
        Public Property EndPoint As Vector3
        Public Property Thickness As Double
        Public Sub New()
            MyBase.New(EntityType.Line)
        End Sub
        Public Sub New(startPoint As Vector2, endPoint As Vector2)
            Me.New()
            Me.StartPoint = New Vector3(startPoint.X, startPoint.Y, 0)
            Me.EndPoint = New Vector3(endPoint.X, endPoint.Y, 0)
        End Sub
    End Class

    Public Class Circle
        Inherits EntityObject
        Public Property Center As Vector3
        Public Property Radius As Double
        Public Sub New()
            MyBase.New(EntityType.Circle)
        End Sub
    End Class

    ''' <summary>Angles in degrees, counterclockwise from start to end.</summary>
    Public Class Arc
        Inherits EntityObject
        Public Property Center As Vector3
        Public Property Radius As Double
        Public Property StartAngle As Double
        Public Property EndAngle As Double
        Public Sub New()
            MyBase.New(EntityType.Arc)
        End Sub
        Public Sub New(center As Vector2, radius As Double, startAngle As Double, endAngle As Double)
            Me.New()
            Me.Center = New Vector3(center.X, center.Y, 0)
            Me.Radius = radius : Me.StartAngle = startAngle : Me.EndAngle = endAngle
        End Sub
    End Class

    Public Class Point
        Inherits EntityObject
        Public Property Position As Vector3
        Public Sub New()
            MyBase.New(EntityType.Point)
        End Sub
        Public Sub New(x As Double, y As Double, z As Double)
            Me.New()
            Position = New Vector3(x, y, z)
        End Sub
    End Class

    Public Class Text
        Inherits EntityObject
        Public Property Value As String
        Public Property Position As Vector3
        Public Property Height As Double
        Public Property Rotation As Double
        Public Property Style As New TextStyle("Standard")
        Public Sub New()
            MyBase.New(EntityType.Text)
        End Sub
        Public Sub New(text As String, position As Vector2, height As Double)
            Me.New()
            Value = text : Me.Position = New Vector3(position.X, position.Y, 0) : Me.Height = height
        End Sub
    End Class

    Public Class MText
        Inherits EntityObject
        Public Property Value As String
        Public Property Position As Vector3
        Public Property Height As Double
        Public Property RectangleWidth As Double
        Public Property Style As New TextStyle("Standard")
        Public Sub New()
            MyBase.New(EntityType.MText)
        End Sub
        Public Sub New(text As String, position As Vector2, height As Double, rectangleWidth As Double)
            Me.New()
            Value = text : Me.Position = New Vector3(position.X, position.Y, 0)
            Me.Height = height : Me.RectangleWidth = rectangleWidth
        End Sub
    End Class

    Public Class Polyline2DVertex
        Public Property Position As Vector2
        Public Sub New(position As Vector2)
            Me.Position = position
        End Sub
    End Class

    Public Class Polyline2D
        Inherits EntityObject
        Public ReadOnly Property Vertexes As New List(Of Polyline2DVertex)
        Public Property IsClosed As Boolean
        Public Sub New()
            MyBase.New(EntityType.Polyline2D)
        End Sub
        Public Sub New(points As IEnumerable(Of Vector2))
            Me.New()
            For Each p In points
                Vertexes.Add(New Polyline2DVertex(p))
            Next
        End Sub
    End Class

    Public Class Polyline3D
        Inherits EntityObject
        Public ReadOnly Property Vertexes As New List(Of Vector3)
        Public Property IsClosed As Boolean
        Public Sub New()
            MyBase.New(EntityType.Polyline3D)
        End Sub
    End Class

    Public MustInherit Class Dimension
        Inherits EntityObject
        Public Property Style As DimensionStyle
        Public Property UserText As String
        Public ReadOnly Property DimensionType As DimensionType
        Protected Sub New(type As DimensionType, style As DimensionStyle)
            MyBase.New(EntityType.Dimension)
            DimensionType = type : Me.Style = style
        End Sub
    End Class

    ''' <summary>Offset: signed distance of the dimension line from the measured points, positive to the left of first->second.</summary>
    Public Class AlignedDimension
        Inherits Dimension
        Public Property FirstReferencePoint As Vector2
        Public Property SecondReferencePoint As Vector2
        Public Property Offset As Double
        Public Sub New(firstPoint As Vector2, secondPoint As Vector2, offset As Double, style As DimensionStyle)
            MyBase.New(DimensionType.Aligned, style)
            FirstReferencePoint = firstPoint : SecondReferencePoint = secondPoint : Me.Offset = offset
        End Sub
    End Class
End Namespace
