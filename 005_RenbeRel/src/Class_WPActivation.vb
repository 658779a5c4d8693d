Option Explicit On

#Region "Imports"

Imports System.Management
Imports System.Net.Http
Imports System.Text

#End Region

''' <summary>
''' Manages licence activation, deactivation and update checks for one product by posting
''' form-encoded requests to a web service and storing the outcome in per-product registry settings.
''' Init must run first: it builds the endpoint URLs, the settings key name, the localized messages,
''' the activation form and the proxy settings that SendPOSTRequest later uses. Activate,
''' ActivationAlwaysCheck, DeActivate and CheckUpdates each send a request, read the JSON reply with
''' the hand-written parser near the end, then update shared fields such as m_Activated,
''' m_expirationDate_a and m_duration. Check recomputes the activation state from an encoded version
''' record tied to a drive serial number, and falls back to counting trial days when the product is
''' not activated.
''' </summary>
Public Class Class_WPActivation

#Region "Properties"

#Region "Declarations"

    ' Error constants for parse function
    Const INVALID_JSON = 1
    Const INVALID_OBJECT = 2
    Const INVALID_ARRAY = 3
    Const INVALID_BOOLEAN = 4
    Const INVALID_NULL = 5
    Const INVALID_KEY = 6
    Const INVALID_RPC_CALL = 7

    ''' <summary>
    ''' Base service address with one trailing slash removed by Init; the three endpoint URLs below
    ''' are built by appending fixed paths to it, and both connectivity checks probe it directly.
    ''' </summary>
    Private mURL As String 'Address of your web-service

    Private mURL_Deactivation As String 'Address of your web-service

    Private mURL_Activation As String 'Address of your web-service

    Private mURL_Updates As String 'Address of your web-service

    ''' <summary>
    ''' Folder that GetSettingF looks in for its data file; it is only set through the pathExe
    ''' property.
    ''' </summary>
    Private m_pathExe As String 'Percorso al prg

    Private m_Language As String

    Private m_texttrial As String


    ''' <summary>
    ''' Parsed from a string in Init, then appended to "REG_SOFT_NT" to build KEY_REG_NAME, so each
    ''' product keeps its own settings; anonymous update checks also send it as product_sku.
    ''' </summary>
    Private m_productID As Integer     'Product ID Activation

    ''' <summary>
    ''' Held without any "+" suffix (see the version setter); Check, VersioneTrial and
    ''' CheckUpdateUserCor split it on "." and read its first two parts as numbers.
    ''' </summary>
    Private m_version As String     'Versione attuale

    Private m_activationCode As String

    Private m_email As String

    ''' <summary>
    ''' Set by LicenzaTempo: the expiry of a time-limited key, or Date.MinValue when the key gives
    ''' none.
    ''' </summary>
    Private m_datascadenzaLicenza As Date

    Private m_passencry As String

    ''' <summary>
    ''' These four update fields are reset and refilled by CheckUpdateCore after each successful
    ''' update check.
    ''' </summary>
    Private m_updateAvailable As Boolean
    Private m_canUpdate As Boolean
    Private m_updateLinkExe As String
    Private m_updateVersion As String 'Nuova versione disponibile

    ''' <summary>
    ''' Both values are passed to ClassTrial.CercaGiorniRimasti to work out the trial days left.
    ''' </summary>
    Private m_keyregsoft As String
    Private m_daytrial As Short

    ''' <summary>
    ''' Trial days left, recomputed whenever Check finds the product not activated; 0 if that
    ''' computation throws.
    ''' </summary>
    Private m_CountDown As Short

    Private m_trial As Boolean

    Private m_updateMinor As Boolean 'Aggiornamento Minore (Solo Patch)

    Private m_NameUser As String

    ''' <summary>
    ''' Refreshed by CheckUpdateCore only when the licence is activated.
    ''' </summary>
    Private m_activableVersion As String 'Versione Attuale Attivabile Dal Sito

    ''' <summary>
    ''' Settings application name shared by every SaveSetting, GetSetting and DeleteSetting call in
    ''' this class; Init or ActivationAlwaysCheck must set it before any settings access.
    ''' </summary>
    Private KEY_REG_NAME As String

    Private Const KEY_REG_SECTON = "REG"
    Private Const KEY_REG_PRODUCTID = "PRODUCTID"
    Private Const KEY_REG_EMAIL = "EMAIL"
    Private Const KEY_REG_CODE = "CODE"
    ''' <summary>
    ''' Holds the encoded version record that Check decodes to decide activation.
    ''' </summary>
    Private Const KEY_REG_VERSION = "VERSION"
    ''' <summary>
    ''' The stored name differs from KEY_REG_DATEACTIVATION below, so these are two separate
    ''' settings: this one gets a full timestamp from SalvaRegistroVersioneAttuale and
    ''' ActivationAssembly and is read by DateLastActivation, while the other gets Today from
    ''' SalvaDatiAttivazione and is read by Activationdate.
    ''' </summary>
    Private Const KEY_REG_DATE = "DATEACTIVETION"
    Private Const KEY_REG_NAMEUSER = "NAMEUSER"
    Private Const KEY_REG_DATEACTIVATION = "DATEACTIVATION"
    Private Const KEY_REG_EXPIRATIONDATE = "EXPIRATIONDATE"
    Private Const KEY_REG_DURATION = "DURATION"

    ''' <summary>
    ''' Created in Init; ShowWindowActivation, Activate, ActivationAlwaysCheck and MsgBoxOver all
    ''' use it, so Init must run before them.
    ''' </summary>
    Private _FRM_ACTIVATION As FRM_ACTIVATION

#Region "WebResult"

    ''' <summary>
    ''' Result and message text from the last parsed activation or deactivation reply;
    ''' MessaggioAttivazioneNonAutorizzata chooses its text from m_WebMessage.
    ''' </summary>
    Private m_WebResult As String
    Private m_WebMessage As String

#End Region

#End Region

#Region "Variabili Private"

    ''' <summary>
    ''' Written by Check, by the 403 and failure paths of ActivationAlwaysCheck, and by
    ''' CheckUpdateUserCor; read to choose request bodies and update rights.
    ''' </summary>
    Private m_Activated As Boolean

    ''' <summary>
    ''' Parser error log: parse resets it, and the parse helpers append one line per problem.
    ''' </summary>
    Private psErrors As String

    ''' <summary>
    ''' These localized texts are filled by Init through Lr and stay empty until Init has run.
    ''' </summary>
    Dim Res_Success As String

    'A field is missing in the JSON body
    Dim Res_Order_Item_Not_Found As String

    'A field is missing in the JSON body
    Dim Res_A_field_is_missing As String

    'Activation is not authorized for this environment
    Dim Res_Activation_not_authorized As String

    'Multiple matching orders/subscriptions/products found
    Dim Res_Multiple_matching As String

    Dim Res_Codice_Articolo As String
    Dim Res_ActiovationCode_NonValido As String

    Dim Res_Email_NonValida As String
    Dim Res_Riattivazione As String

    Dim Res_Versione_NonValida

    Private m_Productname As String

    ''' <summary>
    ''' Text log of the last activation request and its parsed reply, exposed through Tracing.
    ''' </summary>
    Private m_Tracing As String

    ''' <summary>
    ''' Expiry of the activation plan, taken from the activation reply, the stored settings or the
    ''' decoded version record; it is distinct from m_expirationDate, which comes from update
    ''' checks.
    ''' </summary>
    Private m_expirationDate_a As Date
    ''' <summary>
    ''' Licence duration in days as reported by the activation service or the stored record.
    ''' </summary>
    Private m_duration As Short

#Region "ProxySet"

    ''' <summary>
    ''' Only CONNECT_MODEM is compared: SendPOSTRequest turns the proxy on only when m_proxy_use
    ''' equals 1.
    ''' </summary>
    Const CONNECT_LAN = 2
    Const CONNECT_MODEM = 1
    Const CONNECT_PROXY = 4
    Const CONNECT_OFFLINE = 32
    Const CONNECT_CONFIGURED = 64

#End Region

#Region "EXPIRATION"

    ''' <summary>
    ''' Expiry reported by the update service, converted from Unix seconds in CheckUpdateParse;
    ''' CheckUpdates copies it into m_expirationDate_a when it is later.
    ''' </summary>
    Private m_expirationDate As Date

    ''' <summary>
    ''' Proxy settings loaded by ProxyGet during Init or replaced through ProxySet; values are kept
    ''' trimmed.
    ''' </summary>
    Private m_proxy_use As Short
    Private m_proxy_user As String
    Private m_proxy_address As String
    Private m_proxy_port As String
    Private m_proxy_pass As String

#End Region

#End Region

#Region "Const"

    ''' <summary>
    ''' Marker code stored by ActivationAssembly when a manual activation finds no code saved;
    ''' CheckUpdates treats it like an unactivated licence and sends only the product id.
    ''' </summary>
    Const CODICE_ATTIVAZIONE_MANUALE = "MANUA-LACTI-VATIO-NOFFL"

    Private Declare Ansi Function InternetGetConnectedState Lib "wininet" (ByRef dwFlags As Integer, ByVal dwReserved As Integer) As Integer

#End Region

#Region "Functions"

    Public ReadOnly Property TextTrial() As String
        Get
            TextTrial = m_texttrial
        End Get
    End Property
    ''' <summary>
    ''' Keeps the trimmed values for the next request and persists them under the same setting names
    ''' ProxyGet reads, so the two name lists must stay identical.
    ''' </summary>
    Public Sub ProxySet(ByRef use As Short, ByRef address As String, ByRef port As String, ByRef user As String, ByRef pass As String)
        m_proxy_use = use
        m_proxy_address = Trim(address)
        m_proxy_port = Trim(port)
        m_proxy_user = Trim(user)
        m_proxy_pass = Trim(pass)
        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYUSE", CStr(m_proxy_use))
        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYADDRESS", m_proxy_address)
        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYPORT", m_proxy_port)
        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYUSER", m_proxy_user)
        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYPASSOWORD", m_proxy_pass)

    End Sub
    ''' <summary>
    ''' Whole days from now to the update-service expiry; the value goes negative once that date has
    ''' passed, unlike NumbeDaysRemainingUpdate, which stops at zero.
    ''' </summary>
    Public ReadOnly Property ExpirationForuserDateDiff() As String
        Get
            Dim DiffDate As String
            DiffDate = DateDiff(DateInterval.Day, Now(), m_expirationDate)
            ExpirationForuserDateDiff = DiffDate
        End Get
    End Property

    ''' <summary>
    ''' Looks up a localized string by id through Lr, with an empty default.
    ''' </summary>
    Public ReadOnly Property GetStringResource(ByVal id As Integer) As String
        Get
            GetStringResource = Lr(id, "")
        End Get
    End Property

    Public ReadOnly Property Language() As String
        Get
            Language = m_Language
        End Get
    End Property

    Public ReadOnly Property Tracing() As String
        Get
            Tracing = m_Tracing
        End Get
    End Property

    Public ReadOnly Property TimeLicensed() As Short
        Get
            TimeLicensed = m_duration
        End Get
    End Property

    Public ReadOnly Property DateLastActivation() As String
        Get
            DateLastActivation = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_DATE, "")
        End Get
    End Property

