Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Threading.Tasks

Public Class Form1

    Private Lat As String
    Private Lon As String
    Private Zoom As Single
    Private Lato As Integer
    ''' <summary>
    ''' Offset of the cropped square from the snapshot's top-left corner. With the view sized Lato +
    ''' 400, a gap of 200 leaves equal margins on every side.
    ''' </summary>
    Private Const gap As Integer = 200

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Lat = "41.6580460928630"
        Lon = "12.4768209457397"
        Zoom = 18
        Lato = 800

        If WebView IsNot Nothing Then
            Me.Controls.Remove(WebView)
            WebView.Dispose()
        End If

        WebView = New WebView2()
        WebView.Dock = DockStyle.None               ' lasciamo manuale
        ' Placed far outside the form so the page loads without being seen, while the control
        ' stays visible.
        WebView.Location = New Point(-5000, -5000)   ' nascosto off-screen
        ' With Lato = 800 the view is 1200x1200, so an 800x800 square starting at (200,200) ends
        ' at (1000,1000).
        WebView.Size = New Size(Lato + 400, Lato + 400)

        Me.Controls.Add(WebView)

        WebView.Visible = True

        ' Lat and Lon are strings, so they go into the query exactly as written.
        Dim url As String = String.Format("file://INTERNAL/Map.html?lat={0}&lon={1}&zoom={2}", Lat, Lon, Zoom)
        WebView.Source = New Uri(url)

    End Sub

    Private WithEvents WebView As WebView2

    Private Async Sub WebView_NavigationCompleted(sender As Object, e As CoreWebView2NavigationCompletedEventArgs) _
        Handles WebView.NavigationCompleted

        ' 1. Consideriamo il risultato della navigazione
        If e.IsSuccess Then
            ' Pausa tecnica per permettere alla mappa di completare i "tile"
            Await Task.Delay(2000)

            ' Il CoreWebView2 rende disponibile l'API di script per eseguire JavaScript nella pagina caricata.
            Dim result As String = Await WebView.CoreWebView2.ExecuteScriptAsync("document.readyState")

            ' ExecuteScriptAsync returns a JSON-encoded value, so the expected text includes the
            ' double quotes.
            If result <> """complete""" Then
                MessageBox.Show("Caricamento non completato", "Attenzione")
                WebView.Dispose()
                Me.Controls.Remove(WebView)
                Return
            End If

            Using ms As New MemoryStream()

                ' 2. Il CoreWebView2 espone un metodo asincrono per generare uno snapshot dell'area visibile della pagina,
                '   scrivendo i byte dell'immagine (PNG) in un flusso (Stream) che viene poi trasformato in un oggetto Bitmap.

                Try

                    Await WebView.CoreWebView2.CapturePreviewAsync(
                            CoreWebView2CapturePreviewImageFormat.Png,
                            ms)

                    ' Rewind after the capture has written to the stream, so Bitmap reads from the
                    ' first byte.
                    ms.Seek(0, SeekOrigin.Begin)

                    ' 3. Verifica integrita dell'immagine
                    Using screen As New Bitmap(ms)

                        If screen.Width = 0 OrElse screen.Height = 0 Then
                            MessageBox.Show("Immagine vuota - Finestra di Sistema potrebbe essere troppo piccola", "Attenzione")
                            Return
                        End If

                        ' =========================================
                        ' 4.  CROP AL QUADRATO (800x800) CENTRATO (200,200)
                        ' =========================================

                        Dim crop As New Bitmap(Lato, Lato)
                        Using g As Graphics = Graphics.FromImage(crop)

                            ' This is the middle of the snapshot: 200 pixels are dropped on each
                            ' side when the view is 1200 wide.
                            Dim rectSource As New Rectangle(gap, gap, Lato, Lato)
                            g.DrawImage(screen, New Rectangle(0, 0, Lato, Lato), rectSource, GraphicsUnit.Pixel)

                        End Using

                        ' Invio quadrato reale in clipboard
                        SafeSetImageToClipboard(crop)

                        MessageBox.Show("Immagine copiata negli appunti", "Informazione")

                    End Using

                Catch ex As System.Exception
                    ' Capture and decoding errors stop here, so the view is still disposed below.
                    MessageBox.Show("Errore cattura: " & ex.Message, "Attenzione")
                End Try

            End Using
            ' Rimuoviamo il controllo dal display in modo sicuro
            WebView.Dispose()
            Me.Controls.Remove(WebView)
        Else
            MessageBox.Show("Caricamento fallito", "Attenzione")
            WebView.Dispose()
            Me.Controls.Remove(WebView)
        End If

    End Sub

End Class
