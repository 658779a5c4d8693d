' Form for editing application preferences through the embedded USER_OPZ control. On load it reads
' report margins, header, help mode and texture paths from the registry, overlays values from an
' INI-style file via Open_Config, and copies chart options from OpzChart into the control. On OK,
' Save_Config rewrites that file, then the same values go back to the registry, My.Settings and
' the shared OpzChart and SintesiUscite state before the form closes. Cancel closes without saving
' anything.
Imports System.IO
Imports Dormeto.Translation
Friend Class FRM_Preferenze

    Private Sub cmd_Click()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Writes the file first, because Save_Config also copies the logo into OpzChart and applies
    ''' the unit system; registry, settings and chart options follow, and the form closes only after
    ''' all of them are stored.
    ''' </summary>
    Private Sub Cmdok_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdOK.Click

        Call Save_Config()

        ' Margins are stored as text and read back in the load handler with CSng, default 2.
        With Me.USER_OPZ
            SaveSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(27791), ax.ir(27957), CStr(.ReportMargineSuperiore))
            SaveSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(27791), ax.ir(28057), CStr(.ReportMargineInferiore))
            SaveSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(27791), ax.ir(28071), CStr(.ReportMargineSinistro))
            SaveSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(27791), ax.ir(28088), CStr(.ReportMargineDestro))
            SaveSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(27791), ax.ir(28127), .ReportIntestazione)
        End With

        Dim E_Idioma As Integer = CInt(GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(27791), ax.ir(28112), CStr(1)))
        ' The help choice is stored as 1 for local help and 2 for online help; the load handler
        ' treats 1 as local and any other value as online.
        If Me.USER_OPZ.HelpLocale = True Then
            SaveSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(27791), ax.ir(28112), CStr(1))
        Else
            SaveSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(27791), ax.ir(28112), CStr(2))
        End If

        ' My.Settings.Save persists the flag; assigning it alone would last only for the session.
        My.Settings.escludiconnessioneinternet = Me.USER_OPZ.EscsludiConnessioniInternet
        My.Settings.Save()

        ' Texture paths go under a separate registry application name, KEY_REG_TEXTURES, not the
        ' main update key.
        SaveSetting(KEY_REG_TEXTURES, ax.ir(27791), "Phisical..Incoerenti.Texture", Me.USER_OPZ.TextureIncoerenti)
        SaveSetting(KEY_REG_TEXTURES, ax.ir(27791), "Phisical..Coesivi.Texture", Me.USER_OPZ.TextureCoesivi)
        SaveSetting(KEY_REG_TEXTURES, ax.ir(27791), "Phisical..Rocks.Texture", Me.USER_OPZ.TextureRocce)
        SaveSetting(KEY_REG_TEXTURES, ax.ir(27791), "Custom..Altri.Texture", Me.USER_OPZ.TextureAltri)
        SaveSetting(KEY_REG_TEXTURES, ax.ir(27791), "Custom..HatchPatterns.Texture", Me.USER_OPZ.TextureHatchPatterns)
        SaveSetting(KEY_REG_TEXTURES, ax.ir(27791), ax.ir(4206), Me.USER_OPZ.TextureEditor)
        ' Text that ValR turns into a negative number is replaced by 0.1, so "-3" gives 0.1, while
        ' "0" stays 0 because the test is strictly less than zero.
        OpzChart.DimensioneFont1 = Module_ValR.ValR(Me.USER_OPZ.TB_DimensioneTesti.Text)
        If OpzChart.DimensioneFont1 < 0 Then OpzChart.DimensioneFont1 = 0.1
        OpzChart.Visualizzadata = Me.USER_OPZ.CB_MostraData.Checked
        OpzChart.VisualizzaNote = Me.USER_OPZ.CB_MostraNote.Checked
        OpzChart.VistaDinamica = Me.USER_OPZ.CB_MostraDiagrammi.Checked
        ' Index 0 of the combo maps to True; the load handler maps True back to index 0 and False
        ' to 1.
        OpzChart.CarattStrumentali = (Me.USER_OPZ.CMBCaratteristicheStrumentali.SelectedIndex = 0)
        ' The selected index is stored directly as a byte and restored as SelectedIndex on the
        ' next load.
        SintesiUscite = CByte(Me.USER_OPZ.CMBTipo_stampa.SelectedIndex)
        Me.Close()

    End Sub


    ''' <summary>
    ''' Order matters: registry margins are read before Open_Config, so margin values found in the
    ''' file override them; chart options come last from OpzChart.
    ''' </summary>
    Private Sub FRM_Preferenze_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load

        ' The language code is upper-cased, so "en" and "EN" both select English; any unlisted
        ' code falls back to Italian.
        Dim LN As String = ClassTranslate.Translate.CurrentLanguage
        LN = UCase(LN)
        Call Translate_TranslateForm(Me) ' TRADUCE FORM

        Me.Text = Replace(Lr(247, ""), ax.ir(4199), "")
        cmdOK.Text = Lr(341, "")
        Command2.Text = Lr(342, "")

        Select Case LN
            Case "IT" : Me.USER_OPZ.Language = USC_PREFER.LanguageEnum.IT
            Case "EN" : Me.USER_OPZ.Language = USC_PREFER.LanguageEnum.EN
            Case "ES" : Me.USER_OPZ.Language = USC_PREFER.LanguageEnum.ES
            Case "RO" : Me.USER_OPZ.Language = USC_PREFER.LanguageEnum.RO
            Case "FR" : Me.USER_OPZ.Language = USC_PREFER.LanguageEnum.FR
            Case Else : Me.USER_OPZ.Language = USC_PREFER.LanguageEnum.IT
        End Select

        ' Each margin defaults to 2 and the header to the application title when no registry value
        ' exists.
        With Me.USER_OPZ
            .ReportMargineSinistro = CSng(GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(356), ax.ir(375), CStr(2)))
            .ReportMargineInferiore = CSng(GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(356), ax.ir(390), CStr(2)))
            .ReportMargineSuperiore = CSng(GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(356), ax.ir(408), CStr(2)))
            .ReportMargineDestro = CSng(GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(356), ax.ir(430), CStr(2)))
            .ReportIntestazione = GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(356), ax.ir(420), My.Application.Info.Title)
        End With
        Call Open_Config()

        ' Only a stored value of 1 selects local help; a missing value also defaults to 1.
        If CInt(GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(356), ax.ir(1696), CStr(1))) = 1 Then
            Me.USER_OPZ.HelpLocale = True
        Else
            Me.USER_OPZ.HelpOnline = True
        End If

        Me.USER_OPZ.EscsludiConnessioniInternet = My.Settings.escludiconnessioneinternet

        ' Default texture and editor paths are built under the parent folder of the startup
        ' directory.
        Dim Dim_TXT_s As String = Directory.GetParent(System.Windows.Forms.Application.StartupPath).FullName

        With Me.USER_OPZ
            .TextureIncoerenti = GetSetting(KEY_REG_TEXTURES, ax.ir(356), "Phisical..Incoerenti.Texture", Dim_TXT_s & "\textures\flt\incoerenti.jpg")
            .TextureCoesivi = GetSetting(KEY_REG_TEXTURES, ax.ir(356), "Phisical..Coesivi.Texture", Dim_TXT_s & "\textures\flt\coesivi.jpg")
            .TextureRocce = GetSetting(KEY_REG_TEXTURES, ax.ir(356), "Phisical..Rocks.Texture", Dim_TXT_s & "\textures\flt\Rocks.jpg")
            .TextureAltri = GetSetting(KEY_REG_TEXTURES, ax.ir(356), "Custom..Altri.Texture", Dim_TXT_s & "\textures\flt\frame.jpg")
            .TextureHatchPatterns = GetSetting(KEY_REG_TEXTURES, ax.ir(356), "Custom..HatchPatterns.Texture", Dim_TXT_s & "\textures\flt\hatch.jpg")
            .TextureEditor = GetSetting(KEY_REG_TEXTURES, ax.ir(356), ax.ir(2296), Dim_TXT_s & "\editor\flt\dynamic.rtf")
        End With

        Me.USER_OPZ.TB_DimensioneTesti.Text = OpzChart.DimensioneFont1
        Me.USER_OPZ.CB_MostraData.Checked = OpzChart.Visualizzadata
        Me.USER_OPZ.CB_MostraNote.Checked = OpzChart.VisualizzaNote
        Me.USER_OPZ.CB_MostraDiagrammi.Checked = OpzChart.VistaDinamica
        Me.USER_OPZ.CMBTipo_stampa.SelectedIndex = SintesiUscite
        Me.USER_OPZ.CMBCaratteristicheStrumentali.SelectedIndex = If(OpzChart.CarattStrumentali, 0, 1)
    End Sub

    ''' <summary>
    ''' Registry application name used for the texture path settings, kept apart from
    ''' ClassPub.Aggiornamenti.KeyReg.
    ''' </summary>
    Private Const KEY_REG_TEXTURES = "DORMETO TEXTURES"

    ''' <summary>
    ''' Rewrites the whole file from scratch as sections of key and value lines; keys this form does
    ''' not edit are written with a literal 0.
    ''' </summary>
    Public Sub Save_Config()
        Dim FF As Short
        Dim nome_File As String
        Dim _with As USC_PREFER
        FF = FreeFile()
        nome_File = AppPaths.GetDinamicIniWritePath()
        _with = Me.USER_OPZ
        ' The logo path is pushed into the shared chart options here, so it takes effect even
        ' before the file is read again.
        OpzChart.NomeFileLogo = _with.Logo
        ' Output mode truncates any existing file, so every value Open_Config expects must be
        ' written below.
        FileOpen(FF, nome_File, OpenMode.Output)

        PrintLine(FF, ax.ir(2374))
        PrintLine(FF, "")
        PrintLine(FF, ax.ir(2445))
        PrintLine(FF, ax.ir(2435) & CStr(0))
        PrintLine(FF, ax.ir(2474) & CStr(0))
        PrintLine(FF, ax.ir(2481) & CStr(0))
        PrintLine(FF, ax.ir(2520) & CStr(0))
        PrintLine(FF, ax.ir(2559) & CStr(0))
        PrintLine(FF, ax.ir(3641))
        PrintLine(FF, "")
        PrintLine(FF, ax.ir(3648))
        PrintLine(FF, ax.ir(3668) & _with.ReportMargineSinistro)
        PrintLine(FF, ax.ir(3702) & _with.ReportMargineDestro)
        PrintLine(FF, ax.ir(3736) & _with.ReportMargineSuperiore)
        PrintLine(FF, ax.ir(3770) & _with.ReportMargineInferiore)
        ' Colours are written as ARGB integers, and Open_Config rebuilds them with
        ' Color.FromArgb(CInt(...)).
        PrintLine(FF, ax.ir(3804) & _with.ReportTabelleColoreIntestazione.ToArgb())
        PrintLine(FF, ax.ir(3834) & _with.ReportTabelleColoreSfondo.ToArgb)
        ' CInt of a Boolean gives -1 for True and 0 for False; CBool in Open_Config turns any
        ' nonzero value back into True.
        PrintLine(FF, ax.ir(3861) & CInt(Me.USER_OPZ.ReportTabelleBordo))
        PrintLine(FF, ax.ir(3891) & CInt(Me.USER_OPZ.ReportInclusioneTeoria))
        PrintLine(FF, ax.ir(3950) & Me.USER_OPZ.ReportIntestazione)
        PrintLine(FF, "")

        PrintLine(FF, ax.ir(3980))

        PrintLine(FF, ax.ir(3974) & CStr(0))
        PrintLine(FF, ax.ir(3082) & CStr(0))
        PrintLine(FF, ax.ir(3167) & CStr(0))
        PrintLine(FF, "")
        PrintLine(FF, ax.ir(3245))
        PrintLine(FF, ax.ir(3256) & CStr(0))
        PrintLine(FF, ax.ir(14654) & _with.TextureIncoerenti)

        PrintLine(FF, ax.ir(14657) & _with.TextureCoesivi)

        PrintLine(FF, ax.ir(14715) & _with.TextureRocce)

        PrintLine(FF, ax.ir(14810) & _with.TextureAltri)
        PrintLine(FF, "")

        PrintLine(FF, ax.ir(15879))

        PrintLine(FF, ax.ir(16166) & _with.DatiSRow1)

        PrintLine(FF, ax.ir(16252) & _with.DatiSRow2)
        PrintLine(FF, ax.ir(16265) & _with.DatiSRow3)
        PrintLine(FF, ax.ir(16278) & _with.DatiSRow4)
        PrintLine(FF, ax.ir(8719) & CStr(0))
        PrintLine(FF, ax.ir(8763) & CStr(0))
        PrintLine(FF, ax.ir(8669) & CStr(0))
        PrintLine(FF, ax.ir(8682) & CStr(0))
        PrintLine(FF, ax.ir(8695) & CStr(0))
        PrintLine(FF, ax.ir(9803) & _with.Logo)
        PrintLine(FF, "")

        PrintLine(FF, ax.ir(9604))

        PrintLine(FF, ax.ir(9634) & CStr(0))
        PrintLine(FF, ax.ir(9669) & CStr(0))
        ' Besides recording the unit system, 2 for SI and 1 for MKS, this applies it at once
        ' through RefresH_Unita; Open_Config reads 1 as MKS and anything else as SI.
        If _with.UmSI = True Then
            PrintLine(FF, ax.ir(9704) & CStr(2))
            Call RefresH_Unita(2) 's.i.
        Else
            PrintLine(FF, ax.ir(9704) & CStr(1))
            Call RefresH_Unita(1) 'm.k.s.
        End If
        PrintLine(FF, ax.ir(10792) & _with.Autorizzazione)
        PrintLine(FF, ax.ir(10834) & _with.LogoAut)
        PrintLine(FF, ax.ir(10719) & _with.Firma1)
        PrintLine(FF, ax.ir(10743) & _with.Firma2)

        FileClose(FF)
        _with = Nothing
    End Sub
    ''' <summary>
    ''' Reads the file line by line and assigns the recognised keys to USER_OPZ; a missing file
    ''' leaves the control unchanged.
    ''' </summary>
    Public Sub Open_Config()

        Dim num2
        Dim occorrenza As Short
        Dim FF As Short
        Dim nome_File As String
        Dim var_str As String

        FF = FreeFile()
        nome_File = AppPaths.GetDinamicIniReadPath()
        If Not FileExists(nome_File) Then Exit Sub
        With Me.USER_OPZ
            FileOpen(FF, nome_File, OpenMode.Input)
            ' Finally closes the file even when a conversion such as CSng or CBool throws; the
            ' exception still reaches the caller.
            Try
            While Not EOF(FF) = True
                num2 = LineInput(FF)
                ' Lines without the separator are skipped entirely.
                occorrenza = InStr(num2, ax.ir(11825))
                If occorrenza > 0 Then
                    ' The key stops two characters before the separator, dropping the character
                    ' just before it: with the separator at position 21, the key is characters 1
                    ' to 19, trimmed, and the value starts at character 22.
                    var_str = Trim(Mid(num2, 1, occorrenza - 2))
                    ' The value is not trimmed; it keeps any leading space and is cut at 1000
                    ' characters.
                    num2 = Mid(num2, occorrenza + 1, 1000)
                    Select Case var_str
                        ' Empty branches accept known keys without storing them; keys matching no
                        ' branch are ignored as well.
                        Case ax.ir(11841)
                        Case ax.ir(11856)
                        Case ax.ir(11914)
                        Case ax.ir(11548)
                        Case ax.ir(53603)
                        Case "TXT_MargineSinistro" : .ReportMargineSinistro = CSng(num2)
                        Case "TXT_MargineDestro" : .ReportMargineDestro = CSng(num2)
                        Case "TXT_MargineSuperiore" : .ReportMargineSuperiore = CSng(num2)
                        Case "TXT_MargineInferiore" : .ReportMargineInferiore = CSng(num2)
                        Case "TXT_ColoreIntestazione" : .ReportTabelleColoreIntestazione = Color.FromArgb(CInt(num2))
                        Case "TXT_ColoreSfondo" : .ReportTabelleColoreSfondo = Color.FromArgb(CInt(num2))
                        Case "CB_TabellaBordo" : .ReportTabelleBordo = CBool(num2)
                        Case "CB_TestoTeoria" : .ReportInclusioneTeoria = CBool(num2)
                        Case "Report_Intestazione" : .ReportIntestazione = num2
                        Case ax.ir(56029)
                        Case ax.ir(56043)
                        Case ax.ir(56037)
                        Case ax.ir(56063)
                        Case ax.ir(56077)
                        Case ax.ir(56093)
                        Case ax.ir(56102)
                        Case ax.ir(56303)
                        Case "TSC_DatoSinistraRow1" : .DatiSRow1 = num2
                        Case "TSC_DatoSinistraRow2" : .DatiSRow2 = num2
                        Case "TSC_DatoSinistraRow3" : .DatiSRow3 = num2
                        Case "TSC_DatoSinistraRow4" : .DatiSRow4 = num2
                        Case "TSC_DatoSinistraMostra_intestazione"
                        Case "TSC_DatoSinistraMostra_girostaffa"
                        Case "TSC_DatoSinistraMostra_autorizzazione"
                        Case "TSC_DatoSinistraMostra_firma1"
                        Case "TSC_DatoSinistraMostra_firma2"
                        Case "TSC_DatoSinistraNome_logo" : .Logo = num2
                        Case ax.ir(50046)
                        Case ax.ir(50056)

                        ' Compares the text value with the number 1 by conversion, so "1" selects
                        ' MKS and any other number selects SI.
                        Case "UnitaMisura"
                            If num2 = 1 Then
                                .UmMKS = True
                            Else
                                .UmSI = True
                            End If
                        Case "TSC_autorizzazioneSistema_logo_autoriz" : .LogoAut = num2
                        Case "TSC_autorizzazioneSistema_autoriz" : .Autorizzazione = num2

                        Case "TSC_autorizzazioneSistema_firma1" : .Firma1 = num2
                        Case "TSC_autorizzazioneSistema_firma2" : .Firma2 = num2

                    End Select
                End If
            End While
            Finally
                FileClose(FF)
            End Try
        End With
    End Sub


    ''' <summary>
    ''' Closes without saving; changes in the control are discarded.
    ''' </summary>
    Private Sub Command2_Click(sender As Object, e As EventArgs) Handles Command2.Click
        Me.Close()
    End Sub
End Class
