' Builds a readable report on why a directory cannot be renamed. Describe first opens each file
' under the directory exclusively to find locked ones. It then asks the Windows Restart Manager
' which processes hold the first of those files, and lists running processes whose main module
' lives inside the directory. Every failure is caught and written into the report instead of being
' thrown, so a caller can append the text to its own error message. Restart Manager calls run in a
' fixed order: start session, register files, get list, end session.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Diagnostica post-crash: quando il rename della cartella install fallisce e' utile
''' sapere da cosa nasce il lock. Prova a listare i file bloccati e i processi che
''' tengono file, via Restart Manager. Tutto best-effort: se qualcosa fallisce
''' l'errore viene riportato nel testo restituito.
''' </summary>
Module LockDiagnostics
    ''' <summary>
    ''' Caps how many files are opened, which bounds the time spent on a large tree. Files beyond
    ''' the cap are never checked.
    ''' </summary>
    Private Const MaxFilesProbed As Integer = 3000
    ''' <summary>
    ''' Limits both the locked paths printed and the paths registered with Restart Manager.
    ''' </summary>
    Private Const MaxLockedReported As Integer = 12
    Private Const RmRebootReasonNone As Integer = 0
    ''' <summary>
    ''' Name buffer lengths without the terminating null. RM_PROCESS_INFO adds one to each.
    ''' </summary>
    Private Const CCH_RM_MAX_APP_NAME As Integer = 255
    Private Const CCH_RM_MAX_SVC_NAME As Integer = 63
    ''' <summary>
    ''' RmGetList returns this code when the supplied array is too small. GetHolders relies on it in
    ''' its first, sizing call.
    ''' </summary>
    Private Const ERROR_MORE_DATA As Integer = 234
    Private Const RM_SESSION_KEY_LEN As Integer = 32

    ''' <summary>
    ''' Returns zero on success and writes the new session handle back through the ByRef argument.
    ''' </summary>
    <DllImport("rstrtmgr.dll", CharSet:=CharSet.Unicode)>
    Private Function RmStartSession(ByRef pSessionHandle As UInteger,
                                    ByVal dwSessionFlags As Integer,
                                    ByVal strSessionKey As String) As Integer
    End Function

    <DllImport("rstrtmgr.dll")>
    Private Function RmEndSession(ByVal pSessionHandle As UInteger) As Integer
    End Function

    ''' <summary>
    ''' Only file paths are registered here. The application and service arrays are passed as
    ''' Nothing with zero counts.
    ''' </summary>
    <DllImport("rstrtmgr.dll", CharSet:=CharSet.Unicode)>
    Private Function RmRegisterResources(ByVal pSessionHandle As UInteger,
                                         ByVal nFiles As UInteger,
                                         ByVal rgsFilenames As String(),
                                         ByVal nApplications As UInteger,
                                         ByVal rgApplications As RM_UNIQUE_PROCESS(),
                                         ByVal nServices As UInteger,
                                         ByVal rgsServiceNames As String()) As Integer
    End Function

    ''' <summary>
    ''' The array is marshaled in both directions so that entries filled by the native side reach
    ''' the managed array.
    ''' </summary>
    <DllImport("rstrtmgr.dll")>
    Private Function RmGetList(ByVal dwSessionHandle As UInteger,
                               ByRef pnProcInfoNeeded As UInteger,
                               ByRef pnProcInfo As UInteger,
                               <[In], Out> ByVal rgAffectedApps As RM_PROCESS_INFO(),
                               ByRef lpdwRebootReasons As UInteger) As Integer
    End Function

    <StructLayout(LayoutKind.Sequential)>
    Private Structure RM_UNIQUE_PROCESS
        Public dwProcessId As Integer
        Public ProcessStartTime As System.Runtime.InteropServices.ComTypes.FILETIME
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Private Structure RM_PROCESS_INFO
        Public Process As RM_UNIQUE_PROCESS
        ''' <summary>
        ''' Fixed inline character buffers. Their sizes must match the native struct, or every later
        ''' field would be read at the wrong offset.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=CCH_RM_MAX_APP_NAME + 1)>
        Public strAppName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=CCH_RM_MAX_SVC_NAME + 1)>
        Public strServiceShortName As String
        Public ApplicationType As Integer
        Public AppStatus As UInteger
        Public TSSessionId As UInteger
        ''' <summary>
        ''' Marshaled as a 4-byte Win32 BOOL to keep the native layout.
        ''' </summary>
        <MarshalAs(UnmanagedType.Bool)>
        Public bRestartable As Boolean
    End Structure

    ''' <summary>Descrizione leggibile di chi tiene bloccata la cartella.</summary>
    Public Function Describe(dir As String) As String
        Dim sb As New StringBuilder()
        Try
            ' The leading blank line separates the report from the exception message that Swapper
            ' prepends.
            sb.AppendLine()
            sb.AppendLine("--- diagnostica lock su: " & dir)

            Dim locked = ProbeLockedFiles(dir)
            ' No file refused exclusive opening, so the lock is reported as being on the folder
            ' itself.
            If locked.Count = 0 Then
                sb.AppendLine("  nessun FILE risulta bloccato -> il lock e' sulla CARTELLA")
                sb.AppendLine("  (current-directory di un processo vivo, Explorer aperto sulla cartella,")
                sb.AppendLine("   indicizzazione/antivirus in corso)")
            Else
                sb.AppendLine("  file bloccati: " & locked.Count.ToString())
                Dim shown = 0
                For Each f In locked
                    ' With 15 locked files, 12 lines are printed. The loop then writes "... e
                    ' altri 3 file" and stops.
                    If shown >= MaxLockedReported Then
                        sb.AppendLine("  ... e altri " & (locked.Count - shown).ToString() & " file")
                        Exit For
                    End If
                    sb.AppendLine("  - " & f)
                    shown += 1
                Next

                ' Registers the same first 12 paths that were printed.
                Dim holders = GetHolders(locked.Take(MaxLockedReported).ToArray())
                If holders.Count > 0 Then
                    sb.AppendLine("  tenuti da:")
                    For Each h In holders
                        sb.AppendLine("  * " & h)
                    Next
                Else
                    sb.AppendLine("  (Restart Manager non ha saputo indicare il processo)")
                End If
            End If

            Dim running = ProcessesRunningFrom(dir)
            If running.Count > 0 Then
                sb.AppendLine("  processi in esecuzione DA questa cartella:")
                For Each p In running
                    sb.AppendLine("  ! " & p)
                Next
            End If
        Catch ex As Exception
            ' The nested Try guards the error line itself, so whatever text was already collected
            ' is still returned.
            Try
                sb.AppendLine("  [diagnostica lock non disponibile: " & ex.GetType().Name & ": " & ex.Message & "]")
            Catch
            End Try
        End Try
        Return sb.ToString()
    End Function

    ''' <summary>File che l'apertura esclusiva non riesce a tenere (lock sul file).</summary>
    Private Function ProbeLockedFiles(dir As String) As List(Of String)
        Dim locked As New List(Of String)
        Dim probed As Integer = 0
        Try
            ' An enumeration error, such as a subfolder vanishing midway, ends the probe and keeps
            ' the files found so far.
            For Each f In Directory.EnumerateFiles(dir, "*", SearchOption.AllDirectories)
                ' Counts files probed, not files locked. After 3000, enumeration stops.
                If probed >= MaxFilesProbed Then Exit For
                probed += 1
                Try
                    ' FileShare.None fails with IOException when another handle is open on the
                    ' file, and that counts as locked. Access-denied files are not counted.
                    Using fs As New FileStream(f, FileMode.Open, FileAccess.Read, FileShare.None)
                    End Using
                Catch ioe As IOException
                    locked.Add(f)
                Catch uae As UnauthorizedAccessException
                    ' ignora
                Catch
                    ' altri errori: ignora
                End Try
            Next
        Catch
        End Try
        Return locked
    End Function

    ''' <summary>Processi in esecuzione la cui immagine vive dentro <paramref name="dir"/>.</summary>
    Private Function ProcessesRunningFrom(dir As String) As List(Of String)
        Dim hits As New List(Of String)
        Try
            ' A trailing separator is forced so that C:\app does not match C:\app2\x.exe.
            Dim prefix = Path.GetFullPath(dir).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            For Each proc In Process.GetProcesses()
                Try
                    ' MainModule can throw for protected processes. The per-process Catch skips
                    ' them and scanning continues.
                    Dim filename = proc.MainModule?.FileName
                    If Not String.IsNullOrEmpty(filename) AndAlso
                       filename.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then
                        hits.Add($"{proc.ProcessName} (PID {proc.Id}) -> {filename}")
                    End If
                Catch
                    ' accesso negato: salta
                End Try
            Next
        Catch
        End Try
        Return hits
    End Function

    ''' <summary>Processi che tengono file nella lista.</summary>
    Private Function GetHolders(paths As String()) As List(Of String)
        Dim res As New List(Of String)
        If paths Is Nothing OrElse paths.Length = 0 Then Return res

        Dim handle As UInteger
        ' The N-format GUID is exactly 32 hex digits, so the whole value becomes a unique session
        ' key.
        Dim sessionKey As String = Guid.NewGuid().ToString("N").Substring(0, RM_SESSION_KEY_LEN)

        ' A non-zero result means no session was opened, so there is nothing to end.
        If RmStartSession(handle, 0, sessionKey) <> 0 Then Return res
        Try
            If RmRegisterResources(handle, CUInt(paths.Length), paths, 0, Nothing, 0, Nothing) <> 0 Then Return res
            Dim needed As UInteger = 0
            Dim ct As UInteger = 0
            Dim reason As UInteger = 0
            ' The first call passes no array and a zero count only to learn how many entries are
            ' needed. Any result other than ERROR_MORE_DATA, including success with no holders,
            ' returns an empty list.
            Dim hr = RmGetList(handle, needed, ct, Nothing, reason)
            If hr <> ERROR_MORE_DATA OrElse needed = 0 Then Return res

            ' VB array bounds are upper indices, so needed - 1 allocates exactly needed entries.
            Dim apps(CInt(needed) - 1) As RM_PROCESS_INFO
            ' On input, ct gives the array capacity. On return, it holds how many entries were
            ' filled.
            ct = needed
            hr = RmGetList(handle, needed, ct, apps, reason)
            ' If more holders appeared between the two calls, this returns a non-zero code and the
            ' result stays empty.
            If hr <> 0 Then Return res
            For i As Integer = 0 To CInt(ct) - 1
                Dim pid As Integer = apps(i).Process.dwProcessId
                Dim name As String = apps(i).strAppName
                Dim info As String = ""
                Try
                    ' The process may have exited or may deny module access. In that case info
                    ' stays empty and the line shows only the name and PID.
                    Dim p = Process.GetProcessById(pid)
                    info = " -> " & p.MainModule?.FileName
                Catch
                End Try
                res.Add($"{name} (PID {pid}){info}")
            Next
        Catch
        Finally
            ' Placed in Finally so that the early Returns after a successful start also close the
            ' session.
            Try : RmEndSession(handle) : Catch : End Try
        End Try
        Return res
    End Function
End Module
