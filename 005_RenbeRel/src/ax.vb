' Hidden-string lookup that the activation window reads its texts through (ax.ir(n)): every id
' gives String.Empty, like the blank literals.
Friend Module ax
    Friend Function ir(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Module
