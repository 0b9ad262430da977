' Stand-in for the Chilkat Crypt2 component (only the members the program calls).
' Ciphers: rijndael (framework), blowfish and twofish (BouncyCastle); CBC, PKCS#7 padding,
' zero IV, 128-bit key. Text is encoded with Charset before encryption and the cipher bytes
' are written as hex (the only EncodingMode the program uses).
Imports System.Security.Cryptography
Imports System.Text
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Engines
Imports Org.BouncyCastle.Crypto.Modes
Imports Org.BouncyCastle.Crypto.Paddings
Imports Org.BouncyCastle.Crypto.Parameters

Namespace Chilkat

    Public Class Crypt2

        Private Const KeyBytes As Integer = 16

        Public Property CryptAlgorithm As String = "rijndael"
        Public Property EncodingMode As String = "Hex"
        Public Property Charset As String = "ansi"
        Public Property SecretKey As Byte()

        ' No unlock code is known to this stand-in: nothing is granted.
        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            Return False
        End Function

        ' Key derivation of this stand-in: SHA-256 of the passphrase's bytes, cut to the key length.
        Public Function GenerateSecretKey(ByVal password As String) As Byte()
            Dim hash As Byte()
            Using sha As SHA256 = SHA256.Create()
                hash = sha.ComputeHash(TextEncoding().GetBytes(password))
            End Using
            Dim key(KeyBytes - 1) As Byte
            Array.Copy(hash, key, KeyBytes)
            Return key
        End Function

        Public Function EncryptStringENC(ByVal str As String) As String
            Return ToHex(Transform(TextEncoding().GetBytes(str), True))
        End Function

        ' Returns "" when the text is not valid cipher text for this key.
        Public Function DecryptStringENC(ByVal str As String) As String
            Try
                Return TextEncoding().GetString(Transform(FromHex(str), False))
            Catch ex As Exception When TypeOf ex Is CryptographicException OrElse TypeOf ex Is CryptoException OrElse TypeOf ex Is FormatException
                Return ""
            End Try
        End Function

        Private Function TextEncoding() As Encoding
            If LCase(Charset) = "unicode" Then Return Encoding.Unicode
            Return Encoding.Default
        End Function

        Private Function Transform(ByVal data As Byte(), ByVal encrypt As Boolean) As Byte()
            Select Case LCase(CryptAlgorithm)
                Case "rijndael"
                    Using alg As New RijndaelManaged()
                        alg.Mode = CipherMode.CBC
                        alg.Padding = PaddingMode.PKCS7
                        alg.Key = SecretKey
                        alg.IV = New Byte(15) {}
                        Dim t As ICryptoTransform = If(encrypt, alg.CreateEncryptor(), alg.CreateDecryptor())
                        Return t.TransformFinalBlock(data, 0, data.Length)
                    End Using
                Case "blowfish"
                    Return BlockTransform(New BlowfishEngine(), data, encrypt)
                Case "twofish"
                    Return BlockTransform(New TwofishEngine(), data, encrypt)
                Case Else
                    Throw New NotSupportedException("Crypt algorithm " & CryptAlgorithm)
            End Select
        End Function

        Private Function BlockTransform(ByVal engine As IBlockCipher, ByVal data As Byte(), ByVal encrypt As Boolean) As Byte()
            Dim cipher As New PaddedBufferedBlockCipher(New CbcBlockCipher(engine), New Pkcs7Padding())
            cipher.Init(encrypt, New ParametersWithIV(New KeyParameter(SecretKey), New Byte(engine.GetBlockSize() - 1) {}))
            Return cipher.DoFinal(data)
        End Function

        Private Function ToHex(ByVal data As Byte()) As String
            Dim sb As New StringBuilder(data.Length * 2)
            For Each b As Byte In data
                sb.Append(b.ToString("X2"))
            Next
            Return sb.ToString()
        End Function

        Private Function FromHex(ByVal text As String) As Byte()
            If text.Length Mod 2 <> 0 Then Throw New FormatException("Odd hex length")
            Dim data(text.Length \ 2 - 1) As Byte
            For i As Integer = 0 To data.Length - 1
                data(i) = Convert.ToByte(text.Substring(i * 2, 2), 16)
            Next
            Return data
        End Function

    End Class

End Namespace
