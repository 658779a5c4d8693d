Imports Xunit
Imports DYNAMIC

' Missing screens/types and call-form mends of 001.
Public Class ScreensAndCallsTests

    <Fact>
    Public Sub PlanOffsetsRoundTripThroughWgs84()
        DatiG = New Main_Mod.DatiGenerali With {.LatLong = "45.4642;9.19"}
        Dim ll() As Double = Module_Geolocalizzazione.CadCoordToWGS84(100, 200, 5)
        Assert.InRange(ll(0) - 45.4642, 0.0017, 0.0019) ' 200 m north is about 0.0018 degrees
        Dim back() As Double = Module_Geolocalizzazione.WGS84ToCadCoord(ll(0), ll(1), ll(2))
        Assert.Equal({100.0, 200.0, 5.0}, back)
        Assert.Equal("32T", DatiG.GetUTMZone())
    End Sub

    <Fact>
    Public Sub PlanOffsetsRoundTripAcrossAUtmZoneBorder()
        DatiG = New Main_Mod.DatiGenerali With {.LatLong = "45.4642;11.995"} ' zone 32, 1 km east is zone 33
        Dim ll() As Double = Module_Geolocalizzazione.CadCoordToWGS84(1000, 0, 0)
        Assert.True(ll(1) > 12)
        Dim back() As Double = Module_Geolocalizzazione.WGS84ToCadCoord(ll(0), ll(1), ll(2))
        Assert.InRange(back(0), 999.9, 1000.1)
        Assert.InRange(back(1), -0.1, 0.1)
    End Sub

    <Fact>
    Public Sub InstrumentListSavedByTheScreenLoadsBack()
        ' FileExists counts a name without ":" (no drive) as missing, hence the ":" in the name.
        Dim f As String = IO.Path.Combine(IO.Path.GetTempPath(), "hc:strumenti.mdv")
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct,
            New Main_Mod.StrumentiStruct With {.Id = 7, .Tipo = "DPSH", .CeCrCbCs = "1;0.75;1;1", .Passo = 20, .PesoMaglio = 63.5F, .Coefcorrelaznspt = 1.5F}}
        FRM_Strumenti.Salva_Strumenti(f)
        Main_Mod.Strumenti = Nothing
        Main_Mod.Load_Strumenti(f)
        Assert.Equal(1, UBound(Main_Mod.Strumenti))
        With Main_Mod.Strumenti(1)
            Assert.Equal({"7", "DPSH", "1;0.75;1;1", "20", "63.5", "1.5"}, {CStr(.Id), .Tipo, .CeCrCbCs, CStr(.Passo), CStr(.PesoMaglio), CStr(.Coefcorrelaznspt)})
        End With
        IO.File.Delete(f)
    End Sub

    <Fact>
    Public Sub SiUnitsScaleFromKgCm2AndTm3()
        Main_Mod.RefresH_Unita(Module_Costanti.SistemiConvervsioneUnita.Unit_Sistema_Internazionale)
        Assert.Equal(98.07, Main_Mod.UnitUser.Fat_C, 2)
        Assert.Equal(0.0981, Main_Mod.UnitUser.Fat_M, 4)
        Assert.Equal(9.807, Main_Mod.UnitUser.Fat_P, 3)
        Main_Mod.RefresH_Unita(1)
        Assert.Equal(1.0F, Main_Mod.UnitUser.Fat_C)
    End Sub

    <Fact>
    Public Sub GeneralDataCountAsAbsentOnlyWhenAllBlank()
        DatiG = New Main_Mod.DatiGenerali With {.LatLong = "1;2"}
        Assert.True(Updater_Mdi.ControllaAssenzaDatiGenerali())
        DatiG.Localita = "Milano"
        Assert.False(Updater_Mdi.ControllaAssenzaDatiGenerali())
    End Sub

    <Fact>
    Public Sub BoreholeDataAreStoredWithInstrumentAndWaterLevel()
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct, New Main_Mod.StrumentiStruct With {.Id = 7, .Tipo = "SPT", .Passo = 15}}
        Dim p As New Main_Mod.ProvaSCPT With {.Tipo = 200, .SiglaProva = "S1", .Prof = 4, .PreseFalda = True}
        p.Initialize()
        Main_Mod.ProvaX = {New Main_Mod.ProvaSCPT, p}
        Main_Mod.ProvaXPasso = {New Main_Mod.ProvaSCPT}
        Main_Mod.Provacorrente = 1
        Using f As New Form_ProvaForo(True)
            f.Show()
            f.Cmbstrumenti.SelectedIndex = 0
            f.FG3(1, 0) = "0" : f.FG3(1, 1) = "2.5"
            Assert.True(f.SalvaDati())
        End Using
        With Main_Mod.ProvaXPasso(1)
            Assert.Equal(7S, .StrumentoID)
            Assert.True(.PreseFalda)
            Assert.Equal(0.1F, .Qfalda(1).Qi) ' a first level at 0 starts at 0.1 m
            Assert.Equal(2.5F, .Qfalda(1).Qs)
        End With
    End Sub

    <Fact>
    Public Sub RibbonToggleShowsAndHidesTheTutorialPanel()
        Dim toggle As New C1.Win.Ribbon.RibbonToggleButton With {.Pressed = True}
        Dim area As New TutorialArea()
        area.Inizializza(toggle, "")
        Assert.Equal(TutorialArea.Stati.ATTIVO, area.Stato)
        toggle.PerformClick()
        Assert.Equal(TutorialArea.Stati.INATTIVO, area.Stato)
    End Sub

    <Fact>
    Public Sub ErrorReportReachesTheMailServer()
        ' A mail server on this machine that refuses at once: the report reaches it only when both
        ' addresses are valid.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0) : l.Start()
        Dim server = Task.Run(Sub()
                                  Using c = l.AcceptTcpClient(), w As New IO.StreamWriter(c.GetStream())
                                      w.Write("554 no service" & vbCrLf) : w.Flush()
                                  End Using
                              End Sub)
        Dim vars = {"UserNameMail", "UserPasswordMail", "UserSmtpMail", "UserPortaMail"}
        Dim values = {"user", "pw", "127.0.0.1", CStr(CType(l.LocalEndpoint, Net.IPEndPoint).Port)}
        CalculationTests.LicenceAsSubMain()
        ClassRegistrazione.LicenzaGPA_WP.Email = "user@site.example"
        Try
            For i = 0 To 3 : Environment.SetEnvironmentVariable(vars(i), values(i)) : Next
            Assert.False(ClassPub.MandaErroreDormeTo(New Threading.ThreadExceptionEventArgs(New Exception("x"))))
            Assert.True(server.Wait(5000))
        Finally
            For Each v In vars : Environment.SetEnvironmentVariable(v, Nothing) : Next
            ClassRegistrazione.LicenzaGPA_WP.Email = ""
            l.Stop()
        End Try
    End Sub

End Class
