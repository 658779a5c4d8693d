' Converts coordinates between several forms: degree-minute-second text, decimal degrees, radians,
' a spherical Mercator-style metre grid, and UTM on a chosen reference ellipsoid. Text values use
' two forms, GMS (seven digits after an optional sign prefix) and GMS_p (the same fields with
' separators). Parsers strip the prefix, pad the value and slice fixed positions, and formatters
' do the reverse. The metre helpers project latitude with a log-tan Mercator formula and scale
' longitude by a flat 60 × NM_TO_M metres per degree. LLtoUTM and UTMtoLL read the module-level
' ellipsoid table, which the first caller to find it empty fills, and select an entry by index
' 1–23.
Imports System.Math

Module Module_ConversioniSysRif
    Private Const PI As Double = 3.14159265358979
    Private Const deg2rad As Double = 0.017453292519943278
    Private Const rad2deg As Double = 57.29577951308238
    ''' <summary>
    ''' UTM central-meridian scale factor: LLtoUTM multiplies both easting and northing by it, and
    ''' UTMtoLL divides it out of the northing and the easting offset.
    ''' </summary>
    Private Const k0 As Double = 0.9996

'###########################################################################################################
'     SERVIZIO LIBRERIE DI BASE per conversioni sistemi geografici (di riferimento)

