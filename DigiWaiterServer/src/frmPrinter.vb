Imports System.Drawing.Printing
Imports System.ComponentModel
Public Class frmPrinter

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Lists the installed printers and preselects the one a new PrintDocument reports as the
    ''' default.
    ''' </summary>
    Private Sub frmPrinter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myDoc As New PrintDocument
        Dim myDefName As String = myDoc.PrinterSettings.PrinterName
        Dim myPrinter As String
        For Each myPrinter In PrinterSettings.InstalledPrinters
            cbPrinters.Items.Add(myPrinter)
            If myDefName = myPrinter Then
                cbPrinters.SelectedIndex = cbPrinters.Items.IndexOf(myPrinter)
            End If
        Next
        lblDefPrint.Text = "Default printer  -  " & myDefName
    End Sub

#End Region

    Private Sub frmPrinter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'Me is the form being closed
        Dispose(True) ' no more references to your Form exist, so make sure it disposes of and releases all resources it consumes!!
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The caller of ShowDialog reads OK from this value.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
End Class
