' Fills a C1FlexGrid with values derived from the layers in the shared strati array, and the Name
' of the selected TreeNode chooses which derivation is shown. Only layers whose TipoTerr is 1 or 3
' get a row. The running counter Ncorsa maps the first such layer to grid row 1, the second to row
' 2, and so on. Column 5 is first filled with each qualifying layer's NsptMedioC. The matching
' Select Case branch then resizes the columns, writes header text into row 0, sets the
' Label4_panel caption and fills column 6 onward by calling functions on the same layers in the
' same order. Most numeric results are multiplied by a UnitUser factor before formatting, so the
' grid shows them in the user's units.
Imports C1.Win.FlexGrid

Partial Friend Class FRM_Correlazioni
    Inherits Form

    ''' <summary>
    ''' Takes the grid to fill and the node whose Name picks the branch. It reads strati, UnitUser
    ''' and form fields, and all output goes into FG2 and Label4_panel. The grid's row count is
    ''' never set here, so FG2 must already hold the header row plus one row per qualifying layer.
    ''' Columns 0 to 4 are never written by this method.
    ''' </summary>
    Public Sub TerreniIncoerenti_Click(ByRef FG2 As C1FlexGrid, ByRef Node As TreeNode)
        ' Set to a value from 1 to 6 only in the branch shared by six node names, and passed to
        ' Young_Schultze to pick its variant.
        Dim tipoparamNspt As Short
        ' Header prefix for the two columns of the Young_Schultze branch; it is set in the same If
        ' arm as tipoparamNspt.
        Dim span As String = ""
        ' Grid row counter. It advances only for qualifying layers, so rows stay contiguous even
        ' when layers of other TipoTerr values sit between them.
        Dim Ncorsa As Short
        Dim j As Short
        ' Per-layer state passed to Young_Schultze, recomputed from strati(j).Falda on every
        ' iteration of that branch.
        Dim Falda As Main_Mod.InterFalda
        ' Scratch value that holds a unit-scaled result before it is formatted into a cell.
        Dim Asse_X As Single
        ' Scratch depth, set to the midpoint between strati(j - 1).z and strati(j).z in the
        ' branches that need it.
        Dim Asse_Y As Single
        Dim Spessore As Single
        Dim Descrizione As String

        ' Any failing statement is skipped and the next line runs, for example a write to a row
        ' the grid lacks or an error raised inside a called function. A bad layer therefore leaves
        ' its cell unchanged instead of stopping the fill, and no error is ever reported to the
        ' caller.
        On Error Resume Next

        ' Fetched once and reused as the caption prefix by every branch from the Fi_Peck case
        ' through the FiN160 cases.
        Descrizione = Module_Wrapper.Lr(437, ax.ir(129949))
        ' Six columns (0 to 5) is the base width, and each branch below widens it for its own
        ' results. Setting Count also drops columns left over from a wider previous selection. If
        ' Node.Name matches no Case, the grid keeps just these six columns, with only the Nspt
        ' column filled.
        FG2.Cols.Count = 6
        ' Header for the Nspt column. The FiN160 branches overwrite it later with a different
        ' header.
        FG2(0, 5) = Module_Wrapper.Lr(660, "") & ax.ir(129958)
        Ncorsa = 0
        ' The loop starts at 1, so element 0 is never given a row. Branches below read strati(j -
        ' 1).z, so for j = 1 element 0 supplies the starting depth.
        For j = 1 To UBound(strati)
            ' Every loop below repeats this exact TipoTerr test. Changing it in one place only
            ' would shift Ncorsa and misalign results against the Nspt values written here.
            If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                Ncorsa = Ncorsa + 1
                ' Stored as text using the shared format string from ax.ir, which the formatting
                ' calls below also use.
                FG2(Ncorsa, 5) = strati(j).NsptMedioC.ToString(ax.ir(129975))
            End If
        Next
        ' Resetting the counter makes the branch loop start again at row 1. Each result then lands
        ' on the same row as its layer's Nspt value in column 5.
        Ncorsa = 0

        ' Each Case compares Node.Name with strings from ax.ir. The first matching Case runs, and
        ' some Cases list several names that produce identical output.
        Select Case Node.Name
            Case ax.ir(130010)
                ' Seven columns leave room for one result column at index 6.
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(428, "") & ax.ir(124118) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(638, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Densita_Gibbs takes NsptMedioC and Sigmap. The result is stored as
                        ' returned, with no unit factor and no formatting.
                        FG2(Ncorsa, 6) = Densita_Gibbs(strati(j).NsptMedioC, strati(j).Sigmap)
                    End If
                Next
            Case ax.ir(130003)
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(428, "") & ax.ir(124157)
                FG2(0, 6) = Module_Wrapper.Lr(428, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Same layout as the previous branch, with Densita_Meyerhof as the
                        ' calculation.
                        FG2(Ncorsa, 6) = Densita_Meyerhof(strati(j).NsptMedioC, strati(j).Sigmap)
                    End If
                Next
            Case ax.ir(130025)
                ' Eight columns: the two modes of Densita_Skempton go to columns 6 and 7.
                FG2.Cols.Count = 8
                Label4_panel.Text = Module_Wrapper.Lr(428, "") & ax.ir(124170) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(611, "")
                FG2(0, 7) = Module_Wrapper.Lr(638, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Densita_Skempton gets the same inputs twice and differs only by its last
                        ' argument: 1 for column 6, 2 for column 7.
                        FG2(Ncorsa, 6) = Densita_Skempton(strati(j).NsptMedioC, strati(j).Sigmap, 1)
                        FG2(Ncorsa, 7) = Densita_Skempton(strati(j).NsptMedioC, strati(j).Sigmap, 2)
                    End If
                Next
            ' Two node names lead to this branch and give the same grid.
            Case ax.ir(130047), ax.ir(130033)
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(428, "") & ax.ir(124182)
                FG2(0, 6) = Module_Wrapper.Lr(428, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Densita_Schultze also takes the layer's own z and GammaAssegnato, not
                        ' the midpoint depth used by the De Mello and liquefaction branches.
                        FG2(Ncorsa, 6) = Densita_Schultze(strati(j).NsptMedioC, strati(j).z, strati(j).GammaAssegnato, strati(j).Sigmap)
                    End If
                Next
            Case ax.ir(129031)
                FG2.Cols.Count = 7
                Label4_panel.Text = Descrizione & ax.ir(124214) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(707, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Fi_Peck needs only NsptMedioC. Its result is stored unscaled.
                        FG2(Ncorsa, 6) = Fi_Peck(strati(j).NsptMedioC)
                    End If
                Next
            Case ax.ir(129025)
                FG2.Cols.Count = 8
                Label4_panel.Text = Descrizione & ax.ir(124283) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(610, "")
                FG2(0, 7) = Module_Wrapper.Lr(612, "")

                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Fi_Meyerhof is called with mode 1 and then mode 2 on the same Nspt,
                        ' filling two columns.
                        FG2(Ncorsa, 6) = Fi_Meyerhof(strati(j).NsptMedioC, 1)
                        FG2(Ncorsa, 7) = Fi_Meyerhof(strati(j).NsptMedioC, 2)
                    End If
                Next
            Case ax.ir(129144)
                FG2.Cols.Count = 7
                Label4_panel.Text = Descrizione & ax.ir(124332) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(627, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        FG2(Ncorsa, 6) = Fi_Sowers(strati(j).NsptMedioC)
                    End If
                Next
            Case ax.ir(129160)
                FG2.Cols.Count = 7
                Label4_panel.Text = Descrizione & ax.ir(124343) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(628, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Fi_Malcev receives the same four per-layer inputs as Densita_Schultze.
                        FG2(Ncorsa, 6) = Fi_Malcev(strati(j).NsptMedioC, strati(j).z, strati(j).GammaAssegnato, strati(j).Sigmap)
                    End If
                Next
            Case ax.ir(129198)
                FG2.Cols.Count = 8
                Label4_panel.Text = Descrizione & ax.ir(124392) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(629, "")
                FG2(0, 7) = Module_Wrapper.Lr(630, "")

                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Same two-mode pattern as the Fi_Meyerhof branch, using Fi_Meyerhof1965.
                        FG2(Ncorsa, 6) = Fi_Meyerhof1965(strati(j).NsptMedioC, 1)
                        FG2(Ncorsa, 7) = Fi_Meyerhof1965(strati(j).NsptMedioC, 2)
                    End If
                Next
            Case ax.ir(129228)
                ' Nine columns for three Fi_Schmertmann modes. This branch uses modes 1 to 3, and
                ' the next branch uses modes 4 to 6 with identical inputs.
                FG2.Cols.Count = 9
                Label4_panel.Text = Descrizione & ax.ir(125440) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(708, "")
                FG2(0, 7) = Module_Wrapper.Lr(631, "")
                FG2(0, 8) = Module_Wrapper.Lr(632, "")

                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Fi_Schmertmann takes the mode as its fourth argument, between
                        ' GammaAssegnato and Sigmap.
                        FG2(Ncorsa, 6) = Fi_Schmertmann(strati(j).NsptMedioC, strati(j).z, strati(j).GammaAssegnato, 1, strati(j).Sigmap)
                        FG2(Ncorsa, 7) = Fi_Schmertmann(strati(j).NsptMedioC, strati(j).z, strati(j).GammaAssegnato, 2, strati(j).Sigmap)
                        FG2(Ncorsa, 8) = Fi_Schmertmann(strati(j).NsptMedioC, strati(j).z, strati(j).GammaAssegnato, 3, strati(j).Sigmap)
                    End If
                Next
            Case ax.ir(129241)
                FG2.Cols.Count = 9
                Label4_panel.Text = Descrizione & ax.ir(125479) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(633, "")
                FG2(0, 7) = Module_Wrapper.Lr(634, "")
                FG2(0, 8) = Module_Wrapper.Lr(646, "")

                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Modes 4, 5 and 6 of the same function fill columns 6, 7 and 8.
                        FG2(Ncorsa, 6) = Fi_Schmertmann(strati(j).NsptMedioC, strati(j).z, strati(j).GammaAssegnato, 4, strati(j).Sigmap)
                        FG2(Ncorsa, 7) = Fi_Schmertmann(strati(j).NsptMedioC, strati(j).z, strati(j).GammaAssegnato, 5, strati(j).Sigmap)
                        FG2(Ncorsa, 8) = Fi_Schmertmann(strati(j).NsptMedioC, strati(j).z, strati(j).GammaAssegnato, 6, strati(j).Sigmap)
                    End If
                Next
            Case ax.ir(129294)
                FG2.Cols.Count = 7
                Label4_panel.Text = Descrizione & ax.ir(125517) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(635, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        FG2(Ncorsa, 6) = Fi_Mitchell(strati(j).NsptMedioC)
                    End If
                Next
            Case ax.ir(129301)
                FG2.Cols.Count = 7
                Label4_panel.Text = Descrizione & ax.ir(125564) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(613, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Fi_Shioi is called only with mode 1, so one result column is shown.
                        FG2(Ncorsa, 6) = Fi_Shioi(strati(j).NsptMedioC, 1)
                    End If
                Next
            Case ax.ir(129322)
                FG2.Cols.Count = 7
                Label4_panel.Text = Descrizione & ax.ir(125618) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(626, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Fi_Japanese and Fi_Owasaki both use the header text from Lr(626).
                        FG2(Ncorsa, 6) = Fi_Japanese(strati(j).NsptMedioC)
                    End If
                Next
            Case ax.ir(129352)
                FG2.Cols.Count = 7
                Label4_panel.Text = Descrizione & ax.ir(125690) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(709, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Thickness is the difference between consecutive z values. With strati(j
                        ' - 1).z = 2 and strati(j).z = 5, Spessore = 3 and Asse_Y = 5 - 1.5 = 3.5,
                        ' the midpoint. For j = 1 the upper bound is read from strati(0).z.
                        Spessore = strati(j).z - strati(j - 1).z
                        Asse_Y = strati(j).z - Spessore * 0.5
                        ' Fi_DeMello gets the midpoint depth Asse_Y, while the Schultze, Malcev
                        ' and Schmertmann calls get strati(j).z directly.
                        FG2(Ncorsa, 6) = Fi_DeMello(strati(j).NsptMedioC, Asse_Y, strati(j).GammaAssegnato, strati(j).Sigmap)
                    End If
                Next
            Case ax.ir(129384)
                FG2.Cols.Count = 7
                Label4_panel.Text = Descrizione & ax.ir(125724) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(626, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        FG2(Ncorsa, 6) = Fi_Owasaki(strati(j).NsptMedioC)
                    End If
                Next
            ' This branch and the four after it share one layout and differ only in caption and in
            ' the function used for column 8. Column 5 is given a new header built from Lr(3083),
            ' a separator and the unit label UnitUser.Lc. Its Nspt values are then overwritten
            ' with effective stress, and columns 6 to 8 hold CN, N160 and a value derived from
            ' N160.
            Case ax.ir(129415)
                FG2.Cols.Count = 9

                Label4_panel.Text = Descrizione & ax.ir(125730)
                FG2(0, 5) = Module_Wrapper.Lr(3083, ax.ir(125785)) & ax.ir(125799) & UnitUser.Lc
                FG2(0, 6) = ax.ir(125810)
                FG2(0, 7) = ax.ir(125840)
                FG2(0, 8) = ax.ir(125899)
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Sigmap is multiplied by Fat_C and rounded to two decimals. For example,
                        ' a Sigmap of 0.5 with Fat_C = 100 gives 50, and a product of 12.3456
                        ' would show as 12.35.
                        FG2(Ncorsa, 5) = Math.Round(strati(j).Sigmap * UnitUser.Fat_C, 2)
                        ' CN and N160 are read from the layer's P_Incoerenti record and are not
                        ' computed here. They must be filled before this handler runs, or stale
                        ' values are shown.
                        FG2(Ncorsa, 6) = strati(j).P_Incoerenti.CN
                        FG2(Ncorsa, 7) = strati(j).P_Incoerenti.N160
                        ' Column 8 is computed from the stored N160, not from NsptMedioC as in the
                        ' branches above.
                        FG2(Ncorsa, 8) = FiN160_Kulhawy_Mayne(strati(j).P_Incoerenti.N160)
                    End If
                Next
            Case ax.ir(129451)
                FG2.Cols.Count = 9
                Label4_panel.Text = Descrizione & ax.ir(125931)
                FG2(0, 5) = Module_Wrapper.Lr(3083, ax.ir(125785)) & ax.ir(125799) & UnitUser.Lc
                FG2(0, 6) = ax.ir(125810)
                FG2(0, 7) = ax.ir(125840)
                FG2(0, 8) = ax.ir(125899)
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        FG2(Ncorsa, 5) = Math.Round(strati(j).Sigmap * UnitUser.Fat_C, 2)
                        FG2(Ncorsa, 6) = strati(j).P_Incoerenti.CN
                        FG2(Ncorsa, 7) = strati(j).P_Incoerenti.N160
                        ' Only the column 8 function differs from the previous branch.
                        FG2(Ncorsa, 8) = FiN160_Hutanaka_Uchida(strati(j).P_Incoerenti.N160)
                    End If
                Next
            Case ax.ir(129465)
                FG2.Cols.Count = 9
                Label4_panel.Text = Descrizione & ax.ir(124960)
                FG2(0, 5) = Module_Wrapper.Lr(3083, ax.ir(125785)) & ax.ir(125799) & UnitUser.Lc
                FG2(0, 6) = ax.ir(125810)
                FG2(0, 7) = ax.ir(125840)
                FG2(0, 8) = ax.ir(125899)
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        FG2(Ncorsa, 5) = Math.Round(strati(j).Sigmap * UnitUser.Fat_C, 2)
                        FG2(Ncorsa, 6) = strati(j).P_Incoerenti.CN
                        FG2(Ncorsa, 7) = strati(j).P_Incoerenti.N160
                        ' Only the column 8 function differs from the previous branches.
                        FG2(Ncorsa, 8) = FiN160_Wolff(strati(j).P_Incoerenti.N160)
                    End If
                Next
            Case ax.ir(129510)
                FG2.Cols.Count = 9
                Label4_panel.Text = Descrizione & ax.ir(125085)
                FG2(0, 5) = Module_Wrapper.Lr(3083, ax.ir(125785)) & ax.ir(125799) & UnitUser.Lc
                FG2(0, 6) = ax.ir(125810)
                FG2(0, 7) = ax.ir(125840)
                FG2(0, 8) = ax.ir(125899)
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        FG2(Ncorsa, 5) = Math.Round(strati(j).Sigmap * UnitUser.Fat_C, 2)
                        FG2(Ncorsa, 6) = strati(j).P_Incoerenti.CN
                        FG2(Ncorsa, 7) = strati(j).P_Incoerenti.N160
                        ' Only the column 8 function differs from the previous branches.
                        FG2(Ncorsa, 8) = FiN160_Mayne_et_al(strati(j).P_Incoerenti.N160)
                    End If
                Next
            Case ax.ir(129520)
                FG2.Cols.Count = 9
                Label4_panel.Text = Descrizione & ax.ir(125141)
                FG2(0, 5) = Module_Wrapper.Lr(3083, ax.ir(125785)) & ax.ir(125799) & UnitUser.Lc
                FG2(0, 6) = ax.ir(125810)
                FG2(0, 7) = ax.ir(125840)
                FG2(0, 8) = ax.ir(125899)
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        FG2(Ncorsa, 5) = Math.Round(strati(j).Sigmap * UnitUser.Fat_C, 2)
                        FG2(Ncorsa, 6) = strati(j).P_Incoerenti.CN
                        FG2(Ncorsa, 7) = strati(j).P_Incoerenti.N160
                        ' Only the column 8 function differs from the previous branches.
                        FG2(Ncorsa, 8) = FiN160_JRA(strati(j).P_Incoerenti.N160)
                    End If
                Next
            Case ax.ir(130567)
                FG2.Cols.Count = 7
                ' The caption includes UnitUser.Lm, the unit label matching the Fat_M factor
                ' applied to the values in this branch.
                Label4_panel.Text = Module_Wrapper.Lr(436, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(125218) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(625, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Young_Terzaghi's result is multiplied by Fat_M into the user's unit,
                        ' then formatted with the shared format string.
                        Asse_X = UnitUser.Fat_M * Young_Terzaghi(strati(j).NsptMedioC) : FG2(Ncorsa, 6) = Formatta(Asse_X, ax.ir(129975))
                    End If
                Next
            Case ax.ir(130576)
                FG2.Cols.Count = 9
                Label4_panel.Text = Module_Wrapper.Lr(436, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(125275) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(710, "")
                FG2(0, 7) = Module_Wrapper.Lr(636, "")
                FG2(0, 8) = Module_Wrapper.Lr(639, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Young_Schmertmann modes 1 to 3 fill columns 6 to 8. The next branch uses
                        ' modes 4 and 5 of the same function.
                        FG2(Ncorsa, 6) = Formatta(UnitUser.Fat_M * Young_Schmertmann(strati(j).NsptMedioC, 1), ax.ir(129975))
                        FG2(Ncorsa, 7) = Formatta(UnitUser.Fat_M * Young_Schmertmann(strati(j).NsptMedioC, 2), ax.ir(129975))
                        FG2(Ncorsa, 8) = Formatta(UnitUser.Fat_M * Young_Schmertmann(strati(j).NsptMedioC, 3), ax.ir(129975))

                    End If
                Next
            Case ax.ir(130619)
                FG2.Cols.Count = 8
                Label4_panel.Text = Module_Wrapper.Lr(436, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(125275) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(614, "")
                FG2(0, 7) = Module_Wrapper.Lr(615, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Each mode result is scaled by Fat_M before formatting, the same as in
                        ' the previous branch.
                        FG2(Ncorsa, 6) = Formatta(UnitUser.Fat_M * Young_Schmertmann(strati(j).NsptMedioC, 4), ax.ir(129975))
                        FG2(Ncorsa, 7) = Formatta(UnitUser.Fat_M * Young_Schmertmann(strati(j).NsptMedioC, 5), ax.ir(129975))
                    End If
                Next
            ' Six node names share this branch. The If chain maps each name to its own header
            ' prefix and a tipoparamNspt from 1 to 6. Because the Case admits only these six
            ' names, one arm always runs and tipoparamNspt is always set before use.
            Case ax.ir(130634), ax.ir(130649), ax.ir(130664), ax.ir(130685), ax.ir(130673), ax.ir(130694)
                If Node.Name = ax.ir(130634) Then
                    span = Module_Wrapper.Lr(624, "") : tipoparamNspt = 1
                ElseIf Node.Name = ax.ir(130649) Then
                    span = Module_Wrapper.Lr(636, "") : tipoparamNspt = 2
                ElseIf Node.Name = ax.ir(130664) Then
                    span = Module_Wrapper.Lr(692, "") : tipoparamNspt = 3
                ElseIf Node.Name = ax.ir(130685) Then
                    span = Module_Wrapper.Lr(616, "") : tipoparamNspt = 4
                ElseIf Node.Name = ax.ir(130673) Then
                    span = Module_Wrapper.Lr(640, "") : tipoparamNspt = 5
                ElseIf Node.Name = ax.ir(130694) Then
                    span = Module_Wrapper.Lr(647, "") : tipoparamNspt = 6
                End If
                FG2.Cols.Count = 8
                Label4_panel.Text = Module_Wrapper.Lr(436, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(126496) & Module_Wrapper.Lr(695, "")
                ' Both headers start with the same span prefix and the same separator, and differ
                ' only in their Lr suffix.
                FG2(0, 6) = span & ax.ir(125224) & Module_Wrapper.Lr(711, "")
                FG2(0, 7) = span & ax.ir(125224) & Module_Wrapper.Lr(712, "")
                For j = 1 To UBound(strati)
                    ' This runs before the TipoTerr test, so it is evaluated for skipped layers
                    ' too. Only a Falda value of exactly 1 maps to InterFalda.StratoInfalda. Any
                    ' other value, including 0, gives StratoNoFalda.
                    If strati(j).Falda = 1 Then Falda = InterFalda.StratoInfalda Else Falda = InterFalda.StratoNoFalda
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Young_Schultze is called twice per layer with identical arguments. Its
                        ' Ymin goes to column 6 and its Ymax to column 7, each scaled by Fat_M and
                        ' formatted with VB's Format rather than Formatta.
                        Asse_X = UnitUser.Fat_M * Young_Schultze(strati(j).NsptMedioC, Falda, tipoparamNspt).Ymin
                        FG2(Ncorsa, 6) = Format(Asse_X, ax.ir(129975))
                        Asse_X = UnitUser.Fat_M * Young_Schultze(strati(j).NsptMedioC, Falda, tipoparamNspt).Ymax
                        FG2(Ncorsa, 7) = Format(Asse_X, ax.ir(129975))
                    End If
                Next
            Case ax.ir(130714)
                FG2.Cols.Count = 9
                Label4_panel.Text = Module_Wrapper.Lr(436, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(126614) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(622, "")
                FG2(0, 7) = Module_Wrapper.Lr(648, "")
                FG2(0, 8) = Module_Wrapper.Lr(641, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' This branch uses VB's Format, like the Young_Schultze branch, for its
                        ' three Young_Dapollonia modes.
                        FG2(Ncorsa, 6) = Format(UnitUser.Fat_M * Young_Dapollonia(strati(j).NsptMedioC, 1), ax.ir(129975))
                        FG2(Ncorsa, 7) = Format(UnitUser.Fat_M * Young_Dapollonia(strati(j).NsptMedioC, 2), ax.ir(129975))
                        FG2(Ncorsa, 8) = Format(UnitUser.Fat_M * Young_Dapollonia(strati(j).NsptMedioC, 3), ax.ir(129975))
                    End If
                Next
            Case ax.ir(130734)
                ' Ten columns: Young_Bowles modes 1 to 4 go to columns 6 to 9.
                FG2.Cols.Count = 10
                Label4_panel.Text = Module_Wrapper.Lr(436, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(126709) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(642, "")
                FG2(0, 7) = Module_Wrapper.Lr(643, "")
                FG2(0, 8) = Module_Wrapper.Lr(636, "")
                FG2(0, 9) = Module_Wrapper.Lr(713, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        FG2(Ncorsa, 6) = Formatta(UnitUser.Fat_M * Young_Bowles(strati(j).NsptMedioC, 1), ax.ir(129975))
                        FG2(Ncorsa, 7) = Formatta(UnitUser.Fat_M * Young_Bowles(strati(j).NsptMedioC, 2), ax.ir(129975))
                        FG2(Ncorsa, 8) = Formatta(UnitUser.Fat_M * Young_Bowles(strati(j).NsptMedioC, 3), ax.ir(129975))
                        FG2(Ncorsa, 9) = Formatta(UnitUser.Fat_M * Young_Bowles(strati(j).NsptMedioC, 4), ax.ir(129975))
                    End If
                Next
            Case ax.ir(130472)
                FG2.Cols.Count = 8
                Label4_panel.Text = Module_Wrapper.Lr(427, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(126877) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(623, "")
                FG2(0, 7) = Module_Wrapper.Lr(714, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' IED_Buisman modes 1 and 2 fill two columns, each scaled by Fat_M.
                        FG2(Ncorsa, 6) = Formatta(UnitUser.Fat_M * IED_Buisman(strati(j).NsptMedioC, 1), ax.ir(129975))
                        FG2(Ncorsa, 7) = Formatta(UnitUser.Fat_M * IED_Buisman(strati(j).NsptMedioC, 2), ax.ir(129975))
                    End If
                Next
            Case ax.ir(130534)
                FG2.Cols.Count = 8
                Label4_panel.Text = Module_Wrapper.Lr(427, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(125965) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(715, "")
                FG2(0, 7) = Module_Wrapper.Lr(647, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' IED_Begemann modes 1 and 2 fill two columns, each scaled by Fat_M.
                        FG2(Ncorsa, 6) = Formatta(UnitUser.Fat_M * IED_Begemann(strati(j).NsptMedioC, 1), ax.ir(129975))
                        FG2(Ncorsa, 7) = Formatta(UnitUser.Fat_M * IED_Begemann(strati(j).NsptMedioC, 2), ax.ir(129975))
                    End If
                Next
            Case ax.ir(130554)
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(427, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(126114) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(623, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' IED_Farrent has a single form. Its scaled value is formatted with VB's
                        ' Format.
                        Asse_X = UnitUser.Fat_M * IED_Farrent(strati(j).NsptMedioC)
                        FG2(Ncorsa, 6) = Format(Asse_X, ax.ir(129975))
                    End If
                Next
            Case ax.ir(123407)
                FG2.Cols.Count = 10
                Label4_panel.Text = Module_Wrapper.Lr(427, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(126190) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(624, "")
                FG2(0, 7) = Module_Wrapper.Lr(636, "")
                FG2(0, 8) = Module_Wrapper.Lr(713, "")
                FG2(0, 9) = Module_Wrapper.Lr(640, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' IED_Menzenbach modes 1 to 4 fill columns 6 to 9, each scaled by Fat_M.
                        FG2(Ncorsa, 6) = Formatta(UnitUser.Fat_M * IED_Menzenbach(strati(j).NsptMedioC, 1), ax.ir(129975))
                        FG2(Ncorsa, 7) = Formatta(UnitUser.Fat_M * IED_Menzenbach(strati(j).NsptMedioC, 2), ax.ir(129975))
                        FG2(Ncorsa, 8) = Formatta(UnitUser.Fat_M * IED_Menzenbach(strati(j).NsptMedioC, 3), ax.ir(129975))
                        FG2(Ncorsa, 9) = Formatta(UnitUser.Fat_M * IED_Menzenbach(strati(j).NsptMedioC, 4), ax.ir(129975))
                    End If
                Next
            Case ax.ir(123423)
                FG2.Cols.Count = 7
                Label4_panel.Text = ax.ir(126266)
                FG2(0, 6) = Module_Wrapper.Lr(543, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Incoerenti_AGI is passed NsptMedio, while every other branch reads
                        ' NsptMedioC. Its result is stored as returned.
                        FG2(Ncorsa, 6) = Incoerenti_AGI(strati(j).NsptMedio)
                    End If
                Next
            Case ax.ir(123433)
                FG2.Cols.Count = 7
                ' The caption uses UnitUser.LP, the label for the Fat_P factor applied below.
                Label4_panel.Text = Module_Wrapper.Lr(434, "") & ax.ir(125224) & UnitUser.LP & ax.ir(126334)
                FG2(0, 6) = ax.ir(126347)
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' IPeso_Meyerhof's result is scaled by Fat_P, not Fat_M.
                        Asse_X = UnitUser.Fat_P * IPeso_Meyerhof(strati(j).NsptMedioC) : FG2(Ncorsa, 6) = Formatta(Asse_X, ax.ir(129975))
                    End If
                Next
            Case ax.ir(123496)
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(434, "") & ax.ir(125224) & UnitUser.LP & ax.ir(126357)
                FG2(0, 6) = ax.ir(126347)
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Same pattern as the IPeso_Meyerhof branch, using IPeso_Terzaghi_Peck.
                        Asse_X = UnitUser.Fat_P * IPeso_Terzaghi_Peck(strati(j).NsptMedioC) : FG2(Ncorsa, 6) = Formatta(Asse_X, ax.ir(129975))
                    End If
                Next
            Case ax.ir(124441)
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(526, "") & ax.ir(125224) & UnitUser.LP & ax.ir(102921) & Module_Wrapper.Lr(716, "")
                FG2(0, 6) = Module_Wrapper.Lr(706, ax.ir(102987))
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' IPesoSat_Meyerhof's result is also scaled by Fat_P and formatted.
                        Asse_X = UnitUser.Fat_P * IPesoSat_Meyerhof(strati(j).NsptMedioC) : FG2(Ncorsa, 6) = Formatta(Asse_X, ax.ir(129975))
                    End If
                Next
            Case ax.ir(124452)
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(526, "") & ax.ir(125224) & UnitUser.LP & ax.ir(103009) & Module_Wrapper.Lr(716, "")
                FG2(0, 6) = Module_Wrapper.Lr(706, ax.ir(102987))
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Same pattern with IPeso_Terzaghi_Peck_Sat.
                        Asse_X = UnitUser.Fat_P * IPeso_Terzaghi_Peck_Sat(strati(j).NsptMedioC) : FG2(Ncorsa, 6) = Formatta(Asse_X, ax.ir(129975))
                    End If
                Next
            Case ax.ir(124739)
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(433, "") & ax.ir(103183)
                FG2(0, 6) = ax.ir(103238)
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Ipoisson_AGI's result is stored as returned, with no unit factor and no
                        ' formatting.
                        FG2(Ncorsa, 6) = Ipoisson_AGI(strati(j).NsptMedioC)
                    End If
                Next
            Case ax.ir(124762)
                FG2.Cols.Count = 8
                Label4_panel.Text = Module_Wrapper.Lr(432, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(103340) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(644, "")
                FG2(0, 7) = Module_Wrapper.Lr(717, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' IdeformazioneTaglio_Ohsaki modes 1 and 2 fill columns 6 and 7, scaled by
                        ' Fat_M.
                        FG2(Ncorsa, 6) = Formatta(UnitUser.Fat_M * IdeformazioneTaglio_Ohsaki(strati(j).NsptMedioC, 1), ax.ir(129975))
                        FG2(Ncorsa, 7) = Formatta(UnitUser.Fat_M * IdeformazioneTaglio_Ohsaki(strati(j).NsptMedioC, 2), ax.ir(129975))
                    End If
                Next
            Case ax.ir(124752)
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(718, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(103396)
                FG2(0, 6) = Module_Wrapper.Lr(719, "")

                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' IdeformazioneTaglio_Robertson has a single form, scaled by Fat_M.
                        FG2(Ncorsa, 6) = Formatta(UnitUser.Fat_M * IdeformazioneTaglio_Robertson(strati(j).NsptMedioC), ax.ir(129975))
                    End If
                Next
            Case ax.ir(124805)
                ' Twelve columns: three modes, each giving two values, fill columns 6 to 11.
                FG2.Cols.Count = 12
                Label4_panel.Text = Module_Wrapper.Lr(431, "") & ax.ir(102455)
                FG2(0, 6) = Module_Wrapper.Lr(693, "") & ax.ir(125799) & Module_Wrapper.Lr(3047, ax.ir(102475))
                FG2(0, 7) = Module_Wrapper.Lr(623, "") & ax.ir(125799) & Module_Wrapper.Lr(3047, ax.ir(102475))
                FG2(0, 8) = Module_Wrapper.Lr(635, "") & ax.ir(125799) & Module_Wrapper.Lr(3047, ax.ir(102475))
                FG2(0, 9) = Module_Wrapper.Lr(693, "") & ax.ir(125799) & Module_Wrapper.Lr(3048, ax.ir(102558))
                FG2(0, 10) = Module_Wrapper.Lr(623, "") & ax.ir(125799) & Module_Wrapper.Lr(3048, ax.ir(102558))
                FG2(0, 11) = Module_Wrapper.Lr(635, "") & ax.ir(125799) & Module_Wrapper.Lr(3048, ax.ir(102558))
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Midpoint written as top plus half the thickness. This equals the De
                        ' Mello computation: with z values 2 and 5 it gives 2 + 3 * 0.5 = 3.5.
                        Asse_Y = strati(j - 1).z + ((strati(j).z - strati(j - 1).z) * 0.5)
                        ' IVelocitaondeTaglio returns a structure with x and Y. The x values of
                        ' modes 1 to 3 go to columns 6 to 8, and the Y values of the same modes go
                        ' to columns 9 to 11. The function therefore runs six times per layer for
                        ' three distinct argument sets.
                        FG2(Ncorsa, 6) = IVelocitaondeTaglio(strati(j).NsptMedioC, Asse_Y, 1).x
                        FG2(Ncorsa, 7) = IVelocitaondeTaglio(strati(j).NsptMedioC, Asse_Y, 2).x
                        FG2(Ncorsa, 8) = IVelocitaondeTaglio(strati(j).NsptMedioC, Asse_Y, 3).x

                        FG2(Ncorsa, 9) = IVelocitaondeTaglio(strati(j).NsptMedioC, Asse_Y, 1).Y
                        FG2(Ncorsa, 10) = IVelocitaondeTaglio(strati(j).NsptMedioC, Asse_Y, 2).Y
                        FG2(Ncorsa, 11) = IVelocitaondeTaglio(strati(j).NsptMedioC, Asse_Y, 3).Y
                    End If
                Next
            Case ax.ir(124824)
                FG2.Cols.Count = 7
                Label4_panel.Text = Module_Wrapper.Lr(3081, ax.ir(102611)) & ax.ir(102668) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(3082, ax.ir(102703))
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        Asse_Y = strati(j - 1).z + ((strati(j).z - strati(j - 1).z) * 0.5)
                        ' ILiquefazione_Seed combines per-layer values (Nspt, midpoint depth,
                        ' Sigmap, Sigma, Clay_Fraction) with the form-level AccelerazioneAg and
                        ' PreseFalda. It also uses ProvaX(Jprova).N160, which is the same for
                        ' every layer in this loop. The per-layer P_Incoerenti.N160 used by the
                        ' FiN160 branches is not used here.
                        FG2(Ncorsa, 6) = ILiquefazione_Seed(strati(j).NsptMedioC, AccelerazioneAg, PreseFalda, Asse_Y, strati(j).Sigmap, strati(j).Sigma, strati(j).Clay_Fraction, ProvaX(Jprova).N160)
                    End If
                Next
            Case ax.ir(124042)
                FG2.Cols.Count = 7
                ' Caption and the single header are set on one line. The header comes straight
                ' from ax.ir, not from Lr.
                Label4_panel.Text = Module_Wrapper.Lr(429, "") & ax.ir(102730) : FG2(0, 6) = ax.ir(102762)
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' ImoduloKo_Navfac is called with Sigmap and mode 1. No UnitUser factor is
                        ' applied, only formatting.
                        Asse_X = ImoduloKo_Navfac(strati(j).NsptMedioC, strati(j).Sigmap, 1) : FG2(Ncorsa, 6) = Formatta(Asse_X, ax.ir(129975))
                    End If
                Next
            Case ax.ir(124076)
                FG2.Cols.Count = 9
                ' Nine columns for the three Qc_Robertson_INC modes.
                Label4_panel.Text = Module_Wrapper.Lr(525, "") & ax.ir(125224) & UnitUser.Lm & ax.ir(102795) & Module_Wrapper.Lr(695, "")
                FG2(0, 6) = Module_Wrapper.Lr(618, "")
                FG2(0, 7) = Module_Wrapper.Lr(619, "")
                FG2(0, 8) = Module_Wrapper.Lr(645, "")
                For j = 1 To UBound(strati)
                    If strati(j).TipoTerr = 1 Or strati(j).TipoTerr = 3 Then
                        Ncorsa = Ncorsa + 1
                        ' Modes 1 to 3 of Qc_Robertson_INC fill columns 6 to 8. Each is scaled by
                        ' Fat_M and formatted with the shared format string.
                        FG2(Ncorsa, 6) = Formatta(UnitUser.Fat_M * Qc_Robertson_INC(strati(j).NsptMedioC, 1), ax.ir(129975))
                        FG2(Ncorsa, 7) = Formatta(UnitUser.Fat_M * Qc_Robertson_INC(strati(j).NsptMedioC, 2), ax.ir(129975))
                        FG2(Ncorsa, 8) = Formatta(UnitUser.Fat_M * Qc_Robertson_INC(strati(j).NsptMedioC, 3), ax.ir(129975))
                    End If
                Next
        End Select
    End Sub
End Class
