' Provides two database maintenance actions: rebuilding the database through
' IOTool.CompactAndRepair, and deleting ORDERS rows whose DATUM falls within the range selected on
' MonthCalendar1. The delete path first asks for confirmation. It then opens the shared connection
' myConn if needed, runs a parameterized DELETE, and closes the connection in the Finally block
' whether or not the command succeeded.
Imports System.Data.OleDb
Public Class dbMaintenance

    Private Sub btnCompAndRepair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompAndRepair.Click
        Dim myIO As New IOTool
        ' The message appears only when CompactAndRepair returns True; a False result gives the
        ' user no feedback from this handler.
        If myIO.CompactAndRepair = True Then
            MsgBox("Database rebuild!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Digiwaiter Server")
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim Answer As Long
        Answer = MsgBox("Are you sure you want to delete records from : " & Format(Me.MonthCalendar1.SelectionStart, "MM-dd-yyyy") & " to " & Format(Me.MonthCalendar1.SelectionEnd, "MM-dd-yyyy") & "?", MsgBoxStyle.OkCancel, "Digiwaiter Server")
        If Answer = MsgBoxResult.Cancel Then Exit Sub
        Dim OleSQL1 As OleDbCommand

        OleSQL1 = New OleDbCommand

        ' myConn is shared, so it is opened only when closed, and the Finally block below closes
        ' it again after the delete.
        If myConn.State = ConnectionState.Closed Then
            myConn.Open()
        End If


        ' Both DATUM and the two parameters are formatted as year-month-day text, so string
        ' comparison follows date order. Both ends of the selected range are inclusive.
        OleSQL1 = New OleDbCommand("DELETE * FROM ORDERS WHERE Format(DATUM, 'YYYY-MM-DD') >= d1 AND Format(DATUM, 'YYYY-MM-DD') <= d2", myConn)
        OleSQL1.CommandType = CommandType.Text
        ' The parameter values are added in the same order as d1 and d2 appear in the query text.
        OleSQL1.Parameters.Add(New OleDbParameter("@d1", Format(Me.MonthCalendar1.SelectionStart, "yyyy-MM-dd")))
        OleSQL1.Parameters.Add(New OleDbParameter("@d2", Format(Me.MonthCalendar1.SelectionEnd, "yyyy-MM-dd")))

        OleSQL1.Parameters(0).OleDbType = OleDbType.Char
        OleSQL1.Parameters(1).OleDbType = OleDbType.Char

        OleSQL1.Parameters(0).Size = 1024
        OleSQL1.Parameters(1).Size = 1024

        Try
            OleSQL1.ExecuteNonQuery()
            MsgBox("Records deleted!", MsgBoxStyle.Information, "Digiwaiter Server")
        Catch dberror As Exception
            MsgBox(dberror.ToString)
        Finally
            myConn.Close()
        End Try

    End Sub
End Class
