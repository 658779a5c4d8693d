' Shows a comparison drawing on a Class_VD canvas for the first selected ProvaX entry whose Tipo
' is 100. On load, the chosen index, PassoStrumento and Rivestimento go to FillMatrix_S and then
' to Draw_Mod_Compare, and every redraw reuses the same three fields. The two toggle menus flip
' shared flags, clear the canvas and redraw. The other menus hand the canvas to pan, print, copy
' and export routines.
Option Strict Off
Option Explicit On
Friend Class FRM_COMPARE
	Inherits System.Windows.Forms.Form
	
	
	Private Rivestimento As Short
	Private PassoStrumento As Short
	Private JAnalysis As Short
	Private CanvasVD As New Class_VD
	
	Private Sub FRM_COMPARE_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' On Error Resume Next skips any failing step and keeps going, so the form can open with a
		' partial or empty drawing instead of an error.
		On Error Resume Next
        Translate_TranslateForm(Me)
        _mnuprove0_0.Visible = False
        CanvasVD.Init(VD, True, True)
        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        Me.VD.Dock = DockStyle.Fill
        Me.mnu_histogram.Text = Lr(13097, Me.mnu_histogram.Text)
        Me.mnuthicklines.Text = Lr(13098, Me.mnuthicklines.Text)
        I_Utente()
        Dim m As Short
        ' The loop starts at index 1 and stops at the first match. If no selected entry has Tipo
        ' 100, JAnalysis stays 0 and 0 is passed to the fill and draw calls.
        JAnalysis = 0
        For m = 1 To UBound(ProvaX)
            If ProvaX(m).Selected And ProvaX(m).Tipo = 100 Then
                JAnalysis = m
                Exit For
            End If
        Next
        FillMatrix_S(JAnalysis, PassoStrumento, Rivestimento, CanvasVD)
        ' dwCLS runs before each Draw_Mod_Compare so a redraw replaces the old picture rather than
        ' drawing over it.
        CanvasVD.dwCLS()
        Draw_Mod_Compare(CanvasVD, JAnalysis, PassoStrumento, Rivestimento, 0, 0, False, False, False)
        CanvasVD.Zoom("E", 0, 0, 0, 0)
	End Sub
	
	Public Sub mnuthicklines_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthicklines.Click
		' The checkmark follows the flag, and the redraw runs with the flag's new value.
		ComparazioneProveSpessore = Not ComparazioneProveSpessore
		mnuthicklines.Checked = ComparazioneProveSpessore
		CanvasVD.dwCLS()
		Draw_Mod_Compare(CanvasVD, JAnalysis, PassoStrumento, Rivestimento, 0, 0, False, False, False)
        ' This handler zooms with "W", while load and the histogram toggle zoom with "E".
        CanvasVD.Zoom("W", 0, 0, 0, 0)
	End Sub
	
	Private Sub VD_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VD.MouseMove
		Dim x As Single
		Dim y As Single
        ' Mouse pixels are converted to canvas coordinates and shown on the main form as "x; y".
        x = GetCadTransposedMouseX(Me.VD, e)
        y = GetCadTransposedMouseY(Me.VD, e)
        MDIFORM1.TXTCOORD.Text = x.ToString() & "; " & y.ToString()
	End Sub
	
	Private Sub mnusposta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnusposta.Click
		CanvasVD.Pan()
	End Sub
	
	Private Sub mnustampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnustampa.Click
		CanvasVD.PrintPreview(ActiveFile)
	End Sub
	
	Private Sub mnucopia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucopia.Click
		CanvasVD.Copy()
	End Sub
	
	Private Sub mnudxf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudxf.Click
		CanvasVD.ExportGraphic(ActiveFile)
	End Sub
	
	Private Sub mnubmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnubmp.Click
		CanvasVD.ExportImage("")
	End Sub
	
	Private Sub mnu_histogram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_histogram.Click
		Istogrammacomparazione = Not Istogrammacomparazione
		mnu_histogram.Checked = Istogrammacomparazione
		CanvasVD.dwCLS()
		Draw_Mod_Compare(CanvasVD, JAnalysis, PassoStrumento, Rivestimento, 0, 0, False, False, False)
        CanvasVD.Zoom("E", 0, 0, 0, 0)
	End Sub
	
	Private Sub mnuesci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuesci.Click
		Me.Close()
	End Sub
End Class
