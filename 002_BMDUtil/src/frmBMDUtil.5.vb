' Handles the File, Help and View menu actions of the main form: opening BMD, BMD2 and HYD files,
' closing one or all of them, extracting selected data, saving and running batch files, and
' rebuilding the segment and variable lists and date range. Loaded sources live in lstDta, and
' their file names sit at the same positions in cboDta. A third combo entry starting with "(" can
' mark a difference dataset that has no lstDta counterpart. dta is the current source, and
' IsCalculated flags the difference view. OpenDta and CloseFile both finish with
' EnableDifferences, which decides from the two open files whether a difference can be offered.
Imports System.IO
Imports System.Text

Imports BMD2Net
Imports ZedGraph
Imports WRDB.Data
Imports WRDB.Controls
Imports BMDUtil.modCommon

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

#Region "Load and Exit Program"

#Region "File Menu"

    ''' <summary>
    ''' Static FilterIdx keeps the last chosen output format between clicks; it starts at 2, the
    ''' BMD2 entry of the filter list. HYD sources and calculated difference views are refused
    ''' before the dialog opens.
    ''' </summary>
    Private Sub mnuExtractSelected_Click(sender As Object, e As EventArgs) Handles tbExtract.Click, mnuExtractSelected.Click
        Static FilterIdx As Integer = 2

        Try
            Dim ds As clsDataSource = dta
            If ds Is Nothing Then Exit Sub

            If ds.DataType = clsDataSource.enumDataType.HYD Then
                WarningMsg("You cannot extract data from a HYD file.")
                Exit Sub
            End If

            If IsCalculated Then
                WarningMsg("You cannot extract data from a calculated dataset. If you want to extract the differences between the first two BMD files, first select one of those files from the drop-down list, select the desired segment and variable names (or Select All on status bar) and then select File | Extract | Differences...")
                Exit Sub
            End If

            Dim dlg As New SaveFileDialog
            With dlg
                .AddExtension = True
                .CheckPathExists = True
                .DefaultExt = "bmd"
                .Filter = "Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2|Tab-separated Text File|*.txt|Comma-separated Text File|*.csv|WRDB Import File|*.txt|R Data Frame|*.txt"
                .FilterIndex = FilterIdx
            End With

            If dlg.ShowDialog(Me) = DialogResult.OK Then
                FilterIdx = dlg.FilterIndex
                ' Choose is 1-based and follows the filter list order, so the extension always
                ' matches the chosen format, e.g. FilterIndex 4 gives "csv" even if the user typed
                ' ".txt".
                Dim FileName As String = Path.ChangeExtension(dlg.FileName, Choose(dlg.FilterIndex, "bmd", "bmd2", "txt", "csv", "txt", "txt"))
                ' The zero-based enum value is FilterIndex - 1, e.g. the WRDB entry (5) becomes 4,
                ' so the order of enumFileFormat must match the order of the filter list.
                ExtractSelected(FileName, CType(dlg.FilterIndex - 1, enumFileFormat))
            End If
            dlg.Dispose() : dlg = Nothing
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        Finally
            ' Runs whether extraction finished, failed or was cancelled, so the progress bar,
            ' status text and cursor are always restored.
            ProgressBar.Visible = False
            UpdateStatus("")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuFileClose_Click(sender As Object, e As EventArgs) Handles mnuFileClose.Click, tbClose.Click
        CloseFile()
    End Sub

    ''' <summary>
    ''' Closes the data source selected in cboDta and removes it from both lstDta and the combo box,
    ''' relying on both lists sharing the same order.
    ''' </summary>
    Friend Sub CloseFile()
        Try
            If lstDta.Count = 0 Then Return
            'Handle the last item if it is a difference dataset we just added
            If cboDta.Items.Count = 3 AndAlso cboDta.Items(2).StartsWith("(") Then
                ' A third entry starting with "(" is the difference item and has no lstDta
                ' counterpart, so it is removed first to keep combo indices aligned with lstDta.
                ' If that item itself was selected (index 2, now past the last index 1), only it
                ' is removed and the first file is reselected.
                Dim DtaIdx = cboDta.SelectedIndex
                cboDta.Items.RemoveAt(2)
                'If the dataset we just closed is the same as the difference item,
                'then we've only cleared the item so far in the combo-box
                If DtaIdx > cboDta.Items.Count - 1 Then
                    cboDta.SelectedIndex = 0
                    Return
                End If
            End If

            ' Close runs before the object is dropped so the file lock is released even if the
            ' collector runs late.
            lstDta(cboDta.SelectedIndex).Close()                    'Properly close the files and free the locks
            lstDta(cboDta.SelectedIndex) = Nothing
            GC.Collect()                                            'Force garbage collection!
            ' The lstDta item is removed while SelectedIndex still points at it; removing the
            ' combo item next changes SelectedIndex, so swapping these two lines would remove the
            ' wrong source.
            lstDta.RemoveAt(cboDta.SelectedIndex)                   'Remove the actual object
            cboDta.Items.RemoveAt(cboDta.SelectedIndex)

            'Reset to the first data source or remove it
            If cboDta.Items.Count > 0 Then cboDta.SelectedIndex = 0 Else dta = Nothing

            TabControl1.SelectedIndex = 0
            mnuViewCompare.Checked = False
            RefreshForm()

        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        Finally
            EnableDifferences()
        End Try
    End Sub

    Private Sub mnuFileCloseAll_Click(sender As Object, e As EventArgs) Handles mnuFileCloseAll.Click, tbCloseAll.Click
        Try
            For I As Integer = lstDta.Count - 1 To 0 Step -1
                lstDta(I).Close()                                   'Properly close the files and free the locks
            Next I
            lstDta.Clear()
            ' With no files left no difference dataset can exist, so the calculated flag is
            ' cleared along with the lists and the current source.
            IsCalculated = False
            cboDta.Items.Clear()
            dta = Nothing
            GC.Collect()                                            'Force garbage collection!
            TabControl1.SelectedIndex = 0
            EnableDifferences()
            RefreshForm()
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub mnuFileExit_Click(sender As Object, e As EventArgs) Handles mnuFileExit.Click
        Close()
    End Sub

    Private Sub mnuFileOpen_Click(sender As Object, e As EventArgs) Handles mnuFileOpen.Click, tbOpen.Click
        Static FilterIdx As Integer = 1

        Try
            Dim dlg As New OpenFileDialog
            With dlg
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "bmd"
                .Filter = "All Supported Files|*.bmd;*.bmd2;*.hyd|Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2|WASP Hydrodynamic Linkage|*.hyd"
                .Multiselect = True
                .RestoreDirectory = False
            End With
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                FilterIdx = dlg.FilterIndex
                ' All selected files are passed at once; OpenDta appends each to lstDta and
                ' cboDta.
                OpenDta(dlg.FileNames)

                Application.DoEvents()
            End If
            dlg.Dispose() : dlg = Nothing
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub mnuFileSaveBatch_Click(sender As Object, e As EventArgs) Handles mnuFileSaveBatch.Click
        Static FilterIdx As Integer = 2
        Try
            ' The batch file records lstDta(0) as its input, so exactly one open file is required.
            If lstDta.Count <> 1 Then
                WarningMsg("You must open exactly one file for processing.")
                Exit Sub
            End If

            'Select the name of the batch file to be used
            Dim dlg As New SaveFileDialog
            With dlg
                .AddExtension = True
                .CheckPathExists = True
                .DefaultExt = ".BMDUtil"
                .Filter = "BMDUtil Batch Files|*.BMDUtil"
                .OverwritePrompt = True
                .Title = "Save for BMDUtil Batch Processing"
                .ValidateNames = True
            End With

            If dlg.ShowDialog(Me) = DialogResult.OK Then
                Dim BatchFileName As String = dlg.FileName
                Dim Operation As String = ""
                Dim NamedAggregationSection As String = ""

                'Get the type of operation requested
                Select Case frmSelectOption.SelectOption(Me, "Save for Batch", String.Format("A total of {0} segments and {1} variables have been selected. " &
                                        "What type of operation do you want to save for later batch processing?", lstSegments.SelectedIndices.Count, lstVariables.SelectedIndices.Count), "", New String() {"Extract data to new data file", "Aggregate data and save in new data file"})
                    ' Button1 saves an extraction and Button2 an aggregation; cancelling leaves
                    ' before any output file is chosen or written.
                    Case frmSelectOption.enumResult.Button1
                        Operation = "EXTRACT"
                    Case frmSelectOption.enumResult.Button2
                        Operation = "AGGREGATE"
                        'Select save aggregation settings
                        Dim BMDUtil As New clsIniFile(Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "bmdutil.ini"), True)
                        Dim dlgSel As New frmSelect(False, "Select Aggregation Settings") : dlgSel.lstItems.Items.AddRange(BMDUtil.GetSectionNames.ToArray)

                        If dlgSel.lstItems.Items.Count = 0 Then
                            WarningMsg("You must have previously defined and saved a set of named aggregation settings.")
                            Exit Sub
                        End If
                        If dlgSel.ShowDialog(Me) = DialogResult.OK Then
                            NamedAggregationSection = dlgSel.lstItems.Text
                        Else
                            Exit Sub
                        End If
                        dlgSel = Nothing
                    Case frmSelectOption.enumResult.Cancel
                        Exit Sub
                End Select

                'Determine the name of the output file.
                Dim dlgSave As New SaveFileDialog
                With dlgSave
                    .AddExtension = True
                    .CheckPathExists = True
                    .DefaultExt = "bmd2"
                    .Title = "Specify name of output file to be saved to"
                    .Filter = "Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2|Tab-separated Text File|*.txt|Comma-separated Text File|*.csv|WRDB Import File|*.txt|R Data Frame|*.txt"
                    .FilterIndex = FilterIdx
                End With

                If dlgSave.ShowDialog(Me) = DialogResult.OK Then
                    FilterIdx = dlgSave.FilterIndex
                    ' Same 1-based extension mapping as the extract command, so the output name
                    ' matches the chosen format.
                    Dim FileName As String = Path.ChangeExtension(dlgSave.FileName, Choose(dlgSave.FilterIndex, "bmd", "bmd2", "txt", "csv", "txt", "txt"))

                    'Delete the batch file if it exists
                    DeleteFileIfExists(BatchFileName)

                    'Insert the details into the batch file here
                    '- General Section
                    '-- Input File Name
                    '-- Output File Name
                    '-- Output File Format
                    '-- Dates
                    '-- Variables
                    '-- Segments
                    '-- Operation
                    Dim BatchFile As New clsIniFile(BatchFileName, True)
                    ' Everything except aggregation rules goes into the "General" section: input,
                    ' zero-based format index, output, segments, variables, dates and operation.
                    Dim GeneralSection As String = "General"
                    BatchFile.AddSection(GeneralSection)
                    BatchFile.AddKey("Input", lstDta(0).FileName, GeneralSection)
                    ' Stored zero-based, the same conversion the extract command applies before
                    ' casting to enumFileFormat.
                    BatchFile.AddKey("Fileformat", (dlgSave.FilterIndex - 1).ToString, GeneralSection)
                    BatchFile.AddKey("Output", FileName, GeneralSection)
                    Dim Variables As New StringBuilder
                    ' Segments are written as a count plus one key per name (Segment1, Segment2,
                    ' ...), while variables are joined into a single comma-separated key.
                    BatchFile.AddKey("NumSegments", lstSegments.SelectedItems.Count.ToString(), GeneralSection)
                    For I As Integer = 0 To lstSegments.SelectedItems.Count - 1
                        BatchFile.AddKey(String.Format("Segment{0}", I + 1), lstSegments.SelectedItems(I), GeneralSection)
                    Next
                    Variables.Clear()
                    For I As Integer = 0 To lstVariables.SelectedItems.Count - 1
                        ' The comma goes before every name except the first, e.g. three selected
                        ' variables A, B, C give "A,B,C".
                        Variables.Append(IIf(I = 0, "", ",") & lstVariables.SelectedItems(I))
                    Next
                    BatchFile.AddKey("Variables", Variables.ToString(), GeneralSection)
                    ' Both dates use DateTime.ToString, so the text follows the current culture's
                    ' format and is joined with a comma.
                    BatchFile.AddKey("Dates", dtStarting.Value.ToString & "," & dtEnding.Value.ToString, GeneralSection)
                    BatchFile.AddKey("Operation", Operation, GeneralSection)

                    'Add aggregation rules if needed
                    If Operation = "AGGREGATE" Then
                        ' Every key of the chosen named aggregation section is copied into a
                        ' "LastBatch" section of the batch file.
                        BatchFile.AddSection("LastBatch")
                        Dim TempBatchFile As New clsIniFile(Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "bmdutil.ini"), False)
                        For Each Key As String In TempBatchFile.GetKeyNames(NamedAggregationSection)
                            BatchFile.AddKey(Key, TempBatchFile.GetKeyText(NamedAggregationSection, Key), "LastBatch", False)
                        Next
                    End If
                    ' Nothing is written to disk until this Save, after all sections and keys have
                    ' been added.
                    BatchFile.Save("")

                End If
                dlgSave.Dispose() : dlgSave = Nothing
            End If
            dlg.Dispose() : dlg = Nothing
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub mnuFileRunBatch_Click(sender As Object, e As EventArgs) Handles mnuFileRunBatch.Click, tbRunBatch.Click
        Try
            'Select the name of the batch file to run
            Dim dlg As New OpenFileDialog
            With dlg
                .AddExtension = True
                .CheckPathExists = True
                .DefaultExt = ".BMDUtil"
                .Filter = "BMDUtil Batch Files|*.BMDUtil"
                .Title = "Open for BMDUtil Batch Processing"
                .Multiselect = False
                .ValidateNames = True
            End With

            ' The chosen batch file is handed to RunBatch with False as its second argument.
            If dlg.ShowDialog(Me) = DialogResult.OK Then RunBatch(dlg.FileName, False)
            dlg.Dispose() : dlg = Nothing

        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

#End Region

#Region "Help Menu"

    Private Sub mnuHelpAbout_Click(sender As Object, e As EventArgs) Handles mnuHelpAbout.Click
        Try
            Dim dlg As New frmAbout
            dlg.ShowDialog(Me)
            dlg.Dispose()
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub mnuHelpContents_Click(sender As Object, e As EventArgs) Handles mnuHelpContents.Click, tbHelpContents.Click
        Try
            ' The help document is expected in a Help folder under the application's install
            ' directory.
            StartProcess(Path.Combine(My.Application.Info.DirectoryPath, "Help", "BmdUtil.pdf"))
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

#End Region

    Private Sub mnuViewSummary_Click(sender As Object, e As EventArgs) Handles mnuViewSummary.Click, tbSummary.Click
        Try
            Dim bmd1 As clsDataSource, bmd2 As clsDataSource
            ' In the difference view the summary receives both source files; otherwise it gets
            ' only the current source.
            If IsCalculated Then
                bmd1 = lstDta(0) : bmd2 = lstDta(1)
            Else
                bmd1 = dta : bmd2 = Nothing
            End If

            Dim dlgSummary As New frmSummaryRpt(bmd1, bmd2)
            dlgSummary.ShowDialog(Me)
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Single-file overload that wraps the name in an array for the main routine.
    ''' </summary>
    Friend Sub OpenDta(FileName As String)
        OpenDta(New String() {FileName})
    End Sub

    Friend Sub OpenDta(FileNames As String())
        Try
            TabControl1.SelectedIndex = 0
            'Remove any difference items from the list of data sources
            For I As Integer = cboDta.Items.Count - 1 To 0 Step -1
                If cboDta.Items(I).ToString.StartsWith("(") Then cboDta.Items.RemoveAt(I)
            Next I
            For Each FileName As String In FileNames
                UpdateStatus("Adding " & FileName & "...")
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()

                'Load the dataset
                lstDta.Add(New clsDataSource(FileName))

                'If the dataset is empty, don't even bother
                If lstDta.Last.NumTimes = 0 Then
                    ' An empty file is closed and removed again, and Exit Sub also skips any
                    ' remaining files in the selection; the Finally block still resets status and
                    ' cursor.
                    WarningMsg("This file contains no data and will not be loaded.")
                    lstDta.Last.Close()                             'Properly close the file and free the lock
                    lstDta.Remove(lstDta.Last)
                    Exit Sub
                End If

                ' The combo entry is added only after the emptiness check, so cboDta and lstDta
                ' stay index-aligned.
                cboDta.Items.Add(FileName)
                'Otherwise register the progress handler for this dataset
                AddHandler lstDta.Last.Progress, AddressOf ProgressHandler

                If Options.CheckOptimizationOnOpen Then lstDta.Last.CheckOptimization()
                ' Each newly loaded source takes the HYD option currently chosen in cboHydOption.
                lstDta.Last.HydOption = cboHydOption.SelectedIndex
                ModCommon.WriteProgress(Me)

                ' Setting the text makes the newly added file the current combo selection.
                cboDta.Text = FileName
            Next
            If TabControl1.SelectedIndex <> 0 Then TabControl1.SelectedIndex = 0

            mnuViewCompare.Checked = False
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        Finally
            EnableDifferences()
            UpdateStatus("")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub EnableDifferences()
        ' Differences are offered only for exactly two open files with matching data type, segment
        ' and variable counts and the same first time. NumTimes > 0 is checked before Time(0) so
        ' the short-circuit keeps the index valid. The combo count of 2 rules out an existing
        ' difference entry.
        If lstDta.Count = 2 AndAlso
            lstDta(0).DataType = lstDta(1).DataType AndAlso
            lstDta(0).NumSegments = lstDta(1).NumSegments AndAlso
            lstDta(0).NumVars = lstDta(1).NumVars AndAlso
            lstDta(0).NumTimes > 0 AndAlso
            lstDta(1).NumTimes > 0 AndAlso
            lstDta(0).Time(0) = lstDta(1).Time(0) AndAlso
            cboDta.Items.Count = 2 Then
            mnuViewDifferences.Enabled = True
        Else
            mnuViewDifferences.Enabled = False
        End If
    End Sub

    Private Sub CreateDifferencesDataset()
        ' The entry goes at index 2, after the two file names, and selecting it switches the form
        ' to the difference view. The following EnableDifferences call then disables the menu
        ' because the combo now holds three items.
        cboDta.Items.Add("(Difference between two BMD files)")
        cboDta.SelectedIndex = 2
        EnableDifferences()
    End Sub

    Friend Sub ProgressHandler(Status As String, PercentComplete As Integer)
        ' At 100 percent the short overload is called, the same call OpenDta makes after loading;
        ' otherwise, e.g. 40 gives WriteProgress(Me, 40, 100, Status).
        If PercentComplete = 100 Then
            ModCommon.WriteProgress(Me)
        Else
            ModCommon.WriteProgress(Me, PercentComplete, 100, Status)
        End If
    End Sub

