Imports PureComponents.NicePanel
Imports PureComponents

Public Class frmLogin
    ''' <summary>
    ''' Counts failed password attempts from both buttons and is never reset, so failures on either
    ''' button add up toward the limit.
    ''' </summary>
    Dim i As Integer

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        Dim ChangeDlg As New frmChange()
        MyPassCheck.key = MyPassCheck.CheckPass(txtKey.Text)
        If (MyPassCheck.PasswordMatchesInput) Then
            MsgBox(My.Resources.InfPasswordAccepted)
            ChangeDlg.ShowDialog()
            ChangeDlg.Dispose()
        Else
            MsgBox(My.Resources.ErrInvalidPassword2)
            i += 1
            ' The fourth failure makes i equal 4, which ends the dialog with Cancel, so
            ' EncLogin.ValidUser returns False.
            If i > 3 Then
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            End If
        End If
    End Sub

    Private Sub frmLogin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Dispose(True)
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        MyPassCheck.key = MyPassCheck.CheckPass(txtKey.Text)
        If (MyPassCheck.PasswordMatchesInput) Then
            ' Setting DialogResult on a modal form closes it, so ShowDialog returns OK without a
            ' Close call.
            DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox(My.Resources.ErrInvalidPassword)
            i += 1
            If i > 3 Then
                DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        End If
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the focus in the password box so the user can type at once.
        txtKey.Select()
    End Sub
End Class
