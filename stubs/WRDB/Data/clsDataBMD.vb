' Stands in for the WRDB library's BMD file reader (WRDB.Data.clsDataBMD): a BMD file's segments
' are the station IDs and its variables the PCodes. The file is read with the clsBMD class of the
' BMD utility (BMDUtil.exe, which this library cannot reference because it references this library).
Imports System.Reflection

Namespace Data

    Public Class clsDataBMD
        Inherits clsData

        Private BMD As Object

        Public Sub New()
            DataType = enumDataType.BMD
        End Sub

        Public Sub Initialize(ByVal FileName As String)
            Me.FileName = FileName
            Dim t As Type = Type.GetType("BMDUtil.clsBMD, BMDUtil")
            If t Is Nothing Then Throw New NotSupportedException("Reading BMD files needs BMDUtil.exe in the program folder.")
            BMD = Activator.CreateInstance(t, FileName, False, 1970, True, 0, 0, 0)
            StationIDs.Clear() : PCodes.Clear()
            For i As Integer = 0 To BMD.NumSegments - 1
                StationIDs.Add(CStr(BMD.SegmentName(i)).Trim)
            Next
            For i As Integer = 0 To BMD.NumVars - 1
                PCodes.Add(CStr(BMD.VarName(i)).Trim)
            Next
        End Sub

        ''' <summary>
        ''' The whole file as one table.
        ''' </summary>
        Public Overloads Function GetDataTable() As DataTable
            Return GetDataTable("")
        End Function

        Protected Overrides Sub AddRows(ByVal dt As DataTable, ByVal StationID As String, ByVal PCode As String)
            Dim Times() As Date = BMD.Times
            For s As Integer = 0 To StationIDs.Count - 1
                If Not Matches(StationIDs(s), StationID) Then Continue For
                For v As Integer = 0 To PCodes.Count - 1
                    If Not Matches(PCodes(v), PCode) Then Continue For
                    Dim Values() As Single = BMD.DataOverTime(s, v)
                    For t As Integer = 0 To Times.Length - 1
                        dt.Rows.Add(Times(t), Values(t), StationIDs(s), PCodes(v))
                    Next
                Next
            Next
        End Sub

        Public Overrides Sub Close()
            If BMD IsNot Nothing Then BMD.Close()
            BMD = Nothing
        End Sub

    End Class

End Namespace
