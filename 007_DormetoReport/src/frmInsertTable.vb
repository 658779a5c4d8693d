''' <summary>Asks for the size of a new table; OK inserts it into Tx at the input position.</summary>
Public Class frmInsertTable
    Inherits Form

    Public Property Tx As TXTextControl.TextControl

    Friend WithEvents NumRighe As New NumericUpDown With {.Minimum = 1, .Maximum = 200, .Value = 2, .Location = New Point(100, 12), .Width = 70}
    Friend WithEvents NumColonne As New NumericUpDown With {.Minimum = 1, .Maximum = 30, .Value = 2, .Location = New Point(100, 42), .Width = 70}
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(190, 10)}
    Friend WithEvents ButtonAnnulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Location = New Point(190, 40)}

    Public Sub New()
        Text = "Tabella"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(280, 80)
        Controls.Add(New Label With {.Text = "Righe", .Location = New Point(12, 14), .AutoSize = True})
        Controls.Add(New Label With {.Text = "Colonne", .Location = New Point(12, 44), .AutoSize = True})
        Controls.AddRange({NumRighe, NumColonne, ButtonOK, ButtonAnnulla})
        AcceptButton = ButtonOK
        CancelButton = ButtonAnnulla
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Tx.Tables.Add(CInt(NumRighe.Value), CInt(NumColonne.Value))
    End Sub

End Class
