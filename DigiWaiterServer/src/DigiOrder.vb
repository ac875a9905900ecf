''' <summary>
''' Holds one order's state: the UserConnection that owns it and a Busy flag, both plain read/write
''' properties with no checks.
''' </summary>
Public Class DigiOrder
    ' Will contain all data of 1 order

    Private _MyOwner As UserConnection
    Private _Busy As Boolean


    Public Property Owner() As UserConnection
        Get
            Return Me._MyOwner
        End Get
        Set(ByVal value As UserConnection)
            _MyOwner = value
        End Set
    End Property


    Public Property Busy() As Boolean
        Get
            Return _Busy
        End Get
        Set(ByVal value As Boolean)
            _Busy = value
        End Set

    End Property

End Class
