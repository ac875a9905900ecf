''' <summary>
''' The physical margins of a printer page, read from the printer's device context with the Win32
''' GetDeviceCaps, in hundredths of an inch.
''' </summary>
Public Class MarginInfo

    Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer

    Private Const LOGPIXELSX As Integer = 88
    Private Const LOGPIXELSY As Integer = 90
    Private Const PHYSICALOFFSETX As Integer = 112
    Private Const PHYSICALOFFSETY As Integer = 113

    Private ReadOnly _left As Single
    Private ReadOnly _top As Single

    Public Sub New(ByVal hdc As IntPtr)
        _left = GetDeviceCaps(hdc, PHYSICALOFFSETX) * 100.0F / GetDeviceCaps(hdc, LOGPIXELSX)
        _top = GetDeviceCaps(hdc, PHYSICALOFFSETY) * 100.0F / GetDeviceCaps(hdc, LOGPIXELSY)
    End Sub

    Public ReadOnly Property Left As Single
        Get
            Return _left
        End Get
    End Property

    Public ReadOnly Property Top As Single
        Get
            Return _top
        End Get
    End Property

End Class
