' Builds on a C1FlexGrid: it exports the grid's used rows into a table in a TX Text Control, sets
' sizes and header or body styles, colors cells or gives them image textures, clears data, and
' runs clipboard and selection commands chosen by an OPERAZIONEFLEX code. Coloring creates named
' styles in the grid's Styles collection, and the names are built from the cell coordinates joined
' by a separator. Most clearing and select-all routines start at row 1 and column 1, so row 0 and
' column 0 keep their content. Flex_SaveGrid asks for a filename in a dialog and passes it to
' Flex_salvaE.
Imports C1.Win.FlexGrid

Module Module_FlexC1
    ''' <summary>
    ''' Operation codes that Flex_Copia_Incolla_Seleziona dispatches on, numbered 0 to 5.
    ''' </summary>
    Enum OPERAZIONEFLEX
        FLxCANCELLASELEZIONE = 0
        flxCANCELLATUTTO = 1
        FLxCOPIA = 2
        flxINCOLLA = 3
        flxSELEZIONATUTTO = 4
        FLxtaglia = 5
    End Enum

    Public Function Flex_Table_TextControl(ByRef Fg As C1FlexGrid, ByRef tx As TXTextControl.TextControl,
                                           ByVal ColorI As Long, ByVal Bordo As Long) As Short


        Dim rowini As Short
        Dim row As Short
        Dim rowIndex As Short
        Dim colIndex As Integer

        ' Default when no empty row is found: the table ends at the grid's last row.
        rowini = Fg.Rows.Count - 1

        'Cerco l'ultima riga della tabella
        For row = 1 To Fg.Rows.Count - 1
            ' The first row whose columns 1 and 2 are both empty ends the table. Example: rows 1
            ' to 3 are filled and row 4 is empty, so rowini = 3. The scan starts at 1, so row 0 is
            ' always exported.
            If Len(Fg.Item(row, 1)) = 0 And Len(Fg.Item(row, 2)) = 0 Then
                rowini = row - 1
                Exit For
            End If
        Next

        colIndex = Fg.Cols.Count - 1

        ' VB array bounds are inclusive, so grid row r is stored at index r + 1. Index 0 of the
        ' first dimension is never filled. rowIndex actually walks the columns.
        Dim tmps(rowini + 1, colIndex) As String
        Dim cr2 As New CellRange

        For row = 0 To rowini
            For rowIndex = 0 To colIndex
                cr2 = Fg.GetCellRange(row, rowIndex, row, rowIndex)
                ' A checked or unchecked checkbox cell exports one of two fixed strings instead of
                ' its text. Any other cell exports its displayed text with the same replacement
                ' applied twice.
                If cr2.Checkbox = CheckEnum.Checked Then
                    tmps(row + 1, rowIndex) = ir(10624)
                ElseIf cr2.Checkbox = CheckEnum.Unchecked Then
                    tmps(row + 1, rowIndex) = ir(10647)
                Else
                    tmps(row + 1, rowIndex) = cr2.DataDisplay.Replace(ir(10644), ir(10678)).Replace(ir(10644), ir(10678))
                End If
            Next
        Next

        ' Colour and border are passed through, and the other two arguments are fixed at 0 and
        ' False.
        Module_ReportPub.TxInserisciTabella(tx, tmps, ColorI, Bordo, 0, False)
        Application.DoEvents()
    End Function

    Public Sub Flex_AssegnaTutti(ByRef gr18 As C1FlexGrid)
        Dim Col18 As Short
        Dim riga As Short
        Dim cont As Short

        ' Any runtime error in this routine is skipped, and execution continues with the next
        ' statement.
        On Error Resume Next

        Col18 = gr18.Col
        riga = gr18.Row

        Dim o = gr18.GetData(riga, Col18)

        ' The current cell's value is copied down its column through RowSel, but only when it is
        ' greater than zero. Example: Row 2, RowSel 5 and value 3 write 3 into rows 2 to 5. If
        ' RowSel is above Row, the loop does not run.
        If o > 0 Then
            For cont = riga To gr18.RowSel
                gr18.SetData(cont, Col18, o)
            Next
        End If
    End Sub


    Public Sub Flex_SetRows(ByRef Grid As C1FlexGrid, ByRef Rows As Integer)
        Grid.Rows.Count = Rows
    End Sub

    Public Sub Flex_SetCols(ByRef Grid As C1FlexGrid, ByRef Cols As Integer)
        Grid.Cols.Count = Cols
    End Sub

    Public Sub Flex_SetFixedRows(ByRef Grid As C1FlexGrid, ByRef Rows As Integer)
        Grid.Rows.Fixed = Rows
    End Sub

    Public Sub Flex_SetFixedCols(ByRef Grid As C1FlexGrid, ByRef Cols As Integer)
        Grid.Cols.Fixed = Cols
    End Sub

    Public Sub Flex_salvaE(ByRef FgE As C1FlexGrid, ByRef NomefileGrid As String)



    End Sub

    ''' <summary>
    ''' Using disposes the dialog. Cancelling exits before Flex_salvaE is called.
    ''' </summary>
    Public Sub Flex_SaveGrid(ByRef Grid As C1FlexGrid)
        Using dlg As New SaveFileDialog


        dlg.Filter = ir(11875)
        Dim fr As String

        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub

        fr = dlg.FileName
        Flex_salvaE(Grid, fr)
        End Using

    End Sub

    Public Sub Flex_LoadGrid()

    End Sub

    Public Sub Flex_PrintSelection(ByRef Fg As C1FlexGrid, ByRef Row1 As Integer, ByRef col1 As Integer,
                                   ByRef Row2 As Integer, ByRef col2 As Integer)

    End Sub


    'formatta la prima riga della griglia
    Public Sub Flex_HeaderGriglia(Gr As C1FlexGrid, al As TextAlignEnum, Optional H As Integer = 80)


        ' A positive H gives a fixed height (80 by default). Zero or a negative value instead
        ' turns on word wrap for fixed cells and autosizes row 0 to its text.
        If H > 0 Then
            Gr.Rows(0).Height = H    'alza la prima riga
        Else
            Gr.Styles.Fixed.WordWrap = True
            Gr.AutoSizeRow(0)   'autosize con word wrap
        End If


        Gr.AllowSorting = AllowSortingEnum.None

        'Stile da applicare a tutte le celle della prima riga
        Dim fixedStyle = Gr.Styles(ir(11925))
        fixedStyle.TextAlign = al
        fixedStyle.WordWrap = True

        'Applico lo stile ad ogni cella della prima riga
        For col As Integer = 0 To Gr.Cols.Count - 1
            Gr.SetCellStyle(0, col, fixedStyle)
        Next
        'colore sfondo dietro griglia
        Gr.Styles.EmptyArea.BackColor = System.Drawing.Color.FromArgb(156, 189, 232)
    End Sub

    Public Sub Flex_Body(Gr As C1FlexGrid, al As TextAlignEnum)

        ' Only runs when there is a current row. StyleNew gives the range from the cursor to the
        ' selection end its own style, holding alignment and word wrap.
        If Gr.Row >= 0 Then
            Dim cr1 As CellRange = Gr.GetCellRange(Gr.Row, Gr.Col, Gr.RowSel, Gr.ColSel)
            cr1.StyleNew.TextAlign = al
            cr1.StyleNew.WordWrap = True
            Gr.BorderStyle = Global.C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D

            Gr.ExtendLastCol = True   'estende ultima colonna a fondo

            Gr.Styles.EmptyArea.BackColor = System.Drawing.Color.FromArgb(156, 189, 232)

        End If
    End Sub


    Public Sub Flex_Set_RetinoColore(ByRef FG As C1FlexGrid, ByVal r As Integer, ByVal c As Integer, Col As System.Drawing.Color,
                                     Optional texture As String = "")

        'crea stile 
        Dim s As CellStyle = FG.Styles.Add(r.ToString & ir(11967) & c.ToString)
        ' A texture path that does not exist only sets the colour. Otherwise the image is copied
        ' from the loaded bitmap, and disposing the loaded bitmap releases the file while the grid
        ' keeps its copy.
        If System.IO.File.Exists(texture) = False Then
            FG.SetCellImage(r, c, Nothing)
            s.BackColor = Col
            FG.SetCellStyle(r, c, s)

        Else
            'Il colore di fondo della i cella deve diventare la texture
            FG.SetCellImage(r, c, Nothing)
            Using img As New Bitmap(texture)
                FG.SetCellImage(r, c, New Bitmap(img))
            End Using
            s.BackColor = Col

            FG.SetCellStyle(r, c, s)
        End If

    End Sub

    Public Sub Flex_CancellaTutto(fg2 As C1FlexGrid)
        Dim r, c As Integer
        Dim rang As CellRange
        Dim stili As CellStyle

        ' Data is cleared from row 1 and column 1 onward, then each of those cells gets a
        ' white-background, black-text style and loses its image.
        rang = fg2.GetCellRange(1, 1, fg2.Rows.Count - 1, fg2.Cols.Count - 1)
        rang.Data = ""

        stili = fg2.Styles.Add(ir(11983))   'stile di base
        stili.BackColor = Color.White
        stili.ForeColor = Color.Black
        ' reimposto stile e immagine delle celle
        For r = 1 To fg2.Rows.Count - 1
            For c = 1 To fg2.Cols.Count - 1
                fg2.SetCellStyle(r, c, stili)
                fg2.SetCellImage(r, c, Nothing)
            Next
        Next
    End Sub
    Public Sub Flex_CancellaTutto(fg2 As C1FlexGrid, col As Integer)

        Dim rang As CellRange
        ' All data cells are cleared as in the other overload, but only the given column's own
        ' style has its colour and background image reset.
        rang = fg2.GetCellRange(1, 1, fg2.Rows.Count - 1, fg2.Cols.Count - 1)
        rang.Data = ""
        fg2.Cols(col).StyleNew.BackColor = Color.White
        fg2.Cols(col).StyleNew.BackgroundImage = Nothing
    End Sub

    Public Sub Flex_AssegnaColore(ByRef FG As C1FlexGrid, ByVal r As Integer, ByVal c As Integer, Col As System.Drawing.Color)
        ' The style name joins row and column, so each cell gets its own style.
        Dim s As CellStyle = FG.Styles.Add(r.ToString & ir(11967) & c.ToString)
        s.BackColor = Col
        FG.SetCellStyle(r, c, s)
    End Sub

    Public Sub Flex_AssegnaColore(ByRef FG As C1FlexGrid, ByVal r As Integer, ByVal c As Integer, ByVal r1 As Integer, ByVal c1 As Integer,
                                  ByVal Col As System.Drawing.Color)

        ' The name joins both corners of the rectangle. If r1 < r or c1 < c, nothing is styled.
        ' The Try swallows any error, so cells styled before a failure keep the new style.
        Dim s As CellStyle = FG.Styles.Add(r.ToString & ir(11967) & c.ToString & ir(11967) & r1.ToString & ir(11967) & c1.ToString)
        s.BackColor = Col

        Try
            For rr As Integer = r To r1
                For cc As Integer = c To c1
                    FG.SetCellStyle(rr, cc, s)
                Next
            Next
        Catch ex As Exception

        End Try


    End Sub


    Public Sub Flex_AssegnaColore(ByRef FG As C1FlexGrid, ByVal r As Integer, ByVal c As Integer, ByVal r1 As Integer,
                                  ByVal c1 As Integer, ByVal ColBk As System.Drawing.Color, ByVal ColFor As System.Drawing.Color)

        ' The name also carries the foreground ARGB, so the same rectangle with a different text
        ' colour gets a different name. There is no Try here, so an error from SetCellStyle
        ' reaches the caller.
        Dim s As CellStyle = FG.Styles.Add(r.ToString & ir(11967) & c.ToString & ir(11967) & r1.ToString & ir(11967) & c1.ToString & ir(11967) & ColFor.ToArgb().ToString)
        s.BackColor = ColBk
        s.ForeColor = ColFor

        For rr As Integer = r To r1
            For cc As Integer = c To c1
                FG.SetCellStyle(rr, cc, s)
            Next
        Next


    End Sub


    Public Sub Flex_AssegnaRetino(ByRef FG As C1FlexGrid, ByVal r As Integer, ByVal c As Integer, ByVal img As System.Drawing.Image)
        FG.SetCellImage(r, c, img)
    End Sub

    Public Function Flex_Get_Immagine(ByRef FG As C1FlexGrid, ByVal r As Integer, ByVal c As Integer) As System.Drawing.Bitmap
        Return FG.GetCellImage(r, c)
    End Function

    Public Function Flex_Get_Colore(ByRef FG As C1FlexGrid, ByVal r As Integer, ByVal c As Integer) As System.Drawing.Color
        Try
            ' White stands in both for a cell with no style and for any error while reading one.
            If FG.GetCellStyle(r, c) Is Nothing Then
                Return Color.White
            Else
                Return FG.GetCellStyle(r, c).BackColor
            End If

        Catch ex As Exception
            Return Color.White
        End Try

    End Function

    Public Sub Flex_Copia_Incolla_Seleziona(ByRef gr1x As C1FlexGrid, ByRef op As OPERAZIONEFLEX,
                                            Optional ByRef Intestazione As Boolean = False)
        Dim rg As CellRange
        Dim CH As String = ""

        Dim cnt As String
        Dim indextemp As Short

        Dim r, c As Integer

        ' Errors from clipboard or grid calls are skipped, and execution continues with the next
        ' statement.
        On Error Resume Next

        If gr1x Is Nothing Then
            Exit Sub
        End If
        With gr1x

            Select Case op
                Case OPERAZIONEFLEX.FLxCANCELLASELEZIONE
                    ' Clears only the rectangle from the cursor to the selection end.
                    rg = .GetCellRange(.Row, .Col, .RowSel, .ColSel)
                    rg.Data = ""
                Case OPERAZIONEFLEX.flxCANCELLATUTTO
                    ' Leaves row 0 and column 0 untouched, as Flex_CancellaTutto does.
                    rg = .GetCellRange(1, 1, .Rows.Count - 1, .Cols.Count - 1)
                    rg.Data = ""
                Case OPERAZIONEFLEX.FLxCOPIA
                    If Intestazione = True Then
                        cnt = ""
                        My.Computer.Clipboard.Clear()
                        ' The header line takes row 0 for the selected columns. Its cells are joined by
                        ' the same separator used for data, and the last one is followed by the
                        ' row terminator. The selection clip is then appended after it.
                        For indextemp = Math.Min(.Col, .ColSel) To Math.Max(.Col, .ColSel)
                            If indextemp <> Math.Max(.Col, .ColSel) Then
                                cnt = cnt & Replace(gr1x.Item(0, indextemp), ir(12018), ir(12060)) & ir(12058)
                            Else
                                cnt = cnt & Replace(gr1x.Item(0, indextemp), ir(12018), ir(12060)) & ir(12018)
                            End If
                        Next indextemp
                        My.Computer.Clipboard.SetText(cnt & gr1x.Selection.Clip)
                    Else
                        ' Builds the text by hand: a separator follows every cell, including the
                        ' last in a row, and a terminator follows every row. Example: a 2x2
                        ' selection a,b / c,d gives a,sep,b,sep,term,c,sep,d,sep,term. If RowSel
                        ' or ColSel is before the cursor, that loop copies nothing.
                        My.Computer.Clipboard.Clear()
                        For r = .Row To gr1x.RowSel
                            For c = .Col To .ColSel
                                CH = CH & gr1x.Item(r, c) & ir(12058)
                            Next c
                            CH = CH & ir(12018)
                        Next r
                        Clipboard.SetDataObject(CH)
                    End If
                Case OPERAZIONEFLEX.FLxtaglia
                    ' Cut and paste are left to the grid's own clipboard handling.
                    gr1x.Cut()
                Case OPERAZIONEFLEX.flxINCOLLA
                    gr1x.Paste()
                Case OPERAZIONEFLEX.flxSELEZIONATUTTO
                    ' Selects everything except row 0 and column 0.
                    rg = .GetCellRange(1, 1, .Rows.Count - 1, .Cols.Count - 1) ' 1 base
                    .Select(rg)
            End Select

        End With

    End Sub

End Module
