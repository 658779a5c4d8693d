' Sets up the layer form when it loads. It reads the current test and its instrument, then derives
' the step, the number of readings and a correlation coefficient for each whole metre. It resizes
' the test's reading arrays and fills the readings grid, the casing grid and the headers of the
' two layer grids. It loads the layers, then draws the model from the filled grids. The order
' matters: the step must be known before the arrays are sized, and drawing runs only after Skip is
' cleared.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Office.Interop.Excel
Imports Dormeto.DataFormat.WordGenerator.Interop
Imports GEOWEBLib
Imports Dormeto.Translation
Imports System.Security.Permissions
Imports prove.My.Resources
Imports Dormeto

Partial Class Frm_Strati
    Inherits System.Windows.Forms.Form

    Private Sub FRM_Strati_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.FG3.ShowButtons = C1.Win.FlexGrid.ShowButtonsEnum.Always
        ' These row heights are read before the saved grid height on the next lines can overwrite
        ' row 1, so h0 and h1 keep the designer values.
        h0 = Me.TableLayoutPanel1.RowStyles(0).Height
        h1 = Me.TableLayoutPanel1.RowStyles(1).Height
        Me.FG3.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.Fg2.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None

        OpenFstrati = True
        Da_salvare = True
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        MDIFORM1.RibbonSplitButton1.Enabled = False
        MDIFORM1.RibbonSplitButton11.Enabled = False
        MDIFORM1.RbTracciaSezione.Enabled = False

        ' The form stays faint while it is being filled and returns to full opacity once the grids
        ' are loaded.
        Me.Opacity = 0.2

        TabPage2.Text = LR(3133)       ' Foto
        Skip = True
        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        mnustratigrafiapasso.Visible = False
        FullPage.Visible = False
        Me.mnuesportaexcel.Visible = False
        Me.mnutexture.Visible = False
        Me.mnuesporta.Visible = False
        Me.mnuchart.Visible = False
        Me.mnutabellastrati.Visible = False
        Me.mnulitologia.Visible = False
        Me.mnuesclusione.Visible = False

        Translate_TranslateForm(Me)
        Me.SSFg2.Dock = DockStyle.Fill
        Me.Fg2.Dock = DockStyle.Fill
        Me.Fg2R.Dock = DockStyle.Fill
        Me.TabControlFG.Dock = DockStyle.Fill
        Me.FG3.Dock = DockStyle.Fill
        Me.FGPasso.Dock = DockStyle.Fill
        Me.VD.Dock = DockStyle.Fill
        Me.LV.Dock = DockStyle.Fill
        Me.ToolTip1.SetToolTip(Me.Image_Help_Strumenti, LR(396))
        JAnalysis = Provacorrente
        Me.Text = LR(775) & "  " & JAnalysis
        mes_clay_fraction = LR(3028)
        ' Val turns a missing or non-numeric setting into 0, so only a saved height above 20
        ' replaces the designer height.
        If Val(My.Settings.GridLayerHeighth) > 20 Then
            Me.TableLayoutPanel1.RowStyles(1).Height = My.Settings.GridLayerHeighth
        End If

        Me.TBS.SelectedIndex = 0

        I_Utente()
        Skip = True
        mnu_calcologamma.Checked = AAGamma

        mnulitologiaAutomatic.Checked = AALitos

        IndiceStrumento = Find_Strumento(JAnalysis)
        PassoStrumento = Strumenti(IndiceStrumento).Passo
        ' The four coefficients passed here are shown in the main window's info box on the next
        ' line.
        Call CoefficientiN60(Strumenti(IndiceStrumento), Coef_CE, Coef_CR, Coef_CB, Coef_CS)
        MDIFORM1.TXTINFO.Text = "CE: " & Coef_CE & " - CR: " & Coef_CR & " - CB: " & Coef_CB & " - CS: " & Coef_CS

        If ProvaX(JAnalysis).N160 = True Then
            Me.CheckCalcoloN160.CheckState = CheckState.Checked
        End If
        ' Column 15 is set again later by the CheckCalcoloN160 block, which decides its final
        ' visibility.
        FG3.Cols(15).Visible = Not ProvaX(JAnalysis).N160
        If ProvaX(JAnalysis).N160 = True Then
            Me.CheckCalcoloN160.CheckState = CheckState.Checked
        End If

        ' One slot per started metre of depth, rounded up, e.g. prof 7.3 gives Fix(8.29) = 8 and
        ' prof 7.0 gives Fix(7.99) = 7. Index 0 is never filled here.
        Dim nSize As Int16 = Fix(ProvaX(JAnalysis).prof + 0.99)
        Dim Cont As Int16
        ReDim Coefcorrelaznspt(nSize)

        ' The coefficient either changes with each whole-metre depth or is the instrument's single
        ' value repeated in every slot.
        If ProvaX(JAnalysis).CoefCorrelazVariabile = True Then   'Coefficiente di correlazione variabile con la profondità
            For Cont = 1 To nSize
                Coefcorrelaznspt(Cont) = CalcoloCoeffCorrelazioneProf(IndiceStrumento, Cont)
            Next
        Else
            For Cont = 1 To nSize
                Coefcorrelaznspt(Cont) = Strumenti(IndiceStrumento).Coefcorrelaznspt
            Next
        End If

        Rivestimento = Strumenti(IndiceStrumento).Rivestimento


        ' The step is the divisor on the next lines, so a zero step stops loading. Leaving here
        ' skips the rest, so the form keeps its 0.2 opacity and Skip stays True.
        If PassoStrumento = 0 Then
            GMsgBox(LR(844), MsgBoxStyle.Information, Nothing)   ' passo non consentito
            Exit Sub

        End If
        ' Readings are rounded up, e.g. prof 7.3 m with a 20 cm step gives Int(36.5 + 0.99) = 37.
        NumeroLetture = Int(ProvaX(JAnalysis).prof * 100 / PassoStrumento + 0.99)    'lettura in base al passo
        ' Preserve keeps the readings already stored and only extends or cuts the arrays to
        ' NumeroLetture, so their upper bound matches the loops below.
        ReDim Preserve ProvaX(JAnalysis).NColpi(NumeroLetture)
        ReDim Preserve ProvaX(JAnalysis).NColpiRivestimento(NumeroLetture)
        ReDim Preserve ProvaX(JAnalysis).rd(NumeroLetture)
        Dim IProf As Single
        Dim NA As Single
        Dim cp As Single
        Dim ResDin As Single
        Dim t2 As Single

        Dim I As Int16
        Dim Iptot As Int16
        Dim Rpres As Int16


        passoxr = PassoStrumento / 100

        ' The grids only grow here and are never shrunk. Fg2R gets the same row count so both
        ' grids share one depth per row.
        If NumeroLetture >= Fg2.Rows.Count Then
            Fg2.Rows.Count = NumeroLetture + 1

            Fg2R.Rows.Count = Fg2.Rows.Count
        End If
        With Fg2
            Call Flex_HeaderGriglia(Fg2, C1.Win.FlexGrid.TextAlignEnum.CenterTop, 140)
            Fg2(0, 0) = LR(689) & " " & DEF_String

            Fg2(0, 1) = LR(553)
            Fg2(0, 2) = LR(555)
            Fg2(0, 3) = LR(763) & " " & UnitUser.Lm

            Fg2(0, 4) = LR(764) & " " & UnitUser.Lm
            Fg2(0, 5) = "Nspt " & DefinizioneNcolpi

            ' Each row shows the blow count, the outputs of ResDinamic_Pamm for that reading's
            ' depth, and two values scaled by UnitUser.Fat_M.
            For I = 1 To UBound(ProvaX(JAnalysis).NColpi)
                IProf = I * passoxr
                Call ResDinamic_Pamm(IndiceStrumento, DatiG_Coeff_Sicurezza, IProf, NumeroLetture, ProvaX(JAnalysis).NColpi(I), NA, cp, ResDin, 0, 0)
                Fg2(I, 1) = ProvaX(JAnalysis).NColpi(I)
                Fg2(I, 2) = Format(NA, "#0.0")   'FSpt
                Fg2(I, 3) = Format(cp * UnitUser.Fat_M, "#0.000")  'Rp
                Fg2(I, 4) = Format(UnitUser.Fat_M * ProvaX(JAnalysis).rd(I), "#0.000")   'Ra

                ' The depth is rounded up to a whole metre and clamped to the last coefficient
                ' slot, e.g. with a 0.2 m step reading 5 (1.0 m) uses slot 1, reading 6 (1.2 m)
                ' uses slot 2.
                Iptot = Math.Min(Int(IProf + 0.99), UBound(Coefcorrelaznspt))   'profondita intera
                t2 = ProvaX(JAnalysis).NColpi(I) * Coefcorrelaznspt(Iptot)
                Fg2(I, 5) = t2.ToString("#0.0")   'Nkt
            Next
            ' Up to six excluded rows are highlighted. An exception, such as an exclusion array
            ' shorter than six, ends the loop quietly, and rows already coloured keep their
            ' colour.
            Try
                For I = 1 To 6
                    '' ricerca l'esclusione
                    Rpres = ProvaX(JAnalysis).EsclusioneNc(I)
                    ' Zero or negative entries mark no exclusion and are skipped.
                    If Rpres > 0 Then
                        Flex_AssegnaColore(Fg2, Rpres, 1, Rpres, .Cols.Count - 1, Color.GreenYellow)
                    End If

                Next
            Catch ex As Exception
            End Try
        End With

        ' The first column holds the reading depth in metres, e.g. reading 3 with a 20 cm step
        ' shows "0.60".
        For I = 1 To NumeroLetture
            Fg2(I, 0) = Format(((I * PassoStrumento) / 100), "0.00")
            Fg2R(I, 0) = Format(((I * PassoStrumento) / 100), "0.00")
        Next

        Call Flex_HeaderGriglia(Fg2R, C1.Win.FlexGrid.TextAlignEnum.CenterCenter, 50)
        Fg2R(0, 0) = LR(689) & " " & DEF_String
        Fg2R(0, 1) = LR(553) & " " & LR(383)
        Fg2R(0, 2) = LR(471)
        ' After the ReDim above, the casing array has the same upper bound as NColpi, so both
        ' arrays are indexed row by row.
        For I = 1 To UBound(ProvaX(JAnalysis).NColpiRivestimento)
            Fg2R(I, 1) = ProvaX(JAnalysis).NColpiRivestimento(I)
            Fg2R(I, 2) = Litologia_presunta(ProvaX(JAnalysis).NColpi(I), ProvaX(JAnalysis).NColpiRivestimento(I))

        Next
        Dim TitoloN As String = ""
        Dim nn As String
        Dim col As String
        With FG3
            Call Flex_HeaderGriglia(FG3, C1.Win.FlexGrid.TextAlignEnum.CenterCenter, 50)
            FG3(0, 0) = LR(728) & " " & DEF_String
            ' Only the title changes with the statistical method. Every branch gives the same
            ' column captions, and an unknown method gets the same title as the mean.
            Select Case MetodoCalcoloNSPT
                Case StatNcolpi.stat_Media
                    TitoloN = TitoloN & LR(547)
                    nn = "Nspt"
                    col = "Unit weight"

                Case StatNcolpi.stat_Minimo
                    TitoloN = TitoloN & LR(766)
                    nn = "Nspt"
                    col = "Unit weight"

                Case StatNcolpi.stat_massimo
                    TitoloN = TitoloN & LR(767)
                    nn = "Nspt"
                    col = "Unit weight"

                Case StatNcolpi.stat_MediaMinima
                    TitoloN = TitoloN & LR(768)
                    nn = "Nspt"
                    col = "Unit weight"

                Case StatNcolpi.stat_MediaMScarto
                    TitoloN = TitoloN & LR(372)
                    nn = "Nspt"
                    col = "Unit weight"

                Case StatNcolpi.stat_MediaPScarto
                    TitoloN = TitoloN & LR(373)
                    nn = "Nspt"
                    col = "Unit weight"

                Case StatNcolpi.stat_distribuzionenormale_rnc
                    TitoloN = TitoloN & LR(3046)
                    nn = "Nspt"
                    col = "Unit weight"

                Case StatNcolpi.stat_distribuzionenormale_rc
                    TitoloN = TitoloN & LR(3045)
                    nn = "Nspt"
                    col = "Unit weight"

                Case Else
                    TitoloN = TitoloN & LR(547)
                    nn = "Nspt"
                    col = "Unit weight"

            End Select
            LblElaborazioneNumeroColpi.Text = LR(3040) & ": " & TitoloN


            FG3(0, 1) = nn
            FG3(0, 7) = LR(395)
            FG3(0, 2) = col & " " & UnitUser.Lm

            ' The check box decides whether columns 13 to 17 are shown. It was checked above
            ' whenever the test uses N160.
            If CheckCalcoloN160.CheckState = CheckState.Checked Then   'Tensioni efettive
                FG3(0, 8) = "Vertical effective stress" & " " & UnitUser.Lm
                .Cols(13).Visible = True
                .Cols(14).Visible = True
                .Cols(15).Visible = True
                .Cols(16).Visible = True
                .Cols(17).Visible = True
            Else
                FG3(0, 8) = CheckCalcoloN160.Text
                .Cols(13).Visible = False
                .Cols(14).Visible = False
                .Cols(15).Visible = False
                .Cols(16).Visible = False
                .Cols(17).Visible = False

            End If
            FG3(0, 8) = "Vertical effective stress" & " " & UnitUser.Lm

            FG3(0, 5) = LR(434) & " " & UnitUser.LP   'peso di volume
            FG3(0, 6) = LR(526) & " " & UnitUser.LP  '"Stato Limite Ultimo"  'peso di volume
            FG3(0, 3) = LR(726)
            FG3(0, 4) = LR(727)
            FG3(0, 9) = "Name"
            FG3(0, 10) = LR(343)
            FG3(0, 11) = LR(769)
            ' A saved width of 10 or less, or a non-numeric value, leaves the designer width.
            If Val(My.Settings.frmstratigridcolumdesc) > 10 Then
                .Cols(11).Width = My.Settings.frmstratigridcolumdesc
            End If
            .Cols(10).ComboList = "  "
            FG3(0, 12) = "T90 / t" & UnitUser.Lc

            FG3(0, 13) = "H solid > " & UnitUser.Lc
            FG3(0, 14) = "V.e.s > " & UnitUser.Lc
            FG3(0, 15) = "V.e.s  < " & UnitUser.Lc

            FG3(0, 16) = LR(744) & " " & UnitUser.Lc
            FG3(0, 17) = "Expulsion Segment Diagram"

            ' The check boxes in columns 3 and 4 are set to unchecked on every row before the
            ' layer table is loaded into the grid.
            For I = 1 To .Rows.Count - 1
                FG3.SetCellCheck(I, 3, C1.Win.FlexGrid.CheckEnum.Unchecked)
            Next
            For I = 1 To .Rows.Count - 1
                FG3.SetCellCheck(I, 4, C1.Win.FlexGrid.CheckEnum.Unchecked)
            Next

            FG3(0, 15) = "Colonna P.V. Nkt  < " & UnitUser.Lc

            ' The layers are loaded only after every header and check column is in place.
            Call LoadStratigrafia(FG3, ProvaX(JAnalysis).strati)

        End With

        With FGPasso
            Call Flex_HeaderGriglia(FGPasso, C1.Win.FlexGrid.TextAlignEnum.CenterCenter, 50)
            FGPasso(0, 0) = LR(728) & " " & DEF_String

            FGPasso(0, 1) = LR(553)

            FGPasso(0, 7) = LR(395)    'stringa
            FGPasso(0, 2) = "Unit weight" & " " & UnitUser.Lm   'Peso di volume Stato Limite Ultimo

            ' FGPasso follows the same check box as FG3, so both grids show or hide columns 13 to
            ' 17 together.
            If CheckCalcoloN160.CheckState = CheckState.Checked Then   'Tensioni efettive
                .Cols(13).Visible = True
                .Cols(14).Visible = True
                .Cols(15).Visible = True
                .Cols(16).Visible = True
                .Cols(17).Visible = True
            Else
                .Cols(13).Visible = False
                .Cols(14).Visible = False
                .Cols(15).Visible = False
                .Cols(16).Visible = False
                .Cols(17).Visible = False
            End If
            FGPasso(0, 8) = "Nspt " & DefinizioneNcolpi

            FGPasso(0, 5) = LR(434) & " " & UnitUser.LP   'peso di volume
            FGPasso(0, 6) = LR(526) & " " & UnitUser.LP  '"Stato Limite Ultimo"  'peso di volume

            FGPasso(0, 3) = LR(726)
            FGPasso(0, 4) = LR(727)
            FGPasso(0, 9) = "Name"
            FGPasso(0, 10) = LR(343)
            FGPasso(0, 11) = LR(769)

            FGPasso(0, 12) = "T90 / t" & UnitUser.Lc
            FGPasso(0, 13) = "H solid > " & UnitUser.Lc
            FGPasso(0, 14) = "V.e.s > " & UnitUser.Lc
            FGPasso(0, 15) = "V.e.s  < " & UnitUser.Lc

            FGPasso(0, 16) = LR(744) & " " & UnitUser.Lc
            FGPasso(0, 17) = "Diagr_segm_espuls"
            For I = 1 To .Rows.Count - 1
                .SetCellCheck(I, 3, C1.Win.FlexGrid.CheckEnum.Unchecked)
            Next
            For I = 1 To .Rows.Count - 1
                .SetCellCheck(I, 4, C1.Win.FlexGrid.CheckEnum.Unchecked)
            Next


        End With
        ' Values 0, 1 and 2 select the matching rounding option. Any other value leaves the option
        ' buttons as they are.
        Rpres = ProvaX(JAnalysis).ArrotondareNspt
        Select Case Rpres
            Case Is = 0
                _Option1_0.Checked = True
            Case Is = 1
                _Option1_1.Checked = True
            Case Is = 2
                _Option1_2.Checked = True
        End Select
        Me.Text = LR(760) & vbTab & Provacorrente.ToString
        ' Skip is cleared only after all grids are filled and before the drawing calls below.
        Skip = False
        Me.Opacity = 1

        ' The canvas is cleared first, so FillMatrix and Draw_Mod draw from the grids just filled,
        ' using the same step.
        canvasVD.dwCLS()
        Call FillMatrix(JAnalysis, PassoStrumento, Fg2, Fg2R, FG3, canvasVD)
        Call Draw_Mod(canvasVD, JAnalysis, PassoStrumento, Rivestimento, Yop, plscala, , , True)
        ' The zoom handler is called directly to fit the drawing width once the model is drawn.
        ZoomLarghezzaToolStripMenuItem_Click(Me, EventArgs.Empty)

        ' When loading the patterns fails, a tray balloon reports it, and clicking the balloon
        ' runs SelezionaTabPreferenze.
        If LoadRetini("Retini", LV, Language) = False Then

            Dim wrText As String = LR(572) & Environment.NewLine & LR(571) & LR(3132)

            ' Any earlier icon is unhooked and disposed before it is replaced, so repeated loads
            ' do not stack icons or click handlers.
            If _nIconRetini IsNot Nothing Then
                RemoveHandler _nIconRetini.BalloonTipClicked, AddressOf Me.SelezionaTabPreferenze
                _nIconRetini.Dispose()
            End If
            _nIconRetini = NotifyTryArea(wrText, 2000)
            AddHandler _nIconRetini.BalloonTipClicked, AddressOf Me.SelezionaTabPreferenze
        End If

        ' Resizing and editing of FG3 are turned on only at the end, after the load has written
        ' its cells.
        Me.FG3.AllowResizing = C1.Win.FlexGrid.AllowResizingEnum.Both
        Me.FG3.AllowEditing = True


    End Sub
End Class
