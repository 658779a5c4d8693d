' Computes pile settlement in single precision: elastic shortening of a shaft split into low- and
' high-friction lengths, rigid settlement from mobilised shaft friction, rigid settlement from
' mobilised base resistance, and a combined rigid settlement that solves for the settlement
' carrying a given load. Each function validates its inputs first, and the first failing check
' decides the message. On a failed check or a runtime error, the function puts a text from
' ErrorMessages into the ByRef Errore and returns without setting the result, so callers must
' check Errore before using the value.
Imports System.Math

<System.Runtime.InteropServices.ProgId("Cedimento_NET.Cedimento")>
Public Class Cedimento
    Inherits Object

    ' Cedimento Palo nella structure        
    Const pgr As Single = 3.14

    ''' <summary>
    ''' The result is 4·Q·(effective length)/(pgr·D²·Ec), which is force times length over area
    ''' (pgr·D²/4) times modulus. The low-friction length always carries the full load.
    ''' </summary>
    Public Function CedimentoElastico(ByVal CaricoQ As Single, ByVal Qsu As Single, ByVal LunghezzaBassaFrizione As Single, ByVal CoeffKe As Single,
                                      ByVal LunghezzaTotale As Single, ByVal DiametropaloSuperiore As Single, ByVal ModuloEc As Single,
                                      ByRef Errore As String) As Single
        On Error GoTo errhand

        Dim LungAltaFrizione As Single
        LungAltaFrizione = LunghezzaTotale - LunghezzaBassaFrizione

        ' After the division, Ec is accepted only from 24,000 to 400,000,000 inclusive.
        Dim ModuloEcMinimo As Single = 24000000# / 1000
        Dim ModuloEcMassimo As Single = 400000000000# / 1000
        Dim Risultato As Single


        ' Only this function clears Errore up front, so an empty Errore means success only here.
        Errore = "" ' Inizializzo
        If ModuloEc < ModuloEcMinimo Or ModuloEc > ModuloEcMassimo Then
            Errore = ErrorMessages.GetMessage(28632)
            Exit Function
        End If

        If CoeffKe < 0 Or CoeffKe > 1 Then
            Errore = ErrorMessages.GetMessage(28590)
            Exit Function
        End If

        ' LungAltaFrizione ≤ 0 also rejects a low-friction length equal to or longer than the
        ' total length.
        If DiametropaloSuperiore <= 0 Or LunghezzaTotale <= 0 Or LungAltaFrizione <= 0 Then
            Errore = ErrorMessages.GetMessage(28606)
            Exit Function
        End If

        If CaricoQ <= 0 Or Qsu <= 0 Then
            Errore = ErrorMessages.GetMessage(28557)
            Exit Function
        End If


        ' Up to Qsu, the high-friction length contributes Ke times its length. With Q=100, Lb=2,
        ' La=8 and Ke=0.5, Risultato = 4·100·(2+4) = 2400.
        If CaricoQ <= Qsu Then
            Risultato = (4 * CaricoQ * (LunghezzaBassaFrizione + CoeffKe * LungAltaFrizione))
            CedimentoElastico = Risultato / (pgr * DiametropaloSuperiore ^ 2 * ModuloEc)
        Else
            ' Above Qsu, the high-friction length's share is reduced by La·Qsu·(1−Ke). With Q=300,
            ' Qsu=200, Lb=2, La=8 and Ke=0.5, Risultato = 4·(3000−800) = 8800. At Q = Qsu both
            ' branches give Q·(Lb+Ke·La), so the curve is continuous.
            Risultato = (4 * (CaricoQ * (LunghezzaBassaFrizione + LungAltaFrizione) - LungAltaFrizione * Qsu * (1 - CoeffKe)))
            CedimentoElastico = Risultato / (pgr * DiametropaloSuperiore ^ 2 * ModuloEc)
        End If

        Exit Function

' Runtime errors, including a failed message lookup, end here with the result left at its default.
errhand:
        Errore = Err.Description

    End Function

    ''' <summary>
    ''' The settlement is Ms·D·Qs/(Qsu−Qs), which grows without bound as Qs nears Qsu. For example,
    ''' Ms=0.001, D=1, Qs=100 and Qsu=200 give 0.1/100 = 0.001. If Qs is above Qsu, the negative
    ''' value is returned as is.
    ''' </summary>
    Public Function CedimentoRigidoShaft(ByVal ShaftFrictionQs As Single, ByVal UltimateShaftFrictionQsu As Single,
                                   ByVal CoeffMs As Single, ByVal DiametroSuperiorePalo As Single, ByRef Errore As String) As Single
        On Error GoTo errhand


        Dim numer As Single
        Dim denom As Single

        If CoeffMs < 0.001 Or CoeffMs > 0.0015 Then 'Tra 0.001 e 0.0015 m'4/kN
            Errore = ErrorMessages.GetMessage(28512)
            Exit Function
        End If

        If DiametroSuperiorePalo <= 0 Or ShaftFrictionQs <= 0 Or UltimateShaftFrictionQsu <= 0 Then
            Errore = ErrorMessages.GetMessage(28501)
            Exit Function
        End If


        numer = CoeffMs * DiametroSuperiorePalo * ShaftFrictionQs
        denom = UltimateShaftFrictionQsu - ShaftFrictionQs

        ' The denominator is zero only when Qs equals Qsu.
        If denom <> 0 Then
            CedimentoRigidoShaft = numer / denom
        Else
            Errore = ErrorMessages.GetMessage(28473)
        End If


        Exit Function
errhand:
        Errore = Err.Description
    End Function


    ''' <summary>
    ''' The settlement is 0.6·Qbu·Qb/(D·Eb·(Qbu−Qb)). For example, Qb=50, Qbu=100, D=1 and Eb=100
    ''' give 3000/5000 = 0.6. There is no As clause, so the function returns Object, which stays
    ''' Nothing when a check fails.
    ''' </summary>
    Public Function CedimentoRigidoBaseResistance(ByVal BaseResistanceQb As Single, ByVal UltimateBaseResistanceQbu As Single,
                                    ByVal DiametroInferiorePalo As Single, ByVal SoilSecantModulusEb As Single,
                                    ByRef Errore As String)

        On Error GoTo errhand

        Dim numer As Single
        Dim denom As Single

        If BaseResistanceQb <= 0 Or UltimateBaseResistanceQbu <= 0 Or DiametroInferiorePalo <= 0 Or SoilSecantModulusEb <= 0 Then
            Errore = ErrorMessages.GetMessage(28420)
            Exit Function
        End If

        numer = 0.6 * UltimateBaseResistanceQbu * BaseResistanceQb
        denom = DiametroInferiorePalo * SoilSecantModulusEb * (UltimateBaseResistanceQbu - BaseResistanceQb)

        If denom <> 0 Then
            CedimentoRigidoBaseResistance = numer / denom
        Else
            Errore = ErrorMessages.GetMessage(28440)
        End If


        Exit Function
