Partial Class FRM_OPZIONIGRAFICO

    ''' <summary>
    ''' Writes the options back where FRM_OPZIONIGRAFICO_Load read them: the settings file for the
    ''' company, authorisation and signature texts, OpzChart/OpzChart2/ScalaColori for the chart.
    ''' </summary>
    Private Sub SalvaDati()
        SaveSetting_D(ir(81950), Text_Ditta1.Text)
        SaveSetting_D(ir(81990), Text_Ditta2.Text)
        SaveSetting_D(ir(82009), Text_Ditta3.Text)
        SaveSetting_D(ir(82028), Text_Ditta4.Text)
        SaveSetting_D(ir(82047), TBLogoW.Text)
        If ValR(TBLogoW.Text) > 0 Then OpzChart_Logo_W = ValR(TBLogoW.Text)
        SaveSetting_D(ir(85112), Join({Text_Autorizzazione1.Text, Text_Autorizzazione2.Text, Text_Autorizzazione3.Text,
                                       Replace(Text_Autorizzazione4.Text, ir(95024), ir(95008))}, ir(85495)))
        SaveSetting_D(ir(90132), Text_LogoA.Text)
        SaveSetting_D(ir(90502), Text_Firma1.Text)
        SaveSetting_D(ir(90519), Text_Firma2.Text)
        OpzChart.NomeFileLogo = Text_Logo.Text
        OpzChart2.NomeFileFirma = TextNomeFileFirme.Text
        OpzChart_VistaAutorizzazioneMinisteriale = CheckAutorizzazioneVisibile.CheckState = CheckState.Checked
        If ComboStratigrafiaVisibile.SelectedIndex >= 0 Then OpzChart_VistaStratigrafia = ComboStratigrafiaVisibile.SelectedIndex

        ScalaColori.Colore1 = _Pic1_1.BackColor.ToArgb
        ScalaColori.Colore2 = _Pic1_2.BackColor.ToArgb
        ScalaColori.NrColori = ValR(Txtcolor.Text)
        ScalaColori.OpzioneColoregrafico = If(_Opt1_1.Checked, 1, 0)
        If ScalaColori.Colori IsNot Nothing Then
            For N As Integer = 1 To UBound(ScalaColori.Colori)
                ScalaColori.I1(N) = ValR(fg2(N, 0))
                ScalaColori.I2(N) = ValR(fg2(N, 1))
            Next
        End If

        With OpzChart
            .ColorIstogramma = _cColor_0.BackColor.ToArgb
            .ColorResD = _cColor_1.BackColor.ToArgb
            .ColorFalda = System.Drawing.ColorTranslator.ToOle(_cColor_2.BackColor)
            .SpesRD = ValR(Combo1.Text)
            .SpesLineeSfondo = ValR(Cmblineesfondo.Text)
            .ViewSpessoreStrati = Chkspessore.CheckState = CheckState.Checked
            .ViewQuoteProgressive = ChkQuote.CheckState = CheckState.Checked
            .ViewScale = Chkscale.CheckState = CheckState.Checked
            .ViewInfostrumentali = ChkInfoStrumento.CheckState = CheckState.Checked
            .ScaleImposta = Chkscaleimposta.CheckState = CheckState.Checked
            .ScaleGraf = ValR(cmbscala.Text)
            .ValoreMaxN = ValR(Cmbscalan.Text)
            .ScalaNImpos = Chkscalan.CheckState = CheckState.Checked
            .ScalaImpostaRD = Chkresdimponi.CheckState = CheckState.Checked
            .ValoreResDmax = ValR(textRdmax.Text)
            .ViewNrColpi = ChkColpi.CheckState
            .NumeroStrato = ChkStrati.CheckState = CheckState.Checked
            If CmbVistaGraf.SelectedIndex >= 0 Then .VistaGrafici = CmbVistaGraf.SelectedIndex
        End With
    End Sub

End Class
