Friend NotInheritable Class XorCipher : Inherits Security.Cryptography.SymmetricAlgorithm
    Implements Security.Cryptography.ICryptoTransform
    Private rng As Security.Cryptography.RandomNumberGenerator = Security.Cryptography.RandomNumberGenerator.Create()

    Sub New()

        MyBase.LegalKeySizesValue = New Security.Cryptography.KeySizes() {New Security.Cryptography.KeySizes(128, 128, 0)}
        MyBase.KeySize = 128
        MyBase.LegalBlockSizesValue = New Security.Cryptography.KeySizes() {New Security.Cryptography.KeySizes(128, 128, 0)}
        MyBase.BlockSize = 128
    End Sub

    Public Overrides Function CreateEncryptor(ByVal key() As Byte, ByVal iv() As Byte) As Security.Cryptography.ICryptoTransform

        key.CopyTo(MyBase.Key, 0)
        iv.CopyTo(MyBase.IV, 0)
        Return Me
    End Function

    Public Overrides Function CreateDecryptor(ByVal key() As Byte, ByVal iv() As Byte) As Security.Cryptography.ICryptoTransform

        key.CopyTo(MyBase.Key, 0)
        iv.CopyTo(MyBase.IV, 0)
        Return Me
    End Function

    Public Overrides Sub GenerateIV()

        Dim IV As Byte() = New Byte(15) {}
        rng.GetBytes(IV)
        MyBase.IV = IV
    End Sub

    Public Overrides Sub GenerateKey()

        Dim Key As Byte() = New Byte(15) {}
        rng.GetBytes(Key)
        MyBase.Key = Key
    End Sub

    Public Function TransformBlock(ByVal inputBuffer() As Byte, ByVal inputOffset As Integer, ByVal inputCount As Integer, ByVal outputBuffer() As Byte, ByVal outputOffset As Integer) As Integer Implements Security.Cryptography.ICryptoTransform.TransformBlock

        Dim KeyLength As Integer = MyBase.Key.Length
        Dim IVLength As Integer = MyBase.IV.Length
        Dim a As Integer, x As Integer
        For a = 0 To inputCount - 1
            x = MyBase.IV(a Mod IVLength)
            outputBuffer(a + outputOffset) = inputBuffer(a + inputOffset) Xor MyBase.Key(x Mod KeyLength)
        Next
        Return inputCount
    End Function

    Public Function TransformFinalBlock(ByVal inputBuffer() As Byte, ByVal inputOffset As Integer, ByVal inputCount As Integer) As Byte() Implements Security.Cryptography.ICryptoTransform.TransformFinalBlock

        Dim buffer(inputCount - 1) As Byte
        TransformBlock(inputBuffer, inputOffset, inputCount, buffer, 0)
        Return buffer
    End Function

    Public ReadOnly Property CanReuseTransform() As Boolean Implements Security.Cryptography.ICryptoTransform.CanReuseTransform
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property CanTransformMultipleBlocks() As Boolean Implements Security.Cryptography.ICryptoTransform.CanTransformMultipleBlocks
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property InputBlockSize() As Integer Implements Security.Cryptography.ICryptoTransform.InputBlockSize
        Get
            Return 16
        End Get
    End Property

    Public ReadOnly Property OutputBlockSize() As Integer Implements Security.Cryptography.ICryptoTransform.OutputBlockSize
        Get
            Return 16
        End Get
    End Property
End Class
