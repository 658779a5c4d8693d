' Computes seismic coefficients for retaining works from site parameters. ImportaDati reads a
' key/value text file into the module-level ParametriSismici, including four limit-state groups of
' tr, ag, F0 and TCStar. CalcoloParametri then derives, for SL(1) to SL(4), the factors Ss and St,
' amax and a reduction factor beta, plus a height factor alfa for work types other than 1, 2, 4
' and 5, and writes kh, Kv and related results back into the same array. SL must be allocated
' through Initialize before any routine indexes it. The routines share the public ParametriSismici
' state instead of passing it as arguments.
#Region "Imports"

Imports DYNAMIC.Costanti
Imports Dormeto

#End Region

Module Module_ParametriSismici

#Region "Dichiarazioni"

    ''' <summary>
    ''' One limit state: tr, ag, F0 and TCStar are filled by ImportaDati, while kh, Kv, beta, amax,
    ''' alfa, PGADL and S are results written by CalcoloParametri.
    ''' </summary>
    Structure StatoLimite
        Dim tr As Double
        Dim ag As Double
        Dim F0 As Double
        Dim TCStar As Double

        Dim kh As Double
        Dim Kv As Double
        Dim beta As Double
        Dim amax As Double
        Dim Khi As Double
        Dim alfa As Double
        Dim PGADL As Double
        Dim S As Double
        Dim Pers6 As Double
        Dim Pers7 As Short
        Dim pers8 As Short
        Dim pers9 As Double
    End Structure

    Structure ParametriSismiciStruct
        Dim DescrizioneZona As String
        Dim Latitudine As Double
        Dim Longitudine As Double
        Dim ClasseDiUso As Short
        Dim TipoStruttura As Short
        Dim TipoOperaOSP As Short
        Dim CategoriaSuolo As String
        Dim CategoriaTopografica As String
        Dim Us As Double
        Dim AltezzaParatia As Double


        Dim VitaNominale As Double
        Dim VitaRiferimento As Double
        Dim TempoRiferimento As Double
        ''' <summary>
        ''' The attribute does not allocate the array, so Initialize has to run before SL is
        ''' indexed. Only indices 1 to 4 carry limit states, and index 0 receives just alfa.
        ''' </summary>
        <VBFixedArray(10)> Dim SL() As StatoLimite
        Dim MuriNoSpostamento As Double
        Dim kh As Double
        Dim Kv As Double
        Dim ZonaSismica As Double
        Dim DatiStruttura() As Double

        Dim Pers6() As Double
        Dim Pers7() As Double

        Dim amax As Double
        Dim StatoLimiteRiferimento As Short

        Public Sub Initialize()
            ReDim SL(10)

        End Sub
    End Structure

    Structure ParamSismiciCalcoloAutomaticoPeriodoStruct
        Dim AltezzaEdificio As Single
        Dim TipoCostruizione As Short
        Dim Periodo As Single
        Dim Pers1 As Single
        Dim pers2 As Single
        Dim Pers3 As Single
    End Structure

    Structure DatiSismaOPCM

        Dim ZonaSismica As Short
        Dim TipoDiSuolo As Short
        Dim CoefAmplTopog As Single
        Dim kh As Single
        Dim Kv As Single
        Dim Amaxg As Single
        Dim S As Single
        Dim Pers5 As Single
        Dim Pers7 As Single
        Dim pers8 As Single
        Dim pers9 As Single
        Dim pers10 As Single
        Dim Pers11 As Single
        Dim Pers12 As Single
    End Structure

    Public ParametriSismiciProgramma As String

    Public DatiSismaOPCM_Renamed As DatiSismaOPCM
    Public ParamSismiciCalcoloAutomaticoPeriodo As ParamSismiciCalcoloAutomaticoPeriodoStruct

    Public ParametriSismici As ParametriSismiciStruct

    Public Sub Parametri_Sismici_AzzeraVariabili()
        ' ReDim with upper bound 4 gives DatiStruttura five elements, indices 0 to 4.
        ReDim ParametriSismici.DatiStruttura(4)
        DatiSismaOPCM_Renamed.ZonaSismica = 0
        DatiSismaOPCM_Renamed.CoefAmplTopog = 1
        DatiSismaOPCM_Renamed.TipoDiSuolo = 1
        DatiSismaOPCM_Renamed.Amaxg = 0
        DatiSismaOPCM_Renamed.kh = 0
        DatiSismaOPCM_Renamed.Kv = 0
        ParametriSismici.DescrizioneZona = ""
        ParametriSismici.Longitudine = 0
        ParametriSismici.Latitudine = 0
        ParametriSismici.VitaNominale = 0
        ParametriSismici.VitaRiferimento = 0
        ParametriSismici.amax = 0
        ParametriSismici.kh = 0
        ParametriSismici.StatoLimiteRiferimento = 0
        ' Writes into SL(1) to SL(4), so SL must already have been allocated through Initialize or
        ' this loop fails.
        For i As Short = 1 To 4
            ParametriSismici.SL(i).tr = 0
            ParametriSismici.SL(i).ag = 0
            ParametriSismici.SL(i).F0 = 0
            ParametriSismici.SL(i).TCStar = 0
        Next i
        ParametriSismici.CategoriaSuolo = ""
        ParametriSismici.CategoriaTopografica = ""
        ParametriSismici.ClasseDiUso = 0
        ParametriSismici.TipoStruttura = 0
        ParametriSismici.TipoOperaOSP = 0
        ParametriSismici.AltezzaParatia = 0
        ParametriSismici.Us = 0
    End Sub

