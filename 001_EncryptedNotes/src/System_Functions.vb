Imports System.Security.Cryptography
Imports System.Text
Imports Org.BouncyCastle.Crypto.Engines
Imports Org.BouncyCastle.Crypto.Modes
Imports Org.BouncyCastle.Crypto.Paddings
Imports Org.BouncyCastle.Crypto.Parameters

''' <summary>
''' Crypt's text cipher: RC6 (CBC, PKCS7) applied twice, each pass with its own key hashed from the
''' key text. The same text, key and po always give the same result, "ENC" followed by Base64.
''' </summary>
Public Class System_Functions

    Public Function DoubleRC6Encrypt(ByVal Text As String, ByVal Key As String, Optional ByVal po As Byte = 0) As String
        Dim Keys As Byte()() = RC6Keys(Key)
        Dim Data As Byte() = RC6(Encoding.UTF8.GetBytes(Text), Keys(0), po, True)
        Return "ENC" & Convert.ToBase64String(RC6(Data, Keys(1), po, True))
    End Function

    Public Function DoubleRC6Decrypt(ByVal Text As String, ByVal Key As String) As String
        Dim Keys As Byte()() = RC6Keys(Key)
        Dim Data As Byte() = RC6(Convert.FromBase64String(Mid(Text, 4)), Keys(1), 0, False)
        Return Encoding.UTF8.GetString(RC6(Data, Keys(0), 0, False))
    End Function

    'The first key is the SHA-256 of the key text, the second the SHA-256 of the first
    Private Shared Function RC6Keys(ByVal Key As String) As Byte()()
        Using Sha As SHA256 = SHA256.Create()
            Dim Key1 As Byte() = Sha.ComputeHash(Encoding.UTF8.GetBytes(Key))
            Return {Key1, Sha.ComputeHash(Key1)}
        End Using
    End Function

    'po is the first byte of the IV, so it changes the whole result
    Private Shared Function RC6(ByVal Data As Byte(), ByVal Key As Byte(), ByVal po As Byte, ByVal Encrypt As Boolean) As Byte()
        Dim Cipher As New PaddedBufferedBlockCipher(New CbcBlockCipher(New RC6Engine()), New Pkcs7Padding())
        Dim IV(15) As Byte
        IV(0) = po
        Cipher.Init(Encrypt, New ParametersWithIV(New KeyParameter(Key), IV))
        Return Cipher.DoFinal(Data)
    End Function
End Class