'     Gestisce le conversioni tra differenti sistemi di coordinate
'     | gradi sessadecimali in formato "GMS"
'                              in formato "GMS_p"
'                              in formato numerico
'     | coordinate metriche UTM riferite all' ellissoide di riferimento scelto
'###########################################################################################################

    Private Const GRD_TO_RAD As Double = 0.017453292519943278
    Private Const RAD_TO_GRD As Double = 57.29577951308238
    ''' <summary>
    ''' Equals 10800/π, so one arc-minute of angle on this radius is exactly one unit of NM_TO_M;
    ''' latitude and longitude metres therefore share one scale.
    ''' </summary>
    Private Const R_TERRA = 3437.746770784943
    Private Const NM_TO_M = 1849.104
    ''' <summary>
    ''' About 3437.7468 × 1849.104 ≈ 6,356,751 m, the radius that every Mercator y value is scaled
    ''' by.
    ''' </summary>
    Private Const R_TERRA_M = R_TERRA * NM_TO_M

    ''' <summary>
    ''' Prefix that Gms_pToGms and GmsToGms_p give unsigned values, so their output always has
    ''' exactly one leading character before the digits.
    ''' </summary>
    Private Const S_p As String = "."

    Public Function GrdToRad(LLGrd As Single) As Single

        GrdToRad = LLGrd * GRD_TO_RAD

    End Function

    Public Function LatGrdToMm(LatGrd As Single) As Integer

        ' Example for 45°: π/4 + π/8 = 1.1781, tan = 2.4142, ln = 0.8814, and × R_TERRA_M ≈
        ' 5,602,676 m; CType then rounds to the nearest Integer.
        Dim ans As Double = PI / 4 + LatGrd * GRD_TO_RAD / 2
        ' Mercator y = R·ln(tan(π/4 + φ/2)). The clamp keeps Tan finite at 90°, where y tops out
        ' near 13.8 × 6,356,751 ≈ 8.8e7, inside Integer range. Both ends are clamped.
        If ans >= PI / 2 Then ans = PI / 2 - 0.000001
        If ans <= 0 Then ans = 0.000001
        ans = Log(Tan(ans))
        LatGrdToMm = CType(ans * R_TERRA_M, Integer)

    End Function

    ''' <summary>
    ''' Uses the same clamped Mercator projection as LatGrdToMm but takes GMS text through GmsToRad,
    ''' so malformed text raises an error from CSng before the clamp is reached.
    ''' </summary>
    Public Function LatGmsToMm(LatGms As String) As Integer

        Dim ans As Double = PI / 4 + GmsToRad(LatGms) / 2
        If ans >= PI / 2 Then ans = PI / 2 - 0.000001
        If ans <= 0 Then ans = 0.000001
        ans = Log(Tan(ans))
        LatGmsToMm = CType(ans * R_TERRA_M, Integer)

    End Function

    Public Function GmsToRad(LLGms As String) As Single

        Dim Gms_p_Prima_Lettera As String

        Dim Positivo_o_Negativo As Boolean

        ' A first character from the first group of three prefix values makes the result negative,
        ' and one from the second group is just removed. Any other first character is left in
        ' place and counts as positive.
        Gms_p_Prima_Lettera = UCase(Left(LLGms, 1))
        If Gms_p_Prima_Lettera = ax.ir(56714) Or Gms_p_Prima_Lettera = ax.ir(56830) Or Gms_p_Prima_Lettera = ax.ir(49780) Then
            LLGms = Mid(LLGms, 2)
            Positivo_o_Negativo = True
        ElseIf Gms_p_Prima_Lettera = ax.ir(49799) Or Gms_p_Prima_Lettera = ax.ir(49836) Or Gms_p_Prima_Lettera = ax.ir(50000) Then
            LLGms = Mid(LLGms, 2)
            Positivo_o_Negativo = False
        Else
            Positivo_o_Negativo = False
        End If

        ' Right keeps the last seven characters after prefixing, so shorter input is padded at the
        ' front and longer input loses leading characters. Example: 0451230 gives 45 + 12/60 +
        ' 30/3600 = 45.208333°, which is then converted to radians.
        LLGms = Right(ax.ir(50123) & LLGms, 7)
        Dim gr As Single = CSng(Mid(LLGms, 1, 3))
        Dim mn As Single = CSng(Mid(LLGms, 4, 2))
        Dim sc As Single = CSng(Mid(LLGms, 6, 2))

        GmsToRad = (gr + mn / 60 + sc / 3600) * GRD_TO_RAD

        If Positivo_o_Negativo Then GmsToRad = -GmsToRad
    End Function

    ''' <summary>
    ''' Inverts LatGrdToMm with 2·(atan(e^(y/R)) − π/4); 5,602,676 m comes back to about 45°, which
    ''' RadToGms then renders as GMS text.
    ''' </summary>
    Public Function LatMmToGms(LatMm As Integer) As String

        Dim LatRad = LatMm / R_TERRA_M

        LatMmToGms = RadToGms(2 * (Atan(Exp(LatRad)) - PI / 4))

    End Function

    Public Function RadToGms(LLRad As Single) As String

        RadToGms = GrdToGms(LLRad * RAD_TO_GRD)

    End Function

    Public Function RadToGrd(LLRad As Single) As Single

        RadToGrd = LLRad * RAD_TO_GRD

    End Function

    Public Function LatMmToGrd(LatMm As Integer) As Single

        Dim LatRad = LatMm / R_TERRA_M

        LatMmToGrd = 2 * (Atan(Exp(LatRad)) - PI / 4) * RAD_TO_GRD

    End Function

    ''' <summary>
    ''' Treats every degree of longitude as 60 × 1849.104 = 110,946.24 m at any latitude; 1° gives
    ''' 110,946 after CInt rounding.
    ''' </summary>
    Public Function LngGrdToMm(LngGrd As Single) As Integer

        LngGrdToMm = CInt(LngGrd * 60 * NM_TO_M)

    End Function

    Public Function LngGmsToMm(LatGms As String) As Integer

        LngGmsToMm = CInt(GmsToGrd(LatGms) * 60 * NM_TO_M)

    End Function

    ''' <summary>
    ''' Inverse of LngGrdToMm: divides by the same 110,946.24 m per degree and formats the result
    ''' through GrdToGms.
    ''' </summary>
    Public Function LngMmToGms(LngMm As Integer) As String

        LngMmToGms = GrdToGms(CSng(LngMm) / (60 * NM_TO_M))

    End Function

    Public Function LngMmToGrd(LngMm As Integer) As Single

        LngMmToGrd = CSng(LngMm) / (60 * NM_TO_M)

    End Function

    ''' <summary>
    ''' Same prefix rules and fixed seven-character slicing as GmsToRad, but returns decimal degrees
    ''' without the radian factor.
    ''' </summary>
    Public Function GmsToGrd(LLGms As String) As Single

        Dim Gms_p_Prima_Lettera As String

        Dim Positivo_o_Negativo As Boolean

        Gms_p_Prima_Lettera = UCase(Left(LLGms, 1))
        If Gms_p_Prima_Lettera = ax.ir(50173) Or Gms_p_Prima_Lettera = ax.ir(49154) Or Gms_p_Prima_Lettera = ax.ir(51053) Then
            LLGms = Mid(LLGms, 2)
            Positivo_o_Negativo = True
        ElseIf Gms_p_Prima_Lettera = ax.ir(51069) Or Gms_p_Prima_Lettera = ax.ir(51176) Or Gms_p_Prima_Lettera = ax.ir(51174) Then
            LLGms = Mid(LLGms, 2)
            Positivo_o_Negativo = False
        Else
            Positivo_o_Negativo = False
        End If

        LLGms = Right(ax.ir(50404) & LLGms, 7)
        Dim gr As Single = CSng(Mid(LLGms, 1, 3))
        Dim mn As Single = CSng(Mid(LLGms, 4, 2))
        Dim sc As Single = CSng(Mid(LLGms, 6, 2))

        GmsToGrd = gr + mn / 60 + sc / 3600

        If Positivo_o_Negativo Then GmsToGrd = -GmsToGrd

    End Function

    Public Function IsLatGms_p(LatGms_p As String) As Boolean
        ' Validates separated latitude text by trimming fields from the right. Any runtime error
        ' in the chain (CShort on non-digits, or Left with a negative length on short input) jumps
        ' to the label and yields False. The parameter is ByVal, so trimming it here leaves the
        ' caller's string unchanged.
        On Error GoTo GESTIONE_errori

        Dim Gms_p_Prima_Lettera As String

        Dim rit As Boolean

        Gms_p_Prima_Lettera = UCase(Left(LatGms_p, 1))
        If Gms_p_Prima_Lettera = ax.ir(50437) Or Gms_p_Prima_Lettera = ax.ir(50435) Or Gms_p_Prima_Lettera = ax.ir(50620) Or _
                Gms_p_Prima_Lettera = ax.ir(50637) Then
            LatGms_p = Mid(LatGms_p, 2)
        End If
        ' With two-digit minutes and seconds plus two separators, a value under nine characters
        ' allows at most two degree digits, since 3+1+2+1+2 = 9 is rejected.
        rit = (Gms_pToGrd(LatGms_p) <= 90) And (Len(LatGms_p) < 9)
        ' VB And does not short-circuit, so CShort runs even when SoloNumeri fails; non-digit text
        ' then raises an error and reaches the handler.
        rit = rit And SoloNumeri(Right(LatGms_p, 2)) And CShort(Right(LatGms_p, 2)) < 60
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 2)
        rit = rit And (Right(LatGms_p, 1) = ax.ir(50635))
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 1)
        rit = rit And SoloNumeri(Right(LatGms_p, 2)) And CShort(Right(LatGms_p, 2)) < 60
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 2)
        rit = rit And (Right(LatGms_p, 1) = ax.ir(50635))
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 1)
        rit = rit And SoloNumeri(LatGms_p)
