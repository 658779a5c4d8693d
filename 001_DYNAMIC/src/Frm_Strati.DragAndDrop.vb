' Handles editing, clipboard, fill and drag-and-drop for the layer grid FG3, plus clipboard menus
' shared with the reading grids Fg2 and Fg2R, the mouse on the chart VD and a lithology lookup by
' blow count. After almost every change to grid contents the same pair runs: FillMatrix rebuilds
' the data from Fg2, Fg2R and FG3, then Draw_Mod redraws canvasVD, sometimes after clearing it
' with dwCLS. Bulk rewrites of a grid are wrapped in the shared skip flag, set before and cleared
' after. Fill textures go in column 10 as cell images, with the image file path in column 12,
' while column 1 holds the layer's running number.
Imports System.IO
Imports C1.Win.FlexGrid
Imports Dormeto.xDirectCad

Partial Friend Class Frm_Strati
    Inherits System.Windows.Forms.Form

    'SECTION TABELLARE ALLOCAZIONE VARIABILI

    Private Sub FG3_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles FG3.KeyDown
        Dim NumMaxRighe As Integer
        Dim i As Integer
        Dim j As Integer
        Dim Testo As String
        Dim r As Integer
        Dim ctrl As Boolean

        MDIFORM1.TXTINFO.Text = ValR(e.KeyCode).ToString & " " & ctrl.ToString
        ' The equality test means Ctrl combined with Shift or Alt does not
        ' count as ctrl.
        ctrl = e.Modifiers = Keys.Control

        ' Any runtime error jumps to Errore, which clears skip again before showing the message,
        ' so the flag never stays set after a failed edit.
        On Error GoTo Errore
        skip = True


        With FG3
            ' A selection spanning more than one column deletes whole rows; a single-column
            ' selection only blanks the one selected cell.
            If e.KeyCode = Keys.Delete Then     '= canc
                If .ColSel <> .Col Then
                    ' The used block ends just before the first row whose column 1 is empty; if no
                    ' such row exists NumMaxRighe stays 0 and no row is shifted.
                    For i = 1 To FG3.Rows.Count - 1
                        If Convert.ToString(FG3(i, 1)) = "" Then
                            NumMaxRighe = i - 1
                            Exit For
                        End If
                    Next
                    ' r is the number of selected rows; with Row 3 and RowSel 5, r is 3 and row 3
                    ' receives the contents of row 6, row 4 those of row 7, and so on.
                    r = .RowSel - .Row + 1
                    For j = .Row To NumMaxRighe
                        For i = 0 To FG3.Cols.Count - 1
                            FG3(j, i) = FG3(j + r, i)
                        Next
                        ' The fill image in column 10 is not a cell value, so the copy loop does
                        ' not move it and it is shifted separately.
                        Call Flex_AssegnaRetino(FG3, j, 10, Flex_Get_Immagine(FG3, j + r, 10))
                    Next

                    ' Only non-empty rows are renumbered, so blank rows left at the bottom keep an
                    ' empty column 1 and still mark the end of the block.
                    For j = 1 To NumMaxRighe
                        If Convert.ToString(FG3(j, 1)) <> "" Then
                            FG3(j, 1) = j
                        End If
                    Next

                    Call ValoriMedi(Coefcorrelaznspt)
                    Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
                    Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)

                Else
                    FG3(.RowSel, .ColSel) = ""
                    If .ColSel = 9 Then

                    End If
                End If

            ElseIf e.KeyCode = Keys.C And ctrl Then
                My.Computer.Clipboard.Clear()
                For j = .Row To .RowSel
                    For i = .Col To .ColSel
                        ' Cells are joined with a tab and each row ends with a carriage return; a
                        ' 2x2 selection of a,b,c,d gives "a<tab>b<tab><CR>c<tab>d<tab><CR>".
                        Testo = Testo & FG3(j, i) & Chr(9)
                    Next
                    Testo = Testo + Chr(13)
                Next
                My.Computer.Clipboard.SetText(Testo)
            ElseIf e.KeyCode = Keys.X And ctrl Then
                My.Computer.Clipboard.Clear()
                For j = .Row To .RowSel
                    For i = .Col To .ColSel
                        Testo = Testo & FG3(j, i) & Chr(9)
                    Next
                    Testo = Testo + Chr(13)
                Next
                My.Computer.Clipboard.SetText(Testo)

                For j = .Row To .RowSel
                    For i = .Col To .ColSel
                        FG3(j, i) = ""
                    Next
                Next

            ElseIf e.KeyCode = Keys.V And ctrl Then
                Flex_Copia_Incolla_Seleziona(FG3, OPERAZIONEFLEX.flxINCOLLA, False)
            ElseIf e.KeyCode = Keys.Insert Then            'Inserisce
                ' Without an empty column-1 row the whole grid counts as used, so the grid grows
                ' by r rows below.
                NumMaxRighe = .Rows.Count - 1
                For i = 1 To .Rows.Count - 1
                    If FG3(i, 1) = "" Then
                        NumMaxRighe = i - 1
                        Exit For
                    End If
                Next
                ' verifico ci sono righe da spostare
                r = .RowSel - .Row + 1
                ' The grid is enlarged first so that shifting the last used row down by r never
                ' writes past the final row.
                If NumMaxRighe + r > .Rows.Count - 1 Then .Rows.Count = NumMaxRighe + r + 1
                ' Rows are moved bottom-up so that no row is overwritten before it has been
                ' copied; with NumMaxRighe 6, Row 2 and r 2, row 6 goes to 8 first and row 2 to 4
                ' last.
                For j = NumMaxRighe To .Row Step -1
                    For i = 1 To .Cols.Count - 1
                        FG3(j + r, i) = FG3(j, i)
                    Next
                    Call Flex_AssegnaRetino(FG3, j + r, 10, Flex_Get_Immagine(FG3, j, 10))
                Next

                ' The r rows opened up are blanked and lose their fill image, leaving empty layers
                ' at the insertion point.
                For j = .Row To .RowSel
                    For i = 1 To .Cols.Count - 1
                        FG3(j, i) = ""
                    Next
                    .SetCellImage(j, 10, Nothing)
                Next

                ' Every row through the enlarged block, including the newly blank ones, gets its
                ' sequence number in column 1.
                For j = 1 To NumMaxRighe + r
                    FG3(j, 1) = j
                Next
            End If
        End With

        ' skip is cleared before FG3_AfterEdit runs, so the edit handler works on the rewritten
        ' grid.
        skip = False

        'Aggiorno
        Call FG3_AfterEdit(FG3, New RowColEventArgs(1, 1))
        Exit Sub

        '-----------------------------------------------------------------------
