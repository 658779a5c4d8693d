''' <summary>
''' Computes a correction factor for instrument Strumenti(Jk) by dividing its term PesoMaglio² ×
''' Volata / (Areap × Passo × (PesoMaglio + rod weight per length × J)) by the same term built from
''' fixed reference values, rounded to three decimals.
''' </summary>
Module Module_CoefficienteCorrelazione

    Public Function CalcoloCoeffCorrelazioneProf(ByRef Jk As Short, ByRef J As Short) As Single
        'generico
        Dim PesoM As Single = 63.5
        Dim Volata As Single = 76.2
        Dim AreaP As Single = 20
        Dim PesoA As Single = 4
        Dim Lunghezza As Single = 30
        'Strumento
        Dim PesoMS As Single
        Dim VolataS As Single
        Dim PesoP As Single
        Dim AreaPS As Single
        Dim PesoAS As Single
        Dim PassoS As Single

        ' With J = 0 the reference term is 63.5 × 76.2 / (20 × 30) ≈ 8.06, so an instrument with
        ' the same values and Passo 30 gives 1.000.
        Dim Ratio2 As Single = ((PesoM ^ 2 * Volata) / (AreaP * Lunghezza * (PesoM + 7 * J)))
        PesoMS = Strumenti(Jk).PesoMaglio
        VolataS = Strumenti(Jk).Volata
        PesoP = Strumenti(Jk).Massapassiva
        AreaPS = Strumenti(Jk).Areap
        ' A rod length of zero or below is overwritten with 1 in the shared Strumenti entry
        ' itself, so the division on the next line never divides by zero.
        If Strumenti(Jk).LunghezzaAste <= 0 Then Strumenti(Jk).LunghezzaAste = 1
        PesoAS = Strumenti(Jk).Pesoaste / Strumenti(Jk).LunghezzaAste
        PassoS = Strumenti(Jk).Passo
        If Jk = 0 Or PesoMS = 0 Or VolataS = 0 Or PesoP = 0 Or AreaPS = 0 Or PesoAS = 0 Or PassoS = 0 Then
            CalcoloCoeffCorrelazioneProf = 1.0
        Else
            CalcoloCoeffCorrelazioneProf = CSng((PesoMS ^ 2 * VolataS) / (AreaPS * PassoS * (PesoMS + PesoAS * J))) / Ratio2
            CalcoloCoeffCorrelazioneProf = Math.Round(CalcoloCoeffCorrelazioneProf, 3)
        End If


    End Function

End Module
