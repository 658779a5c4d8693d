' Event handlers for an options form: picture and link clicks pass a setting of OpzioniModello and
' the clicked control's location to SetOpzioniModello, a grid click lets the user pick a colour
' for a cell, and the clickable pictures show a hand cursor while the mouse is over them.
Imports C1.Win.FlexGrid
Imports C1.Win.Themes

Partial Friend Class FRM_OPZIONIGRAFICO
    Inherits System.Windows.Forms.Form

#Region "Events"
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' SetOpzioniModello runs first, so the eight assignments below copy Intestazione as it
        ' stands after that call returns, applying the header setting to every other text element.
        SetOpzioniModello(OpzioniModello.Intestazione, Image1.Location)
        OpzioniModello.AutorizzazioneMin = OpzioniModello.Intestazione
        OpzioniModello.Committente = OpzioniModello.Intestazione
        OpzioniModello.Data = OpzioniModello.Intestazione
        OpzioniModello.IntestazioneGrafici = OpzioniModello.Intestazione
        OpzioniModello.Testiliberi = OpzioniModello.Intestazione
        OpzioniModello.DescrizioneFalda = OpzioniModello.Intestazione
        OpzioniModello.DescrizioneStrato = OpzioniModello.Intestazione
        OpzioniModello.DescrizioneProva = OpzioniModello.Intestazione
    End Sub
    Private Sub ImgData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgData.Click
        SetOpzioniModello(OpzioniModello.Data, ImgData.Location)
    End Sub

    ''' <summary>
    ''' The dialog starts on the cell's current colour; cancelling leaves the cell untouched.
    ''' </summary>
    Private Sub fg2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg2.Click
        Dim dialog As New ColorDialog
        Dim r As Integer = fg2.Row
        Dim c As Integer = fg2.Col

        ' Only column 2 holds colours; clicks in any other column do nothing.
        If c = 2 Then
            dialog.Color = Flex_Get_Colore(fg2, r, c)
            If dialog.ShowDialog(Me) = DialogResult.OK Then
                ' The cell image is cleared before the new colour is applied, so an old image no
                ' longer shows in that cell.
                Me.fg2.SetCellImage(r, c, Nothing)
                Flex_AssegnaColore(fg2, r, c, dialog.Color)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves nine picture boxes; the sender is cast to PictureBox so that only the
    ''' picture under the mouse changes its cursor.
    ''' </summary>
    Private Sub Image1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Image1.MouseEnter,
                                                                        Image2.MouseEnter,
                                                                        Image4.MouseEnter,
                                                                        Image5.MouseEnter,
                                                                        Image6.MouseEnter,
                                                                        Image7.MouseEnter,
                                                                        Image8.MouseEnter,
                                                                        Image10.MouseEnter,
                                                                        ImgData.MouseEnter
        DirectCast(sender, System.Windows.Forms.PictureBox).Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Restores the default cursor on the same nine pictures, undoing the hand cursor set on mouse
    ''' enter.
    ''' </summary>
    Private Sub Image1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Image1.MouseLeave,
                                                                        Image2.MouseLeave,
                                                                        Image4.MouseLeave,
                                                                        Image5.MouseLeave,
                                                                        Image6.MouseLeave,
                                                                        Image7.MouseLeave,
                                                                        Image8.MouseLeave,
                                                                        Image10.MouseLeave,
                                                                        ImgData.MouseLeave
        DirectCast(sender, System.Windows.Forms.PictureBox).Cursor = Cursors.Default
    End Sub
#End Region

End Class
