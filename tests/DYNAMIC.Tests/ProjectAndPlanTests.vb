Imports Xunit
Imports System.Windows.Forms
Imports DYNAMIC

' Project files, site plan and data entry of 001 (issue 10).
Public Class ProjectAndPlanTests

    ' Two tests of three layers each, general data and one shallow foundation.
    Private Shared Sub MakeProject()
        ' As Sub Main does: the licence object's fields are written into the project file.
        ClassPub.Aggiornamenti = New Class_Aggiornamenti_SenzaClickOnce("", "", 19)
        ClassRegistrazione.LicenzaGPA_WP = New RenbeRel.Class_WPActivation()
        ClassRegistrazione.LicenzaGPA_WP.Init(ClassPub.Aggiornamenti.ProductID, "", "", "")
        ClassRegistrazione.LicenzaGPA_WP.version = "1.0"
        ClassRegistrazione.LicenzaGPA_WP.KeyRegSoft_DTR = 180
        ClassRegistrazione.LicenzaGPA_WP.keysoft = ClassPub.Aggiornamenti.KeyReg
        DatiG = New Main_Mod.DatiGenerali With {.Committente = "Rossi", .Localita = "Milano", .Data = "01/02/2026", .LatLong = ""}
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

    <Fact>
    Public Sub BinaryProjectSavedAndReopenedIsEqual()
        MakeProject()
        Dim before = Snapshot()
        Dim f = IO.Path.Combine(IO.Path.GetTempPath(), "hp_project")
        Main_Mod.NucleoSaveDocument(f, FreeFile())
        Main_Mod.ProvaX = Nothing : DatiG = New Main_Mod.DatiGenerali
        Main_Mod.NucleoOpenDocument(f, FreeFile())
        Assert.Equal(before, Snapshot())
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

End Class
