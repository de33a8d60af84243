''' <summary>
''' Encrypts or decrypts a batch of dropped files with one key, writing each result either beside
''' its source or into a chosen folder. The Encrypt button copies the folder and key into fields and
''' starts a background worker. Depending on RadioButton3, the worker runs Encrypt or Decrypt, and
''' each of those calls ENotes_Win.Crypt once per listed file. The loop stores a percentage in
''' Progress, which a timer reads to drive the progress bar. When the worker completes, the controls
''' are unlocked again and the timer stops.
''' </summary>
Public Class BatchEn_Win

    ''' <summary>
    ''' Output folder, copied from RichTextBox1 when a run starts; only consulted when RadioButton2
    ''' (custom directory) is checked.
    ''' </summary>
    Dim Dir As String = ""
    ''' <summary>
    ''' Key taken from Key_TB at run start, so the worker uses the value present when the button was
    ''' clicked.
    ''' </summary>
    Dim Key As String = ""
    ''' <summary>
    ''' Percentage of list items processed, written by the worker loop and read by Crypt_Timer_Tick;
    ''' 0 means no item finished yet.
    ''' </summary>
    Dim Progress As Integer = 0
    Private Sub BatchEn_Win_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ListBox1.AllowDrop = True
        Me.ChgDir_Btn.Visible = False
        Me.RichTextBox1.Visible = False

        ' The timer only runs during a batch: Encrypt_Btn_Click starts it and
        ' Crypt_BW_RunWorkerCompleted stops it.
        Me.Crypt_Timer.Stop()
    End Sub

    Private Sub ListBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragDrop
        ' The drop data is an array of full paths. Names without a dot are ignored and paths
        ' already listed are not added twice. The worker later skips any entry that is not an
        ' existing file.
        For Each MyFile As String In CType(e.Data.GetData(DataFormats.FileDrop), Array)
            If My.Computer.FileSystem.GetName(MyFile).Contains(".") Then
                If Me.ListBox1.Items.Contains(MyFile) = False Then
                    Me.ListBox1.Items.Add(MyFile)
                End If
            End If
        Next
        ' Setting Sorted keeps the list alphabetical, including items added by later drops.
        Me.ListBox1.Sorted = True
    End Sub

    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then 'Choose custom output path, display button
            ChgDir_Btn.Visible = True
            RichTextBox1.Visible = True
        Else
            ChgDir_Btn.Visible = False
            RichTextBox1.Visible = False
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' SelectedItem is Nothing when no row is selected, and in VB Nothing compares equal to "",
        ' so the Remove button is hidden in that case.
        If Not ListBox1.SelectedItem = "" Then
            Remove_Btn.Visible = True
            UpdateNames(ListBox1.SelectedItem)
        Else
            Remove_Btn.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' True when the name has at least one dot anywhere, e.g. "a.txt" or "v1.2".
    ''' </summary>
    Function CheckExt(ByVal FileName As String) As Boolean
        If FileName.Contains(".") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Scans every character and keeps the position of the last dot, then cuts from there. For
    ''' "report.v2.txt", Index ends at 9 and the result is "report.v2". With no dot, Index stays at
    ''' the length, nothing is removed and the whole name is returned.
    ''' </summary>
    Function GetName(ByVal FileName As String) As String
        Dim Index As Integer = FileName.Length
        Dim Position As Integer = 0
        For Each Character In FileName
            If Character = "." Then
                Index = Position
            End If
            Position = Position + 1
        Next
        Return FileName.Remove(Index, FileName.Length - Index)
    End Function

    Function GetExt(ByVal FileName As String) As String
        ' FileInfo.Extension includes the leading dot, e.g. ".txt", and is empty when the name has
        ' no dot.
        Return My.Computer.FileSystem.GetFileInfo(FileName).Extension
    End Function

    Function GetNewName(ByVal FileName As String) As String
        ' Inserts the marker before the last extension: "notes.txt" becomes "notes(crypt).txt".
        Return GetName(FileName) & "(crypt)" & GetExt(FileName)
    End Function

    Function GetOrgName(ByVal FileName As String) As String
        Dim tmp As String = FileName
        ' Replace strips every occurrence of the marker, so "notes(crypt).txt" gives "notes.txt";
        ' a name without the marker comes back unchanged.
        If tmp.Contains("(crypt)") Then
            tmp = tmp.Replace("(crypt)", "")
        End If
        Return tmp
    End Function

    Sub UpdateNames(ByVal File1 As String)
        Dim FullName As String
        FullName = My.Computer.FileSystem.GetName(File1)
        ' RadioButton3 checked means encrypt mode. The labels preview the input name and the name
        ' the output will get. Names without a dot leave the labels as they were.
        If RadioButton3.Checked Then 'encrypt
            If FullName.Contains(".") Then
                InFileNm_LB.Text = FullName
                ToolTip1.SetToolTip(InFileNm_LB, InFileNm_LB.Text)
                OutFileNm_LB.Text = GetNewName(FullName)
                ToolTip1.SetToolTip(OutFileNm_LB, OutFileNm_LB.Text)
            End If
        Else
            If FullName.Contains(".") Then
                InFileNm_LB.Text = FullName
                ToolTip1.SetToolTip(InFileNm_LB, InFileNm_LB.Text)
                OutFileNm_LB.Text = GetOrgName(FullName)
                ToolTip1.SetToolTip(OutFileNm_LB, OutFileNm_LB.Text)
            End If
        End If

    End Sub

    Private Sub Remove_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Remove_Btn.Click
        Me.ListBox1.Items.Remove(Me.ListBox1.SelectedItem)
    End Sub

    Private Sub Clear_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clear_Btn.Click
        If MsgBox("Clear all?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Me.ListBox1.Items.Clear()
        End If
    End Sub

    Private Sub ChgDir_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChgDir_Btn.Click
        Me.FolderBrowserDialog1.ShowDialog()
        If FolderBrowserDialog1.SelectedPath <> "" Then
            Me.RichTextBox1.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Cancel_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Btn.Click
        Close()
    End Sub

    Private Sub Encrypt_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Encrypt_Btn.Click

        Dir = RichTextBox1.Text
        Key = Key_TB.Text

        ' Both the key and a non-empty list are required before any work starts.
        If Key_TB.Text <> "" Then 'if key isn't blank

            If Me.ListBox1.Items.Count <> 0 Then
                ' The list-editing controls and drag-and-drop are locked so the list stays the
                ' same while the worker walks it; RunWorkerCompleted unlocks them.
                Me.Remove_Btn.Enabled = False
                Me.Clear_Btn.Enabled = False
                Me.Encrypt_Btn.Enabled = False
                Me.ListBox1.AllowDrop = False
                ' Resetting to 0 makes the timer show a marquee until the first item finishes.
                Progress = 0
                Me.ProgressBar1.Visible = True
                Me.Crypt_Timer.Start()
                Me.Crypt_BW.RunWorkerAsync()
            Else
                MsgBox("Drag the files you want to encrypt/decrypt into the list box first")
            End If


        Else
            MsgBox("Enter a Key")
        End If

    End Sub

    Sub Encrypt()
        Dim FullName As String = ""
        Dim EncryptedName As String = ""
        Dim Cnt As Integer = 0
        Dim ErrCount As Integer = 0

        If Me.ListBox1.Items.Count <> 0 Then
            If Key <> "" Then
                ' Each item's output path is the custom folder or the item's own parent folder,
                ' plus the marked name. Any exception from Crypt is only counted, and the loop
                ' moves on to the next item.
                For Each ITEM As String In Me.ListBox1.Items
                    FullName = My.Computer.FileSystem.GetName(ITEM)
                    If System.IO.File.Exists(ITEM) Then
                        If RadioButton2.Checked Then 'custom dir
                            If System.IO.Directory.Exists(Dir) Then
                                Try
                                    EncryptedName = Dir & "\" & GetNewName(FullName)
                                    ENotes_Win.Crypt(ITEM, EncryptedName, Key, True)
                                Catch
                                    ErrCount = ErrCount + 1
                                End Try
                            Else
                                ' A missing custom folder ends the loop at the first existing
                                ' file, and "Finished!" is still shown afterwards.
                                MsgBox("That directory does not exist")
                                Exit For
                            End If
                        Else
                            Try
                                EncryptedName = My.Computer.FileSystem.GetParentPath(ITEM) & "\" & GetNewName(FullName)
                                ENotes_Win.Crypt(ITEM, EncryptedName, Key, True)
                            Catch
                                ErrCount = ErrCount + 1
                            End Try
                        End If
                    End If
                    ' Items that were not found as files are counted too, so progress still
                    ' reaches 100 when some are skipped.
                    Cnt = Cnt + 1
                    ' VB's / divides as floating point and the assignment to Integer rounds. With
                    ' 3 items this gives 33 after the first and 67 after the second.
                    Progress = (Cnt / Me.ListBox1.Items.Count) * 100
                Next
                MsgBox("Finished!")
                If ErrCount <> 0 Then
                    MsgBox(ErrCount & " files could not be encrypted")
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors Encrypt, but the output name has "(crypt)" removed and Crypt is called with False
    ''' instead of True.
    ''' </summary>
    Sub Decrypt()
        Dim FullName As String = ""
        Dim NewName As String = ""
        Dim Cnt As Integer = 0
        Dim ErrCount As Integer = 0

        If Me.ListBox1.Items.Count <> 0 Then
            If Not Key = "" Then
                For Each ITEM As String In Me.ListBox1.Items
                    FullName = My.Computer.FileSystem.GetName(ITEM)
                    If System.IO.File.Exists(ITEM) Then
                        If RadioButton2.Checked Then 'custom dir
                            If System.IO.Directory.Exists(Dir) Then
                                Try
                                    ' Example: in folder D:\out, "notes(crypt).txt" is written
                                    ' back as D:\out\notes.txt.
                                    NewName = Dir & "\" & GetOrgName(FullName)
                                    ENotes_Win.Crypt(ITEM, NewName, Key, False)
                                Catch
                                    ErrCount = ErrCount + 1
                                End Try
                            Else
                                MsgBox("That directory does not exist")
                                Exit For
                            End If
                        Else
                            Try
                                NewName = My.Computer.FileSystem.GetParentPath(ITEM) & "\" & GetOrgName(FullName)
                                ENotes_Win.Crypt(ITEM, NewName, Key, False)
                            Catch
                                ErrCount = ErrCount + 1
                            End Try

                        End If
                    End If
                    Cnt = Cnt + 1
                    Progress = (Cnt / Me.ListBox1.Items.Count) * 100
                Next
                MsgBox("Finished!")
                If ErrCount <> 0 Then
                    MsgBox(ErrCount & " files could not be decrypted")
                End If
            End If
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            Encrypt_Btn.Text = "Encrypt"
        Else
            Encrypt_Btn.Text = "Decrypt"
        End If
    End Sub

    Private Sub Key_TB_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Key_TB.DragDrop
        Dim FirstFile As String
        ' Only the first dropped path is used; any further files in the drop are ignored.
        FirstFile = CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString

        If System.IO.File.Exists(FirstFile) Then
            ' The check is a substring test on the whole path, so ".crypt" anywhere in it passes.
            If Not FirstFile.Contains(".crypt") Then
                MsgBox("Invalid Key file")
            Else
                ' The text box is filled with whatever ENotes_Win.OpenKey returns for the file,
                ' and that in turn raises Key_TB_TextChanged.
                Me.Key_TB.Text = ENotes_Win.OpenKey(FirstFile)
            End If
        End If
    End Sub

    Private Sub Key_TB_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Key_TB.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Key_TB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key_TB.TextChanged
        ' Every edit to the key, typed or loaded from a file, is passed on to
        ' ENotes_Win.UpdateKeys.
        ENotes_Win.UpdateKeys(Key_TB.Text)
    End Sub

    Private Sub Crypt_BW_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Crypt_BW.DoWork
        ' The mode is read once when the worker starts, so the whole batch runs in a single
        ' direction.
        If Me.RadioButton3.Checked Then
            Encrypt()
        Else
            Decrypt()
        End If
    End Sub

    Private Sub Crypt_BW_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Crypt_BW.RunWorkerCompleted
        ' Undoes exactly what Encrypt_Btn_Click disabled, and hides the progress bar again.
        Me.Remove_Btn.Enabled = True
        Me.Clear_Btn.Enabled = True
        Me.Encrypt_Btn.Enabled = True
        Me.ListBox1.AllowDrop = True
        Me.ProgressBar1.Visible = False

        Me.Crypt_Timer.Stop()
    End Sub

    Private Sub Crypt_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Crypt_Timer.Tick
        ' Capped at 100 so the value written to the bar stays within its percentage range.
        If Progress > 100 Then
            Progress = 100
        End If
        ' Zero means nothing has finished yet, so a marquee shows activity. After that the bar
        ' switches to continuous and shows the real percentage.
        If Progress = 0 Then
            Me.ProgressBar1.Style = ProgressBarStyle.Marquee
        Else
            Me.ProgressBar1.Style = ProgressBarStyle.Continuous
            Me.ProgressBar1.Value = Progress
        End If
    End Sub
End Class
