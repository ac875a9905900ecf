Imports System.ComponentModel
Imports System.Data.OleDb

''' <summary>
''' The DataSet of the database that the forms bind to: the vatpct table (vatid, vatpct) behind the
''' VAT choice of the products grid.
''' </summary>
Public Class digiwaiterDataSet
    Inherits DataSet

    Public Sub New()
        DataSetName = "digiwaiterDataSet"
        Dim vat As DataTable = Tables.Add("vatpct")
        vat.Columns.Add("vatid", GetType(Integer))
        vat.Columns.Add("vatpct", GetType(Double))
    End Sub

    Public ReadOnly Property vatpct As DataTable
        Get
            Return Tables("vatpct")
        End Get
    End Property

End Class

Namespace digiwaiterDataSetTableAdapters

    ''' <summary>Fills the vatpct table of digiwaiterDataSet.</summary>
    Public Class vatpctTableAdapter
        Inherits Component

        Public Property Connection As OleDbConnection

        ''' <summary>Replaces the rows of the table with those of the database.</summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            dataTable.Clear()
            Return New OleDbDataAdapter("SELECT vatid, vatpct FROM vatpct", Connection).Fill(dataTable)
        End Function

    End Class

    ''' <summary>The queries on the products table that orders use.</summary>
    Public Class ProductsTableAdapter
        Inherits Component

        Public Property Connection As OleDbConnection

        Public Function UpdateStock(ByVal stock As Decimal, ByVal artikelnummer As Integer) As Integer
            Dim command As New OleDbCommand("UPDATE products SET stock = ? WHERE Artikelnummer = ?", Connection)
            command.Parameters.AddWithValue("stock", stock)
            command.Parameters.AddWithValue("artikelnummer", artikelnummer)
            Return Execute(command)
        End Function

        ''' <summary>The stock that the database holds for the product now.</summary>
        Public Function GetStock(ByVal artikelnummer As Integer) As Decimal
            Dim stock As New DataTable
            Dim command As New OleDbCommand("SELECT stock FROM products WHERE Artikelnummer = ?", Connection)
            command.Parameters.AddWithValue("artikelnummer", artikelnummer)
            Call New OleDbDataAdapter(command).Fill(stock)
            Return stock.Rows(0)("stock")
        End Function

        ''' <summary>Makes every product whose stock has run out unavailable.</summary>
        Public Function Disable0Stock() As Integer
            Return Execute(New OleDbCommand("UPDATE products SET available = 0 WHERE stock = 0", Connection))
        End Function

        ''' <summary>Opens the connection for the command if it is closed, and leaves it as it was.</summary>
        Private Function Execute(ByVal command As OleDbCommand) As Integer
            Dim wasClosed As Boolean = Connection.State = ConnectionState.Closed
            If wasClosed Then Connection.Open()
            Try
                Return command.ExecuteNonQuery()
            Finally
                If wasClosed Then Connection.Close()
            End Try
        End Function

    End Class

End Namespace
