' Fills the results grid with correlations for cohesive soil layers, chosen by the name of the
' clicked tree node. Each Select Case branch sets the column count, writes header texts in row 0
' from column 5 onward and sets the panel caption. It then walks the layer array from index 1 and
' gives each Coesivo1 or Coesivo2 layer the next row. Numeric results are multiplied by the user
' unit factor for their quantity (Fat_C, Fat_M or Fat_P), narrowed to Single and formatted with
' one decimal. Every branch counts rows the same way, so a given cohesive layer sits on the same
' row whichever correlation is shown.
Imports C1.Win.Command
Imports C1.Win.FlexGrid
Imports DYNAMIC.DllImportVariables
Imports C1.C1Excel

Imports DYNAMIC.Enumerators
Imports System.Math

Partial Friend Class FRM_Correlazioni
    Inherits System.Windows.Forms.Form
#Region "Da 4331 a 4360"

    ''' <summary>
    ''' FG2 is the grid to fill and Node.Name selects the correlation; a name matching no Case
    ''' leaves the grid and caption untouched. Row 0 holds headers, so k starts at 0 and is raised
    ''' before each write, putting the first cohesive layer on row 1. With layers 1 clay, 2 sand and
    ''' 3 clay, the two clays land on rows 1 and 2 and the sand gets no row.
    ''' </summary>
    Public Sub TerreniCoesivi_Click(ByRef FG2 As C1FlexGrid, ByRef Node As TreeNode)
        ' j picks the variant of a correlation that gives several results, k is the grid row and i
        ' is the layer index.
        Dim j As Short, k As Short, i As Integer
        Dim colStart As Short
        ' These two strings are read back after CuConsist_TerZaghiPecK in the Usdmsm branch and
        ' written as text.
        Dim classAGI As String = ""
        Dim classCU_robertson As String = ""
        ' ValueA is used only by the Vesic branch; ZMetri is the mid-depth used by the wave
        ' velocity branch.
        Dim Value As Single, ValueA As Single, ZMetri As Single

        With FG2
            ' Restarting the row count here is what keeps layers on the same rows across
            ' correlations.
            k = 0
            Select Case Node.Name
#Region "Coesivi"
                Case "Terzaghi-Peck"
#Region "Terzaghi-Peck"
                    Label4_panel.Text = s(4332) & Lr(694, "") & s(4388) & UnitUser.Lc & s(4333) & Lr(695, "")
                    ' Nine columns are indexes 0 to 8, so the four variants fill columns 5 to 8;
                    ' each branch sets Cols.Count to 5 plus its number of result columns.
                    .Cols.Count = 9
                    ' The other branches reach the same first column with offsets written as j + 2
                    ' + 2 or j + 4.
                    colStart = 5
                    FG2(0, colStart) = Lr(583, "")
                    FG2(0, colStart + 1) = Lr(584, "")
                    FG2(0, colStart + 2) = Lr(585, "")
                    FG2(0, colStart + 3) = Lr(586, "")
                    ' Index 0 is never tested as a layer here; only indexes 1 to UBound are.
                    For i = 1 To UBound(strati)
                        ' This cohesive test is repeated in every branch, so changing which soil
                        ' types count must be done in all of them or rows will stop matching.
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            For j = 1 To 4
                                ' Each j asks for a different variant computed from NsptMedio;
                                ' Fat_C converts to the cohesion unit that the caption names
                                ' through UnitUser.Lc.
                                Value = CSng(UnitUser.Fat_C * Cu_TerZaghiPecK(strati(i).NsptMedio, j))
                                ' colStart + j - 1 maps j = 1 to column 5 and j = 4 to column 8.
                                FG2(k, colStart + j - 1) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Sanglerat"
