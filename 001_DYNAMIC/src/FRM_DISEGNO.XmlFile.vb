' Writes the strata of the record selected by Main_Mod.Provacorrente to the file the caller names,
' line by line through a VB file number. CreaFileXML first checks the instrument's Passo, then
' picks the strata list that matches TipoElaborazione. It writes a fixed header with SiglaProva,
' Data, the first vertex, Prof and PreseFalda, then groups consecutive strata that share an Id
' into blocks. Each block lists the positive values gathered for its rows in ten sections, after
' unit conversion through Main_Mod.Conversion. CstrR is a shared string helper that uses no form
' state.
Imports Dormeto.Converter
Imports TXTextControl



Partial Friend Class FRM_DISEGNO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NomeFile is opened for Output, so an existing file is overwritten. The method reads Main_Mod
    ''' state but does not change it, except for filling in a null Data.
    ''' </summary>
    Public Sub CreaFileXML(ByRef NomeFile As String)
        ' A failing statement is skipped and execution goes on, except for errors from opening,
        ' writing or closing the file, which end the export and reach the caller.
        On Error GoTo ErrEsporta
        Dim exEsporta As Exception
        Dim stratiProva As Main_Mod.Strato()
        Dim ns As Short
        Dim pp As Short
        Dim k As Short
        Dim lp As Short, lpSTR As Single
        Dim Pass As Single
        Dim id As Short
        Dim i, J As Short
        Dim valori(,) As Single
        Dim IDP As Short
        Dim Passato As Boolean
        Dim Spessore, SommaTratti As Single
        Dim d As Short

        id = Main_Mod.Provacorrente
        IDP = Main_Mod.Find_Strumento(id)

        If Main_Mod.Strumenti(IDP).Passo <= 0 Then
            Call Module_MsgBox.GMsgBox(Lr(852, ax.ir(34342)), vbInformation, Nothing)
            Exit Sub
        End If
        Pass = Strumenti(IDP).Passo
        ' For example, a Prof of 10 with a Passo of 20 gives 10 * 100 / 20 = 50.
        ns = System.Math.Round(Main_Mod.ProvaX(id).Prof * 100 / Pass)


        ' FreeFile returns a file number that is not in use, so pp does not clash with other files
        ' open in the program.
        pp = FreeFile()


        ' A null Data is replaced with today's date, both for the header line and in the stored
        ' record.
        If Main_Mod.ProvaX(id).Data Is System.DBNull.Value Then Main_Mod.ProvaX(id).Data = Today

        Call FileOpen(pp, NomeFile, OpenMode.Output)

        ' Only TipoElaborazione values 0 and 1 load strata. Any other value leaves this
        ' one-element array, so k is 0.
        ReDim stratiProva(0)
        If Main_Mod.ProvaX(id).TipoElaborazione = 0 Then
            ReDim stratiProva(0 To Main_Mod.ProvaX(id).strati.GetUpperBound(0))
            Call Array.Copy(Main_Mod.ProvaX(id).strati, stratiProva, Main_Mod.ProvaX(id).strati.Length)
        ElseIf Main_Mod.ProvaX(id).TipoElaborazione = 1 Then
            ReDim stratiProva(0 To Main_Mod.ProvaXPasso(id).strati.GetUpperBound(0))
            Call Array.Copy(Main_Mod.ProvaXPasso(id).strati, stratiProva, Main_Mod.ProvaXPasso(id).strati.Length)
        End If

        ' k is the last index of the strata. Index 0 only provides the starting z for the first
        ' thickness, so rows 1 to k are the ones exported.
        k = UBound(stratiProva)

        Call PrintLine(pp, ax.ir(34392))
        Call PrintLine(pp, ax.ir(34417))
        Call PrintLine(pp, ax.ir(34741), Main_Mod.ProvaX(id).SiglaProva, ax.ir(35593))
        Call PrintLine(pp, ax.ir(35784), Main_Mod.ProvaX(id).Data, ax.ir(34894))
        Call PrintLine(pp, ax.ir(34881), Main_Mod.ProvaX(id).Vert(0).x, ax.ir(34921))
        Call PrintLine(pp, ax.ir(34947), Main_Mod.ProvaX(id).Vert(0).Y, ax.ir(34967))
        Call PrintLine(pp, ax.ir(34986))
        Call PrintLine(pp, ax.ir(35007))
        Call PrintLine(pp, ax.ir(34995))
        Call PrintLine(pp, ax.ir(35013))
        Call PrintLine(pp, ax.ir(35054))
        Call PrintLine(pp, Main_Mod.ProvaX(id).Prof)
        Call PrintLine(pp, ax.ir(35067))
        Call PrintLine(pp, ax.ir(36100))
        ' CInt rounds before Abs is applied, so -3.6 is written as 4. Because CInt uses banker's
        ' rounding, 2.5 is written as 2.
        Call PrintLine(pp, System.Math.Abs(CInt(Main_Mod.ProvaX(id).PreseFalda)))
        Call PrintLine(pp, ax.ir(36145))
        Call PrintLine(pp, ax.ir(45807))
        Call PrintLine(pp, ax.ir(45837))
        Call PrintLine(pp, ax.ir(46832))
        Call PrintLine(pp, ax.ir(47719))
        Call PrintLine(pp, ax.ir(47751))

        lp = -1

        ' The loop runs one step past k so that the last group is written on the extra pass. For
        ' example, with Ids 5,5,7,7 at rows 1 to 4, rows 1 and 2 are collected. At i = 3 the Id
        ' change writes the group with Id 5, and at i = 5 the group with Id 7 is written and the
        ' loop exits.
        For i = 1 To k + 1
            Passato = False
            If i = 1 Then
                lp = stratiProva(i).Id
                lpSTR = 0
                ReDim valori(k, 10)
            End If
            If i <= k Then
                ' A group break is detected before row i is added to valori. The block written
                ' next therefore covers only the previous rows, and row i starts the new group.
                Passato = (stratiProva(i).Id <> lp)
                If Passato Then    'sono su un nuovo strato
                    lp = stratiProva(i).Id
                End If
            End If
            ' d is the last row of the group that just ended. Its Descrizione and PathRetini label
            ' the block.
            d = i - 1

            If Passato Or (i = k + 1) Then
                Call PrintLine(pp, ax.ir(47767))
                Call PrintLine(pp, ax.ir(34741), stratiProva(d).Descrizione, ax.ir(35593))
                Call PrintLine(pp, ax.ir(34995), stratiProva(d).Descrizione, ax.ir(35013))
                ' SommaTratti is the total thickness of the group. For example, z values of 0, 1.5
                ' and 4 at rows 0 to 2 give 1.5 + 2.5 = 4.
                Call PrintLine(pp, ax.ir(47778), CStr(SommaTratti), ax.ir(47798))
                Call PrintLine(pp, ax.ir(47817), stratiProva(d).PathRetini, ax.ir(47869))
                Call PrintLine(pp, ax.ir(47858))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(47922))
                Call PrintLine(pp, ax.ir(47974))
                Call PrintLine(pp, ax.ir(47987))
                Call PrintLine(pp, ax.ir(48034))
                ' lpSTR counts the rows collected for the group. Only values above zero are
                ' written, so fields set to 0 for a given TipoTerr are left out.
                For J = 1 To lpSTR
                    If valori(J, 1) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 1), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(47607))
                Call PrintLine(pp, ax.ir(47974))
                Call PrintLine(pp, ax.ir(49048))
                Call PrintLine(pp, ax.ir(48034))
                For J = 1 To lpSTR
                    If valori(J, 2) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 2), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(49095))
                Call PrintLine(pp, ax.ir(49149))
                Call PrintLine(pp, ax.ir(41689))
                Call PrintLine(pp, ax.ir(48034))
                For J = 1 To lpSTR
                    If valori(J, 3) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 3), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(42947))
                Call PrintLine(pp, ax.ir(42001))
                Call PrintLine(pp, ax.ir(42064))
                Call PrintLine(pp, ax.ir(48034))
                For J = 1 To lpSTR
                    If valori(J, 4) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 4), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(44732))
                Call PrintLine(pp, ax.ir(42001))
                Call PrintLine(pp, ax.ir(44789))
                Call PrintLine(pp, ax.ir(48034))
                For J = 1 To lpSTR
                    If valori(J, 5) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 5), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(44843))
                Call PrintLine(pp, ax.ir(44878))
                Call PrintLine(pp, ax.ir(44059))
                Call PrintLine(pp, ax.ir(48034))
                For J = 1 To lpSTR
                    If valori(J, 6) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 6), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(86946))
                Call PrintLine(pp, ax.ir(44878))
                Call PrintLine(pp, ax.ir(94461))
                Call PrintLine(pp, ax.ir(48034))
                For J = 1 To lpSTR
                    If valori(J, 7) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 7), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(90558))
                Call PrintLine(pp, ax.ir(91727))
                Call PrintLine(pp, ax.ir(91759))
                Call PrintLine(pp, ax.ir(48034))
                For J = 1 To lpSTR
                    If valori(J, 8) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 8), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(91834))
                Call PrintLine(pp, ax.ir(91727))
                Call PrintLine(pp, ax.ir(91841))
                Call PrintLine(pp, ax.ir(48034))
                For J = 1 To lpSTR
                    If valori(J, 9) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 9), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(47934))
                Call PrintLine(pp, ax.ir(92354))
                Call PrintLine(pp, ax.ir(92404))
                Call PrintLine(pp, ax.ir(72324))
                Call PrintLine(pp, ax.ir(48034))
                For J = 1 To lpSTR
                    If valori(J, 10) > 0 Then Call PrintLine(pp, ax.ir(48055), valori(J, 10), ax.ir(48067))
                Next
                Call PrintLine(pp, ax.ir(47482))
                Call PrintLine(pp, ax.ir(47581))
                Call PrintLine(pp, ax.ir(72372))
                Call PrintLine(pp, ax.ir(72418))

                ' The totals and valori are reset after each block so the next group starts empty.
                ' valori is sized by k, so it can hold every row even if all rows form a single
                ' group.
                SommaTratti = 0
                lpSTR = 0

                ReDim valori(k, 10)
                ' On the extra pass there is no row k + 1 to read, so the loop has to stop before
                ' the thickness step.
                If i = k + 1 Then Exit For
            End If


            ' Thickness is the difference from the previous row's z, so rows are expected in depth
            ' order. For example, z values of 2.0 and 3.5 give 1.5.
            Spessore = stratiProva(i).z - stratiProva(i - 1).z
            SommaTratti = SommaTratti + Spessore
            lpSTR = lpSTR + 1

            ' valori columns are 1 and 2 for unit weights converted to kN/m³, 3 for friction
            ' angle, 4 for cohesive Cu, 5 for rock Cu, 6 and 7 for moduli converted to kN/m², 8
            ' for Poisson, 9 for NsptMedio and 10 for Densita. A TipoTerr outside 1 to 3 leaves
            ' the row at zero, so it adds thickness but prints no values.
            Select Case stratiProva(i).TipoTerr

                Case 2 'coesione
                    valori(lpSTR, 1) = Main_Mod.Conversion.SdMetricConvert_Weigth(stratiProva(i).P_Coesivi.PUV, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)
                    valori(lpSTR, 2) = Main_Mod.Conversion.SdMetricConvert_Weigth(stratiProva(i).P_Coesivi.PUV_Saturo, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)
                    valori(lpSTR, 3) = 0
                    valori(lpSTR, 5) = 0
                    ' Cohesive Cu goes to column 4, while rock Cu goes to column 5. Each block
                    ' keeps the two in separate sections.
                    valori(lpSTR, 4) = Main_Mod.Conversion.SdMetricConvert_Pressure(ValR(stratiProva(i).P_Coesivi.Cu), ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)
                    valori(lpSTR, 6) = Main_Mod.Conversion.SdMetricConvert_Pressure(stratiProva(i).P_Coesivi.Ey, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)
                    valori(lpSTR, 7) = Main_Mod.Conversion.SdMetricConvert_Pressure(stratiProva(i).P_Coesivi.Mo, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)
                    valori(lpSTR, 8) = 0
                    valori(lpSTR, 9) = stratiProva(i).NsptMedio
                    valori(lpSTR, 10) = 0

                Case 1 'incoerente
                    valori(lpSTR, 1) = Main_Mod.Conversion.SdMetricConvert_Weigth(stratiProva(i).P_Incoerenti.Peso_unita_di_volume, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)
                    valori(lpSTR, 2) = Main_Mod.Conversion.SdMetricConvert_Weigth(stratiProva(i).P_Incoerenti.Peso_unita_di_volume_Saturo, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)
                    valori(lpSTR, 3) = ValR(stratiProva(i).P_Incoerenti.Angolo_Attrito)
                    valori(lpSTR, 4) = 0
                    valori(lpSTR, 5) = 0
                    valori(lpSTR, 6) = Main_Mod.Conversion.SdMetricConvert_Pressure(stratiProva(i).P_Incoerenti.Modulo_Young, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)
                    valori(lpSTR, 7) = Main_Mod.Conversion.SdMetricConvert_Pressure(stratiProva(i).P_Incoerenti.Modulo_Edometrico, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)
                    valori(lpSTR, 8) = stratiProva(i).P_Incoerenti.Modulo_Poisson
                    valori(lpSTR, 9) = stratiProva(i).NsptMedio
                    valori(lpSTR, 10) = stratiProva(i).P_Incoerenti.Densita

                ' Rock rows take their weights and moduli from P_Incoerenti but their Cu from
                ' P_Coesivi.
                Case 3 'litoide - roccia
                    valori(lpSTR, 1) = Main_Mod.Conversion.SdMetricConvert_Weigth(stratiProva(i).P_Incoerenti.Peso_unita_di_volume, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)
                    valori(lpSTR, 2) = Main_Mod.Conversion.SdMetricConvert_Weigth(stratiProva(i).P_Incoerenti.Peso_unita_di_volume_Saturo, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)
                    valori(lpSTR, 3) = ValR(stratiProva(i).P_Incoerenti.Angolo_Attrito)
                    valori(lpSTR, 5) = Main_Mod.Conversion.SdMetricConvert_Pressure(ValR(stratiProva(i).P_Coesivi.Cu), ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)
                    valori(lpSTR, 4) = 0
                    valori(lpSTR, 6) = Main_Mod.Conversion.SdMetricConvert_Pressure(stratiProva(i).P_Incoerenti.Modulo_Young, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)
                    valori(lpSTR, 7) = Main_Mod.Conversion.SdMetricConvert_Pressure(stratiProva(i).P_Incoerenti.Modulo_Edometrico, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)
                    valori(lpSTR, 8) = stratiProva(i).P_Incoerenti.Modulo_Poisson
                    valori(lpSTR, 9) = stratiProva(i).NsptMedio
                    valori(lpSTR, 10) = stratiProva(i).P_Incoerenti.Densita

            End Select
        Next
        ' These closing lines are written once, after all blocks.
        Call PrintLine(pp, ax.ir(72459))
        Call PrintLine(pp, ax.ir(72098))

        ' Exit Sub keeps normal execution from falling into the error handler below.
        Call FileClose(pp)
        Exit Sub

ErrEsporta:
        exEsporta = Err.GetException()
        If TypeOf exEsporta Is System.IO.IOException OrElse TypeOf exEsporta Is System.UnauthorizedAccessException Then
            ' The file is closed before the exception is rethrown, so file number pp is released
            ' even when the export fails.
            Call FileClose(pp)
            Throw exEsporta
        End If
        Resume Next


    End Sub
    ''' <summary>
    ''' Returns VV with every occurrence of one fixed text replaced by another. An empty value gives
    ''' an empty string, and any exception during the replacement also gives an empty string. VV is
    ''' passed ByRef but is never assigned.
    ''' </summary>
    Public Shared Function CstrR(ByRef VV As Object) As String
        Dim A As String = ""
        Try
            ' Len of Nothing is 0, so a missing value skips Replace and A stays empty.
            If Len(VV) > 0 Then A = Replace(VV, ax.ir(73113), ax.ir(65559))
        Catch ex As Exception
            A = ""
        End Try
        Return A

    End Function

End Class
