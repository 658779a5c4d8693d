Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' Options, language, status panes and info bars of 001, as their windows run them.
Public Class OptionsAndNavigationTests

    ''' <summary>A click of the user on a control (picture boxes have no PerformClick).</summary>
    Private Shared Sub Clic(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Runs passo while a timer hands each visible modal form to risposta (the forms seen are listed).</summary>
    Private Shared Function ConDialoghi(passo As Action, risposta As Action(Of Form)) As List(Of String)
        Dim visti As New List(Of String)
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If f.Visible AndAlso f.Modal Then visti.Add(f.GetType().Name) : risposta(f)
                                   Next
                               End Sub
            t.Start()
            passo()
        End Using
        Return visti
    End Function

    <Fact>
    Public Sub StatusPanesRunTheirCase()
        Dormeto.Translation.ClassTranslate.Translate().Init(19, IO.Path.GetDirectoryName(GetType(MDIFORM1).Assembly.Location), "", True) ' as Sub Main
        Dim m As New MDIFORM1()
        Dim clic = Sub(pane As Object) GetType(MDIFORM1).GetMethod("StatusBar_PaneClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {pane, EventArgs.Empty})
        Dim griglia = Module_Draw.VistaGrid
        clic(m.Panegrid)
        Assert.NotEqual(griglia, Module_Draw.VistaGrid)
        Assert.Contains("FormLng", ConDialoghi(Sub() clic(m.Panelanguage), Sub(f) f.Close()))
        Assert.Contains("FRM_Strumenti", ConDialoghi(Sub() clic(m.PaneStrumenti), Sub(f) f.Close()))
        ' A pane with no number in its Tag matches no case.
        Assert.Empty(ConDialoghi(Sub() clic(m.TXTINFO), Sub(f) f.Close()))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub GraphicOptionsApplyCloseButtonSaves()
        Dim ini As String = AppPaths.GetDinamicIniWritePath()
        ReportsExportsOptionsTests.Impostazioni()
        Dim f As New FRM_OPZIONIGRAFICO()
        f.Show()
        f.Text_Logo.Text = "logo.png" : f.Cmbscalan.Text = "35" : f.Text_Firma2.Text = "Firma Due"
        ' Its two handlers: apply, then close. The apply saves, then redraws each open form named as the layers window,
        ' a hidden (blank) name: any open form with an empty name fails the cast to Frm_Strati.
        Assert.IsType(Of InvalidCastException)(Record.Exception(Sub() f.CmdApplica.PerformClick()))
        Assert.Equal({"logo.png", "35"}, {OpzChart.NomeFileLogo, CStr(OpzChart.ValoreMaxN)})
        ' All texts go to the one blank key, so the last one written (second signature) stays.
        Assert.Equal(" = Firma Due", IO.File.ReadAllLines(ini)(0))
        f.Dispose()
        IO.File.Delete(ini)
    End Sub

    <Fact>
    Public Sub FontPanelOpensOnTheStyleOfTheItemAndAppliesTheChoice()
        Module_Modello_Draw.OpzioniModello.Intestazione = New Module_Modello_Draw.CarattereModello With {.FontName = "DejaVu Sans", .FontSize = 0.6, .FontBold = True}
        Dim f As New FRM_OPZIONIGRAFICO(), visto As String = "", ex As Exception = Nothing
        f.Show()
        ConDialoghi(Sub() ex = Record.Exception(Sub() Clic(f.Image1)),
                    Sub(d)
                        Dim u = d.Controls.OfType(Of USR_FONTDIALOG)().FirstOrDefault()
                        If u Is Nothing Then d.Close() : Return
                        visto = u.Fontname & "|" & u.FontSize & "|" & u.FontBold
                        u.Fontname = "DejaVu Serif" : u.FontSize = 0.8 : u.FontBold = False
                        Clic(u.PictureBox1) ' its close box
                    End Sub)
        Assert.Equal("DejaVu Sans|0.6|True", visto)
        Assert.IsType(Of InvalidCastException)(ex.InnerException) ' the apply after it stops in the redraw, as above
        With Module_Modello_Draw.OpzioniModello.Intestazione
            Assert.Equal({"DejaVu Serif", "0.8", "False"}, {.FontName, CStr(.FontSize), CStr(.FontBold)})
        End With
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PreferencesWriteIniAndSetUnitsButCannotReadThemBack()
        Dim ini As String = AppPaths.GetDinamicIniWritePath()
        If ClassPub.Aggiornamenti Is Nothing Then ClassPub.Aggiornamenti = New Class_Aggiornamenti_SenzaClickOnce("", "", 19) ' as Sub Main
        Dim f As New FRM_Preferenze()
        f.Show() ' its Load stops at the first registry read, whose section is a hidden (blank) string
        For Each si As Boolean In {True, False}
            f.USER_OPZ.UmSI = si : f.USER_OPZ.UmMKS = Not si : f.USER_OPZ.ReportMargineSinistro = 3.5
            ' OK writes the file and sets the units; the registry write after it has a hidden (blank) section.
            Assert.IsType(Of ArgumentException)(Record.Exception(Sub() f.cmdOK.PerformClick()))
            Dim righe() As String = IO.File.ReadAllLines(ini)
            Assert.Equal({"3.5", If(si, "2", "1")}, {righe(11), righe(48)})
            Assert.Equal(If(si, "kN", "kg"), Main_Mod.UnitUser.LK)
        Next
        Assert.Equal(1.0F, Main_Mod.UnitUser.Fat_C)
        ' Reading back: the key separator is a hidden (blank) string, so every line splits at 0.
        Assert.IsType(Of ArgumentException)(Record.Exception(Sub() f.Open_Config()))
        f.Dispose()
        IO.File.Delete(ini)
    End Sub

    <Fact>
    Public Sub CorrelationChoicesAndParametersToPrintAreStored()
        Dim prima = Module_Setup.SetCorrelaz, primaP = Module_Setup.SetParamPrint
        ' Its Load disables every choice but the first of each group in trial; the choice is made behind that gate.
        Dim c As New FRM_PreferenzeCorrelaz()
        c._Optfi_13.Checked = True
        Clic(c.cmdok)
        Assert.Equal(13, CInt(Module_Setup.SetCorrelaz.Correlaz_Incoerenti_Fi))
        Dim p As New FRM_SceltaParam()
        p.Show()
        p.Ifi.Checked = Not p.Ifi.Checked
        Dim atteso As Integer = p.Ifi.CheckState
        p.cmdok.PerformClick()
        Assert.Equal(atteso, CInt(Module_Setup.SetParamPrint.Correlaz_Incoerenti_Fi))
        Assert.True(c.IsDisposed And p.IsDisposed)
        Module_Setup.SetCorrelaz = prima : Module_Setup.SetParamPrint = primaP
    End Sub

    <Fact>
    Public Sub ColoursByBlowCountAreStoredFromTheGrid()
        Dim prima = Module_Setup.SetCorrelaz, primaP = Module_Setup.SetParamPrint
        Module_Setup.SetupGenerale.Initialize()
        Module_Setup.Open_Setup() ' as the main window's Load: no setup file, the program's defaults
        Module_Setup.SetCorrelaz = prima : Module_Setup.SetParamPrint = primaP
        Dim f As New FRM_ColorLitologia1()
        f.Show()
        f.FG3_1(1, 0) = "Sabbia" : f.FG3_1(1, 1) = 5 : f.FG3_1(1, 2) = 12
        Flex_AssegnaColore(f.FG3_1, 1, 3, Drawing.Color.Red)
        f.cmdok.PerformClick()
        With Module_Setup.ColorLitosTable(1)
            Assert.Equal(1, CInt(.Num))
            Assert.Equal({"Sabbia", "5", "12"}, {.Descrizione(1), CStr(.IntervalloN(1).e1), CStr(.IntervalloN(1).E2)})
            Assert.Equal(Drawing.Color.Red.ToArgb(), .Color(1))
        End With
    End Sub

    <Fact>
    Public Sub MaintenanceBarShowsWithinThirtyDaysUntilDismissed()
        Dim k As String = "test" & Guid.NewGuid().ToString("N")
        Dim scad As Date = Today.AddDays(10)
        Assert.False(DormetoMaintenance.Maintenance.ShouldShow(k, Today.AddDays(40)))
        Assert.True(DormetoMaintenance.Maintenance.ShouldShow(k, scad))
        Assert.IsType(Of DormetoMaintenance.MaintenanceInfoBar)(DormetoMaintenance.Maintenance.CreateInfoBar(k, scad))
        DormetoMaintenance.Maintenance.MarkDismissed(k, scad)
        Assert.False(DormetoMaintenance.Maintenance.ShouldShow(k, scad))
        ' Expired: a new milestone shows the bar again.
        Assert.True(DormetoMaintenance.Maintenance.ShouldShow(k, Today.AddDays(-5)))
        Assert.True(DormetoMaintenance.Maintenance.IsExpired(k, Today.AddDays(-5)))
        DormetoMaintenance.Maintenance.ResetFlag(k)
    End Sub

    <Fact>
    Public Sub PromoBarShowsUntilMarkedAndAgainAfterReset()
        Dim k As String = "test" & Guid.NewGuid().ToString("N")
        Assert.True(ElreVan.Promo.ShouldShow(k))
        ElreVan.Promo.MarkShown(k)
        Assert.False(ElreVan.Promo.ShouldShow(k))
        ElreVan.Promo.ResetFlag(k)
        Assert.True(ElreVan.Promo.ShouldShow(k))
    End Sub

End Class
