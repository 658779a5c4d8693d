' Handles the main window's startup and shutdown, and moves survey data between the shared ProvaX
' array and AGS4 files. Import fills DatiG and ProvaX from the project, transmission and
' stratigraphy records the AGS reader returns, then mirrors ProvaX into ProvaXPasso and recomputes
' extents before redrawing the drawing canvas. Export goes the other way: it builds those records
' from DatiG and ProvaX and hands them to AGS4_CREATE. Load resets the shared arrays to their
' single slot 0, restores settings, translations and handlers, binds the child forms and opens any
' file given on the command line. Closing asks about unsaved changes; once the form has closed,
' temporary files are deleted, settings are saved and the process ends.
Option Explicit On

Imports System.Windows.Forms.Application
Imports C1.Win
Imports C1.Win.Ribbon
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml
Imports TXTextControl
Imports Dormeto.Converter.Converter
Imports Dormeto.DataFormat
Imports Microsoft.Win32
Imports System.Runtime.CompilerServices
Imports Dormeto.Translation.ClassTranslate
Imports Dormeto
Imports Dormeto.Report
Imports Dormeto.UI
Imports Dormeto.WebBrowser.OSM
Imports Dormeto.DataFormat.Commesse

Partial Public Class MDIFORM1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Replaces the current tests with those read from a user-chosen XML file and sets the general
    ''' data from its project record.
    ''' </summary>
    Public Sub MNU_AGS4_IMPORT()
        Dim dlgImportaXML As New OpenFileDialog
        dlgImportaXML.Filter = My.Application.Info.Title & " (.xml) |*.xml"
        dlgImportaXML.ShowDialog(Me)
        ' Len is used as a Boolean here, so an empty FileName (dialog cancelled) skips the whole
        ' import.
        If Len(dlgImportaXML.FileName) Then
            Dim PROJ As Dormeto.DataFormat.AGS.PROJ_ST
            Dim TRAN As Dormeto.DataFormat.AGS.TRAN_ST
            Dim Stratigraphy() As Dormeto.DataFormat.AGS.Stratigraphy_ST
            Dim i As Short
            Dim RWG As New Dormeto.DataFormat.AGS
            ' PROJ, TRAN and Stratigraphy are filled by the reader; the code below assumes
            ' Stratigraphy is 1-based with slot 0 unused.
            RWG.AGS4_IMPORTING(dlgImportaXML.FileName, PROJ, TRAN, Stratigraphy)
            DatiG.CodiceCommessa = PROJ.Id
            DatiG.Descrizione = PROJ.Name
            DatiG.Localita = PROJ.LOC
            DatiG.Committente = PROJ.CLNT
            DatiG.ContraenteGenerale = PROJ.CONT
            DatiG.Operatore = PROJ.ENG
            DatiG.Data = TRAN.Date_Renamed
            ' ProvaX gets the same upper bound as Stratigraphy, so test c always comes from record
            ' c. Three records give UBound 3 and ProvaX(0..3).
            Dim nProveXML As Short = UBound(Stratigraphy)
            ReDim ProvaX(nProveXML)
            For c As Short = 1 To nProveXML
                ' Vert(0) holds the latitude/longitude pair, and Vert(1) holds local X/Y with the
                ' ground level as z.
                ReDim Preserve ProvaX(c).Vert(1)
                ProvaX(c).SiglaProva = Stratigraphy(c).LOCA.Id
                ProvaX(c).Vert(1).z = Stratigraphy(c).LOCA.GL
                ProvaX(c).Prof = Stratigraphy(c).LOCA.FDEP
                ProvaX(c).Vert(1).x = Stratigraphy(c).LOCA.LOCX
                ProvaX(c).Vert(1).Y = Stratigraphy(c).LOCA.LOCY
                ProvaX(c).Vert(0).x = Stratigraphy(c).LOCA.lat
                ProvaX(c).Vert(0).Y = Stratigraphy(c).LOCA.LON
                ' The first 13 tests get QBColor codes 1–13; test 14 and later all reuse code 4.
                ProvaX(c).ColoreProva = QBColor(IIf(c < 14, c, 4))
                ProvaX(c).Tipo = 100
                ProvaX(c).StrumentoID = Strumenti(1).Id
                ' Layers are 1-based like the records, so strati(0) keeps its default values and
                ' acts as the top reference depth.
                ReDim Preserve ProvaX(c).strati(UBound(Stratigraphy(c).GEOL))
                ReDim Preserve ProvaX(c).NColpi(0)
                ReDim Preserve ProvaX(c).Qfalda(0)
                For i = 1 To UBound(ProvaX(c).strati)
                    ProvaX(c).strati(i).z = Stratigraphy(c).GEOL(i).BASE
                    ProvaX(c).strati(i).Descrizione = Stratigraphy(c).GEOL(i).DESC
                    ' Layer colours are not in the file, so each imported layer gets a random ARGB
                    ' colour.
                    ProvaX(c).strati(i).Colore = RandomColor.ToArgb
                Next i
            Next
            ' ProvaXPasso must match ProvaX in length before Array.Copy, which copies every
            ' element from index 0.
            ReDim ProvaXPasso(ProvaX.GetUpperBound(0))
            Array.Copy(ProvaX, ProvaXPasso, ProvaX.Length)
            ' Extents are recomputed from the new data before redrawing, and the canvas then zooms
            ' to fit everything.
            Call MaxMin(IngM)
            Call Redraw(FRM_DISEGNO.canvasVD)
            FRM_DISEGNO.canvasVD.Zoom("A")
            dlgImportaXML.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Builds AGS4 records from DatiG and ProvaX and writes them to a file the user picks. On Error
    ''' Resume Next makes any failing statement silently skipped, so incomplete tests still export
    ''' with whatever fields succeeded.
    ''' </summary>
    Public Sub mnu_ags4_export()
        On Error Resume Next
        Dim PROJ As Dormeto.DataFormat.AGS.PROJ_ST
        Dim TRAN As Dormeto.DataFormat.AGS.TRAN_ST
        Dim Stratigraphy() As Dormeto.DataFormat.AGS.Stratigraphy_ST
        Dim c As Short
        Dim s As Short
        Dim i As Short
        Dim RWG As New Dormeto.DataFormat.AGS
        PROJ.Id = DatiG.CodiceCommessa
        PROJ.Name = DatiG.Descrizione
        PROJ.LOC = DatiG.Localita
        PROJ.CLNT = DatiG.Committente
        PROJ.CONT = DatiG.ContraenteGenerale
        PROJ.ENG = DatiG.Operatore
        ' The transmission record is stamped with the export time, not the job date held in DatiG.
        TRAN.Date_Renamed = Now()
        TRAN.Ags = "AGS4"
        TRAN.STAT = "S"
        TRAN.RECV = "IFC"
        For c = 1 To UBound(ProvaX)
            ' i advances once per test, so Stratigraphy(i) always pairs with ProvaX(c) and slot 0
            ' stays empty, matching the import layout.
            i = i + 1
            ReDim Preserve Stratigraphy(i)
            s = UBound(ProvaX(c).strati)
            ReDim Preserve Stratigraphy(i).GEOL(s)
            Stratigraphy(i).LOCA.Id = ProvaX(c).SiglaProva
            ' Numeric fields become strings with two decimals, e.g. a depth of 12.5 is written as
            ' "12.50".
            Stratigraphy(i).LOCA.FDEP = Format(ProvaX(c).Prof, "0.00")
            Stratigraphy(i).LOCA.LOCX = Format(ProvaX(c).Vert(1).x, "0.00")
            Stratigraphy(i).LOCA.LOCY = Format(ProvaX(c).Vert(1).Y, "0.00")
            Stratigraphy(i).LOCA.LOCZ = Format(ProvaX(c).Vert(1).z, "0.00")
            Stratigraphy(i).LOCA.lat = ProvaX(c).Vert(0).x
            Stratigraphy(i).LOCA.LON = ProvaX(c).Vert(0).Y
            Stratigraphy(i).LOCA.GL = Format(ProvaX(c).Vert(1).z, "0.00")
            ' EPSG:4326 is the WGS84 latitude/longitude system, which tells readers how to read
            ' lat/LON taken from Vert(0).
            Stratigraphy(i).LOCA.LLZ = "EPSG:4326"
            Stratigraphy(i).LOCA.STAR = CDate(ProvaX(c).Data).ToString("yyyy-MM-dd")
            '***geol
            Dim Delta As Single
            For v As Short = 1 To s
                ' Each layer's top is the base of the layer above, with strati(0).z as the top of
                ' layer 1. With bases 2 and 5, layer 2 gives Delta = 3 and Top = 2.
                Delta = ProvaX(c).strati(v).z - ProvaX(c).strati(v - 1).z
                Stratigraphy(i).GEOL(v).Top = Format(ProvaX(c).strati(v).z - Delta, "0.00")
                Stratigraphy(i).GEOL(v).BASE = Format(ProvaX(c).strati(v).z, "0.00")
                Stratigraphy(i).GEOL(v).DESC = ProvaX(c).strati(v).Descrizione
                ' Legend codes step by two from 101: layer 1 gets 101 and layer 2 gets 103.
                Stratigraphy(i).GEOL(v).LEG = 99 + v + v
                ' An empty or missing description becomes "No Data" before GEOL and GEO2 copy it.
                ' The Nothing check runs first so that reading Length on the next line does not
                ' fail.
                If ProvaX(c).strati(v).Descrizione Is Nothing Then ProvaX(c).strati(v).Descrizione = "No Data"
                If ProvaX(c).strati(v).Descrizione.Length = 0 Then ProvaX(c).strati(v).Descrizione = "No Data"
                Stratigraphy(i).GEOL(v).GEOL = ProvaX(c).strati(v).Descrizione
                Stratigraphy(i).GEOL(v).GEO2 = ProvaX(c).strati(v).Descrizione
                Stratigraphy(i).GEOL(v).STAT = "S"
            Next
        Next
        Dim dlgg As New SaveFileDialog
        With dlgg
            .Filter = "Ags | *.ags4 "
            .FileName = ActiveFile.Replace("gpa", "xml")
            ' Cancel leaves the suggested name in FileName, so only OK goes on to the export.
            If .ShowDialog(Me) <> DialogResult.OK Then dlgg.Dispose() : Exit Sub
        End With
        ' Writes all records in one call after the loop, so a cancelled dialog produces no file.
        RWG.AGS4_CREATE(dlgg.FileName, PROJ, TRAN, Stratigraphy)
        dlgg.Dispose()
    End Sub

    Public Sub Contatti_SP(ByRef LL As String)
    End Sub

    Private Sub MDIForm1_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>
    ''' Opens the sample document shipped in the OpenExamples folder next to the executable, if it
    ''' exists, and shows it fully zoomed out.
    ''' </summary>
    Public Sub OpenExamplesDdefault()
        Dim ExampleDefault As String = My.Application.Info.DirectoryPath & "\OpenExamples\exampleCPT.gpa"
        If FileExists(ExampleDefault) Then
            Call OpenDocument(ExampleDefault)
            ActiveFile = ExampleDefault
            Me.Text = ExampleDefault
            Call MaxMin(IngM)
            Call Redraw(FRM_DISEGNO.canvasVD)
            FRM_DISEGNO.canvasVD.DwZoomAll()
        End If
    End Sub

    ''' <summary>
    ''' Startup sequence. Opacity rises from 0.5 to 1 in steps as the stages finish, and the splash
    ''' form closes only when the window is fully opaque.
    ''' </summary>
    Private Sub MDIForm1_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        RbTVista3D.Visible = False
        RibbonSeparator7.Visible = False
        RbAssiRiferimento.Visible = False
        RibbonSeparator51.Visible = False
        RibbonButton36.Visible = False
        RibbonSeparator33.Visible = False
        RibbonButton12.Visible = False
        RibbonButton23.Visible = False
        RibbonSeparator5.Visible = False
        RibbonButtonCancellaRaster.Visible = False
        RibbonButton16.Visible = False
        RibbonButtonQuotaOrto.Visible = False

        RibbonButtonZoomD.Visible = False

        RbAssiRiferimento.Pressed = True

        Me.Opacity = 0.5

        Call SetupGenerale.Initialize()
        Call SetupGenerale.OpzTabellaSintetica.Initialize()

        ReDim ScalaColori.I1(0)
        ReDim ScalaColori.I1(0)
        ReDim ScalaColori.I1(0)

        Call ParametriSismici.Initialize()

        ' Every shared array is reset to a single slot 0, which the 1-based loops elsewhere treat
        ' as an empty placeholder.
        ReDim ProvaX(0)
        ReDim ProvaXPasso(0)
        ProvaXPasso(0).Initialize()
        ReDim Fondaz(0)
        ReDim FondazP(0)
        ReDim RastObj(0)
        ReDim obj(0)
        ReDim CollSezione(0)
        ReDim ProvaXCat(0)

        FileChanged = False
        AddHandler RibbonColorPicker2.Click, AddressOf RibbonColorPicker_Click
        AddHandler RibbonColorPicker2.SelectedColorChanged, AddressOf RibbonColorPicker_Click

        RibbonSplitButton3.LargeImage = CreaImmagine(32, 32, Color.Black)
        RibbonSplitButton3.Tag = Color.DarkOliveGreen

        PaneInformazioniVersioneWarning.Visible = False
        ' Carica le traduzioni
        Translate_TranslateForm(Me)
        Call Inizializza_FileList()

        Open_Setup()

        ActiveFile = ""
        TabForms.Initialize()

        Me.Opacity = 0.7
        ModelloGraficoInit()
        ComboNspt.Items.Add(Lr(547))
        ComboNspt.Items.Add(Lr(766))
        ComboNspt.Items.Add(Lr(370))
        ComboNspt.Items.Add(Lr(371))
        ComboNspt.Items.Add(Lr(372))
        ComboNspt.Items.Add(Lr(373))
        ComboNspt.Items.Add(Lr(3046))
        ComboNspt.Items.Add(Lr(3045))
        ' The item order above must match the values MetodoCalcoloNSPT can take, because that
        ' value is used as the index.
        ComboNspt.SelectedIndex = MetodoCalcoloNSPT

        Call LoadTerrenoCategoria(TerrenoCategoria)
        Call LoadTerrenoCategoriaNTC2018(TerrenoCategoriaNTC2018)
        CorreggiIcone16x16(C1Ribbon1)

        AddRibbonHandler(C1Ribbon1, AddressOf CommandBars_Execute)

        AddHandler PaneInfoPrinter.Click, AddressOf StatusBar_PaneClick
        AddHandler PaneInformazioniVersione.Click, AddressOf StatusBar_PaneClick
        AddHandler PaneInformazioniVersioneWarning.Click, AddressOf StatusBar_PaneClick
        AddHandler Panelanguage.Click, AddressOf StatusBar_PaneClick
        AddHandler PaneStrumenti.Click, AddressOf StatusBar_PaneClick
        AddHandler PaneHelp.Click, AddressOf StatusBar_PaneClick
        AddHandler Panegrid.Click, AddressOf StatusBar_PaneClick
        C1Ribbon1.ShowToolTips = True
        C1Ribbon1.ToolTipSettings.AutomaticDelay = 100
        RB_AutoLearning.ToolTip = Lr(5025)
        Me.Opacity = 0.8
        ' Default drawing extents of 0–30 on both axes, used until data replaces them.
        With IngM
            .Max.X = 30.0#
            .Min.X = 0.0#
            .Max.Y = 30.0#
            .Min.Y = 0.0#
        End With
        PaneInfoPrinter.Text = "Please, select a printer from the Print menu."

        Dim Ver As String
        Ver = (System.Windows.Forms.Application.ProductName & " " & System.Windows.Forms.Application.ProductVersion & " " & LicenzaGPA_WP.Email).ToUpper
        PaneInformazioniVersione.Text = Ver.ToString
        Dim iOne As Short = 0
        Dim bDown As Boolean
        Dim bShowLicenzaUpdate As Boolean

        Language = Translate.CurrentLanguage.ToUpper
        Panelanguage.Text = Language.ToString

        TabForms.BindForm(FRM_DISEGNO)
        FRM_DISEGNO.Show()
        TabForms.BindForm(FRM_PRESSIONI)
        TabForms.BindForm(FRM_SINTESIPARAMETRI)
        NewFile()

        TXTINFO.Text = Lr(3029)
        Me.Opacity = 0.9

        ' Carica lista dei file recenti aperti
        RecentDocument.InitializeRecentDocumentList(Me.C1Ribbon1.ApplicationMenu.RightPaneItems, AddressOf mRecOpen_Click, "Recent documents", "Pin to this list")

        Me.Opacity = 1
        System.Windows.Forms.Application.DoEvents()
        FormSplsh.Close()

        ' iOne comes back through ByRef; zero makes the activation window appear.
        LicenzaGPA_WP.CheckUpdateUserCor("", iOne, bDown, bShowLicenzaUpdate)

        If iOne = 0 Then
            MostraFinestraAttivazioneGPA_WP(Translate.CurrentLanguage)
        End If

        ' In demo mode a one-second timer counts elapsed time and ends the program, see
        ' TimerDemo_Tick.
        If DEMO Then
            TimerDemo.Interval = 1000
            TimerDemo.Start()
            AddHandler TimerDemo.Tick, AddressOf TimerDemo_Tick
        Else
            TimerDemo.Enabled = False
        End If

        ' A failure while loading the promotional icon is swallowed, so the buttons simply keep
        ' their default image.
        Try
            Dim img As System.Drawing.Image = ElreVan.Promo.Icon
            If img IsNot Nothing Then
                Me.RibbonButtonElreVan.LargeImage = img
                Me.RibbonButtonElreVan.SmallImage = img
            End If
        Catch
        End Try
        MostraBarraElreVan()

        CercaAggiornamenti.Enabled = True

        ClassPub.Aggiornamenti.Start(PaneInformazioniVersione, PaneInformazioniVersioneWarning, CercaAggiornamenti, Translate.CurrentLanguage, Me)

        Me.TXTINFO.Text = Application.StartupPath
        For Each ribbonTab As C1.Win.Ribbon.RibbonTab In Me.C1Ribbon1.Tabs
            ribbonTab.Text = ribbonTab.Text.ToUpper
        Next
        System.Windows.Forms.Application.DoEvents()
        Call InitThread(Me, FRM_DISEGNO)
        Call Load_Strumenti(AppPaths.GetEquipmentMdvReadPath)

        ' Only the first argument is considered, and only when it names an existing .gpa, .ags or
        ' .gdb file, compared without regard to case.
        If My.Application.CommandLineArgs.Count > 0 Then
            Dim file As String = My.Application.CommandLineArgs.Item(0)
            Dim estensione As String = System.IO.Path.GetExtension(file).ToLower
            If System.IO.File.Exists(file) Then
                If estensione = ".gpa" OrElse estensione = ".ags" OrElse estensione = ".gdb" Then
                    ActiveFile = file
                    Call OpenDocument(ActiveFile)
                End If
            End If
        End If

        Me.Text = My.Application.Info.Title & " " & ActiveFile

        ' The canvas is drawn even with no file opened, showing the empty document NewFile
        ' created.
        Call Redraw(FRM_DISEGNO.canvasVD)
        FRM_DISEGNO.canvasVD.Zoom("A")

        Me.Text = Me.Text.ToUpper
        Panegrid.Text = Lr(871).ToUpper
        PaneStrumenti.Text = Lr(332).ToUpper
    End Sub


    Private Sub PaneInformazioniVersioneWarning_MouseEnter(sender As Object, e As System.EventArgs) Handles PaneInformazioniVersioneWarning.MouseEnter
        If Not String.IsNullOrEmpty(ClassPub.Aggiornamenti.WarningText) Then
            ToolTipStatus.ToolTipIcon = ToolTipIcon.Info
            ToolTipStatus.Show(ClassPub.Aggiornamenti.WarningText, C1StatusBar1)
        End If
    End Sub

    ''' <summary>
    ''' gm collects milliseconds per tick and the label shows seconds. At the 11th tick gm reaches
    ''' 11000 (&gt; 10000) and the process exits. The static gn keeps the exit from being requested
    ''' twice.
    ''' </summary>
    Private Sub TimerDemo_Tick(ByVal sender As Object, ByVal e As EventArgs)
        gm = gm + Me.TimerDemo.Interval
        Me.RibbonLabelCounter.Text = (gm / 1000).ToString
        Dim gg As Integer = 100 - (gm / 100)
        If gg > 0 Then Me.Opacity = gg
        Static gn As Boolean = False
        If (gm > 10000) And (gn = False) Then
            gn = True
            System.Environment.Exit(0)
        End If
    End Sub

    Private Sub MDIForm1_FormClosing(ByVal eventSender As Object, ByVal eventArgs As FormClosingEventArgs) Handles Me.FormClosing
        ' UnloadMode is computed but not used; only the result of CheckChanges decides whether the
        ' form may close.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As Short = CShort(eventArgs.CloseReason)
        'Add your own code here, you can set the value of Cancel to True to prevent the MDI parent form from unloading
        On Error Resume Next
        ' The recent-files list and child windows are handled before the unsaved-changes prompt,
        ' so this runs even when the user then cancels.
        Call RecentDocument.WriteRecentFile()
        TrayIcon1.Dispose()
        File1.Dispose()
        Form_DatiGenerali.Close()
        FRM_Coordinate.Close()

        Cancel = CheckChanges()
        eventArgs.Cancel = Cancel

    End Sub

    Private Sub MDIForm1_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        ' Cancella tutti i file temporanei
        Dim i As Short
        Dim s As String
        s = Main_Mod.TempDir
        ' File1 lists names relative to TempDir; only names that still exist are deleted, so
        ' duplicates or files already removed cause no error.
        For i = 0 To File1.Items.Count - 1
            If FileExists(s & File1.Items(i)) Then
                Kill(s & File1.Items(i))
            End If
        Next
        ' The instrument of the last test in ProvaX is saved as the preferred one; with only slot
        ' 0 it is the placeholder's value.
        Dim ID As Integer = UBound(ProvaX)
        ID_StrumentoPreferito = ProvaX(ID).StrumentoID
        Call Save_Setup()
        ' Ends the whole process, which also stops any worker threads started through InitThread.
        Call System.Environment.Exit(System.Environment.ExitCode)
    End Sub


    ''' <summary>Printer setup (216): the printer chosen is shown in the printer pane and offered by the drawing's print window.</summary>
    Friend Shared Stampante As New Drawing.Printing.PrinterSettings()
    ''' <summary>
    ''' The shared Stampante object is passed to the dialog, so the printer chosen on OK is the one
    ''' kept for later printing.
    ''' </summary>
    Private Sub mnuimpostaprinter_click()
        Using d As New PrintDialog With {.PrinterSettings = Stampante, .UseEXDialog = True}
            If d.ShowDialog(Me) = DialogResult.OK Then PaneInfoPrinter.Text = Stampante.PrinterName
        End Using
    End Sub
End Class
