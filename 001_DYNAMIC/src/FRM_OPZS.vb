' Keeps twelve column widths and a fit-to-page flag in the shared OpzTabellaSintetica settings in
' step with this form. Load copies the stored values into the twelve text boxes and the check box.
' CmdApplica and Cmdok parse the boxes back with ValR, and Cmdok then closes the form. CmdApplica
' also loads colour, cell style and header settings and the current Provacorrente into form
' fields.
Partial Friend Class FRM_OPZS
	Inherits System.Windows.Forms.Form

    Dim Jprova As Short

    Dim Header_Text As String
    Dim TablecolorHeading As Integer
    Dim TablecolorBack As Integer
    Dim TableStyleCell As Short


    Private Sub CmdApplica_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdApplica.Click

        ' Index n always pairs with _Text1_n. The same block is repeated in Cmdok_Click and
        ' mirrored in Load, so changing the column count means editing all three.
        With OpzTabellaSintetica
            .ColonneW(1) = ValR(_Text1_1.Text)
            .ColonneW(2) = ValR(_Text1_2.Text)
            .ColonneW(3) = ValR(_Text1_3.Text)
            .ColonneW(4) = ValR(_Text1_4.Text)
            .ColonneW(5) = ValR(_Text1_5.Text)
            .ColonneW(6) = ValR(_Text1_6.Text)
            .ColonneW(7) = ValR(_Text1_7.Text)
            .ColonneW(8) = ValR(_Text1_8.Text)
            .ColonneW(9) = ValR(_Text1_9.Text)
            .ColonneW(10) = ValR(_Text1_10.Text)
            .ColonneW(11) = ValR(_Text1_11.Text)
            .ColonneW(12) = ValR(_Text1_12.Text)
            ' Any state above Unchecked counts as true, so Indeterminate also turns the flag on.
            .AdattaPagina = Check1.CheckState > 0
        End With


        ' Each value is read through GetSetting_D, using the key ax.ir returns for the given
        ' number.
        TablecolorHeading = GetSetting_D(ax.ir(15712), "")
        TablecolorBack = GetSetting_D(ax.ir(15768), "")
        TableStyleCell = GetSetting_D(ax.ir(8839), "")

        Header_Text = GetSetting_D(ax.ir(8913), "")

        Jprova = Provacorrente
    End Sub

    Private Sub Cmdok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmdok.Click
        With OpzTabellaSintetica
            .ColonneW(1) = ValR(_Text1_1.Text)
            .ColonneW(2) = ValR(_Text1_2.Text)
            .ColonneW(3) = ValR(_Text1_3.Text)
            .ColonneW(4) = ValR(_Text1_4.Text)
            .ColonneW(5) = ValR(_Text1_5.Text)
            .ColonneW(6) = ValR(_Text1_6.Text)
            .ColonneW(7) = ValR(_Text1_7.Text)
            .ColonneW(8) = ValR(_Text1_8.Text)
            .ColonneW(9) = ValR(_Text1_9.Text)
            .ColonneW(10) = ValR(_Text1_10.Text)
            .ColonneW(11) = ValR(_Text1_11.Text)
            .ColonneW(12) = ValR(_Text1_12.Text)
            .AdattaPagina = Check1.CheckState > 0
        End With
        ' Only OK closes the form; Apply writes the same values and leaves it open.
        Close()
    End Sub

    Private Sub FRM_OPZS_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' If a line fails, it is skipped and the remaining boxes are still filled.
        On Error Resume Next

        With OpzTabellaSintetica
            ' CInt(True) is -1 in VB, so Math.Abs turns it into 1 (Checked); False stays 0
            ' (Unchecked).
            Check1.CheckState = Math.Abs(CInt(.AdattaPagina))
            _Text1_1.text = CStr(.ColonneW(1))
            _Text1_2.text = CStr(.ColonneW(2))
            _Text1_3.text = CStr(.ColonneW(3))
            _Text1_4.text = CStr(.ColonneW(4))
            _Text1_5.text = CStr(.ColonneW(5))
            _Text1_6.text = CStr(.ColonneW(6))
            _Text1_7.text = CStr(.ColonneW(7))
            _Text1_8.text = CStr(.ColonneW(8))
            _Text1_9.text = CStr(.ColonneW(9))
            _Text1_10.text = CStr(.ColonneW(10))
            _Text1_11.text = CStr(.ColonneW(11))
            _Text1_12.text = CStr(.ColonneW(12))
        End With

    End Sub

End Class
