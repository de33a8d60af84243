Imports System.IO
Imports System.Security.Cryptography
Public Class ENotes_Win
    Dim MD As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    Dim Data As String = MD & "\AlveRix\Encrypted Notes\Data\"
    Dim TempFile2 As String = Data & "TempFile2.txt"

    ''' <summary>
    ''' True is AES (the default), False is Triple DES. It is Shared because BatchEn_Win calls Crypt
    ''' from its worker thread, where My.Forms gives another instance of this form.
    ''' </summary>
    Private Shared AESType As Boolean = True

    Private Sub ENotes_Win_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        My.Computer.FileSystem.CreateDirectory(Data)
        ' A file given on the command line (the Send To entry) opens in the Encrypt File window.
        If My.Application.CommandLineArgs.Count > 0 Then
            EFile.Show()
            EFile.RichTextBox1.Text = My.Application.CommandLineArgs(0)
        End If
    End Sub

    Private Sub EFile_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EFile_Btn.Click
        EFile.Show()
    End Sub

    Private Sub BatchEn_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatchEn_Btn.Click
        BatchEn_Win.Show()
    End Sub

    Private Sub KeyGen_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyGen_Btn.Click
        KeyGen_Win.Show()
    End Sub

    Private Sub OTP_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OTP_Btn.Click
        OTP_Win.Show()
    End Sub

    Private Sub OTPF_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OTPF_Btn.Click
        OTPF_Win.Show()
    End Sub

    Private Sub ChgType_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChgType_Btn.Click
        ChgType_Win.Show()
    End Sub

    'Keeps the current key
    Public Sub UpdateKeys(ByVal Key As String)
        Password_TB.Text = Key
    End Sub

    Public Function GetCryptType() As Boolean
        Return AESType
    End Function

    Public Sub ChgCryptType(ByVal AES As Boolean)
        AESType = AES
    End Sub

    'Encrypts (True) or decrypts (False) InFile into OutFile with the chosen cipher
    Public Sub Crypt(ByVal InFile As String, ByVal OutFile As String, ByVal Key As String, ByVal Encrypt As Boolean)
        If GetCryptType() Then
            AESCrypt(Key, InFile, OutFile, Encrypt)
        Else
            FileCrypt(TripleDES.Create(), Key, InFile, OutFile, Encrypt)
        End If
    End Sub

    Public Sub AESCrypt(ByVal Key As String, ByVal InFile As String, ByVal OutFile As String, ByVal Encrypt As Boolean)
        FileCrypt(Aes.Create(), Key, InFile, OutFile, Encrypt)
    End Sub

    ''' <summary>
    ''' The encrypted file starts with a random salt and a check value, both beside the cipher's key
    ''' and IV derived from the key text, so a wrong key throws instead of giving garbage.
    ''' </summary>
    Private Sub FileCrypt(ByVal Alg As SymmetricAlgorithm, ByVal Key As String, ByVal InFile As String, ByVal OutFile As String, ByVal Encrypt As Boolean)
        Dim Bytes As Byte() = File.ReadAllBytes(InFile)
        Dim Salt(15) As Byte
        If Encrypt Then
            RandomNumberGenerator.Create().GetBytes(Salt)
        Else
            Array.Copy(Bytes, Salt, Salt.Length)
        End If
        Dim Derive As New Rfc2898DeriveBytes(Key, Salt)
        Alg.Key = Derive.GetBytes(Alg.KeySize \ 8)
        Alg.IV = Derive.GetBytes(Alg.BlockSize \ 8)
        Dim Check As Byte() = Derive.GetBytes(8)
        If Encrypt Then
            Bytes = Alg.CreateEncryptor().TransformFinalBlock(Bytes, 0, Bytes.Length)
            File.WriteAllBytes(OutFile, Salt.Concat(Check).Concat(Bytes).ToArray())
        ElseIf Check.SequenceEqual(Bytes.Skip(Salt.Length).Take(Check.Length)) Then
            File.WriteAllBytes(OutFile, Alg.CreateDecryptor().TransformFinalBlock(Bytes, Salt.Length + Check.Length, Bytes.Length - Salt.Length - Check.Length))
        Else
            Throw New CryptographicException("Wrong key")
        End If
    End Sub

    'Reads a key file written by KeyGen_Win.SaveKey
    Public Function OpenKey(ByVal KeyFile As String) As String
        Try
            AESCrypt(KeyGen_Win.KeyFileKey, KeyFile, TempFile2, False)
            OpenKey = My.Computer.FileSystem.ReadAllText(TempFile2)
            My.Computer.FileSystem.DeleteFile(TempFile2)
        Catch ex As Exception
            ErrMsg("Open key failed")
            ErrLog(ex.ToString)
            OpenKey = ""
        End Try
    End Function

    Public Sub ErrMsg(ByVal Message As String)
        MsgBox(Message, MsgBoxStyle.OkOnly, "Encrypted Notes")
    End Sub

    Public Sub ErrLog(ByVal Text As String)
        My.Computer.FileSystem.WriteAllText(Data & "ErrLog.txt", DateTime.Now & " " & Text & vbCrLf, True)
    End Sub
End Class