#Region "JSON"

    ''' <summary>
    ''' Same day count as ExpirationForuserDateDiff but clamped at zero, so an expired plan reports
    ''' 0 rather than a negative number.
    ''' </summary>
    Public ReadOnly Property NumbeDaysRemainingUpdate As Short

        Get

            If DateDiff(DateInterval.Day, Now(), m_expirationDate) < 0 Then
                Return 0
            Else
                Return DateDiff(DateInterval.Day, Now(), m_expirationDate)
            End If

        End Get

    End Property

#End Region

#Region "KeyReg"

    Public Property keysoft() As String

        Get
            Return m_keyregsoft
        End Get

        Set(value As String)
            m_keyregsoft = value
        End Set

    End Property


    Public Property KeyRegSoft_DTR() As Short

        Get
            Return m_daytrial
        End Get

        Set(value As Short)
            m_daytrial = value
        End Set

    End Property

    Public ReadOnly Property productID() As String

        Get
            Return m_productID
        End Get

    End Property

    ''' <summary>
    ''' V1 is both input and output: -1 means the user is not logged in and only forces m_Activated
    ''' to False, leaving every output alone. Any other value runs Check, recomputes the trial
    ''' countdown and rewrites V1 as 1 when activated or 0 when not, with v2 set True and v3 False.
    ''' </summary>
    Public Sub CheckUpdateUserCor(ByVal username As String, ByRef V1 As Short, ByRef v2 As Boolean, ByRef v3 As Boolean)
        'v1= -1, Se non ti sei loggato al sito
        'v1= Attivo , Se segui le patch

        If Not (V1 = -1) Then

            Check()

            Dim ct As New ClassTrial

            Dim p1, p2 As Short
            Dim arr = Split(m_version, ".")

            ' m_version needs at least two numeric dot-separated parts; a version such as "5"
            ' makes arr(1) throw.
            p1 = CShort(arr(0))
            p2 = CShort(arr(1))

            m_CountDown = ct.CercaGiorniRimasti(m_keyregsoft, m_daytrial, p1, p2)

            ' In VB True converts to -1, so an activated state gives Math.Abs(-(-1)) = 1 and a
            ' non-activated one gives 0.
            V1 = Math.Abs(-m_Activated)

            v2 = True
            v3 = False

        Else
            m_Activated = False
        End If

    End Sub

    Public Property CountDown() As Short

        Get
            Return m_CountDown
        End Get

        Set(value As Short)
            m_CountDown = value
        End Set

    End Property

    Public Property trial() As Boolean

        Get
            Return m_trial
        End Get

        Set(value As Boolean)
            m_trial = value
        End Set

    End Property

    Public Property pathExe() As String
        Get
            Return m_pathExe
        End Get

        Set(value As String)
            m_pathExe = value
        End Set
    End Property

    Public ReadOnly Property Duration()
        Get
            Return m_duration
        End Get
    End Property

    Public ReadOnly Property ExpirationDateReturnedActivation()
        Get
            Return m_expirationDate_a
        End Get
    End Property

    Public Property version() As String
        Get
            Return m_version
        End Get

        Set(ByVal Value As String)

            ' Anything from the first "+" on is dropped, for example "5.2.1+build7" becomes
            ' "5.2.1"; Nothing is stored as given.
            If Not Value Is Nothing Then
                m_version = Value.Split("+")(0)
            Else
                m_version = Value
            End If

        End Set
    End Property

    Public Property ActivationCode() As String
        Get
            Return m_activationCode
        End Get
        Set(ByVal value As String)
            m_activationCode = value
        End Set
    End Property

    Public Property NameUser() As String
        Get
            Return m_NameUser
        End Get
        Set(ByVal value As String)
            m_NameUser = value
            ' The setter persists the name at once, so it survives even if no activation follows.
            SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_NAMEUSER, NameUser)
        End Set
    End Property

    Friend ReadOnly Property Activationdate() As String
        Get
            Return GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_DATEACTIVATION, "")
        End Get
    End Property

    Public Property Email() As String
        Get
            Return m_email
        End Get
        Set(ByVal value As String)
            m_email = value
        End Set
    End Property

    Public Property PasswordEncry() As String
        Get
            Return m_passencry
        End Get
        Set(ByVal value As String)
            m_passencry = value
        End Set
    End Property

    Public Property DataScadenzalicenza() As Date
        Get
            Return m_datascadenzaLicenza
        End Get
        Set(ByVal value As Date)
            m_datascadenzaLicenza = value
        End Set
    End Property

    Public ReadOnly Property ActivationUrl() As String
        Get
            Return mURL_Activation
        End Get
    End Property

    Public ReadOnly Property UpdateAvailable() As Boolean
        Get
            Return m_updateAvailable
        End Get
    End Property

    Public ReadOnly Property LastCheckResult() As String
        Get
            Return m_WebResult
        End Get
    End Property

    Public ReadOnly Property UserCanUpdate() As Boolean
        Get
            Return m_canUpdate
        End Get
    End Property

    Public ReadOnly Property UpdateLinkExe() As String
        Get
            Return m_updateLinkExe
        End Get
    End Property

    Public ReadOnly Property UpdateMinor() As Boolean
        Get
            Return m_updateMinor
        End Get
    End Property

    Public ReadOnly Property UpdateVersion() As String
        Get
            Return m_updateVersion
        End Get
    End Property

    Public ReadOnly Property UpdateVersionForUser() As String
        Get
            Return m_activableVersion
        End Get
    End Property

    Public ReadOnly Property ExpirationForuser() As Date
        Get
            Return m_expirationDate
        End Get
    End Property

#Region "Proxy"

    Sub ProxyGet(ByRef use As Short, ByRef address As String, ByRef port As String, ByRef user As String, ByRef pass As String)
        use = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYUSE", CStr(0))
        address = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYADDRESS", "")
        port = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYPORT", "")
        user = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYUSER", "")
        pass = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, "PROXYPASSOWORD", "")

        m_proxy_use = use
        m_proxy_address = Trim(address)
        m_proxy_port = Trim(port)
        m_proxy_user = Trim(user)
        m_proxy_pass = Trim(pass)

    End Sub
#End Region

    ''' <summary>
    ''' The form is always shown non-modal, whatever modal holds.
    ''' </summary>
    Public Sub ShowAbout(ByRef l As Class_WPActivation, Optional ByRef modal As Object = 1)

        Dim frm As New FRM_ABOUT(l)
        frm.Show()

    End Sub

    ''' <summary>
    ''' Succeeds only when a session opens and mURL itself can be opened for reading; the URL handle
    ''' is closed at once. If the session cannot be opened, the function returns its default of
    ''' False.
    ''' </summary>
    Public Function IsWebConnectedPing(Optional ByRef ConnType As String = "") As Boolean

        Dim hInternet As Integer
        Dim hInterFile As Integer
        Dim sHttpQuery As Integer
        Const FLAG_HTTPREQ_OPEN_READ_REAL As Integer = &H80000000 Or &H4000000 Or &H400000

        hInternet = InternetOpen(My.Application.Info.Title, 0, vbNullString, vbNullString, 0)

        If hInternet Then
            sHttpQuery = FLAG_HTTPREQ_OPEN_READ_REAL

            hInterFile = InternetOpenUrl(hInternet, mURL, vbNullString, 0, sHttpQuery, 0)

            If hInterFile Then

                IsWebConnectedPing = True
                InternetCloseHandle(hInterFile)

            Else
                IsWebConnectedPing = False
            End If

        End If

        InternetCloseHandle(hInternet)

    End Function

    ''' <summary>
    ''' Sends a HEAD request with a 10 second timeout to mURL, or to a public site when mURL is
    ''' empty. Any HTTP reply counts as connected, whatever its status code; only exceptions such as
    ''' DNS failure or timeout give False.
    ''' </summary>
    Public Function IsWebConnected(Optional ByRef ConnType As String = "") As Boolean

        Dim Url1 As String = mURL
        If Microsoft.VisualBasic.Len(Url1) = 0 Then
            Url1 = "http://www.google.com"
        End If

        Try
            Using client As New HttpClient()
                client.Timeout = TimeSpan.FromSeconds(10)

                Using request As New HttpRequestMessage(HttpMethod.Head, Url1)
                    client.SendAsync(request).GetAwaiter().GetResult().Dispose()
                End Using
            End Using
            Return True
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Maps service status codes to the localized texts loaded by Init; for example 409 gives
    ''' Res_Multiple_matching. The codes 401 and 402, and any unlisted code, give an empty string.
    ''' </summary>
    Public Function getActivationStatusDescription(ByRef Status As Short) As String
        Dim msg As String = ""
        Select Case Status
            Case 400
                msg = Res_A_field_is_missing

            Case 403
                msg = Res_Activation_not_authorized

            Case 404
                msg = Res_Order_Item_Not_Found

            Case 409
                msg = Res_Multiple_matching

            Case 200
                msg = Res_Success

            Case 401

            Case 402

        End Select
        getActivationStatusDescription = msg
    End Function

    ''' <summary>
    ''' A year below 2000 is taken as no stored expiry (an unset Date has year 1) and gives False;
    ''' otherwise the result is True only when the expiry day is strictly before today, with times
    ''' ignored.
    ''' </summary>
    Function ManutenzioneScaduta() As Boolean

        Try
            If m_expirationDate_a.Year < 2000 Then
                Return False
            End If
            Return m_expirationDate_a.Date < Date.Now.Date
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Chooses an explanation for a 403 reply from keywords in the server message, in a fixed
    ''' order: a message containing both "activations remaining" and "expired" is classed as the
    ''' activation limit, because that test runs first. Lr ids 71, 72 and 70 may supply translations
    ''' of the Italian defaults.
    ''' </summary>
    Private Function MessaggioAttivazioneNonAutorizzata() As String

        Dim resp As String = (If(m_WebMessage, "")).ToLowerInvariant()
        Dim result As String

        If resp.Contains("activations remaining") Then
            ' Piano di aggiornamento e assistenza valido, ma raggiunto il numero massimo
            ' di attivazioni consentite.
            result = Lr(71, "Non è stato possibile autorizzare l'attivazione su questo computer.<br>Hai raggiunto il numero massimo di attivazioni consentite dalla tua licenza.<br>Il software già attivato continua a funzionare regolarmente: la tua licenza non scade.<br>Per spostare l'attivazione su questo computer, gestisci le tue attivazioni dalla tua area riservata su dormeto.eu oppure contatta l'assistenza: saremo lieti di aiutarti.")

        ElseIf resp.Contains("expired") OrElse resp.Contains("ended") OrElse resp.Contains("expiration") Then
            ' Piano di aggiornamento e assistenza scaduto.
            result = Lr(72, "Non è stato possibile autorizzare l'attivazione su questo computer.<br>Il tuo piano di aggiornamento e assistenza è scaduto.<br>Il software già attivato continua a funzionare regolarmente sul PC su cui lo usi: la tua licenza non scade.<br>L'attivazione su un computer nuovo utilizza però il nostro servizio online di attivazione, incluso nel piano di aggiornamento e assistenza. Per procedere è sufficiente rinnovare il piano, che dà diritto anche alle nuove versioni e ai servizi online (come mappe e localizzazione).<br>Puoi rinnovare dalla tua area riservata su dormeto.eu o contattando l'assistenza: saremo lieti di trovare insieme la soluzione più adatta.")

        Else
            ' Generica: causa non identificata dal server.
            result = Lr(70, "Non è stato possibile autorizzare l'attivazione su questo computer.<br>Di solito accade quando il piano di aggiornamento e assistenza è scaduto, oppure è stato raggiunto il numero di attivazioni consentite.<br>Il software già attivato continua a funzionare regolarmente sul PC su cui lo usi: la tua licenza non scade.<br>L'attivazione su un computer nuovo utilizza però il nostro servizio online di attivazione, incluso nel piano di aggiornamento e assistenza. Per procedere è sufficiente rinnovare il piano, che dà diritto anche alle nuove versioni e ai servizi online (come mappe e localizzazione).<br>Puoi rinnovare dalla tua area riservata su dormeto.eu o contattando l'assistenza: saremo lieti di trovare insieme la soluzione più adatta.")

        End If

        ' Uniforma i ritorni a capo ai "\r\n" del chiamante (MsgBoxOver -> MessageBox)
        Return result.Replace("<br>", vbCrLf)

    End Function

    ''' <summary>
    ''' Must run before anything else in this class. It creates the activation form, stores the
    ''' language and product id, builds the endpoint URLs and settings name, restores the saved
    ''' email, user name and code, loads the localized texts and proxy settings, and restores any
    ''' saved expiry and duration. Errors show a message box and execution resumes at the next line,
    ''' so a productID that is not numeric leaves m_productID at 0 and the rest still runs.
    ''' </summary>
    Public Sub Init(ByRef productID As String, ByRef Language As String, ByRef url As String, Optional ByVal texttrial As String = "Trial")

        On Error GoTo errHandler

        Dim vartemp As Object
        vartemp = Split(Language, "*")
        _FRM_ACTIVATION = New FRM_ACTIVATION

        _FRM_ACTIVATION.BtnTrial.Text = texttrial
        m_texttrial = texttrial

        m_Language = Language

        m_productID = CInt(productID)

        ' The base URL is a hidden string; when empty, the DORMETO_LICENCE_URL setting gives it.
        If Len(Trim(url)) = 0 Then url = Environment.GetEnvironmentVariable("DORMETO_LICENCE_URL") & ""
        mURL = url
        If Right(url, 1) = "/" Then
            mURL = Mid(url, 1, Len(url) - 1)
        End If
        mURL_Activation = mURL + "/gs-license-activation/"
        mURL_Deactivation = mURL + "/gs-license-deactivation/"
        mURL_Updates = mURL + "/gs-license-updates/"

        ' For example productID "12" gives "REG_SOFT_NT12", so each product's settings are kept
        ' apart.
        KEY_REG_NAME = "REG_SOFT_NT" + CStr(m_productID)

        m_email = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_EMAIL, "")

        m_NameUser = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_NAMEUSER, "")

        ActivationCode = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_CODE, "")

        ' The resource dictionary is loaded before the Lr lookups below, which fall back to their
        ' Italian defaults when an id has no entry.
        LoadResourcesFromDictionary(m_Language)

        Res_A_field_is_missing = Lr(21, "Campo articolo non trovato.")

        Res_Activation_not_authorized = Lr(22, "Attivazione non autorizzata.")

        Res_Order_Item_Not_Found = Lr(23, "Articolo, ordine, prodotto non trovato nel database.")

        Res_Multiple_matching = Lr(24, "Articoli multipli.")

        Res_Success = Lr(25, "Operazione eseguita con successo.")

        Res_Codice_Articolo = Lr(26, "Codice articolo.")

        Res_Riattivazione = Lr(27, "Prodotto attivato. Riattivarlo?")

        Res_Email_NonValida = Lr(28, "Email non valida")
        Res_ActiovationCode_NonValido = Lr(29, "Codice attivazione non valido")

        Res_Versione_NonValida = Lr(30, "Numero versione non valido")

        Dim use As Short
        Dim address As String
        Dim port As String
        Dim user As String
        Dim pass As String

        ' ProxyGet fills the proxy fields itself; these locals only receive copies.
        ProxyGet(use, address, port, user, pass)

        ' The stored expiry is parsed with CDate under the current culture and is restored only
        ' when the setting is non-empty.
        If Not (GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_EXPIRATIONDATE) = "") Then
            m_expirationDate_a = CDate(GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_EXPIRATIONDATE))
        End If

        If Not (GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_DURATION) = "") Then
            m_duration = CShort(GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_DURATION))
        End If

        Exit Sub

