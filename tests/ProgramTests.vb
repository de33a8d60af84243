Imports System.IO
Imports System.Security.Cryptography
Imports System.Threading
Imports Encrypted_Notes
Imports Encrypted_Notes.My
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ProgramTests
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Private Function NewFile(ByVal Name As String, ByVal Bytes As Byte()) As String
        File.WriteAllBytes(Path.Combine(Folder, Name), Bytes)
        Return Path.Combine(Folder, Name)
    End Function

    ''' <summary>
    ''' Starts the program as its Main does, on a thread of its own, runs Check on that thread once
    ''' the main window has loaded and the program waits for input, then closes its windows, which
    ''' ends the program.
    ''' </summary>
    Private Shared Sub RunProgram(ByVal Args As String(), ByVal Check As Action)
        Dim Failure As Exception = Nothing
        Dim UI As New Thread(Sub()
                                 Dim OnIdle As EventHandler = Nothing
                                 OnIdle = Sub()
                                              RemoveHandler System.Windows.Forms.Application.Idle, OnIdle
                                              Try
                                                  Check()
                                              Catch ex As Exception
                                                  Failure = ex
                                              End Try
                                              For Each Open As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                                  Open.Close()
                                              Next
                                          End Sub
                                 AddHandler System.Windows.Forms.Application.Idle, OnIdle
                                 MyProject.Application.Run(Args)
                             End Sub)
        UI.SetApartmentState(ApartmentState.STA)
        UI.Start()
        Assert.True(UI.Join(60000))
        If Failure IsNot Nothing Then Throw Failure
    End Sub

    <Fact>
    Public Sub MainWindowOpensEachToolWindow()
        RunProgram({}, Sub()
                           With MyProject.Forms.ENotes_Win
                               Assert.False(MyProject.Forms.EFile.Visible)
                               For Each Btn As Button In { .EFile_Btn, .BatchEn_Btn, .KeyGen_Btn, .OTP_Btn, .OTPF_Btn, .ChgType_Btn}
                                   Btn.PerformClick()
                               Next
                           End With
                           With MyProject.Forms
                               For Each Tool As Form In { .EFile, .BatchEn_Win, .KeyGen_Win, .OTP_Win, .OTPF_Win, .ChgType_Win}
                                   Assert.True(Tool.Visible, Tool.Name)
                               Next
                           End With
                       End Sub)
    End Sub

    <Fact>
    Public Sub FileArgumentOpensEncryptFileWindow()
        Dim Report As String = NewFile("report.txt", {1, 2, 3})
        RunProgram({Report}, Sub()
                                 Assert.True(MyProject.Forms.EFile.Visible)
                                 Assert.Equal(Report, MyProject.Forms.EFile.RichTextBox1.Text)
                                 Assert.Equal(Path.Combine(Folder, "report(crypt).txt"), MyProject.Forms.EFile.RichTextBox2.Text.Replace("\", "/"))
                             End Sub)
    End Sub

    <Fact>
    Public Sub FileComesBackWithSameKeyUnderBothCiphersAndWrongKeyThrows()
        Dim Main As ENotes_Win = MyProject.Forms.ENotes_Win
        Dim Plain As String = NewFile("notes.txt", Enumerable.Range(0, 1000).Select(Function(I) CByte(I Mod 256)).ToArray())
        Try
            For Each AES As Boolean In {True, False}
                Main.ChgCryptType(AES)
                Main.Crypt(Plain, Plain & ".enc", "correct horse", True)
                Assert.NotEqual(File.ReadAllBytes(Plain), File.ReadAllBytes(Plain & ".enc"))
                Main.Crypt(Plain & ".enc", Plain & ".dec", "correct horse", False)
                Assert.Equal(File.ReadAllBytes(Plain), File.ReadAllBytes(Plain & ".dec"))
                Assert.Throws(Of CryptographicException)(Sub() Main.Crypt(Plain & ".enc", Plain & ".bad", "wrong horse", False))
            Next
        Finally
            Main.ChgCryptType(True)
        End Try
    End Sub

    <Fact>
    Public Sub WorkerThreadSeesChosenCipher()
        Dim Plain As String = NewFile("batch.txt", {10, 20, 30, 40, 50})
        MyProject.Forms.ENotes_Win.ChgCryptType(False)
        Try
            ' As in BatchEn_Win's worker, My.Forms gives that thread an ENotes_Win of its own.
            Dim Worker As New Thread(Sub() MyProject.Forms.ENotes_Win.Crypt(Plain, Plain & ".enc", "key", True))
            Worker.Start()
            Worker.Join()
            MyProject.Forms.ENotes_Win.Crypt(Plain & ".enc", Plain & ".dec", "key", False)
            Assert.Equal(File.ReadAllBytes(Plain), File.ReadAllBytes(Plain & ".dec"))
        Finally
            MyProject.Forms.ENotes_Win.ChgCryptType(True)
        End Try
    End Sub

    <Fact>
    Public Sub SavedKeyComesBackThroughOpenKey()
        Dim KeyFile As String = Path.Combine(Folder, "my.crypt")
        RunProgram({}, Sub()
                           Dim Key As String = MyProject.Forms.KeyGen_Win.WordGen1(72)
                           Dim Box As Process = Screen.ClickWhenShown("OK")
                           MyProject.Forms.KeyGen_Win.SaveKey(Key, KeyFile)
                           Box.WaitForExit()
                           Assert.NotEqual(Key, File.ReadAllText(KeyFile))
                           Assert.Equal(Key, MyProject.Forms.ENotes_Win.OpenKey(KeyFile))
                       End Sub)
    End Sub

    <Fact>
    Public Sub EncryptFileNamesOutputForEachMode()
        Dim Window As EFile = MyProject.Forms.EFile
        Window.RichTextBox1.Text = NewFile("report.txt", {1})
        Assert.True(Window.Encrypt_RB.Checked)
        Assert.Equal(Path.Combine(Folder, "report(crypt).txt"), Window.RichTextBox2.Text.Replace("\", "/"))
        Window.RichTextBox1.Text = NewFile("report(crypt).txt", {1})
        Assert.True(Window.Decrypt_RB.Checked)
        Assert.Equal(Path.Combine(Folder, "report.txt"), Window.RichTextBox2.Text.Replace("\", "/"))
        Assert.Equal("a.b(crypt).txt", MyProject.Forms.BatchEn_Win.GetNewName("a.b.txt"))
    End Sub

    <Fact>
    Public Sub OneTimePadFileComesBackForEveryByteValue()
        Dim Window As OTPF_Win = MyProject.Forms.OTPF_Win
        Dim Plain As String = NewFile("all.bin", Enumerable.Range(0, 256).Select(Function(I) CByte(I)).ToArray())
        Dim Key As String = Window.WordGen1(256)
        Assert.True(Window.CryptFile(Plain, Key, Plain & ".otp", True))
        Assert.NotEqual(File.ReadAllBytes(Plain), File.ReadAllBytes(Plain & ".otp"))
        Assert.True(Window.CryptFile(Plain & ".otp", Key, Plain & ".back", False))
        Assert.Equal(File.ReadAllBytes(Plain), File.ReadAllBytes(Plain & ".back"))
        Assert.False(Window.CryptFile(Plain, Key & "A", Plain & ".short", True))
        Assert.False(File.Exists(Plain & ".short"))
    End Sub
End Class
