Imports System.IO
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms

Public Class Form_CreazioneAutomaticaMappa

    Private WithEvents WebView As Microsoft.Web.WebView2.WinForms.WebView2

    Dim Lat As String
    Dim Lon As String
    Dim Zoom As Single
    Dim LatoInPixel As Integer
    Public Const HtmlGap As Integer = 200

    Public Property Image As Bitmap

    Private Const MAP_HOST As String = "gsmap.local"
    Private Const MAP_FILE As String = "static-map.html"

    Public Sub New(lat As String, lon As String, zoom As Single, Optional latoInPixel As Integer = 800)

        InitializeComponent()

        Translate_TranslateForm(Me)

        Me.Lat = lat.Replace(".", ",")
        Me.Lon = lon.Replace(".", ",")
        Me.Zoom = zoom

        Me.LatoInPixel = latoInPixel

        ' Crea il controllo WebView2
        WebView = New Microsoft.Web.WebView2.WinForms.WebView2()
        WebView.Dock = DockStyle.None
        ' The control stays visible but off-screen so that it still renders.
        WebView.Location = New Point(-5000, -5000) ' fuori schermo
        ' The page places the map inside a margin of HtmlGap on each side, so the control is two
        ' gaps larger than the map, e.g. 800 gives 1200x1200.
        WebView.Size = New Size(latoInPixel + 400, latoInPixel + 400)
        ' Configura la cartella dei dati WebView2
        Dormeto.WebBrowser.GSControlWebBrowser.ConfiguraUserDataFolder(WebView)

        ' Aggiungi il controllo al form e rendilo visibile (ma fuori schermo)
        Me.Controls.Add(WebView)
        WebView.Visible = True

    End Sub

    ''' <summary>
    ''' Scales Image by its width to a nuovoLato square and centres it vertically, e.g. 800x600 to
    ''' 400 gives 400x300 at offset (0,50). Image must be set, and the old bitmap is disposed.
    ''' </summary>
    Friend Sub CropImage(ByVal nuovoLato As Integer)

        Dim newImage = New Bitmap(nuovoLato, nuovoLato)

        ' Ora ridimensiona il canvas per ottenere un'immagine quadrata
        Dim rapporto = CSng(nuovoLato / Image.Width)

        Using Canvas = Graphics.FromImage(newImage)
            Canvas.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            Canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' Calcola le dimensioni proporzionali
            Dim width = CInt(Image.Width * rapporto)
            Dim height = CInt(Image.Height * rapporto)
            ' Calcola lo spazio necessario per centrare l'immagine nel canvas
            Dim spazioX = CInt(nuovoLato - width) \ 2
            Dim spazioY = CInt(nuovoLato - height) \ 2
            ' Disegna l'immagine nell'area focale
            Canvas.DrawImage(Image, spazioX, spazioY, width, height)
        End Using

        Image.Dispose()

        Image = newImage
    End Sub

    Private Async Sub Form_CreazioneAutomaticaMappa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Assicurati che CoreWebView2 sia inizializzato
            Await WebView.EnsureCoreWebView2Async(Nothing)

            ' Mappa un host virtuale sulla cartella Data
            ' Evitiamo il passaggio su file:// per non essere bloccati da eventuali policy GPO/antivirus
            Dim dataDir As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
            Try
                WebView.CoreWebView2.SetVirtualHostNameToFolderMapping(MAP_HOST, dataDir, CoreWebView2HostResourceAccessKind.Allow)
            Catch
            End Try
            ' The handler is attached before navigation so the completion message cannot arrive
            ' unheard.
            AddHandler WebView.CoreWebView2.WebMessageReceived, AddressOf OnWebMessageReceived

            ' Carica l'HTML tramite l'host virtuale
            Dim zoomStr As String = Me.Zoom.ToString.Replace(",", ".")
            Dim url As String = $"https://{MAP_HOST}/{MAP_FILE}?useMapTiler=1&lat={Me.Lat}&lng={Me.Lon}&z={zoomStr}"
            WebView.CoreWebView2.Navigate(url)
        Catch ex As Exception
            Console.WriteLine("Errore nel caricare l'HTML: " & ex.Message)
            ' Image stays unset when loading fails.
            Me.Close()
        End Try
    End Sub

    Private _captureDone As Boolean = False

    Private Async Sub OnWebMessageReceived(sender As Object, e As CoreWebView2WebMessageReceivedEventArgs)
        ' Evita doppie chiamate
        If _captureDone Then Exit Sub
        Dim msg As String = ""
        Try
            msg = e.TryGetWebMessageAsString()
        Catch
            Exit Sub
        End Try
        ' Attende il segnale di fine rendering
        If Not String.IsNullOrEmpty(msg) AndAlso msg.Contains("RENDER_COMPLETE") Then
            ' The flag is set before the await, so messages that arrive during the capture are
            ' ignored and the capture runs only once.
            _captureDone = True
            Await CaptureAndCloseAsync()
        End If
    End Sub

    Private Async Function CaptureAndCloseAsync() As Task
        Try
            ' Cattura tutta la pagina in memoria (senza salvare sul disco)
            Using memory As New MemoryStream()
                Await WebView.CoreWebView2.CapturePreviewAsync(CoreWebView2CapturePreviewImageFormat.Png, memory)
                memory.Seek(0, SeekOrigin.Begin)
                Using full As New Bitmap(memory)
                    ' If the capture is empty, Image stays as it was, normally Nothing.
                    If full.Width <> 0 AndAlso full.Height <> 0 Then
                        ' L'area utile è centrata: (gap,gap) to (gap+lato, gap+lato)
                        ' Ritagliare quell'area per riempire un bitmap LatoInPixel x LatoInPixel
                        Using cropped As New Bitmap(Me.LatoInPixel, Me.LatoInPixel)
                        Using g As Graphics = Graphics.FromImage(cropped)
                            ' Only the central square from (HtmlGap, HtmlGap) is kept, e.g.
                            ' (200,200) to (1000,1000) for 800 pixels.
                            Dim srcRect As New Rectangle(HtmlGap, HtmlGap, Me.LatoInPixel, Me.LatoInPixel)
                            g.DrawImage(full, New Rectangle(0, 0, Me.LatoInPixel, Me.LatoInPixel), srcRect, GraphicsUnit.Pixel)
                        End Using
                        Using outStream As New MemoryStream()
                            cropped.Save(outStream, Imaging.ImageFormat.Png)
                            outStream.Seek(0, SeekOrigin.Begin)
                            Using loaded = Bitmap.FromStream(outStream)
                                Me.Image = New Bitmap(loaded)
                            End Using
                        End Using
                        End Using
                    End If
                End Using
            End Using
        Catch ex As Exception
            Console.WriteLine("Errore durante cattura/crop: " & ex.Message)
        Finally
            ' Cleanup minimale e chiusura
            Try
                ' This runs on success and on failure, so the form always closes and the caller
                ' must check Image.
                WebView.Dispose()
                Me.Controls.Remove(WebView)
            Catch
            End Try
            Me.Close()
        End Try
    End Function

End Class
