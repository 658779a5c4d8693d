Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' The project's general settings on open, and the language of the maintenance and promo bars, of 001.
Public Class ProjectSettingsAndBarsTests

    ' Save as (214), new (211), open (212): the graphic options saved with the project come back with it.
    <Fact>
    Public Sub GraphicOptionsSavedWithTheProjectComeBackOnOpen()
        ProjectAndPlanTests.MakeProject()
        Module_Setup.SetupGenerale.Initialize() : Module_Setup.Open_Setup() : ParametriSismici.Initialize() ' as the main window's Load
        OpzChart.VistaGrafici = 2 : OpzChart.ValoreMaxN = 30 : OpzChart.SpesRD = 3
        Dim f = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "ps_proj")).FullName, "opzioni")
        ReportsExportsOptionsTests.ConFile(f, Sub() ProjectAndPlanTests.Comando("214"))
        IO.File.Copy(f, f & ".gpa", True) ' saved without an extension, opened as binary with one (see ProjectAndPlanTests)
        ProjectAndPlanTests.Comando("211")
        OpzChart = Nothing : OpzChart.SpesRD = 1 ' as a fresh start has them: 0/0/1
        ReportsExportsOptionsTests.ConFile(f & ".gpa", Sub() Record.Exception(Sub() ProjectAndPlanTests.Comando("212")))
        Assert.Equal({2, 30, 3}, {CInt(OpzChart.VistaGrafici), CInt(OpzChart.ValoreMaxN), CInt(OpzChart.SpesRD)})
    End Sub

    ' The language 003 gives is "it-IT"; both bars made as the main window makes them show their Italian text.
    <Fact>
    Public Sub MaintenanceAndPromoBarsShowTheirItalianTextInItIT()
        Dormeto.Translation.ClassTranslate.Translate().Init(19, IO.Path.GetDirectoryName(GetType(MDIFORM1).Assembly.Location), "", True) ' as Sub Main
        Assert.Equal("it-IT", Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage)
        Dim testi As Func(Of Control, String) = Function(c) c.Text & "|" & String.Join("|", c.Controls.Cast(Of Control)().Select(testi))
        Using m = DormetoMaintenance.Maintenance.CreateInfoBar("test" & Guid.NewGuid().ToString("N"), Today.AddDays(10)), p = ElreVan.Promo.CreateInfoBar("test")
            Assert.Contains("La manutenzione sta per EXPIRARE! — La manutenzione scade tra 10 giorni", testi(m))
            Assert.Contains("|Nuova integrazione AI, arriva ElreVan|", testi(p))
        End Using
    End Sub

End Class
