' Estimates settlement and allowable bearing pressure of shallow footings from an average SPT blow
' count, checks a soil layer for liquefaction, and computes the allowable load of a bored pile.
' Each shallow-footing routine receives its inputs by reference and writes back a depth factor Cd,
' a water-table factor Cw, a settlement, an allowable pressure and the text in a. Most of them
' first take the net pressure, the applied pressure minus PesoMedio*Immorsamento*0.1. The Fondaz
' and FondazP arrays mirror those inputs and outputs, but the routines here take plain parameters
' and do not read the arrays. LiqueFazione alone reads shared state: the layer and groundwater
' data of ProvaX at the given index.
Option Strict Off
Option Explicit On

Module Module_PortanzaMod

    ''' <summary>
    ''' Correlation codes start at 3 and skip 18, so any mapping from these codes must use the
    ''' explicit values rather than positions.
    ''' </summary>
    Public Enum CorreLazPortanza
        TERZAGHI_PECK_1948 = 3
        Meyerhof_1965 = 4
        Bazaraa_1967 = 5
        Peck_Hanson_1974 = 6
        ''' <summary>
        ''' The eight soil-type entries from 8 to 15 match in count the eight Tipo cases that
        ''' MEIGH_HOBBS handles.
        ''' </summary>
        Meigh_Hobbs_1975 = 7
        Meigh_Hobbs_Argilla_limosa = 8
        Meigh_Hobbs_Limo_sabbioso = 9
        Meigh_Hobbs_Sabbia_fine = 10
        Meigh_Hobbs_Sabbia_medio_fine = 11
        Meigh_Hobbs_Sabbia_medio_grossolana = 12
        Meigh_Hobbs_Sabbia_grossolana = 13
        Meigh_Hobbs_Sabbia_ghiaiosa = 14
        Meigh_HobbsGhiaia_sabbiosa = 15
        De_Beer_Martens1957 = 16
        Burland_altri_1977 = 17
        LiqueFazione_Shi_Ming1982 = 19


    End Enum

    ''' <summary>
    ''' One shallow footing: the fields above the output marker match the parameters of the
    ''' settlement routines, and the Out fields receive their results.
    ''' </summary>
    Public Structure Fondazione
        Public CorrelazioneUsare As Short
        Public PressAmmisSub As Single
        Public SpessoreStratoCompr As Single
        Public QuotaRifNspt As Single
        Public Larghezza As Single
        Public Immorsamento As Single
        Public PesoMedio As Single
        Public ProfFalda As Single
        Public NsptMedio As Single
        'OUTUPT
        Public OutCdImmorsamento As Single
        Public OutCoeffCwFalda As Single
        ''' <summary>
        ''' Typed Object, so it can hold either a plain number or the composite text that BURLAND
        ''' and MEIGH_HOBBS (types 7 and 8) produce.
        ''' </summary>
        Public OutCedimento As Object
        Public OutTensioneAmm As Single
        Public OutNomecorrelazione As String
    End Structure
    ''' <summary>
    ''' Declared without bounds, so it must be ReDim'd before any element is used.
    ''' </summary>
    Public Fondaz() As Fondazione

    ''' <summary>
    ''' One pile: the P fields refer to the tip and the L fields to the shaft, matching the
    ''' parameters of QProfonde.
    ''' </summary>
    Public Structure FondazProfonde
        Public Lunghezza As Single
        Public Diametro As Single
        Public NsptMedioP As Single
        Public NsptMedioL As Single
        Public PortanzaP As Single
        Public PortanzaL As Single
        Public CoefL As Single
        Public CoefP As Single
        Public Qamm As Single
    End Structure
    Public FondazP() As FondazProfonde


    ''' <summary>
    ''' Reads two settlement values from a fixed table keyed by width and N band, and returns them
    ''' joined as text; Cd and Cw are left untouched and the allowable pressure is set to 0.
    ''' </summary>
    Public Sub BURLAND(ByRef Larghezza As Single, ByRef Immorsamento As Single, ByRef PesoMedio As Single, ByRef ProfFalda As Single, ByRef NsptMedio As Single, ByRef PressAmmisSub As Single, ByRef Cd As Single, ByRef Cw As Single, ByRef Cedimento As String, ByRef TensAmmissibile As Single, ByRef a As String)

        Dim SettCorreFalda As Single
        Dim SettCorrePk As Single
        Dim s1 As Single
        a = ""
        s1 = PressAmmisSub - PesoMedio * Immorsamento * 0.1

        ' Exact match on a Single: only widths 20, 10, 5, 3, 2 and 1 have rows. Any other width,
        ' such as 4 or 2.5, leaves both values at 0. N bands are below 10, 10 to under 30, and 30
        ' or more.
        Select Case Larghezza

            Case 20
                If NsptMedio < 10 Then
                    SettCorreFalda = 6.8
                ElseIf NsptMedio < 30 Then
                    SettCorreFalda = 1.6
                ElseIf NsptMedio >= 30 Then
                    SettCorreFalda = 0.88
                End If

                If NsptMedio < 10 Then
                    SettCorrePk = 10.2
                ElseIf NsptMedio < 30 Then
                    SettCorrePk = 2.4
                ElseIf NsptMedio >= 30 Then
                    SettCorrePk = 1.32
                End If

            Case 10
                If NsptMedio < 10 Then
                    SettCorreFalda = 5.0
                ElseIf NsptMedio < 30 Then
                    SettCorreFalda = 1.2
                ElseIf NsptMedio >= 30 Then
                    SettCorreFalda = 0.68
                End If
                If NsptMedio < 10 Then
                    SettCorrePk = 7.5
                ElseIf NsptMedio < 30 Then
                    SettCorrePk = 1.8
                ElseIf NsptMedio >= 30 Then
                    SettCorrePk = 1.02
                End If

            Case 5
                If NsptMedio < 10 Then
                    SettCorreFalda = 3.46
                ElseIf NsptMedio < 30 Then
                    SettCorreFalda = 0.93
                ElseIf NsptMedio >= 30 Then
                    SettCorreFalda = 0.46
                End If
                If NsptMedio < 10 Then
                    SettCorrePk = 5.2
                ElseIf NsptMedio < 30 Then
                    SettCorrePk = 1.4
                ElseIf NsptMedio >= 30 Then
                    SettCorrePk = 0.7
                End If

            Case 3
                If NsptMedio < 10 Then
                    SettCorreFalda = 2.85
                ElseIf NsptMedio < 30 Then
                    SettCorreFalda = 0.73
                ElseIf NsptMedio >= 30 Then
                    SettCorreFalda = 0.41
                End If
                If NsptMedio < 10 Then
                    SettCorrePk = 4.27
                ElseIf NsptMedio < 30 Then
                    SettCorrePk = 1.09
                ElseIf NsptMedio >= 30 Then
                    SettCorrePk = 0.61
                End If

            Case 2
                If NsptMedio < 10 Then
                    SettCorreFalda = 2.67
                ElseIf NsptMedio < 30 Then
                    SettCorreFalda = 0.66
                ElseIf NsptMedio >= 30 Then
                    SettCorreFalda = 0.33
                End If
                If NsptMedio < 10 Then
                    SettCorrePk = 4.01
                ElseIf NsptMedio < 30 Then
                    SettCorrePk = 0.99
                ElseIf NsptMedio >= 30 Then
                    SettCorrePk = 0.5
                End If

            Case 1
                If NsptMedio < 10 Then
                    SettCorreFalda = 1.9
                ElseIf NsptMedio < 30 Then
                    SettCorreFalda = 0.5
                ElseIf NsptMedio >= 30 Then
                    SettCorreFalda = 0.26
                End If
                If NsptMedio < 10 Then
                    SettCorrePk = 2.85
                ElseIf NsptMedio < 30 Then
                    SettCorrePk = 0.75
                ElseIf NsptMedio >= 30 Then
                    SettCorrePk = 0.4
                End If

        End Select

        ' Doubles both values only when the pressure is exactly 2; e.g. width 10 with N 15 gives
        ' 1.2 and 1.8, which become 2.4 and 3.6.
        If PressAmmisSub = 2 Then
            SettCorreFalda = SettCorreFalda * 2
            SettCorrePk = SettCorrePk * 2
        End If
        TensAmmissibile = 0
        ' Water-table value first, then the second value, with the text from ax.ir(21064) between
        ' them.
        Cedimento = SettCorreFalda & ax.ir(21064) & SettCorrePk

    End Sub

    ''' <summary>
    ''' Settlement of a compressible layer of thickness SpessoreStratoCompr, using a logarithmic
    ''' stress ratio taken at mid-layer; Cw is fixed at 1 and the allowable pressure at 0.
    ''' </summary>
    Public Sub DEBEER_MARTENS(ByRef SpessoreStratoCompr As Single, ByRef Larghezza As Single, ByRef Immorsamento As Single, ByRef PesoMedio As Single, ByRef ProfFalda As Single, ByRef QuotaRifNspt As Single, ByRef NsptMedio As Single, ByRef PressAmmisSub As Single, ByRef Cd As Single, ByRef Cw As Single, ByRef Cedimento As String, ByRef TensAmmissibile As Single, ByRef a As String)
        Dim F As Single
        Dim G As Single
        Dim R As Single
        Dim s1 As Single
        a = ax.ir(24171)
        s1 = PressAmmisSub - PesoMedio * Immorsamento * 0.1

        ' Cd uses the net pressure s1 as its divisor; if s1 is zero, the Single division gives
        ' infinity rather than an error.
        Cd = 1 - 0.5 * (PesoMedio * Immorsamento * 0.1 + Larghezza * 0.1) / s1

        Cw = 1

        ' The denominator equals G below, the overburden at mid-layer, so F is 7.6*N/G.
        F = 1.9 * (4 * NsptMedio) / ((Immorsamento * PesoMedio + PesoMedio * SpessoreStratoCompr / 2) * 0.1)

        G = PesoMedio * (Immorsamento + SpessoreStratoCompr / 2) * 0.1

        ' The *10 and *0.1 cancel, so R is the pressure spread over width B+H/2: q*B/(B+H/2).
        R = PressAmmisSub * 10 * Larghezza / (Larghezza + SpessoreStratoCompr / 2) * 0.1

        ' Example: H=4, B=2, D=1, gamma=1.8, N=10, q=2 gives G=0.54, F about 140.7, R=1,
        ' ln(1.54/0.54) about 1.048, settlement about 2.98.
        Cedimento = CStr(SpessoreStratoCompr * 100 / F * System.Math.Log((G + R) / G))

        TensAmmissibile = 0

    End Sub

    ''' <summary>
    ''' Like MEYERHOF, but N is first reduced for overburden, and the water-table factor divides the
    ''' settlement instead of multiplying it.
    ''' </summary>
    Public Sub Peck_Hanson(ByRef Larghezza As Single, ByRef Immorsamento As Single, ByRef PesoMedio As Single, ByRef ProfFalda As Single, ByRef QuotaRifNspt As Single, ByRef NsptMedio As Single, ByRef PressAmmisSub As Single, ByRef Cd As Single, ByRef Cw As Single, ByRef Cedimento As String, ByRef TensAmmissibile As Single, ByRef a As String)


        Dim NL As Single

        Dim s1 As Single
        a = ax.ir(17385)
        s1 = PressAmmisSub - PesoMedio * Immorsamento * 0.1

        ' The multiplier is 0.77 * log10(20 / overburden), with the overburden taken at
        ' QuotaRifNspt.
        NL = NsptMedio * (0.77 * Module_ParametriSismici.Log10(20.0 / (PesoMedio * QuotaRifNspt * 0.1)))

        Cd = 1
        ' Linear in water depth over D+B and capped at 1; e.g. Dw=1, D=1, B=2 gives Cw=0.75. A
        ' shallower water table raises the settlement through the division below.
        If (0.5 + 0.5 * (ProfFalda / (Immorsamento + Larghezza))) <= 1 Then
            Cw = 0.5 + 0.5 * (ProfFalda / (Immorsamento + Larghezza))
        Else
            Cw = 1
        End If
        ' Assigning the Double to a String parameter relies on implicit conversion, which Option
        ' Strict Off allows.
        Cedimento = 2.6 * (2 * s1 / NL) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd / Cw

        ' Independent of Cw, so this is the net pressure giving 2.5 times Cw in the units of the
        ' settlement above.
        TensAmmissibile = 1 / (2.6 / NL * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * 0.8)

    End Sub
    ''' <summary>
    ''' Unlike the other routines, returns the settlement as a Single rather than as text.
    ''' </summary>
    Public Sub TERZAGHI_PECK(ByRef Larghezza As Single, ByRef Immorsamento As Single, ByRef PesoMedio As Single, ByRef ProfFalda As Single, ByRef NsptMedio As Single, ByRef PressAmmisSub As Single, ByRef Cd As Single, ByRef Cw As Single, ByRef Cedimento As Single, ByRef TensAmmissibile As Single, ByRef a As String)


        Dim Settlement As Single
        Dim AllowancePressure As Single
        a = ax.ir(16863)
        ' Cd = 1 - D/(4B) with a floor of 0.75; D=1, B=2 gives 0.875, while D=2, B=1 would give
        ' 0.5 and is raised to 0.75.
        If (1 - Immorsamento / (4 * Larghezza)) >= 0.75 Then
            Cd = 1 - Immorsamento / (4 * Larghezza)
        Else
            Cd = 0.75
        End If
        ' Step change with no interpolation: the factor doubles as soon as the water is at or
        ' above the footing base.
        If ProfFalda <= Immorsamento Then
            Cw = 2
        Else
            Cw = 1
        End If
        AllowancePressure = PressAmmisSub - Immorsamento * PesoMedio * 0.1

        ' Example: q=2, D=1, gamma=1.8, N=10, B=2 gives net 1.82, width factor (4/2.3)^2 about
        ' 3.02, Cd 0.875, settlement about 3.75.
        Settlement = (2.6 * (3 * AllowancePressure / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * Cw)
        ' Since 3/1.2 = 2.5, this is the net pressure at which the settlement above equals 2.5;
        ' the same example gives about 1.21.
        TensAmmissibile = 1 / (2.6 / NsptMedio * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * Cw * 1.2)
        Cedimento = Settlement

    End Sub

    ''' <summary>
    ''' Same Cd as TERZAGHI_PECK, with Cw fixed at 1 and coefficient 2 instead of 3; 2/0.8 again
    ''' makes the allowable pressure the net pressure giving a settlement of 2.5.
    ''' </summary>
    Public Sub MEYERHOF(ByRef Larghezza As Single, ByRef Immorsamento As Single, ByRef PesoMedio As Single, ByRef ProfFalda As Single, ByRef NsptMedio As Single, ByRef PressAmmisSub As Single, ByRef Cd As Single, ByRef Cw As Single, ByRef Cedimento As String, ByRef TensAmmissibile As Single, ByRef a As String)


        Dim AllowancePressure As Single 'qn/PressioneAmmissibileNettaSufficienteSuperficie in tonn/m2
        a = ax.ir(17535)
        AllowancePressure = PressAmmisSub - Immorsamento * PesoMedio * 0.1

        If (1 - Immorsamento / (4 * Larghezza)) >= 0.75 Then
            Cd = 1 - Immorsamento / (4 * Larghezza)
        Else
            Cd = 0.75
        End If
        Cw = 1

        Cedimento = (2.6 * (2 * AllowancePressure / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1)
        TensAmmissibile = 1 / (2.6 / NsptMedio * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * 0.8)

    End Sub

    ''' <summary>
    ''' Corrects N for overburden at QuotaRifNspt, then applies a square-root depth factor and a
    ''' water factor interpolated between 2 and 1.
    ''' </summary>
    Public Sub PECK_BAZARAA(ByRef Larghezza As Single, ByRef Immorsamento As Single, ByRef PesoMedio As Single, ByRef ProfFalda As Single, ByRef QuotaRifNspt As Single, ByRef NsptMedio As Single, ByRef PressAmmisSub As Single, ByRef Cd As Single, ByRef Cw As Single, ByRef Cedimento As String, ByRef TensAmmissibile As Single, ByRef a As String)

        Dim AllowancePressure As Single 'qn/PressioneAmmissibileNettaSufficienteSuperficie in tonn/m2
        Dim NCorre As Single
        a = ax.ir(17577)
        'corretto
        AllowancePressure = PressAmmisSub - PesoMedio * Immorsamento * 0.1

        ' The two branches meet at the threshold: at 0.732 both denominators are about 4.0, so
        ' NCorre is about N there and the correction stays continuous.
        If PesoMedio * QuotaRifNspt >= 0.732 Then
            NCorre = 4 * NsptMedio / (3.25 + 1.024 * PesoMedio * QuotaRifNspt)
        Else
            NCorre = 4 * NsptMedio / (1 + 4.097 * PesoMedio * QuotaRifNspt)
        End If

        ' When the ratio is negative, for example with a negative pressure, nothing is computed,
        ' and all outputs except a keep their incoming values. Example: gamma 1.8, D 1, q 2 gives
        ' Cd = 1 - 0.4*sqrt(0.9), about 0.62.
        If Not (PesoMedio * Immorsamento / PressAmmisSub < 0) Then
            Cd = 1 - 0.4 * Math.Sqrt(PesoMedio * Immorsamento / PressAmmisSub)
            If ProfFalda <= Immorsamento Then
                Cw = 2
            ElseIf ProfFalda >= Immorsamento + Larghezza / 2 Then
                Cw = 1
            Else
                ' Used only when the water lies between the base and D+B/2; e.g. gamma 1.8, D 1, B
                ' 2, Dw 1.5 gives 2.8/2.3, about 1.22.
                Cw = (PesoMedio * Immorsamento + Larghezza / 2) / (PesoMedio * Immorsamento + Larghezza / 2 - (Immorsamento + Larghezza / 2 - ProfFalda * 1))
            End If

            Cedimento = 2.6 * (2 * AllowancePressure / NCorre) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * Cw
            TensAmmissibile = 1 / (2.6 / NCorre * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * Cw * 0.8)
        End If

    End Sub
    ''' <summary>
    ''' Computes the base settlement Sof as in TERZAGHI_PECK with Cw=1, then scales it by a factor
    ''' chosen by Tipo.
    ''' </summary>
    Public Sub MEIGH_HOBBS(ByRef Tipo As Short, ByRef Larghezza As Single, ByRef Immorsamento As Single, ByRef PesoMedio As Single, ByRef ProfFalda As Single, ByRef NsptMedio As Single, ByRef PressAmmisSub As Single, ByRef Cd As Single, ByRef Cw As Single, ByRef CedimentoCor As String, ByRef TensAmmissibile As Single, ByRef a As String)

        Dim Sof As Single 'Cedimento in Pollici
        Dim CarichiAmmissibili As Single 'qn/PressioneAmmissibileNettaSufficienteSuperficie in tonn/m2
        Dim Sof2 As Single
        Dim S As Single

        a = ax.ir(17726)
        'solo per suoli coerenti
        CarichiAmmissibili = PressAmmisSub - Immorsamento * PesoMedio * 0.1

        If 1 - Immorsamento / (4 * Larghezza) >= 0.75 Then
            Cd = 1 - Immorsamento / (4 * Larghezza)
        Else
            Cd = 0.75
        End If

        Cw = 1

        Sof = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1
        ' Uses the same 3/1.2 ratio, so this is the net pressure that makes Sof equal 2.5.
        TensAmmissibile = 1 / (2.6 / NsptMedio * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * 1.2)

        ' Each S equals Sof times a factor: 2, 4/3, 1, 0.8, 0.5, 0.4 for types 1 to 6, and 2/9 for
        ' types 7 and 8, which also get a second value Sof2 of Sof*0.5 or Sof/3. A Tipo outside 1
        ' to 8 leaves S and Sof2 at 0.
        Select Case Tipo
            Case 1
                S = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * 2
            Case 2
                S = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * (4 / 3)
            Case 3
                S = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * 1
            Case 4
                S = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * 0.8
            Case 5
                S = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * 0.5
            Case 6
                S = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * 0.4
            Case 7
                S = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * (2 / 9)
                Sof2 = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * 0.5
            Case 8
                S = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * (2 / 9)
                Sof2 = 2.6 * (3 * CarichiAmmissibili / NsptMedio) * ((2 * Larghezza / (Larghezza + 0.3)) ^ 2) * Cd * 1 * (1 / 3)
        End Select

        ' Types up to 6 return S alone. Higher types return both values rounded to two decimals,
        ' Sof2 first; e.g. Sof 3.75 with type 7 gives 1.88 and 0.83.
        If Tipo <= 6 Then
            CedimentoCor = S
        Else
            CedimentoCor = ax.ir(19012) & Math.Round(Sof2, 2) & ax.ir(19030) & Math.Round(S, 2)
        End If

    End Sub
    'LIQUEFAZIONE
    Public Sub LiqueFazione(ByRef Jcorrente As Short, ByRef jstrato As Short, ByRef NsptMedio As Single, ByVal Zstrato As Single, ByRef Tipo As Short, ByRef NsCritico As Single, ByRef a As String)

        ' Sets a to a flag message when N falls below a critical count. That count depends on the
        ' depth and thickness of the saturated part of layer jstrato. NsCritico is written
        ' whenever Tipo is 1 to 4 and a saturated thickness is found.
        Dim Quotainf As Single
        Dim Quotasup As Single
        Dim Spess As Single
        a = ""
        Dim QuotainfAcq As Single
        Dim QuotaSupAcq As Single
        Dim i As Short
        Dim SPazioProva As ProvaSCPT
        ' Jcorrente must be a valid index into ProvaX.
        SPazioProva = ProvaX(Jcorrente)
        Dim UltimoAcq As Short

        ' The loops below start at 1, so groundwater entry 0 is never examined.
        UltimoAcq = UBound(SPazioProva.Qfalda)

        ' Exits with a still empty and NsCritico unchanged.
        If UltimoAcq = 0 Or SPazioProva.PreseFalda = False Then
            'non ci sono falde
            Exit Sub
        End If

        ' strati(j).z is treated as the bottom depth of layer j, so the layer spans from the
        ' previous z, or from 0 for the first layer, down to its own z.
        If jstrato = 1 Then
            Quotainf = 0
        Else
            Quotainf = SPazioProva.strati(jstrato - 1).z
        End If

        Quotasup = SPazioProva.strati(jstrato).z

        ' -100000 marks "not found"; any real depth of 0 or more differs from it.
        QuotainfAcq = -100000
        QuotaSupAcq = -100000
        ' Records a zone top lying in [top, bottom) and a zone bottom lying strictly inside the
        ' layer; when several zones match, the last one wins.
        For i = 1 To UltimoAcq
            If SPazioProva.Qfalda(i).Qi >= Quotainf And SPazioProva.Qfalda(i).Qi < Quotasup Then
                QuotainfAcq = SPazioProva.Qfalda(i).Qi
            End If
            If SPazioProva.Qfalda(i).Qs > Quotainf And SPazioProva.Qfalda(i).Qs < Quotasup Then
                QuotaSupAcq = SPazioProva.Qfalda(i).Qs
            End If
        Next i

        ' No boundary falls inside the layer, so it is saturated only if a zone covers it
        ' entirely; thickness is then measured from that zone's top, not from the layer top.
        If QuotainfAcq = -100000 And QuotaSupAcq = -100000 Then
            For i = 1 To UltimoAcq
                If SPazioProva.Qfalda(i).Qi < Quotainf And SPazioProva.Qfalda(i).Qs >= Quotasup Then
                    Zstrato = SPazioProva.strati(jstrato).z
                    Spess = Zstrato - SPazioProva.Qfalda(i).Qi

                    GoTo 20
                End If
            Next i
            Exit Sub

        ElseIf QuotainfAcq >= 0 And QuotaSupAcq >= 0 Then
            ' Both boundaries fall inside the layer: depth is the zone bottom and thickness the
            ' zone itself.
            Zstrato = QuotaSupAcq
            Spess = QuotaSupAcq - QuotainfAcq

            GoTo 20
        ElseIf QuotainfAcq >= 0 And QuotaSupAcq = -100000 Then
            ' Only the zone top falls inside: water runs from there to the layer bottom.
            Zstrato = SPazioProva.strati(jstrato).z
            Spess = Zstrato - QuotainfAcq
        ElseIf QuotainfAcq = -100000 And QuotaSupAcq >= 0 Then
            ' Only the zone bottom falls inside: water runs from the layer top down to it.
            Zstrato = QuotaSupAcq
            Spess = QuotaSupAcq - Quotainf
        Else
            Exit Sub
        End If
20:
        ' A zero saturated thickness produces no check.
        If Spess = 0 Then
            Exit Sub
        End If

        ' Critical N = base*(1 + 0.125*(Z-3) - 0.05*(Spess-2)), with base 6, 10, 16 or 24 by Tipo.
        ' E.g. Tipo 2, Z 5, Spess 4 gives 11.5, so N 10 is flagged. Zstrato is ByVal, so its
        ' changes stay local.
        Select Case Tipo

            Case 1
                NsCritico = 6 * (1 + 0.125 * (Zstrato - 3) - 0.05 * (Spess - 2))
                If NsptMedio < NsCritico Then
                    a = Module_Wrapper.Lr(821, "") & ax.ir(19073)
                    Exit Sub
                End If
            Case 2
                NsCritico = 10 * (1 + 0.125 * (Zstrato - 3) - 0.05 * (Spess - 2))
                If NsptMedio < NsCritico Then
                    a = Module_Wrapper.Lr(821, "") & ax.ir(19118)
                    Exit Sub
                End If

            Case 3
                NsCritico = 16 * (1 + 0.125 * (Zstrato - 3) - 0.05 * (Spess - 2))
                If NsptMedio < NsCritico Then
                    a = Module_Wrapper.Lr(821, "") & ax.ir(19133)
                    Exit Sub
                End If
            Case 4
                NsCritico = 24 * (1 + 0.125 * (Zstrato - 3) - 0.05 * (Spess - 2))
                If NsptMedio < NsCritico Then
                    a = Module_Wrapper.Lr(821, "") & ax.ir(19150)
                    Exit Sub
                End If
        End Select
        ' Reached only when no case flagged, or Tipo is outside 1 to 4; the message is then
        ' cleared.
        a = ""
    End Sub
    'FONDAZIONI PROFONDE
    Public Sub QProfonde(ByRef Diametro As Single, ByRef LunghezzaPalo As Single, ByRef NsptMedioP As Single, ByRef NsptMedioL As Single, ByRef CoefP As Single, ByRef CoefL As Single, ByRef Ql As Single, ByRef Qp As Single, ByRef Qamm As Single)
        ' Allowable pile load as tip and shaft capacities, each divided by its own safety factor,
        ' minus the pile's own weight.
        Dim AreaBase As Single
        Dim Peso As Single

        ' A zero safety factor leaves Ql, Qp and Qamm at their incoming values instead of dividing
        ' by zero.
        If CoefP = 0 Or CoefL = 0 Then Exit Sub
        'CapacitàPortanteLaterale
        'qLaterale/unitàDiAreaLaterale di palo
        'qls espressa in Nspt
        Ql = 0.2 * (3.1416 * Diametro * LunghezzaPalo) * NsptMedioL
        'CapacitàPortantePuntiale Qpp
        AreaBase = 3.1416 * (Diametro / 2) ^ 2
        ' Tip resistance is 40 times the tip N per unit base area, while shaft resistance uses 0.2
        ' times the shaft N per unit lateral area.
        Qp = 40 * AreaBase * NsptMedioP
        'QLimiteTotale
        'Qu=Ql+Qp
        'portata Amm =Qu/coefSicurezza
        Peso = AreaBase * LunghezzaPalo * 2.5
        ' Example: D 0.6, L 10, shaft N 20, tip N 30, CoefP 3, CoefL 2 gives Ql about 75.4, Qp
        ' about 339.3, weight about 7.07, and Qamm about 143.7.
        Qamm = Qp / CoefP + Ql / CoefL - Peso
    End Sub

End Module
