Imports System.IO
Imports System.Security.Cryptography

Public Class Crypt

    ''' <summary>
    ''' Helper instance whose DoubleRC6Encrypt and DoubleRC6Decrypt serve the hash and AES modes and
    ''' the password check.
    ''' </summary>
    Dim PostQuantum As New System_Functions

#Region "CryptTypes"

    ''' <summary>
    ''' Encodes the text as UTF-8, encrypts it with DES using the first 8 characters of the key and
    ''' a fixed IV, and returns Base64. For example, the key "abcdefghij" uses "abcdefgh".
    ''' CreateEncryptor rejects a key whose UTF-8 form is not 8 bytes long.
    ''' </summary>
    Private Shared Function Crypt(ByVal _NotEncryptedString As String, ByVal _KeyString As String) As String
        Dim byKey() As Byte = Nothing
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray() As Byte
        Dim output As String = ""
        byKey = System.Text.Encoding.UTF8.GetBytes(Left(_KeyString, 8))

        Dim des As New DESCryptoServiceProvider()
        inputByteArray = System.Text.Encoding.UTF8.GetBytes(_NotEncryptedString)
        Dim ms As New MemoryStream()
        Dim cs As New CryptoStream(ms, des.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        ' FlushFinalBlock pads and writes the last block, and without it the tail bytes would be
        ' missing from ms.
        cs.FlushFinalBlock()
        output = Convert.ToBase64String(ms.ToArray())

        Return output

    End Function

    ''' <summary>
    ''' Reverses Crypt. It decodes the Base64, decrypts with the same key truncation and IV, and
    ''' reads the bytes as UTF-8. Text that is not valid Base64 or a wrong key makes it throw.
    ''' </summary>
    Private Shared Function Decrypt(ByVal _EncryptedString As String, ByVal _KeyString As String) As String

        Dim byKey() As Byte = Nothing
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray() As Byte
        Dim output As String = ""

        byKey = System.Text.Encoding.UTF8.GetBytes(Left(_KeyString, 8))
        Dim des As New DESCryptoServiceProvider()
        inputByteArray = Convert.FromBase64String(_EncryptedString)
        Dim ms As New MemoryStream()
        Dim cs As New CryptoStream(ms, des.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        cs.FlushFinalBlock()
        output = System.Text.Encoding.UTF8.GetString(ms.ToArray())

        Return output

    End Function
#End Region

    Public Function Encrypt(ByVal text As String, ByVal pw As String, ByVal encType As Encryption_Type, Optional ByVal po As Byte = 0) As String
        ' Starts as Nothing, so an encType that no Case matches returns Nothing.
        Encrypt = Nothing

        Select Case encType
            Case Encryption_Type.One_Way_Encryption_Hash

                ' Only this mode passes po on, and it encrypts even text that already starts with
                ' "ENC".
                Return PostQuantum.DoubleRC6Encrypt(text, pw, po)
            Case Encryption_Type.Two_Way_Encryption_None

                If Not Value_Encrypted(text) Then
                    ' Drops the first character of pw, so pw "Xsecret12" gives the DES key
                    ' "secret12". The "ENC" prefix lets a second call return the value unchanged.
                    Encrypt = "ENC" & Crypt(text, Right(pw, pw.Length - 1))
                Else
                    Encrypt = text
                End If

            Case Encryption_Type.Two_Way_Encryption_AES
                ' Text already starting with "ENC" is returned as it is rather than encrypted
                ' again.
                If Not Value_Encrypted(text) Then
                    Encrypt = PostQuantum.DoubleRC6Encrypt(text, pw)
                Else
                    Encrypt = text
                End If

        End Select

        Return Encrypt

    End Function

    ''' <summary>
    ''' True when the first three characters are "ENC". Left returns shorter strings whole, so "EN"
    ''' gives False.
    ''' </summary>
    Private Function Value_Encrypted(ByVal value As String) As Boolean
        If Left(value, 3) = "ENC" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Decrypts the string with the given SecureKey
    ''' </summary>
    ''' <param name="text">The encrypted string to decrypt</param>
    ''' <param name="pw">The SecureKey</param>
    ''' <param name="enctype">The encryption type used</param>
    Public Function Decrypt(ByVal text As String, ByVal pw As String, ByVal enctype As Encryption_Type, Optional ByVal po As Byte = 0) As String

        ' The one-way mode has no Case here, so it returns Nothing.
        Decrypt = Nothing

        Select Case enctype
            Case Encryption_Type.Two_Way_Encryption_None
                If Value_Encrypted(text) Then
                    ' Mid(text, 4) strips the "ENC" prefix. The first character of pw is dropped
                    ' just as in Encrypt, so both sides derive the same DES key.
                    Decrypt = Decrypt(Mid(text, 4), Right(pw, pw.Length - 1))
                Else
                    Decrypt = text
                End If

            Case Encryption_Type.Two_Way_Encryption_AES
                If Value_Encrypted(text) Then
                    ' The whole text, including its "ENC" prefix, is passed on unchanged, unlike
                    ' the DES branch.
                    Decrypt = PostQuantum.DoubleRC6Decrypt(text, pw)
                Else
                    Decrypt = text
                End If
        End Select
    End Function

    ''' <summary>
    ''' Checks the text against the masterpassword
    ''' </summary>
    ''' <param name="text">The text to check</param>
    ''' <param name="pw">The masterpassword</param>
    Public Function CheckPW(ByVal text As String, ByVal pw As String) As Boolean

        ' Encrypts both the password and the candidate with the password as key and compares the
        ' results. A match therefore needs DoubleRC6Encrypt to give equal output for equal text
        ' and key.
        Dim Compare As String
        Compare = PostQuantum.DoubleRC6Encrypt(pw, pw)

        If Compare = PostQuantum.DoubleRC6Encrypt(text, pw) Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
