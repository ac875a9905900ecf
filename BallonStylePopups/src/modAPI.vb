''' <summary>
''' The icon styles and themes that frmTip.ShowMessage takes, and the Windows API calls that shape
''' its window.
''' </summary>
Public Module modAPI

    Public Enum IconStyles
        nIcon_None
        Information
        Exclaimation
        Warning
        Note
    End Enum

    Public Enum Themes
        Normal
        Goldy
        SteelFever
        Win98Style
        WinXpStyle
        Futurisco
        EyeShoothingBlue
        EverGreen
        VioletMania
        Sandy
        XPThemes
    End Enum

    Public Declare Function CreateRoundRectRgn Lib "gdi32" (ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer) As Integer
    Public Declare Function SetWindowRgn Lib "user32" (ByVal hWnd As Integer, ByVal hRgn As Integer, ByVal bRedraw As Boolean) As Integer

End Module
