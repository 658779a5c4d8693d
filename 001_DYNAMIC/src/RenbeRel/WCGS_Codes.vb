Imports DYNAMIC
Imports System.Text
Imports System.Security.Cryptography

Namespace Global.RenbeRel
''' <summary>
''' Generates random passwords and decodes license keys. A key is a set of dash-separated groups
''' whose last group is the base-36 CRC-32 of the others joined; the other characters unpack into
''' byte pairs that lookupTable turns back into text. One instance owns its RandomNumberGenerator
''' until Dispose.
''' </summary>
Friend NotInheritable Class WCGS_Codes : Implements IDisposable
    Private Const passwordChars As String = "0123456789abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ!?@#$^&*~"
    Private Const base36Chars As String = "0123456789abcdefghijklmnopqrstuvwxyz"


    Private rng As RandomNumberGenerator
    ''' <summary>
    ''' Entry i is (i*i/2 + 3*i + 1) Mod 256, filled in the constructor; '/' is floating division,
    ''' so odd i leave a half that is rounded on conversion to Byte. For i = 2: 2 + 6 + 1 = 9.
    ''' </summary>
    Public lookupTable As Byte()
    Public Class LicenseKeyInfo
        Public Property Info As String
        Public Property [Date] As Date?
        Public Property DateString As String
    End Class
    Public Property TokenLen As Integer
    Public Sub New()
        lookupTable = New Byte(255) {}
        rng = RandomNumberGenerator.Create()

        For i = 0 To 255
            lookupTable(i) = (i * i / 2 + 3 * i + 1) Mod 256
        Next

        TokenLen = 6


    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        rng.Dispose()
    End Sub

    ''' <summary>
    ''' Each character is drawn independently from the 71 characters of passwordChars; a length of 0
    ''' returns "".
    ''' </summary>
    Public Function GeneratePassword(length As Integer) As String
        If length < 0 Then
            Throw New ArgumentOutOfRangeException("length")
        End If

        Dim chars As New StringBuilder(length)

        For i = 0 To length - 1
            Dim index As Integer = NextInt(0, passwordChars.Length)
            chars.Append(passwordChars(index))
        Next

        Return chars.ToString()
    End Function

    Public Function ValidateLicenseKey(licenseKey As String) As String
        If licenseKey Is Nothing Then
            Throw New ArgumentNullException("licenseKey")
        End If

        ' Verifica checksum
        Dim tokens = licenseKey.Split("-"c)
        ' For "abcde-fghij-1z" the checksum is "1z" (71) and the content "abcdefghij"; a key
        ' without '-' has empty content, whose CRC-32 is 0, so only the checksum "0" passes.
        Dim checksum = tokens.Last().ToLower()
        Dim content = String.Join("", tokens.Take(tokens.Length - 1).ToArray())
        ' The CRC is taken over the content in its original case while decoding lowercases it, so
        ' changing the case of content characters makes this test fail.
        If Base36ToInt(checksum) <> ComputeCRC32(content) Then
            Throw New InvalidOperationException("Codice non valido")
        End If

        ' Decodifica la chiave rimuovendo gli spazi inseriti in fase di generazione (riempimento)
        Dim ret As String = ""
        Dim output = UnpackBase36ToBytes(content.ToLower())
        For i = 0 To output.Length - 2 Step 2
            Dim index As Byte = output(i)
            ' Even bytes index lookupTable and the next byte is unmasked with that entry, then
            ' raised by 32: the pair (2, 40) gives 40 Xor 9 = 33, plus 32 = 65, 'A'. A trailing
            ' odd byte is ignored.
            Dim ch As Char = ChrW((output(i + 1) Xor lookupTable(index)) + 32)
            If ch <> " "c Then
                ret += ch
            End If
        Next

        Return ret
    End Function
    ''' <summary>
    ''' True for exactly four groups, otherwise only when every group is five characters long:
    ''' "abcde-fghij" is True, "abc-defgh" is False.
    ''' </summary>
    Public Function IsOldKeyFormat(ByVal activationCode As String) As Boolean

        Dim sp As String() = activationCode.Split("-")

        If sp.Length = 4 Then
            Return True
        Else
            Return sp.All(Function(t) t.Length = 5)
        End If

    End Function
    ''' <summary>
    ''' Same checksum and decoding as ValidateLicenseKey, then splits the text on '|': part 0
    ''' becomes Info and an 8-character part 1 is read as yyyyMMdd.
    ''' </summary>
    Public Function ValidateLicenseKeyEx(licenseKey As String) As LicenseKeyInfo
        If licenseKey Is Nothing Then
            Throw New ArgumentNullException("licenseKey")
        End If

        ' Verifica checksum
        Dim tokens = licenseKey.Split("-"c)
        Dim checksum = tokens.Last().ToLower()
        Dim content = String.Join("", tokens.Take(tokens.Length - 1).ToArray())
        If Base36ToInt(checksum) <> ComputeCRC32(content) Then
            Throw New InvalidOperationException("Codice non valido")
        End If

        ' Decodifica la chiave rimuovendo gli spazi inseriti in fase di generazione (riempimento)
        Dim ret As String = ""
        Dim output = UnpackBase36ToBytes(content.ToLower())
        For i = 0 To output.Length - 2 Step 2
            Dim index As Byte = output(i)
            Dim ch As Char = ChrW((output(i + 1) Xor lookupTable(index)) + 32)
            If ch <> " "c Then
                ret += ch
            End If
        Next

        Dim info = ret.Split("|"c)
        Dim licenseInfo As New LicenseKeyInfo()
        licenseInfo.Info = info(0)
        If info.Length > 1 AndAlso info(1).Length = 8 Then
            Dim datestring = info(1)
            Dim year = Int32.Parse(datestring.Substring(0, 4))
            Dim month = Int32.Parse(datestring.Substring(4, 2))
            Dim day = Int32.Parse(datestring.Substring(6, 2))

            ' An impossible date such as "20231340" makes the Date constructor throw and leaves
            ' Date and DateString unset; non-digit text already throws FormatException from Parse
            ' above, which is not caught.
            Try
                licenseInfo.[Date] = New Date(year, month, day)
                licenseInfo.DateString = datestring
            Catch e As ArgumentOutOfRangeException
            End Try
        End If

        Return licenseInfo
    End Function


    ''' <summary>
    ''' Horner evaluation over lowercase digits: "1z" gives 1*36 + 35 = 71; uppercase or other
    ''' characters throw ArgumentException.
    ''' </summary>
    Private Shared Function Base36ToInt(input As String) As UInteger
        Dim result As UInteger = 0

        For Each ch In input
            result *= 36
            If ch >= "0"c AndAlso ch <= "9"c Then
                result += AscW(ch) - AscW("0"c)
            ElseIf ch >= "a"c AndAlso ch <= "z"c Then
                result += (AscW(ch) - AscW("a"c) + 10)
            Else
                Throw New ArgumentException("Carattere non valido per base-36.")
            End If
        Next

        Return result
    End Function

    Private Shared Function UnpackBase36ToBytes(str As String) As Byte()
        Dim output As New List(Of Byte)()
        Dim work As UInteger = 0
        Dim bits As Integer = 0

        ' Each character supplies 5 bits, so only the values 0 to 31 ('0'-'9', 'a'-'v') fit a
        ' group; fewer than 8 bits left at the end are dropped, so 8 characters (40 bits) give 5
        ' bytes.
        For Each ch In str
            Dim bit = Base36ToInt(ch.ToString())

            work = (work << 5) Or bit
            bits += 5

            While bits >= 8
                bits -= 8
                Dim byt As Byte = work >> bits And &HFF
                output.Add(byt)
            End While
        Next


        Return output.ToArray()
    End Function

    ''' <summary>
    ''' Standard reflected CRC-32 (polynomial EDB88320, initial value FFFFFFFF, final inversion)
    ''' over the ASCII bytes of keyString; the table is rebuilt on each call.
    ''' </summary>
    Private Shared Function ComputeCRC32(keyString As String) As UInteger
        Const polynomial As UInteger = &HEDB88320UI
        Dim i As UInteger, j As Integer
        Dim res, crc As UInteger
        Dim table = New UInteger(255) {}

        For i = 0 To 255
            res = i

            For j = 0 To 7
                res = If((res And 1) = 1, (CUInt(res >> 1)) Xor polynomial, res >> 1)
            Next

            table(i) = res
        Next

        crc = &HFFFFFFFFUI
        Dim input = Encoding.ASCII.GetBytes(keyString)

        For Each b In input
            crc = table((crc Xor b) And &HFFUI) Xor (crc >> 8)
        Next

        Return Not crc
    End Function

    ''' <summary>
    ''' Seeds a new System.Random with four non-zero random bytes and returns one value from min up
    ''' to max - 1.
    ''' </summary>
    Private Function NextInt(min As Integer, max As Integer) As Integer
        Dim randomNumber As Byte() = New Byte(3) {}
        rng.GetNonZeroBytes(randomNumber)
        Return New Random(BitConverter.ToInt32(randomNumber, 0)).[Next](min, max)
    End Function
End Class
End Namespace