GESTIONE_errori:
        ' rit is still False when an error skips the remaining checks, so any failure returns
        ' False.
        IsLatGms_p = rit And (Err.Number = 0)
    End Function

    ''' <summary>
    ''' Same right-to-left field checks as IsLatGms_p, with a limit of 180° and a length under ten,
    ''' which allows three degree digits (3+1+2+1+2 = 9).
    ''' </summary>
    Public Function IsLngGms_p(LngGms_p As String) As Boolean
        On Error GoTo GESTIONE_errori

        Dim Gms_p_Prima_Lettera As String
        Dim rit As Boolean

        Gms_p_Prima_Lettera = UCase(Left(LngGms_p, 1))
        If Gms_p_Prima_Lettera = ax.ir(50625) Or Gms_p_Prima_Lettera = ax.ir(50666) Or Gms_p_Prima_Lettera = ax.ir(50664) Or _
                Gms_p_Prima_Lettera = ax.ir(50662) Then
            LngGms_p = Mid(LngGms_p, 2)
        End If
        rit = (Gms_pToGrd(LngGms_p) <= 180) And (Len(LngGms_p) < 10)
        rit = rit And SoloNumeri(Right(LngGms_p, 2)) And CShort(Right(LngGms_p, 2)) < 60
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 2)
        rit = rit And (Right(LngGms_p, 1) = ax.ir(50660))
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 1)
        rit = rit And SoloNumeri(Right(LngGms_p, 2)) And CShort(Right(LngGms_p, 2)) < 60
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 2)
        rit = rit And (Right(LngGms_p, 1) = ax.ir(50660))
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 1)
        rit = rit And SoloNumeri(LngGms_p)
