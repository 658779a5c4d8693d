''' <summary>
''' Converts a number between units of distance, force, surface, volume, pressure, weight per volume
''' and angle by multiplying it by one fixed factor, chosen by a Select Case over a conversion enum.
''' Each enum that a function takes lists every source-to-target pair of its unit set in
''' source-major order. Each SdMetricConvert_ function maps a member, or a group of members sharing
''' a factor, straight to a literal multiplier with no pivot through a base unit, so a pair and its
''' reverse carry independent literals. The conversion functions read no instance state; only Init
''' uses License and m_Fuso, and it needs License assigned first. DefaultInstance offers one lazily
''' created shared object for callers that do not build their own.
''' </summary>
Public Class clsMetricConvert

    ''' <summary>
    ''' Backing store for License. The property returns and replaces it as is, with no trimming or
    ''' validation. Apart from that getter, Init is the only code in the class that reads it, so
    ''' changing it after Init has run affects nothing until Init is called again.
    ''' </summary>
    Private m_license As String = ""

    ''' <summary>
    ''' Typed Single rather than Fuso, so it can hold numbers outside that enum's named values 1 and
    ''' 2. A new instance starts with the .NET default of 0, and the field keeps it until Init
    ''' writes -1 on a matching License. No conversion function reads it.
    ''' </summary>
    Private m_Fuso As Single

    ''' <summary>
    ''' Shared, so a single slot serves the whole class rather than one per object. It stays Nothing
    ''' until DefaultInstance is first read, then holds that first object for every later read.
    ''' </summary>
    Private Shared m_DefaultInstance As clsMetricConvert = Nothing

    ''' <summary>
    ''' Uses the explicit values 1 and 2 instead of the implicit 0 and 1. A newly declared Fuso
    ''' variable therefore holds 0, which matches neither named member.
    ''' </summary>
    Public Enum Fuso
        Fuso_Ovest = 1
        Fuso_Est = 2
    End Enum

    ''' <summary>
    ''' Compares the current License with the value returned by c.a(38705), using the VB = string
    ''' operator, whose case handling follows the project's Option Compare setting. On a match it
    ''' writes m_Fuso; on a mismatch it changes nothing, so m_Fuso keeps its earlier value. The
    ''' comparison sees License only as it stands at call time, so assign License before calling
    ''' Init. Calling Init again repeats the check.
    ''' </summary>
    Public Sub Init()
        If License = c.a(38705) Then
            ' -1 is neither of Fuso's named values. Because m_Fuso is Single, the literal goes in
            ' with no enum conversion.
            m_Fuso = -1

        End If
    End Sub

    ''' <summary>
    ''' Twenty-five members over the five units Millimetri, Centimetri, Metri, Pollici and Piedi,
    ''' with source major and target minor. Values are implicit and start at 0, so each value equals
    ''' 5 × source index + target index. For example, Metri (2) to Pollici (3) gives 5 × 2 + 3 = 13.
    ''' Inserting or reordering a member shifts the value of every later member, which matters to
    ''' any code that stores these values as integers or casts them.
    ''' </summary>
    Public Enum sdConversionTypeDistance
        Millimetri_To_Millimetri
        Millimetri_To_Centimetri
        Millimetri_To_Metri
        Millimetri_To_Pollici
        Millimetri_To_Piedi
        Centimetri_To_Millimetri
        Centimetri_To_Centimetri
        Centimetri_To_Metri
        Centimetri_To_Pollici
        Centimetri_To_Piedi
        Metri_To_Millimetri
        Metri_To_Centimetri
        Metri_To_Metri
        Metri_To_Pollici
        Metri_To_Piedi
        Pollici_To_Millimetri
        Pollici_To_Centimetri
        Pollici_To_Metri
        Pollici_To_Pollici
        Pollici_To_Piedi
        Piedi_To_Millimetri
        Piedi_To_Centimetri
        Piedi_To_Metri
        Piedi_To_Pollici
        Piedi_To_Piedi
    End Enum

    ''' <summary>
    ''' Converte distanze e spessori tra loro, da e per tutte le unità metriche disponibili
    ''' </summary>
    ''' <param name="nVal">Valore da convertire</param>
    ''' <param name="enumTypeConvert">Tipo di conversione</param>
    ''' <returns>Ritorna il valore convertito</returns>
    Public Function SdMetricConvert_Distance(ByVal nVal As Double, ByRef enumTypeConvert As sdConversionTypeDistance) As Double
        ' nValueDefault is written only in the Catch. nReturn keeps its initial 0 if no Case
        ' matches. All 25 members have a Case, so only an integer outside 0 to 24 converted to
        ' this enum takes that path, and it returns 0 without raising an error.
        Dim nValueDefault As Double = 0
        Dim nReturn As Double = 0
        ' Multiplying Doubles does not raise an exception. A product beyond the Double range
        ' becomes positive or negative Infinity, and a NaN input stays NaN, so these results leave
        ' through the normal Return rather than through the Catch.
        Try

            ' Each pair has its own literal, so a conversion followed by its reverse need not
            ' return the input. For example, 12 Pollici × 0.083333 = 0.999996 Piedi, and × 12 back
            ' gives 11.999952 Pollici. Callers comparing round-tripped values should allow a
            ' tolerance.
            Select Case enumTypeConvert
                Case sdConversionTypeDistance.Millimetri_To_Millimetri
                    nReturn = nVal * 1
                Case sdConversionTypeDistance.Millimetri_To_Centimetri
                    nReturn = nVal * 0.1
                Case sdConversionTypeDistance.Millimetri_To_Metri
                    nReturn = nVal * 0.001
                Case sdConversionTypeDistance.Millimetri_To_Pollici
                    ' The factor is 1/25.4 rounded to nine decimal places. Worked example: 250 ×
                    ' 0.039370079 = 9.84251975 Pollici.
                    nReturn = nVal * 0.039370079
                Case sdConversionTypeDistance.Millimetri_To_Piedi
                    ' The factor is 1/304.8 rounded to ten decimal places. Worked example: 1000
                    ' Millimetri × 0.0032808399 = 3.2808399 Piedi.
                    nReturn = nVal * 0.0032808399
                Case sdConversionTypeDistance.Centimetri_To_Millimetri
                    nReturn = nVal * 10
                Case sdConversionTypeDistance.Centimetri_To_Centimetri
                    nReturn = nVal * 1
                Case sdConversionTypeDistance.Centimetri_To_Metri
                    nReturn = nVal * 0.01
                Case sdConversionTypeDistance.Centimetri_To_Pollici
                    ' Ten times the Millimetri_To_Pollici factor, since a Centimetri is ten
                    ' Millimetri. Worked example: 30 × 0.39370079 = 11.8110237 Pollici.
                    nReturn = nVal * 0.39370079
                Case sdConversionTypeDistance.Centimetri_To_Piedi
                    nReturn = nVal * 0.032808399
                Case sdConversionTypeDistance.Metri_To_Millimetri
                    nReturn = nVal * 1000
                Case sdConversionTypeDistance.Metri_To_Centimetri
                    nReturn = nVal * 100
                Case sdConversionTypeDistance.Metri_To_Metri
                    nReturn = nVal * 1
                Case sdConversionTypeDistance.Metri_To_Pollici
                    ' Worked example: 2 Metri × 39.370079 = 78.740158 Pollici. The digits match
                    ' the Millimetri_To_Pollici factor shifted three places.
                    nReturn = nVal * 39.370079
                Case sdConversionTypeDistance.Metri_To_Piedi
                    ' Worked example: 100 Metri × 3.2808399 = 328.08399 Piedi.
                    nReturn = nVal * 3.2808399
                Case sdConversionTypeDistance.Pollici_To_Millimetri
                    ' 25.4 is the exact number of millimetres in an international inch, so this
                    ' direction carries no rounding. Worked example: 10 Pollici → 254 Millimetri.
                    nReturn = nVal * 25.4
                Case sdConversionTypeDistance.Pollici_To_Centimetri
                    nReturn = nVal * 2.54
                Case sdConversionTypeDistance.Pollici_To_Metri
                    nReturn = nVal * 0.0254
                Case sdConversionTypeDistance.Pollici_To_Pollici
                    nReturn = nVal * 1
                Case sdConversionTypeDistance.Pollici_To_Piedi
                    ' 0.083333 is 1/12 cut to six decimals. Worked example: 36 Pollici → 2.999988
                    ' Piedi rather than exactly 3.
                    nReturn = nVal * 0.083333
                Case sdConversionTypeDistance.Piedi_To_Millimetri
                    ' 304.8 is 12 × 25.4, so this factor is exact as well. Worked example: 6 Piedi
                    ' → 1828.8 Millimetri.
                    nReturn = nVal * 304.8
                Case sdConversionTypeDistance.Piedi_To_Centimetri
                    nReturn = nVal * 30.48
                Case sdConversionTypeDistance.Piedi_To_Metri
                    nReturn = nVal * 0.3048
                Case sdConversionTypeDistance.Piedi_To_Pollici
                    ' Exact reverse of the inch-per-foot ratio. Worked example: 2.5 Piedi → 30
                    ' Pollici.
                    nReturn = nVal * 12
                Case sdConversionTypeDistance.Piedi_To_Piedi
                    nReturn = nVal * 1
            End Select

            ' Reached after every matched Case, and also when nothing matched, in which case the 0
            ' from the declaration is returned.
            Return nReturn
        Catch
            ' Runs only if something inside the Try throws. The fallback is whatever c.a(38772)
            ' yields, passed through CDbl. If CDbl cannot convert that value, the new exception
            ' leaves the Catch and reaches the caller. Each conversion function passes a different
            ' argument to c.a here.
            nValueDefault = CDbl(c.a(38772))
            Return nValueDefault
        End Try
    End Function

    ''' <summary>
    ''' Converts a value between the nine mass and force units of sdConversionTypeForce. Members
    ''' sharing a multiplier are stacked in one Case, so pairs that differ by the same power of ten
    ''' use the same literal. Conversions from Grammi, Kilogrammi or Tonnellate to the Newton family
    ''' or to Dina use 9.80665 shifted by a power of ten. Conversions from the Newton family or Dina
    ''' to those mass units use the digits 1.0197. A member with no Case leaves nReturn at 0, and
    ''' that 0 is returned.
    ''' </summary>
    Public Function SdMetricConvert_Force(ByVal nVal As Double, ByRef enumTypeConvert As sdConversionTypeForce) As Double
        Dim nValueDefault As Double = 0
        Dim nReturn As Double = 0
        Try

            Select Case enumTypeConvert
                Case sdConversionTypeForce.Grammi_To_Grammi
                    nReturn = nVal * 1
                ' Each of these five pairs steps up by a factor of 1000. Worked example: 2500
                ' Grammi → 2.5 Kilogrammi; 2500 Newton → 2.5 KNewton; 2500 Libbre → 2.5 Kips.
                Case sdConversionTypeForce.Grammi_To_Kilogrammi,
                     sdConversionTypeForce.Kilogrammi_To_Tonnellate,
                     sdConversionTypeForce.Newton_To_KNewton,
                     sdConversionTypeForce.KNewton_To_MNewton,
                     sdConversionTypeForce.Libbre_To_Kips
                    nReturn = nVal * 0.001
                Case sdConversionTypeForce.Grammi_To_Tonnellate,
                     sdConversionTypeForce.Newton_To_MNewton
                    ' Two steps of 1000. Worked example: 3000000 Grammi → 3 Tonnellate, and
                    ' 3000000 Newton → 3 MNewton.
                    nReturn = nVal * 0.000001
                Case sdConversionTypeForce.Grammi_To_Newton,
                     sdConversionTypeForce.Kilogrammi_To_KNewton,
                     sdConversionTypeForce.Tonnellate_To_MNewton
                    ' The three pairs share the factor because source and target each scale by
                    ' 1000 together. Worked example: 500 Grammi → 4.903325 Newton; 500 Kilogrammi
                    ' → 4.903325 KNewton; 500 Tonnellate → 4.903325 MNewton.
                    nReturn = nVal * 0.00980665
                Case sdConversionTypeForce.Grammi_To_KNewton,
                     sdConversionTypeForce.Kilogrammi_To_MNewton
                    ' Evaluated left to right as (nVal × 9.80665) × 0.000001. Worked example: 2000
                    ' Grammi → 19613.3 → 0.0196133 KNewton. The same number comes from 2000
                    ' Kilogrammi to MNewton.
                    nReturn = nVal * 9.80665 * 0.000001
                Case sdConversionTypeForce.Grammi_To_MNewton
                    ' Three powers of ten below Grammi_To_KNewton. Worked example: 1000000 Grammi
                    ' → 9806650 × 0.000000001 = 0.00980665 MNewton.
                    nReturn = nVal * 9.80665 * 0.000000001
                Case sdConversionTypeForce.Grammi_To_Libbre,
                     sdConversionTypeForce.Kilogrammi_To_Kips
                    ' Grammi to Libbre and Kilogrammi to Kips share the literal because both
                    ' source and target grow by 1000. Worked example: 1000 Grammi → 2.2046223
                    ' Libbre.
                    nReturn = nVal * 0.0022046223
                Case sdConversionTypeForce.Grammi_To_Dina
                    ' Worked example: 2 Grammi × 980.665 = 1961.33 Dina, which is the
                    ' Grammi_To_Newton factor times 100000.
                    nReturn = nVal * 980.665
                Case sdConversionTypeForce.Grammi_To_Kips
                    ' Evaluated as (nVal × 2.2046223) × 0.000001. Worked example: 1000000 Grammi →
                    ' 2.2046223 Kips.
                    nReturn = nVal * 2.2046223 * 0.000001
                Case sdConversionTypeForce.Kilogrammi_To_Grammi
                    nReturn = nVal * 1000
                Case sdConversionTypeForce.Kilogrammi_To_Kilogrammi,
                     sdConversionTypeForce.Tonnellate_To_Tonnellate,
                     sdConversionTypeForce.Newton_To_Newton,
                     sdConversionTypeForce.KNewton_To_KNewton
                    nReturn = nVal * 1
                Case sdConversionTypeForce.Kilogrammi_To_Newton,
                     sdConversionTypeForce.Tonnellate_To_KNewton
                    ' Kilogrammi to Newton and Tonnellate to KNewton share the literal because
                    ' both sides scale by 1000 together. Worked example: 75 Kilogrammi × 9.80665 =
                    ' 735.49875 Newton.
                    nReturn = nVal * 9.80665
                Case sdConversionTypeForce.Kilogrammi_To_Libbre
                    ' Carries more digits than the Grammi_To_Libbre literal scaled by 1000. Worked
                    ' example: 10 Kilogrammi → 22.04622345 Libbre.
                    nReturn = nVal * 2.204622345
                Case sdConversionTypeForce.Kilogrammi_To_Dina
                    ' Equals 9.80665 times 100000. Worked example: 2 Kilogrammi → 1961330 Dina.
                    nReturn = nVal * 980665
                Case sdConversionTypeForce.Tonnellate_To_Grammi
                    nReturn = nVal * 1000000
                Case sdConversionTypeForce.Tonnellate_To_Kilogrammi,
                     sdConversionTypeForce.KNewton_To_Newton,
                     sdConversionTypeForce.MNewton_To_KNewton,
                     sdConversionTypeForce.Kips_To_Libbre
                    ' Four unrelated unit pairs that share the same 1000 ratio. Worked example:
                    ' 1.5 Tonnellate → 1500 Kilogrammi, and 1.5 Kips → 1500 Libbre.
                    nReturn = nVal * 1000
                Case sdConversionTypeForce.Tonnellate_To_Newton
                    ' Worked example: 2 Tonnellate × 9806.65 = 19613.3 Newton.
                    nReturn = nVal * 9806.65
                Case sdConversionTypeForce.Tonnellate_To_Libbre
                    nReturn = nVal * 2204.6223
                Case sdConversionTypeForce.Tonnellate_To_Dina
                    nReturn = nVal * 980665000
                Case sdConversionTypeForce.Tonnellate_To_Kips
                    nReturn = nVal * 2.2046223
                Case sdConversionTypeForce.Newton_To_Grammi
                    ' 101.97 is the reciprocal of 0.00980665 (101.9716…) rounded to five
                    ' significant digits. Worked example: 9.80665 Newton → 999.9841005 Grammi
                    ' rather than 1000.
                    nReturn = nVal * 101.97
                Case sdConversionTypeForce.Newton_To_Kilogrammi,
                     sdConversionTypeForce.KNewton_To_Tonnellate
                    ' Newton to Kilogrammi and KNewton to Tonnellate share the literal because
                    ' both sides scale by 1000. Worked example: 100 Newton → 10.197 Kilogrammi.
                    nReturn = nVal * 0.10197
                Case sdConversionTypeForce.Newton_To_Tonnellate
                    ' Worked example: 1000 Newton × 0.00010197 = 0.10197 Tonnellate.
                    nReturn = nVal * 0.00010197
                Case sdConversionTypeForce.Newton_To_Libbre,
                     sdConversionTypeForce.KNewton_To_Kips
                    ' Shared by Newton_To_Libbre and KNewton_To_Kips for the same thousandfold
                    ' reason. Worked example: 100 Newton → 22.481 Libbre.
                    nReturn = nVal * 0.22481
                Case sdConversionTypeForce.Newton_To_Dina
                    ' Worked example: 0.5 Newton × 100000 = 50000 Dina.
                    nReturn = nVal * 100000
                Case sdConversionTypeForce.Newton_To_Kips
                    nReturn = nVal * 0.00022481
                Case sdConversionTypeForce.KNewton_To_Grammi
                    ' Worked example: 2 KNewton × 101970 = 203940 Grammi.
                    nReturn = nVal * 101970
                Case sdConversionTypeForce.KNewton_To_Kilogrammi,
                     sdConversionTypeForce.MNewton_To_Tonnellate
                    nReturn = nVal * 101.97
                Case sdConversionTypeForce.KNewton_To_Libbre,
                     sdConversionTypeForce.MNewton_To_Kips
                    ' Shared by KNewton_To_Libbre and MNewton_To_Kips. Worked example: 10 KNewton
                    ' → 2248.1 Libbre.
                    nReturn = nVal * 224.81
                Case sdConversionTypeForce.KNewton_To_Dina
                    nReturn = nVal * 100000000
                Case sdConversionTypeForce.MNewton_To_Grammi
                    nReturn = nVal * 101970000
                Case sdConversionTypeForce.MNewton_To_Kilogrammi
                    nReturn = nVal * 101970
                Case sdConversionTypeForce.MNewton_To_Newton
                    nReturn = nVal * 1000000
                Case sdConversionTypeForce.MNewton_To_MNewton,
                     sdConversionTypeForce.Libbre_To_Libbre,
                     sdConversionTypeForce.Dina_To_Dina,
                     sdConversionTypeForce.Kips_To_Kips
                    ' Returns nVal directly, which gives the same result as the × 1 used elsewhere
                    ' for identity pairs. NaN and signed zero pass through unchanged.
                    nReturn = nVal
                Case sdConversionTypeForce.MNewton_To_Libbre
                    nReturn = nVal * 224810
                Case sdConversionTypeForce.MNewton_To_Dina
                    ' The trailing .0 makes the literal a Double. Worked example: 3 MNewton → 3e11
                    ' Dina. An input above about 1.8e297 overflows to Infinity here rather than
                    ' throwing.
                    nReturn = nVal * 100000000000.0
                Case sdConversionTypeForce.Libbre_To_Grammi
                    ' Worked example: 2 Libbre × 453.59243 = 907.18486 Grammi.
                    nReturn = nVal * 453.59243
                Case sdConversionTypeForce.Libbre_To_Kilogrammi,
                     sdConversionTypeForce.Kips_To_Tonnellate
                    ' Libbre to Kilogrammi and Kips to Tonnellate share the literal because both
                    ' sides scale by 1000. Worked example: 10 Libbre → 4.5359243 Kilogrammi.
                    nReturn = nVal * 0.45359243
                Case sdConversionTypeForce.Libbre_To_Tonnellate
                    nReturn = nVal * 0.00045359243
                Case sdConversionTypeForce.Libbre_To_Newton,
                     sdConversionTypeForce.Kips_To_KNewton
                    ' Libbre to Newton and Kips to KNewton share the literal for the same reason.
                    ' Worked example: 50 Libbre × 4.44822 = 222.411 Newton.
                    nReturn = nVal * 4.44822
                Case sdConversionTypeForce.Libbre_To_KNewton,
                     sdConversionTypeForce.Kips_To_MNewton
                    nReturn = nVal * 0.00444822
                Case sdConversionTypeForce.Libbre_To_MNewton
                    ' Evaluated as (nVal × 4.44822) × 0.000001. Worked example: 1000000 Libbre →
                    ' 4.44822 MNewton.
                    nReturn = nVal * 4.44822 * 0.000001
                Case sdConversionTypeForce.Libbre_To_Dina
                    ' Equals 4.44822 × 100000. Worked example: 2 Libbre → 889644 Dina.
                    nReturn = nVal * 444822
                Case sdConversionTypeForce.Dina_To_Grammi
                    ' Worked example: 980.665 Dina × 0.0010197 = 0.9999841 Grammi, the reverse of
                    ' Grammi_To_Dina up to the rounded 1.0197 digits.
                    nReturn = nVal * 0.0010197
                Case sdConversionTypeForce.Dina_To_Kilogrammi
                    nReturn = nVal * 1.0197 * 0.000001
                Case sdConversionTypeForce.Dina_To_Tonnellate
                    nReturn = nVal * 1.0197 * 0.000000001
                Case sdConversionTypeForce.Dina_To_Newton
                    ' Worked example: 250000 Dina × 0.00001 = 2.5 Newton.
                    nReturn = nVal * 0.00001
                Case sdConversionTypeForce.Dina_To_KNewton
                    nReturn = nVal * 0.00000001
                Case sdConversionTypeForce.Dina_To_MNewton
                    nReturn = nVal * 0.00000000001
                Case sdConversionTypeForce.Dina_To_Libbre
                    ' Evaluated as (nVal × 2.2481) × 0.000001. Worked example: 1000000 Dina →
                    ' 2.2481 Libbre.
                    nReturn = nVal * 2.2481 * 0.000001
                Case sdConversionTypeForce.Dina_To_Kips
                    nReturn = nVal * 2.2481 * 0.000000001
                Case sdConversionTypeForce.Kips_To_Grammi
                    ' Equals 1000 × the Libbre_To_Grammi literal. Worked example: 0.5 Kips →
                    ' 226796.215 Grammi.
                    nReturn = nVal * 453592.43
                Case sdConversionTypeForce.Kips_To_Kilogrammi
                    nReturn = nVal * 453.59243
                Case sdConversionTypeForce.Kips_To_Newton
                    ' Worked example: 2 Kips × 4448.22 = 8896.44 Newton.
                    nReturn = nVal * 4448.22
                Case sdConversionTypeForce.Kips_To_Dina
                    ' Equals 4448.22 × 100000. Worked example: 1 Kips → 444822000 Dina.
                    nReturn = nVal * 444822000
            End Select

            ' Returns the product. If the member had no Case, nReturn is still 0.
            Return nReturn
        Catch
            ' Fallback taken only when the Try throws: CDbl of what c.a(38727) yields. A
            ' conversion failure inside CDbl propagates to the caller.
            nValueDefault = CDbl(c.a(38727))
            Return nValueDefault
        End Try
    End Function

    ''' <summary>
    ''' Converts areas among five units. Every one of the 25 sdConversionTypeSurface members has a
    ''' Case, and the four identity pairs beyond the first share a single Case. Most factors are the
    ''' squares of the matching distance factors, so 1 Pollici = 25.4 Millimetri gives 645.16 here.
    ''' </summary>
    Public Function SdMetricConvert_Surface(ByVal nVal As Double, ByRef enumTypeConvert As sdConversionTypeSurface) As Double
        Dim nValueDefault As Double = 0
        Dim nReturn As Double = 0
        Try

            Select Case enumTypeConvert
                Case sdConversionTypeSurface.MillimetriQuadri_To_MillimetriQuadri
                    nReturn = nVal * 1
                Case sdConversionTypeSurface.MillimetriQuadri_To_CentimetriQuadri
                    ' Worked example: 250 MillimetriQuadri × 0.01 = 2.5 CentimetriQuadri, since
                    ' one CentimetriQuadri holds 100 MillimetriQuadri.
                    nReturn = nVal * 0.01
                Case sdConversionTypeSurface.MillimetriQuadri_To_MetriQuadri
                    ' Worked example: 3000000 MillimetriQuadri × 0.000001 = 3 MetriQuadri.
                    nReturn = nVal * 0.000001
                Case sdConversionTypeSurface.MillimetriQuadri_To_PolliciQuadri
                    ' 0.0015500031 is 0.039370079 squared, rounded to ten decimals. Worked
                    ' example: 1000 MillimetriQuadri → 1.5500031 PolliciQuadri.
                    nReturn = nVal * 0.0015500031
                Case sdConversionTypeSurface.MillimetriQuadri_To_PiediQuadri
                    ' Evaluated as (nVal × 1.076387) × 0.00001. Worked example: 100000
                    ' MillimetriQuadri → 107638.7 → 1.076387 PiediQuadri.
                    nReturn = nVal * 1.076387 * 0.00001
                Case sdConversionTypeSurface.CentimetriQuadri_To_MillimetriQuadri
                    nReturn = nVal * 100
                ' These four identity pairs share one Case. Each returns nVal unchanged.
                Case sdConversionTypeSurface.CentimetriQuadri_To_CentimetriQuadri,
                     sdConversionTypeSurface.MetriQuadri_To_MetriQuadri,
                     sdConversionTypeSurface.PolliciQuadri_To_PolliciQuadri,
                     sdConversionTypeSurface.PiediQuadri_To_PiediQuadri
                    nReturn = nVal * 1
                Case sdConversionTypeSurface.CentimetriQuadri_To_MetriQuadri
                    ' Worked example: 5000 CentimetriQuadri × 0.0001 = 0.5 MetriQuadri.
                    nReturn = nVal * 0.0001
                Case sdConversionTypeSurface.CentimetriQuadri_To_PolliciQuadri
                    nReturn = nVal * 0.15500031
                Case sdConversionTypeSurface.CentimetriQuadri_To_PiediQuadri
                    nReturn = nVal * 0.001076387
                Case sdConversionTypeSurface.MetriQuadri_To_MillimetriQuadri
                    nReturn = nVal * 1000000
                Case sdConversionTypeSurface.MetriQuadri_To_CentimetriQuadri
                    nReturn = nVal * 10000
                Case sdConversionTypeSurface.MetriQuadri_To_PolliciQuadri
                    ' Worked example: 2 MetriQuadri × 1550.0031 = 3100.0062 PolliciQuadri.
                    nReturn = nVal * 1550.0031
                Case sdConversionTypeSurface.MetriQuadri_To_PiediQuadri
                    ' Worked example: 50 MetriQuadri × 10.76387 = 538.1935 PiediQuadri.
                    nReturn = nVal * 10.76387
                Case sdConversionTypeSurface.PolliciQuadri_To_MillimetriQuadri
                    ' 645.16 is exactly 25.4 squared. Worked example: 4 PolliciQuadri → 2580.64
                    ' MillimetriQuadri.
                    nReturn = nVal * 645.16
                Case sdConversionTypeSurface.PolliciQuadri_To_CentimetriQuadri
                    nReturn = nVal * 6.4516
                Case sdConversionTypeSurface.PolliciQuadri_To_MetriQuadri
                    nReturn = nVal * 0.00064516
                Case sdConversionTypeSurface.PolliciQuadri_To_PiediQuadri
                    ' 0.0069444 is 1/144 cut to seven decimals. Worked example: 144 PolliciQuadri
                    ' → 0.9999936 PiediQuadri.
                    nReturn = nVal * 0.0069444
                Case sdConversionTypeSurface.PiediQuadri_To_MillimetriQuadri
                    ' 92903.04 is exactly 304.8 squared. Worked example: 2 PiediQuadri → 185806.08
                    ' MillimetriQuadri.
                    nReturn = nVal * 92903.04
                Case sdConversionTypeSurface.PiediQuadri_To_CentimetriQuadri
                    nReturn = nVal * 929.0304
                Case sdConversionTypeSurface.PiediQuadri_To_MetriQuadri
                    ' 0.09290304 is exactly 0.3048 squared. Worked example: 100 PiediQuadri →
                    ' 9.290304 MetriQuadri.
                    nReturn = nVal * 0.09290304
                Case sdConversionTypeSurface.PiediQuadri_To_PolliciQuadri
                    ' 144 is 12 squared. Worked example: 3 PiediQuadri → 432 PolliciQuadri.
                    nReturn = nVal * 144
            End Select

            Return nReturn
        Catch
            ' Fallback taken only when the Try throws: CDbl of what c.a(38762) yields. A
            ' conversion failure inside CDbl propagates to the caller.
            nValueDefault = CDbl(c.a(38762))
            Return nValueDefault
        End Try
    End Function

    ''' <summary>
    ''' Converts volumes among five units. Each of the 25 sdConversionTypeVolume members has a Case,
    ''' so the 0 fallthrough is reached only by an integer outside the enum cast to it. Factors
    ''' between metric and inch or foot units are cubes of the distance ratios, written either as
    ''' one literal or as a mantissa times a power of ten, evaluated left to right.
    ''' </summary>
    Public Function SdMetricConvert_Volume(ByVal nVal As Double, ByRef enumTypeConvert As sdConversionTypeVolume) As Double
        Dim nValueDefault As Double = 0
        Dim nReturn As Double = 0
        Try

            Select Case enumTypeConvert
                Case sdConversionTypeVolume.MillimetriCubi_To_MillimetriCubi
                    nReturn = nVal * 1
                Case sdConversionTypeVolume.MillimetriCubi_To_CentimetriCubi
                    ' Worked example: 5000 MillimetriCubi × 0.001 = 5 CentimetriCubi.
                    nReturn = nVal * 0.001
                Case sdConversionTypeVolume.MillimetriCubi_To_MetriCubi
                    ' Worked example: 5000000000 MillimetriCubi × 0.000000001 = 5 MetriCubi.
                    nReturn = nVal * 0.000000001
                Case sdConversionTypeVolume.MillimetriCubi_To_PolliciCubi
                    ' (nVal × 6.1023744) × 0.00001, which is about 1/16387.064. Worked example:
                    ' 16387.064 MillimetriCubi → about 1 PolliciCubi.
                    nReturn = nVal * 6.1023744 * 0.00001
                Case sdConversionTypeVolume.MillimetriCubi_To_PiediCubi
                    ' Evaluated as (nVal × 3.5314667) × 0.00000001. Worked example: 100000000
                    ' MillimetriCubi → 3.5314667 PiediCubi.
                    nReturn = nVal * 3.5314667 * 0.00000001
                Case sdConversionTypeVolume.CentimetriCubi_To_MillimetriCubi
                    nReturn = nVal * 1000
                ' Identity pairs share one Case and return nVal unchanged.
                Case sdConversionTypeVolume.CentimetriCubi_To_CentimetriCubi,
                     sdConversionTypeVolume.MetriCubi_To_MetriCubi,
                     sdConversionTypeVolume.PolliciCubi_To_PolliciCubi,
                     sdConversionTypeVolume.PiediCubi_To_PiediCubi
                    nReturn = nVal * 1
                Case sdConversionTypeVolume.CentimetriCubi_To_MetriCubi
                    ' Worked example: 250000 CentimetriCubi × 0.000001 = 0.25 MetriCubi.
                    nReturn = nVal * 0.000001
                Case sdConversionTypeVolume.CentimetriCubi_To_PolliciCubi
                    ' Worked example: 100 CentimetriCubi × 0.061023744 = 6.1023744 PolliciCubi.
                    nReturn = nVal * 0.061023744
                Case sdConversionTypeVolume.CentimetriCubi_To_PiediCubi
                    nReturn = nVal * 3.5314667 * 0.00001
                Case sdConversionTypeVolume.MetriCubi_To_MillimetriCubi
                    ' Worked example: 0.002 MetriCubi × 1000000000 = 2000000 MillimetriCubi.
                    nReturn = nVal * 1000000000
                Case sdConversionTypeVolume.MetriCubi_To_CentimetriCubi
                    nReturn = nVal * 1000000
                Case sdConversionTypeVolume.MetriCubi_To_PolliciCubi
                    ' Worked example: 0.5 MetriCubi × 61023.74 = 30511.87 PolliciCubi.
                    nReturn = nVal * 61023.74
                Case sdConversionTypeVolume.MetriCubi_To_PiediCubi
                    ' Worked example: 2 MetriCubi × 35.314667 = 70.629334 PiediCubi.
                    nReturn = nVal * 35.314667
                Case sdConversionTypeVolume.PolliciCubi_To_MillimetriCubi
                    ' 16387.064 is exactly 25.4 cubed. Worked example: 2 PolliciCubi → 32774.128
                    ' MillimetriCubi.
                    nReturn = nVal * 16387.064
                Case sdConversionTypeVolume.PolliciCubi_To_CentimetriCubi
                    nReturn = nVal * 16.387064
                Case sdConversionTypeVolume.PolliciCubi_To_MetriCubi
                    ' Evaluated as (nVal × 1.6387064) × 0.00001. Worked example: 100000
                    ' PolliciCubi → 1.6387064 MetriCubi.
                    nReturn = nVal * 1.6387064 * 0.00001
                Case sdConversionTypeVolume.PolliciCubi_To_PiediCubi
                    ' 0.0005787037 is 1/1728 rounded to ten decimals. Worked example: 1728
                    ' PolliciCubi → 0.9999999936 PiediCubi.
                    nReturn = nVal * 0.0005787037
                Case sdConversionTypeVolume.PiediCubi_To_MillimetriCubi
                    ' 304.8 cubed is 28316846.592, so this integer literal is that value rounded.
                    ' Worked example: 2 PiediCubi → 56633694 MillimetriCubi.
                    nReturn = nVal * 28316847
                Case sdConversionTypeVolume.PiediCubi_To_CentimetriCubi
                    nReturn = nVal * 28316.847
                Case sdConversionTypeVolume.PiediCubi_To_MetriCubi
                    ' Worked example: 10 PiediCubi × 0.028316847 = 0.28316847 MetriCubi.
                    nReturn = nVal * 0.028316847
                Case sdConversionTypeVolume.PiediCubi_To_PolliciCubi
                    ' 1728 is 12 cubed. Worked example: 0.5 PiediCubi → 864 PolliciCubi.
                    nReturn = nVal * 1728
            End Select

            Return nReturn
        Catch
            ' Fallback taken only when the Try throws: CDbl of what c.a(38752) yields. A
            ' conversion failure inside CDbl propagates to the caller.
            nValueDefault = CDbl(c.a(38752))
            Return nValueDefault
        End Try
    End Function

    ''' <summary>
    ''' Converts pressures among the 17 units of sdConversionTypePressure. The large Cases gather
    ''' pairs whose ratio is the same power of ten, or 9.80665 times one. NewtMetriQuadri and Pascal
    ''' get identical factors throughout, as do KNewMetriQuadri with KPascal and MNewMetriQuadri
    ''' with MPascal. A member with no Case returns 0.
    ''' </summary>
    Public Function SdMetricConvert_Pressure(ByVal nVal As Double, ByRef enumTypeConvert As sdConversionTypePressure) As Double
        Dim nValueDefault As Double = 0
        Dim nReturn As Double = 0
        Try

            Select Case enumTypeConvert
                Case sdConversionTypePressure.KgCentimetriQuadri_To_KgCentimetriQuadri
                    nReturn = nVal * 1
                ' Changing the area from CentimetriQuadri to MetriQuadri at the same force
                ' multiplies by 10000. The Pascal targets behave like the matching MetriQuadri
                ' units. Worked example: 3 KgCentimetriQuadri → 30000 KgMetriQuadri, and 2
                ' NewtCentimetriQuadri → 20000 Pascal.
                Case sdConversionTypePressure.KgCentimetriQuadri_To_KgMetriQuadri,
                     sdConversionTypePressure.TonnCentimetriQuadri_To_TonnMetriQuadri,
                     sdConversionTypePressure.NewtCentimetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.NewtCentimetriQuadri_To_Pascal,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_KPascal,
                     sdConversionTypePressure.MNewtCentimetriQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.MNewtCentimetriQuadri_To_MPascal
                    nReturn = nVal * 10000
                ' Each pair here is one prefix step of 1000 at the same area. Worked example: 4500
                ' Pascal → 4.5 KPascal, and 4500 KgMetriQuadri → 4.5 TonnMetriQuadri.
                Case sdConversionTypePressure.KgCentimetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.KgMetriQuadri_To_TonnMetriQuadri,
                     sdConversionTypePressure.NewtCentimetriQuadri_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.NewtMetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.NewtMetriQuadri_To_KPascal,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_MNewCentimetriQuadri,
                     sdConversionTypePressure.KNewtMetriQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.KNewtMetriQuadri_To_MPascal,
                     sdConversionTypePressure.Pascal_To_KNewMetriQuadri,
                     sdConversionTypePressure.Pascal_To_KPascal,
                     sdConversionTypePressure.KPascal_To_MNewMetriQuadri,
                     sdConversionTypePressure.KPascal_To_MPascal
                    nReturn = nVal * 0.001
                ' A 10000 area step combined with a 1000 prefix step leaves 10. Worked example: 1
                ' KgCentimetriQuadri = 10000 KgMetriQuadri = 10 TonnMetriQuadri.
                ' daN_To_NewtCentimetriQuadri also multiplies by 10.
                Case sdConversionTypePressure.KgCentimetriQuadri_To_TonnMetriQuadri,
                     sdConversionTypePressure.NewtCentimetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.NewtCentimetriQuadri_To_KPascal,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_MPascal,
                     sdConversionTypePressure.daN_To_NewtCentimetriQuadri
                    nReturn = nVal * 10
                ' Mass-based to newton-based pressure at matching scale. Worked example: 2
                ' KgCentimetriQuadri × 9.80665 = 19.6133 NewtCentimetriQuadri, and 1 KgMetriQuadri
                ' → 9.80665 Pascal.
                Case sdConversionTypePressure.KgCentimetriQuadri_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.KgMetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.KgMetriQuadri_To_Pascal,
                     sdConversionTypePressure.TonnCentimetriQuadri_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.TonnMetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.TonnMetriQuadri_To_KPascal
                    nReturn = nVal * 9.80665
                Case sdConversionTypePressure.KgCentimetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.TonnCentimetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.TonnCentimetriQuadri_To_KPascal
                    ' 98066.5 is 9.80665 × 10000, the area step folded in. Worked example: 2
                    ' KgCentimetriQuadri → 196133 NewtMetriQuadri.
                    nReturn = nVal * 98066.5
                Case sdConversionTypePressure.KgCentimetriQuadri_To_KNewCentimetriQuadri
                    nReturn = nVal * 0.00980655
                Case sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.TonnCentimetriQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.TonnCentimetriQuadri_To_MPascal
                    ' Worked example: 1 KgCentimetriQuadri → 98.0665 KNewMetriQuadri, which is the
                    ' Pascal figure divided by 1000.
                    nReturn = nVal * 98.0665
                Case sdConversionTypePressure.KgCentimetriQuadri_To_MNewCentimetriQuadri
                    nReturn = nVal * 9.80655 * 0.000001
                Case sdConversionTypePressure.KgCentimetriQuadri_To_MNewMetriQuadri
                    nReturn = nVal * 0.0980655
                Case sdConversionTypePressure.KgCentimetriQuadri_To_Pascal
                    nReturn = nVal * 98066.55
                Case sdConversionTypePressure.KgCentimetriQuadri_To_KPascal
                    nReturn = nVal * 98.06655
                Case sdConversionTypePressure.KgCentimetriQuadri_To_MPascal
                    ' Worked example: 5 KgCentimetriQuadri × 0.0980665 = 0.4903325 MPascal.
                    nReturn = nVal * 0.0980665
                Case sdConversionTypePressure.KgCentimetriQuadri_To_Atmosfera
                    ' Paired with the reverse factor 1.03323 in Atmosfera_To_KgCentimetriQuadri.
                    ' Worked example: 1.03323 × 0.96784 ≈ 1.000001 Atmosfera.
                    nReturn = nVal * 0.96784
                Case sdConversionTypePressure.KgCentimetriQuadri_To_LibbreFtQuadri
                    ' Worked example: 0.5 KgCentimetriQuadri × 2048.1614 = 1024.0807
                    ' LibbreFtQuadri.
                    nReturn = nVal * 2048.1614
                Case sdConversionTypePressure.KgCentimetriQuadri_To_daN
                    ' Worked example: 2 KgCentimetriQuadri × 0.980665 = 1.96133 daN.
                    nReturn = nVal * 0.980665
                Case sdConversionTypePressure.KgCentimetriQuadri_To_LibbreIncQuadri
                    ' Worked example: 2 KgCentimetriQuadri × 14.223 = 28.446 LibbreIncQuadri.
                    nReturn = nVal * 14.223
                Case sdConversionTypePressure.KgMetriQuadri_To_KgCentimetriQuadri
                    ' Worked example: 25000 KgMetriQuadri × 0.0001 = 2.5 KgCentimetriQuadri.
                    nReturn = nVal * 0.0001
                ' Besides true identity pairs, this Case holds the pairs the method treats as the
                ' same scale, such as NewtMetriQuadri_To_Pascal and MPascal_To_MNewMetriQuadri.
                ' All of them return nVal unchanged.
                Case sdConversionTypePressure.KgMetriQuadri_To_KgMetriQuadri,
                     sdConversionTypePressure.TonnCentimetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.TonnMetriQuadri_To_TonnMetriQuadri,
                     sdConversionTypePressure.NewtCentimetriQuadri_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.NewtMetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.NewtMetriQuadri_To_Pascal,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.KNewtMetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.KNewtMetriQuadri_To_KPascal,
                     sdConversionTypePressure.MNewtCentimetriQuadri_To_MNewCentimetriQuadri,
                     sdConversionTypePressure.MNewtMetriQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.MNewtMetriQuadri_To_MPascal,
                     sdConversionTypePressure.Pascal_To_NewtMetriQuadri,
                     sdConversionTypePressure.Pascal_To_Pascal,
                     sdConversionTypePressure.KPascal_To_KNewMetriQuadri,
                     sdConversionTypePressure.KPascal_To_KPascal,
                     sdConversionTypePressure.MPascal_To_MNewMetriQuadri,
                     sdConversionTypePressure.MPascal_To_MPascal,
                     sdConversionTypePressure.Atmosfera_To_Atmosfera,
                     sdConversionTypePressure.LibbreFtQuadri_To_LibbreFtQuadri,
                     sdConversionTypePressure.daN_To_daN
                    nReturn = nVal * 1
                Case sdConversionTypePressure.KgMetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.NewtMetriQuadri_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.KNewtMetriQuadri_To_MNewCentimetriQuadri,
                     sdConversionTypePressure.Pascal_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.KPascal_To_MNewCentimetriQuadri
                    ' An area step of 1/10000 combined with a prefix step of 1/1000. Worked
                    ' example: 1 KgMetriQuadri = 0.0001 KgCentimetriQuadri = 0.0000001
                    ' TonnCentimetriQuadri.
                    nReturn = nVal * 0.0000001
                Case sdConversionTypePressure.KgMetriQuadri_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.TonnMetriQuadri_To_KNewCentimetriQuadri
                    ' Worked example: 10000 KgMetriQuadri × 0.000980665 = 9.80665
                    ' NewtCentimetriQuadri.
                    nReturn = nVal * 0.000980665
                Case sdConversionTypePressure.KgMetriQuadri_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.TonnMetriQuadri_To_MNewCentimetriQuadri
                    nReturn = nVal * 9.80665 * 0.0000001
                Case sdConversionTypePressure.KgMetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.KgMetriQuadri_To_KPascal,
                     sdConversionTypePressure.TonnCentimetriQuadri_To_MNewCentimetriQuadri,
                     sdConversionTypePressure.TonnMetriQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.TonnMetriQuadri_To_MPascal
                    ' Worked example: 1000 KgMetriQuadri × 0.00980665 = 9.80665 KPascal.
                    nReturn = nVal * 0.00980665
                Case sdConversionTypePressure.KgMetriQuadri_To_MNewCentimetriQuadri
                    nReturn = nVal * 9.80665 * 0.0000000001
                Case sdConversionTypePressure.KgMetriQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.KgMetriQuadri_To_MPascal
                    ' Evaluated as (nVal × 9.80665) × 0.000001. Worked example: 100000
                    ' KgMetriQuadri → 0.980665 MPascal.
                    nReturn = nVal * 9.80665 * 0.000001
                Case sdConversionTypePressure.KgMetriQuadri_To_Atmosfera
                    nReturn = nVal * 9.6784 * 0.00001
                Case sdConversionTypePressure.KgMetriQuadri_To_LibbreFtQuadri
                    nReturn = nVal * 0.20481614
                Case sdConversionTypePressure.KgMetriQuadri_To_LibbreIncQuadri
                    nReturn = nVal * 0.0014223
                Case sdConversionTypePressure.KgMetriQuadri_To_daN
                    nReturn = nVal * 0.000098
                Case sdConversionTypePressure.TonnCentimetriQuadri_To_KgCentimetriQuadri
                    nReturn = nVal * 1000
                Case sdConversionTypePressure.TonnCentimetriQuadri_To_KgMetriQuadri,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_Pascal,
                     sdConversionTypePressure.MNewtCentimetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.MNewtCentimetriQuadri_To_KPascal
                    ' Worked example: 1 TonnCentimetriQuadri → 10000000 KgMetriQuadri: 1000 for
                    ' the prefix and 10000 for the area.
                    nReturn = nVal * 10000000
                Case sdConversionTypePressure.TonnCentimetriQuadri_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.TonnMetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.TonnMetriQuadri_To_Pascal
                    ' Worked example: 1 TonnMetriQuadri × 9806.65 = 9806.65 Pascal.
                    nReturn = nVal * 9806.65
                Case sdConversionTypePressure.TonnCentimetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.TonnCentimetriQuadri_To_Pascal
                    ' Worked example: 0.1 TonnCentimetriQuadri × 98066500 = 9806650 Pascal.
                    nReturn = nVal * 98066500
                Case sdConversionTypePressure.TonnCentimetriQuadri_To_Atmosfera
                    nReturn = nVal * 967.84
                Case sdConversionTypePressure.TonnCentimetriQuadri_To_LibbreFtQuadri
                    nReturn = nVal * 2048161.4
                Case sdConversionTypePressure.TonnCentimetriQuadri_To_LibbreIncQuadri
                    nReturn = nVal * 14223
                Case sdConversionTypePressure.TonnCentimetriQuadri_To_daN
                    nReturn = nVal * 980.665
                Case sdConversionTypePressure.TonnMetriQuadri_To_KgCentimetriQuadri
                    ' Worked example: 10 TonnMetriQuadri × 0.1 = 1 KgCentimetriQuadri.
                    nReturn = nVal * 0.1
                Case sdConversionTypePressure.TonnMetriQuadri_To_KgMetriQuadri,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.KNewtMetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.KNewtMetriQuadri_To_Pascal,
                     sdConversionTypePressure.MNewtCentimetriQuadri_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.MNewtMetriQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.MNewtMetriQuadri_To_KPascal,
                     sdConversionTypePressure.KPascal_To_NewtMetriQuadri,
                     sdConversionTypePressure.KPascal_To_Pascal,
                     sdConversionTypePressure.MPascal_To_KNewMetriQuadri,
                     sdConversionTypePressure.MPascal_To_KPascal
                    ' A single step of 1000 at the same area. Worked example: 2.5 MPascal → 2500
                    ' KPascal, and 2.5 TonnMetriQuadri → 2500 KgMetriQuadri.
                    nReturn = nVal * 1000
                Case sdConversionTypePressure.TonnMetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.NewtMetriQuadri_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.KNewtMetriQuadri_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.MNewtMetriQuadri_To_MNewCentimetriQuadri,
                     sdConversionTypePressure.Pascal_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.KPascal_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.MPascal_To_MNewCentimetriQuadri
                    ' The reverse of the 10000 area step. Worked example: 5000 Pascal → 0.5
                    ' NewtCentimetriQuadri.
                    nReturn = nVal * 0.0001
                Case sdConversionTypePressure.TonnMetriQuadri_To_NewtCentimetriQuadri
                    nReturn = nVal * 0.980665
                Case sdConversionTypePressure.TonnMetriQuadri_To_Atmosfera
                    nReturn = nVal * 0.096784
                Case sdConversionTypePressure.TonnMetriQuadri_To_LibbreFtQuadri
                    nReturn = nVal * 204.81614
                Case sdConversionTypePressure.TonnMetriQuadri_To_LibbreIncQuadri
                    nReturn = nVal * 1.4223
                Case sdConversionTypePressure.TonnMetriQuadri_To_daN
                    nReturn = nVal * 0.0980665
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_KgCentimetriQuadri
                    ' Worked example: 10 NewtCentimetriQuadri × 0.10197 = 1.0197
                    ' KgCentimetriQuadri.
                    nReturn = nVal * 0.10197
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_KgMetriQuadri,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_TonnMetriQuadri
                    ' Worked example: 2 NewtCentimetriQuadri × 1019.7 = 2039.4 KgMetriQuadri.
                    nReturn = nVal * 1019.7
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.NewtMetriQuadri_To_TonnMetriQuadri,
                     sdConversionTypePressure.Pascal_To_TonnMetriQuadri
                    nReturn = nVal * 0.00010197
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_TonnMetriQuadri,
                     sdConversionTypePressure.daN_To_KgCentimetriQuadri
                    ' Shared by NewtCentimetriQuadri_To_TonnMetriQuadri and
                    ' daN_To_KgCentimetriQuadri. Worked example: 5 → 5.0985.
                    nReturn = nVal * 1.0197
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_MNewCentimetriQuadri,
                     sdConversionTypePressure.NewtMetriQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.NewtMetriQuadri_To_MPascal,
                     sdConversionTypePressure.Pascal_To_MNewMetriQuadri,
                     sdConversionTypePressure.Pascal_To_MPascal
                    ' Worked example: 2500000 Pascal × 0.000001 = 2.5 MPascal.
                    nReturn = nVal * 0.000001
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.NewtCentimetriQuadri_To_MPascal,
                     sdConversionTypePressure.daN_To_KNewCentimetriQuadri
                    ' Worked example: 250 NewtCentimetriQuadri × 0.01 = 2.5 MPascal.
                    nReturn = nVal * 0.01
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_Atmosfera
                    ' Worked example: 10.1325 NewtCentimetriQuadri × 0.0987 ≈ 1.00008 Atmosfera.
                    nReturn = nVal * 0.0987
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_LibbreFtQuadri
                    nReturn = nVal * 208.86
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_LibbreIncQuadri
                    ' Worked example: 10 NewtCentimetriQuadri × 1.45 = 14.5 LibbreIncQuadri.
                    nReturn = nVal * 1.45
                Case sdConversionTypePressure.NewtCentimetriQuadri_To_daN
                    nReturn = nVal * 0.1
                Case sdConversionTypePressure.NewtMetriQuadri_To_KgCentimetriQuadri
                    ' Evaluated as (nVal × 1.0197) × 0.00001. Worked example: 98066.5
                    ' NewtMetriQuadri → 0.9999841 KgCentimetriQuadri.
                    nReturn = nVal * 1.0197 * 0.00001
                Case sdConversionTypePressure.NewtMetriQuadri_To_KgMetriQuadri,
                     sdConversionTypePressure.KNewtCentimetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.KNewtMetriQuadri_To_TonnMetriQuadri,
                     sdConversionTypePressure.Pascal_To_KgMetriQuadri,
                     sdConversionTypePressure.KPascal_To_TonnMetriQuadri
                    ' Worked example: 100 Pascal × 0.10197 = 10.197 KgMetriQuadri.
                    nReturn = nVal * 0.10197
                Case sdConversionTypePressure.NewtMetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.Pascal_To_TonnCentimetriQuadri
                    nReturn = nVal * 1.0197 * 0.00000001
                Case sdConversionTypePressure.NewtMetriQuadri_To_MNewCentimetriQuadri,
                     sdConversionTypePressure.Pascal_To_MNewCentimetriQuadri
                    ' Worked example: 1000000 Pascal → 0.0001 MNewCentimetriQuadri.
                    nReturn = nVal * 0.0000000001
                Case sdConversionTypePressure.NewtMetriQuadri_To_Atmosfera,
                     sdConversionTypePressure.Pascal_To_Atmosfera
                    ' Evaluated as (nVal × 9.87) × 0.000001. Worked example: 101325 Pascal →
                    ' 1.00007775 Atmosfera.
                    nReturn = nVal * 9.87 * 0.000001
                Case sdConversionTypePressure.NewtMetriQuadri_To_LibbreFtQuadri,
                     sdConversionTypePressure.Pascal_To_LibbreFtQuadri
                    ' Worked example: 1000 Pascal × 0.020886 = 20.886 LibbreFtQuadri.
                    nReturn = nVal * 0.020886
                Case sdConversionTypePressure.NewtMetriQuadri_To_LibbreIncQuadri,
                     sdConversionTypePressure.Pascal_To_LibbreIncQuadri
                    ' Worked example: 6895 Pascal × 0.000145 = 0.999775 LibbreIncQuadri.
                    nReturn = nVal * 0.000145
                Case sdConversionTypePressure.NewtMetriQuadri_To_daN
                    nReturn = nVal * 0.00001
                Case sdConversionTypePressure.KNewtCentimetriQuadri_To_KgCentimetriQuadri
                    nReturn = nVal * 101.97
                Case sdConversionTypePressure.KNewtCentimetriQuadri_To_KgMetriQuadri,
                     sdConversionTypePressure.MNewtCentimetriQuadri_To_TonnMetriQuadri
                    ' Worked example: 2 KNewtCentimetriQuadri × 1019700 = 2039400 KgMetriQuadri.
                    nReturn = nVal * 1019700
                Case sdConversionTypePressure.KNewtCentimetriQuadri_To_Atmosfera
                    ' Worked example: 0.5 KNewtCentimetriQuadri × 98.7 = 49.35 Atmosfera.
                    nReturn = nVal * 98.7
                Case sdConversionTypePressure.KNewtCentimetriQuadri_To_LibbreFtQuadri
                    nReturn = nVal * 208860
                Case sdConversionTypePressure.KNewtCentimetriQuadri_To_LibbreIncQuadri
                    ' Worked example: 0.2 KNewtCentimetriQuadri × 1450 = 290 LibbreIncQuadri.
                    nReturn = nVal * 1450
                Case sdConversionTypePressure.KNewtCentimetriQuadri_To_daN
                    nReturn = nVal * 100
                Case sdConversionTypePressure.KNewtMetriQuadri_To_KgCentimetriQuadri
                    nReturn = nVal * 0.010197
                Case sdConversionTypePressure.KNewtMetriQuadri_To_KgMetriQuadri,
                     sdConversionTypePressure.MNewtCentimetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.MNewtMetriQuadri_To_TonnMetriQuadri,
                     sdConversionTypePressure.KPascal_To_KgMetriQuadri,
                     sdConversionTypePressure.MPascal_To_TonnMetriQuadri
                    ' Worked example: 10 KNewtMetriQuadri × 101.97 = 1019.7 KgMetriQuadri.
                    nReturn = nVal * 101.97
                Case sdConversionTypePressure.KNewtMetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.KPascal_To_TonnCentimetriQuadri
                    nReturn = nVal * 1.0197 * 0.00001
                Case sdConversionTypePressure.KNewtMetriQuadri_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.MNewtMetriQuadri_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.KPascal_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.MPascal_To_KNewCentimetriQuadri,
                     sdConversionTypePressure.daN_To_MNewMetriQuadri,
                     sdConversionTypePressure.daN_To_MPascal
                    ' Worked example: 50 KPascal × 0.1 = 5 NewtCentimetriQuadri.
                    nReturn = nVal * 0.1
                Case sdConversionTypePressure.KNewtMetriQuadri_To_Atmosfera,
                     sdConversionTypePressure.KPascal_To_Atmosfera
                    ' Worked example: 101.325 KPascal × 0.00987 = 1.00007775 Atmosfera, the Pascal
                    ' factor scaled by 1000.
                    nReturn = nVal * 0.00987
                Case sdConversionTypePressure.KNewtMetriQuadri_To_LibbreFtQuadri,
                     sdConversionTypePressure.KPascal_To_LibbreFtQuadri
                    nReturn = nVal * 20.886
                Case sdConversionTypePressure.KNewtMetriQuadri_To_LibbreIncQuadri,
                     sdConversionTypePressure.KPascal_To_LibbreIncQuadri
                    ' Worked example: 100 KPascal × 0.145 = 14.5 LibbreIncQuadri.
                    nReturn = nVal * 0.145
                Case sdConversionTypePressure.KNewtMetriQuadri_To_daN
                    nReturn = nVal * 0.01
                Case sdConversionTypePressure.MNewtCentimetriQuadri_To_KgCentimetriQuadri
                    nReturn = nVal * 101970
                Case sdConversionTypePressure.MNewtCentimetriQuadri_To_KgMetriQuadri
                    nReturn = nVal * 1019700000
                Case sdConversionTypePressure.MNewtCentimetriQuadri_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.MNewtMetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.MNewtMetriQuadri_To_Pascal
                    ' Worked example: 0.75 MPascal × 1000000 = 750000 Pascal.
                    nReturn = nVal * 1000000
                Case sdConversionTypePressure.MNewtCentimetriQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.MNewtCentimetriQuadri_To_Pascal
                    ' The .0 makes this a Double literal. Worked example: 2 MNewtCentimetriQuadri
                    ' → 2e10 Pascal.
                    nReturn = nVal * 10000000000.0
                Case sdConversionTypePressure.MNewtCentimetriQuadri_To_Atmosfera
                    nReturn = nVal * 98700
                Case sdConversionTypePressure.MNewtCentimetriQuadri_To_LibbreFtQuadri
                    nReturn = nVal * 208860000
                Case sdConversionTypePressure.MNewtCentimetriQuadri_To_LibbreIncQuadri
                    nReturn = nVal * 1450000
                Case sdConversionTypePressure.MNewtCentimetriQuadri_To_daN
                    nReturn = nVal * 100000
                Case sdConversionTypePressure.MNewtMetriQuadri_To_KgCentimetriQuadri
                    nReturn = nVal * 10.197
                Case sdConversionTypePressure.MNewtMetriQuadri_To_KgMetriQuadri,
                     sdConversionTypePressure.MPascal_To_KgMetriQuadri
                    nReturn = nVal * 101970
                Case sdConversionTypePressure.MNewtMetriQuadri_To_TonnCentimetriQuadri,
                     sdConversionTypePressure.MPascal_To_TonnCentimetriQuadri
                    nReturn = nVal * 0.010197
                Case sdConversionTypePressure.MNewtMetriQuadri_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.MPascal_To_NewtCentimetriQuadri,
                     sdConversionTypePressure.daN_To_KNewMetriQuadri,
                     sdConversionTypePressure.daN_To_KPascal
                    nReturn = nVal * 100
                Case sdConversionTypePressure.MNewtMetriQuadri_To_Atmosfera,
                     sdConversionTypePressure.MPascal_To_Atmosfera
                    ' Worked example: 0.101325 MPascal × 9.87 = 1.00007775 Atmosfera.
                    nReturn = nVal * 9.87
                Case sdConversionTypePressure.MNewtMetriQuadri_To_LibbreFtQuadri,
                     sdConversionTypePressure.MPascal_To_LibbreFtQuadri
                    nReturn = nVal * 20886
                Case sdConversionTypePressure.MNewtMetriQuadri_To_LibbreIncQuadri,
                     sdConversionTypePressure.MPascal_To_LibbreIncQuadri
                    ' Worked example: 0.1 MPascal × 145 = 14.5 LibbreIncQuadri.
                    nReturn = nVal * 145
                Case sdConversionTypePressure.MNewtMetriQuadri_To_daN
                    nReturn = nVal * 10
                Case sdConversionTypePressure.Pascal_To_KgCentimetriQuadri
                    nReturn = nVal * 1.0197 * 0.00001
                Case sdConversionTypePressure.Pascal_To_daN
                    nReturn = nVal * 0.00001
                Case sdConversionTypePressure.KPascal_To_KgCentimetriQuadri
                    nReturn = nVal * 0.010197
                Case sdConversionTypePressure.KPascal_To_daN
                    nReturn = nVal * 0.01
                Case sdConversionTypePressure.MPascal_To_KgCentimetriQuadri
                    nReturn = nVal * 10.197
                Case sdConversionTypePressure.MPascal_To_NewtMetriQuadri,
                     sdConversionTypePressure.MPascal_To_Pascal
                    nReturn = nVal * 1000000
                Case sdConversionTypePressure.MPascal_To_daN
                    nReturn = nVal * 10
                Case sdConversionTypePressure.Atmosfera_To_KgCentimetriQuadri
                    ' Worked example: 2 Atmosfera × 1.03323 = 2.06646 KgCentimetriQuadri.
                    nReturn = nVal * 1.03323
                Case sdConversionTypePressure.Atmosfera_To_KgMetriQuadri
                    nReturn = nVal * 10332.3
                Case sdConversionTypePressure.Atmosfera_To_TonnCentimetriQuadri
                    nReturn = nVal * 0.00103323
                Case sdConversionTypePressure.Atmosfera_To_TonnMetriQuadri
                    nReturn = nVal * 10.3323
                Case sdConversionTypePressure.Atmosfera_To_NewtCentimetriQuadri
                    ' Worked example: 3 Atmosfera × 10.1325 = 30.3975 NewtCentimetriQuadri.
                    nReturn = nVal * 10.1325
                Case sdConversionTypePressure.Atmosfera_To_NewtMetriQuadri,
                     sdConversionTypePressure.Atmosfera_To_Pascal
                    ' Worked example: 2 Atmosfera × 101325 = 202650 Pascal.
                    nReturn = nVal * 101325
                Case sdConversionTypePressure.Atmosfera_To_KNewCentimetriQuadri
                    nReturn = nVal * 0.0101325
                Case sdConversionTypePressure.Atmosfera_To_KNewMetriQuadri,
                     sdConversionTypePressure.Atmosfera_To_KPascal
                    ' Worked example: 1.5 Atmosfera × 101.325 = 151.9875 KPascal.
                    nReturn = nVal * 101.325
                Case sdConversionTypePressure.Atmosfera_To_MNewCentimetriQuadri
                    nReturn = nVal * 1.01325 * 0.00001
                Case sdConversionTypePressure.Atmosfera_To_MNewMetriQuadri,
                     sdConversionTypePressure.Atmosfera_To_MPascal
                    nReturn = nVal * 0.101325
                Case sdConversionTypePressure.Atmosfera_To_LibbreFtQuadri
                    ' Worked example: 0.5 Atmosfera × 2116.22 = 1058.11 LibbreFtQuadri.
                    nReturn = nVal * 2116.22
                Case sdConversionTypePressure.Atmosfera_To_LibbreIncQuadri
                    ' Worked example: 3 Atmosfera × 14.696 = 44.088 LibbreIncQuadri.
                    nReturn = nVal * 14.696
                Case sdConversionTypePressure.Atmosfera_To_daN
                    nReturn = nVal * 1.01325
                Case sdConversionTypePressure.LibbreFtQuadri_To_KgCentimetriQuadri
                    nReturn = nVal * 0.000488243
                Case sdConversionTypePressure.LibbreFtQuadri_To_KgMetriQuadri
                    nReturn = nVal * 4.88243
                Case sdConversionTypePressure.LibbreFtQuadri_To_TonnCentimetriQuadri
                    nReturn = nVal * 4.88243 * 0.0000001
                Case sdConversionTypePressure.LibbreFtQuadri_To_TonnMetriQuadri
                    nReturn = nVal * 0.00488243
                Case sdConversionTypePressure.LibbreFtQuadri_To_NewtCentimetriQuadri
                    nReturn = nVal * 0.004788
                Case sdConversionTypePressure.LibbreFtQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.LibbreFtQuadri_To_Pascal
                    ' Worked example: 100 LibbreFtQuadri × 47.88 = 4788 Pascal.
                    nReturn = nVal * 47.88
                Case sdConversionTypePressure.LibbreFtQuadri_To_KNewCentimetriQuadri
                    nReturn = nVal * 4.788 * 0.000001
                Case sdConversionTypePressure.LibbreFtQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.LibbreFtQuadri_To_KPascal
                    nReturn = nVal * 0.04788
                Case sdConversionTypePressure.LibbreFtQuadri_To_MNewCentimetriQuadri
                    nReturn = nVal * 4.788 * 0.000000001
                Case sdConversionTypePressure.LibbreFtQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.LibbreFtQuadri_To_MPascal
                    nReturn = nVal * 4.788 * 0.00001
                Case sdConversionTypePressure.LibbreFtQuadri_To_Atmosfera
                    ' Worked example: 2116.22 LibbreFtQuadri × 0.000472541 ≈ 1 Atmosfera.
                    nReturn = nVal * 0.000472541
                Case sdConversionTypePressure.LibbreFtQuadri_To_LibbreIncQuadri
                    nReturn = nVal * 0.0069445
                Case sdConversionTypePressure.LibbreFtQuadri_To_daN
                    nReturn = nVal * 0.000478802588
                Case sdConversionTypePressure.LibbreIncQuadri_To_KgCentimetriQuadri
                    ' Worked example: 14.223 LibbreIncQuadri × 0.070307 ≈ 0.99998
                    ' KgCentimetriQuadri.
                    nReturn = nVal * 0.070307
                Case sdConversionTypePressure.LibbreIncQuadri_To_KgMetriQuadri
                    nReturn = nVal * 703.07
                Case sdConversionTypePressure.LibbreIncQuadri_To_TonnCentimetriQuadri
                    nReturn = nVal * 7.0307 * 0.00001
                Case sdConversionTypePressure.LibbreIncQuadri_To_TonnMetriQuadri
                    nReturn = nVal * 0.70307
                Case sdConversionTypePressure.LibbreIncQuadri_To_NewtCentimetriQuadri
                    nReturn = nVal * 0.6895
                Case sdConversionTypePressure.LibbreIncQuadri_To_NewtMetriQuadri,
                     sdConversionTypePressure.LibbreIncQuadri_To_Pascal
                    ' Worked example: 30 LibbreIncQuadri × 6895 = 206850 Pascal.
                    nReturn = nVal * 6895
                Case sdConversionTypePressure.LibbreIncQuadri_To_KNewCentimetriQuadri
                    nReturn = nVal * 0.0006895
                Case sdConversionTypePressure.LibbreIncQuadri_To_KNewMetriQuadri,
                     sdConversionTypePressure.LibbreIncQuadri_To_KPascal
                    nReturn = nVal * 6.895
                Case sdConversionTypePressure.LibbreIncQuadri_To_MNewCentimetriQuadri
                    nReturn = nVal * 6.895 * 0.0000001
                Case sdConversionTypePressure.LibbreIncQuadri_To_MNewMetriQuadri,
                     sdConversionTypePressure.LibbreIncQuadri_To_MPascal
                    nReturn = nVal * 0.006895
                Case sdConversionTypePressure.LibbreIncQuadri_To_Atmosfera
                    ' Worked example: 14.696 LibbreIncQuadri × 0.068046 ≈ 1.000004 Atmosfera.
                    nReturn = nVal * 0.068046
                Case sdConversionTypePressure.LibbreIncQuadri_To_LibbreFtQuadri
                    ' Worked example: 2 LibbreIncQuadri × 144 = 288 LibbreFtQuadri.
                    nReturn = nVal * 144
                Case sdConversionTypePressure.LibbreIncQuadri_To_LibbreIncQuadri
                    nReturn = nVal * 1
                Case sdConversionTypePressure.LibbreIncQuadri_To_daN
                    nReturn = nVal * 0.06894761
                Case sdConversionTypePressure.daN_To_KgMetriQuadri
                    ' Worked example: 0.5 daN × 10197 = 5098.5 KgMetriQuadri.
                    nReturn = nVal * 10197
                Case sdConversionTypePressure.daN_To_TonnCentimetriQuadri
                    nReturn = nVal * 0.0010197
                Case sdConversionTypePressure.daN_To_TonnMetriQuadri
                    nReturn = nVal * 10.197
                Case sdConversionTypePressure.daN_To_NewtMetriQuadri,
                     sdConversionTypePressure.daN_To_Pascal
                    ' Worked example: 2 daN × 100000 = 200000 Pascal.
                    nReturn = nVal * 100000
                Case sdConversionTypePressure.daN_To_MNewCentimetriQuadri
                    nReturn = nVal * 0.00001
                Case sdConversionTypePressure.daN_To_Atmosfera
                    nReturn = nVal * 0.987
                Case sdConversionTypePressure.daN_To_LibbreFtQuadri
                    nReturn = nVal * 2088.6
                Case sdConversionTypePressure.daN_To_LibbreIncQuadri
                    ' Worked example: 2 daN × 14.5 = 29 LibbreIncQuadri.
                    nReturn = nVal * 14.5
            End Select

            Return nReturn
        Catch
            ' Fallback taken only when the Try throws: CDbl of what c.a(38758) yields. A
            ' conversion failure inside CDbl propagates to the caller.
            nValueDefault = CDbl(c.a(38758))
            Return nValueDefault
        End Try
    End Function

    ''' <summary>
    ''' Converts per-volume values among the 14 units of sdConversionTypeWeigth: six mass units and
    ''' six newton units, each per CentimetriCubo or MetriCubo, plus two Libbre units. Because 1
    ''' TonnMetriCubo equals 1 GrammiCentimetriCubo and 1 MNewMetriCubo equals 1 NewtCentimetriCubo,
    ''' those units share factors across many Cases. A member with no Case returns 0.
    ''' </summary>
    Public Function SdMetricConvert_Weigth(ByVal nVal As Double, ByRef enumTypeConvert As sdConversionTypeWeigth) As Double
        Dim nValueDefault As Double = 0
        Dim nReturn As Double = 0
        Try

            Select Case enumTypeConvert
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 1
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_GrammiMetriCubo
                    ' A CentimetriCubo is 1/1000000 of a MetriCubo. Worked example: 2.4
                    ' GrammiCentimetriCubo → 2400000 GrammiMetriCubo.
                    nReturn = nVal * 1000000
                ' Includes cross-volume pairs. For example, 1 TonnMetriCubo is 1000 kg spread over
                ' 1000000 cm³, giving 0.001 KgCentimetriCubo, and
                ' KNewMetriCubo_To_NewtCentimetriCubo follows the same arithmetic.
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.GrammiMetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.KgCentimetriCubo_To_TonnCentimetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.NewtCentimetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.NewtMetriCubo_To_KNewMetriCubo,
                     sdConversionTypeWeigth.KNewCentimetriCubo_To_MNewCentimetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_KNewCentimetriCubo
                    nReturn = nVal * 0.001
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.KgCentimetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_GrammiMetriCubo,
                     sdConversionTypeWeigth.TonnCentimetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.NewtCentimetriCubo_To_KNewMetriCubo,
                     sdConversionTypeWeigth.KNewCentimetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.KNewCentimetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_NewtMetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_KNewMetriCubo
                    ' Worked example: 3 KgCentimetriCubo → 3000 TonnMetriCubo: 1000000 for the
                    ' volume and 1/1000 for the prefix.
                    nReturn = nVal * 1000
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_TonnCentimetriCubo,
                     sdConversionTypeWeigth.GrammiMetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_TonnCentimetriCubo,
                     sdConversionTypeWeigth.NewtCentimetriCubo_To_MNewCentimetriCubo,
                     sdConversionTypeWeigth.NewtMetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.NewtMetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_MNewCentimetriCubo
                    ' Worked example: 2400000 GrammiMetriCubo... rather, 2500000 NewtMetriCubo ×
                    ' 0.000001 = 2.5 NewtCentimetriCubo.
                    nReturn = nVal * 0.000001
                ' Holds true identity pairs plus pairs of equal scale. For example, 1
                ' GrammiCentimetriCubo = 1000000 g per m³ = 1 TonnMetriCubo, and 1
                ' NewtCentimetriCubo = 1 MNewMetriCubo. All of them return nVal unchanged.
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.GrammiMetriCubo_To_GrammiMetriCubo,
                     sdConversionTypeWeigth.KgCentimetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.TonnCentimetriCubo_To_TonnCentimetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.NewtCentimetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.NewtCentimetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.NewtMetriCubo_To_NewtMetriCubo,
                     sdConversionTypeWeigth.KNewCentimetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_KNewMetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_MNewCentimetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.LibbreIncCubo_To_LibbreIncCubo,
                     sdConversionTypeWeigth.LibbreFtCubo_To_LibbreFtCubo
                    nReturn = nVal * 1
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.GrammiCentimetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.GrammiMetriCubo_To_NewtMetriCubo,
                     sdConversionTypeWeigth.KgCentimetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_KNewMetriCubo,
                     sdConversionTypeWeigth.TonnCentimetriCubo_To_MNewCentimetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_MNewMetriCubo
                    ' Worked example: 2.4 TonnMetriCubo × 0.00980665 = 0.02353596 MNewMetriCubo.
                    nReturn = nVal * 0.00980665
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_NewtMetriCubo,
                     sdConversionTypeWeigth.KgCentimetriCubo_To_KNewMetriCubo,
                     sdConversionTypeWeigth.TonnCentimetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.TonnCentimetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_NewtMetriCubo
                    ' 1 GrammiCentimetriCubo is 1000 kg per m³, which weighs 9806.65
                    ' NewtMetriCubo. Worked example: 2 → 19613.3.
                    nReturn = nVal * 9806.65
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.GrammiMetriCubo_To_KNewMetriCubo,
                     sdConversionTypeWeigth.KgCentimetriCubo_To_MNewCentimetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_KNewCentimetriCubo
                    ' Evaluated as (nVal × 9.80665) × 0.000001. Worked example: 1000 KgMetriCubo →
                    ' 0.00980665 MNewMetriCubo.
                    nReturn = nVal * 9.80665 * 0.000001
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_KNewMetriCubo,
                     sdConversionTypeWeigth.KgCentimetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.KgCentimetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_NewtMetriCubo,
                     sdConversionTypeWeigth.TonnCentimetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo
                    ' Worked example: 2.4 TonnMetriCubo × 9.80665 = 23.53596 KNewMetriCubo.
                    nReturn = nVal * 9.80665
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_MNewCentimetriCubo,
                     sdConversionTypeWeigth.GrammiMetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.GrammiMetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_MNewCentimetriCubo
                    ' Evaluated as (nVal × 9.80665) × 0.000000001. Worked example: 1000000
                    ' GrammiMetriCubo → 0.00980665 MNewMetriCubo.
                    nReturn = nVal * 9.80665 * 0.000000001
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_LibbreIncCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_LibbreIncCubo
                    ' Shared by GrammiCentimetriCubo and TonnMetriCubo sources, since those two
                    ' units are equal. Worked example: 2 → 0.072254584 LibbreIncCubo.
                    nReturn = nVal * 0.036127292
                Case sdConversionTypeWeigth.GrammiCentimetriCubo_To_LibbreFtCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_LibbreFtCubo
                    ' Worked example: 2.4 GrammiCentimetriCubo × 62.427961 = 149.8271064
                    ' LibbreFtCubo.
                    nReturn = nVal * 62.427961
                Case sdConversionTypeWeigth.GrammiMetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 0.000001
                Case sdConversionTypeWeigth.GrammiMetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_TonnCentimetriCubo,
                     sdConversionTypeWeigth.NewtMetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_MNewCentimetriCubo
                    ' Worked example: 5000000000 GrammiMetriCubo × 0.000000001 = 5
                    ' KgCentimetriCubo.
                    nReturn = nVal * 0.000000001
                Case sdConversionTypeWeigth.GrammiMetriCubo_To_TonnCentimetriCubo,
                     sdConversionTypeWeigth.NewtMetriCubo_To_MNewCentimetriCubo
                    ' Worked example: 1000000000000 GrammiMetriCubo → 1 TonnCentimetriCubo.
                    nReturn = nVal * 0.000000000001
                Case sdConversionTypeWeigth.GrammiMetriCubo_To_KNewCentimetriCubo,
                     sdConversionTypeWeigth.KgMetriCubo_To_MNewCentimetriCubo
                    ' Evaluated as (nVal × 9.80665) × 0.000000000001. Worked example:
                    ' 1000000000000 GrammiMetriCubo → 9.80665 KNewCentimetriCubo.
                    nReturn = nVal * 9.80665 * 0.000000000001
                Case sdConversionTypeWeigth.GrammiMetriCubo_To_MNewCentimetriCubo
                    nReturn = nVal * 9.80665 * 0.000000000000001
                Case sdConversionTypeWeigth.GrammiMetriCubo_To_LibbreIncCubo
                    nReturn = nVal * 3.6127292 * 0.00000001
                Case sdConversionTypeWeigth.GrammiMetriCubo_To_LibbreFtCubo
                    nReturn = nVal * 6.2427961 * 0.00001
                Case sdConversionTypeWeigth.KgCentimetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 1000
                Case sdConversionTypeWeigth.KgCentimetriCubo_To_GrammiMetriCubo,
                     sdConversionTypeWeigth.TonnCentimetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.KNewCentimetriCubo_To_NewtMetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_KNewMetriCubo
                    ' Worked example: 2 KgCentimetriCubo × 1000000000 = 2000000000
                    ' GrammiMetriCubo.
                    nReturn = nVal * 1000000000
                Case sdConversionTypeWeigth.KgCentimetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.TonnCentimetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.TonnMetriCubo_To_GrammiMetriCubo,
                     sdConversionTypeWeigth.NewtCentimetriCubo_To_NewtMetriCubo,
                     sdConversionTypeWeigth.KNewCentimetriCubo_To_KNewMetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_MNewMetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_NewtMetriCubo
                    ' Worked example: 0.5 KgCentimetriCubo × 1000000 = 500000 KgMetriCubo.
                    nReturn = nVal * 1000000
                Case sdConversionTypeWeigth.KgCentimetriCubo_To_NewtMetriCubo,
                     sdConversionTypeWeigth.TonnCentimetriCubo_To_KNewMetriCubo
                    ' Worked example: 1 KgCentimetriCubo → 9806650 NewtMetriCubo, that is 1000000
                    ' KgMetriCubo × 9.80665.
                    nReturn = nVal * 9806650
                Case sdConversionTypeWeigth.KgCentimetriCubo_To_LibbreIncCubo
                    nReturn = nVal * 36.127292
                Case sdConversionTypeWeigth.KgCentimetriCubo_To_LibbreFtCubo
                    nReturn = nVal * 62427.961
                Case sdConversionTypeWeigth.KgMetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 0.001
                Case sdConversionTypeWeigth.KgMetriCubo_To_LibbreIncCubo
                    nReturn = nVal * 3.6127292 * 0.00001
                Case sdConversionTypeWeigth.KgMetriCubo_To_LibbreFtCubo
                    nReturn = nVal * 0.062427961
                Case sdConversionTypeWeigth.TonnCentimetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 1000000
                Case sdConversionTypeWeigth.TonnCentimetriCubo_To_GrammiMetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_NewtMetriCubo
                    ' The .0 makes a Double literal. Worked example: 3 TonnCentimetriCubo → 3e12
                    ' GrammiMetriCubo.
                    nReturn = nVal * 1000000000000.0
                Case sdConversionTypeWeigth.TonnCentimetriCubo_To_NewtMetriCubo
                    ' Worked example: 1 TonnCentimetriCubo × 9806650000 = 9806650000
                    ' NewtMetriCubo.
                    nReturn = nVal * 9806650000.0
                Case sdConversionTypeWeigth.TonnCentimetriCubo_To_LibbreIncCubo
                    nReturn = nVal * 36127.292
                Case sdConversionTypeWeigth.TonnCentimetriCubo_To_LibbreFtCubo
                    nReturn = nVal * 62427961
                Case sdConversionTypeWeigth.TonnMetriCubo_To_GrammiCentimetriCubo
                    ' Same factor as the shared × 1 Case, written as its own Case. Worked example:
                    ' 2.4 TonnMetriCubo → 2.4 GrammiCentimetriCubo.
                    nReturn = nVal * 1
                Case sdConversionTypeWeigth.NewtCentimetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 101.97
                Case sdConversionTypeWeigth.NewtCentimetriCubo_To_GrammiMetriCubo
                    nReturn = nVal * 101970000
                Case sdConversionTypeWeigth.NewtCentimetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.NewtMetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.KNewCentimetriCubo_To_TonnCentimetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_KgCentimetriCubo
                    ' Worked example: 10 NewtCentimetriCubo × 0.10197 = 1.0197 KgCentimetriCubo.
                    ' MNewMetriCubo_To_KgCentimetriCubo gives the same because the two source
                    ' units are equal.
                    nReturn = nVal * 0.10197
                Case sdConversionTypeWeigth.NewtCentimetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.KNewCentimetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_GrammiMetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_KgMetriCubo
                    ' Worked example: 2 KNewMetriCubo × 101970 = 203940 GrammiMetriCubo.
                    nReturn = nVal * 101970
                Case sdConversionTypeWeigth.NewtCentimetriCubo_To_TonnCentimetriCubo,
                     sdConversionTypeWeigth.NewtMetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_TonnCentimetriCubo
                    nReturn = nVal * 0.00010197
                Case sdConversionTypeWeigth.NewtCentimetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.NewtMetriCubo_To_GrammiMetriCubo,
                     sdConversionTypeWeigth.KNewCentimetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_TonnCentimetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_TonnMetriCubo
                    nReturn = nVal * 101.97
                Case sdConversionTypeWeigth.NewtCentimetriCubo_To_LibbreIncCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_LibbreIncCubo
                    ' Shared because 1 MNewMetriCubo equals 1 NewtCentimetriCubo. Worked example:
                    ' 2 → 7.37 LibbreIncCubo.
                    nReturn = nVal * 3.685
                Case sdConversionTypeWeigth.NewtCentimetriCubo_To_LibbreFtCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_LibbreFtCubo
                    ' Worked example: 0.5 NewtCentimetriCubo × 6365.4 = 3182.7 LibbreFtCubo.
                    nReturn = nVal * 6365.4
                Case sdConversionTypeWeigth.NewtMetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 0.00010197
                Case sdConversionTypeWeigth.NewtMetriCubo_To_KgCentimetriCubo,
                     sdConversionTypeWeigth.KNewMetriCubo_To_TonnCentimetriCubo
                    nReturn = nVal * 1.0197 * 0.0000001
                Case sdConversionTypeWeigth.NewtMetriCubo_To_TonnCentimetriCubo
                    nReturn = nVal * 1.0197 * 0.0000000001
                Case sdConversionTypeWeigth.NewtMetriCubo_To_LibbreIncCubo
                    nReturn = nVal * 3.685 * 0.000001
                Case sdConversionTypeWeigth.NewtMetriCubo_To_LibbreFtCubo
                    nReturn = nVal * 0.0063654
                Case sdConversionTypeWeigth.KNewCentimetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 101970
                Case sdConversionTypeWeigth.KNewCentimetriCubo_To_GrammiMetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_KgMetriCubo
                    ' Evaluated as (nVal × 1.0197) × 100000000000.0, so an nVal above about
                    ' 1.7e297 overflows to Infinity rather than throwing.
                    nReturn = nVal * 1.0197 * 100000000000.0
                Case sdConversionTypeWeigth.KNewCentimetriCubo_To_KgMetriCubo,
                     sdConversionTypeWeigth.MNewCentimetriCubo_To_TonnMetriCubo,
                     sdConversionTypeWeigth.MNewMetriCubo_To_GrammiMetriCubo
                    ' Worked example: 1 MNewMetriCubo → 1.0197 × 100000000 = 101970000
                    ' GrammiMetriCubo.
                    nReturn = nVal * 1.0197 * 100000000
                Case sdConversionTypeWeigth.KNewCentimetriCubo_To_LibbreIncCubo
                    nReturn = nVal * 3685
                Case sdConversionTypeWeigth.KNewCentimetriCubo_To_LibbreFtCubo
                    nReturn = nVal * 6365400
                Case sdConversionTypeWeigth.KNewMetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 0.10197
                Case sdConversionTypeWeigth.KNewMetriCubo_To_LibbreIncCubo
                    nReturn = nVal * 0.003685
                Case sdConversionTypeWeigth.KNewMetriCubo_To_LibbreFtCubo
                    nReturn = nVal * 6.3654
                Case sdConversionTypeWeigth.MNewCentimetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 1.0197 * 100000000
                Case sdConversionTypeWeigth.MNewCentimetriCubo_To_GrammiMetriCubo
                    ' The largest multiplier in the class, about 1.0197e14. Worked example: 1
                    ' MNewCentimetriCubo → 1.0197e14 GrammiMetriCubo.
                    nReturn = nVal * 1.0197 * 100000000000000.0
                Case sdConversionTypeWeigth.MNewCentimetriCubo_To_LibbreIncCubo
                    nReturn = nVal * 3685000
                Case sdConversionTypeWeigth.MNewCentimetriCubo_To_LibbreFtCubo
                    ' Evaluated as (nVal × 6.3654) × 1000000000. Worked example: 1
                    ' MNewCentimetriCubo → 6365400000 LibbreFtCubo.
                    nReturn = nVal * 6.3654 * 1000000000
                Case sdConversionTypeWeigth.MNewMetriCubo_To_GrammiCentimetriCubo
                    nReturn = nVal * 101.97
                Case sdConversionTypeWeigth.LibbreIncCubo_To_GrammiCentimetriCubo
                    ' Worked example: 0.1 LibbreIncCubo × 27.679905 = 2.7679905
                    ' GrammiCentimetriCubo.
                    nReturn = nVal * 27.679905
                Case sdConversionTypeWeigth.LibbreIncCubo_To_GrammiMetriCubo
                    nReturn = nVal * 27679905
                Case sdConversionTypeWeigth.LibbreIncCubo_To_KgCentimetriCubo
                    nReturn = nVal * 0.027679905
                Case sdConversionTypeWeigth.LibbreIncCubo_To_KgMetriCubo
                    nReturn = nVal * 27679.905
                Case sdConversionTypeWeigth.LibbreIncCubo_To_TonnCentimetriCubo
                    nReturn = nVal * 2.7679905 * 0.00001
                Case sdConversionTypeWeigth.LibbreIncCubo_To_TonnMetriCubo
                    ' Same literal as the GrammiCentimetriCubo target, because TonnMetriCubo
                    ' equals GrammiCentimetriCubo.
                    nReturn = nVal * 27.679905
                Case sdConversionTypeWeigth.LibbreIncCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.LibbreIncCubo_To_MNewMetriCubo
                    ' Shared because NewtCentimetriCubo equals MNewMetriCubo. Worked example: 10
                    ' LibbreIncCubo → 2.71447.
                    nReturn = nVal * 0.271447
                Case sdConversionTypeWeigth.LibbreIncCubo_To_NewtMetriCubo
                    nReturn = nVal * 271447
                Case sdConversionTypeWeigth.LibbreIncCubo_To_KNewCentimetriCubo
                    nReturn = nVal * 0.000271447
                Case sdConversionTypeWeigth.LibbreIncCubo_To_KNewMetriCubo
                    nReturn = nVal * 271.447
                Case sdConversionTypeWeigth.LibbreIncCubo_To_MNewCentimetriCubo
                    nReturn = nVal * 2.71447 * 0.0000001
                Case sdConversionTypeWeigth.LibbreIncCubo_To_LibbreFtCubo
                    ' 1728 is 12 cubed. Worked example: 0.5 LibbreIncCubo → 864 LibbreFtCubo.
                    nReturn = nVal * 1728
                Case sdConversionTypeWeigth.LibbreFtCubo_To_GrammiCentimetriCubo
                    ' Worked example: 62.427961 LibbreFtCubo × 0.016018463 ≈ 1
                    ' GrammiCentimetriCubo.
                    nReturn = nVal * 0.016018463
                Case sdConversionTypeWeigth.LibbreFtCubo_To_GrammiMetriCubo
                    nReturn = nVal * 16018.463
                Case sdConversionTypeWeigth.LibbreFtCubo_To_KgCentimetriCubo
                    nReturn = nVal * 1.6018463 * 0.00001
                Case sdConversionTypeWeigth.LibbreFtCubo_To_KgMetriCubo
                    nReturn = nVal * 16.018463
                Case sdConversionTypeWeigth.LibbreFtCubo_To_TonnCentimetriCubo
                    nReturn = nVal * 1.6018463 * 0.00000001
                Case sdConversionTypeWeigth.LibbreFtCubo_To_TonnMetriCubo
                    nReturn = nVal * 0.016018463
                Case sdConversionTypeWeigth.LibbreFtCubo_To_NewtCentimetriCubo,
                     sdConversionTypeWeigth.LibbreFtCubo_To_MNewMetriCubo
                    ' Shared because NewtCentimetriCubo equals MNewMetriCubo. Worked example: 1000
                    ' LibbreFtCubo → 0.157087.
                    nReturn = nVal * 0.000157087
                Case sdConversionTypeWeigth.LibbreFtCubo_To_NewtMetriCubo
                    nReturn = nVal * 157.087
                Case sdConversionTypeWeigth.LibbreFtCubo_To_KNewCentimetriCubo
                    nReturn = nVal * 1.57087 * 0.0000001
                Case sdConversionTypeWeigth.LibbreFtCubo_To_KNewMetriCubo
                    nReturn = nVal * 0.157087
                Case sdConversionTypeWeigth.LibbreFtCubo_To_MNewCentimetriCubo
                    nReturn = nVal * 1.57087 * 0.0000000001
                Case sdConversionTypeWeigth.LibbreFtCubo_To_LibbreIncCubo
                    ' 0.000578703704 is 1/1728 rounded to twelve decimals. Worked example: 1728
                    ' LibbreFtCubo → 1.0000000005 LibbreIncCubo.
                    nReturn = nVal * 0.000578703704
            End Select

            Return nReturn
        Catch
            ' Fallback taken only when the Try throws: CDbl of what c.a(38798) yields. A
            ' conversion failure inside CDbl propagates to the caller.
            nValueDefault = CDbl(c.a(38798))
            Return nValueDefault
        End Try
    End Function

    ''' <summary>
    ''' Converts angles among three units. All nine sdConversionTypeAngoli members have a Case, and
    ''' Centesimali_To_Centesimali shares one with Radianti_To_Radianti. Sessagesimali and
    ''' Centesimali relate by 9/10. The Radianti factors are π/180, π/200, 180/π and 200/π, rounded
    ''' to the digits shown.
    ''' </summary>
    Public Function SdMetricConvert_Angoli(ByVal nVal As Double, ByRef enumTypeConvert As sdConversionTypeAngoli) As Double
        Dim nValueDefault As Double = 0
        Dim nReturn As Double = 0
        Try

            Select Case enumTypeConvert
                Case sdConversionTypeAngoli.Sessagesimali_To_Sessagesimali
                    nReturn = nVal * 1
                Case sdConversionTypeAngoli.Sessagesimali_To_Centesimali
                    ' 1.111111111 is 10/9 cut to nine decimals. Worked example: 90 Sessagesimali →
                    ' 99.99999999 Centesimali.
                    nReturn = nVal * 1.111111111
                Case sdConversionTypeAngoli.Sessagesimali_To_Radianti
                    ' Worked example: 180 Sessagesimali × 0.017453292 = 3.14159256 Radianti.
                    nReturn = nVal * 0.017453292
                Case sdConversionTypeAngoli.Centesimali_To_Sessagesimali
                    ' Worked example: 100 Centesimali × 0.9 = 90 Sessagesimali.
                    nReturn = nVal * 0.9
                Case sdConversionTypeAngoli.Centesimali_To_Centesimali,
                     sdConversionTypeAngoli.Radianti_To_Radianti
                    nReturn = nVal * 1
                Case sdConversionTypeAngoli.Centesimali_To_Radianti
                    ' Worked example: 200 Centesimali × 0.015707963 = 3.1415926 Radianti.
                    nReturn = nVal * 0.015707963
                Case sdConversionTypeAngoli.Radianti_To_Sessagesimali
                    ' Worked example: 1 Radianti × 57.29577951 = 57.29577951 Sessagesimali.
                    nReturn = nVal * 57.29577951
                Case sdConversionTypeAngoli.Radianti_To_Centesimali
                    ' Worked example: 0.5 Radianti × 63.66197724 = 31.83098862 Centesimali.
                    nReturn = nVal * 63.66197724
            End Select

            ' Returns the product. For an integer outside the enum cast to it, this is the initial
            ' 0.
            Return nReturn
        Catch
            ' Fallback taken only when the Try throws: CDbl of what c.a(38788) yields. A
            ' conversion failure inside CDbl propagates to the caller.
            nValueDefault = CDbl(c.a(38788))
            Return nValueDefault
        End Try
    End Function

    ''' <summary>
    ''' Returns a fixed literal and reads no instance state.
    ''' </summary>
    Public ReadOnly Property Version As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Returns a fixed literal and reads no instance state.
    ''' </summary>
    Public ReadOnly Property Copyright As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Returns a fixed literal and reads no instance state.
    ''' </summary>
    Public ReadOnly Property CompanyName As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Stored as given. Init reads it when called, so assign it before Init. Setting it later does
    ''' not update m_Fuso by itself.
    ''' </summary>
    Public Property License As String
        Get
            Return m_license
        End Get
        Set(ByVal value As String)
            m_license = value
        End Set
    End Property

    ''' <summary>
    ''' Gives callers one shared object without constructing their own. The object is built with the
    ''' parameterless New, so its License keeps its initial value and Init is not run. Callers that
    ''' need Init's effect must set License on this instance and call Init themselves.
    ''' </summary>
    Public Shared ReadOnly Property DefaultInstance As clsMetricConvert
        Get
            ' The first read finds Nothing and creates the instance. Every later read returns that
            ' same object. The check and the assignment are two separate steps with no locking
            ' around them.
            If m_DefaultInstance Is Nothing Then
                m_DefaultInstance = New clsMetricConvert()
            End If
            Return m_DefaultInstance
        End Get
    End Property

    ''' <summary>
    ''' Nine members over three units with source major, so each value equals 3 × source index +
    ''' target index. For example, Radianti (2) to Centesimali (1) gives 7.
    ''' </summary>
    Public Enum sdConversionTypeAngoli
        Sessagesimali_To_Sessagesimali
        Sessagesimali_To_Centesimali
        Sessagesimali_To_Radianti
        Centesimali_To_Sessagesimali
        Centesimali_To_Centesimali
        Centesimali_To_Radianti
        Radianti_To_Sessagesimali
        Radianti_To_Centesimali
        Radianti_To_Radianti
    End Enum

    ''' <summary>
    ''' Two members with implicit values 0 and 1. Inserting a member before either one would change
    ''' that value for any code that stores it.
    ''' </summary>
    Public Enum sdConversionTypeCoordinates
        GaussBoaga_To_Geografiche
        Geografiche_To_GaussBoaga
    End Enum

    ''' <summary>
    ''' Eighty-one members over the nine units Grammi, Kilogrammi, Tonnellate, Newton, KNewton,
    ''' MNewton, Libbre, Dina and Kips, with source major. Each value equals 9 × source index +
    ''' target index; for example, Newton (3) to Kips (8) gives 35. Reordering shifts every later
    ''' value.
    ''' </summary>
    Public Enum sdConversionTypeForce
        Grammi_To_Grammi
        Grammi_To_Kilogrammi
        Grammi_To_Tonnellate
        Grammi_To_Newton
        Grammi_To_KNewton
        Grammi_To_MNewton
        Grammi_To_Libbre
        Grammi_To_Dina
        Grammi_To_Kips
        Kilogrammi_To_Grammi
        Kilogrammi_To_Kilogrammi
        Kilogrammi_To_Tonnellate
        Kilogrammi_To_Newton
        Kilogrammi_To_KNewton
        Kilogrammi_To_MNewton
        Kilogrammi_To_Libbre
        Kilogrammi_To_Dina
        Kilogrammi_To_Kips
        Tonnellate_To_Grammi
        Tonnellate_To_Kilogrammi
        Tonnellate_To_Tonnellate
        Tonnellate_To_Newton
        Tonnellate_To_KNewton
        Tonnellate_To_MNewton
        Tonnellate_To_Libbre
        Tonnellate_To_Dina
        Tonnellate_To_Kips
        Newton_To_Grammi
        Newton_To_Kilogrammi
        Newton_To_Tonnellate
        Newton_To_Newton
        Newton_To_KNewton
        Newton_To_MNewton
        Newton_To_Libbre
        Newton_To_Dina
        Newton_To_Kips
        KNewton_To_Grammi
        KNewton_To_Kilogrammi
        KNewton_To_Tonnellate
        KNewton_To_Newton
        KNewton_To_KNewton
        KNewton_To_MNewton
        KNewton_To_Libbre
        KNewton_To_Dina
        KNewton_To_Kips
        MNewton_To_Grammi
        MNewton_To_Kilogrammi
        MNewton_To_Tonnellate
        MNewton_To_Newton
        MNewton_To_KNewton
        MNewton_To_MNewton
        MNewton_To_Libbre
        MNewton_To_Dina
        MNewton_To_Kips
        Libbre_To_Grammi
        Libbre_To_Kilogrammi
        Libbre_To_Tonnellate
        Libbre_To_Newton
        Libbre_To_KNewton
        Libbre_To_MNewton
        Libbre_To_Libbre
        Libbre_To_Dina
        Libbre_To_Kips
        Dina_To_Grammi
        Dina_To_Kilogrammi
        Dina_To_Tonnellate
        Dina_To_Newton
        Dina_To_KNewton
        Dina_To_MNewton
        Dina_To_Libbre
        Dina_To_Dina
        Dina_To_Kips
        Kips_To_Grammi
        Kips_To_Kilogrammi
        Kips_To_Tonnellate
        Kips_To_Newton
        Kips_To_KNewton
        Kips_To_MNewton
        Kips_To_Libbre
        Kips_To_Dina
        Kips_To_Kips
    End Enum

    ''' <summary>
    ''' 289 members over 17 units, in the same target order in every source block. Each value equals
    ''' 17 × source index + target index; for example, Atmosfera (13) to Pascal (10) gives 231.
    ''' Inserting a unit means adding a whole row and a column entry in every block, which renumbers
    ''' most members.
    ''' </summary>
    Public Enum sdConversionTypePressure
        KgCentimetriQuadri_To_KgCentimetriQuadri
        KgCentimetriQuadri_To_KgMetriQuadri
        KgCentimetriQuadri_To_TonnCentimetriQuadri
        KgCentimetriQuadri_To_TonnMetriQuadri
        KgCentimetriQuadri_To_NewtCentimetriQuadri
        KgCentimetriQuadri_To_NewtMetriQuadri
        KgCentimetriQuadri_To_KNewCentimetriQuadri
        KgCentimetriQuadri_To_KNewMetriQuadri
        KgCentimetriQuadri_To_MNewCentimetriQuadri
        KgCentimetriQuadri_To_MNewMetriQuadri
        KgCentimetriQuadri_To_Pascal
        KgCentimetriQuadri_To_KPascal
        KgCentimetriQuadri_To_MPascal
        KgCentimetriQuadri_To_Atmosfera
        KgCentimetriQuadri_To_LibbreFtQuadri
        KgCentimetriQuadri_To_LibbreIncQuadri
        KgCentimetriQuadri_To_daN
        KgMetriQuadri_To_KgCentimetriQuadri
        KgMetriQuadri_To_KgMetriQuadri
        KgMetriQuadri_To_TonnCentimetriQuadri
        KgMetriQuadri_To_TonnMetriQuadri
        KgMetriQuadri_To_NewtCentimetriQuadri
        KgMetriQuadri_To_NewtMetriQuadri
        KgMetriQuadri_To_KNewCentimetriQuadri
        KgMetriQuadri_To_KNewMetriQuadri
        KgMetriQuadri_To_MNewCentimetriQuadri
        KgMetriQuadri_To_MNewMetriQuadri
        KgMetriQuadri_To_Pascal
        KgMetriQuadri_To_KPascal
        KgMetriQuadri_To_MPascal
        KgMetriQuadri_To_Atmosfera
        KgMetriQuadri_To_LibbreFtQuadri
        KgMetriQuadri_To_LibbreIncQuadri
        KgMetriQuadri_To_daN
        TonnCentimetriQuadri_To_KgCentimetriQuadri
        TonnCentimetriQuadri_To_KgMetriQuadri
        TonnCentimetriQuadri_To_TonnCentimetriQuadri
        TonnCentimetriQuadri_To_TonnMetriQuadri
        TonnCentimetriQuadri_To_NewtCentimetriQuadri
        TonnCentimetriQuadri_To_NewtMetriQuadri
        TonnCentimetriQuadri_To_KNewCentimetriQuadri
        TonnCentimetriQuadri_To_KNewMetriQuadri
        TonnCentimetriQuadri_To_MNewCentimetriQuadri
        TonnCentimetriQuadri_To_MNewMetriQuadri
        TonnCentimetriQuadri_To_Pascal
        TonnCentimetriQuadri_To_KPascal
        TonnCentimetriQuadri_To_MPascal
        TonnCentimetriQuadri_To_Atmosfera
        TonnCentimetriQuadri_To_LibbreFtQuadri
        TonnCentimetriQuadri_To_LibbreIncQuadri
        TonnCentimetriQuadri_To_daN
        TonnMetriQuadri_To_KgCentimetriQuadri
        TonnMetriQuadri_To_KgMetriQuadri
        TonnMetriQuadri_To_TonnCentimetriQuadri
        TonnMetriQuadri_To_TonnMetriQuadri
        TonnMetriQuadri_To_NewtCentimetriQuadri
        TonnMetriQuadri_To_NewtMetriQuadri
        TonnMetriQuadri_To_KNewCentimetriQuadri
        TonnMetriQuadri_To_KNewMetriQuadri
        TonnMetriQuadri_To_MNewCentimetriQuadri
        TonnMetriQuadri_To_MNewMetriQuadri
        TonnMetriQuadri_To_Pascal
        TonnMetriQuadri_To_KPascal
        TonnMetriQuadri_To_MPascal
        TonnMetriQuadri_To_Atmosfera
        TonnMetriQuadri_To_LibbreFtQuadri
        TonnMetriQuadri_To_LibbreIncQuadri
        TonnMetriQuadri_To_daN
        NewtCentimetriQuadri_To_KgCentimetriQuadri
        NewtCentimetriQuadri_To_KgMetriQuadri
        NewtCentimetriQuadri_To_TonnCentimetriQuadri
        NewtCentimetriQuadri_To_TonnMetriQuadri
        NewtCentimetriQuadri_To_NewtCentimetriQuadri
        NewtCentimetriQuadri_To_NewtMetriQuadri
        NewtCentimetriQuadri_To_KNewCentimetriQuadri
        NewtCentimetriQuadri_To_KNewMetriQuadri
        NewtCentimetriQuadri_To_MNewCentimetriQuadri
        NewtCentimetriQuadri_To_MNewMetriQuadri
        NewtCentimetriQuadri_To_Pascal
        NewtCentimetriQuadri_To_KPascal
        NewtCentimetriQuadri_To_MPascal
        NewtCentimetriQuadri_To_Atmosfera
        NewtCentimetriQuadri_To_LibbreFtQuadri
        NewtCentimetriQuadri_To_LibbreIncQuadri
        NewtCentimetriQuadri_To_daN
        NewtMetriQuadri_To_KgCentimetriQuadri
        NewtMetriQuadri_To_KgMetriQuadri
        NewtMetriQuadri_To_TonnCentimetriQuadri
        NewtMetriQuadri_To_TonnMetriQuadri
        NewtMetriQuadri_To_NewtCentimetriQuadri
        NewtMetriQuadri_To_NewtMetriQuadri
        NewtMetriQuadri_To_KNewCentimetriQuadri
        NewtMetriQuadri_To_KNewMetriQuadri
        NewtMetriQuadri_To_MNewCentimetriQuadri
        NewtMetriQuadri_To_MNewMetriQuadri
        NewtMetriQuadri_To_Pascal
        NewtMetriQuadri_To_KPascal
        NewtMetriQuadri_To_MPascal
        NewtMetriQuadri_To_Atmosfera
        NewtMetriQuadri_To_LibbreFtQuadri
        NewtMetriQuadri_To_LibbreIncQuadri
        NewtMetriQuadri_To_daN
        KNewtCentimetriQuadri_To_KgCentimetriQuadri
        KNewtCentimetriQuadri_To_KgMetriQuadri
        KNewtCentimetriQuadri_To_TonnCentimetriQuadri
        KNewtCentimetriQuadri_To_TonnMetriQuadri
        KNewtCentimetriQuadri_To_NewtCentimetriQuadri
        KNewtCentimetriQuadri_To_NewtMetriQuadri
        KNewtCentimetriQuadri_To_KNewCentimetriQuadri
        KNewtCentimetriQuadri_To_KNewMetriQuadri
        KNewtCentimetriQuadri_To_MNewCentimetriQuadri
        KNewtCentimetriQuadri_To_MNewMetriQuadri
        KNewtCentimetriQuadri_To_Pascal
        KNewtCentimetriQuadri_To_KPascal
        KNewtCentimetriQuadri_To_MPascal
        KNewtCentimetriQuadri_To_Atmosfera
        KNewtCentimetriQuadri_To_LibbreFtQuadri
        KNewtCentimetriQuadri_To_LibbreIncQuadri
        KNewtCentimetriQuadri_To_daN
        KNewtMetriQuadri_To_KgCentimetriQuadri
        KNewtMetriQuadri_To_KgMetriQuadri
        KNewtMetriQuadri_To_TonnCentimetriQuadri
        KNewtMetriQuadri_To_TonnMetriQuadri
        KNewtMetriQuadri_To_NewtCentimetriQuadri
        KNewtMetriQuadri_To_NewtMetriQuadri
        KNewtMetriQuadri_To_KNewCentimetriQuadri
        KNewtMetriQuadri_To_KNewMetriQuadri
        KNewtMetriQuadri_To_MNewCentimetriQuadri
        KNewtMetriQuadri_To_MNewMetriQuadri
        KNewtMetriQuadri_To_Pascal
        KNewtMetriQuadri_To_KPascal
        KNewtMetriQuadri_To_MPascal
        KNewtMetriQuadri_To_Atmosfera
        KNewtMetriQuadri_To_LibbreFtQuadri
        KNewtMetriQuadri_To_LibbreIncQuadri
        KNewtMetriQuadri_To_daN
        MNewtCentimetriQuadri_To_KgCentimetriQuadri
        MNewtCentimetriQuadri_To_KgMetriQuadri
        MNewtCentimetriQuadri_To_TonnCentimetriQuadri
        MNewtCentimetriQuadri_To_TonnMetriQuadri
        MNewtCentimetriQuadri_To_NewtCentimetriQuadri
        MNewtCentimetriQuadri_To_NewtMetriQuadri
        MNewtCentimetriQuadri_To_KNewCentimetriQuadri
        MNewtCentimetriQuadri_To_KNewMetriQuadri
        MNewtCentimetriQuadri_To_MNewCentimetriQuadri
        MNewtCentimetriQuadri_To_MNewMetriQuadri
        MNewtCentimetriQuadri_To_Pascal
        MNewtCentimetriQuadri_To_KPascal
        MNewtCentimetriQuadri_To_MPascal
        MNewtCentimetriQuadri_To_Atmosfera
        MNewtCentimetriQuadri_To_LibbreFtQuadri
        MNewtCentimetriQuadri_To_LibbreIncQuadri
        MNewtCentimetriQuadri_To_daN
        MNewtMetriQuadri_To_KgCentimetriQuadri
        MNewtMetriQuadri_To_KgMetriQuadri
        MNewtMetriQuadri_To_TonnCentimetriQuadri
        MNewtMetriQuadri_To_TonnMetriQuadri
        MNewtMetriQuadri_To_NewtCentimetriQuadri
        MNewtMetriQuadri_To_NewtMetriQuadri
        MNewtMetriQuadri_To_KNewCentimetriQuadri
        MNewtMetriQuadri_To_KNewMetriQuadri
        MNewtMetriQuadri_To_MNewCentimetriQuadri
        MNewtMetriQuadri_To_MNewMetriQuadri
        MNewtMetriQuadri_To_Pascal
        MNewtMetriQuadri_To_KPascal
        MNewtMetriQuadri_To_MPascal
        MNewtMetriQuadri_To_Atmosfera
        MNewtMetriQuadri_To_LibbreFtQuadri
        MNewtMetriQuadri_To_LibbreIncQuadri
        MNewtMetriQuadri_To_daN
        Pascal_To_KgCentimetriQuadri
        Pascal_To_KgMetriQuadri
        Pascal_To_TonnCentimetriQuadri
        Pascal_To_TonnMetriQuadri
        Pascal_To_NewtCentimetriQuadri
        Pascal_To_NewtMetriQuadri
        Pascal_To_KNewCentimetriQuadri
        Pascal_To_KNewMetriQuadri
        Pascal_To_MNewCentimetriQuadri
        Pascal_To_MNewMetriQuadri
        Pascal_To_Pascal
        Pascal_To_KPascal
        Pascal_To_MPascal
        Pascal_To_Atmosfera
        Pascal_To_LibbreFtQuadri
        Pascal_To_LibbreIncQuadri
        Pascal_To_daN
        KPascal_To_KgCentimetriQuadri
        KPascal_To_KgMetriQuadri
        KPascal_To_TonnCentimetriQuadri
        KPascal_To_TonnMetriQuadri
        KPascal_To_NewtCentimetriQuadri
        KPascal_To_NewtMetriQuadri
        KPascal_To_KNewCentimetriQuadri
        KPascal_To_KNewMetriQuadri
        KPascal_To_MNewCentimetriQuadri
        KPascal_To_MNewMetriQuadri
        KPascal_To_Pascal
        KPascal_To_KPascal
        KPascal_To_MPascal
        KPascal_To_Atmosfera
        KPascal_To_LibbreFtQuadri
        KPascal_To_LibbreIncQuadri
        KPascal_To_daN
        MPascal_To_KgCentimetriQuadri
        MPascal_To_KgMetriQuadri
        MPascal_To_TonnCentimetriQuadri
        MPascal_To_TonnMetriQuadri
        MPascal_To_NewtCentimetriQuadri
        MPascal_To_NewtMetriQuadri
        MPascal_To_KNewCentimetriQuadri
        MPascal_To_KNewMetriQuadri
        MPascal_To_MNewCentimetriQuadri
        MPascal_To_MNewMetriQuadri
        MPascal_To_Pascal
        MPascal_To_KPascal
        MPascal_To_MPascal
        MPascal_To_Atmosfera
        MPascal_To_LibbreFtQuadri
        MPascal_To_LibbreIncQuadri
        MPascal_To_daN
        Atmosfera_To_KgCentimetriQuadri
        Atmosfera_To_KgMetriQuadri
        Atmosfera_To_TonnCentimetriQuadri
        Atmosfera_To_TonnMetriQuadri
        Atmosfera_To_NewtCentimetriQuadri
        Atmosfera_To_NewtMetriQuadri
        Atmosfera_To_KNewCentimetriQuadri
        Atmosfera_To_KNewMetriQuadri
        Atmosfera_To_MNewCentimetriQuadri
        Atmosfera_To_MNewMetriQuadri
        Atmosfera_To_Pascal
        Atmosfera_To_KPascal
        Atmosfera_To_MPascal
        Atmosfera_To_Atmosfera
        Atmosfera_To_LibbreFtQuadri
        Atmosfera_To_LibbreIncQuadri
        Atmosfera_To_daN
        LibbreFtQuadri_To_KgCentimetriQuadri
        LibbreFtQuadri_To_KgMetriQuadri
        LibbreFtQuadri_To_TonnCentimetriQuadri
        LibbreFtQuadri_To_TonnMetriQuadri
        LibbreFtQuadri_To_NewtCentimetriQuadri
        LibbreFtQuadri_To_NewtMetriQuadri
        LibbreFtQuadri_To_KNewCentimetriQuadri
        LibbreFtQuadri_To_KNewMetriQuadri
        LibbreFtQuadri_To_MNewCentimetriQuadri
        LibbreFtQuadri_To_MNewMetriQuadri
        LibbreFtQuadri_To_Pascal
        LibbreFtQuadri_To_KPascal
        LibbreFtQuadri_To_MPascal
        LibbreFtQuadri_To_Atmosfera
        LibbreFtQuadri_To_LibbreFtQuadri
        LibbreFtQuadri_To_LibbreIncQuadri
        LibbreFtQuadri_To_daN
        LibbreIncQuadri_To_KgCentimetriQuadri
        LibbreIncQuadri_To_KgMetriQuadri
        LibbreIncQuadri_To_TonnCentimetriQuadri
        LibbreIncQuadri_To_TonnMetriQuadri
        LibbreIncQuadri_To_NewtCentimetriQuadri
        LibbreIncQuadri_To_NewtMetriQuadri
        LibbreIncQuadri_To_KNewCentimetriQuadri
        LibbreIncQuadri_To_KNewMetriQuadri
        LibbreIncQuadri_To_MNewCentimetriQuadri
        LibbreIncQuadri_To_MNewMetriQuadri
        LibbreIncQuadri_To_Pascal
        LibbreIncQuadri_To_KPascal
        LibbreIncQuadri_To_MPascal
        LibbreIncQuadri_To_Atmosfera
        LibbreIncQuadri_To_LibbreFtQuadri
        LibbreIncQuadri_To_LibbreIncQuadri
        LibbreIncQuadri_To_daN
        daN_To_KgCentimetriQuadri
        daN_To_KgMetriQuadri
        daN_To_TonnCentimetriQuadri
        daN_To_TonnMetriQuadri
        daN_To_NewtCentimetriQuadri
        daN_To_NewtMetriQuadri
        daN_To_KNewCentimetriQuadri
        daN_To_KNewMetriQuadri
        daN_To_MNewCentimetriQuadri
        daN_To_MNewMetriQuadri
        daN_To_Pascal
        daN_To_KPascal
        daN_To_MPascal
        daN_To_Atmosfera
        daN_To_LibbreFtQuadri
        daN_To_LibbreIncQuadri
        daN_To_daN
    End Enum

    ''' <summary>
    ''' Twenty-five members over five area units with source major, so each value equals 5 × source
    ''' index + target index. For example, PiediQuadri (4) to PolliciQuadri (3) gives 23.
    ''' </summary>
    Public Enum sdConversionTypeSurface
        MillimetriQuadri_To_MillimetriQuadri
        MillimetriQuadri_To_CentimetriQuadri
        MillimetriQuadri_To_MetriQuadri
        MillimetriQuadri_To_PolliciQuadri
        MillimetriQuadri_To_PiediQuadri
        CentimetriQuadri_To_MillimetriQuadri
        CentimetriQuadri_To_CentimetriQuadri
        CentimetriQuadri_To_MetriQuadri
        CentimetriQuadri_To_PolliciQuadri
        CentimetriQuadri_To_PiediQuadri
        MetriQuadri_To_MillimetriQuadri
        MetriQuadri_To_CentimetriQuadri
        MetriQuadri_To_MetriQuadri
        MetriQuadri_To_PolliciQuadri
        MetriQuadri_To_PiediQuadri
        PolliciQuadri_To_MillimetriQuadri
        PolliciQuadri_To_CentimetriQuadri
        PolliciQuadri_To_MetriQuadri
        PolliciQuadri_To_PolliciQuadri
        PolliciQuadri_To_PiediQuadri
        PiediQuadri_To_MillimetriQuadri
        PiediQuadri_To_CentimetriQuadri
        PiediQuadri_To_MetriQuadri
        PiediQuadri_To_PolliciQuadri
        PiediQuadri_To_PiediQuadri
    End Enum

    ''' <summary>
    ''' Twenty-five members over five volume units, laid out the same way as the surface enum. For
    ''' example, PolliciCubi (3) to PiediCubi (4) gives 5 × 3 + 4 = 19.
    ''' </summary>
    Public Enum sdConversionTypeVolume
        MillimetriCubi_To_MillimetriCubi
        MillimetriCubi_To_CentimetriCubi
        MillimetriCubi_To_MetriCubi
        MillimetriCubi_To_PolliciCubi
        MillimetriCubi_To_PiediCubi
        CentimetriCubi_To_MillimetriCubi
        CentimetriCubi_To_CentimetriCubi
        CentimetriCubi_To_MetriCubi
        CentimetriCubi_To_PolliciCubi
        CentimetriCubi_To_PiediCubi
        MetriCubi_To_MillimetriCubi
        MetriCubi_To_CentimetriCubi
        MetriCubi_To_MetriCubi
        MetriCubi_To_PolliciCubi
        MetriCubi_To_PiediCubi
        PolliciCubi_To_MillimetriCubi
        PolliciCubi_To_CentimetriCubi
        PolliciCubi_To_MetriCubi
        PolliciCubi_To_PolliciCubi
        PolliciCubi_To_PiediCubi
        PiediCubi_To_MillimetriCubi
        PiediCubi_To_CentimetriCubi
        PiediCubi_To_MetriCubi
        PiediCubi_To_PolliciCubi
        PiediCubi_To_PiediCubi
    End Enum

    ''' <summary>
    ''' 196 members over 14 units with source major, so each value equals 14 × source index + target
    ''' index. For example, TonnMetriCubo (5) to LibbreFtCubo (13) gives 5 × 14 + 13 = 83. Adding a
    ''' unit renumbers almost every member.
    ''' </summary>
    Public Enum sdConversionTypeWeigth
        GrammiCentimetriCubo_To_GrammiCentimetriCubo
        GrammiCentimetriCubo_To_GrammiMetriCubo
        GrammiCentimetriCubo_To_KgCentimetriCubo
        GrammiCentimetriCubo_To_KgMetriCubo
        GrammiCentimetriCubo_To_TonnCentimetriCubo
        GrammiCentimetriCubo_To_TonnMetriCubo
        GrammiCentimetriCubo_To_NewtCentimetriCubo
        GrammiCentimetriCubo_To_NewtMetriCubo
        GrammiCentimetriCubo_To_KNewCentimetriCubo
        GrammiCentimetriCubo_To_KNewMetriCubo
        GrammiCentimetriCubo_To_MNewCentimetriCubo
        GrammiCentimetriCubo_To_MNewMetriCubo
        GrammiCentimetriCubo_To_LibbreIncCubo
        GrammiCentimetriCubo_To_LibbreFtCubo
        GrammiMetriCubo_To_GrammiCentimetriCubo
        GrammiMetriCubo_To_GrammiMetriCubo
        GrammiMetriCubo_To_KgCentimetriCubo
        GrammiMetriCubo_To_KgMetriCubo
        GrammiMetriCubo_To_TonnCentimetriCubo
        GrammiMetriCubo_To_TonnMetriCubo
        GrammiMetriCubo_To_NewtCentimetriCubo
        GrammiMetriCubo_To_NewtMetriCubo
        GrammiMetriCubo_To_KNewCentimetriCubo
        GrammiMetriCubo_To_KNewMetriCubo
        GrammiMetriCubo_To_MNewCentimetriCubo
        GrammiMetriCubo_To_MNewMetriCubo
        GrammiMetriCubo_To_LibbreIncCubo
        GrammiMetriCubo_To_LibbreFtCubo
        KgCentimetriCubo_To_GrammiCentimetriCubo
        KgCentimetriCubo_To_GrammiMetriCubo
        KgCentimetriCubo_To_KgCentimetriCubo
        KgCentimetriCubo_To_KgMetriCubo
        KgCentimetriCubo_To_TonnCentimetriCubo
        KgCentimetriCubo_To_TonnMetriCubo
        KgCentimetriCubo_To_NewtCentimetriCubo
        KgCentimetriCubo_To_NewtMetriCubo
        KgCentimetriCubo_To_KNewCentimetriCubo
        KgCentimetriCubo_To_KNewMetriCubo
        KgCentimetriCubo_To_MNewCentimetriCubo
        KgCentimetriCubo_To_MNewMetriCubo
        KgCentimetriCubo_To_LibbreIncCubo
        KgCentimetriCubo_To_LibbreFtCubo
        KgMetriCubo_To_GrammiCentimetriCubo
        KgMetriCubo_To_GrammiMetriCubo
        KgMetriCubo_To_KgCentimetriCubo
        KgMetriCubo_To_KgMetriCubo
        KgMetriCubo_To_TonnCentimetriCubo
        KgMetriCubo_To_TonnMetriCubo
        KgMetriCubo_To_NewtCentimetriCubo
        KgMetriCubo_To_NewtMetriCubo
        KgMetriCubo_To_KNewCentimetriCubo
        KgMetriCubo_To_KNewMetriCubo
        KgMetriCubo_To_MNewCentimetriCubo
        KgMetriCubo_To_MNewMetriCubo
        KgMetriCubo_To_LibbreIncCubo
        KgMetriCubo_To_LibbreFtCubo
        TonnCentimetriCubo_To_GrammiCentimetriCubo
        TonnCentimetriCubo_To_GrammiMetriCubo
        TonnCentimetriCubo_To_KgCentimetriCubo
        TonnCentimetriCubo_To_KgMetriCubo
        TonnCentimetriCubo_To_TonnCentimetriCubo
        TonnCentimetriCubo_To_TonnMetriCubo
        TonnCentimetriCubo_To_NewtCentimetriCubo
        TonnCentimetriCubo_To_NewtMetriCubo
        TonnCentimetriCubo_To_KNewCentimetriCubo
        TonnCentimetriCubo_To_KNewMetriCubo
        TonnCentimetriCubo_To_MNewCentimetriCubo
        TonnCentimetriCubo_To_MNewMetriCubo
        TonnCentimetriCubo_To_LibbreIncCubo
        TonnCentimetriCubo_To_LibbreFtCubo
        TonnMetriCubo_To_GrammiCentimetriCubo
        TonnMetriCubo_To_GrammiMetriCubo
        TonnMetriCubo_To_KgCentimetriCubo
        TonnMetriCubo_To_KgMetriCubo
        TonnMetriCubo_To_TonnCentimetriCubo
        TonnMetriCubo_To_TonnMetriCubo
        TonnMetriCubo_To_NewtCentimetriCubo
        TonnMetriCubo_To_NewtMetriCubo
        TonnMetriCubo_To_KNewCentimetriCubo
        TonnMetriCubo_To_KNewMetriCubo
        TonnMetriCubo_To_MNewCentimetriCubo
        TonnMetriCubo_To_MNewMetriCubo
        TonnMetriCubo_To_LibbreIncCubo
        TonnMetriCubo_To_LibbreFtCubo
        NewtCentimetriCubo_To_GrammiCentimetriCubo
        NewtCentimetriCubo_To_GrammiMetriCubo
        NewtCentimetriCubo_To_KgCentimetriCubo
        NewtCentimetriCubo_To_KgMetriCubo
        NewtCentimetriCubo_To_TonnCentimetriCubo
        NewtCentimetriCubo_To_TonnMetriCubo
        NewtCentimetriCubo_To_NewtCentimetriCubo
        NewtCentimetriCubo_To_NewtMetriCubo
        NewtCentimetriCubo_To_KNewCentimetriCubo
        NewtCentimetriCubo_To_KNewMetriCubo
        NewtCentimetriCubo_To_MNewCentimetriCubo
        NewtCentimetriCubo_To_MNewMetriCubo
        NewtCentimetriCubo_To_LibbreIncCubo
        NewtCentimetriCubo_To_LibbreFtCubo
        NewtMetriCubo_To_GrammiCentimetriCubo
        NewtMetriCubo_To_GrammiMetriCubo
        NewtMetriCubo_To_KgCentimetriCubo
        NewtMetriCubo_To_KgMetriCubo
        NewtMetriCubo_To_TonnCentimetriCubo
        NewtMetriCubo_To_TonnMetriCubo
        NewtMetriCubo_To_NewtCentimetriCubo
        NewtMetriCubo_To_NewtMetriCubo
        NewtMetriCubo_To_KNewCentimetriCubo
        NewtMetriCubo_To_KNewMetriCubo
        NewtMetriCubo_To_MNewCentimetriCubo
        NewtMetriCubo_To_MNewMetriCubo
        NewtMetriCubo_To_LibbreIncCubo
        NewtMetriCubo_To_LibbreFtCubo
        KNewCentimetriCubo_To_GrammiCentimetriCubo
        KNewCentimetriCubo_To_GrammiMetriCubo
        KNewCentimetriCubo_To_KgCentimetriCubo
        KNewCentimetriCubo_To_KgMetriCubo
        KNewCentimetriCubo_To_TonnCentimetriCubo
        KNewCentimetriCubo_To_TonnMetriCubo
        KNewCentimetriCubo_To_NewtCentimetriCubo
        KNewCentimetriCubo_To_NewtMetriCubo
        KNewCentimetriCubo_To_KNewCentimetriCubo
        KNewCentimetriCubo_To_KNewMetriCubo
        KNewCentimetriCubo_To_MNewCentimetriCubo
        KNewCentimetriCubo_To_MNewMetriCubo
        KNewCentimetriCubo_To_LibbreIncCubo
        KNewCentimetriCubo_To_LibbreFtCubo
        KNewMetriCubo_To_GrammiCentimetriCubo
        KNewMetriCubo_To_GrammiMetriCubo
        KNewMetriCubo_To_KgCentimetriCubo
        KNewMetriCubo_To_KgMetriCubo
        KNewMetriCubo_To_TonnCentimetriCubo
        KNewMetriCubo_To_TonnMetriCubo
        KNewMetriCubo_To_NewtCentimetriCubo
        KNewMetriCubo_To_NewtMetriCubo
        KNewMetriCubo_To_KNewCentimetriCubo
        KNewMetriCubo_To_KNewMetriCubo
        KNewMetriCubo_To_MNewCentimetriCubo
        KNewMetriCubo_To_MNewMetriCubo
        KNewMetriCubo_To_LibbreIncCubo
        KNewMetriCubo_To_LibbreFtCubo
        MNewCentimetriCubo_To_GrammiCentimetriCubo
        MNewCentimetriCubo_To_GrammiMetriCubo
        MNewCentimetriCubo_To_KgCentimetriCubo
        MNewCentimetriCubo_To_KgMetriCubo
        MNewCentimetriCubo_To_TonnCentimetriCubo
        MNewCentimetriCubo_To_TonnMetriCubo
        MNewCentimetriCubo_To_NewtCentimetriCubo
        MNewCentimetriCubo_To_NewtMetriCubo
        MNewCentimetriCubo_To_KNewCentimetriCubo
        MNewCentimetriCubo_To_KNewMetriCubo
        MNewCentimetriCubo_To_MNewCentimetriCubo
        MNewCentimetriCubo_To_MNewMetriCubo
        MNewCentimetriCubo_To_LibbreIncCubo
        MNewCentimetriCubo_To_LibbreFtCubo
        MNewMetriCubo_To_GrammiCentimetriCubo
        MNewMetriCubo_To_GrammiMetriCubo
        MNewMetriCubo_To_KgCentimetriCubo
        MNewMetriCubo_To_KgMetriCubo
        MNewMetriCubo_To_TonnCentimetriCubo
        MNewMetriCubo_To_TonnMetriCubo
        MNewMetriCubo_To_NewtCentimetriCubo
        MNewMetriCubo_To_NewtMetriCubo
        MNewMetriCubo_To_KNewCentimetriCubo
        MNewMetriCubo_To_KNewMetriCubo
        MNewMetriCubo_To_MNewCentimetriCubo
        MNewMetriCubo_To_MNewMetriCubo
        MNewMetriCubo_To_LibbreIncCubo
        MNewMetriCubo_To_LibbreFtCubo
        LibbreIncCubo_To_GrammiCentimetriCubo
        LibbreIncCubo_To_GrammiMetriCubo
        LibbreIncCubo_To_KgCentimetriCubo
        LibbreIncCubo_To_KgMetriCubo
        LibbreIncCubo_To_TonnCentimetriCubo
        LibbreIncCubo_To_TonnMetriCubo
        LibbreIncCubo_To_NewtCentimetriCubo
        LibbreIncCubo_To_NewtMetriCubo
        LibbreIncCubo_To_KNewCentimetriCubo
        LibbreIncCubo_To_KNewMetriCubo
        LibbreIncCubo_To_MNewCentimetriCubo
        LibbreIncCubo_To_MNewMetriCubo
        LibbreIncCubo_To_LibbreIncCubo
        LibbreIncCubo_To_LibbreFtCubo
        LibbreFtCubo_To_GrammiCentimetriCubo
        LibbreFtCubo_To_GrammiMetriCubo
        LibbreFtCubo_To_KgCentimetriCubo
        LibbreFtCubo_To_KgMetriCubo
        LibbreFtCubo_To_TonnCentimetriCubo
        LibbreFtCubo_To_TonnMetriCubo
        LibbreFtCubo_To_NewtCentimetriCubo
        LibbreFtCubo_To_NewtMetriCubo
        LibbreFtCubo_To_KNewCentimetriCubo
        LibbreFtCubo_To_KNewMetriCubo
        LibbreFtCubo_To_MNewCentimetriCubo
        LibbreFtCubo_To_MNewMetriCubo
        LibbreFtCubo_To_LibbreIncCubo
        LibbreFtCubo_To_LibbreFtCubo
    End Enum

End Class
