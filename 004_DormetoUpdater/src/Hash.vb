' Computes SHA-256 digests of a file stream or an in-memory byte array as lowercase hex with no
' separators. It also compares two hex strings ignoring case, so digests written in either case
' still match.
Imports System.Security.Cryptography

''' <summary>
''' SHA-256 helper per file e buffer in memoria.
''' </summary>
Public Module Hash
    Public Function FileSha256(path As String) As String
        Using fs = IO.File.OpenRead(path)
            Using sha = SHA256.Create()
                ' BitConverter yields dash-separated pairs such as "AB-CD". Removing the dashes
                ' and lowercasing gives 64 characters for the 32-byte digest.
                Return BitConverter.ToString(sha.ComputeHash(fs)).Replace("-", "").ToLowerInvariant()
            End Using
        End Using
    End Function

    Public Function BytesSha256(bytes As Byte()) As String
        Using sha = SHA256.Create()
            Return BitConverter.ToString(sha.ComputeHash(bytes)).Replace("-", "").ToLowerInvariant()
        End Using
    End Function

    Public Function EqualsHex(a As String, b As String) As Boolean
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function
End Module
