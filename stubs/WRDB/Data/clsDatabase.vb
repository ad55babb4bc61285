' Stands in for the WRDB library's database connection (WRDB.Data clsProject.DB): a project's
' tables held in a SQLite database file, or a text table file loaded into a SQLite memory database.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Data

    Public Class clsDatabase

        Public Enum enumDatabaseType
            SQLite
        End Enum

        Public ReadOnly Property DatabaseType As enumDatabaseType = enumDatabaseType.SQLite
        Public ReadOnly Property DataSource As String
        Public ReadOnly Property DatabaseName As String

        Private ReadOnly Connection As SqliteConnection

        ''' <summary>
        ''' Opens the SQLite database file DataSource (":memory:" for an empty memory database).
        ''' </summary>
        Public Sub New(ByVal DataSource As String)
            Me.DataSource = DataSource
            DatabaseName = Path.GetFileNameWithoutExtension(DataSource)
            Connection = New SqliteConnection($"Data Source={DataSource};Version=3")
            Connection.Open()
        End Sub

        Public Function TableNames() As List(Of String)
            TableNames = New List(Of String)
            Using rdr = ExecuteReader("SELECT name FROM sqlite_master WHERE type='table' ORDER BY name")
                While rdr.Read
                    TableNames.Add(rdr.GetString(0))
                End While
            End Using
        End Function

        ''' <summary>
        ''' Fills a new table TableName in ds with the rows that SQL returns.
        ''' </summary>
        Public Sub AddTable(ByVal ds As DataSet, ByVal TableName As String, ByVal SQL As String)
            Try
                Using da As New SqliteDataAdapter(SQL, Connection)
                    da.Fill(ds, TableName)
                End Using
            Catch ex As SqliteException
                Throw New DbSqlException(ex.Message, SQL, ex)
            End Try
        End Sub

        Public Function ExecuteReader(ByVal SQL As String) As DbDataReader
            Try
                Using cmd As New SqliteCommand(SQL, Connection)
                    Return cmd.ExecuteReader
                End Using
            Catch ex As SqliteException
                Throw New DbSqlException(ex.Message, SQL, ex)
            End Try
        End Function

        ''' <summary>
        ''' Creates table TableName with the columns of dt (dates as DATETIME, numbers as REAL, the rest TEXT) and copies its rows.
        ''' </summary>
        Public Sub CreateTable(ByVal TableName As String, ByVal dt As DataTable)
            Dim Cols = dt.Columns.Cast(Of DataColumn).ToList
            Dim ColType = Function(c As DataColumn) If(c.DataType Is GetType(Date), "DATETIME", If(c.DataType Is GetType(Double), "REAL", "TEXT"))
            Using tr = Connection.BeginTransaction, cmd As New SqliteCommand(Connection)
                cmd.CommandText = $"CREATE TABLE [{TableName}] ({String.Join(",", Cols.Select(Function(c) $"[{c.ColumnName}] {ColType(c)}"))})"
                cmd.ExecuteNonQuery()
                cmd.CommandText = $"INSERT INTO [{TableName}] VALUES ({String.Join(",", Cols.Select(Function(c) "?"))})"
                For Each c In Cols
                    cmd.Parameters.Add(New SqliteParameter)
                Next
                For Each r As DataRow In dt.Rows
                    For i As Integer = 0 To Cols.Count - 1
                        cmd.Parameters(i).Value = r(i)
                    Next
                    cmd.ExecuteNonQuery()
                Next
                tr.Commit()
            End Using
        End Sub

    End Class

End Namespace
