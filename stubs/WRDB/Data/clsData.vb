' Stands in for the WRDB library's data file reader (WRDB.Data.clsData): opens a data file (a BMD
' file or a delimited text file) and serves its station IDs, PCodes and values as tables.
Imports System.IO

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
        ''' <summary>
        ''' Station shown by default; "" means all stations.
        ''' </summary>
        Public Property ActiveStationID As String = ""
        Public Property ActiveTable As String = ""

        ''' <summary>
        ''' Filled by the reader when the file is opened; callers may sort them in place.
        ''' </summary>
        Public ReadOnly Property PCodes As New List(Of String)
        Public ReadOnly Property StationIDs As New List(Of String)

        ''' <summary>
        ''' Opens the data file with the reader its extension calls for (.bmd: BMD file; otherwise delimited text).
        ''' </summary>
        Public Shared Function Instantiate(ByVal FileName As String) As clsData
            If Not File.Exists(FileName) Then Throw New FileNotFoundException("Data file not found.", FileName)
            If String.Equals(Path.GetExtension(FileName), ".bmd", StringComparison.OrdinalIgnoreCase) Then
                Dim BMD As New clsDataBMD
                BMD.Initialize(FileName)
                Return BMD
            Else
                Return New clsDataText(FileName)
            End If
        End Function

        ''' <summary>
        ''' Adds the (Date_Time, Result, Station_ID, PCode) rows for StationID and PCode ("" for all) to dt.
        ''' </summary>
        Protected MustOverride Sub AddRows(ByVal dt As DataTable, ByVal StationID As String, ByVal PCode As String)

        ''' <summary>
        ''' Date_Time, Result, Station_ID and PCode rows for the station and PCode ("" or none for all), in date order.
        ''' </summary>
        Public Overridable Function GetDataTable(ByVal StationID As String, Optional ByVal PCode As String = "") As DataTable
            Dim dt As New DataTable(Path.GetFileNameWithoutExtension(FileName))
            dt.Columns.Add("Date_Time", GetType(Date))
            dt.Columns.Add("Result", GetType(Double))
            dt.Columns.Add("Station_ID", GetType(String))
            dt.Columns.Add("PCode", GetType(String))
            AddRows(dt, If(StationID, ""), If(PCode, ""))
            dt.DefaultView.Sort = "Date_Time, Station_ID, PCode"
            Return dt.DefaultView.ToTable
        End Function

        Protected Shared Function Matches(ByVal Value As String, ByVal Wanted As String) As Boolean
            Return Wanted = "" OrElse String.Equals(Value, Wanted, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Overridable Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

End Namespace
