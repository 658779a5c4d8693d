Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' Map screens of 001; no WebView2 runtime here, so the map area shows its notice.
Public Class MapTests

    ' Form_DatiGenerali writes "lat;long"; Main_Mod's readers, Form_Mappa and the reopened screen read the same
    ' point back, and Form_ProvaContinuo's "lat, long" reaches Form_Mappa too.
    <Fact>
    Public Sub LatLongWrittenByGeneralDataIsReadBackByEveryReader()
        Main_Mod.DatiG = New Main_Mod.DatiGenerali With {.Zona = "Milano"}
        Using dg As New Form_DatiGenerali
            dg.Show() : dg.Check_GeneraMappa.Checked = False
            dg.TextWGS84Lat.Text = "45.4642" : dg.TextWGS84Long.Text = "9.19"
            dg.bOk.PerformClick()
        End Using
        Assert.Equal({45.4642, 9.19}, {Main_Mod.DatiG.GetLatitude(), Main_Mod.DatiG.GetLongitude()})
        Using m As New Form_Mappa(Main_Mod.DatiG.Zona, Main_Mod.DatiG.LatLong, ""), dg As New Form_DatiGenerali, c As New Form_Mappa("45.4642, 9.19")
            Assert.Equal({"45.4642", "9.19"}, {m.Lat, m.Longit})
            Assert.Equal({"45.4642", "9.19"}, {dg.TextWGS84Lat.Text, dg.TextWGS84Long.Text})
            Assert.Equal({"45.4642", "9.19"}, {c.Lat, c.Longit})
        End Using
    End Sub

    ' The page's click message goes through the control's handler into the boxes; OK (a shown form's button) returns it.
    <Fact>
    Public Sub MapClickFillsFormMappaAndOkReturnsIt()
        Using m As New Form_Mappa("Milano", "41.9;12.5", "")
            m.WebBrowser1.GestisciMessaggio("{""lat"":45.4642,""lng"":9.19}")
            Assert.Equal({"45.4642", "9.19"}, {m.TextWGS84Lat.Text, m.TextWGS84Long.Text})
            m.Show() : m.bOk.PerformClick()
            Assert.Equal({"45.4642", "9.19", "Milano"}, {m.Lat, m.Longit, m.Zona})
        End Using
    End Sub

    ' Without the runtime the raster-map window opens and closes itself with no picture.
    <Fact>
    Public Sub AutomaticMapClosesWithoutPictureWhenBrowserIsMissing()
        Using f As New Form_CreazioneAutomaticaMappa("45.4642", "9.19", 18.7F)
            f.ShowDialog()
            Assert.Null(f.Image)
        End Using
    End Sub

End Class
