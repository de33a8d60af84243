' A form that takes one input file and an output path, then encrypts or decrypts the input with a
' key by calling ENotes_Win.Crypt. The input path can be typed, picked in the open dialog or
' dropped, and it drives UpdateRB2, which builds the output path from the input's folder and a
' name from BatchEn_Win chosen by the mode radio buttons. An input name containing "(crypt)"
' switches the mode to decrypt. The action button shows only while both paths are non-empty. The
' key box starts with ENotes_Win's password, can be filled from a dropped key file, and each
' change is passed back to ENotes_Win.
Imports System.IO

Public Class EFile
    ''' <summary>
    ''' Documents folder, used as the fallback starting directory for both file dialogs.
    ''' </summary>
    Dim MD As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments

    'Fills in the output text box automatically
    Private Sub RichTextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles RichTextBox1.TextChanged
        Dim Ext As String
        If RichTextBox1.Text <> "" Then
            ' Only an existing file fills the output box; a partial or wrong path clears it, which
            ' then hides the button below.
            If File.Exists(RichTextBox1.Text) = True Then
                ' UpdateRB2 runs before the mode is set, so it uses the old mode; if the checks
                ' below change the mode, Encrypt_RB_CheckedChanged rebuilds the output with the
                ' new one.
                UpdateRB2(RichTextBox1.Text)
                ' Holds the whole file name, not just the extension, so "notes(crypt).txt" selects
                ' decrypt.
                Ext = My.Computer.FileSystem.GetName(RichTextBox1.Text)
                If Ext.Contains("(crypt)") = True Then
                    Encrypt_RB.Checked = False
                    Decrypt_RB.Checked = True
                Else
                    Encrypt_RB.Checked = True
                    Decrypt_RB.Checked = False
                End If
            Else
                RichTextBox2.Text = ""
            End If
            If RichTextBox2.Text <> "" Then
                Encrypt_Btn.Visible = True
            Else
                Encrypt_Btn.Visible = False
            End If
        Else
            Encrypt_Btn.Visible = False
        End If
    End Sub

    'Makes encrypt button visible when text is in both text boxes
    Private Sub RichTextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles RichTextBox2.TextChanged
        If RichTextBox1.Text <> "" Then
            If RichTextBox2.Text <> "" Then
                Encrypt_Btn.Visible = True
            Else
                Encrypt_Btn.Visible = False
            End If
        Else
            Encrypt_Btn.Visible = False
        End If
    End Sub

    'Chooses input file
    Private Sub OpenFile_Btn_Click(sender As System.Object, e As System.EventArgs) Handles OpenFile_Btn.Click

        ' Clearing the name first means a cancelled dialog leaves it empty, and the input box
        ' stays unchanged even though the dialog result is not checked.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = MD
        OpenFileDialog1.Filter = "All Files|*.*"

        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then
            RichTextBox1.Text = OpenFileDialog1.FileName
        End If

    End Sub

    'Chooses output file
    Private Sub SaveFile_Btn_Click(sender As System.Object, e As System.EventArgs) Handles SaveFile_Btn.Click
        Dim Typ As String
        If RichTextBox2.Text <> "" Then
            ' The dialog starts from the current output only when its folder exists, with a filter
            ' for its extension, e.g. "Current Type (.txt)|*.txt" if GetExt returns ".txt".
            If Directory.Exists(My.Computer.FileSystem.GetParentPath(RichTextBox2.Text)) Then
                SaveFileDialog1.FileName = My.Computer.FileSystem.GetName(RichTextBox2.Text)
                Typ = BatchEn_Win.GetExt(My.Computer.FileSystem.GetName(RichTextBox2.Text))
                SaveFileDialog1.Filter = "Current Type (" + Typ + ")|*" + Typ + "|All Files|*.*"
                SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.GetParentPath(RichTextBox2.Text)
            Else
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.InitialDirectory = MD
            End If
        Else
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.InitialDirectory = MD
        End If

        ' A cancelled dialog keeps the existing output path.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK AndAlso SaveFileDialog1.FileName <> "" Then
            RichTextBox2.Text = SaveFileDialog1.FileName
        End If

    End Sub

    'Calls function within ENotes_Win to encrypt/decrypt the file
    Private Sub Encrypt_Btn_Click(sender As System.Object, e As System.EventArgs) Handles Encrypt_Btn.Click
        Try
            ' Only the input is checked for existence; the output path goes to Crypt unchecked,
            ' and the last argument is True for encrypt and False for decrypt.
            If File.Exists(RichTextBox1.Text) Then
                If TextBox1.Text <> "" Then
                    If Encrypt_RB.Checked Then
                        ENotes_Win.Crypt(RichTextBox1.Text, RichTextBox2.Text, TextBox1.Text, True)
                        MsgBox("Encrypted File!", , "Encrypted Notes")
                    Else
                        ENotes_Win.Crypt(RichTextBox1.Text, RichTextBox2.Text, TextBox1.Text, False)
                        MsgBox("Decrypted File!", , "Encrypted Notes")
                    End If
                Else
                    MsgBox("Enter the key", , "Encrypted Notes")
                End If
            Else
                MsgBox("That file does not exist")
            End If
        Catch ex As Exception
            ENotes_Win.ErrMsg("Encrypt/Decrypt failed")
            ENotes_Win.ErrLog(ex.ToString)
        End Try
    End Sub

    'Controls button text and visibility
    Private Sub Encrypt_RB_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Encrypt_RB.CheckedChanged
        If Encrypt_RB.Checked = True Then
            Encrypt_Btn.Text = "Encrypt"
            KeyGen_Btn.Visible = True
        Else
            Encrypt_Btn.Text = "Decrypt"
            KeyGen_Btn.Visible = False
        End If
        ' Toggling the mode rebuilds the output name, since encrypt and decrypt map names
        ' differently.
        If RichTextBox1.Text <> "" Then
            UpdateRB2(RichTextBox1.Text)
        End If
    End Sub

    'Copies password and hides encrypt button on form load and enables drag-n-drop
    Private Sub EFile_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = ENotes_Win.Password_TB.Text
        ' Hidden until both path boxes are filled by the TextChanged handlers.
        Encrypt_Btn.Visible = False
        RichTextBox1.AllowDrop = True
        TextBox1.AllowDrop = True
    End Sub

    'Drag and dropper
    Private Sub RichTextBox1_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    'Drop handler
    Private Sub RichTextBox1_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragDrop
        Dim FileList() As Object
        Dim File1 As String
        Dim Chk As String
        ' Only the first dropped item is used; names without a dot are rejected, so a folder like
        ' "Docs" is refused.
        FileList = e.Data.GetData(DataFormats.FileDrop)
        File1 = FileList.GetValue(0).ToString
        Chk = My.Computer.FileSystem.GetName(File1)
        If Chk.Contains(".") = True Then
            RichTextBox1.Text = File1
            ' Called directly as well, because the TextChanged handler clears the output when the
            ' dropped path is not an existing file.
            UpdateRB2(File1)
        Else
            MsgBox("Only files are allowed")
        End If

    End Sub

    'Updates the output file name
    Public Sub UpdateRB2(ByVal File1 As String)
        ' Joins the input's parent folder and "\" with a name from BatchEn_Win, e.g. "C:\a\b.txt"
        ' becomes "C:\a\" plus GetNewName("b.txt") in encrypt mode, or plus GetOrgName in decrypt
        ' mode.
        Dim NewFile As String = ""
        Dim ChkFile As String
        ChkFile = My.Computer.FileSystem.GetName(File1)
        NewFile = My.Computer.FileSystem.GetParentPath(File1)

        If Encrypt_RB.Checked Then
            NewFile = NewFile + "\" + BatchEn_Win.GetNewName(ChkFile)
        Else
            NewFile = NewFile + "\" + BatchEn_Win.GetOrgName(ChkFile)
        End If
        RichTextBox2.Text = NewFile
    End Sub

    'Drop handler
    Private Sub TextBox1_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragDrop
        Dim FileList() As Object
        Dim File1 As String
        FileList = e.Data.GetData(DataFormats.FileDrop)
        File1 = FileList.GetValue(0).ToString
        ' Dropped paths that are not existing files are ignored without a message.
        If File.Exists(File1) Then
            ' Any path containing ".crypt" anywhere is accepted as a key file, not only one with
            ' that extension.
            If File1.Contains(".crypt") Then
                TextBox1.Text = ENotes_Win.OpenKey(File1)
            Else
                MsgBox("Invalid Key file")
            End If
        End If
    End Sub

    'Drag and dropper
    Private Sub TextBox1_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    'Passes the key to the main form
    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        ' Runs on every edit, including the copy of the password made at load.
        ENotes_Win.UpdateKeys(TextBox1.Text)
    End Sub

    'Open the key generator
    Private Sub KeyGen_Btn_Click(sender As System.Object, e As System.EventArgs) Handles KeyGen_Btn.Click
        KeyGen_Win.Show()
    End Sub

End Class
