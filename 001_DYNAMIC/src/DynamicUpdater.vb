' Checks whether a remote release is newer than the running build, downloads and stages it, then
' launches a separate elevated executable to swap it into the install folder. Versions are
' compared as four-segment strings, while the manifest request and the staging folder use the
' three-segment form made by ThreeSegmentOf. DownloadAndStageAsync must finish first, because the
' staging path it returns is what HandoffToUpdater passes on, together with the process id,
' install folder, previous version and restart path. If the manifest demands a full reinstall, a
' SetupReinstallRequiredException carries the setup URL to the caller instead of staging anything.
Imports System.IO
Imports System.Net.Http
Imports System.Threading
Imports Dormeto.Updater

Public Class DynamicUpdater
    Public Const ProductName As String = "dynamic"

    Private _BaseUrl As String
    Private _CurrentVersion As String
    Private _InstallDir As String

    Public ReadOnly Property BaseUrl() As String
        Get
            Return _BaseUrl
        End Get
    End Property
    Public ReadOnly Property CurrentVersion() As String
        Get
            Return _CurrentVersion
        End Get
    End Property
    Public ReadOnly Property InstallDir() As String
        Get
            Return _InstallDir
        End Get
    End Property
    Public Sub New(baseUrl As String, currentVersionFourSeg As String, installDir As String)
        _BaseUrl = baseUrl.TrimEnd("/"c)
        _CurrentVersion = currentVersionFourSeg
        ' Trailing separators are removed because this folder is later quoted into a command-line
        ' argument, where a final backslash before the closing quote would escape that quote.
        _InstallDir = installDir.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
    End Sub
    Public Function IsNewer(remoteVersion As String) As Boolean
        If String.IsNullOrWhiteSpace(remoteVersion) Then Return False
        Try
            Dim remote = ParseFour(remoteVersion)
            Dim current = ParseFour(CurrentVersion)
            For i As Integer = 0 To 3
                If remote(i) > current(i) Then Return True
                If remote(i) < current(i) Then Return False
            Next
            Return False
        Catch
            Return False
        End Try
    End Function
    Public Function IsMajorUpdate(remoteVersion As String) As Boolean
        If String.IsNullOrWhiteSpace(remoteVersion) Then Return False
        Try
            Return ThreeSegmentOf(remoteVersion) <> ThreeSegmentOf(CurrentVersion)
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Blank input or fewer than three segments is returned unchanged; segments after the third are
    ''' dropped.
    ''' </summary>
    Public Shared Function ThreeSegmentOf(fourSegment As String) As String
        If String.IsNullOrWhiteSpace(fourSegment) Then Return fourSegment
        Dim parts = fourSegment.Split("."c)
        If parts.Length < 3 Then Return fourSegment
        Return $"{parts(0)}.{parts(1)}.{parts(2)}"
    End Function
    Public Sub HandoffToUpdater(targetVersionThreeSeg As String, stagingDir As String, hostExePath As String)
        Dim exe = Path.Combine(InstallDir, "DYNAMIC.Updater.exe")
        If Not File.Exists(exe) Then
            Throw New FileNotFoundException("DYNAMIC.Updater.exe differito non trovato.", exe)
        End If
        ' UseShellExecute with the "runas" verb asks Windows for elevation; if the user declines,
        ' Process.Start throws.
        Dim psi = New ProcessStartInfo(exe) With {
            .UseShellExecute = True,
            .Verb = "runas",
            .WorkingDirectory = InstallDir
        }
        ' Each key=value pair is wrapped whole in quotes so paths containing spaces stay a single
        ' argument.
        psi.Arguments = "--swap-only"
        psi.Arguments &= " ""--pid=" & Process.GetCurrentProcess().Id.ToString() & """"
        psi.Arguments &= " ""--install=" & InstallDir & """"
        psi.Arguments &= " ""--staging=" & stagingDir & """"
        psi.Arguments &= " ""--previous-version=" & CurrentVersion & """"
        psi.Arguments &= " ""--restart=" & hostExePath & """"
        Process.Start(psi)
    End Sub
    Public Function StagingPathFor(targetVersionThreeSeg As String) As String
        ' Only the shared root is created here. The versioned staging folder is named, not
        ' created. For "2.1.0" it is ...\Dormeto\DYNAMIC\DYNAMIC-2.1.0-portable-staged.
        Dim root = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
            "Dormeto", "DYNAMIC")
        Directory.CreateDirectory(root)
        Return Path.Combine(root, $"DYNAMIC-{targetVersionThreeSeg}-portable-staged")
    End Function
    ''' <summary>
    ''' Any failure, including while detecting the install folder, is ignored so startup continues.
    ''' </summary>
    Public Shared Sub CleanupPreviousBackups()
        Try
            Swapper.CleanupBackups(DetectInstallDir())
        Catch
        End Try
    End Sub
    Public Shared Function DetectCurrentVersion() As String
        Try
            Dim fvi = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath)
            Return $"{fvi.FileMajorPart}.{fvi.FileMinorPart}.{fvi.FileBuildPart}.{fvi.FilePrivatePart}"
        Catch
            Return "0.0.0.0"
        End Try
    End Function
    ''' <summary>
    ''' Trimmed to the same form the constructor stores, so both sources of the install folder
    ''' compare alike.
    ''' </summary>
    Public Shared Function DetectInstallDir() As String
        Return AppContext.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
    End Function
    ''' <summary>
    ''' Segments past the fourth are ignored; Integer.Parse throws on non-numeric text, and every
    ''' caller catches it.
    ''' </summary>
    Private Shared Function ParseFour(s As String) As Integer()
        Dim parts = s.Split("."c)
        Dim nums(3) As Integer
        For i As Integer = 0 To 3
            nums(i) = If(i < parts.Length, Integer.Parse(parts(i)), 0)
        Next
        Return nums
    End Function
    Public Async Function DownloadAndStageAsync(targetVersionThreeSeg As String,
                                                 progress As IProgress(Of DownloadProgress),
                                                 ct As CancellationToken) As Task(Of String)
        Using http = New HttpClient()
            ' Raised from HttpClient's 100-second default so large staging downloads are not cut
            ' off.
            http.Timeout = TimeSpan.FromMinutes(10)
            Dim client = New UpdaterClient(http, BaseUrl, ProductName)
            Dim manifest As UpdateManifest = Await client.FetchManifestAsync(targetVersionThreeSeg, ct).ConfigureAwait(False)
            If manifest.RequiresSetupReinstall Then
                Throw New SetupReinstallRequiredException(manifest.SetupUrl)
            End If
            Dim staging = StagingPathFor(targetVersionThreeSeg)
            Await client.DownloadStagingAsync(manifest, staging, progress, ct).ConfigureAwait(False)
            Return staging
        End Using
    End Function
End Class
''' <summary>
''' The message is fixed user-facing text; SetupUrl is passed through from the manifest.
''' </summary>
Public Class SetupReinstallRequiredException
    Inherits Exception

    Private _SetupUrl As String
    Public ReadOnly Property SetupUrl() As String
        Get
            Return _SetupUrl
        End Get
    End Property

    Public Sub New(setupUrl As String)
        MyBase.New("Questa versione richiede una reinstallazione completa. Scarica l'Installer.")
        _SetupUrl = setupUrl
    End Sub
End Class