GESTIONE_errori:
        IsLngGms_p = rit And (Err.Number = 0)
    End Function

    ''' <summary>
    ''' Returns True only for non-empty text whose every character lies within the two bounds
    ''' compared here.
    ''' </summary>
    Private Function SoloNumeri(SSN As String) As Boolean

        Dim i As Integer
        Dim s As String

        For i = 1 To Len(SSN)
            s = Mid(SSN, i, 1)
            If s < ax.ir(50679) Or ax.ir(51721) < s Then
                SoloNumeri = False
                Exit Function
            End If
        Next
        SoloNumeri = Len(SSN) > 0
    End Function

    ''' <summary>
    ''' Strips any of six prefix values, or substitutes S_p when there is none. It then reads the
    ''' last nine characters at fixed positions: 1–3 degrees, 5–6 minutes and 8–9 seconds. Positions
    ''' 4 and 7 are skipped as separators, which yields the seven-digit GMS body.
    ''' </summary>
    Public Function Gms_pToGms(LLGms_p As String) As String

        Dim Gms_p_Prima_Lettera As String

        Dim sPos_o_Neg As String

        Dim gms As String

        Gms_p_Prima_Lettera = UCase(Left(LLGms_p, 1))
        If Gms_p_Prima_Lettera = ax.ir(51767) Or Gms_p_Prima_Lettera = ax.ir(51762) Or Gms_p_Prima_Lettera = ax.ir(51783) Or _
                Gms_p_Prima_Lettera = ax.ir(51781) Or Gms_p_Prima_Lettera = ax.ir(51779) Or Gms_p_Prima_Lettera = ax.ir(51777) Then
            LLGms_p = Mid(LLGms_p, 2)
        Else
            Gms_p_Prima_Lettera = S_p
        End If
        sPos_o_Neg = Gms_p_Prima_Lettera

        ' Front padding lets a value with fewer degree digits line up at the same positions; input
        ' longer than nine characters loses its leftmost characters.
        LLGms_p = Right(ax.ir(51807) & LLGms_p, 9)

        gms = Left(LLGms_p, 3) & Mid(LLGms_p, 5, 2) & Right(LLGms_p, 2)

        Gms_pToGms = sPos_o_Neg & gms
    End Function

    Public Function GrdToGms_p(LLGrd As Single) As String

        GrdToGms_p = GmsToGms_p(GrdToGms(LLGrd))

    End Function

    ''' <summary>
    ''' Splits absolute degrees into whole degrees, minutes and rounded seconds, and restores the
    ''' sign as a prefix. The input is Single, so only about seven significant digits survive.
    ''' </summary>
    Public Function GrdToGms(LLGrd As Single) As String

        Dim Is_Negative As Boolean = (LLGrd < 0)
        LLGrd = System.Math.Abs(LLGrd)

        Dim gr As Integer = CType(Int(LLGrd), Integer)
        Dim mm As Integer = CType(Int(60 * (LLGrd - gr)), Integer)
        ' CInt rounds, so seconds can reach 60 and must carry. Example: 12.9999° gives 59 minutes
        ' and 59.64 seconds, which rounds to 60. The carries then produce 13°00'00".
        Dim ss As Integer = CInt(60 * (60 * (LLGrd - gr) - mm)) ' arrotondamento
        If ss = 60 Then
            ss = 0
            mm = mm + 1
        End If
        If mm = 60 Then
            mm = 0
            gr = gr + 1
        End If

        Dim gms As String = Format$(gr, ax.ir(51804)) & Format$(mm, ax.ir(51800)) & Format$(ss, ax.ir(51800))

        ' Only negative input gets a prefix; positive values come back as the bare formatted
        ' digits.
        GrdToGms = IIf(Is_Negative, ax.ir(51967) & gms, gms)
    End Function

    Public Function GmsToGms_p(LLGms As String) As String

        '**GMS: formato interno latitudine/longitudine espressa in gradi, minuti, secondi
        '            GMSp   formato per l'utente con separatori tra gradi, minuti e secondi

        Dim Gms_p_Prima_Lettera As String

        Dim sPos_o_Neg As String

        Dim gms_p As String

        Gms_p_Prima_Lettera = UCase(Left(LLGms, 1))
        If Gms_p_Prima_Lettera = ax.ir(51972) Or Gms_p_Prima_Lettera = ax.ir(52001) Or Gms_p_Prima_Lettera = ax.ir(52039) Or _
                Gms_p_Prima_Lettera = ax.ir(52037) Or Gms_p_Prima_Lettera = ax.ir(52060) Or Gms_p_Prima_Lettera = ax.ir(52058) Then
            LLGms = Mid(LLGms, 2)
        Else
            Gms_p_Prima_Lettera = S_p
        End If
        sPos_o_Neg = Gms_p_Prima_Lettera

        ' Pads to the seven-character GMS layout, then inserts a separator after degree characters
        ' 1–3 and after minute characters 4–5.
        LLGms = Right(ax.ir(52056) & LLGms, 7)

        gms_p = Left(LLGms, 3) & ax.ir(52064) & Mid(LLGms, 4, 2) & ax.ir(52064) & Right(LLGms, 2)

        ' Drops at most two leading characters that match this value, so the degree field always
        ' keeps at least one character.
        If Left(gms_p, 1) = ax.ir(52094) Then gms_p = Mid(gms_p, 2)
        If Left(gms_p, 1) = ax.ir(52094) Then gms_p = Mid(gms_p, 2)

        GmsToGms_p = sPos_o_Neg & gms_p

    End Function

    ''' <summary>
    ''' Chains Gms_pToGms and GmsToGrd, so the prefix that Gms_pToGms emits decides the sign that
    ''' GmsToGrd applies.
    ''' </summary>
    Public Function Gms_pToGrd(LLGms_p As String) As Single

        Gms_pToGrd = GmsToGrd(Gms_pToGms(LLGms_p))
    End Function

    ''' <summary>
    ''' Rebuilds latitude text for display. Each accepted pair of prefix values is reduced to one
    ''' canonical value, and a value without a prefix gets the second canonical value by default.
    ''' The input must hold at least six characters after the prefix, because each Left removes
    ''' three and no error handler catches a negative length.
    ''' </summary>
    Public Function FormatLatGms_p(LatGms_p As String) As String

        Dim Gms_p_Prima_Lettera As String

        Dim sPos_o_Neg As String

        Dim ss As String
        Dim mm As String
        Dim gr As String

        Gms_p_Prima_Lettera = UCase(Left(LatGms_p, 1))
        If Gms_p_Prima_Lettera = ax.ir(52084) Or Gms_p_Prima_Lettera = ax.ir(52125) Then
            Gms_p_Prima_Lettera = ax.ir(52084)
            LatGms_p = Mid(LatGms_p, 2)
        ElseIf Gms_p_Prima_Lettera = ax.ir(52143) Or Gms_p_Prima_Lettera = ax.ir(52141) Then
            Gms_p_Prima_Lettera = ax.ir(52143)
            LatGms_p = Mid(LatGms_p, 2)
        Else
            Gms_p_Prima_Lettera = ax.ir(52143)
        End If
        sPos_o_Neg = Gms_p_Prima_Lettera

        ' Takes the seconds from the last two characters, and each cut of three drops a two-digit
        ' field plus its separator.
        ss = Right(LatGms_p, 2)
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 3)
        mm = Right(LatGms_p, 2)
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 3)
        ' Degrees are padded to two characters for latitude; FormatLngGms_p pads to three.
        gr = Right(ax.ir(52139) & LatGms_p, 2)
        FormatLatGms_p = sPos_o_Neg & gr & ax.ir(52136) & mm & ax.ir(52152) & ss & ax.ir(53030)
    End Function

    ''' <summary>
    ''' Longitude version of FormatLatGms_p, with its own prefix pairs and degree markers and a
    ''' three-character degree field.
    ''' </summary>
    Public Function FormatLngGms_p(LngGms_p As String) As String

        Dim Gms_p_Prima_Lettera As String

        Dim sPos_o_Neg As String

        Dim ss As String
        Dim mm As String
        Dim gr As String

        Gms_p_Prima_Lettera = UCase(Left(LngGms_p, 1))
        If Gms_p_Prima_Lettera = ax.ir(53025) Or Gms_p_Prima_Lettera = ax.ir(53051) Then
            Gms_p_Prima_Lettera = ax.ir(53025)
            LngGms_p = Mid(LngGms_p, 2)
        ElseIf Gms_p_Prima_Lettera = ax.ir(62038) Or Gms_p_Prima_Lettera = ax.ir(62057) Then
            Gms_p_Prima_Lettera = ax.ir(62038)
            LngGms_p = Mid(LngGms_p, 2)
        Else
            Gms_p_Prima_Lettera = ax.ir(62038)
        End If
        sPos_o_Neg = Gms_p_Prima_Lettera

        ss = Right(LngGms_p, 2)
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 3)
        mm = Right(LngGms_p, 2)
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 3)
        gr = Right(ax.ir(62055) & LngGms_p, 3)
        FormatLngGms_p = sPos_o_Neg & gr & ax.ir(62051) & mm & ax.ir(62079) & ss & ax.ir(63215)
    End Function


'###########################################################################################################
'# Converts lat/long to UTM coords. Equations from USGS Bulletin 1532
'# East Longitudes are positive, West longitudes are negative.
'# North latitudes are positive, South latitudes are negative
'# Lat and Long are in decimal degrees.
'###########################################################################################################
'UTMNorthing = (4)	- double variable to receive the calculated Northing
'UTMEasting = (5)	- double variable to receive the calculated Easting
'UTMZone = (6)		- zone designation
'###########################################################################################################

    Public Sub LLtoUTM(ReferenceEllipsoid As Integer, lat As Double, lng As Double, ByRef UTMNorthing As Double, ByRef UTMEasting As Double, ByRef UTMZone As String)

        'Parameters of spheroid in UTM projection
        If EllipsoidT(1).Name = "" Then Ellipsoid()

        ' ReferenceEllipsoid indexes EllipsoidT directly; index 0 is never filled, and an index
        ' above 23 raises IndexOutOfRangeException.
        Dim equatorialRadius As Double = EllipsoidT(ReferenceEllipsoid).EquatorialRadius
        Dim eccentricitySquared As Double = EllipsoidT(ReferenceEllipsoid).EccentricitySquared

        Dim ep2 As Double
        Dim N As Double
        Dim T As Double
        Dim C As Double
        Dim A As Double
        Dim M As Double
        Dim longTemp As Double
        Dim UTMZoneNumber As Integer
        ' Longitude Ajust of NEGATIVE Value
        longTemp = (lng + 180) - Int((lng + 180) / 360) * 360 - 180
        Dim latRad As Double = lat * GRD_TO_RAD
        Dim longRad As Double = longTemp * GRD_TO_RAD
        Dim longOriginRad As Double
        ' longTemp wraps longitude into [-180, 180), so 190 becomes 370 − 360 − 180 = −170. Zones
        ' are 6° strips counted from −180: 12.5° gives Int(192.5/6) + 1 = 33.
        UTMZoneNumber = Int((longTemp + 180) / 6) + 1
        ' Inside latitude 56–64° and longitude 3–12°, zone 32 replaces the zone the strip formula
        ' would give.
        If lat >= 56.0 And lat < 64.0 And longTemp >= 3.0 And longTemp < 12.0 Then
            UTMZoneNumber = 32
        End If

        ' Special zones for Svalbard
        If lat >= 72.0 And lat < 84.0 Then
            ' Between 72° and 84° the longitude ranges 0–42° map only to zones 31, 33, 35 and 37;
            ' longitudes outside 0–42° keep the zone from the strip formula.
            If longTemp >= 0.0 And longTemp < 9.0 Then
                UTMZoneNumber = 31
            ElseIf longTemp >= 9.0 And longTemp < 21.0 Then
                UTMZoneNumber = 33
            ElseIf longTemp >= 21.0 And longTemp < 33.0 Then
                UTMZoneNumber = 35
            ElseIf longTemp >= 33.0 And longTemp < 42.0 Then
                UTMZoneNumber = 37
            End If
        End If
        ' Central meridian of the zone, e.g. zone 33 gives (32·6 − 180 + 3) = 15°, converted here
        ' to radians.
        longOriginRad = ((UTMZoneNumber - 1) * 6 - 180 + 3) * GRD_TO_RAD 'Voir (15)
        ' The zone text is the number, a separator value and the latitude band letter; UTMtoLL and
        ' IsUTMZone read the number back with Val.
        UTMZone = UTMZoneNumber & ax.ir(63212) & UTMLetterDesignator(lat)

        ' ep2 is the second eccentricity squared, N the prime-vertical radius of curvature, T =
        ' tan²φ, C = ep2·cos²φ, and A is the longitude offset from the central meridian scaled by
        ' cos φ.
        ep2 = eccentricitySquared / (1 - eccentricitySquared)
        N = equatorialRadius / Sqrt(1 - eccentricitySquared * Sin(latRad) * Sin(latRad))
        T = Tan(latRad) * Tan(latRad)
        C = ep2 * Cos(latRad) * Cos(latRad)
        A = Cos(latRad) * (longRad - longOriginRad)

        ' M is the meridional arc length from the equator to the latitude, computed with an
        ' eccentricity power series up to e⁶.
        M = equatorialRadius * ((1 - eccentricitySquared / 4 - 3 * eccentricitySquared * eccentricitySquared / 64 - 5 * eccentricitySquared * eccentricitySquared * eccentricitySquared / 256) * latRad - _
        (3 * eccentricitySquared / 8 + 3 * eccentricitySquared * eccentricitySquared / 32 + 45 * eccentricitySquared * eccentricitySquared * eccentricitySquared / 1024) * Sin(2 * latRad) + _
        (15 * eccentricitySquared * eccentricitySquared / 256 + 45 * eccentricitySquared * eccentricitySquared * eccentricitySquared / 1024) * Sin(4 * latRad) - (35 * eccentricitySquared * eccentricitySquared * eccentricitySquared / 3072) * Sin(6 * latRad))

        ' The 500,000 m false easting places the central meridian at easting 500,000, so points
        ' west of it keep positive eastings.
        UTMEasting = (k0 * N * (A + (1 - T + C) * A * A * A / 6 + (5 - 18 * T + T * T + 72 * C - 58 * ep2) * A * A * A * A * A / 120) + 500000.0) 'Voir (12)
        UTMNorthing = (k0 * (M + N * Tan(latRad) * (A * A / 2 + (5 - T + 9 * C + 4 * C * C) * A * A * A * A / 24 + (61 - 58 * T + T * T + 600 * C - 330 * ep2) * A * A * A * A * A * A / 720))) 'Voir (13)
        ' Only strictly negative latitudes receive the offset, so a point on the equator keeps a
        ' northing near 0.
        If lat < 0 Then
            ' 10000000 metres offset for southern hemisphere
            UTMNorthing = UTMNorthing + 10000000
        End If

    End Sub

    ''' <summary>
    ''' Inverts LLtoUTM. It first finds the footpoint latitude phi1 whose meridional arc equals the
    ''' northing, then corrects latitude and longitude with series in D, the scaled distance from
    ''' the central meridian. Results are in decimal degrees.
    ''' </summary>
    Public Sub UTMtoLL(ReferenceEllipsoid As Integer, UTMNorthing As Double, UTMEasting As Double, UTMZone As String, ByRef lat As Double, ByRef lng As Double)

        If EllipsoidT(1).Name = "" Then Ellipsoid()

        Dim equatorialRadius As Double = EllipsoidT(ReferenceEllipsoid).EquatorialRadius
        Dim eccentricitySquared As Double = EllipsoidT(ReferenceEllipsoid).EccentricitySquared

        Dim e1, ep2, N1, M1, T1, C1, R1, D, mu, phi1Rad As Double
        Dim longOrigin As Double
        Dim falseEasting As Double
        falseEasting = 500000.0
        Dim N As Double = UTMNorthing
        Dim E As Double = UTMEasting
        ' Val reads only the leading number, so 33 followed by a band letter gives zone 33.
        Dim UTMZoneNumber As Integer = Val(UTMZone)

        ' Hemisphere comes from the text after the first occurrence of the searched value. A
        ' designator that sorts below the compared value is treated as southern and loses the
        ' 10,000,000 m offset. If the value is absent, InStr returns 0 and Mid raises an error for
        ' a start of 0.
        If UCase(Trim(Mid(UTMZone, InStr(UTMZone, ax.ir(63313))))) < ax.ir(62620) Then
            N = UTMNorthing - 10000000
            ' Remove 10,000,000 meter offset used 
            ' for southern hemisphere
        End If
        ' Central meridian in degrees here, unlike the radian value in LLtoUTM; zone 33 gives 15.
        longOrigin = (UTMZoneNumber - 1) * 6.0 - 180.0 + 3.0

        e1 = (1 - Sqrt(1 - eccentricitySquared)) / (1 + Sqrt(1 - eccentricitySquared))
        ep2 = eccentricitySquared / (1 - eccentricitySquared)
        ' mu is the rectifying latitude: the true northing divided by the first term of the
        ' meridional arc series used in LLtoUTM.
        M1 = N / k0
        mu = M1 / (equatorialRadius * (1 - eccentricitySquared / 4 - 3 * eccentricitySquared * eccentricitySquared / 64 - 5 * eccentricitySquared * eccentricitySquared * eccentricitySquared / 256))

        ' The footpoint latitude phi1 is mu plus a series in e1, which inverts the sine terms of
        ' the arc series.
        phi1Rad = mu + (3 * e1 / 2 - 27 * e1 * e1 * e1 / 32) * Sin(2 * mu) + _
        (21 * e1 * e1 / 16 - 55 * e1 * e1 * e1 * e1 / 32) * Sin(4 * mu) + _
        (151 * e1 * e1 * e1 / 96) * Sin(6 * mu)
        N1 = equatorialRadius / Sqrt(1 - eccentricitySquared * Sin(phi1Rad) * Sin(phi1Rad))
        T1 = Tan(phi1Rad) * Tan(phi1Rad)
        C1 = ep2 * Cos(phi1Rad) * Cos(phi1Rad)
        R1 = equatorialRadius * (1 - eccentricitySquared) / Pow(1 - eccentricitySquared * Sin(phi1Rad) * Sin(phi1Rad), 1.5)
        ' D is the easting offset from 500,000 scaled by N1·k0. Example: easting 500,000 gives D =
        ' 0, so lat = phi1 and lng = longOrigin exactly.
        D = (E - falseEasting) / (N1 * k0)

        lat = (phi1Rad - N1 * Tan(phi1Rad) / R1 * (D * D / 2 - _
        (5 + 3 * T1 + 10 * C1 - 4 * C1 * C1 - 9 * ep2) * D * D * D * D / 24 + _
        (61 + 90 * T1 + 298 * C1 + 45 * T1 * T1 - 252 * ep2 - 3 * C1 * C1) * D * D * D * D * D * D / 720))
        lat = lat * RAD_TO_GRD

        lng = (D - (1 + 2 * T1 + C1) * D * D * D / 6 + (5 - 2 * C1 + 28 * T1 - 3 * C1 * C1 + 8 * ep2 + 24 * T1 * T1) * D * D * D * D * D / 120) / Cos(phi1Rad)
        ' The longitude correction is in radians relative to the central meridian and is converted
        ' to degrees before longOrigin is added.
        lng = longOrigin + lng * RAD_TO_GRD
    End Sub

    ''' <summary>
    ''' One ellipsoid entry: equatorial radius in metres and first eccentricity squared, which is
    ''' what both UTM routines read.
    ''' </summary>
    Private Structure Ellipsoid_Type
        Dim Name As String
        Dim EquatorialRadius As Double
        Dim EccentricitySquared As Double
    End Structure

    ''' <summary>
    ''' Holds 24 slots, 0 to 23; Ellipsoid fills only 1–23, so slot 0 keeps a zero radius and no
    ''' name.
    ''' </summary>
    Dim EllipsoidT(23) As Ellipsoid_Type

    ''' <summary>
    ''' Fills entries 1–23 with a name, equatorial radius and eccentricity squared. Entries 11 and
    ''' 23 share identical values (6378137, 0.00669438), so either index gives the same projection.
    ''' </summary>
    Private Sub Ellipsoid()
        EllipsoidT(1).Name = ax.ir(62612)
        EllipsoidT(1).EquatorialRadius = 6377563.0
        EllipsoidT(1).EccentricitySquared = 0.00667054
        EllipsoidT(2).Name = ax.ir(64293)
        EllipsoidT(2).EquatorialRadius = 6378160.0
        EllipsoidT(2).EccentricitySquared = 0.006694542
        EllipsoidT(3).Name = ax.ir(64439)
        EllipsoidT(3).EquatorialRadius = 6377397.0
        EllipsoidT(3).EccentricitySquared = 0.006674372
        EllipsoidT(4).Name = ax.ir(64465)
        EllipsoidT(4).EquatorialRadius = 6377484.0
        EllipsoidT(4).EccentricitySquared = 0.006674372
        EllipsoidT(5).Name = ax.ir(63489)
        EllipsoidT(5).EquatorialRadius = 6378206.4
        EllipsoidT(5).EccentricitySquared = 0.006768658
        EllipsoidT(6).Name = ax.ir(63509)
        EllipsoidT(6).EquatorialRadius = 6378249.2
        EllipsoidT(6).EccentricitySquared = 0.006803511
        EllipsoidT(7).Name = ax.ir(63529)
        EllipsoidT(7).EquatorialRadius = 6377276.3
        EllipsoidT(7).EccentricitySquared = 0.006637847
        EllipsoidT(8).Name = ax.ir(63547)
        EllipsoidT(8).EquatorialRadius = 6378166.0
        EllipsoidT(8).EccentricitySquared = 0.006693422
        EllipsoidT(9).Name = ax.ir(63576)
        EllipsoidT(9).EquatorialRadius = 6378150.0
        EllipsoidT(9).EccentricitySquared = 0.006693422
        EllipsoidT(10).Name = ax.ir(63607)
        EllipsoidT(10).EquatorialRadius = 6378160.0
        EllipsoidT(10).EccentricitySquared = 0.006694605
        EllipsoidT(11).Name = ax.ir(63626)
        EllipsoidT(11).EquatorialRadius = 6378137
        EllipsoidT(11).EccentricitySquared = 0.00669438
        EllipsoidT(12).Name = ax.ir(63638)
        EllipsoidT(12).EquatorialRadius = 6378200
        EllipsoidT(12).EccentricitySquared = 0.006693422
        EllipsoidT(13).Name = ax.ir(65068)
        EllipsoidT(13).EquatorialRadius = 6378270
        EllipsoidT(13).EccentricitySquared = 0.00672267
        EllipsoidT(14).Name = ax.ir(65100)
        EllipsoidT(14).EquatorialRadius = 6378388
        EllipsoidT(14).EccentricitySquared = 0.00672267
        EllipsoidT(15).Name = ax.ir(65118)
        EllipsoidT(15).EquatorialRadius = 6378245
        EllipsoidT(15).EccentricitySquared = 0.006693422
        EllipsoidT(16).Name = ax.ir(65107)
        EllipsoidT(16).EquatorialRadius = 6377340.189
        EllipsoidT(16).EccentricitySquared = 0.00667054
        EllipsoidT(17).Name = ax.ir(65125)
        EllipsoidT(17).EquatorialRadius = 6377304.063
        EllipsoidT(17).EccentricitySquared = 0.006637847
        EllipsoidT(18).Name = ax.ir(65170)
        EllipsoidT(18).EquatorialRadius = 6378155.0
        EllipsoidT(18).EccentricitySquared = 0.006693422
        EllipsoidT(19).Name = ax.ir(65212)
        EllipsoidT(19).EquatorialRadius = 6378160
        EllipsoidT(19).EccentricitySquared = 0.006694542
        EllipsoidT(20).Name = ax.ir(65304)
        EllipsoidT(20).EquatorialRadius = 6378165
        EllipsoidT(20).EccentricitySquared = 0.006693422
        EllipsoidT(21).Name = ax.ir(65314)
        EllipsoidT(21).EquatorialRadius = 6378145
        EllipsoidT(21).EccentricitySquared = 0.006694542
        EllipsoidT(22).Name = ax.ir(65517)
        EllipsoidT(22).EquatorialRadius = 6378135
        EllipsoidT(22).EccentricitySquared = 0.006694318
        EllipsoidT(23).Name = ax.ir(65508)
        EllipsoidT(23).EquatorialRadius = 6378137.0
        EllipsoidT(23).EccentricitySquared = 0.00669438
    End Sub

    ''' <summary>
    ''' Maps latitude to a band value. Bands are 8° wide from −80 upward, each including its lower
    ''' bound; the top band runs 72–84 inclusive, 12° wide.
    ''' </summary>
    Private Function UTMLetterDesignator(lat As Double) As String
        Dim sUTM_Designator As String

        If 84 >= lat And lat >= 72 Then
            sUTM_Designator = ax.ir(64523)
        ElseIf 72 > lat And lat >= 64 Then
            sUTM_Designator = ax.ir(64516)
        ElseIf 64 > lat And lat >= 56 Then
            sUTM_Designator = ax.ir(64514)
        ElseIf 56 > lat And lat >= 48 Then
            sUTM_Designator = ax.ir(64512)
        ElseIf 48 > lat And lat >= 40 Then
            sUTM_Designator = ax.ir(64542)
        ElseIf 40 > lat And lat >= 32 Then
            sUTM_Designator = ax.ir(64540)
        ElseIf 32 > lat And lat >= 24 Then
            sUTM_Designator = ax.ir(64538)
        ElseIf 24 > lat And lat >= 16 Then
            sUTM_Designator = ax.ir(64550)
        ElseIf 16 > lat And lat >= 8 Then
            sUTM_Designator = ax.ir(64546)
        ElseIf 8 > lat And lat >= 0 Then
            sUTM_Designator = ax.ir(58084)
        ElseIf 0 > lat And lat >= -8 Then
            sUTM_Designator = ax.ir(58100)
        ElseIf -8 > lat And lat >= -16 Then
            sUTM_Designator = ax.ir(58098)
        ElseIf -16 > lat And lat >= -24 Then
            sUTM_Designator = ax.ir(58096)
        ElseIf -24 > lat And lat >= -32 Then
            sUTM_Designator = ax.ir(58126)
        ElseIf -32 > lat And lat >= -40 Then
            sUTM_Designator = ax.ir(58120)
        ElseIf -40 > lat And lat >= -48 Then
            sUTM_Designator = ax.ir(58227)
        ElseIf -48 > lat And lat >= -56 Then
            sUTM_Designator = ax.ir(58242)
        ElseIf -56 > lat And lat >= -64 Then
            sUTM_Designator = ax.ir(58268)
        ElseIf -64 > lat And lat >= -72 Then
            sUTM_Designator = ax.ir(58365)
        ElseIf -72 > lat And lat >= -80 Then
            sUTM_Designator = ax.ir(58361)
        Else
            ' Latitudes above 84, below −80, or NaN fall through every comparison to this value.
            sUTM_Designator = ax.ir(57517)
        End If

        UTMLetterDesignator = sUTM_Designator
    End Function

    ''' <summary>
    ''' Returns the ellipsoid names so that an array index equals the ReferenceEllipsoid value the
    ''' UTM routines accept. Slot 0 stays Nothing, and the table is filled first if it is still
    ''' empty.
    ''' </summary>
    Public Function ListaRefEllipsoid() As String()
        If EllipsoidT(1).Name = "" Then Ellipsoid()
        Dim nomi(UBound(EllipsoidT)) As String
        For i As Integer = 1 To UBound(nomi)
            nomi(i) = EllipsoidT(i).Name
        Next i

        ' Clone returns a new array, so callers cannot alter the names through the returned array.
        ListaRefEllipsoid = nomi.Clone()
    End Function

    ''' <summary>
    ''' Accepts zone numbers 1–60 whose designator, taken after the first occurrence of the searched
    ''' value and upper-cased, sorts between the two bound values. Any runtime error, such as Mid
    ''' with start 0 when the value is missing, falls to the handler and yields False.
    ''' </summary>
    Public Function IsUTMZone(UTMZone As String) As Boolean
        On Error GoTo GESTIONE_errori

        ' Val takes the leading number and stops at the first non-numeric character, so a value
        ' such as 33 followed by a band letter gives 33.
        Dim iUTMZoneNumber As Integer = Val(UTMZone)
        Dim sUTMZoneDesg As String = UCase(Trim(Mid(UTMZone, InStr(UTMZone, ax.ir(57553)))))
        IsUTMZone = ((1 <= iUTMZoneNumber) And (iUTMZoneNumber <= 60)) And (ax.ir(57715) <= sUTMZoneDesg And sUTMZoneDesg <= ax.ir(57713))
GESTIONE_errori:
        ' The function's own value is still False if the error struck before the assignment, so
        ' any error returns False.
        IsUTMZone = IsUTMZone And (Err.Number = 0)
    End Function
End Module
