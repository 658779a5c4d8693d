' Wires this form's controls to actions. A grid double-click reuses the send-correlation menu
' handler, and a tree selection passes the chosen node to ClickNodo. A right-click on the grid
' opens the management menu at the cursor. Menu items print, save or close, with printing and
' saving going through TXTR. Report generation runs Genera_Table between BeginBusy and EndBusy on
' a fresh ClassPrintReport, then updates the progress state.
Imports C1.Win.FlexGrid
Imports System.Drawing.Printing
Imports Dormeto.Report
Imports Dormeto.WebBrowser.OSM.Markers
Imports Dormeto.WebBrowser.OSM

Partial Class FRM_Correlazioni
    Inherits System.Windows.Forms.Form

    Private Sub FG2_DoubleClick(sender As Object, e As EventArgs) Handles FG2.DoubleClick
        ' The menu item itself is passed as sender, so the handler runs as if the item had been
        ' clicked.
        mnuinviacorrelazione_Click(mnuinviacorrelazione, New EventArgs())
    End Sub


    Private Sub Trv_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles Trv.AfterSelect


        ClickNodo(e.Node)


    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        ' A new ClassPrintReport replaces the shared module field first, so BeginBusy and EndBusy
        ' are called on the same instance.
        Module_ReportPub.cStampa = New ClassPrintReport(TXTR)
        Module_ReportPub.cStampa.BeginBusy(Nothing)
        Genera_Table(strati, ProvaX(Jprova).SiglaProva, ProvaX(Jprova).PreseFalda, TXTR, True, TablecolorHeading, TableStyleCell, TablecolorBack, ScriviNSPT(Jprova, False))
        Module_ReportPub.cStampa.EndBusy()
        ' Any positive value counts as in progress, so 100 leaves CalcoloInCorso True and the bar
        ' visible and full.
        ControllaAvanzamentoCalcolo(100)
    End Sub

    ''' <summary>
    ''' A positive V sets CalcoloInCorso and shows the bar at V. Zero clears the flag and hides the
    ''' bar. The result is always True.
    ''' </summary>
    Public Function ControllaAvanzamentoCalcolo(ByRef V As Short) As Boolean
        CalcoloInCorso = (V > 0)
        ProgressBar1.Value = V
        ProgressBar1.Visible = V > 0
        Return True
    End Function

    Private Sub FG2_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles FG2.MouseUp
        Dim pos As Point = New Point() With {
            .X = e.X,
            .Y = e.Y
        }

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Detaches the dropdown from its owning menu item so it is shown on its own at the
            ' click point, in grid coordinates.
            mnugestione.DropDown.OwnerItem = Nothing
            mnugestione.DropDown.Show(FG2, pos)
        End If
    End Sub

    Private Sub mnustampa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnustampa.Click
        Dim pDialog As PrintDialog = New PrintDialog()
        Dim pprint As PrintDocument = New PrintDocument()
        pDialog.Document = pprint
        pDialog.AllowSomePages = False
        pDialog.AllowPrintToFile = False
        pDialog.PrinterSettings.FromPage = 1
        ' The range always covers every page, from 1 to TXTR.Pages, because AllowSomePages is
        ' False and the user cannot narrow it.
        pDialog.PrinterSettings.ToPage = TXTR.Pages

        If pDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            TXTR.Print(pprint)
        End If
    End Sub

    Private Sub mnusalva_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnusalva.Click
        TXTR.Save()
    End Sub

    Private Sub EsciToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EsciToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label1.Click

    End Sub
End Class
