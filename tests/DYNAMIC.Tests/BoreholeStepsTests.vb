Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' A new borehole's SPT depths in its dialog give the rows of its data entry; from the started program.
Public Class BoreholeStepsTests
    Implements IClassFixture(Of ProgrammaAvviato)
    Private ReadOnly p As ProgrammaAvviato

    Public Sub New(programma As ProgrammaAvviato)
        p = programma
    End Sub

    <Fact>
    Public Sub NewBoreholeSptDepthsGiveReadingAndLayerRows_ReadingsStoredReopenedSavedAndOpened()
        Dim r As New List(Of String), dialoghi As Integer, fatto As Form = Nothing ' the dialog answered in this step
        Dim messaggi = Function() p.Chiusi.Where(Function(x) x = "MessageBoxForm").Count()
                Dim risposta =
            Sub(f As Form)
                dialoghi += 1
                If TypeOf f Is Form_ProvaForo Then
                    Dim d = CType(f, Form_ProvaForo)
                    If dialoghi > 1 Then r.Add(d.FGSpt(1, 0) & ";" & d.FGSpt(2, 0)) : d.BtnCancel.PerformClick() : Return
                    d._Text1_0.Text = "S1" : d.Cmbstrumenti.SelectedIndex = 0 : d._Text1_4.Text = "6" : d.FGSpt(1, 0) = "1.5"
                    For Each t In {"x", "7", "3.0"} ' not a number, deeper than the test, right
                        Dim m = messaggi()
                        d.FGSpt(2, 0) = t : d.cmdok.PerformClick()
                        r.Add(messaggi() - m & " " & d.DialogResult.ToString())
                    Next
                Else
                    Dim d = CType(f, FRM_ImmissioneForo1)
                    Dim righe = Function() String.Join(";", Enumerable.Range(1, 7).Select(Function(i) d.FG3(i, 0) & "/" & d.FG3(i, 1))) & " " &
                                    String.Join(";", Enumerable.Range(1, 3).Select(Function(i) d.FGStrati(i, 0) & "/" & d.FGStrati(i, 1)))
                    r.Add(righe())
                    If dialoghi = 2 Then
                        For Each t In {"1,1,4", "2,1,6", "3,1,7", "5,1,8", "6,1,9", "7,1,11"}.Select(Function(x) x.Split(","c))
                            LayersEntryTests.Digita(d.FG3, CInt(t(0)), CInt(t(1)), t(2))
                        Next
                        r.Add(righe())
                    End If
                    d.cmdok.PerformClick()
                End If
            End Sub
        p.Risposte.Add(Function(f)
                           If Not (TypeOf f Is Form_ProvaForo OrElse TypeOf f Is FRM_ImmissioneForo1) Then Return False
                           If f IsNot fatto Then fatto = f : f.BeginInvoke(New Action(Sub() risposta(f)))
                           Return True
                       End Function)
        Dim file = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "hb-foro")).FullName, "s1")
        p.Esegui(Sub() Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct, New Main_Mod.StrumentiStruct With {.Id = 1, .Tipo = "SPT", .Coefcorrelaznspt = 1.5F}})
        p.Esegui(Sub() p.Pianta.mnuforo_Click(Nothing, EventArgs.Empty)) ' plan menu: Borehole
        For Each passo In {"dati", "dati", "generali", "214", "211", "212", "dati"} ' data entry, reopened, general data, Save As, New, Open
            Dim nome = If(passo = "214", file, If(passo = "212", file & ".gpa", Nothing))
            If passo = "212" Then r.Add(CStr(UBound(Main_Mod.ProvaX))) : IO.File.Copy(file, nome, True) ' open reads a binary project by an extension (see ProjectAndPlanTests)
            If nome IsNot Nothing Then p.Risposte.Insert(0, SitePlanTests.NomeFile(nome))
            fatto = Nothing
            p.Esegui(Sub()
                         If passo = "dati" Then p.Pianta.mnuimmissionedati_Click(Nothing, EventArgs.Empty)
                         If passo = "generali" Then p.Pianta.mnugenerali_Click(Nothing, EventArgs.Empty)
                         If IsNumeric(passo) Then Record.Exception(Sub() ReportsExportsOptionsTests.Comando(p.Main, passo))
                     End Sub)
            If nome IsNot Nothing Then p.Risposte.RemoveAt(0)
        Next
        Assert.Equal({"1 None", "1 None", "0 OK"}, r.Take(3)) ' refused with a message, the dialog stays open
        Assert.Equal({"S1", "200", "2", "2"}, {Main_Mod.ProvaX(1).SiglaProva, CStr(Main_Mod.ProvaX(1).Tipo), CStr(UBound(Main_Mod.ProvaX(1).ProvaForo)), CStr(UBound(Main_Mod.ProvaX(1).strati))})
        Assert.Equal("1.65/0;1.80/0;1.95/0;/;3.15/0;3.30/0;3.45/0 3/0;6/0;/", r(3)) ' two reading triples, two layers down to the next step / the test depth
        Dim inserite = "1.65/4;1.80/6;1.95/7;/;3.15/8;3.30/9;3.45/11 3/19.5;6/30;/"
        Assert.Equal({inserite, inserite, "1.50;3.00", "0", inserite}, r.Skip(4)) ' Nspt (6+7) x 1.5 and (9+11) x 1.5; reopened; the depths again; after Save As, New, Open
    End Sub

End Class
