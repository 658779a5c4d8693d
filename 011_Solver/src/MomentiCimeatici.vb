Option Explicit On
Public Class MomentiCimeatici


    '--------------------------------------------------------------------------------------------------------------------------'
    'Calcolo momenti cinematici St. Venant su palo per interazione terreno-palo
    '--------------------------------------------------------------------------------------------------------------------------'
    '	
    ' gammas        peso spec.terreno			            [kN/m^3]				    
    ' amax		    acc. max in superfice			        [m/sec^2]				    
    ' ssi			spessore strato i-esimo			        [m]				    
    ' Lpalo		    lung. palo			                    [m]				    
    ' diam		    diametro palo			                [m]				    
    ' epalo		    modulo elast. palo			            [kN/m^2]				    
    ' EsCorr		modulo elast. poisson terreno			[kN/m^2]				    
    ' vs(i)		    velocita' onde di taglio strato i-esimo	[m/sec]				    
    ' vsg(1)		    velocita' onde di taglio palo			[m/sec]	
    '--------------------------------------------------------------------------------------------------------------------------'
    Public Function MomentiCimeaticiCalcola(ByVal GammaS As Single, ByVal Amax As Single, ByRef SpessoreS As Single, ByRef Lpalo As Single, ByRef Diam As Single, ByRef EPalo As Single, ByRef Es As Single,
                                       ByRef VSi As Single, ByRef VSs As Single) As Single

        Dim x As Single

        Dim GammaVol As Single    '[kN/m^3]
        ' Weight over 9.8 gives mass density, in t/m^3 for kN/m^3 input.
        GammaVol = GammaS / 9.8
        ' Amax is scaled by 9.8, so it is taken as a multiple of g; ByVal keeps the caller's
        ' value.
        Amax = Amax * 9.8

        Dim Gammam As Single     '[kN/m^2]
        ' The two 9.8 factors cancel: GammaS=19, Amax=0.25, SpessoreS=10 give 47.5 kN/m^2.
        Gammam = Amax * GammaVol * SpessoreS

        '#calcolo soluzione analitica
        Dim Mdmax As Single
        ' On this branch the function returns 0 after the message.
        If VSs > 0 And Lpalo > 0 And Diam > 0 And Es > 0 Then
            Mdmax = 0.042 * Gammam * Diam ^ 3 * (Lpalo / Diam) ^ 0.3 * (EPalo / Es) ^ 0.65 * (VSi / VSs) ^ 0.5
        Else
            MsgBox(d.au(8967), MsgBoxStyle.Information)
            Exit Function
        End If

        MomentiCimeaticiCalcola = Mdmax

    End Function

End Class
