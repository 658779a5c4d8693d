''' <summary>
''' Keeps a single shared, ordered list of index entries, each holding a title, page text, indent
''' level and field ID. getInstance creates the one instance on first call and returns it after
''' that. Callers fill the list with Add and read it back by 1-based position. Out-of-range
''' positions give "" or 0 rather than an error.
''' </summary>
Class ClassIndice

    Private Shared Indice As ClassIndice
    Private ElencoPagine As Microsoft.VisualBasic.Collection

    Private Sub New()
        ElencoPagine = New Collection
    End Sub
    Public Shared Function getInstance() As ClassIndice
        If Indice Is Nothing Then
            Indice = New ClassIndice
        End If
        Return Indice
    End Function
    ''' <summary>
    ''' Swaps in a new shared instance, but the object this is called on keeps its own list, so
    ''' references taken earlier still see the old entries; Clear empties this instance's list
    ''' instead.
    ''' </summary>
    Public Sub ClearAll()
        Indice = New ClassIndice
    End Sub
    Public Sub Clear()
        ElencoPagine = New Collection
    End Sub
    Public Sub Add(Titolo As String, pagina As String, Indent As Integer, FieldID As Integer)
        Dim Elemento As New Info
        Elemento.Titolo = Titolo
        Elemento.Pagina = pagina
        Elemento.Indent = Indent
        Elemento.FieldID = FieldID
        ' Info is a structure, so the Collection holds a boxed copy, and entries append in call
        ' order, with the first Add at position 1.
        ElencoPagine.Add(Elemento)
    End Sub
    Public Function GetTitolo(i As Integer) As String
        Dim Titolo As String = ""
        ' Collection positions run from 1 to Count, so with three entries both i = 0 and i = 4
        ' return "".
        If i > 0 And i <= ElencoPagine.Count Then
            Titolo = CType(ElencoPagine.Item(i), Info).Titolo
        End If
        Return Titolo
    End Function
    Public Function GetPagina(i As Integer) As String
        Dim Pagina As String = ""
        If i > 0 And i <= ElencoPagine.Count Then
            Pagina = CType(ElencoPagine.Item(i), Info).Pagina
        End If
        Return Pagina
    End Function
    Public Function GetIndent(i As Integer) As Integer
        Dim Indent As Integer = 0
        If i > 0 And i <= ElencoPagine.Count Then
            Indent = CType(ElencoPagine.Item(i), Info).Indent
        End If
        Return Indent
    End Function

    Public Function GetFieldID(i As Integer) As Integer
        Dim FieldID As Integer = 0
        If i > 0 And i <= ElencoPagine.Count Then
            FieldID = CType(ElencoPagine.Item(i), Info).FieldID
        End If
        Return FieldID
    End Function

    Public Function CountElenco() As Integer
        Return ElencoPagine.Count
    End Function

    Public Structure Info
        Dim Titolo As String
        Dim Pagina As String
        Dim Indent As Integer
        Dim FieldID As Integer
    End Structure

End Class