Errore:
        skip = False
        Call GMsgBox(Err.Description, MsgBoxStyle.Information, Nothing)
    End Sub
    Private Sub VD_MouseMove(sender As Object, e As MouseEventArgs) Handles VD.MouseMove
        Dim xnewX As Double
        Dim xnewY As Double
        Dim effe As Double

        xnewX = GetCadTransposedMouseX(VD, e)
        xnewY = GetCadTransposedMouseY(VD, e)

        MDIFORM1.TXTCOORD.Text = Math.Round(xnewX, 2) & " ; " & Math.Round(xnewY, 2)
        If (XlOCALTool = TlocalTools.T_INSERTLAYER) Then
            ' Depth offset from the reference line Yop, scaled by plscala percent; with y 150, Yop
            ' 100 and plscala 200 the readout is Deltaz = 100.
            effe = (xnewY - Yop) * plscala / 100
            MDIFORM1.TXTINFO.Text = " Deltaz = " & Math.Round(effe, 2)
        End If
    End Sub

    Private Sub FG3_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles FG3.CellButtonClick
        Dim Result As DialogResult
        Dim NewCol As Integer
        ' Only the fill column opens the dialog; a plain colour or an image file can be chosen for
        ' the layer.
        If e.Col = 10 Then 'colonna riempimento
            Using frm As New Form_Riempimento
                Call frm.ShowDialog()

                If frm.Result = Form_Riempimento.RiempimentoResults.Color Then

                    Using frm1 As New ColorDialog
                        Result = frm1.ShowDialog()
                        If Result = DialogResult.OK Then
                            ' ColorTranslator.ToOle gives 0 for black, so choosing black leaves
                            ' the cell as it was.
                            If ColorTranslator.ToOle(frm1.Color) <> 0 Then

                                With FG3
                                    ' The texture image is removed before the colour is applied,
                                    ' since a cell shows either a colour or a texture.
                                    .SetCellImage(e.Row, e.Col, Nothing)
                                    Call Flex_AssegnaColore(FG3, e.Row, e.Col, frm1.Color)
                                    .Item(.Row, 12) = ""
                                    ' Moving the selection one column right takes focus off the
                                    ' fill cell once it is set.
                                    NewCol = e.Col + 1
                                    .Select(e.Row, NewCol)

                                    Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
                                    canvasVD.dwCLS()
                                    Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
                                End With
                            End If
                        End If
                    End Using
                ElseIf frm.Result = Form_Riempimento.RiempimentoResults.Texture Then

                    Dim LowerPathFile As String

                    Using frm2 As New OpenFileDialog With {
                        .Filter = "Bitmaps|*.jpg;*.bmp;*.gif;"
                    }
                        Result = frm2.ShowDialog()
                        If Result = DialogResult.OK Then
                            LowerPathFile = frm2.FileName
                            With FG3

                                Call Flex_AssegnaColore(FG3, e.Row, e.Col, Color.White)
                                ' The image is built from the bytes read into memory, so the
                                ' chosen file is not held open by the grid.
                                .SetCellImage(e.Row, e.Col, Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(LowerPathFile))))

                                ' The path is stored in column 12 next to the picture, just as the
                                ' drag-drop path stores it.
                                .Item(.Row, 12) = frm2.FileName
                                NewCol = e.Col + 1
                                .Select(e.Row, NewCol)

                                Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
                                canvasVD.dwCLS()
                                Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
                            End With
                        End If
                    End Using
                End If
            End Using
        End If
    End Sub
    Private Sub FG3_MouseMove(sender As Object, e As MouseEventArgs) Handles FG3.MouseMove
        On Error Resume Next
        ' The header row shows the column caption without its "[F3]" marker as a tooltip; column 9
        ' in data rows shows the clay fraction message.
        If FG3.MouseRow = 0 And FG3.MouseCol <> -1 Then
            If FG3.MouseRow <> -1 Then
                ToolTip1.SetToolTip(FG3, Replace(FG3(0, FG3.MouseCol), "[F3]", ""))
            End If
        ElseIf FG3.MouseCol = 9 Then
            ToolTip1.SetToolTip(FG3, mes_clay_fraction)
        Else
            ToolTip1.SetToolTip(FG3, "")
        End If
    End Sub


    Private Sub mnuincolla_Click(sender As Object, e As EventArgs) Handles mnuincolla.Click
        Application.DoEvents()
        On Error GoTo Errore
        Dim coe As Single
        Dim tipoLitologico As Single
        Dim j As Integer
        Dim a As Single

        ' The paste target is picked by the name of the focused control, so the grids must keep
        ' the names Fg2, FG3 and Fg2R.
        If Me.ActiveControl.Name = "Fg2" Then
            skip = True
            Flex_Copia_Incolla_Seleziona(Fg2, OPERAZIONEFLEX.flxINCOLLA, False)
            skip = False
            ' Strengths and averages, and the Nspt of column 5 as in Fg2_AfterEdit, are
            ' recomputed over readings 1 to NumeroLetture before the chart is redrawn.
            Calcolo_ResD_Vmed(1, NumeroLetture, False)
            For j = 1 To NumeroLetture
                ' The reading in column 0 is raised to a whole index for the coefficient table:
                ' 2.3 becomes Int(3.29) = 3, while 3.0 stays 3.
                a = Int(CSng(ValR(Fg2.Item(j, 0))) + 0.99)
                ' Readings beyond the table reuse its last coefficient.
                If a > UBound(Coefcorrelaznspt) Then a = UBound(Coefcorrelaznspt)
                ' With 14 blows in column 1 and a coefficient of 1.5 the Nspt in column 5 becomes
                ' 21.
                Fg2.Item(j, 5) = Math.Round(ValR(Fg2.Item(j, 1)) * Coefcorrelaznspt(a), 3)
            Next
            canvasVD.dwCLS()
            Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
            Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
        ElseIf Me.ActiveControl.Name = "FG3" Then
            Flex_Copia_Incolla_Seleziona(FG3, OPERAZIONEFLEX.flxINCOLLA, False)
            FG3_AfterEdit(FG3, New RowColEventArgs(1, 0))

        ElseIf Me.ActiveControl.Name = "Fg2R" Then
            skip = True
            Flex_Copia_Incolla_Seleziona(Fg2R, OPERAZIONEFLEX.flxINCOLLA, False)
            skip = False

            ' The loop runs over Fg2's row count while reading and writing Fg2R, so both grids are
            ' expected to hold the same number of rows.
            For j = 1 To Fg2.Rows.Count - 1
                coe = ValR(Fg2(j, 1))
                tipoLitologico = ValR(Fg2R(j, 1))
                ' The presumed lithology in column 2 is derived from the Fg2 value in column 1 and
                ' the type code in Fg2R column 1.
                Fg2R(j, 2) = Litologia_presunta(coe, tipoLitologico)
            Next
            canvasVD.dwCLS()
            Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
            Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
        End If
        Exit Sub
