Imports Xunit
Imports System.Windows.Forms
Imports DYNAMIC

' Project files, site plan and data entry of 001.
Public Class ProjectAndPlanTests

    ' Two tests of three layers each, general data and one shallow foundation.
    Friend Shared Sub MakeProject()
        ' As Sub Main does: the licence object's fields are written into the project file.
        CalculationTests.LicenceAsSubMain()
        DatiG = New Main_Mod.DatiGenerali With {.Committente = "Rossi", .Localita = "Milano", .Data = "01/02/2026", .LatLong = ""}
        Module_Pub.ActiveFile = "" : Module_Pub.FileChanged = False
        ReDim Main_Mod.ProvaX(2) : Main_Mod.ProvaX(0).Initialize()
        For i As Integer = 1 To 2
            Dim p As New Main_Mod.ProvaSCPT With {.Id = CShort(i), .SiglaProva = "P" & i, .Tipo = 100, .Prof = 3}
            p.Initialize()
            p.Vert(1).x = 10 * i : p.Vert(1).Y = 5
            p.NColpi = {0, 3, 5, 8, 12, 15, 20}
            ReDim p.strati(3)
            For s As Integer = 1 To 3
                p.strati(s).z = s : p.strati(s).Descrizione = "L" & i & s : p.strati(s).NsptMedio = 4 * s + i
            Next
            Main_Mod.ProvaX(i) = p
        Next
        Main_Mod.ProvaXPasso = CType(Main_Mod.ProvaX.Clone(), Main_Mod.ProvaSCPT())
        ReDim Module_PortanzaMod.Fondaz(1)
        Module_PortanzaMod.Fondaz(1).Larghezza = 2.5F : Module_PortanzaMod.Fondaz(1).Immorsamento = 1.2F
        ReDim Module_PortanzaMod.FondazP(0) : ReDim Main_Mod.obj(0) : ReDim Main_Mod.CollSezione(0) : ReDim Module_Draw.RastObj(0)
        Module_CategorieSuolo.ProvaXCat = {New Module_CategorieSuolo.ProvaCategoriaSuolo With {.NColpi = {0}}}
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct, New Main_Mod.StrumentiStruct With {.Id = 1, .Tipo = "DPM", .Passo = 10, .Coefcorrelaznspt = 0.76F}}
    End Sub

    Private Shared Function Snapshot() As String
        Dim sb As New Text.StringBuilder(DatiG.Committente & "|" & DatiG.Localita & "|" & DatiG.Data & "|")
        For i As Integer = 1 To UBound(Main_Mod.ProvaX)
            With Main_Mod.ProvaX(i)
                sb.Append(.SiglaProva & ":" & .Prof & ":" & .Vert(1).x & ":" & String.Join(",", .NColpi) & ":")
                For s As Integer = 1 To UBound(.strati)
                    sb.Append(.strati(s).z & "/" & .strati(s).Descrizione & "/" & .strati(s).NsptMedio & ";")
                Next
            End With
        Next
        Return sb.Append("|" & UBound(Module_PortanzaMod.Fondaz) & ":" & Module_PortanzaMod.Fondaz(1).Larghezza & ":" & Module_PortanzaMod.Fondaz(1).Immorsamento).ToString()
    End Function

    ''' <summary>The main window (not shown) with what its Load sets up for these commands: snapshot list, recent files, plan.</summary>
    Private Shared Function Principale() As MDIFORM1
        Dim m = DYNAMIC.My.MyProject.Forms.MDIFORM1
        If m.File1 Is Nothing OrElse m.File1.IsDisposed Then m.Inizializza_FileList()
        If RecentDocument.recentDocuments Is Nothing Then RecentDocument.InitializeRecentDocumentList(m.C1Ribbon1.ApplicationMenu.RightPaneItems, AddressOf m.mRecOpen_Click, "hp", "hp")
        DYNAMIC.My.MyProject.Forms.FRM_DISEGNO.Show()
        Return m
    End Function

    ''' <summary>A ribbon command, as its button's click reaches the main window's dispatcher.</summary>
    Friend Shared Sub Comando(id As String)
        Try
            GetType(MDIFORM1).GetMethod("CommandBars_Execute", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Principale(), {New C1.Win.Ribbon.RibbonButton With {.Tag = id}, EventArgs.Empty})
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>A step whose file dialog is answered with file (the helper of ReportsExportsOptionsTests; it closes the other dialogs).</summary>
    Private Shared Sub ConFile(file As String, passo As Action)
        ReportsExportsOptionsTests.ConFile(file, passo)
    End Sub

    ''' <summary>Runs passo while a timer answers each message box with the button risposta, hands the dialog of type
    ''' tipo to compila (posted, so that what compila opens is served too) and closes any other dialog. Returns the
    ''' number of message boxes.</summary>
    Private Shared Function Esegui(passo As Action, Optional risposta As String = "OK", Optional tipo As String = "", Optional compila As Action(Of Form) = Nothing) As Integer
        Dim n As Integer, visti As New HashSet(Of Form), t As New Timer With {.Interval = 150}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso Not visti.Contains(x)).ToArray()
                    visti.Add(f)
                    Dim b = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = risposta)
                    If f.GetType().Name = "MessageBoxForm" Then n += 1
                    If f.GetType().Name = tipo Then
                        f.BeginInvoke(Sub() compila(f))
                    ElseIf f.GetType().Name = "MessageBoxForm" AndAlso b IsNot Nothing Then
                        f.BeginInvoke(Sub() b.PerformClick())
                    Else
                        f.BeginInvoke(Sub() f.Close()) ' DirectCAD's licence prompt and its refusal
                    End If
                Next
            End Sub
        t.Start()
        Try
            passo()
        Finally
            t.Dispose()
        End Try
        Return n
    End Function

    ' Save as (214), save (213), new (211), open (212) and a recent file, as the ribbon runs them.
    <Fact>
    Public Sub SavedProjectReopensEqualFromTheRibbonAndTheRecentFiles()
        MakeProject()
        ' A folder of its own: Mono's file dialog can lock up listing a large folder of images.
        Dim before = Snapshot(), f = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "hp_proj")).FullName, "ribbon")
        IO.File.Delete(f)
        ConFile(f, Sub() Comando("214"))
        Assert.Equal(f, Module_Pub.ActiveFile)
        ' Save writes the file again, then stops at its setting, whose section and key are hidden strings.
        IO.File.Delete(f)
        Assert.IsType(Of ArgumentException)(Record.Exception(Sub() Comando("213")))
        Assert.True(IO.File.Exists(f))
        Comando("211")
        Assert.Equal(0, UBound(Main_Mod.ProvaX))
        ' Save and open pick the format by extensions that are hidden strings: the binary file is written under a name
        ' without one, which open hands to the text reader (it fails, nothing loads); any other name is read as binary.
        ConFile(f, Sub() Comando("212"))
        Assert.Equal(0, UBound(Main_Mod.ProvaX))
        IO.File.Copy(f, f & ".gpa", True)
        ' Each load ends by drawing the plan, where DirectCAD's licence refuses.
        ConFile(f & ".gpa", Sub() Record.Exception(Sub() Comando("212")))
        Assert.Equal(before, Snapshot())
        Comando("211")
        Esegui(Sub() Record.Exception(Sub() RecentDocument.recentDocuments(0).PerformClick()))
        Assert.Equal(before, Snapshot())
    End Sub

    <Fact>
    Public Sub NewAndExitAskAboutUnsavedChangesOnce()
        MakeProject()
        Dim m = Principale(), e As New FormClosingEventArgs(CloseReason.UserClosing, False)
        Dim chiudi = Sub() GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {e})
        Module_Pub.FileChanged = True
        Assert.Equal(1, Esegui(Sub() Comando("211"), "Cancel"))
        Assert.Equal(2, UBound(Main_Mod.ProvaX))
        Assert.Equal(1, Esegui(chiudi, "Cancel"))
        Assert.True(e.Cancel)
        Assert.True(DYNAMIC.My.MyProject.Forms.FRM_DISEGNO.Visible) ' a cancelled exit leaves the windows open
        e.Cancel = False
        Assert.Equal(1, Esegui(chiudi, "No"))
        Assert.False(e.Cancel)
        Assert.Equal(1, Esegui(Sub() Comando("211"), "No"))
        Assert.Equal(0, UBound(Main_Mod.ProvaX))
        m.Inizializza_FileList() ' the closing step disposed it
    End Sub

    ' No instrument file ships: the start reports it and goes on with an empty list; instruments made in the
    ' instrument window (332) go to the user's file and come back from it.
    <Fact>
    Public Sub InstrumentsMadeWithoutAnInstrumentFileAreSavedAndReadBack()
        Dim file = AppPaths.GetEquipmentMdvWritePath(), tenuto = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), Nothing)
        Try
            MakeProject() : ReDim Preserve Main_Mod.ProvaX(0)
            IO.File.Delete(file)
            Assert.Equal(1, Esegui(Sub() Main_Mod.Load_Strumenti(AppPaths.GetEquipmentMdvReadPath())))
            Assert.Equal(0, UBound(Main_Mod.Strumenti))
            Principale()
            Esegui(Sub() Comando("332"), , "FRM_Strumenti",
                   Sub(d)
                       Dim g = CType(d, FRM_Strumenti).FG2
                       g(1, 2) = "DPM" : g(1, 4) = 10 : g(1, 5) = 30 : g(1, 10) = 0.76
                       CType(d, FRM_Strumenti).Cmdok.PerformClick()
                   End Sub)
            Main_Mod.Strumenti = Nothing
            Main_Mod.Load_Strumenti(file)
            With Main_Mod.Strumenti(1)
                Assert.Equal({"DPM", "1", "10"}, {.Tipo, CStr(.Id), CStr(.Passo)})
                Assert.Equal(30.0F, .PesoMaglio)
            End With
        Finally
            If tenuto Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllBytes(file, tenuto)
        End Try
    End Sub

    <Fact>
    Public Sub ContinuousTestDialogNeedsAnInstrumentAndAUniqueCodeAndSnapsTheDepthToTheStep()
        MakeProject()
        Main_Mod.Provacorrente = 1 : Main_Mod.ProvaX(1).Qfalda = {New Main_Mod.QuoteFd} ' as a new test gets it
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct} ' as left by a missing instrument file
        Using f As New Form_ProvaContinuo(False)
            f.Show()
            Assert.Equal(0, f.Cmbstrumenti.Items.Count)
            Assert.Equal(1, Esegui(Sub() f.cmdok.PerformClick()))
        End Using
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct, New Main_Mod.StrumentiStruct With {.Id = 7, .Tipo = "DPM", .Passo = 10, .PesoMaglio = 30, .Volata = 20, .Areap = 10, .Pesoaste = 2.4F, .Massapassiva = 1, .Coefcorrelaznspt = 0.76F}}
        Using f As New Form_ProvaContinuo(False)
            f.Show()
            f.Cmbstrumenti.SelectedIndex = 0 : f._Text1_0.Text = "P2" : f._Text1_4.Text = "3.37"
            Assert.Equal(1, Esegui(Sub() f.cmdok.PerformClick())) ' P2 is the other test's code
            Assert.Equal("P1", Main_Mod.ProvaX(1).SiglaProva)
            f._Text1_0.Text = "P9"
            Assert.Equal(0, Esegui(Sub() f.cmdok.PerformClick()))
        End Using
        With Main_Mod.ProvaX(1)
            Assert.Equal({"P9", "7"}, {.SiglaProva, CStr(.StrumentoID)})
            Assert.Equal({3.4F, 3.4F}, {.Prof, Main_Mod.ProvaXPasso(1).Prof})
        End With
    End Sub

    <Fact>
    Public Sub BoreholeDialogStoresItsDataAndWaterLevels()
        MakeProject()
        Main_Mod.Provacorrente = 2 : Main_Mod.ProvaX(2).Tipo = 200
        Using f As New Form_ProvaForo(False)
            f.Show()
            f.Cmbstrumenti.SelectedIndex = 0 : f._Text1_0.Text = "S2" : f._Text1_4.Text = "5"
            f.FG3(1, 0) = "1.5" : f.FG3(1, 1) = "2"
            Assert.Equal(0, Esegui(Sub() f.cmdok.PerformClick()))
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        With Main_Mod.ProvaX(2)
            Assert.Equal({"S2", "1"}, {.SiglaProva, CStr(.StrumentoID)})
            Assert.Equal({5.0F, 1.5F, 2.0F}, {.Prof, .Qfalda(1).Qi, .Qfalda(1).Qs})
        End With
    End Sub

    ' General data of the project (234; 275 opens the same window): OK stores them, cancel leaves them.
    <Fact>
    Public Sub GeneralDataAreStoredOnOkAndKeptOnCancel()
        MakeProject()
        ReDim Preserve Main_Mod.ProvaX(0)
        Esegui(Sub() Comando("234"), , "Form_DatiGenerali",
               Sub(d)
                   Dim g = CType(d, Form_DatiGenerali)
                   g._txtdatigen_1.Text = "Verdi" : g._txtdatigen_3.Text = "Pavia" : g.Check_GeneraMappa.Checked = False : g.bOk.PerformClick()
               End Sub)
        Esegui(Sub() Comando("275"), , "Form_DatiGenerali",
               Sub(d)
                   CType(d, Form_DatiGenerali)._txtdatigen_1.Text = "X" : CType(d, Form_DatiGenerali).Command2.PerformClick()
               End Sub)
        Assert.Equal({"Verdi", "Pavia", "01/02/2026"}, {DatiG.Committente, DatiG.Localita, DatiG.Data})
    End Sub

    ' A change first writes a snapshot of the project in the temp folder; undo (223) and redo (335) look for the
    ' snapshots through a file pattern and command words that are hidden strings, find none and leave the project.
    <Fact>
    Public Sub SnapshotHoldsTheProjectButUndoFindsNone()
        MakeProject()
        Dim before = Snapshot()
        Main_Mod.Put_FileTemp(Principale().File1)
        Main_Mod.ProvaX = Nothing
        Main_Mod.NucleoOpenDocument(Main_Mod.TempDir & "1", FreeFile())
        Assert.Equal(before, Snapshot())
        ReDim Preserve Main_Mod.ProvaX(1)
        Esegui(Sub() Record.Exception(Sub() Comando("223")))
        Esegui(Sub() Record.Exception(Sub() Comando("335")))
        Assert.Equal(1, UBound(Main_Mod.ProvaX))
    End Sub

    <Fact>
    Public Sub TrialRefusesAFifthTestOnThePlan()
        MakeProject()
        ReDim Preserve Main_Mod.ProvaX(4)
        Using f As New FRM_DISEGNO
            f.mnunuova_Click(Nothing, EventArgs.Empty)
            f.mnuforo_Click(Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(4, UBound(Main_Mod.ProvaX))
    End Sub

    <Fact>
    Public Sub DeletingTheLastTestLeavesACurrentTestThatExists()
        MakeProject()
        Main_Mod.Provacorrente = 2
        Using f As New FRM_DISEGNO
            Record.Exception(Sub() f.mnuelimina_Click(Nothing, EventArgs.Empty)) ' the redraw stops at DirectCAD's licence
        End Using
        Assert.Equal(1, UBound(Main_Mod.ProvaX))
        Assert.Equal("P1", Main_Mod.ProvaX(Main_Mod.Provacorrente).SiglaProva)
    End Sub

    <Fact>
    Public Sub DeletingATestMovesTheFoundationsOfTheNextTestWithIt()
        MakeProject()
        ReDim Preserve Module_PortanzaMod.Fondaz(2) : Module_PortanzaMod.Fondaz(2).Larghezza = 3
        ReDim Module_PortanzaMod.FondazP(2) : Module_PortanzaMod.FondazP(2).Diametro = 0.6F
        Main_Mod.Provacorrente = 1
        Using f As New FRM_DISEGNO
            Record.Exception(Sub() f.mnuelimina_Click(Nothing, EventArgs.Empty)) ' the redraw stops at DirectCAD's licence
        End Using
        Assert.Equal("P2", Main_Mod.ProvaX(1).SiglaProva)
        Assert.Equal({1, 1}, {UBound(Module_PortanzaMod.Fondaz), UBound(Module_PortanzaMod.FondazP)})
        Assert.Equal({3, 0.6F}, {Module_PortanzaMod.Fondaz(1).Larghezza, Module_PortanzaMod.FondazP(1).Diametro})
    End Sub

    <Fact>
    Public Sub PlanKeysDeleteSelectedObjectsAndEscapeLeavesTheTool()
        MakeProject()
        ReDim Preserve Main_Mod.ProvaX(0)
        Main_Mod.obj = {New Main_Mod.Rk, New Main_Mod.Rk With {.Id = 1}, New Main_Mod.Rk With {.Id = 2, .Selected = True}}
        Main_Mod.nObj = 2
        Using f As New FRM_DISEGNO
            f.Show()
            Dim press = Sub(k As Keys) GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {New KeyEventArgs(k)})
            press(Keys.Delete)
            Assert.Equal(1, Main_Mod.nObj)
            Assert.Equal(1, Main_Mod.obj(1).Id)
            Module_Draw.Xtool = Module_Draw.tTools.T_LINEA
            Main_Mod.obj(1).Selected = True
            press(Keys.Escape)
            Assert.Equal(Module_Draw.tTools.T_SELECT, Module_Draw.Xtool)
            Assert.False(Main_Mod.obj(1).Selected)
        End Using
    End Sub

    ' The text format's section and presence markers are hidden strings (blank here), so only the
    ' general data, written before the first marker, come back through CustomStreamReader.
    <Fact>
    Public Sub TextProjectGivesBackItsGeneralData()
        MakeProject()
        Dim f = IO.Path.Combine(IO.Path.GetTempPath(), "hp_project.txt")
        Dim m = Function(n As String) GetType(Main_Mod).GetMethod(n, Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        m("NucleoSaveDocumentTXT").Invoke(Nothing, {f})
        DatiG = New Main_Mod.DatiGenerali
        m("NucleoOpenDocumentTXT").Invoke(Nothing, {f})
        Assert.Equal({"Rossi", "Milano", "01/02/2026"}, {DatiG.Committente, DatiG.Localita, DatiG.Data})
    End Sub

    <Fact>
    Public Sub ReportCommandsGetThePlanImageInTheTempFolder()
        MakeProject()
        Dim img = Main_Mod.TempDir & "FRM_DISEGNO.jpg"
        IO.File.Delete(img)
        Using f As New FRM_DISEGNO
            f.Show()
            f.CreaImmaginiTemporaneRelazione()
        End Using
        Using b As New Drawing.Bitmap(img)
            Assert.True(b.Width > 0)
        End Using
    End Sub

    ' Tests placed only at negative coordinates: the plan's extents end at their largest point.
    <Fact>
    Public Sub ExtentsOfTestsAtNegativeCoordinatesEndAtTheLargestPoint()
        MakeProject()
        Main_Mod.nObj = 0
        Main_Mod.ProvaX(1).Vert(1).x = -3000 : Main_Mod.ProvaX(1).Vert(1).Y = -2950
        Main_Mod.ProvaX(2).Vert(1).x = -2990 : Main_Mod.ProvaX(2).Vert(1).Y = -2940
        Module_Draw.MaxMin(Module_Draw.IngM)
        Assert.Equal({-2990.0, -2940.0}, {CDbl(Module_Draw.IngM.Max.X), CDbl(Module_Draw.IngM.Max.Y)})
    End Sub

End Class
