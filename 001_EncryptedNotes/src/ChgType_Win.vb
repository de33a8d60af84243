''' <summary>
''' Lets the user switch between AES and DES: on load it selects the radio button that matches
''' ENotes_Win.GetCryptType, and OK sends the choice back through ChgCryptType, then closes.
''' </summary>
Public Class ChgType_Win

    Private Sub ChgType_Win_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If ENotes_Win.GetCryptType = True Then
            AESCrypt_RBtn.Checked = True
            DESCrypt_RBtn.Checked = False
        Else
            AESCrypt_RBtn.Checked = False
            DESCrypt_RBtn.Checked = True
        End If
    End Sub

    Private Sub Ok_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ok_Btn.Click
        ' True means AES and False means DES, the same meaning GetCryptType's result has on load.
        ENotes_Win.ChgCryptType(AESCrypt_RBtn.Checked)
        Me.Close()
    End Sub
End Class
