Imports System.IO
Imports System.IO.Compression
Imports Xunit

Public Class AutoUpgradeTests
    Private Shared ReadOnly Bin As String = Path.GetDirectoryName(GetType(AutoUpgradeTests).Assembly.Location)

    Private Shared Function NewDir(name As String) As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "aut-" & Guid.NewGuid().ToString("N"), name)).FullName
    End Function

    Private Shared Function Run(args As String) As Process
        Dim p = Process.Start(New ProcessStartInfo(Path.Combine(Bin, "DYNAMIC.Updater.exe"), args) With {.UseShellExecute = False})
        Assert.True(p.WaitForExit(60000))
        Return p
    End Function

    <Fact>
    Public Sub SwapOnly_RelaunchesFromTempAndSwaps()
        Dim app = NewDir("App"), stage = Path.Combine(Path.GetDirectoryName(app), "stage")
        Directory.CreateDirectory(stage)
        File.WriteAllText(Path.Combine(app, "unins000.dat"), "u")
        File.WriteAllText(Path.Combine(stage, "new.txt"), "n")
        ' The first process only copies itself to the temp folder and starts the copy, which waits
        ' for the caller (here a running stand-in server) to end, then swaps.
        Dim caller = Process.Start(New ProcessStartInfo(Path.Combine(Bin, "UpdateServer.exe"), $"""{stage}"" {New Random().Next(20000, 60000)}") With {.UseShellExecute = False})
        Try
            Assert.Equal(0, Run($"--swap-only --pid={caller.Id} ""--install={app}"" ""--staging={stage}"" --previous-version=7.0").ExitCode)
            Threading.Thread.Sleep(1500)
            Assert.False(File.Exists(Path.Combine(app, "new.txt")))
        Finally
            caller.Kill()
        End Try
        Dim deadline = Date.Now.AddSeconds(30)
        Do Until File.Exists(Path.Combine(app, "new.txt")) OrElse Date.Now > deadline
            Threading.Thread.Sleep(200)
        Loop
        Threading.Thread.Sleep(500)
        Assert.True(File.Exists(Path.Combine(app, "unins000.dat")))
        Assert.True(File.Exists(Path.Combine(app & ".old-7.0", "unins000.dat")))
        Assert.False(Directory.Exists(stage))
    End Sub

    <Fact>
    Public Sub NoSwapOnly_FormDownloadsZipUnpacksAndRestarts()
        ' The program starts the updater with one unquoted "exe:url:language" argument; its
        ' folder name has a space, so the argument arrives in two pieces.
        Dim app = NewDir("my app"), pkg = NewDir("pkg")
        Directory.CreateDirectory(Path.Combine(pkg, "lib"))
        File.WriteAllText(Path.Combine(pkg, "lib", "x.txt"), "new")
        ' The new program is any console exe that exits by itself: the update-server stand-in
        ' without arguments.
        File.Copy(Path.Combine(Bin, "UpdateServer.exe"), Path.Combine(pkg, "Prog.exe"))
        Dim zip = Path.Combine(Path.GetDirectoryName(pkg), "upd.zip")
        ZipFile.CreateFromDirectory(pkg, zip)
        Assert.Equal(0, Run($"{Path.Combine(app, "Prog.exe")}:{New Uri(zip).AbsoluteUri}:1").ExitCode)
        Assert.Equal("new", File.ReadAllText(Path.Combine(app, "lib", "x.txt")))
        Assert.True(File.Exists(Path.Combine(app, "Prog.exe")))
    End Sub
End Class
