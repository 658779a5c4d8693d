Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

Public Class StartTests

    ' Runs the program's own Sub Main on an STA thread. A timer on that thread closes each dialog
    ' the start shows (their types are kept) and, once the main window has been up with no dialog
    ' for a while, reads it, clicks the ribbon's grid button (command 871, which clicks the grid
    ' pane of the status bar) and ends the message loop (ExitThread raises no FormClosed, whose
    ' Environment.Exit would end the test run).
    <Fact>
    Public Sub Main_ShowsMainWindowWithRibbonPlanTabAndEmptyDocument()
        Dim asm = GetType(DYNAMIC.MDIFORM1).Assembly
        Dim dialogs As New List(Of String), tabs As Integer = -1, pages As New List(Of String), tests As Integer = -1, gridToggled As Boolean
        Dim ui As New Thread(
            Sub()
                Dim quiet As Integer
                Dim t As New Windows.Forms.Timer With {.Interval = 300}
                AddHandler t.Tick,
                    Sub()
                        Dim main As Form = Nothing
                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                            If TypeOf f Is DYNAMIC.MDIFORM1 Then
                                main = f
                            ElseIf f.Visible AndAlso f.Modal Then
                                dialogs.Add(f.GetType().Name) : f.Close() : quiet = 0
                            End If
                        Next
                        If main Is Nothing OrElse Not main.Visible Then Return
                        quiet += 1
                        If quiet < 10 Then Return
                        t.Stop()
                        Dim ribbon = main.Controls.OfType(Of C1.Win.Ribbon.C1Ribbon)().Single()
                        tabs = ribbon.Tabs.Count
                        For Each p As TabPage In main.Controls.OfType(Of DYNAMIC.ClosableTabControl)().Single().TabPages
                            pages.Add(p.Controls(0).Name)
                        Next
                        tests = CType(asm.GetType("DYNAMIC.Main_Mod").GetField("ProvaX").GetValue(Nothing), Array).Length - 1
                        Dim grid = asm.GetType("DYNAMIC.Module_Draw").GetField("VistaGrid")
                        Dim before = CBool(grid.GetValue(Nothing))
                        ribbon.Tabs.SelectMany(Function(tb) tb.Groups).SelectMany(Function(g) g.Items).First(Function(i) i.Name = "Rbgriglia").PerformClick()
                        gridToggled = CBool(grid.GetValue(Nothing)) <> before
                        Application.ExitThread()
                    End Sub
                t.Start()
                asm.EntryPoint.Invoke(Nothing, Nothing)
            End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.True(ui.Join(TimeSpan.FromMinutes(3)), "the start did not come to rest; dialogs: " & String.Join(", ", dialogs))
        Assert.Equal(7, tabs)
        Assert.Contains("FRM_DISEGNO", pages)
        Assert.Equal(0, tests)
        Assert.True(gridToggled)
    End Sub

End Class
