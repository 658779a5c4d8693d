Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' The continuous-test dialog (Form_ProvaContinuo) of 001, from the started program: a new project,
' an instrument made in the instrument list (pane 332), then New test and Data from the plan's menu.
Public Class ContinuousTestDialogTests
    Implements IClassFixture(Of ProgrammaAvviato)
    Private ReadOnly p As ProgrammaAvviato

    Public Sub New(programma As ProgrammaAvviato)
        p = programma
        p.Risposte.Clear() : p.Chiusi.Clear()
        p.Rispondi(Of FRM_Strumenti)(Sub(f)
                                       f.FG2(1, 2) = "DPM" : f.FG2(1, 4) = 10
                                       For c As Integer = 5 To 10 : f.FG2(1, c) = 1 : Next
                                       f.Cmdok.PerformClick()
                                   End Sub)
        p.Esegui(AddressOf p.Main.NewFile)
        p.Esegui(AddressOf p.Main.PaneStrumenti.PerformClick)
    End Sub

    ''' <summary>New test from the plan's menu, its dialog given code, the instrument, depth 5.4 and OK.</summary>
    Private Sub Nuova(sigla As String, Optional poi As Action(Of Form_ProvaContinuo) = Nothing)
        p.Rispondi(Of Form_ProvaContinuo)(Sub(f)
                                            f._Text1_0.Text = sigla : f.Cmbstrumenti.SelectedIndex = 0 : f._Text1_4.Text = "5.4"
                                            If poi IsNot Nothing Then poi(f)
                                            f.cmdok.PerformClick()
                                        End Sub)
        p.Esegui(Sub() p.Pianta.mnunuova.PerformClick()) ' its redraw after the dialog stops at DirectCAD's licence
    End Sub

    <Fact>
    Public Sub WaterLevelsTypedInTheGridAreStoredAndShownAgain()
        Nuova("P1", Sub(f)
                        For Each c In {({1, 0, "1.5"}), ({1, 1, "2.5"}), ({2, 0, "4"}), ({2, 1, "4.5"})}
                            LayersEntryTests.Digita(f.FG3, CInt(c(0)), CInt(c(1)), CStr(c(2)))
                        Next
                    End Sub)
        With Main_Mod.ProvaX(1)
            Assert.Equal({"P1", "1", "5.4"}, {.SiglaProva, CStr(.StrumentoID), CStr(.Prof)})
            Assert.Equal({1.5F, 2.5F, 4.0F, 4.5F}, {.Qfalda(1).Qi, .Qfalda(1).Qs, .Qfalda(2).Qi, .Qfalda(2).Qs})
        End With
        Dim visto = ""
        p.Rispondi(Of Form_ProvaContinuo)(Sub(f)
                                            visto = f._Text1_0.Text & " " & f._Text1_4.Text & " " & String.Join("/", {f.FG3(1, 0), f.FG3(1, 1), f.FG3(2, 0), f.FG3(2, 1)})
                                            f.BtnCancel.PerformClick()
                                        End Sub)
        p.Esegui(Sub() p.Pianta.mnugenerali.PerformClick())
        Assert.Equal("P1 5.4 1.50/2.50/4.00/4.50", visto)
    End Sub

    <Fact>
    Public Sub WaterLevelsFillingEveryGridRowAreAllStored()
        Dim n = 0
        Nuova("P1", Sub(f)
                        n = f.FG3.Rows.Count - 1
                        For r = 1 To n
                            f.FG3(r, 0) = r & ".0" : f.FG3(r, 1) = r & ".5"
                        Next
                        f._Text1_4.Text = CStr(n + 1)
                    End Sub)
        With Main_Mod.ProvaX(1)
            Assert.Equal("P1", .SiglaProva)
            Assert.Equal({n, n + 0.5F}, {UBound(.Qfalda), .Qfalda(UBound(.Qfalda)).Qs})
        End With
    End Sub

    <Fact>
    Public Sub RejectedWaterLevelsLeaveTheStoredTestAsItWas()
        Nuova("P1")
        Dim lat = CStr(Main_Mod.ProvaX(1).Vert(0).x)
        p.Rispondi(Of Form_ProvaContinuo)(Sub(f)
                                            f._Text1_0.Text = "P9" : f._Text1_4.Text = "8" : f.lab_lat.Text = "45.5"
                                            f.FG3(1, 0) = "2.0" : f.FG3(1, 1) = "1.0"
                                            f.cmdok.PerformClick() ' refused: top below bottom (the fixture closes its message box)
                                            f.FG3(1, 0) = "8.5" : f.FG3(1, 1) = "9.0"
                                            f.cmdok.PerformClick() ' refused: level below the test depth
                                            f.BtnCancel.PerformClick()
                                        End Sub)
        p.Esegui(Sub() p.Pianta.mnugenerali.PerformClick())
        With Main_Mod.ProvaX(1)
            Assert.Equal({"P1", "5.4", "0", lat}, {.SiglaProva, CStr(.Prof), CStr(UBound(.Qfalda)), CStr(.Vert(0).x)})
        End With
    End Sub

    <Fact>
    Public Sub SecondTestWithTheSameCodeIsRefusedAndTheDialogStaysOpen()
        Nuova("P1")
        Dim rifiuto = ""
        Nuova("P1", Sub(f)
                        Dim n = p.Chiusi.Count
                        f.cmdok.PerformClick() ' the fixture closes its message box
                        rifiuto = String.Join(",", p.Chiusi.Skip(n)) & " " & f.Visible & " " & f.DialogResult.ToString()
                        f._Text1_0.Text = "P2"
                    End Sub)
        Assert.Equal("MessageBoxForm True None", rifiuto)
        Assert.Equal({"P1", "P2"}, {Main_Mod.ProvaX(1).SiglaProva, Main_Mod.ProvaX(2).SiglaProva})
    End Sub
End Class
