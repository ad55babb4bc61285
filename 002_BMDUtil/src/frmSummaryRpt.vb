' Builds an HTML summary-statistics report for one or two data sources and lets the user copy it
' to the clipboard in the HTML clipboard format. Load fills the segment, variable and flow lists
' from the first source and appends an "(All ...)" entry at the end of the first two lists.
' Refresh passes the chosen texts to CreateReport, which expands those entries into every listed
' name, gathers each segment's values between BMDUtilForm's start and end dates, and writes one
' table per parameter. With a second source, the same statistics appear side by side, followed by
' difference and least-squares fit statistics between the two runs. Closing the form sets
' IsClosing, which CreateReport checks before each segment so that a long report stops early.
Imports System.Collections.Generic
Imports System.Math
Imports WRDB
Imports WRDB.Controls
Imports WRDB.Data

''' <summary>
''' Report window over one source, or two when comparing runs; every option change re-enables
''' Refresh, and Copy works on the last report built.
''' </summary>
Public Class frmSummaryRpt
    ''' <summary>
    ''' Slot 0 always holds the first source. Slot 1 stays Nothing unless the constructor gets a
    ''' second source, and loops over both slots stop at the first Nothing.
    ''' </summary>
    Friend dta(1) As clsDataSource
    ''' <summary>
    ''' True only when the constructor received a second source; it adds the second file's columns
    ''' and the comparison statistics to every table.
    ''' </summary>
    Friend IsComparison As Boolean = False
    ''' <summary>
    ''' Set as soon as the form starts closing; CreateReport checks it before each segment and
    ''' abandons the report.
    ''' </summary>
    Private IsClosing As Boolean = False

    Public Sub New(dta1 As clsDataSource, Optional dta2 As clsDataSource = Nothing)

        ' This call is required by the designer.
        InitializeComponent()
        dta(0) = dta1
        ' IsComparison is set only together with dta(1), so later code reads dta(1) whenever
        ' IsComparison is True.
        If dta2 IsNot Nothing Then
            dta(1) = dta2
            IsComparison = True
        End If
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Gives an empty string rather than Nothing when no segment is selected, so callers can
    ''' compare the result with "".
    ''' </summary>
    Private Function ActiveStation() As String
        Dim s As String
        If cboSegment.SelectedIndex = -1 Then
            s = ""
        Else
            s = cboSegment.Text
        End If
        Return s
    End Function

    Private Function ActiveParameter() As String
        ' Yields Nothing both when no segment is selected and when no variable is selected, so a
        ' parameter only counts as active once a station is chosen too.
        If ActiveStation() = "" OrElse cboVariable.SelectedIndex = -1 Then Return Nothing
        Return cboVariable.Text
    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        IsClosing = True
        Close()
    End Sub

    Private Sub frmCalibrationRpt_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Stores the window position under the same key that Load reads it back from.
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmSummaryRpt_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Sets the flag for every way of closing, not only the Close button.
        IsClosing = True
    End Sub

    Private Sub frmCalibrationRpt_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        With dta(0)

            cboSegment.Items.AddRange(.SegmentNames)
            ' The "(All ...)" entry must stay last, because CreateReport loops only to Count - 2
            ' to collect the real names and skip this entry.
            cboSegment.Items.Add("(All Segments)")
            ' Count is at least 1 here because of the entry just added, so index 0 is always
            ' selected.
            cboSegment.SelectedIndex = IIf(cboSegment.Items.Count = 0, -1, 0)

            cboVariable.Items.AddRange(.VarNames)
            cboVariable.Items.Add("(All Variables)")
            cboVariable.SelectedIndex = IIf(cboVariable.Items.Count = 0, -1, 0)

            ' Overrides the default first selection with the segment and variable chosen on the
            ' main form.
            cboSegment.Text = BMDUtilForm.SelectedSeg
            cboVariable.Text = BMDUtilForm.SelectedVar


            ' Flow choices come from the same variable names but with no "(All ...)" entry, so
            ' this list can be empty and then has no selection.
            cboFlow.Items.AddRange(.VarNames)
            cboFlow.SelectedIndex = IIf(cboFlow.Items.Count = 0, -1, 0)

            ' Copy stays disabled until Refresh has built a report.
            btnCopy.Enabled = False
            btnRefresh.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Any change to a report option marks the shown report stale by enabling Refresh; the flow
    ''' checkbox also has its own handler below.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSegment.SelectedIndexChanged, cboVariable.SelectedIndexChanged, chkFlowWeighted.CheckedChanged, cboFlow.SelectedIndexChanged, chkGeoMeans.CheckedChanged
        btnRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' Wraps the report HTML in the clipboard HTML format, whose header gives character offsets
    ''' into the combined text.
    ''' </summary>
    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        'the text we want to put in the clipboard
        Dim ds As String = "Version:1.0" + vbCrLf _
            + "StartHTML:0000000105" + vbCrLf _
            + String.Format("EndHTML:{0,10:0}{1}", ReportHTML.Length + 105, vbCrLf) _
            + "StartFragment:0000000105" + vbCrLf _
            + String.Format("EndFragment:{0,10:0}{1}", ReportHTML.Length + 105, vbCrLf)
        ' Each header line has a fixed length: 13 + 22 + 20 + 26 + 24 = 105 characters. The HTML
        ' therefore starts at offset 105, and both end offsets are its length plus 105, so an
        ' 895-character report gives 1000, padded with spaces to ten places. StartFragment equals
        ' StartHTML, so the whole report is the fragment.
        Dim obj As New DataObject(DataFormats.Html, ds + ReportHTML)
        Clipboard.SetDataObject(obj)
    End Sub

    ''' <summary>
    ''' Comparison figures between the two sources for one segment. Apart from the min and max
    ''' differences, the fields stay 0 unless the least-squares fit succeeds.
    ''' </summary>
    Public Structure structErrorStats
        Dim R2 As Double
        Dim MeanAbsError As Double
        Dim RMSError As Double
        Dim MinError As Double
        Dim MaxError As Double
        Dim NormRMSError As Double
        Dim IndexOfAgreement As Double
    End Structure

    ''' <summary>
    ''' Builds the report HTML for a station and a parameter name, where a name beginning "(All"
    ''' stands for every entry in the matching list. It writes one table per parameter: with one
    ''' segment the statistics run down the rows, and with several each segment gets one row of
    ''' summary columns. Returns an empty string when either name is empty.
    ''' </summary>
    Public Function CreateReport(Station As String, Parameter As String, Optional FontSize As clsHTMLBuilder.enumFontSize = clsHTMLBuilder.enumFontSize.N12pt) As String
        Try
            ' Nothing compares equal to "" in Visual Basic, so a Nothing name also returns the
            ' empty report.
            If Station = "" Or Parameter = "" Then Return ""
            Const t As String = "Generating report..."
            WriteProgress(BMDUtilForm, t)
            Dim Segments As New List(Of String)
            ' Any name beginning with "(All" selects every list entry, not only the exact "(All
            ' Segments)" text.
            If Station.StartsWith("(All") Then
                ' Stops at Count - 2 to leave out the "(All Segments)" entry that Load appended
                ' last. Duplicates are dropped and the names sorted, so rows come out in
                ' alphabetical order rather than file order.
                For istn As Integer = 0 To cboSegment.Items.Count - 2
                    If Not Segments.Contains(cboSegment.Items(istn)) Then Segments.Add(cboSegment.Items(istn))
                Next
                Segments.Sort()
            Else
                Segments.Add(Station)
            End If

            Dim Params As New List(Of String)
            If Parameter.StartsWith("(All") Then
                ' Same expansion for variables: the last entry is skipped, duplicates are dropped,
                ' and one table per name follows in sorted order.
                For igage As Integer = 0 To cboVariable.Items.Count - 2
                    If Not Params.Contains(cboVariable.Items(igage)) Then Params.Add(cboVariable.Items(igage))
                Next
                Params.Sort()
            Else
                Params.Add(Parameter)
            End If

            ' Chooses the layout: one segment gives a vertical table of named statistics, while
            ' several give one row per segment with summary columns.
            Dim bSingleSegment As Boolean = (Segments.Count = 1)
            ' Both flags collect across every parameter and segment, so each warning is shown at
            ' most once, after the report is built.
            Dim bContainsNANs As Boolean = False
            Dim bZeroVals As Boolean = False

            Dim Report As New clsHTMLBuilder
            Report.AppendFont(FontSize, clsHTMLBuilder.enumColors.Black)
            Report.AppendPara(clsHTMLBuilder.enumAlign.Center, "Summary Statistics")
            For Each Par As String In Params
                ' Header for the vertical layout: a Statistic column plus one column per source
                ' file.
                If bSingleSegment Then
                    Report.AppendPara(clsHTMLBuilder.enumAlign.Center,
                                      $"Station: {Segments(0)}; Parameter: {Par}")
                    Report.AppendTable(0, clsHTMLBuilder.enumWidthUnits.Undefined, clsHTMLBuilder.enumBorderStyle.Solid,
                                       1, clsHTMLBuilder.enumDividerStyle.Solid, clsHTMLBuilder.enumAlign.Center)
                    Report.AppendTableColumn("Statistic", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             0, clsHTMLBuilder.enumWidthUnits.Undefined, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                    Report.AppendTableColumn(IO.Path.GetFileName(dta(0).FileName), clsHTMLBuilder.enumAlign.Center,
                        clsHTMLBuilder.enumAlign.Center,
                        0, clsHTMLBuilder.enumWidthUnits.Undefined, clsHTMLBuilder.enumColors.White,
                        clsHTMLBuilder.enumColors.Brown)
                    If IsComparison Then
                        Report.AppendTableColumn(IO.Path.GetFileName(dta(1).FileName), clsHTMLBuilder.enumAlign.Center,
                         clsHTMLBuilder.enumAlign.Center,
                         0, clsHTMLBuilder.enumWidthUnits.Undefined, clsHTMLBuilder.enumColors.White,
                         clsHTMLBuilder.enumColors.Brown)
                    End If

                Else
                    ' The date range shown is the whole time span of the first source, not the
                    ' start and end dates that pick the values.
                    Report.AppendPara(clsHTMLBuilder.enumAlign.Center,
                                      $"Parameter: {Par}; Date Range: {dta(0).Time(0):d} - {dta(0).Time(dta(0).NumTimes - 1):d}")
                    Report.AppendTable(0, clsHTMLBuilder.enumWidthUnits.Undefined, clsHTMLBuilder.enumBorderStyle.Solid,
                                       1, clsHTMLBuilder.enumDividerStyle.Solid, clsHTMLBuilder.enumAlign.Center)


                    Report.AppendTableRow()
                    Report.AppendTableColumnHeading("Station", 1, 2,
                                                    0, clsHTMLBuilder.enumWidthUnits.Undefined,
                                                    clsHTMLBuilder.enumColors.White, clsHTMLBuilder.enumColors.Brown)
                    ' The span equals the per-file column count written below. Mean, Median and
                    ' the two percentiles make 4, flow weighting adds Wtd Mean, and geometric
                    ' means add 2 (GeoMean before Median, plus either Wtd GeoMean or a second
                    ' GeoMean). With both options this gives 4 + 1 + 2 = 7.
                    Report.AppendTableColumnHeading(IO.Path.GetFileName(dta(0).FileName), 4 + IIf(chkFlowWeighted.Checked, 1, 0) + IIf(chkGeoMeans.Checked, 2, 0),
                                                    1, 0, clsHTMLBuilder.enumWidthUnits.Undefined,
                                                    clsHTMLBuilder.enumColors.White, clsHTMLBuilder.enumColors.Brown)
                    If IsComparison Then
                        Report.AppendTableColumnHeading(IO.Path.GetFileName(dta(1).FileName), 4 + IIf(chkFlowWeighted.Checked, 1, 0) + IIf(chkGeoMeans.Checked, 2, 0),
                                                        1, 0, clsHTMLBuilder.enumWidthUnits.Undefined,
                                                        clsHTMLBuilder.enumColors.White, clsHTMLBuilder.enumColors.Brown)
                        ' Five comparison headings follow the second file's heading, one per fit
                        ' statistic; each is given the same 1, 2 arguments as Station.
                        Report.AppendTableColumnHeading("R^2", 1, 2,
                                                    0, clsHTMLBuilder.enumWidthUnits.Undefined,
                                                    clsHTMLBuilder.enumColors.White, clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumnHeading("Mean Abs Err", 1, 2,
                                                    0, clsHTMLBuilder.enumWidthUnits.Undefined,
                                                    clsHTMLBuilder.enumColors.White, clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumnHeading("RMS Err", 1, 2,
                                                    0, clsHTMLBuilder.enumWidthUnits.Undefined,
                                                    clsHTMLBuilder.enumColors.White, clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumnHeading("Norm RMS Err", 1, 2,
                                                    0, clsHTMLBuilder.enumWidthUnits.Undefined,
                                                    clsHTMLBuilder.enumColors.White, clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumnHeading("Index of Agrmt", 1, 2,
                                                    0, clsHTMLBuilder.enumWidthUnits.Undefined,
                                                    clsHTMLBuilder.enumColors.White, clsHTMLBuilder.enumColors.Brown)

                    End If

                    Report.AppendTableRowEnd()

                    ' Second header row. The order of the per-file columns here must match the
                    ' order of the cells written for each segment row further down, or the figures
                    ' would sit under the wrong headings.
                    Report.AppendTableColumn("", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             0, clsHTMLBuilder.enumWidthUnits.Undefined, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                    Report.AppendTableColumn("Mean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                    ' GeoMean appears here whenever geometric means are on, and again after the
                    ' percentiles when flow weighting is off.
                    If chkGeoMeans.Checked Then Report.AppendTableColumn("GeoMean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                    Report.AppendTableColumn("Median", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                    Report.AppendTableColumn("5 %tile", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                    Report.AppendTableColumn("95 %tile", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                    If chkFlowWeighted.Checked Then
                        Report.AppendTableColumn("Wtd Mean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        If chkGeoMeans.Checked Then
                            Report.AppendTableColumn("Wtd GeoMean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        End If
                    ElseIf chkGeoMeans.Checked Then
                        Report.AppendTableColumn("GeoMean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                    End If

                    If IsComparison Then
                        ' Repeats the first file's column sequence for the second file, with the
                        ' same option checks.
                        Report.AppendTableColumn("Mean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        If chkGeoMeans.Checked Then Report.AppendTableColumn("GeoMean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumn("Median", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumn("5 %tile", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumn("95 %tile", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        If chkFlowWeighted.Checked Then
                            Report.AppendTableColumn("Wtd Mean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                            If chkGeoMeans.Checked Then
                                Report.AppendTableColumn("Wtd GeoMean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                            End If
                        ElseIf chkGeoMeans.Checked Then
                            Report.AppendTableColumn("GeoMean", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        End If

                        ' Five blank columns, one for each comparison heading of the first header
                        ' row.
                        Report.AppendTableColumn("", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumn("", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumn("", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumn("", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                        Report.AppendTableColumn("", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center,
                                             10, clsHTMLBuilder.enumWidthUnits.Pixels, clsHTMLBuilder.enumColors.White,
                                             clsHTMLBuilder.enumColors.Brown)
                    End If

                End If

                For Each seg As String In Segments
                    If Not bSingleSegment Then
                        ' Progress runs from 0 to Segments.Count - 1 by the segment's position in
                        ' the sorted list; a single-segment report shows only the opening message.
                        WriteProgress(BMDUtilForm, Segments.IndexOf(seg), Segments.Count - 1, $"Analyzing data for {seg}...")
                    End If
                    ' Checked once per segment, so a close takes effect between segments rather
                    ' than mid-calculation.
                    If IsClosing Then Return False

                    ' Created fresh for each segment, so no figures carry over. Index 1 keeps its
                    ' defaults when there is no second source.
                    Dim Stats(1) As structStats
                    Dim MeanWeighted(1), MeanGeo(1), MeanWeightGeo(1) As Double
                    Dim ErrorStats As New structErrorStats

                    For idta = 0 To 1
                        ' Without a second source the loop ends after slot 0.
                        If dta(idta) Is Nothing Then Exit For
                        Dim Vals As New List(Of Double)
                        With dta(idta)
                            ' Both bounds are clamped to NumTimes, and the end index is inclusive.
                            ' For example, start index 10, end index 20 and NumTimes 15 read times
                            ' 10 to 14. If the start is after the end, Vals stays empty.
                            For i = Min(.NumTimes, .TimeIndex(BMDUtilForm.dtStarting.Value)) To Min(
                                .NumTimes - 1, .TimeIndex(BMDUtilForm.dtEnding.Value))
                                ' Reads the chosen parameter at this segment for each time step in
                                ' range. NaN values go into the list as they are, and CalcStats
                                ' reports them through ContainsNAN.
                                Vals.Add(CDbl(.Conc(.VarIndex(Par), .SegmentIndex(seg), i)))
                            Next
                        End With
                        With Stats(idta)

                            ' Percentiles are filled by a separate CalcStats call. The report
                            ' reads indices 0, 1, 9, 17 and 18 as the 5th, 10th, median, 90th and
                            ' 95th values, so the array layout CalcStats returns must keep those
                            ' positions.
                            CalcStats(Vals.ToArray, .Sum, .Mean, .StdDev, .Count, .Min, .Max, .ContainsNAN)
                            ' A NaN in any series, for any parameter or segment, leads to the
                            ' single warning after the report.
                            If .ContainsNAN Then bContainsNANs = True
                            CalcStats(Vals.ToArray, .Percentiles)
                        End With


                        ' The weighted and geometric means come from one pass, so either option
                        ' runs it, and the flow variable is read even when only geometric means
                        ' are wanted.
                        If chkFlowWeighted.Checked Or chkGeoMeans.Checked Then
                            With dta(idta)
                                Dim sum_flow As Double = 0.0, sum_conc_flow As Double = 0.0, sum_log_flow As Double = 0, sum_loglog_flow As Double = 0
                                For i = 0 To Vals.Count - 1
                                    ' Flow is read at the same segment and time step as Vals(i) by
                                    ' adding i to the same clamped start index used to fill Vals.
                                    Dim flow As Double = .Conc(.VarIndex(cboFlow.Text), .SegmentIndex(seg), i + Min(.NumTimes, .TimeIndex(BMDUtilForm.dtStarting.Value)))
                                    sum_flow += flow
                                    sum_conc_flow += Vals(i) * flow
                                    ' Any non-positive value is flagged for the warning at the
                                    ' end.
                                    If Vals(i) <= 0 Then bZeroVals = True
                                    ' Non-positive values count as 1, whose log is 0, so they pull
                                    ' the geometric means toward 1 rather than making the log
                                    ' fail.
                                    sum_log_flow += Log10(IIf(Vals(i) <= 0, 1, Vals(i)))
                                    sum_loglog_flow += Log10(IIf(Vals(i) <= 0, 1, Vals(i))) * flow
                                Next
                                ' For values 1 and 100 with flows 1 and 3: weighted mean (1 + 300)
                                ' / 4 = 75.25, geometric mean 10^((0 + 2) / 2) = 10, weighted
                                ' geometric mean 10^((0 + 6) / 4) ≈ 31.62. With no values the sums
                                ' are 0, and 0 / 0 gives NaN.
                                MeanWeighted(idta) = sum_conc_flow / sum_flow
                                MeanGeo(idta) = 10 ^ (sum_log_flow / Vals.Count) 'Geometric mean
                                MeanWeightGeo(idta) = 10 ^ (sum_loglog_flow / sum_flow) 'Flow-weighted geometric mean 
                            End With
                        End If
                    Next

                    ' Pairs are matched by position from each source's own start index, so
                    ' NumValues is the shorter of the two inclusive index spans. For example,
                    ' spans 5 to 20 and 2 to 12 give Min(15, 10) + 1 = 11 pairs, and Max keeps the
                    ' count at 0 when an end comes before its start.
                    If IsComparison Then
                        'add comparison statistic
                        Dim NumValues As Integer = Max(0, Min(dta(0).TimeIndex(BMDUtilForm.dtEnding.Value) - dta(0).TimeIndex(BMDUtilForm.dtStarting.Value), dta(1).TimeIndex(BMDUtilForm.dtEnding.Value) - dta(1).TimeIndex(BMDUtilForm.dtStarting.Value)) + 1)
                        ' Row 0 holds the first source and row 1 the second. With NumValues 0 the
                        ' upper bound is -1, which gives an empty second dimension.
                        Dim Vals(1, NumValues - 1) As Double
                        For idta = 0 To 1
                            For i = 0 To NumValues - 1
                                With dta(idta)
                                    Vals(idta, i) = .Conc(.VarIndex(Par), .SegmentIndex(seg), i + .TimeIndex(BMDUtilForm.dtStarting.Value))
                                End With
                            Next
                        Next

                        With ErrorStats
                            ' Both extremes start past any value, so the first difference replaces
                            ' them. Differences are second run minus first run.
                            .MinError = Double.MaxValue
                            .MaxError = Double.MinValue
                            ' With no pairs, the loop does not run and both extremes keep their
                            ' starting values.
                            For i = 0 To NumValues - 1
                                .MinError = Min(.MinError, Vals(1, i) - Vals(0, i))
                                .MaxError = Max(.MaxError, Vals(1, i) - Vals(0, i))
                            Next

                            Dim LSStats As structFitStats
                            ' Fits the second run against the first from the paired rows; when the
                            ' fit reports failure, R2 and the four error fields stay at 0.
                            If ComputeLeastSquares(Vals, enumCurveFit.Linear, LSStats) Then
                                ' Squares the correlation coefficient, so 0.9 gives 0.81.
                                .R2 = LSStats.CorrCoef ^ 2
                                .MeanAbsError = LSStats.MeanAbsError
                                .RMSError = LSStats.RMSError
                                .NormRMSError = LSStats.NormRMSError
                                .IndexOfAgreement = LSStats.IndexOfAgreement
                            End If
                        End With
                    End If
                    ' Vertical layout: one row per statistic, with a second value column in
                    ' comparison mode.
                    If bSingleSegment Then
                        If IsComparison Then
                            Report.AppendTableRow($"Count:",
                                              Stats(0).Count.ToString("N0"),
                                             Stats(1).Count.ToString("N0"))
                            Report.AppendTableRow($"Mean:",
                                              Stats(0).Mean.ToString("N3"),
                                             Stats(1).Mean.ToString("N3"))
                            Report.AppendTableRow($"Median:",
                                              Stats(0).Percentiles(9).ToString("N3"),
                                             Stats(1).Percentiles(9).ToString("N3"))
                            Report.AppendTableRow($"Std Dev:",
                                              Stats(0).StdDev.ToString("N3"),
                                              Stats(1).StdDev.ToString("N3"))
                            Report.AppendTableRow($"Min:",
                                              Stats(0).Min.ToString("N3"),
                                              Stats(1).Min.ToString("N3"))
                            Report.AppendTableRow($"Max:",
                                              Stats(0).Max.ToString("N3"),
                                             Stats(1).Max.ToString("N3"))
                            Report.AppendTableRow("5 %tile:",
                                              Stats(0).Percentiles(0).ToString("N3"),
                                             Stats(1).Percentiles(0).ToString("N3"))
                            Report.AppendTableRow("10 %tile:",
                                              Stats(0).Percentiles(1).ToString("N3"),
                                             Stats(1).Percentiles(1).ToString("N3"))
                            Report.AppendTableRow("90 %tile:",
                                              Stats(0).Percentiles(17).ToString("N3"),
                                             Stats(1).Percentiles(17).ToString("N3"))
                            Report.AppendTableRow("95 %tile:",
                                              Stats(0).Percentiles(18).ToString("N3"),
                                             Stats(1).Percentiles(18).ToString("N3"))

                            ' The weighted rows follow the same option logic as the columns. A
                            ' plain GeoMean row appears only when flow weighting is off; otherwise
                            ' the weighted geometric mean takes its place.
                            If chkFlowWeighted.Checked Then
                                Report.AppendTableRow($"Wtd Mean:", MeanWeighted(0).ToString("N3"),
                                                      MeanWeighted(1).ToString("N3"))
                                If chkGeoMeans.Checked Then _
                                             Report.AppendTableRow($"Wtd GeoMean:", MeanWeightGeo(0).ToString("N3"),
                                                      MeanWeightGeo(1).ToString("N3"))
                            ElseIf chkGeoMeans.Checked Then
                                Report.AppendTableRow("GeoMean:", MeanGeo(0).ToString("N3"), MeanGeo(1).ToString("N3"))
                            End If

                        Else
                            ' Single-source rows: the same statistics and order as the comparison
                            ' branch, with one value each.
                            Report.AppendTableRow($"Count:",
                                              Stats(0).Count.ToString("N0"))
                            Report.AppendTableRow($"Mean:",
                                              Stats(0).Mean.ToString("N3"))
                            Report.AppendTableRow($"Median:",
                                              Stats(0).Percentiles(9).ToString("N3"))
                            Report.AppendTableRow($"Std Dev:",
                                              Stats(0).StdDev.ToString("N3"))
                            Report.AppendTableRow($"Min:",
                                              Stats(0).Min.ToString("N3"))
                            Report.AppendTableRow($"Max:",
                                              Stats(0).Max.ToString("N3"))
                            Report.AppendTableRow("5 %tile:",
                                              Stats(0).Percentiles(0).ToString("N3"))
                            Report.AppendTableRow("10 %tile:",
                                              Stats(0).Percentiles(1).ToString("N3"))
                            Report.AppendTableRow("90 %tile:",
                                              Stats(0).Percentiles(17).ToString("N3"))
                            Report.AppendTableRow("95 %tile:",
                                              Stats(0).Percentiles(18).ToString("N3"))
                            If chkFlowWeighted.Checked Then
                                Report.AppendTableRow($"Wtd Mean:", MeanWeighted(0).ToString("N3"))
                                If chkGeoMeans.Checked Then Report.AppendTableRow($"Wtd GeoMean:", MeanWeightGeo(0).ToString("N3"))
                            ElseIf chkGeoMeans.Checked Then
                                Report.AppendTableRow("GeoMean:", MeanGeo(0).ToString("N3"))
                            End If
                        End If
                    Else
                        ' A segment with no values in range is left out of the table entirely,
                        ' including its comparison cells.
                        If Stats(0).Count = 0 Then Continue For
                        ' One row per segment: its name, then the cells in the header order built
                        ' above, file by file.
                        Report.AppendTableRow()
                        Report.AppendTableCell(seg)
                        Report.AppendTableCell(Stats(0).Mean.ToString("N3"))
                        ' This GeoMean matches the optional column placed before Median in the
                        ' header.
                        If chkGeoMeans.Checked Then Report.AppendTableCell(MeanGeo(0).ToString("N3"))
                        Report.AppendTableCell(Stats(0).Percentiles(9).ToString("N3"))
                        Report.AppendTableCell(Stats(0).Percentiles(0).ToString("N3"))
                        Report.AppendTableCell(Stats(0).Percentiles(18).ToString("N3"))
                        If chkFlowWeighted.Checked Then
                            Report.AppendTableCell(MeanWeighted(0).ToString("N3"))
                            If chkGeoMeans.Checked Then Report.AppendTableCell(MeanWeightGeo(0).ToString("N3"))
                        ElseIf chkGeoMeans.Checked Then
                            Report.AppendTableCell(MeanGeo(0).ToString("N3"))
                        End If
                        If IsComparison Then
                            ' The second file's cells repeat the first file's sequence so they
                            ' line up under the repeated headings.
                            Report.AppendTableCell(Stats(1).Mean.ToString("N3"))
                            If chkGeoMeans.Checked Then Report.AppendTableCell(MeanGeo(1).ToString("N3"))
                            Report.AppendTableCell(Stats(1).Percentiles(9).ToString("N3"))
                            Report.AppendTableCell(Stats(1).Percentiles(0).ToString("N3"))
                            Report.AppendTableCell(Stats(1).Percentiles(18).ToString("N3"))
                            If chkFlowWeighted.Checked Then
                                Report.AppendTableCell(MeanWeighted(1).ToString("N3"))
                                If chkGeoMeans.Checked Then Report.AppendTableCell(MeanWeightGeo(1).ToString("N3"))
                            ElseIf chkGeoMeans.Checked Then
                                Report.AppendTableCell(MeanGeo(1).ToString("N3"))
                            End If
                        End If
                    End If
                    If IsComparison Then
                        If bSingleSegment Then
                            ' In the vertical layout, each fit statistic gets its own labelled row
                            ' below the per-source statistics.
                            Report.AppendTableRow()
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, "Coef Det (R^2):")
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, 1, 2, $"{ErrorStats.R2:N2}")
                            Report.AppendTableRowEnd()
                            Report.AppendTableRow()
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, "Minimum Difference:")
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, 1, 2, $"{ErrorStats.MinError:N3}")
                            Report.AppendTableRowEnd()
                            Report.AppendTableRow()
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, "Maximum Difference:")
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, 1, 2, $"{ErrorStats.MaxError:N3}")
                            Report.AppendTableRowEnd()
                            Report.AppendTableRow()
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, "Mean Abs Error:")
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, 1, 2, $"{ErrorStats.MeanAbsError:N3}")
                            Report.AppendTableRowEnd()
                            Report.AppendTableRow()
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, "RMS Error:")
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, 1, 2, $"{ErrorStats.RMSError:N3}")
                            Report.AppendTableRowEnd()
                            Report.AppendTableRow()
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, "Norm RMS Error:")
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, 1, 2, $"{ErrorStats.NormRMSError:N3}")
                            Report.AppendTableRowEnd()
                            Report.AppendTableRow()
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, "Index of Agreement:")
                            Report.AppendTableCell(clsHTMLBuilder.enumAlign.Center, 1, 2, $"{ErrorStats.IndexOfAgreement:N2}")
                            Report.AppendTableRowEnd()

                        Else
                            ' In the row layout, the five figures end the segment's row under the
                            ' five comparison headings. R2 and the index of agreement use two
                            ' decimals, and the rest use three.
                            Report.AppendTableCell($"{ErrorStats.R2:N2}")
                            Report.AppendTableCell($"{ErrorStats.MeanAbsError:N3}")
                            Report.AppendTableCell($"{ErrorStats.RMSError:N3}")
                            Report.AppendTableCell($"{ErrorStats.NormRMSError:N3}")
                            Report.AppendTableCell($"{ErrorStats.IndexOfAgreement:N2}")
                            Report.AppendTableRowEnd()
                        End If
                    End If
                Next
                ' Closes the table for this parameter, so each parameter starts a new one.
                Report.AppendTableEnd()
            Next

            If bContainsNANs Then
                WarningMsg("One or more data series contained invalid (NAN) values which were excluded from the statistics.", "", Nothing, False, "WRDB Warning")
            End If
            ' Shown only when geometric means were requested, although bZeroVals is also set when
            ' flow weighting alone is on.
            If chkGeoMeans.Checked And bZeroVals Then
                WarningMsg("One or more data series contained invalid (zero or negative) values which were treated as having a value of 1.0 when calculating the geometric means.", "", Nothing, False, "WRDB Warning")
            End If
            ' Closes the font opened before the first table, after all parameters are written.
            Report.AppendFontEnd()
            Return Report.ToString()
        Catch ex As Exception
            ' Errors are shown to the user rather than passed to the caller.
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        Finally
            ' Runs on every exit, including the early returns, to clear the progress display and
            ' restore the cursor.
            WriteProgress(BMDUtilForm)
            Cursor = Cursors.Default
        End Try
    End Function

    Private Sub chkFlowWeighted_CheckedChanged(sender As Object, e As EventArgs) Handles chkFlowWeighted.CheckedChanged
        ' The flow list can be changed only while flow weighting is checked; the same event also
        ' enables Refresh through cbo_SelectedIndexChanged.
        cboFlow.Enabled = chkFlowWeighted.Checked
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Passes the combo texts directly, so an "(All ...)" entry reaches CreateReport and is
        ' expanded there.
        ShowReport(CreateReport(cboSegment.Text, cboVariable.Text))
        ' Refresh stays off until an option changes again, and Copy now has a report to place on
        ' the clipboard.
        btnRefresh.Enabled = False
        btnCopy.Enabled = True
    End Sub

    ''' <summary>
    ''' Per-source figures for one segment. The first CalcStats call fills the scalar fields, and a
    ''' second call fills Percentiles.
    ''' </summary>
    Public Structure structStats
        Public Count As Integer
        Public Mean As Double
        Public Sum As Double
        Public StdDev As Double
        Public Min As Double
        Public Max As Double
        Public PercentileLow As Double
        Public PercentileHigh As Double
        Public Percentiles As Double()
        ''' <summary>
        ''' True when any value in the series was NaN; CreateReport uses it to decide on the
        ''' warning.
        ''' </summary>
        Public ContainsNAN As Boolean
    End Structure
End Class
