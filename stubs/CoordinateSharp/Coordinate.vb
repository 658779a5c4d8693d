' Stand-in for the CoordinateSharp library: a WGS84 point and its UTM position (transverse Mercator
' series of the USGS/Snyder formulas, zone numbers with the Norway/Svalbard exceptions, latitude bands C..X).
Imports System.Math

Namespace CoordinateSharp

    Public Class CoordinatePart
        Public Sub New(value As Double)
            DecimalDegree = value
        End Sub
        Public ReadOnly Property DecimalDegree As Double
    End Class

    Public Class Coordinate
        Public Sub New(lat As Double, longi As Double)
            Latitude = New CoordinatePart(lat)
            Longitude = New CoordinatePart(longi)
        End Sub
        Public ReadOnly Property Latitude As CoordinatePart
        Public ReadOnly Property Longitude As CoordinatePart
        Private _lockedZone As Integer

        ''' <summary>Makes UTM use zone 1..60 instead of the point's own zone; False (and no lock) for any other number.</summary>
        Public Function Lock_UTM_MGRS_Zone(zoneNumber As Integer) As Boolean
            If zoneNumber < 1 OrElse zoneNumber > 60 Then Return False
            _lockedZone = zoneNumber
            Return True
        End Function

        Public ReadOnly Property UTM As UniversalTransverseMercator
            Get
                Return UniversalTransverseMercator.FromLatLong(Latitude.DecimalDegree, Longitude.DecimalDegree, _lockedZone)
            End Get
        End Property
    End Class

    Public Class UniversalTransverseMercator
        Private Const A As Double = 6378137.0, F As Double = 1 / 298.257223563, K0 As Double = 0.9996
        Private Const E2 As Double = F * (2 - F)
        Private Const EP2 As Double = E2 / (1 - E2)
        Private Const Bands As String = "CDEFGHJKLMNPQRSTUVWX"

        Public Sub New(gridZone As String, easting As Double, northing As Double)
            Dim z As String = gridZone.Trim()
            Dim i As Integer = 0
            While i < z.Length AndAlso Char.IsDigit(z(i))
                i += 1
            End While
            If i = 0 OrElse i = z.Length Then Throw New FormatException("UTM grid zone: " & gridZone)
            LongZone = Integer.Parse(z.Substring(0, i))
            LatZone = z.Substring(i, 1).ToUpperInvariant()
            If LongZone < 1 OrElse LongZone > 60 OrElse Bands.IndexOf(LatZone) < 0 Then Throw New FormatException("UTM grid zone: " & gridZone)
            Me.Easting = easting
            Me.Northing = northing
        End Sub

        Public ReadOnly Property LongZone As Integer
        Public ReadOnly Property LatZone As String
        Public ReadOnly Property Easting As Double
        Public ReadOnly Property Northing As Double

        ' Meridian arc length from the equator to latitude phi (radians).
        Private Shared Function Arc(phi As Double) As Double
            Dim e4 As Double = E2 * E2, e6 As Double = e4 * E2
            Return A * ((1 - E2 / 4 - 3 * e4 / 64 - 5 * e6 / 256) * phi - (3 * E2 / 8 + 3 * e4 / 32 + 45 * e6 / 1024) * Sin(2 * phi) +
                        (15 * e4 / 256 + 45 * e6 / 1024) * Sin(4 * phi) - 35 * e6 / 3072 * Sin(6 * phi))
        End Function

        ' lockedZone 1..60 projects in that zone; 0 takes the point's own zone.
        Friend Shared Function FromLatLong(lat As Double, lon As Double, Optional lockedZone As Integer = 0) As UniversalTransverseMercator
            If lat < -80 OrElse lat > 84 Then Throw New ArgumentOutOfRangeException(NameOf(lat), "UTM covers latitudes -80..84")
            lon = ((lon + 180) Mod 360 + 360) Mod 360 - 180
            Dim zone As Integer = CInt(Floor((lon + 180) / 6)) + 1
            If zone > 60 Then zone = 60
            If lat >= 56 AndAlso lat < 64 AndAlso lon >= 3 AndAlso lon < 12 Then zone = 32
            If lat >= 72 Then
                If lon >= 0 AndAlso lon < 9 Then
                    zone = 31
                ElseIf lon >= 9 AndAlso lon < 21 Then
                    zone = 33
                ElseIf lon >= 21 AndAlso lon < 33 Then
                    zone = 35
                ElseIf lon >= 33 AndAlso lon < 42 Then
                    zone = 37
                End If
            End If
            If lockedZone > 0 Then zone = lockedZone
            Dim band As Char = Bands(Min(19, CInt(Floor((lat + 80) / 8))))
            Dim phi As Double = lat * PI / 180, dl As Double = (((lon - (zone * 6 - 183)) Mod 360 + 540) Mod 360 - 180) * PI / 180
            Dim n As Double = A / Sqrt(1 - E2 * Sin(phi) ^ 2), t As Double = Tan(phi) ^ 2, c As Double = EP2 * Cos(phi) ^ 2
            Dim q As Double = dl * Cos(phi)
            Dim x As Double = K0 * n * (q + (1 - t + c) * q ^ 3 / 6 + (5 - 18 * t + t * t + 72 * c - 58 * EP2) * q ^ 5 / 120) + 500000
            Dim y As Double = K0 * (Arc(phi) + n * Tan(phi) * (q * q / 2 + (5 - t + 9 * c + 4 * c * c) * q ^ 4 / 24 +
                                    (61 - 58 * t + t * t + 600 * c - 330 * EP2) * q ^ 6 / 720))
            If lat < 0 Then y += 10000000
            Return New UniversalTransverseMercator(zone & band, x, y)
        End Function

        Public Shared Function ConvertUTMtoLatLong(utm As UniversalTransverseMercator) As Coordinate
            Dim y As Double = utm.Northing
            If utm.LatZone < "N" Then y -= 10000000
            Dim mu As Double = y / K0 / (A * (1 - E2 / 4 - 3 * E2 * E2 / 64 - 5 * E2 ^ 3 / 256))
            Dim e1 As Double = (1 - Sqrt(1 - E2)) / (1 + Sqrt(1 - E2))
            Dim phi1 As Double = mu + (3 * e1 / 2 - 27 * e1 ^ 3 / 32) * Sin(2 * mu) + (21 * e1 * e1 / 16 - 55 * e1 ^ 4 / 32) * Sin(4 * mu) +
                                 151 * e1 ^ 3 / 96 * Sin(6 * mu) + 1097 * e1 ^ 4 / 512 * Sin(8 * mu)
            Dim n As Double = A / Sqrt(1 - E2 * Sin(phi1) ^ 2), t As Double = Tan(phi1) ^ 2, c As Double = EP2 * Cos(phi1) ^ 2
            Dim r As Double = A * (1 - E2) / (1 - E2 * Sin(phi1) ^ 2) ^ 1.5
            Dim d As Double = (utm.Easting - 500000) / (n * K0)
            Dim lat As Double = phi1 - n * Tan(phi1) / r * (d * d / 2 - (5 + 3 * t + 10 * c - 4 * c * c - 9 * EP2) * d ^ 4 / 24 +
                                (61 + 90 * t + 298 * c + 45 * t * t - 252 * EP2 - 3 * c * c) * d ^ 6 / 720)
            Dim lon As Double = (d - (1 + 2 * t + c) * d ^ 3 / 6 + (5 - 2 * c + 28 * t - 3 * c * c + 8 * EP2 + 24 * t * t) * d ^ 5 / 120) / Cos(phi1)
            Return New Coordinate(lat * 180 / PI, (utm.LongZone * 6 - 183) + lon * 180 / PI)
        End Function
    End Class

End Namespace
