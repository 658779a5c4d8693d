Imports System.IO
Imports System.IO.Compression
Imports System.Net.Http
Imports System.Text.Json

''' <summary>
''' Client di manifest/zip per il mini-updater per-prodotto.
''' Incapsula: base URL e product name. Solo System.Net.Http e
''' System.Text.Json nativi .NET 8.
''' </summary>
Public Class UpdaterClient
    Private ReadOnly _http As HttpClient
    Private ReadOnly _baseUrl As String
    Private ReadOnly _product As String

    ''' <summary>
    ''' Ctor.
    ''' </summary>
    ''' <param name="http">Singleton HttpClient (timeout, proxy, retry
    ''' gestiti dal chiamante).</param>
    ''' <param name="baseUrl">URL base del server di aggiornamento
    ''' (eventuale trailing slash rimosso).</param>
    ''' <param name="product">"Upd8", "Slope", etc.</param>
    Public Sub New(http As HttpClient, baseUrl As String, product As String)
        If http Is Nothing Then Throw New ArgumentNullException(NameOf(http))
        ' A blank base URL (the caller's hidden default) is read from the DORMETO_UPDATE_URL setting.
        If String.IsNullOrWhiteSpace(baseUrl) Then baseUrl = Environment.GetEnvironmentVariable("DORMETO_UPDATE_URL")
        If String.IsNullOrWhiteSpace(baseUrl) Then _
            Throw New ArgumentException("baseUrl required", NameOf(baseUrl))
        If String.IsNullOrWhiteSpace(product) Then _
            Throw New ArgumentException("product required", NameOf(product))
        _http = http
        _baseUrl = baseUrl.TrimEnd("/"c)
        _product = product
    End Sub

    ''' <summary>URL file manifest. Es: <c>.../Upd8_8.25.4.manifest.json</c></summary>
    Public Function ManifestUrl(version As String) As String
        Return $"{_baseUrl}/{_product}_{FileVersionOf(version)}.manifest.json"
    End Function

    ''' <summary>URL zip del prodotto. Es: <c>.../Upd8_8.25.4.zip</c></summary>
    Public Function ZipUrl(version As String) As String
        Return $"{_baseUrl}/{_product}_{FileVersionOf(version)}.zip"
    End Function

    ''' <summary>URL file singolo sotto files/:
    ''' &lt;root&gt;/&lt;Prod&gt;_&lt;Ver&gt;/files/&lt;Path relativo&gt;. Backslash
    ''' convertiti in forward slash.</summary>
    Public Function FileUrl(version As String, relativePath As String) As String
        Dim slashed = relativePath.Replace("\"c, "/"c)
        Return $"{_baseUrl}/{_product}_{FileVersionOf(version)}/files/{slashed}"
    End Function

    ''' <summary>Versione usata negli URL: le prime tre parti della release,
    ''' es. per "8.25.4.5138" e' "8.25.4". Con meno di tre parti la versione
    ''' resta invariata.</summary>
    Private Shared Function FileVersionOf(version As String) As String
        If String.IsNullOrWhiteSpace(version) Then Return version
        Dim parts = version.Split("."c)
        If parts.Length < 3 Then Return version
        Return $"{parts(0)}.{parts(1)}.{parts(2)}"
    End Function

    ''' <summary>
    ''' Scan locale: per ogni file del manifesto, verifica che esista nella
    ''' directory di installazione <c>installDir</c> con lo stesso SHA-256.
    ''' </summary>
    ''' <param name="manifest">Manifesto della nuova versione.</param>
    ''' <param name="installDir">Cartella di installazione. I file mancanti o
    ''' con hash diverso vengono aggiunti al piano.</param>
    ''' <returns>Piano con TotalInstallBytes, TotalDownloadBytes e la lista
    ''' UpdatePlan.FilesToDownload.</returns>
    Public Function PlanUpdate(manifest As UpdateManifest,
                               installDir As String) As UpdatePlan
        If manifest Is Nothing Then Throw New ArgumentNullException(NameOf(manifest))
        If String.IsNullOrWhiteSpace(installDir) Then Throw New ArgumentException("installDir")

        Dim plan As New UpdatePlan With {.TargetVersion = manifest.Version}

        For Each mf In manifest.Files
            plan.TotalInstallBytes += mf.Size

            Dim localPath = Path.Combine(installDir, mf.Path)
            Dim needsDownload As Boolean
            If Not System.IO.File.Exists(localPath) Then
                needsDownload = True
            Else
                needsDownload = Not Hash.EqualsHex(Hash.FileSha256(localPath), mf.Sha256)
            End If

            If needsDownload Then
                plan.FilesToDownload.Add(mf)
                plan.TotalDownloadBytes += mf.Size
            End If
        Next

        Return plan
    End Function

    ''' <summary>
    ''' Scarica lo zip della versione in un file temporaneo, rapporta il
    ''' progresso, verifica lo SHA-256 del manifesto (se presente) e lo estrae
    ''' in <c>stagingDir</c>. La destinazione viene PULITA all'inizio. Lo zip
    ''' temporaneo viene sempre cancellato al termine.
    ''' </summary>
    ''' <param name="manifest">Manifesto canonico. Serve per l'hash dello zip.</param>
    ''' <param name="stagingDir">Cartella di staging temporanea.</param>
    ''' <param name="progress">Ricevitore del progresso; <c>Nothing</c> =
    ''' nessun aggiornamento UI.</param>
    ''' <param name="ct">CancellationToken per interrompere il download.</param>
    ''' <returns>Task che completa quando lo zip e' scaricato, verificato ed
    ''' estratto.</returns>
    Public Async Function DownloadStagingAsync(
            manifest As UpdateManifest,
            stagingDir As String,
            progress As IProgress(Of DownloadProgress),
            ct As Threading.CancellationToken) As Task

        ' Cleanup precedente: rimuove lo staging di un tentativo precedente.
        If Directory.Exists(stagingDir) Then Directory.Delete(stagingDir, True)
        Directory.CreateDirectory(stagingDir)

        ' Lo zip viene scaricato nella cartella temporanea di sistema.
        Dim zipDownloadUrl = ZipUrl(manifest.Version)
        Dim zipLocalPath As String = Path.Combine(Path.GetTempPath(),
            $"{_product}_update_{manifest.Version}.zip")

        Try
            ' Download a blocchi con progress; il totale e' il Content-Length
            ' se presente, altrimenti lo ZipSize del manifesto.
            Using resp = Await _http.GetAsync(zipDownloadUrl, HttpCompletionOption.ResponseHeadersRead,
                                ct).ConfigureAwait(False)
                resp.EnsureSuccessStatusCode()
                Dim totalMfBytes = If(resp.Content.Headers.ContentLength, manifest.ZipSize)

                Using fs As New System.IO.FileStream(zipLocalPath, FileMode.Create,
                                                    FileAccess.Write, FileShare.None)
                    Using s = Await resp.Content.ReadAsStreamAsync().ConfigureAwait(False)
                        Dim buffer(81919) As Byte
                        Dim totalRead As Long = 0
                        Dim actualRead As Integer
                        Do
                            ct.ThrowIfCancellationRequested()
                            actualRead = Await s.ReadAsync(buffer, 0, buffer.Length, ct).ConfigureAwait(False)
                            If actualRead <= 0 Then Exit Do
                            Await fs.WriteAsync(buffer, 0, actualRead, ct).ConfigureAwait(False)
                            totalRead += actualRead
                            If progress IsNot Nothing Then
                                progress.Report(New DownloadProgress With {
                                    .CurrentFile = $"{_product}_{manifest.Version}.zip",
                                    .FilesDone = 0,
                                    .FilesTotal = 1,
                                    .BytesDone = totalRead,
                                    .BytesTotal = totalMfBytes
                                })
                            End If
                        Loop
                    End Using
                End Using
            End Using

            ' Verifica lo SHA-256 dell'intero zip prima di estrarlo.
            If Not String.IsNullOrWhiteSpace(manifest.ZipSha256) Then
                Dim actualZipHash = Hash.FileSha256(zipLocalPath)
                If Not Hash.EqualsHex(actualZipHash, manifest.ZipSha256) Then
                    Throw New InvalidDataException(
                        $"SHA256 mismatch for zip: expected {manifest.ZipSha256}, got {actualZipHash}")
                End If
            End If

            ' Scompatta lo zip nella directory di staging.
            If progress IsNot Nothing Then
                progress.Report(New DownloadProgress With {
                    .CurrentFile = "Estrazione...",
                    .FilesDone = 1,
                    .FilesTotal = 1,
                    .BytesDone = manifest.ZipSize,
                    .BytesTotal = manifest.ZipSize
                })
            End If
            System.IO.Compression.ZipFile.ExtractToDirectory(zipLocalPath, stagingDir)
        Finally
            Try
                If System.IO.File.Exists(zipLocalPath) Then System.IO.File.Delete(zipLocalPath)
            Catch
            End Try
        End Try
    End Function

    ''' <summary>Scarica e deserializza il manifesto della versione indicata.</summary>
    Public Async Function FetchManifestAsync(version As String,
                                             ct As Threading.CancellationToken) _
            As Task(Of UpdateManifest)
        Dim resp = Await _http.GetAsync(ManifestUrl(version), ct).ConfigureAwait(False)
        Dim json = Await resp.EnsureSuccessStatusCode().Content.ReadAsStringAsync().ConfigureAwait(False)
        Return System.Text.Json.JsonSerializer.Deserialize(Of UpdateManifest)(json)
    End Function
End Class
