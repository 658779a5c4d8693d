' Hidden-string lookup of this part: hands its stream on unchanged.
Friend Module l
    Friend Function ao(ByVal s As System.IO.Stream) As System.IO.Stream
        Return s
    End Function
End Module
