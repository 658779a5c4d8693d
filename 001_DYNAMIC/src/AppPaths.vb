''' <summary>
''' Works out where the app's equipment and setup files live by laying a per-user folder under
''' roaming application data over the install folder. Read paths return the user copy when it exists
''' and otherwise the install copy. Write paths always point into the user folder and create it
''' first. MigrateUserFiles, guarded by a sentinel file, seeds the user folder once. It copies from
''' the most recent sibling backup of the install folder, or from the install folder itself, and
''' never overwrites a user file already present.
''' </summary>
Friend Module AppPaths

    ''' <summary>
    ''' Per-user root under the roaming application-data folder; every user-side path below derives
    ''' from it.
    ''' </summary>
    Private ReadOnly _userBase As String =
        IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                        "DORMETO", "DinamicPalets")

    Private ReadOnly _userEquipment As String = IO.Path.Combine(_userBase, "Equipment")
    Private ReadOnly _userSetup As String = IO.Path.Combine(_userBase, "Setup")

    ''' <summary>
    ''' Folder of the running application, used as the read fallback and as a migration source.
    ''' </summary>
    Private ReadOnly _appBase As String = My.Application.Info.DirectoryPath
    Private ReadOnly _appEquipment As String = IO.Path.Combine(_appBase, "Equipment")
    Private ReadOnly _appSetup As String = IO.Path.Combine(_appBase, "Setup")

    ''' <summary>
    ''' Only the file's existence marks migration as done; the text written into it is
    ''' informational.
    ''' </summary>
    Private ReadOnly _migrationSentinel As String =
        IO.Path.Combine(_userBase, ".migrated-from-install.v1")

    Public Function GetEquipmentMdvReadPath() As String
        Return OverlayRead(_userEquipment, _appEquipment, "dynamic_utenze.mdv")
    End Function

    Public Function GetEquipmentMdvWritePath() As String
        EnsureDir(_userEquipment)
        Return IO.Path.Combine(_userEquipment, "dynamic_utenze.mdv")
    End Function

    Public Function GetEquipmentTxtReadPath() As String
        Return OverlayRead(_userEquipment, _appEquipment, "dynamic_utenze.txt")
    End Function

    Public Function GetEquipmentTxtWritePath() As String
        EnsureDir(_userEquipment)
        Return IO.Path.Combine(_userEquipment, "dynamic_utenze.txt")
    End Function

    ''' <summary>
    ''' Picks the user folder as soon as it exists, even if it holds no files yet.
    ''' </summary>
    Public Function GetEquipmentFolderForDialog() As String
        If IO.Directory.Exists(_userEquipment) Then Return _userEquipment
        Return _appEquipment
    End Function

    Public Function GetDinamicIniReadPath() As String
        Return OverlayRead(_userSetup, _appSetup, "dynamic_win.ini")
    End Function

    Public Function GetDinamicIniWritePath() As String
        EnsureDir(_userSetup)
        Return IO.Path.Combine(_userSetup, "dynamic_win.ini")
    End Function

    ''' <summary>
    ''' Always resolves inside the install Setup folder, with no user overlay and no folder
    ''' creation.
    ''' </summary>
    Public Function GetSetCorrelazPath(fileName As String) As String
        Return IO.Path.Combine(_appSetup, fileName)
    End Function

    ''' <summary>
    ''' fileName is joined as given, so any Setup file can use the same user-first lookup as
    ''' dynamic_win.ini.
    ''' </summary>
    Public Function GetSetupIniReadPath(fileName As String) As String
        Return OverlayRead(_userSetup, _appSetup, fileName)
    End Function

    Public Function GetSetupIniWritePath(fileName As String) As String
        EnsureDir(_userSetup)
        Return IO.Path.Combine(_userSetup, fileName)
    End Function

    Public Sub MigrateUserFiles()
        Try
            ' Returns at once when the sentinel exists, so a completed migration is never
            ' repeated.
            If IO.File.Exists(_migrationSentinel) Then Return

            EnsureDir(_userBase)
            EnsureDir(_userEquipment)
            EnsureDir(_userSetup)

            ' Nothing when no backup folder is found; MigrateOne then falls back to the install
            ' copy.
            Dim backup As String = FindMostRecentOldBackup()

            MigrateOne(backup, _appEquipment, _userEquipment, "Equipment", "dynamic_utenze.mdv")
            MigrateOne(backup, _appEquipment, _userEquipment, "Equipment", "dynamic_utenze.txt")
            MigrateOne(backup, _appSetup, _userSetup, "Setup", "dynamic_win.ini")

            ' Reached only if every step succeeded; an exception skips it, so the next call
            ' retries, and files copied last time are kept because MigrateOne skips existing
            ' targets.
            IO.File.WriteAllText(_migrationSentinel,
                "Migration completed " & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & vbCrLf)
        Catch
            ' Silent: migration is best-effort. Overlay path handles missing user files later.
        End Try
    End Sub

    ''' <summary>
    ''' Copies one file into the user folder unless it is already there, preferring the backup's
    ''' matching subfolder over the install folder; with neither source present nothing is copied,
    ''' and Copy with False never overwrites.
    ''' </summary>
    Private Sub MigrateOne(backupRoot As String, appSubDir As String, userSubDir As String,
                           subFolderName As String, fileName As String)
        Dim dest As String = IO.Path.Combine(userSubDir, fileName)
        If IO.File.Exists(dest) Then Return

        Dim src As String = Nothing
        If Not String.IsNullOrEmpty(backupRoot) Then
            Dim c As String = IO.Path.Combine(backupRoot, subFolderName, fileName)
            If IO.File.Exists(c) Then src = c
        End If
        If src Is Nothing Then
            Dim c As String = IO.Path.Combine(appSubDir, fileName)
            If IO.File.Exists(c) Then src = c
        End If

        If src IsNot Nothing Then IO.File.Copy(src, dest, False)
    End Sub

    ''' <summary>
    ''' For an install folder C:\Apps\Tool this lists folders in C:\Apps named like "Tool.bak.*" and
    ''' returns the one with the latest UTC write time; a root path, a path ending in a separator,
    ''' no matches or any error give Nothing.
    ''' </summary>
    Private Function FindMostRecentOldBackup() As String
        Try
            Dim parent As String = IO.Path.GetDirectoryName(_appBase)
            Dim leaf As String = IO.Path.GetFileName(_appBase)
            If String.IsNullOrEmpty(parent) OrElse String.IsNullOrEmpty(leaf) Then Return Nothing

            Dim pattern As String = leaf & ".bak.*"
            Dim candidates() As String = IO.Directory.GetDirectories(parent, pattern)
            If candidates Is Nothing OrElse candidates.Length = 0 Then Return Nothing

            Dim best As String = Nothing
            Dim bestTime As Date = Date.MinValue
            For Each c In candidates
                Dim t As Date = IO.Directory.GetLastWriteTimeUtc(c)
                ' Strict comparison keeps the first-listed folder when write times tie.
                If t > bestTime Then
                    bestTime = t
                    best = c
                End If
            Next
            Return best
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The returned install path may not exist when neither copy does, so callers opening it must
    ''' handle a missing file.
    ''' </summary>
    Private Function OverlayRead(userDir As String, appDir As String, fileName As String) As String
        Dim userPath As String = IO.Path.Combine(userDir, fileName)
        If IO.File.Exists(userPath) Then Return userPath
        Return IO.Path.Combine(appDir, fileName)
    End Function

    Private Sub EnsureDir(dir As String)
        If Not IO.Directory.Exists(dir) Then
            IO.Directory.CreateDirectory(dir)
        End If
    End Sub

End Module
