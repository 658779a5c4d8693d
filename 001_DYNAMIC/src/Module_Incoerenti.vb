''' <summary>
''' Estimates soil parameters for granular layers from SPT blow counts. Most functions apply one
''' empirical formula to a blow count, sometimes with effective stress, depth, unit weight or a
''' soil-type selector, and return the result rounded to two decimals. The Incoerenti_Calcolo_* subs
''' loop over a Strato array from index 1 to its upper bound. Each calls the chosen formula per
''' layer and writes the value and a label into the layer's P_Incoerenti record. With a method
''' enum's Tutti member, a sub instead re-dimensions one of the shared arrays TIDE, TIFI, TIEY, TIMo
''' or TIG and stores the results and labels of several formulas per layer. Subs that need a layer's
''' thickness or mid-depth also read entry 0 of the layer array, so that entry must exist.
''' </summary>
Module Module_Incoerenti
    ''' <summary>
    ''' Written only by Incoerenti_Calcolo_Dr with Tutti. The first index is the formula slot (1 to
    ''' 4 are filled), the second is 1 for the value (stored as text) and 2 for its label, and the
    ''' third is the layer. Each Tutti run re-dimensions the array without Preserve, so earlier
    ''' contents are lost.
    ''' </summary>
    Public TIDE As String(,,)
    ''' <summary>
    ''' Same layout as TIDE, filled by Incoerenti_Calcolo_FI with Tutti in slots 1 to 16, one slot
    ''' per friction-angle formula.
    ''' </summary>
    Public TIFI As String(,,)
    ''' <summary>
    ''' Same layout as TIDE, filled by Incoerenti_Calcolo_Ey with Tutti in slots 1 to 5.
    ''' </summary>
    Public TIEY As String(,,)
    ''' <summary>
    ''' Same layout as TIDE, filled by Incoerenti_Calcolo_Mo with Tutti in slots 1 to 4.
    ''' </summary>
    Public TIMo As String(,,)
    ''' <summary>
    ''' Same layout as TIDE, filled by Incoerenti_Calcolo_G with Tutti in slots 1 and 2.
    ''' </summary>
    Public TIG As String(,,)

    ''' <summary>
    ''' Selects the branch of Incoerenti_Calcolo_Dr. Tutti fills TIDE instead of the layer records.
    ''' </summary>
    Enum MethodI_Densita
        Gibbs_Holtz1957 = 1
        Meyerhof_1957 = 2
        Skempton_1986 = 3
        Schultze_1961 = 4
        Tutti = 5
        SkemptonN160_1986 = 6
    End Enum

    ''' <summary>
    ''' Selects the branch of Incoerenti_Calcolo_FI. The numbering has no members for 7 and 8, so
    ''' stored or cast integers must follow these explicit values, not the member order.
    ''' </summary>
    Enum MethodI_Fi
        Peck_Hanson_1956 = 1
        Meyerhof_1956 = 2
        Sowers_1961 = 3
        Malcev_1964 = 4
        Meyerhof_1965 = 5
        Schmertmann_1977 = 6
        Mitchell_1981 = 9
        Shioi_Fukuni_1982 = 10
        Japanese = 11
        De_Mello = 12
        Owasaki_Iwasaki = 13
        Tutti = 14
        Kulhawy_Mayne_N160 = 15
        Hutanaka_N160 = 16
        Wolff_N160 = 17
        Mayne_et_al_N160 = 18
        JRA_N160 = 19
    End Enum

    ''' <summary>
    ''' Selects the branch of Incoerenti_Calcolo_Ey. Tutti fills TIEY with five formulas.
    ''' </summary>
    Enum MethodI_Ey
        Terzaghi = 1
        Schmertmann_1978 = 2
        Schmertmann_1978_Sabbie = 3
        Schmertmann_1978_Ghiaie = 4
        Schultze_Menzenbach = 5
        Schultze_Menzenbach_Sabbia_Fina = 6
        Schultze_Menzenbach_Sabbia_Media = 7
        Schultze_Menzenbach_Sabbia_Limosa = 8
        Schultze_Menzenbach_Limo_Siltoso = 9
        Schultze_Menzenbach_Sabbia_Ghiaiosa = 10
        Schultze_Menzenbach_ghiaia_Sabbia = 11
        Appollonia_1970 = 12
        Bowles_1982 = 13
        Tutti = 14
    End Enum

    ''' <summary>
    ''' Selects the branch of Incoerenti_Calcolo_G. Tutti fills TIG.
    ''' </summary>
    Enum MethodI_G
        Ohsaki_Iwasaki = 1
        Robertson_Campanella_1983 = 2
        Tutti = 3
    End Enum


    ''' <summary>
    ''' Selects the branch of Incoerenti_Calcolo_Mo. Tutti fills TIMo.
    ''' </summary>
    Enum MethodI_Mo
        BuismanSanglerat = 1
        Begemann_1974 = 2
        Farrent_1963 = 3
        Menzenbach_Malcev = 4
        Tutti = 5
    End Enum

    ''' <summary>
    ''' Read by Incoerenti_Calcolo_Qc, which acts only on Robertson_1983.
    ''' </summary>
    Enum MethodI_Qc
        Robertson_1983 = 1
        Tutti = 2
    End Enum


    ''' <summary>
    ''' Lower and upper bound pair. Young_Schultze returns one, built as a central estimate minus
    ''' and plus a fixed spread.
    ''' </summary>
    Structure MaxMin1
        Dim Ymin As Single
        Dim Ymax As Single
    End Structure

    ''' <summary>
    ''' Returns a relative density in percent, clamped to 0..100. Worked example: Nsptc = 20 and
    ''' TensioneEfficace = 1 give Dotazione = 10 and Deltagamma = 31.45. Then (1.5·20/31.45)^0.222 ≈
    ''' 0.9896, and subtracting 0.6 and multiplying by 100 gives about 38.96.
    ''' </summary>
    Public Function Densita_Gibbs(ByRef Nsptc As Single, ByRef TensioneEfficace As Single) As Single
        ' Gibbs_Holtz 1957
        Dim Gamma As Single
        Dim Deltagamma As Single
        Dim Dotazione As Single
        Dim A As Single
        Dim Er As Single = 0

        If (Nsptc / (TensioneEfficace + 0.7)) > 0.0! Then
            Er = 21 * System.Math.Sqrt(Nsptc / (TensioneEfficace + 0.7))
        End If
        If Er > 100 Then Er = 100

        Gamma = Nsptc
        ' The stress is multiplied by 10 before entering the quadratic, so the quadratic's
        ' coefficients apply to that scaled value, not to the raw argument.
        Dotazione = TensioneEfficace * 10
        Deltagamma = 0.0065 * System.Math.Pow(Dotazione, 2) + 1.68 * Dotazione + 14
        ' A stays 0 when Deltagamma is not positive, and the clamps below keep any result between
        ' 0 and 100.
        If Deltagamma > 0 Then
            A = (System.Math.Pow((1.5 * (Gamma / Deltagamma)), 0.222) - 0.6) * 100
        End If
        If A < 0 Then A = 0
        If A > 100 Then A = 100

        Return Math.Round(A, 2)
    End Function

    ''' <summary>
    ''' Relative density in percent from blow count and overburden Gamma·Prof. Two denominators
    ''' apply, split at Gamma·Prof = 7.32. When Nsptc is 0 or negative no Return runs, so the
    ''' function yields the Single default 0.
    ''' </summary>
    Public Function Densita_Bazara(ByRef Nsptc As Single, ByRef Prof As Single, ByRef Gamma As Single) As Single
        '   Sandy materials and liq soils(Bazara 1967)
        Dim DensitaR As Single = 0
        If Nsptc > 0 Then

            ' Worked example: Nsptc = 20, Gamma = 1.8, Prof = 2 give Gamma·Prof = 3.6, so this
            ' branch applies. The denominator is 20·(1 + 0.72) = 34.4, and sqrt(20/34.4)·100 ≈
            ' 76.25.
            If Gamma * Prof < 7.32 Then
                DensitaR = System.Math.Sqrt(Nsptc / (20 * (1 + 2 * Gamma * Prof * 0.1))) * 100
            Else
                DensitaR = System.Math.Sqrt(Nsptc / (20 * (3.25 + 0.5 * Gamma * Prof * 0.1))) * 100
            End If
            If DensitaR > (100) Then DensitaR = (100)

            Return Math.Round(DensitaR, 2)
        End If
    End Function

    ''' <summary>
    ''' Computes 21·sqrt(N/(σ' + 0.7)) in percent, capped at 100. Worked example: N = 20, σ' = 1
    ''' give 21·sqrt(11.765) ≈ 72.03. Fi_Schmertmann and the Tutti table also use this value.
    ''' </summary>
    Public Function Densita_Meyerhof(ByRef Nsptc As Single, ByRef TensioneEfficace As Single) As Single
        ' Meyerhof 1957 - Applicazione per terreni coesivi nc  Skempton(1986)
        Dim Er As Single
        ' When the ratio is zero or negative, Er keeps its default 0, so a layer with no blows
        ' returns 0.
        If (Nsptc / (TensioneEfficace + 0.7)) > 0.0! Then
            Er = 21 * System.Math.Sqrt(Nsptc / (TensioneEfficace + 0.7))
        End If
        If Er > 100 Then Er = 100
        Return Math.Round(Er, 2)
    End Function

    ''' <summary>
    ''' Relative density in percent. Prof and Gamma do not enter the formula, only Nsptc and
    ''' SigmapVo. Both must be positive, otherwise the result is 0, since their logarithms would be
    ''' undefined.
    ''' </summary>
    Public Function Densita_Schultze(ByRef Nsptc As Single, ByRef Prof As Single, ByRef Gamma As Single, ByRef SigmapVo As Single) As Single
        '   Schultze (1961 )-  Largely quoted land-based DR vs Nsptc relationships
        Dim Gamma1 As Single
        Dim DensitaRelativa As Single = 0
        If SigmapVo > 0 And Nsptc > 0 Then
            ' Equivalent to 2.84 + 0.478·ln N − 0.262·ln σ'. The next line raises e to this, which
            ' gives about 17.1·N^0.478·σ'^−0.262. Worked example: N = 20, σ' = 1 give about 71.7.
            Gamma1 = (0.478 * Math.Log(Nsptc)) - (0.262 * Math.Log(SigmapVo)) + 2.84
            DensitaRelativa = Math.Pow(2.718282, Gamma1)
        End If
        If DensitaRelativa > 100 Then DensitaRelativa = 100

        Densita_Schultze = Math.Round(DensitaRelativa, 2)
        Exit Function
        DensitaRelativa = 0
        Resume Next
    End Function

    ''' <summary>
    ''' Relative density in percent, capped at 100. Tipo 1 depends on the blow count alone. Tipo 2
    ''' also uses effective stress. Any other Tipo leaves Er at 0.
    ''' </summary>
    Public Function Densita_Skempton(ByRef Nsptcorretto As Single, ByRef TensioneEfficace As Single, ByRef Tipo As Short) As Single
        ' Relazione DR e Nsptc -Skempton 1986
        Dim Er As Single
        Select Case Tipo
            ' Sabbia pulita
            Case 1
                ' Cubic fit in the corrected blow count. Worked example: N = 10 gives 6.228 +
                ' 31.873 − 5.536 + 0.425 ≈ 32.99.
                Er = 6.2277646 + 3.1873281 * Nsptcorretto - 0.05536254 * System.Math.Pow(Nsptcorretto, 2) + 0.0004253959 * System.Math.Pow(Nsptcorretto, 3)
            Case 2
                ' Sabbia in genere
                If TensioneEfficace = 0 Then
                    GMsgBox(Lr(864, ""), MsgBoxStyle.Information, Nothing)
                Else
                    ' The factor 98.0665 turns the stress from kg/cm² into kPa. N is scaled by
                    ' sqrt(98/σ'), then divided by 32 + 0.288·σ', and the square root times 100
                    ' gives a percentage.
                    Er = 100 * System.Math.Sqrt((Nsptcorretto * System.Math.Sqrt(98.0! / (TensioneEfficace * 98.0665))) / (32 + 0.288 * (TensioneEfficace * 98.0665)))
                End If
        End Select
        If Er > 100 Then Er = 100
        Return Math.Round(Er, 2)
    End Function

    ''' <summary>
    ''' Friction angle in degrees from sqrt(20·N) + 15. Worked example: N = 20 gives sqrt(400) + 15
    ''' = 35. A negative N would make Math.Sqrt return NaN.
    ''' </summary>
    Public Function Fi_Owasaki(ByRef Nsptcorretto As Single) As Single
        Dim Fi As Single
        Fi = Math.Sqrt(20.0! * Nsptcorretto) + 15
        Return Math.Round(Fi, 2)
    End Function

    ''' <summary>
    ''' Friction angle from the blow count and SigmaPV0 (kg/cm², per the inline note). When
    ''' Nsptcorretto is 0 or negative the function returns the default 0, which avoids the logarithm
    ''' of a non-positive number.
    ''' </summary>
    Public Function Fi_DeMello(ByRef Nsptcorretto As Single, ByRef Prof As Single, ByRef Gamma As Single, ByRef SigmaPV0 As Single) As Single
        Dim Fi As Single = 0
        Dim P As Single
        P = SigmaPV0 '  SigmaPV0 espresso in kg/cmq
        If Nsptcorretto > 0 Then
            ' Worked example: N = 20 and P = 1 give 19 − 3.8 + 8.73·1.301 ≈ 26.56.
            Fi = 19 - 3.8 * P + 8.73 * Log10(Nsptcorretto)
            Return Math.Round(Fi, 2)
        End If
    End Function
    ''' <summary>
    ''' Linear friction angle, 0.3 per blow plus 27 degrees. Worked example: N = 10 gives 30.
    ''' Fi_Shioi with Tipo 2 gives the same result.
    ''' </summary>
    Public Function Fi_Japanese(ByRef Nsptcorretto As Single) As Single
        Dim Fi As Single
        Fi = 0.3 * Nsptcorretto + 27
        Return Math.Round(Fi, 2)
    End Function

    ''' <summary>
    ''' Worked example: N = 35 gives 27 + 10 = 37 degrees. Ipoisson_AGI reuses this angle, so
    ''' changing it also changes the Poisson ratio.
    ''' </summary>
    Public Function Fi_Peck(ByRef Nsptcor As Single) As Single
        Dim Fi As Single
        Fi = 27 + 10 * Nsptcor / 35.0!
        Return Math.Round(Fi, 2)

    End Function

    ''' <summary>
    ''' Cone resistance proportional to N. Tipos 1 to 3 use factors 2, 3 and 4 (written as 20, 30
    ''' and 40 times 0.1), and Tipo 4 uses 4.5. Any other Tipo returns 0.
    ''' </summary>
    Public Function Qc_Robertson_INC(ByRef Nsprcorretto As Single, ByRef Tipo As Short) As Single
        ' Robertson P. , Campanella G (1983)
        Dim Qc As Single
        Select Case Tipo
            ' Sabbia fine
            Case 1
                Qc = 20 * Nsprcorretto * 0.1
            Case 2
                ' Sabbia
                Qc = 30 * Nsprcorretto * 0.1

            Case 3
                ' Sabbia Grossolana
                Qc = 40 * Nsprcorretto * 0.1

            Case 4
                Qc = 4.5 * Nsprcorretto
        End Select
        Return Math.Round(Qc, 2)


    End Function

    ''' <summary>
    ''' Applies the Fi_Peck line, then subtracts 7 degrees for Tipo 1 or 12 for Tipo 2. Worked
    ''' example: N = 35 with Tipo 1 gives 30. Other Tipo values return 0.
    ''' </summary>
    Public Function Fi_Meyerhof(ByRef Nsptc As Single, ByRef Tipo As Short) As Single
        '    Meyerhof (1956) for
        ' fine to medium sands
        ' Coarse sands and gravelly sands
        Dim Fi As Single
        Select Case Tipo
            Case 1
                ' fine to medium sands
                Fi = 27 + 10 * Nsptc / 35.0! - 7
            Case 2
                ' Coarse sands and gravelly sands
                Fi = 27 + 10 * Nsptc / 35.0! - 12
        End Select
        Return Math.Round(Fi, 2)

    End Function

    ''' <summary>
    ''' Linear friction angle: 28 degrees plus 0.28 per blow, with no upper cap.
    ''' </summary>
    Public Function Fi_Sowers(ByRef Nsptcor As Single) As Single
        Dim Fi As Single
        Fi = 28 + 0.28 * Nsptcor
        Return Math.Round(Fi, 2)
    End Function

    ''' <summary>
    ''' Friction angle from SigmaVo and Nsptc. Prof and Gamma are not part of the formula. A
    ''' non-positive SigmaVo yields 0, and a negative result is raised to 0.
    ''' </summary>
    Public Function Fi_Malcev(ByRef Nsptc As Single, ByRef Prof As Single, ByRef Gamma As Single, ByRef SigmaVo As Single) As Single
        Dim w As Single = 0.0!


        ' Gamma in kN(/m3)
        ' SigmaVo kg/cmq


        If SigmaVo > 0 Then
            ' Worked example: SigmaVo = 1 and Nsptc = 20 give 25 − 0 + 3.73·1.301 ≈ 29.85. With
            ' Nsptc = 0, Log10 returns negative infinity, and the clamp below turns the result
            ' into 0.
            w = 25 - 5 * Log10(SigmaVo) + 3.73 * Log10(Nsptc)
        End If

        If w < 0 Then w = 0
        Return Math.Round(w, 2)
    End Function

    ''' <summary>
    ''' Quadratic in N, with separate coefficient sets for Tipo 1 and Tipo 2. Worked example: N = 20
    ''' with Tipo 1 gives 29.47 + 9.2 − 1.6 = 37.07. Any other Tipo returns 0.
    ''' </summary>
    Public Function Fi_Meyerhof1965(ByRef Nsptc As Single, ByRef Tipo As Short) As Single
        Dim Fi As Single

        Select Case Tipo
            Case 1
                'van Mierlo and Koning

                Fi = 29.47 + 0.46 * Nsptc - 0.004 * Nsptc ^ 2
            Case 2
                'JapaneseNat.
                Fi = 23.7 + 0.57 * Nsptc - 0.006 * Nsptc ^ 2

        End Select
        Return Math.Round(Fi, 2)

    End Function

    ''' <summary>
    ''' Friction angle by soil class, each a base angle plus a multiple of relative density. Classes
    ''' 1 and 6 use the stress-based density Dr. Classes 2 to 5 use the depth-and-weight density
    ''' Dr1. Below each class's minimum blow count the result is 0.
    ''' </summary>
    Public Function Fi_Schmertmann(ByRef Nsptc As Single, ByRef z As Single, ByRef Gamma As Single, ByRef Tipo As Short, ByRef TensioneP As Single) As Single
        Dim Fi As Single
        Dim Dr As Single
        Dim Dr1 As Single

        ' Both densities are computed before the Select, whichever class is chosen. Densita_Bazara
        ' returns 0 when Nsptc is 0 or less.
        Dr = Densita_Meyerhof(Nsptc, TensioneP) ' ' Meyerhof 1957
        Dr1 = Densita_Bazara(Nsptc, z, Gamma)  '  Sandy materials and liq soils(Bazara 1967 )

        Select Case Tipo
            Case 1
                ' Sabbie fini  uniformi
                If Nsptc > 10 Then
                    Fi = 28 + 0.14 * Dr '  (Nsptc>10 ) (Dr vedi Nota)
                Else
                    Fi = 0
                End If

            Case 2
                ' Sabbie Fini
                If Nsptc > 8 Then
                    Fi = 28 + 0.14 * Dr1 '   (Nsptc > 8) (Dr vedi Nota)
                Else
                    Fi = 0.0!
                End If

            Case 3
                ' Sabbie medie
                If Nsptc > 8 Then

                    Fi = 31.5 + 0.115 * Dr1  ' (Nsptc >8) (Dr vedi Nota)
                Else
                    Fi = 0
                End If

            Case 4
                ' Sabbie grossolane
                If Nsptc > 8 Then
                    Fi = 34.5 + 0.1 * Dr1  '  (Nsptc > 8) (Dr vedi Nota)
                Else
                    Fi = 0.0!
                End If

            Case 5
                ' GRAVEL
                If Nsptc > 10 Then
                    Fi = 38 + 0.08 * Dr1  '  (Nsptc > 10) (Dr vedi Nota)
                Else
                    Fi = 0
                End If


            Case 6
                ' Sabbie limonose
                If Nsptc > 12 Then
                    Fi = 34.5 + 0.1 * Dr  '  (Nsptc>12 ) (Dr vedi Nota)
                Else
                    Fi = 0.0!
                End If

        End Select
        Return Math.Round(Fi, 2)

    End Function

    ''' <summary>
    ''' Returns a text, not a number. The text is chosen from five blow-count bands matching those
    ''' in the notes above: up to 12, 25, 37, 50, and above 50.
    ''' </summary>
    Public Function Fi_Mitchell(ByRef Nsptcorretto As Single) As String
        Dim DescrFI As String = ""

        '   Coarse & Medium Sands 27-34        Beeener et al (1986)
        'A                          25-32       Kellner et al
        '   Alluvial or Fine Sands     20-23   Peck et al

        '  Silt, Clay                          Bergdahl et al.
        '  N < 12         25-32
        ' 12< N < 25      29-36
        ' 25 < N < 37     33-40
        ' 37 < N < 50     38-45
        ' 50 < N   > 50   42-50

        If Nsptcorretto <= 12 Then
            DescrFI = ir(59010)
        ElseIf Nsptcorretto <= 25 Then
            DescrFI = ir(59030)
        ElseIf Nsptcorretto <= 37 Then
            DescrFI = ir(59024)
        ElseIf Nsptcorretto <= 50 Then
            DescrFI = ir(59050)
        ElseIf Nsptcorretto > 50 Then
            DescrFI = ir(59044)
        End If

        Return DescrFI
    End Function

    ''' <summary>
    ''' Both branches require a positive blow count, otherwise the result is 0. Tipo 1 uses
    ''' sqrt(15·N) + 15, so N = 15 gives 30. Tipo 2 matches Fi_Japanese.
    ''' </summary>
    Public Function Fi_Shioi(ByRef Nsptcorretto As Single, ByRef Tipo As Short) As Single
        ' Shioi e Fukubi
        Dim Fi As Single = 0.0!
        If Nsptcorretto > 0 Then
            Select Case Tipo
                Case 1
                    Fi = Math.Sqrt(15 * Nsptcorretto) + 15

                Case 2
                    ' Japanese National Railway
                    Fi = 0.3 * Nsptcorretto + 27
            End Select

        End If
        Return Math.Round(Fi, 2)
    End Function


    ''' <summary>
    ''' Returns a band of Young's modulus values, a central line in N minus and plus a fixed spread.
    ''' Each Tipo has its own minimum N, below which both bounds are 0. Only Tipo 1 reads JJF, and a
    ''' Tipo outside 1 to 6 returns both bounds 0.
    ''' </summary>
    Public Function Young_Schultze(ByRef Nsptc As Single, ByRef JJF As InterFalda, ByRef Tipo As Short) As MaxMin1

        ' ------------------------------------------------------------------------------------------------------------
        '   Schultze  (1961)
        'Young's modulus
        'Validity range: 2 < N < 10  ?    Es = Exper. Const. (Ys)
        '   For N < 3  coefficients should be reduced by 15%-20 &
        ' ------------------------------------------------------------------------------------------------------------
        Dim Easy As MaxMin1
        Select Case Tipo
            Case 1
                ' JJF equal to 0 selects the smaller line. Any other InterFalda value selects the
                ' line with the larger slope and spread.
                If JJF = 0 Then
                    Easy.Ymin = 52 + 3.3 * Nsptc - 19.3
                    Easy.Ymax = 52 + 3.3 * Nsptc + 19.3
                Else
                    Easy.Ymin = 71 + 4.9 * Nsptc - 36.9
                    Easy.Ymax = 71 + 4.9 * Nsptc + 36.9
                End If
            Case 2
                ' ------------------------------------------------------------------------------------------------------------
                '   All soils No Due
                ' ------------------------------------------------------------------------------------------------------------
                If Nsptc < 4 Then
                    Easy.Ymin = 0
                    Easy.Ymax = 0
                Else
                    Easy.Ymin = 39 + 4.5 * Nsptc - 36.4
                    Easy.Ymax = 39 + 4.5 * Nsptc + 36.4

                End If

            Case 3
                ' final of glacial & alluvial  deposits
                If Nsptc < 2 Then
                    Easy.Ymin = 0
                Else
                    Easy.Ymin = 24 + 5.3 * Nsptc - 21.1
                End If
                If Nsptc < 2 Then
                    Easy.Ymax = 0
                Else
                    Easy.Ymax = 24 + 5.3 * Nsptc + 21.1
                End If

            Case 4
                '  Limos.
                If Nsptc < 2 Then
                    Easy.Ymin = 0
                    Easy.Ymax = 0
                Else
                    Easy.Ymin = 12 + 5.8 * Nsptc - 9
                    Easy.Ymax = 12 + 5.8 * Nsptc + 9

                End If

            ' Worked example: N = 10 gives a center of 43 + 118 = 161, so the band is 118.7 to
            ' 203.3. N = 7 gives 0 for both bounds.
            Case 5
                '  Fine sand
                If Nsptc < 8 Then
                    Easy.Ymin = 0
                    Easy.Ymax = 0
                Else
                    Easy.Ymin = 43 + 11.8 * Nsptc - 42.3
                    Easy.Ymax = 43 + 11.8 * Nsptc + 42.3
                End If

            Case 6
                '  Medium sand
                If Nsptc < 10 Then
                    Easy.Ymin = 0
                    Easy.Ymax = 0
                Else
                    Easy.Ymin = 38 + 10.5 * Nsptc - 93.2
                    Easy.Ymax = 38 + 10.5 * Nsptc + 93.2
                End If

        End Select
        Easy.Ymin = Math.Round(Easy.Ymin, 2)
        Easy.Ymax = Math.Round(Easy.Ymax, 2)
        Return Easy
    End Function
    ''' <summary>
    ''' Young's modulus as a multiple of N. Tipos 1 to 3 multiply by 8, 12 and 20. Tipos 4 and 5 are
    ''' linear fits with a small negative intercept, so very small N can give a slightly negative
    ''' value. Any other Tipo returns 0.
    ''' </summary>
    Public Function Young_Schmertmann(ByRef Nsptc As Single, ByRef Tipo As Short) As Single
        '         Schmertmann 1970
        '      Dr
        'x      60 %                8
        'x      80%                 12
        'x      100%                20

        '  e = 4      Tipo = 4
        '  e = 3      Tipo = 5
        'x   For most soils tcone = 2 to  2.5 tsptc

        ' Schmertmann (1970) developed a chart relating Es  cone penetrometer results. The chart just described is
        ' based on the same curves and given below in tabular form. These relations are based on qc values
        ' obtained with a Dutch cone.

        Dim Easy As Single
        Select Case Tipo
            Case 1
                'x      60 %                8
                Easy = 8 * Nsptc
            Case 2
                'x      80%                 12
                Easy = 12 * Nsptc
            Case 3
                'x      100%                20
                Easy = 20 * Nsptc
            Case 4
                'f: e = 4 Verifica nella normalità sabbia media grossa
                'f:  Kondner  CHC (n = 5.41)
                Easy = 6.297819288 * Nsptc - 1.8235691753
            Case 5
                'f: e = 3 Verifica normalità con sabbie fini addensate
                'f:   Kondner   CHC (n = 2.62)
                Easy = 8.7475964195 * Nsptc - 0.2838987733
        End Select
        Return Math.Round(Easy, 2)

    End Function

    ''' <summary>
    ''' Returns 0 below 10 blows, otherwise 7·sqrt(N) scaled by 10.197. Worked example: N = 25 gives
    ''' 7·5·10.197 ≈ 356.9.
    ''' </summary>
    Public Function Young_Terzaghi(ByRef Nsptcorretto As Single) As Single
        '  Terzaghi

        Dim Easy As Single
        If Nsptcorretto < 10 Then
            Easy = 0
        Else
            Easy = 7 * Math.Sqrt(Nsptcorretto) * 10.197
        End If
        Return Math.Round(Easy, 2)
    End Function
    ''' <summary>
    ''' Linear modulus per soil class, each only for N above 10. The test is strict, so N = 10 gives
    ''' 0. Worked example: N = 20 with Tipo 1 gives 7.5·20 + 180 = 330.
    ''' </summary>
    Public Function Young_Dapollonia(ByRef NsptCorr As Single, ByRef Tipo As Short) As Single
        'D'Apollonia e al. '70

        Dim Easy As Single

        Select Case Tipo
            Case 1
                ' Sabbie in genere
                If NsptCorr > 10 Then Easy = 7.5 * NsptCorr + 180 Else Easy = 0
            Case 2
                ' Sabbie medie
                If NsptCorr > 10 Then Easy = 7.71 * NsptCorr + 191 Else Easy = 0
            Case 3
                ' Ghiaie sabbiose
                If NsptCorr > 10 Then Easy = 10.63 * NsptCorr + 375 Else Easy = 0
        End Select
        Return Math.Round(Easy, 2)

    End Function

    ''' <summary>
    ''' Four linear forms in N. Tipos 3 and 4 are limited to N above 10, while Tipos 1 and 2 apply
    ''' at any N. Worked example: N = 20 with Tipo 3 gives 5·35 = 175.
    ''' </summary>
    Public Function Young_Bowles(ByRef Nxx As Single, ByRef Tipo As Short) As Single

        Dim Easy As Single
        Select Case Tipo
            Case 1
                ' (Nsptcorretto)   Bowles 1970
                Easy = 3.2 * (Nxx + 15)
            Case 2
                ' Bowles 1970
                Easy = 3 * (Nxx + 6)
            Case 3
                ' Bowles 1970
                ' ( Nsptc )  Poichè vs sabbie normalconsolidate  e  incoerenti ( Nsptc > 10)
                If Nxx > 10 Then
                    Easy = 5 * (Nxx + 15)
                Else
                    Easy = 0.0!
                End If
            Case 4
                ' Bowles 1970
                ' o l'equivalente in kg/cmq  (Nsptc)  Vs le seguenti sabbie Non normalconsolidate:
                '    -          sabbia limosa
                '    -          sabbia + ghiaia
                '    -           ghiaia + sabbia
                If Nxx > 10 Then
                    Easy = 12 * (Nxx + 6)
                Else
                    Easy = 0.0!
                End If
        End Select
        Return Math.Round(Easy, 2)
    End Function

    ''' <summary>
    ''' Oedometric modulus, linear in N with the same intercept 38 for every sand class. Worked
    ''' example: N = 20 with Tipo 2 gives 4.46·20 + 38 = 127.2. Any other Tipo returns 0.
    ''' </summary>
    Public Function IED_Menzenbach(ByRef Nsptc As Single, ByRef Tipo As Short) As Single
        ' Menzenbach, 1970 25 a 35
        Dim Mo As Single
        Select Case Tipo
            Case 1
                ' Sabbia fine
                Mo = 3.54 * Nsptc + 38
            Case 2
                ' Sabbia media
                Mo = 4.46 * Nsptc + 38
            Case 3
                ' Sabbia ghiaiosa
                Mo = 10.46 * Nsptc + 38
            Case 4
                ' Ghiaia con sabbia
                Mo = 10.84 * Nsptc + 38
        End Select
        Return Math.Round(Mo, 2)
    End Function

    ''' <summary>
    ''' Oedometric modulus proportional to N with factor 7.1. No lower limit applies, so N = 0 gives
    ''' 0.
    ''' </summary>
    Public Function IED_Farrent(ByRef Nsptc As Single) As Single
        ' per sabbie, relazione lineare: per max livello di tensione sabbie, Farrent, 1963
        Dim Mo As Single
        Mo = 7.1 * Nsptc
        Return Math.Round(Mo, 2)
    End Function

    ''' <summary>
    ''' Tipo 1 is a linear fit valid at any N. Tipo 2 applies only above 8 blows and gives 0
    ''' otherwise, and other Tipo values also give 0. Worked example: N = 10 with Tipo 1 gives about
    ''' 48.0.
    ''' </summary>
    Public Function IED_Begemann(ByRef Nsptc As Single, ByRef Tipo As Short) As Single
        ' potrebbe essere utilizzata congiuntamente alla relazione di  Menzenbach (es: sabbie fini e silt granulares)
        Dim Mo As Single
        ' Sabbie fini sabbie limose e limi granulari rocce tenere(range sperimentale)
        If Tipo = 1 Then
            Mo = 2.0540322581 * Nsptc + 27.464516129
        ElseIf Tipo = 2 Then
            If Nsptc > 8 Then
                ' Limi sabbiosi Ghiaia sabbiosa
                Mo = 9.1 * Nsptc + 93.0
            Else
                Mo = 0.0!
            End If
        End If
        Return Math.Round(Mo, 2)
    End Function

    ''' <summary>
    ''' Tipo 1 gives 6·N only for N above 10, otherwise 0. Tipo 2 gives 8·N at any N. Worked
    ''' example: N = 15 gives 90 with Tipo 1 and 120 with Tipo 2.
    ''' </summary>
    Public Function IED_Buisman(ByRef Nsptc As Single, ByRef Tipo As Short) As Single
        ' Buisman 1948, una lineare relazione, per normaly consolidated sands
        Dim Mo As Single
        If Tipo = 1 Then
            If Nsptc > 10 Then
                Mo = 6 * Nsptc
            Else
                Mo = 0.0!
            End If
        ElseIf Tipo = 2 Then
            Mo = 8 * Nsptc
        End If

        Return Math.Round(Mo, 2)
    End Function

    ''' <summary>
    ''' Maps the raw average blow count to one of five descriptive classes. Each class passes a pair
    ''' of keys to Lr.
    ''' </summary>
    Public Function Incoerenti_AGI(ByRef NsptMedio As Single) As String
        Dim Descr As String = ""

        ' Bounds are inclusive upward: 4, 10, 30 and 50 each fall in the lower class, and only
        ' values above 50 reach the last one.
        If NsptMedio <= 4 Then
            Descr = Lr(3088, ir(59067))
        ElseIf NsptMedio <= 10 Then
            Descr = Lr(3089, ir(59079))
        ElseIf NsptMedio <= 30 Then
            Descr = Lr(3090, ir(59199))
        ElseIf NsptMedio <= 50 Then
            Descr = Lr(3091, ir(59200))
        ElseIf NsptMedio > 50 Then
            Descr = Lr(3092, ir(59222))
        End If
        Return Descr

    End Function

    ''' <summary>
    ''' Declared without a return type, so the value comes back as Object. It computes relative
    ''' density with Densita_Skempton, passing Tipo through, then feeds it into a cubic. The caller
    ''' passes Tipo 1, which ignores the stress.
    ''' </summary>
    Public Function ImoduloKo_Navfac(ByRef NsptCorr As Single, ByRef TensioneEfficace As Single, ByRef Tipo As Short)

        Dim DensR As Single
        DensR = Densita_Skempton(NsptCorr, TensioneEfficace, Tipo)

        ' Worked example: DensR = 50 gives −0.7326 + 3.9779 + 0.1417 + 0.5179 ≈ 3.90. A zero
        ' density gives −0.73, since the result is not clamped.
        Return Math.Round(CSng(-0.73256 + 0.079557338 * DensR + 0.00005669942 * System.Math.Pow(DensR, 2) + 0.00000414324869 * System.Math.Pow(DensR, 3)), 2)
    End Function

    ''' <summary>
    ''' Liquefaction safety factor: the blow count is corrected for stress and fines, and the
    ''' resulting resistance is divided by the seismic demand. A number comes back converted to
    ''' text, and the special cases come back as ir strings. SigmaVo and PresFalda are typed Object
    ''' and converted where used.
    ''' </summary>
    Public Function ILiquefazione_Seed(ByRef Nsptc As Single, ByRef Acc As Single, ByRef PresFalda As Object, ByRef z As Single, ByRef SigmapVo As Single, ByRef SigmaVo As Object, ByRef Clay_Fraction As Short, ByRef N160 As Boolean) As String
        'Code : DYNAMIC
        'Module : Module_Incoerenti
        'Date : 20/08/2003
        'Time : 0.27

        Dim Sigmap As Single
        Dim Sigma As Single
        Dim NCampo As Single
        Dim NCorretto As Single
        Dim Cn As Single
        Dim FrazioneFine As Single
        Dim NFine As Single
        Dim ERd As Single
        Dim FRd As Single
        Dim Cph As Single

        ' Returns early without groundwater, with no acceleration, when total and effective stress
        ' are equal within 0.001, or when either stress is zero or the effective stress is
        ' negative. This also guarantees Sigmap > 0 for the divisions below.
        If Not PresFalda Or Acc <= 0 Or System.Math.Abs(SigmaVo - SigmapVo) < 0.001 Or SigmaVo = 0 Or SigmaVo = 0 Or SigmapVo <= 0 Then
            Return ir(59276)
        End If

        Sigmap = SigmapVo
        Sigma = CSng(SigmaVo)
        NCampo = Nsptc
        NCorretto = NCampo

        ' Correzione per la tensione efficace
        If N160 Then
            Cn = 1
        Else
            Cn = 1.7 / (Sigmap + 0.7)
        End If
        ' The cap only acts when σ' is below 0.3. For example σ' = 0.1 gives 2.125, which becomes
        ' 1.7.
        If Cn > 1.7 Then Cn = 1.7
        NCorretto = Cn * NCampo

        ' Correzione per la frazione fine
        FrazioneFine = Clay_Fraction
        ' Adds nothing up to 5 % fines, then one blow per percent up to +5 at 10 %. Above 10 % it
        ' adds 4 + F/10, so 20 % adds 6. Clay_Fraction is a Short, so every value reaches one
        ' branch.
        If FrazioneFine > 10 Then
            NFine = NCorretto + (10 * (FrazioneFine / 100) + 4)
        ElseIf FrazioneFine = 10 Then
            NFine = NCorretto + 5
        ElseIf FrazioneFine = 9 Then
            NFine = NCorretto + 4
        ElseIf FrazioneFine = 8 Then
            NFine = NCorretto + 3
        ElseIf FrazioneFine = 7 Then
            NFine = NCorretto + 2
        ElseIf FrazioneFine = 6 Then
            NFine = NCorretto + 1
        ElseIf FrazioneFine <= 5 Then
            NFine = NCorretto + 0
        End If

        ' Demand term: 0.65·a·σ/σ'·(1 − 0.015·z). It falls to zero or below once z reaches about
        ' 66.7, which leads to the ERd branch below.
        ERd = 0.65 * Acc * (Sigma / Sigmap) * (1 - 0.015 * z)
        ' Worked example: N = 10, σ' = 1, σ = 1.5, a = 0.2, z = 5, fines 0. FRd = 0.26·(0.506 +
        ' 0.664^14) ≈ 0.1324 and ERd ≈ 0.1804, so the ratio is about 0.734.
        FRd = 0.26 * (0.16 * System.Math.Sqrt(NFine) + System.Math.Pow(0.21 * System.Math.Sqrt(NFine), 14))

        ' Ratios above 10 are replaced by a fixed text, and smaller ratios are returned to three
        ' decimals. A non-positive demand returns a different fixed text.
        If ERd > 0 Then
            Cph = FRd / ERd
            If Cph > 10 Then
                Return ir(59273)
            Else
                Return Math.Round(Cph, 3)
            End If
        Else
            Cph = 0.0!
            Return ir(59269)
        End If
    End Function

    ''' <summary>
    ''' Shear modulus as 125·N^0.611. Worked example: N = 10 gives about 510.4. N = 0 returns 0.
    ''' </summary>
    Public Function IdeformazioneTaglio_Robertson(ByRef Nsptc As Single) As Single
        Dim G As Single
        '   Ghiaia con indice densita' medio
        '  Robertson & Campanella  (1985)
        G = 125.0! * System.Math.Pow(Nsptc, 0.611)
        Return Math.Round(G, 2)
    End Function

    ''' <summary>
    ''' Power-law shear modulus with two coefficient sets, each divided by 10. Worked example: N =
    ''' 10 with Tipo 2 gives 650·8.71/10 ≈ 566.2. Other Tipo values return 0.
    ''' </summary>
    Public Function IdeformazioneTaglio_Ohsaki(ByRef Nsptc As Single, ByRef Tipo As Short) As Single
        Dim G As Single
        Select Case Tipo
            Case 1
                G = 1182.0! * System.Math.Pow(Nsptc, 0.76) / 10.0!
            Case 2
                G = 650.0! * System.Math.Pow(Nsptc, 0.94) / 10.0!
        End Select
        Return Math.Round(G, 2)
    End Function

    ''' <summary>
    ''' Saturated unit weight from two linear pieces split at N = 50: 1.856 + 0.0062·N up to 50, and
    ''' a flatter line above. The value from IPeso_Meyerhof does not enter the result.
    ''' </summary>
    Public Function IPesoSaturo_Terzaghi(ByRef Nsptcorx As Single) As Single
        Dim Peso As Single
        Dim Peso1 As Single
        ' Tensione p. =1 kg/cmq
        Peso1 = IPeso_Meyerhof(Nsptcorx)  '  tensione p. =1 kg /cmq
        '      Alluvial sands In field N 70 80 Top20   set 50 kPa
        If Nsptcorx <= 50 Then
            Peso = 1.85590909 + 0.0062 * Nsptcorx
        ElseIf Nsptcorx > 50 Then
            Peso = 2.04145455 + 0.00214545455 * Nsptcorx
        End If
        Return Math.Round(Peso, 2)
    End Function
    ''' <summary>
    ''' Quadratic in N from the formula in the comment below, then scaled by 0.10197 like its dry
    ''' counterpart. Worked example: N = 20 gives 19.546, which scales to about 1.993.
    ''' </summary>
    Public Function IPeso_Terzaghi_Peck_Sat(ByRef Nsptcorx As Single) As Single
        Dim A As Single = -0.0005
        Dim b As Single = 0.0868
        Const c As Double = 18.01
        Dim G As Single
        ' saturated dry unit weight of sand (Terzaghi & Peck, 1967):
        ' gt,sat = G - 0.0005 N2 + 0.0868 N + 18.01
        G = A * System.Math.Pow(Nsptcorx, 2) + b * Nsptcorx + c
        ' Unlike the Meyerhof versions, this result is neither rounded nor capped.
        G = G * 0.10197
        Return G
    End Function
    ''' <summary>
    ''' Dry unit weight from a quadratic in N, scaled by the same 0.10197 factor and left unrounded.
    ''' Worked example: N = 20 gives 15.65, which scales to about 1.596.
    ''' </summary>
    Public Function IPeso_Terzaghi_Peck(ByRef Nsptcorx As Single) As Single
        ' dry unit weight of sand (Terzaghi & Peck, 1967):
        '  gt = - 0.0008 N2 + 0.14 N + 13.17
        Dim A As Single = -0.0008
        Dim b As Single = 0.14
        Const c As Double = 13.17
        Dim G As Single
        G = A * System.Math.Pow(Nsptcorx, 2) + b * Nsptcorx + c
        G = G * 0.10197
        Return G
    End Function
    ''' <summary>
    ''' Cubic in N, capped at 2.5. Worked example: N = 20 gives 1.2997 + 1.0583 − 0.4250 + 0.0607 ≈
    ''' 1.99. IPesoSat_Meyerhof and IPesoSaturo_Terzaghi call it.
    ''' </summary>
    Public Function IPeso_Meyerhof(ByRef Nsptcorx As Single) As Single
        '  dry unit weight  of sand (1965) Meyerhof :
        Dim PeSo As Single
        PeSo = 1.29968709 + 0.0529146713 * Nsptcorx - 0.001062574 * System.Math.Pow(Nsptcorx, 2) + 0.0000075879 * System.Math.Pow(Nsptcorx, 3)
        If PeSo > 2.5 Then PeSo = 2.5
        Return Math.Round(PeSo, 2)
    End Function
    ''' <summary>
    ''' Adds 0.15 to the dry value and caps the sum at 2.6, so N = 20 gives 1.99 + 0.15 = 2.14. It
    ''' is ByVal, unlike the other functions here.
    ''' </summary>
    Public Function IPesoSat_Meyerhof(ByVal Nsptcorx As Single) As Single
        '   saturated dry unit weight of sand ( Meyerhof, 1965)"
        Dim PeSo As Single
        PeSo = IPeso_Meyerhof(Nsptcorx) + 0.15 * 1

        If PeSo > 2.6 Then PeSo = 2.6
        Return Math.Round(PeSo, 2)
    End Function

    ''' <summary>
    ''' Poisson ratio from the Fi_Peck angle: (1 − sin φ)/(2 − sin φ).
    ''' </summary>
    Public Function Ipoisson_AGI(ByRef Nsptcor As Single) As Single
        Dim Fi As Single
        Dim PoissonSande As Single
        Fi = Fi_Peck(Nsptcor)
        ' Worked example: N = 35 gives φ = 37° and sin φ ≈ 0.602, so the ratio is 0.398/1.398 ≈
        ' 0.28.
        PoissonSande = (1 - System.Math.Sin(DegreesToRadians(Fi))) / (2 - System.Math.Sin(DegreesToRadians(Fi)))
        Return Math.Round(PoissonSande, 2)
    End Function

    ''' <summary>
    ''' Returns two shear-wave velocities in a Coord: x uses aq = 1 and Y uses aq = 1.303, so Y is
    ''' always 1.303 times x before rounding. Nsptc should be the uncorrected count, as the notes
    ''' say.
    ''' </summary>
    Public Function IVelocitaondeTaglio(ByRef Nsptc As Single, ByRef z As Single, ByRef Tipo As Byte) As Coord

        'Calcola la velocità delle onde di taglio
        '(Predictive models for ground response in soil-structure interaction problems Giovanni Lanzo,(?))
        '
        'Vs = 54.33*Nsptc^0.173 * af * aq * (Z/0.303)^0.193

        'con Vs    in ms-1
        '     Nsptc (NON CORRETTO)
        '     af parametro depend from the average grain size of the soil
        '     " ag = 1  for sands as well as for gravelly sands
        '     "    = 1.09  for gravels and cobbles
        '     "    = 1.19  for gravelly cobbles and gravels with boulders
        '      aq depend on the profondity ( ad una )
        '   Z    = 0.303 soil depth or the center of segment between
        '              two soil layers l, in m
        ' ---------------------------------------------------------------------------------------------------
        'In the case of layers with different thicknesses Vseqvby an equivalent velocity can be adopted
        '   l/Vseqv = sum( li / Vsi ) ; con sum( li ) = totale somma ,  con  Vsi definito per taglio
        ' ----------------------------------------------------------------------------------------------------

        Dim result As Coord
        Dim Af As Single
        Dim aq As Single

        ' A Tipo outside 1 to 3 leaves Af at 0, which makes both velocities 0.
        Select Case Tipo
            Case 1
                Af = 1
            Case 2
                Af = 1.09
            Case 3
                Af = 1.19
        End Select

        aq = 1

        ' Worked example: N = 16, z = 3.03 and Af = 1 give 54.33·16^0.173·10^0.193 ≈
        ' 54.33·1.616·1.560 ≈ 136.9 m/s. Y is then about 178.4.
        result.x = CSng(54.33 * System.Math.Pow(Nsptc, 0.173) * aq * Af * System.Math.Pow(z / 0.303, 0.193))
        result.x = Math.Round(result.x, 2)

        aq = 1.303
        result.Y = CSng(54.33 * System.Math.Pow(Nsptc, 0.173) * aq * Af * System.Math.Pow(z / 0.303, 0.193))
        result.Y = Math.Round(result.Y, 2)

        Return result

    End Function


    ''' <summary>
    ''' Writes relative density and its label into each layer from NsptMedioC and Sigmap (plus z and
    ''' GammaAssegnato for Schultze). With Tutti it fills TIDE instead and leaves P_Incoerenti
    ''' untouched.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_Dr(ByRef strati() As Strato, ByRef Method As MethodI_Densita)

        '  relazione ISSMFE: Dr(%) = A log10 (Nsptc) + B
        'False (esatto) se altimetria dello strato < altimetria  falda prevista
        ' ad ogni passo

        Dim i As Single

        Select Case Method

            Case MethodI_Densita.Gibbs_Holtz1957
                ' Layer 0 is never computed. Every dispatcher in this module starts at index 1.
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Densita = Densita_Gibbs(strati(i).NsptMedioC, strati(i).Sigmap)
                    strati(i).P_Incoerenti.Correlazione.Densita = ir(58484)
                Next


            Case MethodI_Densita.Meyerhof_1957
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Densita = Densita_Meyerhof(strati(i).NsptMedioC, strati(i).Sigmap)
                    strati(i).P_Incoerenti.Correlazione.Densita = ir(58527)
                Next

            Case MethodI_Densita.Schultze_1961
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Densita = Densita_Schultze(strati(i).NsptMedioC, strati(i).z, strati(i).GammaAssegnato, strati(i).Sigmap)
                    strati(i).P_Incoerenti.Correlazione.Densita = ir(58606)
                Next

            Case MethodI_Densita.Skempton_1986
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Densita = Densita_Skempton(strati(i).NsptMedioC, strati(i).Sigmap, 1)
                    strati(i).P_Incoerenti.Correlazione.Densita = ir(58636)
                Next

            Case MethodI_Densita.SkemptonN160_1986
                For i = 1 To UBound(strati)

                Next


            Case MethodI_Densita.Tutti
                ' Slot 5 of TIDE is allocated but not written by this loop.
                ReDim TIDE(5, 2, UBound(strati))

                For i = 1 To UBound(strati)

                    TIDE(1, 1, i) = Densita_Gibbs(strati(i).NsptMedioC, strati(i).Sigmap)
                    TIDE(1, 2, i) = ir(58484)

                    TIDE(2, 1, i) = Densita_Meyerhof(strati(i).NsptMedioC, strati(i).Sigmap)
                    TIDE(2, 2, i) = ir(58527)

                    TIDE(3, 1, i) = Densita_Schultze(strati(i).NsptMedioC, strati(i).z, strati(i).GammaAssegnato, strati(i).Sigmap)
                    TIDE(3, 2, i) = ir(58606)


                    ' The Skempton branch passes Tipo 1, so its density depends on the blow count
                    ' alone and Sigmap has no effect.
                    TIDE(4, 1, i) = Densita_Skempton(strati(i).NsptMedioC, strati(i).Sigmap, 1)
                    TIDE(4, 2, i) = ir(58644)

                Next

        End Select

    End Sub


    ''' <summary>
    ''' Writes the friction angle chosen by Method into each layer. The N160 methods read
    ''' P_Incoerenti.N160, which must already be filled. The other methods read NsptMedioC.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_FI(ByRef strati() As Strato, ByRef Method As MethodI_Fi)

        '  relazione ISSMFE: Dr(%) = A log10 (Nsptc) + B
        'False (esatto) se altimetria dello strato < altimetria  falda prevista
        ' ad ogni passo

        Dim i As Single
        Dim Dz1 As Single
        Dim Dz2 As Single


        Select Case Method

            Case MethodI_Fi.Hutanaka_N160
                For i = 1 To UBound(strati)

                    ' N160 is read from the layer record rather than computed here, so it must be
                    ' set before this sub runs.
                    strati(i).P_Incoerenti.Angolo_Attrito = FiN160_Hutanaka_Uchida(strati(i).P_Incoerenti.N160)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(59419)
                Next


            Case MethodI_Fi.Kulhawy_Mayne_N160
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Angolo_Attrito = FiN160_Kulhawy_Mayne(strati(i).P_Incoerenti.N160)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(59478)
                Next


            Case MethodI_Fi.Wolff_N160
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Angolo_Attrito = FiN160_Wolff(strati(i).P_Incoerenti.N160)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(60513)
                Next

            Case MethodI_Fi.Mayne_et_al_N160
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Angolo_Attrito = FiN160_Mayne_et_al(strati(i).P_Incoerenti.N160)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(60749)
                Next

            Case MethodI_Fi.JRA_N160
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Angolo_Attrito = FiN160_JRA(strati(i).P_Incoerenti.N160)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(60781)
                Next


            Case MethodI_Fi.Peck_Hanson_1956
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Peck(strati(i).NsptMedioC)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(60792)
                Next


            Case MethodI_Fi.Meyerhof_1956
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Meyerhof(strati(i).NsptMedioC, 1)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(60925)

                Next


            Case MethodI_Fi.Sowers_1961
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Sowers(strati(i).NsptMedioC)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(37053)
                Next


            Case MethodI_Fi.Malcev_1964
                For i = 1 To UBound(strati)


                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Malcev(strati(i).NsptMedioC, strati(i).z, strati(i).GammaAssegnato, strati(i).Sigmap)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(37071)
                Next


            Case MethodI_Fi.Meyerhof_1965
                For i = 1 To UBound(strati)


                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Meyerhof1965(strati(i).NsptMedioC, 1)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(37057)
                Next


            Case MethodI_Fi.Schmertmann_1977
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Schmertmann(strati(i).NsptMedioC, strati(i).z, strati(i).GammaAssegnato, 1, strati(i).Sigmap)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(37103) & Parentesi(Lr(623, ir(37126)), ir(37146))

                Next


            Case MethodI_Fi.Mitchell_1981
                For i = 1 To UBound(strati)

                    ' Fi_Mitchell returns a band text. It is assigned to the angle field as it
                    ' stands, without a numeric conversion in this code.
                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Mitchell(strati(i).NsptMedioC)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(37144)
                Next


            Case MethodI_Fi.Shioi_Fukuni_1982
                For i = 1 To UBound(strati)


                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Shioi(strati(i).NsptMedioC, 1)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(37152)
                Next


            Case MethodI_Fi.Japanese
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Japanese(strati(i).NsptMedioC)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(37200)

                Next


            Case MethodI_Fi.De_Mello


                For i = 1 To UBound(strati)
                    ' Needs strati(0).z as the level above layer 1. Dz2 is the layer's mid-depth,
                    ' so depths 2 and 5 give a thickness of 3 and a mid-depth of 3.5.
                    Dz1 = strati(i).z - strati(i - 1).z
                    Dz2 = strati(i).z - Dz1 * 0.5
                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_DeMello(strati(i).NsptMedioC, Dz2, strati(i).GammaAssegnato, strati(i).Sigmap)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(37238)
                Next


            Case MethodI_Fi.Owasaki_Iwasaki
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Angolo_Attrito = Fi_Owasaki(strati(i).NsptMedioC)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = ir(37261)
                Next


            Case MethodI_Fi.Tutti
                ' Slots 1 to 16 are all filled. Slots 12 to 16 come from N160, the others from
                ' NsptMedioC.
                ReDim TIFI(16, 2, UBound(strati))
                For i = 1 To UBound(strati)

                    TIFI(1, 1, i) = Fi_Peck(strati(i).NsptMedioC)
                    TIFI(1, 2, i) = ir(38650)

                    TIFI(2, 1, i) = Fi_Meyerhof(strati(i).NsptMedioC, 1)
                    TIFI(2, 2, i) = ir(60925)

                    TIFI(3, 1, i) = Fi_Sowers(strati(i).NsptMedioC)
                    TIFI(3, 2, i) = ir(37053)


                    TIFI(4, 1, i) = Fi_Malcev(strati(i).NsptMedioC, strati(i).z, strati(i).GammaAssegnato, strati(i).Sigmap)
                    TIFI(4, 2, i) = ir(37071)

                    TIFI(5, 1, i) = Fi_Meyerhof1965(strati(i).NsptMedioC, 1)
                    TIFI(5, 2, i) = ir(37057)

                    TIFI(6, 1, i) = Fi_Schmertmann(strati(i).NsptMedioC, strati(i).z, strati(i).GammaAssegnato, 1, strati(i).Sigmap)
                    TIFI(6, 2, i) = ir(37103) & Parentesi(Lr(623, ir(37126)), ir(37146))

                    TIFI(7, 1, i) = Fi_Mitchell(strati(i).NsptMedioC)
                    TIFI(7, 2, i) = ir(37144)

                    TIFI(8, 1, i) = Fi_Shioi(strati(i).NsptMedioC, 1)
                    TIFI(8, 2, i) = ir(38702)

                    TIFI(9, 1, i) = Fi_Japanese(strati(i).NsptMedioC)
                    TIFI(9, 2, i) = ir(37200)

                    ' Same mid-depth as the De_Mello branch, and this one also reads strati(0).
                    Dz1 = strati(i).z - strati(i - 1).z
                    Dz2 = strati(i).z - Dz1 * 0.5
                    TIFI(10, 1, i) = Fi_DeMello(strati(i).NsptMedioC, Dz2, strati(i).GammaAssegnato, strati(i).Sigmap)
                    TIFI(10, 2, i) = ir(37238)

                    TIFI(11, 1, i) = Fi_Owasaki(strati(i).NsptMedioC)
                    TIFI(11, 2, i) = ir(37261)

                    TIFI(12, 1, i) = FiN160_Hutanaka_Uchida(strati(i).P_Incoerenti.N160)
                    TIFI(12, 2, i) = ir(38748)


                    TIFI(13, 1, i) = FiN160_Kulhawy_Mayne(strati(i).P_Incoerenti.N160)
                    TIFI(13, 2, i) = ir(37985)

                    TIFI(14, 1, i) = FiN160_Wolff(strati(i).P_Incoerenti.N160)
                    TIFI(14, 2, i) = ir(38026)

                    TIFI(15, 1, i) = FiN160_Mayne_et_al(strati(i).P_Incoerenti.N160)
                    TIFI(15, 2, i) = ir(38045)

                    TIFI(16, 1, i) = FiN160_JRA(strati(i).P_Incoerenti.N160)
                    TIFI(16, 2, i) = ir(38079)

                Next

        End Select

    End Sub

    ''' <summary>
    ''' Writes Young's modulus chosen by Method. With Tutti it fills TIEY slots 1 to 5 with the same
    ''' calls as the individual branches.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_Ey(ByRef strati() As Strato, ByRef Method As MethodI_Ey)

        '  relazione ISSMFE: Dr(%) = A log10 (Nsptc) + B
        ' Unico relativz (prof,  Nsptc, Dr,  Nsptc di dep. nc)?
        'False (esatto) se altimetria dello strato < altimetria  falda prevista
        ' ad ogni passo

        Dim i As Single
        Dim JJF As InterFalda

        Select Case Method

            Case MethodI_Ey.Terzaghi
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Modulo_Young = Young_Terzaghi(strati(i).NsptMedioC)
                    strati(i).P_Incoerenti.Correlazione.Modulo_Young = ir(39582)
                Next

            Case MethodI_Ey.Schmertmann_1978
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Modulo_Young = Young_Schmertmann(strati(i).NsptMedioC, 1)
                    strati(i).P_Incoerenti.Correlazione.Modulo_Young = ir(39631) & Parentesi(Lr(623, ir(39637)), ir(39660))

                Next

            Case MethodI_Ey.Schultze_Menzenbach
                For i = 1 To UBound(strati)

                    ' Falda = 1 marks a layer under the water table. JJF is only read by
                    ' Young_Schultze's Tipo 1, and both calls here pass Tipo 5.
                    If strati(i).Falda = 1 Then
                        JJF = InterFalda.StratoInfalda
                    Else
                        JJF = InterFalda.StratoNoFalda
                    End If
                    ' Only the lower bound of the Tipo 5 band is kept, so N below 8 gives 0.
                    strati(i).P_Incoerenti.Modulo_Young = Young_Schultze(strati(i).NsptMedioC, JJF, 5).Ymin
                    strati(i).P_Incoerenti.Correlazione.Modulo_Young = ir(39745) & Parentesi(Lr(640, ir(39796)), ir(39660))
                Next


            Case MethodI_Ey.Appollonia_1970
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Modulo_Young = Young_Dapollonia(strati(i).NsptMedioC, 1)
                    strati(i).P_Incoerenti.Correlazione.Modulo_Young = ir(39847) & Parentesi(Lr(622, ir(39883)), ir(39660))
                Next


            Case MethodI_Ey.Bowles_1982
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Modulo_Young = Young_Bowles(strati(i).NsptMedioC, 3)
                    strati(i).P_Incoerenti.Correlazione.Modulo_Young = ir(39891) & Parentesi(Lr(636, ir(39908)), ir(39660))
                Next

            Case MethodI_Ey.Tutti
                ReDim TIEY(5, 2, UBound(strati))
                For i = 1 To UBound(strati)


                    TIEY(1, 1, i) = Young_Terzaghi(strati(i).NsptMedioC)
                    TIEY(1, 2, i) = ir(39582)

                    TIEY(2, 1, i) = Young_Schmertmann(strati(i).NsptMedioC, 1)
                    TIEY(2, 2, i) = ir(39631) & Parentesi(Lr(623, ir(39637)), ir(39660))

                    If strati(i).Falda = 1 Then
                        JJF = InterFalda.StratoInfalda
                    Else
                        JJF = InterFalda.StratoNoFalda
                    End If
                    TIEY(3, 1, i) = Young_Schultze(strati(i).NsptMedioC, JJF, 5).Ymin
                    TIEY(3, 2, i) = ir(39745) & Parentesi(Lr(640, ir(39796)), ir(39660))


                    TIEY(4, 1, i) = Young_Dapollonia(strati(i).NsptMedioC, 1)
                    TIEY(4, 2, i) = ir(38916) & Parentesi(Lr(623, ir(39637)), ir(39660))

                    TIEY(5, 1, i) = Young_Bowles(strati(i).NsptMedioC, 3)
                    TIEY(5, 2, i) = ir(39891) & Parentesi(Lr(636, ir(39908)), ir(39660))

                Next

            Case MethodI_Ey.Schmertmann_1978_Sabbie

            Case MethodI_Ey.Schmertmann_1978_Ghiaie

        End Select

    End Sub


    ''' <summary>
    ''' Writes the oedometric modulus chosen by Method. With Tutti it fills TIMo with the same four
    ''' calls.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_Mo(ByRef strati() As Strato, ByRef Method As MethodI_Mo)

        '  relazione ISSMFE: Dr(%) = A log10 (Nsptc) + B
        ' Unico relativz (prof,  Nsptc, Dr,  Nsptc di dep. nc)?
        'False (esatto) se altimetria dello strato < altimetria  falda prevista
        ' ad ogni passo

        Dim i As Single

        Select Case Method

            Case MethodI_Mo.BuismanSanglerat
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Modulo_Edometrico = IED_Buisman(strati(i).NsptMedioC, 1)
                    strati(i).P_Incoerenti.Correlazione.Modulo_Edometrico = ir(38999) & Parentesi(Lr(623, ir(39040)), ir(39065))
                Next

            Case MethodI_Mo.Begemann_1974
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Modulo_Edometrico = IED_Begemann(strati(i).NsptMedioC, 1)
                    strati(i).P_Incoerenti.Correlazione.Modulo_Edometrico = ir(39063) & Lr(715, "") & ir(39079)
                Next


            Case MethodI_Mo.Farrent_1963
                For i = 1 To UBound(strati)

                    strati(i).P_Incoerenti.Modulo_Edometrico = IED_Farrent(strati(i).NsptMedioC)
                    strati(i).P_Incoerenti.Correlazione.Modulo_Edometrico = ir(39074)
                Next


            Case MethodI_Mo.Menzenbach_Malcev
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Modulo_Edometrico = IED_Menzenbach(strati(i).NsptMedioC, 2)
                    strati(i).P_Incoerenti.Correlazione.Modulo_Edometrico = ir(39093) & Parentesi(Lr(636, ir(39104)), ir(39065))
                Next


            Case MethodI_Mo.Tutti
                ReDim TIMo(4, 2, UBound(strati))
                For i = 1 To UBound(strati)

                    TIMo(1, 1, i) = IED_Buisman(strati(i).NsptMedioC, 1)
                    TIMo(1, 2, i) = ir(38999) & Parentesi(Lr(623, ir(39040)), ir(39065))

                    TIMo(2, 1, i) = IED_Begemann(strati(i).NsptMedioC, 1)
                    ' Slot 2 of TIMo gets a different label from the one the Begemann_1974 branch
                    ' writes above.
                    TIMo(2, 2, i) = ir(39149) & Parentesi(Lr(640, ir(39193)), ir(39065))

                    TIMo(3, 1, i) = IED_Farrent(strati(i).NsptMedioC)
                    TIMo(3, 2, i) = ir(39074)

                    TIMo(4, 1, i) = IED_Menzenbach(strati(i).NsptMedioC, 2)
                    TIMo(4, 2, i) = ir(39093) & Parentesi(Lr(636, ir(39104)), ir(39065))

                Next

        End Select

    End Sub

    ''' <summary>
    ''' Classifies every layer with the raw NsptMedio, not the corrected NsptMedioC used elsewhere
    ''' in this module.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_AGI(ByRef strati() As Strato)

        Dim i As Single

        For i = 1 To UBound(strati)
            strati(i).P_Incoerenti.Classificazione_AGI = Incoerenti_AGI(strati(i).NsptMedio)
            strati(i).P_Incoerenti.Correlazione.Classificazione_AGI = Lr(3095, ir(39223))
        Next

    End Sub

    ''' <summary>
    ''' The formula comes from SetCorrelaz.Correlaz_Incoerenti_Gamma: 1 uses IPesoSat_Meyerhof and 2
    ''' uses IPeso_Terzaghi_Peck_Sat. Any other value leaves the saturated weights untouched.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_PUV_SATURO(ByRef strati() As Strato)
        Dim i As Single


        If SetCorrelaz.Correlaz_Incoerenti_Gamma = 1 Then
            For i = 1 To UBound(strati)


                strati(i).P_Incoerenti.Peso_unita_di_volume_Saturo = IPesoSat_Meyerhof(strati(i).NsptMedioC)
                strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume_Saturo = ir(39272)

            Next

        ElseIf SetCorrelaz.Correlaz_Incoerenti_Gamma = 2 Then
            For i = 1 To UBound(strati)

                strati(i).P_Incoerenti.Peso_unita_di_volume_Saturo = IPeso_Terzaghi_Peck_Sat(strati(i).NsptMedioC)
                strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume_Saturo = ir(39288)

            Next
        End If

    End Sub

    ''' <summary>
    ''' Same switch as Incoerenti_Calcolo_PUV_SATURO, but for the dry weight. Any value other than 1
    ''' or 2 leaves the field unchanged.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_PUV(ByRef strati() As Strato)

        Dim i As Single

        If SetCorrelaz.Correlaz_Incoerenti_Gamma = 1 Then
            For i = 1 To UBound(strati)

                strati(i).P_Incoerenti.Peso_unita_di_volume = IPeso_Meyerhof(strati(i).NsptMedioC)
                strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume = ir(39321)
            Next

        ElseIf SetCorrelaz.Correlaz_Incoerenti_Gamma = 2 Then
            For i = 1 To UBound(strati)
                strati(i).P_Incoerenti.Peso_unita_di_volume = IPeso_Terzaghi_Peck(strati(i).NsptMedioC)
                strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume = ir(39333)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Sets each layer's Poisson ratio from the Fi_Peck angle through Ipoisson_AGI, whatever
    ''' friction method was chosen elsewhere.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_POISSON(ByRef strati() As Strato)

        Dim i As Single

        For i = 1 To UBound(strati)
            strati(i).P_Incoerenti.Modulo_Poisson = Ipoisson_AGI(strati(i).NsptMedioC)
            strati(i).P_Incoerenti.Correlazione.Modulo_Poisson = ir(39397)
        Next


    End Sub

    ''' <summary>
    ''' Writes the shear modulus chosen by Method. The Ohsaki branch and slot 1 of TIG use Tipo 2 of
    ''' IdeformazioneTaglio_Ohsaki.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_G(ByRef strati() As Strato, ByRef Method As MethodI_G)

        '  relazione ISSMFE: Dr(%) = A log10 (Nsptc) + B
        ' Unico relativz (prof,  Nsptc, Dr,  Nsptc di dep. nc)?
        'False (esatto) se altimetria dello strato < altimetria  falda prevista
        ' ad ogni passo

        Dim i As Single

        Select Case Method

            Case MethodI_G.Ohsaki_Iwasaki
                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Modulo_G = IdeformazioneTaglio_Ohsaki(strati(i).NsptMedioC, 2)
                    strati(i).P_Incoerenti.Correlazione.Modulo_G = ir(39409)
                Next

            Case MethodI_G.Robertson_Campanella_1983

                For i = 1 To UBound(strati)
                    strati(i).P_Incoerenti.Modulo_G = IdeformazioneTaglio_Robertson(strati(i).NsptMedioC)
                    strati(i).P_Incoerenti.Correlazione.Modulo_G = ir(40464)
                Next


            Case MethodI_G.Tutti
                ReDim TIG(2, 2, UBound(strati))

                For i = 1 To UBound(strati)

                    TIG(1, 1, i) = IdeformazioneTaglio_Ohsaki(strati(i).NsptMedioC, 2)
                    TIG(1, 2, i) = ir(40537) & Parentesi(Lr(717, ir(40529)), ir(40393))

                    TIG(2, 1, i) = IdeformazioneTaglio_Robertson(strati(i).NsptMedioC)
                    TIG(2, 2, i) = ir(40413)

                Next

        End Select

    End Sub

    ''' <summary>
    ''' Computes each layer's shear-wave velocity at its mid-depth with Af = 1. Only the x
    ''' component, where aq = 1, is kept.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_Velocity(ByRef strati() As Strato)

        Dim i As Single
        Dim ProfMedia As Single


        ' Dove Vs =  shear wave velocity, metres / second, m/s
        For i = 1 To UBound(strati)


            ' Worked example: strati(0).z = 0 and strati(1).z = 4 give a mid-depth of 2. Like the
            ' De_Mello branch, this needs entry 0.
            ProfMedia = strati(i - 1).z + (strati(i).z - strati(i - 1).z) * 0.5
            strati(i).P_Incoerenti.Velocita_Onde = IVelocitaondeTaglio(strati(i).NsptMedioC, ProfMedia, 1).x
            strati(i).P_Incoerenti.Correlazione.Velocita_Onde = ir(33320) & Lr(693, "")
        Next

    End Sub

    ''' <summary>
    ''' Computes the liquefaction result per layer at mid-depth. calcolata is only ever set to True
    ''' here and never back to False, so the caller must reset it before the call.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_Liquefazione(ByRef strati() As Strato, ByRef PreseFalda As Boolean, ByRef ag As Single, ByRef calcolata As Boolean, ByRef N160 As Boolean)

        Dim i As Single
        Dim ProfMedia As Single

        For i = 1 To UBound(strati)


            ProfMedia = strati(i - 1).z + (strati(i).z - strati(i - 1).z) * 0.5
            ' Sigma is passed into an Object parameter and Clay_Fraction as a Short. N160 chooses
            ' whether ILiquefazione_Seed applies its stress correction.
            strati(i).P_Incoerenti.Potenziale_LiqueFazione = ILiquefazione_Seed(strati(i).NsptMedioC, ag, PreseFalda, ProfMedia, strati(i).Sigmap, strati(i).Sigma, strati(i).Clay_Fraction, N160)

            ' Any layer whose result differs from ir(33389) marks the run as calculated, even if
            ' other layers returned a text.
            If strati(i).P_Incoerenti.Potenziale_LiqueFazione <> ir(33389) Then calcolata = True
            strati(i).P_Incoerenti.Correlazione.Potenziale_LiqueFazione = ir(33385)

        Next

    End Sub

    ''' <summary>
    ''' Computes each layer's Ko from its density. Tipo 1 makes Densita_Skempton use the blow-count
    ''' polynomial, so Sigmap does not affect the result.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_Ko(ByRef strati() As Strato)

        Dim i As Single

        For i = 1 To UBound(strati)

            strati(i).P_Incoerenti.Modulo_Ko = ImoduloKo_Navfac(strati(i).NsptMedioC, strati(i).Sigmap, 1)

            strati(i).P_Incoerenti.Correlazione.Modulo_Ko = ir(33418)

        Next

    End Sub

    ''' <summary>
    ''' Only Robertson_1983 writes anything, using the Tipo 1 factor (2·N). Any other Method leaves
    ''' Qc unchanged.
    ''' </summary>
    Public Sub Incoerenti_Calcolo_Qc(ByRef strati() As Strato, ByRef Method As MethodI_Qc)

        Dim i As Single

        Dim ProfMedia As Single

        If Method = MethodI_Qc.Robertson_1983 Then
            For i = 1 To UBound(strati)
                strati(i).P_Incoerenti.Qc = Qc_Robertson_INC(strati(i).NsptMedioC, 1)

                strati(i).P_Incoerenti.Correlazione.Qc = ir(33426)

            Next
        End If

    End Sub

End Module
