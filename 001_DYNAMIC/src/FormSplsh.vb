''' <summary>
''' Splash window that shows the application's product name over transparent label backgrounds and
''' closes when a mouse button is pressed on the form itself.
''' </summary>
Public Class FormSplsh

    ''' <summary>
    ''' Only the private LabelInfo string is read and written; setting it changes no label text on
    ''' the form.
    ''' </summary>
    Public Property InfoProgress As String
        Get
            Return LabelInfo
        End Get
        Set(ByVal Value As String)
            LabelInfo = Value
        End Set
    End Property

    Private LabelInfo As String

    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        LabelProductName.Text = Application.ProductName

        LabelProductName.BackColor = System.Drawing.Color.Transparent

        LabelInfoGen.BackColor = System.Drawing.Color.Transparent

    End Sub

    Private Sub FormSplsh_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        Me.Close()
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub FormSplsh_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
