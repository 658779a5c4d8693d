Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' The preferences window (248) and the raster calibration (669) of 001.
Public Class PreferencesAndRasterTests

    ''' <summary>Runs passo with a handler of the UI thread's exceptions, as Sub Main adds one (without it Mono ends
    ''' the application, closing the forms); gives the last exception it reported.</summary>
    Private Shared Function ComeSubMain(passo As Action) As Exception
        Dim errore As Exception = Nothing
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) errore = e.Exception
        AddHandler Application.ThreadException, h
        passo()
        RemoveHandler Application.ThreadException, h
        Return errore
    End Function

    <Fact>
    Public Sub PreferencesOpenWithLrCaptionsUpToTheirHiddenRegistrySection()
        CalculationTests.LicenceAsSubMain()
        Dormeto.Translation.ClassTranslate.Translate().Init(19, IO.Path.GetDirectoryName(GetType(MDIFORM1).Assembly.Location), "", True) ' as Sub Main
        Dim f As New FRM_Preferenze()
        Dim errore = ComeSubMain(AddressOf f.Show)
        ' The five designer Tags are not ids: Lr's empty text for 0 or less; the Italian case names the print type.
        With f.USER_OPZ
            Assert.Equal({"", "", "", "", "Tipo stampa"}, {.Label3.Text, .CB_MostraData.Text, .CB_MostraNote.Text, .CB_MostraDiagrammi.Text, .labelgrafica.Text})
        End With
        ' Load goes on to the stored margins, whose registry section is a hidden (blank) string, and stops there.
        Assert.IsType(Of ArgumentException)(errore)
        Assert.Contains("GetSetting", errore.StackTrace)
        f.Dispose()
    End Sub

    ''' <summary>A 200x100 PNG loaded as 362 does (200 measured = 200 real), then calibrated (669): 100 measured = 50 real.</summary>
    <Fact>
    Public Sub CalibratedRasterTakesItsNewSize()
        Dim img = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "hb-raster")).FullName, "pianta.bin")
        Using b As New Drawing.Bitmap(200, 100) : b.Save(img, Drawing.Imaging.ImageFormat.Png) : End Using
        Main_Mod.obj = {New Main_Mod.Rk} : Main_Mod.nObj = 0 : Main_Mod.CollSezione = {0S} : Module_Draw.RastObj = {New Module_Draw.Raster}
        For Each calibra In {False, True}
            Dim f As New FRM_RASTER With {.Calibra = calibra}
            ' The drawing in Load (669) and after the open button (362) stops at DirectCAD's licence; its prompt is closed.
            ReportsExportsOptionsTests.ConFile(img, Sub() ComeSubMain(Sub()
                                                                          f.Show()
                                                                          If Not calibra Then Record.Exception(Sub() f.BTNOpen.PerformClick())
                                                                      End Sub))
            If calibra Then f.TBimg.Text = Main_Mod.obj(1).Text ' the field Load fills after its drawing
            f.TbDistanzaMisurata.Text = If(calibra, "100", "200") : f.TBDistanzareale.Text = If(calibra, "50", "200")
            f.BtnOk.PerformClick()
            Assert.Equal({1, If(calibra, 100, 200), If(calibra, 50, 100)}, {Main_Mod.nObj, Main_Mod.obj(1).W, Main_Mod.obj(1).h})
            f.Dispose()
        Next
        Assert.Equal(200, Module_Draw.RastObj(1).Pic.Width)
    End Sub
End Class
