Imports System.IO
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports Newtonsoft.Json.Linq

''' <summary>
''' Map control: shows Data/static-map.html (served on the virtual host gsmap.local) in a WebView2
''' and raises InfoCoordinate with the point the user clicks. Where the WebView2 runtime is
''' missing, a label in the control's area says so.
''' </summary>
Public Class GSControlWebBrowser
    Inherits UserControl

    Public Const MAP_HOST As String = "gsmap.local"
    Public Const MAP_FILE As String = "static-map.html"

    Public Class EventCoord
        Inherits EventArgs
        Public latitudine As Double
        Public longitudine As Double
    End Class

    Public Event InfoCoordinate(sender As Object, e As EventCoord)

    Private Web As WebView2
    Private WithEvents B_Opzioni As ToolStripButton
    Private ReadOnly Barra As New ToolStrip
    Private ReadOnly LabelAvviso As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Visible = False}
    Private _lingua As String = ""
    Private _avviato, _pronto As Boolean
    ' Address asked for before the browser was ready; opened once it is.
    Private _inAttesa As String

    Public Sub New()
        CaricaResources()
        ResetOpzioniDisegno()
        B_Opzioni = New ToolStripButton(lr(112, "Opzioni"))
        Barra.Items.Add(B_Opzioni)
        Try
            Web = New WebView2 With {.Dock = DockStyle.Fill}
            ConfiguraUserDataFolder(Web)
            Controls.Add(Web)
        Catch ex As Exception
            MostraAvviso(ex)
        End Try
        Controls.Add(LabelAvviso)
        Controls.Add(Barra)
    End Sub

    ''' <summary>Language code of the texts ("IT", "EN", "ES", "FR", "RO"); an empty or unknown code keeps the current one.</summary>
    Public Property SelectedLanguage As String
        Get
            Return _lingua
        End Get
        Set(value As String)
            _lingua = value
            Dim l As Elanguage
            If [Enum].TryParse(value, True, l) Then _selectedLanguage = l
            B_Opzioni.Text = lr(112, B_Opzioni.Text)
        End Set
    End Property

    ''' <summary>Keeps the browser's data (cache, cookies) in the user's local application data folder instead of beside the program.</summary>
    Public Shared Sub ConfiguraUserDataFolder(web As WebView2)
        web.CreationProperties = New CoreWebView2CreationProperties With {
            .UserDataFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Application.ProductName, "WebView2")}
    End Sub

    Protected Overrides Async Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        If Web Is Nothing OrElse _avviato Then Return
        _avviato = True
        Try
            Await Web.EnsureCoreWebView2Async(Nothing)
            Web.CoreWebView2.SetVirtualHostNameToFolderMapping(MAP_HOST, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"), CoreWebView2HostResourceAccessKind.Allow)
            AddHandler Web.CoreWebView2.WebMessageReceived, Sub(s, a) GestisciMessaggio(a.WebMessageAsJson)
            _pronto = True
            Web.CoreWebView2.Navigate(If(_inAttesa, IndirizzoMappa("", False, Nothing, False)))
        Catch ex As Exception
            MostraAvviso(ex)
        End Try
    End Sub

    Private Sub MostraAvviso(ex As Exception)
        If Web IsNot Nothing Then Web.Visible = False
        LabelAvviso.Text = "WebView2 Runtime not available: " & ex.Message
        LabelAvviso.Visible = True
    End Sub

    ''' <summary>
    ''' Opens an absolute URL as it is; any other text goes to the map page, which centres on it
    ''' when it reads as "lat, long" (also ";" or "|") and otherwise looks the place up when online.
    ''' </summary>
    Public Sub Navigate(indirizzo As String, mostraMarker As Boolean, etichetta As String, mantieniZoom As Boolean)
        Dim url As String = If(Uri.IsWellFormedUriString(indirizzo, UriKind.Absolute), indirizzo, IndirizzoMappa(indirizzo, mostraMarker, etichetta, mantieniZoom))
        If _pronto Then Web.CoreWebView2.Navigate(url) Else _inAttesa = url
    End Sub

    Private Function IndirizzoMappa(testo As String, mostraMarker As Boolean, etichetta As String, mantieniZoom As Boolean) As String
        Dim url As String = $"https://{MAP_HOST}/{MAP_FILE}?q={Uri.EscapeDataString(If(testo, ""))}&m={If(mostraMarker, 1, 0)}&t={Uri.EscapeDataString(If(etichetta, If(testo, "")))}"
        ' k=1: the page keeps the zoom it last showed.
        Return url & If(mantieniZoom, "&k=1", "")
    End Function

    ''' <summary>
    ''' Handles the page's message as JSON text: {"lat":..,"lng":..} raises InfoCoordinate; any
    ''' other message (e.g. the page's "RENDER_COMPLETE") is ignored.
    ''' </summary>
    Public Sub GestisciMessaggio(json As String)
        Dim o As JObject
        Try
            o = TryCast(JToken.Parse(json), JObject)
        Catch ex As Newtonsoft.Json.JsonException
            Return
        End Try
        If o Is Nothing OrElse o("lat") Is Nothing OrElse o("lng") Is Nothing Then Return
        RaiseEvent InfoCoordinate(Me, New EventCoord With {.latitudine = o.Value(Of Double)("lat"), .longitudine = o.Value(Of Double)("lng")})
    End Sub

    Private Sub B_Opzioni_Click(sender As Object, e As EventArgs) Handles B_Opzioni.Click
        Using f As New Form_Settings()
            f.ShowDialog(Me)
        End Using
    End Sub

End Class
