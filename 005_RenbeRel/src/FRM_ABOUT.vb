' Shows an about box with local license details and, without blocking the form, the state of
' updates from the activation object. On Load, Resources_Load fills the caption fields first, and
' only then are they used. MostraDatiLicenza fills FlatEdit1 right away on the UI thread.
' InterrogaServerInBackground then runs RaccogliInfoAggiornamenti on a worker thread, which
' touches no controls and packs its results into an EsitoAggiornamenti. The form's own BeginInvoke
' passes that result to ApplicaInfoAggiornamenti, which updates labels, text and picture positions
' on the UI thread. IstanzaDLL is an entry point that opens a new instance either modal or
' modeless.
Partial Friend Class FRM_ABOUT
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Carries results from the worker thread to the UI thread, so the worker never writes to
    ''' controls. The string fields start empty, and the UI side checks them by length.
    ''' </summary>
    Private Class EsitoAggiornamenti
        Public Connesso As Boolean
        Public Righe As String = ""
        Public TestoUtenteNonAbilitato As String = ""
        Public UpdateDisponibile As Boolean
        Public TestoAvviso As String = ""
    End Class

    ''' <summary>
    ''' Caption texts filled by Resources_Load and joined with &amp; into display lines, where they
    ''' become strings. Both the UI thread and the worker read them, so they must be loaded before
    ''' InterrogaServerInBackground starts.
    ''' </summary>
    Private SCADENZA_AGGIORNAMENTI_RES As Object
    Private UPDATEOK_RES As Object
    Private ATTIVABILEFINOALLAVERSIONE_RES As Object
    Private TIPOUPGRADE_RES As Object
    Private UTENTEABILITATOUPDATE_RES As Object
	
	Private PRODOTTOID_RES As Object
	Private UPDATE_RES As Object
	Private CONNESSIONE_RES As Object
	Private USERNAME_RES As Object
    Private LICENSEDSTATE_RES As Object
    Private ACTIVATION_DATE_RES As Object
	Private VERSIONE_RES As Object
	Private PIANOAGGIORAMENTI_RES As Object
	Private ACTIVATIONCODE_RES As Object
    Private CONTROLLOSTATOCONNESSIONEINTERNET_RES As Object
    Private UPDATEDISPONIBILE_RES As Object
	
	Dim PIANO As Object
	
    Private AGGIORNAMENTOSCADUTO_RES As Object
    ''' <summary>
    ''' The activation object shared by this form's UI code and its background task.
    ''' </summary>
    Dim licenzaGPA_WP As Class_WPActivation

    <System.Diagnostics.DebuggerNonUserCode()>
    Sub New(ByRef l As Class_WPActivation)
        ' Set before InitializeComponent and Load, because FRM_ABOUT_Load reads its version and
        ' MostraDatiLicenza queries it.
        licenzaGPA_WP = l
        InitializeComponent()
    End Sub
    Private Sub AlphaImgCtl3_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlphaImgCtl3.Click
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(Lr(31, "http://www.vendor.example")) With {.UseShellExecute = True})
    End Sub
    Private Sub MostraDatiLicenza()
        Dim LicenseInfo(7) As String

        Dim i As Short
        Const sep As String = ": "

        ' If a property throws, its assignment is skipped and that slot stays Nothing.
        ' Len(Nothing) is 0, so the loop below leaves the line out.
        On Error Resume Next

        'Prodotto id
        LicenseInfo(0) = PRODOTTOID_RES & sep & licenzaGPA_WP.productID
        ' Two spaces, so this slot passes the length check and shows as a spacer line between
        ' product and version.
        LicenseInfo(1) = "  "
        'Versione
        LicenseInfo(2) = VERSIONE_RES & sep & licenzaGPA_WP.version
        'Username
        LicenseInfo(3) = USERNAME_RES & sep & licenzaGPA_WP.NameUser
        LicenseInfo(4) = "Email" & sep & licenzaGPA_WP.Email

        'Stato licenza (attivati/non attivato)
        Dim LicenseState As Boolean, UpdateMinor As Boolean
        Dim pUser_ As Short
        licenzaGPA_WP.CheckUpdateUserCor("", pUser_, LicenseState, UpdateMinor)
        ' Only pUser_ is used after the call: 1 shows "Y" and any other value shows "N".
        ' LicenseState and UpdateMinor are not read here.
        LicenseInfo(5) = LICENSEDSTATE_RES & sep & IIf(pUser_ = 1, "Y", "N")

        'Codice di registrazione
        LicenseInfo(6) = ACTIVATIONCODE_RES & sep & licenzaGPA_WP.ActivationCode

        'Data di attivazione
        LicenseInfo(7) = ACTIVATION_DATE_RES & sep & licenzaGPA_WP.Activationdate

        Dim Info As String = ""
        For i = 0 To 7
            If Len(LicenseInfo(i)) > 0 Then
                Info = Info & LicenseInfo(i) & vbCrLf
            End If
        Next
        Me.FlatEdit1.Text = Info
    End Sub
    ''' <summary>
    ''' Close can dispose the form between the IsHandleCreated check and BeginInvoke. The empty
    ''' Catch absorbs the exception thrown in that window, and the result is dropped.
    ''' </summary>
    Private Sub InterrogaServerInBackground()
        Task.Run(Sub()
                     Dim esito = RaccogliInfoAggiornamenti()
                     Try
                         If Me.IsHandleCreated AndAlso Not Me.IsDisposed Then
                             Me.BeginInvoke(New Action(Of EsitoAggiornamenti)(AddressOf ApplicaInfoAggiornamenti), esito)
                         End If
                     Catch
                     End Try
                 End Sub)
    End Sub
    ''' <summary>
    ''' Runs off the UI thread. Slot 0 is never filled, and the loop reads slots 1 through 8.
    ''' </summary>
    Private Function RaccogliInfoAggiornamenti() As EsitoAggiornamenti
        Dim risultato As New EsitoAggiornamenti()
        Dim sep As String = ": "

        Dim LicenseInfo(8) As String

        On Error Resume Next

        'Connessione internet??
        risultato.Connesso = licenzaGPA_WP.IsWebConnected("")
        ' When offline, only Connesso = False and the connection message come back.
        ' ApplicaInfoAggiornamenti then sets FlatEdit2 and the picture visibility, but no labels.
        If risultato.Connesso = False Then
            risultato.Righe = CStr(CONNESSIONE_RES) & vbCrLf
            Return risultato
        End If

        'Update
        licenzaGPA_WP.CheckUpdates()

        LicenseInfo(1) = UPDATEDISPONIBILE_RES & sep & licenzaGPA_WP.UpdateAvailable

        LicenseInfo(2) = UPDATE_RES & sep & licenzaGPA_WP.UpdateVersion

        If licenzaGPA_WP.UpdateMinor Then
            LicenseInfo(3) = TIPOUPGRADE_RES & sep & "Minor"
        Else
            LicenseInfo(3) = TIPOUPGRADE_RES & sep & "Major"
        End If

        LicenseInfo(4) = UTENTEABILITATOUPDATE_RES & sep & licenzaGPA_WP.UserCanUpdate

        LicenseInfo(5) = ATTIVABILEFINOALLAVERSIONE_RES & sep & licenzaGPA_WP.UpdateVersionForUser

        Dim pianoAggiornamenti As DateTime = licenzaGPA_WP.ExpirationForuser
        LicenseInfo(6) = PIANOAGGIORAMENTI_RES & sep & pianoAggiornamenti
        ' The duration line and the possible expired line appear only for a positive Duration. A
        ' license whose expiration date was yesterday gives DateDiff = -1, which adds the
        ' upper-case "EXPIRED LICENSE" line.
        If licenzaGPA_WP.Duration > 0 Then
            LicenseInfo(7) = "Time licensed Duration:" & licenzaGPA_WP.Duration & " " & "day"
            If DateDiff(DateInterval.Day, Now(), CDate(licenzaGPA_WP.ExpirationDateReturnedActivation)) < 0 Then
                LicenseInfo(8) = UCase("Expired license")
            End If
        End If
        If licenzaGPA_WP.UserCanUpdate = False Then
            risultato.TestoUtenteNonAbilitato = LicenseInfo(4)
        End If
        risultato.UpdateDisponibile = licenzaGPA_WP.UpdateAvailable
        ' Counts whole days from now to the plan end. With a plan end 3 days ahead, DateDiff is 3,
        ' so the notice reads the caption followed by " 3 ". An end date in the past gives a
        ' negative count and selects the expired text instead.
        If DateDiff(DateInterval.Day, Now(), pianoAggiornamenti) < 0 Then
            risultato.TestoAvviso = CStr(AGGIORNAMENTOSCADUTO_RES)
        Else
            risultato.TestoAvviso = CStr(SCADENZA_AGGIORNAMENTI_RES) & " " & CStr(DateDiff(DateInterval.Day, Now(), pianoAggiornamenti)) & " "
        End If

        Dim Info As String = ""
        For i As Short = 1 To 8
            If Len(LicenseInfo(i)) > 0 Then
                Info = Info & LicenseInfo(i) & vbCrLf
            End If
        Next

        risultato.Righe = Info
        Return risultato
    End Function

    ''' <summary>
    ''' Called through BeginInvoke, so every control access here is on the UI thread.
    ''' </summary>
    Private Sub ApplicaInfoAggiornamenti(esito As EsitoAggiornamenti)
        'Aggiorna UI (thread UI)
        On Error Resume Next
        Me.FlatEdit2.Text = esito.Righe
        If esito.Connesso Then
            If Len(esito.TestoUtenteNonAbilitato) > 0 Then
                LblDisponibileUpdate.Text = esito.TestoUtenteNonAbilitato
            End If
            ' The chosen icon moves to Top 400, Left 14. Pict_Alert goes to Left 590.
            If esito.UpdateDisponibile Then
                Pict_UpdatedAvailable.Top = 400
                Pict_UpdatedAvailable.Left = 14
            Else
                Pict_Updated.Top = 400
                Pict_Updated.Left = 14
            End If
            Pict_Alert.Top = 400
            Pict_Alert.Left = 590
            LablAvviso.Text = esito.TestoAvviso
        End If
        Me.Pict_UpdatedAvailable.Visible = True
        Me.Pict_Alert.Visible = True
    End Sub

    ''' <summary>
    ''' Stores l in this instance, then shows a separate new FRM_ABOUT built with the same l. The
    ''' mode argument is ByRef, so an out-of-range value is also corrected in the caller's variable.
    ''' For example, 5 or -2 becomes 1 and opens ShowDialog, while 0 opens Show.
    ''' </summary>
    Sub IstanzaDLL(ByRef l As Class_WPActivation, ByRef modal_Renamed As Object)

        licenzaGPA_WP = l

        If modal_Renamed > 1 Or modal_Renamed < 0 Then
            modal_Renamed = 1
        End If

        Dim obj As New FRM_ABOUT(l)

        If modal_Renamed = 1 Then
            obj.ShowDialog()
        Else
            obj.Show()
        End If
    End Sub
    Private Sub FRM_ABOUT_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Must run first: the label texts below, and both the synchronous and background fills,
        ' concatenate these fields.
        Resources_Load()

        ' Placeholder shown until ApplicaInfoAggiornamenti replaces it with the server lines or
        ' the offline message.
        Me.FlatEdit2.Text = CONTROLLOSTATOCONNESSIONEINTERNET_RES

        Label1.Text = "Copyright © " & Year(Now)
        Me.LblDisponibileUpdate.Text = UPDATEDISPONIBILE_RES
        Me.LablAggiornato.Text = UPDATEOK_RES
        Me.LablAvviso.Text = SCADENZA_AGGIORNAMENTI_RES
        ' Starting positions. ApplicaInfoAggiornamenti later moves the matching picture to Left 14
        ' when the server answers while connected.
        Me.Pict_Updated.Left = 590
        Me.Pict_UpdatedAvailable.Top = 400

        Me.Pict_Alert.Left = 590

        Dim strVersion As String = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).ProductVersion
        Label2.Font = New Font("Tahoma", 8.75, FontStyle.Bold Or FontStyle.Underline)
        Label2.Text = "V. " & licenzaGPA_WP.version
        OKButton.Enabled = True
        ' Local data is shown synchronously before the network query starts, so FlatEdit1 is
        ' filled even if the server never answers.
        MostraDatiLicenza()
        InterrogaServerInBackground()
    End Sub
	Sub Resources_Load()
        PRODOTTOID_RES = Lr(50, "Prodotto ID")
        USERNAME_RES = Lr(51, "Nome utente")
        LICENSEDSTATE_RES = Lr(52, "Stato licenza")
        CONNESSIONE_RES = Lr(53, "Per le informazioni sugli aggiornamenti è richiesta una connessione a internet attiva")
        ACTIVATION_DATE_RES = Lr(54, "Stato attivazione")
        UPDATE_RES = Lr(55, "Versione disponibile")
        UTENTEABILITATOUPDATE_RES = Lr(56, "Utente abilitato per gli aggiornamenti")
        ATTIVABILEFINOALLAVERSIONE_RES = Lr(57, "Utente può attivare fino alla versione")
        VERSIONE_RES = Lr(58, "Versione")
        PIANOAGGIORAMENTI_RES = Lr(59, "Il piano di aggiornamenti scade il")
        ACTIVATIONCODE_RES = Lr(60, "Codice attivazione")
        CONTROLLOSTATOCONNESSIONEINTERNET_RES = Lr(61, "Controllo connessione Internet in corso....ATTENDERE")
        TIPOUPGRADE_RES = Lr(62, "Tipo di aggiornamento")
        UPDATEDISPONIBILE_RES = Lr(63, "Aggiornamento disponibile")
        UPDATEOK_RES = Lr(64, "Versione aggiornata")
        SCADENZA_AGGIORNAMENTI_RES = Lr(65, "Aggiornamento scade tra giorni:")
        AGGIORNAMENTOSCADUTO_RES = Lr(66, "Aggiornamento scaduto")

    End Sub

    Private Sub FRM_ABOUT_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
       
    End Sub
	Private Sub Image1_Click()
        System.Diagnostics.Process.Start("http://www.vendor.example")
    End Sub
    Private Sub LblDisponibileUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LblDisponibileUpdate.Click
        MsgBox(Lr(67, "Dal menu help oppure click sulla status bar in notifica aggiornamento"), MsgBoxStyle.Information)
  
    End Sub
    Private Sub LblDisponibileUpdate_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LblDisponibileUpdate.MouseMove


    End Sub
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click

        ' Close releases a modeless form; a late server result is then skipped by the background task.
        Me.Close()

    End Sub
End Class
