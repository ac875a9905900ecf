Imports BallonStylePopups.modAPI

''' <summary>
''' Shows one popup with a theme, an icon and the Yes/No buttons, and prints the button's
''' DialogResult. An optional argument closes the popup by itself after that many milliseconds.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim autoClose As Integer = If(args.Length > 0, CInt(args(0)), 0)
        Dim tip As New BallonStylePopups.frmTip
        Dim result As DialogResult = tip.ShowMessage("Table 4 asks for the bill. Print it now?", "DigiWaiter", IconStyles.Information, autoCloseAfter:=autoClose, themes:=Themes.EverGreen, buttonStyle:=MessageBoxButtons.YesNo)
        Console.WriteLine(result.ToString())
    End Sub
End Module
