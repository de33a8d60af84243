''' <summary>
''' A window for shift-based encryption of text, with a code for each character. Three boxes hold
''' the plain text, the key and the cipher text. Generate makes a key as long as the plain text.
''' Encrypt and Decrypt add or subtract key codes character by character, and Modular folds each sum
''' back into range. The save buttons, and files dropped on the boxes, move key and cipher text to
''' and from disk.
''' </summary>
Public Class OTP_Win
    ''' <summary>
    ''' Starting folder for both save dialogs.
    ''' </summary>
    Dim MD As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments

    Private Sub OTP_Win_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without AllowDrop the boxes never raise the DragEnter and DragDrop handlers below.
        RichTextBox1.AllowDrop = True
        RichTextBox2.AllowDrop = True
        RichTextBox3.AllowDrop = True
    End Sub

    Private Sub Gen_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Gen_Btn.Click
        ' An empty text would give an empty key, which is of no use to Encrypt.
        If RichTextBox1.Text.Length = 0 Then
            MsgBox("Enter The Text First")
        Else
            OTPGen()
        End If
    End Sub

    Public Sub OTPGen()
        ' The key must have one character for each text character, because Encrypt and Decrypt
        ' return an empty string when the lengths differ.
        RichTextBox2.Text = KeyGen_Win.WordGen(RichTextBox1.Text.Length)
    End Sub

    ''' <summary>This is an implementation of a one-time pad encryption</summary>
    ''' <param name="PlainText">The text to be encrypted (or encoded)</param>
    ''' <param name="Key">The key used to encrypt</param>
    ''' <returns>Returns the encrypted (or encoded) text</returns>
    ''' <remarks>You can send and save the encoded text</remarks>
    Public Function Encrypt(ByVal PlainText As String, ByVal Key As String) As String
        ' A length mismatch returns an empty string rather than raising an error, so the caller
        ' just sees an empty result box.
        If PlainText.Length <> Key.Length Then
            Return ""
        End If
        Dim EncryptedText As String = ""
        Dim PlainTextAsc As Integer = 0
        Dim KeyAsc As Integer = 0
        Dim PlainTextChar As Char = Nothing
        Dim KeyChar As Char = Nothing
        Dim KeyResult As Integer = 0
        Dim ConvertCharResult As Char = Nothing
        For i As Integer = 1 To PlainText.Length
            PlainTextChar = CChar(Mid(PlainText, i, 1))
            PlainTextAsc = Asc(PlainTextChar)
            ' Asc maps a character through the ANSI code page; when Chr cannot map that code back
            ' to the same character, the whole result is abandoned.
            If Chr(PlainTextAsc) <> PlainTextChar Then 'outside the ANSI code page, it could not come back
                Return ""
            End If
            KeyChar = CChar(Mid(Key, i, 1))
            KeyAsc = Asc(KeyChar)
            ' Two single-byte codes sum to between 0 and 510; for example, plain code 200 plus key
            ' code 100 gives 300.
            KeyResult = PlainTextAsc + KeyAsc
            ' Modular brings 300 down to 45, which becomes the cipher character.
            ConvertCharResult = Chr(Modular(KeyResult, 255))
            EncryptedText = EncryptedText & ConvertCharResult
        Next i
        Return EncryptedText
    End Function

    ''' <summary>This is an implementation of a one-time pad encryption</summary>
    ''' <param name="CypherText">The text to be decrypted (or decoded)</param>
    ''' <param name="Key">The key used to decrypt</param>
    ''' <returns>Returns the decrypted (or decoded) text</returns>
    ''' <remarks>You can decrypt the CypherText encrypted from this application by using this same application or from this function</remarks>
    Public Function Decrypt(ByVal CypherText As String, ByVal Key As String) As String
        If CypherText.Length <> Key.Length Then
            Return ""
        End If
        Dim DecryptedText As String = ""
        Dim CypherTextAsc As Integer = 0
        Dim KeyAsc As Integer = 0
        Dim CypherTextChar As Char = Nothing
        Dim KeyChar As Char = Nothing
        Dim KeyResult As Integer = 0
        Dim ConvertCharResult As Char = Nothing
        For i As Integer = 1 To CypherText.Length
            CypherTextChar = CChar(Mid(CypherText, i, 1))
            CypherTextAsc = Asc(CypherTextChar)
            KeyChar = CChar(Mid(Key, i, 1))
            KeyAsc = Asc(KeyChar)
            ' Adding 255 before subtracting the key keeps the value non-negative, which matters
            ' because Modular returns negative numbers unchanged; for example, cipher code 45
            ' gives 45 + 255 - 100 = 200, the original plain code.
            KeyResult = (CypherTextAsc + 255) - KeyAsc
            ConvertCharResult = Chr(Modular(KeyResult, 255))
            DecryptedText = DecryptedText & ConvertCharResult
        Next i
        Return DecryptedText
    End Function

    ''' <param name="Count">The number to be divided</param>
    ''' <param name="MSize">The number as the divider</param>
    Public Function Modular(ByVal Count As Integer, ByVal MSize As Integer) As Integer
        ' Reduces by repeated subtraction rather than Mod, so the result is in 1 to MSize for
        ' positive input, not 0 to MSize - 1: 300 gives 45, 510 gives 255, and 255 stays 255. Zero
        ' and negative values come back as they are.
        Dim TheNumber As Integer = 0
        TheNumber = Count
        While TheNumber > MSize
            TheNumber = TheNumber - MSize
        End While
        Return TheNumber
    End Function

    Private Sub Encrypt_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Encrypt_Btn.Click
        ' An empty cipher box means the lengths differed or a character failed the code-page
        ' check.
        RichTextBox3.Text = Encrypt(RichTextBox1.Text, RichTextBox2.Text)
    End Sub

    Private Sub Decrypt_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Decrypt_Btn.Click
        ' Decrypting overwrites the plain text box with the result.
        RichTextBox1.Text = Decrypt(RichTextBox3.Text, RichTextBox2.Text)
    End Sub

    Private Sub SaveKey_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveKey_Btn.Click
        ' The name is cleared first, so after a cancelled dialog it stays empty and the Else
        ' branch exits.
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.InitialDirectory = MD
        SaveFileDialog1.Filter = "ENotes OTP Key files (.otpcrypt)|*.otpcrypt"
        SaveFileDialog1.ShowDialog()
        Dim KeyFile As String
        If SaveFileDialog1.FileName <> "" Then
            KeyFile = SaveFileDialog1.FileName
        Else
            Exit Sub
        End If
        ' KeyGen_Win does the writing; this handler only supplies the key text and the chosen
        ' path.
        KeyGen_Win.SaveKey(RichTextBox2.Text, KeyFile)
    End Sub

    Private Sub SaveTxt_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveTxt_Btn.Click
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.Filter = "Text Files (.txt)|*.txt|All Files|*.*"
        SaveFileDialog1.InitialDirectory = MD
        SaveFileDialog1.ShowDialog()
        Dim TextFile As String
        If SaveFileDialog1.FileName <> "" Then
            TextFile = SaveFileDialog1.FileName
        Else
            Exit Sub
        End If
        ' False overwrites rather than appends, and Encoding.Default writes with the same ANSI
        ' code page that Asc and Chr use for the cipher characters.
        My.Computer.FileSystem.WriteAllText(TextFile, RichTextBox3.Text, False, System.Text.Encoding.Default)
        MsgBox("File Saved!")
    End Sub

    Private Sub RichTextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragEnter
        ' Only file drops get the Copy effect; refusing other data means DragDrop is not raised
        ' for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub RichTextBox2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox2.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub RichTextBox3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox3.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub RichTextBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragDrop
        ' Only the first of several dropped items is used.
        Dim DroppedFile As String = CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString
        Dim FileName As String = My.Computer.FileSystem.GetName(DroppedFile)
        ' A dot in the name is the only test used to tell a file from a folder; the text is read
        ' with ReadAllText's default encoding.
        If FileName.Contains(".") Then
            RichTextBox1.Text = My.Computer.FileSystem.ReadAllText(DroppedFile)
        Else
            MsgBox("Only files are allowed")
        End If
    End Sub

    Private Sub RichTextBox2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox2.DragDrop
        Dim DroppedFile As String = CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString
        Dim FileName As String = My.Computer.FileSystem.GetName(DroppedFile)
        ' Unlike the other two drop handlers, this one checks that the path exists, and it ignores
        ' a non-existent drop without a message.
        If IO.File.Exists(DroppedFile) Then
            ' The match is a substring test, so the ".otpcrypt" text may appear anywhere in the
            ' name, not only at the end.
            If FileName.Contains(".otpcrypt") Then
                RichTextBox2.Text = ENotes_Win.OpenKey(DroppedFile)
            Else
                MsgBox("Invalid Key file")
            End If
        End If
    End Sub

    Private Sub RichTextBox3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox3.DragDrop
        Dim DroppedFile As String = CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString
        Dim FileName As String = My.Computer.FileSystem.GetName(DroppedFile)
        If FileName.Contains(".") Then
            ' Loading as plain text keeps RichTextBox from reading the file as RTF markup.
            RichTextBox3.LoadFile(DroppedFile, RichTextBoxStreamType.PlainText)
        Else
            MsgBox("Only files are allowed")
        End If
    End Sub

    Private Sub Cancel_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Btn.Click
        ' Closes only this window; anything not saved is lost.
        Me.Close()
    End Sub
End Class
