' Asks an activation object for update information and exposes the result through properties and a
' completion event. CheckUpdates runs the query on the caller's thread and raises Complete
' straight away, unless asynchronous mode has been switched on. CheckAsyncUpdates switches that
' mode on for good and runs the query on a BackgroundWorker, raising Complete from the worker's
' completion handler. Both paths go through checkv, which copies the results into the private
' fields that the properties and the event arguments read. Failures never propagate to the caller;
' their messages build up in Errore instead.
Imports System.Reflection.Assembly
Imports RenbeRel
Imports System.ComponentModel

''' <summary>
''' Classe di supporto per controllo aggiornamento.
''' </summary>
Public Class ClassCheckVersion
    Implements ICheckVersion

    ''' <summary>
    ''' Collects error messages, one per line. It starts as an empty string so the Length checks
    ''' made before appending never meet Nothing.
    ''' </summary>
    Private _errore As String

#Region "Variabili Pubbliche"
    Private _aggiornabile As Boolean
    Private _versioneAggiornamento As String
    Private _urlDownload As String
    ''' <summary>
    ''' Only the background completion handler sets this, so IsInizialized still reads False after a
    ''' purely synchronous check.
    ''' </summary>
    Private _isInizialized As Boolean = False
    Private _AggiornamentoScadeIl As Date

#End Region
    Private _idSoftware As Integer
    Private _versioneAttuale As String
    Private _isAsync As Boolean = True
    Private _licenzaGPA_WP As Class_WPActivation
    ''' <summary>
    ''' The constructor forces synchronous mode over the field initializer, so CheckUpdates runs
    ''' inline until CheckAsyncUpdates has been called once.
    ''' </summary>
    Public Sub New(ByRef LicenzaGPA_WP As Class_WPActivation,
                   ByVal versioneAttuale As String)
        _errore = ""
        _idSoftware = 0
        _versioneAttuale = versioneAttuale
        _licenzaGPA_WP = LicenzaGPA_WP
        _isAsync = False

    End Sub
    Public Sub CheckUpdates() Implements ICheckVersion.CheckUpdates
        ' Once CheckAsyncUpdates has run, _isAsync stays True, so this call also hands the work to
        ' a worker and returns before any results exist.
        If _isAsync Then
            Dim backgroundWorker As New System.ComponentModel.BackgroundWorker
            AddHandler backgroundWorker.DoWork, AddressOf checkv
            AddHandler backgroundWorker.RunWorkerCompleted, AddressOf CallbackMethod
            backgroundWorker.RunWorkerAsync()
        Else

            ' Any exception thrown by a subscriber here reaches the caller, because this path has
            ' no Try block, unlike CallbackMethod.
            Call checkv()
            RaiseEvent Complete(Me, New CheckVersionEventArgs(_aggiornabile, _versioneAggiornamento, _urlDownload, _AggiornamentoScadeIl))
        End If
    End Sub
    ''' <summary>
    ''' Eseguo la verifica in modalità asincrona
    ''' </summary>
    Public Sub CheckAsyncUpdates() Implements ICheckVersion.CheckAsyncUpdates
        ' Nothing resets this flag, so every later CheckUpdates call also runs in the background.
        _isAsync = True


        Dim backgroundWorker As New System.ComponentModel.BackgroundWorker
        ' DoWork discards the Boolean that checkv returns; the results travel through the fields
        ' instead.
        AddHandler backgroundWorker.DoWork, AddressOf checkv
        AddHandler backgroundWorker.RunWorkerCompleted, AddressOf CallbackMethod
        backgroundWorker.RunWorkerAsync()
    End Sub

    Private Delegate Sub AsyncMethodCaller()

    ''' <summary>
    ''' Relaxed delegate conversion lets this parameterless method handle RunWorkerCompleted. The
    ''' worker raises that event on the starting thread's synchronization context, so in a form the
    ''' handlers run on the UI thread.
    ''' </summary>
    Private Sub CallbackMethod()
        _isInizialized = True
        Try
            ' A subscriber's exception is recorded in _errore rather than rethrown.
            RaiseEvent Complete(Me, New CheckVersionEventArgs(_aggiornabile, _versioneAggiornamento, _urlDownload, _AggiornamentoScadeIl))
        Catch ex As Exception
            If _errore.Length > 0 Then
                _errore += Environment.NewLine
            End If
            _errore += ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' Copies the update query's results into the fields. On any exception the fields keep their
    ''' earlier values and the method returns False.
    ''' </summary>
    Private Function checkv() As Boolean
        Try
            _licenzaGPA_WP.CheckUpdates()
            ' Cleared first so that the flag ends up False if reading UpdateAvailable throws.
            _aggiornabile = False
            _aggiornabile = _licenzaGPA_WP.UpdateAvailable
            _versioneAggiornamento = _licenzaGPA_WP.UpdateVersion
            _urlDownload = _licenzaGPA_WP.UpdateLinkExe
            _AggiornamentoScadeIl = _licenzaGPA_WP.ExpirationForuser
            Return _aggiornabile

        Catch ex As Exception
            ' After errors "A" and then "B", _errore holds "A", a new line, then "B".
            If _errore.Length > 0 Then
                _errore += Environment.NewLine
            End If
            _errore += ex.Message
        End Try

        Return False

    End Function

    Private Structure InfoProgram
        Public ID As Integer
        Public Nome As String
        Public DataAgg As String
        Public V1_Major As Integer
        Public V2_Minor As Integer
        Public V3_Build As Integer
        Public V4_Revision As Integer
        Public URL As String
        Public URLFullDownload As String
    End Structure


    ''' <summary>
    ''' The event is private, but subscribers can still attach through an ICheckVersion reference
    ''' because it implements the interface event.
    ''' </summary>
    Private Event Complete As ICheckVersion.CompleteHandler Implements ICheckVersion.complete
    Public Delegate Sub CompleteDelegate(ByVal sender As Object, ByVal e As CheckVersionEventArgs)
    Private _completato As CompleteDelegate

    ''' <summary>
    ''' Restituisce vero se è presente un aggiornamento dell'applicazione
    ''' </summary>
    Public ReadOnly Property Aggiornabile() As Boolean
        Get
            Aggiornabile = _aggiornabile
        End Get
    End Property
    ''' <summary>
    ''' Restituisce la versione di aggiornamento
    ''' </summary>
    Public ReadOnly Property VersioneAggiornmento() As String
        Get
            VersioneAggiornmento = _versioneAggiornamento
        End Get
    End Property
    ''' <summary>
    ''' Restituisce l'url per il download
    ''' </summary>
    Public ReadOnly Property UrlDownload() As String
        Get
            UrlDownload = _urlDownload
        End Get
    End Property
    ''' <summary>
    ''' Restituisce vero se l'oggetto è inizializzato
    ''' </summary>
    Public ReadOnly Property IsInizialized() As Boolean Implements ICheckVersion.IsInizialized
        Get
            IsInizialized = _isInizialized
        End Get
    End Property

    Public ReadOnly Property IsAsync As Boolean

        Get
            Return _isAsync
        End Get

    End Property
    Public ReadOnly Property AggiornamentoScadeIl() As Date
        Get
            AggiornamentoScadeIl = _AggiornamentoScadeIl
        End Get
    End Property

#Region "Errora"
    ''' <summary>
    ''' Restituisce gli errori generati
    ''' </summary>
    Public ReadOnly Property Errore() As String
        Get
            Errore = _errore
        End Get
    End Property
#End Region

#Region "metodi privati"
#End Region

End Class
