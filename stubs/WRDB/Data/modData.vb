' Stands in for the WRDB library's shared data helpers (WRDB.Data): the WRDB folder and folder creation.
Imports System.IO

Namespace Data

    Public Module modData

        ''' <summary>
        ''' Folder where WRDB keeps its projects (the user's documents folder \ WRDB); created if missing.
        ''' </summary>
        Public Function WRDBPath() As String
            WRDBPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "WRDB")
            CreateDirectoryIfNotExists(WRDBPath)
        End Function

        Public Sub CreateDirectoryIfNotExists(ByVal Path As String)
            If Not String.IsNullOrEmpty(Path) AndAlso Not Directory.Exists(Path) Then Directory.CreateDirectory(Path)
        End Sub

    End Module

End Namespace
