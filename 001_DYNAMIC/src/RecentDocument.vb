' Keeps the list of recently opened files in VB registry settings named Files0, Files1 and so on,
' and mirrors it as clickable entries in a ribbon pane. InitializeRecentDocumentList must run
' first: it stores the key and section, loads the list through ReadRecentFile and builds the pane
' entries. Update moves or adds a file at the top, changing the pane items and the string
' collection together. The shared RecentFile collection is the same object as the instance's
' files, so WriteRecentFile saves those edits and deletes leftover higher-numbered values.
Imports System.IO


Public Class RecentDocument

    Private ReadOnly rightPaneItems As C1.Win.Ribbon.RibbonItemCollection

    Private ReadOnly files As Specialized.StringCollection
    Private ReadOnly loadDocument As LoadDocumentDelegate

    ''' <summary>
    ''' Pane index of the first file entry. If the pane starts empty, the heading sits at 0 and the
    ''' separator at 1, so this is 2.
    ''' </summary>
    Private ReadOnly listTopIndex As Integer

    Public Shared recentDocuments As RecentDocument

    Public Shared RecentFile As System.Collections.Specialized.StringCollection

    Private Shared MyKeyReg As String
    Private Shared MyKeySectionSettings As String

    ''' <summary>
    ''' Returns the given text as is; the number argument has no effect here.
    ''' </summary>
    Public Function lr(id As Integer, a As String) As String
        Return a
    End Function

    Public Sub New(rightPaneItems As C1.Win.Ribbon.RibbonItemCollection, files As Specialized.StringCollection, loadDocument As LoadDocumentDelegate)

        Me.rightPaneItems = rightPaneItems
        Me.files = files
        Me.loadDocument = loadDocument

        Dim ribbonListItem As New C1.Win.Ribbon.RibbonListItem(New C1.Win.Ribbon.RibbonLabel(lr(31189, "Recent Files")))
        ribbonListItem.AllowSelection = False

        rightPaneItems.Add(ribbonListItem)
        rightPaneItems.Add(New C1.Win.Ribbon.RibbonListItem(New C1.Win.Ribbon.RibbonSeparator()))

        ' Every item added after this point is treated as a file entry by Count, Item, IndexOf,
        ' RemoveAt and Insert.
        listTopIndex = rightPaneItems.Count
        Dim enu As System.Collections.Specialized.StringEnumerator
        enu = Me.files.GetEnumerator
        While enu.MoveNext
            Dim s As String = enu.Current
            Dim item As New RecentDocumentItem(s, False, loadDocument)
            rightPaneItems.Add(item)
        End While

    End Sub

    Public Shared Sub WriteRecentFile()
        If Not RecentFile Is Nothing Then
            For index = 0 To RecentFile.Count - 1
                SaveSetting(MyKeyReg, MyKeySectionSettings, "Files" & index, RecentFile.Item(index))
            Next
            ' With 3 files written as Files0 to Files2, this deletes Files3, Files4 and so on
            ' until a blank or missing value is found or index 20 is passed.
            Dim ind As Integer = RecentFile.Count
            Dim recentDocument As String = GetSetting(MyKeyReg, MyKeySectionSettings, "Files" & ind, "")
            While recentDocument.Trim.Length > 0 AndAlso ind <= 20
                'controlla se esiste su registry altri file e cancellali
                DeleteSetting(MyKeyReg, MyKeySectionSettings, "Files" & ind)
                ind += 1
                recentDocument = GetSetting(MyKeyReg, MyKeySectionSettings, "Files" & ind, "")
            End While
        End If
    End Sub

    Public Shared Sub InitializeRecentDocumentList(RibbonItemCollection As C1.Win.Ribbon.RibbonItemCollection, LoadRecentDocumentDelegate As RecentDocument.LoadDocumentDelegate, KeyReg As String, KeySectionSettings As String)

        RecentDocument.MyKeyReg = KeyReg
        RecentDocument.MyKeySectionSettings = KeySectionSettings

        ReadRecentFile()

        recentDocuments = New RecentDocument(RibbonItemCollection, RecentFile, LoadRecentDocumentDelegate)

    End Sub

    Private Shared Sub ReadRecentFile()
        RecentFile = New System.Collections.Specialized.StringCollection()

        Dim index As Integer = 0
        Dim recentDocument As String = GetSetting(MyKeyReg, MyKeySectionSettings, "Files" & index, "")
        ' Reads at most Files0 to Files10 and stops at the first blank or missing value. Entries
        ' whose file no longer exists are skipped but do not stop the scan.
        While recentDocument.Trim.Length > 0 And index <= 10
            'controlla se esiste il file e se c'e lo mette nella coll
            If File.Exists(recentDocument) Then RecentFile.Add(recentDocument)
            index += 1
            recentDocument = GetSetting(MyKeyReg, MyKeySectionSettings, "Files" & index, "")
        End While

    End Sub

    Public Sub Update(filename As String)

        If filename.Length = 0 Then
            Return
        End If

        ' Expands a relative name to a full path so the same file always matches the same entry.
        Dim fullFileName As String = New FileInfo(filename).FullName

        Dim i As Integer = IndexOf(fullFileName)
        If i >= 0 Then
            ' A pinned entry keeps its place and is not moved to the top.
            If Me(i).Pinned Then
                Return
            End If

            RemoveAt(i)
        End If

        Insert(0, New RecentDocumentItem(fullFileName, False, loadDocument))
    End Sub

    Private ReadOnly Property Count() As Integer
        Get
            ' Counts only the entries after the heading and separator.
            Return Me.rightPaneItems.Count - Me.listTopIndex
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal i As Integer) As RecentDocumentItem
        Get
            ' Index i is relative to the first file entry; the cast fails if that pane item is not
            ' a file entry.
            Return CType(Me.rightPaneItems(listTopIndex + i), RecentDocumentItem)
        End Get
    End Property

    Private Function IndexOf(ByVal fullFileName As String) As Integer
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me(i).FullFileName = fullFileName Then
                Return i
            End If
        Next i
        Return -1
    End Function

    Private Sub RemoveAt(ByVal i As Integer)
        Try
            Me.rightPaneItems.RemoveAt(Me.listTopIndex + i)
            ' The string collection is trimmed at the same index, so both collections keep the
            ' same order. Errors are swallowed, which can leave only one of them changed.
            Me.files.RemoveAt(i)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Insert(ByVal i As Integer, ByVal item As RecentDocumentItem)
        Try
            Me.rightPaneItems.Insert(Me.listTopIndex + i, CType(item, C1.Win.Ribbon.RibbonItem))
            Me.files.Insert(i, item.FullFileName)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The second argument is a flag. Entries created by this code always pass False.
    ''' </summary>
    Public Delegate Sub LoadDocumentDelegate(ByVal filename As String, ByVal mainfolder As Boolean)
End Class

''' <summary>
''' A recent file in the application menu: shows the file name (full path as tooltip) and opens
''' the file through the load delegate when clicked. A pinned entry keeps its place in the list.
''' </summary>
Public Class RecentDocumentItem
    Inherits C1.Win.Ribbon.RibbonListItem

    Public ReadOnly Property FullFileName As String
    Public Property Pinned As Boolean

    Public Sub New(fileName As String, pinned As Boolean, loadDocument As RecentDocument.LoadDocumentDelegate)
        ' The label shows only the file name; the full path stays in FullFileName and the tooltip.
        MyBase.New(New C1.Win.Ribbon.RibbonLabel(Path.GetFileName(fileName)))
        Me.FullFileName = fileName
        Me.Pinned = pinned
        ToolTip = fileName
        ' The handler reads FullFileName when the click happens and always passes False as the
        ' flag.
        AddHandler Click, Sub(s, e) loadDocument(FullFileName, False)
    End Sub
End Class
