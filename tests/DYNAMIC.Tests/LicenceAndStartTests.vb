Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' 001's side of the licence and start: the check MDIFORM1's Load runs, refused
' by the licence-server stand-in; the hand-off to the updater.
Public Class LicenceAndStartTests
    Implements IDisposable
    Private ReadOnly server As Process

    Public Sub New()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0) : l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port : l.Stop()
        Dim exe = Path.Combine(Path.GetDirectoryName(GetType(LicenceAndStartTests).Assembly.Location), "..", "..", "..", "..", "stubs", "LicenceServer", "bin", "Debug", "LicenceServer.exe")
        server = Process.Start(New ProcessStartInfo(exe, CStr(port)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine()
        Environment.SetEnvironmentVariable("DORMETO_LICENCE_URL", $"http://127.0.0.1:{port}/")
        ' The licence objects as Sub Main makes them: blank hidden key, URL and section, 180 trial days.
        ClassPub.Aggiornamenti = New Class_Aggiornamenti_SenzaClickOnce("", "", 19)
        ClassRegistrazione.LicenzaGPA_WP = New RenbeRel.Class_WPActivation()
        ClassRegistrazione.LicenzaGPA_WP.Init(19, "IT", ClassRegistrazione.URLPATH, "")
        ClassRegistrazione.LicenzaGPA_WP.version = "1.0.0"
        ClassRegistrazione.LicenzaGPA_WP.KeyRegSoft_DTR = 180
        ClassRegistrazione.LicenzaGPA_WP.keysoft = ClassPub.Aggiornamenti.KeyReg
        Try : DeleteSetting(ClassPub.Aggiornamenti.KeyReg, "TRIAL") : Catch : End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub

    ' Runs the check of MDIFORM1's Load; in the activation window, activates when asked, then closes
    ' it. Gives the texts of the message boxes shown.
    Private Shared Function StartUpCheck(activate As Boolean) As List(Of String)
        Dim boxes As New List(Of String), clicked As Boolean, shown As New List(Of Form)
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Object In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not shown.Contains(f) Then shown.Add(f)
                                       If f.GetType().Name.Contains("MessageBox") Then
                                           ' Mono's message box keeps its text in msgbox_text.
                                           boxes.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))) : f.Close() : Return
                                       ElseIf f.GetType().Name = "FRM_ACTIVATION" AndAlso f.Visible Then
                                           If activate AndAlso Not clicked Then
                                               clicked = True
                                               f.TbEmail.Text = "user@example.com" : f.TbLicense.Text = "AAAAA-BBBBB-CCCCC-DDDDD"
                                               CType(f.GetType().GetProperty("CB_Licenza", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), CheckBox).Checked = True
                                               f.BeginInvoke(New Action(Sub() f.BtnActive.PerformClick()))
                                           ElseIf Not activate OrElse boxes.Count > 0 Then
                                               f.Close()
                                           End If
                                       End If
                                   Next
                               End Sub
            t.Start()
            Dim iOne As Short, b1, b2 As Boolean
            ClassRegistrazione.LicenzaGPA_WP.CheckUpdateUserCor("", iOne, b1, b2)
            Assert.Equal(0S, iOne) ' not activated: Load opens the window
            ClassRegistrazione.MostraFinestraAttivazioneGPA_WP(Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage)
        End Using
        ' Disposed here: Mono's finalizer of a closed dialog fails once the fonts are gone.
        shown.ForEach(Sub(f) f.Dispose())
        Return boxes
    End Function

    <Fact>
    Public Sub StartUp_NotActivated_ActivationRefused_TrialWithDaysLeft()
        Dim boxes = StartUpCheck(True)
        Assert.Equal("error", ClassRegistrazione.LicenzaGPA_WP.LastCheckResult)
        Assert.Equal("180", boxes.Last().Trim())
        Assert.True(ClassRegistrazione.LicenzaGPA_WP.trial)
        Assert.False(ClassRegistrazione.DEMO)
        Assert.Equal(ClassRegistrazione.EVersion.TRIAL, ClassRegistrazione.VersioneGPA_WP())
    End Sub

    <Fact>
    Public Sub StartUp_TrialOver_GivesDemo()
        SaveSetting(ClassPub.Aggiornamenti.KeyReg, "TRIAL", "FIRSTUSE1.0", Today.AddDays(-180).ToString("yyyy-MM-dd"))
        StartUpCheck(False)
        Assert.True(ClassRegistrazione.DEMO)
        Assert.Equal(ClassRegistrazione.EVersion.DEMO, ClassRegistrazione.VersioneGPA_WP())
    End Sub

    ' Load_Strumenti reads the instrument file through FileExists, whose drive check is for Windows.
    <Fact>
    Public Sub FileExists_PathWithoutDrive_FoundOffWindows()
        Dim f = Path.GetTempFileName()
        Assert.Equal(-1S, FileExists(f))
        File.Delete(f)
        Assert.Equal(0S, FileExists(f))
    End Sub

    ' 002 checks the arguments and starts its copy in the temp folder, which waits for this process
    ' before it swaps: that copy's command line is read back, then it is ended.
    <Fact>
    Public Sub UpdaterHandoff_StartsSwapOnlyThatUpdaterAccepts()
        Dim bin = Path.GetDirectoryName(GetType(LicenceAndStartTests).Assembly.Location)
        Dim install = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "hs-install-" & Guid.NewGuid().ToString("N"))).FullName
        Dim staging = Directory.CreateDirectory(install & "-staged").FullName
        For Each n In {"DYNAMIC.Updater.exe", "DYNAMIC.Updater.exe.config", "Dormeto.Updater.dll"}
            File.Copy(Path.Combine(bin, n), Path.Combine(install, n))
        Next
        Call New DynamicUpdater("http://127.0.0.1/", "1.0.0.0", install).HandoffToUpdater("1.1.0", staging, "/opt/DYNAMIC.exe")
        Dim line As String = Nothing, pid As Integer
        Dim sw = Stopwatch.StartNew()
        While line Is Nothing AndAlso sw.ElapsedMilliseconds < 30000
            Threading.Thread.Sleep(200)
            For Each d In Directory.GetDirectories("/proc").Where(Function(x) Integer.TryParse(Path.GetFileName(x), pid))
                Dim c = ""
                Try : c = File.ReadAllText(Path.Combine(d, "cmdline")).Replace(ChrW(0), " ") : Catch : End Try
                If c.Contains("dormeto-updater") AndAlso c.Contains(staging) Then line = c : Integer.TryParse(Path.GetFileName(d), pid) : Exit For
            Next
        End While
        Assert.NotNull(line)
        Process.GetProcessById(pid).Kill()
        Assert.Contains($"--swap-only --pid={Process.GetCurrentProcess().Id} --install={install} --staging={staging} --previous-version=1.0.0.0 --restart=/opt/DYNAMIC.exe", line)
    End Sub

End Class