errHandler:
        MsgBox(Err.Description, MsgBoxStyle.Information)
        Resume Next

    End Sub

    ''' <summary>
    ''' Requires Init, which created the form. It passes the form the instance that will do the
    ''' activation (normally this one), fills the title, version and product labels, remembers the
    ''' product name for ActivationAssembly, and blocks until the dialog closes.
    ''' </summary>
    Public Sub ShowWindowActivation(ByRef Productname As String, ByRef reg As Class_WPActivation)

        _FRM_ACTIVATION.reg = reg
        _FRM_ACTIVATION.Language = m_Language
        _FRM_ACTIVATION.LblSoftwareTitle.Text = Productname
        _FRM_ACTIVATION.LblSoftwareVersion.Text = m_version
        _FRM_ACTIVATION.LblCodiceArt.Text = Res_Codice_Articolo + ": " + CStr(m_productID)
        m_Productname = Productname
        _FRM_ACTIVATION.ShowDialog()

    End Sub

    Private Function SendPOSTRequest(ByRef postURL As String, ByRef Parameters As String, ByRef Status As Short, ByRef response As String) As Boolean

        Dim preparedContent As StringContent

        Try
            Dim handler As New System.Net.Http.HttpClientHandler()

            If m_proxy_use = CONNECT_MODEM AndAlso Len(m_proxy_address) > 0 AndAlso Len(m_proxy_port) > 0 AndAlso InStr(m_proxy_address, ".") > 0 Then
                Dim proxyUrl As String = Trim(m_proxy_address) & ":" & Trim(m_proxy_port)
                If Not proxyUrl.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then
                    proxyUrl = "http://" & proxyUrl
                End If
                Dim proxy As New System.Net.WebProxy(proxyUrl)
                If Len(m_proxy_user) > 0 AndAlso Len(m_proxy_pass) > 0 Then
                    proxy.Credentials = New System.Net.NetworkCredential(m_proxy_user, m_proxy_pass)
                End If
                handler.Proxy = proxy
                handler.UseProxy = True
            End If

            ' The second argument lets the client dispose the handler together with itself.
            Using client As New System.Net.Http.HttpClient(handler, True)
                client.Timeout = TimeSpan.FromSeconds(30)

                preparedContent = New StringContent(Parameters, Encoding.UTF8, "application/x-www-form-urlencoded")

                Dim AsyncResponse = client.PostAsync(postURL, preparedContent).GetAwaiter().GetResult()
                ' The numeric status code is narrowed to Short to match the callers' status
                ' variables.
                Status = CInt(AsyncResponse.StatusCode)
                response = AsyncResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()
            End Using

            Return True

        Catch

            Return False

        End Try

    End Function

    ''' <summary>
    ''' A silent activation that takes email, user, version, code, URL and product id from another
    ''' instance and rebuilds KEY_REG_NAME for that product. It posts the same body as Activate,
    ''' stores the version record on 200, and on 403 deletes the record and explains the refusal. It
    ''' returns m_Activated as it stands, because Check is not called here; only the 403 and
    ''' failed-request paths change it.
    ''' </summary>
    Friend Function ActivationAlwaysCheck(ByRef l As Class_WPActivation)

        On Error GoTo errHandler

        Dim strPOST As String
        Dim responseStatus As Short
        Dim responseWS As String
        Dim result As String
        Dim message As String

        m_email = l.Email
        m_NameUser = l.NameUser
        m_version = l.version
        m_activationCode = l.ActivationCode
        mURL_Activation = l.ActivationUrl
        m_productID = l.productID
        KEY_REG_NAME = "REG_SOFT_NT" + CStr(m_productID)

        If Len(Trim(m_email)) = 0 Then

            Call MsgBox(Res_Email_NonValida, MsgBoxStyle.Information)
            Exit Function

        End If

        If Len(Trim(m_activationCode)) = 0 Then

            Call MsgBox(Res_ActiovationCode_NonValido, MsgBoxStyle.Information)
            Exit Function

        End If

        If Len(Trim(m_version)) = 0 Then

            Call MsgBox(Res_Versione_NonValida, MsgBoxStyle.Information)
            Exit Function

        End If

        strPOST = "email=" + URLEncode(m_email)
        strPOST = strPOST + "&code=" + URLEncode(m_activationCode)
        strPOST = strPOST + "&version=" + URLEncode(m_version)

        responseWS = ""
        result = ""
        message = ""
        If SendPOSTRequest(mURL_Activation, strPOST, responseStatus, responseWS) = True Then

            ' Saved both before and after parsing: this first call stores the identity and the
            ' earlier expiry and duration, and the second stores the values just parsed.
            SalvaDatiAttivazione()

            m_Tracing = "TRACING REQUEST" + vbCrLf
            m_Tracing = m_Tracing + " " + mURL_Activation + vbCrLf
            m_Tracing = m_Tracing + strPOST + vbCrLf
            m_Tracing = m_Tracing + CStr(responseStatus) + vbCrLf
            m_Tracing = m_Tracing + responseWS + vbCrLf
            ' parse the result

            ActivationParse(responseWS, result, message, m_expirationDate_a, m_duration)
            m_Tracing = m_Tracing + "PARSE" + vbCrLf
            m_Tracing = m_Tracing + " WebResult:" + result + Chr(13) + Chr(10) + "WebMessage:" + message + " Satus:" + CStr(responseStatus)
            m_WebResult = result
            m_WebMessage = message

            ' activates the reg or caricare versioni gratis.
            Select Case responseStatus
                Case 200

                    SalvaRegistroVersioneAttuale()

                Case 400

                Case 401

                Case 402

                Case 403

                    _FRM_ACTIVATION.reg = l
                    ' Without the version record, the next Check finds no registered version and
                    ' reports the product as not activated.
                    DeleteSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_VERSION)
                    m_Activated = False
                    MsgBoxOver(MessaggioAttivazioneNonAutorizzata(), MsgBoxStyle.ApplicationModal, My.Application.Info.Title)

                Case 404


                Case 409


            End Select

            SalvaDatiAttivazione()

            ActivationAlwaysCheck = m_Activated
            Exit Function


        End If

        ' impossible to know what to do

        DeleteSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_VERSION)
        ' No HTTP reply at all: the version record is deleted, so the product is treated as not
        ' activated.
        m_Activated = False
        ActivationAlwaysCheck = m_Activated
        Exit Function

