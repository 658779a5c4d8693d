' Stand-in for the TX Text Control library (TXTextControl.TextControl): a RichTextBox that keeps tables,
' text fields, document links, sections and headers/footers as objects anchored in its text.
Imports System.IO
Imports System.Text

Namespace TXTextControl

    Public Enum StreamType
        RichTextFormat = 1
        PlainText = 2
        WordprocessingML = 3
        MSWord = 4
        AdobePDF = 5
    End Enum
    Public Enum BinaryStreamType
        InternalUnicodeFormat
    End Enum
    Public Enum EditMode
        Edit = 0
        ReadAndSelect = 1
    End Enum
    Public Enum ViewMode
        PrintLayout
        Draft
    End Enum
    Public Enum HorizontalAlignment
        Left
        Center
        Right
        Justify
    End Enum
    Public Enum FindOptions
        None = 0
        WholeWord = 2
        MatchCase = 4
    End Enum
    ''' <summary>The two values the report window writes for a pressed and a released underline button.</summary>
    Public Enum FontUnderlineStyle
        [Single] = 16912
        None = 20992
    End Enum
    Public Enum Frame
        None
    End Enum
    Public Enum ImageSaveMode
        None
    End Enum
    Public Enum ImageInsertionMode
        AsCharacter
    End Enum
    Public Enum HeaderFooterActivationStyle
        ActivateDblClk
    End Enum
    Public Enum TabType
        LeftTab = 1
        RightTab = 2
    End Enum

    Public Class SaveSettings
        Public Property ImageSaveMode As ImageSaveMode
    End Class

    Public Class DocumentLinkEventArgs
        Inherits EventArgs
        Public ReadOnly Property DocumentLink As DocumentLink
        Public Sub New(link As DocumentLink)
            DocumentLink = link
        End Sub
    End Class

    ''' <summary>Something anchored at a character range of the text (Pos is 0-based).</summary>
    Public MustInherit Class DocObject
        Friend Pos As Integer
        Friend Len As Integer
        Friend Owner As TextControl
        Friend Overridable Sub Edited()
        End Sub
        Friend MustOverride Function Save() As String
    End Class

    Public Class TextControl
        Inherits RichTextBox

        Public Event Changed(sender As Object, e As EventArgs)
        Public Event PageChanged(sender As Object, e As EventArgs)
        Public Event DocumentLinkClicked(sender As Object, e As DocumentLinkEventArgs)

        Friend Objects As List(Of DocObject)
        Private _internal, _update, _lastPage As Integer
        Private _snap As String
        Private ReadOnly _undo As New Stack(Of String), _redo As New Stack(Of String)
        Private _typing As Boolean
        Private _layout As Layout
        Private _zoom As Integer = 100
        Private _editMode As EditMode

        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property ParagraphFormat As ParagraphFormat
        Public ReadOnly Property Tables As TableCollection
        Public ReadOnly Property Sections As SectionCollection
        Public ReadOnly Property TextFields As TextFieldCollection
        Public ReadOnly Property DocumentLinks As DocumentLinkCollection
        Public ReadOnly Property Images As ImageCollection
        Public ReadOnly Property InputPosition As InputPosition
        Public Property PageMargins As New PageMargins(79.03, 79.03, 79.03, 79.03)
        Public Property PageSize As New PageSize(826.8, 1169.3)
        Public Property FormattingPrinter As String
        Public Property UserNames As String()
        Public Property RulerBar As RulerBar
        Public Property VerticalRulerBar As RulerBar
        Public Property StatusBar As StatusBar
        Public Property ViewMode As ViewMode = ViewMode.PrintLayout
        Public Property HeaderFooterActivationStyle As HeaderFooterActivationStyle

        Public Sub New()
            Objects = New List(Of DocObject)
            Selection = New Selection(Me)
            ParagraphFormat = New ParagraphFormat(Me)
            Tables = New TableCollection(Me)
            Sections = New SectionCollection(Me)
            TextFields = New TextFieldCollection(Me)
            DocumentLinks = New DocumentLinkCollection(Me)
            Images = New ImageCollection(Me)
            InputPosition = New InputPosition(Me)
            HideSelection = False
            AcceptsTab = True
            ResetObjects()
        End Sub

        ''' <summary>The headers and footers of the section at the input position.</summary>
        Public ReadOnly Property HeadersAndFooters As HeaderFooterCollection
            Get
                Return Sections.GetItem().HeadersAndFooters
            End Get
        End Property

        Public Property EditMode As EditMode
            Get
                Return _editMode
            End Get
            Set(value As EditMode)
                _editMode = value
                MyBase.ReadOnly = value <> EditMode.Edit
            End Set
        End Property

        ''' <summary>Zoom in percent (100 = actual size).</summary>
        Public Shadows Property ZoomFactor As Integer
            Get
                Return _zoom
            End Get
            Set(value As Integer)
                _zoom = Math.Max(10, Math.Min(400, value))
                MyBase.ZoomFactor = _zoom / 100.0F
            End Set
        End Property

        ''' <summary>Number of printed pages of the document.</summary>
        Public ReadOnly Property Pages As Integer
            Get
                Return GetLayout().Pages.Count
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                _internal += 1
                Try
                    MyBase.Text = value
                Finally
                    _internal -= 1
                End Try
                ResetObjects()
            End Set
        End Property

        Friend Sub ResetObjects()
            If Objects Is Nothing Then Return
            Objects.Clear()
            Objects.Add(New Section(Me, 0))
            _layout = Nothing
        End Sub

        Friend Function Items(Of T As DocObject)() As List(Of T)
            Dim l As List(Of T) = Objects.OfType(Of T)().ToList()
            l.Sort(Function(a, b) a.Pos.CompareTo(b.Pos))
            Return l
        End Function

        Friend Sub ResyncAfterExternal()
            _layout = Nothing
        End Sub

        ''' <summary>Replaces the selection by an RTF fragment (pictures).</summary>
        Friend Sub InsertRtf(rtf As String)
            Dim p As Integer = SelectionStart, r As Integer = SelectionLength, n As Integer = TextLength
            Internal(Sub() SelectedRtf = rtf)
            Shift(p, r, TextLength - n + r, False)
        End Sub

        Public Sub BeginUpdate()
            _update += 1
        End Sub
        Public Sub EndUpdate()
            _update = Math.Max(0, _update - 1)
        End Sub

