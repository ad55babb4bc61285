' Stands in for Microsoft Excel's automation objects (ProgId Excel.Application), which DorteVan's
' clsExcel drives late-bound: workbooks with worksheets of cells and XY charts of cell ranges.
' Nothing is drawn; when Excel is made visible each workbook is written, cells and charts, to
' <temp>/Excel/<workbook name>.txt, where the user (or a test) can read what Excel was given.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Excel.Application")>
Public Class Application
    Public ReadOnly Property Workbooks As New Workbooks

    Private _Visible As Boolean
    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(value As Boolean)
            _Visible = value
            If value Then
                For Each Book As Workbook In Workbooks.Items
                    Book.Save(Path.Combine(Path.GetTempPath, "Excel"))
                Next
            End If
        End Set
    End Property
End Class

Public Class Workbooks
    Friend ReadOnly Items As New List(Of Workbook)

    ''' <summary>A new workbook, Book1, Book2..., with one empty sheet, Sheet1.</summary>
    Public Function Add() As Workbook
        Items.Add(New Workbook("Book" & (Items.Count + 1)))
        Return Items(Items.Count - 1)
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property
End Class

Public Class Workbook
    Public Property Name As String
    Private ReadOnly Sheets As New List(Of Worksheet) From {New Worksheet("Sheet1")}

    Friend Sub New(BookName As String)
        Name = BookName
    End Sub

    ''' <summary>Sheets are numbered from 1.</summary>
    Public ReadOnly Property Worksheets(Index As Integer) As Worksheet
        Get
            Return Sheets(Index - 1)
        End Get
    End Property

    ''' <summary>Each sheet's used cells as tab-separated rows, then its charts and their series.</summary>
    Friend Sub Save(Folder As String)
        Directory.CreateDirectory(Folder)
        Using w As New StreamWriter(Path.Combine(Folder, Name & ".txt"))
            For Each Sheet As Worksheet In Sheets
                w.WriteLine("[" & Sheet.Name & "]")
                Dim Rows As Integer = 0, Cols As Integer = 0
                For Each k In Sheet.Data.Keys
                    Rows = Math.Max(Rows, k.Item1) : Cols = Math.Max(Cols, k.Item2)
                Next
                For r As Integer = 1 To Rows
                    w.WriteLine(String.Join(vbTab, Enumerable.Range(1, Cols).Select(Function(c) Convert.ToString(Sheet.Cell(r, c)))))
                Next
                For Each c As Chart In Sheet.ChartObjects.Charts
                    w.WriteLine("[Chart] Type={0} Title={1} X axis={2} Y axis={3}{4}", c.ChartType, c.ChartTitle.Text, c.Axes(1).AxisTitle.Text, c.Axes(2).AxisTitle.Text, If(c.Axes(2).ReversePlotOrder, " (reversed)", ""))
                    For Each s As Series In c.SeriesCollection.Items
                        w.WriteLine("Series {0}: X={1} Y={2}", s.Name, s.XValues, s.Values)
                    Next
                Next
            Next
        End Using
    End Sub
End Class

Public Class Worksheet
    Public Property Name As String
    Friend ReadOnly Data As New Dictionary(Of Tuple(Of Integer, Integer), Object)
    Public ReadOnly Property ChartObjects As New ChartObjects

    Friend Sub New(SheetName As String)
        Name = SheetName
    End Sub

    Friend Property Cell(Row As Integer, Col As Integer) As Object
        Get
            Dim v As Object = Nothing
            Data.TryGetValue(Tuple.Create(Row, Col), v)
            Return v
        End Get
        Set(value As Object)
            Data(Tuple.Create(Row, Col)) = value
        End Set
    End Property

    ''' <summary>Excel's Cells(row, column): a one-cell range (rows and columns from 1).</summary>
    Public Function Cells(Row As Integer, Col As Integer) As Range
        Return New Range(Me, Row, Col, Row, Col)
    End Function

    ''' <summary>The block from the top-left cell of one range to the bottom-right cell of another.</summary>
    Public Function Range(Cell1 As Range, Cell2 As Range) As Range
        Return New Range(Me, Cell1.Row, Cell1.Column, Cell2.Row2, Cell2.Col2)
    End Function
End Class

Public Class Range
    Private ReadOnly Sheet As Worksheet
    Public ReadOnly Row, Column As Integer
    Friend ReadOnly Row2, Col2 As Integer

    Friend Sub New(Sheet As Worksheet, Row As Integer, Column As Integer, Row2 As Integer, Col2 As Integer)
        Me.Sheet = Sheet : Me.Row = Row : Me.Column = Column : Me.Row2 = Row2 : Me.Col2 = Col2
    End Sub

    ''' <summary>One cell's value, or a 2-D array (from 0) for a block; setting a scalar fills the block.</summary>
    Public Property Value As Object
        Get
            If Row = Row2 And Column = Col2 Then Return Sheet.Cell(Row, Column)
            Dim v(Row2 - Row, Col2 - Column) As Object
            For r As Integer = Row To Row2
                For c As Integer = Column To Col2
                    v(r - Row, c - Column) = Sheet.Cell(r, c)
                Next
            Next
            Return v
        End Get
        Set(value As Object)
            Dim a As Array = TryCast(value, Array)
            For r As Integer = Row To Row2
                For c As Integer = Column To Col2
                    Sheet.Cell(r, c) = If(a Is Nothing, value, a.GetValue(r - Row, c - Column))
                Next
            Next
        End Set
    End Property

    ''' <summary>The address as Excel writes it, e.g. Sheet1!$A$2:$B$11.</summary>
    Public Overrides Function ToString() As String
        Dim ColName = Function(c As Integer) If(c > 26, ChrW(64 + (c - 1) \ 26), "") & ChrW(65 + (c - 1) Mod 26)
        Return String.Format("{0}!${1}${2}:${3}${4}", Sheet.Name, ColName(Column), Row, ColName(Col2), Row2)
    End Function
End Class

Public Class ChartObjects
    Friend ReadOnly Charts As New List(Of Chart)

    ''' <summary>A new embedded chart at the given place and size (points).</summary>
    Public Function Add(Left As Double, Top As Double, Width As Double, Height As Double) As ChartObject
        Charts.Add(New Chart)
        Return New ChartObject With {.Chart = Charts(Charts.Count - 1)}
    End Function
End Class

Public Class ChartObject
    Public Property Chart As Chart
End Class

Public Class Chart
    Public Property ChartType As Integer
    Public Property HasTitle As Boolean
    Public ReadOnly Property ChartTitle As New Title
    Public ReadOnly Property SeriesCollection As New SeriesCollection
    Private ReadOnly AxisList As New Dictionary(Of Integer, Axis)

    ''' <summary>1 = category (X) axis, 2 = value (Y) axis.</summary>
    Public Function Axes(Type As Integer) As Axis
        If Not AxisList.ContainsKey(Type) Then AxisList(Type) = New Axis
        Return AxisList(Type)
    End Function
End Class

Public Class Title
    Public Property Text As String = ""
End Class

Public Class Axis
    Public Property HasTitle As Boolean
    Public ReadOnly Property AxisTitle As New Title
    Public Property ReversePlotOrder As Boolean
End Class

Public Class SeriesCollection
    Friend ReadOnly Items As New List(Of Series)

    Public Function NewSeries() As Series
        Items.Add(New Series)
        Return Items(Items.Count - 1)
    End Function
End Class

Public Class Series
    Public Property Name As String
    Public Property XValues As Object
    Public Property Values As Object
End Class
