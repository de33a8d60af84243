<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OTP_Win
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OTP_Win))
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.Gen_Btn = New System.Windows.Forms.Button
        Me.Cancel_Btn = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox
        Me.SaveKey_Btn = New System.Windows.Forms.Button
        Me.Decrypt_Btn = New System.Windows.Forms.Button
        Me.Encrypt_Btn = New System.Windows.Forms.Button
        Me.SaveTxt_Btn = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 25)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(221, 287)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'Gen_Btn
        '
        Me.Gen_Btn.Location = New System.Drawing.Point(518, 318)
        Me.Gen_Btn.Name = "Gen_Btn"
        Me.Gen_Btn.Size = New System.Drawing.Size(88, 23)
        Me.Gen_Btn.TabIndex = 1
        Me.Gen_Btn.Text = "Generate Key"
        Me.Gen_Btn.UseVisualStyleBackColor = True
        '
        'Cancel_Btn
        '
        Me.Cancel_Btn.Location = New System.Drawing.Point(612, 318)
        Me.Cancel_Btn.Name = "Cancel_Btn"
        Me.Cancel_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Btn.TabIndex = 3
        Me.Cancel_Btn.Text = "Cancel"
        Me.Cancel_Btn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Text:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(239, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Key:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(463, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Cypher Text:"
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Location = New System.Drawing.Point(239, 25)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(221, 287)
        Me.RichTextBox2.TabIndex = 10
        Me.RichTextBox2.Text = ""
        '
        'RichTextBox3
        '
        Me.RichTextBox3.Location = New System.Drawing.Point(466, 25)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Size = New System.Drawing.Size(221, 287)
        Me.RichTextBox3.TabIndex = 11
        Me.RichTextBox3.Text = ""
        '
        'SaveKey_Btn
        '
        Me.SaveKey_Btn.Location = New System.Drawing.Point(149, 318)
        Me.SaveKey_Btn.Name = "SaveKey_Btn"
        Me.SaveKey_Btn.Size = New System.Drawing.Size(75, 23)
        Me.SaveKey_Btn.TabIndex = 12
        Me.SaveKey_Btn.Text = "Save Key"
        Me.SaveKey_Btn.UseVisualStyleBackColor = True
        '
        'Decrypt_Btn
        '
        Me.Decrypt_Btn.Location = New System.Drawing.Point(437, 318)
        Me.Decrypt_Btn.Name = "Decrypt_Btn"
        Me.Decrypt_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Decrypt_Btn.TabIndex = 13
        Me.Decrypt_Btn.Text = "Decrypt"
        Me.Decrypt_Btn.UseVisualStyleBackColor = True
        '
        'Encrypt_Btn
        '
        Me.Encrypt_Btn.Location = New System.Drawing.Point(356, 318)
        Me.Encrypt_Btn.Name = "Encrypt_Btn"
        Me.Encrypt_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Encrypt_Btn.TabIndex = 14
        Me.Encrypt_Btn.Text = "Encrypt"
        Me.Encrypt_Btn.UseVisualStyleBackColor = True
        '
        'SaveTxt_Btn
        '
        Me.SaveTxt_Btn.Location = New System.Drawing.Point(230, 318)
        Me.SaveTxt_Btn.Name = "SaveTxt_Btn"
        Me.SaveTxt_Btn.Size = New System.Drawing.Size(120, 23)
        Me.SaveTxt_Btn.TabIndex = 15
        Me.SaveTxt_Btn.Text = "Save Encrypted Text"
        Me.SaveTxt_Btn.UseVisualStyleBackColor = True
        '
        'OTP_Win
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(697, 349)
        Me.Controls.Add(Me.SaveTxt_Btn)
        Me.Controls.Add(Me.Encrypt_Btn)
        Me.Controls.Add(Me.Decrypt_Btn)
        Me.Controls.Add(Me.SaveKey_Btn)
        Me.Controls.Add(Me.RichTextBox3)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cancel_Btn)
        Me.Controls.Add(Me.Gen_Btn)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "OTP_Win"
        Me.Text = "One-Time Pad"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Gen_Btn As System.Windows.Forms.Button
    Friend WithEvents Cancel_Btn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents SaveKey_Btn As System.Windows.Forms.Button
    Friend WithEvents Decrypt_Btn As System.Windows.Forms.Button
    Friend WithEvents Encrypt_Btn As System.Windows.Forms.Button
    Friend WithEvents SaveTxt_Btn As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
