Imports System.Text.Json

''' <summary>
''' Piano d'aggiornamento: lista file modificati, contatore di byte totali
''' da scaricare, versione target.
''' </summary>
Public Class UpdatePlan
    ''' <summary>Tag release target (es. "8.25.4.5138").</summary>
    Public Property TargetVersion As String

    ''' <summary>
    ''' Elementi del manifesto da aggiornare. Confronto per file (path+sha256)
    ''' fatto localmente, senza nuove chiamate al server.
    ''' </summary>
    Public ReadOnly Property FilesToDownload As New List(Of ManifestFile)

    ''' <summary>Somma degli Size dei file da scaricare (in byte).</summary>
    Public Property TotalDownloadBytes As Long

    ''' <summary>Somma degli Size di TUTTI i file nel manifesto (in byte).</summary>
    Public Property TotalInstallBytes As Long

    ''' <summary>Frazione (0..1) dei byte da scaricare sul totale installato.
    ''' Se il totale installato e' 0 vale 1.0.</summary>
    Public ReadOnly Property DeltaRatio As Double
        Get
            If TotalInstallBytes = 0 Then Return 1.0R
            Return CDbl(TotalDownloadBytes) / CDbl(TotalInstallBytes)
        End Get
    End Property

    ''' <summary>Soglia pratica: se il delta da scaricare e' piu' del 70% del
    ''' totale installato, conviene scaricare il full zip.</summary>
    Public ReadOnly Property PreferFullZip As Boolean
        Get
            Return DeltaRatio > 0.7R
        End Get
    End Property
End Class

''' <summary>
''' Progresso di download, mostrato nella UI.
''' </summary>
Public Class DownloadProgress
    ''' <summary>Nome corrente file in download (non percorso completo).</summary>
    Public Property CurrentFile As String

    ''' <summary>File gia' completati [0..FilesTotal].</summary>
    Public Property FilesDone As Integer

    ''' <summary>File totali da scaricare.</summary>
    Public Property FilesTotal As Integer

    ''' <summary>Byte gia' scaricati del file corrente.</summary>
    Public Property BytesDone As Long

    ''' <summary>Byte totali del file corrente.</summary>
    Public Property BytesTotal As Long
End Class
