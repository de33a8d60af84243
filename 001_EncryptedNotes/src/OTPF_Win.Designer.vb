<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OTPF_Win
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
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KeyGen_BW1 = New System.ComponentModel.BackgroundWorker()
        Me.Crypt_BW = New System.ComponentModel.BackgroundWorker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cancel_Btn = New System.Windows.Forms.Button()
        Me.GenKey_Btn = New System.Windows.Forms.Button()
        Me.SaveKey_Btn = New System.Windows.Forms.Button()
        Me.Decrypt_Btn = New System.Windows.Forms.Button()
        Me.Encrypt_Btn = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.OutFile_Btn = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.KeyGen_BW2 = New System.ComponentModel.BackgroundWorker()
        Me.KeyGen_BW3 = New System.ComponentModel.BackgroundWorker()
        Me.KeyGen_BW4 = New System.ComponentModel.BackgroundWorker()
        Me.KeyGen_BW5 = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 25)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(175, 250)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Input file:"
        '
        'KeyGen_BW1
        '
        '
        'Crypt_BW
        '
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(190, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Key:"
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Location = New System.Drawing.Point(193, 25)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(274, 250)
        Me.RichTextBox2.TabIndex = 3
        Me.RichTextBox2.Text = ""
        '
        'RichTextBox3
        '
        Me.RichTextBox3.Location = New System.Drawing.Point(473, 25)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Size = New System.Drawing.Size(175, 250)
        Me.RichTextBox3.TabIndex = 4
        Me.RichTextBox3.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(470, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Output file:"
        '
        'Cancel_Btn
        '
        Me.Cancel_Btn.Location = New System.Drawing.Point(573, 281)
        Me.Cancel_Btn.Name = "Cancel_Btn"
        Me.Cancel_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Btn.TabIndex = 6
        Me.Cancel_Btn.Text = "Cancel"
        Me.Cancel_Btn.UseVisualStyleBackColor = True
        '
        'GenKey_Btn
        '
        Me.GenKey_Btn.Location = New System.Drawing.Point(357, 281)
        Me.GenKey_Btn.Name = "GenKey_Btn"
        Me.GenKey_Btn.Size = New System.Drawing.Size(94, 23)
        Me.GenKey_Btn.TabIndex = 7
        Me.GenKey_Btn.Text = "Generate Key"
        Me.GenKey_Btn.UseVisualStyleBackColor = True
        '
        'SaveKey_Btn
        '
        Me.SaveKey_Btn.Location = New System.Drawing.Point(276, 281)
        Me.SaveKey_Btn.Name = "SaveKey_Btn"
        Me.SaveKey_Btn.Size = New System.Drawing.Size(75, 23)
        Me.SaveKey_Btn.TabIndex = 8
        Me.SaveKey_Btn.Text = "Save Key"
        Me.SaveKey_Btn.UseVisualStyleBackColor = True
        '
        'Decrypt_Btn
        '
        Me.Decrypt_Btn.Location = New System.Drawing.Point(195, 281)
        Me.Decrypt_Btn.Name = "Decrypt_Btn"
        Me.Decrypt_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Decrypt_Btn.TabIndex = 9
        Me.Decrypt_Btn.Text = "Decrypt"
        Me.Decrypt_Btn.UseVisualStyleBackColor = True
        '
        'Encrypt_Btn
        '
        Me.Encrypt_Btn.Location = New System.Drawing.Point(114, 281)
        Me.Encrypt_Btn.Name = "Encrypt_Btn"
        Me.Encrypt_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Encrypt_Btn.TabIndex = 10
        Me.Encrypt_Btn.Text = "Encrypt"
        Me.Encrypt_Btn.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 310)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(635, 23)
        Me.ProgressBar1.TabIndex = 11
        '
        'OutFile_Btn
        '
        Me.OutFile_Btn.Location = New System.Drawing.Point(457, 281)
        Me.OutFile_Btn.Name = "OutFile_Btn"
        Me.OutFile_Btn.Size = New System.Drawing.Size(110, 23)
        Me.OutFile_Btn.TabIndex = 12
        Me.OutFile_Btn.Text = "Choose output file"
        Me.OutFile_Btn.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'KeyGen_BW2
        '
        '
        'KeyGen_BW3
        '
        '
        'KeyGen_BW4
        '
        '
        'KeyGen_BW5
        '
        '
        'OTPF_Win
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 343)
        Me.Controls.Add(Me.OutFile_Btn)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Encrypt_Btn)
        Me.Controls.Add(Me.Decrypt_Btn)
        Me.Controls.Add(Me.SaveKey_Btn)
        Me.Controls.Add(Me.GenKey_Btn)
        Me.Controls.Add(Me.Cancel_Btn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RichTextBox3)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Name = "OTPF_Win"
        Me.Text = "One-Time Pad File encryption"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KeyGen_BW1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Crypt_BW As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cancel_Btn As System.Windows.Forms.Button
    Friend WithEvents GenKey_Btn As System.Windows.Forms.Button
    Friend WithEvents SaveKey_Btn As System.Windows.Forms.Button
    Friend WithEvents Decrypt_Btn As System.Windows.Forms.Button
    Friend WithEvents Encrypt_Btn As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents OutFile_Btn As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents KeyGen_BW2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents KeyGen_BW3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents KeyGen_BW4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents KeyGen_BW5 As System.ComponentModel.BackgroundWorker
End Class
