Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class DataGridColoredTextBoxColumn

    Inherits DataGridTextBoxColumn

    ''' <summary>
    ''' Swaps the supplied brushes for a diagonal gradient background and black text, then hands
    ''' painting to the base column with alignToRight always passed as True.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)

        Try
            backBrush = New LinearGradientBrush(bounds, Color.FromArgb(175, 219, 231), Color.FromArgb(214, 211, 206), _
                                                LinearGradientMode.BackwardDiagonal)
            foreBrush = New SolidBrush(Color.Black)
        Catch ex As Exception

            Throw

        Finally
            ' Runs in Finally, so the base column still paints even when brush creation fails,
            ' before that exception is rethrown.
            MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, True)

        End Try

    End Sub

End Class
