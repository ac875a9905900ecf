''' <summary>
''' Asks for the password with the login dialog and prints whether it was accepted, then shows a
''' NumericTextBox that takes whole positive numbers only and prints what was typed.
''' </summary>
Module Program
    Sub Main()
        Console.WriteLine("Password accepted: " & New BelraLio.EncLogin().ValidUser().ToString())

        Dim form As New Form With {.Text = "Whole positive numbers only", .ClientSize = New Size(260, 40)}
        Dim box As New BelraLio.NumericTextBox With {.IntegerOnly = True, .PositiveOnly = True, .Location = New Point(10, 10), .Width = 240}
        form.Controls.Add(box)
        form.ShowDialog()
        Console.WriteLine("Number typed: " & box.Text)
    End Sub
End Module
