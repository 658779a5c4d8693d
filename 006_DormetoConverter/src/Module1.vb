''' <summary>
''' Converts between plane grid coordinates (Nord, Est) in one of two zones and geographic latitude
''' and longitude, in both directions. The angles are held as packed sexagesimal strings
''' "D.MMSSsss", and both directions use the ellipsoid set by PARAMETRI_ELLISSOIDE. DA_GAUSS and
''' DA_GEOGRAFICHE each first set PI, the scale factor and the per-zone meridians and eastings, then
''' parse strings with CONVERTE_IN_RADIANTI and format angles with CONVERTE_IN_GRADI. Those helpers
''' take no arguments and talk only through module fields: AN in and RAD out for parsing, RAD in and
''' GR, PR, SE, Segn out for formatting. So PI must be set and the input field loaded before each
''' call. ValR and FileExists are separate utilities.
''' </summary>
Friend Module Module1

    ''' <summary>
    ''' Sign prefix, "-" or empty, left by both conversion helpers and put in front of formatted
    ''' angles.
    ''' </summary>
    Dim Segn As String = ""

    Dim FI As Double, LAM As Double, EST0(2) As Double

    ''' <summary>
    ''' LAM0 and EST0 are indexed directly by the zone number Ifuso, and only elements 1 and 2 are
    ''' filled, so Ifuso 0 reads zeros and Ifuso above 2 throws.
    ''' </summary>
    Dim LAM0(2) As Double, FI0(2) As Object, RAD As Double

    Dim EN As Double

    Public Const SW_NORMAL = 1


    ' CONVERTITORE FORM2


    Dim Nord, Est, PI, MODULO As Double
    Dim IAG As Integer, Segno As Double, AN As String
    ''' <summary>
    ''' SA and SB are the semi-axes, and ER is the second eccentricity squared, all filled by
    ''' PARAMETRI_ELLISSOIDE.
    ''' </summary>
    Dim SA, SB, ER As Double
    Dim Ifuso As Integer, IGEO As Integer
    Dim FFI As String, LLAM As String
    ''' <summary>
    ''' GR, PR and SE hold the degrees, minutes and seconds of the last angle parsed or formatted.
    ''' </summary>
    Dim Gradi As String, GR As Double, Primi As String, PR As Double, Secondi As String, SE As Double

    ''' <summary>
    ''' Inverse direction: Nord/B gives a first latitude G, the sine series refines it to H, and
    ''' sinh of the scaled easting offset with AGEO gives the longitude offset and then the
    ''' latitude. Any exception is swallowed and FFI and LLAM keep their previous values.
    ''' </summary>
    Sub DA_GAUSS(ByRef Ifuso As Integer, ByRef Nord As Double, ByRef Est As Double, ByRef FFI As String, ByRef LLAM As String)
        Dim A As Double, B As Double, C As Double, D As Double, E As Double
        Dim EQUAD As Double, ETA As Double, G As Double, H As Double, RGEO As Double, AGEO As Double
        Try
            PI = 4.0 * Math.Atan(1.0)
            MODULO = 0.9996
            IAG = 1
            AN = "-3.27084"
            CONVERTE_IN_RADIANTI()
            LAM0(1) = RAD
            AN = " 2.32516"
            CONVERTE_IN_RADIANTI()
            LAM0(2) = RAD
            EST0(1) = 1500000.0
            EST0(2) = 2520000.0

            AN = "-3.27084"
            CONVERTE_IN_RADIANTI()
            LAM0(1) = RAD
            AN = " 2.32516"
            CONVERTE_IN_RADIANTI()
            LAM0(2) = RAD
            EST0(1) = 1500000.0
            EST0(2) = 2520000.0

            IGEO = 1
            PARAMETRI_ELLISSOIDE(IGEO)
            ' A is the scale factor times SA²/SB, the polar radius of curvature, and divides the
            ' easting offset before sinh.
            A = MODULO * SA ^ 2 / SB
            B = 6365107.438
            C = 0.1449300705
            D = 0.0002138508
            E = 0.0000004322
            RGEO = 180.0 / PI
            EQUAD = Est - EST0(Ifuso)
            G = Nord / B
            ' C, D and E are in degrees, hence the division by RGEO.
            H = G + (C * Math.Sin(2 * G) + D * Math.Sin(4 * G) + E * Math.Sin(6 * G)) / RGEO
            AGEO = Math.Sqrt(1.0 + ER * (Math.Cos(H) ^ 2))
            ETA = EQUAD / A
            ' Hyperbolic sine written with Exp.
            ETA = (Math.Exp(ETA) - Math.Exp(-ETA)) / 2.0
            G = Math.Atan(AGEO * ETA / Math.Cos(H))
            LAM = G + LAM0(Ifuso)
            FI = Math.Atan(Math.Tan(H) * Math.Cos(AGEO * G))
            RAD = FI
            CONVERTE_IN_GRADI()
            ' Example: GR 41, PR 53, SE 12.345 gives "41.5312345", with seconds printed as rounded
            ' thousandths.
            FFI = Segn & Format(GR, "0") & "." & Format(PR, "00") & Format(SE * 1000.0, "00000")
            RAD = LAM
            CONVERTE_IN_GRADI()
            LLAM = Segn & Format(GR, "0") & "." & Format(PR, "00") & Format(SE * 1000.0, "00000")

        Catch ex As Exception

        End Try
    End Sub

    '-----------------------------------------------------------

    Sub DA_GEOGRAFICHE(ByRef Ifuso As Integer, ByRef FFI As String, ByRef LLAM As String, ByRef Nord As Double, ByRef Est As Double)
        Dim A As Double, L As Double, AL As Double, AF As Double, G As Double
        Dim AGEO As Double, LO As Double, ETA As Double, NF As Double, H As Double
        Dim EQUAD As Double, DD As Double
        ' Forward direction: the longitude offset L from the zone meridian and latitude FI give an
        ' auxiliary latitude G, whose inverse-sinh term makes Est and whose series makes Nord.
        ' Exceptions leave Nord and Est unchanged.
        Try


            PI = 4.0 * Math.Atan(1.0)
            MODULO = 0.9996
            IAG = 1
            AN = "-3.27084"
            CONVERTE_IN_RADIANTI()
            LAM0(1) = RAD
            AN = " 2.32516"
            CONVERTE_IN_RADIANTI()
            LAM0(2) = RAD
            EST0(1) = 1500000.0
            EST0(2) = 2520000.0

            AN = FFI
            CONVERTE_IN_RADIANTI()
            FI = RAD
            AN = LLAM
            CONVERTE_IN_RADIANTI()

            LAM = RAD
            L = LAM - LAM0(Ifuso)

            IGEO = 1
            PARAMETRI_ELLISSOIDE(IGEO)

            EQUAD = MODULO * SA ^ 2 / SB
            AGEO = Math.Sqrt(1.0 + ER * (Math.Cos(FI) ^ 2))
            G = Math.Atan(Math.Tan(FI) / Math.Cos(AGEO * L))
            H = Math.Sqrt(1.0 + ER * (Math.Cos(G) ^ 2))
            DD = Math.Cos(G) * Math.Tan(L) / H
            ' log(DD+sqrt(DD²+1)) is the inverse hyperbolic sine, matching the sinh in DA_GAUSS.
            ETA = Math.Log(DD + Math.Sqrt((DD ^ 2) + 1.0))
            EQUAD = EQUAD * ETA
            Est = EQUAD + EST0(Ifuso)
            Dim dinv As Double = 6365107.438
            Dim e As Double = 16100.59187
            Dim d As Double = 16.96942
            Dim b1 As Double = 0.02226
            ' Series in G counterpart to the one inverted in DA_GAUSS, and dinv equals B there.
            Nord = dinv * G - e * Math.Sin(2 * G) + d * Math.Sin(4 * G) - b1 * Math.Sin(6 * G)

        Catch ex As Exception

        End Try
    End Sub

    '-------------------------------------------------

    Sub CONVERTE_IN_RADIANTI()
        ' The padding keeps the fixed-width reads after the dot from starting past the end of a
        ' short string.
        Dim NUM As String = "       "
        AN = AN.Trim()
        AN += NUM
        Dim Lung = Len(AN)
        Dim IPU As Integer = 0
        Segno = 1.0
        Segn = ""

        ' IPU ends at the last "." and any "-" anywhere makes the result negative.
        For I2 As Integer = 1 To Lung
            If AN.Substring(I2 - 1, [Math].Min(1, AN.Length - (I2 - 1))) = "." Then
                IPU = I2
            End If
            If AN.Substring(I2 - 1, [Math].Min(1, AN.Length - (I2 - 1))) = "-" Then
                Segno = -1.0
                Segn = "-"
            End If
        Next
        ' Without a dot the string is read as plain decimal degrees.
        If IPU <= 0 Then
            ' ABS serve per situazioni in cui compaiono segni "-" casuali
            GR = Math.Abs(Val(AN)) * Segno
            RAD = GR * PI / 180.0
            '
            Exit Sub
        End If
        ' Example: "41.5312345" splits into degrees 41, minutes 53 and seconds "12.345". The
        ' fields are positional, so "41.5" reads as 5 minutes.
        Gradi = AN.Substring(0, [Math].Min(IPU - 1, AN.Length))
        GR = Math.Abs(Val(Gradi))
        Primi = AN.Substring(IPU, [Math].Min(2, AN.Length - IPU))
        PR = Val(Primi)
        Secondi = AN.Substring(IPU + 2, [Math].Min(2, AN.Length - (IPU + 2))) + "." + AN.Substring(IPU + 4, [Math].Min(3, AN.Length - (IPU + 4)))
        SE = Math.Abs(Val(Secondi))
        ' 648000 is the number of arcseconds in 180 degrees.
        RAD = (SE + PR * 60.0 + GR * 3600.0) * PI / 648000.0
        '
        RAD *= Segno
        ' ORA RESTITUISCI RAD IN RADIANTI !!
        '
    End Sub

    Sub CONVERTE_IN_GRADI()
        'Servono GR, PR, SEC,Segn
        '
        SE = Math.Abs(RAD) / PI * 648000.0

        ' Total arcseconds of |RAD| are split by flooring; the sign survives only in Segn.
        GR = Math.Floor(SE / 3600.0)
        Dim rs As Double = SE - GR * 3600.0

        PR = Math.Floor(rs / 60.0)
        SE = rs - PR * 60.0
        Segn = ""
        If RAD < 0 Then
            Segn = "-"
        End If
        'C    controlla possibile riporto unita' dell'ultimo ordine
        If SE + 0.0005 >= 60.0 Then
            ' Seconds this near 60 would print as 60000 thousandths, so for example 59.9996
            ' becomes 0.0004 and one more minute.
            SE = Math.Abs(SE - 60.0)
            PR += 1.0
        End If
        ' A minute carry that reaches 60 rolls into the degrees.
        If PR = 60.0 Then
            PR -= 60.0
            GR += 1.0
        End If
    End Sub


    Sub PARAMETRI_ELLISSOIDE(ByRef IGEO As Integer)
        'international
        SA = 6378388.0
        SB = 6356911.946
        ' EN and ER are the first and second eccentricity squared; IGEO is not read, so every call
        ' sets the same values.
        EN = (SA ^ 2 - SB ^ 2) / SA ^ 2
        ER = (SA ^ 2 - SB ^ 2) / SB ^ 2


    End Sub

    '------------------------------------------------------
    Public Function ValR(ByRef Number As String) As Double
        'Accetta indifferentemente punto o virgola come separatore
        'decimale!!!!
        ValR = Val(Number.Replace(","c, "."c))

    End Function
    '----------------------------------------


    Function FileExists(ByRef FileName As String) As Integer
        '
        'returns true if the file exists
        '
        Dim ret As Integer = 0

        ' Returns -1 when Dir matches a normal file and 0 otherwise, including when Dir throws.
        Try
            'check for a valid file name
            If Len(FileName) = 0 Then
                Return ret
            End If

            Dim intLen As Integer
            ' Dir returns the matched name or an empty string.
            intLen = Len(Dir(FileName, FileAttribute.Normal))
            'if an error occurred, then the file does not exist
            ret = Not (Err.Number Or (intLen = 0))

        Catch ex As Exception

        End Try

        Return ret

    End Function
    Sub HTMLHelpContextual(ByRef a As Double, ByRef b As Double, ByRef c As Double)
    End Sub



End Module
