' Stand-in for the Jet 4.0 OLE DB provider: Mono's System.Data.OleDb throws on every open, and Jet
' does not exist here. This source is compiled into DigiWaiterServer, where its types take the place
' of the framework's. It hands on to SQLite through Mono.Data.Sqlite: the .mdb file is a SQLite file.
' Jet's ways that the server's SQL relies on are kept: "?" and names that are not columns (d1, d2)
' are parameters bound by position, Format(date, 'MM-DD-YYYY'), DELETE * FROM, Yes/No columns read
' as Boolean, the error codes that the code tests, and Excel 8.0 workbooks (an .xls read with
' ExcelDataReader, each sheet a table named like Sheet1$). Only the members the server calls.
Imports System.Data.Common
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports ExcelDataReader
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Empty = 0
        [Integer] = 3
        [Double] = 5
        Currency = 6
        [Date] = 7
        [Boolean] = 11
        Binary = 128
        [Char] = 129
        VarChar = 200
        LongVarChar = 201
    End Enum

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    ''' <summary>A provider error; ErrorCode carries Jet's HRESULT for the kinds the code tells apart.</summary>
    <Serializable>
    Public NotInheritable Class OleDbException
        Inherits ExternalException

        Friend Sub New(ByVal message As String, ByVal errorCode As Integer, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
            HResult = errorCode
        End Sub

        ''' <summary>Duplicate keys and missing values give E_FAIL, text longer than its column DB_E_CANTCONVERTVALUE.</summary>
        Friend Shared Function FromSqlite(ByVal ex As SqliteException) As OleDbException
            Dim code As Integer = -2147217900
            If ex.Message.Contains("UNIQUE constraint") OrElse ex.Message.Contains("NOT NULL constraint") Then
                code = -2147467259
            ElseIf ex.Message.Contains("CHECK constraint") Then
                code = -2147217833
            End If
            Return New OleDbException(ex.Message, code, ex)
        End Function
    End Class

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Private _sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                _connectionString = value
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>The file named by Data Source, with the code's backslashes as this system's separators.</summary>
        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim parts As New DbConnectionStringBuilder With {.ConnectionString = _connectionString}
                Return If(parts.ContainsKey("Data Source"), CStr(parts("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar), "")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' A fixed string, returned even while the connection is closed; the framework's
                ' connection reads the version from the provider and throws
                ' InvalidOperationException when closed.
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(_sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>Opens the database file; an Excel workbook is read into a database in memory.</summary>
        Public Overrides Sub Open()
            If _sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim file As String = DataSource
            If Not IO.File.Exists(file) Then Throw New OleDbException("Could not find file '" & file & "'.", -2147467259)
            Dim excel As Boolean = _connectionString.IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0
            ' A workbook is copied into a database in memory, so rows written through this
            ' connection are lost on Close and never reach the .xls file, unlike Jet's Excel
            ' driver, which writes them to the sheet.
            Dim connection As New SqliteConnection("Data Source=" & If(excel, ":memory:", file))
            connection.Open()
            If excel Then LoadWorkbook(file, connection)
            _sqlite = connection
        End Sub

        Public Overrides Sub Close()
            If _sqlite IsNot Nothing Then _sqlite.Dispose()
            _sqlite = Nothing
        End Sub

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                If _sqlite Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
                Return _sqlite
            End Get
        End Property

        ''' <summary>The tables of the database (the sheets of a workbook), in a TABLE_NAME column.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            ' Both arguments are ignored: any schema GUID gives this list and restrictions filter
            ' nothing. Views are left out, every row has type TABLE, and only TABLE_NAME and
            ' TABLE_TYPE are given, of the many columns the framework returns.
            Dim tables As New DataTable("Tables")
            tables.Columns.Add("TABLE_NAME", GetType(String))
            tables.Columns.Add("TABLE_TYPE", GetType(String))
            Using command As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' ORDER BY name", Sqlite), reader As SqliteDataReader = command.ExecuteReader()
                While reader.Read()
                    tables.Rows.Add(reader.GetString(0), "TABLE")
                End While
            End Using
            Return tables
        End Function

        ''' <summary>Each sheet becomes a table named after it with "$"; its first row names the columns.</summary>
        Private Shared Sub LoadWorkbook(ByVal file As String, ByVal target As SqliteConnection)
            Using stream As IO.FileStream = IO.File.OpenRead(file), workbook As IExcelDataReader = ExcelReaderFactory.CreateBinaryReader(stream)
                Do
                    Dim insert As SqliteCommand = Nothing
                    While workbook.Read()
                        Dim cells As Integer() = Enumerable.Range(0, workbook.FieldCount).ToArray()
                        If insert Is Nothing Then
                            ' The first row always names the columns, whatever HDR the connection
                            ' string gives, and a blank header cell becomes F1, F2, ... by its
                            ' position; the columns get no declared type, and a sheet with no rows
                            ' gets no table.
                            Dim names As String() = cells.Select(Function(i) "[" & If(workbook.GetValue(i), "F" & (i + 1)).ToString() & "]").ToArray()
                            Using create As New SqliteCommand("CREATE TABLE [" & workbook.Name & "$] (" & String.Join(", ", names) & ")", target)
                                create.ExecuteNonQuery()
                            End Using
                            insert = New SqliteCommand("INSERT INTO [" & workbook.Name & "$] VALUES (" & String.Join(", ", cells.Select(Function(i) "@p" & i)) & ")", target)
                        Else
                            insert.Parameters.Clear()
                            For Each i As Integer In cells
                                insert.Parameters.AddWithValue("@p" & i, If(workbook.GetValue(i), DBNull.Value))
                            Next
                            insert.ExecuteNonQuery()
                        End If
                    End While
                    If insert IsNot Nothing Then insert.Dispose()
                Loop While workbook.NextResult()
            End Using
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            ' Transactions are not supported: BeginTransaction throws NotSupportedException, where
            ' the framework's connection starts one on the provider.
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function
    End Class

    ''' <summary>Turns Jet SQL into SQLite SQL.</summary>
    Friend Module JetSql
        ''' <summary>
        ''' Only a first argument without commas or parentheses matches, so a call such as
        ''' Format(Now(), ...) is left as it stands; in the pattern only YYYY, MM and DD become
        ''' strftime codes, and any other Jet format code stays as literal text.
        ''' </summary>
        Private ReadOnly FormatCall As New Regex("\bFormat\s*\(\s*([^,()]+?)\s*,\s*'([^']*)'\s*\)", RegexOptions.IgnoreCase)
        Private ReadOnly DeleteAll As New Regex("^\s*DELETE\s+\*\s+FROM\b", RegexOptions.IgnoreCase)
        ''' <summary>
        ''' Double-quoted text is passed on as it stands: Jet reads it as a string literal, while
        ''' SQLite first takes it as a column name and falls back to a string only when no such
        ''' column exists.
        ''' </summary>
        Private ReadOnly Tokens As New Regex("'(?:[^']|'')*'|""[^""]*""|\[[^\]]*\]|\?|[A-Za-z_][A-Za-z0-9_]*")

        ''' <summary>
        ''' Each "?" and each of the given names becomes a parameter @p0, @p1, ... in the order they
        ''' stand; Format(x, 'MM-DD-YYYY') becomes strftime('%m-%d-%Y', x).
        ''' </summary>
        Public Function Translate(ByVal jet As String, ByVal parameterNames As ICollection(Of String)) As String
            Dim sql As String = DeleteAll.Replace(jet, "DELETE FROM")
            sql = FormatCall.Replace(sql, Function(m) "strftime('" & m.Groups(2).Value.ToUpperInvariant().Replace("YYYY", "%Y").Replace("MM", "%m").Replace("DD", "%d") & "', " & m.Groups(1).Value & ")")
            Dim position As Integer
            Return Tokens.Replace(sql, Function(m)
                                           If m.Value <> "?" AndAlso Not parameterNames.Contains(m.Value) Then Return m.Value
                                           position += 1
                                           Return "@p" & (position - 1)
                                       End Function)
        End Function
    End Module

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private _connection As OleDbConnection
        Private ReadOnly _parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            _connection = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' Stored but never read: the text is always run as SQL, where the framework's command
        ''' treats StoredProcedure or TableDirect text as a procedure or table name.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean = True
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Protected Overrides Property DbTransaction As DbTransaction

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Run(Function(command)
                           Using command
                               Return command.ExecuteNonQuery()
                           End Using
                       End Function)
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return Run(Function(command)
                           Using command
                               Return command.ExecuteScalar()
                           End Using
                       End Function)
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        ''' <summary>With CloseConnection, closing the reader closes this command's connection.</summary>
        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim connection As OleDbConnection = _connection
            Return Run(Function(command) New OleDbDataReader(command, command.ExecuteReader(behavior And Not CommandBehavior.CloseConnection), If((behavior And CommandBehavior.CloseConnection) <> 0, connection, Nothing)))
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        ''' <summary>
        ''' Runs the statement on SQLite. A name that is not a column is, as in Jet, one more
        ''' parameter: the statement is run again with it bound in its place.
        ''' </summary>
        Private Function Run(Of T)(ByVal work As Func(Of SqliteCommand, T)) As T
            If _connection Is Nothing Then Throw New InvalidOperationException("The command has no connection.")
            Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Do
                Dim command As New SqliteCommand(JetSql.Translate(CommandText, names), _connection.Sqlite)
                For i As Integer = 0 To _parameters.Count - 1
                    Dim value As Object = If(_parameters(i).Value, DBNull.Value)
                    ' Decimal values are bound as Double, so Currency amounts lose Jet's exact
                    ' fixed-point storage and take binary floating-point rounding.
                    command.Parameters.AddWithValue("@p" & i, If(TypeOf value Is Decimal, CDbl(value), value))
                Next
                Try
                    Return work(command)
                Catch ex As SqliteException
                    command.Dispose()
                    ' Each run turns one more reported name into a parameter: for BETWEEN d1 AND
                    ' d2 with two parameters, the first run fails on d1, the second binds d1 to
                    ' @p0 and fails on d2, the third binds @p0 and @p1. A name reported twice, or
                    ' any other error, ends in OleDbException.
                    Dim unknown As Match = Regex.Match(ex.Message, "no such column: (\w+)")
                    If Not unknown.Success OrElse Not names.Add(unknown.Groups(1).Value) Then Throw OleDbException.FromSqlite(ex)
                End Try
            Loop
        End Function

        ''' <summary>
        ''' Empty here, so nothing can stop a running statement; the framework's command asks the
        ''' provider to cancel it.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function
    End Class

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        ''' <summary>
        ''' Only stored: the value is bound with its own .NET type whatever this says, and DbType
        ''' does not follow it, unlike the framework's parameter, which converts the value to its
        ''' OleDbType and keeps DbType in step.
        ''' </summary>
        Public Property OleDbType As OleDbType
        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub
    End Class

    ''' <summary>The parameters of a command, bound by position.</summary>
    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of OleDbParameter)

        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            _items.Add(value)
            Return value
        End Function

        Public Overloads Function Add(ByVal name As String, ByVal dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return _items(index)
            End Get
            Set(ByVal value As OleDbParameter)
                _items(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(ByVal name As String) As OleDbParameter
            Get
                ' A name that is not in the collection gives index -1, so List throws
                ' ArgumentOutOfRangeException, where the framework's collection throws
                ' IndexOutOfRangeException.
                Return _items(IndexOf(name))
            End Get
            Set(ByVal value As OleDbParameter)
                _items(IndexOf(name)) = value
            End Set
        End Property

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _items
            End Get
        End Property

        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            _items.Add(DirectCast(value, OleDbParameter))
            Return _items.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each value As Object In values
                Add(value)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overloads Overrides Function Contains(ByVal value As Object) As Boolean
            Return _items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overloads Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            DirectCast(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Protected Overloads Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overloads Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return Item(parameterName)
        End Function

        Public Overloads Overrides Function IndexOf(ByVal value As Object) As Integer
            Return _items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overloads Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return _items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            _items.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            _items.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overloads Overrides Sub RemoveAt(ByVal index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overloads Overrides Sub RemoveAt(ByVal parameterName As String)
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overloads Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            _items(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overloads Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            _items(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub
    End Class

    ''' <summary>Reads the rows of a SQLite statement.</summary>
    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _command As SqliteCommand
        Private ReadOnly _reader As SqliteDataReader
        Private ReadOnly _closeConnection As OleDbConnection

        Friend Sub New(ByVal command As SqliteCommand, ByVal reader As SqliteDataReader, ByVal closeConnection As OleDbConnection)
            _command = command
            _reader = reader
            _closeConnection = closeConnection
        End Sub

        Public Overrides Sub Close()
            _reader.Close()
            _command.Dispose()
            If _closeConnection IsNot Nothing Then _closeConnection.Close()
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return _reader.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _reader.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _reader.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _reader.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _reader.RecordsAffected
            End Get
        End Property

        Default Public Overloads Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return _reader(ordinal)
            End Get
        End Property

        Default Public Overloads Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return _reader(name)
            End Get
        End Property

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return _reader.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return _reader.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return _reader.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return _reader.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Char(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return _reader.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return _reader.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return _reader.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return _reader.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return _reader.GetDouble(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return _reader.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return _reader.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return _reader.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return _reader.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return _reader.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return _reader.GetInt64(ordinal)
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return _reader.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return _reader.GetOrdinal(name)
        End Function

        ''' <summary>The column and key information that the command builder reads.</summary>
        Public Overrides Function GetSchemaTable() As DataTable
            Return _reader.GetSchemaTable()
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return _reader.GetString(ordinal)
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return _reader.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values As Object()) As Integer
            Return _reader.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return _reader.IsDBNull(ordinal)
        End Function

        Public Overrides Function NextResult() As Boolean
            Return _reader.NextResult()
        End Function

        Public Overrides Function Read() As Boolean
            Return _reader.Read()
        End Function
    End Class

    Public Delegate Sub OleDbRowUpdatingEventHandler(ByVal sender As Object, ByVal e As OleDbRowUpdatingEventArgs)
    Public Delegate Sub OleDbRowUpdatedEventHandler(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs)

    Public NotInheritable Class OleDbRowUpdatingEventArgs
        Inherits RowUpdatingEventArgs

        Public Sub New(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping)
            MyBase.New(dataRow, command, statementType, tableMapping)
        End Sub
    End Class

    Public NotInheritable Class OleDbRowUpdatedEventArgs
        Inherits RowUpdatedEventArgs

        Public Sub New(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping)
            MyBase.New(dataRow, command, statementType, tableMapping)
        End Sub
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Event RowUpdating As OleDbRowUpdatingEventHandler
        Public Event RowUpdated As OleDbRowUpdatedEventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.InsertCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.UpdateCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

        Public Shadows Property DeleteCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.DeleteCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property

        ''' <summary>
        ''' Saves the changes of the table. A value that a grid puts in a row stays proposed in Mono's
        ''' DataRowView until the row's edit ends, where .NET stores it at once: those edits end first.
        ''' </summary>
        Public Overloads Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            ' Only this overload ends pending edits first; Update(DataTable), Update(DataSet) and
            ' Update(DataRow()) go to the base adapter without ending them.
            If dataSet.Tables.Contains(srcTable) Then
                For Each row As DataRow In dataSet.Tables(srcTable).Rows
                    If row.HasVersion(DataRowVersion.Proposed) Then row.EndEdit()
                Next
            End If
            Return MyBase.Update(dataSet, srcTable)
        End Function

        Protected Overrides Function CreateRowUpdatingEvent(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping) As RowUpdatingEventArgs
            Return New OleDbRowUpdatingEventArgs(dataRow, command, statementType, tableMapping)
        End Function

        Protected Overrides Function CreateRowUpdatedEvent(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping) As RowUpdatedEventArgs
            Return New OleDbRowUpdatedEventArgs(dataRow, command, statementType, tableMapping)
        End Function

        Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, DirectCast(value, OleDbRowUpdatingEventArgs))
        End Sub

        Protected Overrides Sub OnRowUpdated(ByVal value As RowUpdatedEventArgs)
            RaiseEvent RowUpdated(Me, DirectCast(value, OleDbRowUpdatedEventArgs))
        End Sub
    End Class

    ''' <summary>
    ''' Builds the insert, update and delete commands of an adapter from the table and key of its
    ''' select command, when the adapter updates a row.
    ''' </summary>
    Public NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            QuotePrefix = "["
            QuoteSuffix = "]"
            DataAdapter = adapter
        End Sub

        ''' <summary>
        ''' Empty here: generated parameters get no OleDbType, precision or scale from the schema
        ''' row, where the framework's builder copies them in.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal row As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
        End Sub

        Protected Overloads Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overloads Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
            Dim oleDbAdapter As OleDbDataAdapter = DirectCast(adapter, OleDbDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler oleDbAdapter.RowUpdating, AddressOf OnRowUpdating
            Else
                AddHandler oleDbAdapter.RowUpdating, AddressOf OnRowUpdating
            End If
        End Sub

        Private Sub OnRowUpdating(ByVal sender As Object, ByVal e As OleDbRowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
    End Class

End Namespace
