' Hidden-string lookup of this part: its module is missing, so every id gives String.Empty.
Friend Module b
    Friend Function x(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Module
