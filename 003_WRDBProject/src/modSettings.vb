Public Module modSettings
  ''' <summary>
  ''' Members take implicit values 0, 1, 2 and so on in declaration order. Inserting or reordering a
  ''' member changes the number of every member after it, so new keys belong at the end if any code
  ''' relies on those numbers.
  ''' </summary>
  Public Enum enumKey
    'Program Settings
    LastProjectName
    LastQueryProject
    LastQueryTable
    LastQueryTime
    LastQuerySQL
    LastQueryRecords
    LastQueryOption
    LastEditTime
    UserName
    LoginName
    ExpertMode
    ShowStartup
    ShowNewProject
    ShowGettingStarted
    CheckUpdates
    UpdateLocation
    PromptJournal
    PrintMarginsLeft
    PrintMarginsRight
    PrintMarginsTop
    PrintMarginsBottom
    GridFontName
    GridFontSize
    Gis_DownloadPrompt
    IsRegistered
    DatabaseType
    DataSource
    DatabaseName
    DbUserName
    DbPassword
    Password
    Description
    TitleBarText
    DesktopGraphic
    DesktopGraphicOption
    DesktopColorTheme
    MasterTable
    Path_Master
    Path_Support
    Path_SupportProj
    Path_Working
    Path_Archive
    Path_BulkInsert
    Path_SQL
    Path_Rpt
    Path_Script
    Path_RBinary
    Path_RStudio
    Path_PyBinary
    Path_PyCharm
    DataFrameFormat
    RunWithRStudio
    Select_Available
    ExportPath
    ExportFormat
    Rpt_Heading1
    Rpt_Heading2
    Rpt_Scaling
    Rpt_Language
    Rpt_OutputTo
    Rpt_Comments
    Rpt_DateTimeRCode
    Rpt_DateTimeDate
    Rpt_DateTimeHighlight
    Rpt_Compatibility
    CriteriaRegGroup
    AllowedUsers
    ShowTablesOnly
    Timeout             'Query/DB Timeout in seconds
    DisplayRecordCount
    QueryOption         '0 = SQL, 1 = Form, 2 = Wizard
    DataCheckOption     '1 = Big block, 0 = Each row
    ExtendedFieldSize   '1= No truncation, 0 = Data Truncated
    StoreObjects        '1=Yes, 0=No 
    AdvancedMenus       '1=Yes, 0=No
    IsReadOnly
    WQXVisible
    AutoBackup
    AutoBDL
    DisplaySeconds  'flag for display seconds in edit table
    UnitSource

    Gis_QuickList
    Gis_QuickTable
    Gis_Directory
    Gis_BasemapStations
    Gis_BasemapOutput
    Gis_ClippingLayerName
    Gis_OutputOption
    Gis_PointColor
    Gis_PointSize
    Gis_OutputGridSize
    Gis_NumPoints
    Gis_RecalcWeights

    SQL_ServerURL
    SQL_UserName
    SQL_Password
    SQL_ReportPath
    SQL_ReportDir
    SQL_Timeout
    SQL_Reports
    SQL_NumReports
    SQL_Report_ '+ Number
  End Enum

  ''' <summary>
  ''' The values run from 0 to 3 in declaration order, and SectionName has one case for each.
  ''' </summary>
  Friend Enum enumSection
    Application
    Project
    ExternalConnection
    Workspace
  End Enum

  ''' <summary>
  ''' Project is the only group mapped to an empty section name.
  ''' </summary>
  Friend Function SectionName(ByVal SectionType As enumSection) As String
    Select Case SectionType
      Case enumSection.Application
        Return "Settings"
      Case enumSection.Project
        Return ""
      Case enumSection.ExternalConnection
        Return "ExternalConnections"
      Case enumSection.Workspace
        Return "Workspace_Info"
      ' Reached only when an integer outside 0 to 3 is cast to enumSection. It returns "Unknown"
      ' instead of raising an error.
      Case Else
        Return "Unknown"
    End Select
  End Function

  ''' <summary>
  ''' Program-wide settings that the forms read when they open; created with the module, so they are
  ''' in place before the first window loads.
  ''' </summary>
  Public Property ApplicationSettings As New clsApplicationSettings

  Public Class clsApplicationSettings
    ''' <summary>
    ''' True keeps restored windows on the primary screen.
    ''' </summary>
    Public Property SingleScreen As Boolean = False
  End Class

End Module