errHandler:
        MsgBox(Err.Description, MsgBoxStyle.Information)
        Resume Next

    End Function


    ''' <summary>
    ''' An interactive activation using the fields set through the form. If the product is already
    ''' activated it asks before going on, then checks that email, code and version are non-empty,
    ''' posts them, logs the exchange and parses the reply. On 200 the version record is written;
    ''' every status is then shown to the user, the data is saved and Check recomputes m_Activated
    ''' from the stored record.
    ''' </summary>
    Friend Function Activate()

        On Error GoTo errHandler

        Dim strPOST As String
        Dim responseStatus As Short
        Dim responseWS As String
        Dim result As String

        Dim message As String

        If m_Activated Then
            If MsgBox(Res_Riattivazione, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Function
            End If

        End If

        If Len(Trim(m_email)) = 0 Then

            Call MsgBox(Res_Email_NonValida, MsgBoxStyle.Information)
            Exit Function

        End If

        If Len(Trim(m_activationCode)) = 0 Then

            Call MsgBox(Res_ActiovationCode_NonValido, MsgBoxStyle.Information)
            Exit Function

        End If

        If Len(Trim(m_version)) = 0 Then

            Call MsgBox(Res_Versione_NonValida, MsgBoxStyle.Information)
            Exit Function

        End If

        strPOST = "email=" + URLEncode(m_email)
        strPOST = strPOST + "&code=" + URLEncode(m_activationCode)
        strPOST = strPOST + "&version=" + URLEncode(m_version)

        responseWS = ""
        result = ""
        message = ""
        If SendPOSTRequest(mURL_Activation, strPOST, responseStatus, responseWS) = True Then

            SalvaDatiAttivazione()

            m_Tracing = "TRACING REQUEST" + vbCrLf
            m_Tracing = m_Tracing + " " + mURL_Activation + vbCrLf
            m_Tracing = m_Tracing + strPOST + vbCrLf
            m_Tracing = m_Tracing + CStr(responseStatus) + vbCrLf
            m_Tracing = m_Tracing + responseWS + vbCrLf
            ' parse the result

            ActivationParse(responseWS, result, message, m_expirationDate_a, m_duration)
            m_Tracing = m_Tracing + "PARSE" + vbCrLf
            m_Tracing = m_Tracing + " WebResult:" + result + Chr(13) + Chr(10) + "WebMessage:" + message + " Satus:" + CStr(responseStatus)
            m_WebResult = result
            m_WebMessage = message

            ' The licence duration and expiry are shown on the form only when the service returned
            ' a positive duration.
            If m_duration > 0 Then

                _FRM_ACTIVATION.LblLicensekey.Text = Lr(15, "License Key") + " Time licensed:" + CStr(m_duration) + " Days Expiry:" + CStr(m_expirationDate_a)

            End If

            ' activates the reg or caricare versioni gratis.
            Select Case responseStatus
                Case 200

                    SalvaRegistroVersioneAttuale()

                Case 400
                Case 401
                Case 402
                Case 403
                Case 404
                Case 409
            End Select

            ' A 403 gets the detailed explanation chosen from the server message; other statuses
            ' use the short texts, which are empty for 401, 402 and unlisted codes.
            If responseStatus = 403 Then

                MsgBoxOver(MessaggioAttivazioneNonAutorizzata(), MsgBoxStyle.ApplicationModal, My.Application.Info.Title)

            Else

                MsgBoxOver(getActivationStatusDescription(responseStatus), MsgBoxStyle.ApplicationModal, My.Application.Info.Title)

            End If

            SalvaDatiAttivazione()

            ' Check, not the status code, decides the final state: it reads the record that
            ' SalvaRegistroVersioneAttuale wrote on 200.
            Check()

        End If

        Exit Function

errHandler:
        MsgBox(Err.Description, MsgBoxStyle.Information)
        Resume Next

    End Function

    ''' <summary>
    ''' Tells whether the stored code is a time-limited key. Only keys that IsOldKeyFormat reports
    ''' as new are validated. The result is True only when the returned date text parses as a date,
    ''' in which case PasswordEncry and DataScadenzalicenza are set. Old-format keys, dates that do
    ''' not parse, and exceptions all give False with the expiry set to Date.MinValue.
    ''' </summary>
    Public Function LicenzaTempo() As Boolean

        Dim lw As New WCGS_Codes
        Dim datedecript As String

        Try

            If lw.IsOldKeyFormat(m_activationCode) = False Then

                Dim result = lw.ValidateLicenseKeyEx(m_activationCode)

                PasswordEncry = result.Info

                datedecript = result.Date

                Dim dt As Date = Date.MinValue

                If Date.TryParse(datedecript, dt) Then
                    DataScadenzalicenza = result.Date
                    Return True
                Else
                    DataScadenzalicenza = Date.MinValue
                    Return False
                End If

            Else

                DataScadenzalicenza = Date.MinValue
                Return False

            End If

        Catch ex As Exception

            DataScadenzalicenza = Date.MinValue
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Persists the activation identity and plan data under KEY_REG_NAME; the activation date is
    ''' overwritten with today on every call, so it reflects the last save rather than the first
    ''' activation.
    ''' </summary>
    Friend Sub SalvaDatiAttivazione()

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_EMAIL, m_email)

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_PRODUCTID, CStr(m_productID))

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_CODE, m_activationCode)

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_NAMEUSER, m_NameUser)

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_DATEACTIVATION, CStr(Today))

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_EXPIRATIONDATE, CStr(m_expirationDate_a))

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_DURATION, CStr(m_duration))

    End Sub

    ''' <summary>
    ''' Reads only the keys result, message, expiration_date and duration from a JSON object;
    ''' outputs whose keys are missing keep their old values. expiration_date goes through CDate and
    ''' duration must fit in a Short. If the reply is not a JSON object, the cast or the enumerator
    ''' raises an exception that reaches the caller.
    ''' </summary>
    Private Sub ActivationParse(ByRef JSONresponse As String, ByRef result As String, ByRef message As String, ByRef expiration_date As Date, ByRef Duration As Short)

        Dim myproduct As Object = parse(JSONresponse)
        Dim entry As DictionaryEntry
        Dim response As New Hashtable
        response = myproduct
        Dim hashEnum As IDictionaryEnumerator = response.GetEnumerator()

        Dim vkey As Object
        While hashEnum.MoveNext()
            entry = hashEnum.Current
            vkey = entry.Key

            Select Case vkey

                Case "result"

                    result = CStr(entry.Value)

                Case "message"

                    message = CStr(entry.Value)

                Case "expiration_date"

                    expiration_date = CDate(entry.Value)

                Case "duration"

                    Duration = CShort(entry.Value)

            End Select

        End While

    End Sub

    ''' <summary>
    ''' Like ActivationParse but for update-check replies, with an error handler that ends the
    ''' routine quietly and keeps whatever outputs were already set. A JSON null for download_url
    ''' arrives as DBNull and leaves the output unchanged.
    ''' </summary>
    Private Sub CheckUpdateParse(ByRef JSONresponse As String, ByRef result As String, ByRef lastest_version As String, ByRef lastest_available_version As String, ByRef download_url As String)

        On Error GoTo errHandler
        Dim myproduct As Object = parse(JSONresponse)
        Dim entry As DictionaryEntry
        Dim response As New Hashtable
        response = myproduct
        Dim hashEnum As IDictionaryEnumerator = response.GetEnumerator()

        Dim vkey As Object
        While hashEnum.MoveNext()
            entry = hashEnum.Current
            vkey = entry.Key

            Select Case vkey

                Case "expiration_date"

                    result = CStr(entry.Value)
                    ' expiration_date is Unix seconds: dividing by 86400 gives days, added to the
                    ' OLE date of the 1970 origin; for example 172800 falls two days after that
                    ' origin.
                    m_expirationDate = Date.FromOADate(CDbl(result) / 86400 + DateSerial(1970, 1, 1).ToOADate())

                Case "result"

                    result = CStr(entry.Value)

                Case "latest_version"

                    lastest_version = CStr(entry.Value)

                Case "latest_available_version"

                    lastest_available_version = CStr(entry.Value)

                Case "download_url"

                    If Not IsDBNull(entry.Value) Then
                        download_url = Trim(CStr(entry.Value))
                    End If

            End Select

        End While
errHandler:
    End Sub

    ''' <summary>
    ''' Needs an activated state plus a non-empty email and code, otherwise it returns False without
    ''' contacting the service. The reply's expiry goes into m_expirationDate, not
    ''' m_expirationDate_a. Both 200 and 404 delete the version record and return True, with the
    ''' extra code text shown only on 200. The identity is then saved again and Check recomputes the
    ''' state. A failed request returns False without a message.
    ''' </summary>
    Public Function DeActivate() As Boolean

        Dim strPOST As String
        Dim responseStatus As Short

        Dim responseWS As String

        Dim result As String, message As String
        Dim ReturnValue As Boolean = False

        If m_Activated = False Then
            Return False
        End If

        If Len(Trim(m_email)) = 0 Then
            Return False
        End If

        If Len(Trim(m_activationCode)) = 0 Then
            Return False
        End If

        strPOST = "email=" + URLEncode(m_email)
        strPOST = strPOST + "&code=" + URLEncode(m_activationCode)

        responseWS = ""
        result = ""
        message = ""
        If SendPOSTRequest(mURL_Deactivation, strPOST, responseStatus, responseWS) Then

            ' parse the result

            ActivationParse(responseWS, result, message, m_expirationDate, m_duration)

            m_WebResult = result
            m_WebMessage = message

            Dim DeActivationCode As String = ""

            ' activates the reg or caricare versioni gratis.
            Select Case responseStatus

                Case 200

                    CancellaRegistroVersioneAttuale()

                    ' This fixed text is appended to the success message shown to the user.
                    DeActivationCode = "(MCC-TNZ-RTG)"

                    ReturnValue = True

                Case 400

                Case 401

                Case 402

                Case 403

                Case 404

                    CancellaRegistroVersioneAttuale()

                    ReturnValue = True

                Case 409


            End Select

            MsgBoxOver(getActivationStatusDescription(responseStatus) + " " + DeActivationCode, MsgBoxStyle.ApplicationModal, My.Application.Info.Title)

            ' The identity is kept after deactivation so a later activation or update check can
            ' reuse it.
            SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_EMAIL, m_email)

            SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_PRODUCTID, CStr(m_productID))

            SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_CODE, m_activationCode)

            Check()

            Return ReturnValue

        End If

        Return False

    End Function

    ''' <summary>
    ''' Runs Check first, because m_Activated decides the request body: an unactivated licence or
    ''' the manual marker code sends only the product id, while an activated one sends email and
    ''' code with authenticate=true. Replies of 500 characters or more are not parsed, and only a
    ''' 200 reply reaches CheckUpdateCore. The function always returns 0.
    ''' </summary>
    Public Function CheckUpdates()

        Check()

        Dim strPOST As String, responseStatus As Short
        Dim responseWS As String
        Dim lastest_version As String
        Dim lastest_activable_version As String
        Dim result As String, download_url As String

        m_WebResult = ""

        ' For example product id 12 gives the body "product_sku=12".
        If m_Activated = False OrElse m_activationCode = CODICE_ATTIVAZIONE_MANUALE Then
            strPOST = "product_sku=" + URLEncode(CStr(m_productID))
        Else
            strPOST = "email=" + URLEncode(m_email)
            strPOST = strPOST + "&code=" + URLEncode(m_activationCode)
            strPOST = strPOST + "&authenticate=true"
        End If

        responseWS = ""
        result = ""
        lastest_version = ""
        lastest_activable_version = ""
        download_url = ""
        If SendPOSTRequest(mURL_Updates, strPOST, responseStatus, responseWS) = True Then

            If (Len(responseWS) < 500) Then
                CheckUpdateParse(responseWS, result, lastest_version, lastest_activable_version, download_url)
                m_WebResult = result
            End If

            ' Without an expiration_date in the reply, m_expirationDate keeps its default year-1
            ' value and nothing is promoted; a later expiry is stored in the version record only
            ' if it is after the 2020 threshold.
            If m_expirationDate > m_expirationDate_a Then
                If m_expirationDate > DateSerial(2020, 1, 1) Then

                    m_expirationDate_a = m_expirationDate
                    SalvaRegistroVersioneAttuale()

                End If
            End If

            Select Case responseStatus

                Case 200

                    CheckUpdateCore(responseWS, lastest_version, lastest_activable_version, download_url)

                Case 403

                Case 404

                    ' A 404 for an activated licence clears the version record, so the next Check
                    ' reports it as not activated.
                    If m_Activated Then

                        CancellaRegistroVersioneAttuale()

                    End If


            End Select

        End If

        CheckUpdates = 0

    End Function

    ' Download link of the last update check: 001's UpdaterFlow takes the updater's base URL from its folder.
    Public Function Get_Return_GetBaseUpdater() As String
        Return m_updateLinkExe
    End Function

    ' The setup of a major update is accepted only for an activated licence whose plan covers it.
    Public Function AcceptedSetup() As Boolean
        Check()
        Return m_Activated AndAlso m_canUpdate
    End Function

    Private Sub CheckUpdateCore(ByRef result As String, ByRef lastest_version As String, ByRef lastest_activable_version As String, ByRef download_url As String)

        Dim appversions, registeredversions, activableversions As Object
        appversions = Split(m_version.Split("+")(0), ".")
        registeredversions = Split(lastest_version.Split("+")(0), ".")
        activableversions = Split(lastest_activable_version.Split("+")(0), ".")

        m_canUpdate = False
        m_updateAvailable = False
        m_updateMinor = False
        m_updateLinkExe = ""

        If m_Activated Then

            m_activableVersion = lastest_activable_version

            If ConfrontaVersioni(lastest_version.Split("+")(0), m_version.Split("+")(0)) > 0 Then
                m_updateAvailable = True
                m_updateVersion = lastest_version

                If ConfrontaVersioni(lastest_version.Split("+")(0), m_version.Split("+")(0), 3) = 0 Then
                    m_updateMinor = True
                Else
                End If
            End If
            If ConfrontaVersioni(lastest_activable_version.Split("+")(0), m_version.Split("+")(0)) >= 0 Then
                m_canUpdate = True
                m_updateLinkExe = download_url
            Else
            End If

        Else

            m_updateLinkExe = download_url
            m_updateVersion = m_version

            'verifica licenza per upgrade
            m_canUpdate = False

            m_updateAvailable = False

            If ConfrontaVersioni(lastest_version.Split("+")(0), m_version.Split("+")(0)) > 0 Then
                m_updateAvailable = True
                m_updateVersion = lastest_version

                If ConfrontaVersioni(lastest_version.Split("+")(0), m_version.Split("+")(0), 3) = 0 Then
                    m_updateMinor = True
                Else
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Recomputes m_Activated from the stored version record. The record is decoded, the registered
    ''' version and drive serial are extracted, and the record is ignored when no code is saved,
    ''' when the code is the placeholder, or when the serial matches neither drive. The registered
    ''' version must then be at least the running version over three parts. A time-limited key past
    ''' its expiry clears the record. When not activated, the trial countdown is refreshed.
    ''' </summary>
    Private Sub Check()
        Dim Activated As Boolean = False
        Dim AppVer As String
        Dim RegVer As String
        Dim vPSplit As Object
        Dim result2 As Object
        Dim key1 As String
        Dim activationcodestored As String
        Dim vserial As Integer

        Dim ct As New ClassTrial

        Dim p1, p2 As Short
        Dim arr = Split(m_version, ".")

        p1 = CShort(arr(0))
        p2 = CShort(arr(1))

        RegVer = Trim(GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_VERSION, ""))

        vPSplit = Split(Decript(RegVer), "|")
        ' The record is read by field count: one field is the version alone, two add the drive
        ' serial, and four add expiry and duration. With any other count RegVer keeps the encoded
        ' setting text and the serial stays 0.
        If UBound(vPSplit) = 0 Then
            RegVer = CStr(vPSplit(0))
            vserial = 0
        ElseIf UBound(vPSplit) = -1 Then
            RegVer = ""
            vserial = 0
        ElseIf UBound(vPSplit) = 1 Then
            RegVer = CStr(vPSplit(0))
            vserial = CInt(vPSplit(1))
        ElseIf UBound(vPSplit) = 3 Then
            Try
                ' An expiry that cannot be parsed is replaced with the current time rather than
                ' failing.
                m_expirationDate_a = CDate(vPSplit(2))
            Catch ex As Exception
                m_expirationDate_a = Date.Now
            End Try
            m_duration = CShort(Val(vPSplit(3)))
            RegVer = CStr(vPSplit(0))
            vserial = CInt(vPSplit(1))
        End If

        key1 = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_CODE, "")

        ' A stored code equal to this placeholder counts as no code.
        activationcodestored = "ABCDE-ABCDE-ABCDE-ABCDE"

        If Len(Trim(key1)) = 0 Or StrComp(key1, activationcodestored) = 0 Then
            RegVer = ""
        End If

        ' The record binds to either the startup drive or the system drive serial; hdSerial throws
        ' when its drive is not ready, and nothing here catches that.
        If hdSerial() <> vserial Then
            If hdSerialSystem() <> vserial Then
                RegVer = ""
            End If
        End If

        AppVer = m_version

        If Len(RegVer) = 0 Then
            Activated = False
        Else
            ' For example a record of 5.3 against app version 5.2.7 compares 5 with 5, then 3 with
            ' 2, giving 1: activated; a record of 5.2.0 against 5.2.7 gives -1: not activated.
            Activated = ConfrontaVersioni(RegVer, AppVer, 3) >= 0
        End If


        ' LicenzaTempo also refreshes DataScadenzalicenza, which the next line compares with now.
        If LicenzaTempo() Then
            'scadenza per licenza a tempo
            If DataScadenzalicenza < Date.Now Then
                CancellaRegistroVersioneAttuale()
                Activated = False
            End If
        End If

        result2 = GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_DATE, "")

        Dim s = Len(result2)

        m_Activated = Activated

        ' The countdown is recomputed only when not activated; when activated, the previous value
        ' is kept.
        If m_Activated = False Then

            Try
                m_CountDown = ct.CercaGiorniRimasti(m_keyregsoft, m_daytrial, p1, p2)

            Catch ex As Exception
                m_CountDown = 0

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Missing parts and parts that are not numeric count as 0, so "5.2" equals "5.2.0" and "5.10"
    ''' is greater than "5.9" because each part is compared as a number. A quanteParti of 0, or one
    ''' no smaller than the longer part count, compares every part.
    ''' </summary>
    Private Function ConfrontaVersioni(ByVal registrata As String, ByVal attuale As String, Optional ByVal quanteParti As Integer = 0) As Integer
        ' Ritorna 0 se registrata=attuale, 1 se registrata>attuale, -1 se registrata<attuale
        ' quanteParti limita il numero di parti dot-separated da confrontare (es. 3 confronta solo major.minor.patch)

        Dim partiReg() As String = Split(If(registrata, String.Empty).Trim(), ".")
        Dim partiApp() As String = Split(If(attuale, String.Empty).Trim(), ".")

        Dim maxParti As Integer = Math.Max(partiReg.Length, partiApp.Length)
        If quanteParti > 0 AndAlso quanteParti < maxParti Then maxParti = quanteParti

        For i As Integer = 0 To maxParti - 1
            Dim valReg As Integer = 0
            Dim valApp As Integer = 0
            If i < partiReg.Length Then Integer.TryParse(partiReg(i).Trim(), valReg)
            If i < partiApp.Length Then Integer.TryParse(partiApp(i).Trim(), valApp)

            If valReg > valApp Then
                Return 1
            ElseIf valReg < valApp Then
                Return -1
            End If
        Next

        Return 0
    End Function

