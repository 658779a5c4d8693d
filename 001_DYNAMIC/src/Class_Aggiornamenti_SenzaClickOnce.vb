Imports System.Windows.Forms
Imports RenbeRel
Imports DormetoUpdater
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.IO.Path

Public Class Class_Aggiornamenti_SenzaClickOnce

    ''' <summary>
    ''' Owner form of the update flow; AggiornamentoClassico sets it TopMost and closes it after the
    ''' updater launch step.
    ''' </summary>
    Private mdiForm1 As Form
    ''' <summary>
    ''' Message table keyed 1 to 21, built by Start for the chosen language. Every method here reads
    ''' it by number, so Start must run before any of them.
    ''' </summary>
    Private testi As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Created only when Start finds a web connection. While it stays Nothing,
    ''' EseguiAggiornamentoGPA_WP returns without doing anything.
    ''' </summary>
    Private checkUpd As ICheckVersion
    ''' <summary>
    ''' Version pane, set late-bound through CallByName, so any object with a writable text property
    ''' fits. Start writes the product, version and e-mail line into it.
    ''' </summary>
    Private paneInfoVersione As Object
    ''' <summary>
    ''' Warning pane whose text, visible and image properties NotificaUpdate sets by name. A missing
    ''' property fails at run time, not at compile time.
    ''' </summary>
    Private paneInfoWarning As Object
    ''' <summary>
    ''' Button whose text and visible properties NotificaUpdate sets by name. It receives the long
    ''' backup and consent message.
    ''' </summary>
    Private updateButton As Object
    Private ClickOnceTry As Boolean
    ''' <summary>
    ''' When True, EseguiAggiornamentoGPA_WP skips the update-available check and shows "Existing:"
    ''' in place of the current and new version numbers.
    ''' </summary>
    Private Revisione As Boolean

    Public Property ProductID As Integer
    Public Property KeyReg As String
    Public Property KeySectionSettings As String
    ''' <summary>
    ''' Upper-cased language code set by Start. StartUpdate turns "IT" into 1 and every other value
    ''' into 2 for the updater.
    ''' </summary>
    Private Property Language As String


    Private _warningText As String = ""
    ''' <summary>
    ''' Long body built by NotificaUpdate: the versions plus either the download notice or the
    ''' expired-license text. It stays empty until an update has been reported.
    ''' </summary>
    Public ReadOnly Property WarningText As String
        Get
            Return _warningText
        End Get
    End Property

    ''' <summary>
    ''' Nothing for either key raises ArgumentException, not ArgumentNullException. An empty
    ''' KeySectionSettings is accepted as it is.
    ''' </summary>
    Public Sub New(ByVal KeyReg As String, ByVal KeySectionSettings As String, ByVal ProductID As Integer)
        If KeyReg Is Nothing Then
            Throw New ArgumentException(String.Format("{0} not specified!", NameOf(KeyReg)), NameOf(KeyReg))
        End If
        If KeySectionSettings Is Nothing Then
            Throw New ArgumentException(String.Format("{0} not specified!", NameOf(KeySectionSettings)), NameOf(KeySectionSettings))
        End If

        ' The registry key is a hidden string: where it is blank, the program's own name keys its settings.
        Me.KeyReg = If(KeyReg = "", Application.ProductName, KeyReg)
        Me.KeySectionSettings = KeySectionSettings
        Me.ProductID = ProductID
    End Sub

    ''' <summary>
    ''' Checks the four UI objects, builds the message table, starts the asynchronous version check
    ''' when online and fills the version pane. Nothing passed as languageCode raises
    ''' NullReferenceException at ToUpper.
    ''' </summary>
    Friend Sub Start(ByVal paneInfoVersione As Object, ByVal paneInfoWarning As Object, ByVal updateButton As Object, ByVal languageCode As String, ByVal mdiForm1 As Form)
        If paneInfoVersione Is Nothing Then
            Throw New ArgumentNullException(NameOf(paneInfoVersione))
        End If
        If paneInfoWarning Is Nothing Then
            Throw New ArgumentNullException(NameOf(paneInfoWarning))
        End If
        If updateButton Is Nothing Then
            Throw New ArgumentNullException(NameOf(updateButton))
        End If
        If mdiForm1 Is Nothing Then
            Throw New ArgumentNullException(NameOf(mdiForm1))
        End If
        Me.paneInfoVersione = paneInfoVersione
        Me.paneInfoWarning = paneInfoWarning
        Me.updateButton = updateButton
        Me.mdiForm1 = mdiForm1
        Me.Language = languageCode.ToUpper

        ' The table is rebuilt on every call, so calling Start again changes the language of all
        ' later messages.
        testi = New Dictionary(Of Integer, String)

        ' Each branch adds the same keys 1 to 21, because callers index the table directly and an
        ' absent key would raise KeyNotFoundException. "" gives empty texts, and any unlisted
        ' code, such as "FR", falls to the last Italian set.
        Select Case Language
            Case "IT"
                testi.Add(1, "Trovato aggiornamento")
                testi.Add(2, "Hai un canone scaduto, non è possibile aggiornarsi")
                testi.Add(3, "Errore durante l'aggiornamento" & vbCrLf & "Usare il download diretto dalla pagina prodotto sul sito www.vendor.example")
                testi.Add(4, "Impossibile connettersi al server di controllo versioni." & vbCrLf & "Verificare di aver accesso ad internet.")
                testi.Add(5, "Prima di procedere con l'installazione della nuova versione si raccomanda di effettuare un backup dei propri dati, cliccando su NO, uscire dal programma, effettuare il backup se non automatico e riavviare il programma per iniziare l'aggiornamento" & vbCrLf)
                testi.Add(6, "se clicchi su SI si andrà in download della nuova versione" & vbCrLf & "L'aggiornamento avverrà soltanto alla fine dello stesso" & vbCrLf & "Al termine del download il programma si chiuderà e partirà l'aggiornamento" & vbCrLf & vbCrLf)
                testi.Add(7, "Non è stato trovato il file di aggiornamento SetupGWP.EXE. E' necessario scaricare il prodotto manualmente dal sito www.vendor-it.example")
                testi.Add(8, "Attendere download, potrebbero servire alcuni minuti...")
                testi.Add(9, "Al termine del download verra' chiuso il programma e partira' l'aggiornamento")
                testi.Add(10, "Il downgrade tra versioni differenti non è possibile. Scaricare la versione precedente dal link riportato in Guida")
                testi.Add(11, "Errore durante l'aggiornamento." & vbCrLf & "Si può effettuare l'aggiornamento tramite il download dal link riportato sulla Guida")
                testi.Add(12, "Non c'è una nuova versione disponibile")
                testi.Add(13, "Questa sembra essere una nuova versione!" & vbCrLf & "Possibile Cambio Licenza")
                testi.Add(14, "Si è già all'ultima versione disponibile")
                testi.Add(15, "Impossibile disinstallare la versione corrente" & vbCrLf & "Contatta l'assistenza")
                testi.Add(16, "Nuova release disponibile")
                testi.Add(17, "Aggiornamento Disponibile")
                testi.Add(18, "Impossibile aggiornare. Se il problema persiste contattare il supporto tecnico su aiuto@vendor-eu.example")
                testi.Add(19, "Non c'è una nuova versione disponibile")
                testi.Add(20, "Questa non sembra essere una nuova versione! Possibile cambio licenza")
                testi.Add(21, "Si è già all'ultima versione disponibile")
            Case "EN"
                testi.Add(1, "Update Available")
                testi.Add(2, "You have an Expired License For The Update")
                testi.Add(3, "Error during the Update, Use the download link from Dormeto website https://www.vendor-eu.example")
                testi.Add(4, "No Internet connection verify you have a valid Network interface")
                testi.Add(5, "If you click NO it is mandatory to backup your data before continuing the installation" & vbCrLf)
                testi.Add(6, "Downloading update..." & vbCrLf & "Update it will be installed at the end of process" & vbCrLf & "After download Dynamic will close an Update procedure")
                testi.Add(7, "file SetupGWP.EXE not found... Download installer from our site www.vendor-eu.example")
                testi.Add(8, "Downloading file.. It can be required a few minute please Wait...")
                testi.Add(9, "Download complete, application will be closed after that Update will Start")
                testi.Add(10, "Downgrade is not supported on new versions, please visit our site www.vendor-eu.example to download any previous release")
                testi.Add(11, "Error during Update, Click here to visit our site www.vendor-eu.example and Download it manually")
                testi.Add(12, "No updates Available")
                testi.Add(13, "Probably This is a Major Release, Maybe your old license is Expired")
                testi.Add(14, "You have already latest Release")
                testi.Add(15, "Unable to deactivate Previous license, contact us")
                testi.Add(16, "New Release Available. Update Required")
                testi.Add(17, "Update Available")
                testi.Add(18, "Unable to update. If you need help please contact us at support@vendor.example")
                testi.Add(19, "There are no updates Available")
                testi.Add(20, "Maybe your old license is expired.")
                testi.Add(21, "You have already latest Release")
            Case ""
                testi.Add(1, "")
                testi.Add(2, "")
                testi.Add(3, "")
                testi.Add(4, "")
                testi.Add(5, "")
                testi.Add(6, "")
                testi.Add(7, "")
                testi.Add(8, "")
                testi.Add(9, "")
                testi.Add(10, "")
                testi.Add(11, "")
                testi.Add(12, "")
                testi.Add(13, "")
                testi.Add(14, "")
                testi.Add(15, "")
                testi.Add(16, "")
                testi.Add(17, "")
                testi.Add(18, "")
                testi.Add(19, "")
                testi.Add(20, "")
                testi.Add(21, "")
            Case Else
                testi.Add(1, "Aggiornamento Disponibile")
                testi.Add(2, "Hai una licenza scaduta non è possibile aggiornare il Software")
                testi.Add(3, "Se hai una licenza valida utilizza il download manuale dalla pagina WEB Prodotto")
                testi.Add(4, "Impossibile connettersi al server di controllo versioni. Connessione assente")
                testi.Add(5, "Scegliendo NO è indispensabile effettuare un backup dei dati prima di continuare")
                testi.Add(6, "Download Aggiornamento in corso.." & vbCrLf & "Il software verrà aggiornato alla fine del processo di download" & vbCrLf & "Completato il download il software verrà chiuso e si procederà con l'aggiornamento")
                testi.Add(7, "file SetupGWP.EXE non trovato... Scarica il programma manualmente dal nostro sito www.vendor-eu.example")
                testi.Add(8, "Download dell'aggiornamento avviato... Possono servire alcuni minuti...")
                testi.Add(9, "Download completato... il programma verrà chiuso e si avvierà l'aggiornamento")
                testi.Add(10, "Il Downgrade non è supportato sulla versione più recente del programma. Scaricare una vecchia versione dal nostro sito www.vendor-eu.example")
                testi.Add(11, "Errore durante l'aggiornamento, Scarica il programma manualmente dal nostro sito www.vendor-eu.example")
                testi.Add(12, "Nessun Aggiornamento Disponibile")
                testi.Add(13, "Questa sembra sia una nuova versione, la licenza potrebbe essere obsoleta")
                testi.Add(14, "L'ultima versione è già installata sul pc")
                testi.Add(15, "Impossibile disattivare la licenza attuale. Licenza non valida o Scaduta")
                testi.Add(16, "Nuova versione disponibile. Usa il plug-in di update")
                testi.Add(17, "Aggiornamento Disponibile")
                testi.Add(18, "Impossibile aggiornare. Se il problema persiste contattare il supporto tecnico su aiuto@vendor-eu.example")
                testi.Add(19, "Non c'è una nuova versione disponibile")
                testi.Add(20, "La licenza potrebbe essere obsoleta. Contattare il supporto tecnico su aiuto@vendor-eu.example")
                testi.Add(21, "Questa non sembra essere una nuova versione! Possibile cambio licenza")
        End Select

        ' The version check starts only when the license object reports a web connection.
        ' Otherwise checkUpd stays Nothing and no update can be offered or run in this session.
        If ClassRegistrazione.LicenzaGPA_WP.IsWebConnected("") Then
            StartAutoAggiornamento()
        End If

        ' This runs whatever the connection state, before the asynchronous check finishes. The
        ' version is cut at the first "+", so "1.4.2+abc" shows as "1.4.2", and the whole line is
        ' upper-cased, e.g. "NAME | 1.4.2 | MAIL".
        CallByName(paneInfoVersione, "text", vbLet, (Application.ProductName & " | " & Application.ProductVersion.Split("+"c)(0) & " | " & ClassRegistrazione.LicenzaGPA_WP.Email).ToUpper())

    End Sub

    ''' <summary>
    ''' Builds the checker from the license object and the running version, hooks complete before
    ''' starting the check, and returns at once. check_complete runs when the check finishes.
    ''' </summary>
    Private Sub StartAutoAggiornamento()
        checkUpd = New ClassCheckVersion(ClassRegistrazione.LicenzaGPA_WP, Application.ProductVersion)
        AddHandler checkUpd.complete, AddressOf check_complete
        checkUpd.CheckAsyncUpdates()
    End Sub

    ''' <summary>
    ''' Runs when the asynchronous check completes. It first calls CheckUpdateUserCor on the license
    ''' object, then shows the update notice only when the event reports Aggiornabile.
    ''' </summary>
    Private Sub check_complete(ByVal sender As Object, ByVal e As CheckVersionEventArgs)
        Dim NewVer As Short
        Dim UserCanUpdate As Boolean
        Dim UpdateAvailable As Boolean
        ClassRegistrazione.LicenzaGPA_WP.CheckUpdateUserCor("", NewVer, UserCanUpdate, UpdateAvailable)
        If e.Aggiornabile Then
            NotificaUpdate(False)
        End If
    End Sub

    ''' <summary>
    ''' Reports an available update on the warning pane, the button, a popup and WarningText. With
    ''' onlyClickOnce True the texts are fixed Italian strings that point to the web portal;
    ''' otherwise they come from the table and the license's version data. Any exception in the
    ''' outer Try is swallowed, so the steps after a failing one are skipped silently.
    ''' </summary>
    Private Sub NotificaUpdate(Optional ByVal onlyClickOnce As Boolean = False)
        Try
            If onlyClickOnce Then
                CallByName(paneInfoWarning, "text", vbLet, testi(16).ToUpper())
            Else
                CallByName(paneInfoWarning, "text", vbLet, (testi(12) & ClassRegistrazione.LicenzaGPA_WP.UpdateVersion).ToUpper())
            End If
            CallByName(paneInfoWarning, "visible", vbLet, True)

            Try
                ' The icon depends on UserCanUpdate: an exclamation icon when the user may update,
                ' a close icon when not. A failing lookup or property set is ignored so the rest
                ' of the notice still appears.
                CallByName(paneInfoWarning, "image", vbLet, If(ClassRegistrazione.LicenzaGPA_WP.UserCanUpdate, My.Resources.ResourceManager.GetObject("Symbols-Exclamation-Circle-icon"), My.Resources.ResourceManager.GetObject("Symbols-Close-Circle-icon")))
            Catch ex As Exception
            End Try

            Dim bodyInfo1 As String
            If onlyClickOnce Then
                bodyInfo1 = "Nuovo Aggiornamento Disponibile" & Environment.NewLine & "Consulta il portale WEB per il download della versione"
            Else
                bodyInfo1 = testi(5) & Environment.NewLine & ClassRegistrazione.LicenzaGPA_WP.UpdateVersion & Environment.NewLine & "Legge sulla Privacy GDPR 679/2016 Acconsento al trattamento dati per finalità di marketing profilazione servizi assistenza ed aggiornamenti. Dichiaro inoltre di avere verificato che il PC Server configurazione rete possiede i requisiti richiesti dal Software documentati sulla Guida"
            End If

            ' If the button rejects the long text, bodyInfo1 falls back to a short English prompt,
            ' which the second text assignment below then writes.
            Try
                CallByName(updateButton, "text", vbLet, bodyInfo1.ToUpper())
            Catch ex As Exception
                bodyInfo1 = "Click Here to update"
            End Try

            CallByName(updateButton, "visible", vbLet, True)
            CallByName(updateButton, "text", vbLet, bodyInfo1.ToUpper())
            Dim bodyInfo As String

            ' Shows the sliding popup with key 1. It runs on its own thread, so this call returns
            ' at once.
            DormetoNotification.Notifica(testi(1))
            If onlyClickOnce Then
                bodyInfo = "Nuovo Aggiornamento Disponibile" & Environment.NewLine & "Consulta il portale WEB per il download della versione"
            Else
                bodyInfo = testi(1) & Environment.NewLine & "Il sw in utilizzo e la nuova release sono disponibili per il download" & Environment.NewLine & "Da (Current Version): " & ClassRegistrazione.LicenzaGPA_WP.version & Environment.NewLine & "A (New Version): " & ClassRegistrazione.LicenzaGPA_WP.UpdateVersion & Environment.NewLine
                ' Users allowed to update get the download steps (key 6). Others get the
                ' expired-license text (key 2) plus the renewal credentials from
                ' ExpirationForuser.
                If ClassRegistrazione.LicenzaGPA_WP.UserCanUpdate Then
                    bodyInfo += testi(6)
                Else
                    bodyInfo += testi(2) & Environment.NewLine & "Credenziali di rinnovo IUT/IUR: " & ClassRegistrazione.LicenzaGPA_WP.ExpirationForuser
                End If

            End If
            ' Skipped if any step outside the two inner Try blocks throws. WarningText returns
            ' this text.
            _warningText = bodyInfo

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fixed caption shared by every message box in this class.
    ''' </summary>
    Private Shared Function GetProductName() As String
        Return "Dormeto Update"
    End Function

    ''' <summary>
    ''' Runs the update on request, and does nothing unless the version checker exists and is
    ''' initialized. The checks run in this order: availability (skipped when Revisione is True),
    ''' the user's right to update, a Yes/No confirmation, license deactivation for major updates,
    ''' then the download and close through AggiornamentoClassico.
    ''' </summary>
    Public Sub EseguiAggiornamentoGPA_WP()

        If (Not (checkUpd) Is Nothing) AndAlso (checkUpd.IsInizialized) Then

            If (Not (Revisione)) AndAlso (Not (ClassRegistrazione.LicenzaGPA_WP.UpdateAvailable)) Then
                MessageBox.Show(testi(18), GetProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If Not ClassRegistrazione.LicenzaGPA_WP.UserCanUpdate Then
                MessageBox.Show(testi(2), GetProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Dim Update As String = testi(1) & System.Environment.NewLine & System.Environment.NewLine
            If Revisione Then
                Update &= "Existing:" & System.Environment.NewLine
            Else
                Update &= "Current Version: " & ClassRegistrazione.LicenzaGPA_WP.version & System.Environment.NewLine & "New Version:" & ClassRegistrazione.LicenzaGPA_WP.UpdateVersion & System.Environment.NewLine
            End If
            Update &= Environment.NewLine
            Try
                ' A version string with fewer than two dot-separated parts makes CheckMajorUpdate
                ' throw. That case shows key 20 and stops before the question is asked.
                If CheckMajorUpdate(ClassRegistrazione.LicenzaGPA_WP.UpdateVersion, ClassRegistrazione.LicenzaGPA_WP.version) Then Update &= testi(19) & Environment.NewLine
            Catch ex As Exception
                MessageBox.Show(testi(20), GetProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try

            Update &= testi(5) & "" & testi(17)

            ' AndAlso leaves the license untouched when the user answers No, because
            ' DisattivaLicenza runs only after Yes. A False from it stops the update.
            If MessageBox.Show(Update, GetProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes AndAlso DisattivaLicenza() Then

                AggiornamentoClassico()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Deactivates the current license only when CheckMajorUpdate judges the update major. For
    ''' other updates it returns True without touching the license. A failed deactivation shows key
    ''' 18 and returns False.
    ''' </summary>
    Private Function DisattivaLicenza() As Boolean
        If CheckMajorUpdate(ClassRegistrazione.LicenzaGPA_WP.UpdateVersion, ClassRegistrazione.LicenzaGPA_WP.version) Then
            If Not ClassRegistrazione.LicenzaGPA_WP.DeActivate() Then
                MessageBox.Show(testi(18), GetProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' Turns a version part into a Double through Val, which reads the leading number and ignores
    ''' the rest: "12" gives 12, "3b" gives 3 and "b3" gives 0. Any exception gives 0.
    ''' </summary>
    Public Shared Function Valr(ByVal value As String) As Double
        ' mi ritorna direttamente double senza l'antipatia del punto
        Dim retVal As Double
        Try
            If value Is System.DBNull.Value Then Return 0
            retVal = Val(Replace(value, ".", "."))
        Catch ex As Exception
            retVal = 0
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Returns True when the new major, minor or third part (the third only if both strings have
    ''' one) is larger than the same old part. Parts are compared one at a time, not as a whole:
    ''' "2.0" against "1.9" is True through the major part, and "1.5.0" against "2.0.0" is also True
    ''' because minor 5 exceeds 0. Fewer than two parts in either string raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Shared Function CheckMajorUpdate(ByVal newVersion As String, ByVal oldVersion As String) As Boolean

        Dim newSplittedVersion = newVersion.Split(".")
        Dim oldSplittedVersion = oldVersion.Split(".")

        If Valr(newSplittedVersion(0)) > Valr(oldSplittedVersion(0)) OrElse Valr(newSplittedVersion(1)) > Valr(oldSplittedVersion(1)) OrElse (newSplittedVersion.Length > 2 AndAlso oldSplittedVersion.Length > 2 AndAlso Valr(newSplittedVersion(2)) > Valr(oldSplittedVersion(2))) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Probes a URL with a GET that completes once the headers arrive, blocking the caller for up
    ''' to 8 seconds. It returns True only for a 2xx status; timeouts, DNS failures and malformed
    ''' URLs all give False.
    ''' </summary>
    Private Shared Function CheckAddress(ByVal URL As String) As Boolean
        Try
            Using client As New System.Net.Http.HttpClient()
                client.Timeout = TimeSpan.FromSeconds(8)
                Using response = client.SendAsync(New Net.Http.HttpRequestMessage(Net.Http.HttpMethod.Get, URL), Net.Http.HttpCompletionOption.ResponseHeadersRead).GetAwaiter().GetResult()
                    Return response.IsSuccessStatusCode
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Launches DYNAMIC.Updater.exe from the program folder, elevated through the "runas" verb. Its
    ''' single argument string joins the running executable's path, the download URL and the
    ''' language number (1 for IT, 2 otherwise) with colons. If the updater file is missing, key 7
    ''' is shown and nothing starts.
    ''' </summary>
    Private Sub StartUpdate(ByVal UrlDownload As String)
        Dim languageNumber As Integer
        If Language = "IT" Then
            languageNumber = 1
        Else
            languageNumber = 2
        End If
        Dim UpdatePath As String = (System.Windows.Forms.Application.StartupPath & "\DYNAMIC.Updater.exe")
        If (File.Exists(UpdatePath)) Then
            Dim args As String = System.Windows.Forms.Application.ExecutablePath & ":" & UrlDownload & ":" & languageNumber.ToString
            Dim ProcessStartInfo As New ProcessStartInfo(UpdatePath, args)
            ProcessStartInfo.UseShellExecute = True
            ProcessStartInfo.Verb = "runas"
            ' Only the cancelled-elevation error is caught here, so any other start failure
            ' reaches the caller.
            Try
                System.Diagnostics.Process.Start(ProcessStartInfo)
            Catch ex As System.ComponentModel.Win32Exception When ex.NativeErrorCode = 1223
                ' 1223 (ERROR_CANCELLED): the user declined the elevation prompt, so no update starts.
            End Try
        Else

            MessageBox.Show(testi(7) & " ", GetProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Picks the download link, hands it to StartUpdate, then closes the owner form. The form is
    ''' closed whether or not StartUpdate launched the updater.
    ''' </summary>
    Private Sub AggiornamentoClassico()
        Dim link As String = ClassRegistrazione.LicenzaGPA_WP.UpdateLinkExe

        If ClassRegistrazione.LicenzaGPA_WP.UpdateMinor Then
            Dim ILastSlash As Integer = InStrRev(link, "/")
            Dim Name As String = Replace(Mid(link, ILastSlash + 1, Len(link)), "GPA", "GPAWP")
            Dim link1 = (Mid(link, 1, ILastSlash - 1) & "/USER/" & Name).ToLower
            If CheckAddress(link1) Then
                link = link1
            End If
        End If

        StartUpdate(link)

        mdiForm1.TopMost = True

        mdiForm1.Close()
    End Sub

    Private Shared Sub AggiornamentoClickOnce()
    End Sub

End Class
