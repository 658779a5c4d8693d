' Lets the user pick, through one group of radio buttons per soil parameter, which correlation the
' program uses for that parameter, with separate groups for cohesionless and cohesive soils. On
' load, each stored index in SetCorrelaz checks the matching radio button. On OK, the checked
' button of each group is read back into the same member. Each group's index is encoded in the
' last two characters of its radio buttons' names, so those names and the frame-to-member pairs in
' Load and OK must stay in step.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Web.WebView2.WinForms
Partial Friend Class FRM_PreferenzeCorrelaz
    Inherits System.Windows.Forms.Form
    Private Sub CmdAnnulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdannulla.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checks every radio button directly inside parent whose name ends in index, e.g. "_Optfi_12"
    ''' gives "12", then 12. If none matches, nothing is checked here and any earlier check stays.
    ''' </summary>
    Public Sub SetRadiobuttonIndex(ByVal parent As Control, ByVal index As Integer)
        Dim ctrl As Control
        Dim rbtn As RadioButton
        Dim name As String
        For Each ctrl In parent.Controls
            If TypeOf ctrl Is RadioButton Then
                rbtn = CType(ctrl, RadioButton) 'radio button
                name = rbtn.Name 'name
                ' The text returned by ax.ir is removed from the two-character suffix before Val
                ' parses it. Val yields 0 for text with no leading number.
                If CInt(Val(Replace(name.Substring(name.Length - 2), ax.ir(47313), ""))) = index Then
                    rbtn.Checked = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the checked button's parsed suffix into index, which is ByRef. If no button is
    ''' checked, index keeps its old value.
    ''' </summary>
    Public Sub GetRadiobuttonIndex(ByVal parent As Control, ByRef index As Integer)
        Dim ctrl As Control
        Dim rbtn As RadioButton
        For Each ctrl In parent.Controls
            If TypeOf ctrl Is RadioButton Then
                rbtn = CType(ctrl, RadioButton) 'radio button
                If rbtn.Checked Then
                    ' Suffix parsing matches SetRadiobuttonIndex, so a value read here checks the
                    ' same button when the form is loaded again.
                    index = CInt(Val(Replace(rbtn.Name.Substring(ctrl.Name.Length - 2), ax.ir(47362), "")))
                End If
            End If
        Next
    End Sub

    Private Sub FRM_PreferenzeCorrelaz_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Translation runs before Frame18's caption is set, so that caption keeps the Lr(429)
        ' text.
        Translate_TranslateForm(Me)
        'PARAMETRI INCOERENTI
        SetRadiobuttonIndex(Frame8, SetCorrelaz.Correlaz_Incoerenti_Dr)
        SetRadiobuttonIndex(FraAngoloD, SetCorrelaz.Correlaz_Incoerenti_Fi)
        SetRadiobuttonIndex(Frame10, SetCorrelaz.Correlaz_Incoerenti_Ey)
        SetRadiobuttonIndex(Frame11, SetCorrelaz.Correlaz_Incoerenti_Mo)
        SetRadiobuttonIndex(Frame15, SetCorrelaz.Correlaz_Incoerenti_G)
        SetRadiobuttonIndex(Frame12, SetCorrelaz.Correlaz_Incoerenti_CAGI)
        SetRadiobuttonIndex(Frame13, SetCorrelaz.Correlaz_Incoerenti_Gamma)
        SetRadiobuttonIndex(Frame14, SetCorrelaz.Correlaz_Incoerenti_Poisson)
        SetRadiobuttonIndex(Frame17, SetCorrelaz.Correlaz_Incoerenti_Liquefazione)
        SetRadiobuttonIndex(Frame18, SetCorrelaz.Correlaz_Incoerenti_Ko)
        SetRadiobuttonIndex(Frame16, SetCorrelaz.Correlaz_Incoerenti_Velocita)

        'PARAMETRI COESIVI
        SetRadiobuttonIndex(Frame1, SetCorrelaz.Correlaz_Coesivi_Cu)
        SetRadiobuttonIndex(Frame2, SetCorrelaz.Correlaz_Coesivi_Mo)
        SetRadiobuttonIndex(Frame5, SetCorrelaz.Correlaz_Coesivi_PUV)
        SetRadiobuttonIndex(Frame3, SetCorrelaz.Correlaz_Coesivi_Ey)
        SetRadiobuttonIndex(ClassificazioneAGI, SetCorrelaz.Correlaz_Coesivi_CAGI)

        Frame18.Text = Lr(429, "")

        ' When this call returns True, the listed buttons are disabled. Any of them already
        ' checked from SetCorrelaz stays checked and is read back unchanged on OK.
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then
            For Each Raddio As RadioButton In {_Optfi_2, _Optfi_3, _Optfi_4, _Optfi_5, _Optfi_6, _Optfi_9, _Optfi_10,
                                               _Optfi_11, _Optfi_12, _Optfi_13, _Optfi_15, _Optfi_16, _Optfi_17,
                                               _Optfi_18, _Optfi_19, _OptIyoung_2, _OptIyoung_5, _OptIyoung_12,
                                               _OptIyoung_13, _OptIuv_2, _OptIg_2, _Optdr_2, _Optdr_3, _Optdr_4,
                                               _OptImo_2, _OptImo_4, _OptImo_3, _Optmo_2, _Optmo_3, _Optcu_4, _Optcu_3,
                                               _Optcu_2, _Optcu_5, _Optcu_6, _Optcu_7, _Optcu_8, _Optcu_9, _Optcu_10,
                                               _Optcu_11, _Optyu_2}
                Raddio.Enabled = False
            Next
        End If

    End Sub
    Private Sub cmdok_Click_1(sender As Object, e As EventArgs) Handles cmdok.Click

        ' Same frames and members as in Load, so each preference is saved to the member it was
        ' shown from.
        GetRadiobuttonIndex(Frame8, SetCorrelaz.Correlaz_Incoerenti_Dr)
        GetRadiobuttonIndex(FraAngoloD, SetCorrelaz.Correlaz_Incoerenti_Fi)
        GetRadiobuttonIndex(Frame10, SetCorrelaz.Correlaz_Incoerenti_Ey)
        GetRadiobuttonIndex(Frame11, SetCorrelaz.Correlaz_Incoerenti_Mo)
        GetRadiobuttonIndex(Frame15, SetCorrelaz.Correlaz_Incoerenti_G)
        GetRadiobuttonIndex(Frame12, SetCorrelaz.Correlaz_Incoerenti_CAGI)
        GetRadiobuttonIndex(Frame13, SetCorrelaz.Correlaz_Incoerenti_Gamma)
        GetRadiobuttonIndex(Frame14, SetCorrelaz.Correlaz_Incoerenti_Poisson)
        GetRadiobuttonIndex(Frame17, SetCorrelaz.Correlaz_Incoerenti_Liquefazione)
        GetRadiobuttonIndex(Frame18, SetCorrelaz.Correlaz_Incoerenti_Ko)
        GetRadiobuttonIndex(Frame16, SetCorrelaz.Correlaz_Incoerenti_Velocita)

        GetRadiobuttonIndex(Frame1, SetCorrelaz.Correlaz_Coesivi_Cu)
        GetRadiobuttonIndex(Frame2, SetCorrelaz.Correlaz_Coesivi_Mo)
        GetRadiobuttonIndex(Frame5, SetCorrelaz.Correlaz_Coesivi_PUV)
        GetRadiobuttonIndex(Frame3, SetCorrelaz.Correlaz_Coesivi_Ey)
        GetRadiobuttonIndex(ClassificazioneAGI, SetCorrelaz.Correlaz_Coesivi_CAGI)

        ' Closing comes after every group is read, so all choices are stored before the form goes
        ' away.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without reading any group, so SetCorrelaz keeps the values it had when the form
    ''' opened.
    ''' </summary>
    Private Sub cmdannulla_Click_1(sender As Object, e As EventArgs) Handles cmdannulla.Click
        Me.Close()
    End Sub
End Class
