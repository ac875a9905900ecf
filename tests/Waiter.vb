Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Namespace Program

    ''' <summary>
    ''' A waiter's handheld: talks to the server on 127.0.0.1 over TCP with the server's own protocol,
    ''' COMMAND|argument&lt;data_end&gt;. The server's connection probe RUOK? is not handed on.
    ''' </summary>
    Public NotInheritable Class Waiter
        Implements IDisposable

        Private Const Terminator As String = "<data_end>"
        Private ReadOnly _client As New TcpClient("127.0.0.1", 10200)
        Private ReadOnly _received As New StringBuilder

        Public Sub Send(ByVal message As String)
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(message & Terminator)
            _client.GetStream().Write(bytes, 0, bytes.Length)
        End Sub

        ''' <summary>The next message from the server; fails after the given seconds.</summary>
        Public Function Receive(Optional ByVal seconds As Integer = 30) As String
            Dim stream As NetworkStream = _client.GetStream()
            stream.ReadTimeout = seconds * 1000
            Do
                Dim text As String = _received.ToString()
                Dim ends As Integer = text.IndexOf(Terminator, StringComparison.Ordinal)
                If ends >= 0 Then
                    _received.Remove(0, ends + Terminator.Length)
                    If text.Substring(0, ends) <> "RUOK?" Then Return text.Substring(0, ends)
                Else
                    Dim buffer(65535) As Byte
                    Dim count As Integer = stream.Read(buffer, 0, buffer.Length)
                    If count = 0 Then Throw New IOException("The server closed the connection.")
                    _received.Append(Encoding.UTF8.GetString(buffer, 0, count))
                End If
            Loop
        End Function

        Public Function Ask(ByVal message As String) As String
            Send(message)
            Return Receive()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _client.Close()
        End Sub

    End Class

End Namespace
