Imports System.Threading
Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

''' <summary>The program started once by its Sub Main on an STA thread; steps run on that thread
''' as a user's clicks do. A timer there answers dialogs: the first answer that takes a form
''' handles it, others are closed (their type names kept).</summary>
Public Class ProgrammaAvviato
    Implements IDisposable
    Public Main As MDIFORM1
    Friend Pianta As FRM_DISEGNO
    Public ReadOnly Risposte As New List(Of Func(Of Form, Boolean)), Chiusi As New List(Of String)
    Private ReadOnly ui As Thread, visti As New HashSet(Of Form)

    Public Sub New()
        Dim pronto As New ManualResetEvent(False)
        ui = New Thread(
            Sub()
                Dim quiet As Integer
                Dim t As New Windows.Forms.Timer With {.Interval = 150}
                AddHandler t.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                            visti.Add(f)
                            If TypeOf f Is MDIFORM1 Then
                                Main = CType(f, MDIFORM1)
                            ElseIf f.Visible AndAlso (f.Modal OrElse f.GetType().Name.Contains("Box") OrElse f.GetType().Name = "DialogForm") Then
                                quiet = 0
                                Try
                                    If Not Risposte.ToArray().Any(Function(r) r(f)) Then Chiusi.Add(f.GetType().Name) : f.Close()
                                Catch ex As Exception
                                    Chiusi.Add(ex.Message)
                                End Try
                            End If
                        Next
                        If Main IsNot Nothing AndAlso Main.Visible Then quiet += 1
                        If quiet = 10 Then Pianta = DYNAMIC.My.MyProject.Forms.FRM_DISEGNO : pronto.Set()
                    End Sub
                t.Start()
                GetType(MDIFORM1).Assembly.EntryPoint.Invoke(Nothing, Nothing)
            End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        pronto.WaitOne(TimeSpan.FromSeconds(60))
    End Sub

    ''' <summary>Runs a step on the program's thread; gives the exception it ended with, if any.</summary>
    Public Function Esegui(passo As Action) As Exception
        Dim r = Main.BeginInvoke(Function() Record.Exception(passo))
        If Not r.AsyncWaitHandle.WaitOne(30000) Then Throw New TimeoutException("open dialogs: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType().Name)))
        Return CType(Main.EndInvoke(r), Exception)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposed here: Mono's finalizer of a dialog that has an owner fails once the fonts are gone.
        Esegui(Sub() visti.Where(Function(f) Not TypeOf f Is MDIFORM1 AndAlso Not TypeOf f Is FRM_DISEGNO).ToList().ForEach(Sub(f) f.Dispose()))
        Main.BeginInvoke(New Action(Sub() Application.ExitThread()))
        ui.Join(10000)
    End Sub

    ''' <summary>Answers the first dialog of type T (others are closed) by running risposta on it after the tick.</summary>
    Public Sub Rispondi(Of T As Form)(risposta As Action(Of T))
        Dim visto As New HashSet(Of Form)
        Risposte.Add(Function(f)
                         If Not TypeOf f Is T Then Return False
                         If visto.Count = 0 AndAlso visto.Add(f) Then f.BeginInvoke(New Action(Sub() risposta(CType(f, T))))
                         Return visto.Contains(f)
                     End Function)
    End Sub
End Class

' The site plan of 001, each job from the started program: ribbon buttons by their Tag
' (the command id), mouse presses on the plan canvas at the pixels of drawing points.
Public Class SitePlanTests
    Implements IClassFixture(Of ProgrammaAvviato)
    Private ReadOnly p As ProgrammaAvviato

    Public Sub New(programma As ProgrammaAvviato)
        p = programma
        p.Risposte.Clear() : p.Chiusi.Clear()
        p.Esegui(AddressOf DueProve)
    End Sub

    ''' <summary>A project of two continuous tests of two layers each, as an opened file leaves it.</summary>
    Private Shared Sub DueProve()
        Main_Mod.obj = {New Main_Mod.Rk} : Main_Mod.nObj = 0 : Main_Mod.CollSezione = {0S} : Module_Draw.RastObj = {New Module_Draw.Raster}
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct, New Main_Mod.StrumentiStruct With {.Id = 1, .Tipo = "DPSH", .Passo = 20, .PesoMaglio = 63.5F, .Coefcorrelaznspt = 1.5F, .Volata = 75, .Areap = 20, .Pesoaste = 6, .Massapassiva = 1}}
        Dim x(2) As Main_Mod.ProvaSCPT
        For j As Integer = 1 To 2
            x(j).Initialize()
            x(j).Id = CShort(j) : x(j).Tipo = 100 : x(j).DimensioneForo = 0.5F : x(j).SiglaProva = "P" & j : x(j).StrumentoID = 1 : x(j).Prof = 2
            x(j).Vert(1).x = 10 * j : x(j).Vert(1).Y = 10 : x(j).Vert(1).z = j
            x(j).NColpi = {0, 3, 5, 8, 12, 15, 9, 7, 11, 14, 20}
            x(j).strati = {New Main_Mod.Strato, New Main_Mod.Strato With {.z = 1, .Descrizione = "Argilla", .TipoTerr = 2}, New Main_Mod.Strato With {.z = 2, .Descrizione = "Sabbia", .TipoTerr = 1}}
        Next
        Main_Mod.ProvaX = x : Main_Mod.ProvaXPasso = CType(x.Clone(), Main_Mod.ProvaSCPT())
        Module_PortanzaMod.Fondaz = New Module_PortanzaMod.Fondazione(2) {} : Module_PortanzaMod.FondazP = New Module_PortanzaMod.FondazProfonde(2) {}
        Module_Draw.Xtool = Module_Draw.tTools.T_PROVA
        OpzChart.DimensioneFont1 = 1 : OpzChart.Dimensionefont2 = 1 ' text heights as the preferences (248) set them
    End Sub

    Private ReadOnly Property Pianta As FRM_DISEGNO
        Get
            Return p.Pianta
        End Get
    End Property

    ''' <summary>Clicks the ribbon button (in a group, tool bar or menu) whose Tag is the command id.</summary>
    Private Function Comando(id As Integer) As Exception
        Dim tutti As Func(Of IEnumerable, IEnumerable(Of C1.Win.Ribbon.RibbonItem)) =
            Function(l) l.Cast(Of C1.Win.Ribbon.RibbonItem)().SelectMany(Function(i) {i}.Concat(tutti(If(TryCast(i.GetType().GetProperty("Items")?.GetValue(i), IEnumerable), {}))))
        Return p.Esegui(Sub() tutti(p.Main.Controls.OfType(Of C1.Win.Ribbon.C1Ribbon)().Single().Tabs.SelectMany(Function(t) t.Groups).SelectMany(Function(g) g.Items)).
            First(Function(i) i.Tag?.ToString() = CStr(id)).PerformClick())
    End Function

    ''' <summary>Presses (and releases) a mouse button on the plan at drawing point x, y.</summary>
    Private Function Clic(x As Double, y As Double, Optional b As MouseButtons = MouseButtons.Left, Optional su As Boolean = True) As Exception
        Return p.Esegui(
            Sub()
                Dim vd = Pianta.VD, d = vd.ActiveDocument
                Dim e As New MouseEventArgs(b, 1, CInt(d.xToPix(x)), CInt(d.yToPix(y)), 0)
                Dim m = Function(n As String) GetType(Control).GetMethod(n, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                m("OnMouseDown").Invoke(vd, {e})
                m("OnMouseMove").Invoke(vd, {e})
                If su Then m("OnMouseUp").Invoke(vd, {e})
            End Sub)
    End Function

    ''' <summary>The folder of the files the tests choose: no images in it, whose thumbnails Mono's file dialog makes.</summary>
    Private Shared ReadOnly Cartella As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "hb-pianta")).FullName

    ''' <summary>Answers the file dialog (Mono's holds its dialog in "owner") with file, a few ticks after
    ''' it shows (closing it while it still makes the thumbnails of a folder's images hangs Mono).</summary>
    Friend Shared Function NomeFile(file As String) As Func(Of Form, Boolean)
        Const nf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim attesa = 0
        Return Function(f)
                   Dim d = TryCast(ReportsExportsOptionsTests.DialogoDi(f), FileDialog)
                   If d Is Nothing Then Return False
                   attesa += 1
                   If attesa Mod 8 <> 0 Then Return True
                   CType(GetType(FileDialog).GetField("fileNameComboBox", nf).GetValue(d), Control).Text = file
                   f.BeginInvoke(New Action(AddressOf CType(GetType(FileDialog).GetField("openSaveButton", nf).GetValue(d), Button).PerformClick))
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub NewTestFromTheMenuOnAnEmptyPoint_CancelledBoreholeIsRemoved()
        p.Rispondi(Of Form_ProvaContinuo)(Sub(f)
                                            f._Text1_0.Text = "P3" : f.lab_lat.Text = "0" : f.lab_long.Text = "0" : f.lab_quota.Text = "0"
                                            If f.Cmbstrumenti.Items.Count > 0 Then f.Cmbstrumenti.SelectedIndex = 0
                                            f.cmdok.PerformClick()
                                        End Sub)
        p.Rispondi(Of Form_ProvaForo)(Sub(f) f.BtnCancel.PerformClick())
        Clic(40, 30, MouseButtons.Right)
        Assert.True(Pianta.mnugestione.DropDown.Visible)
        p.Esegui(Sub() Pianta.mnunuova.PerformClick())
        Assert.Equal(3, UBound(Main_Mod.ProvaX))
        Assert.Equal({100, 40, 30}, {Main_Mod.ProvaX(3).Tipo, Math.Round(Main_Mod.ProvaX(3).Vert(1).x), Math.Round(Main_Mod.ProvaX(3).Vert(1).Y)})
        Clic(50, 30, MouseButtons.Right)
        p.Esegui(Sub() Pianta.mnuforo.PerformClick())
        Assert.Equal(3, UBound(Main_Mod.ProvaX))
    End Sub

    <Fact>
    Public Sub RightClickOnATest_OpensItsMenuWithItemsForItsData()
        Main_Mod.ProvaX(2).NColpi = {0}
        Clic(10, 10, MouseButtons.Right)
        Assert.True(Pianta.mnuprova.DropDown.Visible)
        Assert.EndsWith(": P1", Pianta.mnugenerali.Text)
        Assert.True(Pianta.mnuelabora.Enabled AndAlso Pianta.mnuelimina.Enabled)
        p.Esegui(Sub() Pianta.mnuprova.DropDown.Close())
        Clic(20, 10, MouseButtons.Right)
        Assert.False(Pianta.mnuelabora.Enabled OrElse Pianta.mnuelimina.Enabled OrElse Pianta.mnuportanza.Enabled)
        p.Esegui(Sub() Pianta.mnuprova.DropDown.Close())
    End Sub

    ''' <summary>Line, polyline (a right click ends it), circle, both dimensions, text (its command is
    ''' behind the trial check: the tool it sets is set), distance; then the colour picker on the text.</summary>
    <Fact>
    Public Sub DrawingTools_MakeTheirObjectsFromClicks()
        Comando(3061) : Clic(1, 1) : Clic(5, 5)
        Comando(360) : Clic(1, 1) : Clic(5, 1) : Clic(5, 5) : Clic(5, 5, MouseButtons.Right)
        Comando(3060) : Clic(1, 1) : Clic(3, 1)
        Comando(358) : Clic(1, 1) : Clic(5, 1) : Clic(3, 3)
        Comando(359) : Clic(1, 1) : Clic(5, 1)
        p.Rispondi(Of Form_TestoEFont)(Sub(f)
                                         f.TextBox1.Text = "Pozzo"
                                         f.bOk.PerformClick()
                                     End Sub)
        Module_Draw.Xtool = Module_Draw.tTools.T_TEXT
        Clic(2, 8)
        Dim o = Main_Mod.obj.Skip(1).ToArray()
        Assert.Equal({"12:2", "4:3", "13:2", "6:3", "7:2", "5:1"}, o.Select(Function(x) x.Id & ":" & x.nv))
        ' The text itself is cut at the size separator ir(76316), a hidden string (blank: found at 1).
        Assert.Equal(12.0F, o(5).FontSize)
        Comando(488) : Clic(0, 0) : Clic(3, 4)
        Assert.Equal(5.0, Module_Math.Distanza(Pianta.TMPPoints(0).X, Pianta.TMPPoints(0).Y, Pianta.TMPPoints(1).X, Pianta.TMPPoints(1).Y), 1)
        Clic(1, 1)
        Assert.Single(Pianta.TMPPoints)
        Module_Draw.Desel()
        Main_Mod.obj(6).Selected = True
        p.Esegui(Sub()
                     p.Main.RibbonColorPicker2.Color = Drawing.Color.Red
                     p.Main.RibbonColorPicker2.PerformClick()
                 End Sub)
        Assert.Equal(Drawing.Color.Red.ToArgb(), Drawing.ColorTranslator.FromOle(Main_Mod.obj(6).Color).ToArgb())
    End Sub

    <Fact>
    Public Sub CircleToAPointAboveItsCentreHasThatDistanceAsRadius()
        Comando(3060) : Clic(1, 1) : Clic(1, 4)
        Dim r As Single, v = Main_Mod.obj.Last().Vert                    ' the clicks, as drawing points
        p.Esegui(Sub() r = Pianta.VD.ActiveDocument.Entities.OfType(Of Dormeto.xDirectCad.DormeToCad.Objects.GCadCircle)().
                     OrderBy(Function(c) Module_Math.Distanza(c.Center.X, c.Center.Y, 1, 1)).First().Radius)
        Assert.Equal(Module_Math.Distanza(v(1).X, v(1).Y, v(2).X, v(2).Y), r, 3)
    End Sub

    <Fact>
    Public Sub SectionFromPickedTests_WrittenByCreateSection()
        Comando(880) : Clic(10, 10) : Clic(20, 10) : Clic(10, 10) : Clic(10, 10)
        Assert.Equal({0S, 2S, 1S}, Main_Mod.CollSezione)
        Clic(20, 10, MouseButtons.Right)
        Assert.True(Pianta.mnusezione.DropDown.Visible)
        Dim f = IO.Path.Combine(Cartella, "sezione.sez")
        IO.File.Delete(f)
        p.Risposte.Add(NomeFile(f))
        Module_Pub.ActiveFile = "/tmp/progetto.dyn"
        p.Esegui(Sub() Pianta.mnucreasezione.PerformClick())
        Dim righe = IO.File.ReadAllText(f)
        Assert.True(righe.IndexOf("P2") < righe.IndexOf("P1") AndAlso righe.Contains("Argilla"), righe)
        p.Esegui(Sub() Pianta.mnueliminasezione.PerformClick())
        Assert.Equal({0S}, Main_Mod.CollSezione)
    End Sub

    <Fact>
    Public Sub PanDragMovesTheViewAndLithologyFollowsItsButton()
        Dim d = Pianta.VD.ActiveDocument
        Dim prima = d.xPixToPt(0)
        Comando(231)
        p.Esegui(Sub()
                     Dim m = Function(n As String) GetType(Control).GetMethod(n, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                     m("OnMouseDown").Invoke(Pianta.VD, {New MouseEventArgs(MouseButtons.Left, 1, 100, 100, 0)})
                     m("OnMouseMove").Invoke(Pianta.VD, {New MouseEventArgs(MouseButtons.Left, 0, 160, 100, 0)})
                     m("OnMouseUp").Invoke(Pianta.VD, {New MouseEventArgs(MouseButtons.Left, 1, 160, 100, 0)})
                 End Sub)
        Assert.True(d.xPixToPt(0) < prima)
        Dim lito = p.Main.RTB_Litologia.Pressed
        p.Esegui(Sub() p.Main.RTB_Litologia.PerformClick())
        Assert.Equal(p.Main.RTB_Litologia.Pressed, Module_Setup.AALitos)
        Assert.NotEqual(lito, Module_Setup.AALitos)
    End Sub

    ''' <summary>Command 3036 is behind the trial check; the table it shows is opened as it does.</summary>
    <Fact>
    Public Sub CoordinatesTable_EditedCadPointGetsWgs84AndOkStoresBoth()
        DatiG.LatLong = "45.46;9.19"
        Dim g As C1.Win.FlexGrid.C1FlexGrid = Nothing, c As FRM_Coordinate = Nothing
        p.Esegui(Sub()
                     c = DYNAMIC.My.MyProject.Forms.FRM_Coordinate
                     c.Show()
                     g = c.FG2
                     Dim m = Function(n As String) g.GetType().GetMethod(n, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                     m("StartEditing").Invoke(g, {1, 2, "100"})
                     m("FinishEditing").Invoke(g, {True})
                 End Sub)
        Assert.Equal(45.46, CDbl(g(1, 5)), 3)
        Assert.True(CDbl(g(1, 6)) > 9.19 AndAlso CDbl(g(1, 6)) < 9.2)
        p.Esegui(Sub() c.Cmdok.PerformClick())
        Assert.Equal(100.0F, Main_Mod.ProvaX(1).Vert(1).x)
        Assert.Equal(CDbl(g(1, 6)), Main_Mod.ProvaX(1).Vert(0).Y, 6)
        DatiG.LatLong = ""
    End Sub

    ''' <summary>Load (362) an image measured 100 units across as 50 m; calibration (669) picks the
    ''' raster, then its Load draws it, where DirectCAD's licence refuses, so its fields stay blank and
    ''' the raster as it was; reload (672) the images of the rasters left; delete (364) them.</summary>
    <Fact>
    Public Sub RasterLoadedMeasuredCalibratedReloadedDeleted()
        Dim img = IO.Path.Combine(Cartella, "pianta.bin")
        Using b As New Drawing.Bitmap(200, 100) : b.Save(img, Drawing.Imaging.ImageFormat.Png) : End Using
        p.Risposte.Add(NomeFile(img))
        Dim misura = 0.0
        p.Rispondi(Of FRM_RASTER)(Sub(f)
                                        Record.Exception(Sub() f.BTNOpen.PerformClick())
                                        f.MisuraDistanzaToolStripMenuItem.PerformClick()
                                        For Each x In {0, 100}
                                            Dim e As New MouseEventArgs(MouseButtons.Left, 1, CInt(f.VD.ActiveDocument.xToPix(x)), CInt(f.VD.ActiveDocument.yToPix(0)), 0)
                                            Record.Exception(Sub() GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.VD, {e}))
                                        Next
                                        misura = Module_Math.Distanza(f.TMPPoints(0).X, f.TMPPoints(0).Y, f.TMPPoints(1).X, f.TMPPoints(1).Y)
                                        f.TbDistanzaMisurata.Text = "100" : f.TBDistanzareale.Text = "50"
                                    f.BtnOk.PerformClick()
                                End Sub)
        Comando(362)
        Assert.Equal(100.0, misura, 1)
        Dim r = Main_Mod.obj(Main_Mod.nObj)
        Assert.Equal({9.0F, 100, 50, 1}, {r.Id, r.W, r.h, UBound(Module_Draw.RastObj)})
        Comando(669)
        Assert.True(Main_Mod.obj(Main_Mod.nObj).Selected AndAlso Main_Mod.obj(Main_Mod.nObj).W = 100)
        Main_Mod.obj(Main_Mod.nObj).Selected = False
        Comando(672)
        Assert.Equal(img, Module_Draw.RastObj(1).Text)
        Comando(364)
        Assert.Equal(0, Main_Mod.nObj)
    End Sub

End Class
