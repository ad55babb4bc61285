' Stands in for the WRDB library's text data file reader (WRDB.Data): a tab- or comma-delimited
' file with a heading line, either in WRDB's long layout (Station_ID, Date_Time, PCode, Result
' columns) or one date column followed by a column per PCode for the station the file names.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Namespace Data

    Public Class clsDataText
        Inherits clsData

        Private ReadOnly Rows As New List(Of Object())

        Public Sub New(ByVal FileName As String)
            Me.FileName = FileName
            DataType = enumDataType.wrdDatasetFile
            Dim dt As DataTable = ReadTable(FileName)
            Dim Col = Function(Name As String) If(dt.Columns.Contains(Name), dt.Columns(Name).Ordinal, -1)
            If Col("Station_ID") >= 0 AndAlso Col("Date_Time") >= 0 AndAlso Col("PCode") >= 0 AndAlso Col("Result") >= 0 Then
                For Each r As DataRow In dt.Rows
                    If Not IsDBNull(r("Date_Time")) AndAlso IsNumeric(r("Result")) Then Rows.Add({CDate(r("Date_Time")), CDbl(r("Result")), CStr(r("Station_ID")), CStr(r("PCode"))})
                Next
            Else
                Dim DateCol As Integer = Math.Max(0, dt.Columns.Cast(Of DataColumn).ToList.FindIndex(Function(c) c.DataType Is GetType(Date)))
                Dim Station As String = Path.GetFileNameWithoutExtension(FileName)
                For Each r As DataRow In dt.Rows
                    For c As Integer = 0 To dt.Columns.Count - 1
                        If c <> DateCol AndAlso IsDate(r(DateCol)) AndAlso IsNumeric(r(c)) Then Rows.Add({CDate(r(DateCol)), CDbl(r(c)), Station, dt.Columns(c).ColumnName})
                    Next
                Next
            End If
            For Each r In Rows
                If Not StationIDs.Contains(r(2)) Then StationIDs.Add(r(2))
                If Not PCodes.Contains(r(3)) Then PCodes.Add(r(3))
            Next
        End Sub

        Protected Overrides Sub AddRows(ByVal dt As DataTable, ByVal StationID As String, ByVal PCode As String)
            For Each r In Rows
                If Matches(r(2), StationID) AndAlso Matches(r(3), PCode) Then dt.Rows.Add(r)
            Next
        End Sub

        ''' <summary>
        ''' Reads a delimited text file (tab if the heading line has one, else comma) into a table whose
        ''' columns are Double if every value is a number, Date if every value is a date, else String.
        ''' </summary>
        Friend Shared Function ReadTable(ByVal FileName As String) As DataTable
            Dim dt As New DataTable(Path.GetFileNameWithoutExtension(FileName))
            Dim Lines As New List(Of String())
            Using tp As New TextFieldParser(FileName)
                tp.SetDelimiters(If(File.ReadLines(FileName).FirstOrDefault?.Contains(vbTab), vbTab, ","))
                tp.HasFieldsEnclosedInQuotes = True
                tp.TrimWhiteSpace = True
                While Not tp.EndOfData
                    Dim Fields As String() = tp.ReadFields
                    If Fields IsNot Nothing AndAlso Fields.Any(Function(f) f <> "") Then Lines.Add(Fields)
                End While
            End Using
            If Lines.Count = 0 Then Return dt
            For c As Integer = 0 To Lines(0).Length - 1
                Dim Values = Lines.Skip(1).Select(Function(l) If(c < l.Length, l(c), "")).Where(Function(v) v <> "").ToList
                Dim Type As Type = If(Values.Count > 0 AndAlso Values.All(Function(v) IsNumeric(v)), GetType(Double),
                                      If(Values.Count > 0 AndAlso Values.All(Function(v) IsDate(v)), GetType(Date), GetType(String)))
                dt.Columns.Add(Lines(0)(c), Type)
            Next
            For Each l In Lines.Skip(1)
                Dim r As DataRow = dt.NewRow
                For c As Integer = 0 To Math.Min(l.Length, dt.Columns.Count) - 1
                    Dim Type As Type = dt.Columns(c).DataType
                    If l(c) <> "" Then r(c) = If(Type Is GetType(Double), CDbl(l(c)), If(Type Is GetType(Date), CDate(l(c)), l(c)))
                Next
                dt.Rows.Add(r)
            Next
            Return dt
        End Function

    End Class

End Namespace
