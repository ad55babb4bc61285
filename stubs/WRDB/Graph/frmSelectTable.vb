' Stands in for the WRDB library's table picker (WRDB.Graph.frmSelectTable): the user picks a table
' of a WRDB project or a data file; OK returns it in SelectedTables.
Namespace Graph

    Public Class frmSelectTable
        Inherits Form

        Public ReadOnly Property SelectedTables As New List(Of clsTable)

        Private ReadOnly FileName As String, ExpertMode As Boolean

        Public Sub New(ByVal FileName As String, ByVal ExpertMode As Boolean)
            Me.FileName = FileName
            Me.ExpertMode = ExpertMode
        End Sub

    End Class

End Namespace
