' Stands in for the WRDB library's database exception (WRDB.Data.DbSqlException): an error raised
' by a SQL statement, carrying the statement, and the timeout warning text.
Namespace Data

    Public Class DbSqlException
        Inherits Exception

        Public ReadOnly Property SQL As String

        Public Sub New(ByVal Message As String, ByVal SQL As String, ByVal InnerException As Exception)
            MyBase.New(Message, InnerException)
            Me.SQL = SQL
        End Sub

        ''' <summary>
        ''' Warning shown instead of the error dialog when a database command timed out.
        ''' </summary>
        Public Shared Function TimeoutMsg(ByVal ex As Exception) As String
            Return "The database did not respond in time" & If(ex Is Nothing, "", " (" & ex.Message & ")") &
                ". You can increase the database timeout setting using Project or Application Preferences, or select fewer records and try again."
        End Function

    End Class

End Namespace
