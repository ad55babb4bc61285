' Stands in for the WRDB library's table descriptor (WRDB.Graph.clsTable): where a table of
' observed data lives (a project table, a data file or a BMD file) and how to open it.
Imports WRDB.Data

Namespace Graph

    Public Class clsTable

        ''' <summary>
        ''' Kinds of table. The numbers are those of TableType in .Graph files (4 = BMD file); several
        ''' names stand for the same kind.
        ''' </summary>
        Public Enum enumTableType
            wrdAccess = 0
            wrdParadox = 1
            wrdbWISKI = 2
            wrdbFile = 3
            dtBMD = 4
            wrdbScript = 5
            wrdMemoryTable = 6
            ZTemp1 = 7
            STREAM = 8
            WRDB6 = wrdbWISKI
            EXCELDB = wrdMemoryTable
            DataSource = wrdMemoryTable
            dtDataGroup = wrdMemoryTable
        End Enum

        Public Property TableFile As String = ""
        Public Property TableName As String = ""
        Public Property DataSource As String = ""
        Public Property OriginalDBName As String = ""
        Public Property ProjectName As String = ""
        Public Property TableType As enumTableType = enumTableType.wrdbFile
        Public Property IsConvertedDB As Boolean = False
        Public Property dsData As clsData
        Public Property WRDBProject As clsProject

        Private ReadOnly ProjectFile As String

        Public Sub New(ByVal ProjectFile As String, ByVal ExpertMode As Boolean)
            Me.ProjectFile = ProjectFile
        End Sub

        ''' <summary>
        ''' Opens a data file (model output and the like) as a memory table; FileName may be relative to Folder.
        ''' </summary>
        Public Function CreateWRDBDataTable(ByVal FileName As String, ByVal Folder As String) As Boolean
            Throw New NotImplementedException
        End Function

        ''' <summary>
        ''' Opens a table file (tab- or comma-delimited text) in Folder as a file table.
        ''' </summary>
        Public Function CreateDatabaseFileTable(ByVal Folder As String, ByVal FileName As String, Optional ByVal TableName As String = "") As Boolean
            Throw New NotImplementedException
        End Function

        ''' <summary>
        ''' Opens the named WRDB project; TableName is set by the caller.
        ''' </summary>
        Public Function CreateWRDBTable(ByVal ProjectName As String, ByVal TableType As enumTableType) As Boolean
            Throw New NotImplementedException
        End Function

        ''' <summary>
        ''' The name shown for the table.
        ''' </summary>
        Public Overrides Function ToString() As String
            Select Case TableType
                Case enumTableType.wrdbFile : Return TableFile
                Case enumTableType.wrdMemoryTable, enumTableType.dtBMD : Return IO.Path.GetFileName(DataSource)
                Case Else : Return If(ProjectName = "", TableName, $"{ProjectName}: {TableName}")
            End Select
        End Function

    End Class

End Namespace
