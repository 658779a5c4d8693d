' Checks for application updates through the activation object, then tells the user, in the
' interface language, whether the install is current, a renewal is needed, or a newer version can
' be installed. CheckAndOfferAsync runs the check off the UI thread, reads the result fields from
' the license object, builds a DynamicUpdater from a base URL derived from that object, and
' compares versions with it. If the user accepts, the download link decides between opening a
' browser and calling RunUpdateAsync. RunUpdateAsync downloads and stages the package behind a
' progress form, confirms setup acceptance for major updates, and hands off to the external
' updater before exiting. Localized messages are chosen by the prefix of the current language
' code.
Imports Dormeto.Updater
Imports Dormeto.Translation

Public Module UpdaterFlow

    ''' <summary>
    ''' Returns the message for an empty check result. A null language is replaced by a fixed
    ''' default before upper-casing, and Select Case True returns the first prefix that matches,
    ''' falling back to the last branch.
    ''' </summary>
    Private Function MsgCheckUnavailable(lang As String) As String
        Dim upper As String = If(lang, ax.ir(23431)).ToUpper()
        Select Case True
            Case upper.StartsWith(ax.ir(23451)) : Return ax.ir(23448)
            Case upper.StartsWith(ax.ir(23520)) : Return ax.ir(23549)
            Case upper.StartsWith(ax.ir(22622)) : Return ax.ir(22619)
            Case Else : Return ax.ir(22702)
        End Select
    End Function

    ''' <summary>
    ''' Uses the same prefix selection as MsgCheckUnavailable. CheckAndOfferAsync shows it when the
    ''' check result equals its error marker.
    ''' </summary>
    Private Function MsgCheckError(lang As String) As String
        Dim upper As String = If(lang, ax.ir(22757)).ToUpper()
        Select Case True
            Case upper.StartsWith(ax.ir(22754)) : Return ax.ir(22783)
            Case upper.StartsWith(ax.ir(22854)) : Return ax.ir(22851)
            Case upper.StartsWith(ax.ir(22958)) : Return ax.ir(22955)
            Case Else : Return ax.ir(23032)
        End Select
    End Function

    ''' <summary>
    ''' Decides whether the update link goes to RunUpdateAsync instead of the browser. The URL is
    ''' trimmed and lower-cased, then tested against three fixed suffixes, and a null or blank link
    ''' counts as not matching.
    ''' </summary>
    Private Function IsManifestInstaller(url As String) As Boolean
        If String.IsNullOrWhiteSpace(url) Then Return False
        Dim lower = url.Trim().ToLowerInvariant()
        Return lower.EndsWith(ax.ir(17036)) OrElse
               lower.EndsWith(ax.ir(16566)) OrElse
               lower.EndsWith(ax.ir(16561))
    End Function

    ''' <summary>
    ''' Hands the URL to the shell so its default handler opens it. Start failures are swallowed, so
    ''' the caller gets no signal when nothing opened.
    ''' </summary>
    Private Sub OpenInBrowser(url As String)
        If String.IsNullOrWhiteSpace(url) Then Return
        Try
            Process.Start(New ProcessStartInfo(url) With {.UseShellExecute = True})
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Builds the already-current message by placing the version between a per-language prefix and
    ''' a suffix shared by all languages.
    ''' </summary>
    Private Function MsgUpToDate(lang As String, ver As String) As String
        Dim upper As String = If(lang, ax.ir(16588)).ToUpper()
        Select Case True
            Case upper.StartsWith(ax.ir(16605)) : Return ax.ir(16602) & ver & ax.ir(16642)
            Case upper.StartsWith(ax.ir(16640)) : Return ax.ir(16669) & ver & ax.ir(16642)
            Case upper.StartsWith(ax.ir(16708)) : Return ax.ir(16705) & ver & ax.ir(16642)
            Case Else : Return ax.ir(16779) & ver & ax.ir(16642)
        End Select
    End Function

    ''' <summary>
    ''' Builds the warning shown when a newer release exists but the version offered to this user is
    ''' not newer. With a non-blank availVersion it names both versions, otherwise it uses a generic
    ''' text. In both forms the license expiry is inserted when one could be read.
    ''' </summary>
    Private Function MsgRenewal(lang As String,
                                latestVersion As String,
                                availVersion As String,
                                lic As Object) As String
        Dim upper As String = If(lang, ax.ir(16802)).ToUpper()
        Dim expiry As String = ""
        Dim hasAvail As Boolean
        Dim expiryDate As Date
        Try
            ' The expiry is read by name through late binding, so a missing member or a non-date
            ' value lands in the Catch and simply leaves expiry empty.
            expiryDate = CDate(CallByName(lic, ax.ir(16831), CallType.Get))
            ' Dates on or before 1 January 2000, including the default Date value, are treated as
            ' unset, so no expiry clause is added.
            If expiryDate > New Date(2000, 1, 1) Then
                expiry = expiryDate.ToString(ax.ir(16845))
            End If
        Catch
        End Try
        hasAvail = Not String.IsNullOrWhiteSpace(availVersion)
        Select Case True
            Case upper.StartsWith(ax.ir(16834))
                If hasAvail Then
                    Dim msg As String = ax.ir(17971) & availVersion & ax.ir(18027) & latestVersion & ax.ir(18054)
                    If expiry <> "" Then msg = msg & ax.ir(18109) & expiry & ax.ir(18121)
                    Return msg & ax.ir(18119)
                Else
                    Dim msg As String = ax.ir(18172)
                    If expiry <> "" Then msg = msg & ax.ir(18109) & expiry & ax.ir(18121)
                    Return msg & ax.ir(18211)
                End If
            Case upper.StartsWith(ax.ir(18240))
                If hasAvail Then
                    Dim msg As String = ax.ir(18316) & availVersion & ax.ir(18346) & latestVersion & ax.ir(18363)
                    If expiry <> "" Then msg = msg & ax.ir(18413) & expiry & ax.ir(18121)
                    Return msg & ax.ir(18430)
                Else
                    Dim msg As String = ax.ir(17426)
                    If expiry <> "" Then msg = msg & ax.ir(18413) & expiry & ax.ir(18121)
                    Return msg & ax.ir(17473)
                End If
            Case upper.StartsWith(ax.ir(17555))
                If hasAvail Then
                    Dim msg As String = ax.ir(18910) & availVersion & ax.ir(18942) & latestVersion & ax.ir(18929)
                    If expiry <> "" Then msg = msg & ax.ir(20009) & expiry & ax.ir(18121)
                    Return msg & ax.ir(20026)
                Else
                    Dim msg As String = ax.ir(20069)
                    If expiry <> "" Then msg = msg & ax.ir(20009) & expiry & ax.ir(18121)
                    Return msg & ax.ir(20219)
                End If
            Case Else
                If hasAvail Then
                    Dim msg As String = ax.ir(20331) & availVersion & ax.ir(20383) & latestVersion & ax.ir(19467)
                    If expiry <> "" Then msg = msg & ax.ir(19512) & expiry & ax.ir(18121)
                    Return msg & ax.ir(19546)
                Else
                    Dim msg As String = ax.ir(31377)
                    If expiry <> "" Then msg = msg & ax.ir(19512) & expiry & ax.ir(18121)
                    Return msg & ax.ir(31442)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Falls back to a fixed language code if the translation service throws, so message selection
    ''' can still proceed.
    ''' </summary>
    Private Function CurrentLanguage() As String
        Try
            Return ClassTranslate.Translate().CurrentLanguage
        Catch
            Return ax.ir(31617)
        End Try
    End Function

    Public Sub CleanupPreviousBackups()
        DynamicUpdater.CleanupPreviousBackups()
    End Sub

    ''' <summary>
    ''' Cuts the update address at its last slash and appends a fixed suffix, so a/b/c.json gives
    ''' a/b plus the suffix. A blank value, no slash, a slash only at index 0, or any exception
    ''' falls through to the fixed default URL.
    ''' </summary>
    Private Function DeriveBaseUrl(lic As Object) As String
        Try
            Dim getUpdate As String = TryCast(lic.Get_Return_GetBaseUpdater(), String)
            If Not String.IsNullOrWhiteSpace(getUpdate) Then
                Dim idx = getUpdate.LastIndexOf("/"c)
                If idx > 0 Then Return getUpdate.Substring(0, idx) & ax.ir(31651)
            End If
        Catch
        End Try
        Return ax.ir(31678)
    End Function

    ''' <summary>
    ''' Runs a manual update check and returns silently when no license object is registered.
    ''' </summary>
    Public Async Function CheckAndOfferAsync() As Task
        Dim lic As RenbeRel.Class_WPActivation = ClassRegistrazione.LicenzaGPA_WP
        If lic Is Nothing Then Return
        Dim lang As String = CurrentLanguage()
        Dim title As String = UpdaterStrings.Tr(ax.ir(24141), lang)
        Dim savedCursor = System.Windows.Forms.Cursor.Current
        ' The wait cursor is restored in Finally, so it reverts even when CheckUpdates throws.
        ' That exception is ignored, and the outcome is read from LastCheckResult instead.
        Cursor.Current = Cursors.WaitCursor

        'Eseguire la chiamata all'endpoint updating 
        Try
            Await Task.Run(Sub() lic.CheckUpdates())
        Catch
        Finally
            Cursor.Current = savedCursor
        End Try

        ' Preset so that a throwing LastCheckResult getter still leaves a defined value to test.
        Dim getCheck As String = ax.ir(18044)
        Try
            getCheck = lic.LastCheckResult
        Catch
            getCheck = ax.ir(18044)
        End Try

        ' An empty result is reported as an unavailable check. A result equal to the error marker,
        ' compared ignoring case, is reported as a failed check.
        If String.IsNullOrEmpty(getCheck) Then
            MessageBox.Show(MsgCheckUnavailable(lang), title,
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return
        End If

        If String.Equals(getCheck, ax.ir(18127), StringComparison.OrdinalIgnoreCase) Then
            MessageBox.Show(MsgCheckError(lang), title,
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return
        End If

        Dim latestVersion As String = lic.UpdateVersion
        Dim availVersion As String = lic.UpdateVersionForUser
        ' currentVersion is replaced by the detected version only when it is Nothing. An empty
        ' string is passed on as is.
        Dim currentVersion As String = lic.version

        ' Evaluation of state
        Dim updater = New DynamicUpdater(
        DeriveBaseUrl(lic),
        If(currentVersion, DynamicUpdater.DetectCurrentVersion()),
        DynamicUpdater.DetectInstallDir())

        ' True when the license reports an update and the newest release is above the installed
        ' version. It is consulted only when the user's own target is not newer, to choose between
        ' the two messages below.
        Dim upToDate As Boolean = lic.UpdateAvailable AndAlso
        Not String.IsNullOrWhiteSpace(latestVersion) AndAlso
        updater.IsNewer(latestVersion)

        Dim targetNewer As Boolean =
        Not String.IsNullOrWhiteSpace(availVersion) AndAlso
        updater.IsNewer(availVersion)

        ' When targetNewer is False, the flag above decides the message: True shows the renewal
        ' warning, and False shows that the installed version is current.
        If Not targetNewer Then
            ' currently no results are available or is return the same version installed
            If upToDate Then
                MessageBox.Show(
                MsgRenewal(lang, latestVersion, availVersion, lic),
                title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show(
                MsgUpToDate(lang, updater.CurrentVersion),
                title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return
        End If

        ' A major update adds an extra paragraph to the prompt. It also requires AcceptedSetup to
        ' return true before the handoff in RunUpdateAsync.
        Dim isMajor As Boolean = updater.IsMajorUpdate(availVersion)

        Dim message As String = String.Format(
            UpdaterStrings.Tr(ax.ir(18269), lang),
            availVersion, updater.CurrentVersion) & Environment.NewLine & Environment.NewLine
        If isMajor Then message &= UpdaterStrings.Tr(ax.ir(18257), lang) & Environment.NewLine & Environment.NewLine
        message &= UpdaterStrings.Tr(ax.ir(18300), lang)

        Dim answer As DialogResult = MessageBox.Show(
            message, title, MessageBoxButtons.YesNo,
            MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If answer <> System.Windows.Forms.DialogResult.Yes Then
            Return
        End If

        ' --- BIFORCATION on manifest vs. link diretto ---
        Dim downloadLink As String = lic.UpdateLinkExe
        ' Links that do not end in one of the three suffixes are opened in the browser, and the
        ' flow ends there.
        If Not IsManifestInstaller(downloadLink) Then
            OpenInBrowser(downloadLink)
            Return
        End If

        ' ThreeSegmentOf reduces the target once here, so the download and the handoff receive the
        ' same version string.
        Await RunUpdateAsync(updater, DynamicUpdater.ThreeSegmentOf(availVersion),
        lic, isMajor)
    End Function

    ''' <summary>
    ''' Downloads, stages and installs the target version. On success the process exits. Every path
    ''' that returns or catches an exception ends with the progress form closed in Finally.
    ''' </summary>
    Public Async Function RunUpdateAsync(updater As DynamicUpdater,
                                         targetVersionThreeSeg As String,
                                         Optional lic As Object = Nothing,
                                         Optional isMajor As Boolean = False) As Task
        Dim progressForm As New Form_UpdateProgress()
        progressForm.Show()
        ' DoEvents lets the form paint before the first await.
        Application.DoEvents()

        Try

            ' Progress(Of T) captures the current synchronization context, so ReportProgress runs
            ' on the UI thread while the download reports from elsewhere.
            Dim progress As IProgress(Of DownloadProgress) =
                     New Progress(Of DownloadProgress)(AddressOf progressForm.ReportProgress)

            ' The form's cancellation token lets the user abort. Cancellation surfaces as
            ' OperationCanceledException and is caught below without a message.
            Dim downloadedPath As String = Await updater.DownloadAndStageAsync(
                targetVersionThreeSeg, progress, progressForm.CancellationToken)

            If isMajor AndAlso lic IsNot Nothing Then
                Dim langOnAccept As String = CurrentLanguage()
                Dim accepted As Boolean
                Try
                    ' AcceptedSetup is called late-bound because lic is typed Object. Both an
                    ' exception and a False result stop the flow before the handoff.
                    accepted = CBool(lic.AcceptedSetup())
                Catch ex As Exception
                    If Not progressForm.IsDisposed Then progressForm.Close()
                    MessageBox.Show(
                        String.Format(UpdaterStrings.Tr(ax.ir(16894), langOnAccept), ex.Message),
                        UpdaterStrings.Tr(ax.ir(17933), langOnAccept),
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End Try
                If Not accepted Then
                    If Not progressForm.IsDisposed Then progressForm.Close()
                    MessageBox.Show(
                        UpdaterStrings.Tr(ax.ir(17927), langOnAccept),
                        UpdaterStrings.Tr(ax.ir(17933), langOnAccept),
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
            End If

            ' The 800 ms pause keeps the completed state visible before handoff and termination.
            progressForm.MarkComplete()
            Await Task.Delay(800)

            updater.HandoffToUpdater(
                targetVersionThreeSeg, downloadedPath,
                System.Windows.Forms.Application.ExecutablePath)
            ' Exit terminates the running process with code 0 right after the handoff.
            Environment.Exit(0)

        Catch ex As OperationCanceledException
            ' user cancelled, nothing to do

        Catch ex As SetupReinstallRequiredException
            ' Shown when the update cannot be applied in place. The message includes the setup URL
            ' when the exception carries one.
            Dim langSetupReq As String = CurrentLanguage()
            Dim message As String = UpdaterStrings.Tr(ax.ir(17943), langSetupReq) & Environment.NewLine & Environment.NewLine
            If String.IsNullOrWhiteSpace(ex.SetupUrl) Then
                message &= UpdaterStrings.Tr(ax.ir(17955), langSetupReq)
            Else
                message &= String.Format(UpdaterStrings.Tr(ax.ir(18005), langSetupReq), ex.SetupUrl)
            End If
            MessageBox.Show(message, UpdaterStrings.Tr(ax.ir(17933), langSetupReq),
                            MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Any other failure is reported with the exception message appended after a blank
            ' line.
            Dim langExc As String = CurrentLanguage()
            MessageBox.Show(
                UpdaterStrings.Tr(ax.ir(18036), langExc) & Environment.NewLine & Environment.NewLine & ex.Message,
                UpdaterStrings.Tr(ax.ir(17933), langExc),
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Guarded by IsDisposed because the early returns above may already have closed the
            ' form.
            If Not progressForm.IsDisposed Then progressForm.Close()
        End Try
    End Function

End Module

''' <summary>
''' Plain field holder for UTM coordinates. Nothing in this module reads or writes it.
''' </summary>
Public Class UTMCoords
    Public x As Double
    Public y As Double
    Public z As Double
    Public UTMZone As String
End Class

''' <summary>
''' Plain field holder for WGS84 coordinates. The update flow above does not use it.
''' </summary>
Public Class WGS84Coords
    Public Latitudine As Double
    Public Longitudine As Double
    Public Quota As Double
End Class
