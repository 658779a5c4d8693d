''' <summary>
''' Lookup of the part's hidden strings, whose module is missing: every id gives String.Empty.
''' </summary>
Friend Module c
    Friend Function a(ByVal n As Integer) As String
        Return String.Empty
    End Function
End Module
