Imports System.Math
Imports CoordinateSharp
Module Module_Geolocalizzazione
    ''' <summary>
    ''' Converte i valori in UTM
    ''' Nota: essendo coordinate metriche, ovvero "pixel", non servono le lat e long ma è possibile comunque ricostruire la griglia metrica dalla struttura/classe UniversalTransverseMercator
    ''' </summary>
    ''' <param name="latitude">Latitudine</param>
    ''' <param name="longitude">Longitudine</param>
    ''' <returns>Easting/Northing - Zone</returns>
    Public Function WGS84_to_UTM(latitude As Double, longitude As Double) As UniversalTransverseMercator
        ' CoordinateSharp derives the UTM zone from the point itself.
        Return New Coordinate(latitude, longitude).UTM
    End Function

    ''' MAP###CONV##TRANS###
    Public Function UTM_to_WGS84(zone As String, x As Double, y As Double) As Coordinate
        Return UniversalTransverseMercator.ConvertUTMtoLatLong(New UniversalTransverseMercator(zone, x, y))
    End Function

    Public Function CalcolaZoomBing(latitudineCentrale As Double, dimensioneControlloPixel As Integer, latoAreaMetri As Double) As Double
        ' Metres per pixel at zoom 0, which shrinks with the cosine of the latitude.
        Dim metriPerPixel As Double = 156543.0339296875 * Cos(latitudineCentrale * PI / 180)
        ' Despite its name, this holds metres per pixel: for example, a 1000 m side over 500 px
        ' gives 2.
        Dim pixelPerMetro As Double = latoAreaMetri / dimensioneControlloPixel
        ' Each zoom level halves the metres per pixel. At the equator with 2 m/px, log2(156543 /
        ' 2) is about 16.26.
        Dim zoom As Double = Log(metriPerPixel / pixelPerMetro) / Log(2)
        ' The result stays fractional and is clamped to 0..20. A zero area side gives an infinite
        ' ratio and therefore 20.
        Return Max(0, Min(20, zoom))

    End Function

    '#MAP FUNC CONV
    ''' <summary>
    ''' Converte le coordinate da coordinate CAD a latitudine e longitudine.
    ''' </summary>
    ''' <param name="xcad">Coordinate x in cad</param>
    ''' <param name="ycad">Coordinate y in cad</param>
    ''' <param name="zcad">Coordinate z in cad / quota</param>
    ''' <returns>Array contenente latitudine, longitudine e quota</returns>
    Friend Function CadCoordToWGS84(xcad As Double, ycad As Double, zcad As Double) As Double()
        ' An origin of exactly 0,0 counts as no georeference, so latitude and longitude come back
        ' as zero and z is kept.
        If DatiG.GetLatitude = 0 And DatiG.GetLongitude = 0 Then Return {0, 0, zcad}
        ' CAD x and y are metre offsets from the UTM position of the DatiG origin.
        Dim baseut As UniversalTransverseMercator = WGS84_to_UTM(DatiG.GetLatitude, DatiG.GetLongitude)
        Dim easting As Double = xcad + baseut.Easting
        Dim northing As Double = ycad + baseut.Northing
        ' The zone comes from DatiG.GetUTMZone, so the offsets are read in that zone.
        Dim coord As Coordinate = UTM_to_WGS84(DatiG.GetUTMZone, easting, northing)
        Return {coord.Latitude.DecimalDegree, coord.Longitude.DecimalDegree, zcad}
    End Function

    ''' <summary>
    ''' Converte le coordinate da latitudine e longitudine a coordinate CAD.
    ''' </summary>
    ''' <param name="latcad">Latitudine</param>
    ''' <param name="longcad">Longitudine</param>
    ''' <param name="quotacad">Quota</param>
    ''' <returns>Array contenente coordinate x, y e quota</returns>
    Friend Function WGS84ToCadCoord(latcad As Double, longcad As Double, quotacad As Double) As Double()
        'Da WGS84 (4326) a cad
        ' This is the inverse of CadCoordToWGS84. Here, a 0,0 origin is converted like any other
        ' point.
        Dim baseut As UniversalTransverseMercator = WGS84_to_UTM(DatiG.GetLatitude, DatiG.GetLongitude)
        ' The point is projected in the origin's UTM zone so both eastings share one grid.
        Dim coordPunto As New Coordinate(latcad, longcad)
        coordPunto.Lock_UTM_MGRS_Zone(baseut.LongZone)
        Dim baseut2 As UniversalTransverseMercator = coordPunto.UTM
        ' Rounding to 2 decimals keeps centimetres, so a round trip can shift a point by up to
        ' 0.005 m.
        Dim xcad As Double = Math.Round(baseut2.Easting - baseut.Easting, 2)
        Dim ycad As Double = Math.Round(baseut2.Northing - baseut.Northing, 2)
        Return {xcad, ycad, quotacad}
    End Function


End Module
