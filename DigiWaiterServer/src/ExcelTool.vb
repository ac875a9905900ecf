Imports System.Data.OleDb

Public Class ExcelTool

    ' This class helps to get data from an Excel sheet

    Public Function CreateDataSetFromExcel(ByVal MyFileName As String) As DataTable
        ' The Jet 4.0 provider with Excel 8.0 properties opens the workbook as a database, so each
        ' worksheet appears as a table.
        Dim connstring As String = "Provider = Microsoft.Jet.OLEDB.4.0;" & "Data Source =" & MyFileName & ";" & "Extended Properties=Excel 8.0"

        Dim conn As New OleDbConnection(connstring)

        'Reads the sheets in the workbook
        Try
            conn.Open()
        Catch ex As Exception
            Throw
        End Try

        ' Restricting the schema to type TABLE lists the worksheets, and only the first listed
        ' sheet is queried.
        Dim schema As DataTable = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        Dim cmd As New OleDbCommand("select * from [" & schema.Rows(0)("TABLE_NAME").ToString & "]", conn)
        Dim da As New OleDbDataAdapter(cmd)
        Try
            Dim ds As New DataSet
            da.Fill(ds)
            Return ds.Tables(0)

        Catch ex As Exception
            Throw
        Finally
            ' Closes the connection whether Fill succeeds or rethrows.
            conn.Close()
        End Try

    End Function

End Class
