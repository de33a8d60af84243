Imports System.IO
Imports System.Security.Cryptography
Imports System.Threading
Imports Encrypted_Notes
Imports Encrypted_Notes.My
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit makes a new ProgramTests for each test, so each test writes into its own random folder
''' under the temp path.
''' </summary>
Public Class ProgramTests
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    ''' <summary>
    ''' WriteAllBytes replaces any file of the same name, and the full path is returned for the test
    ''' to pass on.
    ''' </summary>
    Private Function NewFile(ByVal Name As String, ByVal Bytes As Byte()) As String
        File.WriteAllBytes(Path.Combine(Folder, Name), Bytes)
        Return Path.Combine(Folder, Name)
    End Function

    'Mono posts every BackgroundWorker's completion to the thread that made the process's first
    'control, so the program runs on one STA thread that makes that control before any test runs.
    Private Shared ReadOnly Jobs As New Concurrent.BlockingCollection(Of Action)

    ''' <summary>
    ''' The shared constructor runs before the first ProgramTests is built. Every test, including
    ''' those that touch forms on the test thread, therefore finds the first control already made on
    ''' the UI thread.
    ''' </summary>
    Shared Sub New()
        Dim Ready As New ManualResetEvent(False)
        ' This thread is the only one that runs the program. Each RunProgram call queues one job
        ' here, so runs happen one after another.
        Dim UI As New Thread(Sub()
                                 ' First must exist before Ready is set. Otherwise a test could
                                 ' make a control on its own thread first.
                                 Dim First As New Control()
                                 Ready.Set()
                                 ' GetConsumingEnumerable blocks until a job is added. It never
                                 ' finishes because Jobs is never marked complete, so IsBackground
                                 ' lets the test process exit while this thread waits.
                                 For Each Job As Action In Jobs.GetConsumingEnumerable()
                                     Job()
                                 Next
                             End Sub) With {.IsBackground = True}
        ' SetApartmentState has effect only before Start, and Windows Forms expects its UI thread
        ' to be in a single-threaded apartment.
        UI.SetApartmentState(ApartmentState.STA)
        UI.Start()
        Ready.WaitOne()
    End Sub

    ''' <summary>
    ''' Starts the program as its Main does, on the program's thread, runs Check on that thread once
    ''' the main window has loaded and the program waits for input, then closes its windows, which
    ''' ends the program.
    ''' </summary>
    Private Shared Sub RunProgram(ByVal Args As String(), ByVal Check As Action)
        ' Failure is written on the UI thread and read on the test thread only after Done is
        ' signalled.
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEvent(False)
        Jobs.Add(Sub()
                     ' OnIdle is declared first so the lambda can name itself when it removes the
                     ' handler.
                     Dim OnIdle As EventHandler = Nothing
                     OnIdle = Sub()
                                  ' Removing the handler before anything else makes Check run
                                  ' once, on the first Idle, which comes after the main window has
                                  ' loaded.
                                  RemoveHandler System.Windows.Forms.Application.Idle, OnIdle
                                  Try
                                      Check()
                                  Catch ex As Exception
                                      ' Catching here keeps a failed assertion out of the message
                                      ' loop, so the windows still close and Run returns.
                                      Failure = ex
                                  End Try
                                  ' ToList takes a copy because each Close removes the form from
                                  ' OpenForms, which would change the collection during the loop.
                                  For Each Open As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                      Open.Close()
                                  Next
                              End Sub
                     AddHandler System.Windows.Forms.Application.Idle, OnIdle
                     ' Run blocks until the program ends, so Done is set only after every window
                     ' has closed.
                     MyProject.Application.Run(Args)
                     Done.Set()
                 End Sub)
        ' If the program never ends, the test fails after 60 seconds instead of hanging. The UI
        ' thread stays stuck, though, and later jobs would wait behind it.
        Assert.True(Done.WaitOne(60000))
        ' The failure is rethrown on the test thread so that xUnit reports it.
        If Failure IsNot Nothing Then Throw Failure
    End Sub

    <Fact>
    Public Sub MainWindowOpensEachToolWindow()
        RunProgram({}, Sub()
                           With MyProject.Forms.ENotes_Win
                               ' EFile must start hidden, so that its Visible value afterwards
                               ' shows the click opened it.
                               Assert.False(MyProject.Forms.EFile.Visible)
                               For Each Btn As Button In { .EFile_Btn, .BatchEn_Btn, .KeyGen_Btn, .OTP_Btn, .OTPF_Btn, .ChgType_Btn}
                                   Btn.PerformClick()
                               Next
                           End With
                           With MyProject.Forms
                               For Each Tool As Form In { .EFile, .BatchEn_Win, .KeyGen_Win, .OTP_Win, .OTPF_Win, .ChgType_Win}
                                   ' Tool.Name is passed as the message, so a failure names the
                                   ' window that stayed hidden.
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
                                 ' The program joins paths with "\", while Path.Combine here uses
                                 ' "/", so the slashes are swapped before comparing.
                                 Assert.Equal(Path.Combine(Folder, "report(crypt).txt"), MyProject.Forms.EFile.RichTextBox2.Text.Replace("\", "/"))
                             End Sub)
    End Sub

    <Fact>
    Public Sub FileComesBackWithSameKeyUnderBothCiphersAndWrongKeyThrows()
        ' No RunProgram here: the form's methods are called directly on the test thread, using the
        ' form's default instance.
        Dim Main As ENotes_Win = MyProject.Forms.ENotes_Win
        ' 1000 bytes is not a whole number of AES's 16-byte blocks (62 × 16 + 8), so the cipher's
        ' padding is exercised.
        Dim Plain As String = NewFile("notes.txt", Enumerable.Range(0, 1000).Select(Function(I) CByte(I Mod 256)).ToArray())
        Try
            For Each AES As Boolean In {True, False}
                ' AESType is Shared, so this changes the cipher for every instance. The Finally
                ' block therefore puts AES back for later tests.
                Main.ChgCryptType(AES)
                Main.Crypt(Plain, Plain & ".enc", "correct horse", True)
                Assert.NotEqual(File.ReadAllBytes(Plain), File.ReadAllBytes(Plain & ".enc"))
                Main.Crypt(Plain & ".enc", Plain & ".dec", "correct horse", False)
                Assert.Equal(File.ReadAllBytes(Plain), File.ReadAllBytes(Plain & ".dec"))
                ' FileCrypt compares the 8-byte check value before decrypting and throws
                ' CryptographicException. The .bad file is therefore never written.
                Assert.Throws(Of CryptographicException)(Sub() Main.Crypt(Plain & ".enc", Plain & ".bad", "wrong horse", False))
            Next
        Finally
            Main.ChgCryptType(True)
        End Try
    End Sub

    <Fact>
    Public Sub BatchEncryptsWithChosenCipherAndDecryptsIntoCustomDirectory()
        Dim Plain As String() = {NewFile("a.txt", {10, 20, 30}), NewFile("b.bin", {40, 50})}
        ' These are the names GetNewName gives, "(crypt)" placed before the extension.
        Dim Crypted As String() = {Path.Combine(Folder, "a(crypt).txt"), Path.Combine(Folder, "b(crypt).bin")}
        Dim Custom As String = Directory.CreateDirectory(Path.Combine(Folder, "out")).FullName
        RunProgram({}, Sub()
                           MyProject.Forms.ENotes_Win.ChgType_Btn.PerformClick()
                           MyProject.Forms.ChgType_Win.DESCrypt_RBtn.Checked = True
                           ' The AES decrypt further down only fails if this choice reached the
                           ' Shared cipher type that the batch worker reads.
                           MyProject.Forms.ChgType_Win.Ok_Btn.PerformClick()
                           MyProject.Forms.ENotes_Win.BatchEn_Btn.PerformClick()
                           Try
                               With MyProject.Forms.BatchEn_Win
                                   .ListBox1.Items.AddRange(Plain)
                                   .Key_TB.Text = "batch key"
                                   RunBatch(MyProject.Forms.BatchEn_Win)
                                   ' The worker thread used Triple DES, so the files don't open as AES.
                                   Assert.Throws(Of CryptographicException)(Sub() MyProject.Forms.ENotes_Win.AESCrypt("batch key", Crypted(0), Crypted(0) & ".aes", False))
                                   .ListBox1.Items.Clear()
                                   .ListBox1.Items.AddRange(Crypted)
                                   .RadioButton4.Checked = True
                                   .RadioButton2.Checked = True
                                   ' With RadioButton4 and RadioButton2 checked and Custom in
                                   ' RichTextBox1, the second run must write the plain files into
                                   ' Custom under their first names. The loop after RunProgram
                                   ' checks this.
                                   .RichTextBox1.Text = Custom
                                   RunBatch(MyProject.Forms.BatchEn_Win)
                               End With
                           Finally
                               ' This runs even if an assertion fails, because a Triple DES
                               ' setting would otherwise carry into later tests.
                               MyProject.Forms.ENotes_Win.ChgCryptType(True)
                           End Try
                       End Sub)
        For Each Name As String In Plain
            Assert.Equal(File.ReadAllBytes(Name), File.ReadAllBytes(Path.Combine(Custom, Path.GetFileName(Name))))
        Next
    End Sub

    'Presses the batch window's Encrypt/Decrypt button and answers its "Finished!" box. While the
    'batch runs, a second press and a dropped file are turned away.
    Private Shared Sub RunBatch(ByVal Window As BatchEn_Win)
        ' The xdotool watcher starts before the click, so it is already waiting when the Finished
        ' box appears.
        Dim Box As Process = Screen.ClickWhenShown("OK")
        Dim Count As Integer = Window.ListBox1.Items.Count
        Window.Encrypt_Btn.PerformClick()
        Window.Encrypt_Btn.PerformClick()
        Drop(Window.ListBox1, New DataObject(DataFormats.FileDrop, {"late.txt"}))
        ' An unchanged item count shows the drop made during the run was refused.
        Assert.Equal(Count, Window.ListBox1.Items.Count)
        ' DoEvents pumps this UI thread, where the worker's completion is posted. Without it
        ' IsBusy would never clear.
        While Window.Crypt_BW.IsBusy
            System.Windows.Forms.Application.DoEvents()
        End While
        ' Waiting for xdotool makes sure the Finished box has been clicked away before the window
        ' is used again.
        Box.WaitForExit()
    End Sub

    <Fact>
    Public Sub OneTimePadTextComesBackFromSavedCipherText()
        Dim Saved As String = Path.Combine(Folder, "cipher.txt")
        RunProgram({}, Sub()
                           MyProject.Forms.ENotes_Win.OTP_Btn.PerformClick()
                           With MyProject.Forms.OTP_Win
                               .RichTextBox1.Text = "Meet at noon, bring 3 maps!"
                               .Gen_Btn.PerformClick()
                               .Encrypt_Btn.PerformClick()
                               ' 27 is the length of the plain text, one cipher character for each
                               ' plain character.
                               Assert.Equal(27, .RichTextBox3.Text.Length)
                               ' Both watchers start before the click because the Save As dialog
                               ' and the box after it block PerformClick until they close.
                               Dim Dialog As Process = Screen.TypeWhenShown("Save As", Saved)
                               Dim Box As Process = Screen.ClickWhenShown("OK")
                               .SaveTxt_Btn.PerformClick()
                               Dialog.WaitForExit()
                               Box.WaitForExit()
                               .RichTextBox1.Text = ""
                               ' With both boxes empty, the decrypted text can only come from the
                               ' saved file and the key still in RichTextBox2.
                               .RichTextBox3.Clear()
                               ' As the Cypher Text box's drop handler loads a file
                               .RichTextBox3.LoadFile(Saved, RichTextBoxStreamType.PlainText)
                               .Decrypt_Btn.PerformClick()
                               Assert.Equal("Meet at noon, bring 3 maps!", .RichTextBox1.Text)
                               .RichTextBox2.AppendText("A")
                               .Decrypt_Btn.PerformClick()
                               ' The key box now holds one extra character, so the plain box,
                               ' filled by the previous decrypt, must end up empty.
                               Assert.Equal("", .RichTextBox1.Text)
                               ' Letters outside the ANSI code page could not come back, so they aren't encrypted
                               .RichTextBox1.Text = "Жук"
                               .Gen_Btn.PerformClick()
                               .Encrypt_Btn.PerformClick()
                               ' Nothing may reach the cipher box for this text.
                               Assert.Equal("", .RichTextBox3.Text)
                           End With
                       End Sub)
    End Sub

    <Fact>
    Public Sub SavedKeyComesBackThroughOpenKey()
        Dim KeyFile As String = Path.Combine(Folder, "my.crypt")
        RunProgram({}, Sub()
                           Dim Key As String = MyProject.Forms.KeyGen_Win.WordGen1(72)
                           Dim Box As Process = Screen.ClickWhenShown("OK")
                           MyProject.Forms.KeyGen_Win.SaveKey(Key, KeyFile)
                           Box.WaitForExit()
                           ' The saved file must differ from the key text. OpenKey decrypts it
                           ' with KeyFileKey into TempFile2, reads the text and deletes the
                           ' temporary file.
                           Assert.NotEqual(Key, File.ReadAllText(KeyFile))
                           Assert.Equal(Key, MyProject.Forms.ENotes_Win.OpenKey(KeyFile))
                           MyProject.Forms.ENotes_Win.KeyGen_Btn.PerformClick()
                           With MyProject.Forms.KeyGen_Win
                               ' Dropping the key file must load the decrypted key, not the file's
                               ' stored bytes.
                               Drop(.RichTextBox1, New DataObject(DataFormats.FileDrop, {KeyFile}))
                               Assert.Equal(Key, .RichTextBox1.Text)
                               ' A text drop must be refused, which leaves the key in place.
                               Drop(.RichTextBox1, New DataObject(DataFormats.Text, "typed key"))
                               Assert.Equal(Key, .RichTextBox1.Text)
                           End With
                       End Sub)
    End Sub

    <Fact>
    Public Sub EncryptFileNamesOutputForEachMode()
        ' These checks run on the test thread without starting the program. Only setting the input
        ' path has to produce the output name.
        Dim Window As EFile = MyProject.Forms.EFile
        Window.RichTextBox1.Text = NewFile("report.txt", {1})
        Assert.True(Window.Encrypt_RB.Checked)
        Assert.Equal(Path.Combine(Folder, "report(crypt).txt"), Window.RichTextBox2.Text.Replace("\", "/"))
        ' A name that already holds "(crypt)" switches the window to Decrypt and drops the marker
        ' from the output name.
        Window.RichTextBox1.Text = NewFile("report(crypt).txt", {1})
        Assert.True(Window.Decrypt_RB.Checked)
        Assert.Equal(Path.Combine(Folder, "report.txt"), Window.RichTextBox2.Text.Replace("\", "/"))
        ' Only the last extension is split off: "a.b.txt" becomes "a.b" + "(crypt)" + ".txt".
        Assert.Equal("a.b(crypt).txt", MyProject.Forms.BatchEn_Win.GetNewName("a.b.txt"))
    End Sub

    <Fact>
    Public Sub OneTimePadFileComesBackForEveryByteValue()
        ' Each of the 256 byte values appears once, so every value must survive the round trip.
        Dim Plain As String = NewFile("all.bin", Enumerable.Range(0, 256).Select(Function(I) CByte(I)).ToArray())
        RunProgram({}, Sub()
                           MyProject.Forms.ENotes_Win.OTPF_Btn.PerformClick()
                           With MyProject.Forms.OTPF_Win
                               Drop(.RichTextBox1, New DataObject(DataFormats.FileDrop, {Plain}))
                               .GenKey_Btn.PerformClick()
                               ' A second press while the five workers run is turned away
                               .GenKey_Btn.PerformClick()
                               ' DoEvents lets the key workers' results reach this thread. Timer1
                               ' switches off once the key is ready, and the button must be
                               ' enabled again.
                               While .Timer1.Enabled
                                   System.Windows.Forms.Application.DoEvents()
                               End While
                               Assert.True(.GenKey_Btn.Enabled)
                               Dim Key As String = .RichTextBox2.Text
                               Assert.True(.CryptFile(Plain, Key, Plain & ".otp", True))
                               Assert.NotEqual(File.ReadAllBytes(Plain), File.ReadAllBytes(Plain & ".otp"))
                               Assert.True(.CryptFile(Plain & ".otp", Key, Plain & ".back", False))
                               Assert.Equal(File.ReadAllBytes(Plain), File.ReadAllBytes(Plain & ".back"))
                               ' A key one character longer must make CryptFile return False
                               ' without creating the output file.
                               Assert.False(.CryptFile(Plain, Key & "A", Plain & ".short", True))
                               Assert.False(File.Exists(Plain & ".short"))
                           End With
                       End Sub)
    End Sub

    'Drops Data on Box as a drag from another window does: only on a drop target, and only when
    'its DragEnter takes the data
    Private Shared Sub Drop(ByVal Box As Control, ByVal Data As DataObject)
        If Box.AllowDrop Then
            ' The effect starts as None with Copy allowed, so only a DragEnter handler that sets
            ' Effect lets the drop go on.
            Dim Args As New DragEventArgs(Data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
            ' OnDragEnter and OnDragDrop are protected, so reflection calls them. That runs the
            ' control's own handlers on the one shared Args.
            Dim OnDrag = Function(Name As String) GetType(Control).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {Args})
            OnDrag("OnDragEnter")
            If Args.Effect <> DragDropEffects.None Then OnDrag("OnDragDrop")
        End If
    End Sub
End Class
