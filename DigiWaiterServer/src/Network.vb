Imports System.Text

''' <summary>
''' The message format between the server and the handhelds: each message ends with the terminator
''' that UserConnection.SendData appends.
''' </summary>
Public Module Network

    Public Const Terminator As String = "<data_end>"

    ''' <summary>True when the bytes received so far end with the terminator.</summary>
    Public Function CheckForTerminator(ByVal data As Byte()) As Boolean
        Return Encoding.UTF8.GetString(data).EndsWith(Terminator, StringComparison.Ordinal)
    End Function

End Module
