' Draws test diagrams on a CAD canvas, either one test at a time or a comparison view at combo
' index 0, and offers printing, clipboard copy, DXF export and zoom. The constructor fills cbProve
' with the comparison entry, then one entry per selected test whose Tipo is not 200, and records
' each test's ProvaX index in itemsTag. All redraws go through Ridisegna, which is called by the
' combo, both check boxes and the options dialog. Setting cbProve.SelectedIndex, as Load and
' print-all do, triggers a redraw.
Imports Dormeto.xDirectCad
Imports Dormeto.xDirectCad.GCadPrint
Imports Dormeto.xDirectCad.PrintValues
Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects
Imports Dormeto.Translation.ClassTranslate

Public Class Form_Diagrammi
    Dim CanvasVD As New Class_VD
    ''' <summary>
    ''' Maps combo entries after the first to ProvaX indexes, so combo index k shows test itemsTag(k
    ''' - 1). It must stay aligned with cbProve.Items.
    ''' </summary>
    Private ReadOnly itemsTag As New List(Of Integer)
    ''' <summary>
    ''' ProvaX index of the test being drawn. In comparison mode it is the selected Tipo 100 test
    ''' with the greatest Prof, or 0 if there is none.
    ''' </summary>
    Private JAnalysis As Short

    Public Sub New()
        InitializeComponent()
        Translate_TranslateForm(Me)
        CanvasVD.Init(Canvas1, True, True)


        I_Utente()
        cbProve.Items.Clear()
        itemsTag.Clear()
        cbProve.Items.Add(Lr(5003, ""))
        ' Starts at 1, so ProvaX slot 0 is never listed. Example: if tests 1 and 3 are selected
        ' and neither has Tipo 200, the combo gets the comparison entry plus two test entries, and
        ' itemsTag becomes {1, 3}.
        For i As Integer = 1 To UBound(ProvaX)
            Dim s As String
            s = Lr(455, "") & " " & i
            If ProvaX(i).Selected Then
                If ProvaX(i).Tipo <> 200 Then
                    itemsTag.Add(i)
                    cbProve.Items.Add(s)
                End If
            End If
        Next
    End Sub

    Private Sub cbProve_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbProve.SelectedIndexChanged
        ' Overlay and histogram options affect only the comparison view, and width zoom only the
        ' single-test view.
        checkSovrapposti.Enabled = cbProve.SelectedIndex = 0
        check_Istogrammi.Enabled = cbProve.SelectedIndex = 0
        ZoomLarghezzaToolStripMenuItem.Enabled = cbProve.SelectedIndex <> 0

        Ridisegna(If(cbProve.SelectedIndex = 0, 1, 2))
    End Sub

    ''' <summary>
    ''' In single-test mode, zoom 0 redraws the current view, 1 zooms to everything and 2 zooms to
    ''' the width band. The comparison branch ignores zoom and always ends with its own Zoom call.
    ''' Any exception is shown in a message box instead of propagating.
    ''' </summary>
    Private Sub Ridisegna(zoom As Integer)
        Try
            ' Guards against calls before an entry is selected, for example a check box change
            ' fired before Load sets the index.
            If cbProve.Items.Count = 0 OrElse cbProve.SelectedIndex = -1 Then Exit Sub
            If cbProve.SelectedIndex = 0 Then

                Dim H As Single

                'cerco la trave più grossa
                JAnalysis = 0
                H = 0
                For i As Integer = 1 To UBound(ProvaX)
                    If ProvaX(i).Selected And ProvaX(i).Tipo = 100 Then
                        ' The strict comparison keeps the first of equal depths. With Prof values
                        ' 30, 45, 45, the second test is chosen.
                        If ProvaX(i).Prof > H Then
                            JAnalysis = CShort(i)
                            H = ProvaX(i).Prof
                        End If
                    End If
                Next

                Dim M_X As Short, M_Y As Short
                FillMatrix_S(JAnalysis, M_X, M_Y, CanvasVD)

                istogrammacomparazione = check_Istogrammi.Checked

                CanvasVD.dwCLS()
                Draw_Mod_Compare(CanvasVD, JAnalysis, M_X, M_Y, 0.0F, 0.0F, False, False, Not checkSovrapposti.Checked)
                CanvasVD.Zoom("C", 0, 0, 0, 0)
            Else


                ' Offset by one because combo index 0 is the comparison entry.
                JAnalysis = CShort(itemsTag(cbProve.SelectedIndex - 1))

                CanvasVD.dwCLS()

                Dim M_X As Short, M_Y As Short
                FillMatrix_S(JAnalysis, M_X, M_Y, CanvasVD)


                Class_VD.SetLayout("TRAVE  " & CStr(JAnalysis))
                Draw_Mod(CanvasVD, JAnalysis, M_X, M_Y, 0.0F, 0.0F, False, False, False)
                Select Case zoom
                    Case 0
                        CanvasVD.GetCad.DrawAll()
                    Case 1
                        ' Reuses the menu handlers directly so that the menu, the context menu and
                        ' redraws share one zoom path.
                        ZoomTuttoToolStripMenuItem_Click(Me, EventArgs.Empty)
                    Case 2
                        ZoomLarghezzaToolStripMenuItem_Click(Me, EventArgs.Empty)
                End Select

            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Private Sub Form_Diagrammi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Covers the form with the demo overlay when the registration is not the FULL version.
        DormetoTrial.DemoOverlay.Cover(Me, ClassRegistrazione.VersioneGPA_WP <> ClassRegistrazione.EVersion.FULL, Translate().CurrentLanguage)
        ' Raises SelectedIndexChanged, which draws the first listed test, or the comparison when
        ' no test was listed.
        cbProve.SelectedIndex = If(cbProve.Items.Count > 1, 1, 0)
    End Sub

    Private Sub check_Istogrammi_CheckedChanged(sender As Object, e As EventArgs) Handles check_Istogrammi.CheckedChanged
        Ridisegna(0)
    End Sub

    Private Sub checkSovrapposti_CheckedChanged(sender As Object, e As EventArgs) Handles checkSovrapposti.CheckedChanged
        Ridisegna(1)
    End Sub

    Private Sub StampaVistaCorrenteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaVistaCorrenteToolStripMenuItem.Click
        ' When the trial check returns True, the handler jumps to uscita and prints nothing.
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then GoTo uscita

        Dim printSettings As New GCadPrintSettings(Translate().CurrentLanguage, DrawMeasureUnits.MilliMeters, 0.0F, 100.0F, DrawingPosition.Center, 1, 1.0F)

        ' Create GCadPrint object
        Using Print As New GCadPrint(CanvasVD.GetCad, printSettings)
            ' Showing print settings dialog
            Print.ShowDialog(Me)
        End Using

uscita:
    End Sub

    Private Sub StampaTutteLeProveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaTutteLeProveToolStripMenuItem.Click
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then GoTo uscita

        Dim printSettings As New GCadPrintSettings(Translate().CurrentLanguage, DrawMeasureUnits.MilliMeters, 0.0F, 100.0F, DrawingPosition.Center, 1, 1.0F)

        'creo la lista di tutti gli oggetti delle singole prove
        Dim _listArray As New List(Of List(Of GCadObjBase))
        ' Each assignment raises SelectedIndexChanged and redraws that test. Its objects are then
        ' copied into a new list before the next selection redraws the canvas. The loop leaves the
        ' last test selected.
        For j As Integer = 1 To cbProve.Items.Count - 1
            cbProve.SelectedIndex = j
            Dim _list As New List(Of GCadObjBase)
            _list.AddRange(Canvas1.ActiveDocument.GetObjectList)
            _listArray.Add(_list)
        Next
        ' Reached empty when only the comparison entry exists, because the loop body never runs.
        If _listArray.Count = 0 Then GoTo uscita

        ' Create GCadPrint object
        Using Print As New GCadPrint(CanvasVD.GetCad, _listArray, printSettings)
            ' Showing print settings dialog
            Print.ShowDialog(Me)
        End Using

uscita:
    End Sub

    Private Sub CopiaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiaToolStripMenuItem.Click
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then GoTo uscita

        If Canvas1 Is Nothing Then Exit Sub
        Using SysTNotify As New NotifyIcon
            Clipboard.Clear()
            ' Renders the current view to a 1358 by 1920 pixel bitmap.
            SafeSetImageToClipboard(Canvas1.GetBitmapCurrentView(1358, 1920))
            Notify(GetProductName, Me.Icon, Lr(1024))
        End Using

uscita:
    End Sub

    Private Sub EsportaDxfToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsportaDxfToolStripMenuItem.Click
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then GoTo uscita
        Canvas1.ActiveDocument.DXFExportGUI("")
uscita:
    End Sub

    Private Sub OpzioniGraficoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpzioniGraficoToolStripMenuItem.Click
        FRM_OPZIONIGRAFICO.ShowDialog(Me)
        Ridisegna(If(cbProve.SelectedIndex = 0, 1, 2))
    End Sub

    Private Sub ZoomTuttoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomTuttoToolStripMenuItem.Click
        CanvasVD.DwZoomAll()
    End Sub

    Private Sub ZoomLarghezzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomLarghezzaToolStripMenuItem.Click
        ' The window spans x from -0.1 to 21.1 and y from 0 to 29 / 3, about 9.67. This is the
        ' full width with a small margin and the lower third of the height.
        Dim w = 21
        Dim h = 29
        With CanvasVD.GetCad
            .ZoomWindow(-0.1, 0, w + 0.1, h / 3)
            .DrawAll()
        End With
    End Sub

    Private Sub Canvas1_MouseClick(sender As Object, e As MouseEventArgs) Handles Canvas1.MouseClick
        Select Case e.Button
            Case MouseButtons.Right
                Dim cms As New ContextMenuStrip
                ' Disposal is deferred with BeginInvoke so the menu is not disposed inside its own
                ' Closed event.
                AddHandler cms.Closed, Sub() BeginInvoke(New Action(AddressOf cms.Dispose))
                Dim tsZT As New ToolStripMenuItem(ZoomTuttoToolStripMenuItem.Text)
                AddHandler tsZT.Click, AddressOf ZoomTuttoToolStripMenuItem_Click
                Dim tsZL As New ToolStripMenuItem(ZoomLarghezzaToolStripMenuItem.Text)
                AddHandler tsZL.Click, AddressOf ZoomLarghezzaToolStripMenuItem_Click
                ' Copies the menu's enabled state so width zoom stays unavailable in the
                ' comparison view.
                tsZL.Enabled = ZoomLarghezzaToolStripMenuItem.Enabled

                cms.Items.Add(tsZT)
                cms.Items.Add(tsZL)
                cms.Show(Canvas1, e.Location)
        End Select
    End Sub

    Private Sub StampaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaToolStripMenuItem.Click

    End Sub
End Class
