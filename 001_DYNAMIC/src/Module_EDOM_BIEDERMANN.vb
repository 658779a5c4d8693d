''' <summary>
''' Computes a modulus Edom from dynamic penetration blow counts, choosing its coefficients by soil
''' type and penetrometer type. Edom_Biedermann_Init fills the unset fields of the shared
''' EdomBiedermannDati structure with defaults. It derives N10L and N10H from Nspt through
''' NsptToN10, using penetrometer type 0 and 1 respectively. Edom_Biedermann does not read that
''' structure: it takes every input by reference and writes w1, w2 and Edom back through its
''' parameters. Callers must therefore pass the structure's fields themselves after initialising
''' them.
''' </summary>
Module Module_EDOM_BIEDERMANN
    Sub Edom_Biedermann_Init(ByRef Nspt As Single, ByRef Tipterreno As Short)

        With EdomBiedermannDati
            ' Only non-positive counts are replaced, so a value already entered is kept; N10L uses
            ' penetrometer type 0 and N10H type 1.
            If (.N10L <= 0) Then
                .N10L = NsptToN10(Nspt, Tipterreno, 0)
            End If

            If (.N10H <= 0) Then
                .N10H = NsptToN10(Nspt, Tipterreno, 1)
            End If

            ' Ip and WL are replaced only when exactly zero, unlike the other fields, where
            ' negatives are also replaced; the defaults 10 and 30 pass the Ip <= 10 and WL <= 35
            ' test in Edom_Biedermann.
            If (.Ip = 0) Then
                .Ip = 10
            End If

            If (.WL = 0) Then
                .WL = 30
            End If

            If (.sigmaPv <= 0) Then
                .sigmaPv = 20
            End If

            If (.DeltaSigmaV <= 0) Then
                .DeltaSigmaV = 100
            End If

        End With


    End Sub
    Public EdomBiedermannDati As Edom_Biedermann_STR

    Public Structure Edom_Biedermann_STR
        Dim TipoPenetrometro As Short

        Dim TipoTerreno_Renamed As Short

        Dim N10L As Single

        Dim N10H As Single

        Dim Ip As Single
        Dim sigmaPv As Single

        Dim DeltaSigmaV As Single

        Dim WL As Single

        Dim Pers1 As Single

        Dim pers2 As Single

        Dim Pers3 As Single

        Dim pers4 As Short

        Dim w1 As String

        Dim w2 As String
        Dim Edom As Single
    End Structure

    ''' <summary>
    ''' Scales Nstp by a factor chosen by soil and penetrometer type: 0.95 or 1 for soil 0, and 0.7
    ''' or 0.8 for any other soil.
    ''' </summary>
    Public Function NsptToN10(ByRef Nstp As Single, ByRef TipoTerreno As Short, ByRef TipoPenetrometo As Short)

        If TipoTerreno = 0 Then
            If TipoPenetrometo = 0 Then
                NsptToN10 = 0.95 * Nstp
            Else
                NsptToN10 = 1 * Nstp
            End If
            ' Above the cap the scaling is dropped: Nstp = 20 with both types 0 gives 19, which
            ' exceeds 15, so 20 is returned; Nstp = 10 gives 9.5.
            If NsptToN10 > 15 Then NsptToN10 = 1 * Nstp
        Else
            If TipoPenetrometo = 0 Then
                NsptToN10 = 0.7 * Nstp
            Else
                NsptToN10 = 0.8 * Nstp
            End If
            If NsptToN10 > 18 Then NsptToN10 = 1 * Nstp

        End If

    End Function
    Public Function Edom_Biedermann(ByRef TipoTerreno As Short, ByRef TipoPenetrometro As Short, ByRef Ip As Single, ByRef WL As Single, ByRef N10L As Single, ByRef N10H As Single, ByRef sigmaPv As Single, ByRef DeltaSigmaV As Single, ByRef w1 As String, ByRef w2 As String, ByRef Edom As Single) As Boolean
        w1 = 0
        w2 = 0


        If TipoTerreno = 0 Then
            w2 = 0.5

            Select Case TipoPenetrometro
                Case 0
                    ' Each correlation applies only inside its blow-count range; outside it, w1
                    ' comes from ax.ir instead of the formula.
                    If (N10L >= 4) And (N10L <= 50) Then
                        w1 = 214 * log10(N10L) + 71

                    Else
                        w1 = ax.ir(58543)

                    End If

                Case 1

                    If (N10H >= 3) And (N10H <= 10) Then
                        w1 = 249 * log10(N10H) + 161

                    Else
                        w1 = ax.ir(58687)
                    End If
            End Select

        ElseIf TipoTerreno = 1 Then

            ' For soil type 1 the exponent 0.6 is set only when Ip <= 10 and WL <= 35 both hold.
            If (Ip <= 10) And (WL <= 35) Then
                w2 = 0.6
            Else
                w2 = ax.ir(58701)
            End If
            Select Case TipoPenetrometro
                Case 0

                    If (N10L >= 6) And (N10L <= 19) Then
                        w1 = 4 * N10L + 30

                    Else
                        w1 = ax.ir(58688)
                    End If

                Case 1
                    If (N10H >= 3) And (N10H <= 13) Then
                        w1 = 6 * N10H + 50

                    Else
                        w1 = ax.ir(58729)
                    End If
            End Select

        End If

        ' A zero exponent, including soil types other than 0 and 1 where w2 stays 0, gives Edom =
        ' 0.
        If ValR(w2) = 0 Then
            Edom = 0
        Else
            ' With sigmaPv = 20 and DeltaSigmaV = 100 the stress term is (20 + 50) / 100 = 0.7,
            ' which is raised to w2 and multiplied by w1 * 100.
            Edom = ValR(w1) * 100 * ((sigmaPv + 0.5 * DeltaSigmaV) / 100) ^ (ValR(w2))
        End If

        ' True is returned on every path, so the result never signals an out-of-range input.
        Return True

    End Function

End Module
