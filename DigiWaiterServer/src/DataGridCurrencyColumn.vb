Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Microsoft.VisualBasic

Public Class DataGridCurrencyColumn
    Inherits DataGridTextBoxColumn
    Dim TB As TextBox = Me.TextBox

    Protected Sub CurrencyValidating(ByVal Sender As Object, ByVal e As CancelEventArgs)
        'Validate the value here. If the value is invalid
        'it should be replaced by a valid value.
        Dim XValid As Decimal
        Try
            XValid = Decimal.Parse(TB.Text)
        Catch ex As Exception
            XValid = 0
        End Try
        TB.Text = Strings.Format(XValid, "0.00")
        RaiseEvent DGValidated(TB)

    End Sub

    Protected Sub CurrencyKeyPress(ByVal Sender As Object, ByVal e As KeyPressEventArgs)
        ' Validate text as its entered
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Select Case KeyAscii
            Case 48 To 57, 44, 45, 46, 8, 13            ' Valid Numbers and control characters
            Case Else
                KeyAscii = 0                            ' invalid key
        End Select
        If KeyAscii = 0 Then                        ' actual key press
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        TB.CausesValidation = True
        AddHandler TB.KeyPress, New KeyPressEventHandler(AddressOf Me.CurrencyKeyPress)
        AddHandler TB.Validating, New CancelEventHandler(AddressOf Me.CurrencyValidating)
    End Sub

    Public Event DGValidated(ByVal sender As Object)

End Class