errhand:
        Errore = Err.Description
    End Function

    ''' <summary>
    ''' Finds the settlement s at which the shaft load A·s/(C+s) plus the base load B·s/(D+E·s)
    ''' equals Q. These are the inverses of the two functions above.
    ''' </summary>
    Public Function CedimentoRigido(ByVal CaricoQ As Single, ByVal UltimateBaseResistanceQbu As Single, ByVal UltimateShaftFrictionQsu As Single,
                         ByVal SoilSecantModulusEb As Single, ByRef CoeffMs As Single, ByVal DiametroSuperiorePalo As Single,
                         ByVal DiametroInferiorePalo As Single, ByRef Errore As String) As Single

        ' Qbu ≤ 0 is replaced by 2 before any check runs. The parameter is ByVal, so the caller's
        ' value is unchanged.
        If UltimateBaseResistanceQbu <= 0 Then
            UltimateBaseResistanceQbu = 2
        End If

        On Error GoTo errhand
        'Parametri
        'Carico di servizio
        'Resistenza Ultima alla base
        'Resistenza Ultima laterale
        'Coefficiente del modulo secante in condizioni 4 oppure 5          -> N/mm^2
        'Coefficiente del modulo secante in  condizione 1, 2 oppure 3      -> 0.001 - 0.0015 m'2/kN
        'Diametro della sezione superiore
        'Diametro della sezione inferiore, può essere diverso dal diametro della sezione superiore

        If CoeffMs < 0.001 Or CoeffMs > 0.0015 Then 'Tra 0.001 e 0.0015 m'2/kN
            Errore = ErrorMessages.GetMessage(28396)
            Exit Function
        End If

        If CaricoQ <= 0 Or UltimateShaftFrictionQsu <= 0 Or DiametroInferiorePalo <= 0 Or DiametroSuperiorePalo <= 0 Then
            Errore = ErrorMessages.GetMessage(28355)
            Exit Function
        End If


        If SoilSecantModulusEb <= 0 Then
            Errore = ErrorMessages.GetMessage(28371)
            Exit Function
        End If

        ' Clearing denominators in Q = A·s/(C+s) + B·s/(D+E·s) gives FunzA·s² + FunzB·s + FunzC =
        ' 0 with the coefficients below.
        Dim CostanteA As Single = UltimateShaftFrictionQsu
        Dim CostanteB As Single = DiametroInferiorePalo * SoilSecantModulusEb * UltimateBaseResistanceQbu
        Dim CostanteC As Single = CoeffMs * DiametroSuperiorePalo
        Dim CostanteD As Single = 0.6 * UltimateBaseResistanceQbu
        Dim CostanteE As Single = DiametroInferiorePalo * SoilSecantModulusEb

        Dim FunzA As Single = CostanteE * (CaricoQ - CostanteA) - CostanteB
        Dim FunzB As Single = CaricoQ * (CostanteD + CostanteC * CostanteE) - CostanteA * CostanteD - CostanteB * CostanteC
        Dim FunzC As Single = CostanteC * CostanteD * CaricoQ


        Dim Soluzione As Single
        ' A negative discriminant makes Sqrt return NaN. Every NaN comparison is false, so that
        ' case falls through to the error at the end.
        Dim numer As Single = CSng(-FunzB - Sqrt((FunzB ^ 2 - 4 * FunzA * FunzC)))
        Dim denom As Single = 2 * FunzA

        ' When FunzA is 0 the equation is linear. The function then returns 0 and leaves Errore
        ' untouched.
        If denom = 0 Then
            CedimentoRigido = 0
            Exit Function
        End If

        Soluzione = numer / denom

        CedimentoRigido = 0 'soluzione solo se >=0

        If Soluzione >= 0 Then
            CedimentoRigido = Soluzione
            Exit Function
        Else
            ' If the first root is negative, the other root is tried.
            numer = CSng(-FunzB + Sqrt((FunzB ^ 2 - 4 * FunzA * FunzC)))

            Soluzione = numer / denom

            If Soluzione >= 0 Then
                CedimentoRigido = Soluzione
                Exit Function
            End If
        End If

        ' When neither root is non-negative, the function returns 0 with this message.
        Errore = ErrorMessages.GetMessage(28322)

        Exit Function

errhand:
        Errore = Err.Description
        Exit Function

    End Function

End Class
