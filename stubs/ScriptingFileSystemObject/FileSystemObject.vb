' Stand-in for the Windows Scripting Runtime (COM class Scripting.FileSystemObject), for Mono where
' there is no COM: CreateObject("Scripting.FileSystemObject") finds this class by its ProgId.
' Only what RenbeRel's hdSerial calls: GetDriveName, GetDrive, Drive.IsReady, Drive.SerialNumber.
' A drive is the mount that holds the path (/proc/self/mountinfo); its serial number is the
' mount's device number (major << 20 | minor).
Imports System.IO
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    ' Mount point holding the path: the longest mount point that is a prefix of it.
    Public Function GetDriveName(ByVal path As String) As String
        Dim full = IO.Path.GetFullPath(path)
        Dim best = ""
        For Each m In Mounts()
            Dim mp = m.Key
            If (full = mp OrElse full.StartsWith(mp.TrimEnd("/"c) & "/")) AndAlso mp.Length > best.Length Then best = mp
        Next
        Return best
    End Function

    Public Function GetDrive(ByVal driveName As String) As Drive
        Dim dev As String = Nothing
        Mounts().TryGetValue(driveName, dev)
        Return New Drive(driveName, dev)
    End Function

    ' Mount point -> "major:minor" from /proc/self/mountinfo (the last mount of a point wins).
    Private Shared Function Mounts() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        If File.Exists("/proc/self/mountinfo") Then
            For Each line In File.ReadAllLines("/proc/self/mountinfo")
                Dim f = line.Split(" "c)
                If f.Length > 4 Then d(f(4).Replace("\040", " ")) = f(2)
            Next
        End If
        Return d
    End Function
End Class

Public Class Drive
    Private ReadOnly m_path As String
    Private ReadOnly m_dev As String

    Friend Sub New(path As String, dev As String)
        m_path = path
        m_dev = dev
    End Sub

    Public ReadOnly Property IsReady As Boolean
        Get
            Return m_dev IsNot Nothing AndAlso Directory.Exists(m_path)
        End Get
    End Property

    Public ReadOnly Property SerialNumber As Integer
        Get
            Dim p = m_dev.Split(":"c)
            Return CInt(p(0)) << 20 Or CInt(p(1))
        End Get
    End Property
End Class
