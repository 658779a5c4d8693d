Imports System.IO
Imports System.Windows

Public Class FileListBox : Inherits ListBox


    Dim m_path As String
    Dim m_filter As String

    'constructeur avec chemin et filtre
    Public Sub New(ByVal Path As String, ByVal Filter As String)
        m_path = Path
        m_filter = Filter
        UpdateList()
    End Sub

    'procédure privée de mise à jour de la liste
    Private Sub UpdateList()
        If Directory.Exists(m_path) AndAlso m_filter <> "" Then ' an empty pattern matches no file (Mono would throw)
            Me.BeginUpdate()
            Me.Items.Clear()
            For Each File As String In Directory.GetFiles(m_path, m_filter)
                Me.Items.Add(IO.Path.GetFileName(File))
            Next
            Me.EndUpdate()
        End If
    End Sub

    'propriété du chemin du répertoire
    Property Path() As String
        Get
            Return m_path
        End Get
        Set(ByVal Value As String)
            m_path = Value
            UpdateList()
        End Set
    End Property

    'propriété du filtre de fichiers
    Property Filter() As String
        Get
            Return m_filter
        End Get
        Set(ByVal Value As String)
            m_filter = Value
            UpdateList()
        End Set
    End Property


    Property Pattern() As String
        Get
            Return m_filter
        End Get
        Set(ByVal Value As String)
            m_filter = Value
            UpdateList()
        End Set
    End Property

    'méthode pour forcer une mise à jour
    Public Overloads Sub Refresh()
        Me.BeginUpdate()
        'efface les entrées existantes
        Me.Items.Clear()
        If Directory.Exists(m_path) AndAlso m_filter <> "" Then ' an empty pattern matches no file (Mono would throw)
            For Each File As String In Directory.GetFiles(m_path, m_filter)
                Me.Items.Add(IO.Path.GetFileName(File))
            Next
        End If
        Me.EndUpdate()
    End Sub
End Class
