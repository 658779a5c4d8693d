' Loads chart and print options into this form's controls, lets the user edit fonts, colours, logo
' and signature files, and applies the result. Load copies values from OpzChart, OpzChart2,
' ScalaColori and stored settings into the controls, and builds the borderless popup that hosts
' the shared font editor. Each font image button goes through SetOpzioniModello, which edits one
' CarattereModello through that popup and then applies at once. Applying runs SalvaDati and
' I_Utente, then redraws every open form whose name matches a looked-up string. The colour-scale
' grid fg2 is filled from the ScalaColori arrays, and SSCommand1 rebuilds the gradient between the
' two colour swatches.
Partial Class FRM_OPZIONIGRAFICO
	Inherits System.Windows.Forms.Form

    Private Sub FRM_OPZIONIGRAFICO_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        ' Tooltip slots 1 to 8 are created here; slot 8 is later set on both Image7 and Image10,
        ' which works because one ToolTip object can serve several controls.
        For I = 1 To 8
            ToolTip(I) = New System.Windows.Forms.ToolTip
        Next

        ToolTip(1).SetToolTip(Image1, Lr(235, ir(89134)))
        ToolTip(2).SetToolTip(Image8, Lr(769, ir(82777)))
        ToolTip(3).SetToolTip(Image2, Lr(338, ir(82791)))
        ToolTip(4).SetToolTip(ImgData, Lr(550, ir(82811)))
        ToolTip(5).SetToolTip(Image4, Lr(3138, ir(82806)))
        ToolTip(6).SetToolTip(Image5, Lr(3139, ir(82817)))
        ToolTip(7).SetToolTip(Image6, Lr(236, ir(82836)))
        ToolTip(8).SetToolTip(Image7, Lr(3140, ir(82850)))
        ToolTip(8).SetToolTip(Image10, Lr(3058, ir(82882)))

        ' From here on a failing statement is skipped and the next one runs, so a bad stored value
        ' leaves that control at its designer default instead of stopping the load; CreaFormOpz
        ' must still run before any font button is clicked, since SetOpzioniModello uses FRMOPZ.
        On Error Resume Next
        Translate_TranslateForm((Me))
        CreaFormOpz()
        Module_Utility.ToolTip(LinkLabel1, Lr(3126, ir(82918)))
        LinkLabel1.Text = Lr(3127, "")
        Txtinfo.Text = Lr(915, "")

        If OpzChart_VistaAutorizzazioneMinisteriale Then
            CheckAutorizzazioneVisibile.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CheckAutorizzazioneVisibile.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        '*** ripulisco le opzioni
        Cmbscalan.Items.Clear()
        ' Cmbscalan gets 10, 15 … 50 (nine entries) and cmbscala gets 20, 25 … 100 (seventeen
        ' entries).
        For I = 10 To 50 Step 5
            Cmbscalan.Items.Add(I)
        Next I
        cmbscala.Items.Clear()
        For I = 20 To 100 Step 5
            cmbscala.Items.Add(I)
        Next I
        PushApplica.Visible = OpenFstrati
        Text_Ditta1.Text = GetSetting_D(ir(81950), "")
        Text_Ditta2.Text = GetSetting_D(ir(81990), "")
        Text_Ditta3.Text = GetSetting_D(ir(82009), "")
        Text_Ditta4.Text = GetSetting_D(ir(82028), "")
        Text_Logo.Text = OpzChart.NomeFileLogo
        TBLogoW.Text = GetSetting_D(ir(82047), "")
        ' A stored logo name shorter than two characters, including empty, is replaced by a
        ' fallback string.
        If Len(Text_Logo.Text) < 2 Then Text_Logo.Text = ir(82043)
        Dim TMP_Ditta5 As String
        Dim Tmp_Variant_Ditta5
        TMP_Ditta5 = GetSetting_D(ir(85112), "")
        ' The stored setting is split on a separator, and the four authorization boxes are filled
        ' only when there are exactly four parts (UBound 3); any other count leaves them as they
        ' were.
        Tmp_Variant_Ditta5 = Split(TMP_Ditta5, ir(85495))
        If UBound(Tmp_Variant_Ditta5) = 3 Then
            Text_Autorizzazione1.Text = Tmp_Variant_Ditta5(0)
            Text_Autorizzazione2.Text = Tmp_Variant_Ditta5(1)
            Text_Autorizzazione3.Text = Tmp_Variant_Ditta5(2)
            Text_Autorizzazione4.Text = Tmp_Variant_Ditta5(3).Replace(ir(95008), ir(95024))
        End If

        Text_LogoA.Text = GetSetting_D(ir(90132), "")
        If Len(Text_LogoA.Text) < 2 Then Text_LogoA.Text = ir(82043)

        Text_Firma1.Text = GetSetting_D(ir(90502), "")
        Text_Firma2.Text = GetSetting_D(ir(90519), "")

        TextNomeFileFirme.Text = OpzChart2.NomeFileFirma

        With ComboStratigrafiaVisibile
            .Items.Clear()
            .Items.Add(Lr(737, ir(90540)))
            .Items.Add(Lr(736, ir(92995)))
            ' Only two items exist, so a stored value outside 0 to 1 raises and is skipped by the
            ' error handler above, leaving no selection.
            .SelectedIndex = OpzChart_VistaStratigrafia
        End With
        '*** data ***
        If ScalaColori.Colore1 = 0 Then ScalaColori.Colore1 = System.Drawing.ColorTranslator.FromOle(&H80FF80).ToArgb
        If ScalaColori.Colore2 = 0 Then ScalaColori.Colore2 = System.Drawing.ColorTranslator.FromOle(&H80FF).ToArgb
        ' Zero counts as unset, so a fresh scale gets two default end colours, converted from OLE
        ' to ARGB, and 15 steps; the swatches below read these ARGB values.
        If ScalaColori.NrColori = 0 Then ScalaColori.NrColori = 15
        _Pic1_1.BackColor = Color.FromArgb(ScalaColori.Colore1)
        _Pic1_2.BackColor = Color.FromArgb(ScalaColori.Colore2)

        Txtcolor.Text = ScalaColori.NrColori
        If ScalaColori.OpzioneColoregrafico = 0 Then _Opt1_0.Checked = True
        If ScalaColori.OpzioneColoregrafico = 1 Then _Opt1_1.Checked = True
        With fg2
            ' The grid only grows: with UBound 20 and 15 rows it becomes 21 rows, so rows 1 to 20
            ' are addressable under the header row 0.
            If UBound(ScalaColori.Colori) >= .Rows.Count Then
                .Rows.Count = UBound(ScalaColori.Colori) + 1
            End If
        End With
        Flex_HeaderGriglia(fg2, C1.Win.FlexGrid.TextAlignEnum.CenterTop, 20)
        Dim N As Short
        ' Rows start at 1 because row 0 is the header; unlike Colore1 and Colore2, the entries of
        ' Colori are OLE colours, hence FromOle.
        For N = 1 To UBound(ScalaColori.Colori)
            fg2(N, 0) = ScalaColori.I1(N)
            fg2(N, 1) = ScalaColori.I2(N)
            fg2(N, 2) = FormatColor(ScalaColori.Colori(N))
            Flex_AssegnaColore(fg2, N, 2, System.Drawing.ColorTranslator.FromOle(ScalaColori.Colori(N)))
        Next
        fg2.Cols(2).ComboList = ir(93692)

        Label15.Text = UnitUser.Lm.Replace(ir(70158), "").Replace(ir(73544), "").Trim()
        With CmbVistaGraf
            .Items.Clear()
            .Items.Add(Lr(895))
            .Items.Add(Lr(896))
            .Items.Add(Lr(897))
            .Items.Add(Lr(933))
            .Items.Add(Lr(987, ir(68317)))
        End With

        _cColor_0.BackColor = Color.FromArgb(OpzChart.ColorIstogramma)
        _cColor_1.BackColor = Color.FromArgb(OpzChart.ColorResD)
        _cColor_2.BackColor = System.Drawing.ColorTranslator.FromOle(OpzChart.ColorFalda)
        Combo1.Text = OpzChart.SpesRD
        Cmblineesfondo.Text = OpzChart.SpesLineeSfondo

        ' A VB Boolean True converts to -1, so -1 * CDbl(True) gives 1 (Checked) and False gives 0
        ' (Unchecked); Abs below maps the same way.
        Chkspessore.CheckState = -1 * CDbl(OpzChart.ViewSpessoreStrati)
        ChkQuote.CheckState = -1 * CDbl(OpzChart.ViewQuoteProgressive)
        Chkscale.CheckState = -1 * CDbl(OpzChart.ViewScale)
        ChkInfoStrumento.CheckState = -1 * CDbl(OpzChart.ViewInfostrumentali)
        Chkscaleimposta.CheckState = -1 * CDbl(OpzChart.ScaleImposta)
        cmbscala.Text = OpzChart.ScaleGraf
        Cmbscalan.Text = OpzChart.ValoreMaxN

        Chkscalan.CheckState = -1 * CDbl(OpzChart.ScalaNImpos)
        Chkresdimponi.CheckState = -1 * CDbl(OpzChart.ScalaImpostaRD)

        textRdmax.Text = OpzChart.ValoreResDmax
        ChkColpi.CheckState = OpzChart.ViewNrColpi
        ChkStrati.CheckState = System.Math.Abs(CShort(OpzChart.NumeroStrato))

        ' Set only after the five items above exist, so the stored index has something to select.
        CmbVistaGraf.SelectedIndex = OpzChart.VistaGrafici
        With Combo1
            .Items.Clear()
            Dim R As Integer
            For R = 1 To 5
                .Items.Add(R.ToString())
            Next
        End With
        With Cmblineesfondo
            .Items.Clear()
            .Items.Add(ir(68336))
            .Items.Add(ir(68356))
            .Items.Add(ir(76438))
            .Items.Add(ir(76436))
            .Items.Add(ir(76434))
        End With
        ' The button caption is looked up from the key kept in its Tag.
        PushButton4.Text = Lr(PushButton4.Tag)
    End Sub
    ''' <summary>
    ''' Hex gives up to eight digits and shorter results are zero-padded on the left, e.g. 255 gives
    ''' FF and then 000000FF, before the text is wrapped in two looked-up strings.
    ''' </summary>
    Public Function FormatColor(ByRef clr As Int32) As String
        Dim X As String
        X = Hex(clr)
        If Len(X) < 8 Then
            X = New String("0", 8 - Len(X)) & X
        End If
        FormatColor = ir(76613) & X & ir(76640)
    End Function
    ''' <summary>
    ''' Both inputs are OLE colours, red in the low byte; the per-channel step is the difference
    ''' divided by UBound(Colors), and RGB packs each result back in the same order. With UBound 0
    ''' the step divides by zero, so callers must pass at least two elements; SSCommand1 only calls
    ''' with more than three.
    ''' </summary>
    Public Sub CreateGradateColors(ByRef Colors() As Int32, ByRef backcolor_Renamed As Int32, ByRef ForeColor_Renamed As Int32)


        Dim redBack As Double
        Dim greenBack As Double
        Dim blueBack As Double

        Dim redFore As Double
        Dim greenFore As Double
        Dim blueFore As Double

        Dim redStep As Double
        Dim greenStep As Double
        Dim blueStep As Double

        Dim i As Short


        'define color values and the step for each single color
        redBack = backcolor_Renamed And &HFF
        greenBack = (backcolor_Renamed And &HFF00) / 255
        blueBack = (backcolor_Renamed And &HFF0000) / 65280

        redFore = ForeColor_Renamed And &HFF
        greenFore = (ForeColor_Renamed And &HFF00) / 255
        blueFore = (ForeColor_Renamed And &HFF0000) / 65280

        redStep = (redFore - redBack) / UBound(Colors)
        greenStep = (greenFore - greenBack) / UBound(Colors)
        blueStep = (blueFore - blueBack) / UBound(Colors)

        ' The step is added before each store, so element 0 is already one step past the back
        ' colour: red 0 to 200 with UBound 4 gives step 50 and values 50, 100, 150, 200, 250,
        ' clamped to 0 to 255.
        For i = 0 To UBound(Colors)
            redBack = redBack + redStep
            greenBack = greenBack + greenStep
            blueBack = blueBack + blueStep

            If redBack > 255 Then redBack = 255
            If greenBack > 255 Then greenBack = 255
            If blueBack > 255 Then blueBack = 255

            If redBack < 0 Then redBack = 0
            If greenBack < 0 Then greenBack = 0
            If blueBack < 0 Then blueBack = 0
            Colors(i) = RGB(CInt(redBack), CInt(greenBack), CInt(blueBack))
        Next
    End Sub
    ''' <summary>
    ''' Starts from Regular and ORs in each requested style flag, so any mix of bold, italic and
    ''' strikeout can be combined.
    ''' </summary>
    Function CreateFont(ByVal fontName As String, ByVal fontSize As Integer, ByVal isBold As Boolean, ByVal isItalic As Boolean, ByVal isStrikeout As Boolean) As Font
        Dim fstyle As FontStyle = FontStyle.Regular

        If isBold Then fstyle = fstyle Or FontStyle.Bold
        If isItalic Then fstyle = fstyle Or FontStyle.Italic
        If isStrikeout Then fstyle = fstyle Or FontStyle.Strikeout

        Return New Font(fontName, fontSize, fstyle)
    End Function


    ''' <summary>
    ''' PointToScreen turns the clicked image's client position into screen coordinates, which
    ''' FRMOPZ honours because CreaFormOpz sets a manual start position. M is ByRef, so the edited
    ''' values land in the member passed by the caller.
    ''' </summary>
    Private Sub SetOpzioniModello(ByRef M As CarattereModello, p As Drawing.Point)
        FRMOPZ.Location = PointToScreen(p)
        With UserFontDialog
            .Fontname = M.FontName
            .FontSize = M.FontSize
            .FontBold = M.FontBold
            .FontItalic = M.FontItalic
            .FontUnderline = M.sottolineato
            .FontColor = System.Drawing.ColorTranslator.FromOle(M.FontColore)
            ' Modal until the font control raises Chiudi and hides FRMOPZ; the values are then
            ' copied back with no cancel branch and applied straight away.
            FRMOPZ.ShowDialog(Me)
            M.FontName = .Fontname
            M.FontSize = .FontSize
            M.FontBold = .FontBold
            M.FontItalic = .FontItalic
            M.sottolineato = .FontUnderline
            M.FontColore = System.Drawing.ColorTranslator.ToOle(.FontColor)
            PushApplica_Click(Nothing, Nothing)
        End With
    End Sub
#Region "bottoni apri opzioni font"
    Private Sub Image1_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Image1.Click
        SetOpzioniModello(OpzioniModello.Intestazione, New Drawing.Point(Image1.Location.X, Image1.Location.Y))
    End Sub
    Private Sub Image10_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Image10.Click
        SetOpzioniModello(OpzioniModello.AutorizzazioneMin, New Drawing.Point(Image10.Location.X, Image10.Location.Y))
    End Sub
    Private Sub Image2_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Image2.Click
        SetOpzioniModello(OpzioniModello.Committente, New Drawing.Point(Image2.Location.X, Image2.Location.Y))
    End Sub
    Private Sub Image4_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Image4.Click
        SetOpzioniModello(OpzioniModello.IntestazioneGrafici, New Drawing.Point(Image4.Location.X, Image4.Location.Y))
    End Sub
    Private Sub Image5_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Image5.Click
        SetOpzioniModello(OpzioniModello.Testiliberi, New Drawing.Point(Image5.Location.X, Image5.Location.Y))
    End Sub
    Private Sub Image6_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Image6.Click
        SetOpzioniModello(OpzioniModello.DescrizioneFalda, New Drawing.Point(Image6.Location.X, Image6.Location.Y))
    End Sub
    Private Sub Image7_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Image7.Click
        SetOpzioniModello(OpzioniModello.DescrizioneStrato, New Drawing.Point(Image7.Location.X, Image7.Location.Y))
    End Sub
    Private Sub Image8_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Image8.Click
        SetOpzioniModello(OpzioniModello.DescrizioneProva, New Drawing.Point(Image8.Location.X, Image8.Location.Y))
    End Sub

#End Region
    ''' <summary>
    ''' Clears the four authorization lines and the authorization logo path only in the controls;
    ''' nothing is stored until the options are applied.
    ''' </summary>
    Sub PushButton1_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles PushButton1.Click
        Dim X As String
        X = ""
        Text_Autorizzazione1.Text = X
        Text_Autorizzazione2.Text = X
        Text_Autorizzazione3.Text = X
        Text_Autorizzazione4.Text = X

        Text_LogoA.Text = X

    End Sub

    Private Sub PushApplica_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles CmdApplica.Click, PushApplica.Click
        Dim FOpen As Form
        ' Saving comes first so that I_Utente and the redraw below work on the new values.
        SalvaDati()

        I_Utente()

        For Each FOpen In Application.OpenForms
            ' The uppercase form name is compared with a looked-up string, and a match is cast
            ' straight to Frm_Strati to call Ridisegna.
            If FOpen.Name.ToUpper = ir(76728) Then
                DirectCast(FOpen, Frm_Strati).Ridisegna()
            End If
        Next

    End Sub

    Private Sub PushButton2_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles PushButton2.Click
        Using CommonDialog = New OpenFileDialog()
            With CommonDialog
                .FileName = ""
                .Filter = ir(76749)
                ' The path changes only on OK; cancelling keeps the previous file name.
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    TextNomeFileFirme.Text = .FileName
                End If
            End With
        End Using

    End Sub
    Private Sub PushButton3_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles PushButton3.Click
        Using CommonDialog = New OpenFileDialog()
            With CommonDialog

                .FileName = ""
                .Filter = ir(76770)
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Text_LogoA.Text = .FileName

                End If
            End With
        End Using


    End Sub
    ''' <summary>
    ''' Applies everything, then assigns the current font model set to OpzioniModelloR.
    ''' </summary>
    Private Sub PushButton4_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles PushButton4.Click
        PushApplica_Click(PushApplica, New System.EventArgs())

        OpzioniModelloR = OpzioniModello
    End Sub
    ''' <summary>
    ''' Needs more than two steps and two different end colours, otherwise nothing happens. ReDim
    ''' without Preserve empties I1 and I2, so with c = 10 all three arrays become indexes 0 to 10
    ''' and the old interval bounds are dropped. The grid grows only above 15 steps, and only rows 1
    ''' to c are painted, matching the load loop.
    ''' </summary>
    Private Sub SSCommand1_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles SSCommand1.Click
        Dim ColoreOLE1 As Int32
        Dim ColoreOLE2 As Int32
        Dim I As Integer
        Dim c As Integer
        c = Val(Txtcolor.Text)
        If c > 2 Then
            If _Pic1_1.BackColor = _Pic1_2.BackColor Then Exit Sub
            If c > 15 Then fg2.Rows.Count = c + 1
            ReDim ScalaColori.Colori(c)
            ReDim ScalaColori.I1(c)
            ReDim ScalaColori.I2(c)
            ColoreOLE1 = System.Drawing.ColorTranslator.ToOle(_Pic1_1.BackColor)
            ColoreOLE2 = System.Drawing.ColorTranslator.ToOle(_Pic1_2.BackColor)
            CreateGradateColors(ScalaColori.Colori, ColoreOLE1, ColoreOLE2)
            Dim clr1 As Color
            For I = 1 To UBound(ScalaColori.Colori)
                clr1 = System.Drawing.ColorTranslator.FromOle(ScalaColori.Colori(I))
                Flex_AssegnaColore(fg2, I, 2, clr1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Editing the upper bound (column 1) of a row copies it to the lower bound (column 0) of the
    ''' next row, so the intervals stay contiguous; the last row is skipped because it has no next
    ''' row.
    ''' </summary>
    Private Sub fg2_AfterEdit(sender As Object, e As C1.Win.FlexGrid.RowColEventArgs) Handles fg2.AfterEdit
        Dim r As Integer
        r = e.Row
        If e.Row < fg2.Rows.Count - 1 Then
            If e.Col = 1 Then
                fg2(r + 1, 0) = fg2(r, 1)
            End If
        End If

    End Sub


    Private Sub _cColor_1_Click(sender As Object, e As EventArgs) Handles _cColor_1.Click
        Dim dlgColor As New ColorDialog
        With dlgColor
            .Color = _cColor_1.BackColor
            ' The colour is read back whatever button closed the dialog; since it was preset to
            ' the current colour, a dialog closed unchanged leaves the swatch as it was.
            .ShowDialog(Me)
            _cColor_1.BackColor = .Color
        End With
        dlgColor.Dispose()

    End Sub

    Private Sub _cColor_2_Click(sender As Object, e As EventArgs) Handles _cColor_2.Click
        Dim dlgColor As New ColorDialog
        With dlgColor
            .Color = _cColor_2.BackColor
            .ShowDialog(Me)
            _cColor_2.BackColor = .Color
        End With
        dlgColor.Dispose()

    End Sub

    Private Sub _Pic1_1_Click(sender As Object, e As EventArgs) Handles _Pic1_1.Click
        Dim clr As New ColorDialog
        clr.Color = _Pic1_1.BackColor
        ' Unlike the chart colour pickers, the swatch changes only when the user confirms with OK.
        If clr.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _Pic1_1.BackColor = clr.Color
        End If
        clr.Dispose()
    End Sub

    Private Sub _Pic1_2_Click(sender As Object, e As EventArgs) Handles _Pic1_2.Click
        Dim clr As New ColorDialog
        clr.Color = _Pic1_2.BackColor
        If clr.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _Pic1_2.BackColor = clr.Color
        End If
        clr.Dispose()

    End Sub

    Private Sub FRM_OPZIONIGRAFICO_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If CommonDialog1Font IsNot Nothing Then
            CommonDialog1Font.Dispose()
        End If
        ' UserFontDialog is disposed only together with FRMOPZ, since CreaFormOpz creates both at
        ' once.
        If FRMOPZ IsNot Nothing Then
            FRMOPZ.Dispose()
            UserFontDialog.Dispose()
        End If
    End Sub
#Region "Form parametri"
    ''' <summary>
    ''' Builds a borderless host sized to the font control and wires its Chiudi event, so one popup
    ''' is reused by every font button.
    ''' </summary>
    Sub CreaFormOpz()
        FRMOPZ = New System.Windows.Forms.Form
        UserFontDialog = New USR_FONTDIALOG
        FRMOPZ.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        FRMOPZ.Width = UserFontDialog.Width
        FRMOPZ.Height = UserFontDialog.Height
        AddHandler UserFontDialog.Chiudi, AddressOf Chiudi
        FRMOPZ.Controls.Add(UserFontDialog)
        FRMOPZ.StartPosition = Windows.Forms.FormStartPosition.Manual
    End Sub
    Sub Chiudi()
        ' Hiding rather than closing ends ShowDialog but keeps the form and its control alive for
        ' the next font button.
        FRMOPZ.Hide()
    End Sub
#End Region

End Class
