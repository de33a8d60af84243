<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BatchEn_Win
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BatchEn_Win))
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.InFileNm_LB = New System.Windows.Forms.Label()
        Me.OutFileNm_LB = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ChgDir_Btn = New System.Windows.Forms.Button()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Remove_Btn = New System.Windows.Forms.Button()
        Me.Clear_Btn = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Key_TB = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Encrypt_Btn = New System.Windows.Forms.Button()
        Me.Cancel_Btn = New System.Windows.Forms.Button()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Crypt_BW = New System.ComponentModel.BackgroundWorker()
        Me.Crypt_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.AllowDrop = True
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.Location = New System.Drawing.Point(12, 25)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(366, 342)
        Me.ListBox1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Input Files"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(392, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Input file name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(384, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Output file name:"
        '
        'InFileNm_LB
        '
        Me.InFileNm_LB.AutoSize = True
        Me.InFileNm_LB.Location = New System.Drawing.Point(477, 25)
        Me.InFileNm_LB.Name = "InFileNm_LB"
        Me.InFileNm_LB.Size = New System.Drawing.Size(16, 13)
        Me.InFileNm_LB.TabIndex = 5
        Me.InFileNm_LB.Text = "..."
        '
        'OutFileNm_LB
        '
        Me.OutFileNm_LB.AutoSize = True
        Me.OutFileNm_LB.Location = New System.Drawing.Point(477, 50)
        Me.OutFileNm_LB.Name = "OutFileNm_LB"
        Me.OutFileNm_LB.Size = New System.Drawing.Size(16, 13)
        Me.OutFileNm_LB.TabIndex = 6
        Me.OutFileNm_LB.Text = "..."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RichTextBox1)
        Me.GroupBox1.Controls.Add(Me.ChgDir_Btn)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(384, 79)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(284, 180)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Output Directory"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(6, 68)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(272, 106)
        Me.RichTextBox1.TabIndex = 3
        Me.RichTextBox1.Text = ""
        '
        'ChgDir_Btn
        '
        Me.ChgDir_Btn.Location = New System.Drawing.Point(115, 39)
        Me.ChgDir_Btn.Name = "ChgDir_Btn"
        Me.ChgDir_Btn.Size = New System.Drawing.Size(75, 23)
        Me.ChgDir_Btn.TabIndex = 2
        Me.ChgDir_Btn.Text = "Choose"
        Me.ChgDir_Btn.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(6, 42)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Custom directory"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(115, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Input file's directory"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Remove_Btn
        '
        Me.Remove_Btn.Location = New System.Drawing.Point(384, 265)
        Me.Remove_Btn.Name = "Remove_Btn"
        Me.Remove_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Remove_Btn.TabIndex = 8
        Me.Remove_Btn.Text = "Remove"
        Me.Remove_Btn.UseVisualStyleBackColor = True
        '
        'Clear_Btn
        '
        Me.Clear_Btn.Location = New System.Drawing.Point(465, 265)
        Me.Clear_Btn.Name = "Clear_Btn"
        Me.Clear_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Clear_Btn.TabIndex = 9
        Me.Clear_Btn.Text = "Clear All"
        Me.Clear_Btn.UseVisualStyleBackColor = True
        '
        'Key_TB
        '
        Me.Key_TB.AllowDrop = True
        Me.Key_TB.Location = New System.Drawing.Point(418, 294)
        Me.Key_TB.Name = "Key_TB"
        Me.Key_TB.Size = New System.Drawing.Size(250, 20)
        Me.Key_TB.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(384, 297)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Key:"
        '
        'Encrypt_Btn
        '
        Me.Encrypt_Btn.Location = New System.Drawing.Point(512, 343)
        Me.Encrypt_Btn.Name = "Encrypt_Btn"
        Me.Encrypt_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Encrypt_Btn.TabIndex = 12
        Me.Encrypt_Btn.Text = "Encrypt"
        Me.Encrypt_Btn.UseVisualStyleBackColor = True
        '
        'Cancel_Btn
        '
        Me.Cancel_Btn.Location = New System.Drawing.Point(593, 343)
        Me.Cancel_Btn.Name = "Cancel_Btn"
        Me.Cancel_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Btn.TabIndex = 13
        Me.Cancel_Btn.Text = "Close"
        Me.Cancel_Btn.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(384, 320)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(61, 17)
        Me.RadioButton3.TabIndex = 14
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Encrypt"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(384, 343)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton4.TabIndex = 15
        Me.RadioButton4.Text = "Decrypt"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Crypt_BW
        '
        '
        'Crypt_Timer
        '
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 373)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(656, 25)
        Me.ProgressBar1.TabIndex = 16
        Me.ProgressBar1.Visible = False
        '
        'BatchEn_Win
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 410)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.Cancel_Btn)
        Me.Controls.Add(Me.Encrypt_Btn)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Key_TB)
        Me.Controls.Add(Me.Clear_Btn)
        Me.Controls.Add(Me.Remove_Btn)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OutFileNm_LB)
        Me.Controls.Add(Me.InFileNm_LB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "BatchEn_Win"
        Me.Text = "Batch Encryption"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents InFileNm_LB As System.Windows.Forms.Label
    Friend WithEvents OutFileNm_LB As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ChgDir_Btn As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Remove_Btn As System.Windows.Forms.Button
    Friend WithEvents Clear_Btn As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Key_TB As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Encrypt_Btn As System.Windows.Forms.Button
    Private WithEvents Cancel_Btn As System.Windows.Forms.Button
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Crypt_BW As System.ComponentModel.BackgroundWorker
    Friend WithEvents Crypt_Timer As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
