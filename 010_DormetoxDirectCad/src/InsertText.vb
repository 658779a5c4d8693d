' Edits a GCadText handed in through TextObj, which must be set before the form loads. Load copies
' the object's font into TextBox1 and marks its Tag. Button2 writes the text and angle back and
' clears the Tag, while Button1 closes and leaves the mark in place.
Imports Dormeto.xDirectCad.DormeToCad.Objects

Public Class InsertText


    Private Sub InsertText_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        TextBox1.Font = TextObj.Font
        TextObj.Tag = "OOOOKKKAY"
    End Sub

    ''' <summary>
    ''' Must be assigned before the form is shown, because the Load handler dereferences it.
    ''' </summary>
    Public TextObj As GCadText

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextObj.Text = TextBox1.Text
        ' Val reads the leading number, so "0.3x" gives 0.3 and non-numeric text gives 0.
        TextObj.Angle = Val(txSizeF.Text)
        TextObj.Tag = ""
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' These preset buttons only fill txSizeF; nothing reaches TextObj until Button2 is clicked.
    ''' </summary>
    Private Sub bt0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt0.Click
        txSizeF.Text = "1"
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        txSizeF.Text = "-1"
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        txSizeF.Text = "-0.5"
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        txSizeF.Text = "0.3"
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        txSizeF.Text = "-0.1"
    End Sub
End Class