#End Region

#Region "Update all controls as needed"

    Private Sub RefreshForm()
        SuspendLayout()
        ' IsLoading stays True while the lists and dates are rebuilt and is reset before ResetTab
        ' runs.
        IsLoading = True

        tvInfo.Nodes.Clear()
        tvInfo.Refresh()

        ResetData()             'Displays the data in the grid, if needed

        'Reset the list of variable and segment names
        lstSegments.BeginUpdate()
        ' Previous selections are captured before the lists are cleared so they can be restored if
        ' they survive the new filter.
        Dim SelectedSegBeforeCreatingList As String = lstSegments.Text
        Dim SelectedVarsBeforeCreatingList As String = lstVariables.Text
        With lstSegments.Items
            .Clear()
            If dta IsNot Nothing Then
                For Each strName As String In dta.SegmentNames
                    ' Matching is case-insensitive with "*" on both sides, e.g. filter "seg1"
                    ' keeps "SEG10"; Like wildcards typed into the filter box also act as
                    ' patterns.
                    If txtSegments.Text.Trim = "" Or strName.ToUpper Like "*" & txtSegments.Text.ToUpper & "*" Then
                        .Add(strName)
                    End If
                Next strName
            End If
        End With
        If lstSegments.Items.Count > 0 Then
            If lstSegments.Items.Contains(SelectedSegBeforeCreatingList) Then
                lstSegments.Text = SelectedSegBeforeCreatingList
            Else
                lstSegments.SelectedIndex = 0
            End If
        End If
        lstSegments.EndUpdate()
        ' SelectedSeg takes the restored or first segment, or an empty string when the filtered
        ' list is empty.
        SelectedSeg = lstSegments.Text

        'If a data source is selected, reset the selected variables if possible, else choose the first entry
        With lstVariables.Items
            .Clear()
            If dta IsNot Nothing Then
                For Each strName As String In dta.VarNames
                    If txtVariables.Text.Trim = "" Or strName.ToUpper Like "*" & txtVariables.Text.ToUpper & "*" Then
                        .Add(strName)
                    End If
                Next strName
            End If
        End With
        If lstVariables.Items.Count > 0 Then
            If lstVariables.Items.Contains(SelectedVarsBeforeCreatingList) Then
                lstVariables.Text = SelectedVarsBeforeCreatingList
            Else
                lstVariables.SelectedIndex = 0
            End If
        End If
        SelectedVar = lstVariables.Text

        'Reset the extraction dates (only if a dataset is selected, otherwise it should be Now)
        If dta IsNot Nothing Then
            ' Dates fall back to today and are then overwritten with the source's time range when
            ' it has any time steps.
            dtStarting.Value = Now.Date : dtEnding.Value = Now.Date
            If dta IsNot Nothing AndAlso dta.NumTimes > 0 Then
                dtStarting.Value = dta.Time(0)
                If IsCalculated Then
                    ' For a difference view the end date is capped at the shorter file, e.g. 100
                    ' and 80 time steps give index 79.
                    dtEnding.Value = dta.Time(Math.Min(lstDta(0).NumTimes, lstDta(1).NumTimes) - 1)   'Determine the minimum number of time-steps in either BMD file
                Else
                    dtEnding.Value = dta.Time(dta.NumTimes - 1)
                End If
            End If
        End If

        'Done loading the form
        IsLoading = False
        UpdateStatus("")
        ResetTab()

        ResumeLayout()
    End Sub

    Private Sub ResetData()
        Try
            ' The grid is rebuilt only while the third tab (index 2) is showing; with no source
            ' the grid is hidden.
            If TabControl1.SelectedIndex <> 2 Then Exit Sub
            If dta Is Nothing Then dgBMD.Visible = False : Exit Sub
            dgBMD.Visible = True
            With dta
                dgBMD.Rows.Clear()
                ' The row count is the number of time steps between the two dates, inclusive, e.g.
                ' indices 10 and 24 give 15 rows; an end before the start gives 0, not a negative
                ' count.
                dgvBMD.SetHeadings("Date-Time~Value", False, Math.Max(.TimeIndex(dtEnding.Value) - .TimeIndex(dtStarting.Value) + 1, 0))
                dgBMD.Columns(0).DefaultCellStyle.Format = MyDateTimeFormat
                dgBMD.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgBMD.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgBMD.ReadOnly = True
            End With

        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

#End Region

End Class
