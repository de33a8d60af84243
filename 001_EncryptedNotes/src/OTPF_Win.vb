''' <summary>
''' Generates a random key as long as a chosen file and uses it as a one-time pad that is added to,
''' or taken away from, the file's bytes. Key generation splits the file length over five background
''' workers, each filling its own key part and progress share. A timer on the UI thread sums the
''' shares into the progress bar and, once every completion handler has set its Finish flag, joins
''' the parts in order into the key box. Encryption and decryption copy the paths, key and mode into
''' fields and run CryptFile on a separate worker, whose result picks the message shown.
''' </summary>
Public Class OTPF_Win
    Dim Length As Long = 0
    ''' <summary>
    ''' Key1 to Key5 hold the parts made by the five workers; Key holds their join, and later the
    ''' key copied for CryptFile.
    ''' </summary>
    Dim Key1, Key2, Key3, Key4, Key5, Key As String
    ''' <summary>
    ''' Characters each worker must make; StartKeyGen sets them so their sum equals Length.
    ''' </summary>
    Dim BitLength1, BitLength2, BitLength3, BitLength4, BitLength5 As Long
    ''' <summary>
    ''' Finish(0) to Finish(4) are set by the matching worker's completion handler and read by
    ''' FinishCheck.
    ''' </summary>
    Dim Finish(4) As Boolean
    ''' <summary>
    ''' Each worker's share of the bar, 0 to 20, so the five sum to at most 100.
    ''' </summary>
    Dim Progress1, Progress2, Progress3, Progress4, Progress5 As Integer
    Dim Progress As Integer = 0
    Dim InFile, OutFile As String
    Dim EncryptFile As Boolean

    ''' <summary>
    ''' Shared by all instances of the form and used by RandomKeyByte, which all five workers call.
    ''' </summary>
    Private Shared ReadOnly KeyRng As New System.Security.Cryptography.RNGCryptoServiceProvider()

    ''' <summary>
    ''' Draws one byte from the cryptographic generator, drawing again while it is 0, so the result
    ''' is 1 to 255.
    ''' </summary>
    Private Shared Function RandomKeyByte() As Integer
        Dim buffer(0) As Byte
        Do
            KeyRng.GetBytes(buffer)
        Loop While buffer(0) = 0
        Return buffer(0)
    End Function

    Private Sub GenKey_Btn_Click(sender As System.Object, e As System.EventArgs) Handles GenKey_Btn.Click
        StartKeyGen()
    End Sub

    ''' <summary>
    ''' Builds a string of Length characters, one per RandomKeyByte draw, and keeps Progress1 at its
    ''' share of 20; with Length 0 the loop does not run and the result is empty. WordGen2 to
    ''' WordGen5 do the same with their own Progress field.
    ''' </summary>
    Function WordGen1(ByVal Length As Long) As String

        Dim temp As String = ""
        Dim counter As Long
        For counter = 1 To Length
            temp = temp + Chr(RandomKeyByte())

            ' Example: with Length 3, the first character gives 6.67, stored as 7; the last
            ' character gives 20.
            Progress1 = (counter / Length) * 20
        Next counter

        WordGen1 = temp

    End Function

    Function WordGen2(ByVal Length As Long) As String

        Dim temp As String = ""
        Dim counter As Long
        For counter = 1 To Length
            temp = temp + Chr(RandomKeyByte())

            Progress2 = (counter / Length) * 20
        Next counter

        WordGen2 = temp

    End Function

    Function WordGen3(ByVal Length As Long) As String

        Dim temp As String = ""
        Dim counter As Long
        For counter = 1 To Length
            temp = temp + Chr(RandomKeyByte())

            Progress3 = (counter / Length) * 20
        Next counter

        WordGen3 = temp

    End Function

    Function WordGen4(ByVal Length As Long) As String

        Dim temp As String = ""
        Dim counter As Long
        For counter = 1 To Length
            temp = temp + Chr(RandomKeyByte())

            Progress4 = (counter / Length) * 20
        Next counter

        WordGen4 = temp

    End Function

    Function WordGen5(ByVal Length As Long) As String

        Dim temp As String = ""
        Dim counter As Long
        For counter = 1 To Length
            temp = temp + Chr(RandomKeyByte())

            Progress5 = (counter / Length) * 20
        Next counter

        WordGen5 = temp

    End Function

    ''' <summary>
    ''' Takes the first path of the dropped files as the input file.
    ''' </summary>
    Private Sub RichTextBox1_DragDrop(ByVal sender As Object, ByVal e As _
     System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragDrop
        RichTextBox1.Text = e.Data.GetData(DataFormats.FileDrop).GetValue(0).ToString
    End Sub

    Private Sub RichTextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragEnter
        ' Only file drops are accepted; anything else shows no drop effect.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' The timer is stopped here so it only runs between StartKeyGen and the end of key generation.
    ''' </summary>
    Private Sub OTPF_Win_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RichTextBox1.AllowDrop = True
        Timer1.Stop()
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Reads the five shares written by the workers; values above 100 are not passed to the
        ' bar.
        Progress = Progress1 + Progress2 + Progress3 + Progress4 + Progress5
        If Progress <= 100 Then
            ProgressBar1.Value = Progress
        End If

        ' Once all five completion handlers have run, the parts are joined and the timer stops, so
        ' EndKeyGen runs once per generation.
        If FinishCheck() = True Then
            EndKeyGen()
            Timer1.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Resets the flags and shares, then, if the input path names a file, splits its length over
    ''' the workers and starts them; for a missing file nothing starts.
    ''' </summary>
    Sub StartKeyGen()
        Dim counter As Integer
        For counter = 0 To 4
            Finish(counter) = False
        Next counter
        Progress1 = 0
        Progress2 = 0
        Progress3 = 0
        Progress4 = 0
        Progress5 = 0

        Dim BitLengthTemp As Long = 0

        If System.IO.File.Exists(RichTextBox1.Text) = True Then
            Length = My.Computer.FileSystem.GetFileInfo(RichTextBox1.Text).Length

            ' The timer starts before the workers so it can watch their shares and flags.
            Timer1.Start()

            ' Example: a 23 byte file gives 4 for each part; the loop below then raises BitLength5
            ' to 7 so the parts sum to 23.
            BitLengthTemp = Length \ 5

            BitLength1 = BitLengthTemp
            BitLength2 = BitLengthTemp
            BitLength3 = BitLengthTemp
            BitLength4 = BitLengthTemp
            BitLength5 = BitLengthTemp

            Do Until BitLength1 + BitLength2 + BitLength3 + BitLength4 + BitLength5 = Length
                BitLength5 = BitLength5 + 1
            Loop

            ' RunWorkerAsync throws if a worker is still busy, so Generate Key stays disabled
            ' until all five have finished (EndKeyGen).
            GenKey_Btn.Enabled = False
            KeyGen_BW1.RunWorkerAsync()
            KeyGen_BW2.RunWorkerAsync()
            KeyGen_BW3.RunWorkerAsync()
            KeyGen_BW4.RunWorkerAsync()
            KeyGen_BW5.RunWorkerAsync()

        End If
    End Sub

    Sub EndKeyGen()
        ' Parts are joined in worker order, so key character i lines up with file byte i in
        ' CryptFile.
        Key = Key1 + Key2 + Key3 + Key4 + Key5

        RichTextBox2.Text = Key
        GenKey_Btn.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts True and turns False if any of the five flags is still unset.
    ''' </summary>
    Function FinishCheck() As Boolean

        FinishCheck = True

        Dim counter As Integer
        For counter = 0 To 4
            If Finish(counter) = False Then
                FinishCheck = False
            End If
        Next counter

    End Function

    ''' <summary>
    ''' Each worker writes only its own key part and progress share.
    ''' </summary>
    Private Sub KeyGen_BW1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles KeyGen_BW1.DoWork
        Key1 = WordGen1(BitLength1)
    End Sub

    Private Sub KeyGen_BW2_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles KeyGen_BW2.DoWork
        Key2 = WordGen2(BitLength2)
    End Sub

    Private Sub KeyGen_BW3_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles KeyGen_BW3.DoWork
        Key3 = WordGen3(BitLength3)
    End Sub

    Private Sub KeyGen_BW4_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles KeyGen_BW4.DoWork
        Key4 = WordGen4(BitLength4)
    End Sub

    Private Sub KeyGen_BW5_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles KeyGen_BW5.DoWork
        Key5 = WordGen5(BitLength5)
    End Sub

    ''' <summary>
    ''' Completion handlers run on the UI thread, where Timer1_Tick reads Finish.
    ''' </summary>
    Private Sub KeyGen_BW1_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles KeyGen_BW1.RunWorkerCompleted
        Finish(0) = True
    End Sub

    Private Sub KeyGen_BW2_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles KeyGen_BW2.RunWorkerCompleted
        Finish(1) = True
    End Sub
    Private Sub KeyGen_BW3_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles KeyGen_BW3.RunWorkerCompleted
        Finish(2) = True
    End Sub
    Private Sub KeyGen_BW4_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles KeyGen_BW4.RunWorkerCompleted
        Finish(3) = True
    End Sub
    Private Sub KeyGen_BW5_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles KeyGen_BW5.RunWorkerCompleted
        Finish(4) = True
    End Sub

    ''' <summary>
    ''' Passes the key box text and the chosen path to KeyGen_Win.SaveKey; a cancelled dialog or
    ''' blank name saves nothing.
    ''' </summary>
    Private Sub SaveKey_Btn_Click(sender As System.Object, e As System.EventArgs) Handles SaveKey_Btn.Click
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog1.Filter = "ENotes OTP Key files (.otpcrypt)|*.otpcrypt"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK AndAlso SaveFileDialog1.FileName <> "" Then
            KeyGen_Win.SaveKey(RichTextBox2.Text, SaveFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Only records the chosen output path; the file itself is written by CryptFile.
    ''' </summary>
    Private Sub OutFile_Btn_Click(sender As System.Object, e As System.EventArgs) Handles OutFile_Btn.Click
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.Filter = "All Files|*.*"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK AndAlso SaveFileDialog1.FileName <> "" Then
            RichTextBox3.Text = SaveFileDialog1.FileName
        End If
    End Sub

    Private Sub Encrypt_Btn_Click(sender As System.Object, e As System.EventArgs) Handles Encrypt_Btn.Click
        StartCrypt(True)
    End Sub

    Private Sub Decrypt_Btn_Click(sender As System.Object, e As System.EventArgs) Handles Decrypt_Btn.Click
        StartCrypt(False)
    End Sub

    ''' <summary>
    ''' The paths, the key and the mode are copied here, on the UI thread, before Crypt_BW starts.
    ''' </summary>
    Sub StartCrypt(ByVal Encrypt As Boolean)
        ' Checks run in order and the first failing one shows its message; when Crypt_BW is still
        ' busy the click does nothing.
        If System.IO.File.Exists(RichTextBox1.Text) = False Then
            MsgBox("That file does not exist")
        ElseIf RichTextBox3.Text = "" Then
            MsgBox("Choose the output file")
        ElseIf RichTextBox2.Text = "" Then
            MsgBox("Generate the key first")
        ElseIf Crypt_BW.IsBusy = False Then
            InFile = RichTextBox1.Text
            OutFile = RichTextBox3.Text
            Key = RichTextBox2.Text
            EncryptFile = Encrypt
            ' Marquee style shows activity, since CryptFile reports no progress; the completion
            ' handler sets it back to Continuous.
            ProgressBar1.Style = ProgressBarStyle.Marquee
            Crypt_BW.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' One-time pad over bytes: the Asc value of the key character at the same place is added to
    ''' (Encrypt) or taken from each byte, modulo 256. Like OTP_Win.Encrypt, nothing is done when
    ''' the key's length differs from the file's: then it writes nothing and returns False.
    ''' </summary>
    Public Function CryptFile(ByVal InFile As String, ByVal Key As String, ByVal OutFile As String, ByVal Encrypt As Boolean) As Boolean
        ' The whole file is read into memory; for an empty file and empty key the loop does
        ' nothing and an empty output is written.
        Dim Bytes As Byte() = My.Computer.FileSystem.ReadAllBytes(InFile)
        If Bytes.Length <> Key.Length Then
            Return False
        End If
        For i As Integer = 0 To Bytes.Length - 1
            If Encrypt Then
                ' Example: byte 100 with key value 200 gives 300 Mod 256 = 44.
                Bytes(i) = (Bytes(i) + Asc(Key(i))) Mod 256
            Else
                ' Adding 256 keeps the sum non-negative before Mod; 44 with key value 200 gives 44
                ' + 256 - 200 = 100, the original byte.
                Bytes(i) = (Bytes(i) + 256 - Asc(Key(i))) Mod 256
            End If
        Next i
        ' False overwrites any existing output file rather than appending to it.
        My.Computer.FileSystem.WriteAllBytes(OutFile, Bytes, False)
        Return True
    End Function

    Private Sub Crypt_BW_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles Crypt_BW.DoWork
        ' The Boolean from CryptFile becomes e.Result for the completion handler.
        e.Result = CryptFile(InFile, Key, OutFile, EncryptFile)
    End Sub

    Private Sub Crypt_BW_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Crypt_BW.RunWorkerCompleted
        ProgressBar1.Style = ProgressBarStyle.Continuous
        ' An exception from CryptFile arrives as e.Error and is shown and logged; otherwise a
        ' False result means the key and file lengths did not match.
        If e.Error IsNot Nothing Then
            ENotes_Win.ErrMsg("Encrypt/Decrypt failed")
            ENotes_Win.ErrLog(e.Error.ToString)
        ElseIf e.Result = True Then
            MsgBox("Finished!", , "Encrypted Notes")
        Else
            MsgBox("The key must have one character for each byte of the file", , "Encrypted Notes")
        End If
    End Sub

    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    Private Sub Cancel_Btn_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Btn.Click
        Me.Close()
    End Sub
End Class
