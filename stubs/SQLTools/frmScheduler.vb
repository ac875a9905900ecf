' Stand-in for the licence check in SQLTools, which can't be had here. It always refuses: Rabarber
' never accepts the licence files, whatever they hold, and the form only says that this copy is not
' registered.
Public Class frmScheduler
    Inherits Form

    Public Sub New(ByVal file1 As String, ByVal file2 As String)
        Text = "Registration"
        ClientSize = New Size(320, 60)
        Controls.Add(New Label With {.Text = "This copy of DigiWaiter Server is not registered.", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
    End Sub

    ''' <summary>True when the licence files hold a valid registration: never, here.</summary>
    Public Function Rabarber(ByVal file1 As String, ByVal file2 As String) As Boolean
        Return False
    End Function

End Class
