' Writes a report section of correlation tables into a TextControl document, one table per
' parameter switched on in SetParamPrint, covering the layers whose TipoTerr is 1 or 3. Each
' section follows the same order: run the matching Incoerenti_Calcolo_* routine on strati so that
' the per-layer values and correlation arrays are filled, print a heading and insert a bookmark,
' build a string grid V with a heading row and one row per qualifying layer, then pass it to
' TxInserisciTabella. The counter w is shared across sections, so successive tables get increasing
' values for the fifth argument unless SceltaParametri fixes that value. strati is read from index
' 1, so element 0 never reaches a table.
Imports TXTextControl


Partial Module Module_Report

    '## Tabelle del Report


    '****************************************************************************
    'Tabella 7 Autori Incoerenti
    '****************************************************************************
    Public Sub TAutori_INCOERENTI(ByRef strati() As Strato, ByRef Jprova As Int16, ByRef PreseFalda As Boolean, ByRef accelerazione As Single, ByRef TXTR As TextControl, ByRef SceltaParametri As Boolean, ByRef TablecolorHeading As Int32, ByRef TableStyleCell As Int16, ByRef TablecolorBack As Int32, ByRef IntestazioneNSPT As String)
        ' Any runtime error in the sub, including errors inside the called routines or an index
        ' past the bounds of V, is skipped and execution continues with the next statement instead
        ' of leaving the sub.
        On Error Resume Next
        ' s counts the qualifying layers written so far and picks the grid row. i walks strati. w
        ' carries the running value from which each table's ris is derived.
        Dim Xcell As Int16, Ycell As Int16, s As Int16, S1 As String, ris As Int16, i As Int16, w As Int16
        ' The Int32 colour is widened into a Long and passed, together with StyleCell, to every
        ' TxInserisciTabella call below.
        Dim colorbackHead As Long = TablecolorHeading
        Dim StyleCell As Int16 = TableStyleCell

        ' Ycell is read after this call and sizes every grid below. When it comes back zero the
        ' sub returns before printing anything, not even the group title. Xcell is not used
        ' afterwards.
        NumLayerType(strati, Xcell, Ycell)
        If Ycell = 0 Then
            Exit Sub
        End If

        ' Starting value for the table counter, offset by the test number. For Jprova = 2 it is
        ' 500 + 130 = 630, so the first table gets ris = 630 + 2 = 632, the next 634, and so on,
        ' each step adding Jprova.
        w = 500 + (Jprova - 1) * 130

        ' Prints the title for the whole group of tables in two calls, the first with the second
        ' flag True. Every sub-section below repeats this two-call pattern for its own heading.
        StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
        StampaF(TXTR, Lr(609, "") & ax.ir(118544), False, False, 0, 0)

        '***Corelazioni per Terreni incoerenti  
        'Densità relativa
        '****************
        Dim V(,) As String, corr As Boolean

        ' Relative density table. The calculation must run first with every method, so that TIDE
        ' holds a heading in (k,2,1) and a value in (k,1,i) for each layer i and for each of the
        ' four methods k read below.
        If SetParamPrint.Correlaz_Incoerenti_Dr = 1 Then
            Incoerenti_Calcolo_Dr(strati, MethodI_Densita.Tutti)

            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(428, "") & ax.ir(118544)
            ' The bookmark name is the heading text with the appended ax.ir(118544) piece removed,
            ' so the name and the printed heading differ only by that suffix. The same recipe is
            ' used in the later sections.
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            ' Advances the shared counter so this table's ris differs from the previous one. The
            ' value persists in w for the next section.
            ris = w + Jprova
            w = ris
            ' The upper bound of the first dimension is Ycell + 1. Row 1 is the heading and rows 2
            ' to Ycell + 1 take one qualifying layer each, so Ycell must be at least the number of
            ' layers with TipoTerr 1 or 3. Row 0 and column 0 are not filled here. This grid has
            ' seven columns: label, NSPT, depth and the four method results.
            ReDim V(1 + Ycell - 1 + 1, 7)
            ' The label column has no heading, in every table.
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = TIDE(1, 2, 1)
            V(1, 5) = TIDE(2, 2, 1)
            V(1, 6) = TIDE(3, 2, 1)
            V(1, 7) = TIDE(4, 2, 1)

            s = 0
            ' Only layers with TipoTerr 1 or 3 get a row, and s is reset above so each table
            ' numbers its rows from 2 regardless of gaps in strati. For example, if layers 1 and 3
            ' qualify and layer 2 does not, layer 1 fills row 2 and layer 3 fills row 3, while
            ' TIDE is still read at the layer's own index i.
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    ' The first cell joins the layer Id, passed through Parentesi, with the layer
                    ' description. Every table builds this cell the same way.
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    ' Depth z is formatted with the same format string in every table.
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = TIDE(1, 1, i)
                    V(s + 1, 5) = TIDE(2, 1, i)
                    V(s + 1, 6) = TIDE(3, 1, i)
                    V(s + 1, 7) = TIDE(4, 1, i)
                End If
            Next i
            ' Writes the finished grid into the document. The last argument is False for every
            ' table in this sub.
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)
        End If

        '***Corelazioni per Terreni incoerenti  
        'Angolo di attrito interno FI
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Fi = 1 Then
            ' Friction-angle table. It is filled after the calculation for all methods, so that
            ' TIFI holds eleven method headings and eleven values per layer.
            Incoerenti_Calcolo_FI(strati, MethodI_Fi.Tutti)

            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(730, "") & ax.ir(118544)
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)


            ris = w + Jprova
            w = ris
            ' Fifteen columns: label, NSPT, depth, NsptMedioC, and the eleven method results in
            ' columns 5 to 15.
            ReDim V(1 + Ycell - 1 + 1, 15)
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = TIFI(1, 2, 1)
            V(1, 6) = TIFI(2, 2, 1)
            V(1, 7) = TIFI(3, 2, 1)
            V(1, 8) = TIFI(4, 2, 1)
            V(1, 9) = TIFI(5, 2, 1)
            V(1, 10) = TIFI(6, 2, 1)
            V(1, 11) = TIFI(7, 2, 1)
            V(1, 12) = TIFI(8, 2, 1)
            V(1, 13) = TIFI(9, 2, 1)
            V(1, 14) = TIFI(10, 2, 1)
            V(1, 15) = TIFI(11, 2, 1)
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    ' This column, and the same column in the later tables, shows NsptMedioC
                    ' beside the NsptMedio in column 2.
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    V(s + 1, 5) = TIFI(1, 1, i)
                    V(s + 1, 6) = TIFI(2, 1, i)
                    V(s + 1, 7) = TIFI(3, 1, i)
                    V(s + 1, 8) = TIFI(4, 1, i)
                    V(s + 1, 9) = TIFI(5, 1, i)
                    V(s + 1, 10) = TIFI(6, 1, i)
                    V(s + 1, 11) = TIFI(7, 1, i)
                    V(s + 1, 12) = TIFI(8, 1, i)
                    V(s + 1, 13) = TIFI(9, 1, i)
                    V(s + 1, 14) = TIFI(10, 1, i)
                    V(s + 1, 15) = TIFI(11, 1, i)
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)

        End If

        '***Corelazioni per Terreni incoerenti  
        'EY young modulous
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Ey = 1 Then
            ' Young's modulus table. Headings come from TIEY(k,2,1) and values from TIEY(k,1,i)
            ' for five methods, so the calculation has to run first.
            Incoerenti_Calcolo_Ey(strati, MethodI_Ey.Tutti)

            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            ' The heading carries the user's unit label UnitUser.Lm, matching the UnitUser.Fat_M
            ' factor applied to the values below.
            S1 = Lr(436, "") & ax.ir(118706) & UnitUser.Lm & ax.ir(118544)
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            ris = w + Jprova
            w = ris
            ReDim V(1 + Ycell - 1 + 1, 9)
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = TIEY(1, 2, 1)
            V(1, 6) = TIEY(2, 2, 1)
            V(1, 7) = TIEY(3, 2, 1)
            V(1, 8) = TIEY(4, 2, 1)
            V(1, 9) = TIEY(5, 2, 1)

            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    ' Stored values are multiplied by UnitUser.Fat_M before formatting, so the
                    ' table shows them in the user's units. For instance, a factor of 10 turns a
                    ' stored 12.5 into 125 before Formatta.
                    V(s + 1, 5) = Formatta(UnitUser.Fat_M * TIEY(1, 1, i), ax.ir(118744))
                    V(s + 1, 6) = Formatta(UnitUser.Fat_M * TIEY(2, 1, i), ax.ir(118744))
                    V(s + 1, 7) = Formatta(UnitUser.Fat_M * TIEY(3, 1, i), ax.ir(118744))
                    V(s + 1, 8) = Formatta(UnitUser.Fat_M * TIEY(4, 1, i), ax.ir(118744))
                    V(s + 1, 9) = Formatta(UnitUser.Fat_M * TIEY(5, 1, i), ax.ir(118744))
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)
        End If

        '***Corelazioni per Terreni incoerenti  
        'MO Compressibilita
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Mo = 1 Then
            ' Compressibility table with four methods in TIMo. It follows the same pattern as the
            ' Young's modulus table, including the Fat_M scaling and the Lm unit in the heading.
            Incoerenti_Calcolo_Mo(strati, MethodI_Mo.Tutti)

            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(427, "") & ax.ir(118706) & UnitUser.Lm & ax.ir(118544)
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            ris = w + Jprova
            w = ris
            ReDim V(1 + Ycell - 1 + 1, 8)
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = TIMo(1, 2, 1)
            V(1, 6) = TIMo(2, 2, 1)
            V(1, 7) = TIMo(3, 2, 1)
            V(1, 8) = TIMo(4, 2, 1)
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    V(s + 1, 5) = Formatta(UnitUser.Fat_M * TIMo(1, 1, i), ax.ir(118744))
                    V(s + 1, 6) = Formatta(UnitUser.Fat_M * TIMo(2, 1, i), ax.ir(118744))
                    V(s + 1, 7) = Formatta(UnitUser.Fat_M * TIMo(3, 1, i), ax.ir(118744))
                    V(s + 1, 8) = Formatta(UnitUser.Fat_M * TIMo(4, 1, i), ax.ir(118744))
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)
        End If

        '***Corelazioni per Terreni incoerenti  
        'A.G.I.
        '****************
        If SetParamPrint.Correlaz_Incoerenti_CAGI = 1 Then
            ' From here on, most sections show, for each layer, the name of the chosen correlation
            ' in column 5 and the resulting value in column 6. Both are read from P_Incoerenti
            ' after the calculation has stored them.
            Incoerenti_Calcolo_AGI(strati)
            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(438, "") & ax.ir(118544)
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            ' When SceltaParametri is True the table gets the fixed value 19 and w is not
            ' advanced; otherwise the counter steps as above. Both branches size V the same way.
            ' With Jprova = 2 and every table on, the counter tables get Dr 632, FI 634, Ey 636,
            ' Mo 638 and later G 640, while this one gets 19, then 20, 27, 21 and so on.
            If SceltaParametri Then
                ris = 19
                ReDim V(1 + Ycell - 1 + 1, 6)
            Else
                ris = w + Jprova
                w = ris
                ReDim V(1 + Ycell - 1 + 1, 6)
            End If
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            ' Headings for the correlation-name column and the result column. These sections take
            ' their heading text through Lr, not from a correlation array.
            V(1, 5) = Lr(729, "")
            V(1, 6) = Lr(438, "")
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    ' Column 5 is the correlation name and column 6 the classification it
                    ' produced, both copied as stored.
                    V(s + 1, 5) = strati(i).P_Incoerenti.Correlazione.Classificazione_AGI
                    V(s + 1, 6) = strati(i).P_Incoerenti.Classificazione_AGI
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)
        End If

        '***Corelazioni per Terreni incoerenti  
        'Peso Terreno Incoerente Gamma
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Gamma = 1 Then
            ' Unit-weight table. The value is scaled by UnitUser.Fat_P and the heading carries
            ' UnitUser.LP, whereas the modulus tables use Fat_M and Lm.
            Incoerenti_Calcolo_PUV(strati)
            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(434, "") & ax.ir(118544)
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            ' Same choice as in the A.G.I. table, with 20 as the fixed value.
            If SceltaParametri Then
                ris = 20
                ReDim V(1 + Ycell - 1 + 1, 6)
            Else
                ris = w + Jprova
                w = ris
                ReDim V(1 + Ycell - 1 + 1, 6)
            End If
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = Lr(729, "")
            V(1, 6) = Lr(458, "") & ax.ir(118544) & UnitUser.LP
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    V(s + 1, 5) = strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume
                    V(s + 1, 6) = Formatta(UnitUser.Fat_P * strati(i).P_Incoerenti.Peso_unita_di_volume, ax.ir(118744))
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)

        End If

        '***Corelazioni per Terreni incoerenti  
        'Peso Terreno Incoerente Saturo
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Gamma_Saturo = 1 Then
            ' Saturated unit weight. It is built like the unit-weight table but from the _Saturo
            ' fields, with 27 as the fixed value when SceltaParametri is True.
            Incoerenti_Calcolo_PUV_SATURO(strati)
            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(526, "") & ax.ir(118544)
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            If SceltaParametri Then
                ris = 27
                ReDim V(1 + Ycell - 1 + 1, 6)
            Else
                ris = w + Jprova
                w = ris
                ReDim V(1 + Ycell - 1 + 1, 6)
            End If
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = Lr(729, "")
            V(1, 6) = Lr(731, "") & ax.ir(118544) & UnitUser.LP
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    V(s + 1, 5) = strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume_Saturo
                    V(s + 1, 6) = Formatta(UnitUser.Fat_P * strati(i).P_Incoerenti.Peso_unita_di_volume_Saturo, ax.ir(118744))
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)

        End If

        '***Corelazioni per Terreni incoerenti  
        'Coefficiente di Poisson
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Poisson = 1 Then
            ' Poisson's ratio table. Both the correlation name and Modulo_Poisson are copied
            ' without Formatta or unit scaling; the fixed value is 21.
            Incoerenti_Calcolo_POISSON(strati)
            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(433, "") & ax.ir(118544)
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            If SceltaParametri Then
                ris = 21
                ReDim V(1 + Ycell - 1 + 1, 6)
            Else
                ris = w + Jprova
                w = ris
                ReDim V(1 + Ycell - 1 + 1, 6)
            End If
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = Lr(729, "")
            V(1, 6) = ax.ir(117991)
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    V(s + 1, 5) = strati(i).P_Incoerenti.Correlazione.Modulo_Poisson
                    V(s + 1, 6) = strati(i).P_Incoerenti.Modulo_Poisson
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)

        End If

        '***Corelazioni per Terreni incoerenti  
        'G Modulo gibbiano
        '****************
        If SetParamPrint.Correlaz_Incoerenti_G = 1 Then
            ' G modulus table with two methods in TIG. There is no SceltaParametri branch here,
            ' so, like the Dr, FI, Ey and Mo tables, it always takes its value from the counter.
            Incoerenti_Calcolo_G(strati, MethodI_G.Tutti)

            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(432, "") & ax.ir(118706) & UnitUser.Lm & ax.ir(118544)
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            ris = w + Jprova
            w = ris
            ReDim V(1 + Ycell - 1 + 1, 6)
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = TIG(1, 2, 1)
            V(1, 6) = TIG(2, 2, 1)
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    V(s + 1, 5) = Formatta(UnitUser.Fat_M * TIG(1, 1, i), ax.ir(118744))
                    V(s + 1, 6) = Formatta(UnitUser.Fat_M * TIG(2, 1, i), ax.ir(118744))
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)
        End If

        '***Corelazioni per Terreni incoerenti  
        'VELOCITA
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Velocita = 1 Then
            ' Wave-velocity table. The heading is the Lr call alone with nothing appended, so the
            ' Replace for the bookmark name only strips that piece if it occurs in the text
            ' itself. Velocity values are converted with CStr rather than Formatta.
            Incoerenti_Calcolo_Velocity(strati)
            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(431, ax.ir(118244))
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            If SceltaParametri Then
                ris = 23
                ReDim V(1 + Ycell - 1 + 1, 6)
            Else
                ris = w + Jprova
                w = ris
                ReDim V(1 + Ycell - 1 + 1, 6)
            End If
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = Lr(729, "")
            V(1, 6) = Lr(431, ax.ir(118244)) & ax.ir(127513)
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    V(s + 1, 5) = strati(i).P_Incoerenti.Correlazione.Velocita_Onde
                    V(s + 1, 6) = CStr(strati(i).P_Incoerenti.Velocita_Onde)
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)
        End If

        '***Corelazioni per Terreni incoerenti  
        'POTENZIALE DI LIQUEFAZIONE
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Liquefazione = 1 Then

            ' The calculation receives the water-table flag, the acceleration and the N160 of test
            ' Jprova. corr is declared without a value and so starts False; the table is printed
            ' only when corr is True after this call.
            Incoerenti_Calcolo_Liquefazione(strati, PreseFalda, accelerazione, corr, ProvaX(Jprova).N160)

            ' When corr is False, no heading, bookmark or table appears, and w is not advanced, so
            ' the next counter-based ris is unaffected.
            If corr = True Then
                StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
                S1 = Lr(733, "") & ax.ir(118544)
                InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
                StampaF(TXTR, S1, False, False, 0, 0)
                If SceltaParametri Then
                    ris = 24
                    ReDim V(1 + Ycell - 1 + 1, 6)
                Else
                    ris = w + Jprova
                    w = ris
                    ReDim V(1 + Ycell - 1 + 1, 6)
                End If
                V(1, 1) = ""
                V(1, 2) = IntestazioneNSPT
                V(1, 3) = Lr(728, "") & ax.ir(118603)
                V(1, 4) = Lr(660, "")
                V(1, 5) = Lr(729, "")
                V(1, 6) = ax.ir(127630) & Lr(733, "")
                s = 0
                For i = 1 To UBound(strati)
                    If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                        s = s + 1
                        V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                        V(s + 1, 2) = CStr(strati(i).NsptMedio)
                        V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                        V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                        V(s + 1, 5) = strati(i).P_Incoerenti.Correlazione.Potenziale_LiqueFazione
                        V(s + 1, 6) = strati(i).P_Incoerenti.Potenziale_LiqueFazione
                    End If
                Next i
                TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)
            End If

        End If

        '***Corelazioni per Terreni incoerenti  
        'Ko rapporto earth 
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Ko = 1 Then

            ' Ko table. No calculation runs in this section, so Modulo_Ko and its correlation name
            ' are shown as already stored in each layer's P_Incoerenti. This heading gets no
            ' bookmark. Ko is formatted but not scaled, and its fixed value is 51.
            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(429, "") & ax.ir(118544)
            StampaF(TXTR, S1, False, False, 0, 0)
            If SceltaParametri Then
                ris = 51
                ReDim V(1 + Ycell - 1 + 1, 6)
            Else
                ris = w + Jprova
                w = ris
                ReDim V(1 + Ycell - 1 + 1, 6)
            End If
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = Lr(729, "")
            V(1, 6) = ax.ir(127931)
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    V(s + 1, 5) = strati(i).P_Incoerenti.Correlazione.Modulo_Ko
                    V(s + 1, 6) = Formatta(strati(i).P_Incoerenti.Modulo_Ko, ax.ir(118744))
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)
        End If

        '***Corelazioni per Terreni incoerenti  
        'Qc Corrected The Tip 
        '****************
        If SetParamPrint.Correlaz_Incoerenti_Qc = 1 Then
            ' Qc table. Like Ko, it relies on values already present in P_Incoerenti. Qc is scaled
            ' by UnitUser.Fat_M and the heading is suffixed with Lm; the fixed value is 52 when
            ' SceltaParametri is True.
            StampaF(TXTR, ax.ir(118544), True, False, 0, 0)
            S1 = Lr(525, "") & ax.ir(118544)
            InsertBookMark(TXTR, Replace(S1, ax.ir(118544), ""), 0)
            StampaF(TXTR, S1, False, False, 0, 0)
            If SceltaParametri Then
                ris = 52
                ReDim V(1 + Ycell - 1 + 1, 6)
            Else
                ris = w + Jprova
                w = ris
                ReDim V(1 + Ycell - 1 + 1, 6)
            End If
            V(1, 1) = ""
            V(1, 2) = IntestazioneNSPT
            V(1, 3) = Lr(728, "") & ax.ir(118603)
            V(1, 4) = Lr(660, "")
            V(1, 5) = Lr(729, "")
            V(1, 6) = ax.ir(127090) & UnitUser.Lm
            s = 0
            For i = 1 To UBound(strati)
                If strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3 Then
                    s = s + 1
                    V(s + 1, 1) = Parentesi(CStr(strati(i).Id), ax.ir(118686)) & ax.ir(118684) & strati(i).Descrizione
                    V(s + 1, 2) = CStr(strati(i).NsptMedio)
                    V(s + 1, 3) = Formatta(strati(i).z, ax.ir(118703))
                    V(s + 1, 4) = CStr(strati(i).NsptMedioC)
                    V(s + 1, 5) = strati(i).P_Incoerenti.Correlazione.Qc
                    V(s + 1, 6) = Formatta(UnitUser.Fat_M * strati(i).P_Incoerenti.Qc, ax.ir(118744))
                End If
            Next i
            TxInserisciTabella(TXTR, V, colorbackHead, StyleCell, ris, False)
        End If

    End Sub


End Module
