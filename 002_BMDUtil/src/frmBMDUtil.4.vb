' Drives a form for extracting and combining binary model data files. On load it restores the
' window position and wraps the grid. Once shown, it does one of three things: with no arguments
' it opens a file, with exactly one valid .bmdutil argument it runs a batch, and otherwise it
' shows usage text. Segment and variable list selections plus the date pickers define the working
' subset, and IsLoading and IsCancelled coordinate bulk selection with long-running loops. The
' menu handlers either write the differences between exactly two open files or merge two or more
' same-shaped files, ordered by start date, into one new BMD or BMD2 file.
Imports System.IO
Imports System.ComponentModel
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the window position saved under the "WRDB6" key, attaches a DGVEditor to dgBMD, and
    ''' exposes this instance through BMDUtilForm.
    ''' </summary>
    Private Sub frmBMDUtil_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.EnableVisualStyles()
        GetWindowPos("WRDB6", Me, modSettings.ApplicationSettings.SingleScreen)
        dgvBMD = New DGVEditor(dgBMD)
        BMDUtilForm = Me
    End Sub
    ''' <summary>
    ''' Runs on Shown rather than Load, so the file dialog or batch run happens with the form
    ''' already visible. The usage text goes through ToFmt before it is displayed.
    ''' </summary>
    Private Sub frmBMDUtil_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim Message As String = "If you want to run BMDUtil from the command line to automate data processing, you must include only the path to a single input file having the extension .BMDUTIL. If the path contains spaces, it must be enclosed in quotes.\n\n" &
                                "The .BMDUTIL text file contains commands that you wish to execute as follows:\n\n" &
                                "[General]\n" &
                                "INPUT=<name of BMD, BMD2, or HYD file to open>\n" &
                                "OUTPUT=<name of BMD, BMD2, TXT, or CSV file to save output to>\n" &
                                "SEGMENTS=<comma-separated list of segment names to extract; if missing will extract all>\n" &
                                "VARIABLES=<comma-separated list of variable names to extract; if missing will extract all>\n" &
                                "DATES=<comma-separated pair of beginning and ending dates to extract; if missing will extract all>\n" &
                                "OPERATION=EXTRACT|AGGREGATE <only if enter AGGREGATE, include following entries>\n" &
                                "[LastBatch]\n" &
                                "dgSegments=<semicolon and comma separated list of segments and aggregation names>\n" &
                                "dgVariables=<semicolon and comma separated list of variables and aggregation types>\n" &
                                "cboWeightingVar=<name of weighting variable>\n" &
                                "cboAggregation=<aggregation period>\n" &
                                "cboMonth1=<first month in growing season (if applicable)>\n" &
                                "cboDay1=<first day in growing season (if applicable)>\n" &
                                "cboMonth2=<last month in growing season (if applicable)>\n" &
                                "cboDay2=<last day in growing season (if applicable)>\n" &
                                "cboAssignedDateTime=<date-time assignment option>".ToFmt
        ' Zero arguments prompts for a file. Exactly one argument runs a batch only if it has a
        ' .bmdutil extension (compared case-insensitively) and the file exists. A wrong extension,
        ' a missing file, or two or more arguments all show the usage text instead.
        Select Case My.Application.CommandLineArgs.Count
            Case 0
                'Ask user for file to open
                mnuFileOpen.PerformClick()
            Case 1
                Dim Filename As String = My.Application.CommandLineArgs(0)
                If Path.GetExtension(Filename).ToLower = ".bmdutil" AndAlso My.Computer.FileSystem.FileExists(Filename) Then
                    RunBatch(My.Application.CommandLineArgs(0), True)
                Else
                    WarningMsg(Message)
                End If
            Case Else
                WarningMsg(Message)
        End Select

        'Default options
        cboHydOption.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Counts what the current selection covers; an empty list selection means the whole list. The
    ''' last three outputs are Optional ByRef, so callers can ask for just the segment and variable
    ''' counts.
    ''' </summary>
    Friend Sub GetNumSelected(ByRef numSegments As Long, ByRef numVariables As Long,
                                 Optional ByRef numTimes As Long = 0, Optional ByRef numValues As Long = 0,
                                 Optional ByRef maxValues As Long = 0)
        With lstSegments
            numSegments = dta.NumSegments
            If .SelectedItems.Count > 0 Then numSegments = .SelectedItems.Count
        End With
        With lstVariables
            numVariables = dta.NumVars
            If .SelectedItems.Count > 0 Then numVariables = .SelectedItems.Count
        End With
        ' Inclusive count of time steps between the two pickers; start index 10 and end index 19
        ' give 10.
        numTimes = dta.TimeIndex(dtEnding.Value) - dta.TimeIndex(dtStarting.Value) + 1
        ' Uses list item counts when nothing is selected. For example, 3 segments selected, no
        ' variables selected out of 5 listed, and 10 times give 3 * 5 * 10 = 150.
        numValues = CLng(IIf(lstSegments.SelectedItems.Count = 0, lstSegments.Items.Count, lstSegments.SelectedItems.Count) * IIf(lstVariables.SelectedItems.Count = 0, lstVariables.Items.Count, lstVariables.SelectedItems.Count) * numTimes)
        ' The total size of the dataset, whatever is selected.
        maxValues = dta.NumSegments * dta.NumVars * dta.NumTimes
    End Sub

    ''' <summary>
    ''' The same link serves as Cancel while a long run is in progress. In that state it raises
    ''' IsCancelled, which the merge loops poll, and forwards the cancel to bmd2 when present and to
    ''' dta.
    ''' </summary>
    Private Sub lnkSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectAll.Click
        If lnkSelectAll.Text = "Cancel" Then
            IsCancelled = True
            If bmd2 IsNot Nothing Then bmd2.Cancel()
            dta.Cancel()
        Else
            SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Does nothing without data. IsLoading suppresses lst_SelectedIndexChanged while each item is
    ''' selected, so the status, graph and data are reset once at the end rather than per item. Both
    ''' lists need at least one item, because Items(0) is read afterwards.
    ''' </summary>
    Friend Sub SelectAll()
        If dta Is Nothing Then Exit Sub
        IsLoading = True
        For i = 1 To 2
            ' Choose picks lstSegments on the first pass and lstVariables on the second. Hiding
            ' the list during the loop avoids repainting for every item.
            With CType(Choose(i, lstSegments, lstVariables), ListBox)
                .Visible = False
                For n = 0 To .Items.Count - 1
                    .SetSelected(n, True)
                Next n
                .TopIndex = 0
                .Visible = True
            End With
        Next
        ' The guard keeps Time(NumTimes - 1) from being called with -1 on an empty time series.
        If dta.NumTimes > 0 Then
            dtStarting.Value = dta.Time(0)
            dtEnding.Value = dta.Time(dta.NumTimes - 1)
        End If
        IsLoading = False
        SelectedSeg = CStr(lstSegments.Items(0))
        SelectedVar = CStr(lstVariables.Items(0))
        UpdateStatus()
        ResetGraph()
        ResetData()
    End Sub
    ''' <summary>
    ''' Shared by both lists and both date pickers. Any real change sets IsCancelled, which stops a
    ''' merge loop that is currently yielding through DoEvents. SelectedSeg and SelectedVar fall
    ''' back to "0" when nothing is selected.
    ''' </summary>
    Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSegments.SelectedIndexChanged, lstVariables.SelectedIndexChanged, dtStarting.ValueChanged, dtEnding.ValueChanged
        If IsLoading Then Exit Sub
        IsCancelled = True
        UpdateStatus()
        ResetGraph()
        ResetData()
        SelectedSeg = CStr(0)
        If lstSegments.SelectedIndices.Count > 0 Then
            SelectedSeg = CStr(lstSegments.SelectedItems(0))
        End If
        SelectedVar = CStr(0)
        If lstVariables.SelectedIndices.Count > 0 Then
            SelectedVar = CStr(lstVariables.SelectedItems(0))
        End If
    End Sub
    Private Sub mnuExtractAggregated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExtractAggregated.Click
        'Description:
        '   Aggregate data by segment, variable, and time
        Dim frm As frmCalcAggregate
        Try
            If dta Is Nothing Then Exit Sub
            ' Computed datasets are refused before the aggregation dialog opens.
            If IsCalculated Then WarningMsg("You cannot aggregate data from a computed dataset.") : Exit Sub

            frm = New frmCalcAggregate(dta)
            frm.ShowDialog(Me)
            UpdateStatus()
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub
    Private Sub mnuExtractDifferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExtractDifferences.Click
        Dim SaveFileDialog1 As SaveFileDialog
        ' Static, so the chosen file type persists across calls; it starts at 2 (BMD2) and is
        ' saved even when the dialog is cancelled.
        Static FilterIndex As Integer = 2
        Dim Diff As Boolean

        Try
            'Check for two open files
            If lstDta.Count <> 2 Then WarningMsg("This feature is intended to compute the differences between the first and second file over the overlapping time period. You must have exactly two open files to use this feature.") : Exit Sub
            If lstDta(0).DataType <> lstDta(1).DataType Then WarningMsg("Both files must be of the same type (BMD or BMD2).") : Exit Sub

            'Determine if both files are identical
            Diff = False
            If lstDta(1).NumSegments <> lstDta(0).NumSegments OrElse lstDta(1).NumVars <> lstDta(0).NumVars Then Diff = True
            If Diff Then WarningMsg("Unable to compare files because the numbers of segments and variables are not identical.") : Exit Sub

            SaveFileDialog1 = New SaveFileDialog
            SaveFileDialog1.AddExtension = True
            SaveFileDialog1.CheckPathExists = True
            SaveFileDialog1.DefaultExt = "bmd"
            SaveFileDialog1.Filter = "Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2"
            SaveFileDialog1.FilterIndex = FilterIndex
            If SaveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' Forces the extension to match the chosen filter, so "out.txt" saved with filter
                ' 2 becomes "out.bmd2".
                SaveFileDialog1.FileName = Path.ChangeExtension(SaveFileDialog1.FileName, Choose(SaveFileDialog1.FilterIndex, "bmd", "bmd2"))
                ExtractDifferences(SaveFileDialog1.FileName)
            End If
            FilterIndex = SaveFileDialog1.FilterIndex
            SaveFileDialog1.Dispose()
            SaveFileDialog1 = Nothing
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        Finally
            ' Runs on success, error or early exit alike, so the progress bar and cursor are
            ' always restored.
            ProgressBar.Visible = False
            UpdateStatus()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Merges all open files into one BMD or BMD2 file. Each file contributes its own time span,
    ''' starting at a date the user can adjust in frmMerge, so overlapping periods are written only
    ''' once.
    ''' </summary>
    Private Sub mnuExtractMerged_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExtractMerged.Click
        Dim SaveFileDialog1 As SaveFileDialog
        Dim Diff As Boolean
        Dim Filename As String
        Dim dict As SortedDictionary(Of Date, Integer)
        Dim frm As frmMerge
        Dim dg As DGVEditor
        Dim IDX As Integer
        Dim EndDT As Date
        Dim sdt As List(Of Date)
        Dim numSegments, numVariables, numTimes As Long
        Dim TotalNumTimes As Integer
        Dim StartIDXs, EndIDXs As Integer()

        Try
            'Check for two open files
            If lstDta.Count < 2 Then WarningMsg("This feature is intended to merge two or more similar files containing data from subsequent time periods. You must open additional files to use this feature.") : Exit Sub
            Diff = False
            ' Starts at item 1 and compares each file with file 0. A combo entry whose text begins
            ' with "(" counts as computed and blocks the merge, as does any mismatch in segment or
            ' variable counts.
            For i = 1 To cboDta.Items.Count - 1
                If CBool(cboDta.Items(i).StartsWith("(")) OrElse (lstDta(i).NumSegments <> lstDta(0).NumSegments) OrElse (lstDta(i).NumVars <> lstDta(0).NumVars) Then Diff = True : Exit For
            Next
            If Diff Then WarningMsg("Unable to merge files because the numbers of segments and variables are not identical or one of them is computed.") : Exit Sub

            ' Remembers the file type between calls, but unlike the differences handler it is
            ' saved only when the user confirms.
            Static FilterIdx As Integer = 2
            SaveFileDialog1 = New SaveFileDialog
            SaveFileDialog1.AddExtension = True
            SaveFileDialog1.CheckPathExists = True
            SaveFileDialog1.Filter = "Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2"
            SaveFileDialog1.FilterIndex = FilterIdx
            If SaveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                FilterIdx = SaveFileDialog1.FilterIndex
                Filename = SaveFileDialog1.FileName
                With ProgressBar
                    .Value = 0
                    .Maximum = 100
                    .Visible = True
                End With
                Cursor = Cursors.WaitCursor

                'Add File Info to grid
                dict = New SortedDictionary(Of Date, Integer)
                For i = 0 To lstDta.Count - 1
                    If dict.ContainsKey(lstDta(i).Time(0)) Then WarningMsg("One or more data files have the same starting date; merge cannot continue.") : Exit Sub
                    Call dict.Add(lstDta(i).Time(0), i)
                Next
                frm = New frmMerge
                With frm
                    dg = New DGVEditor(.dgMerge)
                End With
                With dg
                    ' Three columns, one row per file. Only the starting-date column is left
                    ' editable; the ending-date column is read-only.
                    .SetHeadings("FileName~Starting Date~Ending Date", False, lstDta.Count, False)
                    .SetColumnFormat(DGVEditor.enumColumnTypes.DateTimeString, 1)
                    .SetColumnFormat(DGVEditor.enumColumnTypes.DateTimeString, 2)
                    .DataGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    .DataGridView.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .AutoResizeColumnsEqual(1, 2, DataGridViewAutoSizeColumnMode.ColumnHeader, "MM/DD/YYYY HH:MM XXXXX")
                    .ReadOnlyColumn(2) = True
                    .DataGridView.RowHeadersVisible = False

                    ' Rows follow the sorted order. Row 0 starts at the earliest file's first time
                    ' and is locked in grey. Each later row defaults to midnight of the previous
                    ' file's last date: a previous end of 3/31 18:00 gives 3/31 00:00. AddDays(0)
                    ' leaves that value unchanged.
                    For i = 0 To dict.Count - 1
                        IDX = dict.ElementAt(i).Value
                        .DataGridView(0, i).Value = Path.GetFileName(lstDta(IDX).FileName)
                        If i = 0 Then
                            .DataGridView(1, i).Value = lstDta(IDX).Time(0)
                        Else
                            EndDT = lstDta(dict.ElementAt(i - 1).Value).Time(lstDta(dict.ElementAt(i - 1).Value).NumTimes - 1)
                            .DataGridView(1, i).Value = EndDT.Date.AddDays(0)
                        End If
                        ' The ending column shows each file's own last time.
                        .DataGridView(2, i).Value = lstDta(IDX).Time(lstDta(IDX).NumTimes - 1)
                    Next
                    With .DataGridView(1, 0)
                        .ReadOnly = True
                        .Style.ForeColor = Color.Gray
                    End With
                End With

                'Display form and allow user to modify blended dates
                If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                    'Compute indices for each data file
                    sdt = New List(Of Date)
                    ' The current form selection, made against dta, applies to every file; the
                    ' index mapping below assumes all files share dta's segment and variable
                    ' layout.
                    GetNumSelected(numSegments, numVariables, numTimes)
                    TotalNumTimes = 0
                    ReDim StartIDXs(lstDta.Count - 1)
                    ReDim EndIDXs(lstDta.Count - 1)
                    For i = 0 To dict.Count - 1
                        IDX = dict.ElementAt(i).Value
                        ' Each file starts at the date in its grid row and, except for the last
                        ' file, ends at its last time before the next row's start date. The last file runs
                        ' to its final time step. TotalNumTimes sums the inclusive counts: ranges
                        ' 0..99 and 5..50 give 100 + 46 = 146, which sizes the output file.
                        StartIDXs(IDX) = CInt(lstDta(IDX).TimeIndex(CDate(frm.dgMerge(1, i).Value)))
                        EndIDXs(IDX) = CInt(lstDta(IDX).NumTimes - 1)
                        ' For every file except the last, the end index is first taken from the
                        ' next row's start date.
                        If i < dict.Count - 1 Then EndIDXs(IDX) = CInt(lstDta(IDX).TimeIndex(CDate(frm.dgMerge(1, i + 1).Value)))
                        ' If the time at that index is not earlier than the next start, the index
                        ' steps back one. This way the boundary time comes only from the later
                        ' file.
                        If i < dict.Count - 1 AndAlso lstDta(IDX).Time(EndIDXs(IDX)) >= CDate(frm.dgMerge(1, i + 1).Value) Then EndIDXs(IDX) -= 1
                        TotalNumTimes += EndIDXs(IDX) - StartIDXs(IDX) + 1
                    Next

                    'Loop through data files and merge
                    If Path.GetExtension(Filename).ToUpper = ".BMD" Then
                        ' Created before writing, sized with TotalNumTimes frames and the selected
                        ' segment and variable counts.
                        Dim bmd As New clsBMD(Filename, True, 1970, False, TotalNumTimes, CInt(numSegments), CInt(numVariables))
                        Dim idxBMD As Integer = 0
                        Dim segidxs As List(Of Integer) = Nothing, varidxs As List(Of Integer) = Nothing
                        For i1 = 0 To dict.Count - 1
                            IDX = dict.ElementAt(i1).Value
                            UpdateStatus("Merging selected data from " & lstDta(IDX).FileName & "...")
                            'Define segments and variables for extraction from data mart if needed
                            If i1 = 0 Then
                                ' The index lists and names are built only for the first
                                ' (earliest) file and reused for the rest.
                                segidxs = New List(Of Integer)
                                varidxs = New List(Of Integer)
                                bmd.BypassBoundsChecking = True
                                ' When the count equals the full count (nothing or everything
                                ' selected), the mapping is the identity. Otherwise each selected
                                ' name is looked up in dta.
                                If numSegments = dta.NumSegments Then
                                    For i = 0 To numSegments - 1
                                        segidxs.Add(CInt(i))
                                    Next
                                Else
                                    For i = 0 To lstSegments.SelectedIndices.Count - 1
                                        segidxs.Add(dta.SegmentIndex(CStr(lstSegments.SelectedItems(i))))
                                    Next
                                End If
                                If numVariables = dta.NumVars Then
                                    For i = 0 To numVariables - 1
                                        varidxs.Add(CInt(i))
                                    Next
                                Else
                                    For i = 0 To lstVariables.SelectedIndices.Count - 1
                                        varidxs.Add(dta.VarIndex(CStr(lstVariables.SelectedItems(i))))
                                    Next
                                End If
                                'Write segment names, var names, and units to BMD file
                                For i = 0 To numSegments - 1
                                    ' Segment names, variable names and units all come from the
                                    ' earliest file.
                                    bmd.SegmentName(i) = lstDta(IDX).SegmentName(segidxs(i))
                                Next
                                For i = 0 To numVariables - 1
                                    bmd.VarName(i) = lstDta(IDX).VarName(varidxs(i))
                                    bmd.VarUnits(i) = lstDta(IDX).VarUnits(varidxs(i))
                                Next
                            End If
                            'Extract data from datamart and save to BMD file
                            Dim LastPercent As Integer = 0
                            Dim stIDX As Integer = StartIDXs(IDX)
                            Dim endIDX As Integer = EndIDXs(IDX)
                            Dim PctComplete As Integer

                            ' Reset for each file. A later Cancel click or a selection change sets
                            ' it again, and the check inside the loop then closes the output and
                            ' exits.
                            IsCancelled = False
                            ' The times for this file's range are collected up front and written
                            ' as bmd.Times once all frames are stored.
                            For i2 = stIDX To endIDX : sdt.Add(lstDta(IDX).Time(i2)) : Next
                            For i2 = stIDX To endIDX
                                If IsCancelled Then bmd.Close() : Exit Sub
                                ' Conc(i2, True) returns one time step as a [segment, variable]
                                ' array; Conc2 copies just the selected cells in the same
                                ' orientation.
                                Dim Conc(,) As Single = lstDta(IDX).Conc(i2, True)
                                Dim Conc2(numSegments - 1, numVariables - 1) As Single
                                For i3 = 0 To segidxs.Count - 1
                                    For j = 0 To varidxs.Count - 1
                                        Conc2(i3, j) = Conc(segidxs(i3), varidxs(j))
                                    Next
                                Next
                                ' idxBMD runs across all files, so each file's frames follow the
                                ' previous file's frames in the output.
                                bmd(idxBMD, True) = Conc2
                                idxBMD += 1
                                ' The file's own range drives progress: stIDX 0, endIDX 99 and i2
                                ' 50 give 50. The bar and DoEvents are touched only when the
                                ' percentage changes, and DoEvents is what lets a Cancel click get
                                ' through.
                                PctComplete = CInt((i2 - stIDX) * 100 / (endIDX - stIDX + 1))
                                If PctComplete <> LastPercent Then
                                    ProgressBar.Value = PctComplete
                                    System.Windows.Forms.Application.DoEvents()
                                    LastPercent = PctComplete
                                End If
                            Next
                        Next
                        ' Times are written last, after every frame has been stored.
                        bmd.Times = sdt.ToArray
                        bmd.Close()
                        bmd = Nothing
                    Else
                        ' When only some variables are selected, the count is reduced by
                        ' SelectedSegmentMetaVars. This lines it up with varidxs below, which
                        ' drops the BRANCH_NUM and RIVER MILE entries.
                        If numVariables < dta.NumVars Then numVariables -= SelectedSegmentMetaVars()
                        ' The BMD2 writer takes its counts, total frame count, dta's seed date and
                        ' the BMD2 optimization option at construction.
                        Dim bmd As New BMD2Net.clsBMD2(Filename, CInt(numSegments), CInt(numVariables),
                                                       TotalNumTimes, dta.SeedDate, Options.BMD2_Optimization)
                        Dim segidxs As List(Of Integer) = Nothing, varidxs As List(Of Integer) = Nothing
                        For i1 = 0 To dict.Count - 1
                            IDX = dict.ElementAt(i1).Value
                            UpdateStatus("Merging selected data from " & lstDta(IDX).FileName & "...")
                            'Define segments and variables for extraction from data mart if needed
                            If i1 = 0 Then
                                segidxs = New List(Of Integer)
                                If numSegments = dta.NumSegments Then
                                    For i = 0 To numSegments - 1
                                        segidxs.Add(CInt(i))
                                    Next
                                Else
                                    For i = 0 To lstSegments.SelectedIndices.Count - 1
                                        segidxs.Add(dta.SegmentIndex(CStr(lstSegments.SelectedItems(i))))
                                    Next
                                End If
                                For i = 0 To numSegments - 1
                                    bmd.SegmentName(i) = lstDta(IDX).SegmentName(segidxs(i))
                                Next
                                varidxs = New List(Of Integer)
                                If numVariables = dta.NumVars Then
                                    For i = 0 To numVariables - 1
                                        varidxs.Add(CInt(i))
                                    Next
                                Else
                                    For i = 0 To lstVariables.SelectedIndices.Count - 1
                                        ' VarName actually holds the variable index as a string
                                        ' and is converted back when added. The name check is
                                        ' case-insensitive because both sides are uppercased.
                                        Dim VarName As String = CStr(dta.VarIndex(CStr(lstVariables.SelectedItems(i))))
                                        If lstVariables.SelectedItems(i).ToUpper <> "BRANCH_NUM" And lstVariables.SelectedItems(i).ToUpper <> "RIVER MILE" Then
                                            varidxs.Add(CInt(VarName))
                                        End If
                                    Next
                                End If
                                'Write segment names, var names, and units to BMD file
                                For i = 0 To CInt(numSegments - 1)
                                    ' These names from dta replace the ones just written from the
                                    ' first file. When dta has Branch_Num or River Mile variables,
                                    ' the value from Conc for that variable, segment and 0 is
                                    ' stored as BRANCH or RIVERMILE segment metadata.
                                    bmd.SegmentName(i) = dta.SegmentName(segidxs(i))
                                    If dta.VarIndex("Branch_Num") <> -1 Then
                                        bmd.SegmentMetaData(i, "BRANCH") = CStr(dta.Conc(dta.VarIndex("Branch_Num"), segidxs(i), 0))
                                    End If
                                    If dta.VarIndex("River Mile") <> -1 Then
                                        bmd.SegmentMetaData(i, "RIVERMILE") = CStr(dta.Conc(dta.VarIndex("River Mile"), segidxs(i), 0))
                                    End If
                                Next
                                For i = 0 To numVariables - 1
                                    bmd.VariableName(i) = lstDta(IDX).VarName(varidxs(i))
                                    bmd.VariableUnits(i) = lstDta(IDX).VarUnits(varidxs(i))
                                Next
                                ' BeginFrames comes after all names and metadata and before the
                                ' first SetNextFrame; EndFrames and Close finish the file after
                                ' the last one.
                                bmd.BeginFrames()
                            End If

                            Dim LastPercent As Integer = 0
                            Dim stIDX As Integer = StartIDXs(IDX)
                            Dim endIDX As Integer = EndIDXs(IDX)
                            Dim PctComplete As Integer
                            Dim Sngs(,) As Single
                            Dim NewSngs(,) As Single

                            ' The BMD2 frame is laid out [variable, segment], the transpose of the
                            ' BMD branch's Conc2.
                            ReDim NewSngs(numVariables - 1, numSegments - 1)

                            IsCancelled = False
                            Dim SingleSeries() As Single = Nothing
                            ' With a single segment and a single variable, the whole series is
                            ' read once and indexed by time, instead of reading a full frame at
                            ' every step.
                            If numSegments = 1 And numVariables = 1 Then
                                SingleSeries = lstDta(IDX).Conc(varidxs(0), segidxs(0))
                            End If
                            For i2 = stIDX To endIDX
                                If IsCancelled Then bmd.Close() : Exit Sub
                                If segidxs.Count = 1 And varidxs.Count = 1 Then
                                    NewSngs(0, 0) = SingleSeries(i2)
                                Else
                                    Sngs = lstDta(IDX).Conc(i2, True)
                                    For i3 = 0 To segidxs.Count - 1
                                        For j = 0 To varidxs.Count - 1
                                            NewSngs(j, i3) = Sngs(segidxs(i3), varidxs(j))
                                        Next
                                    Next
                                End If
                                ' Each frame carries its own time, so no separate times array is
                                ' needed in this branch.
                                bmd.SetNextFrame(lstDta(IDX).Time(i2), NewSngs)
                                PctComplete = CInt((i2 - stIDX) * 100 / (endIDX - stIDX + 1))
                                If PctComplete <> LastPercent Then
                                    ProgressBar.Value = PctComplete
                                    System.Windows.Forms.Application.DoEvents()
                                    LastPercent = PctComplete
                                End If
                            Next
                        Next
                        bmd.EndFrames()
                        bmd.Close()
                        ' The shared bmd2 reference is cleared along with the local writer.
                        bmd2 = Nothing
                        bmd = Nothing
                    End If

                    'Open the merged file
                    OpenDta(Filename)
                End If
                ' The merge dialog is disposed whether or not the user confirmed it; the save
                ' dialog is disposed afterwards only on the path that reaches the end of the Try.
                frm.Dispose() : frm = Nothing
            End If
            SaveFileDialog1.Dispose()
            SaveFileDialog1 = Nothing
        Catch ex As Exception
            ' Errors are reported, and Finally still hides the progress bar, refreshes the status
            ' and restores the cursor.
            frmError.ErrorMsg(, ex)
            Exit Sub
        Finally
            ProgressBar.Visible = False
            UpdateStatus()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
