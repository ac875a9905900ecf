''' <summary>
''' The one IOTool member that SecRoutines calls, as the server's IOTool has it: this library cannot
''' reference the server.
''' </summary>
Friend Class IOTool

    ''' <summary>
    ''' Returns the program folder with a trailing backslash.
    ''' </summary>
    Public Shared Function GetThisDir() As String
        Return Windows.Forms.Application.StartupPath & "\"
    End Function

End Class
