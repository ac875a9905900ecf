''' <summary>
''' Asks for the password with frmLogin before a protected module opens.
''' </summary>
Public Class EncLogin

    ''' <summary>
    ''' Shows the login dialog modally; True only when the password was accepted.
    ''' </summary>
    Public Function ValidUser() As Boolean
        Dim MyLogin As New frmLogin
        Return MyLogin.ShowDialog() = DialogResult.OK
    End Function

End Class
