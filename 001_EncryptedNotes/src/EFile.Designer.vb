<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EFile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EFile))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFile_Btn = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SaveFile_Btn = New System.Windows.Forms.Button()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.Encrypt_Btn = New System.Windows.Forms.Button()
        Me.Encrypt_RB = New System.Windows.Forms.RadioButton()
        Me.Decrypt_RB = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.KeyGen_Btn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Key:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(46, 12)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(224, 20)
        Me.TextBox1.TabIndex = 1
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'OpenFile_Btn
        '
        Me.OpenFile_Btn.Location = New System.Drawing.Point(12, 38)
        Me.OpenFile_Btn.Name = "OpenFile_Btn"
        Me.OpenFile_Btn.Size = New System.Drawing.Size(105, 23)
        Me.OpenFile_Btn.TabIndex = 2
        Me.OpenFile_Btn.Text = "Choose input file"
        Me.OpenFile_Btn.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 67)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(258, 137)
        Me.RichTextBox1.TabIndex = 3
        Me.RichTextBox1.Text = ""
        Me.ToolTip1.SetToolTip(Me.RichTextBox1, "Drag and drop the target file")
        '
        'SaveFile_Btn
        '
        Me.SaveFile_Btn.Location = New System.Drawing.Point(12, 210)
        Me.SaveFile_Btn.Name = "SaveFile_Btn"
        Me.SaveFile_Btn.Size = New System.Drawing.Size(105, 23)
        Me.SaveFile_Btn.TabIndex = 4
        Me.SaveFile_Btn.Text = "Choose output file"
        Me.SaveFile_Btn.UseVisualStyleBackColor = True
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Location = New System.Drawing.Point(12, 239)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(258, 137)
        Me.RichTextBox2.TabIndex = 5
        Me.RichTextBox2.Text = ""
        '
        'Encrypt_Btn
        '
        Me.Encrypt_Btn.Location = New System.Drawing.Point(202, 382)
        Me.Encrypt_Btn.Name = "Encrypt_Btn"
        Me.Encrypt_Btn.Size = New System.Drawing.Size(68, 23)
        Me.Encrypt_Btn.TabIndex = 6
        Me.Encrypt_Btn.Text = "Encrypt"
        Me.Encrypt_Btn.UseVisualStyleBackColor = True
        '
        'Encrypt_RB
        '
        Me.Encrypt_RB.AutoSize = True
        Me.Encrypt_RB.Checked = True
        Me.Encrypt_RB.Location = New System.Drawing.Point(12, 385)
        Me.Encrypt_RB.Name = "Encrypt_RB"
        Me.Encrypt_RB.Size = New System.Drawing.Size(61, 17)
        Me.Encrypt_RB.TabIndex = 7
        Me.Encrypt_RB.TabStop = True
        Me.Encrypt_RB.Text = "Encrypt"
        Me.Encrypt_RB.UseVisualStyleBackColor = True
        '
        'Decrypt_RB
        '
        Me.Decrypt_RB.AutoSize = True
        Me.Decrypt_RB.Location = New System.Drawing.Point(12, 408)
        Me.Decrypt_RB.Name = "Decrypt_RB"
        Me.Decrypt_RB.Size = New System.Drawing.Size(62, 17)
        Me.Decrypt_RB.TabIndex = 8
        Me.Decrypt_RB.Text = "Decrypt"
        Me.Decrypt_RB.UseVisualStyleBackColor = True
        '
        'KeyGen_Btn
        '
        Me.KeyGen_Btn.Location = New System.Drawing.Point(111, 382)
        Me.KeyGen_Btn.Name = "KeyGen_Btn"
        Me.KeyGen_Btn.Size = New System.Drawing.Size(85, 23)
        Me.KeyGen_Btn.TabIndex = 9
        Me.KeyGen_Btn.Text = "Generate Key"
        Me.KeyGen_Btn.UseVisualStyleBackColor = True
        '
        'EFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(282, 435)
        Me.Controls.Add(Me.KeyGen_Btn)
        Me.Controls.Add(Me.Decrypt_RB)
        Me.Controls.Add(Me.Encrypt_RB)
        Me.Controls.Add(Me.Encrypt_Btn)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.SaveFile_Btn)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.OpenFile_Btn)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "EFile"
        Me.Text = "Encrypt File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFile_Btn As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents SaveFile_Btn As System.Windows.Forms.Button
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Encrypt_Btn As System.Windows.Forms.Button
    Friend WithEvents Encrypt_RB As System.Windows.Forms.RadioButton
    Friend WithEvents Decrypt_RB As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents KeyGen_Btn As System.Windows.Forms.Button
End Class
