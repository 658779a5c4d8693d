Imports System.Threading
Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' Blow counts and layers of a continuous test (Frm_Strati) and of a borehole (FRM_ImmissioneForo1); the layer chart's DXF.
Public Class LayersEntryTests

    ''' <summary>P1 continuous (DPM, step 20 cm, readings to 3 m) and P2 borehole (three SPT steps), three layers each.</summary>
    Private Shared Sub Progetto()
        Main_Mod.obj = {New Main_Mod.Rk} : Main_Mod.CollSezione = {0S} : Module_Draw.RastObj = {New Module_Draw.Raster}
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct, New Main_Mod.StrumentiStruct With {.Id = 1, .Tipo = "DPM", .Passo = 20, .PesoMaglio = 30, .Volata = 0.2, .Areap = 10, .Coefcorrelaznspt = 1.5F}}
        Dim p(2) As Main_Mod.ProvaSCPT
        For j As Integer = 1 To 2
            p(j).Initialize()
            p(j).Id = CShort(j) : p(j).Tipo = CShort(100 * j) : p(j).DimensioneForo = 0.5F : p(j).SiglaProva = "P" & j : p(j).StrumentoID = 1 : p(j).Prof = 3 : p(j).Qfalda = {New Main_Mod.QuoteFd}
            p(j).Vert(1).x = 10 * j : p(j).Vert(1).Y = 5
            p(j).NColpi = {0, 3, 5, 8, 12, 15, 9, 7, 11, 14, 20, 22, 18, 16, 13, 21} : p(j).rd = New Single(15) {} : p(j).NColpiRivestimento = New Single(15) {}
            p(j).ProvaForo = {New Main_Mod.ProvaInforo, New Main_Mod.ProvaInforo With {.Qi = 0.5}, New Main_Mod.ProvaInforo With {.Qi = 1.5}, New Main_Mod.ProvaInforo With {.Qi = 2.5}}
            p(j).strati = {New Main_Mod.Strato, New Main_Mod.Strato With {.z = 1, .Descrizione = "Argilla", .TipoTerr = 1, .GammaAssegnato = 1.8},
                New Main_Mod.Strato With {.z = 2, .Descrizione = "Limo", .TipoTerr = 1, .GammaAssegnato = 1.9}, New Main_Mod.Strato With {.z = 3, .Descrizione = "Sabbia", .TipoTerr = 2, .GammaAssegnato = 2}}
        Next
        Main_Mod.ProvaX = p : Main_Mod.ProvaXPasso = CType(p.Clone(), Main_Mod.ProvaSCPT())
        Module_CategorieSuolo.ProvaXCat = {New Module_CategorieSuolo.ProvaCategoriaSuolo With {.NColpi = {0}}}
    End Sub

    ''' <summary>Runs Sub Main on an STA thread; once the main window is up with no dialog open, runs one step per tick; each modal dialog goes to answer (the start's own are closed).</summary>
    Private Shared Function Programma(steps As IList(Of Action), answer As Action(Of Form)) As List(Of String)
        Dim log As New List(Of String)
        Dim ui As New Thread(
            Sub()
                Dim quiet, k As Integer
                Dim d As New Windows.Forms.Timer With {.Interval = 300}, t As New Windows.Forms.Timer With {.Interval = 300}
                AddHandler d.Tick,
                    Sub()
                        Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.Modal)
                        If f Is Nothing Then Return
                        log.Add(f.GetType().Name) : quiet = 0
                        If k = 0 Then f.Close() Else answer(f)
                    End Sub
                AddHandler t.Tick,
                    Sub()
                        Dim main = Application.OpenForms.OfType(Of MDIFORM1)().FirstOrDefault()
                        If main Is Nothing OrElse Not main.Visible OrElse Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Modal AndAlso f.Visible) Then quiet = 0 : Return
                        quiet += 1
                        If quiet < 4 Then Return
                        If k = steps.Count Then t.Stop() : d.Stop() : Application.ExitThread() : Return
                        k += 1
                        Try
                            steps(k - 1)()
                        Catch ex As Exception
                            log.Add("step " & k & ": " & ex.GetBaseException().ToString())
                        End Try
                    End Sub
                d.Start() : t.Start()
                GetType(MDIFORM1).Assembly.EntryPoint.Invoke(Nothing, Nothing)
            End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.True(ui.Join(TimeSpan.FromMinutes(2)), "the program did not come to rest: " & String.Join(" | ", log))
        Return log
    End Function

    ''' <summary>What a user does on a control: its protected On* handler with the event's arguments.</summary>
    Private Shared Sub Su(c As Control, evento As String, e As EventArgs)
        Try
            GetType(Control).GetMethod("On" & evento, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Catch ex As Reflection.TargetInvocationException
            Application.OnThreadException(ex.InnerException) ' as the message loop does: the program's handler shows it
        End Try
    End Sub

    ''' <summary>Types text into a grid cell: select it, type, Enter.</summary>
    Friend Shared Sub Digita(g As C1.Win.FlexGrid.C1FlexGrid, r As Integer, c As Integer, text As String)
        g.Select(r, c)
        Su(g, "KeyPress", New KeyPressEventArgs(text(0)))
        g.Editor.Text = text
        Su(g.Editor, "KeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Answers Mono's common dialog forms (they hold their dialog in "owner"): a file dialog with name, a colour dialog with orange. False for any other form.</summary>
    Private Shared Function Dialogo(f As Form, name As String) As Boolean
        Dim d = ReportsExportsOptionsTests.DialogoDi(f), all As New List(Of Control) From {f}
        If TypeOf d Is Windows.Forms.FileDialog Then
            Dim c = Function(n As String) GetType(Windows.Forms.FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
            CType(c("fileNameComboBox"), Control).Text = name : CType(c("openSaveButton"), Button).PerformClick()
        ElseIf TypeOf d Is ColorDialog Then
            CType(d, ColorDialog).Color = Drawing.Color.Orange
            Dim i As Integer
            While i < all.Count
                all.AddRange(all(i).Controls.Cast(Of Control)()) : i += 1
            End While
            all.OfType(Of Button)().First(Function(x) x.Text = "OK").PerformClick()
        End If
        Return d IsNot Nothing
    End Function

    ''' <summary>A left click in a grid cell, dx from its left edge (from its right edge when negative).</summary>
    Private Shared Sub Clicca(g As C1.Win.FlexGrid.C1FlexGrid, r As Integer, c As Integer, dx As Integer)
        g.Select(r, c)
        Dim b = CType(GetType(C1.Win.FlexGrid.C1FlexGrid).GetMethod("CellBounds", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {r, c}), Drawing.Rectangle)
        Su(g, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, If(dx < 0, b.Right, b.Left) + dx, b.Top + b.Height \ 2, 0))
    End Sub

    Private Shared ReadOnly Corsa As New Lazy(Of Dictionary(Of String, String))(AddressOf Esegui)

    ''' <summary>The user's session, once for all tests: from the plan, the layer screen of P1 (a reading typed, a boundary
    ''' inserted by a click on the chart, a fill colour, the chart's DXF, a DXF dialog cancelled, OK) reopened; then the readings of borehole P2, OK, reopened.</summary>
    Private Shared Function Esegui() As Dictionary(Of String, String)
        Dim r As New Dictionary(Of String, String), st As Frm_Strati = Nothing, foro As Integer, annulla As Boolean
        Dim dxf = IO.Path.Combine(IO.Path.GetTempPath(), "hc_layers.dxf")
        IO.File.Delete(dxf)
        Dim strati = Function(g As C1.Win.FlexGrid.C1FlexGrid) String.Join(";", Enumerable.Range(1, 5).Select(Function(i) g(i, 0) & "/" & g.GetCellCheck(i, 4)))
        Dim piano = DYNAMIC.My.MyProject.Forms.FRM_DISEGNO
        Dim apri = Sub()
                       piano.mnuimmissionedati_Click(Nothing, EventArgs.Empty)
                       st = Application.OpenForms.OfType(Of Frm_Strati)().SingleOrDefault()
                   End Sub
        r("log") = String.Join(" | ", Programma(New Action() {
            Sub()
                Progetto()
                Main_Mod.Provacorrente = 1
                apri()
            End Sub,
            Sub()
                r("open") = strati(st.FG3)
                Digita(st.Fg2, 3, 1, "25")
                r("typed") = st.Fg2(3, 1) & "/" & st.Fg2(3, 5)
                st.Fg2.Select(5, 1) : Su(st.Fg2, "DoubleClick", EventArgs.Empty) ' excludes reading 5
                st.mnuinsertlayer.PerformClick()
                Su(st.VD, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, st.VD.Width \ 2, st.VD.Height \ 2, 0))
            End Sub,
            Sub()
                Thread.Sleep(3000) ' the insert tool's notice pumps the display from its own thread for 2.5 s
                r("inserted") = strati(st.FG3)
                st.cmdok.PerformClick() ' refused: the new layer has no soil type yet
                r("refused") = UBound(Main_Mod.ProvaX(1).strati) & " " & st.Visible
                Clicca(st.FG3, 4, 4, 8) ' soil type of the new layer (a mouse click on its check box)
                Clicca(st.FG3, 1, 10, -5) ' fill button of layer 1
            End Sub,
            Sub()
                r("fill") = Module_FlexC1.Flex_Get_Colore(st.FG3, 1, 10).Name
                st.TabControlFG.SelectedIndex = 1 ' step stratigraphy and the chart's DXF menu: refused in trial
                st.mnusolograficidxf.PerformClick()
                r("trial") = (st.FGPasso(1, 0) Is Nothing) & " " & Main_Mod.ProvaX(1).EsclusioneNc(1)
                st.canvasVD.ExportGraphic(Module_Pub.ActiveFile) ' what mnusolograficidxf does behind its licence gate
            End Sub,
            Sub()
                Dim af = Module_Pub.ActiveFile, proposto = IO.Path.Combine(IO.Path.GetTempPath(), "hc_layers_P1")
                IO.File.Delete(proposto)
                Module_Pub.ActiveFile = IO.Path.Combine(IO.Path.GetTempPath(), "hc_layers.gpa")
                annulla = True
                st.mnudxf_Click(Nothing, EventArgs.Empty) ' the layer chart's DXF, proposing hc_layers_P1; its dialog cancelled
                annulla = False
                Module_Pub.ActiveFile = af
                r("cancelled dxf") = IO.File.Exists(proposto).ToString()
            End Sub,
            Sub() st.cmdok.PerformClick(),
            Sub()
                r("left open") = st.Visible.ToString() ' OK's redraw of the plan meets DirectCAD's licence
                r("saved") = Main_Mod.ProvaX(1).NColpi(3) & " " & String.Join(";", Main_Mod.ProvaX(1).strati.Skip(1).Select(Function(s) s.z & "/" & s.TipoTerr)) & " " & Drawing.ColorTranslator.FromOle(Main_Mod.ProvaX(1).strati(1).Colore).Name
                If st.Visible Then st.cmdannulla.PerformClick()
            End Sub,
            Sub() apri(),
            Sub()
                r("reopen") = strati(st.FG3) & " " & st.Fg2(3, 1) & " " & Module_FlexC1.Flex_Get_Colore(st.Fg2, 5, 1).Name
                st.Fg2.Select(st.Fg2.GetCellRange(6, 1, 7, 1)) : Su(st.Fg2, "KeyDown", New KeyEventArgs(Keys.Delete)) ' two readings cleared at once
                r("cleared") = st.Fg2(6, 5) & "/" & st.Fg2(7, 5)
                Clipboard.SetText("4" & vbTab & vbCrLf & "6" & vbTab & vbCrLf) : st.ActiveControl = st.Fg2 : st.Fg2.Select(8, 1)
                st.mnuincolla.PerformClick() ' two readings pasted through the Edit menu
                r("pasted") = st.Fg2(8, 1) & "/" & st.Fg2(8, 5) & " " & st.Fg2(9, 1) & "/" & st.Fg2(9, 5)
                st.cmdannulla.PerformClick()
                Main_Mod.Provacorrente = 2
                piano.mnuimmissionedati_Click(Nothing, EventArgs.Empty)
                With Main_Mod.ProvaX(2)
                    r("foro saved") = .ProvaForo(1).Lettura.n1 & "," & .ProvaForo(1).Lettura.n2 & "," & .ProvaForo(1).Lettura.N3 & " " & .strati(1).NsptMedio & "/" & .strati(1).P_Coesivi.N60 & "/" & .strati(1).P_Incoerenti.N160 & " " & .strati(1).Falda & "/" & .strati(1).NsptMedioC
                End With
                piano.mnuimmissionedati_Click(Nothing, EventArgs.Empty)
            End Sub},
            Sub(f)
                If annulla AndAlso TypeOf ReportsExportsOptionsTests.DialogoDi(f) Is Windows.Forms.FileDialog Then
                    CType(GetType(Windows.Forms.FileDialog).GetField("cancelButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ReportsExportsOptionsTests.DialogoDi(f)), Button).PerformClick()
                    Return
                End If
                If Dialogo(f, dxf) Then Return
                If TypeOf f Is Form_Riempimento Then
                    CType(f, Form_Riempimento).B_Color.PerformClick()
                ElseIf TypeOf f Is FRM_ImmissioneForo1 Then
                    Dim fo = CType(f, FRM_ImmissioneForo1)
                    foro += 1
                    If foro = 1 Then
                        Digita(fo.FG3, 1, 1, "4") : Digita(fo.FG3, 2, 1, "6") : Digita(fo.FG3, 3, 1, "7")
                        r("foro typed") = String.Join("/", {1, 7, 9, 10}.Select(Function(c) fo.FGStrati(1, c)))
                        Clicca(fo.FGStrati, 1, 5, 8) : Su(fo.FGStrati, "Click", EventArgs.Empty) ' layer 1 below the water table
                        fo.cmdok.PerformClick()
                    Else
                        r("foro reopen") = fo.FG3(2, 1) & " " & fo.FGStrati(1, 1) & "/" & fo.FGStrati(1, 10)
                        f.Close()
                    End If
                Else
                    Dim tb = f.Controls.OfType(Of TextBox)().FirstOrDefault() ' the input box asking the new layer's depth
                    If tb Is Nothing Then f.Close() : Return
                    tb.Text = "1.5"
                    f.Controls.OfType(Of Button)().First().PerformClick()
                End If
            End Sub))
        If IO.File.Exists(dxf) Then r("dxf") = IO.File.ReadAllText(dxf)
        Return r
    End Function

    <Fact>
    Public Sub ContinuousTest_TypedReadingAndBoundaryClickedOnChartAreSavedByOkAndReopen()
        Dim r = Corsa.Value
        Assert.DoesNotContain("step", r("log"))
        Assert.Equal("1/1;2/1;3/2;/2;/2", r("open")) ' depth/soil-type check of column 4, from the saved layers
        Assert.Equal("25/37.5", r("typed")) ' Nspt = readings x 1.5
        Assert.Equal("1/1;1.5/1;2/2;3/2;/2", r("inserted"))
        Assert.Equal("3 True", r("refused")) ' OK refuses a layer without soil type: layers and form stay
        Assert.Equal("True", r("left open"))
        Assert.Equal("25 1/1;1.5/1;2/2;3/1 Orange", r("saved"))
        Assert.Equal("1/1;1.5/1;2/2;3/1;/2 25 GreenYellow", r("reopen")) ' the excluded reading is shaded
    End Sub

    <Fact>
    Public Sub ClearingABlockOfReadingsRecomputesNsptOfEachRow()
        Assert.Equal("0/0", Corsa.Value("cleared"))
    End Sub

    <Fact>
    Public Sub PastingABlockOfReadingsFromTheMenuRecomputesNsptOfEachRow()
        Assert.Equal("4/6 6/9", Corsa.Value("pasted"))
    End Sub

    <Fact>
    Public Sub Borehole_SptReadingsGiveNsptN60AndN160_SavedAndReopened()
        Dim r = Corsa.Value
        Assert.Equal("19.5/19.50/1.70/33.15", r("foro typed")) ' (6+7) x 1.5; N60 = Nspt x Ce; CN capped at 1.7; N1(60)
        Assert.Equal("4,6,7 19.5/19.5/33.15 1/17.25", r("foro saved")) ' below water, Nspt over 15 counts half: 15 + 4.5/2
        Assert.Equal("6 19.5/33.15", r("foro reopen"))
    End Sub

    <Fact>
    Public Sub TrialRefusesStepStratigraphyAndChartDxfMenu_ExclusionOfAReadingIsKept()
        Dim r = Corsa.Value
        Assert.Equal("True 5", r("trial"))
        Assert.Equal(3, r("log").Split("|"c).Count(Function(x) x.Trim() = "DialogForm")) ' the colour dialog, ExportGraphic's DXF dialog and the cancelled one of mnudxf; none from the refused menu
    End Sub

    <Fact>
    Public Sub CancelInTheLayerChartDxfDialogExportsNothing()
        Assert.Equal("False", Corsa.Value("cancelled dxf"))
    End Sub

    <Fact>
    Public Sub LayerFillColourAndChartDxfToTheChosenFile()
        Dim r = Corsa.Value
        Assert.Equal("Orange", r("fill"))
        ' A DXF document in the chosen file; the chart's drawing stops at a hidden string before any entity (see the report).
        Assert.Matches("(?s)ENTITIES.*EOF", r("dxf"))
    End Sub

End Class
