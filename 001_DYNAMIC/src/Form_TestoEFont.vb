''' <summary>
''' Collects a text and a font from the user. The constructor creates one FontDialog with a 12-point
''' default font, and the Font button shows it. If the user cancels that dialog, it keeps its last
''' accepted font. OK and Cancel set DialogResult, which closes the form when it is shown with
''' ShowDialog. Callers then read the text box and the dialog's font and color through the three
''' getters.
''' </summary>
Public Class Form_TestoEFont
    Private fd As FontDialog

    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere qualsiasi inizializzazione dopo la chiamata InitializeComponent().
        fd = New FontDialog
        fd.Font = New Font("Microsoft Sans Serif", 12)

    End Sub

    Private Sub B_Font_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_Font.Click
        fd.ShowDialog()
    End Sub

    Private Sub bOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Public Function GetText() As String
        Return TextBox1.Text
    End Function
    Public Function GetFont() As Font
        Return fd.Font
    End Function
    Public Function GetColor() As Color
        Return fd.Color
    End Function
End Class
