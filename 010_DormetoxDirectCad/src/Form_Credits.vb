''' <summary>
''' Dialog whose Load handler puts TextBox1's caret at the start with nothing selected; Button1
''' closes it.
''' </summary>
Public Class Form_Credits

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Form_Credits_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        TextBox1.SelectionStart = 0
        TextBox1.SelectionLength = 0
    End Sub
End Class
