Imports WRDB.Controls
Imports WRDB.Data
Imports System.IO
Imports ZedGraph

Namespace DorteVan
Partial Friend Class frmAux
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------------
    'Toolbar/Menu Functions with same code for both
    '--------------------------------------------------------------------------------------
    Public Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click

        Dim strFileChar As String = ""
        Dim repReport As clsReport
        Dim alDGV As List(Of DataGridView)
        Dim DGV As DataGridView

        'Print the grid.  Determine title based on file type.
        Select Case Aux.FileType
            Case enumFileType.LATH, enumFileType.LATQ
                strFileChar = "Lateral Inflow File Listing"
            Case enumFileType.BCFH
                strFileChar = "Boundary Condition File Listing"
            Case enumFileType.POW
                strFileChar = "Heat Load File Listing"
            Case enumFileType.WIT
                strFileChar = "Withdrawal File Listing"
            Case enumFileType.MET
                strFileChar = "Meteorological File Listing"

        End Select

        'Directly dump data from grid to simplify program and simplify report format as Times Roman EXCEPT for column alignment
        SaveForm()

        repReport = New clsReport(printDoc)
        With repReport
            .AddTextbox(strFileChar, 16)
            .AddTextbox(Now.ToString("MM/dd/yy HH:mm") & "\n",
                        New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Point),
                        Color.Black, HorizontalAlignment.Center)

            'Dump table gridview
            alDGV = New List(Of DataGridView)
            With Aux 'Nested datagridview to simplify dumping data to report
                alDGV.Add(New DataGridView)
                DGV = alDGV(alDGV.Count - 1)
                With DGV
                    .AllowUserToAddRows = False
                    .CellBorderStyle = DataGridViewCellBorderStyle.None
                    .ColumnCount = 2
                    .Columns(0).DefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Bold)

                    'Add to report as a nested datagridview
                    repReport.AddDataGridView(DGV, True, False, True, New Single() {3})

                    ' The report header takes the file name and all three description lines, even
                    ' when a line is blank.
                    .Rows.Add("Filename:", Aux.FileName)
                    .Rows.Add("Description:", Aux.Description(0))
                    .Rows.Add("", Aux.Description(1))
                    .Rows.Add("", Aux.Description(2))
                    .Rows.Add()


                    If Aux.IsRatingTable Then
                        'Pull the data from the main form
                        'Add rating table to report (Don't do individually as with other data since table width constantly varies.)
                        For Each row As DataGridViewRow In dgRating.Rows
                            ' Rating rows with a blank first cell are hidden so they do not print.
                            ' Every row is made visible again after printing.
                            If String.IsNullOrEmpty(row.Cells(0).FormattedValue) Then
                                row.Visible = False
                            End If
                        Next

                        repReport.AddDataGridView(dgRating)
                    Else
                        ' Choose is 1-based. InterpOption 0 gives "Stair-step" and 1 gives
                        ' "Linear".
                        .Rows.Add("DorteVan Interpolation:", Choose(Aux.InterpOption + 1, "Stair-step", "Linear"))
                        .Rows.Add()
                        .Rows.Add("Parameters to Simulate:")
                        ' Constituent slots run from 0 to 16. The same range is used in every loop
                        ' that builds the listing.
                        For ConstID As Integer = 0 To 16
                            If Aux.ConstUsed(ConstID) Then
                                If Aux.FileType = enumFileType.MET Then
                                    .Rows.Add("", arMeteorologicDescr(ConstID))
                                Else
                                    .Rows.Add("", arConstituentDescr(ConstID))
                                End If
                            End If
                        Next
                        .Rows.Add()

                        .Rows.Add("Partial Time Series:")
                        repReport.AddSpace(0.1)

                        'Grid 2, Add scenario-specific info: Loop through scenario data
                        'Nest data in second dgv to simplify table formatting
                        alDGV.Add(New DataGridView)
                        DGV = alDGV(alDGV.Count - 1)
                        With DGV
                            .AllowUserToAddRows = False
                            .CellBorderStyle = DataGridViewCellBorderStyle.Single   'For now till tables figured out...

                            Dim NumConstUsed As Integer = 0
                            For ConstID As Integer = 0 To 16
                                If Aux.ConstUsed(ConstID) Then
                                    NumConstUsed += 1
                                End If
                            Next
                            .ColumnCount = NumConstUsed + 1

                            'Add to report as a nested datagridview
                            repReport.AddDataGridView(DGV, (NumConstUsed > 10), (NumConstUsed > 10), False, Nothing)

                            For Each kvp As KeyValuePair(Of Integer, clsXSectAux) In Aux.XSect
                                Dim XSect As clsXSectAux = kvp.Value

                                ' Each cross section gets a fixed 16-row block. Row 0 holds the
                                ' name, 1 the headings, 2 the scale factors and 3 the conversion
                                ' factors. Rows 4-8 hold the first five steps, row 9 "...", rows
                                ' 10-14 the tail steps and row 15 a blank spacer.
                                .RowCount += 16
                                With DGV
                                    Dim arStartRow As Integer = .RowCount - 16
                                    .Item(0, arStartRow + 0).Value = "Name:"
                                    .Item(1, arStartRow + 0).Value = XSect.Name
                                    .Item(0, arStartRow + 1).Value = "Date-Time"
                                    .Item(0, arStartRow + 2).Value = "Scale Factors"
                                    .Item(0, arStartRow + 3).Value = "Conv. Factors"

                                    ' Column 0 holds the row labels, so the first used constituent
                                    ' lands in column 1.
                                    Dim ColIndex As Integer = 0
                                    For ConstID As Integer = 0 To 16
                                        If Aux.ConstUsed(ConstID) Then
                                            ColIndex += 1

                                            'Fill column headings and scale and conversion factors
                                            If Aux.FileType = enumFileType.MET Then
                                                .Item(ColIndex, arStartRow + 1).Value = arMeteorologicID(ConstID)
                                            Else
                                                .Item(ColIndex, arStartRow + 1).Value = arConstituentID(ConstID)
                                            End If
                                            .Item(ColIndex, arStartRow + 2).Value = XSect.ScaleFactors(ConstID)
                                            .Item(ColIndex, arStartRow + 3).Value = XSect.ConvFactors(ConstID)
                                        End If
                                    Next
                                    .Item(0, arStartRow + 9).Value = "..."

                                    'Fill first and last 5 rows of data
                                    For iOtherRow As Integer = 0 To Math.Min(4, Aux.DateTime.Count - 1)
                                        ' The tail rows count back from the end of the series.
                                        ' With 100 time steps, they take indices 95 to 99. With
                                        ' fewer than five time steps both take the file's own steps.
                                        Dim iTSRowR As Integer = Math.Max(Aux.DateTime.Count - 5, 0) + iOtherRow
                                        ' The "R" row holds the head of the series and the "L" row
                                        ' holds the tail.
                                        Dim iDGVRowR As Integer = arStartRow + 4 + iOtherRow
                                        Dim iDGVRowL As Integer = arStartRow + 10 + iOtherRow
                                        .Item(0, iDGVRowR).Value = String.Format("{0:MM/dd/yy HH:mm}",
                                                                                 Aux.DateTime(iOtherRow))
                                        .Item(0, iDGVRowL).Value = String.Format("{0:MM/dd/yy HH:mm}",
                                                                                 Aux.DateTime(iTSRowR))

                                        ' ColIndex restarts for each printed row. It counts used
                                        ' constituents, not ConstID, so it indexes Result and the
                                        ' grid column is one to the right.
                                        ColIndex = 0
                                        For ConstID As Integer = 0 To 16
                                            If Aux.ConstUsed(ConstID) Then
                                                ' ColIndex advances only for a non-empty result
                                                ' list. A used constituent with no data therefore
                                                ' shifts later values one column left.
                                                If XSect.Result(ColIndex).Count > 0 Then
                                                    .Item(ColIndex + 1, iDGVRowR).Value =
                                                        String.Format("{0:0.00}", XSect.Result(ColIndex).Item(iOtherRow))
                                                    .Item(ColIndex + 1, iDGVRowL).Value =
                                                        String.Format("{0:0.00}", XSect.Result(ColIndex).Item(iTSRowR))
                                                    ColIndex += 1
                                                End If
                                            End If
                                        Next
                                    Next
                                    .Item(0, arStartRow + 15).Value = "   "
                                End With
                            Next
                        End With

                        ' Trims the blank spacer row of the final 16-row block. Every earlier block
                        ' keeps its own.
                        DGV.RowCount -= 1

                        'Right align all columns
                        For iColIndex As Integer = 0 To DGV.ColumnCount - 1
                            DGV.Columns(iColIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Next
                    End If
                End With
            End With

            'Print footer
            .AddTextbox("\n" & strFileChar & "\t%d\tPage %p",
                        New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point),
                        Color.Black, HorizontalAlignment.Left, clsReport.enumRepeatAllPages.ListOnly)

            .PrintReport(True)
        End With

        'Unhide extra rows
        For Each row As DataGridViewRow In dgRating.Rows
            row.Visible = True
        Next
    End Sub

    Public Sub mnuFileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        Dim blnShowFilenameFirst As Boolean = False
        FileSave(blnShowFilenameFirst)
    End Sub

    Public Sub mnuFileSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        Dim blnShowFilenameFirst As Boolean = True
        FileSave(blnShowFilenameFirst)
    End Sub

    Public Sub mnuFileSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSaveClose.Click
        Dim blnShowFilenameFirst As Boolean = False
        ' The form closes only when the save reports success.
        If FileSave(blnShowFilenameFirst) Then
            Me.Close()
        End If
    End Sub

    Private Sub mnuGraph_ItemClicked(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                Handles mnuGraphTS.Click, mnuGraphLP.Click

        ' Strip the accelerator ampersand so the text matches the "Time Series" and "Longitudinal
        ' Profile" cases in RunGraph.
        Dim strGraphType As String = DirectCast(sender, ToolStripMenuItem).Text.Replace("&", "")

        Select Case ssTabMain.SelectedIndex
            Case 0  'Scenario
                RunGraph(strGraphType, GetColumnList(dgConst, True), GetColumnList(dgXSect, True))

            Case 1  'XSect Data Table
                RunGraph(strGraphType, cboXSect.Text, GetColumnList(dgXSect, dgXSect.SelectedColumns.Count = 0))

            Case 2  'Constituents Data Table
                RunGraph(strGraphType, GetColumnList(dgConst, False), GetColumnList(dgXSect, dgXSect.SelectedColumns.Count = 0))
        End Select
    End Sub

    Private Sub mnuGraphQuick_ItemClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGraphQuick.Click
        Select Case ssTabMain.SelectedIndex
            Case 1, 2
                RunGraphNew()

            Case 0
        End Select
    End Sub
    Public Sub mnuHelpContents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        ShowHelp()
    End Sub

    Private Sub mnuHelpWhatsThis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpWhatsThis.Click
        Statusbar.Text = ""

        Dim blnChecked As Boolean = DirectCast(sender, ToolStripMenuItem).Checked

        ' blnChecked is the state before the toggle. Windows Forms shows the help button only when
        ' both the minimize and maximize boxes are off.
        Me.MinimizeBox = blnChecked
        Me.MaximizeBox = blnChecked
        Me.HelpButton = Not blnChecked

        DirectCast(sender, ToolStripMenuItem).Checked =
            Not DirectCast(sender, ToolStripMenuItem).Checked
        tbHelpWhatsThis.Checked = DirectCast(sender, ToolStripMenuItem).Checked

        'Warn the user once only after the user chooses to use this mode
        'Currently this is only way I can get access to empty area on main form
        Static blnWarned As Boolean = False
        ' Not blnChecked means the mode has just been switched on.
        If Not blnChecked AndAlso Not blnWarned Then
            WarningMsg("Context-sensitive help is now available by clicking on the question-mark button at the upper-right corner of the form. " &
                        "Then click any control on the form for a short description of that control's purpose.\n\n" &
                        "To revert the form so you can maximize and minimize the window, deselect this menu or toolbar button.")
            blnWarned = True
        End If
    End Sub

    Private Sub RunGraph(ByVal GraphType As String, ByVal XSect As String, ByVal ConstName As String)

        ' At least one cross section, constituent and time step must exist before any export.
        If Aux.XSect.Count = 0 _
            Or Aux.NumConst = 0 _
            Or Aux.DateTime.Count = 0 Then
            WarningMsg("You cannot graph any data until you enter it.")
            Exit Sub
        End If

        Dim strBMDFile As String = CreateTempFile(Path.GetFileNameWithoutExtension(Aux.Filename) & ".BMD")
        Dim strGraphFile As String = CreateTempFile(Path.GetFileNameWithoutExtension(Aux.Filename) & ".Graph")

        'Export Aux data to BMD
        ExportAuxToBMD(Aux, strBMDFile, Me)

        'Create Graph.ini file
        Dim GraphIni As clsIniFile
        Dim GraphTypeInt As Integer  'Type of graph (0=time series, 1=long profile)

        'Delete existing ini file if it already exists (new INI instance is blank to overwrite any pre-existing file)
        Select Case GraphType.Replace("&", "")
            Case "Time Series"
                GraphTypeInt = 0 'Time series
            Case "Longitudinal Profile"
                GraphTypeInt = 1 'Longitudinal profile
                ' A longitudinal profile replaces the section list so the check below passes. Its
                ' series come from the branch list instead.
                XSect = "All Branches"
        End Select

        ' Deleting the old graph file first ensures the INI holds only the keys written below.
        If My.Computer.FileSystem.FileExists(strGraphFile) Then _
            My.Computer.FileSystem.DeleteFile(strGraphFile)

        GraphIni = New clsIniFile(strGraphFile, True)

        'Set Default graph data for BMD (Not a user-defined graph)
        GraphIni.SetKeyText("Tables", "NumTables", 1, "alwayscreate")
        GraphIni.SetKeyText("Table0", "TableType", 4, "alwayscreate")
        GraphIni.SetKeyText("Table0", "DataSource", strBMDFile, "alwayscreate")

        'Add the BMD data to the graph.  To do this, we need to parse the column header name from the
        'Commalist and add the data Default is a single graph which represents either all the river constituents
        'for the selected cross section for a timeseries or all units at the selected time for a longitudinal profile.
        Dim alLPBranchList As New List(Of Integer)
        With Aux

            'For longitudinal profiles, determine the branches that need to be included
            If GraphTypeInt = 1 Then
                Dim XSectID As Integer = 0
                ' XSectID numbers cross sections consecutively across all branches, starting at 1,
                ' to match the Aux.XSect keys. If branch 0 has 3 sections, branch 1 starts at 4.
                For BranchID As Integer = 0 To Hydro.NumBranches - 1
                    For XSectIndex As Integer = 0 To Hydro.Branch(BranchID).NumXSects - 1
                        XSectID += 1
                        If .XSect.ContainsKey(XSectID) And Not alLPBranchList.Contains(BranchID) Then
                            'Record the branch and also the system index of the branch
                            alLPBranchList.Add(BranchID)
                        End If
                    Next
                Next
            End If

            If XSect <> "" And ConstName <> "" Then
                Dim arXSectName As String() = XSect.Split(",")
                Dim arConstName As String() = ConstName.Split(",")

                ' One graph is written per selected constituent.
                GraphIni.SetKeyText("Graphs", "NumGraphs", arConstName.Length, "alwayscreate")
                For GraphIndex As Integer = 0 To arConstName.Length - 1
                    'Time series plot:  Each series is a cross section
                    'Longitudinal profile:  Each series is a branch
                    'Note that cross-section and const seleted stored as commalist and
                    'thus may be parsed by either comma count for constituent number or cross section count, depending
                    'on cross section/branch either all used or not.  This is calculated above.
                    Dim NumSeries As Integer = IIf(GraphTypeInt = 0, arXSectName.Length, alLPBranchList.Count)
                    GraphIni.SetKeyText($"Graph{GraphIndex}", "NumSeries", NumSeries, "alwayscreate")
                    GraphIni.SetKeyText($"Graph{GraphIndex}", "GraphType", GraphTypeInt, "alwayscreate")
                    ' The graph time step is the gap between the first two date-times in minutes.
                    ' For example, 00:00 and 01:00 give 60. A single time step gives 0.
                    GraphIni.SetKeyText($"Graph{GraphIndex}", "TimeStep",
                                        If(.DateTime.Count > 1, .DateTime(1).Subtract(.DateTime(0)).TotalMinutes, 0), "alwayscreate")


                    For SeriesIndex As Integer = 0 To NumSeries - 1
                        Dim NewXSect As String
                        If GraphTypeInt = 0 Then
                            NewXSect = arXSectName(SeriesIndex)
                        Else
                            ' Branch indexes are 0-based, but the series label and StationID use
                            ' 1-based branch numbers.
                            NewXSect = alLPBranchList(SeriesIndex) + 1
                        End If

                        GraphIni.SetKeyText($"Graph{GraphIndex}-Series{SeriesIndex}", "Label",
                                            $"{arConstName(GraphIndex)} at {NewXSect}", "alwayscreate")

                        GraphIni.SetKeyText($"Graph{GraphIndex}-Series{SeriesIndex}",
                                            "StationID", NewXSect, "alwayscreate")

                        GraphIni.SetKeyText($"Graph{GraphIndex}-Series{SeriesIndex}",
                                            "PCode", arConstName(GraphIndex), "alwayscreate")
                    Next
                Next
            End If
        End With

        GraphIni.Save("")

        'Start graph.exe
        Dim strEXEFN As String = """" & Path.Combine(My.Application.Info.DirectoryPath, "Graph.exe") & """"
        ' With a debugger attached, a fixed local build of the graph program is used instead of
        ' the one found by name.
        If System.Diagnostics.Debugger.IsAttached Then
            strEXEFN = "c:\Projects\DORTEVAN 3.0\bin\graph.exe"
        End If

        ' The quotes keep a graph file path with spaces as a single argument. Shell returns
        ' without waiting for the graph program.
        Shell($"{strEXEFN} ""{strGraphFile}""", AppWinStyle.NormalFocus)

    End Sub

    Private Sub RunGraphNew()
        ' Choose is 1-based, so tab 1 gives dgXSect and tab 2 gives dgConst. This is only reached
        ' from tabs 1 and 2.
        Dim DGV As DataGridView = Choose(ssTabMain.SelectedIndex, dgXSect, dgConst)

        Dim GraphForm As New frmGraph

        'Add the currently selected series
        If DGV.SelectedColumns.Count = 0 Then
            'None selected; use cell that has focus
            If DGV.CurrentCell.ColumnIndex = 0 Then
                WarningMsg("You must either select the desired columns to plot by clicking on the column headers or " &
                            "activate a cell in something other than the date-time column to implicitly select it.")
                Exit Sub
            End If

            DGV.Columns(DGV.CurrentCell.ColumnIndex).Selected = True
        End If


        ' Column 0 holds the date-times. It supplies the X values and is never plotted itself.
        For ColIndex As Integer = 1 To DGV.ColumnCount - 1
            ' Hidden columns are skipped even when selected.
            If DGV.Columns(ColIndex).Selected And DGV.Columns(ColIndex).Visible Then
                GraphForm.AddSeries(DGV, 0, ColIndex)
            End If
        Next

        'Set all series to not show markers
        For Each LI As LineItem In GraphForm.Zed.GraphPane.CurveList
            ' Markers are turned off for every curve so dense series draw as plain lines.
            LI.Symbol.IsVisible = False
        Next

        GraphForm.Show(Me)
        ' Clearing the local reference leaves the shown form open, because it is owned by this
        ' form.
        GraphForm = Nothing
    End Sub

    Private Sub ssTabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ssTabMain.SelectedIndexChanged
        'Check to see selections are made for user-specifiable constituents
        If ssTabMain.SelectedIndex <> 0 AndAlso (lstXSects.Visible And lstXSects.CheckedItems.Count = 0 _
            Or lstConstituents.Visible And lstConstituents.CheckedItems.Count = 0) Then

            WarningMsg("You must select one or more cross sections and constituents first.")
            ' Setting SelectedIndex raises this event again for tab 0, which passes both checks.
            ssTabMain.SelectedIndex = 0
            Exit Sub
        End If

        ' Index 0 of cboTemperature means no wet-bulb option has been chosen.
        If ssTabMain.SelectedIndex <> 0 AndAlso cboTemperature.SelectedIndex = 0 Then
            WarningMsg("You must select a Wet Bulb Temperature option before you can enter or edit any data.")
            ssTabMain.SelectedIndex = 0
            Exit Sub
        End If

        UpdateScaleLabels()

        'Need to fill grid if this is first time single stations or const-based tab has been selected.
        'Also, reset scrollbars to force them to recalc after form resize.

        With ssTabMain.SelectedTab
            ' Tag marks a tab as already initialised. An unset Tag converts to False on the first
            ' visit. Cancelling a prompt exits before Tag is set, so the prompts return on the
            ' next visit.
            If CBool(.Tag) = False Then
                If ssTabMain.SelectedIndex <> 0 Then

                    With Aux
                        'Create an empty time series and initialize summary variables
                        If .DateTime.Count = 0 Then
                            'Prompt user for desired date-time range
                            Dim StartDateTime As String = ""
                            ' Defaults come from the loaded hydraulic file when there is one.
                            If Hydro.FileName <> "" Then _
                                StartDateTime = Hydro.StartDate.ToString("MM/dd/yyyy HH:mm")

                            Do
                                StartDateTime = InputBox("Enter the starting date-time you wish " &
                                                         "to use for the time series:", "Enter Starting Date", StartDateTime)
                                ' InputBox returns an empty string on Cancel. Cancelling and
                                ' clearing the box both end processing.
                                If StartDateTime = "" Then Exit Sub 'End processing if user cancels
                                If IsDate(StartDateTime) Then Exit Do
                                WarningMsg("Invalid date-time format was used; please try again.")
                            Loop

                            Dim EndDateTime As String
                            Do
                                If Hydro.FileName <> "" Then
                                    EndDateTime = Hydro.EndDate.ToString("MM/dd/yyyy HH:mm")
                                Else
                                    ' Without a hydraulic file, the default end is one year after
                                    ' the start.
                                    EndDateTime = CDate(StartDateTime).AddYears(1)
                                End If

                                EndDateTime = InputBox("Enter the ending date-time you wish to use " &
                                                       "for the time series:", "Enter Ending Date", EndDateTime)

                                If EndDateTime = "" Then Exit Sub 'End if user cancels
                                If IsDate(EndDateTime) Then Exit Do
                                WarningMsg("Invalid date-time format was used; please try again.")
                            Loop

                            Dim TimeStep As String
                            Do
                                If Hydro.FileName <> "" AndAlso
                                    Hydro.NumCompSteps > 0 AndAlso
                                    Hydro.CompSteps.Length > 0 Then
                                    ' Dividing by 3600 turns the computational step in seconds
                                    ' into hours. For example, 900 gives 0.25.
                                    TimeStep = Hydro.CompSteps(0).TimeStep / 3600
                                Else
                                    TimeStep = 1
                                End If

                                TimeStep = InputBox("Enter the desired time step in hours " &
                                                   "(fractional hours are allowed; e.g., 0.25 = 15 minutes):", "Enter Time Step", TimeStep)

                                If TimeStep = "" Then Exit Sub 'End if user cancels
                                If IsNumeric(TimeStep) AndAlso CDbl(TimeStep) > 0 Then Exit Do
                                WarningMsg("Invalid numeric format was used; please try again.")
                            Loop

                            ' The start date-time is always added. Steps are added until one
                            ' reaches or passes the end, so the last entry can fall after the end.
                            ' For example, start 00:00, end 02:30 and a 1-hour step give 00:00,
                            ' 01:00, 02:00 and 03:00.
                            Do
                                If .DateTime.Count = 0 Then
                                    .DateTime.Add(CType(StartDateTime, Date))
                                Else
                                    .DateTime.Add(.DateTime(.DateTime.Count - 1).AddHours(TimeStep))
                                End If

                                'Add the new data to the data structure
                                For Each XSect As KeyValuePair(Of Integer, clsXSectAux) In .XSect

                                    'Initialize values to zero
                                    For ConstID As Integer = 0 To .NumConst - 1
                                        ' One zero per constituent and cross section keeps every
                                        ' Result list the same length as DateTime.
                                        XSect.Value.Result(ConstID).Add(0)
                                    Next
                                Next
                            Loop While .DateTime(.DateTime.Count - 1) < CType(EndDateTime, Date)

                            'Update number of rows in grid
                            dgConst.RowCount = .DateTime.Count
                            dgXSect.RowCount = .DateTime.Count

                            'Pass updated fixed and variable column information to the virtual DGVs and renumber the rows
                            dgvConst.RenumberRows()
                            dgvXSect.RenumberRows()

                            .Modified = True
                        End If
                    End With
                End If

                'Not sure why I need to scroll manually, but if I don't last column doesn't display or
                'forces main form to change size.
                If ssTabMain.SelectedIndex = 1 Then
                    With dgXSect
                        .ScrollBars = ScrollBars.None
                        .ScrollBars = ScrollBars.Both
                    End With
                    With dgScaleXSect
                        .ScrollBars = ScrollBars.None
                        .ScrollBars = ScrollBars.Both
                    End With
                ElseIf ssTabMain.SelectedIndex = 2 Then
                    With dgConst
                        .ScrollBars = ScrollBars.None
                        .ScrollBars = ScrollBars.Both
                    End With
                    With dgScaleConst
                        .ScrollBars = ScrollBars.None
                        .ScrollBars = ScrollBars.Both
                    End With
                End If

                ' The grid is filled only on the first visit to a data tab.
                If ssTabMain.SelectedIndex <> 0 Then FillDataGrid(ssTabMain.SelectedIndex)

                UpdateColumnWidths()

                .Tag = True
            End If
        End With
    End Sub

    Private Sub SSTabSelected_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ssTabSelected.SelectedIndexChanged
        ' IIf evaluates both counts, and both lists exist, so this is harmless.
        lblNumChecked.Text = String.Format("({0} Checked)", IIf(ssTabSelected.SelectedIndex = 0,
                                                        lstXSects.CheckedItems.Count,
                                                        lstConstituents.CheckedItems.Count))

        btnSelectAll.Enabled = IIf(ssTabSelected.SelectedIndex = 0,
                                lstXSects.Enabled,
                                lstConstituents.Enabled)
        ' Select None and Only Selected follow the enabled state of the list on the current tab.
        btnSelectNone.Enabled = btnSelectAll.Enabled
        chkOnlySelected.Enabled = btnSelectAll.Enabled
    End Sub


    '--------------------------------------------------------------------------------------
    'Toolbar Functions (as VB shortcuts MUST link to a main window menu. If that menu is
    'invisible on the parent form (as in the MDI Child options), VB will NOT capture the
    'key or the menu click even tho the shortcut is shown in the format for the menu.
    'That is, the shortcuts will not print on the form.  Therefore, I MUST use a hidden
    'main form menu and then seaparately map the toolbar (which DO support shortcuts)
    'to the main menu event.
    '--------------------------------------------------------------------------------------
    Private Sub Toolbar_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click, ToolStripButton2.Click, ToolStripButton3.Click, ToolStripButton4.Click, ToolStripButton5.Click, ToolStripButton6.Click

        ' Buttons are matched by Name. A button whose name matches no case does nothing.
        Select Case DirectCast(sender, ToolStripItem).Name
            Case "Save"
                mnuFileSave.PerformClick()

            Case "Save As"
                mnuFileSaveAs.PerformClick()

            Case "Close"
                mnuFileClose.PerformClick()

            Case "Cut"
                mnuEditCut.PerformClick()

            Case "Copy"
                mnuEditCopy.PerformClick()

            Case "Paste"
                mnuEditPaste.PerformClick()

            Case "Help"
                mnuHelpContents.PerformClick()

        End Select
    End Sub

    Private Sub Toolbar_ItemClicked(ByVal sender As Object,
                                    ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar.ItemClicked

        ' Items are matched by position. Positions 2 and 7 have no action, so inserting or
        ' reordering toolbar items changes which menu runs.
        Select Case Toolbar.Items.IndexOf(e.ClickedItem)
            Case 0
                mnuFileSave.PerformClick()

            Case 1
                mnuFileClose.PerformClick()

            Case 3
                mnuEditUndo.PerformClick()

            Case 4
                mnuEditCut.PerformClick()

            Case 5
                mnuEditCopy.PerformClick()

            Case 6
                mnuEditPaste.PerformClick()

            Case 8
                mnuHelpContents.PerformClick()

            Case 9
                mnuHelpWhatsThis.PerformClick()

        End Select
    End Sub

    '--------------------------------------------------------------------------------------
    'TextBox routines
    '--------------------------------------------------------------------------------------
    Private Sub txt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription3.Enter,
                                                                                              txtDescription2.Enter,
                                                                                              txtDescription1.Enter,
                                                                                              txtDust.Enter,
                                                                                              txtLatitude.Enter,
                                                                                              txtLongitude.Enter,
                                                                                              txtLongitudeStd.Enter

        ' Selecting all on entry lets typing replace the whole value.
        DirectCast(sender, TextBox).SelectAll()
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription3.TextChanged,
                                                                                             txtDescription2.TextChanged,
                                                                                             txtDescription1.TextChanged,
                                                                                             txtDust.TextChanged,
                                                                                             txtLatitude.TextChanged,
                                                                                             txtLongitude.TextChanged,
                                                                                             txtLongitudeStd.TextChanged

        ' TextChanged also fires when code assigns Text, not only on user edits.
        Aux.Modified = True
    End Sub

End Class
End Namespace