#Region "Editing"
        ''' <summary>Replaces remove characters at pos by ins and moves the anchored objects with the text.</summary>
        Friend Sub Splice(pos As Integer, remove As Integer, ins As String)
            Internal(Sub()
                         MyBase.Select(pos, remove)
                         MyBase.SelectedText = ins
                     End Sub)
            Shift(pos, remove, ins.Length, False)
        End Sub

        ''' <summary>Runs a change made by this control's own code (no diff of the text needed).</summary>
        Friend Sub Internal(a As Action)
            Dim ro As Boolean = MyBase.ReadOnly
            _internal += 1
            Try
                If ro Then MyBase.ReadOnly = False
                a()
            Finally
                If ro Then MyBase.ReadOnly = True
                _internal -= 1
            End Try
        End Sub

        Private Sub Shift(p As Integer, removed As Integer, inserted As Integer, user As Boolean)
            Dim d As Integer = inserted - removed, e As Integer = p + removed
            For Each o As DocObject In Objects.ToArray()
                Dim oe As Integer = o.Pos + o.Len
                If o.Len = 0 Then
                    If o.Pos > p Then o.Pos = If(o.Pos >= e, o.Pos + d, p)
                ElseIf o.Pos >= e Then
                    o.Pos += d
                ElseIf oe <= p Then
                ElseIf p <= o.Pos AndAlso e >= oe Then
                    Objects.Remove(o)
                Else
                    Dim ns As Integer = Math.Min(o.Pos, p)
                    Dim ne As Integer = If(oe > e, oe + d, p + inserted)
                    o.Pos = ns : o.Len = ne - ns
                    If user Then o.Edited()
                End If
            Next
        End Sub

        Private Sub EnsureSnap()
            If _snap Is Nothing Then _snap = MyBase.Text
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If Objects Is Nothing Then Return
            _layout = Nothing
            If _internal = 0 Then
                Dim now As String = MyBase.Text
                If _snap IsNot Nothing Then
                    Dim a As Integer = 0, n As Integer = Math.Min(_snap.Length, now.Length), b As Integer = 0
                    While a < n AndAlso _snap(a) = now(a) : a += 1 : End While
                    While b < n - a AndAlso _snap(_snap.Length - 1 - b) = now(now.Length - 1 - b) : b += 1 : End While
                    Shift(a, _snap.Length - a - b, now.Length - a - b, True)
                End If
                _snap = now
            Else
                _snap = Nothing
            End If
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            EnsureSnap()
            If e.Control AndAlso (e.KeyCode = Keys.Z OrElse e.KeyCode = Keys.Y) Then
                If e.KeyCode = Keys.Z Then Undo() Else Redo()
                e.Handled = True : e.SuppressKeyPress = True
            ElseIf Not MyBase.ReadOnly AndAlso (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back OrElse (e.Control AndAlso (e.KeyCode = Keys.X OrElse e.KeyCode = Keys.V))) Then
                If Not _typing OrElse e.Control Then PushUndo()
                _typing = Not e.Control
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not MyBase.ReadOnly AndAlso Not _typing AndAlso Not Char.IsControl(e.KeyChar) Then PushUndo() : _typing = True
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            EnsureSnap()
            _typing = False
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim i As Integer = GetCharIndexFromPosition(e.Location)
            For Each l As DocumentLink In DocumentLinks
                If i >= l.Pos AndAlso i < l.Pos + l.Len Then RaiseEvent DocumentLinkClicked(Me, New DocumentLinkEventArgs(l)) : Exit For
            Next
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            If _internal > 0 OrElse _update > 0 OrElse Objects Is Nothing OrElse _layout Is Nothing Then Return
            Dim p As Integer = InputPosition.Page
            If p <> _lastPage Then _lastPage = p : RaiseEvent PageChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Records the document before a change made through a command, for Undo.</summary>
        Friend Sub PushUndo()
            If _update > 0 OrElse _internal > 0 Then Return
            _undo.Push(GetRtf())
            _redo.Clear()
            _typing = False
        End Sub

        Public Shadows Sub Undo()
            If _undo.Count = 0 Then Return
            _redo.Push(GetRtf())
            SetRtf(_undo.Pop())
        End Sub

        Public Shadows Sub Redo()
            If _redo.Count = 0 Then Return
            _undo.Push(GetRtf())
            SetRtf(_redo.Pop())
        End Sub

        Public Shadows Sub Cut()
            PushUndo() : EnsureSnap() : MyBase.Cut()
        End Sub

        Public Shadows Sub Paste()
            PushUndo() : EnsureSnap() : MyBase.Paste()
        End Sub

        ''' <summary>Deletes the selected text.</summary>
        Public Shadows Sub Clear()
            PushUndo()
            Splice(SelectionStart, SelectionLength, "")
        End Sub

        ''' <summary>Returns the start of the first match at or after start, or -1.</summary>
        Public Overloads Function Find(text As String, start As Integer, options As FindOptions) As Integer
            If String.IsNullOrEmpty(text) OrElse start >= TextLength Then Return -1
            Return MyBase.Find(text, Math.Max(0, start), CType(options And (FindOptions.MatchCase Or FindOptions.WholeWord), RichTextBoxFinds))
        End Function

        ''' <summary>Shows the find dialog.</summary>
        Public Overloads Sub Find()
            Dim f As New FindReplaceForm(Me, False)
            f.Show(FindForm())
        End Sub

        ''' <summary>Shows the find and replace dialog.</summary>
        Public Sub Replace()
            Dim f As New FindReplaceForm(Me, True)
            f.Show(FindForm())
        End Sub

        ''' <summary>Replaces every match of find by repl and returns how many were replaced.</summary>
        Friend Function ReplaceAll(find As String, repl As String, options As FindOptions) As Integer
            PushUndo()
            Dim n As Integer = 0, i As Integer = Me.Find(find, 0, options)
            While i >= 0
                Splice(i, find.Length, repl)
                n += 1
                i = Me.Find(find, i + repl.Length, options)
            End While
            Return n
        End Function

        Public Sub FontDialog()
            Using d As New System.Windows.Forms.FontDialog With {.Font = If(SelectionFont, Font), .ShowColor = True, .Color = SelectionColor}
                If d.ShowDialog(FindForm()) = DialogResult.OK Then
                    PushUndo()
                    Internal(Sub()
                                 SelectionFont = d.Font
                                 SelectionColor = d.Color
                             End Sub)
                End If
            End Using
        End Sub

        Public Sub ParagraphFormatDialog()
            PushUndo()
            PropertyDialog(ParagraphFormat)
        End Sub

        ''' <summary>Edits the format of the table cell at the input position.</summary>
        Public Sub TableFormatDialog()
            Dim t As Table = Tables.GetItem()
            If t Is Nothing Then Return
            PushUndo()
            PropertyDialog(t.Cells.GetItem().CellFormat)
            t.Refresh()
        End Sub

        Private Sub PropertyDialog(o As Object)
            Using f As New Form With {.Size = New Size(360, 320), .StartPosition = FormStartPosition.CenterParent, .Text = o.GetType().Name}
                f.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = o})
                f.ShowDialog(FindForm())
            End Using
        End Sub

        ''' <summary>Writes text (a new paragraph of it) at the end with the given look; used by the report writer.</summary>
        Friend Function Append(s As String) As Integer
            Dim p As Integer = TextLength
            Splice(p, 0, s)
            Return p
        End Function
#End Region

#Region "Files"
        Public Overloads Sub Save()
            Using d As New SaveFileDialog With {.Filter = "Rich Text Format (*.rtf)|*.rtf|Word (*.docx)|*.docx|Adobe PDF (*.pdf)|*.pdf|Text (*.txt)|*.txt"}
                If d.ShowDialog(FindForm()) = DialogResult.OK Then
                    Save(d.FileName, {StreamType.RichTextFormat, StreamType.WordprocessingML, StreamType.AdobePDF, StreamType.PlainText}(d.FilterIndex - 1))
                End If
            End Using
        End Sub

        Public Overloads Sub Save(path As String, type As StreamType, Optional settings As SaveSettings = Nothing)
            Select Case type
                Case StreamType.RichTextFormat : File.WriteAllText(path, GetRtf(), Encoding.ASCII)
                Case StreamType.PlainText : File.WriteAllText(path, Text)
                Case StreamType.WordprocessingML : DocxFile.Save(Me, path)
                Case StreamType.AdobePDF : PdfFile.Save(Me, path)
                Case Else : Throw New NotSupportedException("TXTextControl stand-in: " & type.ToString() & " files cannot be written here; save as RTF, DOCX, PDF or plain text.")
            End Select
        End Sub

        Public Overloads Sub Load(path As String, type As StreamType)
            Select Case type
                Case StreamType.RichTextFormat : SetRtf(File.ReadAllText(path, Encoding.ASCII))
                Case StreamType.PlainText : Text = File.ReadAllText(path)
                Case StreamType.WordprocessingML : Text = "" : DocxFile.Load(Me, path)
                Case Else : Throw New NotSupportedException("TXTextControl stand-in: " & type.ToString() & " files cannot be read here; open RTF, DOCX or plain text.")
            End Select
            _undo.Clear() : _redo.Clear()
        End Sub

        ''' <summary>The RTF of the text plus a group (ignored by other readers) that holds the anchored objects.</summary>
        Friend Function GetRtf() As String
            Dim r As String = FixMonoRtf(MyBase.Rtf.TrimEnd())
            Dim sb As New StringBuilder()
            For Each o As DocObject In Objects
                sb.AppendLine(o.Save())
            Next
            Return r.Substring(0, r.Length - 1) & "{\*\txobjects " & Convert.ToBase64String(Encoding.UTF8.GetBytes(sb.ToString())) & "}}"
        End Function

        ''' <summary>Mono's RTF writer puts characters above 255 as \'hex of any length; they become \uN? (matched in text order).</summary>
        Private Function FixMonoRtf(r As String) As String
            If Not r.Contains("Mono RichTextBox") Then Return r
            Dim wide As New Queue(Of Integer)(MyBase.Text.Select(Function(ch) Convert.ToInt32(ch)).Where(Function(n) n >= &H80))
            Dim sb As New StringBuilder(), i As Integer = 0, j As Integer = r.IndexOf("\'")
            While j >= 0 AndAlso wide.Count > 0
                Dim n As Integer = wide.Dequeue()
                Dim k As Integer = If(n < &H100, 2, Hex(n).Length)
                sb.Append(r, i, j - i).Append(If(n < &H100, r.Substring(j, 4), "\u" & n & "?"))
                i = j + 2 + k
                j = r.IndexOf("\'", i)
            End While
            r = sb.Append(r.Substring(i)).ToString()
            ' nor does it write paragraph alignment: each paragraph gets its \ql, \qc or \qr
            Dim al As New List(Of String), t As String = MyBase.Text, ss As Integer = SelectionStart, sl As Integer = SelectionLength, p As Integer = 0
            Internal(Sub()
                         Do
                             MyBase.Select(p, 0)
                             al.Add(If(SelectionAlignment = Windows.Forms.HorizontalAlignment.Center, "\qc ", If(SelectionAlignment = Windows.Forms.HorizontalAlignment.Right, "\qr ", "\ql ")))
                             p = t.IndexOf(vbLf, p) + 1
                         Loop While p > 0 AndAlso p < t.Length
                         MyBase.Select(ss, sl)
                     End Sub)
            Dim q As Integer = 0
            Return RegularExpressions.Regex.Replace(r, "\\pard?(?![a-z])", Function(m)
                                                                            q += 1
                                                                            Return m.Value & If(q <= al.Count, al(q - 1), "")
                                                                        End Function)
        End Function

        Friend Sub SetRtf(rtf As String)
            Dim m = RegularExpressions.Regex.Match(rtf, "\{\\\*\\txobjects ([A-Za-z0-9+/=]*)\}")
            Internal(Sub() MyBase.Rtf = If(m.Success, rtf.Remove(m.Index, m.Length), rtf))
            ResetObjects()
            If Not m.Success Then Return
            Dim list As New List(Of DocObject)
            For Each l As String In Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(1).Value)).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim f() As String = l.Split("|"c)
                Dim o As DocObject = Nothing
                Select Case f(0)
                    Case "T" : o = Table.Parse(Me, f)
                    Case "F" : o = TextField.Parse(f)
                    Case "L" : o = New DocumentLink(Unescape(f(3)), New DocumentTarget(Unescape(f(4))))
                    Case "S" : o = Section.Parse(Me, f)
                    Case "P" : o = New PageNumberField With {.StartNumber = CInt(f(3))}
                End Select
                o.Owner = Me : o.Pos = CInt(f(1)) : o.Len = CInt(f(2))
                list.Add(o)
            Next
            Objects.Clear()
            Objects.AddRange(list)
        End Sub

        Friend Shared Function Escape(s As String) As String
            Return Convert.ToBase64String(Encoding.UTF8.GetBytes(If(s, "")))
        End Function
        Friend Shared Function Unescape(s As String) As String
            Return Encoding.UTF8.GetString(Convert.FromBase64String(s))
        End Function
#End Region

#Region "Print"
        Friend Function GetLayout() As Layout
            If _layout Is Nothing Then
                Using b As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(b)
                    _layout = New Layout(Me, New GdiCanvas(g))
                End Using
            End If
            Return _layout
        End Function

        Private Function MakeDocument(name As String) As Printing.PrintDocument
            Dim doc As New Printing.PrintDocument With {.DocumentName = name}
            Hook(doc)
            Return doc
        End Function

        Private Sub Hook(doc As Printing.PrintDocument)
            Dim page As Integer = 0
            AddHandler doc.BeginPrint, Sub() page = 0
            AddHandler doc.PrintPage, Sub(s, e)
                                          Dim lay As Layout = GetLayout()
                                          lay.Draw(page, New GdiCanvas(e.Graphics))
                                          page += 1
                                          e.HasMorePages = page < lay.Pages.Count
                                      End Sub
        End Sub

        Public Overloads Sub Print(docName As String)
            Using d As New PrintDialog With {.Document = MakeDocument(docName), .UseEXDialog = True}
                If d.ShowDialog(FindForm()) = DialogResult.OK Then d.Document.Print()
            End Using
        End Sub

        Public Overloads Sub Print(doc As Printing.PrintDocument)
            Hook(doc)
            doc.Print()
        End Sub

        ''' <summary>Shows the pages as they print (drawn here, so no printer is needed).</summary>
        Public Sub PrintPreview(docName As String)
            Dim lay As Layout = GetLayout()
            Using d As New Form With {.Text = docName, .Width = 900, .Height = 700, .StartPosition = FormStartPosition.CenterParent}
                Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}
                For i As Integer = 0 To lay.Pages.Count - 1
                    Dim sz As SizeF = lay.Pages(i).Size
                    Dim b As New Bitmap(CInt(sz.Width * 96 / 72), CInt(sz.Height * 96 / 72))
                    b.SetResolution(96, 96)
                    Using g As Graphics = Graphics.FromImage(b)
                        g.Clear(Color.White)
                        lay.Draw(i, New GdiCanvas(g))
                    End Using
                    flow.Controls.Add(New PictureBox With {.Image = b, .SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(10)})
                Next
                d.Controls.Add(flow)
                d.ShowDialog(FindForm())
            End Using
        End Sub
