Imports Xunit
Imports DYNAMIC

' Correlations screen (FRM_Correlazioni), its table options (FRM_OPZS) and the rules of the soil
' correlation modules. The tree keys are hidden strings (""), so every node of the tree
' has the same key; the screen's own steps are called with the node the tree then passes.
Public Class CorrelationTests

    ' One test (P1) with layers of the given kinds, Nspt 10, 14, 18... down to 1, 2, 3... m. The
    ' program's defaults come from Open_Setup, as at start (there is no setup file: its name is hidden).
    Private Shared Sub OneTest(ParamArray tipi As Short())
        CalculationTests.LicenceAsSubMain()
        Main_Mod.RefresH_Unita(1)
        Module_Setup.SetupGenerale.Initialize()
        Module_Setup.Open_Setup()
        Dim s(tipi.Length) As Main_Mod.Strato
        For i = 1 To tipi.Length
            s(i).TipoTerr = tipi(i - 1) : s(i).z = i : s(i).NsptMedio = 6 + 4 * i : s(i).NsptMedioC = s(i).NsptMedio : s(i).Sigmap = 0.2F * i : s(i).GammaAssegnato = 1.9F
        Next
        Dim p As New Main_Mod.ProvaSCPT With {.Tipo = 100, .SiglaProva = "P1", .Prof = tipi.Length, .strati = s}
        Main_Mod.ProvaX = {New Main_Mod.ProvaSCPT, p}
        Main_Mod.ProvaXPasso = {New Main_Mod.ProvaSCPT, New Main_Mod.ProvaSCPT}
        Main_Mod.Provacorrente = 1
    End Sub

    <Fact>
    Public Sub GranularLayersTakeTheDefaultAuthorsAndFillTheReportTables()
        OneTest(1, 1)
        Dim f As New FRM_Correlazioni
        f.Show()
        ' SetCorrelaz defaults: friction angle after Sowers (3), 11 granular tables in the report.
        Assert.Equal(3, CInt(Module_Setup.SetCorrelaz.Correlaz_Incoerenti_Fi))
        Assert.Equal(11, f.TXTR.Tables.Count)
        Assert.Equal(CStr(Module_Incoerenti.Fi_Sowers(14)), f.TXTR.Tables.GetItem(16).Cells.GetItem(3, 6).Text)
        ' "Delete table" (mnucalcellatabella) removes the table at the cursor.
        f.TXTR.Select(f.TXTR.Text.IndexOf(vbTab), 0)
        f.mnucalcellatabella.PerformClick()
        Assert.Equal(10, f.TXTR.Tables.Count)
        f.Close()
        Assert.Equal({CStr(Module_Incoerenti.Fi_Sowers(10)), CStr(Module_Incoerenti.Fi_Sowers(14))}, Main_Mod.ProvaX(1).strati.Skip(1).Select(Function(x) x.P_Incoerenti.Angolo_Attrito).ToArray())
    End Sub

    <Fact>
    Public Sub TreeNodeListsCohesiveLayersAndAuthorStepsFillTheGrid()
        OneTest(2, 1, 3)
        Using f As New FRM_Correlazioni
            f.Show()
            ' With "" keys every node hangs under the test's root and opens the cohesive list.
            f.Trv.SelectedNode = f.Trv.Nodes(0).Nodes(1)
            Assert.Equal("1 3 ", f.FG2(1, 1) & " " & f.FG2(2, 1) & " " & f.FG2(3, 1))
            ' Per-author steps, with the node names they select on.
            f.TerreniCoesivi_Click(f.FG2, New Windows.Forms.TreeNode With {.Name = "Terzaghi-Peck"})
            Dim n = CSng(f.FG2(2, 3))                                          ' layer 3's Nspt, scaled in trial
            Assert.Equal(Formatta(Module_Coesivi.Cu_TerZaghiPecK(n, 4), "###,##0.0"), CStr(f.FG2(2, 8)))
            f.TerreniIncoerenti_Click(f.FG2, New Windows.Forms.TreeNode)
            Assert.Equal(Module_Incoerenti.Densita_Gibbs(18, 0.6F), CSng(f.FG2(2, 6)))
        End Using
    End Sub

    <Fact>
    Public Sub SendCorrelationWritesTheCellIntoLayerAndReportAndCloseCopiesBack()
        OneTest(1, 1)
        Dim f As New FRM_Correlazioni
        f.Show()
        ' The granular list and Txtparent (the parent node's key) come from nodes whose keys are
        ' hidden: here the layer numbers and the name the handler looks for.
        f.FG2(1, 1) = "1" : f.FG2(2, 1) = "2"
        f.TerreniIncoerenti_Click(f.FG2, New Windows.Forms.TreeNode)
        f.Txtparent.Text = "Densita' relativa" : f.Textmetodo.Text = "Gibbs"
        f.FG2.Row = 2 : f.FG2.Col = 6
        f.mnuinviacorrelazione.PerformClick()
        Dim dr = Module_Incoerenti.Densita_Gibbs(14, 0.4F)
        Assert.Equal(Format(dr, "0.0"), f.TXTR.Tables.GetItem(Module_Report.TableIncoerentiID.Densita).Cells.GetItem(3, 6).Text)
        f.Close()
        With Main_Mod.ProvaX(1).strati(2).P_Incoerenti
            Assert.Equal({dr, 0}, {.Densita, CSng(Main_Mod.ProvaX(1).strati(1).P_Incoerenti.Densita - Module_Incoerenti.Densita_Gibbs(10, 0.2F))})
            Assert.Equal("Gibbs", .Correlazione.Densita)
        End With
    End Sub

    <Fact>
    Public Sub HoustonPutsEachValueOnItsOwnLayersRow()
        OneTest(3, 2)
        Using f As New FRM_Correlazioni
            f.Show()
            f.Trv.SelectedNode = f.Trv.Nodes(0).Nodes(1)                      ' rows 1 and 2: the mixed layer, then the cohesive one
            f.TerreniCoesivi_Click(f.FG2, New Windows.Forms.TreeNode With {.Name = "Houston"})
            Assert.Equal(Formatta(Module_Coesivi.Cu_Houston(CSng(f.FG2(2, 3))), "###,##0.0"), CStr(f.FG2(2, 5)))
        End Using
    End Sub

    <Fact>
    Public Sub SendingAFrictionAngleFromTheLayerNumberColumnKeepsTheAngle()
        OneTest(1, 1)
        Dim f As New FRM_Correlazioni
        f.Show()
        f.FG2(1, 1) = "1" : f.FG2(2, 1) = "2"
        f.Txtparent.Text = "Angolo d'Attrito di Punta" : f.Textmetodo.Text = "x"
        f.FG2.Row = 2 : f.FG2.Col = 1
        f.mnuinviacorrelazione.PerformClick()
        f.Close()
        Assert.Equal(CStr(Module_Incoerenti.Fi_Sowers(14)), CStr(Main_Mod.ProvaX(1).strati(2).P_Incoerenti.Angolo_Attrito))
    End Sub

    <Fact>
    Public Sub TableOptionsShowAndStoreColumnWidths()
        OneTest(1)
        Module_Setup.OpzTabellaSintetica.ColonneW(3) = 7
        Using o As New FRM_OPZS
            o.Show()
            Assert.Equal("7", o._Text1_3.Text)
            o._Text1_1.Text = "3.5" : o.Check1.Checked = True
            o.Cmdok.PerformClick()
        End Using
        Assert.Equal({3.5F, 7.0F}, {Module_Setup.OpzTabellaSintetica.ColonneW(1), Module_Setup.OpzTabellaSintetica.ColonneW(3)})
        Assert.True(Module_Setup.OpzTabellaSintetica.AdattaPagina)
    End Sub

    <Fact>
    Public Sub MalcevAngleIsZeroWithoutEffectiveStress()
        Assert.Equal(29.85F, Module_Incoerenti.Fi_Malcev(20, 1, 1.9F, 1), 2)
        Assert.Equal(0F, Module_Incoerenti.Fi_Malcev(20, 1, 1.9F, 0))      ' log10(0) was taken anyway
        Assert.Equal(0F, Module_Incoerenti.Fi_Malcev(0, 1, 1.9F, 1))       ' negative angle clamped
    End Sub

    <Fact>
    Public Sub GranularThresholdsAndDepthBranches()
        Assert.Equal(0F, Module_Incoerenti.Fi_Schmertmann(10, 2, 1.9F, 1, 1))                ' Tipo 1 needs N > 10
        Assert.Equal(38.08F, Module_Incoerenti.Fi_Schmertmann(20, 2, 1.9F, 1, 1), 2)         ' 28 + 0.14 Dr(Meyerhof)
        Assert.Equal(0F, Module_Incoerenti.Fi_Schmertmann(12, 2, 1.9F, 6, 1))                ' Tipo 6 needs N > 12
        Assert.Equal(49.03F, Module_Incoerenti.Densita_Bazara(10, 3, 1.8F), 2)               ' γz < 7.32
        Assert.Equal(Math.Round(Math.Sqrt(10 / (20 * 3.65)) * 100, 2), Module_Incoerenti.Densita_Bazara(10, 8, 1), 2)
        Assert.Equal({90.0F, 0F}, {Module_Incoerenti.Qc_Robertson_INC(20, 4), Module_Incoerenti.Qc_Robertson_INC(20, 5)})
        Assert.Equal(0F, Module_Incoerenti.Fi_Shioi(0, 1))
        ' Unit weights follow SetCorrelaz's Gamma choice; another value leaves the layers as they are.
        Dim s(1) As Main_Mod.Strato
        s(1).NsptMedioC = 20
        Module_Setup.SetCorrelaz.Correlaz_Incoerenti_Gamma = 2
        Module_Incoerenti.Incoerenti_Calcolo_PUV(s)
        Assert.Equal(Module_Incoerenti.IPeso_Terzaghi_Peck(20), s(1).P_Incoerenti.Peso_unita_di_volume)
        Module_Setup.SetCorrelaz.Correlaz_Incoerenti_Gamma = 3
        s(1).P_Incoerenti.Peso_unita_di_volume = 0
        Module_Incoerenti.Incoerenti_Calcolo_PUV(s)
        Assert.Equal(0F, s(1).P_Incoerenti.Peso_unita_di_volume)
    End Sub

    <Fact>
    Public Sub CohesiveUnitWeightsAndAllAuthorsTables()
        Assert.Equal({1.91F, 1.92F, 2.09F, 2.5F}, {Module_Coesivi.C_Gamma(10), Module_Coesivi.C_GammaSaturo(10), Module_Coesivi.C_GammaSaturo(20), Module_Coesivi.C_GammaSaturo(100)})
        Dim g, gs As Single
        Module_Coesivi.Coesivi_Calcolo_PesoVolume_Bowles(110, g, gs)
        Assert.Equal(g, gs)                                                               ' saturated never below natural
        ' "All authors" fills the comparison table and leaves the layers' own values.
        Dim s(1) As Main_Mod.Strato
        s(1).NsptMedio = 10 : s(1).P_Coesivi.Ey = -1
        Module_Coesivi.Coesivi_Calcolo_Ey(s, Module_Coesivi.Method_Ey.Tutti)
        Assert.Equal(-1.0F, s(1).P_Coesivi.Ey)
        Assert.Equal(Module_Coesivi.E_Apollonia(10), CSng(Module_Coesivi.TCEY(2, 1, 1)))
    End Sub

    <Fact>
    Public Sub BiedermannHeavyProbeAndCohesiveSoilBranches()
        Dim w1 = "", w2 = "", e As Single
        Module_EDOM_BIEDERMANN.Edom_Biedermann(0, 1, 10, 30, 0, 5, 20, 100, w1, w2, e)
        Assert.Equal(249 * Math.Log10(5) + 161, CDbl(w1), 3)
        Module_EDOM_BIEDERMANN.Edom_Biedermann(1, 0, 10, 30, 10, 0, 20, 100, w1, w2, e)
        Assert.Equal({"70", "0.6"}, {w1, w2})
        Assert.Equal(7000 * 0.7 ^ 0.6, e, 0)
        Module_EDOM_BIEDERMANN.Edom_Biedermann(1, 1, 10, 30, 0, 5, 20, 100, w1, w2, e)
        Assert.Equal("80", w1)
        Module_EDOM_BIEDERMANN.Edom_Biedermann(1, 0, 10, 40, 10, 0, 20, 100, w1, w2, e)
        Assert.Equal(0F, e)                                                               ' liquid limit over 35
        Assert.Equal(30.0, CDbl(Module_EDOM_BIEDERMANN.NsptToN10(30, 1, 0)))               ' 21 > 18: plain Nspt
        Assert.Equal(12.0, CDbl(Module_EDOM_BIEDERMANN.NsptToN10(12, 0, 1)))
    End Sub

End Class
