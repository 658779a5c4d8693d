''' <summary>
''' A form that draws one chart per selected test from the ProvaX array onto a CanvasVD wrapper. It
''' redraws on load and again after the graphic options dialog. Each redraw clears the canvas, then
''' for every selected test fills the matrix, switches to a layout named "Chart" plus the test
''' index, and draws. A single zoom-to-all runs at the end. The JAnalysis field is shared state: the
''' redraw loops use it as their counter, and the tests submenu sets it from the clicked item's Tag.
''' The remaining menu handlers pass copy, pan, export, print and PDF requests straight to the
''' wrapper.
''' </summary>
Friend Class FRM_Diagrammi1
    Inherits System.Windows.Forms.Form

    Dim Rivestimento As Short
    Dim PassoStrumento As Short
    ''' <summary>
    ''' Index of the current test in ProvaX, starting at 1; 0 means no test chosen.
    ''' </summary>
    Dim JAnalysis As Short
    Dim CanvasVD As Class_VD = New Class_VD()
    Private Sub Canvas_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
    End Sub

    Sub mnubmp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim CanvasFile As String = ""
        Me.CanvasVD.ExportImage(CanvasFile)

    End Sub

    Sub mnucopia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucopia.Click
        Me.CanvasVD.Copy()
    End Sub

    Sub mnudxf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudxf.Click
        Me.CanvasVD.ExportGraphic(ActiveFile)
    End Sub

    Sub mnuemf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim CanvasFile As String = ""
        Me.CanvasVD.ExportImage(CanvasFile)

    End Sub

    Sub mnuesci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuesci.Click
        Me.Close()
    End Sub

    Sub mnuopzioni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuopzioni.Click

        FRM_OPZIONIGRAFICO.ShowDialog(Me)

        With Me.CanvasVD
            ' Clears and redraws every selected test so that changes made in the options dialog
            ' take effect.
            .dwCLS()

            ' The loop reuses JAnalysis as its counter, so after the loop it holds
            ' UBound(ProvaX)+1.
            For JAnalysis = 1 To UBound(ProvaX)
                If ProvaX(JAnalysis).Selected Then
                Call FillMatrix_S(JAnalysis, PassoStrumento, Rivestimento, Me.CanvasVD)

                Call Class_VD.SetLayout("Chart" & CStr(JAnalysis))

                Call Draw_Mod(CanvasVD, JAnalysis, PassoStrumento, Rivestimento, 0, 0, False, False, True)
                End If


            Next JAnalysis


            ' Zooms once after all charts are drawn, so the view fits every layout's content.
            Call .DwZoomAll()

        End With


    End Sub

    Sub Mnusposta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusposta.Click
        Me.CanvasVD.Pan()
    End Sub

    Sub menuproveclick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim m As Windows.Forms.ToolStripMenuItem

        ' Unchecks every item and then checks the sender, so the submenu behaves as a single
        ' choice.
        For Each m In Me._mnuprove0_0.DropDownItems
            m.Checked = False
        Next

        m = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        m.Checked = True
        ' The Tag holds the test index stored when the item was built in the load routine.
        JAnalysis = CType(m.Tag, Short)
        Me.CanvasVD.DwZoomAll()

    End Sub

    Private Sub FRM_Diagrammi1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Me.CanvasVD.Init(Me.VD, True, True)

        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        Me.VD.Dock = DockStyle.Fill

        Call Translate_TranslateForm(Me)

        Call I_Utente()


        Dim m As System.Windows.Forms.ToolStripMenuItem
        Dim iProva As Short

        Me._mnuprove0_0.DropDownItems.Clear()
        ' Builds one submenu item per test. Entry 0 of ProvaX gets no item.
        For iProva = 1 To UBound(ProvaX)

            m = CType(Me._mnuprove0_0.DropDownItems.Add(Lr(455, "") & "  " & CStr(iProva)), System.Windows.Forms.ToolStripMenuItem)

            AddHandler m.Click, AddressOf Me.menuproveclick


            ' An item can be clicked only if its test is selected, and a test of Tipo 200 is
            ' disabled regardless.
            m.Enabled = ProvaX(iProva).Selected

            m.Tag = iProva


            If ProvaX(iProva).Tipo = 200 Then
                m.Enabled = False

            End If
        Next iProva

        ' Picks the first selected test of Tipo 100 as the default. If none matches, JAnalysis
        ' stays 0.
        JAnalysis = 0
        For iProva = 1 To UBound(ProvaX)

            If ProvaX(iProva).Selected And ProvaX(iProva).Tipo = 100 Then
                JAnalysis = iProva
                Exit For
            End If

        Next iProva

        ' Saves the choice, because the drawing loop below overwrites JAnalysis.
        Dim JScelto As Short = JAnalysis

        With Me.CanvasVD
            .dwCLS()

            For JAnalysis = 1 To UBound(ProvaX)

                If ProvaX(JAnalysis).Selected Then

                    Call FillMatrix_S(JAnalysis, PassoStrumento, Rivestimento, Me.CanvasVD)

                    Call Class_VD.SetLayout("Chart" & CStr(JAnalysis))

                    Call Draw_Mod(CanvasVD, JAnalysis, PassoStrumento, Rivestimento, 0, 0, False, False, True)

                End If

            Next JAnalysis
            ' Restores the chosen test after the loop has moved JAnalysis past the last index.
            JAnalysis = JScelto
            Call .DwZoomAll()

        End With


    End Sub

    Private Sub mnustampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnustampa.Click

        Call Me.CanvasVD.PrintPreview(ActiveFile)

    End Sub

    Private Sub SalvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaToolStripMenuItem.Click

        Dim CanvasFile As String = ""
        Me.CanvasVD.ExportImage(CanvasFile)

    End Sub

    Private Sub VD_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VD.MouseUp

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Clears OwnerItem so the chart dropdown opens as a context menu at the click point,
            ' not under its menu-bar item.
            Me.mnuchart.DropDown.OwnerItem = Nothing
            Me.mnuchart.DropDown.Show(Me.VD, e.Location)
        End If

    End Sub

    Private Sub CreaPDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreaPDFToolStripMenuItem.Click

        Call Class_VD.Pdf()

    End Sub

    Private Sub StampaTuttoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampaTuttoToolStripMenuItem.Click

        Call Me.CanvasVD.PdfAll()

    End Sub

    Private Sub _mnuprove_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuprove_1.Click

    End Sub
End Class
