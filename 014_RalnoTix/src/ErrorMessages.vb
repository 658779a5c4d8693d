' Looks up message texts by integer key from a table loaded once from an embedded resource of the
' executing assembly. The table is built when MessageTable.Instance is first initialised. An
' unknown key throws from the dictionary, which the callers' On Error handlers turn into Errore.
Imports System.IO
Imports System.Reflection

Friend NotInheritable Class ErrorMessages
    Public Shared Function GetMessage(ByVal key As Integer) As String
        Return MessageTable.Instance.Lookup(key)
    End Function

    ''' <summary>
    ''' Each character of the fixed string is XORed with 109 and with key, from the last character
    ''' to the first. Resolver calls this with 0 to get the resource name.
    ''' </summary>
    Public Shared Function ApplyXorMask(ByVal key As Integer) As String
        Dim array As Char() = (ChrW(15) & ChrW(12) & "7=").ToCharArray(), i As Integer = array.Length
        i -= 1
        While i >= 0
            array(i) = ChrW(AscW(array(i)) Xor 109 Xor key)
            i -= 1
        End While
        Return New String(array)
    End Function

    Private NotInheritable Class MessageTable
        Private Shared ReadOnly Resolver As New MessageResolver(AddressOf ApplyXorMask)
        ''' <summary>
        ''' Resolver must stay declared above Instance, because shared initialisers run in order and
        ''' the constructor invokes Resolver.
        ''' </summary>
        Public Shared ReadOnly Instance As New MessageTable()

        Private strings As Dictionary(Of Integer, String)

        Private Sub New()
            Dim memstream As Stream = l.ao(Assembly.GetExecutingAssembly().GetManifestResourceStream(Resolver.Invoke(0)))
            Dim reader = New BinaryReader(memstream), len = memstream.Length
            strings = New Dictionary(Of Integer, String)()
            While memstream.Position < len
                ' Each key is the string's byte offset in the stream plus 46, XORed with 28643. If
                ' two keys collide, Add throws.
                strings.Add((CInt(memstream.Position) + 46) Xor 28643, reader.ReadString())
            End While
        End Sub

        Public Function Lookup(ByVal key As Integer) As String
            Return strings(key)
        End Function
    End Class

    Private Delegate Function MessageResolver(ByVal key As Integer) As String
End Class
