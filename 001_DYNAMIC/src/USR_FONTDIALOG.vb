''' <summary>
''' A font picker control that lists installed font families, offers sizes from 0.1 to 1.5, and has
''' bold, italic and underline checkboxes plus a colour swatch. Each public property reads or writes
''' the matching control directly, so no value is stored apart from the controls. The constructor
''' builds the controls and translates the checkbox captions through Lr, using each checkbox's Tag.
''' It then fills the font and size lists, with Verdana and 0.3 as the defaults. Setting Language
''' later overwrites those captions and the labels with fixed texts, and clicking PictureBox1 raises
''' Chiudi so the host can react.
''' </summary>
Public Class USR_FONTDIALOG
    ''' <summary>
    ''' Raised only from the PictureBox1 click handler, with this control as sender and empty event
    ''' args.
    ''' </summary>
    Public Event Chiudi(sender As Object, e As EventArgs)
    'noi scegliamo le lingue (  Per 0 usciva NOT_USED, mettiamo IT )
    Public Enum languageE
        IT = 0
        ES = 1
        EN = 2
        RO = 3
    End Enum
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'traduco ql;testo del check del font
        ChkBold.Text = Lr(CInt(ChkBold.Tag), "")
        ChkItalic.Text = Lr(CInt(ChkItalic.Tag), "")
        ChkSottolineato.Text = Lr(CInt(ChkSottolineato.Tag), "")

        ' The lists are filled after InitializeComponent, because both methods clear and
        ' repopulate combo boxes that must already exist.
        AddFonts()
        Call AddSize()

    End Sub

    '/// <summary>
    '/// Aggiunge all'elenco fonts installati sul PC all'oggetto
    '/// ComboboxFont
    '/// </summary>
    Private Sub AddFonts()

        Dim allFonts As System.Drawing.Text.InstalledFontCollection =
                            New System.Drawing.Text.InstalledFontCollection()

        ' Ottiene un elenco di fonts installati.
        Dim fontFamilies() As FontFamily
        fontFamilies = allFonts.Families
        Dim fFamily As FontFamily

        CMBFONT.Items.Clear()

        For Each fFamily In allFonts.Families

            'si aggiunge al combobox
            CMBFONT.Items.Add(fFamily.Name)

        Next

        ' Sets the text to Verdana after the list is filled, so it is the default choice for the
        ' Fontname property.
        CMBFONT.Text = "Verdana"

    End Sub
    Private Sub AddSize()

        With Cmbsize
            .Items.Clear()
            ' Each value is built from a whole-number step and rounded to two decimals
            ' before becoming a list item, giving "0.3" rather than a long fraction.
            For i As Integer = 1 To 15
                ' The loop runs i from 1 to 15, so i = 1 adds "0.1" and i = 15 adds "1.5".
                .Items.Add(CStr(Math.Round(i / 10, 2)))
            Next
            ' The starting value matches the item added when i = 3.
            .Text = "0.3"
        End With
    End Sub

    Public Property FontColor As Color
        Get
            Return PicColore.BackColor
        End Get
        Set(value As Color)
            PicColore.BackColor = value
        End Set
    End Property
    Public Property FontSize As Double
        Get
            Return ValR(Cmbsize.Text)
        End Get
        Set(value As Double)
            ' The value is rounded before it is shown, so 1.234 appears as "1.23".
            Cmbsize.Text = Math.Round(value, 2).ToString
        End Set
    End Property

    Public Property Fontname As String
        Get
            Return CMBFONT.Text
        End Get
        Set(value As String)
            CMBFONT.Text = value
        End Set
    End Property
    Public Property FontBold As Boolean
        Get
            Return ChkBold.Checked
        End Get
        Set(value As Boolean)
            ChkBold.Checked = value
        End Set
    End Property
    Public Property FontItalic As Boolean
        Get
            Return ChkItalic.Checked
        End Get
        Set(value As Boolean)
            ChkItalic.Checked = value
        End Set
    End Property
    Public Property FontUnderline As Boolean
        Get
            Return ChkSottolineato.Checked
        End Get
        Set(value As Boolean)
            ChkSottolineato.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' This property is write-only, so the current language cannot be read back. Each case replaces
    ''' the captions that the constructor set with Lr. The ES and RO cases reuse the English
    ''' checkbox texts.
    ''' </summary>
    Public WriteOnly Property Language() As languageE
        Set(ByVal Value As languageE)
            'Inlingua tutti i testi
            Select Case Value
                Case languageE.IT
                    LblAltezza.Text = "Altezza (cm)-Spessore(mm)"
                    LblColor.Text = "Colore"
                    ChkBold.Text = "Grassetto"
                    ChkItalic.Text = "Corsivo"
                    ChkSottolineato.Text = "Sottolineato"
                Case languageE.EN
                    LblAltezza.Text = "High (cm)-Thickness(mm)"
                    LblColor.Text = "Color"
                    ChkBold.Text = "Bold"
                    ChkItalic.Text = "Italic"
                    ChkSottolineato.Text = "Underlined"
                Case languageE.ES
                    LblAltezza.Text = "Altura (cm)-Grosor (mm)"
                    LblColor.Text = "Color"
                    ChkBold.Text = "Bold"
                    ChkItalic.Text = "Italic"
                    ChkSottolineato.Text = "Underlined"
                Case languageE.RO
                    LblAltezza.Text = "Inaltime (cm)-Grosime (mm)"
                    LblColor.Text = "Culoare"
                    ChkBold.Text = "Bold"
                    ChkItalic.Text = "Italic"
                    ChkSottolineato.Text = "Underlined"
            End Select
        End Set
    End Property

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        RaiseEvent Chiudi(Me, New EventArgs)
    End Sub

    Private Sub PicColore_Click(sender As Object, e As EventArgs) Handles PicColore.Click
        Dim colorDlg As New System.Windows.Forms.ColorDialog()
        ' The swatch colour, which is what FontColor returns, changes only when the dialog closes
        ' with OK. Cancelling keeps the previous colour.
        If colorDlg.ShowDialog(Me) = DialogResult.OK Then
            PicColore.BackColor = colorDlg.Color
        End If

    End Sub
End Class
