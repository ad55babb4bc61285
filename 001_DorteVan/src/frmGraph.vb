' Plots columns of a DataGridView as line series on a ZedGraph chart in a resizable window. On
' load the form restores its position and sets up the chart's look, and on close it saves the
' position under the same key. Each AddSeries call adds one curve to the shared pane, so repeated
' calls stack series on a common X axis. A rotator kept on the form gives each new curve the next
' color and symbol.
Imports System.Windows.Forms
Imports ZedGraph

Namespace DorteVan
Public Class frmGraph

    Private Sub frmGraph_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Save form position
        SaveWindowPos("DorteVan 3.0", Me)
    End Sub

    Private Sub frmGraph_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos("DorteVan 3.0", Me)
        Dim pane As GraphPane = Zed.GraphPane
        ' Font scaling is off, so text keeps a fixed size as the window is resized.
        pane.IsFontsScaled = False 'dont change layout when resize the window
        pane.Chart.Fill.Color = Color.LightYellow
        pane.Chart.Fill.Type = FillType.Solid

        pane.Title.IsVisible = False 'no title

        'Set font size
        Dim xax As XAxis = pane.XAxis
        xax.Title.FontSpec.Size = 12.0F
        xax.Title.FontSpec.IsBold = True
        xax.Scale.FontSpec.Size = 10.0F
        xax.MajorGrid.IsVisible = True
        xax.MajorGrid.Color = Color.Gray

        Dim yax As YAxis = pane.YAxis
        yax.Title.FontSpec.Size = 12.0F
        yax.Title.FontSpec.IsBold = True
        yax.Scale.FontSpec.Size = 10.0F
        yax.MajorGrid.IsVisible = True
        yax.MajorGrid.Color = Color.Gray

        Dim leg As Legend = pane.Legend
        leg.IsVisible = True
        leg.Position = LegendPos.BottomCenter
        leg.Border.IsVisible = False
        leg.FontSpec.Size = 10

        With Zed
            .IsShowPointValues = True
            .IsShowHScrollBar = True
            .IsShowVScrollBar = True
            .PointDateFormat = ("MM/dd/yy HH:mm")
            .PointValueFormat = ("0.000")
        End With


    End Sub

    ''' <summary>
    ''' This lives for the whole form, so successive AddSeries calls draw in different colors and
    ''' symbols.
    ''' </summary>
    Private rot As New ZedGraph.ColorSymbolRotator

    Public Sub AddSeries(dg As System.Windows.Forms.DataGridView, XColumn As Integer, YColumn As Integer)

        Try
            Dim pane As GraphPane = Zed.GraphPane
            With pane

                .XAxis.Title.Text = dg.Columns(XColumn).HeaderText
                ' "Y Axis" is ZedGraph's default title, so it is cleared on the first series;
                ' later headers are then appended one per line.
                If .YAxis.Title.Text = "Y Axis" Then .YAxis.Title.Text = ""
                .YAxis.Title.Text &= IIf(.YAxis.Title.Text = "", "", vbNewLine) & dg.Columns(YColumn).HeaderText.Replace(vbLf, "-")

                Dim xlabels(dg.RowCount - 1) As String
                Dim curveA As ZedGraph.LineItem = New ZedGraph.LineItem(dg.Columns(YColumn).HeaderText.Replace(vbLf, "-"))
                curveA.Color = rot.NextColor

                curveA.Symbol.Type = rot.NextSymbol
                For I As Integer = 0 To dg.RowCount - 1
                    ' Rows after the first null X are ignored, so the X column must be filled
                    ' contiguously from the top.
                    If IsDBNull(dg.Item(XColumn, I).Value) Then Exit For
                    Dim X As Double
                    If dg.Columns(XColumn).ValueType Is GetType(String) Then
                        ' A text X is plotted at its row index, and the text becomes that tick's
                        ' label; for example, row 2 sits at X=2.
                        X = I : xlabels(I) = dg.Item(XColumn, I).Value
                    ElseIf dg.Columns(XColumn).ValueType Is GetType(Date) Then
                        ' Dates become OLE Automation doubles, which is the form a Date axis
                        ' plots.
                        X = CDate(dg.Item(XColumn, I).Value).ToOADate
                    Else
                        X = dg.Item(XColumn, I).Value
                    End If
                    ' A non-numeric Y skips only the point; its X label still shows.
                    If IsNumeric(dg.Item(YColumn, I).Value) Then curveA.AddPoint(X, dg.Item(YColumn, I).Value)
                Next
                curveA.Line.IsVisible = True
                ' A series with no numeric points is not added to the chart.
                If curveA.Points.Count > 0 Then .CurveList.Add(curveA)

                If dg.Columns(XColumn).ValueType Is GetType(String) Then
                    .XAxis.Type = AxisType.Text
                    .XAxis.Scale.TextLabels = xlabels
                    ' One step per label with vertical text keeps every category label readable.
                    .XAxis.Scale.FontSpec.Angle = 90

                    .XAxis.Scale.MinorStep = 1.0
                    .XAxis.Scale.MajorStep = 1.0

                ElseIf dg.Columns(XColumn).ValueType Is GetType(Date) Then
                    .XAxis.Type = AxisType.Date
                    .XAxis.Scale.Format = "MM/dd/yyyy"
                Else
                    .XAxis.Type = AxisType.Linear
                End If

                ' Scales are recomputed first, so the scroll limits below match the new data
                ' range.
                .AxisChange()
                With Zed
                    .IsAutoScrollRange = False
                    .ScrollMinX = .GraphPane.XAxis.Scale.Min
                    .ScrollMaxX = .GraphPane.XAxis.Scale.Max
                    .ScrollMinY = .GraphPane.YAxis.Scale.Min
                    .ScrollMaxY = .GraphPane.YAxis.Scale.Max
                    .Refresh()
                End With

            End With

        Catch ex As Exception
            ErrorMsg("", ex)


        End Try


    End Sub


End Class

End Namespace
