' Builds the report sections for one test, chosen by Jprova, into a TXTextControl document: a
' bearing-capacity text block, a liquefaction table for non-cohesive layers, a layer table with
' correlation coefficients and a per-step penetration table. Text lines go out through StampaF.
' Each table is first built as a 1-based string grid whose row 1 holds the headers, then handed to
' TxInserisciTabella with a table number. Values are read from the shared arrays Fondaz, ProvaX
' and Strumenti, and from UnitUser, so those must be filled before any of these methods is called.
Partial Module Module_Report


    ''' <summary>
    ''' Prints a heading, the foundation inputs on one line and then the computed results; it always
    ''' returns 0.
    ''' </summary>
    Function StampaCaricoLimite(ByRef Jprova As Short, ByRef TXTR As TXTextControl.TextControl) As Integer
        Dim stringa As String

        stringa = Lr(819) & Fondaz(Jprova).OutNomecorrelazione & ir(91204)
        StampaF(TXTR, stringa, True)
        stringa = ir(92421)
        StampaF(TXTR, stringa)

        ' Each Left$ trims a fixed number of trailing characters from its label, so every such
        ' label must be at least that long, or Left$ raises an error for the negative length.
        stringa = Left$(Lr(504), Len(Lr(504)) - 3) & ir(92508) & Formatx(Fondaz(Jprova).Larghezza) & ir(92536) & Left$(Lr(505), Len(Lr(505)) - 3) & ir(92508) & Formatx(Fondaz(Jprova).Immorsamento) &
       ir(92536) & Left$(Lr(506), Len(Lr(506)) - 6) & ir(92508) & Formatx(Fondaz(Jprova).PesoMedio) & ir(65734) & Left$(Lr(507), Len(Lr(507)) - 5) & ir(92508) & Formatx(Fondaz(Jprova).ProfFalda) &
       ir(92536) & Lr(800) & ir(92508) & Formatx(Fondaz(Jprova).NsptMedio) & ir(92536) & Left$(Lr(508), Len(Lr(508)) - 8) & ir(92508) & Formatx(Fondaz(Jprova).PressAmmisSub) &
       ir(65758) & Left$(Lr(509), Len(Lr(509)) - 3) & ir(92508) & Formatx(Fondaz(Jprova).QuotaRifNspt) &
       ir(92536) & Left$(Lr(510), Len(Lr(510)) - 3) & ir(92508) & Formatx(Fondaz(Jprova).SpessoreStratoCompr) & ir(92536)
        StampaF(TXTR, stringa)
        stringa = ir(92421)
        StampaF(TXTR, stringa)
        ' OutTensioneAmm is printed twice, once after each of two different labels.
        stringa = Lr(512) & ir(92508) & Formatx(Fondaz(Jprova).OutCdImmorsamento) & ir(91204) & Lr(513) & ir(92508) & Formatx(Fondaz(Jprova).OutCoeffCwFalda) & ir(91204) & Lr(514, ir(65768)) & ir(92508) & Formatx(Fondaz(Jprova).OutTensioneAmm) & ir(65817) & Lr(3053, ir(68304)) & ir(92508) & Formatx(Fondaz(Jprova).OutTensioneAmm) & ir(68366)
        StampaF(TXTR, stringa)
        ' The branch depends on whether OutTensioneAmm is numeric; in the Else branch OutCedimento
        ' is joined as it stands rather than passed through Formatx.
        If IsNumeric(Fondaz(Jprova).OutTensioneAmm) Then
            stringa = Left$(Lr(515), Len(Lr(515)) - 4) & ir(92508) & Formatx(Fondaz(Jprova).OutCedimento) & ir(68558)
        Else
            stringa = Left$(Lr(515), Len(Lr(515)) - 4) & ir(92508) & Fondaz(Jprova).OutCedimento & ir(92508) & ir(68563) & ir(91204)
        End If
        StampaF(TXTR, stringa)

        stringa = ir(92421)
        StampaF(TXTR, stringa)

        Return 0

    End Function
    ''' <summary>
    ''' Builds one row per layer whose TipoTerr is 1 or 3, for example layer types 1,2,3,3,2 give
    ''' rows 2 to 4 for layers 1, 3 and 4. NstratiIncoerenti must be at least the number of such
    ''' layers, or the row index runs past the array.
    ''' </summary>
    Public Sub Table_Liquefazione(ByRef Jprova As Short, ByRef NstratiIncoerenti As Short, ByRef TXTR As TXTextControl.TextControl, ByRef TableStyleCell As Short, ByRef TablecolorHeading As Integer)
        Dim Npos As Short
        Dim NColonne As Short
        Dim Numrighe As Short
        Dim stringa As String
        Dim NuStrato As Short
        Dim i As Short, i1 As Short
        Dim FS_Liquefa As Single
        Dim primoMessaggio As String
        Dim colore As Long
        Dim carfont As Short
        Dim tabellaS(,) As String
        colore = TablecolorHeading
        carfont = TableStyleCell
        stringa = Lr(820) + ir(67870)  '//terreni liquefacibili//
        StampaF(TXTR, stringa, True)

        stringa = ir(67901)

        ' Zero is passed as the table number to TxInserisciTabella.
        Npos = 0

        Numrighe = 1 + NstratiIncoerenti
        NColonne = 6
        ' ReDim gives bounds 0 to Numrighe and 0 to 6; index 0 is never filled, because the table
        ' is 1-based.
        ReDim tabellaS(Numrighe, NColonne)
        tabellaS(1, 1) = Lr(457)
        tabellaS(1, 2) = ir(67956) & Lr(811)
        tabellaS(1, 3) = ir(67976) & Lr(811)
        tabellaS(1, 4) = ir(67995) & Lr(811)
        tabellaS(1, 5) = ir(67984) & Lr(811)
        tabellaS(1, 6) = Lr(825)

        For NuStrato = 1 To UBound(ProvaX(Jprova).strati, 1)
            '//strati incoerenti
            If ProvaX(Jprova).strati(NuStrato).TipoTerr = 1 Or ProvaX(Jprova).strati(NuStrato).TipoTerr = 3 Then
                ' Reset for each layer, so column 6 only holds a message produced for that layer.
                primoMessaggio = ""
                i = i + 1
                ' Columns 2 to 5 get the safety factor from LiqueFazione for cases 1 to 4, in that
                ' order.
                For i1 = 1 To 4
                    LiqueFazione(Jprova, NuStrato, ProvaX(Jprova).strati(NuStrato).NsptMedio, ProvaX(Jprova).strati(NuStrato).z, i1, FS_Liquefa, stringa)
                    ' Only the first non-empty stringa among the four calls is kept; later
                    ' messages are dropped.
                    If Len(stringa) > 0 And Len(primoMessaggio) = 0 Then primoMessaggio = stringa
                    tabellaS(i + 1, i1 + 1) = FS_Liquefa
                Next i1
                tabellaS(i + 1, 1) = Lr(457) & ir(68006) & CStr(NuStrato)
                tabellaS(i + 1, 6) = primoMessaggio
            End If
        Next NuStrato

        TxInserisciTabella(TXTR, tabellaS, colore, carfont, Npos)
    End Sub
    Public Function Formatx(ByRef VV As Object) As String

        Dim Stringa As String

        'formato numerico
        Stringa = Format(VV, ir(79109))

        Return Stringa

    End Function
    ''' <summary>
    ''' Lists every layer from index 1 up with its raw readings, the soil type label, the unit
    ''' weights converted to user units, the correlation coefficient and the averaged NSPT.
    ''' </summary>
    Public Sub StampaStratigrafiaCoeffCorrelazione(ByRef Jprova As Short, ByRef strati() As Strato, ByRef TXTR As TXTextControl.TextControl, ByRef TableStyleCell As Short, ByRef TablecolorHeading As Integer)
        Dim colore As Long
        Dim carfont As Short
        Dim Npar As Short, i As Integer, Nrighe As Short
        colore = TablecolorHeading
        carfont = TableStyleCell
        Nrighe = 1 + UBound(strati)
        Npar = 11
        Dim Numerotabella As Integer
        ' The table number depends on the test, for example Jprova 2 gives 235.
        Numerotabella = 215 + Jprova * 10
        Dim TabellaZF(Nrighe, Npar) As String
        TabellaZF(1, 1) = Lr(728) & ir(75146)
        TabellaZF(1, 2) = ir(75798)
        TabellaZF(1, 3) = ir(75793) & UnitUser.Lm
        TabellaZF(1, 4) = Lr(543, ir(75820))
        TabellaZF(1, 5) = ir(75815)
        TabellaZF(1, 6) = Lr(434, ir(75828)) & ir(75841) & UnitUser.Lp
        TabellaZF(1, 7) = Lr(526, ir(75870)) & ir(75841) & UnitUser.Lp
        TabellaZF(1, 8) = Lr(3083, ir(121023)) & ir(75841) & UnitUser.Lc
        TabellaZF(1, 9) = Lr(395, ir(122826))
        TabellaZF(1, 10) = ScriviNSPT(Jprova)
        TabellaZF(1, 11) = Lr(769, ir(115337))

        For i = 1 To UBound(strati)
            ' Layer i goes to row i+1, so strati(0) is never shown.
            TabellaZF(i + 1, 1) = strati(i).z
            TabellaZF(i + 1, 2) = strati(i).NDPM
            ' Each physical value is multiplied by its UnitUser factor: Fat_M for resistance,
            ' Fat_P for unit weights and Fat_C for Sigmap.
            TabellaZF(i + 1, 3) = strati(i).ResDinamicaM * UnitUser.Fat_M
            ' Only TipoTerr 3, 2 and 1 get a label; any other value leaves column 4 unset.
            If (strati(i).TipoTerr = 3) Then
                TabellaZF(i + 1, 4) = Lr(898, ir(115384))
            ElseIf (strati(i).TipoTerr = 2) Then
                TabellaZF(i + 1, 4) = Lr(726, ir(115392))
            ElseIf (strati(i).TipoTerr = 1) Then
                TabellaZF(i + 1, 4) = Lr(727, ir(115416))
            End If

            TabellaZF(i + 1, 5) = CStr(strati(i).Clay_Fraction)
            TabellaZF(i + 1, 6) = Format(strati(i).GammaAssegnato * UnitUser.Fat_P, ir(115437))
            TabellaZF(i + 1, 7) = Format(strati(i).P_Incoerenti.GammaSaturoAssegnatoInput * UnitUser.Fat_P, ir(115437))
            TabellaZF(i + 1, 8) = Format(strati(i).Sigmap * UnitUser.Fat_C, ir(115437))
            ' The coefficient is rounded to 3 decimals, for example 0.12345 becomes 0.123.
            TabellaZF(i + 1, 9) = Math.Round(strati(i).CoefCorrelazione, 3)
            TabellaZF(i + 1, 10) = strati(i).NsptMedio
            TabellaZF(i + 1, 11) = strati(i).Descrizione
        Next

        TxInserisciTabella(TXTR, TabellaZF, colore, carfont, Numerotabella)
    End Sub

    ''' <summary>
    ''' Fills one row per penetration step with depth, blow count and the results of
    ''' ResDinamic_Pamm; with casing, an extra column shows the casing blows.
    ''' </summary>
    Public Sub Report_Immissione(ByRef Jprova As Short, ByRef TXTR As TXTextControl.TextControl, ByRef TableStyleCell As Short, ByRef TablecolorHeading As Integer)
        ' Any failing statement is skipped and the next one runs, so a bad row leaves cells empty
        ' instead of stopping the report.
        On Error Resume Next

        Dim Jstruments As Short

        Dim Pamm As Single
        Dim Jimmorsa As Single
        Dim Pq As Single, Pl As Single
        Dim Pcorr As Single
        Dim NrighePr As Short
        Dim i As Short
        Dim P As Single
        Dim lambda As Single
        Dim Nrighe As Short
        Dim NumeroTab As Short
        Dim colore As Long
        Dim carfont As Short
        Dim TabellaZF(,) As String
        ReDim TabellaZF(0, 0)
        colore = TablecolorHeading
        carfont = TableStyleCell

        Jstruments = Find_Strumento(Jprova)
        P = Strumenti(Jstruments).Passo
        Nrighe = UBound(ProvaX(Jprova).NColpi)

        ' For example Jprova 1 gives table 228; the casing branch overrides this with 0.
        NumeroTab = 218 + 10 * Jprova

        NrighePr = UBound(ProvaX(Jprova).NColpi)

        ' Resizes the casing blow array to the same upper bound as NColpi, keeping existing
        ' values, so both loops below run over the same steps.
        ReDim Preserve ProvaX(Jprova).NColpiRivestimento(NrighePr)

        ' A Rivestimento other than 0 or 1 fills neither branch, and the 0 by 0 array is still
        ' passed on.
        If Strumenti(Jstruments).Rivestimento = 0 Then
            'No rivestimento
            ReDim TabellaZF(Nrighe + 1, 7)
            TabellaZF(1, 1) = Lr(755) & ir(115444)
            TabellaZF(1, 2) = Lr(553)
            TabellaZF(1, 3) = Lr(555)
            TabellaZF(1, 4) = Lr(556) & ir(115458) & UnitUser.Lm
            TabellaZF(1, 5) = Lr(557) & ir(115458) & UnitUser.Lm
            TabellaZF(1, 6) = Lr(558) & ir(115458) & UnitUser.Lc
            TabellaZF(1, 7) = Lr(559) & ir(115458) & UnitUser.Lc


            NrighePr = UBound(ProvaX(Jprova).NColpi)
            ' A safety coefficient that is zero or negative is replaced by 20 in the shared
            ' variable itself, so later users see 20 too.
            If DatiG_Coeff_Sicurezza <= 0 Then DatiG_Coeff_Sicurezza = 20
            For i = 1 To NrighePr


                ' Depth grows with the step count, for example P = 10 and i = 3 give 0.3.
                lambda = i * P / 100 'immersione della punta
                ' The cells below read Pq, Pamm, Pl, Pcorr and Jimmorsa as they stand after this
                ' call.
                ResDinamic_Pamm(Jstruments, DatiG_Coeff_Sicurezza, lambda, NrighePr, ProvaX(Jprova).NColpi(i), Pq, Pamm, Pl, Pcorr, Jimmorsa)

                TabellaZF(i + 1, 1) = Format(lambda, ir(115484))
                TabellaZF(i + 1, 2) = CStr(ProvaX(Jprova).NColpi(i)) 'il risultato che mi serve è il numero DEI Colpi

                TabellaZF(i + 1, 3) = Format(Pq, ir(115473))

                TabellaZF(i + 1, 4) = Format((Pamm * UnitUser.Fat_M), ir(115484))
                TabellaZF(i + 1, 5) = Format((Pl * UnitUser.Fat_M), ir(115484))
                TabellaZF(i + 1, 6) = Format((Jimmorsa * UnitUser.Fat_C), ir(115484))
                TabellaZF(i + 1, 7) = Format((Pcorr * UnitUser.Fat_C), ir(115484))
            Next i
        ElseIf Strumenti(Jstruments).Rivestimento = 1 Then
            'col rivestimento
            NumeroTab = 0
            ' One more column than the branch without casing, for the casing blows in column 3.
            ReDim TabellaZF(Nrighe + 1, 8)
            TabellaZF(1, 1) = Lr(755) & ir(115444)
            TabellaZF(1, 2) = Lr(553)
            TabellaZF(1, 3) = Lr(553) & ir(115458) & Lr(383)
            TabellaZF(1, 4) = Lr(555)
            TabellaZF(1, 5) = Lr(556) & ir(115458) & UnitUser.Lm
            TabellaZF(1, 6) = Lr(557) & ir(115458) & UnitUser.Lm
            TabellaZF(1, 7) = Lr(558) & ir(115458) & UnitUser.Lc
            TabellaZF(1, 8) = Lr(559) & ir(115458) & UnitUser.Lc

            NrighePr = UBound(ProvaX(Jprova).NColpiRivestimento)
            If DatiG_Coeff_Sicurezza <= 0 Then DatiG_Coeff_Sicurezza = 20
            For i = 1 To NrighePr


                lambda = i * P / 100 'immersione della punta
                ' The calculation still uses NColpi; the casing blows are only displayed.
                ResDinamic_Pamm(Jstruments, DatiG_Coeff_Sicurezza, lambda, NrighePr, ProvaX(Jprova).NColpi(i), Pq, Pamm, Pl, Pcorr, Jimmorsa)

                TabellaZF(i + 1, 1) = Format(lambda, ir(115484))
                TabellaZF(i + 1, 2) = CStr(ProvaX(Jprova).NColpi(i)) 'il risultato che mi serve è il numero DEI Colpi
                TabellaZF(i + 1, 3) = CStr(ProvaX(Jprova).NColpiRivestimento(i))
                TabellaZF(i + 1, 4) = Format(Pq, ir(115473))

                TabellaZF(i + 1, 5) = Format((Pamm * UnitUser.Fat_M), ir(115484))
                TabellaZF(i + 1, 6) = Format((Pl * UnitUser.Fat_M), ir(115484))
                TabellaZF(i + 1, 7) = Format((Jimmorsa * UnitUser.Fat_C), ir(115484))
                TabellaZF(i + 1, 8) = Format((Pcorr * UnitUser.Fat_C), ir(115484))
            Next i


        End If


        TxInserisciTabella(TXTR, TabellaZF, colore, carfont, NumeroTab)

    End Sub
End Module