#Region "Ced"

    ''' <summary>
    ''' Encodes the version record character by character: each character in the table becomes one
    ''' letter followed by a filler from GetRandomVoidChar, and characters outside the table produce
    ''' only filler. The fillers are random, so equal inputs give different outputs. None of the
    ''' filler letters appears in Decript's table, which is what lets Decript skip them.
    ''' </summary>
    Private Function Cript(ByRef vcode As String) As String

        Dim mvcode As String = ""
        Dim sb As Short, svcode As Short
        Dim sxcode As String

        svcode = CShort(Len(vcode))

        For sb = 1 To svcode

            sxcode = Mid(vcode, sb, 1)

            Select Case sxcode

                Case "|"
                    mvcode = mvcode + "Y"

                Case "0"
                    mvcode = mvcode + "F"

                Case "1"
                    mvcode = mvcode + "G"

                Case "2"
                    mvcode = mvcode + "R"

                Case "3"
                    mvcode = mvcode + "J"

                Case "4"
                    mvcode = mvcode + "C"

                Case "5"
                    mvcode = mvcode + "E"

                Case "6"
                    mvcode = mvcode + "T"

                Case "7"
                    mvcode = mvcode + "V"

                Case "8"
                    mvcode = mvcode + "Z"

                Case "9"
                    mvcode = mvcode + "A"

                Case "."
                    mvcode = mvcode + "L"

                Case "/"
                    mvcode = mvcode + "N"

            End Select


            mvcode = mvcode + GetRandomVoidChar()


        Next

        Cript = mvcode

    End Function

    ''' <summary>
    ''' Reverses Cript by keeping only the characters found in its table and dropping everything
    ''' else, fillers included. A text containing none of those letters decodes to an empty string.
    ''' </summary>
    Private Function Decript(ByRef vcode As String) As String

        Dim mvcode As String = ""
        Dim sb As Short, svcode As Short
        Dim sxcode As String

        svcode = CShort(Len(vcode))

        For sb = 1 To svcode - 1

            sxcode = Mid(vcode, sb, 1)

            Select Case sxcode

                Case "Y"
                    mvcode = mvcode + "|"

                Case "A"
                    mvcode = mvcode + "9"

                Case "C"
                    mvcode = mvcode + "4"

                Case "E"
                    mvcode = mvcode + "5"

                Case "F"
                    mvcode = mvcode + "0"

                Case "G"
                    mvcode = mvcode + "1"

                Case "J"
                    mvcode = mvcode + "3"

                Case "L"
                    mvcode = mvcode + "."

                Case "R"
                    mvcode = mvcode + "2"

                Case "T"
                    mvcode = mvcode + "6"

                Case "V"
                    mvcode = mvcode + "7"

                Case "Z"
                    mvcode = mvcode + "8"

                Case "N"
                    mvcode = mvcode + "/"

            End Select


        Next

        Decript = mvcode

    End Function

    ''' <summary>
    ''' Draws a number from 1 to 15 with Rnd; cases 7 and 15 set nothing, so they return an empty
    ''' string, and Cript then emits no filler for that character.
    ''' </summary>
    Private Function GetRandomVoidChar() As String

        Dim ran As Short

        GetRandomVoidChar = ""

        ran = CShort(Int((15 * Rnd()) + 1))

        Select Case ran

            Case 1

                GetRandomVoidChar = "B"

            Case 2

                GetRandomVoidChar = "D"

            Case 3

                GetRandomVoidChar = "H"

            Case 4

                GetRandomVoidChar = "I"

            Case 5

                GetRandomVoidChar = "K"

            Case 6

                GetRandomVoidChar = "M"

            Case 7

            Case 8

                GetRandomVoidChar = "O"

            Case 9

                GetRandomVoidChar = "P"

            Case 10

                GetRandomVoidChar = "Q"

            Case 11

                GetRandomVoidChar = "S"

            Case 12

                GetRandomVoidChar = "U"

            Case 13

                GetRandomVoidChar = "W"

            Case 14

                GetRandomVoidChar = "X"

            Case 15


            Case Else

                GetRandomVoidChar = " "

        End Select

    End Function

    ''' <summary>
    ''' Manual activation from a serial typed by the user. Dashes are removed and the rest is
    ''' decoded with DecriptEmergency; the first "|" field must equal the product id, and the second
    ''' becomes the registered version, stored with this drive's serial in the two-field form that
    ''' Check accepts. Errors show "Incorrect code" and resume at the next line.
    ''' </summary>
    Public Sub ActivationAssembly()

        On Error GoTo errHandler

        Dim msg As String
        Dim ss2() As String
        Dim vcode As String
        Dim vdate As String

        msg = InputBox("Serial number", m_Productname)

        msg = Replace(msg, "-", "")

        If Len(Trim(msg)) = 0 Then Exit Sub

        msg = DecriptEmergency(msg)

        ss2 = Split(msg, "|")

        ' A serial issued for another product ends the routine without any message.
        If Not (m_productID = CShort(ss2(0))) Then
            Exit Sub
        End If

        vdate = CStr(ss2(1)) + "|" + CStr(hdSerial())

        vcode = Cript(vdate)

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_VERSION, vcode)

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_DATE, CStr(Now))

        ' The marker code is stored only when no activation code is saved, so a real code is never
        ' overwritten.
        If Len(Trim(GetSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_CODE, ""))) = 0 Then

            m_activationCode = CODICE_ATTIVAZIONE_MANUALE
            SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_CODE, m_activationCode)

        End If


        ' Check reads the record just written and sets m_Activated.
        Check()

        Exit Sub

