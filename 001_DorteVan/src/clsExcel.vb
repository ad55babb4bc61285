Imports System.Threading.Tasks
Imports ZedGraph

Namespace DorteVan
''' <summary>
''' Sends a graph to Excel, driven through its automation objects (CreateObject("Excel.Application")),
''' as worksheet columns with an XY chart of them.
''' </summary>
Friend Class clsExcel

    Private Const xlXYScatterLines As Integer = 74
    Private Const xlCategory As Integer = 1
    Private Const xlValue As Integer = 2

    ''' <summary>
    ''' Copies each curve of pane PaneNumber (1-based) of the graph to the first worksheet of Book, as
    ''' its X and Y values in two columns under a heading row, and adds an XY chart of them titled
    ''' Title (the pane's title when "") with the pane's axis titles. App and Book may be Nothing: then a
    ''' new Excel and a new workbook are used. The curves are read on the caller's thread; Excel is
    ''' driven on a worker thread and shown at the end.
    ''' </summary>
    Friend Async Function ExportZedChartAsync(zgc As ZedGraphControl, PaneNumber As Integer, Title As String, App As Object, Book As Object) As Task
        Dim Pane As GraphPane = zgc.MasterPane.PaneList(PaneNumber - 1)
        If Title = "" Then Title = Pane.Title.Text
        Dim XTitle As String = Pane.XAxis.Title.Text, YTitle As String = Pane.YAxis.Title.Text
        Dim Labels As New List(Of String), Data As New List(Of Object(,))
        For Each Curve As CurveItem In Pane.CurveList
            Dim Values(Curve.NPts - 1, 1) As Object
            For i As Integer = 0 To Curve.NPts - 1
                Values(i, 0) = Curve.Points(i).X
                Values(i, 1) = Curve.Points(i).Y
            Next
            Labels.Add(Curve.Label.Text) : Data.Add(Values)
        Next

        Await Task.Run(
            Sub()
                If App Is Nothing Then App = CreateObject("Excel.Application")
                If Book Is Nothing Then Book = App.Workbooks.Add()
                Dim Sheet As Object = Book.Worksheets(1)
                Dim Chart As Object = Sheet.ChartObjects.Add(300, 20, 500, 350).Chart
                Chart.ChartType = xlXYScatterLines
                For c As Integer = 0 To Data.Count - 1
                    Dim Col As Integer = 2 * c + 1, n As Integer = Data(c).GetLength(0)
                    Sheet.Cells(1, Col).Value = XTitle
                    Sheet.Cells(1, Col + 1).Value = Labels(c)
                    If n = 0 Then Continue For
                    Sheet.Range(Sheet.Cells(2, Col), Sheet.Cells(n + 1, Col + 1)).Value = Data(c)
                    With Chart.SeriesCollection.NewSeries
                        .Name = Labels(c)
                        .XValues = Sheet.Range(Sheet.Cells(2, Col), Sheet.Cells(n + 1, Col))
                        .Values = Sheet.Range(Sheet.Cells(2, Col + 1), Sheet.Cells(n + 1, Col + 1))
                    End With
                Next
                Chart.HasTitle = True
                Chart.ChartTitle.Text = Title
                Chart.Axes(xlCategory).HasTitle = True
                Chart.Axes(xlCategory).AxisTitle.Text = XTitle
                Chart.Axes(xlValue).HasTitle = True
                Chart.Axes(xlValue).AxisTitle.Text = YTitle
                ' Depths are plotted downward, as on the form.
                Chart.Axes(xlValue).ReversePlotOrder = Pane.YAxis.Scale.IsReverse
                App.Visible = True
            End Sub)
    End Function

End Class
End Namespace
