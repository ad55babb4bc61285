' Stands in for the WRDB library's table descriptor (WRDB.Graph.clsTable): where a table of
' observed data lives (a WRDB project table, a text table file or a data file such as a BMD file)
' and how to open it. WRDB projects are SQLite databases (see CreateWRDBTable).
Imports System.IO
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

        ''' <summary>
        ''' ProjectFile is the calling program's project; relative data file names are taken from its folder.
        ''' </summary>
        Public Sub New(ByVal ProjectFile As String, ByVal ExpertMode As Boolean)
            Me.ProjectFile = ProjectFile
        End Sub

        Private Function FullName(ByVal FileName As String, ByVal Folder As String) As String
            If Folder = "" AndAlso Not String.IsNullOrEmpty(ProjectFile) Then Folder = Path.GetDirectoryName(ProjectFile)
            Return If(Path.IsPathRooted(FileName) OrElse Folder = "", FileName, Path.Combine(Folder, FileName))
        End Function

        ''' <summary>
        ''' Opens a data file (a BMD file, or delimited text such as model output) as a memory table; FileName may be relative to Folder.
        ''' </summary>
        Public Function CreateWRDBDataTable(ByVal FileName As String, ByVal Folder As String) As Boolean
            FileName = FullName(FileName, Folder)
            ' WDM, HBN and TS files are binary formats of other programs, which this reader lacks.
            If Not File.Exists(FileName) OrElse {".wdm", ".hbn", ".ts"}.Contains(Path.GetExtension(FileName).ToLower) Then Return False
            dsData = clsData.Instantiate(FileName)
            TableType = enumTableType.wrdMemoryTable
            DataSource = FileName
            TableFile = Path.GetFileName(FileName)
            TableName = Path.GetFileNameWithoutExtension(FileName)
            Return True
        End Function

        ''' <summary>
        ''' Opens a table file (tab- or comma-delimited text with a heading line) in Folder as a file
        ''' table, loaded into a memory database under TableName (by default the file name).
        ''' </summary>
        Public Function CreateDatabaseFileTable(ByVal Folder As String, ByVal FileName As String, Optional ByVal TableName As String = "") As Boolean
            Dim FilePath As String = FullName(FileName, Folder)
            If Not File.Exists(FilePath) OrElse Not {".txt", ".csv"}.Contains(Path.GetExtension(FilePath).ToLower) Then Return False
            If TableName = "" Then TableName = Path.GetFileNameWithoutExtension(FilePath)
            Me.TableName = Text.RegularExpressions.Regex.Replace(TableName, "\W", "_")
            WRDBProject = New clsProject(Me.TableName, New clsDatabase(":memory:"))
            WRDBProject.DB.CreateTable(Me.TableName, clsDataText.ReadTable(FilePath))
            TableType = enumTableType.wrdbFile
            DataSource = Path.GetDirectoryName(FilePath) & Path.DirectorySeparatorChar
            TableFile = Path.GetFileName(FilePath)
            Return True
        End Function

        ''' <summary>
        ''' Opens the WRDB project ProjectName: the SQLite database ProjectName.sqlite in the WRDB folder,
        ''' or the database file that ProjectName names. TableName is set by the caller.
        ''' </summary>
        Public Function CreateWRDBTable(ByVal ProjectName As String, ByVal TableType As enumTableType) As Boolean
            Dim DBFile As String = ProjectFileName(ProjectName)
            If Not File.Exists(DBFile) Then Return False
            WRDBProject = New clsProject(ProjectName, New clsDatabase(DBFile))
            Me.ProjectName = ProjectName
            Me.TableType = TableType
            DataSource = DBFile
            Return True
        End Function

        Public Shared Function ProjectFileName(ByVal ProjectName As String) As String
            Return If(Path.IsPathRooted(ProjectName), ProjectName, Path.Combine(WRDBPath, ProjectName & ".sqlite"))
        End Function

        ''' <summary>
        ''' The name shown for the table.
        ''' </summary>
        Public Overrides Function ToString() As String
            Select Case TableType
                Case enumTableType.wrdbFile : Return TableFile
                Case enumTableType.wrdMemoryTable, enumTableType.dtBMD : Return Path.GetFileName(DataSource)
                Case Else : Return If(ProjectName = "", TableName, $"{Path.GetFileNameWithoutExtension(ProjectName)}: {TableName}")
            End Select
        End Function

    End Class

End Namespace