#End Region
    End Class

    Public Class InputPosition
        Public Enum ScrollPosition
            ByCaret
        End Enum
        Private ReadOnly _tx As TextControl
        Friend Sub New(tx As TextControl)
            _tx = tx
        End Sub
        ''' <summary>Page (1-based) of the input position.</summary>
        Public ReadOnly Property Page As Integer
            Get
                Return _tx.GetLayout().PageOf(_tx.SelectionStart) + 1
            End Get
        End Property
        Public Sub ScrollTo(position As ScrollPosition)
            _tx.ScrollToCaret()
        End Sub
    End Class

    Public Class RulerBar
        Inherits Control
        Public Property Alignment As RulerBarAlignment
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(SystemColors.Control)
            For i As Integer = 0 To Math.Max(Width, Height) Step 38
                If Alignment = RulerBarAlignment.Right Then e.Graphics.DrawLine(Pens.Gray, Width - 6, i, Width, i) Else e.Graphics.DrawLine(Pens.Gray, i, Height - 6, i, Height)
            Next
        End Sub
    End Class
    Public Enum RulerBarAlignment
        Top
        Right
    End Enum

    Public Class StatusBar
        Inherits Label
    End Class

    ''' <summary>Find / replace dialog of the control.</summary>
    Friend Class FindReplaceForm
        Inherits Form
        Friend ReadOnly FindBox As New TextBox With {.Left = 90, .Top = 10, .Width = 200}
        Friend ReadOnly ReplaceBox As New TextBox With {.Left = 90, .Top = 40, .Width = 200}
        Private ReadOnly _tx As TextControl
        Public Sub New(tx As TextControl, replace As Boolean)
            _tx = tx
            Text = If(replace, "Replace", "Find")
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ClientSize = New Size(400, 80)
            Controls.Add(New Label With {.Text = "Find:", .Left = 10, .Top = 12, .Width = 75})
            Controls.Add(FindBox)
            Dim nextB As New Button With {.Text = "Find next", .Left = 300, .Top = 8, .Width = 90}
            AddHandler nextB.Click, Sub() FindNext()
            Controls.Add(nextB)
            If replace Then
                Controls.Add(New Label With {.Text = "Replace with:", .Left = 10, .Top = 42, .Width = 75})
                Controls.Add(ReplaceBox)
                Dim allB As New Button With {.Text = "Replace all", .Left = 300, .Top = 38, .Width = 90}
                AddHandler allB.Click, Sub() _tx.ReplaceAll(FindBox.Text, ReplaceBox.Text, FindOptions.None)
                Controls.Add(allB)
            End If
            AcceptButton = nextB
        End Sub
        Friend Sub FindNext()
            Dim i As Integer = _tx.Find(FindBox.Text, _tx.SelectionStart + _tx.SelectionLength, FindOptions.None)
            If i < 0 Then i = _tx.Find(FindBox.Text, 0, FindOptions.None)
            If i >= 0 Then _tx.Select(i, FindBox.Text.Length) : _tx.ScrollToCaret()
        End Sub
    End Class

End Namespace