#End Region

#Region "Funzioni Facenti Parte Del Modulo"

    ''' <summary>
    ''' Peak acceleration is the product of soil and topographic amplification and ag. For example,
    ''' Ss=1.15, St=1.2 and ag=2.45 give about 3.38, in the same units as ag.
    ''' </summary>
    Private Function CalcoloAmax(ByRef ss As Double, ByRef St As Double, ByRef ag As Double) As Double
        Dim amax As Double
        amax = ss * St * ag
        Return amax
    End Function

    ''' <summary>
    ''' The soil amplification is a linear function of F0*ag/9.806, clamped per category. For
    ''' example, with F0=2.5 and ag=2.4516 the ratio is about 0.625, so the second case gives
    ''' 1.4-0.25=1.15, which lies inside [1, 1.2]. A category that matches no case returns 0, which
    ''' makes amax 0 downstream.
    ''' </summary>
    Private Function CalcoloSs(ByRef CategoriaSuolo As String, ByRef ag As Double, ByRef F0 As Double) As Double
        Dim Ss As Double
        Select Case CategoriaSuolo
            Case ax.ir(53027)
                Ss = 1
            Case ax.ir(53055)
                Ss = 1.4 - 0.4 * F0 * ag / 9.806
                If Ss < 1 Then
                    Ss = 1 : Exit Select
                End If
                If Ss > 1.2 Then
                    Ss = 1.2 : Exit Select
                End If
            Case ax.ir(53049)
                Ss = 1.7 - 0.6 * F0 * ag / 9.806
                If Ss < 1 Then
                    Ss = 1 : Exit Select
                End If
                If Ss > 1.5 Then
                    Ss = 1.5 : Exit Select
                End If
            Case ax.ir(53047)
                Ss = 2.4 - 1.5 * F0 * ag / 9.806
                If Ss < 0.9 Then
                    Ss = 0.9 : Exit Select
                End If
                If Ss > 1.8 Then
                    Ss = 1.8 : Exit Select
                End If
            ' This case clamps with nested Ifs rather than Exit Select, but the result is the
            ' same: it is kept within [1, 1.6].
            Case ax.ir(53045)
                Ss = 2 - 1.1 * F0 * ag / 9.806
                If Ss < 1 Then
                    Ss = 1
                Else
                    If Ss > 1.6 Then
                        Ss = 1.6
                    End If
                End If
        End Select
        Return Ss
    End Function

    ''' <summary>
    ''' Returns the topographic factor for the category. An unmatched category leaves St at 0, which
    ''' zeroes amax, PGADL and S for every limit state.
    ''' </summary>
    Private Function CalcoloSt(ByRef CategoriaTopografica As String) As Double
        Dim St As Double
        Select Case CategoriaTopografica
            Case ax.ir(53043)
                St = 1
            Case ax.ir(53066)
                St = 1.2
            Case ax.ir(53063)
                St = 1.2
            Case ax.ir(53060)
                St = 1.4
        End Select
        Return St
    End Function

    ''' <summary>
    ''' Returns fixed values through ByRef. CalcoloParametri passes Beta(3) as betaSlv and Beta(2)
    ''' as betasld, so those states receive 0.38 and 0.47.
    ''' </summary>
    Public Sub CalcoloBetaMuriFrontiScavoNTC2018(ByRef betaSlv As Double, ByRef betasld As Double)
        betaSlv = 0.38
        betasld = 0.47
    End Sub

    ''' <summary>
    ''' Beta is chosen by context (1 or 2) and by agN bands of (0.2, 0.4], (0.1, 0.2] and up to 0.1.
    ''' Any other context, or agN above 0.4, keeps the default of 1. For example, context 1 with
    ''' ag=1.5 gives agN of about 0.153, so beta is 0.29 for the matched soil category and 0.24
    ''' otherwise.
    ''' </summary>
    Private Function CalcoloBeta(ByRef CategoriaSuolo As String, ByRef ContestoAnalisi As Short, ByRef ag As Double) As Double
        Dim agN As Double
        Dim beta As Double
        ' Divides by 9.81 here, while the rest of the module divides by 9.806, so the band edges
        ' are tested against a slightly different ratio.
        agN = ag / 9.81
        beta = 1
        If ContestoAnalisi = 2 Then
            If agN > 0.2 And (agN <= 0.4) Then
                If CategoriaSuolo = ax.ir(53086) Then
                    beta = 0.3
                Else : beta = 0.28
                End If

            End If
            If agN > 0.1 And (agN <= 0.2) Then
                If CategoriaSuolo = ax.ir(53086) Then
                    beta = 0.27
                Else : beta = 0.24
                End If
            End If
            If agN <= 0.1 Then
                If CategoriaSuolo = ax.ir(53086) Then
                    beta = 0.2
                Else : beta = 0.2
                End If
            End If

        ElseIf ContestoAnalisi = 1 Then
            If agN > 0.2 And (agN <= 0.4) Then
                If CategoriaSuolo = ax.ir(53086) Then
                    beta = 0.31
                Else : beta = 0.31
                End If

            End If
            If agN > 0.1 And (agN <= 0.2) Then
                If CategoriaSuolo = ax.ir(53086) Then
                    beta = 0.29
                Else : beta = 0.24
                End If
            End If
            If agN <= 0.1 Then
                If CategoriaSuolo = ax.ir(53086) Then
                    beta = 0.2
                Else : beta = 0.18
                End If
            End If
        End If


        Return beta
    End Function

    ''' <summary>
    ''' Orchestrates the per-state computation from the module-level ParametriSismici. The TipoOpera
    ''' argument is not read: the work type comes from TipoOperaOSP. The function assigns no return
    ''' value, so callers get 0 and must read the results from ParametriSismici.SL.
    ''' </summary>
    Public Function CalcoloParametri(ByRef TipoOpera As Double) As Double
        Dim Ss(4) As Double
        Dim amax(4) As Double
        Dim Beta(4) As Double
        For i As Short = 1 To 4
            Ss(i) = CalcoloSs(ParametriSismici.CategoriaSuolo, ParametriSismici.SL(i).ag, ParametriSismici.SL(i).F0)
        Next i
        Dim St As Double
        St = CalcoloSt(ParametriSismici.CategoriaTopografica)

        For i As Short = 1 To 4
            amax(i) = CalcoloAmax(Ss(i), St, ParametriSismici.SL(i).ag)
        Next i

        ' For types 4 and 5, states 1 and 4 keep beta 1 and states 2 and 3 take the fixed values.
        ' Every other type passes TipoOperaOSP as the context of CalcoloBeta, so only types 1 and
        ' 2 can hit its tables.
        If ParametriSismici.TipoOperaOSP = 4 Or ParametriSismici.TipoOperaOSP = 5 Then
            Beta(1) = 1
            Beta(4) = 1
            CalcoloBetaMuriFrontiScavoNTC2018(Beta(3), Beta(2))
        Else
            For i As Short = 1 To 4
                Beta(i) = CalcoloBeta(ParametriSismici.CategoriaSuolo, ParametriSismici.TipoOperaOSP, ParametriSismici.SL(i).ag)
            Next i

        End If
        ' For type 1 with MuriNoSpostamento equal to 1, beta is forced to 1 for all four states,
        ' overriding the table values set above.
        If ParametriSismici.TipoOperaOSP = 1 And ParametriSismici.MuriNoSpostamento = 1 Then
            For i As Short = 1 To 4
                Beta(i) = 1

            Next i
        End If

        Dim alfa As Double
        ' Types 1, 2, 4 and 5 take the direct route kh = beta*amax/9.806, and S stores the
        ' combined amplification Ss*St. The Kv set here is recomputed from kh in the final loop
        ' anyway.
        If ParametriSismici.TipoOperaOSP = 1 Or ParametriSismici.TipoOperaOSP = 2 Or ParametriSismici.TipoOperaOSP = 4 Or ParametriSismici.TipoOperaOSP = 5 Then
            For i As Short = 1 To 4
                ParametriSismici.SL(i).kh = Beta(i) * amax(i) / 9.806
                ParametriSismici.SL(i).Kv = 0.5 * ParametriSismici.SL(i).kh
                ParametriSismici.SL(i).PGADL = Ss(i) * St * (amax(i) / 9.806)
                ParametriSismici.SL(i).S = Ss(i) * St
            Next i

        Else
            ' The remaining types take a second route: one alfa from soil category and height, and
            ' one beta from the displacement Us, shared by all four states. A type other than 3 or
            ' 6 leaves BetaDefault at 0.
            alfa = CalcoloAlfa(ParametriSismici.CategoriaSuolo, ParametriSismici.AltezzaParatia)
            Dim BetaDefault As Double
            If ParametriSismici.TipoOperaOSP = 3 Then
                BetaDefault = CalcoloBetaParatieNTC2008(ParametriSismici.Us)
            ElseIf ParametriSismici.TipoOperaOSP = 6 Then
                BetaDefault = CalcoloBetaParatieNTC2018(ParametriSismici.Us)

            End If


            For i As Short = 1 To 4
                Beta(i) = BetaDefault
            Next i
            ' The message only warns when Us exceeds 0.5% of the height. The computation continues
            ' regardless.
            If ParametriSismici.Us > 0.005 * ParametriSismici.AltezzaParatia Then

                GMsgBox(ax.ir(53114), MsgBoxStyle.ApplicationModal, Nothing)
            End If
            For i As Short = 1 To 4
                ' The product alfa*beta has a floor of 0.2. For example, alfa 0.65 and beta 0.3
                ' give 0.195, so kh falls back to 0.2*amax/9.806.
                If alfa * Beta(i) <= 0.2 Then
                    ParametriSismici.SL(i).kh = 0.2 * amax(i) / 9.806
                Else : ParametriSismici.SL(i).kh = alfa * Beta(i) * amax(i) / 9.806
                End If
                ' On this route PGADL omits St, unlike the direct route above.
                ParametriSismici.SL(i).PGADL = Ss(i) * (amax(i) / 9.806)
            Next i
        End If
        ' Index 0 stores alfa alone. On the direct route alfa was never assigned, so it is 0.
        ParametriSismici.SL(0).alfa = alfa

        ' Copies the shared results into each state and sets Kv to half of kh on both routes.
        For i As Short = 1 To 4
            ParametriSismici.SL(i).beta = Beta(i)
            ParametriSismici.SL(i).alfa = alfa
            ParametriSismici.SL(i).amax = amax(i)
            ParametriSismici.SL(i).Kv = 0.5 * ParametriSismici.SL(i).kh
        Next i
    End Function

    ''' <summary>
    ''' For 0 &lt; Us &lt;= 0.3, beta = -0.311*log10(Us)+0.209, rounded to two decimals. For
    ''' example, Us=0.01 gives 0.622+0.209=0.831, which rounds to 0.83. Us=0 gives 1. Us above 0.3
    ''' or negative leaves the value at 0.
    ''' </summary>
    Private Function CalcoloBetaParatieNTC2018(ByRef Us As Double) As Double
        Dim BetaTemporaneo As Double
        Dim ParametroTemporaneo As Double
        Dim x As Double


        If Us = 0 Then
            BetaTemporaneo = 1
        ElseIf Us <= 0.3 Then

            ParametroTemporaneo = Log10(Us)
            BetaTemporaneo = -0.311 * ParametroTemporaneo + 0.209
        End If
        x = Math.Round(BetaTemporaneo, 2)
        Return x
    End Function

    ''' <summary>
    ''' Converts the natural log by dividing by ln 10. With Double arithmetic, 0 yields negative
    ''' infinity and a negative input yields NaN, which is why the caller tests Us=0 first.
    ''' </summary>
    Function Log10(ByRef x As Object) As Double
        Log10 = Math.Log(x) / Math.Log(10)
    End Function

    ''' <summary>
    ''' Interpolates linearly between seven (Us, beta) points from 0 to 0.3. For example, Us=0.03
    ''' lies between 0.02 (0.6) and 0.04 (0.5), giving 0.6-5*0.01=0.55. Us above 0.3 or below 0
    ''' matches no segment and returns 0.
    ''' </summary>
    Private Function CalcoloBetaParatieNTC2008(ByRef Us As Double) As Double
        On Error Resume Next
        Dim Num As Double
        Num = 6
        Dim Us1() As Double, Us2() As Double
        ReDim Us1(Num + 1)
        ReDim Us2(Num + 1)
        Us1(1) = 0 : Us2(1) = 1
        Us1(2) = 0.01 : Us2(2) = 0.7
        Us1(3) = 0.02 : Us2(3) = 0.6
        Us1(4) = 0.04 : Us2(4) = 0.5
        Us1(5) = 0.06 : Us2(5) = 0.425
        Us1(6) = 0.16 : Us2(6) = 0.325
        Us1(7) = 0.3 : Us2(7) = 0.2

        Dim BetaTemporaneo As Double
        If Us <= 0.3 Then
            ' Num bounds the segments, so AB+1 reaches index 7 at most, within the ReDim size of
            ' Num+1.
            For AB As Short = 1 To Num
                If Us >= Us1(AB) And Us <= Us1(AB + 1) Then
                    BetaTemporaneo = Us2(AB) + ((Us2(AB + 1) - Us2(AB)) / (Us1(AB + 1) - Us1(AB))) * (Us - Us1(AB))
                    Exit For
                End If
            Next
        End If
        Return BetaTemporaneo
    End Function

    ''' <summary>
    ''' Alfa defaults to 1 and falls linearly with height above a threshold that depends on the
    ''' category. An unmatched category also returns 1.
    ''' </summary>
    Private Function CalcoloAlfa(ByRef Cat As String, ByRef h As Double) As Double
        On Error Resume Next
        Dim ParMin As Double, ParMax As Double, alfa1 As Double
        Dim Par1 As Double, Par2 As Double, Par3 As Double
        ParMin = 16.25 : ParMax = 8.125 : alfa1 = 0.6 : Par1 = 40 : Par2 = 4.375 : Par3 = 20 : CalcoloAlfa = 1
        Select Case Cat
            Case ax.ir(52244)
                'Categoria da A a C
                CalcoloAlfa = 1
            Case ax.ir(52269)
                'Categoria D
                If h <= ParMin Then CalcoloAlfa = 1 : Exit Function
                ' There is no lower clamp in this branch: h=20 gives 1-0.6/33.75*3.75, about
                ' 0.933, and alfa reaches 0.4 at h=50 and keeps falling beyond it.
                CalcoloAlfa = 1 - alfa1 / (50 - ParMin) * (h - ParMin) : Exit Function
            Case ax.ir(52267)
                'categorie D
                If h <= ParMax Then CalcoloAlfa = 1 : Exit Function
                If h >= Par1 Then CalcoloAlfa = 0.3 : Exit Function
                ' Between 8.125 and 40 alfa falls from 1 to 0.3. For example, h=24.0625 gives
                ' 1-0.7/31.875*15.9375=0.65.
                CalcoloAlfa = 1 - 0.7 / (Par1 - ParMax) * (h - ParMax) : Exit Function
            Case ax.ir(52265)
                'Categoria E
                If h <= Par2 Then
                    CalcoloAlfa = 1
                Else
                    If h >= Par3 Then
                        CalcoloAlfa = 0.3
                    Else
                        ' Same shape with the range from 4.375 to 20, so h=12.1875 gives 0.65.
                        CalcoloAlfa = 1 - 0.7 / (Par3 - Par2) * (h - Par2)
                    End If
                End If
        End Select
    End Function

    ''' <summary>
    ''' Parses "key separator value" lines. Once the group key is seen, the parser switches into
    ''' limit-state mode with Cnt=1, and each TCStar line advances Cnt. After the fourth group it
    ''' returns to header keys. Values go into the module-level ParametriSismici.
    ''' </summary>
    Public Function ImportaDati(ByRef fName As String, ByRef ParSysm As ParametriSismiciStruct, ByRef DescErrore As String) As Boolean

        On Error GoTo L1
        Dim rigo As String, Cnt As Short
        Dim I As Boolean
        ' Uses file number 1, so no other file may hold that number while this runs. Any I/O or
        ' conversion error jumps to L1, which closes the file and returns False.
        FileOpen(1, fName, OpenMode.Input)
        Do While Not EOF(1)
            rigo = LineInput(1)
            rigo = Replace(rigo, ax.ir(52280), ax.ir(52311))
            If InStr(rigo, ax.ir(52309)) > 0 Then
                Dim SplitRigo
                SplitRigo = Split(rigo, ax.ir(52309))
                ' Both sides are trimmed, and the key is lowercased before matching, so keys are
                ' case-insensitive while values such as the categories keep their case.
                SplitRigo(0) = Trim(SplitRigo(0)) : SplitRigo(1) = Trim(SplitRigo(1))
                If Not I Then
                    Select Case LCase(SplitRigo(0))
                        Case ax.ir(52333)
                            ParametriSismici.MuriNoSpostamento = ValR(SplitRigo(1))
                        Case ax.ir(52321)
                            If LCase(SplitRigo(1)) = ax.ir(52356) Or LCase(SplitRigo(1)) = ax.ir(52413) Or LCase(SplitRigo(1)) = LCase(ax.ir(52444)) Then
                                ParametriSismici.TipoOperaOSP = 1
                            ElseIf LCase(SplitRigo(1)) = LCase(ax.ir(52477)) Then
                                ParametriSismici.TipoOperaOSP = 4
                            ElseIf LCase(SplitRigo(1)) = LCase(ax.ir(61608)) Then
                                ParametriSismici.TipoOperaOSP = 5
                            ElseIf LCase(SplitRigo(1)) = ax.ir(61916) Then
                                ParametriSismici.TipoOperaOSP = 3
                            ElseIf LCase(SplitRigo(1)) = ax.ir(61945) Or LCase(SplitRigo(1)) = LCase(ax.ir(62951)) Then
                                ParametriSismici.TipoOperaOSP = 2
                            ElseIf LCase(SplitRigo(1)) = ax.ir(64029) Or LCase(SplitRigo(1)) = LCase(ax.ir(63668)) Or LCase(SplitRigo(1)) = LCase(ax.ir(63704)) Then
                                ParametriSismici.TipoOperaOSP = 6
                            Else
                                ' An unrecognised work type stores its own message in
                                ' Err.Description and jumps to the error path, so DescErrore
                                ' receives it and the import fails.
                                Err.Description = ax.ir(63728)
                                GoTo L1
                            End If
                        Case ax.ir(64682)
                            ParametriSismici.Latitudine = ValR(SplitRigo(1))
                        Case ax.ir(64692)
                            ParametriSismici.Longitudine = ValR(SplitRigo(1))
                        Case ax.ir(64705)
                            ParametriSismici.ClasseDiUso = ValR(SplitRigo(1))
                        Case ax.ir(64749)
                            ParametriSismici.VitaNominale = ValR(SplitRigo(1))
                            ' A nominal life of 10 or less maps to 1, 50 up to 100 maps to 2, and
                            ' 100 or more maps to 3. Values between 10 and 50 leave TipoStruttura
                            ' unchanged.
                            If ParametriSismici.VitaNominale <= 10 Then
                                ParametriSismici.TipoStruttura = 1
                            ElseIf ParametriSismici.VitaNominale >= 100 Then
                                ParametriSismici.TipoStruttura = 3
                            ElseIf ParametriSismici.VitaNominale >= 50 Then
                                ParametriSismici.TipoStruttura = 2
                            End If
                        Case ax.ir(64763)
                            ParametriSismici.VitaRiferimento = ValR(SplitRigo(1))
                        Case ax.ir(64798)
                            ParametriSismici.AltezzaParatia = ValR(SplitRigo(1))
                        Case ax.ir(64786)
                            ParametriSismici.Us = ValR(SplitRigo(1))
                        Case ax.ir(64815)
                            ParametriSismici.CategoriaSuolo = SplitRigo(1)
                        Case ax.ir(64826)
                            ParametriSismici.CategoriaTopografica = SplitRigo(1)
                        Case ax.ir(64836)
                            I = True : Cnt = 1
                    End Select
                Else
                    Select Case LCase(SplitRigo(0))
                        Case ax.ir(64852)
                            ParametriSismici.SL(Cnt).tr = ValR(SplitRigo(1))
                        Case ax.ir(64849)
                            ' The ag read from the file is scaled by 9.80665, and CalcoloSs and
                            ' CalcoloParametri divide it back by 9.806.
                            ParametriSismici.SL(Cnt).ag = ValR(SplitRigo(1)) * 9.80665
                        Case ax.ir(64878)
                            ParametriSismici.SL(Cnt).F0 = ValR(SplitRigo(1))
                        Case ax.ir(64875)
                            ' The order within a group matters: TCStar must come last, because it
                            ' advances to the next state. A group without TCStar makes the
                            ' following values overwrite the same state.
                            ParametriSismici.SL(Cnt).TCStar = ValR(SplitRigo(1)) : Cnt = Cnt + 1
                            If Cnt = 5 Then I = False
                    End Select
                End If
            End If
        Loop
        ImportaDati = True
        FileClose(1)
        Exit Function
L1:
        FileClose(1)
        DescErrore = Err.Description
        ImportaDati = False
    End Function

    ''' <summary>
    ''' Formats the value with a fixed pattern string through the runtime Format function.
    ''' </summary>
    Public Function Formats(ByRef Valore As Object) As String
        Formats = Format(Valore, ax.ir(58026))
    End Function

#End Region

End Module
