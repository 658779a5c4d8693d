Imports System.Drawing

Namespace DormeToCad.Objects

''' <summary>
''' Base of every drawable item. Subclasses supply vertices, perimeter, bounds, grip hit testing,
''' drawing and cloning. The base builds pixel conversion, hit testing and the Invalidated
''' notification on top of them.
''' </summary>
<Serializable()> Public MustInherit Class GCadObjBase
    Implements ICloneable

    ''' <summary>
    ''' Not serialized, so after deserialization CAD is Nothing until assigned again. Every pixel
    ''' conversion below goes through it.
    ''' </summary>
    <NonSerialized()> Public CAD As DirectCAD

    ''' <summary>
    ''' Each object have a uniquw ID
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend _ID As Integer ' Each object has a Unique ID

    ''' <summary>
    ''' Tipo dell'oggetto
    ''' </summary>
    ''' <remarks></remarks>
    Private _type As ClassEnum.EnumObjectType


    ' indica se visualizzare i "grip" (quadratini) per ogni oggetto selezionato
    Public ShowGrips As Boolean

    ''' <summary>
    ''' Nome dell'elemento concesso
    ''' </summary>
    ''' <remarks></remarks>
    Public Name As String

    Public Property Label As String
    
    Public Property Tag As Object
    
    Public Property LayerName As String
    
    Public Property ColorByLayer As Boolean = False

    ' Redisegna l'elemento quando richiesto
    Public Event Invalidated As InvalidatedEventHandler

    Public Delegate Sub InvalidatedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Visible As Boolean = True

    Public MustOverride ReadOnly Property Vertex As GCadPoint()

    Public MustOverride ReadOnly Property PerimeterPoits As GCadPoint()

    ''' <summary>
    ''' Restituisce il rettangolo che delimita
    ''' l'oggetto geometrico
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public MustOverride Function Rectangle() As RectangleF

    Protected MustOverride Function IsFilled() As Boolean

    ''' <summary>
    ''' create a serializable object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' IDs come from one shared counter for all object types. The first object created in a
        ' process gets 1.
        _ID = nextID()
        _type = ClassEnum.EnumObjectType.EPoint
        ' Only this constructor sets the default layer "0". The typed constructor below leaves
        ' LayerName as it is.
        _LayerName = "0"
    End Sub

    ''' <summary>
    ''' Shared by all subclasses and not serialized.
    ''' </summary>
    Protected Shared _countID As Integer = 0

    Public MustOverride Sub Draw()

    Public MustOverride Function OnGrip(ByVal x As Double, ByVal y As Double) As GripResult

    Public MustOverride Function Clone() As Object Implements ICloneable.Clone

    ''' <summary>
    ''' create a serializable object of a type
    ''' </summary>
    ''' <param name="type"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal type As ClassEnum.EnumObjectType)
        _ID = nextID()
        _type = type
    End Sub

    ''' <summary>
    ''' Recupera il prossimo ID per creare
    ''' un nuovo elemento
    ''' </summary>
    ''' <remarks></remarks>
    Protected Function nextID() As Integer
        ' For example, after three objects exist the counter is 3, and the next object gets 4.
        _countID += 1
        Return _countID
    End Function

    ''' <summary>
    ''' Tipe dell'oggetto
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Type As ClassEnum.EnumObjectType
        Get
            Return _type
        End Get
    End Property

    Public ReadOnly Property ID As Integer
        Get
            Return _ID
        End Get
    End Property

    Private Function Unhandled() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Transforma le coordinate da punti a coordinate di pixel
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BaseXToPix(ByVal x As Double) As Single
        ' Unhandled always returns False, so every conversion goes through CAD, and CAD must be
        ' set.
        If Unhandled() Then
            BaseXToPix = 0
        Else
            BaseXToPix = CAD.xToPix(x)
        End If
    End Function

    ''' <summary>
    ''' Transforma le coordinate da punti a coordinate di pixel
    ''' </summary>
    ''' <param name="y"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BaseYToPix(ByVal y As Double) As Single
        If Unhandled() Then
            BaseYToPix = 0
        Else
            BaseYToPix = CAD.yToPix(y)
        End If
    End Function

    ''' <summary>
    ''' Transforma le coordinate da pixel e punti
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BaseXPixToPt(ByVal x As Single) As Double
        If Unhandled() Then
            BaseXPixToPt = 0
        Else
            BaseXPixToPt = CAD.xPixToPt(x)
        End If
    End Function

    ''' <summary>
    ''' Transforma le coordinate da pixel e punti
    ''' </summary>
    ''' <param name="y"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BaseYPixToPt(ByVal y As Single) As Double
        If Unhandled() Then
            BaseYPixToPt = 0
        Else
            BaseYPixToPt = CAD.yPixToPt(y)
        End If
    End Function

    ''' <summary>
    ''' Restituisce il rettangolo che racchiude
    ''' il disegno. Dovrebbe essere maggiore o uguale a Rectangle
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function RectangleDrawn() As RectangleF
        RectangleDrawn = New RectangleF
    End Function

    Public Function GetVertex(ByVal idx As Integer) As GCadPoint
        ' An index outside the vertex array throws IndexOutOfRangeException.
        If Me.Vertex Is Nothing Then Return Nothing
        Return Me.Vertex(idx)
    End Function

    ''' <param name="x">Corrente coordinata X del mouse</param>
    ''' <param name="y">Corrente coordinata Y del mouse</param>
    ''' <returns>True se il mouse è sopra la geometria in base
    ''' alla tolleranza prefissata</returns>
    ''' <remarks></remarks>
    Public Overridable Function IsInside(ByVal x As Single, ByVal y As Single) As Boolean
        ' The x and y arguments are world coordinates. The open-shape branch converts them to
        ' pixels.
        If Me.PerimeterPoits Is Nothing Then Return False

        ' Filled shapes test the point against the polygon in world coordinates. Open shapes test
        ' each perimeter segment in pixels with CAD.TollerancePixel, so the pick band keeps the
        ' same screen width at any zoom.
        If Me.IsFilled Then
            Dim Points(Me.PerimeterPoits.Length - 1) As PointF

            For i As Integer = 0 To Me.PerimeterPoits.Length - 1
                Points(i).X = Me.PerimeterPoits(i).X
                Points(i).Y = Me.PerimeterPoits(i).Y
            Next

            Return Geometry.PointInPolygon(Points, x, y)
        Else
            ' Stops at Length - 2 because each step uses points i and i+1. A single perimeter
            ' point gives no segment and returns False.
            For i As Integer = 0 To Me.PerimeterPoits.Length - 2
                If PubFun.Intersect(Me.PerimeterPoits(i).xPix, Me.PerimeterPoits(i).yPix, Me.PerimeterPoits(i + 1).xPix, Me.PerimeterPoits(i + 1).yPix, BaseXToPix(x), BaseYToPix(y), CAD.TollerancePixel) Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    Public Sub DebugPerimeter(ByVal asPix As Boolean)
        PubFun.Logger.Debug("Debug Perimetro oggetto: " & Me.Type.ToString)
        PubFun.Logger.Debug(Me.PerimeterPoits.Length & " Punti in coordinate punto")

        For i As Integer = 0 To Me.PerimeterPoits.Length - 1
            PubFun.Logger.Debug(Me.PerimeterPoits(i).X & "; " & Me.PerimeterPoits(i).Y)
        Next

    End Sub

    Public Sub Invalidate()
        ' Draws first and then raises Invalidated, so handlers run after the object is already on
        ' the CAD graphics.
        Draw()
        ' Redisegna l'oggetto
        RaiseEvent Invalidated(Me, EventArgs.Empty)
    End Sub

End Class
End Namespace
