' Writes new model output files from the loaded data: either the cell-by-cell difference between
' two loaded sources over their shared time span, or a copy of the selected segments, variables
' and time range of one source, as .bmd, .bmd2 or delimited text. Both export routines follow the
' same steps. They turn the list-box selections into lists of source indices, write names, units
' and times into the new file, then write one concentration frame per time step. Progress bar
' updates call Application.DoEvents, so IsCancelled, which the closing handler sets, can stop the
' loop. Text output is made by writing a temporary BMD file first and reading it back row by row.
' Drag handlers pass dropped files to OpenDta.
Option Explicit On
Imports WRDB.Data
Imports BMD2Net
Imports WRDB.Controls

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form


#Region "Supporting routines"
    ''' <summary>
    ''' Subtracts lstDta(1) from lstDta(0) value by value and writes the result to FileName, where
    ''' the extension picks .bmd or .bmd2 and any other extension writes nothing before OpenDta
    ''' runs. Both entries of lstDta must hold data, because their first and last times are read
    ''' directly.
    ''' </summary>
    Private Sub ExtractDifferences(ByVal FileName As String)
        Try
            'Now we need to check the time period

            Dim TimeStart As Date
            Dim TimeEnd As Date

            ' The window is the overlap of both sources, narrowed by the pickers. Example: source
            ' 1 spans days 1 to 31, source 2 days 10 to 45, pickers days 5 to 20, so the start is
            ' day 10 and the end day 20.
            TimeStart = lstDta(0).Time(0)
            If lstDta(1).Time(0) > TimeStart Then TimeStart = lstDta(1).Time(0) 'Get the later of the two
            If dtStarting.Value > TimeStart Then TimeStart = dtStarting.Value

            TimeEnd = lstDta(0).Time(lstDta(0).NumTimes - 1)
            If lstDta(1).Time(lstDta(1).NumTimes - 1) < TimeEnd Then TimeEnd = lstDta(1).Time(lstDta(1).NumTimes - 1) 'Get the earlier of the two
            If dtEnding.Value < TimeEnd Then TimeEnd = dtEnding.Value

            ' The overlap is empty, for instance when one source ends before the other starts, and
            ' no output file is created.
            If TimeStart > TimeEnd Then
                WarningMsg("There is no overlapping time period for the two loaded files.", "", Nothing, False, "WRDB Warning")
                Return
            End If

            With ProgressBar
                .Value = 0
                .Maximum = 100
                .Visible = True
            End With

            Me.Cursor = Cursors.WaitCursor

            UpdateStatus("Extracting differences to " & FileName & "...")
            Dim NSegTot As Long
            Dim NVarTot As Long
            Dim NTimesTot As Long
            Dim NSeg As Long = 0
            Dim NVar As Long = 0

            ' GetNumSelected fills the totals by reference. NTimesTot is not used here, because
            ' the frame count comes from the overlap window instead.
            GetNumSelected(NSegTot, NVarTot, NTimesTot, NSeg, NVar)

            If FileName.ToUpper.EndsWith(".BMD") Then
                Dim lStartIndex As Integer
                Dim lEndIndex As Integer
                ' Frame indices come from the first source only, and the second is aligned later
                ' from its own index of TimeStart. The output holds lEndIndex - lStartIndex + 1
                ' frames, e.g. 11 for indices 40 to 50.
                lStartIndex = CInt(lstDta(0).TimeIndex(TimeStart))
                lEndIndex = CInt(lstDta(0).TimeIndex(TimeEnd))

                Dim newBMD As New clsBMD(FileName, True, 1970, False, lEndIndex - lStartIndex + 1, CInt(NSegTot), CInt(NVarTot))
                newBMD.BypassBoundsChecking = True

                Dim lstSegIndex As New List(Of Integer)
                ' With every segment selected the list is just 0..N-1. Otherwise each selected
                ' name is looked up through dta, so lstSegIndex(j) is the source segment for
                ' output segment j, in selection order.
                If NSegTot = lstDta(0).NumSegments Then
                    For i As Long = 0 To NSegTot - 1
                        lstSegIndex.Add(CInt(i))
                    Next
                Else
                    For i As Integer = 0 To lstSegments.SelectedIndices.Count - 1
                        lstSegIndex.Add(dta.SegmentIndex(lstSegments.SelectedItems.Item(i)))
                    Next
                End If

                Dim lstVarIndex As New List(Of Integer)
                If NVarTot = lstDta(0).NumVars Then
                    For i As Long = 0 To NVarTot - 1
                        lstVarIndex.Add(CInt(i))
                    Next
                Else
                    For i As Integer = 0 To lstVariables.SelectedIndices.Count - 1
                        lstVarIndex.Add(dta.VarIndex(lstVariables.SelectedItems.Item(i)))
                    Next
                End If
                ' Output segment i and variable i take the name and units of source entries
                ' lstSegIndex(i) and lstVarIndex(i), the same column order the frame loop uses.
                For i As Long = 0 To NSegTot - 1
                    newBMD.SegmentName(CInt(i)) = lstDta(0).SegmentName(CInt(lstSegIndex.Item(CInt(i))))
                Next
                For i As Long = 0 To NVarTot - 1
                    newBMD.VarName(CInt(i)) = lstDta(0).VarName(lstVarIndex.Item(CInt(i)))
                    newBMD.VarUnits(CInt(i)) = lstDta(0).VarUnits(lstVarIndex.Item(CInt(i)))
                Next
                ' Times are taken from the first source, and the second must match them, which is
                ' checked frame by frame.
                For i As Integer = lStartIndex To lEndIndex
                    newBMD.Time(i - lStartIndex) = lstDta(0).Time(i)
                Next

                Dim lDta2StartIndex As Integer
                ' This is the index of the window's first time in the second source, and -1 means
                ' that exact time is absent there.
                lDta2StartIndex = CInt(lstDta(1).TimeIndex(TimeStart))

                'Now find out the starting index in dta2
                If lDta2StartIndex = -1 Then
                    WarningMsg("Starting time could not be found in the second BMD file.", "", Nothing, False, "WRDB Warning")
                    Return
                Else
                    Dim LastPercent As Integer = 0
                    IsCancelled = False
                    ' One frame buffer, segments by variables, is reused and fully overwritten at
                    ' each step before it is handed to newBMD.
                    Dim dblOutput(CInt(NSegTot) - 1, CInt(NVarTot) - 1) As Single
                    For i As Integer = lStartIndex To lEndIndex
                        If IsCancelled Then Exit For
                        ' Conc(i, True) returns the whole frame for time i as a
                        ' segment-by-variable array, and only the selected cells are copied out.
                        Dim dblConc1 As Single(,) = lstDta(0).Conc(i, True)
                        For j As Integer = 0 To lstSegIndex.Count - 1
                            For v As Integer = 0 To lstVarIndex.Count - 1
                                dblOutput(j, v) = dblConc1(CInt(lstSegIndex(j)), CInt(lstVarIndex(v)))
                            Next
                        Next
                        Dim lDta2Index As Integer
                        ' Both sources advance by the same offset. If TimeStart is index 40 in
                        ' source 1 and 12 in source 2, frame 45 of source 1 pairs with frame 17 of
                        ' source 2.
                        lDta2Index = lDta2StartIndex + CInt(i) - lStartIndex
                        ' Differing time steps stop the whole export at the first frame whose
                        ' times disagree.
                        If lstDta(1).Time(lDta2Index) <> lstDta(0).Time(i) Then
                            WarningMsg("The times in the second BMD file are not the same as in the first.", "", Nothing, False, "WRDB Warning")
                            Return
                        End If
                        Dim dblConc2 As Single(,) = lstDta(1).Conc(lDta2Index, True)
                        For j As Integer = 0 To lstSegIndex.Count - 1
                            For v As Integer = 0 To lstVarIndex.Count - 1
                                ' The result is first minus second, cell by cell, into the buffer
                                ' already filled from source 1.
                                dblOutput(j, v) -= dblConc2(CInt(lstSegIndex(j)), CInt(lstVarIndex(v)))
                            Next
                        Next
                        newBMD.Conc(i - lStartIndex, True) = dblOutput
                        ' Percent done comes from the offset into the window, so 200 frames at
                        ' offset 50 gives 25. The bar and DoEvents run only when the whole number
                        ' changes, and DoEvents lets pending events such as closing the form run
                        ' before IsCancelled is checked at the next step.
                        Dim NewPercent As Integer = CInt(CDbl(i - lStartIndex) * 100 / CDbl((lEndIndex - lStartIndex + 1)))
                        If NewPercent <> LastPercent Then
                            Me.ProgressBar.Value = NewPercent
                            Application.DoEvents()
                            LastPercent = NewPercent
                        End If
                    Next

                    ' Optimizing is offered only when the BMD_Optimization option is on and the
                    ' user answers OK.
                    If Options.BMD_Optimization Then
                        If WarningMsg("Do you want to optimize the file?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                            Dim newTime As New System.Diagnostics.Stopwatch
                            newTime.Start()
                            newBMD.Optimize()
                        End If
                    End If
                    newBMD.Close()
                    newBMD = Nothing
                End If
            ElseIf FileName.ToUpper.EndsWith(".BMD2") Then
                Dim lStartIndex As Integer
                Dim lEndIndex As Integer
                lStartIndex = CInt(lstDta(0).TimeIndex(TimeStart))
                lEndIndex = CInt(lstDta(0).TimeIndex(TimeEnd))
                ' A .bmd2 file receives Branch_Num and River Mile as segment metadata, so when
                ' only some variables are selected those two are taken off the count, e.g. 5
                ' selected including River Mile gives 4. With all selected nothing is subtracted
                ' and every variable is kept.
                If NVarTot < lstDta(0).NumVars Then NVarTot -= SelectedSegmentMetaVars()
                ' Unlike the .bmd branch, the file is created with the first source's SeedDate and
                ' the BMD2 optimization setting, and its Progress event is routed to
                ' ProgressHandler.
                bmd2 = New clsBMD2(FileName, CInt(NSegTot), CInt(NVarTot), lEndIndex - lStartIndex + 1, lstDta(0).SeedDate, Options.BMD2_Optimization)
                AddHandler bmd2.Progress, AddressOf ProgressHandler
                With bmd2
                    Dim lstSegIndex As New List(Of Integer)
                    If NSegTot = lstDta(0).NumSegments Then
                        For i As Long = 0 To NSegTot - 1
                            lstSegIndex.Add(CInt(i))
                        Next
                    Else
                        For i As Integer = 0 To lstSegments.SelectedIndices.Count - 1
                            lstSegIndex.Add(dta.SegmentIndex(lstSegments.SelectedItems.Item(i)))
                        Next
                    End If

                    Dim lstVarIndex As New List(Of Integer)
                    If NVarTot = lstDta(0).NumVars Then
                        For i As Long = 0 To NVarTot - 1
                            lstVarIndex.Add(CInt(i))
                        Next
                    Else
                        For i As Integer = 0 To lstVariables.SelectedIndices.Count - 1
                            Dim Index As String = CStr(dta.VarIndex(CStr(lstVariables.SelectedItems.Item(i))))
                            ' Selected Branch_Num and River Mile entries are skipped, so
                            ' lstVarIndex ends up as long as the reduced NVarTot.
                            If lstVariables.SelectedItems.Item(i).ToUpper <> "BRANCH_NUM" And lstVariables.SelectedItems.Item(i).ToUpper <> "RIVER MILE" Then lstVarIndex.Add(CInt(Index))
                        Next
                    End If

                    For i As Integer = 0 To CInt(NSegTot) - 1
                        .SegmentName(i) = lstDta(0).SegmentName(lstSegIndex.Item(i))
                        ' When the source has these variables, each output segment gets, as BRANCH
                        ' and RIVERMILE metadata, the value Conc returns for that variable, that
                        ' segment and index 0. The variable index is looked up through dta, while
                        ' the value is read from lstDta(0).
                        If lstDta(0).VarIndex("Branch_Num") <> -1 Then
                            .SegmentMetaData(i, "BRANCH") = CStr(lstDta(0).Conc(dta.VarIndex("Branch_Num"), lstSegIndex.Item(i), 0))
                        End If
                        If lstDta(0).VarIndex("River Mile") <> -1 Then
                            .SegmentMetaData(i, "RIVERMILE") = CStr(lstDta(0).Conc(dta.VarIndex("River Mile"), lstSegIndex.Item(i), 0))
                        End If
                    Next
                    For i As Integer = 0 To lstVarIndex.Count - 1
                        .VariableName(i) = lstDta(0).VarName(lstVarIndex.Item(i))
                        .VariableUnits(i) = lstDta(0).VarUnits(lstVarIndex.Item(i))
                    Next

                    Dim lDta2StartIndex As Integer
                    lDta2StartIndex = CInt(lstDta(1).TimeIndex(TimeStart))

                    'Now find out the starting index in dta2
                    If lDta2StartIndex = -1 Then
                        WarningMsg("Starting time could not be found in the second BMD file.", "", Nothing, False, "WRDB Warning")
                        Return
                    Else
                        Dim LastPercent As Integer = 0
                        ' The .bmd2 buffer is variables by segments, the transpose of the .bmd
                        ' layout, so cells are addressed as (v, j) here.
                        Dim dblOutput(CInt(NVarTot) - 1, CInt(NSegTot) - 1) As Single
                        IsCancelled = False

                        ' Frames are written between BeginFrames and EndFrames, each through
                        ' SetNextFrame with its time, and the file is closed after that.
                        .BeginFrames()

                        Dim dblConc11 As Single()
                        dblConc11 = Nothing
                        ' With one segment and one variable, that cell's whole series is read once
                        ' as a one-dimensional array indexed by time, instead of reading a full
                        ' frame at each step.
                        If NSegTot = 1 And NVarTot = 1 Then
                            dblConc11 = lstDta(0).Conc(CInt(lstVarIndex.Item(0)), CInt(lstSegIndex.Item(0)))
                        End If
                        For i As Integer = lStartIndex To lEndIndex
                            ' Cancelling closes the partial file and leaves at once. The Finally
                            ' block still resets the bar and cursor, but the reopening at the end
                            ' is not reached.
                            If IsCancelled Then
                                .Close()
                                Exit Sub
                            End If

                            If lstSegIndex.Count = 1 And lstVarIndex.Count = 1 Then
                                dblOutput(0, 0) = dblConc11(i)
                            Else
                                Dim dblConc1 As Single(,) = lstDta(0).Conc(i, True)
                                For j As Integer = 0 To CInt(lstSegIndex.Count) - 1
                                    For v As Integer = 0 To CInt(lstVarIndex.Count) - 1
                                        dblOutput(v, j) = dblConc1(CInt(lstSegIndex.Item(j)), CInt(lstVarIndex.Item(v)))
                                    Next
                                Next
                            End If

                            Dim lDta2Index As Integer
                            lDta2Index = lDta2StartIndex + i - lStartIndex
                            ' This is the same time check as in the .bmd branch, and a mismatch
                            ' ends the export.
                            If lstDta(1).Time(lDta2Index) <> lstDta(0).Time(i) Then
                                WarningMsg("The times in the second BMD file are not the same as in the first.", "", Nothing, False, "WRDB Warning")
                                Return
                            End If
                            Dim dblConc2 As Single(,) = lstDta(1).Conc(lDta2Index, True)
                            For j As Integer = 0 To CInt(lstSegIndex.Count) - 1
                                For v As Integer = 0 To CInt(lstVarIndex.Count) - 1
                                    dblOutput(v, j) -= dblConc2(CInt(lstSegIndex.Item(j)), CInt(lstVarIndex.Item(v)))
                                Next
                            Next
                            .SetNextFrame(lstDta(0).Time(i), dblOutput)

                            ' Progress is counted in tenths of a percent, so 500 frames at offset
                            ' 7 gives 14, shown as bar value CInt(1.4) = 1.
                            Dim NewPercent As Integer = CInt(CDbl(i - lStartIndex) * 1000 / CDbl((lEndIndex - lStartIndex + 1)))
                            If NewPercent <> LastPercent Then
                                Me.ProgressBar.Style = ProgressBarStyle.Blocks
                                Me.ProgressBar.Value = CInt(CDbl(NewPercent) / 10)
                                Application.DoEvents() : LastPercent = NewPercent
                            End If
                        Next

                        .EndFrames()
                        .Close()
                        bmd2 = Nothing
                    End If
                End With
            End If
            'Finally, let's reopen our file
            OpenDta(FileName)
        Catch ex As Exception
            ' Any exception is shown through frmError. The Finally block then hides and resets the
            ' bar and restores the cursor, whether the export finished, failed or returned early.
            frmError.ErrorMsg("", ex, Nothing)

        Finally
            With ProgressBar
                .Value = 0
                .Maximum = 100
                .Visible = False
            End With

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected segments and variables of dta, over the time range between the two
    ''' pickers, into FileName. A .txt or .csv target is first written as a temporary BMD file,
    ''' which is then rewritten as text in the layout FileFormat names.
    ''' </summary>
    Friend Sub ExtractSelected(ByVal FileName As String, ByVal FileFormat As enumFileFormat)
        Try
            With ProgressBar
                .Value = 0
                .Maximum = 100
                .Visible = True
            End With

            Me.Cursor = Cursors.WaitCursor

            UpdateStatus("Extracting selected data to " & FileName & "...")
            Dim NSegTot As Long
            Dim NVarTot As Long
            Dim NTimesTot As Long
            Dim NSeg As Long = 0
            Dim NVar As Long = 0
            GetNumSelected(NSegTot, NVarTot, NTimesTot, NSeg, NVar)

            Dim Ext As String = IO.Path.GetExtension(FileName).ToUpper
            Dim IsText As Boolean = Ext = ".TXT" Or Ext = ".CSV" 'We'll create first a temp dta and then convert it to R or ASCII later
            ' The temporary name is requested with the bmd extension so the .BMD branch below
            ' writes it. For other targets the target name itself chooses the branch.
            Dim TempFileName As String = CStr(IIf(IsText, CreateTempFile("BMD", "bmd"), FileName))

            If TempFileName.ToUpper.EndsWith(".BMD") Then
                Dim newTime As New System.Diagnostics.Stopwatch
                newTime.Start()

                ' The file is sized with NTimesTot from GetNumSelected, so that count is taken as
                ' the number of indices from lStartIndex to lEndIndex.
                Dim newBMD As New clsBMD(TempFileName, True, 1970, False, CInt(NTimesTot), CInt(NSegTot), CInt(NVarTot))
                newBMD.BypassBoundsChecking = True

                'Get the start and end index
                Dim lStartIndex As Integer
                Dim lEndIndex As Integer

                ' Unlike ExtractDifferences, the range comes straight from the pickers, looked up
                ' as indices in dta.
                lStartIndex = CInt(dta.TimeIndex(dtStarting.Value))
                lEndIndex = CInt(dta.TimeIndex(dtEnding.Value))

                Dim lstSegIndex As New List(Of Integer)
                If NSegTot = dta.NumSegments Then
                    For i As Long = 0 To NSegTot - 1
                        lstSegIndex.Add(CInt(i))
                    Next
                Else
                    For i As Integer = 0 To lstSegments.SelectedIndices.Count - 1
                        lstSegIndex.Add(dta.SegmentIndex(lstSegments.SelectedItems.Item(i)))
                    Next
                End If

                Dim lstVarIndex As New List(Of Integer)
                If NVarTot = dta.NumVars Then
                    For i As Long = 0 To NVarTot - 1
                        lstVarIndex.Add(CInt(i))
                    Next
                Else
                    For i As Integer = 0 To lstVariables.SelectedIndices.Count - 1
                        lstVarIndex.Add(dta.VarIndex(lstVariables.SelectedItems.Item(i)))
                    Next
                End If
                For i As Long = 0 To NSegTot - 1
                    newBMD.SegmentName(CInt(i)) = dta.SegmentName(lstSegIndex.Item(CInt(i)))
                Next
                For i As Long = 0 To NVarTot - 1
                    newBMD.VarName(CInt(i)) = CStr(dta.VarName(lstVarIndex.Item(CInt(i))))
                    newBMD.VarUnits(CInt(i)) = CStr(dta.VarUnits(lstVarIndex.Item(CInt(i))))
                Next
                For i As Integer = lStartIndex To lEndIndex
                    newBMD.Time(i - lStartIndex) = CDate(dta.Time(i))
                Next

                Dim LastPercent As Integer = 0
                Dim dblOutput(CInt(NSegTot) - 1, CInt(NVarTot) - 1) As Single
                IsCancelled = False

                For i As Integer = lStartIndex To lEndIndex
                    If IsCancelled Then Exit For
                    Dim dblConc1 As Single(,) = dta.Conc(i, True)
                    For j As Integer = 0 To lstSegIndex.Count - 1
                        For v As Integer = 0 To lstVarIndex.Count - 1
                            dblOutput(j, v) = dblConc1(CInt(lstSegIndex(j)), CInt(lstVarIndex(v)))
                        Next
                    Next
                    ' Source frame i becomes frame i - lStartIndex, so the output starts at frame
                    ' 0.
                    newBMD.Conc(i - lStartIndex, True) = dblOutput
                    Dim NewPercent As Integer = CInt(CDbl(i - lStartIndex) * 100 / CDbl((lEndIndex - lStartIndex + 1)))
                    If NewPercent <> LastPercent Then
                        Me.ProgressBar.Value = NewPercent
                        Application.DoEvents() : LastPercent = NewPercent
                    End If
                Next

                If Options.BMD_Optimization Then
                    If WarningMsg("Do you want to optimize the file?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                        newTime = New System.Diagnostics.Stopwatch
                        newTime.Start()
                        newBMD.Optimize()
                    End If
                End If
                newBMD.Close()
                newBMD = Nothing
            ElseIf TempFileName.ToUpper.EndsWith(".BMD2") Then
                Dim newTime As New System.Diagnostics.Stopwatch
                newTime.Start()
                ' As in ExtractDifferences, Branch_Num and River Mile are taken off the variable
                ' count only when not every variable is selected.
                If NVarTot < dta.NumVars Then NVarTot -= SelectedSegmentMetaVars()
                bmd2 = New clsBMD2(TempFileName, CInt(NSegTot), CInt(NVarTot), CInt(NTimesTot), dta.SeedDate, Options.BMD2_Optimization)
                AddHandler bmd2.Progress, AddressOf ProgressHandler
                With bmd2
                    'Get the start and end index
                    Dim lStartIndex As Integer
                    Dim lEndIndex As Integer

                    lStartIndex = CInt(dta.TimeIndex(dtStarting.Value))
                    lEndIndex = CInt(dta.TimeIndex(dtEnding.Value))

                    Dim lstSegIndex As New List(Of Integer)
                    If NSegTot = dta.NumSegments Then
                        For i As Long = 0 To NSegTot - 1
                            lstSegIndex.Add(CInt(i))
                        Next
                    Else
                        For i As Integer = 0 To CInt(lstSegments.SelectedIndices.Count) - 1
                            lstSegIndex.Add(dta.SegmentIndex(lstSegments.SelectedItems.Item(i)))
                        Next
                    End If

                    Dim lstVarIndex As New List(Of Integer)
                    If NVarTot = dta.NumVars Then
                        For i As Long = 0 To NVarTot - 1
                            lstVarIndex.Add(CInt(i))
                        Next
                    Else
                        For i As Integer = 0 To CInt(lstVariables.SelectedIndices.Count) - 1
                            Dim Index As String = CStr(dta.VarIndex(CStr(lstVariables.SelectedItems.Item(i))))
                            If lstVariables.SelectedItems.Item(i).ToUpper <> "BRANCH_NUM" And lstVariables.SelectedItems.Item(i).ToUpper <> "RIVER MILE" Then lstVarIndex.Add(CInt(Index))
                        Next
                    End If
                    ' When the source is itself .bmd2, its file-level metadata pairs are copied
                    ' across unchanged.
                    If dta.DataType = clsDataSource.enumDataType.BMD2 Then
                        For Each xPair As KeyValuePair(Of String, String) In dta.BMD2.MetaData
                            .MetaData(xPair.Key) = xPair.Value
                        Next
                    End If
                    For i As Integer = 0 To CInt(NSegTot) - 1
                        .SegmentName(i) = dta.SegmentName(lstSegIndex.Item(i))
                        If dta.VarIndex("Branch_Num") <> -1 Then
                            .SegmentMetaData(i, "BRANCH") = CStr(dta.Conc(dta.VarIndex("Branch_Num"), lstSegIndex.Item(i), 0))
                        End If
                        If dta.VarIndex("River Mile") <> -1 Then
                            .SegmentMetaData(i, "RIVERMILE") = CStr(dta.Conc(dta.VarIndex("River Mile"), lstSegIndex.Item(i), 0))
                        End If
                        ' Source segment metadata is written after BRANCH and RIVERMILE, so for a
                        ' key found in both, the source pair is the last one set.
                        If dta.DataType = clsDataSource.enumDataType.BMD2 Then
                            For Each xPair As KeyValuePair(Of String, String) In dta.BMD2.SegmentMetaData(lstSegIndex.Item(i))
                                .SegmentMetaData(i, xPair.Key) = xPair.Value
                            Next
                        End If
                    Next
                    For i As Integer = 0 To lstVarIndex.Count - 1
                        .VariableName(i) = dta.VarName(lstVarIndex.Item(i))
                        .VariableUnits(i) = dta.VarUnits(lstVarIndex.Item(i))
                        If dta.DataType = clsDataSource.enumDataType.BMD2 Then
                            ' Variable metadata is read with the source index and stored under the
                            ' output index i.
                            For Each xPair As KeyValuePair(Of String, String) In dta.BMD2.VariableMetaData(CInt(lstVarIndex.Item(i)))
                                .VariableMetaData(i, xPair.Key) = xPair.Value
                            Next
                        End If
                    Next

                    Dim LastPercent As Integer = 0
                    Dim dblOutput(CInt(NVarTot) - 1, CInt(NSegTot) - 1) As Single

                    IsCancelled = False

                    .BeginFrames()

                    Dim dblConc11 As Single()
                    dblConc11 = Nothing
                    If NSegTot = 1 And NVarTot = 1 Then
                        dblConc11 = dta.Conc(CInt(lstVarIndex.Item(0)), CInt(lstSegIndex.Item(0)))
                    End If
                    For i As Integer = lStartIndex To lEndIndex
                        ' Cancelling closes the partial file and exits, so the text conversion and
                        ' reopening below are skipped.
                        If IsCancelled Then
                            .Close()
                            Exit Sub
                        End If

                        If lstSegIndex.Count = 1 And lstVarIndex.Count = 1 Then
                            dblOutput(0, 0) = dblConc11(i)
                        Else
                            Dim dblConc1 As Single(,) = dta.Conc(i, True)
                            For j As Integer = 0 To CInt(lstSegIndex.Count) - 1
                                For v As Integer = 0 To CInt(lstVarIndex.Count) - 1
                                    dblOutput(v, j) = dblConc1(CInt(lstSegIndex.Item(j)), CInt(lstVarIndex.Item(v)))
                                Next
                            Next
                        End If
                        ' Each frame carries its source time dta.Time(i), and dblOutput holds
                        ' either the single cell or the selected variables by segments.
                        .SetNextFrame(dta.Time(i), dblOutput)

                        Dim NewPercent As Integer = CInt(CDbl(i - lStartIndex) * 1000 / CDbl((lEndIndex - lStartIndex + 1)))
                        If NewPercent <> LastPercent Then
                            Me.ProgressBar.Style = ProgressBarStyle.Blocks
                            Me.ProgressBar.Value = CInt(CDbl(NewPercent) / 10)
                            Application.DoEvents() : LastPercent = NewPercent
                            Dim lElapsedTime As Single = CSng(newTime.ElapsedMilliseconds)
                        End If
                    Next

                    .EndFrames()
                    .Close()
                    bmd2 = Nothing
                End With
            End If
            If IsText Then
                UpdateStatus("Saving to " & FileName & "...")
                ' The temporary file is opened again, and every name, count and value written
                ' below comes from it, not from dta.
                Dim dta2 As New clsBMD(TempFileName, False, 1970, False, 0, 0, 0)
                Dim F As New IO.StreamWriter(FileName)
                ' The delimiter is a tab for .txt and a comma otherwise, which here means .csv.
                Dim DelimStr As String = CStr(IIf(FileName.ToUpper.EndsWith(".TXT"), vbTab, ","))
                dta2.BypassBoundsChecking = True
                ' The header depends on the layout. WRDB has one row per time, station and
                ' parameter. R has one row per time and station with a column per variable. The
                ' remaining layout has one row per time with a Segment-Variable column for each
                ' pair.
                If FileFormat = enumFileFormat.WRDB Then
                    F.WriteLine(String.Format("Date_Time{0}Station_ID{1}PCode{2}Result", DelimStr, DelimStr, DelimStr))
                ElseIf FileFormat = enumFileFormat.R Then
                    F.Write(String.Format("Date_Time{0}Station_ID", DelimStr))
                    For v As Integer = 0 To dta2.NumVars - 1
                        F.Write(DelimStr & dta2.VarName(v))
                    Next
                    F.WriteLine()
                Else
                    F.Write("Date_Time")
                    For s As Integer = 0 To dta2.NumSegments - 1
                        For v As Integer = 0 To dta2.NumVars - 1
                            F.Write(DelimStr & dta2.SegmentName(s) & "-" & dta2.VarName(v))
                        Next
                    Next
                    F.WriteLine()
                End If

                Dim LastPercent As Integer = 0

                IsCancelled = False
                ' Example: with 2 times, 3 segments and 4 variables, WRDB writes 24 data rows, R
                ' writes 6, and the wide layout writes 2 rows with 12 value columns each.
                For t As Integer = 0 To dta2.NumTimes - 1
                    If IsCancelled Then Exit For
                    If FileFormat = enumFileFormat.WRDB Then
                        For s As Integer = 0 To dta2.NumSegments - 1
                            For v As Integer = 0 To dta2.NumVars - 1
                                F.WriteLine(String.Format("{0:MM/dd/yyyy HH:mm}{1}{2}{3}{4}{5}{6}", dta2.Time(t), DelimStr, dta2.SegmentName(s), DelimStr, dta2.VarName(v), DelimStr, dta2.Conc(v, s, t)))
                            Next
                        Next
                    ElseIf FileFormat = enumFileFormat.R Then
                        For s As Integer = 0 To dta2.NumSegments - 1
                            F.Write(String.Format("{0:MM/dd/yyyy HH:mm}{1}{2}", dta2.Time(t), DelimStr, dta2.SegmentName(s)))
                            For v As Integer = 0 To dta2.NumVars - 1
                                F.Write(String.Format("{0}{1}", DelimStr, dta2.Conc(v, s, t)))
                            Next
                            F.WriteLine()
                        Next
                    Else
                        F.Write(dta2.Time(t).ToString("MM/dd/yyyy HH:mm"))
                        For s As Integer = 0 To dta2.NumSegments - 1
                            For v As Integer = 0 To dta2.NumVars - 1
                                F.Write(DelimStr & CStr(dta2.Conc(v, s, t)))
                            Next
                        Next
                        F.WriteLine()
                    End If
                    ' Percent done comes from the row index, so t = 50 of 200 times gives 25.
                    Dim NewPercent As Integer = CInt(CDbl(t) * 100 / CDbl(dta2.NumTimes))
                    If NewPercent <> LastPercent Then
                        Me.ProgressBar.Value = NewPercent
                        Application.DoEvents() : LastPercent = NewPercent
                    End If
                Next
                ' A cancelled loop still reaches this point, so the rows written so far are closed
                ' into the text file and the temporary file is deleted.
                F.Close()
                dta2.Close()
                DeleteFileIfExists(TempFileName)
                dta2 = Nothing
            Else
                ' For binary targets TempFileName is FileName itself, so this opens the newly
                ' written file.
                OpenDta(TempFileName)
            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)

        Finally
            With ProgressBar
                .Value = 0
                .Maximum = 100
                .Visible = False
            End With
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Various Events"
    Private Sub frmBMDUtil_DragDrop(sender As Object, ByVal e As DragEventArgs) Handles Me.DragDrop
        ' The whole array goes to OpenDta. One allowed file is enough for DragOver to accept the
        ' drop, so other files can be in the array too.
        Dim dropped As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        OpenDta(dropped)
    End Sub

    Private Sub frmBMDUtil_DragOver(sender As Object, ByVal e As DragEventArgs) Handles Me.DragOver
        ' The drop is refused by default, and a single listed file with an allowed extension
        ' switches the whole set to Copy.
        e.Effect = DragDropEffects.None
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Extract the data from the DataObject-Container into a string list
            Dim FileList As String()
            FileList = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Do something with the data...
            For I As Integer = 0 To FileList.Length - 1
                Select Case IO.Path.GetExtension(FileList(I)).ToUpper
                    Case ".BMD", ".BMD2", ".HYD" 'We only allow BMD, BMD2 or HYD files
                        e.Effect = DragDropEffects.Copy
                    Case Else
                End Select
            Next
        End If
    End Sub

    Private Sub frmBMDUtil_FormClosed(sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' All loaded data is closed through the menu item's own click handler before the window
        ' position is saved under the WRDB6 key.
        mnuFileCloseAll.PerformClick()
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmBMDUtil_FormClosing(sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Raising IsCancelled lets an export loop that is still running stop at its next step,
        ' because those loops check it after each DoEvents.
        IsCancelled = True
        IsClosed = True
    End Sub
#End Region

    ''' <summary>
    ''' How many of the selected variables are Branch_Num or River Mile: a .bmd2 file keeps them as
    ''' segment metadata, so they are not counted among its variables.
    ''' </summary>
    Private Function SelectedSegmentMetaVars() As Integer
        ' Names are compared in upper case, the same test the .bmd2 branches use to drop these
        ' entries from lstVarIndex, so the reduced count and the index list agree.
        Return lstVariables.SelectedItems.Cast(Of String).Count(Function(v) v.ToUpper = "BRANCH_NUM" Or v.ToUpper = "RIVER MILE")
    End Function
End Class
