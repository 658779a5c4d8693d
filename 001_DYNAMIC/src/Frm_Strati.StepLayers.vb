' Builds and edits the layer-by-layer table of one test, ProvaX(JAnalysis), across three grids.
' CreaStratigrafiaPasso fills one grid row per blow-count reading: it finds the layer that
' contains the reading's depth, applies the depth correlation coefficient and, optionally, the
' further corrections, then writes values, soil-type checks, hatch and colour into fixed columns.
' Double-clicking Fg2 marks a reading as excluded or restores it in EsclusioneNc, then recomputes
' the averages. Clicking a soil-type check in FG3 re-estimates that row's unit weights when the
' menu option is on.
#Region "Imports"

Imports System.Drawing.Imaging
Imports C1.Win.FlexGrid
Imports Dormeto.Enum
Imports Dormeto.Geotecnic
Imports Dormeto.xDirectCad


#End Region

Partial Friend Class Frm_Strati
    Inherits System.Windows.Forms.Form

    Public canvasVD As New Class_VD
    Dim ToolTip1 As New ToolTip
    Dim m_Rnd As New Random

    Public Sub New()
        InitializeComponent()
        canvasVD.Init(VD, True, False)
    End Sub

    Private Sub CreaStratigrafiaPasso(ByRef Fg As C1FlexGrid)
        Dim Riga As Short, Rigx As Single, k As Single, Ncor As Single, k5 As Single
        Dim j As Short, i As Single, jx As Short, Sigmav As Single, Sigmavstar As Single, Nrig As Single, UM As String
        Dim Autom As Integer, ColorAuto As Integer
        Dim test As String = ""
        ' The results are marked stale because the grid is being rebuilt from the test data.
        ProvaX(JAnalysis).calcolata = False
        For Riga = 1 To UBound(ProvaX(JAnalysis).NColpi)
            ' Depth is the reading index times the step, e.g. 3 * 0.2 = 0.6.
            Rigx = Riga * passoxr
            Fg(Riga, 0) = Math.Round(Rigx, 2)
            Fg(Riga, 1) = ProvaX(JAnalysis).NColpi(Riga)
            ' The last reading defaults to the last layer, so a depth past every layer boundary
            ' still gets one. Other readings default to layer 0.
            If Riga = UBound(ProvaX(JAnalysis).NColpi) Then
                jx = UBound(ProvaX(JAnalysis).strati)
            Else
                jx = 0
            End If
            For j = 1 To UBound(ProvaX(JAnalysis).strati)
                ' Layer j covers the interval (z(j-1), z(j)]. The upper bound is compared at 2
                ' decimals, so 0.60000002 still falls in a layer that ends at 0.6.
                If Rigx > ProvaX(JAnalysis).strati(j - 1).z And Math.Round(Rigx, 2) <= Math.Round(ProvaX(JAnalysis).strati(j).z, 2) Then
                    jx = j
                    Exit For
                End If
            Next

            ' Adding 0.99 and truncating rounds the depth up to a whole index: 0.6 gives 1 and 2.0
            ' gives 2. The index is then clamped to the coefficient table's upper bound.
            i = Fix(Rigx + 0.99)
            If i > UBound(Coefcorrelaznspt) Then
                i = UBound(Coefcorrelaznspt)
            End If

            Ncor = Coefcorrelaznspt(i)
            Nrig = Ncor * ProvaX(JAnalysis).NColpi(Riga)

            ' Columns 14 to 17 are written only when the option is checked. k5 is k times CN, CR,
            ' CB and CS.
            If CheckCalcoloN160.CheckState = CheckState.Checked Then
                Coef_CN = CalcoloCN(Rigx, Riga, Sigmav, Sigmavstar)
                k = Coef_CE * Nrig
                k5 = k * Coef_CN * Coef_CR * Coef_CB * Coef_CS
                Fg(Riga, 14) = Math.Round(k, 2) ' valore ritorno su FG come verifica
                Fg(Riga, 15) = Math.Round(Sigmav * UnitUser.Fat_C, 2)
                Fg(Riga, 16) = Math.Round(Sigmavstar, 2)
                Fg(Riga, 17) = Math.Round(k5, 2)
            End If

            Fg(Riga, 7) = Math.Round(Ncor, 2)
            Fg(Riga, 8) = Math.Round(Nrig, 2)
            Fg(Riga, 2) = ProvaX(JAnalysis).strati(jx).ResDinamicaM * UnitUser.Fat_M
            Fg(Riga, 5) = Format(ProvaX(JAnalysis).strati(jx).GammaAssegnato * UnitUser.Fat_P, "0.00")
            Fg(Riga, 6) = Format(ProvaX(JAnalysis).strati(jx).P_Incoerenti.GammaSaturoAssegnatoInput * UnitUser.Fat_P, "0.00")
            ' TipoTerr 3 checks both columns, 2 checks column 3 and 1 checks column 4. Any other
            ' value leaves both unchecked. Stima_Gamma picks its formula from these two columns.
            If ProvaX(JAnalysis).strati(jx).TipoTerr = 3 Then
                Fg.SetCellCheck(Riga, 3, CheckEnum.Checked)
                Fg.SetCellCheck(Riga, 4, CheckEnum.Checked)
            ElseIf ProvaX(JAnalysis).strati(jx).TipoTerr = 2 Then
                Fg.SetCellCheck(Riga, 3, CheckEnum.Checked)
            ElseIf ProvaX(JAnalysis).strati(jx).TipoTerr = 1 Then
                Fg.SetCellCheck(Riga, 4, CheckEnum.Checked)
            End If

            Fg(Riga, 9) = ProvaX(JAnalysis).strati(jx).Clay_Fraction

            UM = Trim(ProvaX(JAnalysis).strati(jx).PathRetini)
            If FileExists(UM) Then
                Flex_AssegnaRetino(Fg, Riga, 10, LoadImageNoLock(UM))
            End If
            ' The layer colour is applied after any hatch image, for cell (Riga, 10).
            Flex_AssegnaColore(Fg, Riga, 10, Riga, 10, Color.FromArgb(ProvaX(JAnalysis).strati(jx).Colore))
            Fg(Riga, 11) = ProvaX(JAnalysis).strati(jx).Descrizione
            Fg(Riga, 13) = jx ' numero strato
            ' When automatic lithology is on, a positive RAutomatic result replaces the layer's
            ' description and colour. ORing with &HFF000000 forces the colour fully opaque. Result
            ' 2 leaves only column 3 checked and result 1 leaves only column 4.
            If AALitos Then
                Call RAutomatic(Nrig, Autom, ColorAuto, test)
                If Autom > 0 Then
                    Fg(Riga, 11) = test
                    Flex_AssegnaColore(Fg, Riga, 10, Riga, 10, Color.FromArgb(ColorAuto Or &HFF000000))
                    If Autom = 2 Then
                        Fg.SetCellCheck(Riga, 3, CheckEnum.Checked)
                        Fg.SetCellCheck(Riga, 4, CheckEnum.Unchecked)
                    End If
                    If Autom = 1 Then
                        Fg.SetCellCheck(Riga, 4, CheckEnum.Checked)
                        Fg.SetCellCheck(Riga, 3, CheckEnum.Unchecked)
                    End If
                End If
            End If
        Next Riga

    End Sub



    ''' <summary>
    ''' A row already in EsclusioneNc is freed (slot set to 0, row painted white). Otherwise the row
    ''' goes into the first zero slot from index 1 and is painted red. If no slot is free, a message
    ''' is shown. The averages are recomputed in every case.
    ''' </summary>
    Private Sub FG2_DblClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Fg2.DoubleClick
        Dim Riga As Short, j As Short, k As Short, i As Short
        With Fg2
            Riga = .Row
            k = 0
            For j = 1 To UBound(ProvaX(JAnalysis).EsclusioneNc)
                If ProvaX(JAnalysis).EsclusioneNc(j) = Riga Then
                    k = j
                    Exit For
                End If
            Next
            If k > 0 Then
                ProvaX(JAnalysis).EsclusioneNc(k) = 0
                Flex_AssegnaColore(Fg2, Riga, 1, Riga, .Cols.Count - 1, Color.White)
            Else
                i = 0
                For j = 1 To UBound(ProvaX(JAnalysis).EsclusioneNc)
                    If ProvaX(JAnalysis).EsclusioneNc(j) = 0 Then
                        i = j
                        Exit For
                    End If
                Next
                If i <> 0 Then
                    ProvaX(JAnalysis).EsclusioneNc(i) = Riga
                    Flex_AssegnaColore(Fg2, Riga, 1, Riga, .Cols.Count - 1, Color.Red)
                ElseIf i = 0 Then
                    GMsgBox(Lr(841, ""), MsgBoxStyle.ApplicationModal, Nothing)
                End If
            End If
        End With
        ValoriMedi(Coefcorrelaznspt)
    End Sub

    Private Sub FG3_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles FG3.Click
        If mnu_calcologamma.Checked AndAlso (FG3.Col = 3 Or FG3.Col = 4) Then
            Call Stima_Gamma(FG3.Row)
        End If
    End Sub


    ''' <summary>
    ''' The depth interval runs from column 0 of the previous row to column 0 of this row, and
    ''' column 8 holds the input value. GEL is set only when a water-table interval fully encloses
    ''' that depth interval. If neither column 3 nor column 4 is checked, both weights stay 0 and
    ''' 0.00 is written. The function always returns True.
    ''' </summary>
    Public Function Stima_Gamma(Row As Integer) As Boolean
        Dim Qi, Qs As Single
        Dim dz As Single
        Dim GEL As Boolean
        Dim GammaU As Single
        Dim GammaNAT As Single, GammaSAT As Single
        With FG3
            Qi = ValR(.Item(Row - 1, 0))
            Qs = ValR(.Item(Row, 0))
            GammaU = ValR(.Item(Row, 8))


            GEL = False ' default
            If ProvaX(JAnalysis).PreseFalda Then  ' VERIFICA PRESENZA FALDA
                For m As Short = 1 To UBound(ProvaX(JAnalysis).Qfalda)
                    If ProvaX(JAnalysis).Qfalda(m).Qi <= Qi And ProvaX(JAnalysis).Qfalda(m).Qs >= Qs Then  ' CONTROLLO LIVELLO FALDA
                        GEL = True
                        Exit For
                    End If
                Next
            End If



            If .GetCellCheck(Row, 3) = CheckEnum.Checked Then
                Coesivi_Calcolo_PesoVolume_Bowles(GammaU, GammaNAT, GammaSAT)
            ElseIf .GetCellCheck(Row, 4) = CheckEnum.Checked Then
                If GEL Then
                    ' With water present, the value moves halfway toward 15: 25 becomes 15 + 0.5 *
                    ' 10 = 20.
                    dz = 15 + 0.5 * (GammaU - 15)
                Else
                    dz = GammaU
                End If

                GammaNAT = IPeso_Meyerhof(dz)
                GammaSAT = IPesoSaturo_Terzaghi(dz)
            End If
            .Item(Row, 5) = Format(GammaNAT * UnitUser.Fat_P, "0.00")
            .Item(Row, 6) = Format(GammaSAT * UnitUser.Fat_P, "0.00")
        End With
        Stima_Gamma = True
    End Function

    ''' <summary>
    ''' Returns the plain product, e.g. 10 * 1.5 = 15. Neither ByRef argument is modified.
    ''' </summary>
    Public Shared Function NsptMedio(ByRef NDPM As Single, ByRef Coefcorrelaznspt As Single) As Single
        NsptMedio = NDPM * Coefcorrelaznspt
    End Function

End Class
