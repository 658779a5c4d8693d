' Defines an arrow object that holds a start point, an end point, a model number, a size, a colour
' and a width. Of these, Rectangle reads only the two points. The constructor sets defaults and
' takes its CAD context from PubFun.dcTemp. Clone copies every field through With initialisers,
' cloning both points. Draw, OnGrip, Vertex and PerimeterPoits do nothing or return Nothing, and
' IsFilled always reports False.
#Region "Imports"

Imports System.Drawing.Drawing2D
Imports Dormeto.xDirectCad.DormeToCad.CAD
Imports System.Drawing

Imports Dormeto.xDirectCad.DormeToCad.xNative
#End Region

Namespace DormeToCad.Objects

    <Serializable()>
    Public Class GCadArrow
        Inherits GCadObjBase

        ''' <summary>
        ''' Friend fields, settable only from code in the same assembly.
        ''' </summary>
        Friend StartPoint As GCadPoint
        Friend EndPoint As GCadPoint
        Friend ArrowModel As Integer
        Friend ArrowSize As Double
        Friend BorderColor As Color
        Friend Width As Single

        Public Sub New()
            MyBase.New(ClassEnum.EnumObjectType.EArrow)

            StartPoint = New GCadPoint
            EndPoint = New GCadPoint
            ArrowModel = 0
            ArrowSize = 0
            BorderColor = Color.Black
            Width = 1
            CAD = PubFun.dcTemp

        End Sub

        ''' <summary>
        ''' Returns Nothing on both paths, so no grip is ever reported.
        ''' </summary>
        Public Overrides Function OnGrip(ByVal x As Double, ByVal y As Double) As GripResult

            If Not ShowGrips Then Return Nothing


            Return Nothing
        End Function

        Public Overrides Function Rectangle() As Drawing.RectangleF
            ' Rectangle della linea

            Dim X1, X2, Y1, Y2 As Single

            ' The box starts as a point at StartPoint and each axis is widened to EndPoint. The
            ' corner is therefore the minimum on both axes, and the sizes are already non-negative
            ' before Math.Abs.
            X1 = StartPoint.X
            X2 = X1
            Y1 = StartPoint.Y
            Y2 = Y1

            If Me.EndPoint.X < X1 Then X1 = Me.EndPoint.X
            If Me.EndPoint.X > X2 Then X2 = Me.EndPoint.X

            If Me.EndPoint.Y < Y1 Then Y1 = Me.EndPoint.Y
            If Me.EndPoint.Y > Y2 Then Y2 = Me.EndPoint.Y


            ' Drawing.RectangleF takes singles, so the corners and sizes keep their fractions.
            ' Points (1.4,2.6) and (3.7,0.2) give X 1.4, Y 0.2, width 2.3
            ' and height 2.4.
            Return New Drawing.RectangleF(X1, Y1, Math.Abs(X2 - X1), Math.Abs(Y2 - Y1))

        End Function

        Public Overrides Sub Draw()

        End Sub

        Protected Overrides Function IsFilled() As Boolean
            Return False
        End Function

        Public Overrides Function Clone() As Object

            ' Both points are copied through GCadPoint.Clone, and the new arrow takes its CAD
            ' context from the constructor, not from this object.
            Return New GCadArrow() With {
                .StartPoint = CType(Me.StartPoint.Clone(), GCadPoint),
                .EndPoint = CType(Me.EndPoint.Clone(), GCadPoint),
                .ArrowModel = Me.ArrowModel,
                .ArrowSize = Me.ArrowSize,
                .BorderColor = Me.BorderColor,
                .Width = Me.Width,
                .LayerName = Me.LayerName,
                .Visible = Me.Visible
            }

        End Function

        ''' <summary>
        ''' Vertex and PerimeterPoits both return Nothing for arrows, not an empty array.
        ''' </summary>
        Public Overrides ReadOnly Property Vertex As GCadPoint()
            Get
                Return Nothing
            End Get
        End Property

        Public Overrides ReadOnly Property PerimeterPoits As GCadPoint()
            Get
                Return Nothing
            End Get
        End Property

    End Class
End Namespace
