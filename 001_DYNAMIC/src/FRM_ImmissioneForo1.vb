' Edits the SPT blow counts and the soil-layer table of the test that Provacorrente selects in
' ProvaX. On load, the instrument's correlation factor and its Ce, Cr, Cb and Cs coefficients are
' read into fields. FG3 is then filled with three readings per test and FGStrati with one row per
' layer, and test K feeds layer row K. Editing blow counts, pressing Enter on a gamma cell or
' clicking a soil-type or water checkbox recomputes N60, CN, N160 and stresses through CalcoloCN,
' which reads layer depths and gammas straight from the grid. The grid returns to ProvaX when OK
' runs SalvaDati, which converts user units back with the UnitUser factors.
Option Strict Off
Option Explicit On
Friend Class FRM_ImmissioneForo1
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Multiplier applied to the sum of the second and third blow counts of each test to give the
    ''' layer Nspt; forced to 1 when the instrument stores zero or less.
    ''' </summary>
    Dim Coefcorrelaznspt As Single

    ''' <summary>
    ''' Ce, Cr, Cb and Cs for the current instrument, set by CoefficientiN60 on load and kept above
    ''' zero; Ce turns Nspt into N60, and the other three scale N60 with CN into N160.
    ''' </summary>
    Dim Coef_CE As Single
    Dim Coef_CR As Single
    Dim Coef_CB As Single
    Dim Coef_CS As Single
    ''' <summary>
    ''' Shows, over column 10 of FGStrati, the breakdown text stored as cell user data by the
    ''' recalculation code.
    ''' </summary>
    Private toolTip1 As New System.Windows.Forms.ToolTip

    Private Sub CmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _CmdHelp_0.Click
        HTMLHelpGeneral(Me)
	End Sub
	Private Sub Cmdok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdok.Click
		SalvaDati()
		Me.Close()
	End Sub
	''' <summary>
	''' Copies both grids back into ProvaX(Provacorrente), undoing the unit conversions applied in
	''' Load.
	''' </summary>
	Sub SalvaDati()
		Dim I As Integer
		Dim K As Integer
		With ProvaX(Provacorrente)
			For K = 1 To UBound(.ProvaForo)
				' Each test owns a block of four grid rows, three of which hold readings: test 1
				' uses rows 1-3 and test 2 uses rows 5-7, so the fourth row of each block is
				' skipped.
				I = (K - 1) * 4 + 1
				' Val returns 0 for non-numeric or cleared text, so an emptied cell saves as zero
				' blows.
				.ProvaForo(K).Lettura.n1 = Val(FG3.Item(I, 1))
				.ProvaForo(K).Lettura.n2 = Val(FG3.Item(I + 1, 1))
				.ProvaForo(K).Lettura.N3 = Val(FG3.Item(I + 2, 1))
			Next
		End With
		With FGStrati
            For I = 1 To UBound(ProvaX(Provacorrente).strati)
                ProvaX(Provacorrente).strati(I).Id = I
                ProvaX(Provacorrente).strati(I).z = ValR((FGStrati.Item(I, 0)))
                ProvaX(Provacorrente).strati(I).NsptMedio = ValR(FGStrati.Item(I, 1))
                ' The grid shows gamma multiplied by Fat_P, so dividing by it restores the stored
                ' unit.
                ProvaX(Provacorrente).strati(I).GammaAssegnato = ValR(FGStrati.Item(I, 2)) / UnitUser.Fat_P
                ' Column 3 alone gives TipoTerr 2, column 4 alone gives 1, and both give 3; with
                ' neither checked, the stored TipoTerr is left as it was.
                If .GetCellCheck(I, 3) = C1.Win.FlexGrid.CheckEnum.Checked Then ProvaX(Provacorrente).strati(I).TipoTerr = 2
                If .GetCellCheck(I, 4) = C1.Win.FlexGrid.CheckEnum.Checked Then ProvaX(Provacorrente).strati(I).TipoTerr = 1
                If .GetCellCheck(I, 3) = C1.Win.FlexGrid.CheckEnum.Checked And .GetCellCheck(I, 4) = C1.Win.FlexGrid.CheckEnum.Checked Then ProvaX(Provacorrente).strati(I).TipoTerr = 3
                If .GetCellCheck(I, 5) = C1.Win.FlexGrid.CheckEnum.Checked Then
                    ProvaX(Provacorrente).strati(I).Falda = 1
                Else
                    ProvaX(Provacorrente).strati(I).Falda = 0
                End If
                ' A null cell becomes an empty string, and line breaks are removed so the
                ' description stays on one line.
                ProvaX(Provacorrente).strati(I).Descrizione = If(FGStrati.Item(I, 6), "").ToString.Replace(Environment.NewLine, "")
                ' Nspt above 15 under water is halved beyond 15: for example, 25 becomes 15 + 0.5
                ' × 10 = 20, while 12, or any dry layer, keeps its value.
                If ProvaX(Provacorrente).strati(I).Falda = 1 And ProvaX(Provacorrente).strati(I).NsptMedio > 15 Then
                    ProvaX(Provacorrente).strati(I).NsptMedioC = 15 + 0.5 * (ProvaX(Provacorrente).strati(I).NsptMedio - 15)
                Else
                    ProvaX(Provacorrente).strati(I).NsptMedioC = ProvaX(Provacorrente).strati(I).NsptMedio
                End If
                ProvaX(Provacorrente).strati(I).P_Coesivi.N60 = ValR(FGStrati.Item(I, 7))
                ' Stresses are shown multiplied by Fat_C and rounded to two decimals in Load, so
                ' the saved value carries that rounding.
                ProvaX(Provacorrente).strati(I).Sigmap = ValR(FGStrati.Item(I, 8)) / UnitUser.Fat_C
                ProvaX(Provacorrente).strati(I).P_Incoerenti.CN = ValR(FGStrati.Item(I, 9))
                ProvaX(Provacorrente).strati(I).P_Incoerenti.N160 = ValR(FGStrati.Item(I, 10))
                ProvaX(Provacorrente).strati(I).Sigma = ValR(FGStrati.Item(I, 11)) / UnitUser.Fat_C
                ProvaX(Provacorrente).strati(I).Clay_Fraction = ValR(FGStrati.Item(I, 12))
            Next I
		End With
		' Any non-zero check state converts to True.
		AAGamma = CBool(Check1.CheckState)
	End Sub
	Private Sub FRM_ImmissioneForo1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' An error in any later statement is skipped silently, and loading carries on with the
		' next one.
		On Error Resume Next
		
		Call Translate_TranslateForm(Me)

        Dim I As Short
		Dim K As Integer

        '*********************************
        Dim s As Short
        s = Find_Strumento(Provacorrente)
        '---------------------------------
        Coefcorrelaznspt = Strumenti(s).Coefcorrelaznspt
        If Coefcorrelaznspt <= 0 Then
            Coefcorrelaznspt = 1
        End If
        '*********************************
        Check1.CheckState = CInt(System.Math.Abs(CInt(AAGamma)))
        CoefficientiN60(Strumenti(s), Coef_CE, Coef_CR, Coef_CB, Coef_CS)
        Dim lblstr As String = "Fattori di correzione : Ce=A = {0}  Cb=B = {1}    Cr = {2}   Cs = {3}"
        ' The placeholders are filled in the order Ce, Cb, Cr, Cs, matching the label text rather
        ' than the order of the fields.
        Label1.Text = String.Format(lblstr, Coef_CE, Coef_CB, Coef_CR, Coef_CS)

        Call Flex_HeaderGriglia(FG3, C1.Win.FlexGrid.TextAlignEnum.CenterTop, -1)
		
		FG3.Item(0, 0) = Lr(755, "Profondita") & "(m)"
		FG3.Item(0, 1) = Lr(553, "Colpi") & "(num)"
		
		'*********************************
		Dim nTotal As Integer
        ' This counts up to the last reading row of the last test: with 3 tests, the last block
        ' starts at row 9 and ends at row 11, so 11 rows are needed and Rows.Count becomes 12 to
        ' make index 11 valid; the grid only ever grows here.
        nTotal = (UBound(ProvaX(Provacorrente).ProvaForo) - 1) * 4 + 1 + 2
        If nTotal > FG3.Rows.Count Then FG3.Rows.Count = nTotal + 1
        Call Flex_CancellaTutto(FG3)
        With ProvaX(Provacorrente)
            For K = 1 To UBound(.ProvaForo)
                I = (K - 1) * 4 + 1

                ' The three readings are labelled 0.15, 0.30 and 0.45 below the start depth Qi, so
                ' Qi 3.00 gives 3.15, 3.30 and 3.45.
                FG3.Item(I, 0) = Format(.ProvaForo(K).Qi + 0.15, "0.00")
                FG3.Item(I + 1, 0) = Format(.ProvaForo(K).Qi + 0.3, "0.00")
                FG3.Item(I + 2, 0) = Format(.ProvaForo(K).Qi + 0.45, "0.00")
                FG3.Item(I, 1) = .ProvaForo(K).Lettura.n1
                FG3.Item(I + 1, 1) = .ProvaForo(K).Lettura.n2
                FG3.Item(I + 2, 1) = .ProvaForo(K).Lettura.N3
            Next
            With FGStrati

                Call Flex_HeaderGriglia(FGStrati, C1.Win.FlexGrid.TextAlignEnum.CenterTop, 70)
                .Item(0, 0) = Lr(728, "") & "(m)"
                .Item(0, 1) = "Nspt"
                .Item(0, 2) = Lr(458, "") & "(" & UnitUser.LP
                .Item(0, 3) = Lr(726, "")
                .Item(0, 4) = Lr(727, "")
                .Item(0, 5) = Lr(236, "") ' "Falda"
                .Item(0, 6) = Lr(480, "") ' "Note"
                .Item(0, 7) = "N60"
                .Item(0, 8) = Lr(3083, "Sigmap") & "(" & UnitUser.Lc
                .Item(0, 9) = "CN"
                .Item(0, 10) = "N160"
                .Item(0, 11) = Lr(3137, "Sigma") & "(" & UnitUser.Lc
                .Item(0, 12) = "Clay fraction"

                ' Every row is unchecked first, so rows beyond the stored layers never keep stale
                ' checks.
                For K = 1 To .Rows.Count - 1
                    .SetCellCheck(K, 3, C1.Win.FlexGrid.CheckEnum.Unchecked)
                    .SetCellCheck(K, 4, C1.Win.FlexGrid.CheckEnum.Unchecked)
                    .SetCellCheck(K, 5, C1.Win.FlexGrid.CheckEnum.Unchecked)
                Next K

                For K = 1 To UBound(ProvaX(Provacorrente).strati)
                    .Item(K, 0) = ProvaX(Provacorrente).strati(K).z
                    .Item(K, 1) = ProvaX(Provacorrente).strati(K).NsptMedio
                    ' Gamma is displayed in user units; SalvaDati divides by the same factor.
                    .Item(K, 2) = ProvaX(Provacorrente).strati(K).GammaAssegnato * UnitUser.Fat_P
                    If ProvaX(Provacorrente).strati(K).TipoTerr = 2 Then .SetCellCheck(K, 3, C1.Win.FlexGrid.CheckEnum.Checked)
                    If ProvaX(Provacorrente).strati(K).TipoTerr = 1 Then .SetCellCheck(K, 4, C1.Win.FlexGrid.CheckEnum.Checked)
                    If ProvaX(Provacorrente).strati(K).TipoTerr = 3 Then .SetCellCheck(K, 3, C1.Win.FlexGrid.CheckEnum.Checked) : .SetCellCheck(K, 4, C1.Win.FlexGrid.CheckEnum.Checked)
                    If ProvaX(Provacorrente).strati(K).Falda = 1 Then .SetCellCheck(K, 5, C1.Win.FlexGrid.CheckEnum.Checked)
                    .Item(K, 6) = ProvaX(Provacorrente).strati(K).Descrizione
                    .Item(K, 7) = ProvaX(Provacorrente).strati(K).P_Coesivi.N60
                    .Item(K, 8) = (Math.Round(ProvaX(Provacorrente).strati(K).Sigmap * UnitUser.Fat_C, 2))
                    .Item(K, 9) = ProvaX(Provacorrente).strati(K).P_Incoerenti.CN
                    .Item(K, 10) = ProvaX(Provacorrente).strati(K).P_Incoerenti.N160
                    .Item(K, 11) = (Math.Round(ProvaX(Provacorrente).strati(K).Sigma * UnitUser.Fat_C, 2))
                    .Item(K, 12) = ProvaX(Provacorrente).strati(K).Clay_Fraction
                Next K
            End With
        End With

    End Sub

    Private Sub FGStrati_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FGStrati.MouseMove

        ' Columns 3 to 5 are checkbox cells, so they get an arrow cursor instead of a text cursor.
        If FGStrati.MouseCol >= 3 And FGStrati.MouseCol <= 5 Then
            FGStrati.Cursor = System.Windows.Forms.Cursors.Arrow
        Else
            FGStrati.Cursor = System.Windows.Forms.Cursors.IBeam
        End If

        If FGStrati.MouseCol = 10 Then
            ' The text comes from FG3_AfterEdit or RicalcolaValorin60; a row that was never
            ' recomputed shows an empty tooltip.
            Dim str As String = FGStrati.GetUserData(FGStrati.MouseRow, 10)
            toolTip1.SetToolTip(FGStrati, str)
        Else
            toolTip1.SetToolTip(FGStrati, "")
        End If

    End Sub

    Private Sub FG3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FG3.KeyDown
		Dim I As Integer
		Dim J As Integer
		Dim Shift As Boolean
		Dim s As String

		' This is true only when Control is the sole modifier, so Ctrl+Shift+C or Ctrl+Alt+V do
		' nothing here.
		Shift = (e.Modifiers = Keys.Control)
		With FG3
			If e.KeyCode = Keys.Delete Then '46 = Canc
				For I = .Row To .RowSel
					For J = .Col To .ColSel
						FG3.Item(I, J) = ""
					Next J
				Next I
			ElseIf e.KeyCode = Keys.C And Shift Then
				' Every cell is followed by a tab and every row by CRLF, so two cells "3.15" and
				' "8" become "3.15<tab>8<tab><CRLF>"; s starts as Nothing, which concatenates as
				' empty.
				My.Computer.Clipboard.Clear()
                For I = .Row To .RowSel
                    For J = .Col To .ColSel
                        s = s & FG3.Item(I, J) & Chr(9)
                    Next J
                    s = s & vbCrLf
                Next I
                My.Computer.Clipboard.SetText(s)
            ElseIf e.KeyCode = Keys.X And Shift Then
                ' A cut is the same copy followed by clearing the selected cells.
                My.Computer.Clipboard.Clear()
                For I = .Row To .RowSel
                    For J = .Col To .ColSel
                        s = s & FG3.Item(I, J) & Chr(9)
                    Next J
                    s = s & vbCrLf
                Next I
                My.Computer.Clipboard.SetText(s)
                For I = .Row To .RowSel
					For J = .Col To .ColSel
						FG3.Item(I, J) = ""
					Next J
				Next I
            ElseIf e.KeyCode = Keys.V And Shift Then
                ' Pasting is delegated to the shared grid helper.
                Flex_Copia_Incolla_Seleziona(FG3, OPERAZIONEFLEX.flxINCOLLA, False)
            End If
		End With

    End Sub
    Private Sub FGStrati_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FGStrati.KeyDown
        Dim I As Integer
        Dim J As Integer
        Dim Shift As Boolean
        Dim s As String

        Shift = (e.Modifiers = Keys.Control)
        With FGStrati
            If e.KeyCode = Keys.Enter Then
                ' This row and the rows below it are recomputed after a gamma edit.
                If FGStrati.Col = 2 Then
                    ' Lower rows depend on this one because CalcoloCN sums the gamma of every
                    ' layer above the depth it is given.
                    For I = FGStrati.Row To UBound(ProvaX(Provacorrente).strati)
                        RicalcolaValorin60(I)
                    Next I
                End If
            ElseIf e.KeyCode = Keys.Delete Then '46 = Canc
                For I = .Row To .RowSel
                    For J = .Col To .ColSel
                        FGStrati.Item(I, J) = ""
                    Next J
                Next I
            ElseIf e.KeyCode = Keys.C And Shift Then
                My.Computer.Clipboard.Clear()
                For I = .Row To .RowSel
                    For J = .Col To .ColSel
                        s = s & FGStrati.Item(I, J) & Chr(9)
                    Next J
                    s = s & vbCrLf
                Next I
                My.Computer.Clipboard.SetText(s)
            ElseIf e.KeyCode = Keys.X And Shift Then
                My.Computer.Clipboard.Clear()
                For I = .Row To .RowSel
                    For J = .Col To .ColSel
                        s = s & FGStrati.Item(I, J) & Chr(9)
                    Next J
                    s = s & vbCrLf
                Next I
                My.Computer.Clipboard.SetText(s)
                For I = .Row To .RowSel
                    For J = .Col To .ColSel
                        FGStrati.Item(I, J) = ""
                    Next J
                Next I
            ElseIf e.KeyCode = Keys.V And Shift Then
                Flex_Copia_Incolla_Seleziona(FGStrati, OPERAZIONEFLEX.flxINCOLLA, False)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Any edit in FG3 recomputes every layer row from all tests, not only the row that was edited.
    ''' </summary>
    Private Sub FG3_AfterEdit(sender As Object, e As C1.Win.FlexGrid.RowColEventArgs) Handles FG3.AfterEdit
        '----------------------------------------------------------------------
        Dim I, K As Integer
        Dim Nspt, NsptC, Sigmap1, SigmaEq, SigmaT As Single
        Dim Efficienza As Single

        '***********************************
        For K = 1 To UBound(ProvaX(Provacorrente).ProvaForo)
            I = (K - 1) * 4 + 1
            ' For example, readings 5, 8 and 10 with a factor of 1 give (8 + 10) × 1 = 18; the
            ' first reading never enters the sum.
            FGStrati.Item(K, 1) = (Val(FG3.Item(I + 1, 1)) + Val(FG3.Item(I + 2, 1))) * Coefcorrelaznspt

            ' Despite its name, Nspt here holds the column-0 depth and is passed to CalcoloCN as
            ' zi.
            Nspt = ValR(FGStrati.Item(K, 0))
            NsptC = ValR(FGStrati.Item(K, 1)) * Coef_CE
            ' By argument order, Sigmap1 receives the effective stress, SigmaEq receives CN and
            ' SigmaT receives the total stress.
            CalcoloCN(Nspt, K, Sigmap1, SigmaEq, SigmaT)
            ' N160 = N60 × CN × Cr × Cb × Cs; for example, N60 18 with CN 1.5 and all other
            ' coefficients at 1 gives 27.
            Efficienza = NsptC * SigmaEq * Coef_CR * Coef_CB * Coef_CS
            FGStrati.Item(K, 7) = NsptC.ToString("0.00")
            FGStrati.Item(K, 8) = (Sigmap1 * UnitUser.Fat_C).ToString("0.00")
            FGStrati.Item(K, 9) = SigmaEq.ToString("0.00")
            FGStrati.Item(K, 10) = Efficienza.ToString("########0.0#####")
            FGStrati.Item(K, 11) = (SigmaT * UnitUser.Fat_C).ToString("0.00")

            'Tooltip
            Dim Asol As String = ""
            ' The text lists SigmaEq, the four coefficients and Sigmap1 times 98; it is stored on
            ' column 10 for the MouseMove tooltip.
            Asol = "Gamma (kN/mc) = " & SigmaEq.ToString("0.00") & vbCrLf & "Ce = " & Coef_CE & "  ; Cr = " & Coef_CR & "  ; Cb = " & Coef_CB & "  ; Cs = " & Coef_CS
            Asol = Asol & vbCrLf & "jf = " & (Sigmap1 * 98).ToString("0.0")
            FGStrati.SetUserData(K, 10, Asol)
        Next
    End Sub

    ''' <summary>
    ''' Neither a Check1 change nor an FG3 click does any work here; Check1 is only read in
    ''' FGStrati_Click and in SalvaDati.
    ''' </summary>
    Private Sub FG3_Click(sender As Object, e As EventArgs) Handles Check1.CheckedChanged, FG3.Click

    End Sub

    Private Sub FGStrati_Click(sender As Object, e As EventArgs) Handles FGStrati.Click
        ' Gamma starts at 0, so if neither soil-type box is checked, the gamma cell receives 0.
        Dim gamma As Single = 0
        With FGStrati
            ' Gamma is filled in automatically only when Check1 is checked; the recalculation
            ' further down runs either way.
            If Check1.CheckState = CheckState.Checked Then
                Dim Nspt, NsptC1 As Single
                Dim sepcolo As Boolean = False
                If .Col = 3 Or .Col = 4 Or .Col = 5 Then
                    Nspt = ValR(FGStrati.Item(.Row, 1))
                    If .GetCellCheck(.Row, 5) = C1.Win.FlexGrid.CheckEnum.Checked Then sepcolo = True
                    If .GetCellCheck(.Row, 3) = C1.Win.FlexGrid.CheckEnum.Checked Then
                        ' Column 3 takes precedence when both soil-type boxes are checked.
                        gamma = C_Gamma(Nspt)
                    ElseIf .GetCellCheck(.Row, 4) = C1.Win.FlexGrid.CheckEnum.Checked Then
                        ' This applies the same water correction as SalvaDati before Meyerhof's
                        ' weight: Nspt 25 under water becomes 20.
                        If sepcolo And Nspt > 15 Then
                            NsptC1 = 15 + 0.5 * (Nspt - 15)
                        Else
                            NsptC1 = Nspt
                        End If
                        gamma = IPeso_Meyerhof(NsptC1)
                    End If
                    ' The value is written in user units, rounded to three decimals with midpoints
                    ' away from zero.
                    FGStrati.Item(.Row, 2) = Math.Round(gamma * UnitUser.Fat_P, 3, MidpointRounding.AwayFromZero)
                End If
            End If
            If .Col = 3 Or .Col = 4 Or .Col = 5 Then
                Dim I As Integer
                ' The clicked row and every deeper layer are recomputed, since a gamma or water
                ' change alters the stress below it.
                For I = FGStrati.Row To UBound(ProvaX(Provacorrente).strati)
                    RicalcolaValorin60(I)
                Next I
            End If

        End With
    End Sub

    ''' <summary>
    ''' Repeats, for a single row, the computation FG3_AfterEdit does per layer, but keeps the Nspt
    ''' already in column 1; rows past the stored layer count are ignored.
    ''' </summary>
    Sub RicalcolaValorin60(ByVal r As Integer)

        Dim Nspt, Sigmap1, SigmaEq, SigmaT, NsptC, Efficienza As Single
        If r <= UBound(ProvaX(Provacorrente).strati) Then
            Nspt = ValR(FGStrati.Item(r, 0))
            NsptC = ValR(FGStrati.Item(r, 1)) * Coef_CE
            CalcoloCN(Nspt, r, Sigmap1, SigmaEq, SigmaT)
            Efficienza = NsptC * SigmaEq * Coef_CR * Coef_CB * Coef_CS
            FGStrati.Item(r, 7) = NsptC.ToString("0.00")
            FGStrati.Item(r, 8) = (Sigmap1 * UnitUser.Fat_C).ToString("0.00")
            FGStrati.Item(r, 9) = SigmaEq.ToString("0.00")
            FGStrati.Item(r, 10) = Efficienza.ToString("########0.0#####")
            FGStrati.Item(r, 11) = (SigmaT * UnitUser.Fat_C).ToString("0.00")

            Dim Asol As String = ""
            Asol = "Gamma (kN/mc) = " & SigmaEq.ToString("0.00") & vbCrLf & "Ce = " & Coef_CE & "  ; Cr = " & Coef_CR & "  ; Cb = " & Coef_CB & "  ; Cs = " & Coef_CS
            Asol = Asol & vbCrLf & "jf = " & (Sigmap1 * 98).ToString("0.0")
            FGStrati.SetUserData(r, 10, Asol)
        End If

    End Sub


    ''' <summary>
    ''' Sums overburden stress from the grid down to depth zi and returns CN; the effective and
    ''' total stresses come back through TensioneE and TensioneT.
    ''' </summary>
    Public Function CalcoloCN(ByVal zi As Single, ByRef Indicestrato As Short, ByRef TensioneE As Single, ByRef CN As Single, ByRef TensioneT As Single) As Single
		Dim h, f1, DetrazioneAcqua As Single
		Dim nstrati, I, sn As Short
		Dim gammai, gammaStrato, python As Single

        nstrati = FGStrati.Rows.Count
		'Determina il nr. di strati effettivi
		For I = 1 To nstrati
			If Not IsNumeric(FGStrati.Item(I, 1)) Then
				sn = I - 1
				Exit For
			End If
		Next I
		python = 0
		h = 0
		TensioneE = 0
		TensioneT = 0
		For I = 1 To sn
			f1 = Math.Abs(ValR((FGStrati.Item(I, 0)))) 'profondità
            ' The thickness is in centimetres, from the previous bottom depth: bottoms at 2 and 5
            ' m give 200 and 300 cm.
            python = (f1 - h) * 100  'spessore strato in cm
            ' Gamma is converted back from user units and multiplied by 0.001, so that gamma ×
            ' centimetres accumulates stress.
            gammai = ValR(FGStrati.Item(I, 2)) / UnitUser.Fat_P * 0.001
            If FGStrati.GetCellCheck(I, 5) = C1.Win.FlexGrid.CheckEnum.Checked Then
                ' A layer under water weighs 1.2 times its gamma, and 0.001 per cm is subtracted
                ' from its weight for effective stress only.
                gammaStrato = gammai * 1.2
                DetrazioneAcqua = 0.001
            Else
                gammaStrato = gammai
                DetrazioneAcqua = 0
            End If
            h = Math.Abs(ValR((FGStrati.Item(I, 0))))
            ' Only layers whose bottom lies at or above zi are added; the first deeper layer ends
            ' the loop, so no partial thickness is counted.
            If zi >= f1 Then
                TensioneE = TensioneE + (gammaStrato - DetrazioneAcqua) * python
                TensioneT = TensioneT + gammaStrato * python
            Else
                Exit For
            End If
        Next
		CN = 1
		If TensioneE > 0 Then
            ' 98/(T × 98) equals 1/T, so CN = 1/√T: gamma 1.8 gives 0.0018 per cm, 200 cm gives T
            ' = 0.36 and CN = 1.667, while T = 0.25 would give 2 and is capped at 1.7.
            CN = Math.Sqrt(98 / (TensioneE * 98))
        End If
		If CN > 1.7 Then CN = 1.7
		
		' Zero or negative stress leaves CN at 1.
		If (CN <= 0) Then CN = 1
		CalcoloCN = CN
        If CalcoloCN <= 0 Then CalcoloCN = 1
    End Function
	
	''' <summary>
	''' Parses the instrument's "Ce;Cr;Cb;Cs" string into the four ByRef arguments, which in Load
	''' are the form fields of the same names.
	''' </summary>
	Private Sub CoefficientiN60(ByRef S As StrumentiStruct, ByRef Coef_CE As Single, ByRef Coef_CR As Single, ByRef Coef_CB As Single, ByRef Coef_CS As Single)
		
		' With fewer than four parts, the failing index reads are skipped: "1.2;0.9" gives Ce 1.2
		' and Cr 0.9, while Cb and Cs stay 1.
		On Error Resume Next
		
		Coef_CE = 1 : Coef_CR = 1 : Coef_CB = 1 : Coef_CS = 1
        If InStr(S.CeCrCbCs, ";") > 0 Then
            Dim valori As Object = Split(S.CeCrCbCs, ";")
            Coef_CE = ValR(valori(0))
            Coef_CR = ValR(valori(1))
            Coef_CB = ValR(valori(2))
            Coef_CS = ValR(valori(3))
        End If
        ' Zero, negative or unparsed coefficients fall back to 1, so they never null out N60 or
        ' N160.
        If Coef_CE <= 0 Then Coef_CE = 1
		If Coef_CR <= 0 Then Coef_CR = 1
		If Coef_CB <= 0 Then Coef_CB = 1
		If Coef_CS <= 0 Then Coef_CS = 1
		
	End Sub
End Class
