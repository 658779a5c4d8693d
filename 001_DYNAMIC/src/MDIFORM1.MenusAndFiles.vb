' Main-form handlers for the menus, ribbon, status bar and command box: new, open and save of the
' document, export, tool selection, settings and tab switching. New and open share one sequence.
' First ChiudiFinestre closes every auxiliary window. Then the shared module arrays and IngM are
' reset or loaded, and finally FRM_DISEGNO's canvas is redrawn and zoomed. ActiveFile links the
' paths: Save writes to it when set, and Save As fills it. The active child is taken as the first
' control of TabForms' selected tab, and selecting a tab decides which canvas becomes the default
' CAD.
Imports DYNAMIC.Primitive
Imports Dormeto.Translation
Imports System.IO
Imports System.Runtime.InteropServices

Imports C1.C1Excel
Imports System.Security.Cryptography
Imports Microsoft.Web.WebView2.WinForms
Imports Dormeto.DirectCad.NET8.Tools.BOM8

Partial Public Class MDIFORM1
	Inherits System.Windows.Forms.Form

	Private Sub mnudatigenerali_Click()
		Using f As New Form_DatiGenerali
			' The drawing is redrawn and zoomed only when the dialog is confirmed with OK.
			If f.ShowDialog(Me) = DialogResult.OK Then
				Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
				FRM_DISEGNO.VD.ZoomAll()
			End If
		End Using
	End Sub
	Private Sub mnuesci_Click()
		Close()
	End Sub
	Private Sub mnuintroduci_Click()
		Dim bd As Short
		bd = UBound(ProvaX)
	End Sub

	Private Sub mnuparametri_Click()
		FRM_Correlazioni.ShowDialog(Me)
	End Sub

	Private Sub snustrumenti_Click()
		FRM_Strumenti.ShowDialog(Me)
		' Disposing the default instance after the modal call makes the next use build a fresh
		' FRM_Strumenti.
		FRM_Strumenti.Dispose()
		Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
	End Sub
	Private Shared Sub ChiudiFinestre()
		Dim coda As New Queue(Of Form)
		' The open forms are copied to a list first, because closing a form changes
		' Application.OpenForms during the loop.
		For Each f As Form In (From x As Form In Application.OpenForms).ToList
			' The drawing form and the main form stay open, and every other open form is queued
			' for closing.
			If f.GetType() <> GetType(FRM_DISEGNO) AndAlso f.GetType() <> GetType(MDIFORM1) Then
				coda.Enqueue(f)
			End If
		Next
		Do While coda.Count > 0
			Dim frm As Form = coda.Dequeue
			' Errors are swallowed so that one form failing to close does not stop the others.
			Try
				frm.Close()
				frm.Dispose()
			Catch Ex As Exception

			End Try

			frm = Nothing
		Loop

	End Sub

	Private Sub Open_i_Click(Optional OpenMainFolder As Boolean = False)
		' CheckChanges returns True only when the user cancels the unsaved-changes prompt, and
		' that aborts the open.
		If CheckChanges() Then Exit Sub
		Dim OpenDoc As New OpenFileDialog

		With OpenDoc
			.Filter =
							String.Format(ir(104945), My.Application.Info.Title,
																   ir(105985),
																   ir(105985)) +
							ir(106011) + ir(106009)

			' The name is cleared so that an empty FileName after the dialog means nothing was
			' chosen.
			.FileName = ""

			If OpenMainFolder Then
				.InitialDirectory = Application.StartupPath
			End If

			.ShowDialog(Me)
			If Len(.FileName) Then
				' Auxiliary windows are closed before loading so that none keeps showing the
				' previous document.
				ChiudiFinestre()
				Xtool = tTools.T_PROVA
				OpenDocument(.FileName)
				ActiveFile = OpenDoc.FileName
				Text = My.Application.Info.Title + ir(106049) + OpenDoc.FileName
				' IngM goes through MaxMin before the redraw; NewFile resets the same extents to
				' 0..50.
				MaxMin(IngM)
				Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
				FRM_DISEGNO.canvasVD.Zoom(ir(106077), 0, 0, 0, 0)
			End If
		End With
		OpenDoc.Dispose()
	End Sub

	Friend Sub Save_i_Click()
		' With no file name, Save As is offered only when ProvaX has an element beyond index 0,
		' the element NewFile keeps as the empty placeholder.
		If Len(ActiveFile) > 0 Then
			SaveDocument(ActiveFile)
		ElseIf UBound(ProvaX) > 0 Then
			SaveAs_Click()
		End If
		' ActiveFile is written to the settings even when it is still empty, for example when Save
		' As was cancelled.
		SaveSetting(ClassPub.Aggiornamenti.KeyReg, ir(106075), ir(106066), ActiveFile)
	End Sub

	Friend Sub SaveAs_Click()
		Dim SaveDocument As New SaveFileDialog
		With SaveDocument
			.Filter = String.Format(ir(106088), My.Application.Info.Title,
											 ir(106104),
											 ir(106104))
			' The dialog proposes the current name without its extension; with no active file the
			' name starts empty.
			.FileName = Path.GetFileNameWithoutExtension(ActiveFile)
			If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				If Len(.FileName) = 0 Then GoTo ExitSub
				Main_Mod.SaveDocument(.FileName)
				ActiveFile = SaveDocument.FileName
				Text = My.Application.Info.Title + ir(106098) + SaveDocument.FileName
			End If
		End With
		SaveDocument.Dispose()
