' Stand-in for the TX Text Control library (TXTextControl): selection, paragraph format, lists, images,
' text fields, document links, sections, headers/footers and page numbers.
Namespace TXTextControl

    Public Enum ListType
        None
        Bulleted
        Numbered
    End Enum
    Public Enum NumberFormat
        ArabicNumbers
    End Enum
    Public Enum SectionBreakKind
        BeginAtNewPage
    End Enum
    Public Enum HeaderFooterType
        Header = 1
        FirstHeader = 2
        Footer = 4
        FirstFooter = 8
        PageHeaderAllPages = 1
        PageHeaderFirstPage = 2
    End Enum

    Public Class Selection
        Private ReadOnly _tx As TextControl
        Friend Sub New(tx As TextControl)
            _tx = tx
        End Sub
        Public Property Start As Integer
            Get
                Return _tx.SelectionStart
            End Get
            Set(value As Integer)
                _tx.Select(Math.Max(0, value), 0)
            End Set
        End Property
        Public Property Length As Integer
            Get
                Return _tx.SelectionLength
            End Get
            Set(value As Integer)
                _tx.SelectionLength = value
            End Set
        End Property
        ''' <summary>Setting replaces the selection and leaves the input position after the new text.</summary>
        Public Property Text As String
            Get
                Return _tx.SelectedText
            End Get
            Set(value As String)
                _tx.PushUndo()
                Dim p As Integer = _tx.SelectionStart
                _tx.Splice(p, _tx.SelectionLength, If(value, ""))
                _tx.Select(p + If(value, "").Length, 0)
            End Set
        End Property
        Private ReadOnly Property CurFont As Font
            Get
                Return If(_tx.SelectionFont, _tx.Font)
            End Get
        End Property
        Private Sub SetFont(f As Font)
            _tx.PushUndo()
            _tx.Internal(Sub() _tx.SelectionFont = f)
        End Sub
        Private Sub SetStyle(st As FontStyle, onOff As Boolean)
            Dim f As Font = CurFont
            SetFont(New Font(f, If(onOff, f.Style Or st, f.Style And Not st)))
        End Sub
        Public Property Bold As Boolean
            Get
                Return CurFont.Bold
            End Get
            Set(value As Boolean)
                SetStyle(FontStyle.Bold, value)
            End Set
        End Property
        Public Property Italic As Boolean
            Get
                Return CurFont.Italic
            End Get
            Set(value As Boolean)
                SetStyle(FontStyle.Italic, value)
            End Set
        End Property
        Public Property Underline As FontUnderlineStyle
            Get
                Return If(CurFont.Underline, FontUnderlineStyle.Single, FontUnderlineStyle.None)
            End Get
            Set(value As FontUnderlineStyle)
                SetStyle(FontStyle.Underline, value <> FontUnderlineStyle.None)
            End Set
        End Property
        Public Property FontName As String
            Get
                Return CurFont.Name
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then Return
                SetFont(New Font(value, CurFont.Size, CurFont.Style))
            End Set
        End Property
        ''' <summary>Font size in twips (20 per point).</summary>
        Public Property FontSize As Integer
            Get
                Return CInt(CurFont.SizeInPoints * 20)
            End Get
            Set(value As Integer)
                If value > 0 Then SetFont(New Font(CurFont.FontFamily, value / 20.0F, CurFont.Style))
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return _tx.SelectionColor
            End Get
            Set(value As Color)
                _tx.PushUndo()
                _tx.Internal(Sub() _tx.SelectionColor = value)
            End Set
        End Property
        Public Property TextBackColor As Color
            Get
                Return _tx.SelectionBackColor
            End Get
            Set(value As Color)
                _tx.PushUndo()
                _tx.Internal(Sub() _tx.SelectionBackColor = value)
            End Set
        End Property
        ''' <summary>Inserts a file (RTF or DOCX) at the selection.</summary>
        Public Sub Load(path As String, type As StreamType)
            Dim t As New TextControl()
            t.Load(path, type)
            _tx.InsertRtf(t.Rtf)
        End Sub
        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return _tx.ParagraphFormat
            End Get
        End Property
        ''' <summary>Writes a bullet or a number (from FirstNumber) in front of each selected paragraph.</summary>
        Public Property ListFormat As ListFormat
            Get
                Dim p As Integer = If(_tx.SelectionStart = 0, 0, _tx.Text.LastIndexOf(vbLf, _tx.SelectionStart - 1) + 1)
                Return New ListFormat With {.Type = If(_tx.Text.Substring(p).StartsWith(ChrW(8226) & vbTab), ListType.Bulleted, ListType.None)}
            End Get
            Set(value As ListFormat)
                If value.Type = ListType.None Then Return
                _tx.PushUndo()
                Dim s As Integer = _tx.SelectionStart, e As Integer = s + _tx.SelectionLength
                Dim starts As New List(Of Integer)
                Dim p As Integer = If(s = 0, 0, _tx.Text.LastIndexOf(vbLf, s - 1) + 1)
                Do
                    starts.Add(p)
                    p = _tx.Text.IndexOf(vbLf, p) + 1
                Loop While p > 0 AndAlso p < e
                For i As Integer = starts.Count - 1 To 0 Step -1
                    _tx.Splice(starts(i), 0, If(value.Type = ListType.Numbered, (value.FirstNumber + i).ToString() & ".", ChrW(8226)) & vbTab)
                Next
            End Set
        End Property
    End Class

    ''' <summary>Format of the paragraph(s) at the input position; indents and distances in twips.</summary>
    Public Class ParagraphFormat
        Private ReadOnly _tx As TextControl
        Friend Sub New(tx As TextControl)
            _tx = tx
        End Sub
        Public Property Alignment As HorizontalAlignment
            Get
                Select Case _tx.SelectionAlignment
                    Case Windows.Forms.HorizontalAlignment.Center : Return HorizontalAlignment.Center
                    Case Windows.Forms.HorizontalAlignment.Right : Return HorizontalAlignment.Right
                End Select
                Return HorizontalAlignment.Left
            End Get
            Set(value As HorizontalAlignment)
                ' (setting it is slow on Mono: skipped when one paragraph already has it)
                If _tx.SelectionAlignment = ToForms(value) AndAlso Not _tx.SelectedText.TrimEnd(ChrW(10)).Contains(vbLf) Then Return
                _tx.PushUndo()
                _tx.Internal(Sub() _tx.SelectionAlignment = ToForms(value))
            End Set
        End Property
        Friend Shared Function ToForms(a As HorizontalAlignment) As Windows.Forms.HorizontalAlignment
            Select Case a
                Case HorizontalAlignment.Center : Return Windows.Forms.HorizontalAlignment.Center
                Case HorizontalAlignment.Right : Return Windows.Forms.HorizontalAlignment.Right
            End Select
            Return Windows.Forms.HorizontalAlignment.Left
        End Function
        Public Property LeftIndent As Integer
            Get
                Return _tx.SelectionIndent * 15
            End Get
            Set(value As Integer)
                _tx.Internal(Sub() _tx.SelectionIndent = value \ 15)
            End Set
        End Property
        Public Property RightIndent As Integer
            Get
                Return _tx.SelectionRightIndent * 15
            End Get
            Set(value As Integer)
                _tx.Internal(Sub() _tx.SelectionRightIndent = value \ 15)
            End Set
        End Property
        ''' <summary>Space before/after the paragraph: kept here, the RichTextBox has no such setting.</summary>
        Public Property TopDistance As Integer
        Public Property BottomDistance As Integer
        Public Property Frame As Frame
    End Class

    Public Class ListFormat
        Public Property Type As ListType
        Public Property FirstNumber As Integer = 1
    End Class

    Public Class Image
        Friend FileName As String
        Friend Picture As System.Drawing.Image
    End Class

    Public Class ImageCollection
        Private ReadOnly _tx As TextControl
        Friend Sub New(tx As TextControl)
            _tx = tx
        End Sub
        ''' <summary>Inserts the image at textPosition (-1: input position); an image without a picture asks for a file.</summary>
        Public Function Add(image As Image, alignment As HorizontalAlignment, textPosition As Integer, insertionMode As ImageInsertionMode) As Boolean
            If image.Picture Is Nothing Then
                If String.IsNullOrEmpty(image.FileName) Then
                    Using d As New OpenFileDialog With {.Filter = "Images|*.png;*.jpg;*.jpeg;*.bmp;*.gif"}
                        If d.ShowDialog(_tx.FindForm()) <> DialogResult.OK Then Return False
                        image.FileName = d.FileName
                    End Using
                End If
                image.Picture = System.Drawing.Image.FromFile(image.FileName)
            End If
            Dim hex As New Text.StringBuilder()
            Using ms As New IO.MemoryStream()
                image.Picture.Save(ms, Imaging.ImageFormat.Png)
                For Each b As Byte In ms.ToArray()
                    hex.Append(b.ToString("x2"))
                Next
            End Using
            _tx.PushUndo()
            If textPosition >= 0 Then _tx.Select(textPosition, 0)
            Dim w As Integer = image.Picture.Width, h As Integer = image.Picture.Height
            _tx.InsertRtf("{\rtf1{\pict\pngblip\picw" & w & "\pich" & h & "\picwgoal" & w * 15 & "\pichgoal" & h * 15 & " " & hex.ToString() & "}}")
            Return True
        End Function
    End Class

    Public Class TextFieldCollectionBase
        Implements IEnumerable
        Friend ReadOnly Tx As TextControl
        Friend Sub New(tx As TextControl)
            Me.Tx = tx
        End Sub
        Public Function GetEnumerator() As TextFieldEnumerator
            Return New TextFieldEnumerator(Tx.Items(Of TextField)())
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
        ''' <summary>Inserts the field's text at the input position.</summary>
        Public Function Add(field As TextField) As Boolean
            Dim p As Integer = Tx.SelectionStart
            Tx.Splice(p, Tx.SelectionLength, field.InitialText)
            field.Owner = Tx : field.Pos = p : field.Len = field.InitialText.Length
            Tx.Objects.Add(field)
            Tx.Select(p + field.Len, 0)
            Return True
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Tx.Items(Of TextField)().Count
            End Get
        End Property

        Public Class TextFieldEnumerator
            Implements IEnumerator
            Private ReadOnly _items As List(Of TextField)
            Private _i As Integer = -1
            Friend Sub New(items As List(Of TextField))
                _items = items
            End Sub
            Public ReadOnly Property Current As TextField
                Get
                    Return _items(_i)
                End Get
            End Property
            Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
                Get
                    Return Current
                End Get
            End Property
            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                _i += 1
                Return _i < _items.Count
            End Function
            Public Sub Reset() Implements IEnumerator.Reset
                _i = -1
            End Sub
        End Class
    End Class

    Public Class TextFieldCollection
        Inherits TextFieldCollectionBase
        Friend Sub New(tx As TextControl)
            MyBase.New(tx)
        End Sub
    End Class

    ''' <summary>A named range of text; Start is 1-based as the report window reads it.</summary>
    Public Class TextField
        Inherits DocObject
        Friend InitialText As String = ""
        Public Property ID As Integer
        Public Property Name As String = ""
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            InitialText = If(text, "")
        End Sub
        Public ReadOnly Property Start As Integer
            Get
                Return If(Owner Is Nothing, -1, Pos + 1)
            End Get
        End Property
        Public ReadOnly Property Length As Integer
            Get
                Return Len
            End Get
        End Property
        Public ReadOnly Property Text As String
            Get
                Return If(Owner Is Nothing, InitialText, Owner.Text.Substring(Pos, Len))
            End Get
        End Property
        Public Sub ScrollTo()
            Owner.Select(Pos, 0)
            Owner.ScrollToCaret()
        End Sub
        Friend Overrides Function Save() As String
            Return String.Join("|", "F", Pos, Len, ID, TextControl.Escape(Name))
        End Function
        Friend Shared Function Parse(f() As String) As TextField
            Return New TextField With {.ID = CInt(f(3)), .Name = TextControl.Unescape(f(4))}
        End Function
    End Class

    Public Class PageNumberField
        Inherits TextField
        Public Property NumberFormat As NumberFormat
        Public Property StartNumber As Integer = 1
        Public Property Editable As Boolean = True
        Public Property DoubledInputPosition As Boolean
        Public Sub New()
            MyBase.New("#")
        End Sub
        Public Sub New(startNumber As Integer, numberFormat As NumberFormat)
            Me.New()
            Me.StartNumber = startNumber
            Me.NumberFormat = numberFormat
        End Sub
        Friend Overrides Function Save() As String
            Return String.Join("|", "P", Pos, Len, StartNumber)
        End Function
    End Class

    Public Class PageNumberFieldCollection
        Inherits TextFieldCollectionBase
        Friend Sub New(tx As TextControl)
            MyBase.New(tx)
        End Sub
        Public Overloads Function Add(field As PageNumberField) As Boolean
            Return MyBase.Add(field)
        End Function
    End Class

    Public Class DocumentTarget
        Public ReadOnly Property TargetName As String
        Public Sub New(targetName As String)
            Me.TargetName = targetName
        End Sub
    End Class

    ''' <summary>A range of text that, clicked, raises DocumentLinkClicked with its target.</summary>
    Public Class DocumentLink
        Inherits DocObject
        Friend InitialText As String
        Public ReadOnly Property DocumentTarget As DocumentTarget
        Public Sub New(text As String, target As DocumentTarget)
            InitialText = text
            DocumentTarget = target
        End Sub
        Friend Overrides Function Save() As String
            Return String.Join("|", "L", Pos, Len, TextControl.Escape(InitialText), TextControl.Escape(DocumentTarget.TargetName))
        End Function
    End Class

    Public Class DocumentLinkCollection
        Implements IEnumerable
        Private ReadOnly _tx As TextControl
        Friend Sub New(tx As TextControl)
            _tx = tx
        End Sub
        Public Function Add(link As DocumentLink) As Boolean
            Dim p As Integer = _tx.SelectionStart
            _tx.Splice(p, _tx.SelectionLength, link.InitialText)
            link.Owner = _tx : link.Pos = p : link.Len = link.InitialText.Length
            _tx.Objects.Add(link)
            _tx.Select(p + link.Len, 0)
            Return True
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _tx.Items(Of DocumentLink)().GetEnumerator()
        End Function
    End Class

    ''' <summary>Page margins in hundredths of an inch.</summary>
    Public Class PageMargins
        Public Property Left As Double
        Public Property Top As Double
        Public Property Right As Double
        Public Property Bottom As Double
        Public Sub New()
        End Sub
        Public Sub New(left As Double, top As Double, right As Double, bottom As Double)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Class

    ''' <summary>Page size in hundredths of an inch.</summary>
    Public Class PageSize
        Public Property Width As Double
        Public Property Height As Double
        Public Sub New(width As Double, height As Double)
            Me.Width = width : Me.Height = height
        End Sub
    End Class

    Public Class SectionFormat
        Private ReadOnly _s As Section
        Private _m As PageMargins
        Friend Sub New(s As Section)
            _s = s
        End Sub
        ''' <summary>The section's own margins, else those of the control.</summary>
        Public Property PageMargins As PageMargins
            Get
                Return If(_m, _s.Owner.PageMargins)
            End Get
            Set(value As PageMargins)
                _m = value
                _s.Owner.ResyncAfterExternal()
            End Set
        End Property
        Friend ReadOnly Property OwnMargins As PageMargins
            Get
                Return _m
            End Get
        End Property
    End Class

    ''' <summary>A section begins at Pos (after a page break) and runs to the next section.</summary>
    Public Class Section
        Inherits DocObject
        Public ReadOnly Property Format As SectionFormat
        Public ReadOnly Property HeadersAndFooters As HeaderFooterCollection
        Friend Sub New(tx As TextControl, pos As Integer)
            Owner = tx : Me.Pos = pos
            Format = New SectionFormat(Me)
            HeadersAndFooters = New HeaderFooterCollection(Me)
        End Sub
        Friend Overrides Function Save() As String
            Dim m As PageMargins = Format.OwnMargins
            Dim s As String = String.Join("|", "S", Pos, 0, If(m Is Nothing, "", String.Join(";", m.Left, m.Top, m.Right, m.Bottom)))
            For Each h As HeaderFooter In HeadersAndFooters.List
                s &= "|" & CInt(h.Type) & ";" & TextControl.Escape(h.Box.GetRtf())
            Next
            Return s
        End Function
        Friend Shared Function Parse(tx As TextControl, f() As String) As Section
            Dim s As New Section(tx, 0)
            If f(3).Length > 0 Then
                Dim m() As String = f(3).Split(";"c)
                s.Format.PageMargins = New PageMargins(CDbl(m(0)), CDbl(m(1)), CDbl(m(2)), CDbl(m(3)))
            End If
            For i As Integer = 4 To f.Length - 1
                Dim h() As String = f(i).Split(";"c)
                s.HeadersAndFooters.Add(CType(CInt(h(0)), HeaderFooterType))
                s.HeadersAndFooters.GetItem(CType(CInt(h(0)), HeaderFooterType)).Box.SetRtf(TextControl.Unescape(h(1)))
            Next
            Return s
        End Function
    End Class

    Public Class SectionCollection
        Private ReadOnly _tx As TextControl
        Friend Sub New(tx As TextControl)
            _tx = tx
        End Sub
        ''' <summary>Inserts a page break at the input position; the new section starts after it.</summary>
        Public Function Add(kind As SectionBreakKind) As Boolean
            _tx.PushUndo()
            Dim p As Integer = _tx.SelectionStart
            _tx.Splice(p, _tx.SelectionLength, vbFormFeed)
            _tx.Objects.Add(New Section(_tx, p + 1))
            _tx.Select(p + 1, 0)
            Return True
        End Function
        ''' <summary>The section at the input position.</summary>
        Public Function GetItem() As Section
            Return GetAt(_tx.SelectionStart)
        End Function
        Friend Function GetAt(pos As Integer) As Section
            Dim r As Section = Nothing
            For Each s As Section In _tx.Items(Of Section)()
                If s.Pos <= pos OrElse r Is Nothing Then r = s
            Next
            Return r
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return _tx.Items(Of Section)().Count
            End Get
        End Property
    End Class

    Public Class HeaderFooterCollection
        Friend ReadOnly List As New List(Of HeaderFooter)
        Private ReadOnly _s As Section
        Friend Sub New(s As Section)
            _s = s
        End Sub
        Public Function Add(type As HeaderFooterType) As Boolean
            If GetItem(type) IsNot Nothing Then Return False
            List.Add(New HeaderFooter(type, _s.Owner))
            Return True
        End Function
        ''' <summary>The header or footer of that type, or Nothing when the section has none.</summary>
        Public Function GetItem(type As HeaderFooterType) As HeaderFooter
            Return List.Find(Function(h) h.Type = type)
        End Function
    End Class

    ''' <summary>A header or footer: a small document of its own, printed on the section's pages.</summary>
    Public Class HeaderFooter
        Public ReadOnly Property Type As HeaderFooterType
        Friend ReadOnly Box As New TextControl()
        Private ReadOnly _owner As TextControl
        Public ReadOnly Property PageNumberFields As PageNumberFieldCollection
        Friend Sub New(type As HeaderFooterType, owner As TextControl)
            Me.Type = type
            _owner = owner
            Box.Font = owner.Font
            PageNumberFields = New PageNumberFieldCollection(Box)
        End Sub
        Public ReadOnly Property Selection As Selection
            Get
                Return Box.Selection
            End Get
        End Property
        Public ReadOnly Property Tables As TableCollection
            Get
                Return Box.Tables
            End Get
        End Property
        ''' <summary>The text as printed on page n (1-based), page number fields filled in.</summary>
        Friend Function RenderText(page As Integer) As String
            Dim s As String = Box.Text
            Dim fields As List(Of TextField) = Box.Items(Of TextField)()
            For i As Integer = fields.Count - 1 To 0 Step -1
                Dim f = TryCast(fields(i), PageNumberField)
                If f IsNot Nothing Then s = s.Remove(f.Pos, f.Len).Insert(f.Pos, (f.StartNumber - 1 + page).ToString())
            Next
            Return s
        End Function
        ''' <summary>Opens the header/footer for editing.</summary>
        Public Sub Activate()
            Using f As New Form With {.Text = Type.ToString(), .Size = New Size(600, 220), .StartPosition = FormStartPosition.CenterParent}
                Box.Dock = DockStyle.Fill
                f.Controls.Add(Box)
                f.ShowDialog(_owner.FindForm())
                f.Controls.Remove(Box)
            End Using
            _owner.ResyncAfterExternal()
        End Sub
    End Class

End Namespace