#Region "Sanglerat"
                    .Cols.Count = 9
                    Label4_panel.Text = s(4338) & UnitUser.Lc & s(4333) & Lr(695, "")
                    FG2(0, 5) = Lr(587, "")
                    FG2(0, 6) = Lr(588, "")
                    FG2(0, 7) = Lr(589, "")
                    FG2(0, 8) = Lr(590, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            For j = 1 To 4
                                Value = CSng(UnitUser.Fat_C * Cu_Sanglerat(strati(i).NsptMedio, j))
                                ' j + 2 + 2 maps j = 1..4 to columns 5..8, the same cells
                                ' Terzaghi-Peck uses through colStart.
                                FG2(k, j + 2 + 2) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Usdmsm"
#Region "usdmsm"
                    .Cols.Count = 7
                    Label4_panel.Text = s(4343)
                    FG2(0, 5) = Lr(662, "")
                    FG2(0, 6) = s(4389) & Lr(696, "") & " " & Lr(697, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            ' Results come back as two text classes through ByRef strings, so no
                            ' unit factor or number formatting applies.
                            CuConsist_TerZaghiPecK(strati(i).NsptMedio, classAGI, classCU_robertson)
                            FG2(k, 5) = classAGI
                            FG2(k, 6) = classCU_robertson
                        End If
                    Next
#End Region
                Case "USDMSM"
#Region "USDMSM"
                    .Cols.Count = 8
                    ' The caption text holds a "*" placeholder that is replaced by the cohesion
                    ' unit label.
                    Label4_panel.Text = Replace(s(4344) & Lr(695, ""), "*", UnitUser.Lc)
                    FG2(0, 5) = Lr(591, "")
                    FG2(0, 6) = Lr(592, "")
                    FG2(0, 7) = Lr(593, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            ' Three variants fill columns 5 to 7, matching Cols.Count = 8.
                            For j = 1 To 3
                                Value = CSng(UnitUser.Fat_C * Cu_USDMSM(strati(i).NsptMedio, j))
                                FG2(k, j + 2 + 2) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Schmertmann"
#Region "Schmertmann"
                    .Cols.Count = 7
                    Label4_panel.Text = s(4439) & UnitUser.Lc
                    FG2(0, 5) = Lr(698, "")
                    FG2(0, 6) = Lr(699, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            ' Two variants fill columns 5 and 6, matching Cols.Count = 7.
                            For j = 1 To 2
                                Value = CSng(UnitUser.Fat_C * CU_Schmertmann(strati(i).NsptMedio, j))
                                FG2(k, j + 2 + 2) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Sunda et al"
#Region "Sunda et al"
                    .Cols.Count = 9
                    Label4_panel.Text = s(4349) & UnitUser.Lc & s(4333) & Lr(695, "")
                    FG2(0, 5) = Lr(594, "")
                    FG2(0, 6) = Lr(595, "")
                    FG2(0, 7) = Lr(596, "")
                    FG2(0, 8) = Lr(597, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            For j = 1 To 4
                                ' Unlike the other cohesion branches, the input is ResDinamicaM
                                ' rather than NsptMedio; j + 4 gives columns 5 to 8.
                                Value = CSng(UnitUser.Fat_C * Cu_SUNDA(strati(i).ResDinamicaM, j))
                                FG2(k, j + 4) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Fletcher"
#Region "Fletcher"
                    .Cols.Count = 6
                    ' The same Lr text is used in the caption and as the column 5 header.
                    Label4_panel.Text = s(4354) & Lr(3080, s(4390)) & s(4355) & UnitUser.Lc
                    FG2(0, 5) = Lr(3080, s(4390))
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            ' Fletcher gives one value per layer, so there is no variant loop.
                            Value = CSng(UnitUser.Fat_C * Cu_Fletcher(strati(i).NsptMedio))
                            FG2(k, 5) = Formatta(Value, "###,##0.0")
                        End If
                    Next
#End Region
                Case "Houston"
#Region "Houston"
                    .Cols.Count = 6
                    Label4_panel.Text = s(4357) & UnitUser.Lc & s(4333) & Lr(695, "")
                    FG2(0, 5) = Lr(598, "")

                    For i = 1 To UBound(strati)
                        ' Only Coesivo1 layers get a value here. Coesivo2 layers keep their row
                        ' with a blank cell, so rows match the other correlations.
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Then
                                Value = CSng(UnitUser.Fat_C * Cu_Houston(strati(i).NsptMedio))
                                FG2(k, 5) = Formatta(Value, "###,##0.0")
                            Else
                                ' Writing an empty string, rather than skipping, stops the cell
                                ' from keeping whatever an earlier correlation put there.
                                FG2(k, 5) = ""
                            End If
                        End If
                    Next
#End Region
                Case "Shioi e Fukui"
#Region "Shioi e Fukui"
                    .Cols.Count = 9
                    Label4_panel.Text = s(4358) & UnitUser.Lc & s(4333) & Lr(695, "")
                    FG2(0, 5) = Lr(599, "")
                    FG2(0, 6) = Lr(600, "")
                    FG2(0, 7) = Lr(601, "")
                    FG2(0, 8) = Lr(602, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            For j = 1 To 4
                                ' Four variants in columns 5 to 8, as in the Sanglerat branch.
                                Value = CSng(UnitUser.Fat_C * Cu_ShioiFukui(strati(i).NsptMedio, j))
                                FG2(k, j + 2 + 2) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Begemann"
#Region "Begemann"
                    .Cols.Count = 6
                    Label4_panel.Text = s(4363) & UnitUser.Lc
                    FG2(0, 5) = Lr(439, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            ' Begemann also takes the layer's GammaAssegnato and its depth z,
                            ' besides NsptMedio.
                            Value = CSng(UnitUser.Fat_C * Cu_Begemann(strati(i).NsptMedio, strati(i).GammaAssegnato, strati(i).z))
                            FG2(k, 5) = Formatta(Value, "###,##0.0")
                        End If
                    Next
#End Region
                Case "DeBeer"
#Region "DeBeer"
                    .Cols.Count = 6
                    Label4_panel.Text = s(4365) & UnitUser.Lc
                    ' DeBeer shares header text 439 with Begemann.
                    FG2(0, 5) = Lr(439, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            Value = CSng(UnitUser.Fat_C * Cu_DeBeer(strati(i).NsptMedio))
                            FG2(k, 5) = Formatta(Value, "###,##0.0")
                        End If
                    Next
#End Region
                Case "Robertson"
#Region "Robertson"
                    .Cols.Count = 7
                    Label4_panel.Text = s(4366) & Lr(700, "") & UnitUser.Lm
                    FG2(0, 5) = Lr(699, "")
                    FG2(0, 6) = Lr(698, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            For j = 1 To 2
                                ' Here the factor is Fat_M and the caption uses Lm, the modulus
                                ' unit, not the cohesion unit; headers 699 and 698 appear in the
                                ' reverse order of the Schmertmann branch.
                                Value = CSng(UnitUser.Fat_M * Qc_Robertson(strati(i).NsptMedio, j))
                                FG2(k, j + 2 + 2) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Stroud-Butler"
#Region "Stroud Butler"
                    .Cols.Count = 7
                    Label4_panel.Text = s(4369) & UnitUser.Lm & s(4333) & Lr(695, "")
                    FG2(0, 5) = Lr(603, "")
                    FG2(0, 6) = Lr(604, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            For j = 1 To 2
                                ' Both Stroud-Butler variants are scaled with the modulus factor
                                ' Fat_M.
                                Value = CSng(UnitUser.Fat_M * Mo_StroudButler(strati(i).NsptMedio, j))
                                FG2(k, j + 2 + 2) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Vesic"
#Region "Vesic"
                    .Cols.Count = 7
                    Label4_panel.Text = s(4372) & UnitUser.Lm & s(4333) & Lr(701, "")
                    FG2(0, 5) = Lr(699, "")
                    FG2(0, 6) = Lr(702, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            For j = 1 To 2
                                ValueA = CSng(UnitUser.Fat_M * Mo_Vesic(strati(i).NsptMedio, j))
                                ' Results of zero or less show as blank cells; if Mo_Vesic gives 0
                                ' for a variant, the cell is cleared instead of showing 0.0.
                                If ValueA > 0 Then
                                    FG2(k, j + 2 + 2) = Formatta(ValueA, "###,##0.0")
                                Else
                                    ' The explicit blank also clears any text left in the cell by
                                    ' a previous correlation.
                                    FG2(k, j + 2 + 2) = ""
                                End If
                            Next
                        End If
                    Next
#End Region
                Case "Trofimenkov"
#Region "Trofimenkov"
                    .Cols.Count = 6
                    Label4_panel.Text = s(4391)
                    ' The unit label sits in the column header here, because the caption s(4391)
                    ' carries none.
                    FG2(0, 5) = Lr(703, "") & s(4392) & UnitUser.Lm
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            Value = CSng(UnitUser.Fat_M * Mo_Trofimenkov(strati(i).NsptMedio))
                            FG2(k, 5) = Formatta(Value, "###,##0.0")
                        End If
                    Next
#End Region
                Case "Buisman"
#Region "Buisman"
                    .Cols.Count = 7
                    Label4_panel.Text = s(4375) & UnitUser.Lm & s(4393) & Lr(695, "")
                    FG2(0, 5) = Lr(605, "")
                    FG2(0, 6) = Lr(606, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            For j = 1 To 2
                                ' Buisman gives two modulus variants in columns 5 and 6.
                                Value = CSng(UnitUser.Fat_M * Mo_Buisman(strati(i).NsptMedio, j))
                                FG2(k, j + 2 + 2) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Schultze"
#Region "Schultze"
                    .Cols.Count = 7
                    Label4_panel.Text = s(4378) & UnitUser.Lm & s(4333) & Lr(695, "")
                    FG2(0, 5) = Lr(620, "")
                    FG2(0, 6) = Lr(621, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            For j = 1 To 2
                                ' Schultze results are scaled by Fat_M like the other modulus
                                ' branches.
                                Value = CSng(UnitUser.Fat_M * E_Schultze(strati(i).NsptMedio, j))
                                FG2(k, j + 2 + 2) = Formatta(Value, "###,##0.0")
                            Next
                        End If
                    Next
#End Region
                Case "Apollonia"
#Region "Apollonia"
                    .Cols.Count = 6
                    Label4_panel.Text = s(4381) & Lr(704, "")
                    ' The header is built from s(4394) plus the modulus unit label.
                    FG2(0, 5) = s(4394) & UnitUser.Lm
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            Value = CSng(UnitUser.Fat_M * E_Apollonia(strati(i).NsptMedio))
                            FG2(k, 5) = Formatta(Value, "###,##0.0")
                        End If
                    Next
#End Region
                Case "Classificazione AGI"
#Region "Classificazione AGI"
                    .Cols.Count = 6
                    Label4_panel.Text = s(4383)
                    FG2(0, 5) = Lr(705, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            ' ClassificazioneAGI returns text that goes straight into the cell,
                            ' with no unit factor or formatting.
                            FG2(k, 5) = ClassificazioneAGI(strati(i).NsptMedio)
                        End If
                    Next
#End Region
                Case "gamma"
#Region "Peso unità di volume"
                    .Cols.Count = 6
                    ' Fat_P converts the unit weight; the caption also appends a fixed kN/m label
                    ' whose exponent character comes from Chr(179).
                    Label4_panel.Text = Lr(661, "") & s(4333) & UnitUser.LP & " (kN/m" & Chr(179) & ")"
                    FG2(0, 5) = Lr(608, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            Value = CSng(UnitUser.Fat_P * C_Gamma(strati(i).NsptMedio))
                            FG2(k, 5) = Formatta(Value, "###,##0.0")
                        End If
                    Next
#End Region
                Case "gammasat"
#Region "Peso unità di volume saturo"
                    .Cols.Count = 6
                    ' The caption is the same as in the gamma branch; only the header and the
                    ' function differ.
                    Label4_panel.Text = Lr(661, "") & s(4333) & UnitUser.LP & " (kN/m" & Chr(179) & ")"
                    FG2(0, 5) = Lr(706, "")
                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            Value = CSng(UnitUser.Fat_P * C_GammaSaturo(strati(i).NsptMedio))
                            FG2(k, 5) = Formatta(Value, "###,##0.0")
                        End If
                    Next
#End Region
                Case "velocita"
#Region "Velocita delle onde"
                    .Cols.Count = 7
                    ' Velocities get no unit factor, and the caption fixes the unit as m/s.
                    Label4_panel.Text = Lr(431, "") & s(4386) & " (m/s" & ")"
                    FG2(0, 5) = Lr(591, "") & "(" & Lr(3047, s(4395))
                    FG2(0, 6) = Lr(591, s(4396)) & "(" & Lr(3048, s(4397))

                    For i = 1 To UBound(strati)
                        If strati(i).TipoTerr = enumTipoTerreno.Coesivo1 Or strati(i).TipoTerr = enumTipoTerreno.Coesivo2 Then
                            k += 1
                            ' ZMetri is the midpoint between the z of the previous entry and this
                            ' one; with 2.0 and 5.0 it is 2 + 3 * 0.5 = 3.5. When i = 1 this reads
                            ' strati(0).z, so index 0 must exist.
                            ZMetri = CSng(strati(i - 1).z + (strati(i).z - strati(i - 1).z) * 0.5)
                            ' IVelocitaondeTaglio is called twice with the same arguments, taking
                            ' x for column 5 and Y for column 6. Its input is NsptMedioC, not
                            ' NsptMedio, and the values skip Formatta.
                            FG2(k, 5) = IVelocitaondeTaglio(strati(i).NsptMedioC, ZMetri, 1).x
                            FG2(k, 6) = IVelocitaondeTaglio(strati(i).NsptMedioC, ZMetri, 1).Y
                        End If
                    Next
#End Region

#End Region

            End Select
        End With
    End Sub
#End Region

End Class
