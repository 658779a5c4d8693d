''' <summary>
''' Keeps one DataExchangeST record in the module field DataExchange and saves it to or loads it
''' from a binary file. Loading replaces the whole field, including the Stratigraphy array.
''' </summary>
Module Module_ScambioDati
    Public Structure DataExchangeStratigraphyST
        Dim Id As Short
        Dim h As Single
        Dim PUV As Single
        Dim PUSAT As Single
        Dim Fi As Single
        Dim c As Single
        Dim Cu As Single
        Dim Ed As Single
        Dim Poisson As Single
        Dim Pers1 As Single
        Dim Pers2 As Single
        Dim Pers3 As Single
        Dim color As Integer 'identifica il colore del terreno
        Dim Textures As String 'identifica la tessitura
        Dim Descr As String
    End Structure

    Public Structure DataExchangeST
        Dim WT As Single
        Dim GeomLeft As Single
        Dim GeomRight As Single
        Dim B As Single
        Dim D As Single
        Dim Stratigraphy() As DataExchangeStratigraphyST
    End Structure
    Public DataExchange As DataExchangeST

    Sub DataExcangeSave(ByRef FileName As String)

        ' File number 1 is fixed, so no other open file may use it at the same time. Finally
        ' closes it even when FilePut throws.
        FileOpen(1, FileName, OpenMode.Binary, OpenAccess.Write)

        Try
            FilePut(1, DataExchange)
        Finally
            FileClose(1)
        End Try

    End Sub

    Public Sub DataExcangeOpen(ByRef FileName As String)
        Dim dataexcangeclr As New DataExchangeST

        ' FileGet fills a structure through a ValueType reference, so the record is read into a
        ' boxed copy and cast back.
        Dim tmp As System.ValueType = New DataExchangeST
        FileOpen(1, FileName, OpenMode.Binary, OpenAccess.Read)

        Try
            FileGet(1, tmp)
        Finally
            FileClose(1)
        End Try

        dataexcangeclr = CType(tmp, DataExchangeST)

        DataExchange = dataexcangeclr
    End Sub
End Module
