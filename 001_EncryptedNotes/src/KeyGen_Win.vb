Imports System.IO
Imports System.Security.Cryptography
''' <summary>
''' Form where a key is generated, dropped in or typed into RichTextBox1, then saved encrypted to a
''' .crypt path held in RichTextBox2.
''' </summary>
Public Class KeyGen_Win
    Dim MD As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    Dim HomeDir As String = MD & "\AlveRix\Encrypted Notes\"
    Dim Data As String = HomeDir & "Data\"
    ''' <summary>
    ''' Staging file in the Data folder under the user's Documents: SaveKey writes the plain key
    ''' here before ENotes_Win.AESCrypt reads it, then deletes it.
    ''' </summary>
    Dim TempFile1 As String = Data & "TempFile1.txt"

    ''' <summary>
    ''' Written by BackgroundWorker1_DoWork and read by RunWorkerCompleted, which hands it to the
    ''' UI.
    ''' </summary>
    Dim Key As String
    ''' <summary>
    ''' Requested key length, copied from NumericUpDown1 on the UI thread before the worker starts.
    ''' </summary>
    Dim Num As Integer
    'The fixed key that key files are encrypted with, read back by ENotes_Win.OpenKey
    Public Const KeyFileKey As String = "QWERTYUIOPASDFGHJKLZXCVBNM1234567890QWERTYUIOPASDFGHJKLZXCVBNM1234567890"

    ''' <summary>
    ''' A single cryptographic generator, shared by all instances, that feeds NextKeyNumber.
    ''' </summary>
    Private Shared ReadOnly KeyRng As RandomNumberGenerator = RandomNumberGenerator.Create()

    Private Sub RichTextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox2.TextChanged
        ' Save only appears once a target path exists, so Save_Btn never calls SaveKey with an
        ' empty location.
        If RichTextBox2.Text <> "" Then
            Save_Btn.Visible = True
        Else
            Save_Btn.Visible = False
        End If
    End Sub


    Private Sub Gen_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Gen_Btn.Click
        ' RunWorkerAsync throws if the worker is still running, so a second click while busy only
        ' shows a message.
        If BackgroundWorker1.IsBusy = False Then
            Num = Convert.ToInt32(NumericUpDown1.Value)
            BackgroundWorker1.RunWorkerAsync()
        Else
            MsgBox("A key is already being generated", MsgBoxStyle.OkOnly, "Encrypted Notes")
        End If
        
    End Sub

    'Returns a uniformly distributed number from 1 to Max (Max from 1 to 256)
    Private Shared Function NextKeyNumber(ByVal Max As Integer) As Integer
        Dim Buffer(0) As Byte
        ' Bytes at or above Limit are drawn again so that each remainder occurs equally often. For
        ' Max 36, 256 Mod 36 is 4, so Limit is 252 and bytes 252 to 255 are discarded.
        Dim Limit As Integer = 256 - (256 Mod Max)
        Do
            KeyRng.GetBytes(Buffer)
        Loop While Buffer(0) >= Limit
        ' Example: byte 40 with Max 36 gives 40 Mod 36 = 4, plus 1 is 5.
        Return (Buffer(0) Mod Max) + 1
    End Function

    ''' <summary>
    ''' Builds a key of Length characters from the 36 letters and digits, with one NextKeyNumber(36)
    ''' draw per character; a Length below 1 gives an empty string.
    ''' </summary>
    Public Function WordGen1(ByVal Length As Integer) As String
        Dim temp As String = ""
        Dim RandomNumber As Integer
        Dim Word As String = ""
        For Index = 1 To Length
            RandomNumber = NextKeyNumber(36)
            ' Draws 1 to 26 give A to Z, 27 to 35 give 1 to 9, and 36 gives 0, so the example draw
            ' of 5 yields "E".
            Select Case RandomNumber
                Case 1
                    temp = "A"
                Case 2
                    temp = "B"
                Case 3
                    temp = "C"
                Case 4
                    temp = "D"
                Case 5
                    temp = "E"
                Case 6
                    temp = "F"
                Case 7
                    temp = "G"
                Case 8
                    temp = "H"
                Case 9
                    temp = "I"
                Case 10
                    temp = "J"
                Case 11
                    temp = "K"
                Case 12
                    temp = "L"
                Case 13
                    temp = "M"
                Case 14
                    temp = "N"
                Case 15
                    temp = "O"
                Case 16
                    temp = "P"
                Case 17
                    temp = "Q"
                Case 18
                    temp = "R"
                Case 19
                    temp = "S"
                Case 20
                    temp = "T"
                Case 21
                    temp = "U"
                Case 22
                    temp = "V"
                Case 23
                    temp = "W"
                Case 24
                    temp = "X"
                Case 25
                    temp = "Y"
                Case 26
                    temp = "Z"
                Case 27
                    temp = "1"
                Case 28
                    temp = "2"
                Case 29
                    temp = "3"
                Case 30
                    temp = "4"
                Case 31
                    temp = "5"
                Case 32
                    temp = "6"
                Case 33
                    temp = "7"
                Case 34
                    temp = "8"
                Case 35
                    temp = "9"
                Case 36
                    temp = "0"
                Case Else
                    temp = ""
            End Select
            Word = Word + temp
        Next Index
        Return Word
    End Function

    ''' <summary>
    ''' Builds a key of Length characters whose codes run from 1 to 255, so the character with code
    ''' 0 never appears.
    ''' </summary>
    Public Function WordGen(ByVal Length As Integer) As String
        Dim temp As String = ""
        Dim RandomNumber As Integer
        Dim Word As String = ""
        For Index = 1 To Length
            ' With Max 255, Limit is 255, so only byte 255 is drawn again.
            RandomNumber = NextKeyNumber(255)
            temp = Chr(RandomNumber)
            Word = Word + temp
        Next Index
        Return Word
    End Function

    Private Sub SaveKey_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveKey_Btn.Click
        RichTextBox2.Text = ChgKeyLoc()
    End Sub

    Private Sub Save_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Btn.Click
        SaveKey(RichTextBox1.Text, RichTextBox2.Text)
    End Sub


    Function ChgKeyLoc() As String
        ' Clearing the name first means an empty FileName after the dialog stands for cancel,
        ' since the dialog result itself is not checked.
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.InitialDirectory = MD
        SaveFileDialog1.Filter = "ENotes Key files (.crypt)|*.crypt"
        SaveFileDialog1.ShowDialog()
        If SaveFileDialog1.FileName = "" Then
            Return ""
        Else
            Return SaveFileDialog1.FileName
        End If
    End Function

    ''' <summary>
    ''' Stages the key as plain text, encrypts it with KeyFileKey into Location, then deletes the
    ''' staging file; any exception skips the remaining steps and is shown and logged.
    ''' </summary>
    Public Sub SaveKey(ByVal Key As String, ByVal Location As String)
        Try
            My.Computer.FileSystem.WriteAllText(TempFile1, Key, False)
            ENotes_Win.AESCrypt(KeyFileKey, TempFile1, Location, True)
            My.Computer.FileSystem.DeleteFile(TempFile1)
            MsgBox("Saved Key!", MsgBoxStyle.OkOnly, "ENotes - Saved Key")
        Catch ex As Exception
            ENotes_Win.ErrMsg("Save key failed")
            ENotes_Win.ErrLog(ex.ToString)
        End Try
    End Sub


    Private Sub RichTextBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragDrop
        Dim MyFiles() As String = e.Data.GetData(DataFormats.FileDrop)
        ' Only the first of several dropped files is used.
        Dim File As String = MyFiles.GetValue(0).ToString
        If (System.IO.File.Exists(File)) Then
            ' The path only has to contain ".crypt" somewhere; ENotes_Win.OpenKey reads it, and
            ' its result replaces the key text.
            If (File.Contains(".crypt")) Then
                RichTextBox1.Text = ENotes_Win.OpenKey(File)
            Else
                MsgBox("Invalid Key file")

            End If
        End If
        
    End Sub

    Private Sub RichTextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Setting Copy is what lets the DragDrop handler fire; any data that is not a file
            ' drop is refused.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged
        ' Every change, whether generated, dropped or typed, passes the current key text to
        ' ENotes_Win.UpdateKeys.
        ENotes_Win.UpdateKeys(RichTextBox1.Text)
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' If generation throws, the error is reported and Key keeps its earlier value, which
            ' the completion handler then displays.
            If RadioButton1.Checked = True Then
                Key = WordGen1(Num)
            Else
                Key = WordGen(Num)
            End If
        Catch ex As Exception
            ENotes_Win.ErrMsg("Generate Key failed")
            ENotes_Win.ErrLog(ex.ToString)
        End Try
        
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            ' This handler runs on the UI thread, so the result is put into the control here
            ' rather than inside DoWork.
            RichTextBox1.Text = Key
        Catch ex As Exception
            ENotes_Win.ErrMsg("Generate Key failed")
            ENotes_Win.ErrLog(ex.ToString)
        End Try
        
    End Sub

    Private Sub KeyGen_Win_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Save stays hidden until RichTextBox2 holds a path; AllowDrop is needed for RichTextBox1
        ' to raise its drag events.
        Save_Btn.Visible = False
        RichTextBox1.AllowDrop = True
    End Sub
End Class
