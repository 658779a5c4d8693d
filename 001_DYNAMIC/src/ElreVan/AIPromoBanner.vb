' Shows a one-time, dismissible promotional strip in the user's language and remembers per product
' key in the current user's registry whether it was dismissed. Callers first ask ShouldShow, then
' host the control returned by CreateInfoBar. That constructor pulls the localized texts from
' Strings and the picture from Icon. The open button hands off to OpenSite, and the close button
' calls MarkShown before the bar removes and disposes itself. The dismissal state shared between
' ShouldShow, MarkShown and ResetFlag is one DWord value per product key under REG_PATH, compared
' against CURRENT_CAMPAIGN.
Option Strict On
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Windows.Forms

Namespace ElreVan
Public Module Promo

    Public Structure PromoText
        Public Title As String
        Public Body As String
        Public OpenLabel As String
        Public DismissLabel As String
    End Structure

    ''' <summary>Increment to re-present an already-dismissed campaign.</summary>
    Public Const CURRENT_CAMPAIGN As Integer = 1
    Private Const REG_PATH As String = "Software\Fabrikam\AIPromo"

    ''' <summary>Current translation language as an upper-case code.</summary>
    Private Function CurrentLang() As String
        Try
            ' Any failure reading the translator, including an exception from the call itself, is
            ' treated as English by the Catch below.
            Dim l As String = Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage
            If String.IsNullOrWhiteSpace(l) Then Return "EN"
            ' Keeps only the part before the first hyphen, so " it-IT " becomes "IT". A code such
            ' as "pt-BR" becomes "PT", which StringsFor then answers in English.
            Return l.Trim().Split("-"c)(0).ToUpperInvariant()
        Catch
            Return "EN"
        End Try
    End Function

    ''' <summary>AI landing URL.</summary>
    Public Function Url() As String
        Return "https://www.dormeto.com/geoapp/ai/"
    End Function

    ''' <summary>Open the AI page in the default browser.</summary>
    Public Sub OpenSite()
        Try
            Process.Start(New ProcessStartInfo(Url()) With {.UseShellExecute = True})
        Catch ex As Exception
            ' The message box is wrapped in its own Try so that a failure to show the error can
            ' never escape the click handler.
            Try
                MessageBox.Show("Unable to open link: " & ex.Message, "ElreVan",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>Detected-language promo strings.</summary>
    Public Function Strings() As PromoText
        Return StringsFor(CurrentLang())
    End Function

    ''' <summary>Promo strings for an explicit ISO code (EN / IT / ES / FR).</summary>
    Public Function StringsFor(lang As String) As PromoText
        ' Each branch sets all four fields, so no field of the returned structure is ever left
        ' Nothing.
        Dim t As PromoText
        ' A Nothing code is turned into an empty string, which falls to the English Case Else.
        Select Case (If(lang, "")).ToUpperInvariant()
            Case "EN"
                t.Title = "New AI integration, Meet ElreVan"
                t.Body = "Speed up input analysis without losing the geological approach. ElreVan reads the site geological description, infers the stratigraphy and assists bibliographic research."
                t.OpenLabel = "Discover ElreVan"
                t.DismissLabel = "Dismiss"
            Case "IT"
                t.Title = "Nuova integrazione AI, arriva ElreVan"
                t.Body = "Accelera gli input d'analisi senza perdere l'approccio geologico e tecnico del software. ElreVan legge la descrizione geologica del rilievo, ricava automaticamente la stratigrafia e supporta la ricerca bibliografica."
                t.OpenLabel = "Scopri ElreVan"
                t.DismissLabel = "Chiudi"
            Case "ES"
                t.Title = "Nueva integración IA, llega ElreVan"
                t.Body = "Acelera el análisis de los datos sin perder el enfoque geológico. ElreVan lee la descripción geológica del sitio, deduce la estratigrafía y asiste en la búsqueda bibliográfica."
                t.OpenLabel = "Descubre ElreVan"
                t.DismissLabel = "Cerrar"
            Case "FR"
                t.Title = "Nouvelle intégration IA, voici ElreVan"
                t.Body = "Accélérez l'analyse des données sans perdre l'approche géologique. ElreVan lit la description géologique du site, en déduit la stratigraphie et assiste la recherche bibliographique."
                t.OpenLabel = "Découvrez ElreVan"
                t.DismissLabel = "Fermer"
            Case Else
                t.Title = "New AI integration, Meet ElreVan"
                t.Body = "Speed up input analysis without losing the geological approach. ElreVan reads the site geological description, infers the stratigraphy and assists bibliographic research."
                t.OpenLabel = "Discover ElreVan"
                t.DismissLabel = "Dismiss"
        End Select
        ' The same English sentence is appended to the body in every language, after the localized
        ' text.
        t.Body &= " Try AI in action in our WebApp 'Vulcano' and App 'Geocontrol web'"
        Return t
    End Function

    ''' <summary>True if the campaign hasn't been dismissed yet.</summary>
    Public Function ShouldShow(productKey As String) As Boolean
        Try
            ' A missing key means nothing was ever dismissed, so the banner is shown.
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_PATH)
                If k Is Nothing Then Return True
                Dim v As Object = k.GetValue(productKey)
                If v Is Nothing Then Return True
                Dim n As Integer
                ' A stored number below the campaign shows the banner again: with 1 stored,
                ' raising CURRENT_CAMPAIGN to 2 makes ShouldShow return True. A value that is not
                ' numeric also shows the banner.
                If Integer.TryParse(v.ToString(), n) Then Return n < CURRENT_CAMPAIGN
                Return True
            End Using
        Catch
            ' Registry errors hide the banner rather than show it.
            Return False
        End Try
    End Function

    ''' <summary>Persist that the user dismissed the campaign.</summary>
    Public Sub MarkShown(productKey As String)
        Try
            ' CreateSubKey opens or creates the key writable. Errors are swallowed, so if the
            ' write fails the banner can appear again the next time ShouldShow is checked.
            Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(REG_PATH)
                k.SetValue(productKey, CURRENT_CAMPAIGN, RegistryValueKind.DWord)
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>Clear the persisted "already shown" flag.</summary>
    Public Sub ResetFlag(productKey As String)
        Try
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_PATH, True)
                ' Passing False means a value that is not present is ignored rather than raising
                ' an error.
                If k IsNot Nothing Then k.DeleteValue(productKey, False)
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>Embedded "ai.png".</summary>
    Public Function Icon() As Image
        Try
            ' The resource name must match the embedded file's manifest name exactly; otherwise
            ' the stream is Nothing and no icon is shown.
            Using s As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream("DYNAMIC.ai.png")
                If s Is Nothing Then Return Nothing
                Using orig As Image = Image.FromStream(s)
                    ' Copies the image into a new Bitmap so it stays valid after the stream and
                    ' the decoded original are disposed here.
                    Return New Bitmap(orig)
                End Using
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>Detected-language info bar.</summary>
    Public Function CreateInfoBar(productKey As String) As Control
        ' The bar's height is fixed, and the caller decides where to place or dock it.
        Return New AIPromoInfoBar(productKey)
    End Function

End Module

''' <summary>Thin info strip.</summary>
Public Class AIPromoInfoBar
    Inherits Panel

    ' Design-time pixel constants; OnHandleCreated rescales via LogicalToDeviceUnits.
    Private Const BASE_HEIGHT As Integer = 46
    ''' <summary>
    ''' Icon edge length in logical pixels. OnHandleCreated scales it together with the height.
    ''' </summary>
    Private Const BASE_ICON As Integer = 24
    ''' <summary>
    ''' Width of the accent stripe that OnPaint draws down the left edge. It is scaled on every
    ''' paint.
    ''' </summary>
    Private Const BASE_STRIPE As Integer = 4

    Private Shared ReadOnly CBackground As Color = Color.FromArgb(&HEB, &HF3, &HFC)
    Private Shared ReadOnly CBorder As Color = Color.FromArgb(&HC7, &HE0, &HF4)
    Private Shared ReadOnly CAccent As Color = Color.FromArgb(&HF, &H6C, &HBD)
    Private Shared ReadOnly CAccentHover As Color = Color.FromArgb(&H11, &H5E, &HA3)
    Private Shared ReadOnly CTitle As Color = Color.FromArgb(&H20, &H1F, &H1E)
    Private Shared ReadOnly CBody As Color = Color.FromArgb(&H42, &H42, &H42)

    Private ReadOnly _pic As PictureBox
    Private ReadOnly _productKey As String

    Public Sub New(productKey As String)
        _productKey = productKey
        Dim t As Promo.PromoText = Promo.Strings()

        BackColor = CBackground
        ' The 14-pixel left padding keeps the icon clear of the painted stripe.
        Padding = New Padding(14, 4, 6, 8)
        Height = BASE_HEIGHT

        ' There are four cells in one row: icon, text, open button and close button. Only the text
        ' column takes the remaining width (100 percent); the other three size to their content.
        Dim layout As New TableLayoutPanel With {
            .Dock = DockStyle.Fill, .ColumnCount = 4, .RowCount = 1,
            .BackColor = Color.Transparent, .Margin = New Padding(0)
        }
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))

        _pic = New PictureBox With {
            .SizeMode = PictureBoxSizeMode.Zoom,
            .Width = BASE_ICON, .Height = BASE_ICON,
            .Margin = New Padding(2, 2, 6, 2),
            .Anchor = AnchorStyles.None
        }
        _pic.Image = Promo.Icon()

        Dim textPanel As New FlowLayoutPanel With {
            .FlowDirection = FlowDirection.LeftToRight, .WrapContents = False,
            .AutoSize = True, .BackColor = Color.Transparent,
            .Margin = New Padding(0), .Anchor = AnchorStyles.Left
        }
        Dim lblTitle As New Label With {
            .AutoSize = True, .Text = t.Title,
            .Font = New Font(Font, FontStyle.Bold),
            .ForeColor = CTitle, .Margin = New Padding(0, 0, 6, 0)
        }
        Dim lblBody As New Label With {
            .AutoSize = True, .Text = t.Body,
            .ForeColor = CBody, .Margin = New Padding(0)
        }
        textPanel.Controls.Add(lblTitle)
        textPanel.Controls.Add(lblBody)

        Dim btnOpen As New Button With {
            .Text = t.OpenLabel, .AutoSize = True, .FlatStyle = FlatStyle.Flat,
            .BackColor = CAccent, .ForeColor = Color.White,
            .Padding = New Padding(10, 2, 10, 2), .Margin = New Padding(4, 2, 4, 2),
            .Cursor = Cursors.Hand, .UseVisualStyleBackColor = False,
            .Anchor = AnchorStyles.None
        }
        btnOpen.FlatAppearance.BorderSize = 0
        btnOpen.FlatAppearance.MouseOverBackColor = CAccentHover
        AddHandler btnOpen.Click, Sub() Promo.OpenSite()

        Dim btnX As New Button With {
            .Text = "×", .Width = 26, .FlatStyle = FlatStyle.Flat,
            .ForeColor = Color.FromArgb(&H61, &H61, &H61),
            .Margin = New Padding(0, 2, 0, 2), .Cursor = Cursors.Hand,
            .Anchor = AnchorStyles.None
        }
        btnX.FlatAppearance.BorderSize = 0
        btnX.FlatAppearance.MouseOverBackColor = Color.FromArgb(&HD4, &HE4, &HF4)
        Dim tip As New ToolTip() : tip.SetToolTip(btnX, t.DismissLabel)
        ' The tooltip is not a child control, so it is disposed together with the panel through
        ' this handler.
        AddHandler Disposed, Sub() tip.Dispose()
        AddHandler btnX.Click, Sub()
                                   ' The dismissal is persisted before the bar is removed, so it
                                   ' is recorded even if removal fails.
                                   Promo.MarkShown(_productKey)
                                   RemoveSelf()
                               End Sub

        layout.Controls.Add(_pic, 0, 0)
        layout.Controls.Add(textPanel, 1, 0)
        layout.Controls.Add(btnOpen, 2, 0)
        layout.Controls.Add(btnX, 3, 0)
        Controls.Add(layout)
    End Sub

    ' Control.LogicalToDeviceUnits is missing on Mono: the same scaling from the screen DPI.
    Private Shadows Function LogicalToDeviceUnits(v As Integer) As Integer
        Using g As Graphics = CreateGraphics()
            ' This gives the same scaling from the screen DPI. At 120 DPI, 46 gives 57.5, which
            ' CInt rounds to even as 58; at 144 DPI, 24 becomes 36.
            Return CInt(v * g.DpiX / 96)
        End Using
    End Function

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        Try
            ' The design-time sizes are replaced only once a window handle exists. On any error
            ' the unscaled sizes stay in place.
            Height = LogicalToDeviceUnits(BASE_HEIGHT)
            Dim iconSize As Integer = LogicalToDeviceUnits(BASE_ICON)
            _pic.Width = iconSize : _pic.Height = iconSize
        Catch
        End Try
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Try
            ' The stripe width is recomputed on each paint, so a new Graphics object is created
            ' every time. At 120 DPI, 4 becomes 5.
            Dim stripeW As Integer = LogicalToDeviceUnits(BASE_STRIPE)
            Using fill As New SolidBrush(CAccent)
                e.Graphics.FillRectangle(fill, 0, 0, stripeW, Height)
            End Using
            Using pen As New Pen(CBorder)
                ' Height - 1 puts the border line on the bar's last visible pixel row.
                e.Graphics.DrawLine(pen, 0, Height - 1, Width, Height - 1)
            End Using
        Catch
        End Try
    End Sub

    Private Sub RemoveSelf()
        Try
            Dim p As Control = Parent
            ' The bar is detached from its parent before Dispose, which also triggers the tooltip
            ' cleanup registered in the constructor.
            If p IsNot Nothing Then p.Controls.Remove(Me)
            Dispose()
        Catch
        End Try
    End Sub

End Class

End Namespace
