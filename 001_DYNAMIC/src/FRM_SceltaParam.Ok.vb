Partial Friend Class FRM_SceltaParam

    ''' <summary>
    ''' Writes the check boxes back into the stored setup (the reverse of FRM_SceltaParam_Load) and
    ''' closes. Wired in the constructor.
    ''' </summary>
    Private Sub Cmdok_Click(eventSender As System.Object, eventArgs As System.EventArgs)
        With DYNAMIC.SetParamPrint
            .Correlaz_Incoerenti_Qc = chkqcincoerenti.CheckState
            .Correlaz_Incoerenti_Dr = Idr.CheckState
            .Correlaz_Incoerenti_Fi = Ifi.CheckState
            .Correlaz_Incoerenti_Ey = IEy.CheckState
            .Correlaz_Incoerenti_Mo = IEd.CheckState
            .Correlaz_Incoerenti_CAGI = IAGI.CheckState
            .Correlaz_Incoerenti_Gamma = IGamma.CheckState
            .Correlaz_Incoerenti_Gamma_Saturo = IGammaSaturo.CheckState
            .Correlaz_Incoerenti_Poisson = Ipoisson.CheckState
            .Correlaz_Incoerenti_G = IG.CheckState
            .Correlaz_Incoerenti_Velocita = Ionde.CheckState
            .Correlaz_Incoerenti_Liquefazione = ILiquefazione.CheckState
            .Correlaz_Incoerenti_Ko = IKo.CheckState

            .Correlaz_Coesivi_Qc = Chkqc.CheckState
            .Correlaz_Coesivi_Cu = Ccu.CheckState
            .Correlaz_Coesivi_Ey = CEy.CheckState
            .Correlaz_Coesivi_Mo = CEd.CheckState
            .Correlaz_Coesivi_PUV = CGamma.CheckState
            .Correlaz_Coesivi_PUVSaturo = CGammaSaturo.CheckState
            .Correlaz_Coesivi_CAGI = CAGI.CheckState
        End With
        With SetupParamFondazioni
            .QlimiteFopndazSup = Chk_QlimS.CheckState
            .QlimiteFopndazProf = Chk_QlimP.CheckState
            .LiqueFazione = Chk_Liquefazione.CheckState
        End With
        Me.Close()
    End Sub

End Class
