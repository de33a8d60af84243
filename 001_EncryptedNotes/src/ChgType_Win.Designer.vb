<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChgType_Win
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChgType_Win))
        Me.AESCrypt_RBtn = New System.Windows.Forms.RadioButton
        Me.DESCrypt_RBtn = New System.Windows.Forms.RadioButton
        Me.Ok_Btn = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'AESCrypt_RBtn
        '
        Me.AESCrypt_RBtn.AutoSize = True
        Me.AESCrypt_RBtn.Location = New System.Drawing.Point(12, 12)
        Me.AESCrypt_RBtn.Name = "AESCrypt_RBtn"
        Me.AESCrypt_RBtn.Size = New System.Drawing.Size(127, 17)
        Me.AESCrypt_RBtn.TabIndex = 0
        Me.AESCrypt_RBtn.TabStop = True
        Me.AESCrypt_RBtn.Text = "AES (Recommended)"
        Me.ToolTip1.SetToolTip(Me.AESCrypt_RBtn, "'Advanced Encryption Standard'")
        Me.AESCrypt_RBtn.UseVisualStyleBackColor = True
        '
        'DESCrypt_RBtn
        '
        Me.DESCrypt_RBtn.AutoSize = True
        Me.DESCrypt_RBtn.Location = New System.Drawing.Point(12, 35)
        Me.DESCrypt_RBtn.Name = "DESCrypt_RBtn"
        Me.DESCrypt_RBtn.Size = New System.Drawing.Size(76, 17)
        Me.DESCrypt_RBtn.TabIndex = 1
        Me.DESCrypt_RBtn.TabStop = True
        Me.DESCrypt_RBtn.Text = "Triple DES"
        Me.ToolTip1.SetToolTip(Me.DESCrypt_RBtn, "Triple 'Data Encryption Standard'")
        Me.DESCrypt_RBtn.UseVisualStyleBackColor = True
        '
        'Ok_Btn
        '
        Me.Ok_Btn.Location = New System.Drawing.Point(64, 58)
        Me.Ok_Btn.Name = "Ok_Btn"
        Me.Ok_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Ok_Btn.TabIndex = 2
        Me.Ok_Btn.Text = "Ok"
        Me.Ok_Btn.UseVisualStyleBackColor = True
        '
        'ChgType_Win
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(201, 93)
        Me.Controls.Add(Me.Ok_Btn)
        Me.Controls.Add(Me.DESCrypt_RBtn)
        Me.Controls.Add(Me.AESCrypt_RBtn)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(209, 127)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(209, 127)
        Me.Name = "ChgType_Win"
        Me.Text = "Change Type"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AESCrypt_RBtn As System.Windows.Forms.RadioButton
    Friend WithEvents DESCrypt_RBtn As System.Windows.Forms.RadioButton
    Friend WithEvents Ok_Btn As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
