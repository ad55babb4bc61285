' Stands in for the WRDB library's project class (WRDB.Data.clsProject): a named project and the
' database that holds its tables.
Namespace Data

    Public Class clsProject

        Public Property Name As String = ""
        Public Property DB As clsDatabase

        Public Sub New(ByVal Name As String, ByVal DB As clsDatabase)
            Me.Name = Name
            Me.DB = DB
        End Sub

        ''' <summary>
        ''' Project preferences as text for error reports, one "name: value" per line.
        ''' </summary>
        Public Function GetPreferences() As String
            Return $"Database type: {DB?.DatabaseType}{vbCrLf}Data source: {DB?.DataSource}{vbCrLf}"
        End Function

    End Class

End Namespace
