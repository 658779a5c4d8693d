Imports System.ComponentModel
Imports System.IO
Imports System.Math
Imports System.Net
Imports System.Net.Http
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Threading.Thread
Imports C1.Win.FlexGrid
Imports CoordinateSharp
Imports Dormeto
Imports Dormeto.Converter
Imports Dormeto.Report
Imports Dormeto.Translation
Imports Dormeto.Updater

''' <summary>
''' Holds the shared document state and the code around it: program startup, saving and loading that
''' state, undo snapshots and the dynamic penetration calculations. The state lives in module
''' fields: tests (ProvaX, ProvaXPasso), foundations, drawing objects, instruments and settings.
''' Main installs the error handlers, reads settings, sets up translation and the licence object,
''' then runs the main MDI form. SaveDocument and OpenDocument choose by file extension between a
''' binary FilePut/FileGet format and a line-per-field text format; in each format the writer and
''' the reader must handle the same items in the same order. Put_FileTemp and Get_FileTemp reuse the
''' binary format for snapshots kept in TempDir. Most arrays are walked from index 1, so element 0
''' is left out of their saves and loops.
''' </summary>
Module Main_Mod
    Public Language As String
    Public ReportTuttiAutori As Boolean
    Public ReportSoloLetture As Boolean ':aggiunto 01/06/2024

    ''' <summary>
    ''' Saved by both formats right after the stratigraphy view option, and both readers restore it
    ''' at that same position.
    ''' </summary>
    Public DatiG_Coeff_Sicurezza As Single
    ''' <summary>
    ''' Saved and restored next to DatiG_Coeff_Sicurezza; the text reader sets it to true only when
    ''' its line parses to 1.
    ''' </summary>
    Public DatiG_Coeff_Correlazione_Imposto As Boolean
    ''' <summary>
    ''' Used by RefresH_Unita to work out the pressure and unit-weight factors for the SI branch.
    ''' </summary>
    Public Conversion As New ClsMetricConvert
    Public DormetoUnitConvert As New ClsMetricConvert

    ''' <summary>
    ''' Holds the leading dot, which is the form Path.GetExtension returns.
    ''' </summary>
    Public Const extFileTestuale As String = ".dypx"

    ''' <summary>
    ''' Stays Nothing until UserDataDir is first read, then caches the built path.
    ''' </summary>
    Private _userDataDir As String

    ''' <summary>
    ''' Statistic used to reduce blow counts; both loaders reset it to stat_Media when it falls
    ''' outside 0..7, the range of StatNcolpi.
    ''' </summary>
    Public MetodoCalcoloNSPT As StatNcolpi

    ''' <summary>
    ''' Ritorna la posizione della cartella di lavoro, che di default è
    ''' AppData/Local/Dormeto ed è raggiungibile aprendo %LOCALAPPDATA%
    ''' </summary>
    Public ReadOnly Property UserDataDir As String
        Get
            ' The path is built and the folder created only once; later reads return the cached
            ' string without touching the disk.
            If _userDataDir Is Nothing Then
                _userDataDir = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Dormeto", "Dynamic")
                ' CreateDirectory builds every missing level and does nothing when the folder
                ' already exists, so callers can write into it straight away.
                System.IO.Directory.CreateDirectory(_userDataDir)
            End If
            Return _userDataDir
        End Get
    End Property

    ''' <summary>
    ''' Ritorna il percorso della cartella temp.
    ''' </summary>
    Public ReadOnly Property TempDir As String
        Get
            ' Built and re-created on every read, so a Temp folder deleted while the program runs
            ' comes back the next time it is asked for.
            Dim path As String = System.IO.Path.Combine(UserDataDir, "Temp")
            System.IO.Directory.CreateDirectory(path)
            ' The trailing separator lets callers add a bare file name by plain concatenation, as
            ' Put_FileTemp, Get_FileTemp and DeleteFileListBox do.
            Return path & System.IO.Path.DirectorySeparatorChar
        End Get
    End Property

    Public Function GetProductName() As String
        Return Application.ProductName
    End Function

    ''' <summary>
    ''' Entry point. Windows Forms needs a single-threaded apartment for its UI, clipboard and
    ''' COM-based dialogs.
    ''' </summary>
    <STAThread>
    Public Sub Main()
        ' A failing startup step is skipped and the next one runs, so a bad stored setting or a
        ' missing file does not stop the main form from opening.
        On Error Resume Next
        ' CatchException sends UI-thread exceptions to the ThreadException event instead of the
        ' default dialog. It only works if set before the first form is created, which is why it
        ' comes first.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
        AddHandler Application.ThreadException, AddressOf OnUiThreadException
        ' Covers exceptions on other threads, which ThreadException does not see; for those the
        ' runtime still ends the process after the handler returns.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnDomainUnhandledException
        Application.EnableVisualStyles()
        ' Created before anything else because the following steps read its KeyReg and ProductID.
        ClassPub.Aggiornamenti = New Class_Aggiornamenti_SenzaClickOnce("", "", 19)
        AppPaths.MigrateUserFiles()
        Dim UnitaMisura As Integer
        Dim Lingua As String
        ' A missing or non-numeric stored value raises a conversion error that Resume Next skips,
        ' which leaves UnitaMisura at 0.
        UnitaMisura = CShort(GetSetting_D("", ""))
        ' Fills UnitUser with the unit labels and conversion factors for the chosen system, before
        ' any form shows values.
        RefresH_Unita(UnitaMisura)
        ' These three values are written under the product's registry key on every start, so they
        ' always match the running executable.
        SaveSetting(ClassPub.Aggiornamenti.KeyReg, "", "", Application.StartupPath & "")
        SaveSetting(ClassPub.Aggiornamenti.KeyReg, "", "", Application.ProductVersion)
        SaveSetting(ClassPub.Aggiornamenti.KeyReg, "", "", CStr(19))
        ' Translation must be initialised before CurrentLanguage is read and before any Lr lookup
        ' made by the forms.
        ClassTranslate.Translate().init(ClassPub.Aggiornamenti.ProductID, Application.StartupPath & "", "", True)
        ' Upper-cased once and shared by report language, help file name and licence setup, so all
        ' three agree.
        Lingua = ClassTranslate.Translate().CurrentLanguage.ToUpper()
        ClassPrintReport.SetLanguage(Lingua)
        CaricaHelp(Lingua)
        ' Builds the licence object that both save routines later read fields from. Its fields are
        ' filled before the main form is shown.
        ClassRegistrazione.LicenzaGPA_WP = New RenbeRel.Class_WPActivation()
        ClassRegistrazione.LicenzaGPA_WP.Init(ClassPub.Aggiornamenti.ProductID, Lingua, ClassRegistrazione.URLPATH, "")
        ClassRegistrazione.LicenzaGPA_WP.version = Application.ProductVersion
        ClassRegistrazione.LicenzaGPA_WP.KeyRegSoft_DTR = 180
        ClassRegistrazione.LicenzaGPA_WP.keysoft = ClassPub.Aggiornamenti.KeyReg
        ' The splash appears before the MDI form; DoEvents lets it paint before Application.Run
        ' starts the main message loop.
        ClassPub.showSplash("")
        Application.DoEvents()
        ' Blocks until the main form closes, so every line after this in Main would run only at
        ' shutdown.
        Application.Run(My.Forms.MDIFORM1)
    End Sub

    ''' <summary>
    ''' Shows the error, then appends the full exception text to a log file in the per-user
    ''' application data folder. The inner Try keeps a failed log write from stopping the report.
    ''' The outer Try stops a failure in the handler itself from escaping. With CatchException mode
    ''' the program keeps running after this returns.
    ''' </summary>
    Private Sub OnUiThreadException(sender As Object, e As System.Threading.ThreadExceptionEventArgs)
        Try
            MessageBox.Show("" & Environment.NewLine & Environment.NewLine & e.Exception.Message & Environment.NewLine & Environment.NewLine & "" & Environment.NewLine & "", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                File.AppendAllText(Path.Combine(Application.LocalUserAppDataPath, ""), "" & DateTime.Now.ToString("") & "" & Environment.NewLine & e.Exception.ToString() & Environment.NewLine & Environment.NewLine)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The log is written before the message box because the process ends once the handler returns;
    ''' a user who closes the box late still leaves a record. ExceptionObject may not be an
    ''' Exception, hence TryCast and the empty-text fallback.
    ''' </summary>
    Private Sub OnDomainUnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
        Try
            Dim ex As Exception = TryCast(e.ExceptionObject, Exception)
            Dim testo As String = If(ex IsNot Nothing, ex.ToString(), "")
            Try
                File.AppendAllText(Path.Combine(Application.LocalUserAppDataPath, ""), "" & DateTime.Now.ToString("") & "" & Environment.NewLine & testo & Environment.NewLine & Environment.NewLine)
            Catch exLog As Exception
            End Try
            MessageBox.Show("" & Environment.NewLine & Environment.NewLine & If(ex IsNot Nothing, ex.Message, ""), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch exOut As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the help file name from the product name and the language code and stores it
    ''' lower-cased in ClassPub.HelpFile; it does not check that the file exists.
    ''' </summary>
    Public Sub CaricaHelp(lngSS As String)
        Dim appName As String = Application.ProductName.Replace("", "")
        ClassPub.HelpFile = ("" & appName & "" & lngSS & "").ToLower()
    End Sub

    ''' <summary>
    ''' Tries the language-specific help file in the startup folder, then two fallback names. It
    ''' returns the last candidate lower-cased even when none of them exists, so callers still need
    ''' their own File.Exists check.
    ''' </summary>
    Private Function ResolveLocalChm(appName As String, lngSS As String) As String
        Dim cartella As String = Application.StartupPath & ""
        Dim percorso As String = cartella & appName & "" & lngSS & ""
        If Not File.Exists(percorso) Then
            percorso = cartella & appName & ""
        End If
        If Not File.Exists(percorso) Then
            percorso = cartella & appName & ""
        End If
        Return percorso.ToLower()
    End Function

    ''' <summary>
    ''' Sends a HEAD request with a three-second timeout and blocks until the answer arrives. Only a
    ''' final 200 counts as reachable; HttpClient follows redirects by default, so the status is
    ''' that of the last hop. Any exception (timeout, DNS failure, bad URL) yields False instead of
    ''' an error.
    ''' </summary>
    Private Function HelpUrlReachable(url As String) As Boolean
        Try
            Using client As New HttpClient()
                client.Timeout = TimeSpan.FromSeconds(3)
                Using request As New HttpRequestMessage(HttpMethod.Head, url)
                    Using response As HttpResponseMessage = client.SendAsync(request).GetAwaiter().GetResult()
                        Return response.StatusCode = HttpStatusCode.OK
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the current document as the next binary snapshot in TempDir and moves the snapshot
    ''' cursor to the end. Trace: three snapshots and IndexFile 0 gives a fourth file, a refreshed
    ''' count of 4, Tag 3 and IndexFile 4. After one step back (IndexFile 3), the next call first
    ''' deletes items 3 to 3, the newer snapshot, then saves again as the fourth file.
    ''' </summary>
    Public Sub Put_FileTemp(ByRef File1 As FileListBox)
        Dim Intestazione As New String(Chr(0), 29)
        ' Errors from deleting or writing snapshot files are skipped, so a failed snapshot never
        ' interrupts editing.
        On Error Resume Next
        Dim NumFile As Integer
        Dim NomeFile As String
        ' Past 20 snapshots the whole history is cleared before the new one is written.
        If File1.Items.Count > 20 Then
            DeleteFileListBox(File1, 0, CShort(File1.Items.Count - 1))
        End If
        ' IndexFile above zero means Get_FileTemp has moved back. Items from that index to the end
        ' are newer snapshots, and they are dropped so the new save becomes the latest. When
        ' IndexFile equals the count, the delete range is empty.
        If IndexFile > 0 Then
            DeleteFileListBox(File1, IndexFile, CShort(File1.Items.Count - 1))
        End If
        If File1.Items.Count < 9 Then
            ' The name comes from the current count plus one, so it follows the files already in
            ' the list. Counts below 9 use a different literal pattern from larger ones.
            NomeFile = TempDir & "" & (Val(CStr(File1.Items.Count)) + 1) & ""
        Else
            NomeFile = TempDir & (Val(CStr(File1.Items.Count)) + 1) & ""
        End If
        Application.DoEvents()
        NumFile = FreeFile()
        NucleoSaveDocument(NomeFile, NumFile)
        ' Refresh re-reads the folder so Items includes the file just written; the Tag and
        ' IndexFile values below depend on that new count.
        File1.Refresh()
        File1.Tag = File1.Items.Count - 1
        IndexFile = CShort(File1.Items.Count)
    End Sub

    ''' <summary>
    ''' Loads a snapshot chosen by COM, which is compared with two literal commands. The first
    ''' branch steps back: it takes Indice from Tag, clamps it to at least 1 and lowers Tag. The
    ''' second steps forward from IndexFile. Any other COM leaves Indice at 0, and the routine exits
    ''' without loading.
    ''' </summary>
    Public Sub Get_FileTemp(ByRef File1 As FileListBox, ByRef COM As String)
        Dim Intestazione As New String(Chr(0), 29)
        On Error Resume Next
        Dim NumFile As Integer
        Dim NomeFile As String
        Dim Indice As Integer
        Dim Cartella As String = TempDir
        If COM = "" Then
            ' Trace back: Tag 3 gives Indice 3, loads Items(2) and sets Tag 2; the next step back
            ' loads Items(1). Once Tag reaches 0, Indice is clamped to 1 and Items(0) is loaded
            ' again.
            Indice = CInt(Val(File1.Tag))
            If Indice < 1 Then Indice = 1
            IndexFile = CShort(Indice)
            File1.Tag = Indice - 1
        ElseIf COM = "" Then
            ' Trace forward: with IndexFile 2 and four items, Indice becomes 3 and Items(2) is
            ' loaded. When IndexFile already reaches the count, it is clamped so the last item is
            ' loaded.
            If IndexFile >= File1.Items.Count Then
                IndexFile = CShort(File1.Items.Count - 1)
            End If
            Indice = IndexFile + 1
            IndexFile = CShort(Indice)
            File1.Tag = IndexFile - 1
        End If
        ' The list is zero-based while Indice is one-based, hence the Indice - 1 below.
        If Indice <= 0 Or Indice > File1.Items.Count Then Exit Sub
        NomeFile = Cartella & File1.Items(Indice - 1)
        NumFile = FreeFile()
        NucleoOpenDocument(NomeFile, NumFile)
        File1.Refresh()
    End Sub

    ''' <summary>
    ''' Dispatches on the extension: one extension saves the binary format and records the file in
    ''' the recent list; the other saves the text format; any other extension opens Save As. A blank
    ''' name does nothing and leaves FileChanged as it was. FileChanged is reset after whichever
    ''' branch ran.
    ''' </summary>
    Public Sub SaveDocument(ByRef File As String)
        If Not String.IsNullOrWhiteSpace(File) Then
            If Path.GetExtension(File) = "" Then
                Dim NumFile As Integer = FreeFile()
                RecentDocument.recentDocuments.Update(File)
                NucleoSaveDocument(File, NumFile)
            ElseIf Path.GetExtension(File) = "" Then
                NucleoSaveDocumentTXT(File)
            Else
                My.Forms.MDIFORM1.SaveAs_Click()
            End If
            Module_Pub.FileChanged = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps a value on one line for the line-per-field text format. Nothing becomes a literal, and
    ''' each Environment.NewLine pair is replaced; only that exact pair is matched.
    ''' </summary>
    Private Function Correggi(s As String) As String
        If s Is Nothing Then
            Return ""
        End If
        Return s.Replace(Environment.NewLine, "")
    End Function

    ''' <summary>
    ''' Writes the whole document as one value per line, with a marker line before each section.
    ''' Each array section has a presence line, then its UBound, then elements from 1.
    ''' NucleoOpenDocumentTXT reads the same lines in the same order, so any field added here needs
    ''' a read at the same place there, or every later field shifts. It always returns True;
    ''' failures come out as exceptions.
    ''' </summary>
    Private Function NucleoSaveDocumentTXT(path As String) As Boolean
        Dim versione As Integer = 1
        ' False overwrites any existing file. Using closes the writer even on an exception, which
        ' then leaves a partly written file behind.
        Using sw As New StreamWriter(path, False)
            sw.WriteLine("")
            ' Format version; the text reader rejects values below 1.
            sw.WriteLine(Correggi(versione.ToString()))
            sw.WriteLine("")
            Dim licenza As String
            Dim bytes() As Byte
            ' Eleven general-data fields in fixed order; free-text values go through Correggi so a
            ' line break inside them can't split a field.
            With DatiG
                sw.WriteLine(Correggi(.Committente) & "")
                sw.WriteLine(Correggi(.Descrizione) & "")
                sw.WriteLine(Correggi(.Localita) & "")
                ' ToString uses the current culture's decimal separator, and the reader parses
                ' these numbers back with ValR.
                sw.WriteLine(Correggi(.NumeroCertificatiAllegati.ToString()))
                sw.WriteLine(Correggi(.Data) & "")
                sw.WriteLine(Correggi(.Operatore) & "")
                sw.WriteLine(Correggi(.ContraenteGenerale) & "")
                sw.WriteLine(Correggi(.CodiceCommessa) & "")
                sw.WriteLine(Correggi(.Zona) & "")
                sw.WriteLine(Correggi(.LatLong) & "")
                sw.WriteLine(Correggi(.StringaConnessione) & "")
            End With
            sw.WriteLine("")
            ' A Nothing array writes one marker line. Otherwise it writes a second marker, the
            ' UBound and elements 1..UBound, leaving element 0 out. Example: ProvaX(0..3) writes 3
            ' and then three tests.
            If ProvaX Is Nothing Then
                sw.WriteLine("")
            Else
                sw.WriteLine("")
                sw.WriteLine(UBound(ProvaX))
                For i As Integer = 1 To UBound(ProvaX)
                    ScriviProvaSCPT(sw, CStr(versione), ProvaX(i))
                Next
            End If
            sw.WriteLine("")
            ' Each foundation takes exactly 13 lines; the reader takes them back in the same
            ' order.
            If Module_PortanzaMod.Fondaz Is Nothing Then
                sw.WriteLine("")
            Else
                sw.WriteLine("")
                sw.WriteLine(UBound(Module_PortanzaMod.Fondaz))
                For i As Integer = 1 To UBound(Module_PortanzaMod.Fondaz)
                    With Module_PortanzaMod.Fondaz(i)
                        sw.WriteLine(.CorrelazioneUsare.ToString())
                        sw.WriteLine(.PressAmmisSub.ToString())
                        sw.WriteLine(.SpessoreStratoCompr.ToString())
                        sw.WriteLine(.QuotaRifNspt.ToString())
                        sw.WriteLine(.Larghezza.ToString())
                        sw.WriteLine(.Immorsamento.ToString())
                        sw.WriteLine(.PesoMedio.ToString())
                        sw.WriteLine(.ProfFalda.ToString())
                        sw.WriteLine(.NsptMedio.ToString())
                        sw.WriteLine(.OutCoeffCwFalda.ToString())
                        ' OutCedimento can be Nothing, so it is guarded before ToString.
                        sw.WriteLine(If(.OutCedimento IsNot Nothing, .OutCedimento.ToString(), ""))
                        sw.WriteLine(.OutTensioneAmm.ToString())
                        sw.WriteLine(Correggi(.OutNomecorrelazione) & "")
                    End With
                Next
            End If
            sw.WriteLine("")
            ' Each deep foundation takes 9 lines.
            If Module_PortanzaMod.FondazP Is Nothing Then
                sw.WriteLine("")
            Else
                sw.WriteLine("")
                sw.WriteLine(UBound(Module_PortanzaMod.FondazP))
                For i As Integer = 1 To UBound(Module_PortanzaMod.FondazP)
                    With Module_PortanzaMod.FondazP(i)
                        sw.WriteLine(.Lunghezza.ToString())
                        sw.WriteLine(.Diametro.ToString())
                        sw.WriteLine(.NsptMedioP.ToString())
                        sw.WriteLine(.NsptMedioL.ToString())
                        sw.WriteLine(.PortanzaP.ToString())
                        sw.WriteLine(.PortanzaL.ToString())
                        sw.WriteLine(.CoefL.ToString())
                        sw.WriteLine(.CoefP.ToString())
                        sw.WriteLine(.Qamm.ToString())
                    End With
                Next
            End If
            sw.WriteLine("")
            ' The view scale is always written, five numbers, with no presence line.
            With User_Scale
                sw.WriteLine(.Left_Renamed.ToString())
                sw.WriteLine(.Top.ToString())
                sw.WriteLine(.Width.ToString())
                sw.WriteLine(.Heigh.ToString())
                sw.WriteLine(.Zoom.ToString())
            End With
            sw.WriteLine("")
            ' nObj is stored on its own, apart from the obj array's UBound that follows.
            sw.WriteLine(nObj.ToString())
            sw.WriteLine("")
            If obj Is Nothing Then
                sw.WriteLine("")
            Else
                sw.WriteLine("")
                sw.WriteLine(UBound(obj))
                ' Objects start at 1, but each object's vertices below start at 0, matching how
                ' the reader sizes them.
                For i As Integer = 1 To UBound(obj)
                    With obj(i)
                        sw.WriteLine(.Id.ToString())
                        sw.WriteLine(.SubID.ToString())
                        If .Vert Is Nothing Then
                            sw.WriteLine("")
                        Else
                            sw.WriteLine("")
                            sw.WriteLine(UBound(.Vert).ToString())
                            ' Four lines per vertex; the vertex block has its own presence line
                            ' and UBound, so objects may have different vertex counts.
                            For v As Integer = 0 To UBound(.Vert)
                                sw.WriteLine(.Vert(v).x.ToString())
                                sw.WriteLine(.Vert(v).Y.ToString())
                                sw.WriteLine(.Vert(v).z.ToString())
                                sw.WriteLine(If(.Vert(v).Selected, "", ""))
                            Next
                        End If
                        sw.WriteLine(.nv.ToString())
                        sw.WriteLine(.Color.ToString())
                        sw.WriteLine(Correggi(.Text) & "")
                        sw.WriteLine(.FontSize.ToString())
                        sw.WriteLine(.FontName & "")
                        sw.WriteLine(If(.FontBold, "", ""))
                        sw.WriteLine(If(.FontItalic, "", ""))
                        sw.WriteLine(If(.FontUnderline, "", ""))
                        sw.WriteLine(.W.ToString())
                        sw.WriteLine(.h.ToString())
                        sw.WriteLine(If(.Selected, "", ""))
                        sw.WriteLine(.Risoluzione.ToString())
                        sw.WriteLine(.Spessore.ToString())
                        sw.WriteLine(.Distanzamisurata.ToString())
                        sw.WriteLine(.DistanzaReale.ToString())
                    End With
                Next
            End If
            sw.WriteLine("")
            ' Section list, one Short per line from index 1.
            If CollSezione Is Nothing Then
                sw.WriteLine("")
            Else
                sw.WriteLine("")
                sw.WriteLine(UBound(CollSezione))
                For i As Integer = 1 To UBound(CollSezione)
                    sw.WriteLine(CollSezione(i).ToString())
                Next
            End If
            sw.WriteLine("")
            ' Stored as its integer value; the reader casts it back and then range-checks it.
            sw.WriteLine(CInt(MetodoCalcoloNSPT).ToString())
            sw.WriteLine("")
            ' Twenty lines per instrument, in the order the reader assigns them.
            If Strumenti Is Nothing Then
                sw.WriteLine("")
            Else
                sw.WriteLine("")
                sw.WriteLine(UBound(Strumenti))
                For i As Integer = 1 To UBound(Strumenti)
                    With Strumenti(i)
                        sw.WriteLine(.Id.ToString())
                        sw.WriteLine(.Tipo & "")
                        sw.WriteLine(.CeCrCbCs & "")
                        sw.WriteLine(.Passo.ToString())
                        sw.WriteLine(.PesoMaglio.ToString())
                        sw.WriteLine(.Volata.ToString())
                        sw.WriteLine(.Areap.ToString())
                        sw.WriteLine(.Pesoaste.ToString())
                        sw.WriteLine(.Massapassiva.ToString())
                        sw.WriteLine(.Coefcorrelaznspt.ToString())
                        sw.WriteLine(.DiametroPuntaConica.ToString())
                        sw.WriteLine(.AngoloAperturaPunta.ToString())
                        sw.WriteLine(.LunghezzaAste.ToString())
                        sw.WriteLine(.ProfGiunzPrimaAsta.ToString())
                        sw.WriteLine(.AvanzamentoPunta.ToString())
                        sw.WriteLine(.EnergiaSpecifica.ToString())
                        sw.WriteLine(.Pers.ToString())
                        sw.WriteLine(.pers2.ToString())
                        sw.WriteLine(.Rivestimento.ToString())
                        sw.WriteLine(.AngoloAperturePunta.ToString())
                    End With
                Next
            End If
            sw.WriteLine("")
            If Module_CategorieSuolo.ProvaXCat Is Nothing Then
                sw.WriteLine("")
            Else
                sw.WriteLine("")
                sw.WriteLine(UBound(Module_CategorieSuolo.ProvaXCat).ToString())
                ' Soil-category entries are written from index 0, unlike the sections above, and
                ' the reader also reads back from 0.
                For i As Integer = 0 To UBound(Module_CategorieSuolo.ProvaXCat)
                    With Module_CategorieSuolo.ProvaXCat(i)
                        sw.WriteLine(.Id.ToString())
                        sw.WriteLine(.SiglaProva & "")
                        ' The Scrivi helpers write their own presence line and UBound, so these
                        ' arrays can have any length or be Nothing.
                        ScriviArrayStringhe(sw, .Descrizione)
                        sw.WriteLine(If(.Data IsNot Nothing, .Data.ToString(), ""))
                        sw.WriteLine(.Pers0 & "")
                        ScriviArraySingle(sw, .CoefCorrelazione)
                        ScriviArraySingle(sw, .z)
                        ScriviArraySingle(sw, .NColpi)
                        ScriviArraySingle(sw, .Tipo)
                        ScriviArrayStringhe(sw, .TipoDescrizione)
                        ScriviArraySingle(sw, .Nspt)
                        ScriviArraySingle(sw, .VS)
                        ScriviArraySingle(sw, .Cu)
                        ScriviArraySingle(sw, .IndiceOthaGoto)
                        ScriviArraySingle(sw, .IndiceEtaDeposito)
                        ScriviArraySingle(sw, .IndiceAutoreCu)
                        ScriviArraySingle(sw, .Pers5)
                        sw.WriteLine(.BetaOthaIndex.ToString())
                        sw.WriteLine(.BetaOthaValore.ToString())
                        sw.WriteLine(.ArrotondareNspt.ToString())
                        sw.WriteLine(.Vs30.ToString())
                        sw.WriteLine(.Nspt30.ToString())
                        sw.WriteLine(.Cu30.ToString())
                        sw.WriteLine(.StratoLiquefacibile.ToString())
                        sw.WriteLine(.Pers13.ToString())
                        sw.WriteLine(.PossibileTipoS2.ToString())
                        sw.WriteLine(.PossibileTipoE.ToString())
                        sw.WriteLine(.StimaCategoria.ToString())
                        sw.WriteLine(.CategoriaSuolo & "")
                        sw.WriteLine(.IndiceStrumento.ToString())
                        sw.WriteLine(.PassoSrumento.ToString())
                        sw.WriteLine(If(.Selected, "", ""))
                        sw.WriteLine(.ParamGeotecAssegnati.ToString())
                    End With
                Next
            End If
            sw.WriteLine("")
            ' First copy of the drawing font options; a second copy from SetupGenerale is written
            ' later.
            ScriviOpzioniModello(sw, Module_Modello_Draw.OpzioniModello)
            sw.WriteLine("")
            If Module_Draw.RastObj Is Nothing Then
                sw.WriteLine("")
            Else
                ' The byte form is rebuilt from the live images on every save, so RastObjWriter
                ' always matches RastObj at the moment of writing.
                ReDim Module_Draw.RastObjWriter(UBound(Module_Draw.RastObj))
                For i As Integer = 1 To UBound(Module_Draw.RastObj)
                    Module_Draw.RastObjWriter(i).Text = Module_Draw.RastObj(i).Text & ""
                    Module_Draw.RastObjWriter(i).Pic = GetBytesFromPicture(Module_Draw.RastObj(i).Pic)
                Next
                sw.WriteLine("")
                sw.WriteLine(UBound(Module_Draw.RastObjWriter).ToString())
                For i As Integer = 1 To UBound(Module_Draw.RastObjWriter)
                    With Module_Draw.RastObjWriter(i)
                        sw.WriteLine(.Text & "")
                        ' Base64 keeps the binary image on a single line, which the line-based
                        ' reader needs.
                        sw.WriteLine(Convert.ToBase64String(.Pic))
                    End With
                Next
            End If
            sw.WriteLine("")
            With Module_ParametriSismici.ParametriSismici
                sw.WriteLine(Correggi(.DescrizioneZona) & "")
                sw.WriteLine(.Latitudine.ToString())
                sw.WriteLine(.Longitudine.ToString())
                sw.WriteLine(.ClasseDiUso.ToString())
                sw.WriteLine(.TipoStruttura.ToString())
                sw.WriteLine(.TipoOperaOSP.ToString())
                sw.WriteLine(.CategoriaSuolo & "")
                sw.WriteLine(.CategoriaTopografica & "")
                sw.WriteLine(.Us.ToString())
                sw.WriteLine(.AltezzaParatia.ToString())
                sw.WriteLine(.VitaNominale.ToString())
                sw.WriteLine(.VitaRiferimento.ToString())
                sw.WriteLine(.TempoRiferimento.ToString())
                ' This flag is written as 0 or 1; the reader takes 1 to mean that 11 entries of 16
                ' lines each follow.
                If .SL Is Nothing Then
                    sw.WriteLine(0)
                Else
                    sw.WriteLine(1)
                    ' Eleven fixed entries (0..10) with no count line; the reader loops over the
                    ' same fixed range.
                    For i As Integer = 0 To 10
                        With .SL(i)
                            sw.WriteLine(.tr.ToString())
                            sw.WriteLine(.ag.ToString())
                            sw.WriteLine(.F0.ToString())
                            sw.WriteLine(.TCStar.ToString())
                            sw.WriteLine(.kh.ToString())
                            sw.WriteLine(.Kv.ToString())
                            sw.WriteLine(.beta.ToString())
                            sw.WriteLine(.amax.ToString())
                            sw.WriteLine(.Khi.ToString())
                            sw.WriteLine(.alfa.ToString())
                            sw.WriteLine(.PGADL.ToString())
                            sw.WriteLine(.S.ToString())
                            sw.WriteLine(.Pers6.ToString())
                            sw.WriteLine(.Pers7.ToString())
                            sw.WriteLine(.pers8.ToString())
                            sw.WriteLine(.pers9.ToString())
                        End With
                    Next
                End If
                sw.WriteLine(.MuriNoSpostamento.ToString())
                sw.WriteLine(.kh.ToString())
                sw.WriteLine(.Kv.ToString())
                sw.WriteLine(.ZonaSismica.ToString())
                ScriviArrayDouble(sw, .DatiStruttura)
                ScriviArrayDouble(sw, .Pers6)
                ScriviArrayDouble(sw, .Pers7)
                sw.WriteLine(.amax.ToString())
                sw.WriteLine(.StatoLimiteRiferimento.ToString())
            End With
            sw.WriteLine("")
            ' Same layout as ProvaX, elements from 1, each written by ScriviProvaSCPT.
            If ProvaXPasso Is Nothing Then
                sw.WriteLine("")
            Else
                sw.WriteLine("")
                sw.WriteLine(UBound(ProvaXPasso))
                For i As Integer = 1 To UBound(ProvaXPasso)
                    ScriviProvaSCPT(sw, CStr(versione), ProvaXPasso(i))
                Next
            End If
            sw.WriteLine("")
            sw.WriteLine(Module_Setup.OpzChart_VistaStratigrafia.ToString())
            sw.WriteLine("")
            sw.WriteLine(DatiG_Coeff_Sicurezza.ToString())
            sw.WriteLine("")
            sw.WriteLine(If(DatiG_Coeff_Correlazione_Imposto, "", ""))
            sw.WriteLine("")
            ' Called before SetupGenerale is written, as the binary save also does.
            Module_Setup.SetupGeneraleIn()
            With Module_Setup.SetupGenerale
                ' Both correlation sets use the same 26-line layout, so the reader calls one
                ' routine twice.
                ScriviSetupCorrelazioni(sw, .SetCorrelaz)
                ScriviSetupCorrelazioni(sw, .SetParamPrint)
                With .SetupParamFondazioni
                    sw.WriteLine(.QlimiteFopndazSup.ToString())
                    sw.WriteLine(.QlimiteFopndazProf.ToString())
                    sw.WriteLine(.LiqueFazione.ToString())
                End With
                ' The lithology tables are fixed at four entries (0..3), each with three optional
                ' 11-slot arrays; no counts are stored, only presence lines.
                If .ColorLitosTable Is Nothing Then
                    sw.WriteLine("")
                Else
                    sw.WriteLine("")
                    For k As Integer = 0 To 3
                        With .ColorLitosTable(k)
                            sw.WriteLine(.Num.ToString())
                            sw.WriteLine(.TipoTerr & "")
                            If .Descrizione Is Nothing Then
                                sw.WriteLine("")
                            Else
                                sw.WriteLine("")
                                For m As Integer = 0 To 10
                                    sw.WriteLine(Correggi(.Descrizione(m)) & "")
                                Next
                            End If
                            If .IntervalloN Is Nothing Then
                                sw.WriteLine("")
                            Else
                                sw.WriteLine("")
                                For m As Integer = 0 To 10
                                    sw.WriteLine(.IntervalloN(m).e1.ToString())
                                    sw.WriteLine(.IntervalloN(m).E2.ToString())
                                Next
                            End If
                            If .Color Is Nothing Then
                                sw.WriteLine("")
                            Else
                                sw.WriteLine("")
                                For m As Integer = 0 To 10
                                    sw.WriteLine(.Color(m).ToString())
                                Next
                            End If
                        End With
                    Next
                End If
                sw.WriteLine(If(.AALitos, "", ""))
                With .OpzChart
                    sw.WriteLine(.SpesRD.ToString())
                    sw.WriteLine(.SpesLineeSfondo.ToString())
                    sw.WriteLine(.ColorFalda.ToString())
                    sw.WriteLine(.ColorIstogramma.ToString())
                    sw.WriteLine(.ColorResD.ToString())
                    sw.WriteLine(If(.ViewSpessoreStrati, "", ""))
                    sw.WriteLine(If(.ViewQuoteProgressive, "", ""))
                    sw.WriteLine(If(.ViewScale, "", ""))
                    sw.WriteLine(.ScaleGraf.ToString())
                    sw.WriteLine(If(.ScaleImposta, "", ""))
                    sw.WriteLine(If(.ScalaNImpos, "", ""))
                    sw.WriteLine(.ValoreMaxN.ToString())
                    sw.WriteLine(If(.ScalaImpostaRD, "", ""))
                    sw.WriteLine(.ValoreResDmax.ToString())
                    sw.WriteLine(.ViewNrColpi.ToString())
                    sw.WriteLine(.VistaGrafici.ToString())
                    sw.WriteLine(If(.NumeroStrato, "", ""))
                    sw.WriteLine(.NomeFileLogo & "")
                    sw.WriteLine(.LogoPosizione.ToString())
                    sw.WriteLine(If(.CarattStrumentali, "", ""))
                    sw.WriteLine(If(.Visualizzadata, "", ""))
                    sw.WriteLine(If(.VisualizzaNote, "", ""))
                    sw.WriteLine(If(.VistaDinamica, "", ""))
                    sw.WriteLine(.DimensioneFont1.ToString())
                    sw.WriteLine(.Dimensionefont2.ToString())
                    sw.WriteLine(If(.ViewInfostrumentali, "", ""))
                End With
                sw.WriteLine(.ID_StrumentoPreferito.ToString())
                sw.WriteLine(If(.AAGamma, "", ""))
                sw.WriteLine(.MetodoCalcoloNSPT.ToString())
                sw.WriteLine(.SintesiUscite.ToString())
                With .OpzTabellaSintetica
                    sw.WriteLine(If(.AdattaPagina, "", ""))
                    If .ColonneW Is Nothing Then
                        sw.WriteLine("")
                    Else
                        sw.WriteLine("")
                        ' Seventeen fixed column widths (0..16), again without a count line.
                        For m As Integer = 0 To 16
                            sw.WriteLine(.ColonneW(m).ToString())
                        Next
                    End If
                    sw.WriteLine(.PP1.ToString())
                    sw.WriteLine(.PP2.ToString())
                    sw.WriteLine(.PP3.ToString())
                End With
                With .ScalaColori
                    ScriviArrayInteger(sw, .Colori)
                    ScriviArrayShort(sw, .I1)
                    ScriviArrayShort(sw, .I2)
                    sw.WriteLine(.Colore1.ToString())
                    sw.WriteLine(.Colore2.ToString())
                    sw.WriteLine(.NrColori.ToString())
                    sw.WriteLine(.OpzioneColoregrafico.ToString())
                End With
                sw.WriteLine(If(.VistaProve, "", ""))
                sw.WriteLine(If(.VistaGrid, "", ""))
                sw.WriteLine(If(.SnapAbilitato, "", ""))
                sw.WriteLine(.GridSize.ToString())
                ' Second font-options block; the reader fills SetupGenerale.OpzioniModello from
                ' it.
                ScriviOpzioniModello(sw, .OpzioniModello)
                sw.WriteLine(.OpzChart2.NomeFileFirma & "")
            End With
            sw.WriteLine("")
            ' Fifteen lines in the reader's order.
            With Module_EDOM_BIEDERMANN.EdomBiedermannDati
                sw.WriteLine(.TipoPenetrometro.ToString())
                sw.WriteLine(.TipoTerreno_Renamed.ToString())
                sw.WriteLine(.N10L.ToString())
                sw.WriteLine(.N10H.ToString())
                sw.WriteLine(.Ip.ToString())
                sw.WriteLine(.sigmaPv.ToString())
                sw.WriteLine(.DeltaSigmaV.ToString())
                sw.WriteLine(.WL.ToString())
                sw.WriteLine(.Pers1.ToString())
                sw.WriteLine(.pers2.ToString())
                sw.WriteLine(.Pers3.ToString())
                sw.WriteLine(.pers4.ToString())
                sw.WriteLine(.w1 & "")
                sw.WriteLine(.w2 & "")
                sw.WriteLine(.Edom.ToString())
            End With
            sw.WriteLine("")
            sw.WriteLine(Module_Setup.OpzChart_Logo_W.ToString())
            sw.WriteLine("")
            ' Fields of the licence object are joined into one string. ASCII encoding turns any
            ' non-ASCII character into '?', and Base64 keeps the result on a single line.
            licenza = ""
            With ClassRegistrazione.LicenzaGPA_WP
                licenza += "" & .ActivationCode & ""
                licenza += "" & .DateLastActivation & ""
                licenza += "" & .Email & ""
                licenza += "" & .ExpirationDateReturnedActivation & ""
                licenza += "" & .NameUser & ""
                licenza += "" & .version & ""
                licenza += "" & .UserCanUpdate & ""
            End With
            bytes = System.Text.Encoding.ASCII.GetBytes(licenza)
            sw.WriteLine(Convert.ToBase64String(bytes))
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Writes the 26 correlation choices one per line; LeggiSetupCorrelazioni reads them back in
    ''' exactly this order.
    ''' </summary>
    Private Sub ScriviSetupCorrelazioni(file As StreamWriter, setCorrelaz As Module_Setup.SetupCorrelazioni)
        file.WriteLine(setCorrelaz.Correlaz_Coesivi_Cu.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Coesivi_Qc.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Coesivi_Mo.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Coesivi_Ey.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Coesivi_PUV.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Coesivi_PUVSaturo.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Coesivi_CAGI.ToString())
        file.WriteLine(setCorrelaz.Pers1.ToString())
        file.WriteLine(setCorrelaz.pers2.ToString())
        file.WriteLine(setCorrelaz.Pers3.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Dr.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Qc.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Fi.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Ey.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Mo.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_CAGI.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_G.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Velocita.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Liquefazione.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Ko.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Gamma.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Gamma_Saturo.ToString())
        file.WriteLine(setCorrelaz.Correlaz_Incoerenti_Poisson.ToString())
        file.WriteLine(setCorrelaz.Pers4.ToString())
        file.WriteLine(setCorrelaz.Pers5.ToString())
        file.WriteLine(setCorrelaz.Pers6.ToString())
    End Sub

    ''' <summary>
    ''' Fifteen font blocks of 13 lines each, then nine numbers: 204 lines in all, mirrored by
    ''' LeggiOpzioniModello.
    ''' </summary>
    Private Sub ScriviOpzioniModello(file As StreamWriter, oM As Module_Modello_Draw.OpzioniModelloStructure)
        ScriviCarattereModello(file, oM.Intestazione)
        ScriviCarattereModello(file, oM.DescrizioneFalda)
        ScriviCarattereModello(file, oM.DescrizioneProva)
        ScriviCarattereModello(file, oM.IntestazioneGrafici)
        ScriviCarattereModello(file, oM.Testiliberi)
        ScriviCarattereModello(file, oM.DescrizioneStrato)
        ScriviCarattereModello(file, oM.QuotaProgressiva)
        ScriviCarattereModello(file, oM.ScalaDisegno)
        ScriviCarattereModello(file, oM.Committente)
        ScriviCarattereModello(file, oM.Data)
        ScriviCarattereModello(file, oM.AutorizzazioneMin)
        ScriviCarattereModello(file, oM.P2)
        ScriviCarattereModello(file, oM.P3)
        ScriviCarattereModello(file, oM.P4)
        ScriviCarattereModello(file, oM.P5)
        file.WriteLine(oM.Margini.ToString())
        file.WriteLine(oM.Pers1.ToString())
        file.WriteLine(oM.pers2.ToString())
        file.WriteLine(oM.Pers3.ToString())
        file.WriteLine(oM.Pers4.ToString())
        file.WriteLine(oM.Pers5.ToString())
        file.WriteLine(oM.Pers6.ToString())
        file.WriteLine(oM.Pers7.ToString())
        file.WriteLine(oM.pers8.ToString())
    End Sub

    ''' <summary>
    ''' Thirteen lines per font, matching the field order of LeggiCarattereModello.
    ''' </summary>
    Private Sub ScriviCarattereModello(file As StreamWriter, intestazione As Module_Modello_Draw.CarattereModello)
        file.WriteLine(intestazione.FontName & "")
        file.WriteLine(intestazione.FontSize.ToString())
        file.WriteLine(If(intestazione.FontBold, "", ""))
        file.WriteLine(If(intestazione.FontItalic, "", ""))
        file.WriteLine(intestazione.FontColore.ToString())
        file.WriteLine(If(intestazione.sottolineato, "", ""))
        file.WriteLine(If(intestazione.Barrato, "", ""))
        file.WriteLine(If(intestazione.Pers3, "", ""))
        file.WriteLine(intestazione.Pers5.ToString())
        file.WriteLine(intestazione.Pers6.ToString())
        file.WriteLine(intestazione.Pers7.ToString())
        file.WriteLine(intestazione.pers8.ToString())
        file.WriteLine(If(intestazione.pers9, "", ""))
    End Sub

    ''' <summary>
    ''' Nothing writes only a marker line. Otherwise it writes a marker, the UBound and the values
    ''' from 0. Example: {1.5, 2} writes the marker, 1, 1.5 and 2. An empty array writes UBound -1
    ''' and no values, which LeggiNumeroElementi accepts and which reads back as an empty array.
    ''' </summary>
    Private Sub ScriviArraySingle(file As StreamWriter, arrSing() As Single)
        If arrSing Is Nothing Then
            file.WriteLine("")
            Exit Sub
        End If
        file.WriteLine("")
        file.WriteLine(UBound(arrSing).ToString())
        For i As Integer = 0 To UBound(arrSing)
            file.WriteLine(arrSing(i).ToString())
        Next
    End Sub

    ''' <summary>
    ''' Same layout as ScriviArraySingle, for Short values.
    ''' </summary>
    Private Sub ScriviArrayShort(file As StreamWriter, addShort() As Short)
        If addShort Is Nothing Then
            file.WriteLine("")
            Exit Sub
        End If
        file.WriteLine("")
        file.WriteLine(UBound(addShort).ToString())
        For i As Integer = 0 To UBound(addShort)
            file.WriteLine(addShort(i).ToString())
        Next
    End Sub

    ''' <summary>
    ''' Same layout, for Integer values.
    ''' </summary>
    Private Sub ScriviArrayInteger(file As StreamWriter, addInt() As Integer)
        If addInt Is Nothing Then
            file.WriteLine("")
            Exit Sub
        End If
        file.WriteLine("")
        file.WriteLine(UBound(addInt).ToString())
        For i As Integer = 0 To UBound(addInt)
            file.WriteLine(addInt(i).ToString())
        Next
    End Sub

    ''' <summary>
    ''' Same layout, for Double values.
    ''' </summary>
    Private Sub ScriviArrayDouble(file As StreamWriter, arrDoub() As Double)
        If arrDoub Is Nothing Then
            file.WriteLine("")
            Exit Sub
        End If
        file.WriteLine("")
        file.WriteLine(UBound(arrDoub).ToString())
        For i As Integer = 0 To UBound(arrDoub)
            file.WriteLine(arrDoub(i).ToString())
        Next
    End Sub

    ''' <summary>
    ''' Same layout; each string passes through Correggi so it stays on one line.
    ''' </summary>
    Private Sub ScriviArrayStringhe(file As StreamWriter, arrStr() As String)
        If arrStr Is Nothing Then
            file.WriteLine("")
            Exit Sub
        End If
        file.WriteLine("")
        file.WriteLine(UBound(arrStr).ToString())
        For i As Integer = 0 To UBound(arrStr)
            file.WriteLine(Correggi(arrStr(i)) & "")
        Next
    End Sub

    ''' <summary>
    ''' Writes one test in the order LeggiProvaSCPT reads it. The exclusion block is fixed at 7
    ''' values with no count. The vertex block writes Vert(0) as stored, then the plane coordinates
    ''' from VertCad in place of Vert(1). On load, LeggiProvaSCPT compares those plane coordinates
    ''' with the stored geographic ones.
    ''' </summary>
    Private Sub ScriviProvaSCPT(file As StreamWriter, versioneTestuale As String, prova As ProvaSCPT)
        If prova.EsclusioneNc Is Nothing Then
            file.WriteLine("")
        Else
            file.WriteLine("")
            For i As Integer = 0 To 6
                file.WriteLine(prova.EsclusioneNc(i).ToString())
            Next
        End If
        file.WriteLine(If(prova.Selected, "", ""))
        file.WriteLine(prova.Id.ToString())
        file.WriteLine(prova.ColoreProva.ToString())
        file.WriteLine(If(prova.calcolata, "", ""))
        file.WriteLine(If(prova.PreseFalda, "", ""))
        If prova.Qfalda Is Nothing Then
            file.WriteLine("")
        Else
            file.WriteLine("")
            file.WriteLine(UBound(prova.Qfalda).ToString())
            For i As Integer = 0 To UBound(prova.Qfalda)
                file.WriteLine(prova.Qfalda(i).Qs.ToString())
                file.WriteLine(prova.Qfalda(i).Qi.ToString())
            Next
        End If
        file.WriteLine(prova.SiglaProva & "")
        file.WriteLine(Correggi(prova.Note) & "")
        If prova.Vert Is Nothing Then
            file.WriteLine("")
        Else
            file.WriteLine("")
            file.WriteLine(prova.Vert(0).x.ToString())
            file.WriteLine(prova.Vert(0).Y.ToString())
            file.WriteLine(prova.Vert(0).z.ToString())
            file.WriteLine(If(prova.Vert(0).Selected, "", ""))
            ' VertCad may derive the plane position from the geographic one, so the file holds the
            ' position the drawing actually uses rather than a stale Vert(1).
            Dim vc As Coord = prova.VertCad
            file.WriteLine(vc.x.ToString())
            file.WriteLine(vc.Y.ToString())
            file.WriteLine(vc.z.ToString())
            file.WriteLine(If(prova.Vert(1).Selected, "", ""))
        End If
        ' Data is an Object and may be Nothing, hence the guard.
        file.WriteLine(If(prova.Data IsNot Nothing, prova.Data.ToString(), ""))
        file.WriteLine(prova.Prof.ToString())
        If prova.NColpi Is Nothing Then
            file.WriteLine("")
        Else
            file.WriteLine("")
            file.WriteLine(UBound(prova.NColpi).ToString())
            For i As Integer = 0 To UBound(prova.NColpi)
                file.WriteLine(prova.NColpi(i).ToString())
            Next
        End If
        ' Layers are written from index 0; each takes SalvaStrato's fixed block.
        If prova.strati Is Nothing Then
            file.WriteLine("")
        Else
            file.WriteLine("")
            file.WriteLine(UBound(prova.strati).ToString())
            For i As Integer = 0 To UBound(prova.strati)
                SalvaStrato(file, prova.strati(i), versioneTestuale)
            Next
        End If
        If prova.NColpiRivestimento Is Nothing Then
            file.WriteLine("")
        Else
            file.WriteLine("")
            file.WriteLine(UBound(prova.NColpiRivestimento).ToString())
            For i As Integer = 0 To UBound(prova.NColpiRivestimento)
                file.WriteLine(prova.NColpiRivestimento(i).ToString())
            Next
        End If
        If prova.rd Is Nothing Then
            file.WriteLine("")
        Else
            file.WriteLine("")
            file.WriteLine(UBound(prova.rd).ToString())
            For i As Integer = 0 To UBound(prova.rd)
                file.WriteLine(prova.rd(i).ToString())
            Next
        End If
        file.WriteLine(prova.FontSizePers.ToString())
        file.WriteLine(prova.Certificato & "")
        file.WriteLine(If(prova.CoefCorrelazVariabile, "", ""))
        file.WriteLine(If(prova.N160, "", ""))
        file.WriteLine(If(prova.FontUnderlinePers, "", ""))
        file.WriteLine(prova.DimensioneForo.ToString())
        file.WriteLine(prova.ag.ToString())
        file.WriteLine(prova.TipoElaborazione.ToString())
        file.WriteLine(prova.StrumentoID.ToString())
        file.WriteLine(prova.Tipo.ToString())
        ' Four lines per in-hole reading.
        If prova.ProvaForo Is Nothing Then
            file.WriteLine("")
        Else
            file.WriteLine("")
            file.WriteLine(UBound(prova.ProvaForo).ToString())
            For i As Integer = 0 To UBound(prova.ProvaForo)
                With prova.ProvaForo(i)
                    file.WriteLine(.Qi.ToString())
                    file.WriteLine(.Lettura.n1.ToString())
                    file.WriteLine(.Lettura.n2.ToString())
                    file.WriteLine(.Lettura.N3.ToString())
                End With
            Next
        End If
        file.WriteLine(prova.Note2 & "")
        file.WriteLine(prova.ArrotondareNspt.ToString())
    End Sub

    ''' <summary>
    ''' Writes one layer as a fixed block of 82 lines: 13 general values, 27 for the cohesive part,
    ''' 38 for the granular part and 4 trailing values. LeggiStrato reads exactly these 82. Only
    ''' Descrizione has its line breaks stripped here; the other text fields are written as they
    ''' are.
    ''' </summary>
    Private Sub SalvaStrato(file As StreamWriter, datiStrato As Strato, versioneTestuale As String)
        file.WriteLine(datiStrato.CoefCorrelazione.ToString())
        file.WriteLine(datiStrato.PathRetini & "")
        file.WriteLine((datiStrato.Descrizione & "").ToString().Replace(Environment.NewLine, ""))
        file.WriteLine(datiStrato.Colore.ToString())
        file.WriteLine(datiStrato.NDPM.ToString())
        file.WriteLine(datiStrato.TipoTerr.ToString())
        file.WriteLine(datiStrato.Falda.ToString())
        file.WriteLine(datiStrato.NsptMedioC.ToString())
        file.WriteLine(datiStrato.NsptMedio.ToString())
        file.WriteLine(datiStrato.ResDinamicaM.ToString())
        file.WriteLine(datiStrato.GammaAssegnato.ToString())
        file.WriteLine(datiStrato.z.ToString())
        file.WriteLine(datiStrato.h.ToString())
        With datiStrato.P_Coesivi
            file.WriteLine(.Nome & "")
            With .Correlazione
                file.WriteLine(.PUV & "")
                file.WriteLine(.PUVSATURO & "")
                file.WriteLine(.CorCu & "")
                file.WriteLine(.Mo & "")
                file.WriteLine(.Ey & "")
                file.WriteLine(.C_AGI & "")
                file.WriteLine(.Qc & "")
                file.WriteLine(.Velocita_Onde & "")
                file.WriteLine(.pers2 & "")
                file.WriteLine(.Pers4 & "")
                file.WriteLine(.Pers5 & "")
                file.WriteLine(.Pers6 & "")
                file.WriteLine(.Pers7 & "")
            End With
            file.WriteLine(.Cu & "")
            file.WriteLine(.Mo.ToString())
            file.WriteLine(.Ey.ToString())
            file.WriteLine(.C_AGI & "")
            file.WriteLine(.PUV.ToString())
            file.WriteLine(.PUV_Saturo.ToString())
            file.WriteLine(.Qc.ToString())
            file.WriteLine(.Velocita_Onde.ToString())
            file.WriteLine(.N60.ToString())
            file.WriteLine(.Pers3.ToString())
            file.WriteLine(.Pers4.ToString())
            file.WriteLine(.Pers5 & "")
            file.WriteLine(.Pers6 & "")
        End With
        With datiStrato.P_Incoerenti
            With .Correlazione
                file.WriteLine(.Densita & "")
                file.WriteLine(.Angolo_Attrito & "")
                file.WriteLine(.Modulo_Young & "")
                file.WriteLine(.Modulo_Edometrico & "")
                file.WriteLine(.Classificazione_AGI & "")
                file.WriteLine(.Peso_unita_di_volume & "")
                file.WriteLine(.Peso_unita_di_volume_Saturo & "")
                file.WriteLine(.Modulo_Poisson & "")
                file.WriteLine(.Modulo_G & "")
                file.WriteLine(.Velocita_Onde & "")
                file.WriteLine(.Potenziale_LiqueFazione & "")
                file.WriteLine(.Modulo_Ko & "")
                file.WriteLine(.Qc & "")
                file.WriteLine(.Pers1 & "")
                file.WriteLine(.pers2 & "")
                file.WriteLine(.Pers3 & "")
                file.WriteLine(.Pers4 & "")
                file.WriteLine(.Pers5 & "")
                file.WriteLine(.Pers6 & "")
            End With
            file.WriteLine(.Densita.ToString())
            file.WriteLine(.Angolo_Attrito & "")
            file.WriteLine(.Modulo_Young.ToString())
            file.WriteLine(.Modulo_Edometrico.ToString())
            file.WriteLine(.Classificazione_AGI & "")
            file.WriteLine(.Peso_unita_di_volume.ToString())
            file.WriteLine(.Peso_unita_di_volume_Saturo.ToString())
            file.WriteLine(.Modulo_Poisson.ToString())
            file.WriteLine(.Modulo_G.ToString())
            file.WriteLine(.Velocita_Onde.ToString())
            file.WriteLine(.Potenziale_LiqueFazione & "")
            file.WriteLine(.Modulo_Ko.ToString())
            file.WriteLine(.Qc.ToString())
            file.WriteLine(.GammaSaturoAssegnatoInput.ToString())
            file.WriteLine(.CN.ToString())
            file.WriteLine(.N160.ToString())
            file.WriteLine(.Pers4 & "")
            file.WriteLine(.Pers5 & "")
            file.WriteLine(.Pers6 & "")
        End With
        file.WriteLine(datiStrato.Sigma.ToString())
        file.WriteLine(datiStrato.Id.ToString())
        file.WriteLine(datiStrato.Sigmap.ToString())
        file.WriteLine(datiStrato.Clay_Fraction.ToString())
    End Sub

    ''' <summary>
    ''' Writes the document in VB binary form, starting with a 29-character header. Each array is
    ''' preceded by its UBound as a Short, so NucleoOpenDocument can ReDim it before FileGet fills
    ''' it. The order here must match the reader exactly. CShort raises OverflowException for any
    ''' array with more than 32767 elements.
    ''' </summary>
    Public Function NucleoSaveDocument(ByRef fName As String, ByRef numFile As Integer) As Boolean
        Dim Intestazione As String = New String(Chr(0), 29)
        Dim NumFondazP, NumFondaz As Short
        Dim NumProve As Short = CShort(UBound(ProvaX))
        NumFondaz = CShort(UBound(Module_PortanzaMod.Fondaz))
        NumFondazP = CShort(UBound(Module_PortanzaMod.FondazP))
        Dim nf As Integer = numFile
        FileOpen(nf, fName, OpenMode.Binary, OpenAccess.Write)
        FilePut(nf, Intestazione)
        FilePut(nf, DatiG)
        FilePut(nf, NumProve)
        FilePut(nf, ProvaX)
        FilePut(nf, NumFondaz)
        FilePut(nf, Module_PortanzaMod.Fondaz)
        FilePut(nf, NumFondazP)
        FilePut(nf, Module_PortanzaMod.FondazP)
        FilePut(nf, User_Scale)
        FilePut(nf, nObj)
        FilePut(nf, obj)
        Dim NumSezioni As Short = CShort(UBound(CollSezione))
        FilePut(nf, NumSezioni)
        FilePut(nf, CollSezione)
        ' Written as an Integer so the reader can FileGet it into an Integer and cast it.
        FilePut(nf, CInt(MetodoCalcoloNSPT))
        Dim NumStrumenti As Short = CShort(UBound(Strumenti))
        FilePut(nf, NumStrumenti)
        FilePut(nf, Strumenti)
        Dim NumElementi As Short = CShort(UBound(Module_CategorieSuolo.ProvaXCat))
        FilePut(nf, NumElementi)
        FilePut(nf, Module_CategorieSuolo.ProvaXCat)
        FilePut(nf, Module_Modello_Draw.OpzioniModello)
        ' The writer array gets UBound 0 when there are no images, so the loop below does not run
        ' and only the count 0 is stored.
        ReDim Module_Draw.RastObjWriter(If(Module_Draw.RastObj Is Nothing, 0, UBound(Module_Draw.RastObj)))
        Dim j As Short
        Dim licenza As String
        Dim bytes() As Byte
        For j = 1 To CShort(UBound(Module_Draw.RastObjWriter))
            Module_Draw.RastObjWriter(j).Text = Module_Draw.RastObj(j).Text
            Module_Draw.RastObjWriter(j).Pic = GetBytesFromPicture(Module_Draw.RastObj(j).Pic)
        Next
        NumElementi = CShort(UBound(Module_Draw.RastObjWriter))
        FilePut(nf, NumElementi)
        FilePut(nf, Module_Draw.RastObjWriter)
        FilePut(nf, Module_ParametriSismici.ParametriSismici)
        NumElementi = CShort(UBound(ProvaXPasso))
        FilePut(nf, NumElementi)
        FilePut(nf, ProvaXPasso)
        FilePut(nf, Module_Setup.OpzChart_VistaStratigrafia)
        FilePut(nf, DatiG_Coeff_Sicurezza)
        FilePut(nf, DatiG_Coeff_Correlazione_Imposto)
        ' Refreshes SetupGenerale before it is written, as the text save also does.
        Module_Setup.SetupGeneraleIn()
        FilePut(nf, Module_Setup.SetupGenerale)
        FilePut(nf, Module_EDOM_BIEDERMANN.EdomBiedermannDati)
        ' Errors here are ignored so a problem with the logo width can't stop the licence block
        ' from being written.
        Try
            FilePut(nf, Module_Setup.OpzChart_Logo_W)
        Catch ex As Exception
        End Try
        licenza = ""
        With ClassRegistrazione.LicenzaGPA_WP
            licenza += "" & .ActivationCode & ""
            licenza += "" & .DateLastActivation & ""
            licenza += "" & .Email & ""
            licenza += "" & .ExpirationDateReturnedActivation & ""
            licenza += "" & .NameUser & ""
            licenza += "" & .version & ""
            licenza += "" & .UserCanUpdate & ""
        End With
        bytes = System.Text.Encoding.ASCII.GetBytes(licenza)
        ' Stores the last index, not the length. Example: 40 bytes writes 39, and the reader's
        ' ReDim(39) gives back 40 slots.
        FilePut(nf, bytes.GetUpperBound(0))
        FilePut(nf, bytes)
        FileClose(nf)
        Return True
    End Function

    ''' <summary>
    ''' Nothing gives a one-byte array, not an empty one. Otherwise the image is copied into a new
    ''' Bitmap and saved in the source's RawFormat, so the bytes keep the original encoding; a JPEG
    ''' stays JPEG.
    ''' </summary>
    Public Function GetBytesFromPicture(ByRef img As Image) As Byte()
        If img Is Nothing Then
            Return New Byte(0) {}
        End If
        Dim bytes() As Byte = {}
        Dim bmp As Image = New Bitmap(img)
        Dim ms As New MemoryStream()
        bmp.Save(ms, img.RawFormat)
        bmp.Dispose()
        bytes = ms.ToArray()
        ms.Dispose()
        Return bytes
    End Function

    ''' <summary>
    ''' The stream is left open on purpose: GDI+ needs the source stream for the whole life of an
    ''' image made by FromStream. The one-byte placeholder from GetBytesFromPicture is not a valid
    ''' image and makes FromStream throw.
    ''' </summary>
    Public Function GetPictureFromBytes(ByRef B() As Byte) As Image
        Dim ms As New MemoryStream(B)
        Return Image.FromStream(ms)
    End Function

    ''' <summary>
    ''' The file is added to the recent list before it loads, so it is listed even when loading
    ''' fails. Errors from the text format are shown in a message box; errors from the binary format
    ''' reach the caller, since NucleoOpenDocument rethrows them. The instrument names are repaired
    ''' after either kind of load.
    ''' </summary>
    Public Sub OpenDocument(ByRef File As String)
        RecentDocument.recentDocuments.Update(File)
        If Path.GetExtension(File) = "" Then
            Try
                NucleoOpenDocumentTXT(File)
            Catch ex As Exception
                MessageBox.Show("" & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            Dim NumFile As Integer = FreeFile()
            NucleoOpenDocument(File, NumFile)
        End If
        CorreggiCaratteriStrumenti()
    End Sub

    ''' <summary>
    ''' Reads the text format in the exact order NucleoSaveDocumentTXT writes it. Each marker line
    ''' is skipped with a bare ReadLine. Instruments are read into a local array and replace
    ''' Strumenti only after the checks at the end; the other sections overwrite the module state as
    ''' they are read. A version below 1 aborts before anything is changed.
    ''' </summary>
    Private Sub NucleoOpenDocumentTXT(path As String)
        Dim NuoviStrumenti() As StrumentiStruct
        Dim n, nVert, numStrumenti, numCat As Integer
        Using reader As StreamReader = New CustomStreamReader(path)
            reader.ReadLine()
            Dim versione As Integer = CInt(ValR(reader.ReadLine()))
            If versione < 1 Then
                Throw New Exception("")
            End If
            reader.ReadLine()
            ' A fresh structure, so no general-data field from the previous document survives.
            DatiG = New DatiGenerali()
            With DatiG
                .Committente = reader.ReadLine()
                .Descrizione = reader.ReadLine()
                .Localita = reader.ReadLine()
                .NumeroCertificatiAllegati = CSng(ValR(reader.ReadLine()))
                .Data = reader.ReadLine()
                .Operatore = reader.ReadLine()
                .ContraenteGenerale = reader.ReadLine()
                .CodiceCommessa = reader.ReadLine()
                .Zona = reader.ReadLine()
                .LatLong = reader.ReadLine()
                .StringaConnessione = reader.ReadLine()
            End With
            reader.ReadLine()
            ' A presence line that does not parse to 1 clears the array; LeggiNumeroElementi then
            ' guards the size before ReDim.
            If ValR(reader.ReadLine()) <> 1 Then
                ProvaX = Nothing
            Else
                n = LeggiNumeroElementi(reader)
                ReDim ProvaX(n)
                ' Slot 0 is never stored, so it is initialised here to give it the fixed arrays
                ' the rest of the program expects.
                ProvaX(0).Initialize()
                For i As Integer = 1 To n
                    ProvaX(i) = LeggiProvaSCPT(reader, versione)
                Next
            End If
            reader.ReadLine()
            If ValR(reader.ReadLine()) <> 1 Then
                Module_PortanzaMod.Fondaz = Nothing
            Else
                n = LeggiNumeroElementi(reader)
                ' Thirteen values per foundation, in writer order.
                ReDim Module_PortanzaMod.Fondaz(n)
                For i As Integer = 1 To n
                    With Module_PortanzaMod.Fondaz(i)
                        .CorrelazioneUsare = CShort(ValR(reader.ReadLine()))
                        .PressAmmisSub = CSng(ValR(reader.ReadLine()))
                        .SpessoreStratoCompr = CSng(ValR(reader.ReadLine()))
                        .QuotaRifNspt = CSng(ValR(reader.ReadLine()))
                        .Larghezza = CSng(ValR(reader.ReadLine()))
                        .Immorsamento = CSng(ValR(reader.ReadLine()))
                        .PesoMedio = CSng(ValR(reader.ReadLine()))
                        .ProfFalda = CSng(ValR(reader.ReadLine()))
                        .NsptMedio = CSng(ValR(reader.ReadLine()))
                        .OutCoeffCwFalda = CSng(ValR(reader.ReadLine()))
                        .OutCedimento = reader.ReadLine()
                        .OutTensioneAmm = CSng(ValR(reader.ReadLine()))
                        .OutNomecorrelazione = reader.ReadLine()
                    End With
                Next
            End If
            reader.ReadLine()
            If ValR(reader.ReadLine()) <> 1 Then
                Module_PortanzaMod.FondazP = Nothing
            Else
                n = LeggiNumeroElementi(reader)
                ReDim Module_PortanzaMod.FondazP(n)
                For i As Integer = 1 To n
                    With Module_PortanzaMod.FondazP(i)
                        .Lunghezza = CSng(ValR(reader.ReadLine()))
                        .Diametro = CSng(ValR(reader.ReadLine()))
                        .NsptMedioP = CSng(ValR(reader.ReadLine()))
                        .NsptMedioL = CSng(ValR(reader.ReadLine()))
                        .PortanzaP = CSng(ValR(reader.ReadLine()))
                        .PortanzaL = CSng(ValR(reader.ReadLine()))
                        .CoefL = CSng(ValR(reader.ReadLine()))
                        .CoefP = CSng(ValR(reader.ReadLine()))
                        .Qamm = CSng(ValR(reader.ReadLine()))
                    End With
                Next
            End If
            reader.ReadLine()
            With User_Scale
                .Left_Renamed = CSng(ValR(reader.ReadLine()))
                .Top = CSng(ValR(reader.ReadLine()))
                .Width = CSng(ValR(reader.ReadLine()))
                .Heigh = CSng(ValR(reader.ReadLine()))
                .Zoom = CSng(ValR(reader.ReadLine()))
            End With
            reader.ReadLine()
            nObj = CInt(ValR(reader.ReadLine()))
            reader.ReadLine()
            If ValR(reader.ReadLine()) <> 1 Then
                obj = Nothing
            Else
                n = LeggiNumeroElementi(reader)
                ReDim obj(n)
                For i As Integer = 1 To n
                    With obj(i)
                        ' These two fields are parsed with CInt straight from the line instead of
                        ' ValR, so text that is not a number raises an exception here.
                        .Id = CInt(reader.ReadLine())
                        .SubID = CInt(reader.ReadLine())
                        If ValR(reader.ReadLine()) <> 1 Then
                            .Vert = Nothing
                        Else
                            nVert = LeggiNumeroElementi(reader)
                            ' New Coord(nVert) makes nVert + 1 elements, matching the writer's
                            ' 0..UBound loop.
                            .Vert = New Coord(nVert) {}
                            For v As Integer = 0 To nVert
                                .Vert(v).x = ValR(reader.ReadLine())
                                .Vert(v).Y = ValR(reader.ReadLine())
                                .Vert(v).z = ValR(reader.ReadLine())
                                ' A flag is true only when its line parses to exactly 1; any other
                                ' text reads as false.
                                .Vert(v).Selected = ValR(reader.ReadLine()) = 1
                            Next
                        End If
                        .nv = CInt(ValR(reader.ReadLine()))
                        .Color = CInt(ValR(reader.ReadLine()))
                        .Text = reader.ReadLine()
                        .FontSize = CSng(ValR(reader.ReadLine()))
                        .FontName = reader.ReadLine()
                        .FontBold = ValR(reader.ReadLine()) = 1
                        .FontItalic = ValR(reader.ReadLine()) = 1
                        .FontUnderline = ValR(reader.ReadLine()) = 1
                        .W = CSng(ValR(reader.ReadLine()))
                        .h = CSng(ValR(reader.ReadLine()))
                        .Selected = ValR(reader.ReadLine()) = 1
                        .Risoluzione = CInt(ValR(reader.ReadLine()))
                        .Spessore = CInt(ValR(reader.ReadLine()))
                        .Distanzamisurata = CSng(ValR(reader.ReadLine()))
                        .DistanzaReale = CSng(ValR(reader.ReadLine()))
                    End With
                Next
            End If
            reader.ReadLine()
            If ValR(reader.ReadLine()) <> 1 Then
                CollSezione = Nothing
            Else
                n = LeggiNumeroElementi(reader)
                ReDim CollSezione(n)
                For i As Integer = 1 To n
                    CollSezione(i) = CShort(ValR(reader.ReadLine()))
                Next
            End If
            reader.ReadLine()
            ' An out-of-range stored value is accepted here and corrected after the file is
            ' closed.
            MetodoCalcoloNSPT = CType(CInt(ValR(reader.ReadLine())), StatNcolpi)
            reader.ReadLine()
            If ValR(reader.ReadLine()) <> 1 Then
                NuoviStrumenti = Nothing
            Else
                n = LeggiNumeroElementi(reader)
                ' Filled into a local array so a doubtful instrument list can be thrown away
                ' without touching Strumenti.
                ReDim NuoviStrumenti(n)
                For i As Integer = 1 To n
                    With NuoviStrumenti(i)
                        .Id = CShort(ValR(reader.ReadLine()))
                        .Tipo = reader.ReadLine()
                        .CeCrCbCs = reader.ReadLine()
                        .Passo = CShort(ValR(reader.ReadLine()))
                        .PesoMaglio = CSng(ValR(reader.ReadLine()))
                        .Volata = CSng(ValR(reader.ReadLine()))
                        .Areap = CSng(ValR(reader.ReadLine()))
                        .Pesoaste = CSng(ValR(reader.ReadLine()))
                        .Massapassiva = CSng(ValR(reader.ReadLine()))
                        .Coefcorrelaznspt = CSng(ValR(reader.ReadLine()))
                        .DiametroPuntaConica = CSng(ValR(reader.ReadLine()))
                        .AngoloAperturaPunta = CSng(ValR(reader.ReadLine()))
                        .LunghezzaAste = CSng(ValR(reader.ReadLine()))
                        .ProfGiunzPrimaAsta = CSng(ValR(reader.ReadLine()))
                        .AvanzamentoPunta = CSng(ValR(reader.ReadLine()))
                        .EnergiaSpecifica = CSng(ValR(reader.ReadLine()))
                        .Pers = CSng(ValR(reader.ReadLine()))
                        .pers2 = CSng(ValR(reader.ReadLine()))
                        .Rivestimento = CShort(ValR(reader.ReadLine()))
                        .AngoloAperturePunta = CShort(ValR(reader.ReadLine()))
                    End With
                Next
            End If
            reader.ReadLine()
            If ValR(reader.ReadLine()) <> 1 Then
                Module_CategorieSuolo.ProvaXCat = Nothing
            Else
                n = LeggiNumeroElementi(reader)
                ReDim Module_CategorieSuolo.ProvaXCat(n)
                ' Read from 0, matching the writer, which is the only section stored that way.
                For i As Integer = 0 To n
                    With Module_CategorieSuolo.ProvaXCat(i)
                        .Id = CShort(ValR(reader.ReadLine()))
                        .SiglaProva = reader.ReadLine()
                        .Descrizione = LeggiArrayStringhe(reader)
                        .Data = reader.ReadLine()
                        .Pers0 = reader.ReadLine()
                        .CoefCorrelazione = LeggiArraySingle(reader)
                        .z = LeggiArraySingle(reader)
                        .NColpi = LeggiArraySingle(reader)
                        .Tipo = LeggiArraySingle(reader)
                        .TipoDescrizione = LeggiArrayStringhe(reader)
                        .Nspt = LeggiArraySingle(reader)
                        .VS = LeggiArraySingle(reader)
                        .Cu = LeggiArraySingle(reader)
                        .IndiceOthaGoto = LeggiArraySingle(reader)
                        .IndiceEtaDeposito = LeggiArraySingle(reader)
                        .IndiceAutoreCu = LeggiArraySingle(reader)
                        .Pers5 = LeggiArraySingle(reader)
                        .BetaOthaIndex = CShort(ValR(reader.ReadLine()))
                        .BetaOthaValore = CSng(ValR(reader.ReadLine()))
                        .ArrotondareNspt = CShort(ValR(reader.ReadLine()))
                        .Vs30 = CSng(ValR(reader.ReadLine()))
                        .Nspt30 = CSng(ValR(reader.ReadLine()))
                        .Cu30 = CSng(ValR(reader.ReadLine()))
                        .StratoLiquefacibile = CSng(ValR(reader.ReadLine()))
                        .Pers13 = CSng(ValR(reader.ReadLine()))
                        .PossibileTipoS2 = CSng(ValR(reader.ReadLine()))
                        .PossibileTipoE = CShort(ValR(reader.ReadLine()))
                        .StimaCategoria = CShort(ValR(reader.ReadLine()))
                        .CategoriaSuolo = reader.ReadLine()
                        .IndiceStrumento = CShort(ValR(reader.ReadLine()))
                        .PassoSrumento = CSng(ValR(reader.ReadLine()))
                        .Selected = ValR(reader.ReadLine()) = 1
                        .ParamGeotecAssegnati = CShort(ValR(reader.ReadLine()))
                    End With
                Next
            End If
            reader.ReadLine()
            Module_Modello_Draw.OpzioniModello = LeggiOpzioniModello(versione, reader)
            reader.ReadLine()
            ' With no image section, both the byte form and the image array are cleared, so images
            ' from the previous document disappear.
            If ValR(reader.ReadLine()) <> 1 Then
                Module_Draw.RastObjWriter = Nothing
                Module_Draw.RastObj = Nothing
            Else
                n = LeggiNumeroElementi(reader)
                ReDim Module_Draw.RastObjWriter(n)
                For i As Integer = 1 To n
                    With Module_Draw.RastObjWriter(i)
                        .Text = reader.ReadLine()
                        .Pic = Convert.FromBase64String(reader.ReadLine())
                    End With
                Next
                ' The live images are rebuilt from the decoded bytes; a bad image makes
                ' GetPictureFromBytes throw and the whole load fails.
                ReDim Module_Draw.RastObj(n)
                For i As Integer = 1 To UBound(Module_Draw.RastObjWriter)
                    Module_Draw.RastObj(i).Text = Module_Draw.RastObjWriter(i).Text
                    Module_Draw.RastObj(i).Pic = GetPictureFromBytes(Module_Draw.RastObjWriter(i).Pic)
                Next
            End If
            reader.ReadLine()
            With Module_ParametriSismici.ParametriSismici
                ' Initialize runs before any field is read, so values the file leaves out start
                ' from their defaults.
                .Initialize()
                .DescrizioneZona = reader.ReadLine()
                .Latitudine = ValR(reader.ReadLine())
                .Longitudine = ValR(reader.ReadLine())
                .ClasseDiUso = CShort(ValR(reader.ReadLine()))
                .TipoStruttura = CShort(ValR(reader.ReadLine()))
                .TipoOperaOSP = CShort(ValR(reader.ReadLine()))
                .CategoriaSuolo = reader.ReadLine()
                .CategoriaTopografica = reader.ReadLine()
                .Us = ValR(reader.ReadLine())
                .AltezzaParatia = ValR(reader.ReadLine())
                .VitaNominale = ValR(reader.ReadLine())
                .VitaRiferimento = ValR(reader.ReadLine())
                .TempoRiferimento = ValR(reader.ReadLine())
                If ValR(reader.ReadLine()) <> 1 Then
                    .SL = Nothing
                Else
                    ' Eleven fixed entries of 16 lines, as written.
                    For i As Integer = 0 To 10
                        With .SL(i)
                            .tr = ValR(reader.ReadLine())
                            .ag = ValR(reader.ReadLine())
                            .F0 = ValR(reader.ReadLine())
                            .TCStar = ValR(reader.ReadLine())
                            .kh = ValR(reader.ReadLine())
                            .Kv = ValR(reader.ReadLine())
                            .beta = ValR(reader.ReadLine())
                            .amax = ValR(reader.ReadLine())
                            .Khi = ValR(reader.ReadLine())
                            .alfa = ValR(reader.ReadLine())
                            .PGADL = ValR(reader.ReadLine())
                            .S = ValR(reader.ReadLine())
                            .Pers6 = ValR(reader.ReadLine())
                            .Pers7 = CShort(ValR(reader.ReadLine()))
                            .pers8 = CShort(ValR(reader.ReadLine()))
                            .pers9 = ValR(reader.ReadLine())
                        End With
                    Next
                End If
                .MuriNoSpostamento = ValR(reader.ReadLine())
                .kh = ValR(reader.ReadLine())
                .Kv = ValR(reader.ReadLine())
                .ZonaSismica = ValR(reader.ReadLine())
                .DatiStruttura = LeggiArrayDouble(reader)
                .Pers6 = LeggiArrayDouble(reader)
                .Pers7 = LeggiArrayDouble(reader)
                .amax = ValR(reader.ReadLine())
                .StatoLimiteRiferimento = CShort(ValR(reader.ReadLine()))
            End With
            reader.ReadLine()
            If ValR(reader.ReadLine()) <> 1 Then
                ProvaXPasso = Nothing
            Else
                n = LeggiNumeroElementi(reader)
                ReDim ProvaXPasso(n)
                For i As Integer = 1 To n
                    ProvaXPasso(i) = LeggiProvaSCPT(reader, versione)
                Next
            End If
            reader.ReadLine()
            Module_Setup.OpzChart_VistaStratigrafia = CShort(ValR(reader.ReadLine()))
            reader.ReadLine()
            DatiG_Coeff_Sicurezza = CSng(ValR(reader.ReadLine()))
            reader.ReadLine()
            DatiG_Coeff_Correlazione_Imposto = ValR(reader.ReadLine()) = 1
            reader.ReadLine()
            ' Reset before reading, for the same reason as the seismic block.
            With Module_Setup.SetupGenerale
                .Initialize()
                .SetCorrelaz = LeggiSetupCorrelazioni(reader)
                .SetParamPrint = LeggiSetupCorrelazioni(reader)
                With .SetupParamFondazioni
                    ' CByte raises OverflowException for values outside 0..255.
                    .QlimiteFopndazSup = CByte(ValR(reader.ReadLine()))
                    .QlimiteFopndazProf = CByte(ValR(reader.ReadLine()))
                    .LiqueFazione = CByte(ValR(reader.ReadLine()))
                End With
                If ValR(reader.ReadLine()) <> 1 Then
                    .ColorLitosTable = Nothing
                Else
                    ' Four fixed tables, filled by index, with presence lines for each of their
                    ' three sub-arrays.
                    For k As Integer = 0 To 3
                        With .ColorLitosTable(k)
                            .Num = CShort(ValR(reader.ReadLine()))
                            .TipoTerr = reader.ReadLine()
                            If ValR(reader.ReadLine()) <> 1 Then
                                .Descrizione = Nothing
                            Else
                                For m As Integer = 0 To 10
                                    .Descrizione(m) = reader.ReadLine()
                                Next
                            End If
                            If ValR(reader.ReadLine()) <> 1 Then
                                .IntervalloN = Nothing
                            Else
                                For m As Integer = 0 To 10
                                    .IntervalloN(m).e1 = CShort(ValR(reader.ReadLine()))
                                    .IntervalloN(m).E2 = CShort(ValR(reader.ReadLine()))
                                Next
                            End If
                            If ValR(reader.ReadLine()) <> 1 Then
                                .Color = Nothing
                            Else
                                For m As Integer = 0 To 10
                                    .Color(m) = CInt(ValR(reader.ReadLine()))
                                Next
                            End If
                        End With
                    Next
                End If
                .AALitos = ValR(reader.ReadLine()) = 1
                With .OpzChart
                    .SpesRD = CSng(ValR(reader.ReadLine()))
                    .SpesLineeSfondo = CSng(ValR(reader.ReadLine()))
                    .ColorFalda = CInt(ValR(reader.ReadLine()))
                    .ColorIstogramma = CInt(ValR(reader.ReadLine()))
                    .ColorResD = CInt(ValR(reader.ReadLine()))
                    .ViewSpessoreStrati = ValR(reader.ReadLine()) = 1
                    .ViewQuoteProgressive = ValR(reader.ReadLine()) = 1
                    .ViewScale = ValR(reader.ReadLine()) = 1
                    .ScaleGraf = CShort(ValR(reader.ReadLine()))
                    .ScaleImposta = ValR(reader.ReadLine()) = 1
                    .ScalaNImpos = ValR(reader.ReadLine()) = 1
                    .ValoreMaxN = CShort(ValR(reader.ReadLine()))
                    .ScalaImpostaRD = ValR(reader.ReadLine()) = 1
                    .ValoreResDmax = CSng(ValR(reader.ReadLine()))
                    .ViewNrColpi = CByte(ValR(reader.ReadLine()))
                    .VistaGrafici = CByte(ValR(reader.ReadLine()))
                    .NumeroStrato = ValR(reader.ReadLine()) = 1
                    .NomeFileLogo = reader.ReadLine()
                    .LogoPosizione = CShort(ValR(reader.ReadLine()))
                    .CarattStrumentali = ValR(reader.ReadLine()) = 1
                    .Visualizzadata = ValR(reader.ReadLine()) = 1
                    .VisualizzaNote = ValR(reader.ReadLine()) = 1
                    .VistaDinamica = ValR(reader.ReadLine()) = 1
                    .DimensioneFont1 = CSng(ValR(reader.ReadLine()))
                    .Dimensionefont2 = CSng(ValR(reader.ReadLine()))
                    .ViewInfostrumentali = ValR(reader.ReadLine()) = 1
                End With
                .ID_StrumentoPreferito = CShort(ValR(reader.ReadLine()))
                .AAGamma = ValR(reader.ReadLine()) = 1
                .MetodoCalcoloNSPT = CShort(ValR(reader.ReadLine()))
                .SintesiUscite = CByte(ValR(reader.ReadLine()))
                With .OpzTabellaSintetica
                    .AdattaPagina = ValR(reader.ReadLine()) = 1
                    If ValR(reader.ReadLine()) <> 1 Then
                        .ColonneW = Nothing
                    Else
                        ' Seventeen fixed widths, as written.
                        For m As Integer = 0 To 16
                            .ColonneW(m) = CSng(ValR(reader.ReadLine()))
                        Next
                    End If
                    .PP1 = CSng(ValR(reader.ReadLine()))
                    .PP2 = CSng(ValR(reader.ReadLine()))
                    .PP3 = CShort(ValR(reader.ReadLine()))
                End With
                With .ScalaColori
                    .Colori = LeggiArrayInteger(reader)
                    .I1 = LeggiArrayShort(reader)
                    .I2 = LeggiArrayShort(reader)
                    .Colore1 = CInt(ValR(reader.ReadLine()))
                    .Colore2 = CInt(ValR(reader.ReadLine()))
                    .NrColori = CShort(ValR(reader.ReadLine()))
                    .OpzioneColoregrafico = CShort(ValR(reader.ReadLine()))
                End With
                .VistaProve = ValR(reader.ReadLine()) = 1
                .VistaGrid = ValR(reader.ReadLine()) = 1
                .SnapAbilitato = ValR(reader.ReadLine()) = 1
                .GridSize = CSng(ValR(reader.ReadLine()))
                .OpzioniModello = LeggiOpzioniModello(versione, reader)
                .OpzChart2.NomeFileFirma = reader.ReadLine()
            End With
            reader.ReadLine()
            With Module_EDOM_BIEDERMANN.EdomBiedermannDati
                .TipoPenetrometro = CShort(ValR(reader.ReadLine()))
                .TipoTerreno_Renamed = CShort(ValR(reader.ReadLine()))
                .N10L = CSng(ValR(reader.ReadLine()))
                .N10H = CSng(ValR(reader.ReadLine()))
                .Ip = CSng(ValR(reader.ReadLine()))
                .sigmaPv = CSng(ValR(reader.ReadLine()))
                .DeltaSigmaV = CSng(ValR(reader.ReadLine()))
                .WL = CSng(ValR(reader.ReadLine()))
                .Pers1 = CSng(ValR(reader.ReadLine()))
                .pers2 = CSng(ValR(reader.ReadLine()))
                .Pers3 = CSng(ValR(reader.ReadLine()))
                .pers4 = CShort(ValR(reader.ReadLine()))
                .w1 = reader.ReadLine()
                .w2 = reader.ReadLine()
                .Edom = CSng(ValR(reader.ReadLine()))
            End With
            reader.ReadLine()
            Module_Setup.OpzChart_Logo_W = CSng(ValR(reader.ReadLine()))
            reader.ReadLine()
            Dim datiLicenza() As Byte
            ' A missing line or bad Base64 falls back to a one-byte array instead of failing the
            ' whole load.
            Try
                datiLicenza = Convert.FromBase64String(reader.ReadLine())
            Catch ex As Exception
                datiLicenza = New Byte(0) {}
            End Try
        End Using
        ' The checks below run after the reader has closed. They mirror the end of
        ' NucleoOpenDocument so both formats leave the state in the same shape.
        numStrumenti = If(NuoviStrumenti IsNot Nothing, UBound(NuoviStrumenti), -1)
        ' Any value outside the eight StatNcolpi members falls back to the mean.
        If MetodoCalcoloNSPT < 0 Or MetodoCalcoloNSPT > 7 Then
            MetodoCalcoloNSPT = StatNcolpi.stat_Media
        End If
        ' The file's instruments replace the current list only when there are 1 to 99 of them and
        ' the first has a non-zero coefficient; otherwise the current list stays. And and AndAlso
        ' have equal precedence, so when the count test fails the element is never indexed.
        If numStrumenti > 0 And numStrumenti < 100 AndAlso NuoviStrumenti(1).Coefcorrelaznspt <> 0 Then
            Strumenti = NuoviStrumenti
        End If
        ' The category array is never left as Nothing, and a count of 0 or above 1000 is reset to
        ' a single slot. Example: 5 entries are kept; 0 or 1500 leave one empty slot.
        If Module_CategorieSuolo.ProvaXCat Is Nothing Then
            ReDim Module_CategorieSuolo.ProvaXCat(0)
        End If
        numCat = UBound(Module_CategorieSuolo.ProvaXCat)
        If numCat > 1000 Or numCat = 0 Then
            ReDim Module_CategorieSuolo.ProvaXCat(0)
        End If
        ' MaxMin fills IngM with the drawing extents. When they span more than 2000 units in X or
        ' Y, every test's plane position is reset onto a diagonal at i * 5; test 3 goes to (15,
        ' 15).
        Module_Draw.MaxMin(Module_Draw.IngM)
        If Module_Draw.IngM.Max.X - Module_Draw.IngM.Min.X > 2000 Or Module_Draw.IngM.Max.Y - Module_Draw.IngM.Min.Y > 2000 Then
            For i As Integer = 1 To UBound(ProvaX)
                ProvaX(i).Vert(1).x = i * 5
                ProvaX(i).Vert(1).Y = i * 5
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the 26 correlation choices. A parse error, such as a value that overflows CByte, ends
    ''' the reading at that field; the fields read so far are returned, and the lines already
    ''' consumed stay consumed.
    ''' </summary>
    Private Function LeggiSetupCorrelazioni(fileReader As StreamReader) As Module_Setup.SetupCorrelazioni
        Dim risultato As New Module_Setup.SetupCorrelazioni()
        Try
            risultato.Correlaz_Coesivi_Cu = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Coesivi_Qc = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Coesivi_Mo = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Coesivi_Ey = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Coesivi_PUV = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Coesivi_PUVSaturo = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Coesivi_CAGI = CByte(ValR(fileReader.ReadLine()))
            risultato.Pers1 = CByte(ValR(fileReader.ReadLine()))
            risultato.pers2 = CByte(ValR(fileReader.ReadLine()))
            risultato.Pers3 = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Dr = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Qc = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Fi = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Ey = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Mo = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_CAGI = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_G = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Velocita = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Liquefazione = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Ko = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Gamma = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Gamma_Saturo = CByte(ValR(fileReader.ReadLine()))
            risultato.Correlaz_Incoerenti_Poisson = CByte(ValR(fileReader.ReadLine()))
            risultato.Pers4 = CByte(ValR(fileReader.ReadLine()))
            risultato.Pers5 = CByte(ValR(fileReader.ReadLine()))
            risultato.Pers6 = CByte(ValR(fileReader.ReadLine()))
        Catch ex As Exception
        End Try
        Return risultato
    End Function

    ''' <summary>
    ''' Object initialisers run in the order listed, which matches the order ScriviOpzioniModello
    ''' writes them; the versione argument does not change the layout.
    ''' </summary>
    Private Function LeggiOpzioniModello(versione As Integer, fileReader As StreamReader) As Module_Modello_Draw.OpzioniModelloStructure
        Return New Module_Modello_Draw.OpzioniModelloStructure With {
            .Intestazione = LeggiCarattereModello(fileReader),
            .DescrizioneFalda = LeggiCarattereModello(fileReader),
            .DescrizioneProva = LeggiCarattereModello(fileReader),
            .IntestazioneGrafici = LeggiCarattereModello(fileReader),
            .Testiliberi = LeggiCarattereModello(fileReader),
            .DescrizioneStrato = LeggiCarattereModello(fileReader),
            .QuotaProgressiva = LeggiCarattereModello(fileReader),
            .ScalaDisegno = LeggiCarattereModello(fileReader),
            .Committente = LeggiCarattereModello(fileReader),
            .Data = LeggiCarattereModello(fileReader),
            .AutorizzazioneMin = LeggiCarattereModello(fileReader),
            .P2 = LeggiCarattereModello(fileReader),
            .P3 = LeggiCarattereModello(fileReader),
            .P4 = LeggiCarattereModello(fileReader),
            .P5 = LeggiCarattereModello(fileReader),
            .Margini = CSng(ValR(fileReader.ReadLine())),
            .Pers1 = CSng(ValR(fileReader.ReadLine())),
            .pers2 = CSng(ValR(fileReader.ReadLine())),
            .Pers3 = CSng(ValR(fileReader.ReadLine())),
            .Pers4 = CSng(ValR(fileReader.ReadLine())),
            .Pers5 = CSng(ValR(fileReader.ReadLine())),
            .Pers6 = CSng(ValR(fileReader.ReadLine())),
            .Pers7 = CShort(ValR(fileReader.ReadLine())),
            .pers8 = CShort(ValR(fileReader.ReadLine()))
        }
    End Function

    ''' <summary>
    ''' Thirteen lines in the field order of ScriviCarattereModello.
    ''' </summary>
    Private Function LeggiCarattereModello(fileReader As StreamReader) As Module_Modello_Draw.CarattereModello
        Return New Module_Modello_Draw.CarattereModello With {
            .FontName = fileReader.ReadLine(),
            .FontSize = CSng(ValR(fileReader.ReadLine())),
            .FontBold = ValR(fileReader.ReadLine()) = 1,
            .FontItalic = ValR(fileReader.ReadLine()) = 1,
            .FontColore = CInt(ValR(fileReader.ReadLine())),
            .sottolineato = ValR(fileReader.ReadLine()) = 1,
            .Barrato = ValR(fileReader.ReadLine()) = 1,
            .Pers3 = ValR(fileReader.ReadLine()) = 1,
            .Pers5 = CSng(ValR(fileReader.ReadLine())),
            .Pers6 = CShort(ValR(fileReader.ReadLine())),
            .Pers7 = CSng(ValR(fileReader.ReadLine())),
            .pers8 = CShort(ValR(fileReader.ReadLine())),
            .pers9 = ValR(fileReader.ReadLine()) = 1
        }
    End Function

    ''' <summary>
    ''' Reads a count and sanity-checks it before any ReDim. -1 is allowed and means an empty array.
    ''' Every element takes at least one line, so a count above the file's byte length can't be
    ''' genuine. Example: 5000 in a 2000-byte file raises InvalidDataException instead of allocating
    ''' a huge array.
    ''' </summary>
    Private Function LeggiNumeroElementi(fileReader As StreamReader) As Integer
        Dim n As Integer = CInt(ValR(fileReader.ReadLine()))
        If n < -1 OrElse n > fileReader.BaseStream.Length Then
            Throw New InvalidDataException()
        End If
        Return n
    End Function

    ''' <summary>
    ''' Nothing when the presence line is not 1. A count of -1 makes valori(-1), a zero-length
    ''' array, and the loop does not run.
    ''' </summary>
    Private Function LeggiArrayShort(fileReader As StreamReader) As Short()
        If ValR(fileReader.ReadLine()) <> 1 Then
            Return Nothing
        End If
        Dim n As Integer = LeggiNumeroElementi(fileReader)
        Dim valori(n) As Short
        For i As Integer = 0 To n
            valori(i) = CShort(ValR(fileReader.ReadLine()))
        Next
        Return valori
    End Function

    ''' <summary>
    ''' Same layout as LeggiArrayShort, for Integer values.
    ''' </summary>
    Private Function LeggiArrayInteger(fileReader As StreamReader) As Integer()
        If ValR(fileReader.ReadLine()) <> 1 Then
            Return Nothing
        End If
        Dim n As Integer = LeggiNumeroElementi(fileReader)
        Dim valori(n) As Integer
        For i As Integer = 0 To n
            valori(i) = CInt(ValR(fileReader.ReadLine()))
        Next
        Return valori
    End Function

    ''' <summary>
    ''' Same layout; values go through ValR without narrowing.
    ''' </summary>
    Private Function LeggiArrayDouble(fileReader As StreamReader) As Double()
        If ValR(fileReader.ReadLine()) <> 1 Then
            Return Nothing
        End If
        Dim n As Integer = LeggiNumeroElementi(fileReader)
        Dim valori(n) As Double
        For i As Integer = 0 To n
            valori(i) = ValR(fileReader.ReadLine())
        Next
        Return valori
    End Function

    ''' <summary>
    ''' Same layout, narrowed to Single.
    ''' </summary>
    Private Function LeggiArraySingle(fileReader As StreamReader) As Single()
        If ValR(fileReader.ReadLine()) <> 1 Then
            Return Nothing
        End If
        Dim n As Integer = LeggiNumeroElementi(fileReader)
        Dim valori(n) As Single
        For i As Integer = 0 To n
            valori(i) = CSng(ValR(fileReader.ReadLine()))
        Next
        Return valori
    End Function

    ''' <summary>
    ''' Same layout; lines are taken as they are.
    ''' </summary>
    Private Function LeggiArrayStringhe(fileReader As StreamReader) As String()
        If ValR(fileReader.ReadLine()) <> 1 Then
            Return Nothing
        End If
        Dim n As Integer = LeggiNumeroElementi(fileReader)
        Dim valori(n) As String
        For i As Integer = 0 To n
            valori(i) = fileReader.ReadLine()
        Next
        Return valori
    End Function

    ''' <summary>
    ''' Reads one test in the order ScriviProvaSCPT writes it. Initialize sizes the fixed arrays
    ''' first, so the exclusion and vertex blocks can be filled by index. DatiG must already be
    ''' loaded, because the vertex check below uses its latitude and longitude.
    ''' </summary>
    Private Function LeggiProvaSCPT(fileReader As StreamReader, versione As Integer) As ProvaSCPT
        Dim n As Integer
        Dim prova As New ProvaSCPT()
        prova.Initialize()
        If ValR(fileReader.ReadLine()) <> 1 Then
            prova.EsclusioneNc = Nothing
        Else
            For i As Integer = 0 To 6
                prova.EsclusioneNc(i) = CShort(ValR(fileReader.ReadLine()))
            Next
        End If
        prova.Selected = ValR(fileReader.ReadLine()) = 1
        prova.Id = CShort(ValR(fileReader.ReadLine()))
        prova.ColoreProva = CInt(ValR(fileReader.ReadLine()))
        prova.calcolata = ValR(fileReader.ReadLine()) = 1
        prova.PreseFalda = ValR(fileReader.ReadLine()) = 1
        If ValR(fileReader.ReadLine()) <> 1 Then
            prova.Qfalda = Nothing
        Else
            n = LeggiNumeroElementi(fileReader)
            ReDim prova.Qfalda(n)
            For i As Integer = 0 To n
                prova.Qfalda(i).Qs = CSng(ValR(fileReader.ReadLine()))
                prova.Qfalda(i).Qi = CSng(ValR(fileReader.ReadLine()))
            Next
        End If
        prova.SiglaProva = fileReader.ReadLine()
        prova.Note = fileReader.ReadLine()
        If ValR(fileReader.ReadLine()) <> 1 Then
            prova.Vert = Nothing
        Else
            Dim haCad, wgsVuoto As Boolean
            ' Exactly two vertices: 0 holds the geographic position, 1 the plane position that the
            ' writer took from VertCad.
            For i As Integer = 0 To 1
                prova.Vert(i).x = ValR(fileReader.ReadLine())
                prova.Vert(i).Y = ValR(fileReader.ReadLine())
                prova.Vert(i).z = ValR(fileReader.ReadLine())
                prova.Vert(i).Selected = ValR(fileReader.ReadLine()) = 1
            Next
            Dim georeferenziato As Boolean = DatiG.GetLatitude() <> 0 OrElse DatiG.GetLongitude() <> 0
            haCad = prova.Vert(1).x <> 0 OrElse prova.Vert(1).Y <> 0
            wgsVuoto = prova.Vert(0).x = 0 AndAlso prova.Vert(0).Y = 0
            ' For a georeferenced document with a plane position, the geographic point is rebuilt
            ' from the plane one when it is missing or disagrees by more than 1000 plane units.
            ' Example: stored plane (100, 200) while the geographic point converts to (1500, 200);
            ' the gap is 1400, so Vert(0) is recomputed from (100, 200).
            If georeferenziato Then
                If haCad Then
                    Dim ricalcola As Boolean = wgsVuoto
                    If Not ricalcola Then
                        Dim cad() As Double = Module_Geolocalizzazione.WGS84ToCadCoord(prova.Vert(0).x, prova.Vert(0).Y, prova.Vert(0).z)
                        Dim dx As Double = cad(0) - prova.Vert(1).x
                        Dim dy As Double = cad(1) - prova.Vert(1).Y
                        If Math.Sqrt(dx * dx + dy * dy) > 1000 Then
                            ricalcola = True
                        End If
                    End If
                    If ricalcola Then
                        Dim wgs() As Double = Module_Geolocalizzazione.CadCoordToWGS84(prova.Vert(1).x, prova.Vert(1).Y, prova.Vert(1).z)
                        prova.Vert(0).x = wgs(0)
                        prova.Vert(0).Y = wgs(1)
                        prova.Vert(0).z = wgs(2)
                    End If
                End If
            End If
        End If
        prova.Data = fileReader.ReadLine()
        prova.Prof = CSng(ValR(fileReader.ReadLine()))
        If ValR(fileReader.ReadLine()) <> 1 Then
            prova.NColpi = Nothing
        Else
            ' Blow counts are read from 0 and sized by the guarded count.
            n = LeggiNumeroElementi(fileReader)
            ReDim prova.NColpi(n)
            For i As Integer = 0 To n
                prova.NColpi(i) = CShort(ValR(fileReader.ReadLine()))
            Next
        End If
        If ValR(fileReader.ReadLine()) <> 1 Then
            prova.strati = Nothing
        Else
            n = LeggiNumeroElementi(fileReader)
            ReDim prova.strati(n)
            ' Each layer is a fixed 82-line block read by LeggiStrato.
            For i As Integer = 0 To n
                prova.strati(i) = LeggiStrato(fileReader, versione)
            Next
        End If
        If ValR(fileReader.ReadLine()) <> 1 Then
            prova.NColpiRivestimento = Nothing
        Else
            n = LeggiNumeroElementi(fileReader)
            ReDim prova.NColpiRivestimento(n)
            For i As Integer = 0 To n
                prova.NColpiRivestimento(i) = CSng(ValR(fileReader.ReadLine()))
            Next
        End If
        If ValR(fileReader.ReadLine()) <> 1 Then
            prova.rd = Nothing
        Else
            n = LeggiNumeroElementi(fileReader)
            ReDim prova.rd(n)
            For i As Integer = 0 To n
                prova.rd(i) = CSng(ValR(fileReader.ReadLine()))
            Next
        End If
        prova.FontSizePers = CSng(ValR(fileReader.ReadLine()))
        prova.Certificato = fileReader.ReadLine()
        prova.CoefCorrelazVariabile = ValR(fileReader.ReadLine()) = 1
        prova.N160 = ValR(fileReader.ReadLine()) = 1
        prova.FontUnderlinePers = ValR(fileReader.ReadLine()) = 1
        prova.DimensioneForo = CSng(ValR(fileReader.ReadLine()))
        prova.ag = CSng(ValR(fileReader.ReadLine()))
        prova.TipoElaborazione = CSng(ValR(fileReader.ReadLine()))
        prova.StrumentoID = CShort(ValR(fileReader.ReadLine()))
        prova.Tipo = CShort(ValR(fileReader.ReadLine()))
        If ValR(fileReader.ReadLine()) <> 1 Then
            prova.ProvaForo = Nothing
        Else
            n = LeggiNumeroElementi(fileReader)
            ReDim prova.ProvaForo(n)
            For i As Integer = 0 To n
                prova.ProvaForo(i).Qi = CSng(ValR(fileReader.ReadLine()))
                prova.ProvaForo(i).Lettura.n1 = CShort(ValR(fileReader.ReadLine()))
                prova.ProvaForo(i).Lettura.n2 = CShort(ValR(fileReader.ReadLine()))
                prova.ProvaForo(i).Lettura.N3 = CShort(ValR(fileReader.ReadLine()))
            Next
        End If
        prova.Note2 = fileReader.ReadLine()
        prova.ArrotondareNspt = CShort(ValR(fileReader.ReadLine()))
        Return prova
    End Function

    ''' <summary>
    ''' Reads the 82-line block written by SalvaStrato, in the same order. The versione argument
    ''' does not change the layout.
    ''' </summary>
    Private Function LeggiStrato(fileReader As StreamReader, versione As Integer) As Strato
        Dim risultato As New Strato()
        risultato.CoefCorrelazione = CSng(ValR(fileReader.ReadLine()))
        risultato.PathRetini = fileReader.ReadLine()
        risultato.Descrizione = fileReader.ReadLine()
        risultato.Colore = CInt(ValR(fileReader.ReadLine()))
        risultato.NDPM = CSng(ValR(fileReader.ReadLine()))
        risultato.TipoTerr = CShort(ValR(fileReader.ReadLine()))
        risultato.Falda = CShort(ValR(fileReader.ReadLine()))
        risultato.NsptMedioC = CSng(ValR(fileReader.ReadLine()))
        risultato.NsptMedio = CSng(ValR(fileReader.ReadLine()))
        risultato.ResDinamicaM = CSng(ValR(fileReader.ReadLine()))
        risultato.GammaAssegnato = CSng(ValR(fileReader.ReadLine()))
        risultato.z = CSng(ValR(fileReader.ReadLine()))
        risultato.h = CSng(ValR(fileReader.ReadLine()))
        With risultato.P_Coesivi
            .Nome = fileReader.ReadLine()
            With .Correlazione
                .PUV = fileReader.ReadLine()
                .PUVSATURO = fileReader.ReadLine()
                .CorCu = fileReader.ReadLine()
                .Mo = fileReader.ReadLine()
                .Ey = fileReader.ReadLine()
                .C_AGI = fileReader.ReadLine()
                .Qc = fileReader.ReadLine()
                .Velocita_Onde = fileReader.ReadLine()
                .pers2 = fileReader.ReadLine()
                .Pers4 = fileReader.ReadLine()
                .Pers5 = fileReader.ReadLine()
                .Pers6 = fileReader.ReadLine()
                .Pers7 = fileReader.ReadLine()
            End With
            .Cu = fileReader.ReadLine()
            .Mo = CSng(ValR(fileReader.ReadLine()))
            .Ey = CSng(ValR(fileReader.ReadLine()))
            .C_AGI = fileReader.ReadLine()
            .PUV = CSng(ValR(fileReader.ReadLine()))
            .PUV_Saturo = CSng(ValR(fileReader.ReadLine()))
            .Qc = CSng(ValR(fileReader.ReadLine()))
            .Velocita_Onde = CSng(ValR(fileReader.ReadLine()))
            .N60 = CSng(ValR(fileReader.ReadLine()))
            .Pers3 = CSng(ValR(fileReader.ReadLine()))
            .Pers4 = CSng(ValR(fileReader.ReadLine()))
            .Pers5 = fileReader.ReadLine()
            .Pers6 = fileReader.ReadLine()
        End With
        With risultato.P_Incoerenti
            With .Correlazione
                .Densita = fileReader.ReadLine()
                .Angolo_Attrito = fileReader.ReadLine()
                .Modulo_Young = fileReader.ReadLine()
                .Modulo_Edometrico = fileReader.ReadLine()
                .Classificazione_AGI = fileReader.ReadLine()
                .Peso_unita_di_volume = fileReader.ReadLine()
                .Peso_unita_di_volume_Saturo = fileReader.ReadLine()
                .Modulo_Poisson = fileReader.ReadLine()
                .Modulo_G = fileReader.ReadLine()
                .Velocita_Onde = fileReader.ReadLine()
                .Potenziale_LiqueFazione = fileReader.ReadLine()
                .Modulo_Ko = fileReader.ReadLine()
                .Qc = fileReader.ReadLine()
                .Pers1 = fileReader.ReadLine()
                .pers2 = fileReader.ReadLine()
                .Pers3 = fileReader.ReadLine()
                .Pers4 = fileReader.ReadLine()
                .Pers5 = fileReader.ReadLine()
                .Pers6 = fileReader.ReadLine()
            End With
            .Densita = CSng(ValR(fileReader.ReadLine()))
            .Angolo_Attrito = fileReader.ReadLine()
            .Modulo_Young = CSng(ValR(fileReader.ReadLine()))
            .Modulo_Edometrico = CSng(ValR(fileReader.ReadLine()))
            .Classificazione_AGI = fileReader.ReadLine()
            .Peso_unita_di_volume = CSng(ValR(fileReader.ReadLine()))
            .Peso_unita_di_volume_Saturo = CSng(ValR(fileReader.ReadLine()))
            .Modulo_Poisson = CSng(ValR(fileReader.ReadLine()))
            .Modulo_G = CSng(ValR(fileReader.ReadLine()))
            .Velocita_Onde = CSng(ValR(fileReader.ReadLine()))
            .Potenziale_LiqueFazione = fileReader.ReadLine()
            .Modulo_Ko = CSng(ValR(fileReader.ReadLine()))
            .Qc = CSng(ValR(fileReader.ReadLine()))
            .GammaSaturoAssegnatoInput = CSng(ValR(fileReader.ReadLine()))
            .CN = CSng(ValR(fileReader.ReadLine()))
            .N160 = CSng(ValR(fileReader.ReadLine()))
            .Pers4 = fileReader.ReadLine()
            .Pers5 = fileReader.ReadLine()
            .Pers6 = fileReader.ReadLine()
        End With
        risultato.Sigma = CSng(ValR(fileReader.ReadLine()))
        risultato.Id = CShort(ValR(fileReader.ReadLine()))
        risultato.Sigmap = CSng(ValR(fileReader.ReadLine()))
        risultato.Clay_Fraction = CShort(ValR(fileReader.ReadLine()))
        Return risultato
    End Function

    ''' <summary>
    ''' Reads the binary format written by NucleoSaveDocument. Each count is read first and used to
    ''' ReDim the next array before FileGet fills it. Everything after the instruments is read only
    ''' when the file holds at least one instrument; otherwise those parts of the state keep their
    ''' current values. Failures in the later sections jump to Fine, which closes the file and keeps
    ''' what was read. Any other error closes the file and is rethrown.
    ''' </summary>
    Public Function NucleoOpenDocument(ByRef fName As String, ByRef numFile As Integer) As Boolean
        Dim NumFondazP, NumFondaz, NumProve, NumSezioni, NumStrumenti, NumElementi, NumRaster, NumCategorie As Short
        Dim Metodo, LenLicenza As Integer
        Dim nf As Integer
        Dim e As Short
        Dim Intestazione As String = New String(Chr(0), 29)
        Dim l As Short
        Dim NuoviStrumenti(0) As StrumentiStruct
        Dim Licenza() As Byte
        nf = numFile
        FileOpen(nf, fName, OpenMode.Binary, OpenAccess.Read)
        Try
        ' Reads the fixed-length header into a 29-character string just to move past it.
        FileGet(nf, Intestazione)
        FileGet(nf, DatiG)
        FileGet(nf, NumProve)
        ReDim ProvaX(NumProve)
        FileGet(nf, ProvaX)
        FileGet(nf, NumFondaz)
        ReDim Module_PortanzaMod.Fondaz(NumFondaz)
        FileGet(nf, Module_PortanzaMod.Fondaz)
        FileGet(nf, NumFondazP)
        ReDim Module_PortanzaMod.FondazP(NumFondazP)
        FileGet(nf, Module_PortanzaMod.FondazP)
        FileGet(nf, User_Scale)
        FileGet(nf, nObj)
        ' The object count is checked against the file length before ReDim, so a corrupt value
        ' can't force a huge allocation.
        If nObj < -1 OrElse nObj > LOF(nf) Then
            FileClose(nf)
            Throw New InvalidDataException()
        End If
        ReDim obj(nObj)
        FileGet(nf, obj)
        FileGet(nf, NumSezioni)
        ReDim CollSezione(NumSezioni)
        FileGet(nf, CollSezione)
        FileGet(nf, Metodo)
        MetodoCalcoloNSPT = CType(Metodo, StatNcolpi)
        FileGet(nf, NumStrumenti)
        ' With no instruments the categories, images, seismic data and settings are not read at
        ' all.
        If NumStrumenti > 0 Then
            ReDim NuoviStrumenti(NumStrumenti)
            FileGet(nf, NuoviStrumenti)
            FileGet(nf, NumElementi)
            ' Kept for the range check after the file is closed; it stays 0 when this block is
            ' skipped, which resets the categories there.
            NumCategorie = NumElementi
            ReDim Module_CategorieSuolo.ProvaXCat(NumElementi)
            FileGet(nf, Module_CategorieSuolo.ProvaXCat)
            FileGet(nf, Module_Modello_Draw.OpzioniModello)
            Module_Modello_Draw.ModelloGraficoInit()
            FileGet(nf, NumRaster)
            Try
                ReDim Module_Draw.RastObjWriter(NumRaster)
                FileGet(nf, Module_Draw.RastObjWriter)
                ' Images are rebuilt from the bytes; an invalid image ends the load at this point
                ' through Fine, with the earlier sections already in place.
                ReDim Module_Draw.RastObj(UBound(Module_Draw.RastObjWriter))
                For l = 1 To CShort(UBound(Module_Draw.RastObjWriter))
                    Module_Draw.RastObj(l).Text = Module_Draw.RastObjWriter(l).Text
                    Module_Draw.RastObj(l).Pic = GetPictureFromBytes(Module_Draw.RastObjWriter(l).Pic)
                Next
            Catch ex As Exception
                GoTo Fine
            End Try
            FileGet(nf, Module_ParametriSismici.ParametriSismici)
            FileGet(nf, NumElementi)
            ReDim ProvaXPasso(NumElementi)
            ' Every element is initialised so its fixed-size arrays exist before FileGet fills
            ' them.
            For e = 0 To NumElementi
                ProvaXPasso(e).Initialize()
            Next
            Try
                FileGet(nf, ProvaXPasso)
            Catch ex As Exception
                GoTo Fine
            End Try
            ' A count of 0 means the file has no separate step-test array. Layer ids in every test
            ' are renumbered 1..n, then ProvaXPasso is copied from ProvaX. Array.Copy copies the
            ' structures, but their array fields still point at the same arrays, so the layers are
            ' shared between the two arrays.
            If NumElementi = 0 Then
                For e = 1 To CShort(UBound(ProvaX))
                    For l = 1 To CShort(UBound(ProvaX(e).strati))
                        ProvaX(e).strati(l).Id = l
                    Next
                Next
                ReDim ProvaXPasso(ProvaX.GetUpperBound(0))
                Array.Copy(ProvaX, ProvaXPasso, ProvaX.Length)
            End If
            FileGet(nf, Module_Setup.OpzChart_VistaStratigrafia)
            FileGet(nf, DatiG_Coeff_Sicurezza)
            FileGet(nf, DatiG_Coeff_Correlazione_Imposto)
            Module_Setup.SetupGenerale.Initialize()
            Try
                FileGet(nf, Module_Setup.SetupGenerale)
                ' A block whose preferred instrument and grid size are both not positive and whose
                ' method is 0 is treated as not saved, and SetupGeneraleOUT is skipped. Example:
                ' ID 0, GridSize 0, method 0 skips it; ID 5 applies it.
                If Not (Module_Setup.SetupGenerale.ID_StrumentoPreferito <= 0 And Module_Setup.SetupGenerale.GridSize <= 0 And Module_Setup.SetupGenerale.MetodoCalcoloNSPT = 0) Then
                    Module_Setup.SetupGeneraleOUT()
                End If
            Catch ex As Exception
                GoTo Fine
            End Try
            Try
                FileGet(nf, Module_EDOM_BIEDERMANN.EdomBiedermannDati)
            Catch ex As Exception
                GoTo Fine
            End Try
            Try
                FileGet(nf, Module_Setup.OpzChart_Logo_W)
                ' A missing or non-positive logo width falls back to 2.5.
                If Module_Setup.OpzChart_Logo_W <= 0 Then
                    Module_Setup.OpzChart_Logo_W = 2.5
                End If
            Catch ex As Exception
                GoTo Fine
            End Try
            Try
                FileGet(nf, LenLicenza)
                ' The stored last index is checked before ReDim; see NucleoSaveDocument for how 39
                ' maps to 40 bytes.
                If LenLicenza < -1 OrElse LenLicenza > LOF(nf) Then
                    Throw New InvalidDataException()
                End If
                ReDim Licenza(LenLicenza)
                FileGet(nf, Licenza)
                System.Text.Encoding.ASCII.GetString(Licenza)
            Catch ex As Exception
            End Try
        End If
' Reached after the last section or from any of the GoTo Fine jumps above.
Fine:
        FileClose(nf)
        Catch ex As Exception
            FileClose(nf)
            Throw
        End Try
        ' Same clean-up as the text reader: the method is range-checked and the instruments are
        ' adopted only under the same conditions.
        If MetodoCalcoloNSPT < 0 Or MetodoCalcoloNSPT > 7 Then
            MetodoCalcoloNSPT = StatNcolpi.stat_Media
        End If
        If NumStrumenti > 0 And NumStrumenti < 100 AndAlso NuoviStrumenti(1).Coefcorrelaznspt <> 0 Then
            Strumenti = NuoviStrumenti
        End If
        ' A category count of 0, including the case where the instrument block was skipped, or
        ' above 1000 leaves a single empty slot.
        If NumCategorie > 1000 Or NumCategorie = 0 Then
            ReDim Module_CategorieSuolo.ProvaXCat(0)
        End If
        Module_Draw.MaxMin(Module_Draw.IngM)
        If Module_Draw.IngM.Max.X - Module_Draw.IngM.Min.X > 2000 Or Module_Draw.IngM.Max.Y - Module_Draw.IngM.Min.Y > 2000 Then
            For e = 1 To CShort(UBound(ProvaX))
                ProvaX(e).Vert(1).x = e * 5
                ProvaX(e).Vert(1).Y = e * 5
            Next
        End If
        ' When this returns true the coordinates are cleared, so GetLatitude and GetLongitude
        ' return 0 and the tests count as not georeferenced.
        If Updater_Mdi.ControllaAssenzaDatiGenerali() Then
            DatiG.LatLong = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' Drawing objects, walked from index 1; nObj is kept next to it and saved separately.
    ''' </summary>
    Public obj() As Rk
    Public nObj As Integer
    Public ScalaColori As ScalaColoriStruct
    Public CollSezione() As Short
    Public Const INCONTINUO As Short = 100
    Public Const INFORO As Short = 200
    Public Provacorrente As Short
    Public StrDatiSoc As String
    Public User_Scale As XScale
    Public DatiG As DatiGenerali
    ''' <summary>
    ''' Type 3 counts as both cohesive and granular; NumLayerType adds it to both totals.
    ''' </summary>
    Public Const COESIVO As Short = 2
    Public Const INCOERENTE As Short = 1
    Public Const COESIVOINCOERENTE As Short = 3
    ''' <summary>
    ''' Tests, walked from index 1 by the save loops; slot 0 is left out of every file.
    ''' </summary>
    Public ProvaX() As ProvaSCPT
    Public ProvaXPasso() As ProvaSCPT
    Public ID_StrumentoInUso As Short
    Public Strumenti() As StrumentiStruct
    ''' <summary>
    ''' Position of the undo cursor among the snapshots; 0 means no step back has been taken since
    ''' the last snapshot.
    ''' </summary>
    Public IndexFile As Short

    ''' <summary>
    ''' Eight members, 0 to 7, the range both loaders enforce; the stored integer is the member's
    ''' value, so the order here is part of the file format.
    ''' </summary>
    Public Enum StatNcolpi
        stat_Media = 0
        stat_Minimo
        stat_massimo
        stat_MediaMinima
        stat_MediaMScarto
        stat_MediaPScarto
        stat_distribuzionenormale_rnc
        stat_distribuzionenormale_rc
    End Enum
    Public Structure ProvaInforo
        Dim Qi As Single
        Dim Lettura As NumLettureProveInforo
    End Structure
    Public Structure NumLettureProveInforo
        Dim n1 As Short
        Dim n2 As Short
        Dim N3 As Short
    End Structure
    ' Descrizione Risultato dinamico
    Public Structure ProvaSCPT
        <VBFixedArray(6)> Dim EsclusioneNc() As Short
        Dim Selected As Boolean
        Dim Id As Short
        Dim ColoreProva As Integer
        Dim calcolata As Boolean
        Dim PreseFalda As Boolean
        Dim Qfalda() As QuoteFd
        Dim SiglaProva As String
        Dim Note As String
        ''' <summary>
        ''' Two slots: 0 holds a geographic position passed to the WGS84 conversions, 1 holds the
        ''' plane position used in the drawing.
        ''' </summary>
        <VBFixedArray(1)> Dim Vert() As Coord
        ''' <summary>
        ''' Declared As Object, so both writers guard it against Nothing.
        ''' </summary>
        Dim Data As Object
        Dim Prof As Single
        'Numero colpi lettura in loco
        Dim NColpi() As Short
        Dim strati() As Strato
        Dim NColpiRivestimento() As Single
        Dim rd() As Single
        Dim FontSizePers As Single
        Dim Certificato As String
        Dim CoefCorrelazVariabile As Boolean
        Dim N160 As Boolean 'SE true calcoliamo n complesso incoerenti
        Dim FontUnderlinePers As Boolean
        Dim DimensioneForo As Single
        Dim ag As Single
        Dim TipoElaborazione As Single 'elaborazione di riferimento se 1= colpi e profondità , 2 profondità maglio e aste, spinta
        Dim StrumentoID As Short
        Dim Tipo As Short
        Dim ProvaForo() As ProvaInforo
        Dim Note2 As String
        Dim ArrotondareNspt As Short  'Se  1 plarrotondamento su unita come primo decimale,2 arrotondameno su cinquine 

        ''' <summary>
        ''' Returns the plane position. Vert(1) is used when the geographic point is empty, when the
        ''' document has no coordinates, or when the converted point lies beyond 100000 units on
        ''' either axis. Otherwise the point is converted from Vert(0), keeping Vert(1)'s selection
        ''' flag. Example: a conversion giving (150000, 20) falls back to Vert(1). Return Nothing on
        ''' a structure gives a Coord of zeros.
        ''' </summary>
        Public ReadOnly Property VertCad As Coord
            Get
                If Vert Is Nothing OrElse Vert.Length < 2 Then Return Nothing

                If Vert(0).x = 0 AndAlso Vert(0).Y = 0 Then
                    Return Vert(1)
                End If

                If DatiG.GetLatitude = 0 AndAlso DatiG.GetLongitude = 0 Then
                    Return Vert(1)
                End If

                Dim p = Module_Geolocalizzazione.WGS84ToCadCoord(Vert(0).x, Vert(0).Y, Vert(0).z)
                If Math.Abs(p(0)) > 100000 OrElse Math.Abs(p(1)) > 100000 Then
                    Return Vert(1)
                End If

                Return New Coord With {.x = p(0), .Y = p(1), .z = p(2), .Selected = Vert(1).Selected}
            End Get
        End Property

        ''' <summary>
        ''' Allocates the two fixed arrays at their declared sizes and a layer array with only slot
        ''' 0, which the layer loops skip.
        ''' </summary>
        Public Sub Initialize()
            ReDim EsclusioneNc(6)
            ReDim Vert(1)
            ReDim strati(0)
        End Sub
    End Structure
    Public Structure Coord
        Dim x As Double
        Dim Y As Double
        Dim z As Double
        Dim Selected As Boolean
    End Structure
    Public Structure XScale
        Dim Left_Renamed As Single
        Dim Top As Single
        Dim Width As Single
        Dim Heigh As Single
        Dim Zoom As Single
    End Structure
    Public Structure QuoteFd
        Dim Qi As Single
        Dim Qs As Single
    End Structure
    ''' <summary>
    ''' Drawing object; LoadRaster treats Id 9 as an image whose file path is in Text. Its Vert
    ''' array starts at 0, unlike the object list.
    ''' </summary>
    Public Structure Rk
        Dim Id As Integer
        Dim SubID As Integer
        Dim Vert() As Coord
        Dim nv As Integer
        Dim Color As Integer
        Dim Text As String
        Dim FontSize As Single
        Dim FontName As String
        Dim FontBold As Boolean
        Dim FontItalic As Boolean
        Dim FontUnderline As Boolean
        Dim W As Single
        Dim h As Single
        Dim Selected As Boolean
        Dim Risoluzione As Integer
        Dim Spessore As Integer

        Dim Distanzamisurata As Single
        Dim DistanzaReale As Single
    End Structure
    ''' <summary>
    ''' One soil layer; all its fields are saved by SalvaStrato and read back by LeggiStrato.
    ''' </summary>
    Public Structure Strato
        Dim CoefCorrelazione As Single
        Dim PathRetini As String
        Dim Descrizione As String
        Dim Colore As Integer
        Dim NDPM As Single
        Dim TipoTerr As Short
        Dim Falda As Short
        Dim NsptMedioC As Single 'Media aritmetica di NColpi continuo
        Dim NsptMedio As Single
        Dim ResDinamicaM As Single
        Dim GammaAssegnato As Single
        Dim z As Single
        Dim h As Single
        Dim P_Coesivi As FeaturesCoesivi
        Dim P_Incoerenti As FeaturesIncoerenti
        Dim Sigma As Single
        Dim Id As Short
        Dim Sigmap As Single
        Dim Clay_Fraction As Short
    End Structure

    Public Structure FeaturesCoesivi
        Dim Nome As String
        Dim Correlazione As NomeCorrelazCoesivi
        Dim Cu As String
        Dim Mo As Single
        Dim Ey As Single
        Dim C_AGI As String
        Dim PUV As Single
        Dim PUV_Saturo As Single
        Dim Qc As Single
        Dim Velocita_Onde As Single
        Dim N60 As Single
        Dim Pers3 As Single ':Aggiunto 16/02/2017
        Dim Pers4 As Single ':Aggiunto 02/03/2017
        Dim Pers5 As String ':aggiunto 09/02/2018
        Dim Pers6 As String ':media calcolata sugli N_NSPT corretto, aggiunto 09/02/2018
    End Structure
    Public Structure FeaturesIncoerenti
        Dim Correlazione As NomeCorrelazIncoerenti
        Dim Densita As Single 'dr%
        Dim Angolo_Attrito As String 'Angolo Attrito
        Dim Modulo_Young As Single 'E
        Dim Modulo_Edometrico As Single 'Moedom
        Dim Classificazione_AGI As String
        Dim Peso_unita_di_volume As Single
        Dim Peso_unita_di_volume_Saturo As Single
        Dim Modulo_Poisson As Single
        Dim Modulo_G As Single
        Dim Velocita_Onde As Single
        Dim Potenziale_LiqueFazione As String ':aggiunto 07/06/2016
        Dim Modulo_Ko As Single 'Parametro Ko
        Dim Qc As Single
        Dim GammaSaturoAssegnatoInput As Single
        Dim CN As Single 'Correzione%
        Dim N160 As Single
        Dim Pers4 As String ':aggiunto 25/09/2017
        Dim Pers5 As String ':aggiunto 09/02/2018
        Dim Pers6 As String ':aggiunto 06/03/2018
    End Structure
    Public Structure NomeCorrelazCoesivi
        Dim PUV As String
        Dim PUVSATURO As String
        Dim CorCu As String
        Dim Mo As String
        Dim Ey As String
        Dim C_AGI As String
        Dim Qc As String
        Dim Velocita_Onde As String
        Dim pers2 As String
        Dim Pers4 As String
        Dim Pers5 As String
        Dim Pers6 As String
        Dim Pers7 As String
    End Structure
    Public Structure NomeCorrelazIncoerenti
        Dim Densita As String
        Dim Angolo_Attrito As String
        Dim Modulo_Young As String
        Dim Modulo_Edometrico As String
        Dim Classificazione_AGI As String
        Dim Peso_unita_di_volume As String
        Dim Peso_unita_di_volume_Saturo As String
        Dim Modulo_Poisson As String
        Dim Modulo_G As String
        Dim Velocita_Onde As String
        Dim Potenziale_LiqueFazione As String ':aggiunto 07/06/2016
        Dim Modulo_Ko As String
        Dim Qc As String
        Dim Pers1 As String ':aggiunto 09/02/2018
        Dim pers2 As String
        Dim Pers3 As String
        Dim Pers4 As String
        Dim Pers5 As String
        Dim Pers6 As String
    End Structure
    Public Structure StrumentiStruct
        Dim Id As Short
        Dim Tipo As String
        Dim CeCrCbCs As String '= Ce, Cr, Cb, Cs (peso maglio altezza caduta)
        Dim Passo As Short ' Ck (intervallo in cm per il quale si da il numero di colpi)
        Dim PesoMaglio As Single 'Q
        Dim Volata As Single 'h
        Dim Areap As Single 'Ap
        Dim Pesoaste As Single 'Ma
        Dim Massapassiva As Single 'Me (massa battuto massa incudine)
        Dim Coefcorrelaznspt As Single 'coefficiente normalizzazione numero colpi
        Dim DiametroPuntaConica As Single 'diametro punta conica m
        Dim AngoloAperturaPunta As Single
        Dim LunghezzaAste As Single 'Lunghezza di ogni asta che compone il treno
        Dim ProfGiunzPrimaAsta As Single 'Lunghezza della giunzione prima asta
        Dim AvanzamentoPunta As Single 'Passo dello strumento
        Dim EnergiaSpecifica As Single
        Dim Pers As Single
        Dim pers2 As Single
        Dim Rivestimento As Short
        Dim AngoloAperturePunta As Short 'Angolo di apertura della punta
    End Structure
    ''' <summary>
    ''' Initialize gives the three arrays a single slot each, so code that indexes slot 0 does not
    ''' meet Nothing.
    ''' </summary>
    Public Structure ScalaColoriStruct
        Dim Colori() As Integer
        Dim I1() As Short
        Dim I2() As Short
        Dim Colore1 As Integer
        Dim Colore2 As Integer
        Dim NrColori As Short
        Dim OpzioneColoregrafico As Short

        Public Sub Initialize()
            ReDim Colori(0)
            ReDim I1(0)
            ReDim I2(0)
        End Sub
    End Structure
    ''' <summary>
    ''' Unit labels and conversion factors, set together by RefresH_Unita.
    ''' </summary>
    Public Structure SistemaUnita
        Dim Lm As String
        Dim Lc As String
        Dim LP As String
        Dim LK As String
        Dim Ltau As String
        Dim Fat_M As Single
        Dim Fat_C As Single
        Dim Fat_P As Single
        Dim Fat_K As Single
    End Structure
    Public UnitUser As SistemaUnita
    Public Enum InterFalda
        StratoInfalda = 1
        StratoNoFalda = 0
    End Enum

    ''' <summary>
    ''' Fills the default correlation choices, the print flags and three lithology colour tables (1
    ''' to 3); table 0 is left as it is. Each table entry pairs a translated description with a
    ''' range from e1 to E2 and a colour.
    ''' </summary>
    Public Sub Setup_Dinamic()
        ID_StrumentoPreferito = 103  'PAGANI
        With SetParamPrint
            .Correlaz_Coesivi_Qc = 1
            .Correlaz_Incoerenti_Dr = 1
            .Correlaz_Incoerenti_Fi = 1
            .Correlaz_Incoerenti_Ey = 1
            .Correlaz_Incoerenti_Mo = 1
            .Correlaz_Incoerenti_CAGI = 1
            .Correlaz_Incoerenti_Gamma = 1
            .Correlaz_Incoerenti_Gamma_Saturo = 1
            .Correlaz_Incoerenti_Poisson = 1
            .Correlaz_Incoerenti_G = 1
            .Correlaz_Incoerenti_Velocita = 1
            .Correlaz_Incoerenti_Liquefazione = 1
            .Correlaz_Incoerenti_Ko = 1
            .Correlaz_Coesivi_Qc = 1
            .Correlaz_Coesivi_Cu = 1
            .Correlaz_Coesivi_Ey = 1
            .Correlaz_Coesivi_Mo = 1
            .Correlaz_Coesivi_PUV = 1
            .Correlaz_Coesivi_CAGI = 1
            .Correlaz_Coesivi_PUVSaturo = 1
        End With
        ' Each value picks one correlation by number for its parameter.
        With SetCorrelaz
            .Correlaz_Coesivi_Cu = 10
            .Correlaz_Coesivi_Mo = 1
            .Correlaz_Coesivi_Ey = 2
            .Correlaz_Coesivi_PUV = 1
            .Correlaz_Coesivi_CAGI = 1
            'Incoerenti
            .Correlaz_Incoerenti_Dr = 1
            .Correlaz_Incoerenti_Fi = 3
            .Correlaz_Incoerenti_Ey = 13
            .Correlaz_Incoerenti_Mo = 2
            .Correlaz_Incoerenti_CAGI = 1
            .Correlaz_Incoerenti_G = 1
            .Correlaz_Incoerenti_Velocita = 1
            .Correlaz_Incoerenti_Liquefazione = 1
            .Correlaz_Incoerenti_Ko = 1
            .Correlaz_Incoerenti_Gamma = 1
            .Correlaz_Incoerenti_Poisson = 1
        End With

        'Scala colori litologia
        'Terreni Incoerenti
        With ColorLitosTable(1)
            .Num = 5
            .TipoTerr = Lr(422, "")
            .Descrizione(1) = Lr(924, "")
            .IntervalloN(1).e1 = 0
            .IntervalloN(1).E2 = 2
            .Color(1) = 11854330
            .Descrizione(2) = Lr(925, "")
            .IntervalloN(2).e1 = 2
            .IntervalloN(2).E2 = 5
            .Color(2) = 11977952
            .Descrizione(3) = Lr(803, "")
            .IntervalloN(3).e1 = 5
            .IntervalloN(3).E2 = 7
            .Color(3) = 8951479
            .Descrizione(4) = Lr(926, "")
            .IntervalloN(4).e1 = 7
            .IntervalloN(4).E2 = 10
            .Color(4) = 5989527
            .Descrizione(5) = Lr(927, "")
            .IntervalloN(5).e1 = 10
            .IntervalloN(5).E2 = 15
            .Color(5) = 6186909
        End With

        'Terreni Coesivi
        With ColorLitosTable(2)
            .Num = 7
            .TipoTerr = Lr(934, "")
            .Descrizione(1) = Lr(927, "")
            .IntervalloN(1).e1 = 30
            .IntervalloN(1).E2 = 35
            .Color(1) = 13758934
            .Descrizione(2) = Lr(928, "")
            .IntervalloN(2).e1 = 35
            .IntervalloN(2).E2 = 40
            .Color(2) = 10087067
            .Descrizione(3) = Lr(692, "")
            .IntervalloN(3).e1 = 40
            .IntervalloN(3).E2 = 50
            .Color(3) = 8178561
            .Descrizione(4) = Lr(622, "")
            .IntervalloN(4).e1 = 50
            .IntervalloN(4).E2 = 60
            .Color(4) = 5091427
            .Descrizione(5) = Lr(929, "")
            .IntervalloN(5).e1 = 60
            .IntervalloN(5).E2 = 70
            .Color(5) = 8509777
            .Descrizione(6) = Lr(930, "")
            .IntervalloN(6).e1 = 70
            .IntervalloN(6).E2 = 80
            .Color(6) = 7587162
            .Descrizione(7) = Lr(931, "")
            .IntervalloN(7).e1 = 80
            .IntervalloN(7).E2 = 200
            .Color(7) = 5292348

        End With
        'Terreni Misti
        With ColorLitosTable(3)
            .Num = 5
            .TipoTerr = Lr(424, "")
            .Descrizione(1) = Lr(924, "")
            .IntervalloN(1).e1 = 0
            .IntervalloN(1).E2 = 2
            .Color(1) = 16511178
            .Descrizione(2) = Lr(925, "")
            .IntervalloN(2).e1 = 2
            .IntervalloN(2).E2 = 5
            .Color(2) = 15592841
            .Descrizione(3) = Lr(927, "")
            .IntervalloN(3).e1 = 5
            .IntervalloN(3).E2 = 15
            .Color(3) = 15128746
            .Descrizione(4) = Lr(622, "")
            .IntervalloN(4).e1 = 15
            .IntervalloN(4).E2 = 20
            .Color(4) = 14077554
            .Descrizione(5) = Lr(930, "")
            .IntervalloN(5).e1 = 50
            .IntervalloN(5).E2 = 100
            .Color(5) = 11904855
        End With
        With OpzChart
            .ColorIstogramma = &H8000000F
            .ColorResD = 0
            .SpesRD = 1
        End With
    End Sub
    ''' <summary>
    ''' Works out the dynamic resistance qd and the values derived from it for one reading. The
    ''' hammer, rod and step data come from Strumenti(JKP). A zero blow count leaves every output
    ''' untouched, and so does a zero step or a zero e1. A rod length of 0 is treated as 1.
    ''' </summary>
    Public Sub ResDinamicPammParametri(ByRef JKP As Short, ByRef zi As Single, ByVal NumLetture As Integer, ByRef NColpi As Short, ByRef qd As Single, ByRef cu_butcher As Single, ByRef cu_Langton As Single, ByRef CBR_Amor As Single, ByRef MR_Rahim As Single, ByRef CP As Single)

        Dim Jc As Short
        Dim Ck, Q, h, Ap, Ma, Me_Renamed, Lsp, Hgs As Single
        Dim Chi As Single

        If NColpi <> 0 Then
            Q = Strumenti(JKP).PesoMaglio
            h = Strumenti(JKP).Volata : Ap = Strumenti(JKP).Areap : Ma = Strumenti(JKP).Pesoaste : Me_Renamed = Strumenti(JKP).Massapassiva
            Ck = Strumenti(JKP).Passo : Lsp = Strumenti(JKP).LunghezzaAste : Hgs = Strumenti(JKP).ProfGiunzPrimaAsta

            If Ck = 0 Then Exit Sub

            If Lsp = 0 Then Lsp = 1

            Chi = ChiF(NColpi, zi)
            ' Rod joint depths: D(q1) = Hgs + Lsp * (q1 - 1), enough to cover every reading.
            ' Example: 30 readings, a 10 step and Lsp 1 give u = 5, and Hgs 0.8 gives joints at
            ' 0.8, 1.8, 2.8, 3.8 and 4.8.
            Dim u As Short = CShort(Int(NumLetture * Ck / 100 / Lsp) + 2)
            Dim D(u) As Single
            Dim q1 As Short
            D(0) = 0
            For q1 = 1 To u
                D(q1) = CSng(Hgs + Lsp * (q1 - 1))
            Next
            ' Jc counts the rods down to depth zi: the first joint interval with D(q1-1) < zi <=
            ' D(q1). With the joints above, zi 2.5 gives 3. A depth of 0 or less, or one below the
            ' last joint, leaves Jc at 0, and the rod weight then drops out.
            For q1 = 1 To UBound(D)
                If zi <= D(q1) And zi > (D(q1 - 1)) Then
                    Jc = q1
                    Exit For
                End If
            Next

            Dim g As Single
            Dim e0 As Single
            Dim e1 As Single
            Dim e2 As Single
            g = 9.81 ' g si assume pari a 9,81 m/s
            ' Worked example: Q 30, h 20, Ap 10, step 10 and 10 blows give e0 = 30 * 9.81 * 20 /
            ' 100 = 58.86 and e1 = 10 / 10000 * 0.1 / 10 = 0.00001, so e2 = 5886000.
            e0 = (Q) * (g) * (h) / 100 'N
            e1 = Ap / 10000 * (Ck / 100) / (NColpi) 'm^2/colpi
            If e1 = 0 Then Exit Sub
            e2 = (e0) / (e1) 'N / m

            ' With rod mass 2.4, Jc 3 and Me 0, the factor is 30 / 37.2 = 0.806, so qd = 4746774,
            ' which becomes 4746.8 after dividing by 1000.
            qd = (Q / (Q + Ma * Jc + Me_Renamed)) * e2 'N/m^2
            qd = qd / 1000 'kN/m.kg/cm

            ' The first formula gives 4746.8 / 170 + 20 = 47.9, which is kept because it is below
            ' 50. For qd 6000 it would give 55.3, and then the second formula gives 6000 / 22 =
            ' 272.7.
            cu_butcher = qd / 170 + 20
            If cu_butcher >= 50 Then
                cu_butcher = qd / 22
            End If
            cu_Langton = qd / 20

            Dim log_rd As Single
            ' For qd 4746.8: log_rd = 0.35 + 1.06 * 0.676 = 1.067, so CBR_Amor is about 11.7. A qd
            ' of 0 or less has no logarithm and gives NaN here.
            log_rd = CSng(0.35 + 1.06 * Log10(qd / 1000)) 'Kg/cm^2
            CBR_Amor = 10 ^ log_rd 'Amornormpetass  &  Jenkins

            'Clancy & Meyerson
            Dim Rk As Single
            Rk = Ck * 10 / NColpi
            ' For qd 4746.8: CP is about 85.3, Rk becomes (131.27 / 85.3) ^ (1 / 0.24), about
            ' 6.03, and MR_Rahim is 532.1 * 6.03 ^ -0.492, about 220.
            CP = CSng(16.654 * qd ^ 0.193) 'MPa 'formula da proof rolling
            Rk = CSng((131.27 / CP) ^ (1 / 0.24)) 'MPa 'formula da proof rolling
            MR_Rahim = CSng(532.1 * Rk ^ (-0.492)) 'MPa 'CBR
        End If
    End Sub


    ''' <summary>
    ''' Works out the dynamic resistance rd for one reading and its values corrected by Chi and
    ''' divided by Cf. All four outputs are set to 0 first, so the early exit on a zero step and a
    ''' zero blow count both return zeros. Deb shows the intermediate values in message boxes.
    ''' </summary>
    Public Sub ResDinamic_Pamm(ByRef JKP As Short, ByRef Cf As Single, ByRef zi As Single, ByVal NumLetture As Integer, ByRef NColpi As Integer, ByRef Chi As Single, ByRef Rdcr As Single, ByRef rd As Single, ByRef Pamm As Single, ByRef Pamm_Ridotta As Single, Optional ByRef Deb As Boolean = False)

        Dim t1 As Short
        Dim Ck, Q, h, Ap, Ma, Me_Renamed, Lsp, Hgs As Single
        Dim q1 As Short
        'Azzera per evitare
        rd = 0 : Rdcr = 0 : Pamm_Ridotta = 0 : Pamm = 0

        Q = Strumenti(JKP).PesoMaglio   'Q
        h = Strumenti(JKP).Volata 'h
        Ap = Strumenti(JKP).Areap  'Ap
        Ma = Strumenti(JKP).Pesoaste          'Ma
        Me_Renamed = Strumenti(JKP).Massapassiva 'Me
        Ck = Strumenti(JKP).Passo          'Passo
        Lsp = Strumenti(JKP).LunghezzaAste        'Lasp
        Hgs = Strumenti(JKP).ProfGiunzPrimaAsta        'HGS

        If Lsp = 0 Then Lsp = 1

        If Ck = 0 Then
            GMsgBox(Lr(844, ""), MsgBoxStyle.ApplicationModal, Nothing)
            Exit Sub
        End If

        'PARAMETRO alfa rendimento martello

        Chi = ChiF(NColpi, zi)

        ' Same joint table and rod count as ResDinamicPammParametri; t1 stays 0 outside the table.
        Dim u As Short = CShort(Int(NumLetture * Ck / 100 / Lsp) + 2)
        Dim D(u) As Single
        D(0) = 0
        For q1 = 1 To u
            D(q1) = CSng(Hgs + Lsp * (q1 - 1))
        Next
        For q1 = 1 To UBound(D)
            If zi <= D(q1) And zi > (D(q1 - 1)) Then
                t1 = q1
                Exit For
            End If
        Next

        If Deb Then GMsgBox("NUMERO COLPI LETTI" & NColpi, MsgBoxStyle.ApplicationModal, Nothing)
        If NColpi <> 0 Then
            If (Deb) Then GMsgBox("PUNTA :" & Q & "VOLATA" & h & "AREA" & Ap & "PASSO" & Ck & "MASPASCA" & Ma, MsgBoxStyle.ApplicationModal, Nothing)
            ' Example: Q 30, h 20, Ap 10, step 10, 10 blows, rod mass 2.4, t1 3 and Me 0 give
            ' 18000 / (10 * 37.2) = 48.4. Chi at zi 2.5 is about 0.816, so Rdcr is 39.5; Cf 20
            ' gives Pamm 2.42 and Pamm_Ridotta 1.97.
            rd = (Q ^ 2 * h / (Ap * Ck / NColpi * (Q + Ma * t1 + Me_Renamed)))
            If (Deb) Then GMsgBox("Rd= " & rd, MsgBoxStyle.ApplicationModal, Nothing)
            Rdcr = rd * Chi 'rd corretto N.30
            If (Deb) Then GMsgBox("rdcr= " & Rdcr, MsgBoxStyle.ApplicationModal, Nothing)
            Pamm_Ridotta = Rdcr / Cf
            Pamm = rd / Cf
        End If
    End Sub

    ''' <summary>
    ''' Cubic in depth zi whose constant term drops by 0.05 for each blow-count band: up to 12, 13
    ''' to 20, 21 to 30, 31 to 38, above 38. Every count falls in one band, so X is always set.
    ''' Example: 10 blows at zi 2.5 gives 0.8586 - 0.0501 + 0.0077 - 0.0005 = 0.816.
    ''' </summary>
    Public Function ChiF(ByRef NColpi As Short, ByRef zi As Single) As Single
        Dim X As Single
        If NColpi <= 12 Then
            X = CSng(0.858590456 - 0.0200364308 * zi + 0.00123452 * zi ^ 2 - 0.00003397846 * zi ^ 3)
        ElseIf NColpi <= 20 Then
            X = CSng(0.808590456 - 0.0200364308 * zi + 0.00123452 * zi ^ 2 - 0.00003397846 * zi ^ 3)
        ElseIf NColpi <= 30 Then
            X = CSng(0.758590456 - 0.0200364308 * zi + 0.00123452 * zi ^ 2 - 0.00003397846 * zi ^ 3)
        ElseIf NColpi <= 38 Then
            X = CSng(0.708590456 - 0.0200364308 * zi + 0.00123452 * zi ^ 2 - 0.00003397846 * zi ^ 3)
        ElseIf NColpi > 38 Then
            X = CSng(0.658590456 - 0.0200364308 * zi + 0.00123452 * zi ^ 2 - 0.00003397846 * zi ^ 3)
        End If
        ChiF = X
    End Function

    ''' <summary>
    ''' Counts layers from index 1. Type 3 is added to both totals, so the two counts can add up to
    ''' more than the number of layers. Example: types 1, 2 and 3 give two cohesive and two
    ''' granular.
    ''' </summary>
    Public Sub NumLayerType(ByRef strati() As Strato, ByRef NstratiCoesivi As Short, ByRef NstratiIncoerenti As Short)
        NstratiCoesivi = 0 : NstratiIncoerenti = 0
        Dim jj As Short
        For jj = 1 To UBound(strati)
            If strati(jj).TipoTerr = COESIVO Or strati(jj).TipoTerr = COESIVOINCOERENTE Then
                NstratiCoesivi = CShort(NstratiCoesivi + 1)
            End If
            If strati(jj).TipoTerr = INCOERENTE Or strati(jj).TipoTerr = COESIVOINCOERENTE Then
                NstratiIncoerenti = CShort(NstratiIncoerenti + 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the files shown at list positions k1 to k2 from TempDir, then refreshes the list.
    ''' When k1 is above k2 nothing is deleted. Kill raises on a missing or locked file; both
    ''' callers run under On Error Resume Next.
    ''' </summary>
    Public Sub DeleteFileListBox(ByRef File1 As FileListBox, ByRef k1 As Short, ByRef k2 As Short)
        Dim I As Short
        Dim app As String = TempDir
        For I = k1 To k2
            System.Windows.Forms.Application.DoEvents()
            Kill(app & File1.Items(I))
        Next I
        File1.Refresh()
    End Sub

    ''' <summary>
    ''' Reads the instrument list from a binary file: a Short upper bound, then the array. A missing
    ''' file shows a message instead.
    ''' </summary>
    Public Function Load_Strumenti(ByRef FileFil As String) As Short
        Dim Nst As Short
        Dim test As Short

        If FileExists(FileFil) <> 0 Then
            Nst = CShort(FreeFile())
            FileOpen(Nst, FileFil, OpenMode.Binary, OpenAccess.Read)
            FileGet(Nst, test)
            ReDim Strumenti(test)

            FileGet(Nst, Strumenti)
            FileClose(Nst)
            CorreggiCaratteriStrumenti()
        Else
            GMsgBox(Lr(840, ""), MsgBoxStyle.Information, Nothing)
            ReDim Strumenti(0) ' an empty list (index 0 unused), as every reader of Strumenti expects
        End If
    End Function

    ''' <summary>
    ''' Replaces the two-character sequence that é turns into when its UTF-8 bytes are read as a
    ''' single-byte code page. The &lt;&gt; Nothing test in VB also skips empty names.
    ''' </summary>
    Private Sub CorreggiCaratteriStrumenti()
        For I As Integer = 0 To Strumenti.Length - 1
            If Strumenti(I).Tipo <> Nothing AndAlso Strumenti(I).Tipo.Contains("Ã©") Then
                Strumenti(I).Tipo = Strumenti(I).Tipo.Replace("Ã©", "é")
            End If
        Next
    End Sub


    ''' <summary>
    ''' Returns the index of the last instrument whose Id matches the test's StrumentoID, or 0, the
    ''' slot the loops skip, when none matches. Example: Ids 101, 103, 103 and StrumentoID 103 give
    ''' 3.
    ''' </summary>
    Public Function Find_Strumento(ByRef Jprova As Short) As Short
        Dim h As Short, Ks As Short
        For h = 1 To UBound(Strumenti)
            If ProvaX(Jprova).StrumentoID = Strumenti(h).Id Then
                Ks = h
            End If
        Next
        Find_Strumento = Ks
    End Function
    ''' <summary>
    ''' Sets unit labels and factors for the stored system code. The SI branch takes its factors
    ''' from Conversion; the other two branches use factors of 1. It always returns True.
    ''' </summary>
    Public Function RefresH_Unita(ByRef InitUser As Integer) As Boolean
        With UnitUser
            Select Case InitUser
                Case SistemiConvervsioneUnita.Unit_Sistema_Internazionale
                    .Lc = "mm"
                    .Lm = "mm"
                    .LP = "kN"
                    .LK = "kN"
                    .Fat_C = Conversion.SdMetricConvert_Pressure(1, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KPascal)
                    .Fat_K = Conversion.SdMetricConvert_Weigth(1, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)
                    .Fat_M = Conversion.SdMetricConvert_Pressure(1, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_MPascal)
                    .Fat_P = Conversion.SdMetricConvert_Weigth(1, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)
                Case SistemiConvervsioneUnita.Unit_Sistema_Anglosassone
                    .Lc = "Ft"
                    .Lm = "Ft"
                    .LP = "lb"
                    .LK = "kSi"
                    .Fat_C = 1
                    .Fat_K = 1
                    .Fat_M = 1
                    .Fat_P = 1
                Case Else
                    .Lc = "mm"
                    .Lm = "mm"
                    .LP = "kN"
                    .LK = "kg"
                    .Fat_C = 1
                    .Fat_K = 1
                    .Fat_M = 1
                    .Fat_P = 1
            End Select
        End With
        Return True
    End Function

    ''' <summary>
    ''' Works out the total stress Sigma and the effective stress Sigmap at depth Zd. Inputs are the
    ''' layer thicknesses Pr(1..N), the unit weights above and below water, and the water depth Zw;
    ''' a positive Ud overrides the pore pressure. A depth below the last layer gives 0 for both
    ''' stresses and leaves Uc untouched. Errors inside are skipped.
    ''' </summary>
    Public Sub CalcPress(ByRef Pr() As Single, ByRef Peso() As Single, ByRef PesoSat() As Single, ByVal Numstrati As Short, ByVal Zd As Single, ByVal Ud As Single, ByVal Zw As Single, ByRef Sigma As Single, ByRef Sigmap As Single, ByRef Uc As Single)
        Dim So(), Zt(), gam As Single
        Dim Zpf, I As Short
        Dim U As Single
        ReDim So(Numstrati)
        ReDim Zt(Numstrati)
        On Error Resume Next

        ' Running layer tops So and bottoms Zt. Example: thicknesses 2 and 3 give tops 0 and 2 and
        ' bottoms 2 and 5.
        Zt(0) = 0
        For I = 1 To Numstrati
            So(I) = Zt(I - 1)
            Zt(I) = So(I) + Pr(I)
        Next

        For I = 1 To Numstrati
            If Zd > So(I) And Zd <= Zt(I) Then Exit For
        Next


        If Zd > Zt(Numstrati) Then
            Sigma = 0
            Sigmap = 0
        Else
            gam = 0
            Zpf = 1000

            ' Zpf is the layer holding the water table; it stays 1000, so no layer counts as
            ' submerged, when the water is not above Zd.
            If Zw < Zd Then
                For I = 1 To Numstrati
                    If Zw > So(I) And Zw <= Zt(I) Then
                        Zpf = I : Exit For
                    End If
                Next
            End If

            ' Adds every layer lying wholly above Zd; the water layer is split at Zw. Example: Zw
            ' 1, weights 1.8 and 2.0 for layer 1 give 1 * 1.8 + 1 * 2.0 = 3.8.
            For I = 1 To Numstrati
                If Zt(I) > Zd Then Exit For
                Select Case I
                    Case Is = Zpf
                        gam = gam + ((Zw - Zt(I - 1)) * Peso(I) + (Zt(I) - Zw) * PesoSat(I))
                    Case Is >= Zpf + 1
                        gam = gam + PesoSat(I) * Pr(I)
                    Case Is < Zpf
                        gam = gam + Peso(I) * Pr(I)
                End Select
            Next

            ' Adds the part of the layer holding Zd. A missing saturated weight falls back to the
            ' dry one, and this changes the caller's array. Example: Zd 4 in layer 2 with
            ' saturated weight 2.1 adds 2.1 * 2 = 4.2, so the total is 8.0.
            If I <= Numstrati Then
                If PesoSat(I) = 0 Then PesoSat(I) = Peso(I)

                Select Case I
                    Case Is = Zpf
                        gam = gam + ((Zw - Zt(I - 1)) * Peso(I) + (Zd - Zw) * PesoSat(I))
                    Case Is >= Zpf + 1
                        gam = gam + PesoSat(I) * (Zd - Zt(I - 1))
                    Case Else
                        gam = gam + Peso(I) * (Zd - Zt(I - 1))
                End Select
            End If

            ' The pore pressure is the water height above Zd times 0.001. Example: (4 - 1) * 0.001
            ' = 0.003, so Sigmap = 7.997.
            If Zw > 0 And Zd > Zw Then
                U = CSng((Zd - Zw) * 0.001)
            End If

            Sigma = gam

            If Ud > 0 Then
                Uc = Ud
            Else
                Uc = U
            End If

            Sigma = gam
            Sigmap = gam - Uc
        End If
    End Sub
    ''' <summary>
    ''' Builds a label for the current NSPT method from translated text. Unknown values get the same
    ''' label as the mean.
    ''' </summary>
    Public Function TipoElaboprazione_NSPT() As String
        Dim F1, f2 As String
        F1 = ""
        Select Case MetodoCalcoloNSPT
            Case StatNcolpi.stat_Media
                f2 = F1 + Lr(547, "")

            Case StatNcolpi.stat_Minimo
                f2 = F1 + Lr(766, "")

            Case StatNcolpi.stat_massimo
                f2 = F1 + Lr(767, "")

            Case StatNcolpi.stat_MediaMinima
                f2 = F1 + Lr(768, "")

            Case StatNcolpi.stat_MediaMScarto
                f2 = F1 + Lr(372, "")

            Case StatNcolpi.stat_MediaPScarto
                f2 = F1 + Lr(373, "")

            Case StatNcolpi.stat_distribuzionenormale_rc
                f2 = F1 + Lr(3045, "Super")

            Case StatNcolpi.stat_distribuzionenormale_rnc
                f2 = F1 + Lr(3046, "Super")

            Case Else
                f2 = F1 + Lr(547, "")

        End Select
        TipoElaboprazione_NSPT = Lr(3040, "øSup") & ": " & f2
    End Function
    ''' <summary>
    ''' Returns the last backslash-separated part of Path with its last four characters removed.
    ''' Example: a path ending in test.dyn gives test, with or without folders. An empty path, or a
    ''' name shorter than four characters, goes to error_ because Mid raises on a negative length.
    ''' </summary>
    Public Function EstraiNomeFile(ByVal Path As String, Optional substring As String = "") As String
        Dim ret_Val As String, Pos As Integer, VV() As String
        On Error GoTo error_
        ret_Val = ""
        If Len(Path) Then
            Pos = InStr(1, Path, "\")
            If Pos > 0 Then VV = Split(Path, "\")
            If Pos > 0 Then
                Dim FN As String
                FN = VV(UBound(VV))
                ret_Val = Mid(FN, 1, Len(FN) - 4)
            Else
                ret_Val = Mid(Path, 1, Len(Path) - 4) 'SE gestito solo il nome scriviamo nome_File.ext
            End If

            If Len(ret_Val) > 25 Then
                EstraiNomeFile = ret_Val
            Else

                EstraiNomeFile = ret_Val
            End If
            Exit Function
        End If
error_:
        EstraiNomeFile = ""
    End Function
    ''' <summary>
    ''' Sends a mail with an optional attachment, using credentials from environment variables. It
    ''' returns False without trying when user or password is missing. Host and port come from the
    ''' environment or fixed defaults, and an optional copy address goes in Bcc. A send failure
    ''' shows the exception text and returns False. A bad port or a Nothing FileName reaches the
    ''' outer Catch and also returns False.
    ''' </summary>
    Public Function SenEmail(ByVal mailFrom As String, ByVal mailTo As String, ByVal mailSubject As String, ByVal mailBody As String, ByVal FileName As String) As Boolean
        Dim OnlyMailUser, OnlyMailPass As String
        OnlyMailUser = System.Environment.GetEnvironmentVariable("ONLYMAILUSER")
        OnlyMailPass = System.Environment.GetEnvironmentVariable("ONLYMAILPASS")
        Dim hostName As String = If(System.Environment.GetEnvironmentVariable("EMAIL_HOST"), "smtp.gmail.com") ' Usa EMAIL_HOST, default "smtp.gmail.com"
        Dim hostPort As String = If(System.Environment.GetEnvironmentVariable("EMAIL_PORT"), "587") ' Usa EMAIL_PORT, default "587"
        Dim emailAddressCc As String = If(System.Environment.GetEnvironmentVariable("ONLYMAILCC"), "")

        ' Controllo se le credenziali sono valide
        If String.IsNullOrEmpty(OnlyMailUser) OrElse String.IsNullOrEmpty(OnlyMailPass) Then
            Return False
        End If

        Try
            Using Client As SmtpClient = New SmtpClient(),
              MessageMail As MailMessage = New MailMessage()
                Client.Credentials = New NetworkCredential(OnlyMailUser, OnlyMailPass)
                Client.Port = CInt(hostPort)
                Client.Host = hostName
                Client.EnableSsl = True
                ' Timeout is in milliseconds, so a send can block the UI for up to 100 seconds.
                Client.Timeout = 100000

                MessageMail.From = New MailAddress(mailFrom)
                MessageMail.To.Add(mailTo)
                If Not String.IsNullOrEmpty(emailAddressCc) Then
                    MessageMail.Bcc.Add(emailAddressCc) ' Aggiunge l'email in copia nascosta
                End If

                MessageMail.Subject = mailSubject
                MessageMail.Body = mailBody

                If (FileName.Length > 0) Then
                    MessageMail.Attachments.Add(New Attachment(FileName))
                End If
                Try
                    Client.Send(MessageMail)
                    GMsgBox("", MsgBoxStyle.ApplicationModal, Nothing)
                Catch ex As Exception
                    GMsgBox(ex.ToString(), MsgBoxStyle.ApplicationModal, Nothing)
                    Return False
                End Try
                Return True
            End Using

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' General job data. LatLong stores latitude and longitude separated by a semicolon.
    ''' </summary>
    Public Structure DatiGenerali
        Dim Committente As String
        Dim Descrizione As String
        Dim Localita As String
        Dim NumeroCertificatiAllegati As Single
        Dim Data As String
        Dim Operatore As String
        Dim ContraenteGenerale As String
        Dim CodiceCommessa As String
        Dim Zona As String    'Campo utilizzato per Zona sismica
        Dim LatLong As String
        Dim StringaConnessione As String
        Public Function GetLatitude() As Double
            If String.IsNullOrWhiteSpace(LatLong) Then Return 0
            ' The part before the semicolon; an empty or blank LatLong gives 0.
            Return ValR(LatLong.Split(";")(0))
        End Function

        Public Function GetLongitude() As Double
            If String.IsNullOrWhiteSpace(LatLong) Then Return 0
            ' The part after the semicolon; a non-blank value without a semicolon raises
            ' IndexOutOfRangeException.
            Return ValR(LatLong.Split(";")(1))
        End Function
        Public Function GetUTMZone() As String
            ' Converts the stored position to UTM and returns the longitude zone number followed
            ' by the latitude band.
            Dim u As UniversalTransverseMercator = Module_Geolocalizzazione.WGS84_to_UTM(GetLatitude(), GetLongitude())
            Return u.LongZone.ToString() & u.LatZone
        End Function
    End Structure

    ''' <summary>
    ''' Rebuilds RastObj from the drawing objects with Id 9 whose Text names an existing file. Any
    ''' error jumps to Errore and keeps the images loaded so far. Image.FromFile keeps each file
    ''' locked while its image exists.
    ''' </summary>
    Public Function LoadRaster() As Short
        Dim I, Indexraster As Short
        On Error GoTo Errore
        ReDim RastObj(0)

        For I = 1 To UBound(obj)
            If obj(I).Id = 9 And FileExists(obj(I).Text) Then
                Indexraster = CShort(UBound(RastObj) + 1)
                ReDim Preserve RastObj(Indexraster)
                RastObj(Indexraster).Text = obj(I).Text
                RastObj(Indexraster).Pic = Image.FromFile(obj(I).Text)
            End If
        Next
Errore:
    End Function

End Module
