' Part of the layer form: it fills the layer grid FG3 from an array of layers, derives an
' overburden correction factor from that grid and from the water table of the current analysis
' ProvaX(JAnalysis), and maps a blow-count ratio to a lithology label. The remaining members
' handle menu and form events: they toggle shared flags such as AAGamma, AALitos and XlOCALTool,
' copy grid selections or the drawing, resize and save the grid row height, and redraw canvasVD.
' Redraws always clear the canvas first, and option changes refill the matrices with FillMatrix
' before Draw_Mod paints them again.
Imports System.IO
Imports System.Windows.Forms
Imports C1.Win.FlexGrid
Imports DormeTo.Updater
Imports DormeTo.Converter
Imports DormeTo.Translation
Imports C1.Win.Ribbon
Imports System.Linq

Partial Friend Class Frm_Strati
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches the main window's ribbon to the preferences tab.
    ''' </summary>
    Public Sub SelezionaTabPreferenze()
        MDIFORM1.RibbonTabPreferenze.Selected = True
    End Sub


    ''' <summary>
    ''' Each coefficient starts at 1, and any value that parses to zero or less is reset to 1. If
    ''' CeCrCbCs has fewer than four sep-separated parts, the failing GetValue is skipped by On
    ''' Error Resume Next and that coefficient keeps its default.
    ''' </summary>
    Private Sub CoefficientiN60(ByRef S As StrumentiStruct, ByRef Coef_CE As Single, ByRef Coef_CR As Single, ByRef Coef_CB As Single, ByRef Coef_CS As Single)
        On Error Resume Next
        Coef_CE = 1
        Coef_CR = 1
        Coef_CB = 1
        Coef_CS = 1
        If InStr(S.CeCrCbCs, sep) > 0 Then
            With Split(S.CeCrCbCs, sep)
                Coef_CE = ValR(.GetValue(0))
                Coef_CR = ValR(.GetValue(1))
                Coef_CB = ValR(.GetValue(2))
                Coef_CS = ValR(.GetValue(3))
            End With
        End If
        If Coef_CE <= 0 Then Coef_CE = 1
        If Coef_CR <= 0 Then Coef_CR = 1
        If Coef_CB <= 0 Then Coef_CB = 1
        If Coef_CS <= 0 Then Coef_CS = 1
    End Sub

    ''' <summary>
    ''' Returns the overburden factor and also writes it to CN. Only the leading run of rows whose
    ''' column 1 is numeric counts as layers, so the first non-numeric row ends the profile.
    ''' </summary>
    Public Function CalcoloCN(zi As Single, ByRef Indicestrato As Short, ByRef Sigmap As Single, ByRef CN As Single) As Single
        Dim R As Single
        Dim I As Short, K As Short
        Dim Sigmapalda As Single, DeltaP As Single
        Dim z As Single, P As Single
        Dim np As Short

        Dim qfalda(ProvaX(JAnalysis).Qfalda.GetUpperBound(0)) As QuoteFd
        Dim Presefalda As Boolean


        System.Array.Copy(ProvaX(JAnalysis).Qfalda, qfalda, ProvaX(JAnalysis).Qfalda.Length)
        Presefalda = ProvaX(JAnalysis).PreseFalda

        ' Resets the shared layer count before the pressure calculation.
        Numstrati = 0

        Dim Al As Single, z2 As Single
        Dim Prof(), y(), yp() As Single

        np = FG3.Rows.Count - 1
        I = np
        For K = 1 To np
            If Not IsNumeric(FG3(K, 1)) Then
                I = K - 1
                Exit For
            End If
        Next K


        Al = 0

        ' Arrays are 1-based to match grid rows. Prof holds each layer's thickness times 100, so
        ' depths 1.5 and 4.0 give Prof(1)=150 and Prof(2)=250.
        ReDim Prof(I), y(I), yp(I)
        For K = 1 To I
            z2 = Math.Abs(ValR(FG3(K, 0)))
            Prof(K) = (z2 - Al) * 100
            ' Columns 5 and 6 were multiplied by UnitUser.Fat_P when LoadStratigrafia filled them,
            ' so dividing here undoes that scaling. A missing saturated weight falls back to the
            ' natural weight.
            y(K) = ValR(FG3(K, 5)) / UnitUser.Fat_P * 0.001
            yp(K) = ValR(FG3(K, 6)) / UnitUser.Fat_P * 0.001
            If yp(K) <= 0 Then yp(K) = y(K)
            Al = Math.Abs(ValR(FG3(K, 0)))
        Next K


        ' Takes the smallest Qi across the water table entries, with 3200000 as a sentinel. If no
        ' entry lowers it, or PreseFalda is off, the level passed on is 0.
        Sigmapalda = 3200000.0!
        For K = 1 To UBound(qfalda)
            If qfalda(K).Qi < Sigmapalda Then Sigmapalda = qfalda(K).Qi
        Next K
        If Sigmapalda = 3200000.0! Then Sigmapalda = 0
        If Presefalda = False Then Sigmapalda = 0
        CalcPress(Prof, y, yp, I, zi * 100, DeltaP, Sigmapalda * 100, R, Sigmap, P)
        ' If zi lies outside every water table interval, Sigmap is replaced by R and P is
        ' zeroed.
        If UBound(qfalda) >= 1 And Not InFalda(zi * 100, qfalda) Then
            Sigmap = R
            P = 0
        End If
        R = R
        Sigmap = Sigmap
        ' Because 98/(Sigmap*98) reduces to 1/Sigmap, Sigmap=1 gives CN=1, while Sigmap=0.25 gives
        ' 2, which is capped to 1.7. A Sigmap of zero or less leaves CN at 1.
        CN = 1
        If Sigmap > 0 Then CN = Math.Sqrt(98 / (Sigmap * 98))
        If CN > 1.7 Then CN = 1.7
        If CN <= 0 Then CN = 1

        CalcoloCN = CN
        If CalcoloCN <= 0 Then CalcoloCN = 1
    End Function
    ''' <summary>
    ''' Clears the whole grid and writes one row per layer, from index 1 to UBound. Column 0 holds
    ''' depth, columns 5 and 6 hold weights scaled by Fat_P, column 10 holds the colour and hatch,
    ''' and column 12 holds the hatch path.
    ''' </summary>
    Private Sub LoadStratigrafia(ByRef FG3 As C1FlexGrid, ByRef strati() As Strato)
        Dim ICheck As Short
        Dim file As String
        Dim I As Short

        Numstrati = UBound(strati)

        Flex_Copia_Incolla_Seleziona(FG3, OPERAZIONEFLEX.flxCANCELLATUTTO, False)

        For I = 1 To UBound(strati)
            FG3(I, 0) = strati(I).z
            FG3(I, 1) = strati(I).NDPM
            FG3(I, 7) = strati(I).CoefCorrelazione
            FG3(I, 2) = strati(I).ResDinamicaM * UnitUser.Fat_M
            FG3(I, 8) = strati(I).NsptMedio
            FG3(I, 5) = Format(strati(I).GammaAssegnato * UnitUser.Fat_P, "0.00")
            FG3(I, 6) = Format(strati(I).P_Incoerenti.GammaSaturoAssegnatoInput * UnitUser.Fat_P, "0.00")

            ' A TipoTerr of 3 ticks both soil columns, 2 ticks only column 3, and 1 ticks only
            ' column 4. Any other value leaves both unticked.
            If strati(I).TipoTerr = 3 Then
                FG3.SetCellCheck(I, 3, C1.Win.FlexGrid.CheckEnum.Checked)
                FG3.SetCellCheck(I, 4, C1.Win.FlexGrid.CheckEnum.Checked)
            ElseIf strati(I).TipoTerr = 2 Then
                FG3.SetCellCheck(I, 3, C1.Win.FlexGrid.CheckEnum.Checked)
            ElseIf strati(I).TipoTerr = 1 Then
                FG3.SetCellCheck(I, 4, C1.Win.FlexGrid.CheckEnum.Checked)
            End If
            FG3(I, 9) = strati(I).Clay_Fraction
            Flex_AssegnaColore(FG3, I, 10, ColorTranslator.FromOle(strati(I).Colore))
            FG3(I, 11) = strati(I).Descrizione
            FG3(I, 12) = strati(I).PathRetini
            FG3(I, 13) = strati(I).Id
            FG3(I, 14) = strati(I).P_Coesivi.N60
            FG3(I, 15) = Math.Round(strati(I).Sigmap * UnitUser.Fat_C, 2)
            FG3(I, 16) = strati(I).P_Incoerenti.CN
            FG3(I, 17) = strati(I).P_Incoerenti.N160
            file = Trim(strati(I).PathRetini)
            ' The hatch image is applied only when its file exists. Otherwise the missing path is
            ' shown in the main window's info box, and the row keeps just its colour.
            If FileExists(file) Then
                Flex_AssegnaRetino(FG3, I, 10, LoadImageNoLock(file))
            Else
                MDIFORM1.TXTINFO.Text = Lr(5038) + file
            End If
        Next I

    End Sub


    ''' <summary>
    ''' Classifies by the ratio NrColpi / NrColpiRivestimento, where a higher ratio picks an earlier
    ''' label. For example, 10/4 = 2.5 falls in the band above 2.25, and a ratio of exactly 4 also
    ''' lands there. A second value of zero or less returns an empty string.
    ''' </summary>
    Public Function Litologia_presunta(ByRef NrColpi As Single, ByRef NrColpiRivestimento As Single) As String

        Litologia_presunta = ""

        On Error Resume Next
        Dim N0 As Single, Qsux As Single, QsPu As Single
        Dim Litologia As String
        Litologia = ""


        N0 = NrColpi
        Qsux = NrColpiRivestimento
        If Qsux <= 0 Then Litologia_presunta = "" : Exit Function
        QsPu = N0 / Qsux
        If QsPu > 4 Then
            Litologia = Lr(941, "")
        ElseIf QsPu > 2.25 Then
            Litologia = Lr(942, "")
        ElseIf QsPu > 0.7 Then
            Litologia = Lr(943, "")
        ElseIf QsPu > 0.4 Then
            Litologia = Lr(944, "")
        ElseIf QsPu > 0.25 Then
            Litologia = Lr(945, "")
        ElseIf QsPu <= 0.25 Then
            Litologia = Lr(946, "")
        End If
        Litologia_presunta = Litologia

    End Function

    Private Sub FRM_Strati_FormClosing(Sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The original Cancel value is captured here and written back at the end, so prompting to
        ' save does not alter whether the form closes.
        Dim cancel As Boolean = e.Cancel
        Dim reason As CloseReason = e.CloseReason  'SCELTA DEL COME TERMINARE LA FORM

        ' Marks the form as closed and re-enables the ribbon buttons that stay disabled while it
        ' is open.
        OpenFstrati = False
        MDIFORM1.RibbonSplitButton1.Enabled = True
        MDIFORM1.RibbonSplitButton11.Enabled = True
        MDIFORM1.RbTracciaSezione.Enabled = True


        If Da_salvare Then
            If GMsgBox(Lr(845, ""), MsgBoxStyle.Information + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                Cmdok_Click(cmdok, New System.EventArgs())
            End If
        End If

        e.Cancel = cancel
    End Sub
    Public Sub Ridisegna()

        canvasVD.dwCLS()
        Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
    End Sub

    ''' <summary>
    ''' Applies the current edits through the OK handler before the instruments form opens on the
    ''' current instrument.
    ''' </summary>
    Public Sub Image_Help_Strumenti_Click(sender As Object, e As EventArgs) Handles Image_Help_Strumenti.Click
        Cmdok_Click(cmdok, New System.EventArgs())
        FRM_Strumenti.Seleziona_Strumento(IndiceStrumento)
        FRM_Strumenti.Show()
    End Sub

    Public Sub mnu_calcologamma_Click(sender As Object, e As EventArgs) Handles mnu_calcologamma.Click
        ' Keeps the menu tick and the shared AAGamma flag in step.
        mnu_calcologamma.Checked = Not mnu_calcologamma.Checked
        AAGamma = mnu_calcologamma.Checked
    End Sub

    Public Sub mnubmp_Click(sender As Object, e As EventArgs) Handles mnubmp.Click

        Dim FileSaved As String
        Dim dialog As SaveFileDialog = New SaveFileDialog
        dialog.Filter = "Bmp (*.bmp)|*.bmp"
        dialog.ShowDialog(Me)
        FileSaved = dialog.FileName
        ' A cancelled dialog leaves FileName empty, so nothing is exported.
        If FileSaved.Length > 0 Then
            canvasVD.ExportImage(FileSaved)
        End If

        dialog.Dispose()

    End Sub

    ''' <summary>
    ''' The dialog starts from the grid's background colour, and cancelling changes nothing. On OK,
    ''' the chosen colour fills column 10 of the selected row, and the hatch path in column 12 is
    ''' cleared so the plain colour replaces any hatch.
    ''' </summary>
    Public Sub mnucolore_Click(sender As Object, e As EventArgs) Handles mnucolore.Click
        Dim CD1 As ColorDialog = New ColorDialog()
        CD1.Color = FG3.BackColor
        If CD1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        With FG3
            .Row = .RowSel
            .Col = 10
            Flex_AssegnaColore(FG3, .Row, .Col, CD1.Color)
            FG3(.Row, 10) = Nothing
            FG3(.Row, 12) = ""

        End With

    End Sub

    ''' <summary>
    ''' Builds the selection of whichever grid has focus as text, with a tab after every cell,
    ''' including the last, and CRLF after every row. The clipboard is cleared first, so with no
    ''' grid focused it ends up empty. If RowSel or ColSel is below Row or Col, the loops do not
    ''' run.
    ''' </summary>
    Public Sub mnucopia_Click(sender As Object, e As EventArgs) Handles mnucopia.Click
        On Error Resume Next
        Dim Fg As C1FlexGrid
        Dim ir As Short, jc As Short, copyst As String

        copyst = ""
        On Error Resume Next

        My.Computer.Clipboard.Clear()
        If ActiveControl.Name = "Fg2" Then
            Fg = Fg2

            With Fg
                For ir = .Row To .RowSel
                    For jc = .Col To .ColSel
                        copyst = copyst & Fg2(ir, jc) & Chr(9)
                    Next jc
                    copyst = copyst & Chr(13) + Chr(10)
                Next ir
                My.Computer.Clipboard.SetText(copyst)
            End With

        End If
        If ActiveControl.Name = "Fg2R" Then
            Fg = Fg2R
            With Fg
                For ir = .Row To .RowSel
                    For jc = .Col To .ColSel
                        copyst = copyst & Fg2R(ir, jc) & Chr(9)
                    Next jc
                    copyst = copyst & Chr(13) + Chr(10)
                Next ir
                My.Computer.Clipboard.SetText(copyst)
            End With
        End If
        If ActiveControl.Name = "FG3" Then
            Fg = FG3
            With Fg
                For ir = .Row To .RowSel
                    For jc = .Col To .ColSel
                        copyst = copyst & FG3(ir, jc) & Chr(9)
                    Next jc
                    copyst = copyst & Chr(13) + Chr(10)
                Next ir
                My.Computer.Clipboard.SetText(copyst)
            End With
        End If
    End Sub

    Public Sub mnucopiabmb_Click(sender As Object, e As EventArgs) Handles mnucopiabmb.Click
        ' Does nothing when the registration check reports the trial version.
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then Exit Sub
        canvasVD.Copy()
    End Sub

    Public Sub mnudeseleziona_Click(sender As Object, e As EventArgs) Handles mnudeseleziona.Click
        XlOCALTool = TlocalTools.T_LOCALSELECT
    End Sub

    ''' <summary>
    ''' Lists every nonzero entry of EsclusioneNc from index 1, each prefixed by message 846 and
    ''' followed by sep. If no entry is set, message 847 is shown instead.
    ''' </summary>
    Public Sub mnuesclusi_Click(sender As Object, e As EventArgs) Handles mnuesclusi.Click
        Dim n As String = ""
        Dim counter As Short
        For counter = 1 To UBound(ProvaX(JAnalysis).EsclusioneNc)
            If ProvaX(JAnalysis).EsclusioneNc(counter) > 0 Then
                n = n & Lr(846, "") + CStr(ProvaX(JAnalysis).EsclusioneNc(counter)) + sep
            End If
        Next counter
        If Len(n) > 0 Then
            GMsgBox(n, MsgBoxStyle.Information, Nothing)
        Else
            GMsgBox(Lr(847, ""), MsgBoxStyle.Information, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Reuses the grid double-click handler so the menu and the mouse behave the same way.
    ''' </summary>
    Public Sub mnuesclusioneV_Click(sender As Object, e As EventArgs) Handles mnuesclusioneV.Click
        FG2_DblClick(Fg2, New System.EventArgs())
    End Sub

    Public Sub mnugestionetesti_Click(sender As Object, e As EventArgs) Handles mnugestionetesti.Click
        ' Opens the graphic options dialog on its second tab, then rebuilds the matrices and
        ' redraws so the chosen settings take effect.
        FRM_OPZIONIGRAFICO.TabControl1.SelectTab(1)
        FRM_OPZIONIGRAFICO.ShowDialog(Me)
        canvasVD.dwCLS()
        FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
        Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)
    End Sub

    Public Sub mnugridm_Click(sender As Object, e As EventArgs) Handles mnugridm.Click

        ' Shrinks the grid row by 10 only if the height would stay non-negative, so 25 becomes 15
        ' but 5 stays 5. The height is saved to settings either way.
        Dim x As Single = TableLayoutPanel1.RowStyles(1).Height - 10.0F
        If x >= 0 Then
            TableLayoutPanel1.RowStyles(1).Height = x
        End If

        My.Settings.GridLayerHeighth = TableLayoutPanel1.RowStyles(1).Height
        My.Settings.Save()


    End Sub

    Public Sub mnugridp_Click(sender As Object, e As EventArgs) Handles mnugridp.Click
        ' Grows the grid row by 10, with no upper limit, and saves the new height.
        TableLayoutPanel1.RowStyles(1).Height = TableLayoutPanel1.RowStyles(1).Height + 10.0F
        My.Settings.GridLayerHeighth = TableLayoutPanel1.RowStyles(1).Height
        My.Settings.Save()
    End Sub

    Public Sub mnuinsertlayer_Click(sender As Object, e As EventArgs) Handles mnuinsertlayer.Click
        ' Toggles between insert-layer and select, showing the hint only when insert-layer mode is
        ' entered.
        If XlOCALTool = TlocalTools.T_INSERTLAYER Then
            XlOCALTool = TlocalTools.T_LOCALSELECT
        Else
            XlOCALTool = TlocalTools.T_INSERTLAYER
            DormetoNotification.Notifica(Lr(7006), 2500)
        End If
    End Sub

    Public Sub mnulitologiaAutomatic_Click(sender As Object, e As EventArgs) Handles mnulitologiaAutomatic.Click
        ' Keeps the menu tick and the shared AALitos flag in step.
        mnulitologiaAutomatic.Checked = Not mnulitologiaAutomatic.Checked
        AALitos = mnulitologiaAutomatic.Checked
    End Sub

    Public Sub mnuopzionigrafico1_Click(sender As Object, e As EventArgs) Handles mnuopzionigrafico1.Click
        FRM_OPZIONIGRAFICO.ShowDialog(Me)
        canvasVD.dwCLS()


        FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
        Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, False, False, True)

    End Sub

    Public Sub mnurigenerastratigrafiapasso_Click(sender As Object, e As EventArgs) Handles mnurigenerastratigrafiapasso.Click
        ' Readings and the grid's layers and water table are stored into ProvaX(JAnalysis) first,
        ' so the step grid is rebuilt after the current edits have been saved.
        salvaLetture()
        SalvaStratigrafia(FG3, ProvaX(JAnalysis).strati, ProvaX(JAnalysis).PreseFalda, ProvaX(JAnalysis).Qfalda)
        CreaStratigrafiaPasso(FGPasso)
    End Sub

    ''' <summary>
    ''' Selects every data row of the focused grid, leaving out header row 0. FG3 starts at column
    ''' 0, its depth column, while Fg2 and Fg2R start at column 1.
    ''' </summary>
    Public Sub mnuselezionatutto_Click(sender As Object, e As EventArgs) Handles mnuselezionatutto.Click
        On Error Resume Next
        If ActiveControl.Name = "Fg2" Then
            With Fg2
                .Row = 1
                .Col = 1
                .RowSel = .Rows.Count - 1
                .ColSel = .Cols.Count - 1
            End With
        End If
        If ActiveControl.Name = "Fg2R" Then
            With Fg2R
                .Row = 1
                .Col = 1
                .RowSel = .Rows.Count - 1
                .ColSel = .Cols.Count - 1
            End With
        End If
        If ActiveControl.Name = "FG3" Then
            With FG3
                .Row = 1
                .Col = 0
                .RowSel = .Rows.Count - 1
                .ColSel = .Cols.Count - 1
            End With
        End If
    End Sub

    Public Sub mnusolograficidxf_Click(sender As Object, e As EventArgs) Handles mnusolograficidxf.Click
        ' Like the canvas copy, the export is blocked in the trial version. Otherwise the graphic
        ' is written using ActiveFile as the target.
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then Exit Sub
        canvasVD.ExportGraphic(ActiveFile)
    End Sub

    Public Sub DifferenziaStratigrafiaPasso()

    End Sub
End Class
