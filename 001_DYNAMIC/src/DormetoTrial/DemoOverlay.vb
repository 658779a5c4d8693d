Namespace DormetoTrial

    ' ============================================================================
    '  DORMETO DEMO OVERLAY  –  localized "Demo version" overlay
    '---------------------------------------------------------------------------
    '  Covers a host control with a localized "Demo version" notice (Italian,
    '  English, French, Spanish or German) and a button that opens the
    '  vendor's site in the browser.
    '
    '  Usage: the host form calls Cover() passing itself (or a control), the
    '  demo state of the session and the current language. The overlay is
    '  added to the passed control and disposed together with it.
    ' ============================================================================
    Public Module DemoOverlay

        ''' <summary>
        ''' AddOverlay looks for this name among the host's direct children. Renaming it would stop
        ''' overlays that are already added from being detected.
        ''' </summary>
        Private Const OVERLAY_NAME As String = "__dormetoDemoOverlay"
        Private Const BUY_URL As String = "https://www.vendor.example"


        ' Adds the localized demo overlay to the passed control if isDemo is True.
        ' If the form is not visible yet, the overlay is added on its first Shown
        ' event. Idempotent: it is not duplicated.
        Public Sub Cover(ByVal host As Control, ByVal isDemo As Boolean, ByVal lang As String)
            If host Is Nothing Then Exit Sub
            If Not isDemo Then Exit Sub
            Dim theForm As Form = host.FindForm()
            ' With no form yet (host not parented) or a form already shown, the overlay is added
            ' now. Otherwise it waits for Shown.
            If theForm Is Nothing OrElse (theForm.IsHandleCreated AndAlso theForm.Visible) Then
                AddOverlay(host, lang)
            Else
                Dim onShown As EventHandler = Nothing
                ' The handler unsubscribes itself, so it runs only once. host and lang are
                ' captured at Cover time. Several Cover calls before Shown queue several handlers,
                ' and the name check in AddOverlay keeps only one overlay.
                onShown = Sub(s, e)
                              RemoveHandler theForm.Shown, onShown
                              AddOverlay(host, lang)
                          End Sub
                AddHandler theForm.Shown, onShown
            End If
        End Sub

        ' Adds the localized overlay to host (if not already present),
        ' docked to fill it and brought to the front.
        Private Sub AddOverlay(ByVal host As Control, ByVal lang As String)
            ' Any exception leaves the host without an overlay and never reaches the caller.
            Try
                ' Only direct children are checked, so an overlay nested deeper is not detected.
                For Each c As Control In host.Controls
                    If c.Name = OVERLAY_NAME Then Exit Sub
                Next
                Dim ot As OverlayText = TextFor(lang)
                Dim overlay As New Panel With {
                    .Name = OVERLAY_NAME, .Dock = DockStyle.Fill,
                    .BackColor = Color.FromArgb(245, 246, 248)}
                Dim grid As New TableLayoutPanel With {
                    .Dock = DockStyle.Fill, .ColumnCount = 1, .RowCount = 3,
                    .BackColor = Color.Transparent}
                ' The 50% / auto / 50% rows center the stack vertically, and Anchor None centers
                ' it horizontally in its cell.
                grid.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0F))
                grid.RowStyles.Add(New RowStyle(SizeType.AutoSize))
                grid.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0F))
                Dim stack As New FlowLayoutPanel With {
                    .FlowDirection = FlowDirection.TopDown, .AutoSize = True,
                    .WrapContents = False, .Anchor = AnchorStyles.None,
                    .BackColor = Color.Transparent, .Margin = New Padding(20)}
                Dim lblTitle As New Label With {
                    .AutoSize = True, .Text = ot.Title,
                    .Font = New Font("Segoe UI", 14.0F, FontStyle.Bold),
                    .ForeColor = Color.FromArgb(196, 43, 28),
                    .Margin = New Padding(0, 0, 0, 8), .Anchor = AnchorStyles.None}
                ' A maximum width of 420 with height 0 makes the body wrap at 420 px with no
                ' height limit.
                Dim lblBody As New Label With {
                    .AutoSize = True, .MaximumSize = New Size(420, 0), .Text = ot.Body,
                    .Font = New Font("Segoe UI", 9.75F),
                    .ForeColor = Color.FromArgb(45, 45, 45),
                    .Margin = New Padding(0, 0, 0, 14), .Anchor = AnchorStyles.None}
                Dim btnBuy As New Button With {
                    .Text = ot.BuyLabel, .AutoSize = True, .FlatStyle = FlatStyle.Flat,
                    .BackColor = Color.FromArgb(15, 108, 189), .ForeColor = Color.White,
                    .Padding = New Padding(16, 4, 16, 4), .Cursor = Cursors.Hand,
                    .UseVisualStyleBackColor = False, .Anchor = AnchorStyles.None}
                btnBuy.FlatAppearance.BorderSize = 0
                AddHandler btnBuy.Click, Sub(s, e) OpenBuy()
                stack.Controls.Add(lblTitle)
                stack.Controls.Add(lblBody)
                stack.Controls.Add(btnBuy)
                grid.Controls.Add(stack, 0, 1)
                overlay.Controls.Add(grid)
                host.Controls.Add(overlay)
                ' BringToFront puts the overlay above the host's other children, so it covers
                ' them.
                overlay.BringToFront()
            Catch
            End Try
        End Sub

        ' Opens the vendor's site in the browser.
        Private Sub OpenBuy()
            Try
                ' UseShellExecute must be True on .NET 8 to open a URL in the browser. Failures
                ' are swallowed.
                Process.Start(New ProcessStartInfo(BUY_URL) With {.UseShellExecute = True})
            Catch
            End Try
        End Sub

        Private Structure OverlayText
            Public Title As String
            Public Body As String
            Public BuyLabel As String
        End Structure

        ' Title/body/button text, localized in Italian, English, French,
        ' Spanish or German from the language chosen in the application.
        Private Function TextFor(ByVal lang As String) As OverlayText
            Dim t As OverlayText
            ' A null lang is treated as empty, and any unlisted code gets the English text.
            Select Case If(lang, "").ToUpperInvariant()
                Case "IT"
                    t.Title = "Versione dimostrativa"
                    t.Body = "Questo software è installato in versione demo. Contattaci per acquistare una licenza." & vbCrLf & "www.vendor.example"
                    t.BuyLabel = "Contattaci"
                Case "FR"
                    t.Title = "Version de démonstration"
                    t.Body = "Ce logiciel est installé en version démonstration. Contactez-nous pour acquérir une licence." & vbCrLf & "www.vendor.example"
                    t.BuyLabel = "Contactez-nous"
                Case "ES"
                    t.Title = "Versión de demostración"
                    t.Body = "Este software está instalado en versión demo. Contáctenos para adquirir una licencia." & vbCrLf & "www.vendor.example"
                    t.BuyLabel = "Contactarnos"
                Case "EN"
                    t.Title = "Demo version"
                    t.Body = "This software is installed in demo version. Contact us to purchase a license." & vbCrLf & "www.vendor.example"
                    t.BuyLabel = "Contact us"
                Case "DE"
                    t.Title = "Demoversion"
                    t.Body = "Diese Software ist in der Demoversion installiert. Kontaktieren Sie uns bitte für den Kauf einer Lizenz." & vbCrLf & "www.vendor.example"
                    t.BuyLabel = "Contactez-nous"
                Case Else
                    t.Title = "Demo version"
                    t.Body = "This software is installed in demo version. Contact us to purchase a license." & vbCrLf & "www.vendor.example"
                    t.BuyLabel = "Contact us"
            End Select
            Return t
        End Function

    End Module
End Namespace
