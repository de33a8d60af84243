<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ENotes_Win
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Password_TB = New System.Windows.Forms.TextBox()
        Me.EFile_Btn = New System.Windows.Forms.Button()
        Me.BatchEn_Btn = New System.Windows.Forms.Button()
        Me.KeyGen_Btn = New System.Windows.Forms.Button()
        Me.OTP_Btn = New System.Windows.Forms.Button()
        Me.OTPF_Btn = New System.Windows.Forms.Button()
        Me.ChgType_Btn = New System.Windows.Forms.Button()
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
        'Password_TB
        '
        Me.Password_TB.Location = New System.Drawing.Point(46, 12)
        Me.Password_TB.Name = "Password_TB"
        Me.Password_TB.Size = New System.Drawing.Size(224, 20)
        Me.Password_TB.TabIndex = 1
        '
        'EFile_Btn
        '
        Me.EFile_Btn.Location = New System.Drawing.Point(12, 44)
        Me.EFile_Btn.Name = "EFile_Btn"
        Me.EFile_Btn.Size = New System.Drawing.Size(126, 23)
        Me.EFile_Btn.TabIndex = 2
        Me.EFile_Btn.Text = "Encrypt File"
        Me.EFile_Btn.UseVisualStyleBackColor = True
        '
        'BatchEn_Btn
        '
        Me.BatchEn_Btn.Location = New System.Drawing.Point(144, 44)
        Me.BatchEn_Btn.Name = "BatchEn_Btn"
        Me.BatchEn_Btn.Size = New System.Drawing.Size(126, 23)
        Me.BatchEn_Btn.TabIndex = 3
        Me.BatchEn_Btn.Text = "Batch Encryption"
        Me.BatchEn_Btn.UseVisualStyleBackColor = True
        '
        'KeyGen_Btn
        '
        Me.KeyGen_Btn.Location = New System.Drawing.Point(12, 73)
        Me.KeyGen_Btn.Name = "KeyGen_Btn"
        Me.KeyGen_Btn.Size = New System.Drawing.Size(126, 23)
        Me.KeyGen_Btn.TabIndex = 4
        Me.KeyGen_Btn.Text = "Generate Key"
        Me.KeyGen_Btn.UseVisualStyleBackColor = True
        '
        'OTP_Btn
        '
        Me.OTP_Btn.Location = New System.Drawing.Point(144, 73)
        Me.OTP_Btn.Name = "OTP_Btn"
        Me.OTP_Btn.Size = New System.Drawing.Size(126, 23)
        Me.OTP_Btn.TabIndex = 5
        Me.OTP_Btn.Text = "One-Time Pad"
        Me.OTP_Btn.UseVisualStyleBackColor = True
        '
        'OTPF_Btn
        '
        Me.OTPF_Btn.Location = New System.Drawing.Point(12, 102)
        Me.OTPF_Btn.Name = "OTPF_Btn"
        Me.OTPF_Btn.Size = New System.Drawing.Size(126, 23)
        Me.OTPF_Btn.TabIndex = 6
        Me.OTPF_Btn.Text = "One-Time Pad File"
        Me.OTPF_Btn.UseVisualStyleBackColor = True
        '
        'ChgType_Btn
        '
        Me.ChgType_Btn.Location = New System.Drawing.Point(144, 102)
        Me.ChgType_Btn.Name = "ChgType_Btn"
        Me.ChgType_Btn.Size = New System.Drawing.Size(126, 23)
        Me.ChgType_Btn.TabIndex = 7
        Me.ChgType_Btn.Text = "Change Type"
        Me.ChgType_Btn.UseVisualStyleBackColor = True
        '
        'ENotes_Win
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(282, 134)
        Me.Controls.Add(Me.ChgType_Btn)
        Me.Controls.Add(Me.OTPF_Btn)
        Me.Controls.Add(Me.OTP_Btn)
        Me.Controls.Add(Me.KeyGen_Btn)
        Me.Controls.Add(Me.BatchEn_Btn)
        Me.Controls.Add(Me.EFile_Btn)
        Me.Controls.Add(Me.Password_TB)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "ENotes_Win"
        Me.Text = "Encrypted Notes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Password_TB As System.Windows.Forms.TextBox
    Friend WithEvents EFile_Btn As System.Windows.Forms.Button
    Friend WithEvents BatchEn_Btn As System.Windows.Forms.Button
    Friend WithEvents KeyGen_Btn As System.Windows.Forms.Button
    Friend WithEvents OTP_Btn As System.Windows.Forms.Button
    Friend WithEvents OTPF_Btn As System.Windows.Forms.Button
    Friend WithEvents ChgType_Btn As System.Windows.Forms.Button
End Class
