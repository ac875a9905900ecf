' Stand-in for LiveUpdater.exe, the web update program that the server starts: there is no update
' server here, and it only says so.
Module LiveUpdater
    Sub Main()
        MsgBox("No update server can be reached here. DigiWaiter Server is not updated.", MsgBoxStyle.Information, "LiveUpdater")
    End Sub
End Module
