Imports DYNAMIC
Imports System.IO
Imports System.Text.Encoding
Imports System.Management
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Json
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Security.Cryptography
Imports System.CodeDom.Compiler

Imports Dormeto.Updater

Imports System.Text.Json


Namespace Global.RenbeRel
Public Class Class_WPActivation

    ''' <summary>
    ''' Values match the HTTP status codes the activation server returns. Status from
    ''' SendPOSTRequest is compared against them, and 401 and 402 are tested as bare literals
    ''' because they have no member here.
    ''' </summary>
    Public Enum EActivationStatus
        E400 = 400
        E403 = 403
        E404 = 404
        E409 = 409
        E200 = 200
    End Enum

    Private Const INVALID_JSON As Integer = 1
    Private Const INVALID_OBJECT As Integer = 2
    Private Const INVALID_ARRAY As Integer = 3
    Private Const INVALID_BOOLEAN As Integer = 4
    Private Const INVALID_NULL As Integer = 5
    Private Const INVALID_KEY As Integer = 6
    Private Const INVALID_RPC_CALL As Integer = 7

#Region "definizione variabili private delle proprietà della Classe"

    ''' <summary>
    ''' Base service address with any trailing slash removed by Init. The activation, deactivation
    ''' and update endpoints are built from it, and IsWebConnectedPing probes it directly.
    ''' </summary>
    Private mURL As String

    ''' <summary>
    ''' Init sets all three endpoints by appending a fixed path to mURL. ActivationAlwaysCheck
    ''' replaces mURL_Activation with the url property of the instance it is given.
    ''' </summary>
    Private mURL_Deactivation As String
    Private mURL_Activation As String
    Private mURL_Updates As String

    ''' <summary>
    ''' GetSettingF looks for its settings file in this folder, so the folder must be set before
    ''' that call.
    ''' </summary>
    Private m_pathExe As String
    Private m_Language As String
    Private m_texttrial As String
    Private m_productID As Integer
    ''' <summary>
    ''' Dotted version string. Check, CheckUpdateUserCor and VersioneTrial convert its first two
    ''' parts with CShort, and CheckUpdateCore reads four parts, so a value with fewer numeric parts
    ''' raises an error in those methods.
    ''' </summary>
    Private m_version As String
    Private m_activationCode As String
    Private m_email As String
    ''' <summary>
    ''' Set only by LicenzaTempo. It holds the expiry read from a time-limited activation code, or
    ''' Nothing when the code has no readable date.
    ''' </summary>
    Private m_datascadenzaLicenza As Date
    Private m_passencry As String
    Private m_updateAvailable As Boolean
    Private m_canUpdate As Boolean
    Private m_updateLinkExe As String
    Private m_updateVersion As String
    ''' <summary>
    ''' m_keyregsoft and m_daytrial are passed unchanged to ClassTrial.CercaGiorniRimasti, whose
    ''' result becomes m_CountDown.
    ''' </summary>
    Private m_keyregsoft As String
    Private m_daytrial As Short
    Private m_CountDown As Short
    Private m_trial As Boolean
    Private m_updateMinor As Boolean
    Private m_NameUser As String
    Private m_activableVersion As String

#End Region

#Region "Costanti registro di sistema"
    ''' <summary>
    ''' This is not a constant because it depends on the product ID. Init, and
    ''' ActivationAlwaysCheck, build it as a fixed prefix plus the product ID. Every GetSetting,
    ''' SaveSetting and DeleteSetting call in the class uses it as the application name, so those
    ''' calls must come after it is set.
    ''' </summary>
    Private KEY_REG_NAME As String


    Private Const KEY_REG_SECTON As String = "REG"
    Private Const KEY_REG_PRODUCTID As String = "PRODUCTID"
    Private Const KEY_REG_EMAIL As String = "EMAIL"
    Private Const KEY_REG_CODE As String = "CODE"
    Private Const KEY_REG_VERSION As String = "VERSION"
    Private Const KEY_REG_DATE As String = "DATEACTIVETION"

    Private Const KEY_REG_NAMEUSER As String = "NAMEUSER"

    Private Const KEY_REG_DATEACTIVATION As String = "DATEACTIVATION"

    Private Const KEY_REG_EXPIRATIONDATE As String = "EXPIRATIONDATE"
    Private Const KEY_REG_DURATION As String = "DURATION"

