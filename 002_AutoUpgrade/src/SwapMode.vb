' Carries out the swap-only update step, driven by --key=value arguments. Run checks the required
' arguments. On its first launch it copies the updater's own files into a per-session folder under
' %TEMP%\dormeto-updater and starts that copy with the same arguments, then returns. The temp copy
' removes session folders of dead processes, then waits for the given process to exit. It calls
' Swapper.Swap and optionally starts a program again. Exceptions from Run reach Main, which calls
' LogError and then ShowFailure; both write to or refer to the same swap-errors.log under the
' shared temp subfolder.
Imports System.Diagnostics
Imports System.IO
Imports Dormeto.Updater

Friend Module SwapMode

    ''' <summary>
    ''' Holds both the swap-&lt;pid&gt;-&lt;ticks&gt; session folders and swap-errors.log.
    ''' </summary>
    Private Const TempSubdir As String = "dormeto-updater"
    ''' <summary>
    ''' 60000 ms is 60 seconds. When the wait times out nothing is thrown, so the swap goes ahead
    ''' anyway.
    ''' </summary>
    Private Const WaitTimeoutMs As Integer = 60000

    Public Sub Run(args As String())
        Dim parsed = ParseArgs(args)

        ' A missing key throws ArgumentException, which Main turns into a log entry, a message box
        ' and exit code 2.
        Require(parsed, "pid")
        Require(parsed, "install")
        Require(parsed, "staging")

        Dim currentExe = Application.ExecutablePath
        Dim tempRoot = Path.Combine(Path.GetTempPath(), TempSubdir)

        ' The relaunched copy runs from tempRoot\swap-..., so it passes this check and does the
        ' actual work.
        If Not IsRunningFromTemp(currentExe, tempRoot) Then
            ' The child is not awaited, and its outcome is not reported back to this process.
            RelaunchFromTemp(currentExe, args, tempRoot)
            Return
        End If

        PruneStaleSessions(tempRoot)
        ' The pid is parsed only in the temp copy, so a non-numeric value throws FormatException
        ' there rather than before the relaunch.
        WaitForExit(Integer.Parse(parsed("pid")), WaitTimeoutMs)

        Dim installDir = parsed("install")
        Dim stagingDir = parsed("staging")
        ' Without --previous-version, a UTC timestamp in yyyyMMdd-HHmmss form is passed instead.
        Dim previousVersion = If(parsed.ContainsKey("previous-version"),
            parsed("previous-version"),
            DateTime.UtcNow.ToString("yyyyMMdd-HHmmss"))

        Swapper.Swap(installDir, stagingDir, previousVersion)

        ' A bare "--restart" parses to the value "true", which is not an existing file, so nothing
        ' is started.
        If parsed.ContainsKey("restart") Then
            Dim restartExe = parsed("restart")
            If File.Exists(restartExe) Then
                Process.Start(New ProcessStartInfo(restartExe) With {
                    .UseShellExecute = True,
                    .WorkingDirectory = installDir
                })
            End If
        End If
    End Sub

    '''<summary>
    '''Best-effort log di errore per diagnosi in caso di fallimento swap-only.
    '''Scrive in %TEMP%\dormeto-updater\swap-errors.log (append, mai rotation).
    '''Non lancia mai eccezioni: se la scrittura fallisce, e' silenzioso.
    '''</summary>
    Public Sub LogError(ex As Exception)
        Try
            Dim logFile = Path.Combine(Path.GetTempPath(), TempSubdir, "swap-errors.log")
            Directory.CreateDirectory(Path.GetDirectoryName(logFile))
            ' Each entry holds the UTC time with a Z suffix, the PID, the exception type and
            ' message, and the stack trace, with a blank line between entries.
            Dim line = $"{DateTime.UtcNow:yyyy-MM-dd HH:mm:ss}Z PID={Process.GetCurrentProcess().Id} {ex.GetType().Name}: {ex.Message}{Environment.NewLine}{ex.StackTrace}{Environment.NewLine}{Environment.NewLine}"
            File.AppendAllText(logFile, line)
        Catch
            'best-effort: swallow
        End Try
    End Sub

    '''<summary>
    '''Mostra all'utente una MessageBox in lingua con il motivo del failure.
    '''Riservato a uno Swapper non completato. Non lancia eccezioni.
    '''</summary>
    Public Sub ShowFailure(ex As Exception)
        ' The English defaults are set before the Try, so a failure while localizing still leaves
        ' a usable caption and text.
        Dim caption = "DormeTo Update"
        Dim text = "The automatic update could not be completed."
        Try
            Dim logFile = Path.Combine(Path.GetTempPath(), TempSubdir, "swap-errors.log")
            Dim tech = ex.GetType().Name & ": " & ex.Message
            Dim lang = TwoLetterUiLang()
            caption = FailureTitle(lang)
            text = FailureBody(lang, tech, logFile)
        Catch
            'best-effort
        End Try

        'TopMost owner form placed off-screen, so the MessageBox comes to the foreground.
        Try
            Using owner As New Form() With {
                .StartPosition = FormStartPosition.Manual,
                .Location = New Point(-4000, -4000),
                .Size = New Size(1, 1),
                .ShowInTaskbar = False,
                .TopMost = True
            }
                owner.Show()
                owner.BringToFront()
                MessageBox.Show(owner, text, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                owner.Close()
            End Using
        Catch
            'owner failed (rare): fallback to MessageBox without owner (last resort, better than nothing)
            Try
                MessageBox.Show(text, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Any language other than it, es or ro, and a failure reading the culture, all end in the
    ''' English Case Else branches.
    ''' </summary>
    Private Function TwoLetterUiLang() As String
        Try
            Return Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName.ToLowerInvariant()
        Catch
            Return "en"
        End Try
    End Function

    Private Function FailureTitle(lang As String) As String
        Select Case lang
            Case "it" : Return "Aggiornamento DormeTo"
            Case "es" : Return "Actualizaci" & ChrW(243) & "n DormeTo"
            Case "ro" : Return "Actualizare DormeTo"
            Case Else : Return "DormeTo Update"
        End Select
    End Function

    ''' <summary>
    ''' All four variants share one layout: the failure, restart advice, reinstall or support
    ''' advice, the exception type and message, and the log path.
    ''' </summary>
    Private Function FailureBody(lang As String, tech As String, logPath As String) As String
        Dim ln As String = Environment.NewLine
        Select Case lang
            Case "it"
                Return "Non e' stato possibile completare l'aggiornamento automatico." & ln & ln &
                       "La versione precedente e' intatta: riavvia il programma normalmente. " &
                       "Se il problema persiste, reinstalla l'ultima versione dal setup completo oppure contatta l'assistenza DormeTo." & ln & ln &
                       "Dettagli tecnici (per l'assistenza):" & ln & tech & ln & ln &
                       "Log completo:" & ln & logPath
            Case "es"
                Return "No se ha podido completar la actualizaci" & ChrW(243) & "n autom" & ChrW(225) & "tica." & ln & ln &
                       "La versi" & ChrW(243) & "n anterior est" & ChrW(225) & " intacta: reinicia el programa normalmente. " &
                       "Si el problema persiste, reinstala la " & ChrW(250) & "ltima versi" & ChrW(243) & "n desde el instalador completo o contacta con el soporte de DormeTo." & ln & ln &
                       "Detalles t" & ChrW(233) & "cnicos (para soporte):" & ln & tech & ln & ln &
                       "Registro completo:" & ln & logPath
            Case "ro"
                Return "Actualizarea automata nu a putut fi finalizata." & ln & ln &
                       "Versiunea anterioara este intacta: reporniti programul normal. " &
                       "Daca problema persista, reinstalati ultima versiune din kitul complet de instalare sau contactati asistenta DormeTo." & ln & ln &
                       "Detalii tehnice (pentru asistenta):" & ln & tech & ln & ln &
                       "Jurnal complet:" & ln & logPath
            Case Else  'EN fallback
                Return "The automatic update could not be completed." & ln & ln &
                       "The previous version is intact: just restart the program. " &
                       "If the problem persists, reinstall the latest version from the full setup, or contact DormeTo support." & ln & ln &
                       "Technical details (for support):" & ln & tech & ln & ln &
                       "Full log:" & ln & logPath
        End Select
    End Function

    Private Function IsRunningFromTemp(currentExe As String, tempRoot As String) As Boolean
        ' A plain case-insensitive prefix test on the full exe path.
        Return currentExe.StartsWith(tempRoot, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub RelaunchFromTemp(currentExe As String, originalArgs As String(), tempRoot As String)
        Dim currentDir = Path.GetDirectoryName(currentExe)
        ' The pid plus UTC ticks makes the folder name unique per launch, and PruneStaleSessions
        ' reads the pid back out of this name.
        Dim tempSession = Path.Combine(tempRoot, $"swap-{Process.GetCurrentProcess().Id}-{DateTime.UtcNow.Ticks}")
        Directory.CreateDirectory(tempSession)

        ' Only files directly in the exe's folder are considered; subfolders are not copied.
        For Each sourceFile In Directory.EnumerateFiles(currentDir)
            Dim name = Path.GetFileName(sourceFile)
            ' Only updater files are copied: names starting with "upd.", this exe with its
            ' .config, and the updater's own DLLs.
            If name.StartsWith("upd.", StringComparison.OrdinalIgnoreCase) OrElse
               name.StartsWith(Path.GetFileName(currentExe), StringComparison.OrdinalIgnoreCase) OrElse
               (name.StartsWith("Dormeto.Updater.", StringComparison.OrdinalIgnoreCase) AndAlso
                name.EndsWith(".dll", StringComparison.OrdinalIgnoreCase)) Then
                ' Overwrite is allowed, although a fresh session folder normally starts empty.
                File.Copy(sourceFile, Path.Combine(tempSession, name), True)
            End If
        Next

        Dim tempExe = Path.Combine(tempSession, Path.GetFileName(currentExe))
        Dim psi As New ProcessStartInfo(tempExe) With {
            .UseShellExecute = False,
            .WorkingDirectory = tempSession,
            .CreateNoWindow = True
        }

        ' The relaunched copy needs --swap-only again, because Main strips it and the exe path
        ' before calling Run. Each item is quoted, so paths with spaces survive.
        psi.Arguments = String.Join(" ", {"--swap-only"}.Concat(originalArgs).Select(Function(a) """" & a & """"))

        Process.Start(psi)
    End Sub

    Private Sub WaitForExit(pid As Integer, timeoutMs As Integer)
        Try
            ' GetProcessById throws ArgumentException when no process has that id, which is
            ' treated as already exited.
            Dim proc = Process.GetProcessById(pid)
            If Not proc.HasExited Then
                ' Polled: Mono's WaitForExit does not wait for a process it did not start.
                Threading.SpinWait.SpinUntil(Function() proc.HasExited, timeoutMs)
            End If
        Catch ex As ArgumentException
            'process gia' uscito.
        End Try
    End Sub

    Private Sub PruneStaleSessions(tempRoot As String)
        'Best-effort: rimuove sessioni swap-* di run orfani (parent killato, mai pulito).
        Dim currentExe = Application.ExecutablePath
        ' The running temp copy's own session folder, excluded below so it is never deleted while
        ' in use.
        Dim currentSession = Path.GetDirectoryName(currentExe)
        Try
            For Each dir As String In Directory.EnumerateDirectories(tempRoot, "swap-*")
                If String.Equals(Path.GetFullPath(dir).TrimEnd(Path.DirectorySeparatorChar),
                                 Path.GetFullPath(currentSession).TrimEnd(Path.DirectorySeparatorChar),
                                 StringComparison.OrdinalIgnoreCase) Then Continue For
                ' "swap-1234-638000" splits into {"swap", "1234", "638000"}, giving pid 1234.
                ' Names that do not fit this shape are left alone.
                Dim parts = Path.GetFileName(dir).Split("-"c)
                Dim dirPid As Integer
                If parts.Length < 3 OrElse Not Integer.TryParse(parts(1), dirPid) Then Continue For
                Dim alive As Boolean = False
                Try
                    ' If any process currently has this id, the folder is kept, even if that
                    ' process is unrelated.
                    Process.GetProcessById(dirPid)
                    alive = True
                Catch
                End Try
                If alive Then Continue For
                Try
                    ' A folder that cannot be deleted, for example because files are locked, is
                    ' skipped and tried again on a later run.
                    Directory.Delete(dir, True)
                Catch
                End Try
            Next
        Catch
            'best-effort
        End Try
    End Sub

    ''' <summary>
    ''' "--pid=42" gives pid = "42", and "--restart" alone gives restart = "true". Items without
    ''' "--" are ignored. Keys match case-insensitively, and a repeated key keeps its last value.
    ''' The split happens at the first "=", so "--install=C:\a=b" has the value "C:\a=b".
    ''' </summary>
    Private Function ParseArgs(args As String()) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each a In args
            If Not a.StartsWith("--") Then Continue For
            Dim body = a.Substring(2)
            Dim idx = body.IndexOf("="c)
            If idx < 0 Then
                result(body) = "true"
            Else
                result(body.Substring(0, idx)) = body.Substring(idx + 1)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Checks only that the key is present, so "--pid=" with an empty value passes here.
    ''' </summary>
    Private Sub Require(parsed As Dictionary(Of String, String), key As String)
        If Not parsed.ContainsKey(key) Then
            Throw New ArgumentException($"Missing required argument: --{key}")
        End If
    End Sub

End Module
