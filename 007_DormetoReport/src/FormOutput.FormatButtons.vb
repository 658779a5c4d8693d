' Connects the ribbon, context-menu and status-bar controls of the report output form to the TX
' Text Control editor TextControl1. Command handlers write formatting, view, table and
' header/footer changes into the editor. UpdateCarattereParagrafo, UpdateToggleParagrafo and
' UpdateVisualizza then read the editor state back into the toggles, combos, colour pickers and
' zoom sliders. That read-back runs after clicks in the text and arrow-key moves. A timer polls
' the table at the caret to enable the table commands, and it also applies the ruler and
' status-bar switches. Small private helpers let ribbon buttons and context-menu items run the
' same commands.
Partial Friend Class FormOutput
    Inherits C1.Win.Ribbon.C1RibbonForm

    Public Enum EnumSottoprogramma
        Prestazioni
        Controlli
        Interventi
    End Enum

    ''' <summary>
    ''' Holds a document buffer with its file name, the TX binary format the bytes are in, and a
    ''' flag telling whether the content was changed.
    ''' </summary>
    Public Structure Salvataggio
        Public FileName As String
        Public Buff As Byte()
        Public Formato As TXTextControl.BinaryStreamType
        Public Modificato As Boolean
    End Structure

   

    Private Sub ToggleBold_Click(sender As System.Object, e As System.EventArgs) Handles ToggleBold.Click
        TextControl1.Selection.Bold = ToggleBold.Pressed
    End Sub

    ''' <summary>
    ''' TX font sizes are in twips, 20 per point, so a 12 entry becomes 240. CInt rounds halves to
    ''' even, so "18.5" gives 18 and then 360.
    ''' </summary>
    Private Sub ComboFontSize_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboFontSize.SelectedIndexChanged
        TextControl1.Selection.FontSize = CInt(ComboFontSize.Text) * 20
    End Sub

    Private Sub ToggleItalic_Click(sender As System.Object, e As System.EventArgs) Handles ToggleItalic.Click
        TextControl1.Selection.Italic = ToggleItalic.Pressed

    End Sub

    ''' <summary>
    ''' The toggle has only two states, so any underline style in the text is replaced by Single or
    ''' None.
    ''' </summary>
    Private Sub ToggleUnderline_Click(sender As System.Object, e As System.EventArgs) Handles ToggleUnderline.Click
        If ToggleUnderline.Pressed = True Then
            TextControl1.Selection.Underline = TXTextControl.FontUnderlineStyle.Single '&H4210
        Else
            TextControl1.Selection.Underline = TXTextControl.FontUnderlineStyle.None '&H5200
        End If
    End Sub

    ''' <summary>
    ''' Any exception from setting the colour is caught and discarded, so a failed change leaves the
    ''' text and the picker as they were.
    ''' </summary>
    Private Sub ColorText_SelectedColorChanged(sender As System.Object, e As System.EventArgs) Handles ColorText.SelectedColorChanged
        Try
            If TextControl1.Selection Is Nothing = False Then
                TextControl1.Selection.ForeColor = ColorText.Color
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ColorBack_SelectedColorChanged(sender As System.Object, e As System.EventArgs) Handles ColorBack.SelectedColorChanged
        Try
            If TextControl1.Selection Is Nothing = False Then
                TextControl1.Selection.TextBackColor = ColorBack.Color
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ColorText_Click(sender As System.Object, e As System.EventArgs) Handles ColorText.Click
        TextControl1.Selection.ForeColor = ColorText.Color
    End Sub

    Private Sub ColorBack_Click(sender As System.Object, e As System.EventArgs) Handles ColorBack.Click
        TextControl1.Selection.TextBackColor = ColorBack.Color
    End Sub


    ''' <summary>
    ''' Each alignment toggle is pressed only when the selection's alignment equals its value, so at
    ''' most one is pressed. With any other alignment, none is pressed.
    ''' </summary>
    Private Sub UpdateToggleParagrafo()
        ToggleTextLeft.Pressed = TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
        ToggleTextCenter.Pressed = TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        ToggletextRight.Pressed = TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        ToggleTextGiust.Pressed = TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Justify
    End Sub
    ''' <summary>
    ''' Every alignment handler sets the alignment first and then refreshes all four toggles, which
    ''' releases the one pressed before.
    ''' </summary>
    Private Sub ToggleTextGiust_Click(sender As System.Object, e As System.EventArgs) Handles ToggleTextGiust.Click
        TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Justify
        UpdateToggleParagrafo()
    End Sub

    Private Sub ToggleTextLeft_Click(sender As System.Object, e As System.EventArgs) Handles ToggleTextLeft.Click
        TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
        UpdateToggleParagrafo()
    End Sub

    Private Sub ToggleTextCenter_Click(sender As System.Object, e As System.EventArgs) Handles ToggleTextCenter.Click
        TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        UpdateToggleParagrafo()
    End Sub
    Private Sub ToggletextRight_Click(sender As System.Object, e As System.EventArgs) Handles ToggletextRight.Click
        TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        UpdateToggleParagrafo()
    End Sub
    ''' <summary>
    ''' Copies the character and paragraph format at the selection into the ribbon so the controls
    ''' show the text under the caret.
    ''' </summary>
    Private Sub UpdateCarattereParagrafo()
        ComboFont.Text = TextControl1.Selection.FontName
        ' Dividing twips by 20 gives points, so 370 twips shows as 18.5.
        ComboFontSize.Text = TextControl1.Selection.FontSize / 20 ' posso avere anche 18.5 pt


        ColorText.Color = TextControl1.Selection.ForeColor
        ColorBack.Color = TextControl1.Selection.TextBackColor

        ToggleBold.Pressed = TextControl1.Selection.Bold
        ToggleItalic.Pressed = TextControl1.Selection.Italic
        ' Every underline style other than None counts as underlined.
        ToggleUnderline.Pressed = TextControl1.Selection.Underline <> TXTextControl.FontUnderlineStyle.None

        UpdateToggleParagrafo()
    End Sub

    ''' <summary>
    ''' Only arrow-key moves refresh the ribbon. Typing and other keys leave it showing the format
    ''' from the last refresh.
    ''' </summary>
    Private Sub TextControl1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextControl1.KeyUp
        Select Case (e.KeyCode)
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                UpdateCarattereParagrafo()
            Case Else

        End Select
    End Sub
    Private Sub trova()
        TextControl1.Find()
    End Sub
    Private Sub ButtonTrova_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTrova.Click
        trova()
    End Sub

    Private Sub ButtonSostituisci_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSostituisci.Click
        TextControl1.Replace()
    End Sub

    Private Sub ButtonElimina_Click(sender As System.Object, e As System.EventArgs) Handles ButtonElimina.Click
        TextControl1.Clear()
    End Sub
    Private Sub ButtonSelezionaTutto_Click(sender As System.Object, e As System.EventArgs)
        TextControl1.SelectAll()
    End Sub
    Private Sub Copia()
        TextControl1.Copy()
    End Sub
    Private Sub ButtonCopia_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCopia.Click
        Copia()
    End Sub
    Private Sub incolla()
        TextControl1.Paste()
    End Sub
    Private Sub ButtonIncolla_Click(sender As System.Object, e As System.EventArgs) Handles ButtonIncolla.Click
        incolla()
    End Sub
    Private Sub taglia()
        TextControl1.Cut()
    End Sub
    Private Sub ButtonTaglia_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTaglia.Click
        taglia()
    End Sub

    Private Sub ButtonAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAnnulla.Click
        TextControl1.Undo()
    End Sub

    Private Sub ButtonRipeti_Click(sender As System.Object, e As System.EventArgs) Handles ButtonRipeti.Click
        TextControl1.Redo()
    End Sub
    ''' <summary>
    ''' Despite its name, this opens the editor's paragraph format dialog. The character group's
    ''' dialog launcher and the context menu both call it.
    ''' </summary>
    Private Sub paragrafo()
        TextControl1.ParagraphFormatDialog()
    End Sub
    Private Sub GroupCarattere_DialogLauncherClick(sender As System.Object, e As System.EventArgs) Handles GroupCarattere.DialogLauncherClick
        paragrafo()
    End Sub

    Private Sub RibbonButton2_Click_1(sender As System.Object, e As System.EventArgs) Handles RibbonButton2.Click
        ' Adds a section break so that the following text begins on a new page.
        TextControl1.Sections.Add(TXTextControl.SectionBreakKind.BeginAtNewPage)
    End Sub

    Private Sub RibbonButton1_Click_1(sender As System.Object, e As System.EventArgs) Handles RibbonButton1.Click
        Dim img As New TXTextControl.Image
        TextControl1.Images.Add(img, TXTextControl.HorizontalAlignment.Left, -1, _
               CType(8, TXTextControl.ImageInsertionMode))
    End Sub

    ''' <summary>
    ''' Reads the view mode and zoom back into the ribbon, and pushes the grid-line toggle into the
    ''' editor. Both zoom sliders and the label always end up showing the same ZoomFactor, for
    ''' example 150 gives "150 %".
    ''' </summary>
    Private Sub UpdateVisualizza()
        ButtonLayStampa.Pressed = TextControl1.ViewMode = TXTextControl.ViewMode.PrintLayout
        ButtonPaginaIntera.Pressed = TextControl1.ViewMode = TXTextControl.ViewMode.Draft

        ZoomTracker.Value = TextControl1.ZoomFactor
        RibbonZoomTracker.Value = TextControl1.ZoomFactor
        RibbonLabelZoom.Text = TextControl1.ZoomFactor.ToString + " %"


        ' Table grid-line visibility is applied here, so ToggleGriglia takes effect only through
        ' this routine.
        If TextControl1.Tables Is Nothing = False Then
            TextControl1.Tables.GridLines = ToggleGriglia.Pressed
        End If
    End Sub

    Private Sub ButtonLayStampa_Click(sender As System.Object, e As System.EventArgs) Handles ButtonLayStampa.Click
        TextControl1.ViewMode = TXTextControl.ViewMode.PrintLayout
        UpdateVisualizza()
    End Sub

    Private Sub ButtonPaginaIntera_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPaginaIntera.Click
        TextControl1.ViewMode = TXTextControl.ViewMode.Draft
        UpdateVisualizza()
    End Sub


    Private Sub RibbonToggleButton2_Click(sender As System.Object, e As System.EventArgs)
        UpdateVisualizza()
    End Sub

    ''' <summary>
    ''' Activates a header of the section from Sections.GetItem() for editing. A first-page header
    ''' takes priority, then an ordinary header. If neither exists, an ordinary header is added, the
    ''' activation style is set, and the new header is fetched.
    ''' </summary>
    Private Sub ButtonIntestazionePiepagina_Click(sender As System.Object, e As System.EventArgs) Handles ButtonIntestazionePiepagina.Click
        Dim objHeaderFooter As TXTextControl.HeaderFooter = Nothing
        Try
            Dim objSection As TXTextControl.Section = TextControl1.Sections.GetItem()
            If objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstHeader) Is Nothing = False Then
                objHeaderFooter = objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstHeader)
            Else
                If objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Header) Is Nothing = False Then
                    objHeaderFooter = objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Header)
                Else
                    objSection.HeadersAndFooters.Add(TXTextControl.HeaderFooterType.Header)
                    TextControl1.HeaderFooterActivationStyle = CType(49152, TXTextControl.HeaderFooterActivationStyle)
                    objHeaderFooter = objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Header)
                End If
            End If
            ' Any exception here or above, such as a failed lookup or a header still missing, is
            ' caught and discarded, so nothing is activated.
            objHeaderFooter.Activate()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Same lookup order as the header command, applied to first-page footer, then footer, then a
    ''' newly added footer.
    ''' </summary>
    Private Sub ButtonFooter_Click(sender As System.Object, e As System.EventArgs) Handles ButtonFooter.Click
        Dim objHeaderFooter As TXTextControl.HeaderFooter = Nothing
        Try
            Dim objSection As TXTextControl.Section = TextControl1.Sections.GetItem()
            If objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstFooter) Is Nothing = False Then
                objHeaderFooter = objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstFooter)
            Else
                If objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Footer) Is Nothing = False Then
                    objHeaderFooter = objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Footer)
                Else
                    objSection.HeadersAndFooters.Add(TXTextControl.HeaderFooterType.Footer)
                    TextControl1.HeaderFooterActivationStyle = CType(49152, TXTextControl.HeaderFooterActivationStyle)
                    objHeaderFooter = objSection.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Footer)
                End If
            End If
            objHeaderFooter.Activate()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' A click refreshes both the page number in the ribbon label and the format controls for the
    ''' new caret position.
    ''' </summary>
    Private Sub TextControl1_Click(sender As System.Object, e As System.EventArgs) Handles TextControl1.Click
        RibbonLabelPage.Text = TextControl1.InputPosition.Page
        UpdateCarattereParagrafo()
    End Sub
    ''' <summary>
    ''' The dialog gets the editor through its Tx property. Only after an OK does the table tab
    ''' become enabled and selected.
    ''' </summary>
    Private Sub RibbonSplitButtonTabella_Click(sender As System.Object, e As System.EventArgs) Handles RibbonSplitButtonTabella.Click
        Dim DialogTabella As New frmInsertTable With {
            .Tx = TextControl1
        }
        If DialogTabella.ShowDialog() = DialogResult.OK Then
            TabTabella_.Enabled = True
            TabTabella_.Selected = True
        End If

    End Sub


    ''' <summary>
    ''' Tables.GetItem gives the table checked against Nothing here. When it returns Nothing, the
    ''' table commands below do nothing.
    ''' </summary>
    Private Sub ButtonSelTabella_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSelTabella.Click
        If TextControl1.Tables.GetItem Is Nothing = False Then
            TextControl1.Tables.GetItem.Select()
        End If

    End Sub

    Private Sub ButtonSelRiga_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSelRiga.Click
        If TextControl1.Tables.GetItem Is Nothing = False Then
            TextControl1.Tables.GetItem.Rows.GetItem.Select()
        End If

    End Sub

    Private Sub ButtonSelCella_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSelCella.Click
        If TextControl1.Tables.GetItem Is Nothing = False Then
            TextControl1.Tables.GetItem.Cells.GetItem.Select()
        End If


    End Sub

    Private Sub ButtonEliminaColonna_Click(sender As System.Object, e As System.EventArgs) Handles ButtonEliminaColonna.Click
        If TextControl1.Tables.GetItem Is Nothing = False Then
            TextControl1.Tables.GetItem.Columns.Remove()
        End If


    End Sub

    Private Sub ButtonEliminaTabella_Click(sender As System.Object, e As System.EventArgs) Handles ButtonEliminaTabella.Click
        TextControl1.Tables.Remove()
    End Sub


    Private Sub ButtonInsColonnaSx_Click(sender As System.Object, e As System.EventArgs) Handles ButtonInsColonnaSx.Click
        If TextControl1.Tables.GetItem Is Nothing = False Then
            TextControl1.Tables.GetItem.Columns.Add(TXTextControl.TableAddPosition.Before)
        End If
    End Sub

    Private Sub ButtonInsColonnaDx_Click(sender As System.Object, e As System.EventArgs) Handles ButtonInsColonnaDx.Click
        If TextControl1.Tables.GetItem Is Nothing = False Then
            TextControl1.Tables.GetItem.Columns.Add(TXTextControl.TableAddPosition.After)
        End If
    End Sub

    Private Sub ButtonInsRigaUP_Click(sender As System.Object, e As System.EventArgs) Handles ButtonInsRigaUP.Click
        If TextControl1.Tables.GetItem Is Nothing = False Then
            ' The second argument is the row count, so one row is added above the current one.
            TextControl1.Tables.GetItem.Rows.Add(TXTextControl.TableAddPosition.Before, 1)
        End If
    End Sub

    Private Sub ButtonInsertRigaDown_Click(sender As System.Object, e As System.EventArgs) Handles ButtonInsertRigaDown.Click
        If TextControl1.Tables.GetItem Is Nothing = False Then
            TextControl1.Tables.GetItem.Rows.Add(TXTextControl.TableAddPosition.After, 1)
        End If

    End Sub

    Private Sub ButtonEliminaRiga_Click(sender As System.Object, e As System.EventArgs)
        TextControl1.Tables.GetItem.Rows.Remove()
    End Sub

    Private Sub ButtonEliminaRiga_Click_1(sender As System.Object, e As System.EventArgs) Handles ButtonEliminaRiga.Click
        If TextControl1.Tables.GetItem Is Nothing = False Then
            TextControl1.Tables.GetItem.Rows.Remove()
        End If

    End Sub


    ''' <summary>
    ''' Both zoom sliders feed ZoomFactor, and UpdateVisualizza copies the value back to the other
    ''' slider and the label.
    ''' </summary>
    Private Sub ZoomTracker_ValueChanged(sender As System.Object, e As System.EventArgs) Handles ZoomTracker.ValueChanged
        TextControl1.ZoomFactor = ZoomTracker.Value
        UpdateVisualizza()
    End Sub

    Private Sub ToggleGriglia_Click(sender As System.Object, e As System.EventArgs) Handles ToggleGriglia.Click
        UpdateVisualizza()
    End Sub


    ''' <summary>
    ''' Opens the bookmark panel as a separate topmost window rather than a dialog, so the editor
    ''' stays usable while it is open.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Dim PannelloSegnalibri As New FormSegnalibri
        PannelloSegnalibri.StartPosition = FormStartPosition.Manual
        ' Left and Top are screen coordinates worked out from this form's position and size.
        ' With a 1200-pixel-wide form at the screen's left edge and a 250-pixel panel, Left is 920.
        PannelloSegnalibri.Left = Me.Left + Me.Width - PannelloSegnalibri.Width - 30
        ' Lines the panel's bottom edge up with this form's bottom edge. A form with Top 100 and
        ' Height 800 and a 300-pixel panel gives Top 600.
        PannelloSegnalibri.Top = Me.Top + Me.Height - PannelloSegnalibri.Height
        PannelloSegnalibri.TopMost = True
        PannelloSegnalibri.Show()
    End Sub

    Private Sub TagliaToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles TagliaToolStripMenuItem1.Click
        taglia()
    End Sub

    Private Sub CopiaToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles CopiaToolStripMenuItem1.Click
        Copia()
    End Sub

    Private Sub IncollaToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles IncollaToolStripMenuItem1.Click
        incolla()
    End Sub

    Private Sub ParagrafoToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ParagrafoToolStripMenuItem1.Click
        paragrafo()
    End Sub

    Private Sub TrovaToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles TrovaToolStripMenuItem1.Click
        trova()
    End Sub


    Private Sub RibbonButton3_Click_3(sender As System.Object, e As System.EventArgs) Handles RibbonButton3.Click
        TextControl1.TableFormatDialog()
    End Sub

    Private Sub RibbonApplicationMenu1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles RibbonApplicationMenu1.DoubleClick
        Me.Close()
    End Sub

    Private Sub FormOutput_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    ''' <summary>
    ''' Escape on the form or inside the editor only sets the shared ClassPrintReport.IsClosed flag.
    ''' The form itself is not closed here.
    ''' </summary>
    Private Sub FormOutput_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ClassPrintReport.IsClosed = True
        End If

    End Sub

    Private Sub TextControl1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextControl1.KeyDown
        If e.KeyCode = Keys.Escape Then
            ClassPrintReport.IsClosed = True
        End If

    End Sub
    Private Sub RibbonGroup12_DialogLauncherClick(sender As System.Object, e As System.EventArgs) Handles RibbonGroup12.DialogLauncherClick

    End Sub

    Private Sub RibbonMarginInf_ValueChanged(sender As System.Object, e As System.EventArgs) Handles RibbonMarginInf.ValueChanged

    End Sub

    Private Sub RibbonGroup13_DialogLauncherClick(sender As System.Object, e As System.EventArgs) Handles RibbonGroup13.DialogLauncherClick

    End Sub

    ''' <summary>
    ''' Runs on every tick. With On Error Resume Next, any failing statement is skipped and the rest
    ''' still run, so one bad table lookup does not stop the ruler and status-bar updates.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        If TextControl1.Tables Is Nothing = False Then
            RibbonInserisciTabella.Enabled = TextControl1.Tables.CanAdd
            ' GetItem returns the table at the caret. Row, column, selection, delete and
            ' properties commands are enabled only when a table is found. Insertion is enabled
            ' only when the table allows adding.
            Dim objTable As TXTextControl.Table = TextControl1.Tables.GetItem()
            RibbonInserisciRiga.Enabled = Not objTable Is Nothing AndAlso objTable.Rows.CanAdd
            RibbonInserisciColonna.Enabled = Not objTable Is Nothing AndAlso objTable.Columns.CanAdd
            RibbonSelezioneTabella.Enabled = Not objTable Is Nothing
            RibbonCancellaTabella.Enabled = Not objTable Is Nothing
            RibbonPriprietaTabella.Enabled = Not objTable Is Nothing
        End If

        RulerBar2.Visible = RibbonRighello.Checked
        RulerBar1.Visible = RibbonRighello.Checked
        StatusBar1.Visible = RibbonBarraDiStato.Checked
        ' The two status bars always alternate, so C1StatusBar1 shows exactly when the TX status
        ' bar is switched off.
        C1StatusBar1.Visible = Not StatusBar1.Visible

    End Sub

    Private Sub RibbonMarginSin_ValueChanged(sender As System.Object, e As System.EventArgs) Handles RibbonMarginSin.ValueChanged
    End Sub

    ''' <summary>
    ''' Copies the ribbon state into the context menu just before it opens. The font name and size
    ''' are copied only when the value is found in the menu combo's list. Otherwise the combo keeps
    ''' its previous text.
    ''' </summary>
    Private Sub C1ContextMenu2_Popup(sender As System.Object, e As System.EventArgs) Handles C1ContextMenu2.Popup
        Dim s As String

        s = ComboFont.SelectedItem.Text
        For Each f As String In ComboBoxFont.Items
            If f = s Then
                ComboBoxFont.Text = s
                Exit For
            End If
        Next
        s = ComboFontSize.SelectedItem.Text
        For Each f As String In ComboBoxFontH.Items
            If f = s Then
                ComboBoxFontH.Text = s
                Exit For
            End If
        Next
        ' Only bold, italic and left, centre and right alignment are mirrored into the menu.
        C1CommandBold.Checked = ToggleBold.Pressed
        C1CommandItalic.Checked = ToggleItalic.Pressed
        C1CommandLeft.Checked = ToggleTextLeft.Pressed
        C1CommandCenter.Checked = ToggleTextCenter.Pressed
        C1CommandRight.Checked = ToggletextRight.Pressed

    End Sub

    Private Sub RibbonZoomTracker_ValueChanged(sender As System.Object, e As System.EventArgs) Handles RibbonZoomTracker.ValueChanged
        TextControl1.ZoomFactor = RibbonZoomTracker.Value
        UpdateVisualizza()
    End Sub

    Private Sub Ribbon_RibbonEvent(sender As System.Object, e As C1.Win.Ribbon.RibbonEventArgs) Handles Ribbon.RibbonEvent

    End Sub

    Private Sub SplitContainer1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Paint

    End Sub

    ''' <summary>
    ''' Clicking the C1 status bar switches the editor to print layout, the same as the print-layout
    ''' button.
    ''' </summary>
    Private Sub C1StatusBar1_Click(sender As System.Object, e As System.EventArgs) Handles C1StatusBar1.Click
        TextControl1.ViewMode = TXTextControl.ViewMode.PrintLayout
        UpdateVisualizza()
   End Sub

    Private Sub RibbonBozza_Click(sender As System.Object, e As System.EventArgs) Handles RibbonBozza.Click
        TextControl1.ViewMode = TXTextControl.ViewMode.Draft
        UpdateVisualizza()
    End Sub

    ''' <summary>
    ''' Keeps the page label current when the caret moves to another page without a click.
    ''' </summary>
    Private Sub TextControl1_PageChanged(sender As System.Object, e As System.EventArgs) Handles TextControl1.PageChanged
        RibbonLabelPage.Text = TextControl1.InputPosition.Page
    End Sub

    ''' <summary>
    ''' Opens a fixed web page through the shell so that it appears in the default browser.
    ''' </summary>
    Private Sub RibbonButton4_Click_1(sender As System.Object, e As System.EventArgs) Handles RibbonButton4.Click
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("https://doc-en.txtextcontrol.com/TXTextControl.TextControl.EndUpdate.html") With {.UseShellExecute = True})
    End Sub

    ''' <summary>
    ''' Gives the editor keyboard focus once the form is visible, so Escape and arrow keys reach
    ''' TextControl1 handlers at once.
    ''' </summary>
    Private Sub FormOutput_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        TextControl1.Focus()
    End Sub

End Class