errHandler:
        MsgBox("Incorrect code", MsgBoxStyle.Information)
        Resume Next

    End Sub

    ''' <summary>
    ''' Maps the letters of a manual serial to digits, dots and the "|" separator through its own
    ''' table; any other character is dropped.
    ''' </summary>
    Private Function DecriptEmergency(ByRef vcode As String) As String

        Dim mvcode As String = ""
        Dim sb As Short, svcode As Short
        Dim sxcode As String

        svcode = CShort(Len(vcode))

        For sb = 1 To svcode

            sxcode = Mid(vcode, sb, 1)

            Select Case sxcode

                Case "B"
                    mvcode = mvcode + "4"

                Case "C"
                    mvcode = mvcode + "|"

                Case "E"
                    mvcode = mvcode + "7"

                Case "G"
                    mvcode = mvcode + "6"

                Case "H"
                    mvcode = mvcode + "."

                Case "K"
                    mvcode = mvcode + "2"

                Case "M"
                    mvcode = mvcode + "3"

                Case "N"
                    mvcode = mvcode + "0"

                Case "Q"
                    mvcode = mvcode + "1"

                Case "T"
                    mvcode = mvcode + "8"

                Case "V"
                    mvcode = mvcode + "5"

                Case "Y"
                    mvcode = mvcode + "9"


            End Select

        Next

        DecriptEmergency = mvcode

    End Function

    ''' <summary>
    ''' Overwrites the record with a value that decodes to an empty version, which Check treats as
    ''' not activated, and resets LRD and FRD to the 2000 sentinel that SalvaRegistroVersioneAttuale
    ''' tests for.
    ''' </summary>
    Private Sub CancellaRegistroVersioneAttuale()

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_VERSION, "xx")

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, "LRD", "1/1/2000")

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, "FRD", "1/1/2000")


    End Sub

    ''' <summary>
    ''' Keeps only ASCII letters and digits and writes every other character as "%" plus the hex of
    ''' its Asc code: a space becomes "%20" and "." becomes "%2E".
    ''' </summary>
    Private Function URLEncode(ByVal Str_Renamed As String) As String

        Dim i As Short
        Dim AscCharacter As Integer
        Dim Len_Renamed As Short
        Dim mStr As String = ""

        Len_Renamed = CShort(Len(Str_Renamed))

        For i = 1 To Len_Renamed

            AscCharacter = Asc(Mid(Str_Renamed, i, 1))

            If (((AscCharacter < 48) Or (AscCharacter > 57)) And ((AscCharacter < 65) Or (AscCharacter > 90)) And ((AscCharacter < 97) Or (AscCharacter > 122))) Then
                mStr = mStr + "%" + Hex(AscCharacter)
            Else

                mStr = mStr + Chr(AscCharacter)
            End If

        Next i

        URLEncode = mStr

    End Function

    ''' <summary>
    ''' Turns "%" plus two hex digits back into a character ("%41" becomes "A") and skips those
    ''' digits; if they are not valid hex, the escape disappears. "+" is left as it is.
    ''' </summary>
    Public Function UrlDecode(ByVal Str_Renamed As String) As String

        Dim l, i As Short
        Dim c, s As String

        UrlDecode = ""

        l = CShort(Len(Str_Renamed))

        For i = 1 To l
            c = Mid(Str_Renamed, i, 1)
            If c = "%" Then
                s = "&h" + Mid(Str_Renamed, i + 1, 2)
                If IsNumeric(s) Then c = Chr(Int(s)) Else c = ""
                i = CShort(i + 2)
            End If
            UrlDecode = UrlDecode + c
        Next

    End Function

    ''' <summary>
    ''' Turns a bare LF into CRLF and lets an existing CRLF pair through unchanged; `this` remembers
    ''' that a CR was just seen.
    ''' </summary>
    Private Function FormatLineEndings(ByVal Str_Renamed As String) As String

        Dim prev, curr, reply As String
        Dim i As Integer
        Dim this As String
        prev = ""
        this = ""
        curr = ""
        reply = ""

        For i = 1 To Len(Str_Renamed)

            prev = curr 'Previous character
            curr = Mid(Str_Renamed, i, 1)

            If (this <> vbNullString) And (curr <> this) Then
                curr = curr + this
                this = vbNullString
            ElseIf curr = vbLf Then
                If prev <> vbCr Then
                    curr = vbCrLf
                End If
                this = vbNullString

            ElseIf curr = vbCr Then
                this = vbLf

            End If
            reply = reply + curr
        Next

        FormatLineEndings = reply

    End Function

    ''' <summary>
    ''' Always shows an OK button with the Information icon, whatever Btn holds. The activation form
    ''' is the owner only while its handle exists and it is not disposed; otherwise a plain box is
    ''' shown, and if that fails too, a minimal box is tried with errors ignored.
    ''' </summary>
    Public Sub MsgBoxOver(ByRef Prompt As String, ByRef Btn As MsgBoxStyle, ByRef Title As String)
        Try
            If _FRM_ACTIVATION IsNot Nothing AndAlso _FRM_ACTIVATION.IsHandleCreated AndAlso Not _FRM_ACTIVATION.IsDisposed Then
                MessageBox.Show(_FRM_ACTIVATION, Prompt, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(Prompt, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Try
                MessageBox.Show(Prompt, Title)
            Catch
            End Try
        End Try
    End Sub

    Private Function GetParserErrors() As String

        GetParserErrors = psErrors

    End Function

    Private Function ClearParserErrors() As String

        ClearParserErrors = ""

    End Function

#Region "Private func"

    ''' <summary>
    ''' Entry point of the JSON parser; index is 1-based because every read uses Mid. An object
    ''' gives a Hashtable and an array gives a Collection; anything else returns Nothing and logs
    ''' "Invalid JSON".
    ''' </summary>
    Private Function parse(ByRef Str_Renamed As String) As Object

        Dim index As Integer = 1

        psErrors = ""
        On Error GoTo errHandler
        skipChar(Str_Renamed, index)

        Select Case Mid(Str_Renamed, index, 1)

            Case "{"

                parse = parseObject(Str_Renamed, index)

            Case "["

                parse = ParseArray(Str_Renamed, index)

            Case Else

                ' Error
                psErrors = "Invalid JSON"

        End Select

errHandler:

    End Function

    ''' <summary>
    ''' Reads key/value pairs into a Hashtable until "}" or the end of the text. Hashtable.Add
    ''' rejects a repeated key; On Error Resume Next turns that into a non-zero Err.Number, the loop
    ''' stops and the pairs read so far are returned, so {"a":1,"a":2} yields only a = 1.
    ''' </summary>
    Private Function parseObject(ByRef Str_Renamed As String, ByRef index As Integer) As Hashtable

        Dim col As New Hashtable
        Dim key As String

        skipChar(Str_Renamed, index)

        If Mid(Str_Renamed, index, 1) <> "{" Then

            psErrors = psErrors + "Invalid Object at position " + CStr(index) + " : " + Mid(Str_Renamed, index) + vbCrLf
            Return col

        End If

        ' Move past the '{'

        index = index + 1

        Do

            skipChar(Str_Renamed, index)

            If "}" = Mid(Str_Renamed, index, 1) Then

                index = index + 1
                Return col

            ElseIf "," = Mid(Str_Renamed, index, 1) Then

                index = index + 1

                skipChar(Str_Renamed, index)

            ElseIf index > Len(Str_Renamed) Then

                psErrors = psErrors + "Missing '}': " + Right(Str_Renamed, 20) + vbCrLf
                Return col

            End If

            ' Parse the key/value pair, while there are valid keys

            key = parseKey(Str_Renamed, index)

            ' From here errors no longer jump anywhere; the loop condition reads Err.Number to
            ' notice that Add or a nested parse failed.
            On Error Resume Next

            col.Add(key, parseValue(Str_Renamed, index))

        Loop Until Err.Number <> 0

        psErrors = psErrors + Err.Description + ": " + key + vbCrLf

        Return col

    End Function

    ''' <summary>
    ''' Same loop as parseObject but collects values into a 1-based Collection until "]".
    ''' </summary>
    Private Function ParseArray(ByRef Str_Renamed As String, ByRef index As Integer) As Collection

        Dim col As New Collection

        skipChar(Str_Renamed, index)

        If Mid(Str_Renamed, index, 1) <> "[" Then

            psErrors = psErrors + "Invalid Array at position " + CStr(index) + " : " + Mid(Str_Renamed, index, 20) + vbCrLf
            Return col

        End If

        index = index + 1

        Do

            skipChar(Str_Renamed, index)

            If "]" = Mid(Str_Renamed, index, 1) Then

                index = index + 1
                Return col

            ElseIf "," = Mid(Str_Renamed, index, 1) Then

                index = index + 1

                skipChar(Str_Renamed, index)

            ElseIf index > Len(Str_Renamed) Then

                psErrors = psErrors + "Missing ']': " + Right(Str_Renamed, 20) + vbCrLf
                Return col

            End If

            On Error Resume Next

            col.Add(parseValue(Str_Renamed, index))

        Loop Until Err.Number <> 0

        psErrors = psErrors + Err.Description + ": " + Mid(Str_Renamed, index, 20) + vbCrLf

        ParseArray = col

    End Function

    ''' <summary>
    ''' Chooses a reader from the first significant character; anything not recognized, including
    ''' unquoted words, goes to parseNumber.
    ''' </summary>
    Private Function parseValue(ByRef Str_Renamed As String, ByRef index As Integer) As Object

        skipChar(Str_Renamed, index)

        Select Case Mid(Str_Renamed, index, 1)

            Case "{"

                parseValue = parseObject(Str_Renamed, index)

            Case "["

                parseValue = ParseArray(Str_Renamed, index)

            Case """", "'"

                parseValue = parseString(Str_Renamed, index)

            Case "t", "f"

                parseValue = parseBoolean(Str_Renamed, index)

            Case "n"

                parseValue = parseNull(Str_Renamed, index)

            Case Else

                parseValue = parseNumber(Str_Renamed, index)

        End Select

    End Function

    Private Function parseString(ByRef Str_Renamed As String, ByRef index As Integer) As String

        Dim joiner As New StringBuilder
        Dim ch As String
        Dim startQuote As String
        Dim unicode As String

        skipChar(Str_Renamed, index)

        startQuote = Mid(Str_Renamed, index, 1)
        index = index + 1

        ' Loop while there are chars left and we havent reached the start quote again

        Do While index > 0 And index <= Len(Str_Renamed)

            ch = Mid(Str_Renamed, index, 1)

            Select Case ch

                Case "\" ' An escape charactor

                    index = index + 1
                    ch = Mid(Str_Renamed, index, 1)

                    Select Case ch

                        ' If it's one of these, append it and move on...

                        Case """", "\", "/", "'"

                            joiner.Append(ch)
                            index = index + 1

                            ' If it's b or f, put in a formfeed

                        Case "b"

                            joiner.Append(vbBack)
                            index = index + 1

                        Case "f"

                            joiner.Append(vbFormFeed)
                            index = index + 1

                        Case "n"

                            joiner.Append(vbLf)
                            index = index + 1

                        Case "r"

                            joiner.Append(vbCr)
                            index = index + 1

                        Case "t"

                            joiner.Append(vbTab)
                            index = index + 1

                            ' The 4 hex chars after the "\u" represent a unicode value - put that significance it

                        Case "u"

                            index = index + 1

                            unicode = Mid(Str_Renamed, index, 4)
                            joiner.Append(ChrW(Val("&h" + unicode)))

                            ' Move ahead by the length of those 4 hex digits

                            index = index + 4

                        Case Else

                    End Select

                Case startQuote

                    ' We've reached the end, so move past it and return what we have

                    index = index + 1

                    parseString = joiner.ToString()
                    joiner = Nothing

                    Return parseString

                Case Else

                    ' Just a regular char, so append it.

                    joiner.Append(ch)
                    index = index + 1

            End Select

        Loop

        ' This should only happen for badly formatted JSON...

        parseString = joiner.ToString()
        joiner = Nothing

        Return parseString

    End Function

    ''' <summary>
    ''' Collects sign, digit, dot and exponent characters after a leading "0" and converts them with
    ''' CDec: 86400 becomes "086400" and then the Decimal 86400.
    ''' </summary>
    Private Function parseNumber(ByRef Str_Renamed As String, ByRef index As Integer) As Object

        Dim chars As String = "0"
        Dim ch As String

        parseNumber = 0

        skipChar(Str_Renamed, index)

        Do While index > 0 And index <= Len(Str_Renamed)

            ch = Mid(Str_Renamed, index, 1)

            If InStr("+-0123456789.eE", ch) Then

                chars = chars + ch
                index = index + 1

            Else

                parseNumber = CDec(chars)
                Return parseNumber

            End If

        Loop

    End Function

    ''' <summary>
    ''' Matches the literal true or false; anything else logs an error, returns False and leaves
    ''' index unchanged.
    ''' </summary>
    Private Function parseBoolean(ByRef Str_Renamed As String, ByRef index As Integer) As Boolean

        skipChar(Str_Renamed, index)

        If Mid(Str_Renamed, index, 4) = "true" Then

            parseBoolean = True
            index = index + 4

        ElseIf Mid(Str_Renamed, index, 5) = "false" Then

            parseBoolean = False
            index = index + 5

        Else

            psErrors = psErrors + "Invalid Boolean at position " + CStr(index) + " : " + Mid(Str_Renamed, index) + vbCrLf

        End If

    End Function

    ''' <summary>
    ''' A valid null becomes DBNull, which CheckUpdateParse tests for; an invalid one logs an error
    ''' and returns an empty string.
    ''' </summary>
    Private Function parseNull(ByRef Str_Renamed As String, ByRef index As Integer) As Object

        parseNull = ""

        skipChar(Str_Renamed, index)

        If Mid(Str_Renamed, index, 4) = "null" Then

            parseNull = System.DBNull.Value
            index = index + 4

        Else

            psErrors = psErrors + "Invalid null value at position " + CStr(index) + " : " + Mid(Str_Renamed, index) + vbCrLf

        End If

    End Function

    ''' <summary>
    ''' Reads a key up to the colon that ends it and moves past that colon, so `"result": 1` yields
    ''' result with index on the value. Quotes only toggle quoted mode and are not kept; whitespace
    ''' outside quotes is dropped, and a quoted key not followed by ":" logs an error.
    ''' </summary>
    Private Function parseKey(ByRef Str_Renamed As String, ByRef index As Integer) As String

        skipChar(Str_Renamed, index)

        Dim dquote As Boolean, squote As Boolean
        Dim ch As String

        parseKey = ""

        Do While index > 0 And index <= Len(Str_Renamed)

            ch = Mid(Str_Renamed, index, 1)

            Select Case ch

                Case """"

                    dquote = Not dquote
                    index = index + 1

                    If dquote Then

                        Continue Do

                    End If

                    skipChar(Str_Renamed, index)
                    If Mid(Str_Renamed, index, 1) <> ":" Then

                        psErrors = psErrors + "Invalid Key at position " + CStr(index) + " : " + parseKey + vbCrLf
                        Exit Do

                    End If

                Case "'"

                    squote = Not squote
                    index = index + 1

                    If squote Then

                        Continue Do

                    End If

                    skipChar(Str_Renamed, index)
                    If Mid(Str_Renamed, index, 1) <> ":" Then

                        psErrors = psErrors + "Invalid Key at position " + CStr(index) + " : " + parseKey + vbCrLf
                        Exit Do

                    End If

                Case ":"

                    index = index + 1

                    If Not dquote And Not squote Then

                        Exit Do

                    End If

                    parseKey = parseKey + ch

                Case Else

                    ' just a regular char. Ignore whitespace.

                    If InStr(vbCrLf + vbCrLf + vbTab + " ", ch) = 0 Then

                        parseKey = parseKey + ch

                    End If

                    index = index + 1

            End Select

        Loop

    End Function

    Private Sub skipChar(ByRef Str_Renamed As String, ByRef index As Integer)

        Dim ignore, slash, hash As Boolean
        Dim ch As String

        Do While index > 0 And index <= Len(Str_Renamed)

            ch = Mid(Str_Renamed, index, 1)

            Select Case ch

                Case vbCr, vbLf

                    ' end of line - ends a single line comment

                    If Not hash Then

                        slash = False
                        ignore = False

                    End If

                Case vbTab, " ", "(", ")"

                    ' ignorable whitespace - ignore it

                Case "/"

                    ' Might be the start or the end of a comment

                    If Not hash Then

                        If slash Then

                            slash = False
                            ignore = True

                        Else

                            slash = True
                            ignore = False
                            hash = False

                        End If

                    ElseIf slash Then

                        hash = False
                        slash = False
                        ignore = False

                    End If

                Case "*"

                    ' multiline comments starting /* and ending */ can be embedded in the JSON !!!

                    If slash Then

                        slash = False
                        ignore = True
                        hash = True

                    Else

                        slash = True

                    End If

                Case Else

                    If Not ignore Then

                        Exit Do

                    End If

            End Select

            index = index + 1

        Loop

    End Sub

    ''' <summary>
    ''' Serializes a value to JSON text: null, dates as quoted strings, strings escaped by Encode,
    ''' Booleans as true or false, arrays through multiArray, and other values through CStr with
    ''' commas turned into dots so decimals use ".", as in 1,5 becoming 1.5.
    ''' </summary>
    Private Function toString_Renamed(ByRef obj As Object) As String

#Disable Warning BC42105 ' Functions cannot return a value on all code paths
        Dim joiner As New StringBuilder
        Dim first As Boolean
        Dim i As Integer
        Dim key As String
        Dim item As String
        Dim iter As IEnumerator
        Dim fmt As String = ""

        ' Dirty little attempt at Automatic Formatting !
        ' But ensure we always use a period . for the decimal separator
        Select Case VarType(obj)

            Case VariantType.Null

                joiner.Append("null")

            Case VariantType.Date

                joiner.Append(Chr(34) + CStr(obj) + Chr(34))

            Case VariantType.String

                joiner.Append(Chr(34) + Encode(obj) + Chr(34))

            Case VariantType.Object

                first = True

                If TypeName(obj) = "Dictionary" Then

                    joiner.Append("{")

                    With obj

                        Dim keys As String = .keys()

                        For i = 0 To CInt(obj.Count - 1)

                            If first Then

                                first = False

                            Else

                                joiner.Append(",")

                            End If
                            key = keys(i)
                            joiner.Append(Chr(34) + key + Chr(34) + ":" + toString_Renamed(obj.Item(key)))

                        Next

                    End With

                    joiner.Append("}")

                ElseIf TypeName(obj) = "Collection" Then

                    joiner.Append("[")

                    For Each item In obj

                        If first Then

                            first = False

                        Else

                            joiner.Append(",")

                        End If
                        joiner.Append(toString_Renamed(item))

                    Next
                    joiner.Append("]")

                End If

            Case VariantType.Boolean

                If CBool(obj) Then

                    joiner.Append("true")

                Else

                    joiner.Append("false")

                End If

            Case VariantType.Array, VariantType.Array + VariantType.Object

                joiner.Append(multiArray(obj, 1, "", fmt))

            Case Else

                joiner.Append(Replace(CStr(obj), ",", "."))

        End Select

        toString_Renamed = joiner.ToString()
        joiner = Nothing

#Enable Warning BC42105 ' Functions cannot return a value on all code paths
    End Function

    Private Function Encode(ByRef Str_Renamed As Object) As String

#Disable Warning BC42105 ' Functions cannot return a value on all code paths
        ' JSON standard requires these escape codes
        Dim joiner As New StringBuilder
        Dim i As Integer

        Dim esc() = New Object() {34, 92, 47, 8, 12, 10, 13, 9}
        Dim escCharacters() = New Object() {AscW(""""), AscW("\"), AscW("/"), AscW("b"), AscW("f"), AscW("n"), AscW("r"), AscW("t")}
        Dim encoded As Boolean
        Dim pch As String
        Dim pchwc As Object
        For i = 1 To Len(Str_Renamed)

            ' each character has to be checked whether it is the ASCII
            '   control character or not.
            encoded = True
            pch = CStr(Mid(Str_Renamed, i, 1))
            Dim j As Integer

            For j = 0 To 7

                If pch = Chr(CInt(esc(j))) Then

                    joiner.Append("\" + Chr(CInt(escCharacters(j))))
                    encoded = False
                    Exit For

                End If

            Next

            If encoded Then

                pchwc = AscW(pch)
                ' if character is within a valid range
                '   then no action is needed.
                '   else escape it
                If ((pchwc > 31) And (pchwc < 127)) Then

                    ' the original version will put \?? with ?? is
                    '   the hex value of the character code.
                    joiner.Append(pch)

                ElseIf (pchwc > -1) Or (pchwc < 65535) Then

                    joiner.Append("\u" + New String("0", 4 - Len(Hex(pchwc))) + Hex(pchwc))

                End If

            End If

        Next

        Encode = joiner.ToString()
        joiner = Nothing
#Enable Warning BC42105 ' Functions cannot return a value on all code paths
    End Function

    ''' <summary>
    ''' Writes a multi-dimensional array as nested brackets, recursing once per dimension. Reaching
    ''' one dimension past the last makes LBound or UBound raise error 9; the collected index digits
    ''' are then joined with commas to address the element, which is serialized.
    ''' </summary>
    Private Function multiArray(ByRef aBD As Object, ByRef iBC As Object, ByRef sPS As Object, ByRef sPT As Object) As Object

        On Error Resume Next

        Dim iDm As Integer
        Dim iDU As Integer
        iDm = LBound(aBD, iBC)
        iDU = UBound(aBD, iBC)

        Dim joiner As New StringBuilder
        Dim ar As Object
        Dim res As String = ""
        Dim i As Integer = iDm
        Dim l As Integer

        If Err.Number = 9 Then

            ar = sPT & sPS 'String of indice
            l = Len(ar)

            For i = 1 To l
                If i <> 1 Then
                    res = res & ","
                End If
                res = res & Mid(ar, i, 1)
            Next

            joiner.Append(toString_Renamed(aBD((res))))

        Else

            sPT = sPT & sPS

            joiner.Append("[")

            For i = iDm To iDU
                'Recursività
                joiner.Append(multiArray(aBD, iBC + 1, i, sPT))

                If i < iDU Then
                    joiner.Append(",")
                End If

            Next

            joiner.Append("]")

            sPT = Left(sPT, iBC - 2)

        End If

        Err.Clear()

        multiArray = joiner.ToString()
        joiner = Nothing

    End Function

#End Region

#Region "Json toString Datatable"

    ''' <summary>
    ''' Builds a JSON record set from delimited text: records are separated by "|" and fields
    ''' alternate name and value separated by "~". For example "a~1~b~2|a~3" gives {"a":"1","b":"2"}
    ''' and {"a":"3"} with RecordCount 2, because the loop counter ends one past the last index.
    ''' Empty input gives "null"; the result is wrapped in parentheses.
    ''' </summary>
    Private Function StringToJSON(ByRef st As String) As String

#Disable Warning BC42105 ' Functions cannot return a value on all code paths
        Dim joiner As New StringBuilder
        ' Dirty little attempt at Automatic Formatting !
        ' But ensure we always use a period . for the decimal separator
        '
        Dim js As String
        Dim vkj, vk As Object
        Dim ct As Integer
        If st = "" Then
            Return "null"
        End If
        ct = 0

        vkj = Split(st, "|")

        For ct = LBound(vkj) To UBound(vkj)

            js = ""
            vk = Split(vkj(ct), "~")

            For i As Integer = LBound(vk) To UBound(vk) Step 2
                js = js & IIf(js <> "", ",", "") & Chr(34) & vk(i) & Chr(34) & ":" & Chr(34) & toUnicode(vk(i + 1) & "") & Chr(34)
            Next

            joiner.Append(IIf(Trim(joiner.ToString) <> "", "," & vbCrLf, "") & "{" & js & "}")
        Next

        StringToJSON = "( {""Records"": [" + vbCrLf + joiner.ToString() + vbCrLf + "], ""RecordCount"":""" + CStr(ct) + """ } )"
#Enable Warning BC42105 ' Functions cannot return a value on all code paths
    End Function

    Private Function toUnicode(ByRef Str_Renamed As String) As String

        Dim i As Integer
        Dim ch As Short

        Dim joiner As New StringBuilder

        For i = 1 To Len(Str_Renamed)

            ch = CShort(Asc(Mid(Str_Renamed, i, 1)))

            Select Case ch

                Case 8

                    joiner.Append("\b")

                Case 9

                    joiner.Append("\t")

                Case 10

                    joiner.Append("\n")

                Case 12

                    joiner.Append("\f")

                Case 13

                    joiner.Append("\r")

                Case 34

                    joiner.Append("\""")

                Case 39

                    joiner.Append("\'")

                Case 92

                    joiner.Append("\\")

                Case 123, 125 ' Open/Close braces

                    joiner.Append("\u" + Right("0000" + Hex(ch), 4))

                Case 32 To 127 ' readable ASCII

                    joiner.Append(Chr(ch))

                Case Else

                    joiner.Append("\u" + Right("0000" + Hex(ch), 4))

            End Select

        Next

        toUnicode = joiner.ToString()

    End Function

#End Region

#End Region

#End Region

#End Region

#End Region

#Region "Costruttore Distruttore"

    Private Sub Class_Initialize_Renamed()
        psErrors = ""
    End Sub

    ''' <summary>
    ''' Only resets the parser log; Init must still be called before use.
    ''' </summary>
    Sub New()

        ' Costruttore non fluisce parametri
        Class_Initialize_Renamed()

    End Sub

    Private Sub Class_Terminate_Renamed()

        ' Distruttore

    End Sub

#End Region

#Region "Procedure Private"

#Region "Json Seriale E Settings"

    ''' <summary>
    ''' Writes the code joined by "*" to this drive's serial, as one decimal byte value per line,
    ''' using the system default encoding and file number 1.
    ''' </summary>
    Public Sub SaveSettingF(ByRef strFileName As String, ByRef code As String)

        Dim bytejson() As Byte
        bytejson = System.Text.Encoding.Default.GetBytes(Trim(CStr(code + "*" + CStr(hdSerial()))))

        FileOpen(1, strFileName, OpenMode.Output)

        Dim b As Short
        For b = 0 To UBound(bytejson)
            WriteLine(1, bytejson(b))
        Next

        FileClose(1)

    End Sub

    ''' <summary>
    ''' Writes the encoded four-field record version|serial|expiry|duration that Check expects, plus
    ''' a timestamp in KEY_REG_DATE. The custom format's "/" follows the culture's date separator,
    ''' so the Replace turns a "-" separator back into "/". LRD and FRD are written only when LRD
    ''' still holds the 2000 sentinel.
    ''' </summary>
    Public Sub SalvaRegistroVersioneAttuale()

        Dim hd As String
        Dim vcode As String
        Dim datex As String

        hd = hdSerial()
        datex = m_expirationDate_a.ToString("yyyy/MM/dd").Replace("-", "/")

        Dim regver As String = m_version + "|" + CStr(hd) + "|" + CStr(datex) + "|" + CStr(m_duration)

        vcode = Cript(regver)

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_VERSION, vcode)

        SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, KEY_REG_DATE, CStr(Now))

        Dim today As DateTime
        today = Now
        'Se non sono Mai Attivato

        Dim LRD As Date
        Dim FRD As Date
        LRD = CDate(GetSetting(My.Application.Info.AssemblyName, "Param", "LRD", "1/1/2000"))
        FRD = CDate(GetSetting(My.Application.Info.AssemblyName, "Param", "FRD", "1/1/2000"))
        If LRD = CDate("1/1/2000") Then
            SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, "LRD", CStr(today))
            SaveSetting(KEY_REG_NAME, KEY_REG_SECTON, "FRD", CStr(today))
        End If

    End Sub

    ''' <summary>
    ''' Reads each line of the data file in the program folder as one byte, decodes the bytes and
    ''' returns the text after the first "*". A missing file or any error gives an empty string and
    ''' closes file number 1.
    ''' </summary>
    Public Function GetSettingF(ByRef HDS As Integer) As String

#Disable Warning BC42105 ' Functions cannot return a value on all code paths
        On Error GoTo errHandler

        Dim strFileName As String
        Dim ln As Object, vj As String
        Dim uw As Short

        strFileName = m_pathExe + "\waiting.png"

        Dim bytejson() As Byte
        ReDim bytejson(0)
        uw = -1

        If FileExists(strFileName) Then

            FileOpen(1, strFileName, OpenMode.Input)

            Do While Not EOF(1)

                ln = LineInput(1)

                uw = CShort(uw + 1)

                ReDim Preserve bytejson(uw)

                bytejson(uw) = ln

            Loop

            FileClose(1)

            vj = System.Text.Encoding.Unicode.GetString(bytejson)

            GetSettingF = Split(vj, "*")(1)

            Exit Function

        End If

        GetSettingF = ""

        Exit Function

errHandler:
        GetSettingF = ""
        FileClose(1)
#Enable Warning BC42105 ' Functions cannot return a value on all code paths
    End Function

#End Region

#Region "Windows Function"

    ''' <summary>
    ''' Returns the volume serial of the drive the program starts from, read through
    ''' Scripting.FileSystemObject, and throws when the drive is not ready. The absolute value keeps
    ''' it comparable with the serial stored in the record.
    ''' </summary>
    Public Function hdSerial() As Integer

        Dim fsys As Object
        Dim drv As Object
        fsys = CreateObject("Scripting.FileSystemObject")
        drv = fsys.GetDrive(fsys.GetDriveName(System.Windows.Forms.Application.StartupPath))
        ' Es: c:\
        With drv
            If .IsReady Then
                hdSerial = .SerialNumber
            Else
                Throw New Exception("Drive not ready")
            End If
        End With

        Return Math.Abs(hdSerial)

    End Function

    ''' <summary>
    ''' Same as hdSerial but for the drive holding the system directory; errors or a drive that is
    ''' not ready give 0.
    ''' </summary>
    Public Function hdSerialSystem() As Integer

        Try
            Dim fsys As Object
            Dim drv As Object
            fsys = CreateObject("Scripting.FileSystemObject")
            drv = fsys.GetDrive(fsys.GetDriveName(System.Environment.SystemDirectory))
            ' Es: c:\
            With drv
                If .IsReady Then
                    hdSerialSystem = .SerialNumber
                End If
            End With
        Catch
            hdSerialSystem = 0
        End Try

        Return Math.Abs(hdSerialSystem)

    End Function

    ''' <summary>
    ''' Queries WMI Win32_LogicalDisk for one fixed device id and reads its VolumeSerialNumber as
    ''' hexadecimal, returning the absolute value: "0000001F" gives 31.
    ''' </summary>
    Public Function GetVolumeInformation(ByVal strPATH) As Object

        Dim mo As System.Management.ManagementObject
        Dim strPath1 As String = strPATH
        mo = New System.Management.ManagementObject("win32_logicaldisk.deviceid=""l:""")
        mo.Get()
        Return Math.Abs(Convert.ToInt32(mo("VolumeSerialNumber").ToString(), 16))

    End Function

    ''' <summary>
    ''' Removes every setting of this product at once; errors, such as nothing being stored, are
    ''' ignored.
    ''' </summary>
    Public Sub settingDelete()
        On Error Resume Next
        DeleteSetting(KEY_REG_NAME)
    End Sub

#End Region

#Region "Trial"

    ''' <summary>
    ''' Puts the instance in trial mode with a fresh countdown; with upd set it also calls
    ''' ClassTrial.TrUpdDT with the trial key and day count and confirms with a message box.
    ''' </summary>
    Public Sub VersioneTrial(Optional upd As Boolean = False)

        Dim ct As New ClassTrial

        Dim p1, p2 As Short
        Dim arr = Split(m_version, ".")

        p1 = CShort(arr(0))
        p2 = CShort(arr(1))

        m_CountDown = ct.CercaGiorniRimasti(m_keyregsoft, m_daytrial, p1, p2)

        m_trial = True

        If upd = True Then

            ct.TrUpdDT(m_keyregsoft, KeyRegSoft_DTR)

            MessageBox.Show("Ok!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Names the status codes the service returns; the Select Case blocks above use the same
    ''' numbers as literals.
    ''' </summary>
    Public Enum EActivationStatus As Integer
        BadRequest = 400
        Forbidden = 403
        NotFound = 404
        Conflict = 409
        Ok = 200
    End Enum

End Class
