Imports System.Math

<System.Runtime.InteropServices.ProgId("CaricoCritico_NET.CaricoCritico")>
Public Class CaricoCritico

    Const PI As Double = 3.14

    ' Calcolo su carico critico
    Public Sub Carico_Critico(ByVal l As Single, ByVal De As Single, ByVal di As Single, ByVal Dp As Single, ByVal e As Single, ByVal n As Short,
                       ByRef Ki As Single, ByVal W As Single, ByRef pk As Single, ByRef lambda As Single, ByRef M As Single)

        'input
        'l: lunghezza totale del pilastro in m
        'De: diametro std -> N_Elem.Ds(i) / 1000    -> in mm
        'di: diametro liner -> N_Elem.Di(i) / 1000  -> in mm
        'Dp: diametro medio di attrito               -> in mm
        'e: deformabilità del liner\guaina Ef/Ei -> in 100GPa
        'n: dimensione del pilastro spinta a spina di pesce'  -> in conci
        'Ki: coeff elast terreno
        'W: carico normale verticale -> N_Carichi.W_V per la combinazione -> in kN
        'Output
        ' pk: carico critico in kN
        ' lamda: coeff di forma
        ' M_h: momento flettente  


        l = l                   '[m]
        ' Diameters come in as mm and are used in m from here on.
        De = CSng(De / 1000.0#) '[m]
        di = CSng(di / 1000.0#) '[m]
        Dp = Dp                 '[mm]
        e = CSng(e * 1.0E+04)   '[100GPa(100 Gig Pascal è N/cm^2)]
        W = CSng(W * 1.0E+06)   '[N/cm]

        Dim i As Single

        ' 0.0490625 equals 3.14/64, the factor for the second moment of area of a circular
        ' section.
        i = CSng(0.0490625 * (De ^ 4 - di ^ 4) + 0.0490625 * (1.0# / n) * (di ^ 4) + 0.0490625 * (Ki / n) * ((Dp / 1000.0#) ^ 4 - De ^ 4)) 'in [cm^4]

        Dim P As Single

        P = W * Dp                                                                      'in [N]
        ' pk = 2*sqrt(P*e*i), with P = W*Dp. A negative P yields NaN.
        pk = CSng(2 * Sqrt((P * e * i)))
        ' When P is not positive, lambda and M keep the values the caller passed in.
        If P > 0 Then
            lambda = CSng(PI * (e * i / P) ^ 0.25)
            M = l / lambda
        End If

    End Sub

End Class
