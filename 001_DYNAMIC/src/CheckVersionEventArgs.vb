''' <summary>
''' Class che racchiude le informazioni sui cambi di versione
''' </summary>
''' <remarks></remarks>
Public Class CheckVersionEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Aggiornabilità
    ''' </summary>
    ''' <remarks></remarks>
    Public Aggiornabile As Boolean

    ''' <summary>
    ''' Versione dell'aggiornamento
    ''' </summary>
    ''' <remarks></remarks>
    Public VersioneAggiornamento As String

    ''' <summary>
    ''' URL dove si trova l'aggiornamento
    ''' </summary>
    ''' <remarks></remarks>
    Public UrlDownload As String

    Public AggiornamentoScadeIl As Date

    ''' <summary>
    ''' Copies the four arguments into public, writable fields; handlers can still change them
    ''' afterwards, since nothing here protects the values.
    ''' </summary>
    Public Sub New(ByVal aggiornabile As Boolean, ByVal versioneAggiornamento As String, ByVal urlDownload As String, ByVal AggiornamentoScadeIl As Date)
        Me.Aggiornabile = aggiornabile
        Me.VersioneAggiornamento = versioneAggiornamento
        Me.UrlDownload = urlDownload
        Me.AggiornamentoScadeIl = AggiornamentoScadeIl
    End Sub
End Class
