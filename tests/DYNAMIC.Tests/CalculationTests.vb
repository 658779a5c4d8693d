Imports Xunit
Imports DYNAMIC

' Calculation screens of 001 and the rules they rest on.
Public Class CalculationTests

    ' One test with one 20 cm-step instrument (Id 7) and five readings of 10 blows down to 1 m.
    ''' <summary>The licence objects as Sub Main makes them: no licence, so the screens open in trial, under DemoOverlay.</summary>
    Friend Shared Sub LicenceAsSubMain()
        ClassPub.Aggiornamenti = New Class_Aggiornamenti_SenzaClickOnce("", "", 19)
        ClassRegistrazione.LicenzaGPA_WP = New RenbeRel.Class_WPActivation()
        ClassRegistrazione.LicenzaGPA_WP.Init(ClassPub.Aggiornamenti.ProductID, "", "", "")
        With ClassRegistrazione.LicenzaGPA_WP : .version = "1.0" : .KeyRegSoft_DTR = 180 : .keysoft = ClassPub.Aggiornamenti.KeyReg : End With
    End Sub

    Private Shared Sub OneTest()
        LicenceAsSubMain()
        Main_Mod.RefresH_Unita(1)
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct, New Main_Mod.StrumentiStruct With {.Id = 7, .Passo = 20, .PesoMaglio = 30, .Volata = 20, .Areap = 10, .Pesoaste = 2.4F, .LunghezzaAste = 1, .ProfGiunzPrimaAsta = 0.8F}}
        Dim p As New Main_Mod.ProvaSCPT With {.Tipo = 100, .SiglaProva = "P1", .Prof = 1, .StrumentoID = 7, .NColpi = {0, 10, 10, 10, 10, 10}}
        p.Initialize()
        Main_Mod.ProvaX = {New Main_Mod.ProvaSCPT, p}
        Main_Mod.Provacorrente = 1
    End Sub

    ' Runs act while a timer closes each modal dialog it raises (message boxes over hidden-key settings)
    ' unless answer, given, deals with it.
    Friend Shared Sub Quiet(act As Action, Optional answer As Func(Of Windows.Forms.Form, Boolean) = Nothing)
        Using t As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each d In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(x) x.Modal).ToArray()
                                       If answer Is Nothing OrElse Not answer(d) Then d.Close()
                                   Next
                               End Sub
            t.Start() : act() : t.Stop()
        End Using
    End Sub

    <Fact>
    Public Sub CohesiveUndrainedStrengthFollowsGroupAndBlowBranches()
        Assert.Equal(0.438F, Module_Coesivi.Cu_TerZaghiPecK(7, 1), 3)   ' N < 8: 1.25 N / 20
        Assert.Equal(0.54F, Module_Coesivi.Cu_TerZaghiPecK(8, 1), 4)    ' N >= 8: 1.35 N / 20
        Assert.Equal(0F, Module_Coesivi.Cu_TerZaghiPecK(8, 9))          ' unlisted group
        Assert.Equal(0.975F, Module_Coesivi.Cu_Sanglerat(10, 1), 3)
        Assert.Equal(0F, Module_Coesivi.Cu_Begemann(2, 2, 5))           ' negative clamped
        Assert.Equal(0.4445F, Module_Coesivi.Cu_Houston(0), 3)          ' constant term at N = 0
        ' Per layer, the screen's Terzaghi-Peck choice writes each layer from its own NsptMedio.
        Dim s(2) As Main_Mod.Strato
        s(1).NsptMedio = 7 : s(2).NsptMedio = 20
        Module_Coesivi.Coesivi_Calcolo_Cu(s, Module_Coesivi.Method_Cu.TERZAGHIPECK)
        Assert.Equal({Nothing, "0.438", "1.35"}, s.Select(Function(x) x.P_Coesivi.Cu).ToArray())
    End Sub

    <Fact>
    Public Sub GranularDensityAndFrictionFromN160()
        Assert.Equal(45.88F, Module_Incoerenti_N160.Densita_Skempton_N160(20, 1), 2)
        Assert.Equal(0F, Module_Incoerenti_N160.Densita_Skempton_N160(20, 3))
        ' Sand in general, in percent like clean sand: N = 20 at 1 kg/cm² gives 100·√(20·√(98/98.07)/60.24).
        Assert.Equal(57.61F, Module_Incoerenti.Densita_Skempton(20, 1, 2), 2)
        Assert.Equal(26.4F, Module_Incoerenti_N160.FiN160_Kulhawy_Mayne(0), 2)
        Assert.Equal(40F, Module_Incoerenti_N160.FiN160_Hutanaka_Uchida(20), 2)
        Dim s(1) As Main_Mod.Strato
        s(1).NsptMedioC = 20 : s(1).Sigmap = 1
        Module_Incoerenti.Incoerenti_Calcolo_Dr(s, Module_Incoerenti.MethodI_Densita.Tutti)
        Assert.Equal(CStr(Module_Incoerenti.Densita_Gibbs(20, 1)), Module_Incoerenti.TIDE(1, 1, 1))
        Assert.Null(Module_Incoerenti.TIDE(5, 1, 1))
    End Sub

    <Fact>
    Public Sub BiedermannModulusRangesAndBlowConversion()
        Assert.Equal(20.0, CDbl(Module_EDOM_BIEDERMANN.NsptToN10(20, 0, 0)))   ' 19 > 15 falls back to Nspt
        Assert.Equal(17.5, CDbl(Module_EDOM_BIEDERMANN.NsptToN10(25, 1, 0)), 3)
        Dim w1 = "", w2 = "", e As Single
        Assert.True(Module_EDOM_BIEDERMANN.Edom_Biedermann(0, 0, 10, 30, 10, 0, 20, 100, w1, w2, e))
        Assert.InRange(e, 23840.0F, 23850.0F)                            ' 285 * 100 * 0.7^0.5
        Module_EDOM_BIEDERMANN.Edom_Biedermann(1, 0, 20, 30, 10, 0, 20, 100, w1, w2, e)
        Assert.Equal(0F, e)                                              ' Ip > 10: no exponent
        Module_EDOM_BIEDERMANN.Edom_Biedermann(0, 0, 10, 30, 60, 0, 20, 100, w1, w2, e)
        Assert.Equal(0F, e)                                              ' N10L outside 4..50
    End Sub

    <Fact>
    Public Sub ShallowFoundationMethodsClampDepthFactorAndWater()
        Dim cd, cw, ced, q As Single, c As String = "", a As String = ""
        Module_PortanzaMod.TERZAGHI_PECK(2, 4, 2, 1, 20, 3, cd, cw, ced, q, a)
        Assert.Equal({0.75F, 2.0F}, {cd, cw})                            ' deep: Cd clamp; water above base
        Module_PortanzaMod.MEYERHOF(2, 1, 2, 5, 20, 3, cd, cw, c, q, a)
        Assert.Equal(0.875F, cd)
        Assert.Equal(3.6332, q, 3)
        Assert.Equal(1.9267, CDbl(c), 3)
        Module_PortanzaMod.PECK_BAZARAA(2, 1, 2, 5, 0.2, 20, 3, cd, cw, c, q, a)
        Assert.Equal(1.0F, cw)                                           ' Peso*Quota < 0.732 branch
        Assert.Equal(1 / (2.6 / (80 / (1 + 4.097 * 0.4)) * 3.02457 * (1 - 0.4 * Math.Sqrt(2 / 3)) * 0.8), q, 2)
        Module_PortanzaMod.BURLAND(1.5, 1, 2, 5, 20, 3, cd, cw, c, q, a)
        Assert.Equal("00", c)                                            ' only exact table widths
        Module_PortanzaMod.MEIGH_HOBBS(9, 2, 1, 2, 5, 20, 3, cd, cw, c, q, a)
        Assert.Equal("00", c)                                            ' type outside 1..8
    End Sub

    <Fact>
    Public Sub BurlandTakesAMeanCountOfExactlyThirtyInItsTopBand()
        Dim cd, cw, q As Single, c As String = "", a As String = ""
        Module_PortanzaMod.BURLAND(2, 1, 2, 5, 30, 3, cd, cw, c, q, a)
        Assert.NotEqual("00", c)                                         ' both settlement factors found
    End Sub

    <Fact>
    Public Sub PileCapacityAndZeroSafetyFactor()
        Dim ql, qp, qa As Single
        Module_PortanzaMod.QProfonde(0.6, 10, 20, 15, 3, 2, ql, qp, qa)
        Assert.Equal({56.5, 226.2, 96.6}, {Math.Round(ql, 1), Math.Round(qp, 1), Math.Round(qa, 1)})
        ql = -1
        Module_PortanzaMod.QProfonde(0.6, 10, 20, 15, 0, 2, ql, qp, qa)
        Assert.Equal(-1.0F, ql)
    End Sub

    <Fact>
    Public Sub SoilCategoryFromShearWaveVelocity()
        Dim t(5) As Module_CategorieSuolo.TipoTerreno
        Dim lim = {0, 800, 360, 180, 100}
        For i = 1 To 5
            t(i).Categoria = "ABCDE".Substring(i - 1, 1)
            If i <= 4 Then t(i).Vs30.Min = lim(i)
            If i >= 2 AndAlso i <= 4 Then t(i).Vs30.max = lim(i - 1)
        Next
        Assert.Equal("B", Module_CategorieSuolo.CategoriaNTC2018(500, t, False))
        Assert.Equal("E", Module_CategorieSuolo.CategoriaNTC2018(250, t, True))   ' C on substrate
        Assert.Equal("", Module_CategorieSuolo.CategoriaNTC2018(90, t, False))
        Assert.Equal("", Module_CategorieSuolo.CategoriaNTC2018(0, t, False))                ' message id (hidden)
        ' NTC2008/EC8 table: Vs30 rows override in turn, Nspt stops at the first match, Cu lets row 6 win.
        Dim c(7) As Module_CategorieSuolo.TipoTerreno
        For i = 1 To 7 : c(i).Categoria = {"", "A", "B", "C", "D", "E", "S1", "?"}(i) : Next
        c(1).Vs30.Min = 800 : c(2).Vs30.Min = 360 : c(2).Vs30.max = 800 : c(4).Vs30.max = 180 : c(6).Vs30.max = 100
        c(2).Nstp.Min = 50 : c(3).Nstp.Min = 15 : c(3).Nstp.max = 50 : c(4).Nstp.max = 15
        c(4).Cu.max = 70 : c(6).Cu.Min = 10 : c(6).Cu.max = 20
        Module_CategorieSuolo.TerrenoCategoria = c
        Dim g = Function(v As Double, b As Module_CategorieSuolo.BaseCalcolo) CStr(Module_CategorieSuolo.GetCategoria(v, b))
        Assert.Equal({"B", "S1", "?", "B", "C", "D", "S1"}, {g(500, 1), g(90, 1), g(250, 1), g(60, 2), g(20, 2), g(30, 3), g(15, 3)})
    End Sub

    <Fact>
    Public Sub SeismicBetaFollowsTheKindOfWork()
        Dim betas = Function(kind As Short) As Double()
                        Module_ParametriSismici.ParametriSismici.TipoOperaOSP = kind
                        Module_ParametriSismici.CalcoloParametri(0)
                        Return Module_ParametriSismici.ParametriSismici.SL.Skip(1).Take(4).Select(Function(x) Math.Round(x.beta, 3)).ToArray()
                    End Function
        Module_ParametriSismici.ParametriSismici = New Module_ParametriSismici.ParametriSismiciStruct With {.SL = Enumerable.Repeat(New Module_ParametriSismici.StatoLimite With {.ag = 2.943}, 11).ToArray(), .Us = 0.03, .AltezzaParatia = 100}
        Assert.Equal({1, 0.47, 0.38, 1}, betas(4))                         ' front of excavation
        Assert.Equal({0.55, 0.55, 0.55, 0.55}, betas(3))                   ' sheet pile, NTC2008 table
        Assert.Equal({0.68, 0.68, 0.68, 0.68}, betas(6))                   ' sheet pile, NTC2018 log fit
        Assert.Equal({0.31, 0.31, 0.31, 0.31}, betas(1))                   ' wall, ag/g 0.3
        Module_ParametriSismici.ParametriSismici.MuriNoSpostamento = 1
        Assert.Equal({1, 1, 1, 1}, betas(1))                               ' wall that cannot move
    End Sub

    <Fact>
    Public Sub LiquefactionCriticalBlowsComeFromTheSaturatedPartOfTheLayer()
        OneTest()
        With Main_Mod.ProvaX(1)
            .PreseFalda = True : .Qfalda = {New Main_Mod.QuoteFd, New Main_Mod.QuoteFd With {.Qi = 2, .Qs = 10}}
            .strati = {New Main_Mod.Strato, New Main_Mod.Strato With {.z = 1.6}, New Main_Mod.Strato With {.z = 4}, New Main_Mod.Strato With {.z = 6}}
        End With
        Dim n As Single = -1, a = ""
        Dim crit = Function(layer As Short, kind As Short) As Single
                       Module_PortanzaMod.LiqueFazione(1, layer, 1, 0, kind, n, a)
                       Return n
                   End Function
        Assert.Equal(-1.0F, crit(1, 1))                                   ' water table below the layer
        Assert.Equal(6.75F, crit(2, 1), 3)                                 ' water from 2 m to the base at 4 m
        Assert.Equal(27.0F, crit(2, 4), 3)
        Assert.Equal(12.75F, crit(3, 2), 3)                                ' layer wholly under water: 4 m below 2 m
        Main_Mod.ProvaX(1).PreseFalda = False : n = -1
        Assert.Equal(-1.0F, crit(3, 2))
    End Sub

    <Fact>
    Public Sub DynamicResistanceAndVerticalStress()
        OneTest()
        Dim chi, rdcr, rd, pamm, pr As Single
        Main_Mod.ResDinamic_Pamm(1, 2, 0.5, 10, 10, chi, rdcr, rd, pamm, pr)
        Assert.Equal(18000 / 648.0, rd, 3)                              ' Q²h / (Ap Ck/N (Q + Ma t1))
        Assert.Equal({rd / 2, rd * chi / 2}, {pamm, pr})
        Assert.Equal(0.80859, Main_Mod.ChiF(13, 0), 4)
        Main_Mod.ResDinamic_Pamm(1, 2, 1.5, 10, 10, chi, rdcr, rd, pamm, pr)
        Assert.Equal(18000 / 696.0, rd, 3)                              ' below the joint at 0.8 m: two rods
        Main_Mod.ResDinamic_Pamm(1, 2, 0.5, 10, 0, chi, rdcr, rd, pamm, pr)
        Assert.Equal(0F, rd)
        ' Two layers (200 and 300 cm), water at 100 cm, point at 400 cm; weights in kg/cm³.
        Dim sg, sp, u As Single
        Main_Mod.CalcPress({0F, 200F, 300F}, {0, 0.0018F, 0.0019F}, {0, 0.002F, 0.0021F}, 2, 400, 0, 100, sg, sp, u)
        Assert.Equal({0.8, 0.5}, {Math.Round(sg, 4), Math.Round(sp, 4)})
        Main_Mod.CalcPress({0F, 200F, 300F}, {0, 0.0018F, 0.0019F}, {0, 0.002F, 0.0021F}, 2, 600, 0, 100, sg, sp, u)
        Assert.Equal(0F, sg)                                             ' below the last layer
    End Sub

    <Fact>
    Public Sub PressureScreenFillsGridFromTheReadings()
        OneTest()
        Main_Mod.DatiG_Coeff_Sicurezza = 2
        Using f As New FRM_PRESSIONI
            f.Show()
            Dim chi, rdcr, rd, pamm, pr As Single
            Main_Mod.ResDinamic_Pamm(1, 2, 0.4, 5, 10, chi, rdcr, rd, pamm, pr)
            Assert.Equal(Format(pr, "##0.00"), CStr(f.Fg2(2, 2)))          ' reduced allowable pressure
            Assert.Equal(2, f.ChartControl.Series.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ShallowFoundationScreenComputesAndStoresInFondaz()
        OneTest()
        Module_PortanzaMod.Fondaz = {New Module_PortanzaMod.Fondazione, New Module_PortanzaMod.Fondazione With {
            .Larghezza = 2, .Immorsamento = 1, .PesoMedio = 2, .ProfFalda = 5, .NsptMedio = 20, .PressAmmisSub = 3}}
        Dim cd, cw, ced, q As Single, c As String = "", a As String = ""
        Using f As New FRM_PortanzaFondazSup
            f.Show()
            Dim pick = Function(k As String) f.Trv.Nodes.Find(k, True)(0)
            f.Trv.SelectedNode = pick("terz.Meigh&Hobbs")                  ' the Terzaghi-Peck node
            Module_PortanzaMod.TERZAGHI_PECK(2, 1, 2, 5, 20, 3, cd, cw, ced, q, a)
            Assert.Equal(Format(q, "0.0000"), f._Textr1_4.Text)
            f.Trv.SelectedNode = pick("BurlandBerry")
            Module_PortanzaMod.BURLAND(2, 1, 2, 5, 20, 3, cd, cw, c, q, a)
            Assert.Equal(c, f._Textr1_3.Text)
            ' The user chooses the method by double-clicking it.
            GetType(Windows.Forms.TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.Trv, {New Windows.Forms.TreeNodeMouseClickEventArgs(pick("Meyerhof"), Windows.Forms.MouseButtons.Left, 2, 0, 0)})
            f.Trv.SelectedNode = pick("Meyerhof")
            f._Command1_1.PerformClick()
        End Using
        With Module_PortanzaMod.Fondaz(1)
            Assert.Equal("Meyerhof", .OutNomecorrelazione)
            Assert.Equal({0.875, 3.6332}, {Math.Round(.OutCdImmorsamento, 4), Math.Round(.OutTensioneAmm, 4)})
        End With
    End Sub

    <Fact>
    Public Sub ShallowFoundationSptViewHasARowForEveryLayer()
        OneTest()
        Module_PortanzaMod.Fondaz = New Module_PortanzaMod.Fondazione(1) {}
        Using f As New FRM_PortanzaFondazSup
            Dim n = f.FG2.Rows.Count                                         ' as many layers as the grid has rows
            Main_Mod.ProvaX(1).Qfalda = {New Main_Mod.QuoteFd} : Main_Mod.ProvaX(1).strati = Enumerable.Range(0, n + 1).Select(Function(i) New Main_Mod.Strato With {.z = i, .TipoTerr = 1}).ToArray()
            f.Show()
            GetType(Windows.Forms.TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.Trv, {New Windows.Forms.TreeNodeMouseClickEventArgs(f.Trv.Nodes.Find("SPT", True)(0), Windows.Forms.MouseButtons.Left, 1, 0, 0)})
            Assert.EndsWith(" " & n, CStr(f.FG2(n, 0)))
        End Using
    End Sub

    <Fact>
    Public Sub ShallowFoundationOkWithAGroupNodeStoredAsksForAMethod()
        OneTest()
        Module_PortanzaMod.Fondaz = {New Module_PortanzaMod.Fondazione, New Module_PortanzaMod.Fondazione With {.CorrelazioneUsare = -2}}
        Using f As New FRM_PortanzaFondazSup
            f.Show()
            Quiet(Sub() f._Command1_1.PerformClick())
            Assert.True(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PileScreenStoresCapacityInFondazP()
        Module_PortanzaMod.FondazP = {New Module_PortanzaMod.FondazProfonde, New Module_PortanzaMod.FondazProfonde With {
            .Lunghezza = 10, .Diametro = 1.2, .NsptMedioP = 40, .NsptMedioL = 15, .CoefP = 3, .CoefL = 2}}
        OneTest()
        Using f As New FRM_PortFondaProF
            f.Show()
            f.cmdok.PerformClick()
        End Using
        Dim ql, qp, qa As Single
        Module_PortanzaMod.QProfonde(1.2, 10, 40, 15, 3, 2, ql, qp, qa)   ' point 1809.56, shown as "1,809.56"
        With Module_PortanzaMod.FondazP(1)
            Assert.Equal({CSng(Math.Round(ql, 2)), CSng(Math.Round(qp, 2)), CSng(Math.Round(qa, 2))}, {.PortanzaL, .PortanzaP, .Qamm})
        End With
    End Sub

    <Fact>
    Public Sub CorrelationScreenComputesLayersWithDefaultsAndCopiesThemBack()
        OneTest()
        Module_Setup.SetCorrelaz.Correlaz_Coesivi_Cu = Module_Coesivi.Method_Cu.Begemann    ' Setup_Dinamic's default
        Dim s(1) As Main_Mod.Strato
        s(1).TipoTerr = Main_Mod.COESIVO : s(1).NsptMedio = 20 : s(1).z = 2 : s(1).GammaAssegnato = 1
        Main_Mod.ProvaX(1).strati = s
        Dim f As New FRM_Correlazioni
        f.Show()
        f.Close()
        ' No licence: the screen scales NsptMedio by Rnd() before computing, and Cu follows that count.
        With Main_Mod.ProvaX(1).strati(1)
            Assert.True(.NsptMedio < 20)
            Assert.Equal(CStr(Module_Coesivi.Cu_Begemann(.NsptMedio, 1, 2)), .P_Coesivi.Cu)
        End With
    End Sub

    <Fact>
    Public Sub ClassificationPerLayerFromThePlanGivesVseqToProvaXCatAndReport()
        OneTest()
        Main_Mod.Strumenti(1).Coefcorrelaznspt = 1.5F
        Main_Mod.ProvaX(1).strati = {New Main_Mod.Strato, New Main_Mod.Strato With {.z = 0.4, .TipoTerr = 2}, New Main_Mod.Strato With {.z = 1, .TipoTerr = 1}}
        Module_CategorieSuolo.ProvaXCat = {New Module_CategorieSuolo.ProvaCategoriaSuolo With {.NColpi = {0}}}
        Module_CategorieSuolo.CategoriaSuoloNormativa = 1
        Dim report = ""
        Using plan As New FRM_DISEGNO
            Quiet(Sub() plan.mnucategoriasustratigrafia_Click(Nothing, EventArgs.Empty), Function(d)
                    Dim f = TryCast(d, FRM_CLASSIFICAZIONE)
                    If f Is Nothing Then Return False
                    f.PushButtonPrint.PerformClick()
                    report = Module_ReportPub.cStampa.getTxTextControl.Text
                    Module_ReportPub.cStampa.getTxTextControl.FindForm().Dispose()
                    f.PushButton1.PerformClick()
                    Return True
                End Function)
        End Using
        ' 10 blows x 1.5 in each layer; Vs at each layer's centre (0.2 and 0.7 m); no bedrock: the last Vs down to 30 m.
        With Module_CategorieSuolo.ProvaXCat(1)
            Assert.Equal({0F, 15, 15}, .Nspt)
            Dim v = {0, 0.2F, 0.7F}.Select(Function(z) CSng(Math.Round(Module_Incoerenti.IVelocitaondeTaglio(15, z, 1).x, 2))).ToArray()
            Assert.Equal(v, .VS)
            Assert.Equal(30 / (0.4 / v(1) + 29.6 / v(2)), .Vs30, 2)
            Assert.Contains(CStr(.Vs30), report)
        End With
    End Sub

    <Fact>
    Public Sub ClassificationScreenNtc2018SavesVseqIntoProvaXCat()
        OneTest()
        Module_CategorieSuolo.LoadTerrenoCategoria(Module_CategorieSuolo.TerrenoCategoria)
        Module_CategorieSuolo.LoadTerrenoCategoriaNTC2018(Module_CategorieSuolo.TerrenoCategoriaNTC2018)
        Module_CategorieSuolo.CategoriaSuoloNormativa = 1
        Dim n = New Single(2) {}
        For Each bedrockBase As Single In {12, 30, 40}
            Module_CategorieSuolo.ProvaXCat = {New Module_CategorieSuolo.ProvaCategoriaSuolo, New Module_CategorieSuolo.ProvaCategoriaSuolo With {
                .Id = 1, .ParamGeotecAssegnati = 1, .z = {0, 8, bedrockBase}, .VS = {0, 250, 900}, .NColpi = n, .Nspt = n.Clone(), .Cu = n.Clone(), .Tipo = n.Clone(),
                .CoefCorrelazione = n.Clone(), .IndiceOthaGoto = n.Clone(), .IndiceEtaDeposito = n.Clone(), .IndiceAutoreCu = n.Clone(), .Descrizione = New String(2) {}, .TipoDescrizione = New String(2) {}}}
            Dim heq = ""
            Quiet(Sub()
                      Dim f As New FRM_CLASSIFICAZIONE
                      f.Show()
                      heq = f.Label1.Text
                      f.PushButton1.PerformClick()
                  End Sub)
            ' 0-8 m at 250 m/s over 900 m/s bedrock from 8 m, whether its base is above, at or below 30 m:
            ' Vs,eq = 250 over Heq = 8 (the label's caption is a hidden string, so it shows the number alone).
            Assert.Equal(250.0F, Module_CategorieSuolo.ProvaXCat(1).Vs30)
            Assert.Equal("8", heq)
            Assert.Equal(Module_CategorieSuolo.ProvaXCat(1).CategoriaSuolo, Main_Mod.ProvaX(1).Note2)
        Next
    End Sub

    <Fact>
    Public Sub ClassificationReportPrintsAnUnlistedCategoryOnce()
        ReportsExportsOptionsTests.Impostazioni()
        Dim n = New Single(1) {}
        Module_CategorieSuolo.ProvaXCat = {New Module_CategorieSuolo.ProvaCategoriaSuolo, New Module_CategorieSuolo.ProvaCategoriaSuolo With {
            .SiglaProva = "P1", .CategoriaSuolo = "S2", .z = {0, 5}, .VS = {0, 150}, .NColpi = n, .Tipo = n.Clone(), .Descrizione = New String(1) {}, .TipoDescrizione = New String(1) {}}}
        Dim tx As New TXTextControl.TextControl()
        Module_ReportPub.cStampa = New Dormeto.Report.ClassPrintReport(tx)
        Module_Report.StampaStimaCategoriaNTC2018(tx, 1, "", "S2")
        ' S2 is none of the five listed categories: its line is printed once, with no description line after it.
        Assert.Single(tx.Text.Split(CChar(vbLf)).Where(Function(l) l.Contains("S2")))
    End Sub

    <Fact>
    Public Sub BiedermannScreenStartsFromTheFirstLayerAndComputes()
        OneTest()
        Dim s(1) As Main_Mod.Strato
        s(1).TipoTerr = 1 : s(1).NsptMedio = 10
        Main_Mod.ProvaX(1).strati = s
        Module_EDOM_BIEDERMANN.EdomBiedermannDati = New Module_EDOM_BIEDERMANN.Edom_Biedermann_STR
        Using f As New FRM_EDOM_BIEDERMANN
            f.Show()
            f.Command2.PerformClick()
            f.cmd.PerformClick()
        End Using
        Dim w1 = "", w2 = "", e As Single
        Module_EDOM_BIEDERMANN.Edom_Biedermann(0, 0, 10, 30, 9.5F, 10, 20, 100, w1, w2, e)
        Assert.Equal(e, Module_EDOM_BIEDERMANN.EdomBiedermannDati.Edom)   ' N10L = 0.95 Nspt
    End Sub

    <Fact>
    Public Sub SummaryScreenShowsLayerParameters()
        OneTest()
        Dim s(1) As Main_Mod.Strato
        s(1).TipoTerr = Main_Mod.COESIVO : s(1).z = 2 : s(1).P_Coesivi.Cu = "1.5" : s(1).P_Coesivi.Mo = 40
        Main_Mod.ProvaX(1).strati = s
        Using f As New FRM_SINTESIPARAMETRI
            f.Show()
            Assert.Equal({"2.00", "1.50", "40.00"}, {f.FG2(1, 1), f.FG2(1, 7), f.FG2(1, 8)})
        End Using
    End Sub

    <Fact>
    Public Sub DiagramAndComparisonScreensDrawTheSelectedTest()
        OneTest()
        Main_Mod.ProvaX(1).Selected = True
        Dim n1, n2 As Integer
        Quiet(Sub()
                  Using f As New Form_Diagrammi
                      f.Show()
                      n1 = f.Canvas1.ActiveDocument.ObjectsCount()
                  End Using
                  Using c As New FRM_COMPARE
                      c.Show()
                      n2 = c.VD.ActiveDocument.ObjectsCount()
                  End Using
              End Sub)
        Assert.NotEqual(0, n1)
        Assert.NotEqual(0, n2)
    End Sub

End Class