#End Region


    ''' <summary>
    ''' Created in Init and reused by ShowWindowActivation, Activate, ActivationAlwaysCheck and
    ''' MsgBoxOver. Calling those before Init finds Nothing here.
    ''' </summary>
    Private _FRM_ACTIVATION As FRM_ACTIVATION


    ''' <summary>
    ''' Holds the "result" field of the last parsed server response. LastCheckResult exposes it, and
    ''' CheckUpdates clears it before each request.
    ''' </summary>
    Private m_WebResult As String

    ''' <summary>
    ''' Holds the "message" field of the last activation or deactivation response.
    ''' MessaggioAttivazioneNonAutorizzata searches it to pick the 403 text.
    ''' </summary>
    Private m_WebMessage As String

    ''' <summary>
    ''' The activation flag that the rest of the class branches on. Check recomputes it from the
    ''' registry, and ActivationAlwaysCheck sets it to False when the server refuses or cannot be
    ''' reached.
    ''' </summary>
    Private m_Activated As Boolean

    ''' <summary>
    ''' Error text built up by the JSON parser functions. parse resets it at the start of every
    ''' parse, so it only describes the most recent response.
    ''' </summary>
    Private psErrors As String

    ''' <summary>
    ''' All of these texts are filled once in Init from Lr. getActivationStatusDescription and the
    ''' validation message boxes read them later, so before Init they are Nothing.
    ''' </summary>
    Private Res_Success As String 'ok
    Private Res_Order_Item_Not_Found As String
    Private Res_A_field_is_missing As String


    Private Res_Activation_not_authorized As String
    Private Res_Multiple_matching As String
    Private Res_Codice_Articolo As String
    Private Res_ActiovationCode_NonValido As String
    Private Res_Email_NonValida As String
    Private Res_Riattivazione As String
    Private Res_Versione_NonValida As Object

    Private m_Productname As String

    Private m_Tracing As String

    ''' <summary>
    ''' Expiration for the current activation. It comes from the activation response, from the REG
    ''' registry values in Init, or from the decoded key in Check. SalvaRegistroVersioneAttuale
    ''' writes it into the encoded key as yyyy-MM-dd.
    ''' </summary>
    Private m_expirationDate_a As Date
    ''' <summary>
    ''' License duration, filled from the same sources as m_expirationDate_a and stored next to it
    ''' in the registry and in the encoded key.
    ''' </summary>
    Private m_duration As Short

    Private Const CONNECT_LAN As Integer = 2
    Private Const CONNECT_MODEM As Integer = 1
    Private Const CONNECT_PROXY As Integer = 4
    Private Const CONNECT_OFFLINE As Integer = 32
    Private Const CONNECT_CONFIGURED As Integer = 64

    ''' <summary>
    ''' Expiration reported by the update service. CheckUpdateParse converts it from epoch seconds,
    ''' and DeActivate also writes it. CheckUpdates copies it into m_expirationDate_a when it is
    ''' later than that value.
    ''' </summary>
    Private m_expirationDate As Date

    ''' <summary>
    ''' Proxy settings loaded by ProxyGet or ProxySet and read by SendPOSTRequest on every request.
    ''' A value of 1 in m_proxy_use turns on the custom proxy branch.
    ''' </summary>
    Private m_proxy_use As Short
    Private m_proxy_user As String
    Private m_proxy_address As String
    Private m_proxy_port As String
    Private m_proxy_pass As String

    ' Test if the computer is connected to the Internet
    Private Declare Function InternetGetConnectedState Lib "wininet" (ByRef dwFlags As Integer, ByVal dwReserved As Integer) As Integer

    ''' <summary>
    '''     ReadOnly property.
    ''' </summary>
    ''' <value>The m_texttrial .</value>
    ''' <returns>The value.</returns>
    Public ReadOnly Property TextTrial() As String
        Get
            Return m_texttrial
        End Get
    End Property
    ''' <summary>
    ''' Set Proxy
    ''' </summary>    
    ''' <param name="use">0=disabled_system, 1= enabled</param>
    ''' <param name="address">address proxy serverr</param>
    ''' <param name="port">port proxy server</param>
    ''' <param name="user">user leave empty if you not user system authentication</param>
    ''' <param name="pass">password leave empty if you not user system authentication</param>
    ''' <remarks></remarks>
    Public Sub ProxySet(ByRef use As Short, ByRef address As String, ByRef port As String, ByRef user As String, ByRef pass As String)

        ' Trims the values and then stores them, so the in-memory fields and the PROXY registry
        ' section hold the same text. The next SendPOSTRequest uses them without another ProxyGet.
        m_proxy_use = use
        m_proxy_address = Trim(address)
        m_proxy_port = Trim(port)
        m_proxy_user = Trim(user)
        m_proxy_pass = Trim(pass)


        ' Saved under the PROXY section so that ProxyGet, which Init calls, restores the same
        ' values in a later session.
        SaveSetting(KEY_REG_NAME, "PROXY", "USE", m_proxy_use)
        SaveSetting(KEY_REG_NAME, "PROXY", "ADDRESS", m_proxy_address)
        SaveSetting(KEY_REG_NAME, "PROXY", "PORT", m_proxy_port)
        SaveSetting(KEY_REG_NAME, "PROXY", "USER", m_proxy_user)
        SaveSetting(KEY_REG_NAME, "PROXY", "PASS", m_proxy_pass)


    End Sub

    ''' <summary>
    ''' ReadOnly property Expiration date for user remaining in days.
    ''' </summary>
    ''' <value> The m_expirationDate .</value>
    ''' <returns> The value.</returns>
    ''' <remarks></remarks>
    ReadOnly Property ExpirationForuserDateDiff() As String
        Get
            ' Whole-day difference from now to the update-service expiration, returned as text. It
            ' is negative once the date has passed. If m_expirationDate is three days ahead the
            ' result is "3". Before any update check, the field holds the default Date, which
            ' gives a large negative number.
            Dim sr As String = DateDiff(Microsoft.VisualBasic.DateInterval.Day, Now(), m_expirationDate)
            Return sr
        End Get
    End Property

    ''' <summary>
    ''' Gets the string resource.
    ''' </summary>
    ''' <value> The resource ID.</value>
    ''' <returns> The resource string.</returns>
    Default Public ReadOnly Property GetStringResource(ByVal id As Integer) As String
        Get
            Dim noval As Object = ""
            Dim n As String = Lr(id, noval)
            Return n
        End Get
    End Property

    ''' <summary>
    '''     ReadOnly property to get language
    ''' </summary>
    ''' <value>The current language .</value>
    ''' <returns>The m_Language value.</returns>
    ReadOnly Property Language() As String
        Get
            Language = m_Language
        End Get
    End Property

    ''' <summary>
    '''     ReadOnly property lastest Tracing.
    ''' </summary>
    ''' <value>The m_Tracing .</value>
    ''' <returns>The value.</returns>
    ReadOnly Property Tracing() As String
        Get
            Tracing = m_Tracing
        End Get
    End Property

    ''' <summary>
    '''     ReadOnly property for current duration.
    ''' </summary>    
    ''' <returns>The m_duration value.</returns>
    ReadOnly Property TimeLicensed() As Short
        Get
            TimeLicensed = m_duration
        End Get
    End Property

    ''' <summary>
    ''' ReadOnly property get Last DateTime user activation.
    ''' </summary>    
    ''' <value>The returned value.</value>
    ReadOnly Property DateLastActivation() As String
        Get
            ' Reads ACTIVATION/ACTIVATION_DATE from the product key and returns an empty string
            ' when that value is absent.
            Return GetSetting(KEY_REG_NAME, "ACTIVATION", "ACTIVATION_DATE", "")
        End Get
    End Property

    ''' <summary>
    ''' ReadOnly property Expiration date for user remaining in days.
    ''' </summary>
    ''' <value> The m_expirationDate .</value>
    ''' <returns> The value.</returns>
    ''' <remarks></remarks>
    ReadOnly Property NumbeDaysRemainingUpdate() As Short
        Get
            ' Same day difference as ExpirationForuserDateDiff, but never below zero. A date
            ' already passed, including the default Date before any update check, gives 0, and a
            ' date ten days ahead gives 10.
            Dim sr As Short
            Dim dtExpire As Date = m_expirationDate
            If DateDiff(Microsoft.VisualBasic.DateInterval.Day, Now(), dtExpire) < 0 Then
                sr = 0
            Else
                sr = DateDiff(Microsoft.VisualBasic.DateInterval.Day, Now(), dtExpire)
            End If
            Return sr
        End Get
    End Property
    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_keyregsoft .</value>
    Public Property keysoft() As String
        Get
            Return m_keyregsoft
        End Get
        Set(ByVal Value As String)
            m_keyregsoft = Value
        End Set
    End Property


    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_daytrial .</value>
    Public Property KeyRegSoft_DTR() As Short
        Get
            KeyRegSoft_DTR = m_daytrial
        End Get
        Set(ByVal Value As Short)
            m_daytrial = Value
        End Set

    End Property

    ''' <summary>
    ''' ReadOnly property.
    ''' </summary>
    ''' <value>The m_productID .</value>
    ''' <returns>The value.</returns>
    ReadOnly Property productID() As String
        Get
            Return m_productID
        End Get
    End Property

    ''' <summary>
    ''' V1 = -1 marks an update-only check: it clears the activation flag and returns without
    ''' touching the registry. Any other V1 runs Check, refreshes the trial countdown, and returns
    ''' the activation state in V1 as 1 or 0. v2 always comes back True and v3 False.
    ''' </summary>
    Public Sub CheckUpdateUserCor(ByVal username As String, ByRef V1 As Short, ByRef v2 As Boolean, ByRef v3 As Boolean)
        If V1 = -1 Then 'SOLO check update mai attivato
            m_Activated = False
            Exit Sub
        End If
        Check()
        Dim ct As New ClassTrial
        Dim w As Object = Split(m_version, ".", , vbBinaryCompare)
        Dim v11 As Short = CShort(w(0))
        Dim v22 As Short = CShort(w(1))
        m_CountDown = ct.CercaGiorniRimasti(m_keyregsoft, m_daytrial, v11, v22)

        ' CInt(True) is -1 in VB, so Math.Abs turns it into 1, and False stays 0.
        V1 = Math.Abs(CInt(m_Activated))
        v2 = True
        v3 = False
    End Sub


    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_CountDown .</value>
    Public Property CountDown() As Short
        Get
            Return m_CountDown
        End Get
        Set(ByVal Value As Short)
            m_CountDown = Value
        End Set
    End Property

    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_trial .</value>
    Public Property trial() As Boolean
        Get
            Return m_trial
        End Get
        Set(ByVal Value As Boolean)
            m_trial = Value
        End Set
    End Property

    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_pathExe .</value>
    Public Property pathExe() As String
        Get
            Return m_pathExe
        End Get
        Set(ByVal Value As String)
            m_pathExe = Value
        End Set
    End Property

    ''' <summary>
    ''' ReadOnly property.
    ''' </summary>
    ''' <value>The m_duration .</value>    
    ReadOnly Property Duration() As Object
        Get
            Return m_duration
        End Get
    End Property

    ''' <summary>
    ''' ReadOnly property.
    ''' </summary>
    ''' <value>The m_expirationDate_a .</value>    
    ReadOnly Property ExpirationDateReturnedActivation() As Object
        Get
            Return m_expirationDate_a
        End Get
    End Property

    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_version .</value>
    Property version() As String
        Get
            Return m_version
        End Get
        Set(ByVal Value As String)
            If Value IsNot Nothing Then
                m_version = Value.Split("+"c)(0)
            Else
                m_version = Value
            End If

        End Set


    End Property

    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_activationCode .</value>
    Property ActivationCode() As String
        Get
            Return m_activationCode
        End Get
        Set(ByVal Value As String)
            m_activationCode = Value
        End Set
    End Property

    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_NameUser .</value>
    Property NameUser() As String
        Get
            Return m_NameUser
        End Get
        Set(ByVal Value As String)
            m_NameUser = Value
            ' Saved immediately under DATAUSER/NAME, so KEY_REG_NAME must already be set by Init
            ' when this setter runs.
            SaveSetting(KEY_REG_NAME, "DATAUSER", "NAME", NameUser)
        End Set
    End Property

    ''' <summary>
    '''     
    ''' </summary>
    Friend ReadOnly Property Activationdate() As String
        Get
            ' Reads the same registry value as DateLastActivation, with an empty string as the
            ' default.
            Return GetSetting(KEY_REG_NAME, "ACTIVATION", "ACTIVATION_DATE", "")
        End Get
    End Property

    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_email .</value>
    Property Email() As String
        Get
            Return m_email
        End Get
        Set(ByVal Value As String)
            m_email = Value
        End Set
    End Property

    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_passencry .</value>
    Property PasswordEncry() As String
        Get
            Return m_passencry
        End Get
        Set(ByVal Value As String)
            m_passencry = Value
        End Set
    End Property

    ''' <summary>
    '''     
    ''' </summary>
    ''' <value>The m_DataScadenzalicenza .</value>
    ''' 21-12-2011 Aggiunta data di scadeza licenza
    Property DataScadenzalicenza() As Date
        Get
            Return m_datascadenzaLicenza
        End Get
        Set(ByVal Value As Date)
            m_datascadenzaLicenza = Value
        End Set
    End Property


    ''' <summary>
    ''' ReadOnly property returns completed weblink of activation(ex. webpages/activation). 
    ''' </summary>
    ''' <value>The m_URL_Activation value.</value>
    ReadOnly Property url() As String
        Get
            url = mURL_Activation
        End Get
    End Property

    ''' <summary>
    ''' ReadOnly property returns True if there are update available.
    ''' </summary>
    ''' <value>The m_updateAvailable value.</value>
    ReadOnly Property UpdateAvailable() As Boolean
        Get
            UpdateAvailable = m_updateAvailable
        End Get
    End Property

    ''' <summary>
    '''     ReadOnly property to know post result; possible values are: "OK" ; "ActivationCodeNotValid"; "VersionoNotValid"; "Nod_A_Registration"; "Trial"; "Expired".
    ''' </summary>
    ''' <value>The m_WebResult value.</value>
    ReadOnly Property LastCheckResult() As String
        Get
            LastCheckResult = m_WebResult
        End Get
    End Property

    ''' <summary>
    '''     ReadOnly property if User can update this software version can receive result True else False.
    ''' </summary>
    ''' <value>The m_canUpdate value.</value>
    ReadOnly Property UserCanUpdate() As Boolean
        Get
            UserCanUpdate = m_canUpdate
        End Get
    End Property

    ''' <summary>
    '''     ReadOnly property that returns URL for download Update; returns empty string if unavailable.
    ''' </summary>
    ''' <value>The m_updateLinkExe value.</value>
    ReadOnly Property UpdateLinkExe() As String
        Get
            UpdateLinkExe = m_updateLinkExe
        End Get
    End Property

    ''' <summary>
    '''     ReadOnly property.
    ''' </summary>
    ''' <value>The m_updateMinor value.</value>
    ReadOnly Property UpdateMinor() As Boolean
        Get
            UpdateMinor = m_updateMinor
        End Get
    End Property

    ''' <summary>
    '''     ReadOnly property.
    ''' </summary>
    ''' <value>The m_updateVersion value.</value>
    ReadOnly Property UpdateVersion() As String
        Get
            UpdateVersion = m_updateVersion
        End Get
    End Property

    ''' <summary>
    '''     ReadOnly property.
    ''' </summary>
    ''' <value>The m_activableVersion value.</value>
    ReadOnly Property UpdateVersionForUser() As String
        Get
            UpdateVersionForUser = m_activableVersion
        End Get
    End Property

    ''' <summary>
    ''' ReadOnly property
    ''' </summary>   
    ''' <value>The m_expirationDate value.</value>
    ReadOnly Property ExpirationForuser() As Date
        Get
            ExpirationForuser = m_expirationDate
        End Get
    End Property
    ''' <summary>
    ''' Get Proxy
    ''' </summary>    
    ''' <param name="use">0=disabled_system, 1= enabled</param>
    ''' <param name="address">address proxy serverr</param>
    ''' <param name="port">port proxy server</param>
    ''' <param name="user">user leave empty if you not user system authentication</param>
    ''' <param name="pass">password leave empty if you not user system authentication</param>
    ''' <remarks></remarks>
    Public Sub ProxyGet(ByRef use As Short, ByRef address As String, ByRef port As String, ByRef user As String, ByRef pass As String)

        ' Each value falls back to a default when it is missing: "0" for USE and an empty string
        ' for the rest. USE is converted from text to Short, so a non-numeric stored value raises
        ' an error here.
        use = GetSetting(KEY_REG_NAME, "PROXY", "USE", CStr(0))

        address = GetSetting(KEY_REG_NAME, "PROXY", "ADDRESS", "")

        port = GetSetting(KEY_REG_NAME, "PROXY", "PORT", "")

        user = GetSetting(KEY_REG_NAME, "PROXY", "USER", "")

        pass = GetSetting(KEY_REG_NAME, "PROXY", "PASS", "")


        ' Mirrors the values into the fields SendPOSTRequest reads, trimmed the same way ProxySet
        ' trims them. Callers that only want the fields filled can pass throwaway locals, as Init
        ' does.
        m_proxy_use = use
        m_proxy_address = Trim(address)
        m_proxy_port = Trim(port)
        m_proxy_user = Trim(user)
        m_proxy_pass = Trim(pass)
    End Sub

    ''' <summary>
    '''     ""Show window about.""
    ''' </summary>
    ''' <param name="l">.
    ''' </param>
    ''' <param name="modal"> 
    ''' </param>
    Public Sub ShowAbout(ByRef l As Class_WPActivation, Optional ByRef modal As Object = 1)


        ' The about form receives the instance passed in, not necessarily Me, and Show opens it
        ' without blocking the caller.
        Dim toShow As New FRM_ABOUT(l)


        toShow.Show()

    End Sub

    ''' <summary>
    ''' Opens a WinINet session and tries to open mURL. The result is True only when the URL handle
    ''' opens. If the session itself cannot be created, the function returns the default False
    ''' without trying the URL.
    ''' </summary>
    Public Function IsWebConnectedPing(Optional ByRef ConnType As String = "") As Boolean
        Dim iInternetHandle As Integer
        Dim reply As Integer
        Dim dwFlags As Integer

        Dim iAccessType As Integer = 0
        Dim sAgent As String = My.Application.Info.Title
        iInternetHandle = InternetOpen(sAgent, iAccessType, vbNullString, vbNullString, 0)
        If iInternetHandle <> 0 Then
            ' These flags force a fresh network fetch and keep the response out of the cache, so a
            ' cached page cannot make the check succeed while offline.
            Const INTERNET_FLAG_RELOAD As Integer = &H80000000
            Const INTERNET_FLAG_NO_CACHE_WRITE As Integer = &H4000000
            Const INTERNET_FLAG_KEEP_CONNECTION As Integer = &H400000
            dwFlags = INTERNET_FLAG_RELOAD Or
                      INTERNET_FLAG_NO_CACHE_WRITE Or
                      INTERNET_FLAG_KEEP_CONNECTION
            reply = InternetOpenUrl(iInternetHandle, mURL, vbNullString, 0,
                                    dwFlags, 0)
            If reply <> 0 Then
                IsWebConnectedPing = True
                ' The URL handle is closed here, and the session handle is closed after the If on
                ' every path.
                InternetCloseHandle(reply)
            Else
                IsWebConnectedPing = False   '  connessione fallita
            End If
        End If
        InternetCloseHandle(iInternetHandle)
    End Function

    ''' <summary>
    '''     
    ''' </summary>
    ''' <param name="ConnType"> (optional) None, LAN, Modem
    ''' </param>
    ''' <returns>True or False
    '''     
    ''' </returns>
    Public Function IsWebConnected(Optional ByRef ConnType As String = "") As Boolean
        ' Processes pending window messages, then tries to open a stream to a fixed public site.
        ' Any exception, such as DNS, proxy or timeout, gives False. Only a successful open
        ' returns True.
        Application.DoEvents()
        Try
            Using client = New WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Turns a server status into the localized text Init loaded. For example, 404 gives
    ''' Res_Order_Item_Not_Found and 200 gives Res_Success. 401, 402 and any code not listed leave
    ''' the initial empty string, which callers then show as is.
    ''' </summary>
    Public Function getActivationStatusDescription(ByRef Status As Short) As String
        getActivationStatusDescription = ""

        Select Case Status
            Case EActivationStatus.E400
                getActivationStatusDescription = Res_A_field_is_missing  'REGISTRAZIONE RIFIUTATA (codice 400): 


            Case EActivationStatus.E403
                getActivationStatusDescription = Res_Activation_not_authorized


            Case EActivationStatus.E404
                getActivationStatusDescription = Res_Order_Item_Not_Found

            Case EActivationStatus.E409
                getActivationStatusDescription = Res_Multiple_matching

            Case EActivationStatus.E200
                getActivationStatusDescription = Res_Success

            Case 401

            Case 402

        End Select
    End Function

    ''' <summary>
    '''     
    ''' </summary>
    ''' <returns> Boolean
    '''     
    ''' </returns>
    ''' <remarks></remarks>
    Function ManutenzioneScaduta() As Boolean


        Try
            ' A year before 2000 is treated as "no expiration known". This covers the default Date
            ' left when nothing was loaded, and the result is False. Otherwise only the date parts
            ' are compared, so an expiration equal to today does not count as lapsed.
            If m_expirationDate_a.Year < 2000 Then
                Return False
            End If
            Return m_expirationDate_a.Date < Date.Now.Date
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Chooses between three Lr texts by searching the lowercased server message, so matching
    ''' ignores case. "already activated" wins over the computer phrases. A missing message becomes
    ''' an empty string and falls to the third choice.
    ''' </summary>
    Private Function MessaggioAttivazioneNonAutorizzata() As String
        Dim c = If(m_WebMessage, "").ToLowerInvariant()
        Dim s As String
        If c.Contains("already activated") Then
            s = Lr(71, "Activation not authorized: this activation code is already in use.")
        ElseIf c.Contains("not valid computer") OrElse c.Contains("not valid pc") OrElse c.Contains("not valid computer hash") Then
            s = Lr(72, "Activation not authorized: this activation code is already in use.")
        Else
            s = Lr(70, "Activation not authorized: this activation code is already in use.")
        End If
        ' The chosen text goes through one fixed Replace before it is returned, so the displayed
        ' product wording stays consistent whichever Lr entry was picked.
        Return s.Replace("OFFICE 365", "OFFICE")
    End Function

    ''' <summary>
    ''' Must run before the other members because it creates the activation form and builds the
    ''' endpoints and the registry key name. It then restores saved user data, proxy and expiration
    ''' from the registry. With On Error GoTo ER, a failing step shows its message and Resume Next
    ''' carries on with the next statement. For example, a non-numeric productID leaves m_productID
    ''' at 0 and initialization continues.
    ''' </summary>
    Public Sub Init(ByRef productID As String, ByRef Language As String, ByRef url As String, Optional ByVal texttrial As String = "Trial")

        'Language="English,IT,FR,DE,..."'
        On Error GoTo ER
        Dim LanguageArray() As Object = Split(Language, ",", , vbBinaryCompare)
        _FRM_ACTIVATION = New FRM_ACTIVATION
        _FRM_ACTIVATION.BtnTrial.Text = texttrial
        m_texttrial = texttrial
        m_Language = Language
        m_productID = CInt(productID)
        mURL = url

        ' Removes one trailing slash, so a base url ending in "/" still gives endpoints like base
        ' & "/activation" without a double slash.
        If Right(url, 1) = "/" Then mURL = Mid(url, 1, Len(url) - 1)

        mURL_Activation = mURL & "/activation"
        mURL_Deactivation = mURL & "/deactivation"
        mURL_Updates = mURL & "/updates"
        ' Every registry read and write in the class goes under this name. For example, productID
        ' "12" gives the prefix followed by "12".
        KEY_REG_NAME = "CGINEO" & CStr(m_productID)
        m_email = GetSetting(KEY_REG_NAME, "REG", "emailUser", "")
        m_NameUser = GetSetting(KEY_REG_NAME, "REG", "NameUser", "")
        ' Assigned through the property setter, which only stores the value.
        Me.ActivationCode = GetSetting(KEY_REG_NAME, "REG", "ActivationCode", "")
        ' Resources for m_Language are loaded before the Res_ texts below are read through Lr with
        ' their ids.
        LoadResourcesFromDictionary(m_Language)

        Res_A_field_is_missing = Lr(21, "Invalid activation: one or more fields were left empty or number of characters was incorrect.")

        Res_Activation_not_authorized = Lr(22, "Activation not authorized: this activation code is already in use.")
        Res_Order_Item_Not_Found = Lr(23, "Not found activation code : please verify to use your activation code. ")

        Res_Multiple_matching = Lr(24, "Multiple matching message description .")
        Res_Success = Lr(25, "Activation succesfully")
        Res_Codice_Articolo = Lr(26, "Actival.code:")
        Res_Riattivazione = Lr(27, "Software already active do you want activate again.")
        Res_Email_NonValida = Lr(28, "You didn't insert e-mail,check to write correctly it.")
        Res_ActiovationCode_NonValido = Lr(29, "You didn'you insert Code activation ,check to write correctly it.")


        Res_Versione_NonValida = Lr(30, "You didn'you insert version,check to write correctly it.")


        '--------------------------------------
        Dim ss7 As Short = 0
        Dim ss8 As String = ""
        Dim ss9 As String = ""
        Dim sa4 As String = ""
        Dim sa5 As String = ""

        ' Only the side effect matters here: ProxyGet fills the m_proxy_* fields from the
        ' registry, and the local out values are discarded.
        ProxyGet(ss7, ss8, ss9, sa4, sa5)
        '------------------------------------------
        If GetSetting(KEY_REG_NAME, "REG", "expirationDate", "") <> "" Then m_expirationDate_a = CDate(GetSetting(KEY_REG_NAME, "REG", "expirationDate", ""))
        If GetSetting(KEY_REG_NAME, "REG", "duration", "") <> "" Then m_duration = CShort(GetSetting(KEY_REG_NAME, "REG", "duration", ""))

        '-------------------------------------
        Exit Sub
ER:
        MsgBox(Err.Description, MsgBoxStyle.Information)
        Resume Next
    End Sub

    ''' <summary>
    '''     
    ''' </summary>
    ''' <param name="Productname"></param>
    ''' <param name="reg"> 
    ''' </param>
    Public Sub ShowWindowActivation(ByRef Productname As String, ByRef reg As Class_WPActivation)


        ' The form receives the instance that drives it, plus the language and the labels.
        ' ShowDialog blocks until the user closes the window, so every Activate call made from the
        ' form finishes before this returns.
        _FRM_ACTIVATION.reg = reg
        _FRM_ACTIVATION.Language = m_Language
        _FRM_ACTIVATION.LblSoftwareTitle.Text = Productname
        _FRM_ACTIVATION.LblSoftwareVersion.Text = m_version
        _FRM_ACTIVATION.LblCodiceArt.Text = Res_Codice_Articolo & " " & CStr(m_productID)
        m_Productname = Productname

        _FRM_ACTIVATION.ShowDialog()

    End Sub

    ''' <summary>
    ''' Returns True whenever any HTTP response arrives, including 4xx and 5xx, so callers must
    ''' check Status. False means an exception occurred, such as an invalid URL, a network failure
    ''' or a proxy failure, and in that case Status and response are left unchanged.
    ''' </summary>
    Private Function SendPOSTRequest(ByRef postURL As String, ByRef Parameters As String, ByRef Status As Short, ByRef response As String) As Boolean

        Try

            Dim handler As New HttpClientHandler()

            ' The custom proxy is applied only when m_proxy_use is 1, both address and port are
            ' non-empty, and the address contains "localhost". Otherwise the handler keeps its
            ' default proxy behaviour.
            If m_proxy_use = 1 AndAlso Len(m_proxy_address) > 0 AndAlso Len(m_proxy_port) > 0 AndAlso
               InStr(m_proxy_address, "localhost") > 0 Then

                ' Prepara l'indirizzo completo del proxy
                Dim proxyUrl As String = Trim(m_proxy_address) & ":" & Trim(m_proxy_port)
                If Not proxyUrl.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then
                    proxyUrl = "HTTP://" & proxyUrl
                End If
                Dim proxy As New WebProxy(proxyUrl)

                ' Gestione dell'autenticazione
                If Len(m_proxy_user) > 0 AndAlso Len(m_proxy_pass) > 0 Then
                    proxy.Credentials = New NetworkCredential(m_proxy_user, m_proxy_pass)
                End If

                ' Imposta il proxy nell'handler
                handler.Proxy = proxy
                handler.UseProxy = True
            End If

            ' The True argument makes the client dispose the handler too, so one Using block
            ' releases both objects.
            Using client = New HttpClient(handler, True)
                ' The body is sent as form-urlencoded UTF-8. Callers encode each value with
                ' URLEncode first, because this line does not escape anything.
                Dim content = New StringContent(Parameters, Text.Encoding.UTF8, "application/x-www-form-urlencoded")
                ' Blocks the calling thread until the response arrives. Callers run it from UI
                ' code, so the window stops responding for the length of the request.
                Dim result = client.PostAsync(postURL, content).GetAwaiter().GetResult()
                ' The HttpStatusCode value is narrowed into Short, and that value is what every
                ' Select Case on EActivationStatus checks.
                Status = result.StatusCode
                response = result.Content.ReadAsStringAsync().GetAwaiter().GetResult()
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Revalidates the activation held by l against the server, copying its user data, version,
    ''' endpoint and product into this instance first. A validation failure shows a message and
    ''' returns Nothing. A 403 or a failed request clears the flag. Otherwise the result is
    ''' m_Activated as it already was, because this method does not run Check.
    ''' </summary>
    Friend Function ActivationAlwaysCheck(ByRef l As Class_WPActivation)
        On Error GoTo ER
        ' Test preliminari

        m_email = l.Email
        m_NameUser = l.NameUser
        m_version = l.version
        m_activationCode = l.ActivationCode
        mURL_Activation = l.url
        m_productID = CInt(l.productID)
        ' The key name is rebuilt because l may come from another instance with its own product
        ' ID.
        KEY_REG_NAME = "CGINEO" & CStr(m_productID)

        ' Email, activation code and version are checked in this order, and the first empty one
        ' stops the call before any request is sent.
        If Len(Trim(m_email)) = 0 Then
            MsgBox(Res_Email_NonValida, MsgBoxStyle.Information)
            Exit Function
        End If

        If Len(Trim(m_activationCode)) = 0 Then
            MsgBox(Res_ActiovationCode_NonValido, MsgBoxStyle.Information)
            Exit Function
        End If
        If Len(Trim(m_version)) = 0 Then
            MsgBox(Res_Versione_NonValida, MsgBoxStyle.Information)
            Exit Function
        End If

        Dim postData As String
        Dim Status As Short
        Dim strrisp As String
        Dim strresult As String
        Dim strmessage As String
        ' Builds an urlencoded form body, for example
        ' "emailUser=a%40b.it&ActivationCode=...&version=2%2E1%2E0". The dots are encoded because
        ' URLEncode keeps only letters and digits.
        postData = "emailUser=" & URLEncode(m_email)
        postData = postData & "&ActivationCode=" & URLEncode(m_activationCode)
        postData = postData & "&version=" & URLEncode(m_version)

        strrisp = ""
        strresult = ""
        strmessage = ""

        If SendPOSTRequest(mURL_Activation, postData, Status, strrisp) = True Then

            ' Called both before and after parsing. This first call saves the user fields and
            ' today's date even if parsing later fails. The second call, after ActivationParse,
            ' saves the expiration and duration the server returned.
            SalvaDatiAttivazione()

            ' Builds a readable trace of the request, status, raw response and parsed fields,
            ' which the Tracing property exposes. It includes the email and activation code
            ' exactly as they were sent.
            m_Tracing = "**TRACING LAST ACTIVATION **" & vbNewLine

            m_Tracing = m_Tracing & "Post URL = " & mURL_Activation & vbNewLine & postData & vbNewLine & CStr(Status) & vbNewLine & strrisp & vbNewLine

            ' The server's expiration and duration are written by reference straight into the
            ' instance fields that SalvaDatiAttivazione and SalvaRegistroVersioneAttuale save.
            ActivationParse(strrisp, strresult, strmessage, m_expirationDate_a, m_duration)
            m_Tracing = m_Tracing & vbNewLine
            m_Tracing = m_Tracing & "strresult = " & strresult & vbNewLine & "strmessage = " & strmessage & vbNewLine & "** END TRACING **" & CStr(Status)


            m_WebResult = strresult
            m_WebMessage = strmessage

            Select Case Status
                ' A 200 writes the encoded key, built from version, drive serial, expiration and
                ' duration, which Check later decodes to decide activation.
                Case EActivationStatus.E200
                    'registro con activation code e data di attivazione
                    SalvaRegistroVersioneAttuale()

                ' A 403 removes ACTIVATION/ACTIVATION_CODE, clears the flag, and shows the refusal
                ' text chosen from the server message. The form is pointed at l so that the
                ' message box owner is the right window.
                Case EActivationStatus.E403

                    _FRM_ACTIVATION.reg = l
                    DeleteSetting(KEY_REG_NAME, "ACTIVATION", "ACTIVATION_CODE")
                    m_Activated = False

                    MsgBoxOver(MessaggioAttivazioneNonAutorizzata(), MsgBoxStyle.ApplicationModal, My.Application.Info.Title)
                Case EActivationStatus.E400

                Case 401

                Case 402


                Case EActivationStatus.E404

                Case EActivationStatus.E409


            End Select
            Me.SalvaDatiAttivazione()


            ActivationAlwaysCheck = m_Activated

            Exit Function
        Else
            ' No response at all is treated as not activated: the stored activation code value is
            ' removed and False is returned.
            DeleteSetting(KEY_REG_NAME, "ACTIVATION", "ACTIVATION_CODE")
            m_Activated = False
            ActivationAlwaysCheck = m_Activated
            Exit Function
        End If

        Exit Function
