Imports System.IO

''' <summary>
''' Reader of the text document format. The writer puts an empty line where a value or array is
''' missing, so a line read past the end of an older, shorter file is read the same way: as an
''' empty line instead of Nothing.
''' </summary>
Public Class CustomStreamReader
    Inherits StreamReader

    Public Sub New(path As String)
        MyBase.New(path)
    End Sub

    Public Overrides Function ReadLine() As String
        Return If(MyBase.ReadLine(), String.Empty)
    End Function

End Class
