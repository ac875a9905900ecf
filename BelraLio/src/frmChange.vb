''' <summary>
''' Takes a new password and stores it in the password file.
''' </summary>
Public Class frmChange

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        MyPassCheck.CreateEncInfo(txtNewKey.Text)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
