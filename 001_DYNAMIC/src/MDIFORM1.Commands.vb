' Handles the main window's ribbon commands by reading a numeric id from the clicked control's Tag
' and running the matching action. The actions cover file handling, printing, zoom and pan on the
' active child form's canvas, choosing a drawing tool through the shared Xtool value, opening
' dialogs, and building reports. Report commands first set the shared ReportTuttiAutori and
' ReportSoloLetture flags, prepare temporary images, then call CreaReport. CreaReport lays out the
' page in a TX Text Control and fills it through Stampa_Tutto. AvviaAutoLearning either launches a
' program whose path comes from saved settings or opens a web page chosen by the current language.
Imports System.Diagnostics.Eventing.Reader
Imports System.Drawing.Printing
Imports System.Net.Http
Imports System.Net.Mail
Imports System.Threading.Thread
Imports C1.Win.Ribbon
Imports Dormeto.Report
Imports Dormeto.Translation

Imports TXTextControl.DocumentServer

Partial Public Class MDIFORM1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Central click handler for ribbon items. The sender is late-bound, so any control with a Tag
    ''' works. A missing Tag, or an id that no case matches, does nothing.
    ''' </summary>
    Private Sub CommandBars_Execute(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsNothing(sender.Tag) Then
            Dim id As Integer
            Try
                ' Val reads leading digits and ignores the rest, so "211x" gives 211 and
                ' non-numeric text gives 0, which matches no case. A Double too large for Integer
                ' throws on conversion, and the Catch turns that into 0 as well.
                id = Val(sender.Tag)
            Catch ex As Exception
                id = 0
            End Try
            Select Case id
                Case 111
                    ' Id 111 only shows a warning while OpenFstrati is True. Otherwise it falls
                    ' through with no action.
                    If OpenFstrati = True Then
                        GMsgBox(Lr(850, ""), MsgBoxStyle.ApplicationModal, Nothing)
                        Exit Sub
                    End If
                Case 211
                    NascondiSuggerimentoTracciasezioni = False
                    ' The order matters. Pending changes are checked first, and a True result
                    ' cancels the new file. FileChanged is cleared only after the user lets it
                    ' proceed, then the first tab and the first ribbon tab are shown before
                    ' NewFile runs.
                    If CheckChanges() = True Then Exit Sub
                    FileChanged = False
                    TabForms.SelectedIndex = 0
                    C1Ribbon1.SelectedTabIndex = 0
                    NewFile()
                Case 212
                    ' Ids 212 and 3131 share this open routine and differ only in the Boolean
                    ' passed (False here, True for 3131).
                    Open_i_Click(False)
                    TabForms.SelectedIndex = 0
                    C1Ribbon1.SelectedTabIndex = 0
                Case 3116
                    ' Gated commands follow this pattern: when VersioneDiprovaGPA_WP returns True,
                    ' the command stops before doing anything.
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then
                        Exit Sub
                    End If
                    mnu_ags4_export()
                Case 3118
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then
                        Exit Sub
                    End If
                    MNU_AGS4_IMPORT()
                Case 213
                    Save_i_Click()
                Case 214
                    SaveAs_Click()
                Case 3098
                    ImportaFile()
                Case 216
                    mnuimpostaprinter_click()
                Case 217
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then
                        Exit Sub
                    End If
                    ' The form name is upper-cased before comparing, so mixed-case names still
                    ' match. If the active child is none of the listed forms, nothing is
                    ' previewed.
                    If GetActiveMDIChild.Name.ToUpper = "FRM_DISEGNO" Then
                        CType(GetActiveMDIChild, FRM_DISEGNO).canvasVD.PrintPreview(ActiveFile)
                    ElseIf GetActiveMDIChild.Name.ToUpper = "FRM_STRATI" Then
                        CType(GetActiveMDIChild, Frm_Strati).canvasVD.PrintPreview(ActiveFile)
                    ElseIf GetActiveMDIChild.Name.ToUpper = "FRM_PRESSIONI" Then
                        CType(GetActiveMDIChild, FRM_PRESSIONI).AntePrima()
                    End If
                Case 219
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then
                        Exit Sub
                    End If
                    ' Id 219 repeats the preview of 217 but has no branch for the pressure form.
                    If GetActiveMDIChild.Name.ToUpper = "FRM_DISEGNO" Then
                        CType(GetActiveMDIChild, FRM_DISEGNO).canvasVD.PrintPreview(ActiveFile)
                    ElseIf GetActiveMDIChild.Name.ToUpper = "FRM_STRATI" Then
                        CType(GetActiveMDIChild, Frm_Strati).canvasVD.PrintPreview(ActiveFile)
                    End If
                Case 907
                    ' Maps the toggle's Pressed state to SintesiUscite: 1 when pressed, 0 when
                    ' not.
                    If RTB_ElaborazioneRIdotta.Pressed Then
                        SintesiUscite = 1
                    Else
                        SintesiUscite = 0
                    End If
                Case 221
                    mnuesci_Click()
                Case 223
                    UndoRedo(" " & Lr(7149, ""))
                Case 335
                    UndoRedo(" " & Lr(7150, ""))
                Case 224
                    My.Computer.Clipboard.Clear()
                    If GetActiveMDIChild.Name.ToUpper = "FRM_DISEGNO" Then
                        CType(GetActiveMDIChild, FRM_DISEGNO).canvasVD.Copy()
                    ElseIf GetActiveMDIChild.Name.ToUpper = "FRM_STRATI" Then
                        CType(GetActiveMDIChild, Frm_Strati).canvasVD.Copy()
                    End If
                Case 351
                    AALitos = Not AALitos
                    ' AALitos ends up equal to the toggle's Pressed state whatever it held before.
                    ' The sender must be a RibbonToggleButton, or CType throws
                    ' InvalidCastException.
                    If CType(sender, RibbonToggleButton).Pressed Then
                        AALitos = True
                    Else
                        AALitos = False
                    End If
                Case 871
                    Panegrid.PerformClick()
                Case 230
                    Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
                Case 231
                    ' Pans the layers form's canvas when that form is active. Otherwise it always
                    ' targets the drawing form's default instance.
                    If GetActiveMDIChild.Name.ToUpper = "FRM_STRATI" Then CType(GetActiveMDIChild, Frm_Strati).canvasVD.Pan() Else FRM_DISEGNO.canvasVD.Pan()
                Case 273
                    If GetActiveMDIChild.Name.ToUpper = "FRM_STRATI" Then
                        ' Each zoom command passes a localized string from Lr to Zoom. Only id 273
                        ' uses a different string for each form (6708 against 6542); the other
                        ' zoom ids pass the same one to both.
                        CType(GetActiveMDIChild, Frm_Strati).canvasVD.Zoom(Lr(6708, ""), 0, 0, 0, 0)
                    Else
                        FRM_DISEGNO.canvasVD.Zoom(Lr(6542, ""), 0, 0, 0, 0)
                    End If
                Case 330
                    If GetActiveMDIChild.Name.ToUpper = "FRM_STRATI" Then
                        CType(GetActiveMDIChild, Frm_Strati).canvasVD.Zoom(Lr(6702, ""), 0, 0, 0, 0)
                    Else
                        FRM_DISEGNO.canvasVD.Zoom(Lr(6702, ""), 0, 0, 0, 0)
                    End If
                Case 331
                    If GetActiveMDIChild.Name.ToUpper = "FRM_STRATI" Then
                        CType(GetActiveMDIChild, Frm_Strati).canvasVD.Zoom(Lr(6706, ""), 0, 0, 0, 0)
                    Else
                        FRM_DISEGNO.canvasVD.Zoom(Lr(6706, ""), 0, 0, 0, 0)
                    End If
                Case 272
                    If GetActiveMDIChild.Name.ToUpper = "FRM_STRATI" Then
                        CType(GetActiveMDIChild, Frm_Strati).canvasVD.Zoom(Lr(6583, ""), 0, 0, 0, 0)
                    Else
                        FRM_DISEGNO.canvasVD.Zoom(Lr(6583, ""), 0, 0, 0, 0)
                    End If
                Case 271
                    ' Id 271 only arms the dynamic-zoom tool; the zoom happens later on the
                    ' canvas.
                    Xtool = tTools.T_ZDIN
                Case 270
                    If GetActiveMDIChild.Name.ToUpper = "FRM_STRATI" Then
                        CType(GetActiveMDIChild, Frm_Strati).canvasVD.Zoom(Lr(6578, ""), 0, 0, 0, 0)
                    Else
                        FRM_DISEGNO.canvasVD.Zoom(Lr(6578, ""), 0, 0, 0, 0)
                    End If
                Case 222
                Case 234, 275
                    ' The Using block disposes the dialog after it closes. The redraw and zoom-all
                    ' run only when the dialog returns OK.
                    Using fDG As New Form_DatiGenerali
                        If fDG.ShowDialog(Me) = DialogResult.OK Then
                            Call Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
                            FRM_DISEGNO.VD.ZoomAll()
                        End If
                    End Using
                Case 352
                    FRM_PreferenzeCorrelaz.ShowDialog(Me)
                Case 353
                    FRM_SceltaParam.Show()
                Case 670
                    FRM_ColorLitologia1.ShowDialog(Me)
                Case 355
                    Xtool = tTools.T_PROVA
                    Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
                Case 880
                    ' The balloon stays up for 3000 ms while the section tool is armed.
                    NotifyIcon.ShowBalloonTip(3000, Lr(880, ""), Lr(891, ""), ToolTipIcon.Info)
                    Xtool = tTools.T_SEZIONE
                Case 947
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then
                        Exit Sub
                    End If
                    ' Each report id sets the flags before CreaReport reads them. Id 3067 sets
                    ' only ReportSoloLetture, so ReportTuttiAutori keeps whatever the last report
                    ' left. For example, after 947 it stays True; after 3062 it stays False.
                    FRM_DISEGNO.CreaImmaginiTemporaneRelazione()
                    ReportTuttiAutori = True
                    ReportSoloLetture = False
                    SetTextControl()
                    CreaReport(947)
                Case 3067
                    FRM_DISEGNO.CreaImmaginiTemporaneRelazione()
                    ReportSoloLetture = True
                    SetTextControl()
                    CreaReport(3067)
                Case 3062
                    FRM_DISEGNO.CreaImmaginiTemporaneRelazione()
                    ReportSoloLetture = False
                    ReportTuttiAutori = False
                    SetTextControl()
                    CreaReport(3062)
                Case 3136
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then Exit Sub
                    mnu_ags4_export()
                Case 3131
                    Open_i_Click(True)
                    TabForms.SelectedIndex = 0
                    C1Ribbon1.SelectedTabIndex = 0

                Case 3030
                    ' Id 3030 passes its own id to the shell helper, whereas the other callers
                    ' pass an empty string.
                    ShellExecuteEntryGPA_WP(Me.Handle.ToInt32, 3030)
                Case 3035
                    ' The result is ignored here, so id 3035 only runs the check itself.
                    ClassRegistrazione.VersioneDiprovaGPA_WP("")
                Case 3036
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then Exit Sub
                    FRM_Coordinate.Show()
                    Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
                Case 3025
                    ' This prompt is a fixed literal rather than a string fetched through Lr.
                    TXTINFO.Text = "Quota lineare orizzontale, specificare la prima origine: "
                    FRM_DISEGNO.CreafileEdAll()
                Case 488
                    Xtool = tTools.T_DISTANZA

                Case 3061 'linea
                    Xtool = tTools.T_LINEA
                Case 3060 'cerchio
                    Xtool = tTools.T_CERCHIO
                Case 297
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then Exit Sub
                    Text_i_Click()
                Case 358
                    QuotaO_Click()
                Case 359
                    QuotaI_Click()
                Case 360
                    Pline_Click()
                Case 332
                    snustrumenti_Click()
                Case 672
                    ' Clears the canvas before loading the raster, then returns to the selection
                    ' tool.
                    Del_i(FRM_DISEGNO.canvasVD)
                    LoadRaster()
                    Xtool = tTools.T_SELECT
                Case 362
                    ' Calibra is reset so that this dialog opens in normal mode; calibration goes
                    ' through id 669 instead.
                    FRM_RASTER.Calibra = False

                    FRM_RASTER.ShowDialog(Me)
                    Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
                    FRM_DISEGNO.canvasVD.DwZoomAll()
                Case 669
                    Calibraraster_click()
                    FRM_DISEGNO.canvasVD.DwZoomAll()
                Case 364
                    Del_BMP(FRM_DISEGNO.canvasVD)
                Case 365
                    Dim found As Boolean = False
                    ' Scans from index 1, so element 0 is never checked. It needs at least one
                    ' selected item whose Tipo is not 200. For example, if only ProvaX(1) is
                    ' selected and its Tipo is 200, found stays False and the message is shown.
                    For idx As Integer = 1 To UBound(ProvaX, 1)
                        If ProvaX(idx).Selected AndAlso ProvaX(idx).Tipo <> 200 Then
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then
                        MessageBox.Show(Lr(5008, ""), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Using fDiagrammi As New Form_Diagrammi
                        fDiagrammi.ShowDialog(Me)
                        ' After the diagrams dialog closes, the tab-selecting handler is called by
                        ' hand with the current tab, as if that tab had just been selected again.
                        TabForms_Selecting(Me, New TabControlCancelEventArgs(TabForms.SelectedTab, TabForms.SelectedIndex, False, TabControlAction.Selected))
                    End Using
                Case 248
                    FRM_Preferenze.ShowDialog(Me)
                    Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
                Case 366
                    FRM_OPZIONIGRAFICO.ShowDialog(Me)
                Case 676
                    CambiaLingua(Me, GetProductName())
                Case 258
                    Help.ShowHelp(Me, ClassPub.HelpFile, HelpNavigator.Index, "")
                Case 293
                    ShellExecuteEntryGPA_WP(Me.Handle.ToInt32, "")
                Case 3065
                    ShellExecuteEntryGPA_WP(Me.Handle.ToInt32, "")
                Case 311
                    ShellExecuteEntryGPA_WP(Me.Handle.ToInt32, "")
                Case 3064
                    ' The returned task is not awaited, so the handler returns while the update
                    ' check is still running.
                    UpdaterFlow.CheckAndOfferAsync()
                Case 3105
                    FRM_COMPARE.Show()
                    Exit Sub
                Case 3122
                    ' Breaks into the debugger only when one is attached; otherwise id 3122 does
                    ' nothing.
                    If Debugger.IsAttached Then Stop
                Case 961
                    ShellExecuteEntryGPA_WP(Me.Handle.ToInt32, "")
                    Exit Sub
                Case 962
                    ShellExecuteEntryGPA_WP(Me.Handle.ToInt32, "")
                Case 3123
                    Exit Sub
                Case 3125
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then Exit Sub
                    mnudxf_Click()
                Case 3124
                    If ClassRegistrazione.VersioneDiprovaGPA_WP("") = True Then Exit Sub
                    mnupdf_Click()
                Case 5013
                    Xtool = tTools.T_SELECT
                    Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
                Case 5024
                    AvviaAutoLearning()
                Case 17050
                    ElreVan.Promo.OpenSite()
                ' These ids are known commands that take no action here.
                Case 23, 215, 218, 220, 225, 226, 227, 228, 229, 232, 233, 274, 323, 333, 334, 354, 356, 357, 361, 363, 671, 869, 956, 963, 964, 965, 2201, 2202, 2203, 2204, 3063, 3066, 3117, 3119, 3120, 3121
                    Exit Sub
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Launches an external program whose path is read from saved settings. If that file is
    ''' missing, it opens a web address chosen by the current UI language instead. In both branches,
    ''' a failed start is shown in a message box rather than thrown.
    ''' </summary>
    Public Sub AvviaAutoLearning()
        Dim percorso As String = GetSetting("", "", "", "")
        ' FileExists returns a number, and any non-zero value takes the launch branch.
        If FileExists(percorso) <> 0 Then
            Dim psi As New ProcessStartInfo()
            Dim argomenti As String = ""
            psi.FileName = percorso
            psi.Arguments = Trim(argomenti)
            psi.Verb = ""
            Try
                Process.Start(psi)
                TXTINFO.Text = "" & argomenti
            Catch ex As Exception
                MessageBox.Show("" & ex.Message)
            End Try
        Else
            Dim url As String = ""
            Select Case ClassTranslate.Translate().CurrentLanguage
                Case ""
                    url = ""
                Case ""
                    url = ""
                Case "", ""
                    url = ""
            End Select
            Try
                ' UseShellExecute is set so that the address opens in the default handler rather
                ' than being run as an executable.
                Process.Start(New ProcessStartInfo(url) With {.UseShellExecute = True})
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds a report in a new print window. The _creaReportBusy flag ignores a second call while
    ''' one is already running, and the Finally block clears it even when an exception escapes, so
    ''' later calls are not blocked.
    ''' </summary>
    Public Sub CreaReport(ByVal id As Integer)
        Dim tx As TXTextControl.TextControl
        Dim scala As Single
        Dim dimPagina As Size
        If Not _creaReportBusy Then
            _creaReportBusy = True
            Try
                ' Each call replaces cStampa with a fresh ClassPrintReport, so earlier report
                ' state is not reused.
                cStampa = New ClassPrintReport()
                cStampa.BarraSegnalibriVisibile = True
                cStampa.IndiceClear()
                cStampa.showForm(FormWindowState.Maximized)
                cStampa.BeginBusy(Nothing)
                tx = cStampa.getTxTextControl()
                ' Read-and-select mode lets the user select text in the generated report but not
                ' edit it.
                tx.EditMode = TXTextControl.EditMode.ReadAndSelect
                tx.Sections.GetItem()
                With RelazioneSetup_Renamed
                    ' The page is 21 by 29.7 multiplied by scala. Storing the values in an Integer
                    ' Size rounds them: 21 × 39.37 = 826.77 becomes 827, and 29.7 × 39.37 =
                    ' 1169.289 becomes 1169.
                    scala = 39.37
                    dimPagina.Width = 21 * scala
                    dimPagina.Height = 29.7 * scala
                    tx.PageSize = New TXTextControl.PageSize(dimPagina.Width, dimPagina.Height)
                    Dim margini As TXTextControl.PageMargins
                    Try
                        ' Margins use the same scale; for example, a MargSin of 2.5 gives 98.425.
                        ' If building them throws, every side falls back to 2 × 39.37 = 78.74.
                        margini = New TXTextControl.PageMargins(.MargSin * scala, .MargSup * scala, .MargDes * scala, .MargInf * scala)
                    Catch ex As Exception
                        margini = New TXTextControl.PageMargins(2 * scala, 2 * scala, 2 * scala, 2 * scala)
                    End Try
                    tx.PageMargins = margini
                End With
                ' Stampa_Tutto fills the control with the report content, and the busy state is
                ' ended only after it returns.
                Stampa_Tutto(tx)
                cStampa.EndBusy()
            Finally
                _creaReportBusy = False
            End Try
        End If
    End Sub

End Class
