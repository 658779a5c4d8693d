' Extracts every entry of the zip archive named in args(0) into the folder given by args(1),
' streaming each entry's bytes through a fixed buffer into a new file. Each entry gets a directory
' path and a file path. IsInsideFolder checks both against a base folder, and entries that fail
' are skipped silently. The base folder is the directory part of args(1), or the current directory
' when that part is empty. Directory entries, whose name has no file part, only create folders.
' Both the archive stream and each output file are closed in Finally blocks, so a failed entry
' still releases its handles.
Imports System.IO
Imports System.Text
Imports ICSharpCode.SharpZipLib.Zip

Namespace DeCompression
Public Class UnZipClass
    Public Sub UnZip(ByVal args() As String)
        Dim zipFile As ZipInputStream = New ZipInputStream(File.OpenRead(args(0)))
        Try
        Dim strUnZipPath As String = Path.GetDirectoryName(args(1))
        ' GetDirectoryName returns an empty string for a bare name such as "dest", so the current
        ' directory becomes the containment root in that case.
        Dim baseFolder As String = If(String.IsNullOrEmpty(strUnZipPath), Directory.GetCurrentDirectory(), strUnZipPath)
        Dim zipEntry As ZipEntry = zipFile.GetNextEntry()

        While Not zipEntry Is Nothing
            Dim origFolder As String = Path.GetDirectoryName(args(1))
            Dim strFileName As String = Path.GetFileName(zipEntry.Name)
            ' With args(1) = "C:\out\" and entry "sub/a.txt", targetDir is "C:\out\sub" and
            ' targetFile is "C:\out\sub\a.txt".
            Dim targetDir As String = origFolder + "\" + Path.GetDirectoryName(zipEntry.Name)
            Dim targetFile As String = (args(1) + zipEntry.Name).Replace("/", "\")

            ' GetFullPath resolves ".." segments first, so an entry such as "../x.txt" resolves
            ' outside baseFolder and is skipped.
            If IsInsideFolder(baseFolder, targetDir) AndAlso IsInsideFolder(baseFolder, targetFile) Then
                Directory.CreateDirectory(targetDir)

                If strFileName <> String.Empty Then
                    Dim writer As FileStream = File.Create(targetFile)
                    Try
                    Dim size As Integer = 2048
                    ' VB array bounds are inclusive, so this buffer holds 2049 bytes.
                    Dim data(size) As Byte
                    While True
                        ' Read returns 0 at the end of the current entry's data, not the whole
                        ' archive, which ends this file's copy loop.
                        size = zipFile.Read(data, 0, data.Length)
                        If size <= 0 Then Exit While
                        writer.Write(data, 0, size)
                    End While
                    Finally
                        writer.Close()
                    End Try
                End If
            End If

            zipEntry = zipFile.GetNextEntry()
        End While
        Finally
            zipFile.Close()
        End Try

    End Sub

    Private Shared Function IsInsideFolder(ByVal baseFolder As String, ByVal target As String) As Boolean
        ' A separator is appended to both sides so that root "C:\out\" does not match a sibling
        ' such as "C:\out2\x\", while the root folder itself still matches.
        Dim root As String = Path.GetFullPath(baseFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim full As String = Path.GetFullPath(target).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Return full.StartsWith(root, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Declare Auto Function GetShortPathName Lib "kernel32" _
         (ByVal lpszLongPath As String, ByVal lpszShortPath As StringBuilder, _
         ByVal cchBuffer As Integer) As Integer

End Class
End Namespace
