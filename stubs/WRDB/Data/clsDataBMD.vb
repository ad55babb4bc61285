' Stands in for the WRDB library's BMD file reader (WRDB.Data.clsDataBMD): reads a BMD file's
' segments (station IDs), variables (PCodes) and time series.
Namespace Data

    Public Class clsDataBMD
        Inherits clsData

        Public Sub New()
            DataType = enumDataType.BMD
        End Sub

        Public Sub Initialize(ByVal FileName As String)
            Me.FileName = FileName
        End Sub

        ''' <summary>
        ''' The whole file as one table: Station_ID, Date_Time, PCode, Result.
        ''' </summary>
        Public Overloads Function GetDataTable() As DataTable
            Throw New NotImplementedException
        End Function

        Public Overrides Function GetDataTable(ByVal StationID As String, Optional ByVal PCode As String = "") As DataTable
            Throw New NotImplementedException
        End Function

    End Class

End Namespace
