''' <summary>
''' Writes a report into a text control: the one of a new FormOutput window (New()) or one the caller
''' already shows (New(TextControl)). Bookmarks go to ClassIndice and to the window's bookmark tree.
''' </summary>
Public Class ClassPrintReport

    Public Enum EnumAlign
        ALIGN_LEFT
        ALIGN_CENTER
        ALIGN_RIGHT
    End Enum

    ''' <summary>Language key of the report texts, upper-case as ClassTraduzione.lr looks it up.</summary>
    Public Shared _selectedLanguage As String = ""
    ''' <summary>Set when the report window closes or Esc is pressed in it; writing then stops.</summary>
    Public Shared IsClosed As Boolean
    ''' <summary>Report windows opened in preview mode have no context menu.</summary>
    Public Shared Previewmode As Boolean

    Private ReadOnly _form As FormOutput
    Private ReadOnly _tx As TXTextControl.TextControl
    Private _tabs As Integer()
    Private _fieldID As Integer = 1

    Public Shared Sub SetLanguage(ByVal Lingua As String)
        _selectedLanguage = Lingua
    End Sub

    Public Sub New()
        IsClosed = False
        _form = New FormOutput()
        _form.SetupIniziale()
        _tx = _form.TextControl1
    End Sub

    Public Sub New(ByVal Tx As TXTextControl.TextControl)
        IsClosed = False
        _tx = Tx
    End Sub

    Public Function getTxTextControl() As TXTextControl.TextControl
        Return _tx
    End Function

    ''' <summary>Shows or hides the bookmark pane of the window.</summary>
    Public Property BarraSegnalibriVisibile As Boolean
        Get
            Return _form IsNot Nothing AndAlso Not _form.SplitContainer1.Panel2Collapsed
        End Get
        Set(value As Boolean)
            If _form IsNot Nothing Then _form.SplitContainer1.Panel2Collapsed = Not value
        End Set
    End Property

    Public Sub IndiceClear()
        ClassIndice.getInstance().Clear()
        If _form IsNot Nothing Then _form.TreeView1.Nodes.Clear()
    End Sub

    Public Sub showForm(ByVal Stato As FormWindowState)
        _form.WindowState = Stato
        _form.Show()
        Application.DoEvents()
    End Sub

    Public Sub BeginBusy(Optional ByVal Sender As Object = Nothing)
        _tx.BeginUpdate()
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Sub EndBusy()
        _tx.EndUpdate()
        Cursor.Current = Cursors.Default
        _tx.Select(0, 0)
        _tx.ScrollToCaret()
    End Sub

    Private Sub ToEnd()
        _tx.Select(_tx.TextLength, 0)
    End Sub

    Private Shared Function Allinea(ByVal a As EnumAlign) As TXTextControl.HorizontalAlignment
        Select Case a
            Case EnumAlign.ALIGN_CENTER : Return TXTextControl.HorizontalAlignment.Center
            Case EnumAlign.ALIGN_RIGHT : Return TXTextControl.HorizontalAlignment.Right
        End Select
        Return TXTextControl.HorizontalAlignment.Left
    End Function

    ''' <summary>Writes Testo as a paragraph at the end; an empty font name, colour or size keeps the control's.</summary>
    Public Sub Write(ByVal Testo As String, Optional ByVal Allineamento As EnumAlign = EnumAlign.ALIGN_LEFT, Optional ByVal Grassetto As Boolean = False, Optional ByVal Corsivo As Boolean = False, Optional ByVal Carattere As String = "", Optional ByVal Colore As Color = Nothing, Optional ByVal Dimensione As Single = 0)
        If IsClosed Then Exit Sub
        _tx.BeginUpdate()
        ToEnd()
        Dim p As Integer = _tx.TextLength
        _tx.Selection.Text = Testo & vbLf
        _tx.Select(p, Testo.Length + 1)
        ' The new text has the look of the text before it: only what differs is set.
        Dim nome As String = If(String.IsNullOrEmpty(Carattere), _tx.Font.Name, Carattere)
        Dim dim20 As Integer = CInt(If(Dimensione > 0, Dimensione, _tx.Font.SizeInPoints) * 20)
        Dim col As Color = If(Colore.IsEmpty, Color.Black, Colore)
        With _tx.Selection
            If .FontName <> nome Then .FontName = nome
            If .FontSize <> dim20 Then .FontSize = dim20
            If .Bold <> Grassetto Then .Bold = Grassetto
            If .Italic <> Corsivo Then .Italic = Corsivo
            If .ForeColor.ToArgb() <> col.ToArgb() Then .ForeColor = col
            .ParagraphFormat.Alignment = Allinea(Allineamento)
        End With
        If _tabs IsNot Nothing Then _tx.SelectionTabs = _tabs
        ToEnd()
        _tx.EndUpdate()
    End Sub

    ''' <summary>Tab stops (positions in cm) for the paragraphs written next; index 0 is unused.</summary>
    Public Sub setTabs(ByVal tabsLeft() As Double, ByVal tabsType() As TXTextControl.TabType)
        _tabs = tabsLeft.Where(Function(t) t > 0).Select(Function(t) CInt(t / 2.54 * 96)).ToArray()
    End Sub

    Public Sub PageBreak()
        If IsClosed Then Exit Sub
        ToEnd()
        _tx.Selection.Text = vbFormFeed
    End Sub

    ''' <summary>Appends a document (RTF, or DOCX by its extension) at the end.</summary>
    Public Sub LoadDoc(ByVal Percorso As String)
        ToEnd()
        _tx.Selection.Load(Percorso, If(IO.Path.GetExtension(Percorso).ToUpper() = ".DOCX", TXTextControl.StreamType.WordprocessingML, TXTextControl.StreamType.RichTextFormat))
    End Sub

    ''' <summary>Marks the end of the text with a bookmark; with Indice it also becomes an index entry.</summary>
    Public Sub InsertBookMark(ByVal Testo As String, Optional ByVal Indent As Integer = 0, Optional ByVal Indice As Boolean = True)
        If IsClosed Then Exit Sub
        Dim id As Integer
        If _form IsNot Nothing Then
            id = _form.FieldID
            _form.FieldID += 1
        Else
            id = _fieldID
            _fieldID += 1
        End If
        ToEnd()
        _tx.TextFields.Add(New TXTextControl.TextField("") With {.ID = id, .Name = Testo})
        If Indice Then ClassIndice.getInstance().Add(Testo, "", Indent, id)
    End Sub

    ''' <summary>
    ''' Appends, after a page break, the index: one line per entry with its page, each a link to its
    ''' bookmark. The pages found are also stored in ClassIndice.
    ''' </summary>
    Public Sub StampaIndiceVeloce()
        If IsClosed Then Exit Sub
        Dim ind As ClassIndice = ClassIndice.getInstance()
        Dim voci As New List(Of ClassIndice.Info)
        For i As Integer = 1 To ind.CountElenco()
            Dim v As New ClassIndice.Info With {.Titolo = ind.GetTitolo(i), .Indent = ind.GetIndent(i), .FieldID = ind.GetFieldID(i)}
            For Each f As TXTextControl.TextField In _tx.TextFields
                If f.ID = v.FieldID Then
                    _tx.Select(f.Start - 1, 0)
                    v.Pagina = _tx.InputPosition.Page.ToString()
                End If
            Next
            voci.Add(v)
        Next
        If voci.Count = 0 Then Exit Sub
        ind.Clear()
        PageBreak()
        Dim inizio As Integer = _tx.TextLength
        For Each v As ClassIndice.Info In voci
            ind.Add(v.Titolo, v.Pagina, v.Indent, v.FieldID)
            ToEnd()
            _tx.DocumentLinks.Add(New TXTextControl.DocumentLink(New String(vbTab(0), v.Indent) & v.Titolo & vbTab & v.Pagina, New TXTextControl.DocumentTarget(v.FieldID.ToString())))
            _tx.Selection.Text = vbLf
        Next
        _tx.Select(inizio, _tx.TextLength - inizio)
        _tx.Selection.Bold = False
        _tx.Selection.FontSize = CInt(_tx.Font.SizeInPoints * 20)
        ToEnd()
    End Sub

    ''' <summary>Fills the window's bookmark tree from ClassIndice (levels 0-3 by indent).</summary>
    Public Sub CaricaTV()
        If _form Is Nothing Then Exit Sub
        Dim ind As ClassIndice = ClassIndice.getInstance()
        Dim livelli(3) As TreeNode
        _form.TreeView1.Nodes.Clear()
        For i As Integer = 1 To ind.CountElenco()
            Dim lv As Integer = Math.Max(0, Math.Min(3, ind.GetIndent(i)))
            Dim nodi As TreeNodeCollection = If(lv = 0 OrElse livelli(lv - 1) Is Nothing, _form.TreeView1.Nodes, livelli(lv - 1).Nodes)
            livelli(lv) = nodi.Add(ind.GetTitolo(i).Replace(vbTab, ""))
            livelli(lv).Tag = ind.GetFieldID(i)
        Next
        _form.TreeView1.ExpandAll()
    End Sub

    ''' <summary>
    ''' Writes M (1-based, row 1 the heading) as a table at the end. A TableID of 0 gets a new id,
    ''' handed back so that TableAssignvalue can reach the table.
    ''' </summary>
    Public Sub PrintMatrix2(ByVal M(,) As String, ByVal Allineamento(,) As EnumAlign, ByVal ColoreIntestazione As Color, ByVal ColoreTestoIntestazione As Color, ByVal ColoreSfondo As Color, ByVal ColoreTesto As Color, ByVal Bordi As Boolean, Optional ByRef TableID As Integer = 0)
        If IsClosed OrElse M Is Nothing Then Exit Sub
        Dim righe As Integer = UBound(M, 1), colonne As Integer = UBound(M, 2)
        If righe < 1 OrElse colonne < 1 Then Exit Sub
        If TableID = 0 AndAlso _form IsNot Nothing Then
            TableID = _form._TableID
            _form._TableID += 1
        End If
        _tx.BeginUpdate()
        ToEnd()
        _tx.Tables.Add(righe, colonne, TableID)
        Dim t As TXTextControl.Table = _tx.Tables.GetItem()
        For r As Integer = 1 To righe
            For c As Integer = 1 To colonne
                Dim cella As TXTextControl.TableCell = t.Cells.GetItem(r, c)
                cella.Alignment = Allinea(Allineamento(r, c))
                cella.CellFormat.BackColor = If(r = 1, ColoreIntestazione, ColoreSfondo)
                cella.CellFormat.TextColor = If(r = 1, ColoreTestoIntestazione, ColoreTesto)
                cella.CellFormat.TopBorderWidth = If(Bordi, 1, 0)
                cella.CellFormat.BottomBorderWidth = If(Bordi, 1, 0)
                cella.Text = M(r, c)
            Next
        Next
        ToEnd()
        _tx.EndUpdate()
    End Sub

    ''' <summary>Writes Valore into cell (Riga, Colonna) of the table TableID with background Colore (ARGB).</summary>
    Public Sub TableAssignvalue(ByVal TableID As Integer, ByVal Riga As Integer, ByVal Colonna As Integer, ByVal Valore As String, ByVal Colore As Integer)
        Dim t As TXTextControl.Table = _tx.Tables.GetItem(TableID)
        If t Is Nothing Then Exit Sub
        Dim cella As TXTextControl.TableCell = t.Cells.GetItem(Riga, Colonna)
        If cella Is Nothing Then Exit Sub
        cella.CellFormat.BackColor = Color.FromArgb(Colore)
        cella.Text = Valore
    End Sub

End Class
