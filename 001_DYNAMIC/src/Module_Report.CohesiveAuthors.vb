' Writes a block of correlation tables for the strata of one test into a TX Text Control document.
' After a heading, each section runs only when its flag in Module_Setup.SetParamPrint equals 1. A
' running section first calls a Coesivi_Calcolo_* routine, which fills either the shared TCU, TCMo
' or TCEY arrays or fields on each stratum. It then prints a caption, builds a string grid and
' passes the grid to TxInserisciTabella. Each grid has a header row at index 1, then one data row
' per stratum whose TipoTerr is 2 or 3, starting with description, NsptMedio and depth.
Imports C1.Win.FlexGrid
Imports TXTextControl

Partial Module Module_Report

    ''' <summary>
    ''' Most parameters are ByRef, but only TableStyleCell is reassigned here. After the call, the
    ''' caller's variable holds the value set by the last section that assigned it (13, 14, 90, 54
    ''' or 0), or its input value if none did. Jprova only feeds the vertical coordinate, and
    ''' SiglaProva only the heading.
    ''' </summary>
    Public Sub TAutori_COESIVI(ByRef strati() As Strato, ByRef Jprova As Short, ByRef SiglaProva As String, ByRef TXTR As TXTextControl.TextControl, ByRef SceltaParametri As Boolean, ByRef TablecolorHeading As Integer, ByRef TableStyleCell As Short, ByRef TablecolorBack As Integer, ByRef IntestazioneNSPT As String)

        Dim Tavola(,) As String
        Dim Nstrati, j As Short
        Dim RigaT As Short
        Dim CoordY As Short
        Dim Stringa As String
        Dim Cc As Short


        ' The heading colour is widened to Long here and narrowed back with CInt at each
        ' TxInserisciTabella call. Since it came from an Integer, the value passes through
        ' unchanged.
        Dim SRB_Fill As Long

        SRB_Fill = TablecolorHeading


        ' cStyle is captured once, so the later assignments to TableStyleCell in the sections
        ' below do not change the style handed to TxInserisciTabella.
        Dim cStyle As Short = TableStyleCell

        ' Conto il numero di strati per capire quanto spazio necessita la tabella
        NumLayerType(strati, Nstrati, j)

        ' NumLayerType fills Nstrati. When it is zero the routine returns before writing anything,
        ' heading included.
        If Nstrati = 0 Then
            Exit Sub
        End If

        ' Each test is shifted 30 units down from 2500: Jprova = 3 gives 2500 + 2 * 30 = 2560.
        ' Because the result is stored in a Short, a Jprova above 1009 would exceed 32767 and
        ' throw OverflowException.
        Coordy = 2500 + CShort(Jprova - 1) * 30

        '***** SCRIVE NEL DOCUMENTO TEXTCONTROL

        StampaF(TXTR, ax.ir(128565), True, False)

        ' The heading is the localized text Lr(721), a separator and the test code SiglaProva,
        ' framed by the same ax.ir(128565) fragment that is printed on its own just before.
        Stringa = ax.ir(128565) & Lr(721, "") & ax.ir(128590) & SiglaProva & ax.ir(128565)
        StampaF(TXTR, Stringa, True, False)


        StampaF(TXTR, ax.ir(128565), False)

        StampaF(TXTR, UCase(Lr(581, "")) & ax.ir(128565), False, False)

        ' TCU must be filled by Coesivi_Calcolo_Cu before it is read. The header and value cells
        ' below come straight from that shared array, so skipping the call would print whatever it
        ' last held.
        If Module_Setup.SetParamPrint.Correlaz_Coesivi_Cu = 1 Then
            Call Coesivi_Calcolo_Cu(strati, Method_Cu.Tutti)

            StampaF(TXTR, ax.ir(128565), False, False)
            Stringa = Lr(439, "") & ax.ir(128590) & UnitUser.Lc & ax.ir(128565)
            StampaF(TXTR, Stringa, False, False)
            ' Indices run 0 to Nstrati + 2 and columns 0 to 14. Row 0 and column 0 stay empty, row
            ' 1 holds headers, and data rows start at 2. With Nstrati = 4, rows 2 to 6 are
            ' available for data.
            ReDim Tavola(1 + Nstrati + 1, 14)
            Tavola(1, 1) = ""
            Tavola(1, 2) = IntestazioneNSPT
            Tavola(1, 3) = Lr(728, "") & ax.ir(128588)
            ' Columns 4 to 14 map to TCU entries 1 to 11. Headers read second index 2 at slot 1,
            ' while the data rows below read second index 1 at the stratum index Cc.
            Tavola(1, 4) = TCU(1, 2, 1)
            Tavola(1, 5) = TCU(2, 2, 1)
            Tavola(1, 6) = TCU(3, 2, 1)
            Tavola(1, 7) = TCU(4, 2, 1)
            Tavola(1, 8) = TCU(5, 2, 1)
            Tavola(1, 9) = TCU(6, 2, 1)
            Tavola(1, 10) = TCU(7, 2, 1)
            Tavola(1, 11) = TCU(8, 2, 1)
            Tavola(1, 12) = TCU(9, 2, 1)
            Tavola(1, 13) = TCU(10, 2, 1)
            Tavola(1, 14) = TCU(11, 2, 1)
            RigaT = 0
            'TABELLA DEL NUMERO DI COLPI NSPT
            Dim Cu1, Cu2 As Single
            ' Strata are scanned from index 1, so element 0 is never printed. RigaT advances only
            ' for TipoTerr 2 or 3, which keeps data rows contiguous when other strata lie in
            ' between.
            For Cc = 1 To UBound(strati)
                If strati(Cc).TipoTerr = 2 Or strati(Cc).TipoTerr = 3 Then '(Incoerente o Pseudo Incoerente)

                    RigaT = RigaT + 1
                    ' The Id is wrapped by Parentesi, followed by a separator and the description.
                    ' Every section below rebuilds these first three columns the same way.
                    Tavola(RigaT + 1, 1) = Parentesi(strati(Cc).Id, ax.ir(128582)) & ax.ir(128600) & strati(Cc).Descrizione
                    Tavola(RigaT + 1, 2) = strati(Cc).NsptMedio

                    Tavola(RigaT + 1, 3) = Formatta(strati(Cc).z, ax.ir(128621))


                    ' TCU stores strings. CDbl parses each one, so a non-numeric entry throws
                    ' InvalidCastException. The product with UnitUser.Fat_C is then formatted: a
                    ' stored 25 with a factor of 2 prints as 50 in the ax.ir(128476) pattern.
                    Tavola(RigaT + 1, 4) = Format(CDbl(TCU(1, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))
                    Tavola(RigaT + 1, 5) = Format(CDbl(TCU(2, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))

                    ' Column 6 alone may hold a pair, split on ax.ir(128470). Two parts are scaled
                    ' separately and joined with the ax.ir(128600) separator, one part is scaled
                    ' as a single value, and three or more parts leave the cell empty. Pieces are
                    ' parsed with ValR rather than CDbl.
                    If TCU(3, 1, Cc).Split(ax.ir(128470)).GetUpperBound(0) = 1 Then
                        Cu1 = ValR(TCU(3, 1, Cc).Split(ax.ir(128470))(0)) * UnitUser.Fat_C
                        Cu2 = ValR(TCU(3, 1, Cc).Split(ax.ir(128470))(1)) * UnitUser.Fat_C
                        Tavola(RigaT + 1, 6) = Format(Cu1, ax.ir(128476)) & ax.ir(128600) & Format(Cu2, ax.ir(128476))
                    ElseIf TCU(3, 1, Cc).Split(ax.ir(128470)).GetUpperBound(0) = 0 Then
                        Cu1 = ValR(TCU(3, 1, Cc).Split(ax.ir(128470))(0)) * UnitUser.Fat_C
                        Tavola(RigaT + 1, 6) = Format(Cu1, ax.ir(128476))
                    Else
                        Tavola(RigaT + 1, 6) = ""
                    End If


                    Tavola(RigaT + 1, 7) = Format(CDbl(TCU(4, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))
                    Tavola(RigaT + 1, 8) = Format(CDbl(TCU(5, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))
                    Tavola(RigaT + 1, 9) = Format(CDbl(TCU(6, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))
                    Tavola(RigaT + 1, 10) = Format(CDbl(TCU(7, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))
                    Tavola(RigaT + 1, 11) = Format(CDbl(TCU(8, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))
                    Tavola(RigaT + 1, 12) = Format(CDbl(TCU(9, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))
                    Tavola(RigaT + 1, 13) = Format(CDbl(TCU(10, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))
                    Tavola(RigaT + 1, 14) = Format(CDbl(TCU(11, 1, Cc)) * UnitUser.Fat_C, ax.ir(128476))


                End If
            Next


            ' The Cu, AGI and PUV tables are placed with CoordY, while the Qc, Mo, Ey, saturated
            ' and velocity tables pass 0.
            TxInserisciTabella(TXTR, Tavola, CInt(SRB_Fill), cStyle, CoordY, False)

        End If


        If Module_Setup.SetParamPrint.Correlaz_Coesivi_Qc = 1 Then
            ' Qc is computed with Method_Qc.Robertson_1983, and its result is read from each
            ' stratum's P_Coesivi rather than from a shared array.
            Call Coesivi_Calcolo_Qc(strati, Method_Qc.Robertson_1983)


            StampaF(TXTR, ax.ir(128565), True, False)

            Stringa = Lr(525, "") & ax.ir(128488)
            StampaF(TXTR, Stringa, False, False)

            ' The Qc grid has five columns: column 4 holds the correlation name and column 5 the
            ' scaled Qc, whose unit label comes from UnitUser.Lm.
            ReDim Tavola(1 + Nstrati + 1, 5)
            Tavola(1, 1) = ax.ir(128480)
            Tavola(1, 2) = IntestazioneNSPT
            Tavola(1, 3) = Lr(728, "") & ax.ir(128588)
            Tavola(1, 4) = Lr(729, "")
            Tavola(1, 5) = ax.ir(128509) & UnitUser.Lm

            RigaT = 0
            'TABELLA DEL NUMERO DI COLPI NSPT
            For Cc = 1 To UBound(strati)
                If strati(Cc).TipoTerr = 2 Or strati(Cc).TipoTerr = 3 Then '(Incoerente o Pseudo Incoerente)

                    RigaT = RigaT + 1
                    Tavola(RigaT + 1, 1) = Parentesi(strati(Cc).Id, ax.ir(128582)) & ax.ir(128600) & strati(Cc).Descrizione
                    Tavola(RigaT + 1, 2) = strati(Cc).NsptMedio


                    Tavola(RigaT + 1, 3) = Formatta(strati(Cc).z, ax.ir(128621))
                    Tavola(RigaT + 1, 4) = strati(Cc).P_Coesivi.Correlazione.Qc
                    ' Qc is multiplied by UnitUser.Fat_M and passed through Formatta rather than
                    ' Format, unlike the array-based columns.
                    Tavola(RigaT + 1, 5) = Formatta((UnitUser.Fat_M * strati(Cc).P_Coesivi.Qc), ax.ir(128476))

                End If
            Next

            TxInserisciTabella(TXTR, Tavola, CInt(SRB_Fill), cStyle, 0, False)

        End If

        If Module_Setup.SetParamPrint.Correlaz_Coesivi_Mo = 1 Then
            ' TCMo is filled here for all Mo methods and read below with the same index layout as
            ' TCU: labels at second index 2, values at second index 1 and stratum Cc.
            Call Coesivi_Calcolo_Mo(strati, Method_Mo.Tutti)
            StampaF(TXTR, ax.ir(128565), True, False)
            Stringa = Lr(427, "") & ax.ir(128590) & UnitUser.Lm.ToString & ax.ir(128565)
            StampaF(TXTR, Stringa, False, False)

            ReDim Tavola(1 + Nstrati + 1, 7)
            Tavola(1, 1) = ""
            Tavola(1, 2) = IntestazioneNSPT
            Tavola(1, 3) = Lr(728, "") & ax.ir(128588)
            Tavola(1, 4) = TCMo(1, 2, 1)
            Tavola(1, 5) = TCMo(2, 2, 1)
            Tavola(1, 6) = TCMo(3, 2, 1)
            Tavola(1, 7) = TCMo(4, 2, 1)

            ' This assignment changes only the caller's variable; the table call below still
            ' passes cStyle.
            TableStyleCell = 0

            RigaT = 0
            'TABELLA DEL NUMERO DI COLPI NSPT
            For Cc = 1 To UBound(strati)
                If strati(Cc).TipoTerr = 2 Or strati(Cc).TipoTerr = 3 Then '(Incoerente o Pseudo Incoerente)
                    RigaT = RigaT + 1
                    Tavola(RigaT + 1, 1) = Parentesi(strati(Cc).Id, ax.ir(128582)) & ax.ir(128600) & strati(Cc).Descrizione
                    Tavola(RigaT + 1, 2) = strati(Cc).NsptMedio

                    Tavola(RigaT + 1, 3) = Formatta(strati(Cc).z, ax.ir(128621))

                    Tavola(RigaT + 1, 4) = Format(CDbl(TCMo(1, 1, Cc)) * UnitUser.Fat_M, ax.ir(128476))


                    ' A zero in the second or third Mo entry prints the ax.ir(129545) text instead
                    ' of a formatted number. The first and fourth entries are always formatted,
                    ' zero included.
                    If (CDbl(TCMo(2, 1, Cc)) = 0.0) Then
                        Tavola(RigaT + 1, 5) = ax.ir(129545)
                    Else
                        Tavola(RigaT + 1, 5) = Format(CDbl(TCMo(2, 1, Cc)) * UnitUser.Fat_M, ax.ir(128476))

                    End If

                    If (CDbl(TCMo(3, 1, Cc)) = 0.0) Then
                        Tavola(RigaT + 1, 6) = ax.ir(129545)
                    Else
                        Tavola(RigaT + 1, 6) = Format(CDbl(TCMo(3, 1, Cc)) * UnitUser.Fat_M, ax.ir(128476))
                    End If

                    Tavola(RigaT + 1, 7) = Format(CDbl(TCMo(4, 1, Cc)) * UnitUser.Fat_M, ax.ir(128476))


                End If
            Next
            TxInserisciTabella(TXTR, Tavola, CInt(SRB_Fill), cStyle, 0, False)

        End If

        If Module_Setup.SetParamPrint.Correlaz_Coesivi_Ey = 1 Then
            ' Only two TCEY entries are shown. Both are scaled by UnitUser.Fat_M like the Mo
            ' values.
            Call Coesivi_Calcolo_Ey(strati, Method_Ey.Tutti)

            StampaF(TXTR, ax.ir(128565), True, False)


            Stringa = Lr(436, "") & ax.ir(128590) & UnitUser.Lm.ToString & ax.ir(128565)
            StampaF(TXTR, Stringa, False, False)

            ' Unlike the Cu and Mo grids, the Ey grid's corner cell gets ax.ir(128590) instead of
            ' an empty string.
            ReDim Tavola(1 + Nstrati + 1, 5)
            Tavola(1, 1) = ax.ir(128590)
            Tavola(1, 2) = IntestazioneNSPT
            Tavola(1, 3) = Lr(728, "") & ax.ir(128588)
            Tavola(1, 4) = TCEY(1, 2, 1)
            Tavola(1, 5) = TCEY(2, 2, 1)

            RigaT = 0
            'TABELLA DEL NUMERO DI COLPI NSPT
            For Cc = 1 To UBound(strati)
                If strati(Cc).TipoTerr = 2 Or strati(Cc).TipoTerr = 3 Then '(Incoerente o Pseudo Incoerente)
                    RigaT = RigaT + 1
                    Tavola(RigaT + 1, 1) = Parentesi(strati(Cc).Id, ax.ir(128582)) & ax.ir(128600) & strati(Cc).Descrizione
                    Tavola(RigaT + 1, 2) = strati(Cc).NsptMedio

                    Tavola(RigaT + 1, 3) = Formatta(strati(Cc).z, ax.ir(128621))

                    Tavola(RigaT + 1, 4) = Format(CDbl(TCEY(1, 1, Cc)) * UnitUser.Fat_M, ax.ir(128476))

                    Tavola(RigaT + 1, 5) = Format(CDbl(TCEY(2, 1, Cc)) * UnitUser.Fat_M, ax.ir(128476))

                End If
            Next

            TxInserisciTabella(TXTR, Tavola, CInt(SRB_Fill), cStyle, 0, False)

        End If


        If Module_Setup.SetParamPrint.Correlaz_Coesivi_CAGI = 1 Then
            ' AGI results are stored on each stratum's P_Coesivi. The value and its correlation
            ' name are copied as they are, with no unit factor or formatting.
            Call Coesivi_Calcolo_AGI(strati)


            StampaF(TXTR, ax.ir(128565), True, False)

            Stringa = Lr(438, "") & ax.ir(128565)
            StampaF(TXTR, Stringa, False, False)

            ' Both branches size the grid identically; SceltaParametri only decides whether
            ' TableStyleCell becomes 13 or 0.
            If SceltaParametri Then
                TableStyleCell = 13
                ReDim Tavola(1 + Nstrati + 1, 5)
            Else
                TableStyleCell = 0
                ReDim Tavola(1 + Nstrati + 1, 5)
            End If
            Tavola(1, 1) = ""
            Tavola(1, 2) = IntestazioneNSPT
            Tavola(1, 3) = Lr(728, "") & ax.ir(128588)
            Tavola(1, 4) = Lr(729, "")
            Tavola(1, 5) = Lr(435, "")

            RigaT = 0
            'TABELLA DEL NUMERO DI COLPI NSPT
            For Cc = 1 To UBound(strati)
                If strati(Cc).TipoTerr = 2 Or strati(Cc).TipoTerr = 3 Then '(Incoerente o Pseudo Incoerente)

                    RigaT = RigaT + 1
                    Tavola(RigaT + 1, 1) = Parentesi(strati(Cc).Id, ax.ir(128582)) & ax.ir(128600) & strati(Cc).Descrizione
                    Tavola(RigaT + 1, 2) = strati(Cc).NsptMedio

                    Tavola(RigaT + 1, 3) = Formatta(strati(Cc).z, ax.ir(128621))
                    Tavola(RigaT + 1, 4) = (strati(Cc).P_Coesivi.Correlazione.C_AGI)
                    Tavola(RigaT + 1, 5) = (strati(Cc).P_Coesivi.C_AGI)
                End If
            Next

            TxInserisciTabella(TXTR, Tavola, CInt(SRB_Fill), cStyle, CoordY, False)

        End If

        If Module_Setup.SetParamPrint.Correlaz_Coesivi_PUV = 1 Then

            'Peso unit? per Luciani ed Eimpa
            Call Coesivi_Calcolo_PUV(strati)

            ' This PUV section and the saturated one below share the same five-column layout. They
            ' differ only in the fields read and the style chosen.
            StampaF(TXTR, ax.ir(128565), True, False)
            Stringa = Lr(434, "") & ax.ir(128565)
            StampaF(TXTR, Stringa, False, False)

            If SceltaParametri Then
                TableStyleCell = 14
                ReDim Tavola(1 + Nstrati + 1, 5)
            Else
                TableStyleCell = 0
                ReDim Tavola(1 + Nstrati + 1, 5)
            End If
            Tavola(1, 1) = ""
            Tavola(1, 2) = IntestazioneNSPT
            Tavola(1, 3) = Lr(728, "") & ax.ir(128588)
            Tavola(1, 4) = Lr(729, "")
            ' The value header reuses the caption text Lr(434) followed by the UnitUser.LP unit
            ' label.
            Tavola(1, 5) = Lr(434, "") & ax.ir(128565) & UnitUser.LP

            RigaT = 0
            'TABELLA DEL NUMERO DI COLPI NSPT
            For Cc = 1 To UBound(strati)
                If strati(Cc).TipoTerr = 2 Or strati(Cc).TipoTerr = 3 Then '(Incoerente o Pseudo Incoerente)

                    RigaT = RigaT + 1
                    Tavola(RigaT + 1, 1) = Parentesi(strati(Cc).Id, ax.ir(128582)) & ax.ir(128600) & strati(Cc).Descrizione
                    Tavola(RigaT + 1, 2) = strati(Cc).NsptMedio

                    Tavola(RigaT + 1, 3) = Formatta(strati(Cc).z, ax.ir(128621))
                    Tavola(RigaT + 1, 4) = (strati(Cc).P_Coesivi.Correlazione.PUV)

                    ' A zero PUV prints the ax.ir(129545) text. Otherwise it is scaled by
                    ' UnitUser.Fat_P: 18 with a factor of 1 prints as 18 in the shared pattern.
                    If (strati(Cc).P_Coesivi.PUV = 0.0) Then
                        Tavola(RigaT + 1, 5) = ax.ir(129545)
                    Else
                        Tavola(RigaT + 1, 5) = Formatta((UnitUser.Fat_P * strati(Cc).P_Coesivi.PUV), ax.ir(128476))
                    End If

                End If
            Next
            TxInserisciTabella(TXTR, Tavola, CInt(SRB_Fill), cStyle, CoordY, False)

        End If


        'Peso Unit? per Saturo FraeseEimpa
        If Module_Setup.SetParamPrint.Correlaz_Coesivi_PUVSaturo = 1 Then
            ' This section fills and reads PUV_Saturo with its correlation name PUVSATURO.
            ' SceltaParametri selects style 90.
            Call Coesivi_Calcolo_PUVSATURO(strati)


            StampaF(TXTR, ax.ir(128565), True, False)
            Stringa = Lr(526, "") & ax.ir(128565)
            StampaF(TXTR, Stringa, False, False)

            ' The ReDim and the style assignment appear in opposite order in the two branches, but
            ' the outcome is the same as in the PUV section: a five-column grid.
            If SceltaParametri = True Then
                TableStyleCell = 90
                ReDim Tavola(1 + Nstrati + 1, 5)
            Else
                ReDim Tavola(1 + Nstrati + 1, 5)
                TableStyleCell = 0
            End If

            Tavola(1, 1) = ""
            Tavola(1, 2) = IntestazioneNSPT
            Tavola(1, 3) = Lr(728, "") & ax.ir(128588)
            Tavola(1, 4) = Lr(729, "")
            Tavola(1, 5) = Lr(526, "") & ax.ir(128565) & UnitUser.LP

            RigaT = 0
            'TABELLA DEL NUMERO DI COLPI NSPT
            For Cc = 1 To UBound(strati)
                If strati(Cc).TipoTerr = 2 Or strati(Cc).TipoTerr = 3 Then '(Incoerente o Pseudo Incoerente)

                    RigaT = RigaT + 1
                    Tavola(RigaT + 1, 1) = Parentesi(strati(Cc).Id, ax.ir(128582)) & ax.ir(128600) & strati(Cc).Descrizione
                    Tavola(RigaT + 1, 2) = strati(Cc).NsptMedio

                    Tavola(RigaT + 1, 3) = Formatta(strati(Cc).z, ax.ir(128621))
                    Tavola(RigaT + 1, 4) = (strati(Cc).P_Coesivi.Correlazione.PUVSATURO)
                    If strati(Cc).P_Coesivi.PUV_Saturo = 0.0 Then
                        Tavola(RigaT + 1, 5) = ax.ir(129545)
                    Else
                        Tavola(RigaT + 1, 5) = Formatta((UnitUser.Fat_P * strati(Cc).P_Coesivi.PUV_Saturo), ax.ir(128476))
                    End If
                End If
            Next

            TxInserisciTabella(TXTR, Tavola, CInt(SRB_Fill), cStyle, 0, False)

        End If

        ' This section is gated by Correlaz_Incoerenti_Velocita and reads each stratum's
        ' P_Incoerenti fields. It is still filled by Coesivi_Calcolo_Velocity and filtered on
        ' TipoTerr 2 or 3.
        If Module_Setup.SetParamPrint.Correlaz_Incoerenti_Velocita = 1 Then 'Schmetrmann
            Call Coesivi_Calcolo_Velocity(strati)

            StampaF(TXTR, ax.ir(128565), True, False)

            ' Lr(431) receives ax.ir(129687) as its second argument rather than the empty string
            ' used elsewhere. The same call builds the value header, with ax.ir(129743) appended.
            Stringa = Lr(431, ax.ir(129687))
            StampaF(TXTR, Stringa, False, False)

            If SceltaParametri Then
                TableStyleCell = 54
                ReDim Tavola(1 + Nstrati + 1, 5)
            Else
                TableStyleCell = 0
                ReDim Tavola(1 + Nstrati + 1, 5)
            End If
            Tavola(1, 1) = ""
            Tavola(1, 2) = IntestazioneNSPT
            Tavola(1, 3) = Lr(728, "") & ax.ir(128588)
            Tavola(1, 4) = Lr(729, "")
            Tavola(1, 5) = Lr(431, ax.ir(129687)) & ax.ir(129743)

            RigaT = 0
            'TABELLA DEL NUMERO DI COLPI NSPT
            For Cc = 1 To UBound(strati)
                If strati(Cc).TipoTerr = 2 Or strati(Cc).TipoTerr = 3 Then '(Incoerente o Pseudo Incoerente)

                    RigaT = RigaT + 1
                    Tavola(RigaT + 1, 1) = Parentesi(strati(Cc).Id, ax.ir(128582)) & ax.ir(128600) & strati(Cc).Descrizione
                    Tavola(RigaT + 1, 2) = strati(Cc).NsptMedio
                    Tavola(RigaT + 1, 3) = Formatta(strati(Cc).z, ax.ir(128621))
                    Tavola(RigaT + 1, 4) = (strati(Cc).P_Incoerenti.Correlazione.Velocita_Onde)
                    ' Velocity values are copied without unit scaling or formatting.
                    Tavola(RigaT + 1, 5) = (strati(Cc).P_Incoerenti.Velocita_Onde)
                End If
            Next

            ' Each table is inserted right after its caption, so the order of tables in the
            ' document follows the order of the flag checks.
            TxInserisciTabella(TXTR, Tavola, CInt(SRB_Fill), cStyle, 0, False)

        End If

    End Sub
End Module
