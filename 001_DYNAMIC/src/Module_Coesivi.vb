' Estimates parameters of cohesive soil layers from SPT blow counts: undrained cohesion Cu,
' Young's modulus, oedometric modulus, cone resistance, unit weights, a consistency class and
' shear-wave velocity. Each single-formula function takes a blow count, or a dynamic resistance
' for Sunda, plus a group selector. Most of them round to three decimals and return 0 when the
' selector matches no case. The Coesivi_Calcolo_* routines walk a layer array from index 1 to its
' upper bound and write the chosen result and a correlation text into each layer's P_Coesivi. With
' the Tutti choice they instead fill the module arrays TCU, TCMo or TCEY, so every method can be
' compared layer by layer; Coesivi_Calolo_Cu_Step makes the same choice for a single point.
Option Explicit On
Imports System.Math
Imports DYNAMIC.Main_Mod
Imports DYNAMIC.Module_ValR
Imports DYNAMIC.Module_Incoerenti
Imports DYNAMIC.ax

Module Module_Coesivi

    ''' <summary>
    ''' Tutti makes Coesivi_Calcolo_Cu fill TCU with the eleven single methods instead of writing to
    ''' the layers; Coesivi_Calolo_Cu_Step has no Tutti case.
    ''' </summary>
    Public Enum Method_Cu
        TERZAGHIPECK = 1
        SUNDA = 2
        Sanglerat = 3
        TERZAGHI_PECK_1948 = 4
        USDMSM = 5
        Schmertmann_1975 = 6
        Fletcher_1965 = 7
        Houston_1960 = 8
        Shioi_Fukui_1982 = 9
        Begemann = 10
        De_Beer = 11
        Tutti = 12
    End Enum
    ''' <summary>
    ''' Tutti makes Coesivi_Calcolo_Mo fill TCMo with the four single methods instead of writing to
    ''' the layers.
    ''' </summary>
    Public Enum Method_Mo
        Stroud_Butler_1975 = 1
        Vesic_1970 = 2
        Trofimenkov_1974 = 3
        Buisman_Sanglerat = 4
        Tutti = 5
    End Enum
    ''' <summary>
    ''' Tutti makes Coesivi_Calcolo_Ey fill TCEY with both methods instead of writing to the layers.
    ''' </summary>
    Public Enum Method_Ey
        Schultze = 1
        Appollonia = 2
        Tutti = 3
    End Enum
    Public Enum Method_Qc
        Robertson_1983 = 1
    End Enum

    ''' <summary>
    ''' Filled only by the Tutti branches and indexed (method row, 1 = value converted to text, 2 =
    ''' correlation text, layer). Index 0 of each dimension stays unused, and rows follow the order
    ''' of the Case branches, e.g. TCU row 3 is Terzaghi-Peck 1948.
    ''' </summary>
    Public TCU(,,) As String
    Public TCMo(,,) As String
    Public TCEY(,,) As String

    'Calcola coesione non drenata- Argille di bassa plasticità(Cl) Schmertmann 1975
    Function CU_Schmertmann(ByRef NsptMedio As Single, ByRef TipoArgilla As Short) As Single
        ' N at or below zero skips the calculation and returns 0, as does any group other than 1
        ' or 2. Group 1 is a power law and group 2 is 0.07 per blow, so N=10 gives about 0.981 or
        ' 0.7.
        Dim CUSCHM As Single, rr As Single
        ' Gruppo 1: argilla poco organica molto sovraconsolidata
        ' Gruppo 2: Argilla poco organica o limosa ; ghiaia sabbiosa consolidata
        If NsptMedio > 0 Then
            Select Case TipoArgilla
                Case 1
                    rr = 0.0954980215 * NsptMedio ^ 1.011870209
                Case 2
                    rr = 0.7 * NsptMedio * 0.1
            End Select
            CUSCHM = Round(rr, 3)
        End If
        CU_Schmertmann = CUSCHM
    End Function

    'Calcola coesione non drenata- Terzaghi e Peck1948
    Function Cu_TerZaghiPecK(ByRef NsptMedio As Single, ByRef TipoArgilla As Short) As Single
        ' Group 1 switches coefficient at N=8, and 8 itself takes the higher 1.35: N=6 gives
        ' 1.25*6*0.1/2=0.375 and N=10 gives 0.675. An unknown group returns 0, and N is not
        ' checked for sign.
        Dim CU_TP As Single, rr As Single
        Select Case TipoArgilla
            ' Gruppo 1: Argille limose sabbiose
            Case 1
                ' Nspt <8  Argille poco o mediamente consolidate
                If NsptMedio < 8 Then
                    rr = 1.25 * NsptMedio * 0.1 / 2
                    ' Nspt >8 Argille molto consolidate
                Else
                    rr = 1.35 * NsptMedio * 0.1 / 2
                End If
                ' Gruppo 2: Argille limose
            Case 2
                rr = 1.35 * NsptMedio * 0.1 / 2
                ' Gruppo 3: Argille molli
            Case 3
                rr = 1.45 * NsptMedio * 0.1 / 2
                ' Gruppo 4:Torba
            Case 4
                rr = 2 * NsptMedio * 0.1 / 2
        End Select
        CU_TP = Round(rr, 3)
        Cu_TerZaghiPecK = CU_TP
    End Function

    ''' <summary>
    ''' Sorts N into six bands with inclusive upper bounds 2, 4, 8, 15 and 30, so N=30 lands in the
    ''' fifth band and 30.5 in the sixth. CC receives a consistency text and Ci a cohesion text,
    ''' which callers convert or store as is. A NaN N matches no band and leaves both strings as
    ''' they were passed in.
    ''' </summary>
    Sub CuConsist_TerZaghiPecK(ByRef Nsptm As Single, ByRef CC As String, ByRef Ci As String)

        'COESIONE QUALITATIVA
        If Nsptm <= 2 Then
            CC = Lr(3099, ir(57743))
            Ci = ir(57731)
        ElseIf Nsptm <= 4 Then
            CC = Lr(3100, ir(57756))
            Ci = ir(57750)
        ElseIf Nsptm <= 8 Then
            CC = Lr(3101, ir(57772))
            Ci = ir(57804)
        ElseIf Nsptm <= 15 Then
            CC = Lr(3102, ir(57854))
            Ci = ir(57842)
        ElseIf Nsptm <= 30 Then
            CC = Lr(3103, ir(58883))
            Ci = ir(58924)
        ElseIf Nsptm > 30 Then
            CC = Lr(3104, ir(59913))
            Ci = ir(58953)
        End If

    End Sub

    'Calcola coesione non drenata- Sanglerat
    Function Cu_Sanglerat(ByRef NsptMedio As Single, ByRef TipoArgilla As Short) As Single
        ' Group 1 divides N by 0.8 and has no lower clamp, so N=10 gives (15.625-1)/15=0.975 while
        ' N=0 gives -0.067. Groups 2 to 4 are linear; N=10 gives 1.25, 1.0 and 0.665.
        Dim CUSang As Single, rr As Single
        'Cond_NONO STRATIFICAZIONE GHIAIE O SABBIE MOLTO COMPATTE
        'Per prova SPT Argilla medio-molle: Cu= 25.0 + qu/2 Kpa -> Cu= (2.5*σNp-1)/15
        ' Ver.3 del file Funz_Sanglerat_Consistenza.txt: cu= qu/2 e qu=2.5*σNp
        ' Qu= (45*σNp-18)/8 Kg/cmq ....Qu= (112.5*σNp -45)/20 tonn/mq
        Select Case TipoArgilla
            Case 1
                rr = (2.5 * NsptMedio / 0.8 * 0.5 - 1) / 15
            Case 2
                rr = 2.5 * NsptMedio * 0.1 / 2
            Case 3
                rr = 2 * NsptMedio * 0.1 / 2
            Case 4
                rr = 1.33 * NsptMedio * 0.1 / 2
        End Select
        CUSang = Round(rr, 3)
        Cu_Sanglerat = CUSang
    End Function

    'Calcola coesione non drenata- USDM-SM
    Function Cu_USDMSM(ByRef Nsptmed As Single, ByRef TipoArgilla As Short) As Single
        Dim CUUN As Single, rr As Single
        ' Quadratic fits halved to give cohesion; for N=10, groups 1, 2 and 3 give 0.4, 0.747 and
        ' 1.25. Group 2 keeps a small intercept, so N=0 still yields about 0.005.
        Select Case TipoArgilla
            Case 1
                rr = (0.0825 * Nsptmed - 0.00025 * Nsptmed ^ 2) / 2
            Case 2
                rr = (0.1484703059 * Nsptmed + 0.0092981404) / 2
            Case 3
                rr = (0.2616550117 * Nsptmed - 0.0011655012 * Nsptmed ^ 2) / 2
        End Select
        CUUN = Round(rr, 3)
        Cu_USDMSM = CUUN
    End Function

    ''' <summary>
    ''' Takes a dynamic resistance rather than a blow count and applies the divisors and factors
    ''' listed below. Rds=30 with group 3 gives 30*0.45/15=0.9; both callers pass group 3.
    ''' </summary>
    Function Cu_SUNDA(ByRef Rds As Single, ByRef TipoArgilla As Short) As Single
        'Calcola coesione non drenata- Sunda
        'MARCELLO SUNDA (1983) - Numero di colpi,pressione laterale ed Angolo d’attrito
        Dim cu_sun As Single, rr As Single
        'CU = (DRS/15)*0.5 per Limo argilloso
        'CU = (DRS/20)*0.45 per Argilla medio Plastica
        'CU = (DRS/15)*0.45 per Argilla plastica
        'CU = (DRS/20)*0.5 per Argilla Molto Plastica
        Select Case TipoArgilla
            Case 1
                rr = Rds * 0.5 / 15
            Case 2
                rr = Rds * 0.45 / 20
            Case 3
                rr = Rds * 0.45 / 15
            Case 4
                rr = Rds * 0.5 / 20
        End Select
        cu_sun = Round(rr, 3)
        Cu_SUNDA = cu_sun
    End Function


    'Calcola coesione non drenata- Fletcher1965
    Function Cu_Fletcher(ByRef NsptMedio As Single) As Single
        Dim cu_fl As Single
        ' The quadratic is halved, so N=10 gives (1.8444-0.0741)/2=0.885. The negative N^2 term
        ' makes the curve peak near N=124 and fall after it.
        cu_fl = Round(CSng((0.1844444444 * NsptMedio - 0.0007407407 * NsptMedio ^ 2) / 2), 3)
        Cu_Fletcher = cu_fl
    End Function

    'Calcola coesione non drenata Houston (1960)
    Function Cu_Houston(ByRef NsptMedio As Single) As Single
        Dim cu_Hs As Single
        ' N=10 gives (0.1264+1.3841+0.889)/2=1.2. The constant keeps the result positive at N=0,
        ' where it is about 0.44.
        cu_Hs = Round(CSng((0.0012636166 * NsptMedio ^ 2 + 0.1384095861 * NsptMedio + 0.889) / 2), 3)
        Cu_Houston = cu_Hs
    End Function

    'Calcola coesione non drenata- ShioiFukui1982
    Function Cu_ShioiFukui(ByRef NsptMedio As Single, ByRef TipoArgilla As Short) As Single
        ' Groups 1 and 2 halve their factor while groups 3 and 4 do not, so N=10 gives 0.25, 0.5,
        ' 0.5 and 1.0; callers use group 3.
        Dim Cu_SH As Single, rr As Single
        ' (Sabbia molto compressibile) Cu = N_spt * 0.05
        Select Case TipoArgilla
            Case 1
                rr = NsptMedio * 0.05 / 2
            Case 2
                rr = NsptMedio * 0.1 / 2
            Case 3
                ' (Argille teneri o debolmente cementato)
                rr = 0.05 * NsptMedio
            Case 4
                'Torba
                rr = 0.1 * NsptMedio
        End Select

        Cu_SH = Round(rr, 3)
        Cu_ShioiFukui = Cu_SH
    End Function

    'Calcola coesione non drenata - Begemann
    Function Cu_Begemann(ByRef Nsptm As Single, ByRef Gamma As Single, ByRef Profstrato As Single) As Single
        ' The overburden Gamma*Profstrato is subtracted from 2.5*N before dividing by 14. N=10,
        ' Gamma=1.9 and depth 3 give 19.3/14=1.379.
        Dim Cub As Single, rr As Single
        'cu= (2.5*Nsptm - gamma*prof.medio dello strato )/14
        ' 1kat = 10 kPa
        rr = (2.5 * Nsptm - Gamma * Profstrato) / 14
        ' Negative results are clamped to zero: N=2, Gamma=2 and depth 5 give (5-10)/14, so the
        ' function returns 0.
        If rr < 0 Then rr = 0
        Cub = Round(rr, 3)
        Cu_Begemann = Cub
    End Function

    'Calcola coesione non drenata DeBeer (1965)
    Function Cu_DeBeer(ByRef Nsptm As Single) As Single
        Dim Cud As Single
        'Cu in kg/cm^2
        Cud = Round(CSng(2.5 * Nsptm / 20), 3)
        Cu_DeBeer = Cud
    End Function

    'Modulo di Young
    Function E_Schultze(ByRef Nspt As Single, ByRef TipoArgilla As Short) As Single
        ' The two groups differ only in the sign of 24.4, so their results are always 48.8 apart;
        ' N=10 gives 94.6 or 143.4. The layer routine always passes group 1.
        Dim ee As Single, rr As Single
        Select Case TipoArgilla
            Case 1
                rr = 4 + 11.5 * Nspt - 24.4
            Case 2
                rr = 4 + 11.5 * Nspt + 24.4
        End Select

        ee = Round(rr, 3)
        E_Schultze = ee
    End Function
    Function E_Apollonia(ByRef Nsptm As Single) As Single
        Dim ee As Single
        ' Modulo di Young Non drenato kg/cmq
        ee = 10 * Nsptm
        E_Apollonia = ee
    End Function
    Function Qc_Robertson(ByRef Nsptm As Single, ByRef TipoArgilla As Short) As Single
        ' Group 2, which Coesivi_Calcolo_Qc uses, gives 2*N and group 1 gives 1.5*N, so N=10 gives
        ' 20 or 15.
        Dim qc As Single, rr As Single
        Select Case TipoArgilla
            Case 1
                rr = 15 * Nsptm * 0.1
            Case 2
                rr = 20 * Nsptm * 0.1
        End Select
        qc = Round(rr, 3)
        Qc_Robertson = qc
    End Function

    Function Mo_StroudButler(ByRef Nsptmx As Single, ByRef TipoArgilla As Short) As Single
        ' Linear in N: N=10 gives 45.88 for group 1, the only group the layer routine passes, or
        ' 61.18 for group 2.
        Dim mo As Single, rr As Single
        'GRUPPO 1: ARGILLE RICCHE IN SOSTANZE ORGANICHE -TORBA
        'GRUPPO 2: ARGILLE MEDIE E TENERI E LIMI
        Select Case TipoArgilla
            Case 1
                rr = 4.588 * Nsptmx
            Case 2
                rr = 6.118 * Nsptmx
        End Select
        mo = Round(rr, 3)
        Mo_StroudButler = mo
    End Function

    'Modulo Edometrico VESIC (1970)
    Function Mo_Vesic(ByRef NsptMedio As Single, ByRef TipoArgilla As Short) As Single
        Dim Mo_v As Single, rr As Single
        'GRUPPO 1: ARGILLE RICCHE IN SOSTANZE ORGANICHE –TORBA –
        'Mo = 9 * N_spt
        'GRUPPO 2: ARGILLE MEDIE E TENERI E LIMI 
        'Mo = 15 * N_spt  

        Select Case TipoArgilla
            Case 1
                ' A value is produced only below N=6, e.g. N=5 with group 2 gives 75. N of 6 or
                ' more returns 0.
                If NsptMedio < 6 Then
                    rr = 9 * NsptMedio
                Else
                    rr = 0
                End If
            Case 2
                If NsptMedio < 6 Then
                    rr = 15 * NsptMedio
                Else
                    rr = 0
                End If
        End Select
        Mo_v = Round(rr, 3)
        Mo_Vesic = Mo_v
    End Function

    'Modulo Edometrico Trofimenkov
    Function Mo_Trofimenkov(ByRef Nspt As Single) As Single
        Dim Mo_T As Single
        Mo_T = Round(CSng(10.1993861743 * Nspt + 1.7919939598), 3)
        Mo_Trofimenkov = Mo_T
    End Function

    'Modulo Edometrico Buisman-Sanglerat
    Function Mo_Buisman(ByRef Nspt As Single, ByRef TipoArgilla As Short) As Single
        Dim Mo_b As Single, rr As Single
        Select Case TipoArgilla
            Case 1
                ' The factor changes just past N=10, so group 1 gives 125 at N=10 but 110 at N=11.
                ' Group 2 rises from 50 at N=10 to 82.5 at N=11.
                If Nspt <= 10 Then
                    rr = 2.5 * Nspt * 5
                Else
                    rr = 2.5 * Nspt * 4
                End If
            Case 2
                If Nspt <= 10 Then
                    rr = 2.5 * Nspt * 2
                Else
                    rr = 2.5 * Nspt * 3
                End If
        End Select
        Mo_b = Round(rr, 3)
        Mo_Buisman = Mo_b
    End Function

    'Tipo Argilla
    Function ClassificazioneAGI(ByRef NsptMedio As Single) As String
        ' Uses the same six bands and inclusive bounds as CuConsist_TerZaghiPecK; the empty start
        ' value is returned only for a NaN N.
        Dim CC As String
        CC = ""
        If NsptMedio <= 2 Then
            CC = ir(59941)
        ElseIf NsptMedio <= 4 Then
            CC = ir(59973)
        ElseIf NsptMedio <= 8 Then
            CC = ir(60011)
        ElseIf NsptMedio <= 15 Then
            CC = ir(60022)
        ElseIf NsptMedio <= 30 Then
            CC = ir(60038)
        ElseIf NsptMedio > 30 Then
            CC = ir(60052)
        End If
        ClassificazioneAGI = CC
    End Function
    
    Sub Coesivi_Calcolo_PesoVolume_Bowles(Nspt As Single, ByRef Gamma As Single, ByRef gammaSat As Single)
        ' Both weights come from the same N. The saturated weight is raised to the unit weight if
        ' it falls below it, so the pair cannot invert.
        Gamma = C_Gamma(Nspt)
        gammaSat = C_GammaSaturo(Nspt)
        If gammaSat < Gamma Then gammaSat = Gamma
    End Sub
    Function C_GammaSaturo(ByRef N_spt As Single) As Single
        Dim gamma As Single, gamma_s As Single
        gamma = C_Gamma(N_spt)
        ' Two reciprocal-linear fits split at N=18: N=10 gives 1/0.5198=1.92 and N=20 gives
        ' 1/0.4777=2.09. A result below the unit weight is replaced by 1.1 times that weight, then
        ' capped at 2.5 and rounded to two decimals.
        If N_spt < 18 Then
            gamma_s = (1 / (0.54495978 - 0.0025127675 * N_spt))
        Else
            If N_spt >= 18 Then gamma_s = (1 / (0.59002154 - 0.0056149725 * N_spt))
        End If
        If gamma_s < gamma Then gamma_s = gamma * 1.1
        If gamma_s > 2.5 Then gamma_s = 2.5
        C_GammaSaturo = Round(gamma_s, 2)
    End Function
    Function C_Gamma(ByRef NsptMedio As Single) As Single
        Dim gamma
        ' Cubic fit in N, capped at 2.5 and rounded to two decimals, with no lower bound; N=10
        ' gives 1.3937+0.9187-0.4067+0.0062=1.91.
        gamma = (1.39365065 + 0.0918651 * NsptMedio - 0.004067463 * NsptMedio ^ 2 + 0.0000062004017 * NsptMedio ^ 3)
        If gamma > 2.5 Then gamma = 2.5
        C_Gamma = CType(System.Math.Round(gamma, 2), Single)
    End Function
    Sub Coesivi_Calcolo_PUVSATURO(ByRef strati() As Strato)
        Dim i As Single, v As Single
        ' Index 0 of the layer array is skipped. Every layer from 1 to the upper bound gets the
        ' saturated weight and its correlation text.
        For i = 1 To UBound(strati)
            v = C_GammaSaturo(strati(i).NsptMedio)
            strati(i).P_Coesivi.PUV_Saturo = v
            strati(i).P_Coesivi.Correlazione.PUVSATURO = ir(60333)
        Next
    End Sub
    Sub Coesivi_Calcolo_PUV(ByRef strati() As Strato)
        Dim i As Single, v As Single
        ' Same 1-based walk as the saturated version, storing the unit weight from C_Gamma.
        For i = 1 To UBound(strati)
            v = C_Gamma(strati(i).NsptMedio)
            strati(i).P_Coesivi.PUV = v
            strati(i).P_Coesivi.Correlazione.PUV = ir(60344)
        Next
    End Sub
    Sub Coesivi_Calcolo_AGI(ByRef strati() As Strato)
        Dim i As Single
        ' Stores the consistency class from ClassificazioneAGI for every layer from index 1.
        For i = 1 To UBound(strati)
            strati(i).P_Coesivi.C_AGI = ClassificazioneAGI(strati(i).NsptMedio)
            strati(i).P_Coesivi.Correlazione.C_AGI = ir(60357)
        Next
    End Sub
    Sub Coesivi_Calcolo_Ey(ByRef strati() As Strato, ByRef Method As Method_Ey)
        Dim i As Single

        ' A single method overwrites each layer's Ey and correlation text. Tutti writes only TCEY
        ' and leaves the layers unchanged, and Schultze always runs with group 1.
        Select Case Method

            Case Method_Ey.Schultze
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Ey = E_Schultze(strati(i).NsptMedio, 1)
                    strati(i).P_Coesivi.Correlazione.Ey = ir(60375)
                Next

            Case Method_Ey.Appollonia
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Ey = E_Apollonia(strati(i).NsptMedio)
                    strati(i).P_Coesivi.Correlazione.Ey = ir(60398)
                Next

            Case Method_Ey.Tutti
                ' ReDim discards earlier contents and sizes rows 1-2, columns 1-2 and one slot per
                ' layer; numeric results become text when stored.
                ReDim TCEY(2, 2, UBound(strati))
                For i = 1 To UBound(strati)
                    TCEY(1, 1, i) = E_Schultze(strati(i).NsptMedio, 1)
                    TCEY(1, 2, i) = ir(60375)
                    TCEY(2, 1, i) = E_Apollonia(strati(i).NsptMedio)
                    TCEY(2, 2, i) = ir(60398)
                Next
        End Select
    End Sub

    Sub Coesivi_Calcolo_Mo(ByRef strati() As Strato, ByRef Method As Method_Mo)
        Dim i As Single
        ' Stroud-Butler and Buisman run with group 1 and Vesic with group 2, so Vesic yields 0 for
        ' any layer with N of 6 or more.
        Select Case Method

            Case Method_Mo.Stroud_Butler_1975
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Mo = Mo_StroudButler(strati(i).NsptMedio, 1)
                    strati(i).P_Coesivi.Correlazione.Mo = ir(60402)
                Next

            Case Method_Mo.Vesic_1970
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Mo = Mo_Vesic(strati(i).NsptMedio, 2)
                    strati(i).P_Coesivi.Correlazione.Mo = ir(59660)
                Next

            Case Method_Mo.Trofimenkov_1974
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Mo = Mo_Trofimenkov(strati(i).NsptMedio)
                    strati(i).P_Coesivi.Correlazione.Mo = ir(61086)
                Next
            Case Method_Mo.Buisman_Sanglerat
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Mo = Mo_Buisman(strati(i).NsptMedio, 1)
                    strati(i).P_Coesivi.Correlazione.Mo = ir(61111)
                Next
            Case Method_Mo.Tutti
                ' Rows 1 to 4 follow the order of the single cases, and ReDim discards any earlier
                ' TCMo content.
                ReDim TCMo(4, 2, UBound(strati))
                For i = 1 To UBound(strati)
                    TCMo(1, 1, i) = Mo_StroudButler(strati(i).NsptMedio, 1)
                    TCMo(1, 2, i) = ir(60402)
                    TCMo(2, 1, i) = Mo_Vesic(strati(i).NsptMedio, 2)
                    TCMo(2, 2, i) = ir(59660)
                    TCMo(3, 1, i) = Mo_Trofimenkov(strati(i).NsptMedio)
                    TCMo(3, 2, i) = ir(61086)
                    TCMo(4, 1, i) = Mo_Buisman(strati(i).NsptMedio, 1)
                    TCMo(4, 2, i) = ir(61111)

                Next

        End Select
    End Sub

    Sub Coesivi_Calcolo_Qc(ByRef strati() As Strato, ByRef Method As Method_Qc)
        Dim i As Single

        ' Only Robertson exists and runs with group 2, so each layer's Qc becomes 2*N. Any other
        ' value leaves the layers untouched.
        Select Case Method
            Case Method_Qc.Robertson_1983
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Qc = Qc_Robertson(strati(i).NsptMedio, 2)
                    strati(i).P_Coesivi.Correlazione.Qc = ir(61186)
                Next
        End Select

    End Sub

    ''' <summary>
    ''' Single-point counterpart of Coesivi_Calcolo_Cu that returns the cohesion and its correlation
    ''' text through Cu and CorCu. Gamma and z are used only by Begemann and Rds only by Sunda.
    ''' Tutti or an unknown method leaves Cu and CorCu unchanged, and the group numbers match the
    ''' layer version.
    ''' </summary>
    Sub Coesivi_Calolo_Cu_Step(ByRef Nspt As Single, ByRef Gamma As Single, ByRef z As Single, ByRef Method As Method_Cu, ByRef Cu As Single, ByRef CorCu As String, ByRef Rds As Single)
        Dim cuTesto As String = ""
        Dim consistenza As String = ""

        Select Case Method
            Case Method_Cu.TERZAGHIPECK
                Cu = Cu_TerZaghiPecK(Nspt, 1)
                CorCu = ir(61218)

            Case Method_Cu.Sanglerat
                Cu = Cu_Sanglerat(Nspt, 2)
                CorCu = ir(61236)

            Case Method_Cu.TERZAGHI_PECK_1948
                ' The consistency text is discarded; only the cohesion text set by
                ' CuConsist_TerZaghiPecK is converted to a number.
                CuConsist_TerZaghiPecK(Nspt, consistenza, cuTesto)
                Cu = ValR(cuTesto)
                CorCu = ir(61258)

            Case Method_Cu.USDMSM
                    Cu = Cu_USDMSM(Nspt, 1)
                    CorCu = ir(61269)

            Case Method_Cu.Schmertmann_1975
                    Cu = CU_Schmertmann(Nspt, 1)
                    CorCu = ir(61289)

            Case Method_Cu.SUNDA
                    Cu = Cu_SUNDA(Rds, 3)
                    CorCu = ir(61373)

            Case Method_Cu.Fletcher_1965
                    Cu = Cu_Fletcher(Nspt)
                    CorCu = ir(37555) & Lr(3080, ir(37281))

            Case Method_Cu.Houston_1960
                    Cu = Cu_Houston(Nspt)
                    CorCu = ir(37336)

            Case Method_Cu.Shioi_Fukui_1982
                    Cu = Cu_ShioiFukui(Nspt, 3)
                    CorCu = ir(39471)

            Case Method_Cu.Begemann
                    Cu = Cu_Begemann(Nspt, Gamma, z)
                    CorCu = ir(39482)

            Case Method_Cu.De_Beer
                    Cu = Cu_DeBeer(Nspt)
                    CorCu = ir(39549)


        End Select
    End Sub

    Sub Coesivi_Calcolo_Cu(ByRef strati() As Strato, ByRef Method As Method_Cu)
        Dim cuTesto As String = ""
        Dim consistenza As String = ""

        Dim i As Single
        ' Each single case overwrites Cu and the correlation text for every layer from index 1.
        ' Sunda reads the layer's dynamic resistance instead of N, and Begemann reads the layer's
        ' assigned unit weight and depth z.
        Select Case Method
            Case Method_Cu.TERZAGHIPECK
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = Cu_TerZaghiPecK(strati(i).NsptMedio, 1)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(39613)
                Next

            Case Method_Cu.Sanglerat
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = Cu_Sanglerat(strati(i).NsptMedio, 2)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40474)
                Next

            Case Method_Cu.TERZAGHI_PECK_1948
                For i = 1 To UBound(strati)
                    CuConsist_TerZaghiPecK(strati(i).NsptMedio, consistenza, cuTesto)
                    ' Cu is taken from the text Ci set by CuConsist_TerZaghiPecK, converted with
                    ' ValR as in the step version.
                    strati(i).P_Coesivi.Cu = ValR(cuTesto)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40577)
                Next

            Case Method_Cu.USDMSM
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = Cu_USDMSM(strati(i).NsptMedio, 1)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40646)
                Next

            Case Method_Cu.Schmertmann_1975
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = CU_Schmertmann(strati(i).NsptMedio, 1)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40715)
                Next

            Case Method_Cu.SUNDA
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = Cu_SUNDA(strati(i).ResDinamicaM, 3)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40796)
                Next

            Case Method_Cu.Fletcher_1965
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = Cu_Fletcher(strati(i).NsptMedio)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40818) & Lr(3080, ir(40856))
                Next

            Case Method_Cu.Houston_1960
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = Cu_Houston(strati(i).NsptMedio)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40885)
                Next

            Case Method_Cu.Shioi_Fukui_1982
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = Cu_ShioiFukui(strati(i).NsptMedio, 3)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40923)
                Next

            Case Method_Cu.Begemann
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = Cu_Begemann(strati(i).NsptMedio, strati(i).GammaAssegnato, strati(i).z)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40936)
                Next

            Case Method_Cu.De_Beer
                For i = 1 To UBound(strati)
                    strati(i).P_Coesivi.Cu = Cu_DeBeer(strati(i).NsptMedio)
                    strati(i).P_Coesivi.Correlazione.CorCu = ir(40948)
                Next
            Case Method_Cu.Tutti
                ' Rows 1 to 11 follow the order of the single cases, and ReDim discards any
                ' earlier TCU content.
                ReDim TCU(11, 2, UBound(strati))
                For i = 1 To UBound(strati)
                    TCU(1, 1, i) = Cu_TerZaghiPecK(strati(i).NsptMedio, 1)
                    TCU(1, 2, i) = ir(39613)

                    TCU(2, 1, i) = Cu_Sanglerat(strati(i).NsptMedio, 2)
                    TCU(2, 2, i) = ir(40474)

                    CuConsist_TerZaghiPecK(strati(i).NsptMedio, consistenza, cuTesto)
                    ' Unlike the other rows, row 3 stores the cohesion text from
                    ' CuConsist_TerZaghiPecK directly, without a ValR conversion.
                    TCU(3, 1, i) = cuTesto
                    TCU(3, 2, i) = ir(40577)

                    TCU(4, 1, i) = Cu_USDMSM(strati(i).NsptMedio, 1)
                    TCU(4, 2, i) = ir(40646)

                    TCU(5, 1, i) = CU_Schmertmann(strati(i).NsptMedio, 1)
                    TCU(5, 2, i) = ir(40715)

                    TCU(6, 1, i) = Cu_SUNDA(strati(i).ResDinamicaM, 3)
                    TCU(6, 2, i) = ir(40796)

                    TCU(7, 1, i) = Cu_Fletcher(strati(i).NsptMedio)
                    TCU(7, 2, i) = ir(40818) & Lr(3080, ir(40856))

                    TCU(8, 1, i) = Cu_Houston(strati(i).NsptMedio)
                    TCU(8, 2, i) = ir(40885)

                    TCU(9, 1, i) = Cu_ShioiFukui(strati(i).NsptMedio, 3)
                    TCU(9, 2, i) = ir(40923)

                    TCU(10, 1, i) = Cu_Begemann(strati(i).NsptMedio, strati(i).GammaAssegnato, strati(i).z)
                    TCU(10, 2, i) = ir(40936)

                    TCU(11, 1, i) = Cu_DeBeer(strati(i).NsptMedio)
                    TCU(11, 2, i) = ir(40948)
                Next

        End Select
    End Sub
    Sub Coesivi_Calcolo_Velocity(ByRef strati() As Strato)
        Dim i As Single
        Dim z As Single
        ' Reads strati(i-1), so the first layer takes its top depth from index 0. The depth passed
        ' is the layer's midpoint, e.g. a previous z of 2 and a current z of 6 give 4. This loop
        ' uses NsptMedioC, not NsptMedio.
        For i = 1 To UBound(strati)
            z = (strati(i - 1).z + (strati(i).z - strati(i - 1).z) * 0.5)
            strati(i).P_Coesivi.Velocita_Onde = IVelocitaondeTaglio(strati(i).NsptMedioC, z, 1).x
            strati(i).P_Coesivi.Correlazione.Velocita_Onde = ir(40109) & Lr(591, ir(40138))
        Next
    End Sub

End Module
