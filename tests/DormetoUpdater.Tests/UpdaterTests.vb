Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Http
Imports Dormeto.Updater
Imports Xunit

Public Class UpdaterTests
    Private Shared Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "updt-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    <Fact>
    Public Sub Download_FromStandInServer_ChecksHashAndStages()
        ' Server folder: the files of the product 001 asks for, its own name.
        Dim root = NewDir(), pkg = NewDir()
        File.WriteAllText(Path.Combine(pkg, "a.txt"), "new")
        Dim zip = Path.Combine(root, "dynamic_1.2.3.zip")
        ZipFile.CreateFromDirectory(pkg, zip)
        Dim json = "{""version"":""1.2.3.4"",""zip_sha256"":""" & Hash.FileSha256(zip).ToUpperInvariant() & """,""zip_size"":" & New FileInfo(zip).Length &
                   ",""files"":[{""path"":""a.txt"",""sha256"":""" & Hash.BytesSha256(Text.Encoding.ASCII.GetBytes("new")) & """,""size"":3},{""path"":""b.txt"",""sha256"":""00"",""size"":1}]}"
        File.WriteAllText(Path.Combine(root, "dynamic_1.2.3.manifest.json"), json)

        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0) : l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        Dim server = Process.Start(New ProcessStartInfo(Path.Combine(Path.GetDirectoryName(GetType(UpdaterTests).Assembly.Location), "UpdateServer.exe"), $"""{root}"" {port}") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            Assert.StartsWith("Listening", server.StandardOutput.ReadLine())
            ' The base URL is the hidden default (blank) in the program, so the setting supplies it.
            Environment.SetEnvironmentVariable("DORMETO_UPDATE_URL", $"http://127.0.0.1:{port}/")
            Using http As New HttpClient()
                Dim client As New UpdaterClient(http, "", DYNAMIC.DynamicUpdater.ProductName)
                Dim m = client.FetchManifestAsync("1.2.3.4", Nothing).Result
                Assert.Equal("1.2.3.4", m.Version)
                Dim install = NewDir()
                File.WriteAllText(Path.Combine(install, "a.txt"), "new")
                Dim plan = client.PlanUpdate(m, install)
                Assert.Equal({"b.txt"}, plan.FilesToDownload.Select(Function(f) f.Path))
                Assert.Equal(1L, plan.TotalDownloadBytes)

                ' 001's own download: manifest and zip of its product, staged in its folder.
                Dim staging = New DYNAMIC.DynamicUpdater("", "1.2.3.0", install).DownloadAndStageAsync("1.2.3", Nothing, Nothing).Result
                Assert.Equal("new", File.ReadAllText(Path.Combine(staging, "a.txt")))

                ' A zip whose hash differs from the manifest is refused before anything is unpacked.
                m.ZipSha256 = New String("0"c, 64)
                Dim ex = Assert.Throws(Of AggregateException)(Sub() client.DownloadStagingAsync(m, staging, Nothing, Nothing).Wait())
                Assert.IsType(Of InvalidDataException)(ex.InnerException)
                Assert.Empty(Directory.GetFileSystemEntries(staging))
                Assert.Throws(Of AggregateException)(Sub() client.FetchManifestAsync("9.9.9", Nothing).Wait())
            End Using
        Finally
            Environment.SetEnvironmentVariable("DORMETO_UPDATE_URL", Nothing)
            server.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub Swap_KeepsUninstaller_ThenCleanupRemovesBackups()
        Dim parent = NewDir(), app = Path.Combine(parent, "App"), stage = Path.Combine(parent, "stage")
        Directory.CreateDirectory(app) : Directory.CreateDirectory(Path.Combine(stage, "sub"))
        Directory.CreateDirectory(Path.Combine(parent, "AppX.old-1"))
        File.WriteAllText(Path.Combine(app, "unins000.dat"), "old")
        File.WriteAllText(Path.Combine(app, "unins000.exe"), "old")
        File.WriteAllText(Path.Combine(stage, "unins000.exe"), "new")
        File.WriteAllText(Path.Combine(stage, "sub", "x.dll"), "new")

        Swapper.Swap(app & Path.DirectorySeparatorChar, stage, "1.0")
        Assert.Equal("old", File.ReadAllText(Path.Combine(app, "unins000.dat")))
        Assert.Equal("new", File.ReadAllText(Path.Combine(app, "unins000.exe")))
        Assert.True(File.Exists(Path.Combine(app, "sub", "x.dll")))
        Assert.False(Directory.Exists(stage))

        Swapper.CleanupBackups(app)
        Assert.False(Directory.Exists(app & ".old-1.0"))
        Assert.True(Directory.Exists(Path.Combine(parent, "AppX.old-1")))
    End Sub

    <Fact>
    Public Sub Swap_FailingMove_RollsBackInstall()
        ' The install folder sits inside staging, so staging cannot be moved onto it: after the
        ' retries the install folder comes back from its backup and the error carries the
        ' lock diagnostics.
        Dim stage = NewDir(), app = Path.Combine(stage, "App")
        Directory.CreateDirectory(app)
        File.WriteAllText(Path.Combine(app, "a.txt"), "old")
        Dim ex = Assert.Throws(Of IOException)(Sub() Swapper.Swap(app, stage, "2"))
        Assert.Contains("--- diagnostica lock su: " & stage, ex.Message)
        Assert.Equal("old", File.ReadAllText(Path.Combine(app, "a.txt")))
        Assert.False(Directory.Exists(app & ".old-2"))
    End Sub

    <Fact>
    Public Sub Tr_FallsBackToEnglishThenKey()
        Assert.Equal("Aggiornamento", UpdaterStrings.Tr("TITLE", "it"))
        Assert.Equal("Update", UpdaterStrings.Tr("title", "de"))
        Assert.Equal("Update", UpdaterStrings.Tr("title", Nothing))
        Assert.Equal("nokey", UpdaterStrings.Tr("nokey", "IT"))
    End Sub
End Class