' Any runtime error is shown to the user, and Resume Next continues with the statement after the
' one that failed.
ER:
        MsgBox(Err.Description, MsgBoxStyle.Information)
        Resume Next
    End Function


    ''' <summary>
    ''' The user-driven activation from the activation form. It asks for confirmation when already
    ''' activated, validates the inputs, and posts the same body as ActivationAlwaysCheck. After a
    ''' response it shows the result, saves the data, and runs Check to recompute m_Activated. A
    ''' failed request shows nothing. The function never assigns its own return value.
    ''' </summary>
    Friend Function Activate()
        On Error GoTo ER
        If m_Activated Then
            If MsgBox(Res_Riattivazione, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Function
            End If
        End If
        If Len(Trim(m_email)) = 0 Then
            MsgBox(Res_Email_NonValida, MsgBoxStyle.Information)
            Exit Function
        End If

        If Len(Trim(m_activationCode)) = 0 Then
            MsgBox(Res_ActiovationCode_NonValido, MsgBoxStyle.Information)
            Exit Function
        End If
        If Len(Trim(m_version)) = 0 Then
            MsgBox(Res_Versione_NonValida, MsgBoxStyle.Information)
            Exit Function
        End If

        Dim postData As String
        Dim Status As Short
        Dim strrisp As String
        Dim strresult As String
        Dim strmessage As String
        postData = "emailUser=" & URLEncode(m_email)
        postData = postData & "&ActivationCode=" & URLEncode(m_activationCode)
        postData = postData & "&version=" & URLEncode(m_version)

        strrisp = ""
        strresult = ""
        strmessage = ""



        If SendPOSTRequest(mURL_Activation, postData, Status, strrisp) = True Then

            SalvaDatiAttivazione()

            m_Tracing = "**TRACING LAST ACTIVATION **" & vbNewLine

            m_Tracing = m_Tracing & "Post URL = " & mURL_Activation & vbNewLine & postData & vbNewLine & CStr(Status) & vbNewLine & strrisp & vbNewLine

            ActivationParse(strrisp, strresult, strmessage, m_expirationDate_a, m_duration)
            m_Tracing = m_Tracing & vbNewLine
            m_Tracing = m_Tracing & "strresult = " & strresult & vbNewLine & "strmessage = " & strmessage & vbNewLine & "** END TRACING **" & CStr(Status)


            m_WebResult = strresult
            m_WebMessage = strmessage
            ' Shown only when the server returned a positive duration, so the form displays the
            ' duration and the expiration the response supplied.
            If m_duration > 0 Then
                _FRM_ACTIVATION.LblLicensekey.Text = Lr(15, "license Start Date :") & " " & CStr(m_duration) & " " & CStr(m_expirationDate_a)

            End If
            Select Case Status
                Case EActivationStatus.E200
                    'registro con activation code e data di attivazione
                    SalvaRegistroVersioneAttuale()

                Case EActivationStatus.E400

                Case 401

                Case 402


                Case EActivationStatus.E403
                Case EActivationStatus.E404

                Case EActivationStatus.E409


            End Select
            ' A 403 gets the more specific text built from the server message, and every other
            ' status gets the generic description. For 401, 402 or an unlisted code that
            ' description is empty.
            If Status = EActivationStatus.E403 Then
                MsgBoxOver(MessaggioAttivazioneNonAutorizzata(), MsgBoxStyle.ApplicationModal, My.Application.Info.Title)
            Else
                Dim ss As String = getActivationStatusDescription(Status)
                MsgBoxOver(ss, MsgBoxStyle.ApplicationModal, My.Application.Info.Title)
            End If


            Me.SalvaDatiAttivazione()
            ' Check reads back the key SalvaRegistroVersioneAttuale just wrote for a 200, so
            ' m_Activated reflects this activation when the method returns.
            Check()
        End If

        Exit Function
ER:
        MsgBox(Err.Description, MsgBoxStyle.Information)
        Resume Next
    End Function


    ''' <summary>
    ''' Tells whether the activation code carries an expiration date. Old-format codes, codes whose
    ''' date does not parse, and any exception all leave DataScadenzalicenza as Nothing and return
    ''' False. Check calls this on every run and expires the activation when the returned date has
    ''' passed.
    ''' </summary>
    Public Function LicenzaTempo() As Boolean
        Dim cc As New WCGS_Codes

        Try
            If cc.IsOldKeyFormat(m_activationCode) Then
                DataScadenzalicenza = Nothing
                Return False
            End If

            Dim info = cc.ValidateLicenseKeyEx(m_activationCode)

            ' PasswordEncry is filled from the validation result before the date is checked, so it
            ' stays set even when the method later returns False.
            PasswordEncry = info.Info
            Dim dtTmp As String
            dtTmp = info.Date
            Dim dtLicensed As Date = Nothing
            ' TryParse only tests the text. The property is then set from info.Date, so the stored
            ' value comes from the validation result itself.
            If Date.TryParse(dtTmp, dtLicensed) Then
                DataScadenzalicenza = info.Date
                Return True
            End If
            DataScadenzalicenza = Nothing


            Return False
        Catch ex As Exception
            DataScadenzalicenza = Nothing
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Writes the REG values that Init reads back at the next start. Dates are stored with CStr,
    ''' which depends on the culture, so a later CDate under another culture may misread them.
    ''' </summary>
    Friend Sub SalvaDatiAttivazione()

        SaveSetting(KEY_REG_NAME, "REG", "emailUser", m_email)
        SaveSetting(KEY_REG_NAME, "REG", "ActiviationKeyri", CStr(m_productID))
        SaveSetting(KEY_REG_NAME, "REG", "ActivationCode", m_activationCode)
        SaveSetting(KEY_REG_NAME, "REG", "NameUser", m_NameUser)
        SaveSetting(KEY_REG_NAME, "REG", "activationDate", CStr(Today))


        SaveSetting(KEY_REG_NAME, "REG", "expirationDate", CStr(m_expirationDate_a))
        SaveSetting(KEY_REG_NAME, "REG", "duration", CStr(m_duration))


    End Sub

    ''' <summary>
    '''     
    ''' </summary>
    ''' <param name="JSONresponse"></param> 
    ''' <param name="result"></param> 
    ''' <param name="message"></param> 
    ''' <param name="Duration"></param> 
    ''' <param name="expiration_date"></param>    
    Private Sub ActivationParse(ByRef JSONresponse As String, ByRef result As String, ByRef message As String, ByRef expiration_date As Date, ByRef Duration As Short)

        ' Expects a top-level JSON object, which parse returns as a Hashtable. A top-level array
        ' or an unparsable response makes the cast or the loop fail with no local handler, so the
        ' error goes to the caller's On Error. Keys not listed are ignored, and a key that is
        ' absent leaves its ByRef argument as it was.
        Dim o As Object
        Dim entry As DictionaryEntry

        Dim dict2 As New Hashtable

        o = parse(JSONresponse)

        dict2 = CType(o, Hashtable)

        For Each entry In dict2
            Select Case entry.Key
                Case "result"
                    result = CStr(entry.Value)
                Case "message"
                    message = CStr(entry.Value)
                Case "expiration_date"
                    ' Assigned through implicit conversion, so a value that cannot become a Date
                    ' or a Short raises an error in the caller.
                    expiration_date = entry.Value
                Case "duration"
                    Duration = entry.Value
            End Select
        Next


        Exit Sub

    End Sub
    ''' <summary>
    '''    
    ''' </summary>
    ''' <param name="JSONresponse"></param> 
    ''' <param name="result"></param> 
    ''' <param name="lastest_version"></param> 
    ''' <param name="lastest_available_version"></param> 
    ''' <param name="download_url"></param>    
    Private Sub CheckUpdateParse(ByRef JSONresponse As String, ByRef result As String, ByRef lastest_version As String, ByRef lastest_available_version As String, ByRef download_url As String)

        ' Any failure jumps to ER, which just exits. Outputs filled before the error keep their
        ' values, and the rest stay as the caller set them.
        On Error GoTo ER

        Dim entry As DictionaryEntry

        Dim dict2 As Hashtable
        Dim te As IDictionaryEnumerator

        Dim o As Object
        o = parse(JSONresponse)
        dict2 = CType(o, Hashtable)

        te = dict2.GetEnumerator()


        Do While te.MoveNext()
            entry = te.Current

            Select Case entry.Key
                Case "expiration_date"
                    result = CStr(entry.Value)
                    ' The service sends epoch seconds, which are converted to OLE days and added
                    ' to the epoch's OLE date. For example, 86400 becomes one day after the epoch
                    ' and 172800 two days after.
                    m_expirationDate = Date.FromOADate(CDbl(result) / 86400 + DateSerial(1970, 1, 1).ToOADate())
                Case "result"
                    result = CStr(entry.Value)
                Case "latest_version"
                    lastest_version = CStr(entry.Value)


                Case "latest_activable_version"
                    lastest_available_version = CStr(entry.Value)


                Case "array_of_available_upgrades"

                    ' A JSON null arrives as DBNull from parseNull and is skipped, leaving the
                    ' caller's empty link. A nested array would be a Collection, which CStr cannot
                    ' convert, so parsing stops there through ER.
                    If Not IsDBNull(entry.Value) Then
                        download_url = Trim(CStr(entry.Value))

                    End If


            End Select
        Loop



        Exit Sub

ER:


    End Sub

    ''' <summary>
    ''' Deactivates the activation code.
    ''' </summary>
    ''' <returns> The value.</returns>
    ''' <remarks></remarks>
    Function DeActivate() As Boolean
        ' Runs only when activated and when email and code are present. Otherwise it returns the
        ' default False without a request. A 200 or a 404 blanks the REG activation values and
        ' returns True, and other statuses return False. Each case shows the status text, rewrites
        ' user data, and runs Check.
        Dim IsVersionActivationUpdate As Boolean
        IsVersionActivationUpdate = False
        Dim postData As String


        Dim Status As Short
        Dim strrisp As String
        Dim strresult As String
        Dim strmessage As String

        If m_Activated = False Then Exit Function
        If Len(Trim(m_email)) = 0 Then Exit Function

        If Len(Trim(m_activationCode)) = 0 Then Exit Function
        postData = "emailUser=" & URLEncode(m_email)

        postData = postData & "&ActivationCode=" & URLEncode(m_activationCode)


        strrisp = ""
        strresult = ""
        strmessage = ""

        If SendPOSTRequest(mURL_Deactivation, postData, Status, strrisp) = True Then

            ' This parse writes the server's expiration into m_expirationDate, not
            ' m_expirationDate_a, so the activation expiration in memory is not changed by
            ' deactivation.
            ActivationParse(strrisp, strresult, strmessage, m_expirationDate, m_duration)


            m_WebResult = strresult
            m_WebMessage = strmessage

            Dim mgbscad As String = ""
            Select Case Status

                Case EActivationStatus.E200
                    CancellaRegistroVersioneAttuale()
                    ' This extra line is added after the status text in the message box, which is
                    ' why it is joined with Chr(13).
                    mgbscad = "Activation code was canceled and you can use it on another PC"


                    IsVersionActivationUpdate = True

                Case EActivationStatus.E400

                Case 401

                Case 402


                Case EActivationStatus.E403

                Case EActivationStatus.E404
                    CancellaRegistroVersioneAttuale()
                    IsVersionActivationUpdate = True

                Case EActivationStatus.E409

            End Select
            MsgBoxOver(getActivationStatusDescription(Status) & Chr(13) & mgbscad, MsgBoxStyle.ApplicationModal, My.Application.Info.Title)

            ' CancellaRegistroVersioneAttuale may have just blanked ActivationCode, so it is saved
            ' again from memory. The user's code stays available for a later reactivation.
            SaveSetting(KEY_REG_NAME, "REG", "emailUser", m_email)
            SaveSetting(KEY_REG_NAME, "REG", "ActiviationKeyri", CStr(m_productID))

            SaveSetting(KEY_REG_NAME, "REG", "ActivationCode", m_activationCode)
            Check()
            DeActivate = IsVersionActivationUpdate

        Else

            DeActivate = False


        End If

    End Function

    ''' <summary>
    '''    
    ''' </summary>
    ''' <returns> Object
    '''     
    ''' </returns>
    Function CheckUpdates() As Object
        ' Runs Check first, so the request depends on the current activation. Without an
        ' activation only the product ID is sent. With one, email and code are sent. A 200 updates
        ' the update flags, and a 404 for an activated copy blanks the stored activation. It
        ' returns 0 in every case.
        Dim Status As Short
        Dim postData As String

        Dim strrisp As String
        Dim strresult As String
        Dim strlastest_version As String
        Dim strlastest_available_version As String
        Dim strdownload_url As String
        Check()
        m_WebResult = ""
        If Not (m_Activated) Then
            postData = "productID=" & URLEncode(CStr(m_productID))
        Else
            postData = "emailUser=" & URLEncode(m_email)
            postData = postData & "&ActivationCode=" & URLEncode(m_activationCode)
            postData = postData & ""

        End If

        strrisp = ""
        strresult = ""
        strlastest_version = ""
        strlastest_available_version = ""
        strdownload_url = ""

        If SendPOSTRequest(mURL_Updates, postData, Status, strrisp) = True Then
            ' Only responses shorter than 500 characters are parsed. Longer ones leave the
            ' version, link and result strings empty, and those empty strings are then passed to
            ' CheckUpdateCore on a 200.
            If Len(strrisp) < 500 Then
                CheckUpdateParse(strrisp, strresult, strlastest_version, strlastest_available_version, strdownload_url)

                m_WebResult = strresult
            End If

            ' The update service's expiration replaces the local one only when it is later and
            ' after a fixed cutoff date. Then the encoded key is rewritten, so Check sees the
            ' extended date.
            If m_expirationDate > m_expirationDate_a Then
                If m_expirationDate > #1/1/2020# Then
                    m_expirationDate_a = m_expirationDate
                    SalvaRegistroVersioneAttuale()
                End If

            End If


            Select Case Status
                Case EActivationStatus.E400

                Case 401

                Case 402


                Case EActivationStatus.E403

                Case EActivationStatus.E409

                Case EActivationStatus.E200
                    CheckUpdateCore(strrisp, strlastest_version, strlastest_available_version, strdownload_url)

                Case EActivationStatus.E404
                    If m_Activated = True Then CancellaRegistroVersioneAttuale()
            End Select
        Else
            ' cannot conect to Internet
        End If

        Return 0

    End Function

    Private Sub CheckUpdateCore(ByRef result As String, ByRef lastest_version As String, ByRef lastest_activable_version As String, ByRef download_url As String)
        Dim l() As String = Split(m_version.Split("+"c)(0), ".", , vbBinaryCompare)
        Dim l_lastest_version() As String = Split(lastest_version.Split("+"c)(0), ".", , vbBinaryCompare)

        Dim l_lastest_activable_version() As String = Split(lastest_activable_version.Split("+"c)(0), ".", , vbBinaryCompare)

        ' The result flags and the link are reset before each comparison, so a previous check's
        ' result cannot carry over.
        m_canUpdate = False
        m_updateAvailable = False
        m_updateLinkExe = ""

        ' Only an activated copy records the activable version and can be allowed to update. The
        ' download link is exposed only when the permission test below passes.
        If m_Activated Then
            m_activableVersion = lastest_activable_version

            If CShort(l_lastest_version(0)) > CShort(l(0)) Then
                m_updateAvailable = True
                m_updateVersion = lastest_version
            ElseIf CShort(l_lastest_version(1)) > CShort(l(1)) Then
                m_updateAvailable = True
                m_updateVersion = lastest_version
            ElseIf CShort(l_lastest_version(2)) > CShort(l(2)) Then
                m_updateAvailable = True
                m_updateVersion = lastest_version
            ElseIf CShort(l_lastest_version(3)) > CShort(l(3)) Then
                m_updateAvailable = True
                m_updateVersion = lastest_version
                m_updateMinor = True
            End If

            If CShort(l_lastest_activable_version(0)) >= CShort(l(0)) Then
                m_canUpdate = True
                m_updateLinkExe = download_url
            ElseIf CShort(l_lastest_activable_version(1)) >= CShort(l(1)) Then
                m_canUpdate = True
                m_updateLinkExe = download_url
            ElseIf CShort(l_lastest_activable_version(2)) >= CShort(l(2)) Then
                m_canUpdate = True
                m_updateLinkExe = download_url
            ElseIf CShort(l_lastest_activable_version(3)) >= CShort(l(3)) Then
                m_canUpdate = True
                m_updateLinkExe = download_url
            End If

        Else
            ' Without an activation the link is always exposed but m_canUpdate stays False. Only
            ' m_updateAvailable and m_updateVersion change with the comparison.
            m_updateLinkExe = download_url
            m_updateVersion = m_version
            m_canUpdate = False
            m_updateAvailable = False

            If CShort(l_lastest_version(0)) > CShort(l(0)) Then
                m_updateAvailable = True
                m_updateVersion = lastest_version
            ElseIf CShort(l_lastest_version(1)) > CShort(l(1)) Then
                m_updateAvailable = True
                m_updateVersion = lastest_version
            ElseIf CShort(l_lastest_version(2)) > CShort(l(2)) Then
                m_updateAvailable = True
                m_updateVersion = lastest_version
            ElseIf CShort(l_lastest_version(3)) > CShort(l(3)) Then
                m_updateAvailable = True
                m_updateVersion = lastest_version
                m_updateMinor = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Works out m_Activated from the registry. It decodes the stored key into version, drive
    ''' serial, and optionally expiration and duration. The key is rejected when the password
    ''' setting is empty or equals a fixed literal, or when the serial matches neither drive. Then
    ''' the stored version is compared with the running one and a time-limited code is expired. When
    ''' the result is not activated, the trial countdown is refreshed.
    ''' </summary>
    Private Sub Check()
        Dim tempActivationKeyri As String
        Dim m_Activationkey As String
        Dim checkValue As String
        Dim ok As Boolean = False
        Dim d1 As Object
        Dim ss1 As String
        Dim ss2 As String

        Dim ct As New ClassTrial

        ' Only the first two version parts are needed here, and only for the trial lookup at the
        ' end.
        Dim v As Object = Split(m_version, ".", , vbBinaryCompare)
        Dim v1 As Short = CShort(v(0))
        Dim v2 As Short = CShort(v(1))


        ' GetSetting without a default returns an empty string when the value is missing, and that
        ' leads to the "no key" branches below.
        tempActivationKeyri = Trim(GetSetting(KEY_REG_NAME, "ACTIVATIONKEY", "ActivationKey"))
        '-------------------------------------------------------------
        '---------CERCO GLI ALTRI INDICATORI
        '-------------------------------------------------------------

        d1 = Split(Decript(tempActivationKeyri), "||")
        Dim d3 As Integer
        ' The number of "||" fields selects the layout. One field is just the version. None means
        ' no key. Two fields are version and serial. Four fields are version, serial, expiration
        ' and duration, the layout SalvaRegistroVersioneAttuale writes. Any other count keeps the
        ' raw registry text and a serial of zero.
        If UBound(d1) = 0 Then
            tempActivationKeyri = CStr(d1(0))
            d3 = 0
        ElseIf UBound(d1) = -1 Then
            tempActivationKeyri = ""
            d3 = 0
        ElseIf UBound(d1) = 1 Then
            tempActivationKeyri = CStr(d1(0))
            d3 = CInt(d1(1))
        ElseIf UBound(d1) = 3 Then 'REG_TIME
            Try
                ' An unreadable date is replaced by the current time, so the activation is then
                ' treated as starting now.
                m_expirationDate_a = CDate(d1(2))
            Catch ex As Exception
                m_expirationDate_a = Now()
            End Try

            ' Val reads leading digits and gives 0 for text that is not numeric, so a damaged
            ' duration never raises an error.
            m_duration = Val(d1(3))
            tempActivationKeyri = CStr(d1(0))
            d3 = CInt(d1(1))
        End If
        '--------------------
        ss1 = GetSetting(KEY_REG_NAME, "ACTIVATIONKEY", "password", "")

        ss2 = "W1bgw"

        ' Or evaluates both sides. Either an empty password setting or an exact binary match with
        ' the fixed literal in ss2 cancels the key.
        If Len(Trim(ss1)) = 0 Or StrComp(ss1, ss2, CompareMethod.Binary) = 0 Then
            tempActivationKeyri = ""
        End If
        ' Binds the key to this machine: it survives only when its serial equals the volume serial
        ' of the startup drive or of the system drive. hdSerial throws when the startup drive is
        ' not ready, and Check has no handler for that.
        If hdSerial() <> d3 AndAlso
                hdSerialSystem() <> d3 Then
            tempActivationKeyri = ""
        End If

        m_Activationkey = tempActivationKeyri
        checkValue = m_version

        ' A key that was empty from the start, or cleared by the checks above, means not
        ' activated.
        If Len(m_Activationkey) = 0 Then
            ok = False
        Else
            'Codice di attivazione

            Dim vd() As String = Split(m_Activationkey, ".", , vbBinaryCompare)
            Dim vc() As String = Split(checkValue, ".", , vbBinaryCompare)

            If CShort(vd(0)) < CShort(vc(0)) Then
                ok = False
            ElseIf CShort(vd(1)) < CShort(vc(1)) Then
                ok = False
            ElseIf CShort(vd(2)) < CShort(vc(2)) Then
                ok = False
            Else
                ok = True
            End If


        End If


        ' A time-limited code whose date has passed blanks the REG activation values and overrides
        ' any result above.
        If LicenzaTempo() Then
            If DataScadenzalicenza < Now Then
                CancellaRegistroVersioneAttuale()
                ok = False
            End If
        End If
        Dim tempPassword As String
        tempPassword = GetSetting(KEY_REG_NAME, "ACTIVATIONKEY", "password")

        m_Activated = ok

        ' The trial countdown is refreshed only when not activated. A failure in ClassTrial shows
        ' as zero days left, with no error.
        If m_Activated = False Then
            Try
                m_CountDown = ct.CercaGiorniRimasti(m_keyregsoft, m_daytrial, v1, v2)
            Catch ex2 As Exception
                m_CountDown = 0
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Replaces each digit with a fixed token and adds a random filler after every input character.
    ''' Characters that are not digits contribute only the filler. Because the filler is random,
    ''' encoding the same text twice usually gives different output.
    ''' </summary>
    Private Function Cript(ByRef vcode As String) As String


        Dim epos As Short
        Dim i As Short
        Dim c As String
        Dim sTmp As String
        epos = Len(vcode)
        sTmp = ""
        For i = 1 To epos
            c = Mid$(vcode, i, 1)
            Select Case c
                Case "1"
                    sTmp = sTmp & "6-1*0"
                Case "2"
                    sTmp = sTmp & "78&+%%-"
                Case "3"
                    sTmp = sTmp & "l$*e"
                Case "4"
                    sTmp = sTmp & "@1+"
                Case "5"
                    sTmp = sTmp & "4-"
                Case "6"
                    sTmp = sTmp & "3+4"
                Case "7"
                    sTmp = sTmp & "22$+3"
                Case "8"
                    sTmp = sTmp & "x+3"
                Case "9"
                    sTmp = sTmp & "1¨"
                Case "0"
                    sTmp = sTmp & "9=3"
            End Select
            sTmp = sTmp & GetRandomVoidChar()
        Next i
        Cript = sTmp

    End Function


    ''' <summary>
    ''' Reads the encoded text one character at a time up to the next-to-last character and compares
    ''' each one against the token table. The last character is never examined.
    ''' </summary>
    Private Function Decript(ByRef vcode As String) As String

        Dim epos As Short
        Dim i As Short
        Dim c As String
        Dim sTmp As String

        epos = Len(vcode)

        sTmp = ""
        For i = 1 To epos - 1
            c = Mid$(vcode, i, 1)
            Select Case c
                Case "6-1*0"
                    sTmp = sTmp & "1"
                Case "78&+%%-"
                    sTmp = sTmp & "2"
                Case "l$*e"
                    sTmp = sTmp & "3"
                Case "@1+"
                    sTmp = sTmp & "4"
                Case "4-"
                    sTmp = sTmp & "5"
                Case "x+3"
                    sTmp = sTmp & "8"
                Case "22$+3"
                    sTmp = sTmp & "7"
                Case "9=3"
                    sTmp = sTmp & "0"

                Case "1¨"
                    sTmp = sTmp & "9"
                Case "3+4"
                    sTmp = sTmp & "6"

            End Select
        Next i
        Decript = sTmp
    End Function

    Private Function GetRandomVoidChar() As String
        Dim pk As Short
        ' Rnd is in [0,1), so pk is always between 1 and 15. Cases 7 and 15 have no body and
        ' return the empty string set just below.
        pk = Int((15 * Rnd) + 1)
        GetRandomVoidChar = ""
        Select Case pk
            Case 1
                GetRandomVoidChar = "NN_1_"

            Case 2
                GetRandomVoidChar = "ZNN_skg_NN"
            Case 3
                GetRandomVoidChar = "FN_a_NN"
            Case 4
                GetRandomVoidChar = "@1"
            Case 5
                GetRandomVoidChar = "4-"
            Case 6
                GetRandomVoidChar = "f"
            Case 8
                GetRandomVoidChar = "jlf"
            Case 9
                GetRandomVoidChar = "asja"
            Case 10
                GetRandomVoidChar = "NNlasjdjd"

            Case 11
                GetRandomVoidChar = "NN_ffk_NN"

            Case 12
                GetRandomVoidChar = "NN_ggkf_NN"
            Case 13
                GetRandomVoidChar = "NN_kfkt_NN"
            Case 14
                GetRandomVoidChar = "NN_qarwe_NN"
            Case 7

            Case 15

            Case Else
                GetRandomVoidChar = "_"

        End Select
    End Function

    ''' <summary>
    ''' Prompts for a serial, removes spaces, transforms it with DecriptEmergency, and splits it on
    ''' "||". The first field must equal the product ID. The second field is encoded with Cript and
    ''' stored as REG/assembly before Check runs. An empty entry returns at once, and any error
    ''' shows a generic message and resumes.
    ''' </summary>
    Public Sub ActivationAssembly()
        Dim serial As String

        On Error GoTo ER


        serial = InputBox("Enter the product serial and activation kyes", m_Productname)
        serial = Replace(serial, " ", "")

        If Len(Trim(serial)) = 0 Then Exit Sub


        serial = DecriptEmergency(serial)


        Dim arrV() As String = Split(serial, "||", , CompareMethod.Binary)

        ' A serial for another product ends the method without saving anything. A non-numeric
        ' first field raises an error and goes to ER.
        If m_productID <> CShort(arrV(0)) Then
            Exit Sub
        End If

        Dim User As String = Cript(arrV(1))
        SaveSetting(KEY_REG_NAME, "REG", "assembly", User)
        Check()

        Exit Sub
ER:
        Module_Utility.MsgBox("Error. Contract the assistence.", MsgBoxStyle.Information)
        Resume Next
    End Sub

    ''' <summary>
    ''' Replaces each digit of the input with a token from a table that differs from Cript's, and
    ''' drops characters that are not digits. Unlike Cript it adds no random filler, so the same
    ''' input always gives the same output.
    ''' </summary>
    Private Function DecriptEmergency(ByRef vcode As String) As String

        Dim epos As Short
        Dim i As Short
        Dim c As String
        Dim sTmp As String

        epos = Len(vcode)

        sTmp = ""
        For i = 1 To epos
            c = Mid$(vcode, i, 1)
            Select Case c
                Case "1"
                    sTmp = sTmp & "6-1*0"
                Case "2"
                    sTmp = sTmp & "78&+%%-"
                Case "3"
                    sTmp = sTmp & "l$*e"
                Case "4"
                    sTmp = sTmp & "@1+"
                Case "5"
                    sTmp = sTmp & "4-"
                Case "6"
                    sTmp = sTmp & "f"
                Case "7"
                    sTmp = sTmp & "jlf"
                Case "8"
                    sTmp = sTmp & "asja"
                Case "9"
                    sTmp = sTmp & "fg"
                Case "0"
                    sTmp = sTmp & "fft"


            End Select
        Next i
        DecriptEmergency = sTmp
    End Function

    ''' <summary>
    '''     Delete information of activation in registry.
    ''' </summary>
    Private Sub CancellaRegistroVersioneAttuale()
        ' The three REG values are overwritten with empty strings, not deleted. The encoded
        ' ACTIVATIONKEY entry that Check decodes is left as it is.
        SaveSetting(KEY_REG_NAME, "REG", "expirationDate", "")
        SaveSetting(KEY_REG_NAME, "REG", "activationDate", "")
        SaveSetting(KEY_REG_NAME, "REG", "ActivationCode", "")
    End Sub


    ''' <summary>
    ''' Keeps ASCII letters and digits and writes every other character as "%" plus Hex of its code.
    ''' For example, "a@b" becomes "a%40b" and a space becomes "%20". Asc returns the ANSI code, so
    ''' non-ASCII characters follow the system code page, not UTF-8.
    ''' </summary>
    Private Function URLEncode(ByVal Str_Renamed As String) As String
        Dim p As Short
        Dim i As Short
        Dim k As Integer

        p = Len(Str_Renamed)
        URLEncode = ""
        For i = 1 To p
            k = Asc(Mid(Str_Renamed, i, 1))
            If ((k < 48) Or (k > 57)) And ((k < 65) Or (k > 90)) And ((k < 97) Or (k > 122)) Then
                URLEncode = URLEncode & "%" & Hex(k)
            Else
                URLEncode = URLEncode & Chr(k)
            End If
        Next i

    End Function

    ''' <summary>
    ''' Turns "%XX" back into a character, so "a%41" gives "aA". When the two characters after "%"
    ''' are not hex, the sequence is dropped. The counter is advanced inside the For loop to skip
    ''' the two hex digits. A "+" is kept as is.
    ''' </summary>
    Public Function UrlDecode(Str_Renamed As String) As String
        Dim p As Short
        Dim i As Short
        Dim c As String
        Dim t As String

        p = Len(Str_Renamed)
        UrlDecode = ""
        For i = 1 To p
            c = Mid(Str_Renamed, i, 1)
            If c = "%" Then
                t = "&h" & Mid(Str_Renamed, i + 1, 2)
                If IsNumeric(t) Then
                    c = Chr(Int(CDbl(t)))
                Else
                    c = ""
                End If
                i = i + 2
            End If
            UrlDecode = UrlDecode & c

        Next i
    End Function


    'Vbcrlf crlf -> Lf
    Private Function FormatLineEndings(ByVal Str_Renamed As String) As String

        FormatLineEndings = ""
        Dim sc As String = ""
        Dim rValue As String = ""
        Dim pre As String = ""
        Dim esame As String = ""
        Dim s As String

        Dim i As Integer


        For i = 1 To Len(Str_Renamed)
            sc = pre
            pre = Mid$(Str_Renamed, i, 1)
            If (esame <> vbNullString) And (pre <> esame) Then
                pre = pre & esame
                esame = ""
            ElseIf pre = vbCr Then
                If sc <> vbLf Then
                    pre = vbLf
                End If
                esame = ""
            ElseIf pre = vbLf Then
                esame = vbCr
            End If
            rValue = rValue & pre
        Next

        s = rValue

        FormatLineEndings = s

    End Function

    ''' <summary>
    ''' Uses the activation form as the owner when its window exists and is not disposed, so the box
    ''' appears over that form. Otherwise it shows without an owner. If showing fails, a minimal box
    ''' is tried, and a second failure is swallowed so callers never see an exception.
    ''' </summary>
    Public Sub MsgBoxOver(ByRef Prompt As String, ByRef Btn As MsgBoxStyle, ByRef Title As String)

        'Try to use owner window to center the message box
        'to show at top of all windows and not block other application
        Try
            If _FRM_ACTIVATION IsNot Nothing AndAlso _FRM_ACTIVATION.IsHandleCreated AndAlso Not _FRM_ACTIVATION.IsDisposed Then

                MessageBox.Show(_FRM_ACTIVATION, Prompt, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                MessageBox.Show(Prompt, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch
            Try
                MessageBox.Show(Prompt, Title)
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Returns the error text the last parse left behind. It is empty after a clean parse.
    ''' </summary>
    Private Function GetParserErrors() As String
        Return psErrors
    End Function

    Private Function ClearParserErrors() As String
        Return ""
    End Function

    ''' <summary>
    ''' Entry point of the JSON reader. The index is 1-based to match Mid. Leading blanks and
    ''' comments are skipped, and the first real character selects object or array. Anything else
    ''' records an error and returns Nothing, and runtime errors also end with Nothing through
    ''' ParseError.
    ''' </summary>
    Private Function parse(ByRef Str_Renamed As String) As Object
        Dim index As Integer
        index = 1

        psErrors = ""
        On Error GoTo ParseError

        skipChar(Str_Renamed, index)

        Select Case Mid$(Str_Renamed, index, 1)
            Case "{"
                parse = parseObject(Str_Renamed, index)
            Case "["
                parse = ParseArray(Str_Renamed, index)
            Case Else
                psErrors = "Invalid JSON: " & vbCrLf
        End Select

        Exit Function

ParseError:

    End Function

    '------------------------------------------------------------------------
    ' parseObject - Parses a section of the passed string in JSON format into
    ' a VB collection.
    '------------------------------------------------------------------------
    Private Function parseObject(ByRef Str_Renamed As String, ByRef index As Integer) As Hashtable
        ' Reads key/value pairs until "}" or the end of the text. Commas between pairs are
        ' skipped. A missing closing brace is recorded in psErrors, and the pairs read so far are
        ' returned.
        Dim sKey As String
        Dim coll As New Hashtable

        skipChar(Str_Renamed, index)

        If Mid(Str_Renamed, index, 1) <> "{" Then
            psErrors = psErrors & "Invalid Object at position " & CStr(index) & " : " &
                Mid$(Str_Renamed, index) & vbCrLf
        Else

            index = index + 1
            Do
                skipChar(Str_Renamed, index)
                If "}" = Mid(Str_Renamed, index, 1) Then
                    index = index + 1
                    parseObject = coll
                    Exit Function
                ElseIf "," = Mid(Str_Renamed, index, 1) Then
                    index = index + 1
                    skipChar(Str_Renamed, index)
                ElseIf index > Len(Str_Renamed) Then
                    psErrors = psErrors & "Missing '}': " & Right$(Str_Renamed, 20) & vbCrLf
                    parseObject = coll
                    Exit Function
                End If

                sKey = parseKey(Str_Renamed, index)

                ' From here on errors do not stop the method. The loop condition tests Err.Number,
                ' so the first failure ends the loop and its description is added to psErrors. For
                ' example, a duplicate key makes Hashtable.Add fail, and only the pairs before it
                ' are kept.
                On Error Resume Next

                coll.Add(sKey, parseValue(Str_Renamed, index))

            Loop While Err.Number = 0
            psErrors = psErrors & Err.Description & " : " & sKey & vbCrLf

        End If
        parseObject = coll
    End Function

    ''' <summary>
    ''' Same loop as parseObject but without keys. Values go into a VB Collection, whose items are
    ''' numbered from 1.
    ''' </summary>
    Private Function ParseArray(ByRef Str_Renamed As String, ByRef index As Integer) As Collection
        Dim coll As New Collection

        skipChar(Str_Renamed, index)
        If Mid(Str_Renamed, index, 1) <> "[" Then
            psErrors = psErrors & "Invalid Array at position " &
                CStr(index) & " : " & Mid$(Str_Renamed, index, 20) & vbCrLf
        Else
            index = index + 1

            Do
                skipChar(Str_Renamed, index)
                If "]" = Mid(Str_Renamed, index, 1) Then
                    index = index + 1
                    ParseArray = coll
                    Exit Function
                ElseIf "," = Mid(Str_Renamed, index, 1) Then
                    index = index + 1
                    skipChar(Str_Renamed, index)
                ElseIf index > Len(Str_Renamed) Then
                    psErrors = psErrors & "Missing ']': " & Right$(Str_Renamed, 20) & vbCrLf
                    ParseArray = coll
                    Exit Function
                End If

                On Error Resume Next
                coll.Add(parseValue(Str_Renamed, index))

            Loop While Err.Number = 0
            psErrors = psErrors & Err.Description & " : " & Mid$(Str_Renamed, index, 20) & vbCrLf
        End If
        ParseArray = coll
    End Function

    ''' <summary>
    ''' Chooses the reader from the first character after blanks. Anything that is not an object,
    ''' array, string, boolean or null is handed to parseNumber.
    ''' </summary>
    Private Function parseValue(ByRef Str_Renamed As String, ByRef index As Integer)
        skipChar(Str_Renamed, index)
        Select Case Mid$(Str_Renamed, index, 1)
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
        Dim c As String
        Dim ss As System.Text.StringBuilder
        Dim t As String
        Dim mark As String

        ss = New System.Text.StringBuilder()

        skipChar(Str_Renamed, index)
        mark = Mid(Str_Renamed, index, 1)
        index = index + 1

        Do While index > 0 And index <= Len(Str_Renamed)
            c = Mid(Str_Renamed, index, 1)
            Select Case c
                Case "\"
                    index = index + 1
                    c = Mid$(Str_Renamed, index, 1)
                    Select Case c

                        Case "'", """", "/", "\"
                            ss.Append(c)
                            index = index + 1
                        Case "b"
                            ss.Append(vbBack)
                            index = index + 1
                        Case "f"
                            ss.Append(Chr(12))
                            index = index + 1
                        Case "n"
                            ss.Append(vbLf)
                            index = index + 1
                        Case "r"
                            ss.Append(vbCr)
                            index = index + 1
                        Case "t"
                            ss.Append(vbTab)
                            index = index + 1
                        Case "u"
                            index = index + 1
                            t = Mid$(Str_Renamed, index, 4)
                            ss.Append(ChrW(Val("&h" & t)))
                            index = index + 4
                    End Select
                Case mark
                    index = index + 1
                    parseString = ss.ToString()
                    ss = Nothing
                    Exit Function
                Case Else
                    ss.Append(c)
                    index = index + 1
            End Select
        Loop

        parseString = ss.ToString()
        ss = Nothing
    End Function

    ''' <summary>
    ''' Collects characters from the number set behind a leading "0" and converts them with CDec at
    ''' the first other character. For example, "42," becomes "042" and then the decimal 42.
    ''' </summary>
    Private Function parseNumber(ByRef Str_Renamed As String, ByRef index As Integer)
        Dim t As String
        t = "0"
        parseNumber = 0
        skipChar(Str_Renamed, index)

        Do While index > 0 And index <= Len(Str_Renamed)
            Dim c As String = Mid$(Str_Renamed, index, 1)
            If InStr("+-0123456789.eE", c) Then
                t = t & c
                index = index + 1
            Else
                parseNumber = CDec(t)
                Exit Do
            End If
        Loop
    End Function


    ''' <summary>
    ''' Matches only the lowercase literals. Anything else is recorded in psErrors and returns False
    ''' without moving the index.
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
            psErrors = psErrors & "Invalid Boolean at position " &
                CStr(index) & " : " & Mid$(Str_Renamed, index) & vbCrLf
        End If

    End Function

    ''' <summary>
    ''' JSON null becomes DBNull, which callers test with IsDBNull. An invalid literal records an
    ''' error and returns an empty string.
    ''' </summary>
    Private Function parseNull(ByRef Str_Renamed As String, ByRef index As Integer)
        parseNull = ""
        skipChar(Str_Renamed, index)

        If Mid(Str_Renamed, index, 4) = "null" Then
            parseNull = DBNull.Value
            index = index + 4
        Else
            psErrors = psErrors & "Invalid null value at position " &
                CStr(index) & " : " & Mid$(Str_Renamed, index) & vbCrLf
        End If


    End Function

    ''' <summary>
    ''' Reads a key, quoted with either quote mark or bare. A quote toggles the quoted state. After
    ''' a closing quote the next character must be ":", otherwise an error is recorded. The key ends
    ''' at a ":" read outside quotes, and that colon is consumed.
    ''' </summary>
    Private Function parseKey(ByRef Str_Renamed As String, ByRef index As Integer) As String
        Dim dquote As Boolean
        Dim squote As Boolean
        Dim c As String
        Dim wc As String

        skipChar(Str_Renamed, index)
        wc = ""


        Do While index > 0 And index <= Len(Str_Renamed)
            c = Mid(Str_Renamed, index, 1)
            Select Case c
                Case "'"
                    squote = Not squote
                    index = index + 1
                    If Not squote Then

                        skipChar(Str_Renamed, index)
                        If Mid$(Str_Renamed, index, 1) <> ":" Then
                            psErrors = psErrors & "Invalid Key at position " &
                                CStr(index) & " - no ':' after key " & wc & vbCrLf
                            parseKey = wc
                            Exit Function
                        End If
                    End If
                Case """"
                    dquote = Not dquote
                    index = index + 1
                    If Not dquote Then

                        skipChar(Str_Renamed, index)
                        If Mid$(Str_Renamed, index, 1) <> ":" Then
                            psErrors = psErrors & "Invalid Key at position " &
                                CStr(index) & " - no ':' after key " & wc & vbCrLf
                            parseKey = wc
                            Exit Function
                        End If
                    End If
                Case ":"
                    index = index + 1
                    If Not dquote And Not squote Then
                        parseKey = wc
                        Exit Function
                    End If
                    wc = wc & c
                Case Else
                    If InStr("+-.0123456789Ee", c) = 0 Then
                        wc = wc & c
                    End If
                    index = index + 1
            End Select
        Loop

        parseKey = wc
    End Function

    ''' <summary>
    '''     Scanning the text.
    ''' </summary>
    ''' <param name="Str_Renamed"></param> 
    ''' <param name="index">.</param>
    Private Sub skipChar(ByRef Str_Renamed As String, ByRef index As Integer)
        Dim bComment As Boolean
        Dim bStartComment As Boolean
        Dim bLongComment As Boolean

        Do While index > 0 And index <= Len(Str_Renamed)
            Select Case Mid(Str_Renamed, index, 1)
                Case vbCr, vbLf
                    If Not bLongComment Then
                        bStartComment = False
                        bComment = False
                    End If
                Case vbTab, " ", "(", ")"

                Case "/"
                    If Not bLongComment Then
                        If bStartComment Then
                            bStartComment = False
                            bComment = True
                        Else
                            bStartComment = True
                            bComment = False
                            bLongComment = False
                        End If
                    Else
                        If bStartComment Then
                            bLongComment = False
                            bStartComment = False
                            bComment = False
                        End If
                    End If
                Case "*"
                    If bStartComment Then
                        bStartComment = False
                        bComment = True
                        bLongComment = True
                    Else
                        bStartComment = True
                    End If
                Case Else
                    If Not bComment Then
                        Exit Do
                    End If
            End Select
            index = index + 1
        Loop

    End Sub
    '------------------------------------------------------------------------
    ' toString Renamed- Converts a Variable to a JSON string.
    '------------------------------------------------------------------------
    Private Function toString_Renamed(ByRef obj As Object) As String
        Dim ss As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim s As String


        Dim mark As String
        mark = ""

        Dim first As Boolean
        Dim num As Integer
        Dim item As String
        Dim Keyr As String
        Select Case VarType(obj)
            Case VariantType.Null
                ss.Append("null")
            Case VariantType.Date
                ss.Append("""" & CStr(obj) & """")
            Case VariantType.String
                ' Strings are escaped by Encode before they are quoted.
                ss.Append("""" & Encode(obj) & """")
            Case VariantType.Object
                ' JSON Object
                first = True
                If TypeName(obj) = "Hashtable" Then
                    ss.Append("{")
                    s = obj.Keys
                    For num = 0 To obj.Count - 1
                        If first Then
                            first = False
                        Else
                            ss.Append(",")
                        End If
                        Keyr = s(num)
                        ss.Append("""" & Keyr & """:" & toString_Renamed(obj.Item(Keyr)))
                    Next
                    ss.Append("}")
                ElseIf TypeName(obj) = "Array" Then
                    ss.Append("JSON Array")
                    For Each item In obj
                        If first Then
                            first = False
                        Else
                            ss.Append(",")
                        End If
                        ss.Append(toString_Renamed(item))
                    Next
                    ss.Append("]")
                End If
            'JSON boolean
            Case VariantType.Boolean
                If obj Then
                    ss.Append("true")
                Else
                    ss.Append("false")
                End If
            Case VariantType.Array, VariantType.Array + VariantType.Object
                ss.Append(multiArray(obj, 1, "", mark))
            Case Else
                ss.Append(Replace(obj, ",", "\u002c"))
        End Select
        toString_Renamed = ss.ToString()
        ss = Nothing

    End Function

    Private Function Encode(ByRef Str_Renamed As Object) As String
        Dim ss As System.Text.StringBuilder
        Dim i As Integer
        Dim s As String
        Dim c As Object

        Dim bOK As Boolean
        c = New Object() {34, 92, 47, 8, 12, 10, 13, 9}
        Dim c2 As Object = New Object() {34, 92, 47, 98, 102, 110, 114, 116}
        Dim i2 As Integer
        Dim code As Object

        ss = New System.Text.StringBuilder()
        For i = 1 To Len(Str_Renamed)
            bOK = True
            s = Mid(CStr(Str_Renamed), i, 1)
            For i2 = 0 To 7
                If s = Chr(c(i2)) Then
                    ss.Append("\" & Chr(c2(i2)))
                    bOK = False
                    Exit For
                End If
            Next
            If bOK Then
                code = AscW(s)
                If code > 31 And code < 127 Then
                    ss.Append(s)
                ElseIf code > -1 Or code < 65535 Then
                    ss.Append("\u" & (New String(CChar("0"), 4 - Len(Hex(code)))) & Hex(code))
                End If
            End If
        Next
        Encode = ss.ToString()
        ss = Nothing


    End Function

    ''' <summary>
    ''' Recurses one array dimension per call. When LBound fails with error 9, the previous call was
    ''' already on the last dimension and one element is written. Otherwise the elements of this
    ''' dimension are written between brackets, separated by commas.
    ''' </summary>
    Private Function multiArray(ByRef aBD As Object, ByRef iBC As Object, ByRef sPS As Object, ByRef sPT As Object)
        On Error Resume Next
        Dim l As Integer
        Dim l2 As Integer
        l = LBound(aBD, iBC)
        l2 = UBound(aBD, iBC)
        Dim s1 As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim s As Object
        Dim Key As String = ""
        Dim i As Integer
        If Err.Number = 9 Then
            s = sPT & sPS
            For i = 1 To Len(s)
                If i <> 1 Then Key = Key & ","

                Key = Key & Mid(s, i, 1)

            Next
            s1.Append(toString_Renamed(aBD(Key)))
        Else
            sPT = sPT & sPS
            s1.Append("[")
            For i = l To l2
                s1.Append(multiArray(aBD, iBC + 1, i, sPT))
                If i < l2 Then s1.Append(",")
            Next
            s1.Append("]")
            sPT = Left(sPT, iBC - 2)
        End If
        Err.Clear()
        multiArray = s1.ToString()
        s1 = Nothing


    End Function

    ''' <summary>
    ''' Turns lines separated by LF, each holding tab-separated name/value pairs, into JSON. For
    ''' example, "a", tab, "1", tab, "b", tab, "2" gives {"a":"1","b":"2"}. Fields must come in
    ''' pairs, and an odd count raises an error. An empty input gives "[]".
    ''' </summary>
    Private Function StringToJSON(ByRef st As String) As String
        Dim str_m As String
        Dim dr1 As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim index As Integer = 0
        If st = "" Then
            StringToJSON = "[]"
        Else
            Dim nField As Integer
            Dim fields As Object
            Dim lines As Object = Split(st, vbLf)

            'create JSON Array String
            For index = LBound(lines) To UBound(lines)
                str_m = ""
                fields = Split(lines(index), vbTab)

                For nField = LBound(fields) To UBound(fields) Step 2
                    str_m = str_m & IIf(str_m <> "", ",", "") & """" & fields(nField) & """:""" & toUnicode(fields(nField + 1) & "") & """"
                Next

                dr1.Append(IIf(Trim(dr1.ToString()) <> "", ",", "") & "{" & str_m & "}")

            Next

            ' After the For loop the index is one past the last line, so "index" holds the number
            ' of lines: 1 for a single line.
            StringToJSON = "{ ""data"":[" & dr1.ToString() & "], ""index"":" & CStr(index) & " }"
        End If

    End Function

    'Unicode to JSON name
    Private Function toUnicode(ByRef Str_Renamed As String) As String
        Dim s As System.Text.StringBuilder
        Dim j As Integer

        Dim c As Short
        s = New System.Text.StringBuilder()
        For j = 1 To Len(Str_Renamed)
            c = Asc(Mid(Str_Renamed, j, 1))

            Select Case c
                Case 8
                    s.Append("\b")
                Case 9
                    s.Append("\t")
                Case 10
                    s.Append("\n")
                Case 12
                    s.Append("\f")
                Case 13
                    s.Append("\r")
                Case 34
                    s.Append("\""")
                Case 39
                    s.Append("\'")
                Case 92
                    s.Append("\\")
                Case 123, 125
                    s.Append("\u" & Right("0000" & Hex(c), 4))
                Case 32 To 127
                    s.Append(Chr(c))
                Case Else
                    s.Append("\u" & Right("0000" & Hex(c), 4))
            End Select
        Next
        toUnicode = s.ToString()
    End Function


    ''' <summary>
    ''' Resets the parser error text. The constructor calls it so that psErrors starts as an empty
    ''' string, not Nothing.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        psErrors = ""
    End Sub


    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub


    Private Sub Class_Terminate_Renamed()

    End Sub

    ''' <summary>
    '''     Save settings to file.
    ''' </summary>
    ''' <param name="strFileName"></param>
    ''' <param name="code"></param>
    Public Sub SaveSettingF(ByRef strFileName As String, ByRef code As String)
        ' Writes code, "_" and the startup-drive serial as bytes in the system default encoding,
        ' one decimal byte per line, through file number 1. hdSerial throws when that drive is not
        ' ready.
        Dim u() As Byte
        u = Encoding.Default.GetBytes(Trim(code & "_" & CStr(hdSerial())))
        FileOpen(1, strFileName, OpenMode.Output)
        Dim i As Short
        For i = 0 To UBound(u)
            WriteLine(1, u(i))
        Next


        FileClose(1)
    End Sub

    ''' <summary>
    '''     Save information of activation in registry.
    ''' </summary>
    Public Sub SalvaRegistroVersioneAttuale()
        Dim rm As String 'Reg Module
        Dim hds As String
        Dim sd As String ''data attivazione

        hds = CStr(hdSerial())
        ' In a custom format "/" stands for the culture's date separator, so Replace only changes
        ' it when that separator really is "/". Other cultures keep their own separator in the
        ' stored date.
        sd = m_expirationDate_a.ToString("yyyy/MM/dd").Replace("/", "-")
        Dim rtm As String = m_version & "||" & hds & "||" & sd & "||" & CStr(m_duration)
        rm = Cript(rtm)
        SaveSetting(KEY_REG_NAME, "ACTIVATIONKEY", "ActivationKey", rm)
        SaveSetting(KEY_REG_NAME, "ACTIVATIONKEY", "USERNUMBER", Now)
        Dim ddb = Now()
        ' The check time values are written only when CHK, read under the assembly-name key, still
        ' holds the default sentinel passed to GetSetting.
        Dim def As Date = CDate(GetSetting(My.Application.Info.AssemblyName, "TIME", "CHK", "1977/08/11"))
        Dim dfab As Date = CDate(GetSetting(My.Application.Info.AssemblyName, "TIME", "CHKEXP", "1977/08/11"))
        If def = CDate("1977/08/11") Then
            SaveSetting(KEY_REG_NAME, "ACTIVATIONKEY", "CHK", CStr(ddb))
            SaveSetting(KEY_REG_NAME, "ACTIVATIONKEY", "CHKEXP", CStr(ddb))

        End If

    End Sub

    ''' <summary>
    '''     Read settings from file.
    ''' </summary>
    ''' <param name="HDS"></param>
    ''' <returns> String
    '''     
    ''' </returns>
    Public Function GetSettingF(ByRef HDS As Integer) As String
        ' Reads a fixed file in m_pathExe, one byte per line, decodes it, and returns the text
        ' after the first "_". A missing file gives an empty string. Any error, such as a line
        ' that is not a byte or no "_" in the text, goes to ER, which returns an empty string and
        ' closes file number 1.
        On Error GoTo ER
        Dim u() As Byte
        Dim s As String
        Dim param As Short

        s = m_pathExe & "\MSPCMGR.DLL"
        ReDim u(0)
        param = -1
        If FileExists(s) Then

            FileOpen(1, s, OpenMode.Input)

            Do While Not EOF(1)
                Dim str_Renamed As Object = LineInput(1)
                param = param + 1
                ReDim Preserve u(param)
                u(param) = CByte(str_Renamed)
            Loop

            FileClose(1)
            Dim dr As String()
            dr = Split(Encoding.Unicode.GetString(u), "_")
            Return dr(1)
        Else
            Return ""
        End If

        Exit Function

ER:


        GetSettingF = ""
        FileClose(1)
    End Function

    ''' <summary>
    '''    
    ''' </summary>
    ''' <returns> Integer
    '''     
    ''' </returns>
    Public Function hdSerial() As Integer
        ' Creates the COM object named in the code and asks it for the drive that holds the
        ' application's startup path. That drive's serial number is returned as a positive
        ' Integer. A drive that is not ready raises an exception, and Math.Abs throws
        ' OverflowException for Integer.MinValue.
        Dim ss As Integer
        Dim fs As Object
        Dim obj As Object
        fs = CreateObject("TXDSO3.cls.wp.srl")

        obj = fs.GetDrive(fs.GetDriveName(Application.StartupPath))
        If CBool(obj.IsReady) Then
            ss = CInt(obj.SerialNumber)
        Else
            Throw New Exception("ERROR.")
        End If

        obj = Nothing
        Return Math.Abs(ss)
    End Function

    ''' <summary>
    '''     Return serial of volume.
    ''' </summary>
    ''' <returns> Integer
    '''     
    ''' </returns>
    Public Function hdSerialSystem() As Integer
        ' Same lookup for the drive holding the system directory, but every failure is swallowed
        ' and gives 0. A drive that is not ready also leaves 0. Check accepts a key whose serial
        ' matches either this value or hdSerial.
        Dim ss As Integer


        Dim fs As Object
        Dim obj As Object
        Try
            fs = CreateObject("TXDSO3.cls.wp.srl")
            obj = fs.GetDrive(fs.GetDriveName(Environment.SystemDirectory))
            If CBool(obj.IsReady) Then
                ss = CInt(obj.SerialNumber)
            End If

        Catch ex As Exception
            ss = 0
        End Try


        Return Math.Abs(ss)
    End Function

    ''' <summary>
    '''    
    ''' </summary>
    ''' <param name="strPATH"></param> 
    ''' <returns> The value
    '''     
    ''' </returns>
    Public Function GetVolumeInformation(ByVal strPATH As Object) As Object


        ' Reads the volume serial through WMI for a device ID such as "C:". The hex text is parsed
        ' base 16, where values with the high bit set become negative Int32 numbers before
        ' Math.Abs, and a missing disk makes Get throw.
        Dim disk As ManagementObject = New ManagementObject("Win32_LogicalDisk.DeviceID=""" & CStr(strPATH) & """")
        disk.Get()

        GetVolumeInformation = Math.Abs(Convert.ToInt32(disk("VolumeSerialNumber").ToString(), 16))


    End Function

    ''' <summary>
    '''     Delete Application Setting  of Registry
    ''' </summary>
    Public Sub settingDelete()
        ' Deletes the whole registry key for this product, including activation, proxy and user
        ' data. Errors, such as a key that does not exist, are ignored.
        On Error Resume Next
        DeleteSetting(KEY_REG_NAME, vbNullString, vbNullString)
    End Sub

    ''' <summary>
    '''     Metodo che aggiunge un giorno di prova in caso di Trial esaurita
    ''' </summary>
    Public Sub VersioneTrial(Optional upd As Boolean = False)
        ' Refreshes the trial countdown and marks the instance as trial. With upd, it asks
        ' ClassTrial to update the trial data for the same registry key and day count, then shows
        ' a fixed information message. The version needs two numeric parts.
        Dim ctt As New ClassTrial
        Dim v As Object = Split(m_version, ".", , vbBinaryCompare)

        Dim v1 As Short = CShort(v(0))
        Dim v2 As Short = CShort(v(1))

        m_CountDown = ctt.CercaGiorniRimasti(m_keyregsoft, m_daytrial, v1, v2)
        m_trial = True
        If upd Then
            ctt.TrUpdDT(m_keyregsoft, KeyRegSoft_DTR)


            MessageBox.Show("software already active", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

End Class


End Namespace
