' Stands in for the WRDB library's database connection (WRDB.Data clsProject.DB): a project's
' tables held in a SQLite database file.
Imports System.Data.Common

Namespace Data

    Public Class clsDatabase

        Public Enum enumDatabaseType
            SQLite
        End Enum

        Public ReadOnly Property DatabaseType As enumDatabaseType = enumDatabaseType.SQLite
        Public ReadOnly Property DataSource As String
        Public ReadOnly Property DatabaseName As String

        Public Sub New(ByVal DataSource As String)
            Me.DataSource = DataSource
            DatabaseName = IO.Path.GetFileNameWithoutExtension(DataSource)
        End Sub

        ''' <summary>
        ''' Fills a new table TableName in ds with the rows that SQL returns.
        ''' </summary>
        Public Sub AddTable(ByVal ds As DataSet, ByVal TableName As String, ByVal SQL As String)
            Throw New NotImplementedException
        End Sub

        Public Function ExecuteReader(ByVal SQL As String) As DbDataReader
            Throw New NotImplementedException
        End Function

    End Class

End Namespace
