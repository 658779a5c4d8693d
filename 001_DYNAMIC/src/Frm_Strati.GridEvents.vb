' Handles menu commands and grid events for the form: export to DXF/DWG, print preview, canvas
' pan, and edits in the grids Fg2, Fg2R, FG3 and FGPasso. Most edits follow one path: recompute
' the derived cells, clear the canvas with dwCLS, rebuild its data with FillMatrix, and redraw
' with Draw_Mod. The shared skip flag stops the AfterEdit handlers from recalculating while
' Fg2_KeyDown changes a block of cells. After the block is done, a single AfterEdit call does the
' work once. Right-click handlers choose a context menu by the column under the pointer, and
' switching tabs saves one stratigraphy grid before the other is loaded or rebuilt.
Imports C1.Win.Ribbon
Imports C1.Win.FlexGrid
Imports System.Security.Cryptography
Imports System.Drawing.Color
Imports System.Configuration.ConfigurationManager
Imports Microsoft.Web.WebView2.WinForms
Imports System.Web
Imports System.Globalization.CultureInfo


Partial Class Frm_Strati
    Inherits System.Windows.Forms.Form


    Public Sub mnudxf_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        'Export DWG, DXF
        On Error Resume Next
        Dim FileName As String
        ' Replace removes every occurrence of each extension string, not only one at the end of
        ' the name.
        FileName = Replace(ActiveFile, DOT_DWG$, "")
        FileName = Replace(FileName, DOT_DXF$, "")

        Dim saveFileDialog1 As New SaveFileDialog()
        With saveFileDialog1
            .Filter = getLiteral(11084)
            ' Keeps all but the last four characters of the stripped name, then appends an
            ' underscore and the SiglaProva with hyphens removed, so "A-12" becomes "A12". If the
            ' name is too short for Mid, On Error Resume Next skips this assignment and leaves
            ' Err.Number set, which later stops the export.
            .FileName = Mid(FileName, 1, Len(FileName) - 4) + UNDERSCORE_$ + Replace(ProvaX(JAnalysis).SiglaProva, "-", "")
        End With

        ' Cancel leaves the suggested name in FileName, so only OK goes on to the export.
        If saveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' Processes pending window messages so the form can repaint where the dialog was before
        ' the export runs.
        Application.DoEvents()
        ' An empty name or any earlier error also skips the export.
        If Len(saveFileDialog1.FileName) = 0 Then
        ElseIf Err.Number Then
        Else
            canvasVD.GetCad.DXFExportGUI(saveFileDialog1.FileName)
        End If
        saveFileDialog1 = Nothing
    End Sub

    Public Sub mnustampa_Click(eventSender As Object, eventArgs As EventArgs) Handles mnustampa.Click
        ' When this check returns True, the handler returns without opening the preview.
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then
            Exit Sub
        End If

        canvasVD.PrintPreview(ActiveFile)
    End Sub

    Public Sub Mnusposta_Click(eventSender As Object, eventArgs As EventArgs) Handles mnusposta.Click

        XlOCALTool = TlocalTools.T_SPOSTA
        canvasVD.Pan()

    End Sub


    Private Sub _Option1_1_CheckedChanged(sender As Object, e As EventArgs) Handles _Option1_1.CheckedChanged

        ' Mode 1 is the truncating branch (Fix) that FG3_AfterEdit uses when it fills column 8;
        ' ValoriMedi then recomputes with the new mode.
        ProvaX(JAnalysis).ArrotondareNspt = 1
        ValoriMedi(Coefcorrelaznspt)
    End Sub

    Private Sub TabControlFG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlFG.SelectedIndexChanged
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then
            Exit Sub
        End If
        ' Moving to tab 1 first writes the readings and the FG3 layers into ProvaX. No reloads
        ' FGPasso from the layers kept in ProvaXPasso, and Yes rebuilds them with
        ' CreaStratigrafiaPasso; both paths end in DifferenziaStratigrafiaPasso.
        If TabControlFG.SelectedIndex = 1 Then
            salvaLetture()
            SalvaStratigrafia(FG3, ProvaX(JAnalysis).strati, ProvaX(JAnalysis).PreseFalda, ProvaX(JAnalysis).Qfalda)
            If GMsgBox(Lr(3043, LANGUID), MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Nothing) = MsgBoxResult.No Then
                LoadStratigrafia(FGPasso, ProvaXPasso(JAnalysis).strati)
                DifferenziaStratigrafiaPasso()
            Else
                CreaStratigrafiaPasso(FGPasso)
                DifferenziaStratigrafiaPasso()
            End If
        ElseIf TabControlFG.SelectedIndex = 0 Then

            ' Returning to tab 0 writes the FGPasso edits back into ProvaXPasso, so they survive
            ' the next reload.
            SalvaStratigrafia(FGPasso, ProvaXPasso(JAnalysis).strati, ProvaXPasso(JAnalysis).PreseFalda, ProvaXPasso(JAnalysis).Qfalda)
        End If

    End Sub

    Private Sub TBS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TBS.SelectedIndexChanged
        Select Case TBS.SelectedIndex
            Case 0
                LoadRetini(DEFAULT_PRESET_GRAPHIC$, LV, Language, DESC$)
            Case 1
                LoadRetini(PRESET_GRAPHIC$, LV, Language, DESC$)
            Case 2
                LoadRetini(PRESET_GRAPHIC1$, LV, Language, DESC$)
            Case 3
                LoadRetini(PRESET_PRESSIOMETER$, LV, Language, DESC$)
            Case 4
                LoadRetiniHatch(LV, Language, DESC$)
            ' Any other index, such as -1 when no tab is selected, loads nothing.
            Case Else
                Exit Sub
        End Select

    End Sub

    Private Sub Fg2R_AfterEdit(sender As Object, e As RowColEventArgs) Handles Fg2R.AfterEdit
        Dim RifNspt As Single, Rrif As Single
        RifNspt = Fg2(e.Row, 1)
        Rrif = Fg2R(e.Row, 1)
        ' Column 2 is refreshed from Fg2 column 1 and Fg2R column 1 before the skip check, so it
        ' is updated even during bulk key operations.
        Fg2R(e.Row, 2) = Litologia_presunta(RifNspt, Rrif)
        If skip = True Then Exit Sub
        ' Only edits to column 1 clear the canvas and redraw it.
        Select Case e.Col
            Case 1
                canvasVD.dwCLS()
                FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
                Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, 0, plscala, False, False, True)
                Exit Sub
            Case Else
                Exit Sub
        End Select

    End Sub

    Private Sub Fg2R_MouseUp(sender As Object, e As MouseEventArgs) Handles Fg2R.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then   'gestione scambio firma con menu rigth click }
            mnutaglia.Enabled = mnuincolla.Enabled
        End If
    End Sub

    Public Function RandomQBColor() As System.Drawing.Color
        ' QBColor gives a color value with no alpha byte; adding &HFF000000 makes it fully opaque.
        ' Next(0, 15) picks indexes 0 to 14.
        Return System.Drawing.Color.FromArgb(QBColor(m_Rnd.Next(0, 15)) + &HFF000000)
    End Function
    Public Function RandomRGBColor() As System.Drawing.Color
        ' Each channel is 0 to 254 because the upper bound of Next is exclusive; alpha is fixed at
        ' 255.
        Return System.Drawing.Color.FromArgb(255, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))
    End Function

    Private Sub FG3_AfterEdit(sender As Object, e As RowColEventArgs) Handles FG3.AfterEdit
        On Error Resume Next
        If skip = True Then Exit Sub
        Dim UnGsat As Single, Ngg As Integer, Colore As Color
        ' In any version other than FULL, an edit below row 1 writes the Prof of the current test
        ' into row 1 of the edited column, moves the cursor back to row 1 and shows a notice for
        ' 2500 ms.
        If ClassRegistrazione.VersioneGPA_WP() <> ClassRegistrazione.EVersion.FULL Then
            If FG3.Row > 1 Then
                FG3.Item(1, FG3.Col) = ProvaX(Provacorrente).Prof
                FG3.Row = 1
                DormetoNotification.Notifica(Lr(7010, LANGUID), 2500)
            End If
        End If

        Select Case e.Col
            Case 1 'cambia il colore

                ' When a layer's column 10 color is still white and its column 12 is empty, the
                ' layer gets a random color so it stands out on the drawing.
                Colore = Flex_Get_Colore(FG3, FG3.Row, 10)
                If FG3.Item(FG3.Row, 12) IsNot Nothing Then
                    If Colore = Color.White And FG3.Item(FG3.Row, 12).ToString.Length = 0 Then
                        Flex_AssegnaColore(FG3, FG3.Row, 10, RandomRGBColor())
                    End If
                End If

            Case 5, 0, 6

                ' Edits to columns 0, 5 or 6 all revalidate the depth in column 0. A depth not
                ' greater than the row above shows message 842 and keeps the value. For example,
                ' 2.50 under 3.00 is kept. A depth past the test Prof at two decimals, such as
                ' 12.50 with Prof 12.00, shows message 843 and clears the cell.
                If ValR(FG3.Item(e.Row, 0)) <= ValR(FG3.Item(e.Row - 1, 0)) Then
                    Ngg = 842 : MessageBox.Show(Lr(Ngg, LANGUID), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Math.Round(ValR(FG3.Item(e.Row, 0)), 2) > Math.Round(ProvaX(JAnalysis).Prof, 2) Then
                    Ngg = 843 : MessageBox.Show(Lr(Ngg, LANGUID), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    FG3.Item(e.Row, 0) = ""
                Else

                    ' The averages are recomputed only when the depth passes both checks, and the
                    ' redraw follows them.
                    Call ValoriMedi(Coefcorrelaznspt)
                    canvasVD.dwCLS()
                    Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
                    Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)

                End If
            Case 7

                ' A manual value in column 7 unchecks CheckCalcoloN160.
                If CheckCalcoloN160.CheckState = CheckState.Checked Then CheckCalcoloN160.CheckState = CheckState.Unchecked
                ' Column 8 is column 7 times column 1, rounded by ArrotondareNspt. For a product
                ' of 12.6, mode 0 gives 12.6, mode 1 gives 12 and mode 2 gives 13. Any other mode
                ' leaves column 8 unchanged.
                UnGsat = ValR(FG3.Item(e.Row, 7)) * ValR(FG3.Item(e.Row, 1))

                Select Case ProvaX(JAnalysis).ArrotondareNspt
                    Case 0
                        FG3.Item(e.Row, 8) = Math.Round(UnGsat, 2)

                    Case 1
                        FG3.Item(e.Row, 8) = Fix(UnGsat)
                    Case 2
                        FG3.Item(e.Row, 8) = Fix((UnGsat) + 0.5)
                End Select

            Case 11
                ' Column 11 redraws without recomputing averages.
                canvasVD.dwCLS()
                Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
                Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
            Case 2
            Case 3
            Case 4

            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub Fg2_MouseUp(sender As Object, e As MouseEventArgs) Handles Fg2.MouseUp
        ' A right-click with only column 1 selected opens mnuesclusione. Any other right-click
        ' enables cut and paste and opens mnuesporta.
        If Fg2.Col = 1 And Fg2.ColSel = Fg2.Col And e.Button = MouseButtons.Right Then
            With mnuesclusione
                ' Clearing OwnerItem detaches the drop-down from its menu item, so Show places it
                ' at the click point relative to the grid.
                .DropDown.OwnerItem = Nothing
                .DropDown.Show(Fg2, e.Location)
            End With
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then   'gestione scambio firma con menu rigth click }
            mnuincolla.Enabled = True
            mnutaglia.Enabled = mnuincolla.Enabled
            With mnuesporta
                .DropDown.OwnerItem = Nothing
                .DropDown.Show(Fg2, e.Location)
            End With

        End If
    End Sub
    Private Sub FG3_MouseUp(sender As Object, e As MouseEventArgs) Handles FG3.MouseUp
        On Error Resume Next
        If e.Button = Windows.Forms.MouseButtons.Right Then   'gestione scambio firma con menu rigth click }
            ' The choice goes by MouseCol, the column under the pointer, and not by the selected
            ' column. A pointer outside any column gives -1 and falls through to mnuesporta.
            If FG3.MouseCol >= 6 Then
                With mnulitologia
                    .DropDown.OwnerItem = Nothing
                    .DropDown.Show(FG3, e.Location)
                End With
            ElseIf FG3.MouseCol = 5 Then
                With mnutabellastrati
                    .DropDown.OwnerItem = Nothing
                    .DropDown.Show(FG3, e.Location)
                End With
            Else
                With mnuesporta
                    .DropDown.OwnerItem = Nothing
                    .DropDown.Show(FG3, e.Location)
                End With
            End If
        End If
    End Sub

    Private Sub FGPasso_MouseUp(sender As Object, e As MouseEventArgs) Handles FGPasso.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub   'gestione scambio firma con menu rigth click }
        With mnustratigrafiapasso
            ' This menu is placed at the screen position of the pointer, not at a point relative
            ' to the grid.
            .DropDown.Show(MousePosition)
        End With
    End Sub

    Private Sub FGPasso_MouseMove(sender As Object, e As MouseEventArgs) Handles FGPasso.MouseMove
        On Error Resume Next
        ' The cursor is reset to IBeam on every move, and the branches below then override it
        ' column by column.
        FGPasso.Cursor = Cursors.IBeam
        If FGPasso.MouseRow = 0 And FGPasso.MouseCol <> -1 Then
            ' On the header row, the tooltip shows the header text with its line breaks replaced.
            ToolTip1.SetToolTip(FGPasso, Replace$(FGPasso.Item(0, FGPasso.MouseCol), vbCrLf, DOT_))
        Else
            If FGPasso.MouseCol >= 3 And FGPasso.MouseCol <= 4 Then
                FGPasso.Cursor = Cursors.Arrow
            ElseIf FGPasso.MouseCol = 10 Then
                FGPasso.Cursor = Cursors.Arrow
            ElseIf FGPasso.MouseCol = 11 Then 'Tooltipcontext 28-05-2013
                ToolTip1.SetToolTip(FGPasso, FGPasso.Item(FGPasso.MouseRow, FGPasso.MouseCol))
                FGPasso.Cursor = Cursors.IBeam
            End If

            ' Column 9 shows the clay-fraction message, column 11 keeps the cell tooltip set
            ' above, and every other column clears it.
            If FGPasso.MouseCol = 9 Then
                ToolTip1.SetToolTip(FGPasso, mes_clay_fraction)
            ElseIf FGPasso.MouseCol <> 11 Then
                ToolTip1.SetToolTip(FGPasso, "")
            End If
        End If
    End Sub

    Private Sub Fg2_KeyDown(sender As Object, e As KeyEventArgs) Handles Fg2.KeyDown

        Dim rr As Integer, cc As Integer, sClipboard As String = "", ctrlCV As Boolean
        ' Only Control alone counts, so Ctrl+Shift+C does not copy.
        ctrlCV = e.Modifiers = Keys.Control
        ' Set before any cells change, so the AfterEdit handlers that check skip return early
        ' instead of redrawing for each cell.
        skip = True

        With Fg2
            If e.KeyCode = Keys.Delete Then
                For rr = .Row To .RowSel
                    For cc = .Col To .ColSel
                        Fg2.Item(rr, cc) = ""
                    Next
                Next
            ElseIf e.KeyCode = Keys.C And ctrlCV Then
                My.Computer.Clipboard.Clear()
                For rr = .Row To .RowSel
                    For cc = .Col To .ColSel
                        ' Every cell, including the last one in a row, is followed by a tab, and
                        ' every row ends with CRLF. A 2x2 block of 1, 2 / 3, 4 becomes
                        ' "1<tab>2<tab><CRLF>3<tab>4<tab><CRLF>".
                        sClipboard = sClipboard & Fg2.Item(rr, cc) & vbTab
                    Next
                    sClipboard = sClipboard & vbCrLf
                Next
                My.Computer.Clipboard.SetText(sClipboard)
            ElseIf e.KeyCode = Keys.X And ctrlCV Then

                My.Computer.Clipboard.Clear()
                For rr = .Row To .RowSel
                    For cc = .Col To .ColSel
                        sClipboard = sClipboard & Fg2.Item(rr, cc) & vbTab
                    Next
                    sClipboard = sClipboard & vbCrLf
                Next
                My.Computer.Clipboard.SetText(sClipboard)

                For rr = .Row To .RowSel
                    For cc = .Col To .ColSel
                        Fg2.Item(rr, cc) = ""
                    Next
                Next
            ElseIf e.KeyCode = Keys.V And ctrlCV Then
                Call Flex_Copia_Incolla_Seleziona(Fg2, OPERAZIONEFLEX.flxINCOLLA, False) 'Incolla N valori
            End If
        End With
        skip = False
        ' Runs a single recalculation and redraw for the whole block, as if column 1 of its first
        ' row had been edited; AfterEdit goes on to the end of the selection.
        Fg2_AfterEdit(Fg2, New RowColEventArgs(Fg2.Row, 1))

    End Sub
    Private Sub Fg2_AfterEdit(sender As Object, e As RowColEventArgs) Handles Fg2.AfterEdit

        ' Returns while Fg2_KeyDown is changing a block of cells.
        If skip = True Then Exit Sub

        Dim a As Single, el As Integer
        el = e.Row
        If e.Col = 1 Then

            ' The edited row and, after a block is cleared or pasted, the rows selected below it.
            Call Calcolo_ResD_Vmed((el), (Math.Max(el, Fg2.RowSel)), False)
            For el = e.Row To Math.Max(e.Row, Fg2.RowSel)
                ' The coefficient index rounds the column 0 value up unless it is less than 0.01
                ' above an integer. For example, 2.3 gives Int(3.29) = 3 and 2.0 gives 2. The
                ' index is capped at the last element of Coefcorrelaznspt.
                a = Int(CSng(ValR(Fg2.Item(el, 0))) + 0.99)
                If a > UBound(Coefcorrelaznspt) Then a = UBound(Coefcorrelaznspt)
                ' Column 5 is column 1 times the chosen coefficient, to three decimals. For
                ' example, 10 times 1.2 gives 12.
                Fg2.Item(el, 5) = Math.Round(ValR(Fg2.Item(el, 1)) * Coefcorrelaznspt(a), 3)
            Next

            canvasVD.dwCLS()
            Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
            Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, 0, plscala, False, False, True)
        End If

    End Sub

End Class
