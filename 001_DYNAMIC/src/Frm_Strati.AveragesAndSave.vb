' Turns a table of depth-indexed penetration readings into per-layer values and, on confirmation,
' stores readings and layers in the current analysis record. ValoriMedi walks the layer grid FG3
' and picks out the readings of Fg2 that fall inside each layer. It writes the chosen statistic,
' the correlated Nspt, optional corrections and an automatic classification back into FG3's
' columns. The OK handler then saves the readings and builds the layer arrays from FG3 and FGPasso
' through SalvaStratigrafia. It computes vertical stresses with CalcolaTensioneLitostatica, and
' SalvaStratigrafia must run first because it fills the arrays that the stress routine reads.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar

Partial Friend Class Frm_Strati
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' For each layer row, gathers the non-excluded readings whose depth lies in (top, bottom],
    ''' then computes their sum, min, max, mean and population standard deviation. It writes the
    ''' statistic selected by MetodoCalcoloNSPT to columns 1 and 2 and then derives the correlated
    ''' Nspt in column 8.
    ''' </summary>
    Public Function ValoriMedi(ByRef Coefcorrelaznspt() As Single) As Short

        Dim ClassDescr$ = ""
        ' Any failing step, such as a bad cell value or an index out of range, is skipped and
        ' processing continues with the next statement.
        On Error Resume Next
        Dim Zi, Zs, Z, Ncolpi, Nspt As Single
        Dim UnStrato As Boolean
        Dim NcolpiMax, NcolpiMin, NsptMax, NsptMin As Single
        Dim NumLetture As Short
        Dim MNcolpi, MNspt As Single
        Dim SNcolpi As Short
        Dim SNspt As Single
        Dim MediaNcolpiStrato, MediaNsptStrato As Single
        Dim MediaMinimaNcolpi, MediaMinimaNspt As Single
        Dim DevStandNcolpi, DevStandNspt As Single
        Dim SommaQuad_varNcolpi, SommaQuad_varNspt As Single
        Dim i, A As Short
        Dim NcolpiSicuri() As Single
        Dim NsptSicuri() As Single
        Dim NumeroLettureSicure As Short
        Dim indice_spessore As Single
        Dim RidCorrelazione As Single
        Dim indice, ColorCode As Integer

        Dim RifaldR As Single
        Dim Nspt160ColpiNc As Single
        Dim Dato As Single
        Dim N60 As Single

        ' The layer count is the number of leading rows whose depth column is numeric; if every
        ' row is numeric, Numstrati keeps its previous value.
        For i = 1 To FG3.Rows.Count - 1
            If Not (IsNumeric(FG3(i, 0))) Then
                Numstrati = i - 1
                Exit For
            End If
        Next
        If RendimentoNormalizzato <= 0 Then RendimentoNormalizzato = 1

        For i = 1 To Numstrati
            ' Shrinking to slot 0 discards the previous layer's readings, so slots 1 to n hold
            ' only this layer's values.
            ReDim Preserve NcolpiSicuri(0)
            ReDim Preserve NsptSicuri(0)
            ' Sentinel extremes are replaced by the first accepted reading.
            NcolpiMax = -32000
            NcolpiMin = 320000
            NsptMax = -320000
            NsptMin = 320000
            SNcolpi = 0
            SNspt = 0
            NumeroLettureSicure = 0

            ' A reading exactly on a boundary belongs to the upper layer, because the test is Z >
            ' Zi and Z <= Zs.
            If i = 1 Then
                Zi = 0
            Else
                Zi = ValR(FG3(i - 1, 0))
            End If
            Zs = ValR(FG3(i, 0))
            'cerco i valori così da poterci fare il base analisi
            For NumLetture = 1 To Me.NumeroLetture
                MNcolpi = ValR(Fg2(NumLetture, 1))
                MNspt = ValR(Fg2(NumLetture, 4))
                Z = ValR(Fg2(NumLetture, 0))
                If (Z > Zi) And (Z <= Zs) Then
                    UnStrato = False
                    ' Readings whose index appears in EsclusioneNc (from position 1) are left out
                    ' of every statistic.
                    For A = 1 To UBound(ProvaX(JAnalysis).EsclusioneNc)
                        If ProvaX(JAnalysis).EsclusioneNc(A) = NumLetture Then
                            UnStrato = True
                            Exit For
                        End If
                    Next A
                    If UnStrato = False Then
                        NumeroLettureSicure = NumeroLettureSicure + 1
                        ReDim Preserve NcolpiSicuri(NumeroLettureSicure)
                        ReDim Preserve NsptSicuri(NumeroLettureSicure)
                        NcolpiSicuri(NumeroLettureSicure) = MNcolpi
                        NsptSicuri(NumeroLettureSicure) = MNspt
                        SNcolpi = SNcolpi + MNcolpi
                        SNspt = SNspt + MNspt
                        If NcolpiMin > MNcolpi Then NcolpiMin = MNcolpi
                        If NcolpiMax < MNcolpi Then NcolpiMax = MNcolpi
                        If NsptMin > MNspt Then NsptMin = MNspt
                        If NsptMax < MNspt Then NsptMax = MNspt
                    End If
                ElseIf Z > Zs Then
                    ' Readings are scanned in depth order, so the first one below the layer ends
                    ' the scan.
                    Exit For
                End If
            Next NumLetture
            ' With no accepted reading, columns 1 and 2 keep whatever they already held.
            If NumeroLettureSicure > 0 Then
                MediaNcolpiStrato = SNcolpi / NumeroLettureSicure
                MediaNsptStrato = SNspt / NumeroLettureSicure
                ' The mean-minimum is the average of the mean and the minimum; for readings 4, 6
                ' and 8 it is (6 + 4) / 2 = 5.
                MediaMinimaNcolpi = (MediaNcolpiStrato + NcolpiMin) * 0.5
                MediaMinimaNspt = (MediaNsptStrato + NsptMin) * 0.5
                SommaQuad_varNcolpi = 0
                SommaQuad_varNspt = 0
                For NumLetture = 1 To NumeroLettureSicure
                    SommaQuad_varNcolpi = SommaQuad_varNcolpi + (MediaNcolpiStrato - NcolpiSicuri(NumLetture)) * (MediaNcolpiStrato - NcolpiSicuri(NumLetture))
                    SommaQuad_varNspt = SommaQuad_varNspt + (MediaNsptStrato - NsptSicuri(NumLetture)) * (MediaNsptStrato - NsptSicuri(NumLetture))
                Next NumLetture
                ' Divides by n, not n - 1; for 4, 6 and 8 the squared deviations sum to 8, so
                ' sqrt(8 / 3) ≈ 1.633.
                DevStandNcolpi = Math.Sqrt(SommaQuad_varNcolpi / NumeroLettureSicure)
                DevStandNspt = Math.Sqrt(SommaQuad_varNspt / NumeroLettureSicure)
                Select Case MetodoCalcoloNSPT
                    Case StatNcolpi.stat_Media
                        FG3(i, 1) = Math.Round(MediaNcolpiStrato, 2)
                        FG3(i, 2) = Math.Round(MediaNsptStrato, 2)
                    Case StatNcolpi.stat_Minimo
                        FG3(i, 1) = Math.Round(NcolpiMin, 2)
                        FG3(i, 2) = Math.Round(NsptMin, 2)
                    Case StatNcolpi.stat_massimo
                        FG3(i, 1) = Math.Round(NcolpiMax, 2)
                        FG3(i, 2) = Math.Round(NsptMax, 2)
                    Case StatNcolpi.stat_MediaMinima
                        FG3(i, 1) = Math.Round(MediaMinimaNcolpi, 2)
                        FG3(i, 2) = Math.Round(MediaMinimaNspt, 2)
                    Case StatNcolpi.stat_MediaMScarto
                        FG3(i, 1) = Math.Round(MediaNcolpiStrato - DevStandNcolpi, 2)
                        FG3(i, 2) = Math.Round(MediaNsptStrato - DevStandNspt, 2)
                    Case StatNcolpi.stat_MediaPScarto
                        FG3(i, 1) = Math.Round(MediaNcolpiStrato + DevStandNcolpi, 2)
                        FG3(i, 2) = Math.Round(MediaNsptStrato + DevStandNspt, 2)
                    Case StatNcolpi.stat_distribuzionenormale_rc
                        ' Uses mean minus 1.645·σ/√n; for 4, 6 and 8 that is 6 − 1.645·1.633/1.732
                        ' ≈ 4.45. If the result is not positive, the plain mean is used instead.
                        If MediaNcolpiStrato - (1.645 * DevStandNcolpi / (Math.Sqrt(NumeroLettureSicure))) > 0 Then
                            FG3(i, 1) = Math.Round(MediaNcolpiStrato - (1.645 * DevStandNcolpi / (Math.Sqrt(NumeroLettureSicure))), 2)
                        Else
                            FG3(i, 1) = Math.Round(MediaNcolpiStrato, 2)
                        End If
                        If MediaNsptStrato - (1.645 * DevStandNspt / (Math.Sqrt(NumeroLettureSicure))) > 0 Then
                            FG3(i, 2) = Math.Round(MediaNsptStrato - (1.645 * DevStandNspt / (Math.Sqrt(NumeroLettureSicure))), 2)
                        Else
                            FG3(i, 2) = Math.Round(MediaNsptStrato, 2)
                        End If
                    Case StatNcolpi.stat_distribuzionenormale_rnc
                        ' Same as above but without √n: 6 − 1.645·1.633 ≈ 3.31, again falling back
                        ' to the mean when not positive.
                        If MediaNcolpiStrato - (1.645 * DevStandNcolpi) > 0 Then
                            FG3(i, 1) = Math.Round(MediaNcolpiStrato - (1.645 * DevStandNcolpi), 2)
                        Else
                            FG3(i, 1) = Math.Round(MediaNcolpiStrato, 2)
                        End If
                        If MediaNsptStrato - (1.645 * DevStandNspt) > 0 Then
                            FG3(i, 2) = Math.Round(MediaNsptStrato - (1.645 * DevStandNspt), 2)
                        Else
                            FG3(i, 2) = Math.Round(MediaNsptStrato, 2)
                        End If
                    ' Any other method value writes the mean.
                    Case Else
                        FG3(i, 1) = Math.Round(MediaNcolpiStrato, 2)
                        FG3(i, 2) = Math.Round(MediaNsptStrato, 2)
                End Select
            End If
            ' Correlation, corrections and classification run only when column 1 holds a number,
            ' whether it was just computed or left from before.
            If IsNumeric(FG3(i, 1)) Then
                Ncolpi = ValR(FG3(i, 1))
                ' The coefficient index is the mean of the absolute layer depths rounded up; for
                ' Zi 1.2 and Zs 2.4 the mean is 1.8 and Int(2.79) gives 2. It is capped at the
                ' array's upper bound.
                indice_spessore = Int((Math.Abs(Zi) + Math.Abs(Zs)) * 0.5 + 0.99)
                If (indice_spessore > UBound(Coefcorrelaznspt)) Then indice_spessore = UBound(Coefcorrelaznspt)
                RidCorrelazione = Coefcorrelaznspt(indice_spessore)
                FG3(i, 7) = Math.Round(RidCorrelazione, 2)
                Nspt = NsptMedio(Ncolpi, RidCorrelazione)
                ' When checked, CalcoloCN at mid-depth returns Coef_CN and fills Nspt160ColpiNc
                ' and RifaldR by reference. N60 is Nspt times Coef_CE, and column 17 multiplies
                ' N60 by the CN, CR, CB and CS factors.
                If (CheckCalcoloN160.CheckState = CheckState.Checked) Then
                    Coef_CN = CalcoloCN((Zs + Zi) / 2, i, Nspt160ColpiNc, RifaldR)
                    N60 = Nspt * Coef_CE
                    Dato = N60 * Coef_CN * Coef_CR * Coef_CB * Coef_CS
                    FG3(i, 14) = Math.Round(N60, 2)
                    FG3(i, 15) = Math.Round(Nspt160ColpiNc * UnitUser.Fat_C, 2)
                    FG3(i, 16) = Math.Round(RifaldR, 2)
                    FG3(i, 17) = Math.Round(Dato, 2)
                End If
                ' Mode 0 keeps two decimals, mode 1 truncates and mode 2 adds 0.5 before
                ' truncating, so 12.6 becomes 12.6, 12 and 13. Any other mode leaves column 8
                ' unchanged.
                Select Case ProvaX(JAnalysis).ArrotondareNspt
                    Case 0
                        FG3(i, 8) = Math.Round(Nspt, 2)
                    Case 1
                        FG3(i, 8) = Fix(Nspt)
                    Case 2
                        FG3(i, 8) = Fix(Nspt + 0.5)
                End Select

                If AALitos = True Then
                    ' RAutomatic classifies the Nspt value and returns a class index, an RGB
                    ' colour and a description. Or-ing &HFF000000 gives the colour full opacity,
                    ' and class 2 ticks soil column 3 while class 1 ticks column 4, each clearing
                    ' the other.
                    Call RAutomatic(Nspt, indice, ColorCode, ClassDescr)
                    If indice > 0 Then
                        FG3(i, 11) = ClassDescr
                        Flex_AssegnaColore(FG3, i, 10, Color.FromArgb(ColorCode Or &HFF000000))
                        If indice = 2 Then
                            FG3.SetCellCheck(i, 3, C1.Win.FlexGrid.CheckEnum.Checked)
                            FG3.SetCellCheck(i, 4, C1.Win.FlexGrid.CheckEnum.Unchecked)
                        End If
                        If indice = 1 Then
                            FG3.SetCellCheck(i, 4, C1.Win.FlexGrid.CheckEnum.Checked)
                            FG3.SetCellCheck(i, 3, C1.Win.FlexGrid.CheckEnum.Unchecked)
                        End If
                    End If
                End If
            End If
            ' Runs for every layer row, including rows whose column 1 is not numeric.
            If mnu_calcologamma.Checked = True Then Stima_Gamma(i)
        Next i
    End Function


    Public Sub Draw_Graf1(ByVal Canvas As Class_VD, ByRef Xo As Single, ByRef Yo As Single, ByRef dx As Single, ByRef dy As Single, ByRef Px As Single, ByRef NColpi As Short)

    End Sub

    Private Sub CheckNsptVariabile_Click()
        Dim DeltaZ As Double

        DeltaZ = Math.Abs(Coefcorrelaznspt(1) - Coefcorrelaznspt(10))
        ' Replays the grid's after-edit handler as if row 1, column 0 had been edited.
        FG3_AfterEdit(FG3, New C1.Win.FlexGrid.RowColEventArgs(1, 0))
    End Sub

    Private Sub CmdAnnulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdannulla.Click
        ' Clearing Da_salvare lets the form close without keeping the edits.
        Da_salvare = False
        Me.Close()
    End Sub

    Private Sub CmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Saves column width, readings and both stratigraphies and recomputes stresses. It redraws and
    ''' closes only when the main stratigraphy passed validation; any runtime error shows its
    ''' description and leaves the form open.
    ''' </summary>
    Private Sub Cmdok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdok.Click
        On Error GoTo PROC_ERR
        Da_salvare = False
        My.Settings.frmstratigridcolumdesc = FG3.Cols(11).Width()
        My.Settings.Save()

        ' Marks the analysis as needing recalculation, since its inputs change here.
        ProvaX(JAnalysis).calcolata = False

        'SALVO LE LETTURE
        Call salvaLetture()
        ProvaX(JAnalysis).N160 = (CheckCalcoloN160.CheckState = CheckState.Checked)

        Dim i As Short
        Dim ris As Boolean = SalvaStratigrafia(FG3, ProvaX(JAnalysis).strati, ProvaX(JAnalysis).PreseFalda, ProvaX(JAnalysis).Qfalda)
        Call CalcolaTensioneLitostatica(ProvaX(JAnalysis).strati, ProvaX(JAnalysis).PreseFalda, ProvaX(JAnalysis).Qfalda)

        'PAssO ------------
        If JAnalysis > ProvaXPasso.GetUpperBound(0) Then ReDim Preserve ProvaXPasso(JAnalysis)
        ' ProvaXPasso is grown first so that index JAnalysis exists before FGPasso is saved into
        ' it.
        Call SalvaStratigrafia(FGPasso, ProvaXPasso(JAnalysis).strati, ProvaXPasso(JAnalysis).PreseFalda, ProvaXPasso(JAnalysis).Qfalda)
        Call CalcolaTensioneLitostatica(ProvaXPasso(JAnalysis).strati, ProvaXPasso(JAnalysis).PreseFalda, ProvaX(JAnalysis).Qfalda) 'non mi sembra serva, ma forse cambia il nome stn!!!

        ' Every category Id from index 1 up is reset to 0.
        For i = 1 To UBound(ProvaXCat)
            ProvaXCat(i).Id = 0
        Next
        ' A failed validation keeps the form open so a soil type can be ticked, although the steps
        ' above have already run.
        If ris = False Then Exit Sub
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
        Me.Close()
        Exit Sub
PROC_ERR:
        GMsgBox(Err.Description, MsgBoxStyle.Information, Nothing)
    End Sub
    ''' <summary>
    ''' Computes total and effective vertical stress at each layer's mid-depth. Depths in metres
    ''' become centimetres and unit weights are scaled by 0.001 before CalcPress runs, and the
    ''' results are stored on each layer.
    ''' </summary>
    Private Sub CalcolaTensioneLitostatica(ByRef strati() As Strato, ByRef PreseFalda As Boolean, ByRef Qfalda() As QuoteFd)
        'SCRITTA XA COSì-----------------------------
        Dim Numstrati As Short = UBound(strati)
        Dim z As Single
        Dim QuotaFalda As Single
        Dim Zrif As Single
        Dim I As Integer
        Dim Sigma, s_primo, R As Single
        Dim Spessore(Numstrati) As Single
        Dim GammaUmido(Numstrati) As Single
        Dim GammaSaturo(Numstrati) As Single
        For I = 1 To Numstrati
            ' Thickness in cm from consecutive depths, where index 0 is the surface; a layer from
            ' 1.0 m to 2.5 m gives 150.
            Spessore(I) = (strati(I).z - strati(I - 1).z) * 100
            GammaUmido(I) = strati(I).gammaAssegnato * 0.001
            GammaSaturo(I) = strati(I).P_Incoerenti.gammaSaturoAssegnatoInput * 0.001
            ' A missing or non-positive saturated weight falls back to the moist weight.
            If GammaSaturo(I) <= 0 Then GammaSaturo(I) = GammaUmido(I)
        Next I
        ' The water level is the shallowest Qi of all intervals. It becomes 0 when there are none
        ' or when PreseFalda is False.
        QuotaFalda = 3200000.0#
        For I = 1 To UBound(Qfalda)
            If Qfalda(I).Qi < QuotaFalda Then QuotaFalda = Qfalda(I).Qi
        Next I
        If QuotaFalda = 3200000.0# Then QuotaFalda = 0
        If PreseFalda = False Then QuotaFalda = 0
        For I = 1 To Numstrati
            ' Mid-depth in cm; for 1.0 m and 2.5 m this is 175.
            z = (strati(I - 1).z + strati(I).z) / 2 * 100
            Call CalcPress(Spessore, GammaUmido, GammaSaturo, Numstrati, z, Zrif, QuotaFalda * 100, Sigma, s_primo, R)

            ' A midpoint outside every groundwater interval gets effective stress equal to total
            ' stress.
            If UBound(Qfalda) >= 1 And Not InFalda(z, Qfalda) Then
                s_primo = Sigma
                R = 0

            End If
            strati(I).Sigma = Sigma
            strati(I).Sigmap = s_primo
        Next I
    End Sub

    ' True when the depth zCm (cm) lies inside one of the water table intervals (given in m).
    Private Shared Function InFalda(zCm As Single, Qfalda() As QuoteFd) As Boolean
        For J As Integer = 1 To UBound(Qfalda)
            ' Both bounds are inclusive; an interval from 2 m to 5 m covers 200 to 500 cm.
            If zCm >= Qfalda(J).Qi * 100 And zCm <= Qfalda(J).Qs * 100 Then Return True
        Next J
        Return False
    End Function

    ''' <summary>
    ''' Copies each reading row back into the analysis record. Column 4 is divided by Fat_M to undo
    ''' the display unit, and casing blows come from Fg2R.
    ''' </summary>
    Sub salvaLetture()
        Dim Num_Letture As Integer
        With ProvaX(JAnalysis)
            For Num_Letture = 1 To Me.NumeroLetture
                .NColpi(Num_Letture) = ValR(Fg2(Num_Letture, 1))
                .rd(Num_Letture) = ValR(Fg2(Num_Letture, 4)) / UnitUser.Fat_M
                .NColpiRivestimento(Num_Letture) = ValR(Fg2R(Num_Letture, 1))
            Next Num_Letture
        End With
    End Sub

    ''' <summary>
    ''' Validates that every layer has a soil type ticked and then rebuilds the layer array from the
    ''' grid's columns. It also flags layers covered by groundwater and stores their corrected Nspt;
    ''' it returns False on validation failure and True otherwise.
    ''' </summary>
    Function SalvaStratigrafia(ByRef FG3 As C1.Win.FlexGrid.C1FlexGrid, ByRef strati() As Strato, ByRef PreseFalda As Boolean, ByRef Qfalda() As QuoteFd) As Boolean
        Dim ris As Boolean
        Dim i As Integer
        Dim Id As Short 'Indice del terreno(Tipo Stratigrafia)
        Dim zi, zs As Single 'Profondità Stratigrafica
        Dim nfalda As Integer

        For i = 1 To FG3.Rows.Count - 1
            If Not (IsNumeric(FG3(i, 0))) Then
                Numstrati = i - 1
                Exit For
            End If
        Next

        'Controllo che almeno un tipo di terreno sia selezionato
        For i = 1 To Numstrati
            ' A layer with neither soil column ticked shows a message and returns False, leaving
            ' strati untouched.
            If FG3.GetCellCheck(i, 3) = C1.Win.FlexGrid.CheckEnum.Unchecked And FG3.GetCellCheck(i, 4) = C1.Win.FlexGrid.CheckEnum.Unchecked Then
                MessageBox.Show(lr(790, ax.ir(72719)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ris = False
                Exit Function
            End If
        Next i
        ' Re-dimensioning discards previous layers; slot 0 stays zeroed and serves as the surface
        ' at depth 0.
        ReDim strati(Numstrati)


        For i = 1 To Numstrati
            strati(i).z = Math.Abs(ValR(FG3(i, 0)))
            strati(i).NDPM = ValR(FG3(i, 1))
            strati(i).CoefCorrelazione = ValR(FG3(i, 7))
            ' Dividing by the unit factors converts displayed values back to internal units.
            strati(i).ResDinamicaM = ValR(FG3(i, 2)) / UnitUser.Fat_M
            strati(i).NsptMedio = ValR(FG3(i, 8))
            strati(i).gammaAssegnato = ValR(FG3(i, 5)) / UnitUser.Fat_P
            strati(i).P_Incoerenti.gammaSaturoAssegnatoInput = ValR(FG3(i, 6)) / UnitUser.Fat_P
            ' Both columns ticked give type 3, only column 3 gives 2 and only column 4 gives 1.
            If FG3.GetCellCheck(i, 3) = C1.Win.FlexGrid.CheckEnum.Checked And FG3.GetCellCheck(i, 4) = C1.Win.FlexGrid.CheckEnum.Checked Then
                strati(i).TipoTerr = 3
            ElseIf FG3.GetCellCheck(i, 3) = C1.Win.FlexGrid.CheckEnum.Checked Then
                strati(i).TipoTerr = 2
            ElseIf FG3.GetCellCheck(i, 4) = C1.Win.FlexGrid.CheckEnum.Checked Then
                strati(i).TipoTerr = 1
            End If
            strati(i).Clay_Fraction = ValR(FG3(i, 9))
            strati(i).colore = ColorTranslator.ToOle(Flex_Get_Colore(FG3, i, 10))
            strati(i).descrizione = FG3(i, 11)
            strati(i).pathretini = FG3(i, 12)
            ' A missing or non-positive Id in column 13 falls back to the row number.
            Id = Val(FG3(i, 13))
            If Id > 0 Then
                strati(i).Id = Id
            Else
                strati(i).Id = i
            End If
            strati(i).P_Coesivi.N60 = ValR(FG3(i, 14))
            strati(i).P_Incoerenti.CN = ValR(FG3(i, 16))
            strati(i).P_Incoerenti.N160 = ValR(FG3(i, 17))
        Next i
        If PreseFalda = True Then
            For i = 1 To Numstrati
                zs = strati(i - 1).z
                zi = strati(i).z

                strati(i).falda = 0
                For nfalda = 1 To UBound(Qfalda)
                    ' A layer counts as submerged only when one interval spans it entirely, with
                    ' Qi at or above its top and Qs at or below its bottom.
                    If Qfalda(nfalda).Qi <= zs And Qfalda(nfalda).Qs >= zi Then
                        strati(i).falda = 1
                        Exit For
                    End If
                Next
                ' Above 15, a submerged layer's excess is halved; for 25 this gives 15 + 0.5·10 =
                ' 20.
                If strati(i).falda = 1 And strati(i).NsptMedio > 15 Then
                    strati(i).NsptMedioC = 15 + (0.5 * (strati(i).NsptMedio - 15))
                Else
                    strati(i).NsptMedioC = strati(i).NsptMedio
                End If
            Next i
        Else
            For i = 1 To Numstrati
                strati(i).NsptMedioC = strati(i).NsptMedio
            Next i
        End If
        ' Reached only after every row has passed validation.
        Return True
    End Function
End Class
