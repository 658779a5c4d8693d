Imports System
Namespace DormeToCad.Elements
    ''' <summary>
    ''' Gestisce il comportamento del singolo Layer che raggruppa gli oggetti
    ''' </summary>
    <Serializable>
    Public Class GCadLayer
        Implements ICloneable

#Region "Fields"
        Protected Friend _CountID As Integer = 0 ' contiene il valore dell'ultimo ID usato , serve per far inserire un
        ' nuovo ID
        Private Shared _LastID As Integer = 0 ' ultimo ID assegnato, condiviso tra tutti i Layer
        Private _ID As Integer         'è un identificativo , non può essere modificato.
        Private _LayerName As String 'rappresenta il nome del Layer, è l'unico elemento che può essere inserito dall'utente
        Private _Visible As Boolean 'Determina la esibizione del Layer su Schermo
        Private _color As Int64 = 0 'Colore da associare al Layer, tutti gli elementi avranno questo colore
#End Region

        Public Property LayerName() As String
            Get
                Return _LayerName
            End Get
            Set(ByVal value As String)
                _LayerName = value
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal value As Boolean)
                _Visible = value
            End Set
        End Property


        Public Property Color() As Drawing.Color
            Get
                Return Drawing.Color.FromArgb(CInt(_color))
            End Get
            Set(ByVal value As Drawing.Color)
                _color = value.ToArgb
                RaiseEvent ColorChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Event ColorChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Friend _AcadColor As Long

        Public ReadOnly Property AcadColor As Long
            Get
                Return _AcadColor
            End Get
        End Property

        Public Sub New(ByVal LayerName As String)
            _ID = NextID()
            _LayerName = LayerName
            _Visible = True
        End Sub

        ''' <summary>
        ''' serve per assegnare un valore valido per un nuovo ID.
        ''' </summary>
        Protected Friend Function NextID() As Integer
            _CountID = Threading.Interlocked.Increment(_LastID)
            Return _CountID
        End Function

#Region "Implements Methods"
        Public Function Clone() As Object Implements ICloneable.Clone
            'Crea un nuovo layer mantendendo le medesime caratteristiche
            Dim l As New GCadLayer(_LayerName)
            l.Color = Color
            l.Visible = Visible
            l._ID = _ID
            l._AcadColor = AcadColor
            Return l
        End Function

#End Region

    End Class

End Namespace
