Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Turns hyphen-separated Base36 license keys back into text after checking a CRC-32 suffix, and
''' builds random passwords; it holds a RandomNumberGenerator that Dispose releases.
''' </summary>
Friend NotInheritable Class WCGS_Codes
    Implements IDisposable

    Const PasswordChars As String = "0123456789abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ!?@#$^&*~" '71 chars
    Const base36Chars As String = "0123456789abcdefghijklmnopqrstuvwxyz"
    Private rng As RandomNumberGenerator
    Public lookupTable As Byte()
    Public Property TokenLen As Integer
    Public Sub New()
        lookupTable = New Byte(255) {}
        rng = RandomNumberGenerator.Create()
        For i = 0 To 255
            ' Each entry is (i²/2 + 3i + 1) Mod 256 computed as a Double, and odd i leaves a .5
            ' that CByte rounds to even: i = 3 gives 14.5, stored as 14, while i = 2 gives exactly
            ' 9. Both validate methods XOR against these entries, so changing the formula changes
            ' every decoded character.
            lookupTable(i) = CByte(((i * i / 2.0) + (3 * i) + 1.0) Mod 256)
        Next
        TokenLen = 6

    End Sub
    ''' <summary>
    ''' NextInt uses rng, so GeneratePassword must not be called after Dispose.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        rng.Dispose()
    End Sub

    Public Function GeneratePassword(length As Integer) As String
        ' A zero length is allowed and yields an empty string.
        If length < 0 Then Throw New ArgumentOutOfRangeException("length")
        Dim res = New StringBuilder(length)
        For i = 0 To length - 1
            ' The max argument of NextInt is exclusive, so idx runs from 0 to 70 across the 71
            ' characters.
            Dim idx = NextInt(0, PasswordChars.Length)
            res.Append(PasswordChars(idx))
        Next
        Return res.ToString()
    End Function

    Public Function ValidateLicenseKey(licenseKey As String) As String
        If licenseKey Is Nothing Then Throw New ArgumentNullException("licenseKey")

        Dim keyParts As String() = licenseKey.Split("-"c)
        ' The last hyphen-separated group is the CRC written in Base36. It is lowercased because
        ' Base36ToInt accepts only 0-9 and a-z.
        Dim claimedCRC As String = keyParts.Last().ToLower()
        Dim dataParts As String() = keyParts.Take(keyParts.Length - 1).ToArray()
        ' The CRC is computed over the data groups joined without hyphens and in their original
        ' case. Changing letter case in the data therefore changes the checksum, even though
        ' decoding lowercases it.
        Dim dataString As String = String.Join("", dataParts)

        If WCGS_Codes.Base36ToInt(claimedCRC) <> ComputeCRC32(dataString) Then
            Throw New InvalidOperationException("Bad license key")
        End If

        Dim res As String = ""
        Dim rawBaseArray = UnpackBase36ToBytes(dataString.ToLower())
        ' Bytes are read in (token, value) pairs, and a trailing unpaired byte is ignored.
        For i = 0 To rawBaseArray.Length - 2 Step 2
            Dim token As Byte = rawBaseArray(i)
            ' The value is XORed with the table entry for its token and offset by 32. Token 2
            ' looks up 9: value 9 gives 0, a space, which is skipped, while value 42 gives 35 + 32
            ' = 67, which is 'C'.
            Dim ch As Char = ChrW((rawBaseArray(i + 1) Xor lookupTable(token)) + AscW(" "c))
            If ch <> " "c Then
                res = res & ch
            End If
        Next

        Return res
    End Function

    Public Function IsOldKeyFormat(activationCode As String) As Boolean

        ' A null code throws here. Four groups of any length count as the old format; otherwise
        ' every group must be exactly five characters long.
        Dim parts As String() = activationCode.Split("-")
        If parts.Length = 4 Then
            Return True
        End If
        Return parts.All(Function(t) t.Length = 5)

    End Function
    Public Class LicenseKeyInfo
        Public Property Info As String
        Public Property [Date] As Date?
        Public Property DateString As String
    End Class
    Public Function ValidateLicenseKeyEx(licenseKey As String) As LicenseKeyInfo 'Oltre all'indicazione del prodotto e del modulo licenziato , opzionalmente protegge da in uso oltre una certa data

        If licenseKey Is Nothing Then Throw New ArgumentNullException("licenseKey")

        Dim keyParts As String() = licenseKey.Split("-"c)
        Dim claimedCRC As String = keyParts.Last().ToLower()
        Dim dataParts As String() = keyParts.Take(keyParts.Length - 1).ToArray()
        Dim dataString As String = String.Join("", dataParts)

        If WCGS_Codes.Base36ToInt(claimedCRC) <> ComputeCRC32(dataString) Then
            Throw New InvalidOperationException("Bad license key")
        End If

        Dim res As String = ""
        Dim rawBaseArray = UnpackBase36ToBytes(dataString.ToLower())
        For i = 0 To rawBaseArray.Length - 2 Step 2
            Dim token As Byte = rawBaseArray(i)
            Dim ch As Char = ChrW((rawBaseArray(i + 1) Xor lookupTable(token)) + AscW(" "c))
            If ch <> " "c Then
                res = res & ch
            End If
        Next
        ' The decoded text is split on '|'. The first field becomes Info, and a second field of
        ' eight digits in yyyyMMdd form sets Date and DateString.
        Dim Data = res.Split("|"c)
        Dim lki As LicenseKeyInfo = New LicenseKeyInfo With {
            .Info = Data(0)
        }
        If Data.Length > 1 Then
            If Data(1).Length = 8 Then
                Dim ds As String = Data(1)
                ' Non-digit characters make Integer.Parse throw a FormatException, which is
                ' outside the Try and reaches the caller. Only impossible dates, such as month 13,
                ' are ignored.
                Dim year As Integer = Integer.Parse(ds.Substring(0, 4))
                Dim month As Integer = Integer.Parse(ds.Substring(4, 2))
                Dim day As Integer = Integer.Parse(ds.Substring(6, 2))
                Try
                    Dim onlyDate As Date = New Date(year, month, day)
                    lki.Date = onlyDate
                    lki.DateString = ds
                Catch ex As ArgumentOutOfRangeException
                    ' Invalid date values are ignored
                End Try
            End If
        End If
        Return lki
    End Function

    ''' <summary>
    ''' Builds the number digit by digit, multiplying by 36 each time. Six digits always fit in a
    ''' UInteger, since zzzzzz is 2176782335. Any character outside 0-9 and a-z, uppercase included,
    ''' throws ArgumentException.
    ''' </summary>
    Private Shared Function Base36ToInt(input As String) As UInteger 'input must be lowercase
        Dim result As UInteger = 0
        For Each c As Char In input
            result *= 36

            If c >= "0"c AndAlso c <= "9"c Then
                result += CUInt(AscW(c) - AscW("0"c))
            ElseIf c >= "a"c AndAlso c <= "z"c Then
                result += CUInt(AscW(c) - AscW("a"c)) + 10
            Else
                Throw New ArgumentException("Invalid character in input string.")
            End If
        Next

        Return result
    End Function

    Private Shared Function UnpackBase36ToBytes(str As String) As Byte()
        Dim result As List(Of Byte) = New List(Of Byte)()
        Dim buffer As UInteger = 0
        Dim bitsInBuffer As Integer = 0

        For Each ch As Char In str

            Dim val As UInteger = WCGS_Codes.Base36ToInt(ch.ToString())
            ' Each character shifts five bits into the buffer, and the oldest eight are emitted as
            ' a byte whenever at least eight are pending. Eight characters give 40 bits and so
            ' five bytes; fewer than eight bits left over at the end are dropped. Only the lowest
            ' bitsInBuffer bits are ever read.
            buffer = (buffer << 5) Or val
            bitsInBuffer += 5

            While bitsInBuffer >= 8
                bitsInBuffer -= 8
                Dim b As Byte = CByte(((buffer >> bitsInBuffer) And &HFFUI))
                result.Add(b)
            End While
        Next

        Return result.ToArray()
    End Function

    ''' <summary>
    ''' Computes the reflected CRC-32 with polynomial EDB88320, start value FFFFFFFF and a final
    ''' inversion, rebuilding the table on every call. ASCII encoding turns any non-ASCII character
    ''' into '?' before hashing.
    ''' </summary>
    Private Shared Function ComputeCRC32(keyString As String) As UInteger
        Dim crcTable(255) As UInteger
        For i As UInteger = 0 To 255
            Dim crc As UInteger = i
            For j As Integer = 0 To 7
                If (crc And 1UI) = 1UI Then
                    crc = (crc >> 1) Xor &HEDB88320UI
                Else
                    crc = crc >> 1
                End If
            Next
            crcTable(i) = crc
        Next

        Dim crcValue As UInteger = &HFFFFFFFFUI
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(keyString)

        For Each b As Byte In bytes
            crcValue = crcTable((crcValue Xor b) And &HFFUI) Xor (crcValue >> 8)
        Next

        Return Not crcValue
    End Function

    Private Function NextInt(min As Integer, max As Integer) As Integer
        Dim buffer As Byte() = New Byte(3) {}
        rng.GetNonZeroBytes(buffer)
        Dim result As Integer = BitConverter.ToInt32(buffer, 0)
        ' Four non-zero random bytes seed a new Random, whose Next returns a value from min up to
        ' but not including max.
        Return (New Random(result)).[Next](min, max)
    End Function
End Class
