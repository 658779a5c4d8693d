' Shows the progress of an update download in a dialog built entirely in code. The caller passes
' CancellationToken to the download and routes its progress reports to ReportProgress, then calls
' MarkComplete at the end. Both methods can be called from worker threads and re-queue themselves
' onto the UI thread before touching controls.
Imports System.Threading
Imports Dormeto.Updater

Partial Friend Class Form_UpdateProgress

    ''' <summary>
    ''' Created once with the form and read-only, so a single Cancel reaches every operation holding
    ''' the token.
    ''' </summary>
    Private ReadOnly _cts As CancellationTokenSource

    Public ReadOnly Property CancellationToken() As CancellationToken
        Get
            Return _cts.Token
        End Get
    End Property

    Public Sub New()
        _cts = New CancellationTokenSource()
        BuildUi()
    End Sub

    Private Sub BuildUi()
        Dim lang = CurrentLanguage()

        Me.Text = UpdaterStrings.Tr("Download aggiornamento in corso...", lang)
        Me.ClientSize = New System.Drawing.Size(500, 140)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = True

        _lblFile = New Label() With {
            .Location = New System.Drawing.Point(12, 12),
            .Size = New System.Drawing.Size(476, 20),
            .AutoEllipsis = True,
            .Text = UpdaterStrings.Tr("Preparazione...", lang)
        }
        _pbProgress = New ProgressBar() With {
            .Location = New System.Drawing.Point(12, 38),
            .Size = New System.Drawing.Size(476, 22),
            .Style = ProgressBarStyle.Continuous,
            .Minimum = 0,
            .Maximum = 100
        }
        _lblStats = New Label() With {
            .Location = New System.Drawing.Point(12, 66),
            .Size = New System.Drawing.Size(476, 20),
            .Text = String.Empty
        }
        _btnCancel = New Button() With {
            .Text = UpdaterStrings.Tr("Annulla", lang),
            .Location = New System.Drawing.Point(403, 100),
            .Size = New System.Drawing.Size(85, 28),
            .DialogResult = DialogResult.Cancel
        }
        AddHandler _btnCancel.Click, AddressOf OnCancelClicked
        ' Pressing Esc clicks this button, so it also runs OnCancelClicked and signals
        ' cancellation.
        Me.CancelButton = _btnCancel

        Me.Controls.AddRange(New Control() {_lblFile, _pbProgress, _lblStats, _btnCancel})
    End Sub
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ' Setting TopMost briefly and clearing it brings the dialog forward without pinning it
        ' above other windows.
        Me.TopMost = True
        Me.Activate()
        Me.BringToFront()
        Me.TopMost = False
    End Sub
    Private Sub OnCancelClicked(sender As Object, e As EventArgs)
        ' Disabled so cancellation is requested once; the download stops only when it next
        ' observes the token.
        _btnCancel.Enabled = False
        _lblFile.Text = UpdaterStrings.Tr("Annullamento in corso...", CurrentLanguage())
        _cts.Cancel()
    End Sub
    Public Sub ReportProgress(p As DownloadProgress)
        If Me.IsDisposed Then Exit Sub
        ' IProgress(Of T).Report puo' arrivare da thread non-UI
        If Me.InvokeRequired Then
            Try
                ' The queued call runs on the UI thread, where InvokeRequired is false; a failure
                ' here, such as the handle being gone while closing, is ignored.
                Me.BeginInvoke(Sub() ReportProgress(p))
            Catch
            End Try
            Exit Sub
        End If

        Dim lang = CurrentLanguage()
        _lblFile.Text = String.Format(UpdaterStrings.Tr("Download: {0}", lang), p.CurrentFile)

        ' Integer percent, capped at 100, updated only when the total is known. Example: 3,145,728
        ' of 8,388,608 bytes gives 314,572,800 \ 8,388,608 = 37.
        If p.BytesTotal > 0 Then
            _pbProgress.Value = CInt(Math.Min(100L, (p.BytesDone * 100L) \ p.BytesTotal))
        End If

        _lblStats.Text = String.Format(
            UpdaterStrings.Tr("File {0}/{1}  ·  {2} / {3}", lang),
            p.FilesDone, p.FilesTotal, FormatBytes(p.BytesDone), FormatBytes(p.BytesTotal))
    End Sub
    Public Sub MarkComplete()
        If Me.IsDisposed Then Exit Sub
        ' Same marshalling as ReportProgress, but without a guard around BeginInvoke.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(AddressOf MarkComplete))
            Exit Sub
        End If

        _lblFile.Text = UpdaterStrings.Tr("Download completato.", CurrentLanguage())
        _pbProgress.Value = 100
        _btnCancel.Enabled = False
    End Sub
    ''' <summary>
    ''' Falls back to Italian if the translation service throws.
    ''' </summary>
    Private Shared Function CurrentLanguage() As String
        Try
            Return Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage
        Catch
            Return "it"
        End Try
    End Function
    ''' <summary>
    ''' Uses 1024-based units; 1536 bytes gives "1.5 KB" and 1,048,576 gives "1 MB".
    ''' </summary>
    Private Shared Function FormatBytes(b As Long) As String
        If b < 1024 Then Return $"{b} B"
        If b < 1024L * 1024 Then Return $"{b / 1024.0:0.#} KB"
        If b < 1024L * 1024 * 1024 Then Return $"{b / (1024.0 * 1024):0.#} MB"
        Return $"{b / (1024.0 * 1024 * 1024):0.##} GB"
    End Function
End Class
