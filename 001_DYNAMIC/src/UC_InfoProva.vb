''' <summary>
''' On load, passes its own Controls collection to the shared translator's translateControls.
''' </summary>
Public Class UC_InfoProva

    Private Sub UC_InfoProva_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dormeto.Translation.ClassTranslate.Translate().translateControls(Me.Controls)
    End Sub
End Class
