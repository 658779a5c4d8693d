''' <summary>
''' Collects correlations that turn a normalised blow count N160 into either a relative density
''' percentage or a friction angle. Each is an independent function with no shared state, and each
''' rounds its result to two decimals.
''' </summary>
Module Module_Incoerenti_N160
    Public Function Densita_Skempton_N160(ByRef N160 As Single, ByRef Tipo As Short) As Single
        Dim d As Single
        Dim alfa As Single = 0

        ' Only Tipo 2 and 1 select alfa; any other value leaves alfa at 0, and the function
        ' returns 0.
        If Tipo = 2 Then
            alfa = 0.45
        ElseIf Tipo = 1 Then
            alfa = 0.25
        End If

        If alfa > 0 Then
            ' For Tipo 2, d = 9 / 0.45^1.7 ≈ 34.98, so N160 = 35 gives sqrt(1.0006) * 100 ≈
            ' 100.03.
            d = 9 / alfa ^ 1.7
            Densita_Skempton_N160 = Math.Sqrt(N160 / d)
            Densita_Skempton_N160 = Math.Round(Densita_Skempton_N160 * 100, 2)
        Else
            Densita_Skempton_N160 = 0
        End If


        Return Densita_Skempton_N160
    End Function

    Public Function FiN160_Kulhawy_Mayne(ByRef N160 As Single) As Single
        ' Starts at 26.40 for N160 = 0 and rises toward 54 as N160 grows.
        FiN160_Kulhawy_Mayne = 54 - 27.6034 * Math.Exp(-0.014 * N160)
        FiN160_Kulhawy_Mayne = Math.Round(FiN160_Kulhawy_Mayne, 2)
    End Function

    Public Function FiN160_Hutanaka_Uchida(ByRef N160 As Single) As Single
        ' N160 = 20 gives sqrt(400) + 20 = 40.
        FiN160_Hutanaka_Uchida = (20 * N160) ^ 0.5 + 20
        FiN160_Hutanaka_Uchida = Math.Round(FiN160_Hutanaka_Uchida, 2)
    End Function

    Public Function FiN160_Wolff(ByRef N160 As Single) As Single
        ' N160 = 10 gives 27.1 + 3 - 0.053 = 30.047, rounded to 30.05.
        FiN160_Wolff = 27.1 + 0.3 * N160 - 0.00053 * N160 ^ 2
        FiN160_Wolff = Math.Round(FiN160_Wolff, 2)
    End Function

    Public Function FiN160_Mayne_et_al(ByRef N160 As Single) As Single
        FiN160_Mayne_et_al = (15.4 * N160) ^ 0.5 + 20
        FiN160_Mayne_et_al = Math.Round(FiN160_Mayne_et_al, 2)

    End Function

    Public Function FiN160_JRA(ByRef N160 As Single) As Single
        FiN160_JRA = (15 * N160) ^ 0.5 + 15
        FiN160_JRA = Math.Round(FiN160_JRA, 2)

    End Function

    Public Function FiN160_CorreLazioneInterpolanteValoriMedi(ByRef N160 As Single) As Single
        ' N160 = 1 gives exactly 20.1.
        FiN160_CorreLazioneInterpolanteValoriMedi = 20.1 * N160 ^ 0.2
        FiN160_CorreLazioneInterpolanteValoriMedi = Math.Round(FiN160_CorreLazioneInterpolanteValoriMedi, 2)

    End Function

End Module
