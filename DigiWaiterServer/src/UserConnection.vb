Option Explicit On
Imports System.Net.Sockets
Imports System.Threading
Imports System.IO
Imports System.Text

Public Class UserConnection

    Private Const READ_BUFFER_SIZE As Integer = 50000

    Private MainClient As TcpClient
    Private readBuffer(READ_BUFFER_SIZE) As Byte

    Private strName As String
    Private _OrderAccepted As Boolean
    Private _ClientID As Integer

    Private streamRead As New MemoryStream

    Private streamWrite As New MemoryStream
    Private readCallBack As AsyncCallback

    Public Event LineReceived(ByVal sender As UserConnection, ByVal Data As String)

    ' The remote client name can be changed in run-time
    Public Property Name() As String
        Get
            Return strName
        End Get
        Set(ByVal value As String)
            strName = value
        End Set
    End Property

    ''' <summary>
    ''' Used to get the db id of my object
    ''' </summary>
    Public Property ClientID() As Integer
        Get
            Return _ClientID
        End Get
        Set(ByVal value As Integer)
            _ClientID = value
        End Set
    End Property

    ' Constructor, pass the tcpclient retreived from the listener
    Public Sub New(ByVal client As TcpClient)
        ' Set the client
        MainClient = client

        ' Set the send buffer size
        MainClient.ReceiveBufferSize = READ_BUFFER_SIZE
        MainClient.SendBufferSize = READ_BUFFER_SIZE

        ' First create async callback to the initial stream reader
        readCallBack = New AsyncCallback(AddressOf StreamReceiver)

        ' Start receiving data async: StreamReceiver handles it when it comes
        MainClient.GetStream.BeginRead(readBuffer, 0, READ_BUFFER_SIZE, readCallBack, MainClient.GetStream)

    End Sub

    Public Sub SendData(ByVal Data As String)
        Console.WriteLine(Data)
        Dim msg As Byte()

        ' Send a message to the client
        Try
            SyncLock MainClient.GetStream()

                If MainClient.GetStream.CanWrite Then

                    ' Convert string to byte-array
                    msg = Encoding.UTF8.GetBytes(Data & Terminator)

                    ' Send a packet to the client
                    MainClient.GetStream.BeginWrite(msg, 0, msg.Length, New AsyncCallback(AddressOf MyStreamWriterCallBack), Nothing)

                End If

            End SyncLock
        Catch ex As Exception

        End Try

    End Sub

    Public Function SendConChecker(ByVal Data As String) As Boolean
        Dim msg As Byte()

        Try
            SyncLock MainClient.GetStream()

                If MainClient.GetStream.CanWrite Then

                    ' Convert string to byte-array
                    msg = Encoding.ASCII.GetBytes(Data & Terminator)

                    ' Send a packet to the client
                    MainClient.GetStream.BeginWrite(msg, 0, msg.Length, New AsyncCallback(AddressOf MyStreamWriterCallBack), Nothing)

                End If

            End SyncLock

            Return True

        Catch ex As Exception
            ' Could not send
            Return False

        End Try

    End Function

    Private Sub MyStreamWriterCallBack(ByVal ar As IAsyncResult)
        ' End Async send method

        Try
            SyncLock MainClient.GetStream
                MainClient.GetStream.EndWrite(ar)

            End SyncLock

        Catch ex As Exception
            ' will fire if connection IS lost
            ' do nothing

        End Try

    End Sub

    Private Sub StreamReceiver(ByVal ar As IAsyncResult)

        Dim bytesRead As Integer

        Try
            ' If the mainclient is available
            If MainClient.Connected Then
                ' ..then read data
                Try
                    ' Make sure that only one thread at the time can acces the network stream.
                    SyncLock MainClient.GetStream()
                        Try
                            ' Read data and get the amount of bytes read
                            bytesRead = MainClient.GetStream.EndRead(ar)
                        Catch ex As IOException
                            ' Socket error, end read
                            Console.WriteLine(Name & "-" & ex.ToString)
                            ' 10053, 10054

                            ' Close connection without waiting for the call-back
                            Close()

                        End Try
                    End SyncLock

                Catch ex As Exception
                    ' Maybe a connection lost... 

                End Try

            End If

            ' Check if any bytes have been read before reading the stream
            If bytesRead > 0 Then

                ' Try to store the data in a buffer
                streamRead.Write(readBuffer, 0, bytesRead)

                ' Check if a message has to be processed, this is determined
                '   by the message-terminator I've chosen ;).
                If Network.CheckForTerminator(streamRead.ToArray()) Then
                    ' wait 2 seconds to get all bytes in the streamread buffer
                    ' then process with command
                    Thread.Sleep(2000)
                    ProcessCommand(streamRead)

                End If

            End If

            ' Nothing read: the handheld has closed the connection, and a new read would end at once.
            If bytesRead = 0 Then Close() : Exit Sub

            ' Start a new data-receive
            Try
                SyncLock MainClient.GetStream
                    MainClient.GetStream.BeginRead(readBuffer, 0, READ_BUFFER_SIZE, AddressOf StreamReceiver, Nothing)
                End SyncLock


            Catch ex As IOException
                ' Socket error, end read
                Console.WriteLine(Name & "-" & ex.ToString)
                ' 10053, 10054

                Close()

            Catch ex As InvalidOperationException
                Console.WriteLine(Name & "-" & ex.ToString)
                Close()

            End Try


        Catch ex As System.Net.Sockets.SocketException
            MsgBox(ex.ToString)

        End Try

    End Sub

    Private Sub ProcessCommand(ByVal streamRead As MemoryStream)
        ' This processes a client's commands
        Try
            'Remove terminator from the stream
            streamRead.SetLength(streamRead.Length - Network.Terminator.Length)
            'Reset stream's position for reading
            streamRead.Position = 0
            'Read the bytes into the byte array
            Dim buffer As Byte() = streamRead.ToArray()
            'Convert the network-ready bytes into the original string
            Dim Data As String = Encoding.UTF8.GetString(buffer)
            '... fire event...
            RaiseEvent LineReceived(Me, Data)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            'Empty stream for reuse
            streamRead.SetLength(0)
        End Try

    End Sub
    Public Sub Close()

        If MainClient Is Nothing Then
            Exit Sub
        End If

        Try
            ' Close connection
            MainClient.GetStream.Close()

        Catch ex As Exception

        End Try

    End Sub

End Class
