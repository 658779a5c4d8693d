Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit
Imports Dormeto.WebBrowser

Public Class MapControlTests
    ' The page posts {lat, lng}; WebView2 hands it over as this JSON text. Read the same in any culture.
    <Fact>
    Public Sub PageClick_RaisesInfoCoordinate()
        Dim cult = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Using c As New GSControlWebBrowser()
                Dim got As GSControlWebBrowser.EventCoord = Nothing
                AddHandler c.InfoCoordinate, Sub(s, e) got = e
                c.GestisciMessaggio("{""lat"":45.4642,""lng"":9.19}")
                Assert.Equal({45.4642, 9.19}, {got.latitudine, got.longitudine})
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = cult
        End Try
    End Sub

    <Fact>
    Public Sub OtherMessages_AreIgnored()
        Using c As New GSControlWebBrowser()
            Dim n = 0
            AddHandler c.InfoCoordinate, Sub(s, e) n += 1
            For Each msg In {"""RENDER_COMPLETE""", "{""lat"":1}", "not json"}
                c.GestisciMessaggio(msg)
            Next
            Assert.Equal(0, n)
        End Using
    End Sub

    ' No WebView2 runtime here (nor on Mono): the control says so in its area and the form goes on.
    <Fact>
    Public Sub MissingRuntime_ShowsNoticeInsteadOfThrowing()
        Using f As New Form(), c As New GSControlWebBrowser With {.Dock = DockStyle.Fill}
            f.Controls.Add(c)
            f.Show()
            Dim avviso = c.Controls.OfType(Of Label)().Single()
            Dim t = Environment.TickCount
            While Not avviso.Visible AndAlso Environment.TickCount - t < 10000
                Application.DoEvents()
            End While
            Assert.StartsWith("WebView2 Runtime", avviso.Text)
            c.Navigate("45.1, 9.2", True, Nothing, False)
        End Using
    End Sub
End Class
