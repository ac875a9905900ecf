Imports System.Net.Sockets

Public Class MyTcpClientDerivedClass

    Inherits TcpClient

    ' Must be public instead of protected?
    ' error msg: 'Protected' inside A 'Public Class' may not be marked as 'Overrides'.
    Public Overloads Property Client() As Socket
        Get
            Return MyBase.Client
        End Get
        Set(ByVal Value As Socket)
            MyBase.Client = Value
        End Set
    End Property

    Public Overloads ReadOnly Property IsActive() As Boolean
        Get
            Return MyBase.Active
        End Get
    End Property


    Public Function IsConnected() As Boolean
        If Not MyBase.Client.Connected Then
            Return False
        End If

        ' Detect if client disconnected
        Dim blnReadable As Boolean = MyBase.Client.Poll(1, SelectMode.SelectRead)
        If blnReadable And MyBase.Client.Available = 0 Then
            ' Client disconnected
            Return False
        End If

        Return True

    End Function
End Class
