Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' Allowable pressure, parameter summary, diagrams and comparison of 001, behind DemoOverlay.
Public Class DiagramsAndPressureTests

    ' Test 1: 20 cm-step instrument (Id 7), readings to 1 m; layers given by the caller.
    Private Shared Sub Prova(ParamArray s() As Main_Mod.Strato)
        CalculationTests.LicenceAsSubMain()
        Main_Mod.RefresH_Unita(1)
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct, New Main_Mod.StrumentiStruct With {.Id = 7, .Passo = 20, .PesoMaglio = 30, .Volata = 20, .Areap = 10, .Pesoaste = 2.4F, .LunghezzaAste = 1, .ProfGiunzPrimaAsta = 0.8F}}
        Dim p As New Main_Mod.ProvaSCPT With {.Tipo = 100, .Prof = 1, .StrumentoID = 7, .Selected = True, .NColpi = {0, 3, 5, 8, 12, 15}}
        p.Initialize()
        p.strati = {New Main_Mod.Strato}.Concat(s).ToArray()
        Main_Mod.ProvaX = {New Main_Mod.ProvaSCPT, p}
        Main_Mod.Provacorrente = 1
    End Sub

    <Fact>
    Public Sub PressureFactorIsClampedAtLoadRecomputedOnEditAndStoredByOk()
        Prova()
        Dim rd = Function(cf As Single, z As Single, n As Integer)
                     Dim chi, rdcr, r, pamm, pr As Single
                     Main_Mod.ResDinamic_Pamm(1, cf, z, 5, n, chi, rdcr, r, pamm, pr)
                     Return Format(pamm, "##0.00")
                 End Function
        Main_Mod.DatiG_Coeff_Sicurezza = 25
        Using f As New FRM_PRESSIONI
            f.Show()
            Assert.Equal("2", f.Text1.Text)                                 ' above 20 -> 2
            Assert.Equal(rd(2, 1, 15), CStr(f.Fg2(5, 3)))                        ' 1.00 m: second rod counted
            Dim s = f.ChartControl.Series(1).Points
            Assert.Equal({0.0, 0.0, CDbl(f.Fg2(5, 3)), -1.0}, {s(0).XValue, s(0).YValues(0), Math.Round(s(5).XValue, 2), Math.Round(s(5).YValues(0), 2)})
            f.Text1.Text = "0"
            Assert.Equal(rd(20, 0.2, 3), CStr(f.Fg2(1, 3)))                ' zero computed as 20
            f.Text1.Text = "x"
            Assert.Equal(rd(20, 0.2, 3), CStr(f.Fg2(1, 3)))                ' not numeric: unchanged
            f.Text1.Text = "4"
            f.Command1.PerformClick()
        End Using
        Assert.Equal(4.0F, Main_Mod.DatiG_Coeff_Sicurezza)
        Main_Mod.DatiG_Coeff_Sicurezza = 0
        Using f As New FRM_PRESSIONI
            f.Show()
            Assert.Equal("1", f.Text1.Text)                                 ' zero or below -> 1
        End Using
    End Sub

    <Fact>
    Public Sub SummaryShowsGranularAndSaturatedLayersInSiUnitsAndCopiesThem()
        Dim g As New Main_Mod.Strato With {.TipoTerr = Main_Mod.INCOERENTE, .z = 1}
        g.P_Incoerenti.Peso_unita_di_volume = 1.8F : g.P_Incoerenti.Angolo_Attrito = "31.5" : g.P_Incoerenti.Modulo_Edometrico = 100
        Dim w As New Main_Mod.Strato With {.TipoTerr = Module_Costanti.EstratoTipoTerreno.SATURO, .z = 2}
        w.P_Incoerenti.Modulo_Poisson = 0.3F : w.P_Coesivi.Cu = "0"
        Prova(g, w)
        Main_Mod.RefresH_Unita(Module_Costanti.SistemiConvervsioneUnita.Unit_Sistema_Internazionale)
        Using f As New FRM_SINTESIPARAMETRI
            f.Show()
            Assert.Equal({"17.65", "31.5", "", "9.81"}, {f.FG2(1, 4), f.FG2(1, 6), f.FG2(1, 7), f.FG2(1, 8)})
            Assert.Equal({"0.30", ""}, {f.FG2(2, 10), f.FG2(2, 7)})     ' saturated: Cu 0 shows Lr(60)
            f.mnucopia_Click(Nothing, EventArgs.Empty)
            Assert.StartsWith("1" & vbTab & "1.00" & vbTab, Clipboard.GetText().Split(Chr(13))(1))
        End Using
        Main_Mod.RefresH_Unita(1)
    End Sub

    ' Layers carry a texture: with none, the texture check's hidden extension makes Replace("") throw.
    <Fact>
    Public Sub DiagramMatrixTakesCorrectedResistancePadsMissingReadingsAndClipsOnlyDrawnBlows()
        Prova(New Main_Mod.Strato With {.z = 0.6F, .PathRetini = "a.bmp", .Colore = 255}, New Main_Mod.Strato With {.z = 1.2F, .PathRetini = "b.bmp"})
        Main_Mod.ProvaX(1).Prof = 1.2F
        OpzChart.ScalaNImpos = True : OpzChart.ValoreMaxN = 10 : OpzChart.ScalaImpostaRD = False
        Dim passo, riv As Short
        Module_DrawChart.FillMatrix_S(1, passo, riv, Nothing)
        OpzChart.ScalaNImpos = False
        Dim m = Function(n As String) CType(GetType(Module_DrawChart).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Array)
        Assert.Equal({0S, 3S, 5S, 8S, 12S, 15S, 0S}, Module_DrawChart.NColpiNonTroncati)
        Assert.Equal(10S, m("NColpi")(5))
        Dim chi, rdcr, rd, pamm, pr As Single
        Main_Mod.ResDinamic_Pamm(1, Main_Mod.DatiG_Coeff_Sicurezza, 0.4F, 6, 5, chi, rdcr, rd, pamm, pr)
        Assert.Equal(rdcr, CSng(m("ResD")(2)))
        Assert.Equal({0F, 60.0F, 60.0F}, m("Hstrato").Cast(Of Single).Select(Function(x) CSng(Math.Round(x, 3))))
        Assert.Equal({0, 255, 0}, m("ColorStrato").Cast(Of Integer))     ' textured, no colour: 0
        Assert.Equal(6, UBound(Main_Mod.ProvaX(1).NColpiRivestimento))
    End Sub

    <Fact>
    Public Sub DiagramScreenListsSelectedTestsAndSwitchesOptionsWithTheView()
        Prova()
        ReDim Preserve Main_Mod.ProvaX(3)
        Main_Mod.ProvaX(2) = Main_Mod.ProvaX(1) : Main_Mod.ProvaX(2).Tipo = 200
        Main_Mod.ProvaX(3) = Main_Mod.ProvaX(1) : Main_Mod.ProvaX(3).Selected = False
        CalculationTests.Quiet(Sub()
                  Using f As New Form_Diagrammi
                      f.Show()
                      Assert.Equal(2, f.cbProve.Items.Count)                ' comparison + test 1 only
                      Assert.True(f.ZoomLarghezzaToolStripMenuItem.Enabled And Not f.checkSovrapposti.Enabled)
                      f.cbProve.SelectedIndex = 0
                      Assert.False(f.ZoomLarghezzaToolStripMenuItem.Enabled Or Not f.check_Istogrammi.Enabled)
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub DiagramScreenWithNoListedTestOpensOnTheComparison()
        Prova()
        Main_Mod.ProvaX(1).Tipo = 200                                       ' not listed: only the comparison entry
        CalculationTests.Quiet(Sub()
                  Using f As New Form_Diagrammi
                      f.Show()
                      Assert.Equal(0, f.cbProve.SelectedIndex)
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub PressureDepthsWrittenWithADecimalCommaAreReadBackWhole()
        Prova()
        Dim c = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Dim chi, rdcr, r, pamm, pr As Single
            Main_Mod.ResDinamic_Pamm(1, 2, 0.2F, 5, 3, chi, rdcr, r, pamm, pr)
            Main_Mod.DatiG_Coeff_Sicurezza = 2
            Using f As New FRM_PRESSIONI
                f.Show()
                Assert.Equal("0,20", CStr(f.Fg2(1, 0)))
                Assert.Equal(Format(pamm, "##0.00"), CStr(f.Fg2(1, 3)))       ' 0.20 m, not 0 m
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = c
        End Try
    End Sub

    <Fact>
    Public Sub VerticalStressWithWaterOnALayerBoundaryAndWithImposedPorePressure()
        ' Layers of 200 and 300 cm, weights in kg/cm³, point at 400 cm.
        Dim sg, sp, u As Single
        Main_Mod.CalcPress({0F, 200F, 300F}, {0, 0.0018F, 0.0019F}, {0, 0.002F, 0.0021F}, 2, 400, 0, 200, sg, sp, u)
        Assert.Equal({0.78, 0.58}, {Math.Round(sg, 4), Math.Round(sp, 4)})    ' saturated below 200
        Main_Mod.CalcPress({0F, 200F, 300F}, {0, 0.0018F, 0.0019F}, {0, 0.002F, 0.0021F}, 2, 400, 0.3, 0, sg, sp, u)
        Assert.Equal({0.74, 0.44, 0.3}, {Math.Round(sg, 4), Math.Round(sp, 4), Math.Round(u, 4)})
    End Sub

End Class
