Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports RenbeRel
Imports Xunit

' Starts the licence-server stand-in once; the blank (hidden) base URL is taken from DORMETO_LICENCE_URL.
Public Class LicenceServerFixture
    Implements IDisposable
    Private ReadOnly server As Process

    Public Sub New()
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0) : l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        server = Process.Start(New ProcessStartInfo(Path.Combine(Path.GetDirectoryName(GetType(LicenceServerFixture).Assembly.Location), "LicenceServer.exe"), CStr(port)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine()
        Environment.SetEnvironmentVariable("DORMETO_LICENCE_URL", $"http://127.0.0.1:{port}/")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub
End Class

Public Class LicenceTests
    Implements IClassFixture(Of LicenceServerFixture)

    ' A licence as 001's Main sets it up (blank URL, trial of 180 days), with no settings stored.
    Private Shared Function Fresh(id As Integer) As Class_WPActivation
        For Each k In {"REG_SOFT_NT" & id, "RenbeRelTests" & id}
            Try : DeleteSetting(k) : Catch : End Try
        Next
        Dim l As New Class_WPActivation()
        l.Init(CStr(id), "ITA", "", "Trial")
        l.version = "1.2.3"
        l.KeyRegSoft_DTR = 180
        l.keysoft = "RenbeRelTests" & id
        Return l
    End Function

    Private Shared Function Activated(l As Class_WPActivation) As Boolean
        Dim v1 As Short, b1, b2 As Boolean
        l.CheckUpdateUserCor("", v1, b1, b2)
        Return v1 = 1
    End Function

    ' Runs act while a timer closes each message box (captions collected) and hands each other window
    ' shown to onForm once, as a user would meet them.
    Private Shared Function WithDialogs(act As Action, Optional onForm As Action(Of Object) = Nothing) As List(Of String)
        Dim boxes As New List(Of Form), ticks As New Dictionary(Of Form, Integer)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name.Contains("MessageBox") Then
                                           If Not boxes.Contains(f) Then boxes.Add(f) : f.Close()
                                       ElseIf f.Visible Then
                                           ' Second tick: the window has loaded. Run outside the tick, so
                                           ' that the timer still ticks in the message boxes it opens.
                                           ticks(f) = If(ticks.ContainsKey(f), ticks(f), 0) + 1
                                           If ticks(f) = 2 AndAlso onForm IsNot Nothing Then f.BeginInvoke(onForm, f)
                                       End If
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
        ' Disposed here: Mono's finalizer of an owned message box fails once the fonts are gone.
        boxes.ForEach(Sub(b) b.Dispose())
        Return boxes.Select(Function(b) b.Text).ToList()
    End Function

    <Fact>
    Public Sub StartUp_NotActivated_WindowThenTrial_GivesDaysLeft()
        Dim l = Fresh(9101)
        Assert.False(Activated(l))
        Dim boxes = WithDialogs(Sub() l.ShowWindowActivation("DYNAMIC", l), Sub(f) f.BtnTrial.PerformClick())
        Assert.Empty(boxes)
        Assert.True(l.trial)
        Assert.Equal(180S, l.CountDown)
    End Sub

    <Fact>
    Public Sub Activate_RefusedByServer_ShowsMessageAndClearsVersion()
        Dim l = Fresh(9102)
        SaveSetting("REG_SOFT_NT9102", "REG", "VERSION", "xx")
        Dim trialOffered As Boolean
        Dim boxes = WithDialogs(Sub() l.ShowWindowActivation("DYNAMIC", l),
                                Sub(f)
                                    f.TbEmail.Text = "user@example.com"
                                    f.TbLicense.Text = "AAAAA-BBBBB-CCCCC-DDDDD"
                                    ' The terms box (CB_Licenza) is the one that enables Activate.
                                    CType(f.GetType().GetProperty("CB_Licenza", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), CheckBox).Checked = True
                                    f.BtnActive.PerformClick()
                                    trialOffered = f.BtnTrial.Visible
                                    f.Close()
                                End Sub)
        Assert.Single(boxes)
        Assert.Equal("", GetSetting("REG_SOFT_NT9102", "REG", "VERSION", ""))
        Assert.Equal("error", l.LastCheckResult)
        Assert.True(trialOffered)
        Assert.False(Activated(l))
    End Sub

    <Fact>
    Public Sub DeActivate_NotActivated_IsRefusedWithoutAsking()
        Dim l = Fresh(9103)
        Assert.Empty(WithDialogs(Sub() Assert.False(l.DeActivate())))
    End Sub

    <Fact>
    Public Sub ProxySettings_CheckedInWindow_AreStoredAndReadBack()
        Dim l = Fresh(9104)
        Dim expanded As Boolean
        WithDialogs(Sub() l.ShowWindowActivation("DYNAMIC", l),
                    Sub(f)
                        f.TBProxyAdress.Text = "proxy.local"
                        f.TBProxyPort.Text = "3128"
                        f.ChkProxy.CheckState = CheckState.Checked
                        expanded = f.WindowM
                        f.Close()
                    End Sub)
        Assert.True(expanded)
        Dim again As New Class_WPActivation()
        again.Init("9104", "ITA", "", "Trial")
        Dim use As Short, address = "", port = "", user = "", pass = ""
        again.ProxyGet(use, address, port, user, pass)
        Assert.Equal({"1", "proxy.local", "3128"}, {CStr(use), address, port})
    End Sub

    <Fact>
    Public Sub About_ChecksUpdatesAgainstServer_ShowsLicenceAndNoUpdate()
        Dim l = Fresh(9105)
        l.ShowAbout(l)
        Dim f As Object = Application.OpenForms.Cast(Of Form).Last(Function(x) x.GetType().Name = "FRM_ABOUT")
        Dim sw = Stopwatch.StartNew()
        While Not f.Pict_Alert.Visible AndAlso sw.ElapsedMilliseconds < 20000
            Application.DoEvents() : Threading.Thread.Sleep(20)
        End While
        Assert.Contains("Aggiornamento disponibile: False", f.FlatEdit2.Text)
        Assert.Contains("Stato licenza: N", f.FlatEdit1.Text)
        Assert.Equal("error", l.LastCheckResult)
        f.Dispose()
    End Sub

    ' The trial gate: days left count from the stored first use; over, or a first use dated ahead of
    ' today, leaves none (001 then runs as demo).
    <Fact>
    Public Sub Trial_DaysLeft_CountFromFirstUse()
        Dim l = Fresh(9106)
        For Each c In {(-179, 1S), (-180, 0S), (30, 0S)}
            SaveSetting("RenbeRelTests9106", "TRIAL", "FIRSTUSE1.2", Today.AddDays(c.Item1).ToString("yyyy-MM-dd"))
            l.VersioneTrial()
            Assert.Equal(c.Item2, l.CountDown)
        Next
    End Sub

    ' Keys and settings the licence did not issue are refused, and so is a major update's setup.
    <Fact>
    Public Sub Check_RefusesKeysAndSettingsItDidNotIssue()
        Dim l = Fresh(9107)
        l.ActivationCode = "abcdef-ghijkl-mnop"
        Assert.False(l.LicenzaTempo())
        Assert.Equal(Date.MinValue, l.DataScadenzalicenza)
        SaveSetting("REG_SOFT_NT9107", "REG", "CODE", "ABCDE-ABCDE-ABCDE-ABCDE")
        SaveSetting("REG_SOFT_NT9107", "REG", "VERSION", "1.2.3")
        Assert.False(Activated(l))
        Assert.False(l.AcceptedSetup())
    End Sub
End Class
