' Dispatches command-bar executions on an integer id read from the sender, running editing, zoom
' and close actions and reusing the menu zoom click handlers.
Partial Class FRM_Correlazioni
    Inherits System.Windows.Forms.Form

#Region "Codice generato da Progettazione Windows Form"

#End Region

    Private Sub CommandBars3_Execute(sender As Object, e As EventArgs)
        ' The property name comes from EncodedStrings.Decode and is read late-bound; CInt throws
        ' if the value is not numeric.
        Dim a As Integer = CInt(CallByName(sender, EncodedStrings.Decode(50458), CallType.Get))
        ' Unmatched ids do nothing.
        Select Case a
            Case 214
                TXTR.Save()
            Case 330
                mnuzoomp_Click(mnuzoomp, New EventArgs())
            Case 331
                mnuzoommmeno_Click(mnuzoommmeno, New EventArgs())
            Case 418
                TXTR.SelectAll()
            Case 340
                TXTR.Cut()
            Case 224
                TXTR.Copy()
            Case 225
                TXTR.Paste()
            Case 348
                Me.Close()
            Case 381
        End Select
    End Sub
End Class
