''' <summary>
''' Shows the splash screen modally, then runs the main form's message loop.
''' </summary>
Module main
    Public fMain As MainForm = My.Forms.MainForm
    Public fSplash As New Splash
    Sub main()
        fSplash.ShowDialog()
        Application.Run(fMain)
    End Sub
End Module
