#Region "Imports"

Imports C1.Win.Common

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Net.Mail

#End Region ' Imports

#Region "Localize"

#End Region ' Localize

Partial Friend Class FRM_SceltaParam

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' The OK button's click handler is attached here in code rather than with a Handles
        ' clause, so it is wired once for each new form instance.
        AddHandler cmdok.Click, AddressOf Cmdok_Click
    End Sub

    Private Sub CmdAnnulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdannulla.Click
        ' Closing only dismisses the form; nothing in this handler writes the checkbox states back
        ' to the settings.
        Me.Close()
    End Sub

    Private Sub CmdHelp_Click(eventSender As Object, eventArgs As EventArgs)
        HTMLHelpContextual(Me, 1820, "")
    End Sub

    Private Sub FRM_SceltaParam_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        ' The form is translated first, then every checkbox is filled from the stored settings
        ' each time the form loads.
        Translate_TranslateForm(Me)

        ' Each field is assigned straight to CheckState, so it must hold a CheckState value: 0
        ' unchecked, 1 checked, 2 indeterminate.
        With DYNAMIC.SetParamPrint
            chkqcincoerenti.CheckState = .Correlaz_Incoerenti_Qc
            Idr.CheckState = .Correlaz_Incoerenti_Dr
            Ifi.CheckState = .Correlaz_Incoerenti_Fi
            IEy.CheckState = .Correlaz_Incoerenti_Ey
            IEd.CheckState = .Correlaz_Incoerenti_Mo
            IAGI.CheckState = .Correlaz_Incoerenti_CAGI
            IGamma.CheckState = .Correlaz_Incoerenti_Gamma
            IGammaSaturo.CheckState = .Correlaz_Incoerenti_Gamma_Saturo
            Ipoisson.CheckState = .Correlaz_Incoerenti_Poisson
            IG.CheckState = .Correlaz_Incoerenti_G
            Ionde.CheckState = .Correlaz_Incoerenti_Velocita
            ILiquefazione.CheckState = .Correlaz_Incoerenti_Liquefazione
            IKo.CheckState = .Correlaz_Incoerenti_Ko

            ' This group reads the Correlaz_Coesivi fields; the group above reads the
            ' Correlaz_Incoerenti fields.
            Chkqc.CheckState = .Correlaz_Coesivi_Qc
            Ccu.CheckState = .Correlaz_Coesivi_Cu
            CEy.CheckState = .Correlaz_Coesivi_Ey
            CEd.CheckState = .Correlaz_Coesivi_Mo
            CGamma.CheckState = .Correlaz_Coesivi_PUV
            CGammaSaturo.CheckState = .Correlaz_Coesivi_PUVSaturo
            CAGI.CheckState = .Correlaz_Coesivi_CAGI
        End With

        ' These three options come from a separate settings object, SetupParamFondazioni, not from
        ' SetParamPrint.
        With SetupParamFondazioni
            Chk_QlimS.CheckState = .QlimiteFopndazSup
            Chk_QlimP.CheckState = .QlimiteFopndazProf
            Chk_Liquefazione.CheckState = .LiqueFazione
        End With

    End Sub
    Private Sub _CmdHelp_0_Click(sender As Object, e As EventArgs)

    End Sub
End Class
