' Stand-in for JRO (Jet Replication Objects), a COM library that can't be had here. The database is
' the SQLite file of the Jet stand-in, so compacting hands on to SQLite.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Public Class JetEngine

    ''' <summary>
    ''' Writes a compacted copy of the database named by the source's Data Source to the target's
    ''' Data Source. Like Jet, it fails when the target file already exists.
    ''' </summary>
    Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
        Dim source As String = DataSource(SourceConnection)
        If Not IO.File.Exists(source) Then Throw New IO.FileNotFoundException("Could not find file.", source)
        Using connection As New SqliteConnection("Data Source=" & source)
            connection.Open()
            Using command As SqliteCommand = connection.CreateCommand()
                command.CommandText = "VACUUM INTO @target"
                command.Parameters.AddWithValue("@target", DataSource(Destconnection))
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>The file named by Data Source, with the code's backslashes as this system's separators.</summary>
    Private Shared Function DataSource(ByVal connectionString As String) As String
        Dim builder As New DbConnectionStringBuilder With {.ConnectionString = connectionString}
        Return CStr(builder("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Function

End Class