ExitSub:
	End Sub

	Public Sub Aggiorna_click()

	End Sub

	Private Sub StatusBar_PaneClick(sender As Object, e As EventArgs)
		On Error Resume Next
		' The clicked pane is the sender; its Tag is converted to Integer. A non-numeric Tag raises
		' an error that Resume Next skips, leaving NoPane at 0, which matches no case.
		Dim NoPane As Integer = sender.Tag
		' Each status pane carries a numeric Tag that selects its action here; 105 and 332 share
		' the settings dialog.
		Select Case NoPane
			Case 4
				ClassRegistrazione.MostraAbout()
			Case 102 'lingua
				Dim prevLang As String = ClassTranslate.Translate().CurrentLanguage
				ClassTranslate.Translate().showFormSelectLanguage()
				If ClassTranslate.Translate().CurrentLanguage <> prevLang Then

					Me.Close()
				End If
			Case 871
				' VistaGrid is toggled, but only the grid of the visible canvas is flipped. That
				' is the layer canvas when OpenFstrati is set, otherwise the drawing canvas.
				' DrawAll makes the change visible.
				VistaGrid = Not VistaGrid
				If OpenFstrati Then
					FRM_STRATI.canvasVD.GetCad.ShowGrid = Not FRM_STRATI.canvasVD.GetCad.ShowGrid
					FRM_STRATI.canvasVD.GetCad.DrawAll()
				Else
					FRM_DISEGNO.canvasVD.GetCad.ShowGrid = Not FRM_DISEGNO.canvasVD.GetCad.ShowGrid
					FRM_DISEGNO.canvasVD.GetCad.DrawAll()
				End If
			Case 258
				Help.ShowHelp(Me, ClassPub.HelpFile)
			Case 98 ' aggiornamenti
				' The async update check is started but not awaited, so the click handler returns
				' at once.
				UpdaterFlow.CheckAndOfferAsync()
			Case 105, 332
				' impostazioni
				FRM_Strumenti.ShowDialog(Me)
				FRM_Strumenti.Dispose()
			Case 109
				FRM_Preferenze.ShowDialog(Me)
		End Select
	End Sub
	Private Sub StatusBar1_PanelClick(eventSender As Object, eventArgs As EventArgs)
		Dim sender As ToolStripStatusLabel = eventSender
	End Sub

	Public Sub NewFile()
		' Every array is cut to a single element at index 0. Other code scans from index 1 (see
		' ViewDiagrammi) and treats UBound > 0 as "has content".
		ReDim ProvaX(0)
		ProvaX(0).Initialize()
		ReDim ProvaXPasso(0)
		ProvaXPasso(0).Initialize()
		ReDim Fondaz(0)
		ReDim obj(0)
		ReDim RastObj(0)
		ReDim CollSezione(0)
		ReDim ProvaXCat(0)
		' The only ProvaXCat element also gets a one-element NColpi array, so it is never Nothing.
		ReDim ProvaXCat(0).NColpi(0)
		SetupGenerale.Initialize()
		DatiG.Committente = ""
		DatiG.Descrizione = ""
		DatiG.Localita = ""
		DatiG.NumeroCertificatiAllegati = 0
		DatiG.Data = ""
		DatiG.Operatore = ""
		DatiG.ContraenteGenerale = ""
		DatiG.CodiceCommessa = ""
		DatiG.Zona = ""
		DatiG.LatLong = ""
		DatiG.StringaConnessione = ""
		Xtool = tTools.T_PROVA
		nObj = 0
		ActiveFile = ""
		Text = My.Application.Info.Title + ir(106122) + ActiveFile

		ChiudiFinestre()

		' The extents default to 0..50 on both axes, which gives DwZoomAll a non-empty window for
		' the empty document.
		With IngM
			.Max.X = 50
			.Min.X = 0
			.Max.Y = 50
			.Min.Y = 0
		End With
		' File1 also feeds UndoRedo, so every entry from 0 to Count-1 is passed on to clear the
		' previous document's temporary files.
		DeleteFileListBox(File1, 0, File1.Items.Count - 1)
		Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
		FRM_DISEGNO.canvasVD.DwZoomAll()
	End Sub
	Private Sub Pline_Click()
		Xtool = tTools.T_PLINE
	End Sub

	Private Sub QuotaI_Click()
		Xtool = tTools.T_DIM_FREE
	End Sub

	Private Sub QuotaO_Click()
		Xtool = tTools.T_DIM_ORTO
	End Sub

	Private Sub Sel_i_Click()
		Xtool = tTools.T_SELECT
	End Sub

	Private Sub Text_i_Click()
		Xtool = tTools.T_TEXT
	End Sub

	Public Sub Calibraraster_click()
		Dim f As New FRM_RASTER
		f.Calibra = True
		f.ShowDialog(Me)
		Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
		f.Dispose()
	End Sub

	Public Sub Inizializza_FileList()
		Dim ii As Short
		Dim PathTemp As String
		PathTemp = TempDir
		' File1 lists the files in TempDir that match the pattern given as the second argument.
		File1 = New FileListBox(PathTemp, ir(106118))

		ii = File1.Items.Count
		For iii As Short = 0 To File1.Items.Count - 1
			Application.DoEvents()

			' The folder and the item name are joined directly, so TempDir must end with a path
			' separator. DoEvents keeps the UI responsive while deleting.
			Kill(PathTemp & File1.Items.Item(iii))
		Next iii
		File1.Refresh()
	End Sub

	Public Sub UndoRedo(ByRef UR As String)
		' UR selects which temporary snapshot from File1 is reloaded before the drawing is
		' redrawn.
		Get_FileTemp(File1, UR)
		Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
	End Sub


	Private Sub Timer1_Timer()

	End Sub

	Public Function Open_Configuration(ByRef backcolor_Renamed As Integer,
																ByRef ForeColor_Renamed As Object) As Short

		''For Automatic Saving
		backcolor_Renamed = Val(GetSetting_D(ir(106112), ""))
		ForeColor_Renamed = GetSetting_D(ir(106159), "")
		' Automatic saving is switched off on every load, and the interval is read from the
		' settings.
		SaveAutomatic = False
		SaveEvery = Val(GetSetting_D(ir(106146), ""))
	End Function
	''' <summary>
	''' Thin wrapper over SalvaOgni, the field that holds the save interval.
	''' </summary>
	Public Property SaveEvery() As Short
		Get
			SaveEvery = SalvaOgni
		End Get
		Set(ByVal value As Short)
			SalvaOgni = value
		End Set
	End Property

	Public Sub mRecOpen_Click(filename As String, mainfolder As Boolean)
		Dim PathFile As String = filename
		' A recent-file entry whose file no longer exists is ignored without a message.
		If FileExists(PathFile) Then
			OpenDocument(PathFile)
			ActiveFile = PathFile
			' Here the caption is only the path, while Open_i_Click prefixes the application
			' title.
			Text = PathFile
			MaxMin(IngM)
			Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
			FRM_DISEGNO.canvasVD.Zoom(ir(106167), 0, 0, 0, 0)
			' After a recent file is opened, the first document tab and the first ribbon tab are
			' shown.
			TabForms.SelectedIndex = 0
			C1Ribbon1.SelectedTabIndex = 0
		End If


	End Sub
	Private Sub mnudxf_Click()
		Try
			Dim SubMDI = GetActiveMDIChild()
			' With no active child the name is "", which falls to Case Else and shows an
			' information message.
			Dim SubName As String = If(SubMDI IsNot Nothing, SubMDI.Name.ToUpper(), "")
			Select Case SubName
				Case ir(106165)
					' The export target is derived from ActiveFile, not chosen with a dialog.
					CType(SubMDI, FRM_DISEGNO).canvasVD.ExportGraphic(ActiveFile)
				Case ir(106185)
					CType(SubMDI, Frm_Strati).canvasVD.ExportGraphic(ActiveFile)
				Case Else
					GMsgBox(Lr(5017, ir(106206)), MsgBoxStyle.Information, Nothing)
			End Select
		Catch ex As Exception
			GMsgBox(Lr(5018, ir(106283)) + ir(106316) + ex.Message, MsgBoxStyle.Critical, Nothing)
		End Try
	End Sub
	Private Sub mnupdf_Click()
		' Both form types expose canvasVD, so the late-bound call through CObj covers either one.
		' Any error is skipped.
		On Error Resume Next
		If GetActiveMDIChild() Is Nothing Then Exit Sub

		If GetActiveMDIChild().Name.ToUpper() = ir(106314) Then
			CObj(GetActiveMDIChild()).canvasVD.Pdf()
		ElseIf GetActiveMDIChild().Name.ToUpper() = ir(106334) Then
			CObj(GetActiveMDIChild()).canvasVD.Pdf()
		End If

	End Sub
	Sub ViewDiagrammi()
		Dim bh As Short
		Dim nC As Short = 0
		' The loop finds the first selected entry of Tipo 100 from index 1. For example, if entry
		' 2 is the first match, nC becomes 2 and the diagrams open.
		For bh = 1 To UBound(ProvaX)
			If ProvaX(bh).Selected And ProvaX(bh).Tipo = 100 Then
				nC = bh
				Exit For
			End If
		Next
		If UBound(ProvaX) > 0 And nC > 0 Then
			Form_Diagrammi.ShowDialog(Me)
			Form_Diagrammi.Dispose()
		Else
			GMsgBox(Lr(756, ""), MsgBoxStyle.Information, Nothing)
		End If
	End Sub

	Public Function CheckChanges() As Boolean

		' Only Cancel returns True. Yes runs Save As and returns False, and any other answer also
		' returns False, so the caller goes on without saving.
		If FileChanged Then
			Select Case GMsgBox(Lr(788, "") + ir(106323) + ActiveFile.Trim +
								ir(106321), MsgBoxStyle.OkCancel + MsgBoxStyle.Information +
													MsgBoxStyle.AbortRetryIgnore, My.Application.Info.Title)
				Case MsgBoxResult.Cancel

					CheckChanges = True


				Case MsgBoxResult.Yes

					SaveAs_Click()
			End Select

		End If

	End Function
	Public Sub Info_S()

	End Sub

	Public Sub SceltaCursore()

	End Sub

	Function ZipName(ByRef V As String) As String
		' Long names are shortened around a separator. A 40-character name keeps its first 15 and
		' last 15 characters, and names of 30 characters or fewer are returned unchanged.
		If Len(V) > 30 Then
			ZipName = Strings.Left(V, 15) & ir(106351) & Strings.Right(V, 15)
		Else
			ZipName = V
		End If

	End Function

	Private Sub TXTINFO_TextChanged(sender As Object, e As EventArgs) Handles TXTINFO.TextChanged
		If ClassPub.BarraNavigazione IsNot Nothing Then
			' A non-empty reply from the navigation bar replaces the box text, which raises
			' TextChanged again with the new text.
			Dim comandoDiImmissione As String = ClassPub.BarraNavigazione.BarraStato_TxtInfo_Change(TXTINFO.Text)
			If Len(comandoDiImmissione) > 0 Then
				TXTINFO.Text = comandoDiImmissione
			End If
		End If
	End Sub

	Private Sub TXTINFO_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXTINFO.KeyPress

		If e.KeyChar = ControlChars.Cr Then
			Dim comandoDigit As String = TXTINFO.Text

			' The text is sent in its original case, and a non-empty coordinate reply is echoed in
			' the box.
			Dim coordStampata As String = ClassPub.BarraNavigazione.BarraStato_TxtInfo_KeyPress(comandoDigit,
																												Me)
			If coordStampata.Length > 0 Then
				TXTINFO.Text = ir(106347) & coordStampata
			End If

			' The special commands below are matched case-insensitively against the upper-cased
			' text.
			comandoDigit = comandoDigit.ToUpper()

			If comandoDigit = ir(106344) Then
				TXTINFO.Text = ir(106347) & Application.StartupPath
				Exit Sub
			End If

			' Both commands reset the promo flag first, so that ShouldShow can allow the bar
			' again.
			If comandoDigit = ir(106339) OrElse
			   comandoDigit = ir(106363) Then
				' Mostra immediatamente la barra AI sotto la ribbon.
				DYNAMIC.ElreVan.Promo.ResetFlag(ir(106355))
				MostraBarraElreVan()
				TXTINFO.Text = ir(106379)
				Exit Sub
			End If

		End If
	End Sub

	'─── AI Promo: visualizzazione Info Bar ───────────────────────────────────
	' Crea e inserisce la barra informativa AI sotto la ribbon.
	Private Sub MostraBarraElreVan()
		Try
			' ── Rimuovi eventuali barre precedenti (evita duplicati)
			For i As Integer = Me.Controls.Count - 1 To 0 Step -1
				Dim ctrl As Control = Me.Controls(i)
				If TypeOf ctrl Is DYNAMIC.ElreVan.AIPromoInfoBar Then
					Me.Controls.Remove(ctrl)
					ctrl.Dispose()
				End If
			Next

			' Old bars are removed before this check, so when ShouldShow is False the call simply
			' leaves no bar.
			If Not DYNAMIC.ElreVan.Promo.ShouldShow(ir(106406)) Then
				Exit Sub
			End If

			Dim barra As Control = DYNAMIC.ElreVan.Promo.CreateInfoBar(ir(106406))
			barra.Dock = DockStyle.Top

			Me.Controls.Add(barra)

			' Porta la ribbon in fondo: evita che copra la barra
			C1Ribbon1.SendToBack()
			' WinForms docks from the highest index down. With the ribbon last (Count-1), it docks
			' at the top first, and the bar at Count-2 docks just below it.
			Me.Controls.SetChildIndex(barra, Me.Controls.Count - 2)
		Catch
			' Promo mai deve bloccare l'app: eventuale errore silenzioso
		End Try
	End Sub

	Private Sub ActiveMdiChild_FormClosed(sender As Object, e As FormClosedEventArgs)
		' Each child form's Tag holds its docking tab page, and that page is disposed together
		' with the form.
		CType(CType(sender, Form).Tag, C1.Win.Command.C1DockingTabPage).Dispose()

	End Sub

	Private Sub TabForms_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabForms.Selecting
		Application.DoEvents()
		' The tab page's first control is the hosted child form.
		If e.TabPage IsNot Nothing AndAlso e.TabPage.Controls.Count > 0 Then
			Dim c = e.TabPage.Controls(0)
			If c.GetType() = GetType(FRM_DISEGNO) Then
				With CType(c, FRM_DISEGNO).canvasVD.GetCad()
					.SetAsDefaultCad()
					' The drawing canvas keeps its normal origin and the layer canvas inverts it.
					' Making the canvas the default CAD points shared commands at it.
					.InvertOrigin = False
					.DrawAll()
				End With
			ElseIf c.GetType() = GetType(Frm_Strati) Then
				With CType(c, Frm_Strati).canvasVD.GetCad()
					.SetAsDefaultCad()
					.InvertOrigin = True
					.DrawAll()
				End With
			End If
		End If
	End Sub


	Private Function GetActiveMDIChild() As Form
		If TabForms.SelectedTab IsNot Nothing AndAlso
		   TabForms.SelectedTab.Controls.Count > 0 Then
			' The active child is the form hosted in the selected tab, not Form.ActiveMdiChild.
			Return CType(TabForms.SelectedTab.Controls(0), Form)
		End If
		Return Nothing
	End Function

	Private Sub MDIFORM1_MdiChildActivate(sender As Object, e As EventArgs) Handles Me.MdiChildActivate

	End Sub

	Private Sub RibbonColorPicker_Click(sender As Object, e As EventArgs)
		Dim OldImageItem As System.Drawing.Image = RibbonSplitButton3.LargeImage
		RibbonSplitButton3.LargeImage = CreaImmagine(32, 32, Me.RibbonColorPicker2.Color)

		' The old swatch is disposed only after the new 32x32 one replaces it, which releases its
		' GDI resources.
		If OldImageItem IsNot Nothing Then OldImageItem.Dispose()


		RibbonSplitButton3.Tag = Me.RibbonColorPicker2.Color
		' The colour reaches the object property as an OLE colour integer, and the drawing is then
		' redrawn.
		ObjChangeProperty(0, ColorTranslator.ToOle(Me.RibbonColorPicker2.Color))
		FRM_DISEGNO.Ridisegna()
	End Sub

	Public Function CreaImmagine(W As Integer, H As Integer, C As Color) As Image
		' The caller owns the returned bitmap and must dispose it.
		Dim BMP As Bitmap = New Bitmap(W, H)
		Using G As Graphics = Drawing.Graphics.FromImage(BMP), My As New SolidBrush(C)
			G.FillRectangle(My, 0, 0, W, H)
		End Using
		Return BMP
	End Function

	Private Sub ComboNspt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboNspt.SelectedIndexChanged
		' The combo position is stored as-is, so the item order defines the calculation method
		' number.
		MetodoCalcoloNSPT = ComboNspt.SelectedIndex
	End Sub

	Private Sub RibbonButton8_Click(sender As Object, e As EventArgs) Handles RibbonButton8.Click
		System.Diagnostics.Process.Start(ir(106430))

	End Sub

	Private Sub MDIFORM1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		' On the first display of the form, backups left by a previous update are cleaned up.
		UpdaterFlow.CleanupPreviousBackups()
	End Sub

	Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

	End Sub

	Private Sub MDIFORM1_Leave(sender As Object, e As EventArgs) Handles Me.Leave

	End Sub

End Class
