Imports System.IO
Imports System.Threading

Public Module Swapper
    ''' <summary>
    ''' Scambia la cartella di installazione corrente con quella appena estratta.
    ''' Uno <see cref="Directory.Move"/> e' atomico sullo stesso filesystem, quindi e'
    ''' lo scambio piu' sicuro (niente stato misto). Sequenza:
    ''' <list type="number">
    ''' <item>install corrente  -> backup <c>&lt;installDir&gt;.old-&lt;version&gt;</c></item>
    ''' <item>staging           -> install</item>
    ''' <item>preserva in install gli artefatti client non versionati del backup</item>
    ''' </list>
    ''' Quando <paramref name="installDir"/> non e' spostabile (lock forte: processo
    ''' ancora in esecuzione, Explorer aperto sulla cartella, indicizzazione/antivirus
    ''' in corso) il rename fallisce anche dopo i retry.
    ''' In quel caso <see cref="TrySwapContents"/> sposta il <b>contenuto</b> della
    ''' cartella invece della cartella in se', lasciando invariato il percorso di install.
    ''' </summary>
    Public Sub Swap(installDir As String, stagingDir As String, previousVersion As String)
        ' Full path without a trailing separator keeps the backup a sibling: "C:\App\" becomes
        ' "C:\App", so the backup is "C:\App.old-1.2".
        installDir = Normalize(installDir)
        stagingDir = Normalize(stagingDir)

        If Not Directory.Exists(stagingDir) Then
            Throw New DirectoryNotFoundException($"Staging directory not found: {stagingDir}")
        End If
        If Not Directory.Exists(installDir) Then
            Throw New DirectoryNotFoundException($"Install directory not found: {installDir}")
        End If

        Dim backupDir = $"{installDir}.old-{previousVersion}"

        ' Se esiste gia' un backup da una precedente corsa, rimuoverlo per non collidere.
        If Directory.Exists(backupDir) Then Directory.Delete(backupDir, recursive:=True)

        Dim swappedInPlace As Boolean = False

        ' install -> backup
        Try
            ' After the retries fail, the content-level swap is attempted; the bare Throw
            ' rethrows the rename error that carries the lock diagnostics.
            MoveWithRetry(installDir, backupDir)
        Catch ex As IOException
            ' Cartella non rinominabile (lock forte). Fallback: scambio in-place del
            ' contenuto, cosi' il nome di installDir non viene mai toccato.
            If Not TrySwapContents(installDir, backupDir, stagingDir) Then Throw
            ' Staging contents are already in install and staging is deleted, so the folder
            ' move below must be skipped.
            swappedInPlace = True
        Catch ex As UnauthorizedAccessException
            If Not TrySwapContents(installDir, backupDir, stagingDir) Then Throw
            swappedInPlace = True
        End Try

        If Not swappedInPlace Then
            ' staging -> install
            Try
                MoveDir(stagingDir, installDir)
            Catch
                ' Se la seconda Move fallisce, ripristina install dal backup per non lasciare vuoto la path.
                Try
                    ' Removes a partial copy left by a cross-volume MoveDir, because moving
                    ' the backup back needs a missing destination.
                    If Directory.Exists(installDir) Then Directory.Delete(installDir, recursive:=True)
                Catch
                End Try
                ' A rollback failure is swallowed so the caller sees the original move error.
                Try : MoveWithRetry(backupDir, installDir) : Catch : End Try
                Throw
            End Try
        End If

        ' Runs on both paths; after a content swap, backupDir holds the old install contents.
        PreserveClientFiles(backupDir, installDir)
    End Sub

    ''' <summary>
    ''' Se esistono nel backup file client non versionati (es. <c>unins000.dat</c>,
    ''' puntatore di disinstallazione) e in install non esistono, li copia.
    ''' Non sovrascrive mai il file gia' estratto dal pacchetto.
    ''' </summary>
    Private Sub PreserveClientFiles(backupDir As String, installDir As String)
        Try
            If Not Directory.Exists(backupDir) Then Return
            ' Only top-level files such as unins000.dat or unins000.exe are matched.
            Dim patterns = New String() {"unins*.*"}
            For Each pattern In patterns
                For Each src In Directory.EnumerateFiles(backupDir, pattern, SearchOption.TopDirectoryOnly)
                    Dim dst = Path.Combine(installDir, Path.GetFileName(src))
                    ' The existence check plus overwrite:=False means a file shipped in the
                    ' package always wins.
                    If Not File.Exists(dst) Then File.Copy(src, dst, overwrite:=False)
                Next
            Next
        Catch
            ' best effort
        End Try
    End Sub

    ''' <summary>
    ''' Rimuove tutte le cartelle <c>&lt;installDir&gt;.old-*</c> accumulate dagli
    ''' aggiornamenti precedenti. Best-effort: ogni cartella e' tentata
    ''' indipendentemente dalle altre, gli errori sono silenziati.
    ''' </summary>
    Public Sub CleanupBackups(installDir As String)
        installDir = Normalize(installDir)
        Dim parent = Path.GetDirectoryName(installDir)
        ' A drive root has no parent, so nothing is cleaned.
        If String.IsNullOrEmpty(parent) OrElse Not Directory.Exists(parent) Then Return
        Dim leaf = Path.GetFileName(installDir)
        Dim prefix = leaf & ".old-"
        ' Prefixing with the leaf limits deletion to this install's backups; "AppX.old-1" does
        ' not match "App.old-*".
        For Each d In Directory.EnumerateDirectories(parent, prefix & "*")
            Try
                Directory.Delete(d, recursive:=True)
            Catch
            End Try
        Next
    End Sub

    Private Sub MoveDir(src As String, dst As String)
        ' Tentativo di rename atomico sullo stesso filesystem
        If String.Equals(Path.GetPathRoot(src), Path.GetPathRoot(dst), StringComparison.OrdinalIgnoreCase) Then
            MoveWithRetry(src, dst)
        Else
            ' Cross-filesystem: copy + delete (piu' lento, ma funziona)
            CopyDir(src, dst)
            ' The destination is already complete, so a failure to delete the source is
            ' ignored.
            Try : Directory.Delete(src, recursive:=True) : Catch : End Try
        End If
    End Sub

    ''' <summary>
    ''' Sposta una cartella con retry. Windows puo' tenere handle residui su file della
    ''' cartella appena liberata (antivirus, indicizzatore) anche dopo il termine del
    ''' processo; un breve retry chiude la finestra del lock. Se tutti i tentativi
    ''' falliscono, l'eccezione viene arricchita con <see cref="LockDiagnostics"/> che
    ''' indica chi sta tenendo la cartella.
    ''' </summary>
    Private Sub MoveWithRetry(src As String, dst As String)
        Dim lastRename As Exception = Nothing
        ' Up to 20 tries with 500 ms after each, about 10 s of waiting before giving up.
        For attempt As Integer = 1 To 20
            Try
                Directory.Move(src, dst)
                Return
            Catch ex As IOException
                lastRename = ex
            Catch ex As UnauthorizedAccessException
                lastRename = ex
            End Try
            Thread.Sleep(500)
        Next

        Dim diag As String = ""
        ' Diagnostics are only added to the error; a failure while building them never
        ' replaces the rename exception.
        Try : diag = LockDiagnostics.Describe(src) : Catch : End Try

        If String.IsNullOrEmpty(diag) Then Throw lastRename
        ' The original exception stays as InnerException, with the diagnostic text appended to
        ' its message.
        Throw New IOException(lastRename.Message & diag, lastRename)
    End Sub

    ' ---------------------------------------------------------------------------------
    ' Fallback per cartelle non spostabili: scambio del contenuto in-place.
    ' ---------------------------------------------------------------------------------

    ''' <summary>
    ''' Scambia il contenuto di <paramref name="installDir"/> con quello di
    ''' <paramref name="stagingDir"/> lasciando invariato il percorso di install: gli
    ''' handle aperti sulla cartella (Explorer, antivirus) non impediscono lo scambio.
    ''' <list type="number">
    ''' <item>sposta il contenuto di install in <paramref name="backupDir"/>, segnando
    ''' ogni spostamento in <c>moved</c> per il rollback;</item>
    ''' <item>copia lo staging dentro install (sovrascrivendo);</item>
    ''' <item>se la copia riesce: rimuove lo staging e restituisce True.</item>
    ''' </list>
    ''' In caso di fallimento il contenuto originale di install e' ripristinato e la
    ''' funzione restituisce False (il chiamante rilancia).
    ''' </summary>
    Private Function TrySwapContents(installDir As String, backupDir As String, stagingDir As String) As Boolean
        ' Each entry is {original path, new path}, appended only after a successful move so
        ' rollback touches completed moves only.
        Dim moved As New List(Of String())()

        ' install -> backup, singoli elementi.
        Try
            MoveContentsTracked(installDir, backupDir, moved)
        Catch
            ' Se lo spostamento delle voci va a meta', ripristinare prima del return
            ' cosi' install torna com'era e la cartella .old-* non lascia macerie
            ' per la prossima corsa.
            If RollbackMoved(moved) Then TryDeleteDir(backupDir)
            Return False
        End Try

        ' Copia staging -> install. File-per-file, niente Move (quindi niente lock
        ' atomico da attendere).
        Try
            ' Install is empty after step one, so overwrite only matters for paths CopyDir
            ' creates twice.
            CopyDir(stagingDir, installDir)
        Catch
            ' Install e' ora vuoto (le voci sono tutte in backup). Pulisci i resti di
            ' CopyDir, ripristina dal backup e rimuovi il backup solo se ogni voce e'
            ' tornata in install; altrimenti il backup resta con le voci non ripristinate.
            TryClearDirContents(installDir)
            If RollbackMoved(moved) Then TryDeleteDir(backupDir)
            Return False
        End Try

        ' Staging is removed only after the copy fully succeeded; a failure to delete it still
        ' counts as success.
        TryDeleteDir(stagingDir)
        Return True
    End Function

    ''' <summary>
    ''' Sposta <paramref name="src"/> in <paramref name="dst"/>; se una sottodirectory
    ''' non e' rinominabile atomicamente (file sotto lock) la funzione ricorre a livello
    ''' di file, registrando ogni file spostato per consentire il rollback.
    ''' </summary>
    Private Sub MoveContentsTracked(src As String, dst As String, moved As List(Of String()))
        Directory.CreateDirectory(dst)

        ' Files move first, then subfolders; an exception stops the walk and leaves the list
        ' with exactly what moved.
        For Each fileSrc In Directory.GetFiles(src)
            Dim fileDst = Path.Combine(dst, Path.GetFileName(fileSrc))
            MoveFileOverwrite(fileSrc, fileDst)
            moved.Add(New String() {fileSrc, fileDst})
        Next

        For Each dirSrc In Directory.GetDirectories(src)
            Dim dirDst = Path.Combine(dst, Path.GetFileName(dirSrc))
            Try
                ' A whole subfolder is recorded as one entry; when it cannot move, recursion
                ' records its files one by one and the source folder stays.
                Directory.Move(dirSrc, dirDst)
                moved.Add(New String() {dirSrc, dirDst})
            Catch ex As IOException
                ' Sotto-cartella non spostabile atomicamente: scende al livello file.
                MoveContentsTracked(dirSrc, dirDst, moved)
            Catch ex As UnauthorizedAccessException
                MoveContentsTracked(dirSrc, dirDst, moved)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Annulla gli spostamenti tracciati, dall'ultimo al primo, ricreando se serve
    ''' la cartella di origine prima di ogni Move. Restituisce True se ogni voce e' tornata.
    ''' </summary>
    Private Function RollbackMoved(moved As List(Of String())) As Boolean
        ' Reverse order undoes nested moves before the moves of the folders that contain them.
        For i As Integer = moved.Count - 1 To 0 Step -1
            Try
                Dim srcOriginal = moved(i)(0)
                Dim dstTracked = moved(i)(1)
                ' Recreates the parent folder so a file can return even if its original folder
                ' is gone.
                Directory.CreateDirectory(Path.GetDirectoryName(srcOriginal))
                ' Whatever exists at the tracked location decides file or folder; missing
                ' entries are skipped.
                If File.Exists(dstTracked) Then
                    MoveFileOverwrite(dstTracked, srcOriginal)
                ElseIf Directory.Exists(dstTracked) Then
                    Directory.Move(dstTracked, srcOriginal)
                End If
            Catch
            End Try
        Next
        Return Not moved.Any(Function(m) File.Exists(m(1)) OrElse Directory.Exists(m(1)))
    End Function

    Private Sub TryClearDirContents(dir As String)
        Try
            If Not Directory.Exists(dir) Then Return
            For Each f In Directory.GetFiles(dir)
                Try : File.Delete(f) : Catch : End Try
            Next
            For Each d In Directory.GetDirectories(dir)
                Try : Directory.Delete(d, recursive:=True) : Catch : End Try
            Next
        Catch
        End Try
    End Sub

    Private Sub TryDeleteDir(dir As String)
        Try
            If Directory.Exists(dir) Then Directory.Delete(dir, recursive:=True)
        Catch
        End Try
    End Sub

    Private Sub CopyDir(src As String, dst As String)
        Directory.CreateDirectory(dst)
        ' Folders are created first so empty folders are copied too.
        For Each d In Directory.EnumerateDirectories(src, "*", SearchOption.AllDirectories)
            Dim d2 = Path.Combine(dst, d.Substring(src.Length + 1))
            Directory.CreateDirectory(d2)
        Next
        For Each f In Directory.EnumerateFiles(src, "*", SearchOption.AllDirectories)
            Dim f2 = Path.Combine(dst, f.Substring(src.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(f2))
            ' Existing files are replaced; files in the destination that are absent from the
            ' source are kept.
            File.Copy(f, f2, overwrite:=True)
        Next
    End Sub

    ''' <summary>File.Move with overwrite (net48 lacks the overload).</summary>
    Private Sub MoveFileOverwrite(src As String, dst As String)
        If File.Exists(dst) Then File.Delete(dst)
        File.Move(src, dst)
    End Sub

    Private Function Normalize(dir As String) As String
        If String.IsNullOrWhiteSpace(dir) Then Throw New ArgumentException("dir required")
        ' Both separator kinds are trimmed, so "C:/App/" and "C:\App" normalize to the same
        ' string.
        Return Path.GetFullPath(dir).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
    End Function
End Module
