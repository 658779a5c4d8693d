' Handles keyboard, mouse and menu events for the layer grid FG3, the result grid Fg2R and the
' drawing canvas canvasVD. The XlOCALTool field picks what a click on VD does, and the skip field
' is held True while Fg2R cells are being changed by keys. Each change that alters the layer table
' in FG3 is followed by FillMatrix, a canvas clear and Draw_Mod, so the drawing is rebuilt from
' the grids.
Imports C1.Win.FlexGrid
Imports Dormeto.xDirectCad

Partial Friend Class Frm_Strati
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mouse tool modes for the canvas; VD_MouseDown acts only on T_INSERTLAYER, so the other
    ''' values leave a click without effect.
    ''' </summary>
    Public Enum TlocalTools As Integer
        T_LOCALSELECT
        T_INSERTLAYER
        T_SPOSTA
    End Enum

    Private Sub FG3_KeyUp(sender As Object, e As KeyEventArgs) Handles FG3.KeyUp
        '-----Delete------
        If e.KeyValue = Keys.Delete Then
            ' Both the selection anchor and its end must be in column 10, so a Delete over a range
            ' that spans other columns is ignored. The cell's image and colour are cleared
            ' together with column 12 of the same row, and then the drawing is rebuilt.
            If FG3.ColSel = 10 And FG3.Col = 10 Then
                FG3.SetCellImage(FG3.Row, FG3.Col, Nothing)
                Flex_AssegnaColore(FG3, FG3.Row, FG3.Col, Color.White)
                FG3(FG3.Row, 12) = ""
                canvasVD.dwCLS()
                FillMatrix(JAnalysis, PassoStrumento, Fg2, Me.Fg2R, FG3, canvasVD)
                Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
            End If
        End If
    End Sub

    Private Sub FG3_CellChecked(sender As Object, e As RowColEventArgs) Handles FG3.CellChecked
        ' The gamma estimate is re-run only for the row that was checked, and only while the menu
        ' option is on.
        If mnu_calcologamma.Checked Then Stima_Gamma(e.Row)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

        ' Layout is suspended so that both row style changes take effect in a single layout pass.
        Me.SuspendLayout()
        ' An absolute row 0 marks the collapsed state set by the Else branch. Here the saved
        ' percentages h0 and h1 are restored and the canvas is zoomed back to its width; otherwise
        ' row 0 is shrunk to zero and row 1 takes 100%.
        If TableLayoutPanel1.RowStyles.Item(0).SizeType = SizeType.Absolute Then
            TableLayoutPanel1.RowStyles.Item(0).SizeType = SizeType.Percent
            TableLayoutPanel1.RowStyles.Item(0).Height = h0
            TableLayoutPanel1.RowStyles.Item(1).SizeType = SizeType.Percent
            TableLayoutPanel1.RowStyles.Item(1).Height = h1
            ZoomLarghezzaToolStripMenuItem_Click(Me, EventArgs.Empty)
        Else
            TableLayoutPanel1.RowStyles.Item(0).SizeType = SizeType.Absolute
            TableLayoutPanel1.RowStyles.Item(0).Height = 0
            TableLayoutPanel1.RowStyles.Item(1).SizeType = SizeType.Percent
            TableLayoutPanel1.RowStyles.Item(1).Height = 100
        End If
        Me.ResumeLayout()
    End Sub
    Private Sub CheckCalcoloN160_CheckedChanged(sender As Object, e As EventArgs) Handles CheckCalcoloN160.CheckedChanged

        ' Re-runs the after-edit handling as if row 1, column 0 had been edited, before the
        ' columns are shown or hidden.
        FG3_AfterEdit(FG3, New RowColEventArgs(1, 0))
        If CheckCalcoloN160.CheckState = CheckState.Checked Then
            ' FG3 columns 13 to 17 and FGPasso columns 14 to 17 are always toggled as one set.
            CType(FG3.Cols(13), RowCol).Visible = True
            CType(FG3.Cols(14), RowCol).Visible = True
            CType(FG3.Cols(15), RowCol).Visible = True
            CType(FG3.Cols(16), RowCol).Visible = True
            CType(FG3.Cols(17), RowCol).Visible = True

            CType(FGPasso.Cols(14), RowCol).Visible = True
            CType(FGPasso.Cols(15), RowCol).Visible = True
            CType(FGPasso.Cols(16), RowCol).Visible = True
            CType(FGPasso.Cols(17), RowCol).Visible = True
        Else '(NO)
            ' Only when all three coefficients equal 1 is the current instrument stored for later
            ' selection and the tray notification raised.
            If Coef_CB = 1 And Coef_CE = 1 And Coef_CR = 1 Then
                IndiceStrumentoDaSelezionare = IndiceStrumento
                NotifyTryArea(ir(3109) & UCase(ProvaX(JAnalysis).SiglaProva) & ir(3110) & Lr(3108, ir(3111)) & ir(3112) & Strumenti(IndiceStrumento).Tipo, 2000)
            End If
            CType(FG3.Cols(13), RowCol).Visible = False
            CType(FG3.Cols(14), RowCol).Visible = False
            CType(FG3.Cols(15), RowCol).Visible = False
            CType(FG3.Cols(16), RowCol).Visible = False
            CType(FG3.Cols(17), RowCol).Visible = False
            CType(FGPasso.Cols(14), RowCol).Visible = False
            CType(FGPasso.Cols(15), RowCol).Visible = False
            CType(FGPasso.Cols(16), RowCol).Visible = False
            CType(FGPasso.Cols(17), RowCol).Visible = False
        End If
    End Sub

    Private Sub VD_MouseDown(sender As Object, e As MouseEventArgs) Handles VD.MouseDown
        Dim valore As Double
        Dim PH As Double = GetCadTransposedMouseX(VD, e)
        Dim PosV As Double = GetCadTransposedMouseY(VD, e)
        Select Case XlOCALTool
            Case TlocalTools.T_INSERTLAYER
                If e.Button = MouseButtons.Left Then
                    Dim arrayQuote(0) As Single
                    ' Canvas Y is turned into a depth and snapped to multiples of
                    ' PassoStrumento/100. For example, PosV=12, YOrigineGrafici=2 and plscala=50
                    ' give 10×0.5=5; with PassoStrumento=20 the step is 0.2, so 5.13 becomes
                    ' Round(25.65)=26×0.2=5.2. Math.Round rounds exact halves to even.
                    valore = ((PosV - YOrigineGrafici) * (plscala / 100))
                    Dim MinimoPasso As Single = PassoStrumento / 100 'Minimo del passo
                    If MinimoPasso > 0 Then valore = Math.Round(valore / MinimoPasso) * MinimoPasso
                    'Inserisci Quota
                    '-------------Aggiorno testo nella tabella in base alla quota inserita-----------------
                    Dim ii As Integer
                    ' Reads depths from column 0, starting at row 1 and stopping at the first
                    ' non-numeric cell. Index 0 of arrayQuote is left unused, so UBound equals the
                    ' number of layers read.
                    For ii = 1 To FG3.Rows.Count - 1
                        If IsNumeric(Me.FG3.Item(ii, 0)) = False Then
                            Exit For
                        Else
                            ReDim Preserve arrayQuote(ii)
                            arrayQuote(ii) = ValR(Me.FG3.Item(ii, 0))
                        End If
                    Next
                    Numstrati = UBound(arrayQuote)

                    Flex_AssegnaColore(FG3, Numstrati, 0, Color.Yellow)
                    Dim stmp As Single
                    Dim i As Integer = 0
                    ' A click within 0.1 of an existing depth selects that row instead of adding a
                    ' layer. The row turns green, its value is offered for editing, and the method
                    ' returns without redrawing.
                    For ii = 1 To Numstrati
                        If Math.Abs(valore - arrayQuote(ii)) < 0.1 Then
                            'Esiste già....cancellazione quota!
                            i = ii
                            Exit For

                        End If
                    Next
                    If i > 0 Then
                        Flex_AssegnaColore(FG3, i, 0, Color.Green)
                        valore = CDbl(FG3.Item(i, 0))
                        FG3.Item(i, 0) = InputBox(Lr(3031, "qui rimuovi lo strato che hai appena selezionato"), Application.ProductName, CStr(valore))
                        Exit Sub
                    End If
                    Numstrati = Numstrati + 1

                    ReDim Preserve arrayQuote(Numstrati)

                    ' The user can accept or change the snapped depth; the InputBox text is parsed
                    ' with ValR and stored as the new last element before sorting.
                    stmp = CSng(ValR(InputBox(Lr(876, ""), Application.ProductName, valore.ToString(ir(3113)))))
                    arrayQuote(Numstrati) = stmp
                    'è arrivato il momento di ordinare il vettore dal più piccolo al più grande!

                    BubbleSort(arrayQuote)
                    ' After the sort, rows 1 to Numstrati are rewritten, so the new depth takes
                    ' its ordered place and the rows below it shift down by one.
                    For ii = 1 To Numstrati
                        Me.FG3.Item(ii, 0) = Format$(arrayQuote(ii), ir(3114))
                    Next ii

                    ' Averages, matrix and drawing are rebuilt in that order, and the tool returns
                    ' to selection so that the next click does not insert another layer.
                    ValoriMedi(Coefcorrelaznspt)
                    FillMatrix(JAnalysis, PassoStrumento, Fg2, Me.Fg2R, FG3, canvasVD)
                    canvasVD.dwCLS()
                    Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
                    XlOCALTool = TlocalTools.T_LOCALSELECT 'Riporta alla forma freccia base (selezione)

                End If
        End Select

    End Sub

    Private Sub Frm_Strati_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ToolTip1.Dispose()
        If _nIconRetini Is Nothing = False Then 'Evita di andare in errore devo disattivare la gestione del clicl per il balloontips
            ' The field is set to Nothing after disposal so that later checks treat the icon as
            ' gone.
            RemoveHandler _nIconRetini.BalloonTipClicked, AddressOf SelezionaTabPreferenze
            _nIconRetini.Dispose()
            _nIconRetini = Nothing
        End If

    End Sub

    Private Sub ZoomTuttoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomTuttoToolStripMenuItem.Click
        canvasVD.DwZoomAll()
    End Sub

    Private Sub ZoomLarghezzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomLarghezzaToolStripMenuItem.Click
        Dim ylarghezza As Integer = 21
        Dim WHDV As Integer = 29

        With canvasVD.GetCad()
            ' Shows x from -0.1 to 21.1 (a 0.1 margin on each side of the width of 21) and y from
            ' 0 to 29/3, about 9.67, then redraws everything.
            .ZoomWindow(-0.1, 0, ylarghezza + 0.1, WHDV / 3)
            .DrawAll()
        End With
    End Sub

    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Dim stateform As FormWindowState = Me.WindowState
    End Sub

    Private Sub mnuesportaexcel_Click(sender As Object, e As EventArgs) Handles mnuesportaexcel.Click
        ClassRegistrazione.VersioneDiprovaGPA_WP(ir(3115))
    End Sub

    Private Sub Fg2R_KeyDown(sender As Object, e As KeyEventArgs) Handles Fg2R.KeyDown
        Dim myrow, mycol As Integer
        Dim stringa As String = ""
        Dim c As Boolean = (e.Modifiers = Keys.Control)
        ' skip stays True for the whole key handling and is reset at the end, whichever branch
        ' ran.
        skip = True
        With Fg2R
            If e.KeyCode = Keys.Delete Then ' "DEL"
                For myrow = .Row To .RowSel
                    For mycol = .Col To .ColSel
                        Fg2R(myrow, mycol) = ""
                    Next
                Next
            ElseIf e.KeyCode = Keys.C And c Then
                My.Computer.Clipboard.Clear()
                For myrow = .Row To .RowSel
                    For mycol = .Col To .ColSel
                        ' Cells are tab-separated and each row ends with CRLF, and every cell, the
                        ' last one too, is followed by a tab. A 2×2 selection a,b / c,d gives
                        ' "a⇥b⇥CRLF c⇥d⇥CRLF".
                        stringa = stringa & Fg2R(myrow, mycol) & vbTab
                    Next
                    stringa = stringa & vbCrLf
                Next
                My.Computer.Clipboard.SetText(stringa)
            ElseIf e.KeyCode = Keys.X And c Then
                ' Cut builds the same clipboard text as copy and then blanks the selected cells.
                My.Computer.Clipboard.Clear()
                For myrow = .Row To .RowSel
                    For mycol = .Col To .ColSel
                        stringa = stringa & Fg2R(myrow, mycol) & vbTab
                    Next
                    stringa = stringa & vbCrLf
                Next
                My.Computer.Clipboard.SetText(stringa)
                For myrow = .Row To .RowSel
                    For mycol = .Col To .ColSel
                        Fg2R(myrow, mycol) = ""
                    Next
                Next
            ElseIf e.KeyCode = Keys.V And c Then
                ' Paste is handed to the shared grid helper with the paste operation.
                Flex_Copia_Incolla_Seleziona(Fg2R, OPERAZIONEFLEX.flxINCOLLA, False)
            End If
        End With
        skip = False
    End Sub
End Class
