''' <summary>
''' Event data carrying one language string, set once by the constructor and read-only afterwards.
''' </summary>
Public Class TranslateEventArgs
    Inherits EventArgs
    Public ReadOnly language As String

    Public Sub New(lng As String)
        Me.language = lng
    End Sub
End Class
