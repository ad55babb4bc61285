' Stands in for the WRDB library's data file reader (WRDB.Data.clsData): opens a data file and
' serves its station IDs, PCodes and values as tables.
Namespace Data

    Public MustInherit Class clsData
        Implements IDisposable

        Public Enum enumDataType
            EXCELDB
            wrdDatasetFile
            BMD
        End Enum

        Public Property FileName As String = ""
        Public Property DataType As enumDataType
        Public Property ActiveStationID As String = ""
        Public Property ActiveTable As String = ""

        ''' <summary>
        ''' Filled by the reader when the file is opened; callers may sort them in place.
        ''' </summary>
        Public ReadOnly Property PCodes As New List(Of String)
        Public ReadOnly Property StationIDs As New List(Of String)

        ''' <summary>
        ''' Date-time and value rows for the station and PCode (all PCodes if none given).
        ''' </summary>
        Public MustOverride Function GetDataTable(ByVal StationID As String, Optional ByVal PCode As String = "") As DataTable

        Public Shared Function Instantiate(ByVal FileName As String) As clsData
            Throw New NotImplementedException
        End Function

        Public Overridable Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

End Namespace
