' Works out, per product key, how many days remain until a maintenance expiry date and turns that
' count into a milestone key, such as "before", "expire" or "p0", "p1" and so on. Two per-user
' registry values, <product>_DateFather and <product>_Info, are the state that all calls share. A
' host calls ShouldShow and then CreateInfoBar; the bar's constructor calls DaysLeft and
' BuildText, and its close button calls MarkDismissed and then RemoveSelf. Every DaysLeft call,
' and so every ShouldShow, MarkDismissed, IsExpired and bar construction, also writes the
' effective date back to the registry.
Imports Microsoft.Win32

Namespace DormetoMaintenance

    ' ============================================================================
    '  DORMETO MAINTENANCE  –  expiry notification milestones + UI info bar
    '---------------------------------------------------------------------------
    '  Logic:
    '   * The effective "today" is the later of the system date and the date
    '     last stored for the product under HKEY_CURRENT_USER\Software\Dormeto.
    '   * Milestones:
    '       > 30 days before expiry : no notification
    '       1..30 days              : "before"
    '       0..-30 days             : "expire"
    '       after that              : one milestone per 60-day period
    '   * A dismissed milestone is remembered in <product>_Info under
    '     HKEY_CURRENT_USER\Software\Dormeto\Maintenance so it is not shown again.
    '
    '  Use ShouldShow / BuildText / MarkDismissed from the host's info bar, or
    '  CreateInfoBar for a self-contained control.
    ' ============================================================================
    Public Module Maintenance

        Private Const REG_PATH As String = "Software\Dormeto\Maintenance"
        ''' <summary>
        ''' Shared by MilestoneKey: warnings begin 30 days before expiry, and the "expire" milestone
        ''' lasts 30 days after it.
        ''' </summary>
        Private Const WARN_DAYS_BEFORE As Integer = 30
        ''' <summary>
        ''' Length of each repeating milestone period once the 30-day "expire" window has passed.
        ''' </summary>
        Private Const PERIODIC_DAYS As Integer = 60
        Private Const RENEW_URL As String = "https://www.vendor.example"

        ' Current application language (2-letter).
        Public Function CurrentLang() As String
            ' Any failure of the translation lookup falls back to "EN", so callers always get a
            ' non-empty code.
            Try
                ' A null, empty or whitespace result is also mapped to "EN" just below, so
                ' BuildText's Case Else only handles codes other than the five listed ones.
                Dim lang As String = Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage
                If String.IsNullOrWhiteSpace(lang) Then Return "EN"
                ' The language part of the code, trimmed and upper-cased, so that "it-IT" and " it"
                ' match the "IT" cases in BuildText and BlockText.
                Return lang.Trim().Split("-"c)(0).ToUpperInvariant()
            Catch
                ' An exception here yields the same "EN" default as an empty language.
                Return "EN"
            End Try
        End Function

        ' Effective "today": the later of the system date and the date stored for
        ' the product, which is written back so the countdown never goes backwards.
        Private Function EffectiveToday(ByVal productKey As String) As Date
            ' Starts from the system date and can only be moved later by the stored value, never
            ' earlier.
            Dim today As Date = Date.Today
            Try
                ' The key is opened read-only; if it does not exist yet, the stored-date check is
                ' skipped and the system date is kept.
                Using root = Registry.CurrentUser.OpenSubKey("Software\Dormeto")
                    If root IsNot Nothing Then
                        ' One value per product key, so several products keep separate stored
                        ' dates under the same key.
                        Dim v = root.GetValue(productKey & "_DateFather")
                        Dim t As Date
                        ' A missing value or text that does not parse leaves the system date in
                        ' place; parsing uses the current culture, while the value is written as
                        ' yyyy-MM-dd.
                        If v IsNot Nothing AndAlso Date.TryParse(v.ToString(), t) Then
                            ' Example: if the system clock is set back to 5 days before the stored
                            ' date, the stored date wins, so DaysLeft returns the same count as
                            ' before the change.
                            If t > today Then today = t
                        End If
                    End If
                End Using
                ' CreateSubKey opens the key for writing, creating it if needed. Writing the later
                ' date back on every call means the stored date only ever moves forward.
                Using ck = Registry.CurrentUser.CreateSubKey("Software\Dormeto")
                    ck.SetValue(productKey & "_DateFather", today.ToString("yyyy-MM-dd"), RegistryValueKind.String)
                End Using
            Catch
            End Try
            ' If any registry access throws, the catch drops it and whatever date was reached so
            ' far is returned, at worst the plain system date.
            Return today
        End Function

        ' Days between EffectiveToday and the expiry date (negative once expired).
        Public Function DaysLeft(ByVal productKey As String, ByVal expiry As Date) As Integer
            ' Reading the effective date also persists it, so this call has a registry side
            ' effect.
            Dim today As Date = EffectiveToday(productKey)
            ' Only the date parts are compared, so the time of day on either value does not
            ' matter. Example: expiry 10 days after the effective today gives 10, and 3 days
            ' before it gives -3.
            Return (expiry.Date - today.Date).Days
        End Function

        ' Maps the number of days to the milestone key:
        '   > 30      : no notification
        '   1..30     : before
        '   0..-30    : expire
        '   < -30     : one key per 60-day period after that
        Private Function MilestoneKey(ByVal d As Integer) As String
            ' More than 30 days left gives the empty key, which ShouldShow treats as nothing to
            ' show.
            If d > WARN_DAYS_BEFORE Then Return ""
            ' 1 to 30 days left all share the single "before" key, so dismissing once silences the
            ' whole pre-expiry window.
            If d > 0 Then Return "before"
            ' Expiry day through 30 days after share the "expire" key.
            If d >= -WARN_DAYS_BEFORE Then
                Return "expire"
            End If
            ' Example: d = -31 gives (31 - 30 - 1) \ 60 = 0, giving "p0"; d = -90 gives 59 \ 60 =
            ' 0, still "p0"; d = -91 gives 60 \ 60 = 1, giving "p1". Each new key differs from the
            ' stored one, so the bar reappears once per 60 days.
            Dim cycle As Integer = (-d - WARN_DAYS_BEFORE - 1) \ PERIODIC_DAYS
            Return "p" & CStr(cycle)
        End Function

        ' True if the info bar must be shown: the current milestone differs from
        ' the last dismissed one.
        Public Function ShouldShow(ByVal productKey As String, ByVal expiry As Date) As Boolean
            ' Any exception, from the date logic or the registry, makes this return False, so a
            ' failure hides the bar rather than showing it.
            Try
                ' no maintenance expiry defined -> no notification
                If expiry <= New Date(2020, 1, 1) Then Return False
                ' expiry equals today -> no notification
                If expiry.Date = Date.Today Then Return False
                ' The milestone comes from the effective date via DaysLeft, while the same-day
                ' check above compares with the system date.
                Dim key As String = MilestoneKey(DaysLeft(productKey, expiry))
                ' The empty key means more than 30 days remain.
                If key = "" Then Return False
                ' Opened read-only; a missing key or value means nothing was ever dismissed for
                ' this product, so the bar is shown.
                Using k = Registry.CurrentUser.OpenSubKey("Software\Dormeto\Maintenance")
                    If k Is Nothing Then Return True
                    Dim v = k.GetValue(productKey & "_Info")
                    If v Is Nothing Then Return True
                    ' Shown only when the stored dismissed milestone differs from the current one,
                    ' which is why moving from "before" to "expire" or from "p0" to "p1" brings
                    ' the bar back.
                    Return (v.ToString() <> key)
                End Using
            Catch
                Return False
            End Try
        End Function

        ' Records that this milestone has been shown, so it is not repeated.
        Public Sub MarkDismissed(ByVal productKey As String, ByVal expiry As Date)
            Try
                ' The milestone is recomputed here instead of being passed in, so it matches what
                ' ShouldShow would compute at the time of the click.
                Dim key As String = MilestoneKey(DaysLeft(productKey, expiry))
                Using k = Registry.CurrentUser.CreateSubKey("Software\Dormeto\Maintenance")
                    ' Overwrites any earlier dismissal; only the latest milestone is kept per
                    ' product.
                    k.SetValue(productKey & "_Info", key, RegistryValueKind.String)
                End Using
            Catch
            End Try
        End Sub

        ' Deletes the _Info (dismissed milestone) and _Force values so the
        ' product's notification can be shown again.
        Public Sub ResetFlag(ByVal productKey As String)
            ' Registry errors are swallowed; a failed reset just leaves the old values in place.
            Try
                ' Opened writable (second argument True), which DeleteValue needs.
                Using k = Registry.CurrentUser.OpenSubKey("Software\Dormeto\Maintenance", True)
                    ' With no Maintenance key there is nothing to delete.
                    If k Is Nothing Then Exit Sub
                    ' False as the second argument stops DeleteValue from throwing when the value
                    ' is absent, so reset works whether or not the product was ever dismissed.
                    k.DeleteValue(productKey & "_Info", False)
                    k.DeleteValue(productKey & "_Force", False)
                End Using
            Catch
            End Try
        End Sub

        ' Opens the renewal page (used by the "renew" button).
        Public Sub OpenRenew()
            Try
                ' UseShellExecute = True lets the shell open the address in the default browser;
                ' failures to launch are ignored.
                Process.Start(New ProcessStartInfo(RENEW_URL) With {.UseShellExecute = True})
            Catch
            End Try
        End Sub

        ' Factory for a full-width, self-contained info bar with localized text,
        ' a renew button and a dismiss button (which remembers the milestone).
        '
        ' Typical host usage:
        '   If Maintenance.ShouldShow(pk, exp) Then _
        '       Me.Controls.Add(Maintenance.CreateInfoBar(pk, exp))
        Public Function CreateInfoBar(ByVal productKey As String, ByVal expiry As Date) As Control
            ' The bar works out its own day count and text in its constructor; the caller decides
            ' whether to add it, usually after ShouldShow.
            Return New MaintenanceInfoBar(productKey, expiry)
        End Function

        ' True if the maintenance has expired (negative days left).
        Public Function IsExpired(ByVal productKey As String, ByVal expiry As Date) As Boolean
            ' Same guards as ShouldShow: an expiry on or before the cut-off date counts as
            ' undefined and is never expired.
            If expiry <= New Date(2020, 1, 1) Then Return False
            ' An expiry equal to the system date is not reported as expired, even though DaysLeft
            ' may already be 0 or negative.
            If expiry.Date = Date.Today Then Return False
            ' Strictly negative: 0 days left is not expired here, while the info bar already uses
            ' the expired style at 0.
            Return (DaysLeft(productKey, expiry) < 0)
        End Function

        ' Shows the expired-maintenance message; "Yes" opens the renewal page.
        Public Sub ShowExpiredFeatureMessage(ByVal owner As IWin32Window, ByVal expiry As Date)
            ' Any error while building or showing the message is swallowed, so the caller keeps
            ' running without the warning.
            Try
                ' Only Title and Body of the returned text are used here.
                Dim t As MaintText = BlockText(CurrentLang(), expiry)
                ' The dialog is modal to owner; only "Yes" leads to the renewal page.
                If MessageBox.Show(owner, t.Body, t.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    OpenRenew()
                End If
            Catch
            End Try
        End Sub

        ' Localized text of the notifications.
        Public Structure MaintText
            ''' <summary>
            ''' Heading; in the info bar it is joined to Body on one line.
            ''' </summary>
            Public Title As String
            Public Body As String
            ''' <summary>
            ''' Caption of the info bar's renew button; BlockText leaves this unset.
            ''' </summary>
            Public RenewLabel As String
            ''' <summary>
            ''' Tooltip of the info bar's close button; BlockText leaves this unset.
            ''' </summary>
            Public DismissTip As String
        End Structure

        ' Title and body of the expired-maintenance message.
        Public Function BlockText(ByVal lang As String, ByVal expiry As Date) As MaintText
            ' Starts empty; each branch fills only Title and Body.
            Dim t As New MaintText
            ' Formatted with the current culture's short date pattern, not with the chosen
            ' language.
            Dim datestr As String = expiry.ToShortDateString()
            Dim url As String = "https://www.vendor.example"
            ' A null language is treated as empty and matching ignores case, so an unlisted code
            ' falls through to Case Else.
            Select Case If(lang, "").ToUpperInvariant()
                Case "IT"
                    t.Title = "La manutenzione è SCADUTA"
                    t.Body = "La manutenzione è scaduta il " & datestr & "." & vbCrLf & vbCrLf & url & vbCrLf & vbCrLf &
                             "Senza aggiornare la manutenzione le licenze di questo prodotto non potranno più essere verificate. Inviare una mail a sales@vendor.example per il rinnovo annuale."
                Case "FR"
                    t.Title = "L'entretien a EXPIRÉ"
                    t.Body = "L'entretien a expiré le " & datestr & "." & vbCrLf & vbCrLf & url & vbCrLf & vbCrLf &
                             "Sans mettre à jour l'entretien, les licences de ce produit ne seront plus vérifiables. Envoyez un e-mail à sales@vendor.example pour le renouvellement annuel."
                Case "ES"
                    t.Title = "El mantenimiento ha EXPIRADO"
                    t.Body = "El mantenimiento ha expirado el " & datestr & "." & vbCrLf & vbCrLf & url & vbCrLf & vbCrLf &
                             "Sin mantenimiento las licencias de este producto ya no podrán ser verificadas. Mande un correo electrónico a sales@vendor.example para renovar la licencia anual de mantenimiento."
                Case "EN"
                    t.Title = "The maintance has EXPIRED"
                    t.Body = "The maintenance has expired on " & datestr & "." & vbCrLf & vbCrLf & url & vbCrLf & vbCrLf &
                             "Without an updated maintenance, all the product licences will not be verifiable anymore. Please send an e-mail to sales@vendor.example for yearly renewal."
                Case "DE"
                    t.Title = "Die Wartung ist ABGELAUFEN"
                    t.Body = "Die Wartung ist abgelaufen am " & datestr & "." & vbCrLf & vbCrLf & url & vbCrLf & vbCrLf &
                             "Ohne Wartung sind die Lizenzen dieses Produktes nicht mehr überprüfbar. Schicken Sie bitte eine E-Mail an sales@vendor.example zur Verlängerung."
                Case Else
                    t.Title = "Il manutenimiento è SCADUTO"
                    t.Body = "Il manutenimiento è scaduto il " & datestr & "." & vbCrLf & vbCrLf & url & vbCrLf & vbCrLf &
                             "Senza aggiornare il manutenimiento le licenze di questo prodotto non potrà più verificare. Inviare un e-mail a sales@vendor.example per la rinnovazione annuale."
            End Select
            ' Returned by value as a structure, so callers receive their own copy.
            Return t
        End Function

        ' Title / body / buttons text of the info bar: d>0 before expiry, otherwise expired.
        Public Function BuildText(ByVal lang As String, ByVal d As Integer, ByVal expiry As Date) As MaintText
            ' All four fields are assigned in every branch below, so none stays Nothing.
            Dim t As MaintText
            Dim datestr As String = expiry.ToShortDateString() ' local short date
            ' Zero days counts as expired, matching the bar's colour choice (days <= 0) in
            ' MaintenanceInfoBar.
            Dim before As Boolean = (d > 0)
            ' Same normalisation as BlockText: null becomes empty, case is ignored, and unknown
            ' codes reach Case Else.
            Select Case If(lang, "").ToUpperInvariant()
                Case "IT"
                    t.RenewLabel = "→ rinnova"
                    t.DismissTip = "Ricordamelo alla prossima attivazione"
                    If before Then
                        t.Title = "La manutenzione sta per EXPIRARE!"
                        ' In the before-expiry texts {0} is the day count and {1} the date; the
                        ' expired texts below take only the date as {0}.
                        t.Body = String.Format("La manutenzione scade tra {0} giorni ({1}), rinnova." & vbCrLf & vbCrLf &
                             "Senza aggiornare la manutenzione, le licenze di questo prodotto non potranno essere verificate dopo la data di scadenza." & vbCrLf & vbCrLf &
                             "Prego inviare una mail a sales@vendor.example per il rinnovo annuale!", d, datestr)
                    Else
                        t.Title = "La manutenzione è SCADUTA!"
                        ' Example: with d = -5 the body shows only the expiry date; the negative
                        ' count itself is never printed.
                        t.Body = String.Format("La manutenzione è scaduta ({0}), rinnova." & vbCrLf & vbCrLf &
                             "Senza aggiornare la manutenzione, le licenze di questo prodotto non potranno essere verificate dopo la data di scadenza." & vbCrLf & vbCrLf &
                             "Prego inviare una mail a sales@vendor.example per il rinnovo annuale!", datestr)
                    End If
                Case "FR"
                    t.RenewLabel = "→ renouveler"
                    t.DismissTip = "Rappelle-moi la prochaine activation"
                    If before Then
                        t.Title = "L'entretien arrive à EXPIRER!"
                        t.Body = String.Format("L'entretien expire dans {0} jour(s) ({1}), renouvelez-le." & vbCrLf & vbCrLf &
                             "Sans mettre à jour l'entretien, les licences de ce produit ne pourront plus être vérifiées après la date d'expiration." & vbCrLf & vbCrLf &
                             "Veuillez envoyer un e-mail à sales@vendor.example pour le renouvellement annuel !", d, datestr)
                    Else
                        t.Title = "L'entretien a expiré!"
                        t.Body = String.Format("L'entretien a expiré ({0}), renouvelez-le." & vbCrLf & vbCrLf &
                             "Sans mettre à jour l'entretien, les licences de ce produit ne pourront plus être vérifiées après la date d'expiration." & vbCrLf & vbCrLf &
                             "Veuillez envoyer un e-mail à sales@vendor.example pour le renouvellement annuel !", datestr)
                    End If
                Case "ES"
                    t.RenewLabel = "→ renovar"
                    t.DismissTip = "Recuérdamelo la próxima activación"
                    If before Then
                        t.Title = "¡El mantenimiento va a EXPIRAR!"
                        t.Body = String.Format("El mantenimiento expira en {0} días ({1}), renueve." & vbCrLf & vbCrLf &
                             "Sin renovar el mantenimiento, las licencias de este producto no podrán ser verificadas después de la fecha de expiración." & vbCrLf & vbCrLf &
                             "¡Enviar un correo electrónico a sales@vendor.example para la renovación anual!", d, datestr)
                    Else
                        t.Title = "¡El mantenimiento ha EXPIRADO!"
                        t.Body = String.Format("El mantenimiento ha expirado ({0}), renueve." & vbCrLf & vbCrLf &
                             "Sin renovar el mantenimiento, las licencias de este producto no podrán ser verificadas después de la fecha de expiración." & vbCrLf & vbCrLf &
                             "¡Enviar un correo electrónico a sales@vendor.example para la renovación anual!", datestr)
                    End If
                Case "EN"
                    t.RenewLabel = "→ renew"
                    t.DismissTip = "Remind me next activation"
                    If before Then
                        t.Title = "The maintenance is about to EXPIRE!"
                        t.Body = String.Format("The maintenance will expire in {0} day(s) ({1}), please renew." & vbCrLf & vbCrLf &
                             "Without a maintenance update, all the product licenses will not be verifiable after the expiration date." & vbCrLf & vbCrLf &
                             "Please send an e-mail to sales@vendor.example for yearly renewal!", d, datestr)
                    Else
                        t.Title = "The maintenance is EXPIRED!"
                        t.Body = String.Format("The maintenance has expired ({0}), please renew." & vbCrLf & vbCrLf &
                             "Without a product maintenance update, all the product licenses will not be verifiable after the expiration date." & vbCrLf & vbCrLf &
                             "Please send an e-mail to sales@vendor.example for yearly renewal!", datestr)
                    End If
                Case "DE"
                    t.RenewLabel = "→ renouveler"
                    t.DismissTip = "Rappelle-moi la prochaine activation"
                    If before Then
                        t.Title = "Die Wartung steht kurz vor dem AUSLAUFEN!"
                        t.Body = String.Format("Die Wartung läuft in {0} Tagen ab ({1}), bitte erneuern." & vbCrLf & vbCrLf &
                             "Ohne Wartung sind die Lizenzen dieses Produkts nach Ablauf nicht mehr verifizierbar." & vbCrLf & vbCrLf &
                             "Bitte senden Sie eine E-Mail an sales@vendor.example zur jährlichen Verlängerung!", d, datestr)
                    Else
                        t.Title = "Die Wartung ist ABGELAUFEN!"
                        t.Body = String.Format("Die Wartung ist abgelaufen ({0}), bitte erneuern." & vbCrLf & vbCrLf &
                             "Ohne Wartung sind die Lizenzen dieses Produkts nach Ablauf nicht mehr verifizierbar." & vbCrLf & vbCrLf &
                             "Bitte senden Sie eine E-Mail an sales@vendor.example zur jährlichen Verlängerung!", datestr)
                    End If
                ' Reached for any code other than IT, FR, ES, EN or DE; CurrentLang already turns
                ' an empty language into EN.
                Case Else
                    t.RenewLabel = "→ renovare"
                    t.DismissTip = "Ricordamelo alla prossima attivazione"
                    If before Then
                        t.Title = "Il manutenimiento sta per EXPIRARE!"
                        t.Body = String.Format("Il manutenimento scade fra {0} giorni ({1}), lo rinnovare." & vbCrLf & vbCrLf &
                             "Senza aggiornamento di manutenimento, le licenze di questo prodotto non verificabile dopo la data di scadenza." & vbCrLf & vbCrLf &
                             "Inviare un e-mail a sales@vendor.example per la rinnovazione annuale!", d, datestr)
                    Else
                        t.Title = "Il manutenimento è EXPIRATO!"
                        t.Body = String.Format("Il manutenimento è scaduto ({0}), lo rinnovare." & vbCrLf & vbCrLf &
                             "Senza aggiornamento di manutenimento, le licenze di questo prodotto non verificabile dopo la data di scadenza." & vbCrLf & vbCrLf &
                             "Inviare un e-mail a sales@vendor.example per la rinnovazione annuale!", datestr)
                    End If
            End Select
            ' The caller receives a copy of the structure.
            Return t
        End Function

    End Module

    ' Self-contained info bar: Dock=Top, warning/error styled (colored band,
    ' icon, text with ellipsis, renew and dismiss buttons).
    ' Sizes are logical px, converted via LogicalToDeviceUnits.
    '  - the renew button opens the renewal page
    '  - the dismiss button remembers the milestone and removes the bar
    Public Class MaintenanceInfoBar
        Inherits Panel

        ''' <summary>
        ''' Logical height at 96 DPI; OnHandleCreated rescales it to device pixels.
        ''' </summary>
        Private Const BASE_HEIGHT As Integer = 46
        ''' <summary>
        ''' Width of the coloured band painted on the left edge in OnPaint.
        ''' </summary>
        Private Const BASE_STRIPE As Integer = 4

        Private ReadOnly _productKey As String
        Private ReadOnly _expiry As Date
        ''' <summary>
        ''' Set once in the constructor from the expired or warning palette, then reused by OnPaint
        ''' for the band.
        ''' </summary>
        Private ReadOnly _accent As Color
        ''' <summary>
        ''' Colour of the one-pixel bottom line drawn in OnPaint.
        ''' </summary>
        Private ReadOnly _border As Color

        ' Default palette (warning/error alerts)
        Private Shared ReadOnly CWarnBg As Color = Color.FromArgb(255, 244, 206)
        Private Shared ReadOnly CWarnBorder As Color = Color.FromArgb(246, 224, 150)
        Private Shared ReadOnly CWarnAccent As Color = Color.FromArgb(202, 128, 0)
        Private Shared ReadOnly CErrBg As Color = Color.FromArgb(253, 231, 233)
        Private Shared ReadOnly CErrBorder As Color = Color.FromArgb(240, 199, 203)
        Private Shared ReadOnly CErrAccent As Color = Color.FromArgb(196, 43, 28)
        Private Shared ReadOnly CTitle As Color = Color.FromArgb(32, 31, 30)
        Private Shared ReadOnly CBody As Color = Color.FromArgb(66, 66, 66)

        ''' <summary>
        ''' All text and colours are fixed here when the bar is built; a bar kept open across a
        ''' milestone change does not update itself.
        ''' </summary>
        Public Sub New(ByVal productKey As String, ByVal expiry As Date)
            MyBase.New()
            _productKey = productKey
            _expiry = expiry
            ' This call also writes the effective date back to the registry.
            Dim days As Integer = Maintenance.DaysLeft(productKey, expiry)
            ' days <= 0 selects the error palette, the same boundary BuildText uses for its
            ' expired wording.
            Dim isExpire As Boolean = (days <= 0)
            Dim Bt As Maintenance.MaintText = Maintenance.BuildText(Maintenance.CurrentLang(), days, expiry)

            If isExpire Then
                BackColor = CErrBg : _accent = CErrAccent : _border = CErrBorder
            Else
                BackColor = CWarnBg : _accent = CWarnAccent : _border = CWarnBorder
            End If

            ' The 14-pixel left padding keeps the content clear of the accent band painted in
            ' OnPaint.
            Padding = New Padding(14, 4, 6, 6)
            ' Unscaled here because DPI is only read once the handle exists in OnHandleCreated.
            Height = BASE_HEIGHT

            ' Four columns: icon, text, renew, close; only the text column stretches.
            Dim tbl As New TableLayoutPanel With {
                .Dock = DockStyle.Fill, .ColumnCount = 4, .RowCount = 1,
                .BackColor = Color.Transparent, .Margin = New Padding(0)}
            tbl.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
            ' The text column takes all the width left over, and the label's AutoEllipsis cuts off
            ' what does not fit.
            tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))
            tbl.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
            tbl.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))

            ' Icon
            Dim ico As New Label With {
                .AutoSize = True, .Text = ChrW(&H26A0).ToString(),
                .Font = New Font(Me.Font.FontFamily, 13.0F, FontStyle.Bold),
                .ForeColor = _accent, .Margin = New Padding(0, 0, 8, 0),
                .Anchor = AnchorStyles.None}

            ' Warning text: single label, Title + Body, AutoEllipsis.
            Dim txt As New Label With {
                .Dock = DockStyle.Fill, .AutoEllipsis = True,
                .TextAlign = ContentAlignment.MiddleLeft,
                .Text = Bt.Title & " — " & Bt.Body,
                .ForeColor = CTitle, .Margin = New Padding(0)}
            ' Full text shown as tooltip on hover.
            Call New ToolTip().SetToolTip(txt, Bt.Title & vbCrLf & vbCrLf & Bt.Body)

            ' "→ renew"
            Dim btnRenew As New Button With {
                .Text = Bt.RenewLabel, .AutoSize = True, .FlatStyle = FlatStyle.Flat,
                .BackColor = _accent, .ForeColor = Color.White,
                .Padding = New Padding(10, 2, 10, 2), .Margin = New Padding(4, 2, 4, 2),
                .Cursor = Cursors.Hand, .UseVisualStyleBackColor = False,
                .Anchor = AnchorStyles.None}
            ' Removes the flat button's border so only its accent fill shows.
            btnRenew.FlatAppearance.BorderSize = 0
            ' Renew does not record a dismissal, so the bar stays and ShouldShow will still return
            ' True later.
            AddHandler btnRenew.Click, Sub(s, e) Maintenance.OpenRenew()

            ' Close (remembers milestone)
            Dim btnClose As New Button With {
                .Text = ChrW(&HD7).ToString(), .Width = 26, .FlatStyle = FlatStyle.Flat,
                .ForeColor = Color.FromArgb(97, 97, 97),
                .Margin = New Padding(0, 2, 0, 2), .Cursor = Cursors.Hand,
                .Anchor = AnchorStyles.None}
            ' The close glyph is drawn without a border.
            btnClose.FlatAppearance.BorderSize = 0
            Call New ToolTip().SetToolTip(btnClose, Bt.DismissTip)
            ' Records the milestone first and then removes the bar; after RemoveSelf disposes the
            ' control, nothing else runs on it.
            AddHandler btnClose.Click, Sub(s, e)
                                           Maintenance.MarkDismissed(_productKey, _expiry)
                                           RemoveSelf()
                                       End Sub

            ' Each control goes in row 0 of the column whose style was set up above.
            tbl.Controls.Add(ico, 0, 0)
            tbl.Controls.Add(txt, 1, 0)
            tbl.Controls.Add(btnRenew, 2, 0)
            tbl.Controls.Add(btnClose, 3, 0)
            ' The table fills the panel inside its padding.
            Controls.Add(tbl)
        End Sub

        ' Control.LogicalToDeviceUnits is missing on Mono: the same scaling from the screen DPI.
        Private Shadows Function LogicalToDeviceUnits(ByVal v As Integer) As Integer
            ' CreateGraphics needs a window handle, so this is only called from OnHandleCreated
            ' and OnPaint, both inside Try blocks.
            Using g As Graphics = CreateGraphics()
                ' Scales by DpiX / 96. Example: at 144 DPI, 46 becomes 46 * 144 / 96 = 69 and the
                ' 4-pixel band becomes 6.
                Return CInt(v * g.DpiX / 96)
            End Using
        End Function

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            Try
                ' If scaling fails, the unscaled height set in the constructor stays.
                Height = LogicalToDeviceUnits(BASE_HEIGHT)
            Catch
            End Try
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Try
                ' Recomputed on every paint, so the band follows the current DPI.
                Dim stripe As Integer = LogicalToDeviceUnits(BASE_STRIPE)
                Using b As New SolidBrush(_accent)
                    ' The band covers the full height of the left edge.
                    e.Graphics.FillRectangle(b, 0, 0, stripe, Height)
                End Using
                Using p As New Pen(_border)
                    ' Height - 1 puts the line on the last visible pixel row.
                    e.Graphics.DrawLine(p, 0, Height - 1, Width, Height - 1)
                End Using
            Catch
            End Try
        End Sub

        Private Sub RemoveSelf()
            Try
                ' The parent is read first because Dispose would detach the control from it.
                Dim host = Me.Parent
                ' A bar that was never added to a parent is still disposed below.
                If host IsNot Nothing Then host.Controls.Remove(Me)
                Me.Dispose()
            Catch
            End Try
        End Sub

    End Class

End Namespace
