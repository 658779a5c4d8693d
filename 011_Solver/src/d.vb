' Hidden-string lookup of this part: every id gives String.Empty.
Friend Module d
    Friend Function au(ByVal n As Integer) As String
        Return String.Empty
    End Function
End Module