Errore:
        Call GMsgBox(Err.Description, MsgBoxStyle.Information, Nothing)
        ' Resume Next continues with the statement after the failing one, so the remaining
        ' recompute and redraw steps still run.
        Resume Next
    End Sub
    Private Sub mnutaglia_Click(sender As Object, e As EventArgs) Handles mnutaglia.Click
        On Error Resume Next
        Dim Testo As String
        Dim i As Integer
        Dim j As Integer
        Testo = ""
        Clipboard.Clear()


        ' This menu separates cells with Chr(3) and rows with Chr(1), not with the tab and
        ' carriage return used by the Ctrl+C and Ctrl+X keys.
        If Me.ActiveControl.Name = "Fg2" Then
            With Fg2
                For j = .Row To .RowSel
                    For i = .Col To .ColSel
                        Testo = Testo + (Fg2(j, i)).ToString + Chr(3)
                    Next
                    Testo = Testo + Chr(1)
                Next
                Clipboard.SetText(Testo)

                For j = .Row To .RowSel
                    For i = .Col To .ColSel
                        Fg2(j, i) = ""
                    Next
                Next

            End With
        End If
        If Me.ActiveControl.Name = "FG3" Then
            With FG3
                For j = .Row To .RowSel
                    For i = .Col To .ColSel
                        Testo = Testo + (FG3(j, i)).ToString + Chr(3)
                    Next
                    Testo = Testo + Chr(1)
                Next
                Clipboard.SetText(Testo)

                For j = .Row To .RowSel
                    For i = .Col To .ColSel
                        FG3(j, i) = ""
                    Next
                Next
            End With
        End If
    End Sub
    Private Sub FG3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FG3.DragEnter
        If (e.Data.GetDataPresent(GetType(System.Windows.Forms.ListViewItem))) Then

            ' A drag is only accepted when the list item's Tag names an existing file; otherwise
            ' the effect stays None and the drop is refused.
            If File.Exists(CType(e.Data.GetData(GetType(System.Windows.Forms.ListViewItem)), System.Windows.Forms.ListViewItem).Tag) Then

                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub FG3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FG3.DragDrop
        If (e.Data.GetDataPresent(GetType(System.Windows.Forms.ListViewItem))) Then
            Dim draggedItem As ListViewItem = CType(e.Data.GetData(GetType(System.Windows.Forms.ListViewItem)), System.Windows.Forms.ListViewItem)
            Dim fullfilename = draggedItem.Tag

            ' The drop must land on a data row; the header row gives MouseRow 0 and is ignored.
            If File.Exists(fullfilename) And FG3.MouseRow > 0 Then
                Call Flex_AssegnaRetino(FG3, FG3.MouseRow, 10, LoadImageNoLock(fullfilename))

                ' Column 12 keeps the texture file path and column 11 the list item's caption,
                ' next to the image placed in column 10.
                FG3.Item(FG3.MouseRow, 12) = fullfilename
                FG3.Item(FG3.MouseRow, 11) = draggedItem.Text
                e.Effect = DragDropEffects.Move

                canvasVD.dwCLS()
                Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
                Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
            End If
        End If
    End Sub
    Private Sub FG3_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FG3.DragOver
        If (e.Data.GetDataPresent(GetType(String))) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    Private Sub LV_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles LV.ItemDrag
        ' The list item itself is the drag payload, which FG3_DragEnter and FG3_DragDrop read back
        ' as a ListViewItem.
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub
    Private Sub _Option1_2_CheckedChanged(sender As Object, e As EventArgs) Handles _Option1_2.CheckedChanged
        ' The rounding mode of the current test is changed and the averages are recomputed with
        ' it.
        ProvaX(JAnalysis).ArrotondareNspt = 2
        Call ValoriMedi(Coefcorrelaznspt)
    End Sub
    Private Sub _Option1_0_CheckedChanged(sender As Object, e As EventArgs) Handles _Option1_0.CheckedChanged
        ProvaX(JAnalysis).ArrotondareNspt = 0
        Call ValoriMedi(Coefcorrelaznspt)
    End Sub
    Private Shared Sub RAutomatic(ByRef NColpi As Single, ByRef TipoLitos As Integer, ByRef ColorLitos As Integer, ByRef DescrLitos As String)
        Dim NIntre As Integer
        Dim JLito, JIntre As Short
        Dim JScan As Integer
        On Error GoTo Errore


        JLito = 0
        JIntre = 0
        ' Exit For leaves only the scan of the current table, so a match in table 2 replaces one
        ' found in table 1; with NColpi 12 and intervals [10,20) in table 1 and [5,15) in table 2,
        ' table 2 wins.
        For JLito = 1 To 2
            For JScan = 1 To ColorLitosTable(JLito).Num
                ' Intervals include their lower bound e1 and exclude the upper bound E2.
                If (NColpi >= ColorLitosTable(JLito).IntervalloN(JScan).e1) And (NColpi < ColorLitosTable(JLito).IntervalloN(JScan).E2) Then
                    NIntre = JLito
                    JIntre = JScan
                    Exit For
                End If
            Next JScan
        Next JLito
        ' When no interval matches, TipoLitos ends as 0 while DescrLitos and ColorLitos keep
        ' whatever the caller passed in.
        TipoLitos = 0
        If (NIntre = 1) Then
            TipoLitos = RLitology.DPM
        ElseIf (NIntre = 2) Then
            TipoLitos = RLitology.CPT
        End If
        If NIntre > 0 Then
            DescrLitos = ColorLitosTable(NIntre).Descrizione(JIntre)
            ColorLitos = ColorLitosTable(NIntre).Color(JIntre)
        End If

        Exit Sub
Errore:
        GMsgBox(Err.Description, MsgBoxStyle.ApplicationModal, Nothing)
        Resume Next
    End Sub
    Private Sub VD_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles VD.MouseUp
        Dim xnew, ynew As Double
        xnew = GetCadTransposedMouseX(VD, e)
        ynew = GetCadTransposedMouseY(VD, e)
        Select Case e.Button 'Chiamare la routine corrispondente al settaggio
            Case MouseButtons.Right
                ' Clearing OwnerItem lets the chart menu's drop-down be shown on its own at the
                ' cursor position on VD.
                mnuchart.DropDown.OwnerItem = Nothing
                mnuchart.DropDown.Show(VD, e.Location)
        End Select
    End Sub

End Class
