' Lets the user build and print an import specification for a DorteVan auxiliary input file, using
' four grids that share one column layout: cross-section and table assignments with
' per-constituent interpolation choices, then scale factors, conversion factors and 0/1 load
' flags. Initialize must run first: it loads the hydrodynamic HNP data if needed, resets Import,
' wraps each grid in a DGVEditor, lays out columns for the file type, calls LoadForm and leaves
' the save controls disabled. Rows are added or removed only on the cross-section grid;
' AfterContextMenu repeats the change on the other three grids, and a tab switch copies
' cross-section names and fills blank cells. Any edit sets Import.Modified and calls
' MenuEnable(True). Saving goes through FileSave, and printing calls SaveForm before it reads
' Import.
Imports WRDB.Data.clsDataConnection
Imports WRDB.Controls
Imports WRDB.Controls.frmPlot
Imports WRDB.Controls.ContextMenuEventArgs
Imports WRDB.Common.clsCommon
Imports System.Drawing.Printing
Imports WRDB.Controls.DGVEditor.operatorType
Imports WRDB.Controls.DGVEditor
Imports WRDB.Controls.DGVEditor.enumColumnTypes
Imports WRDB.Controls.clsReport

Namespace DorteVan
Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"
    '***************************************************************************
    '*  FileMenu_Print
    '***************************************************************************
    Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        Dim report As clsReport
        Dim dv As DataGridView

        ' SaveForm runs before any Import field is read below, so whatever it stores in Import is
        ' what the report prints.
        SaveForm()

        report = New clsReport(printDoc)
        report.AddTextbox("Import Specification File: " & Import.FileName, 16)
        report.AddTextbox(Now.ToString("MM/dd/yy HH:mm") & "\n", New System.Drawing.Font("Tahoma", 10), Color.Black, HorizontalAlignment.Center, clsReport.enumRepeatAllPages.None)

        ' An unbound two-column label/value grid built only for the report; the user never sees it
        ' and its rows are added in code.
        dv = New DataGridView
        With Import
            dv.AllowUserToAddRows = False
            dv.CellBorderStyle = DataGridViewCellBorderStyle.None
            dv.ColumnCount = 2
            dv.Columns(0).DefaultCellStyle.Font = New Font(dv.DefaultCellStyle.Font, FontStyle.Bold)

            report.AddDataGridView(dv, True, False, True, New Single() {3})
            dv.Rows.Add("Filename:", .FileName)
            dv.Rows.Add("Description:", .Description)
            dv.Rows.Add("Start Date:", .StartDate.ToString("MM/dd/yyyy HH:mm"))
            dv.Rows.Add("End Date:", .EndDate.ToString("MM/dd/yyyy HH:mm"))
            dv.Rows.Add("Interpolation Interval (hr):", .InterpInterval)
            ' Choose is 1-based, so InterpOption 0 prints "Stair-step" and 1 prints "Linear";
            ' Initialize sets 1, so a new specification prints "Linear". Any other value makes
            ' Choose return Nothing and the cell is blank.
            dv.Rows.Add("Interpolation Option:", Choose(.InterpOption + 1, "Stair-step", "Linear"))

            If FileType = enumFileType.MET Then

                ' The combo's SelectedIndex is shifted by one for Choose: 0 gives "Solar
                ' Radiation" and 1 gives "Cloud Cover". An index of -1, meaning nothing is
                ' selected, gives a blank cell.
                dv.Rows.Add("Cloud Cover Conversion:", Choose(cboCloudCover.SelectedIndex + 1, "Solar Radiation", "Cloud Cover"))
                dv.Rows.Add("Temperature Conversion:", Choose(cboTemperature.SelectedIndex + 1, "Wet Bulb", "Dew Point", "Rel Humidity"))

            ElseIf FileType = enumFileType.BCFH Or FileType = enumFileType.BCFQ Then

                ' This row prints for BCFQ as well as BCFH, although Initialize only shows
                ' frameBCF for BCFH.
                dv.Rows.Add("Flow/Depth Option:", Choose(cboBCFType.SelectedIndex + 1, "Flow", "Water Depth"))

            End If

            dv.Rows.Add()
            dv.Rows.Add("Import Specifications:")
            dv.Rows.Add("  Line 1: ", IIf(FileType = enumFileType.BCFH Or FileType = enumFileType.BCFQ Or FileType = enumFileType.MET, "", "Cross section and ") & "Tablename")
            dv.Rows.Add("  Line 2: ", "Interpolation options for each constituent")
            dv.Rows.Add("  Line 3: ", "Scale factors for each constituent")
            dv.Rows.Add("  Line 4: ", "Conversion factors for each constituent")
            dv.Rows.Add("  Line 5: ", "Load flags for each constituent")
            dv.Rows.Add()
            report.AddDataGridView(dv, False, False, False, Nothing)
        End With
        report.AddSpace(0.1)
        ' Unlike the two header textboxes, this one is registered with the Footer repeat option,
        ' so it is set up as a page footer rather than printed once.
        report.AddTextbox("\nImport Specification\t%d\tPage %p", New System.Drawing.Font("Tahoma", 8), Color.Black, HorizontalAlignment.Left, clsReport.enumRepeatAllPages.Footer)
        report.PrintReport(True)
    End Sub

    '***************************************************************************
    '*  mnuFileSave_Click
    '***************************************************************************
    Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        ' Passes False, so FileSave only asks for a name when Import has no file name yet.
        FileSave(False)
    End Sub

    '***************************************************************************
    '*  mnuFileSaveAs_Click
    '***************************************************************************
    Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        ' Passes True, so FileSave always shows the save dialog, even when a file name already
        ' exists.
        FileSave(True)
    End Sub

    '***************************************************************************
    '*  Initialize
    '***************************************************************************
    Function Initialize( _
    ByVal AuxFileName As String, _
    ByVal AuxFileType As enumFileType) As Boolean

        Dim NumConst As Integer
        Dim MaxColumns As Integer
        Dim FirstCell As String

        Dim i As Integer
        Dim j As Integer
        Dim col As DataGridViewColumn
        Dim dgv As WRDB.Controls.DGVEditor

        Try

            ' Stored first because the column counts, visibility, title and help text below all
            ' branch on FileType.
            FileType = AuxFileType

            If Not HNPLoaded Then
                ' If the HNP file fails to load, the form closes itself and returns False, so the
                ' caller must check the result before showing the form.
                If Not LoadHNPFile(Project.HNPFile, True) Then
                    WarningMsg("Unable to load hydrodynamic file named ""{0}"". You cannot import without specifying a valid HNP file in the project editor.", Project.HNPFile)
                    Me.Close()
                    Initialize = False
                    Exit Function
                End If
            End If

            'Move file variables
            With Import
                .Description = ""
                .FileName = ""
                .InterpInterval = 1
                ' The dates come from Hydro, so this reset has to follow the HNP load above.
                .StartDate = Hydro.StartDate
                .EndDate = Hydro.EndDate
                .InterpOption = 1
                .NumXSects = 0
                .Modified = False
            End With

            ' The grid editors are created here, so the AfterContextMenu and BeforeContextMenu
            ' handlers that name these fields only receive events after this point.
            dgvXSect = New DGVEditor(dgXSect)
            dgvScale = New DGVEditor(dgScale)
            dgvConversion = New DGVEditor(dgConversion)
            dgvLoad = New DGVEditor(dgLoad)

            Me.Text = "DorteVan Auxiliary Input File Builder (" & Proper(FileExtension(FileType)) & ")"

            'Set up columns based on file type
            If FileType = enumFileType.MET Then
                With ssTabMain
                    ' MET files disable the tab pages at index 2 and 3, since their grids are not
                    ' used for meteorological input.
                    .TabPages(2).Enabled = False
                    .TabPages(3).Enabled = False
                End With
                frameMet.Visible = True
                cboCloudCover.SelectedIndex = 0
                cboTemperature.SelectedIndex = 0
            Else
                frameMet.Visible = False
            End If

            'Number of xsect or constituent columns
            Select Case FileType
                ' NumConst is the index of the last constituent, and the loops run 0 to NumConst;
                ' LATH therefore gets 17 constituent columns. File types not listed here, such as
                ' BCFQ, leave both NumConst and MaxColumns at 0.
                Case enumFileType.LATH
                    NumConst = 16
                    MaxColumns = 20
                Case enumFileType.BCFH
                    NumConst = 16
                    MaxColumns = 2
                Case enumFileType.WIT
                    NumConst = 0
                    MaxColumns = 20
                Case enumFileType.POW
                    NumConst = 1
                    MaxColumns = 20
                Case enumFileType.MET
                    NumConst = 5
                    MaxColumns = 20
            End Select

            ' The headings are joined with "~": five fixed columns (indices 0 to 4) followed by
            ' NumConst+1 constituent names. For MET (NumConst 5) that gives 11 headings, with
            ' constituent columns at indices 5 to 10.
            FirstCell = "Cross Section~Table Filename~Station ID~Description~Configuration"
            For i = 0 To NumConst
                FirstCell = FirstCell & "~"
                If FileType = enumFileType.MET Then
                    FirstCell = FirstCell & arMeteorologicID(i)
                Else
                    FirstCell = FirstCell & arConstituentID(i)
                End If
            Next i

            'Get saved settings from the registry
            chkConfig.Checked = CBool(GetSetting("DorteVan 3.0", Me.Name, chkConfig.Name, CStr(True)))
            ' All three checkboxes default to True when the registry has no value. They must be
            ' read before the grid loop, which uses them to set the visibility of columns 2 to 4.
            chkDescription.Checked = CBool(GetSetting("DorteVan 3.0", Me.Name, chkDescription.Name, CStr(True)))
            chkStationID.Checked = CBool(GetSetting("DorteVan 3.0", Me.Name, chkStationID.Name, CStr(True)))

            ' Choose maps i = 1 to 4 onto the four editors. Giving every grid the same heading
            ' string keeps column indices aligned, which the row-copying handlers rely on.
            For i = 1 To 4
                ' dgv = grid
                dgv = Choose(i, dgvXSect, dgvScale, dgvConversion, dgvLoad)
                dgv.SetHeadings(FirstCell, True, MaxColumns, False)

                If i = 1 Then 'x-sect grid
                    Dim items As New List(Of String)
                    Dim items2 As New List(Of String)

                    ' The drop-down offers every cross-section name in the hydrodynamic model,
                    ' listed branch by branch in model order.
                    For k As Integer = 0 To Hydro.NumBranches - 1
                        For l As Integer = 0 To Hydro.Branch(k).NumXSects - 1
                            items.Add(Hydro.Branch(k).XSect(l).Name)
                        Next
                    Next

                    ' The column-4 drop-down lists the keys of dictConfiguration.
                    For Each constName As String In dictConfiguration.Keys
                        items2.Add(constName)
                    Next

                    'Cross-section column
                    dgv.SetColumnFormat(DropDown, 0, items)

                    'Tablename column
                    dgv.SetColumnFormat(Link, 1, False)

                    dgv.SetColumnFormat(DropDown, 4, items2)

                    'Set checked columns to format properly
                    For j = 1 To 3
                        ' j = 1, 2, 3 maps columns 2, 3 and 4 to chkStationID, chkDescription and
                        ' chkConfig respectively.
                        col = dgv.DataGridView.Columns(1 + j)
                        col.Visible = Choose(j, chkStationID, chkDescription, chkConfig).Checked
                        col.ValueType = GetType(String)
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Next

                    dgv.DataGridView.AllowUserToResizeColumns = True
                    ' Columns 1 to 4 size to their content so that long table names and
                    ' descriptions stay readable.
                    For j = 1 To 4
                        dgv.DataGridView.Columns(j).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                    Next
                Else 'grids 2 - 4
                    ' First column is not modifiable
                    dgv.ReadOnlyColumn(0) = True

                    'First four columns can't be seen
                    dgv.DataGridView.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    For j = 1 To 4
                        dgv.DataGridView.Columns(j).Visible = False
                    Next
                End If

                'In MET and BCFH files, we don't allow user to select the x-sect
                dgv.DataGridView.Columns(0).Visible = Not ItemIn(FileType, enumFileType.BCFH, enumFileType.MET)

                'Set the format for all other constituent columns
                For j = 5 To 5 + NumConst
                    If i = 1 Then 'grid 1 -- interpolation options
                        Dim values As New List(Of String)
                        values.Add("Ignore")
                        values.Add("Interpolate")
                        values.Add("Stair-step")
                        dgv.SetColumnFormat(DGVEditor.enumColumnTypes.DropDown, j, values)
                        dgv.DataGridView.Columns(j).ValueType = GetType(String)
                        dgv.SetColumnWidth(j, "InterpolateXXXXX")
                    ElseIf i = 4 Then 'grid 4 -- load flag
                        dgv.DataGridView.Columns(j).ValueType = GetType(Integer)
                    Else 'grid 2 and three -- scale/conversion
                        dgv.DataGridView.Columns(j).ValueType = GetType(Double)
                    End If
                Next j

                'Freeze first column (selection column)
                dgv.DataGridView.Columns(0).Frozen = True

                'Load flag column is always under a different header
                If i <> 1 Then
                    ' Only grids 2 to 4 are equalised, because grid 1's constituent columns were
                    ' already given a fixed width by SetColumnWidth.
                    dgv.AutoResizeColumnsEqual(5, 5 + NumConst, DataGridViewAutoSizeColumnMode.AllCells, "")
                End If
            Next

            ' Column 5 is the first constituent column, so its load flag cannot be edited.
            dgvLoad.ReadOnlyColumn(5) = True

            'Everything after the first column can only be 0 or 1
            For j = 5 To dgLoad.ColumnCount - 1
                dgvLoad.SetColumnValidation(j, GetType(Integer), False, 0, 1)
            Next j

            ' Only BCFH shows the flow/depth choice and resets its index to 0.
            If FileType = enumFileType.BCFH Then
                frameBCF.Visible = True
                cboBCFType.SelectedIndex = 0
            Else
                frameBCF.Visible = False
            End If

            'Load all data from Import into the form
            LoadForm()

            ssTabMain.SelectedIndex = 0
            ' Set after LoadForm, so the date pickers always start at the Hydro dates.
            dtStartDateTime.Value = Hydro.StartDate
            dtEndDateTime.Value = Hydro.EndDate
            txtInterval.Text = GetSetting("DorteVan 3.0", RegSection, "Interval", "1.0")
            ' The stored option string is compared with "Linear", which is also the default; any
            ' other stored value selects stair-step.
            optLinear.Checked = GetSetting("DorteVan 3.0", RegSection, "InterpOption", "Linear") = "Linear"
            optStairStep.Checked = Not optLinear.Checked

            Dim strHelp As String
            ' The "\n", "\t" and "\b" sequences are plain characters in a VB literal and are left
            ' for StringFormat to process.
            strHelp = "----------------------------\n" & _
                "Instructions (click to hide)\n" & _
                "----------------------------\n\n" & _
                "Use the underlying grid to specify which data to import when building the Auxiliary file.\n\n"

            ' MET and BCFH have no cross-section column, so their instructions skip the
            ' cross-section step. BCFQ gets the cross-section version.
            If ItemIn(FileType, enumFileType.MET, enumFileType.BCFH) Then
                strHelp = strHelp & _
                    "  1. Click link to select the table from which to import; will allow you to select using a file dialog or advanced WRDB table browser, depending on the last method used on the Edit menu\n" & _
                    "  2. If ""Allow selection..."" is checked, type station ID; if not, data from all are imported regardless of Station ID\n" & _
                    "  3. For each parameter, select whether data are to be ignored (set to zero) or interpolated\n" & _
                    "  4. When all tabs filled out, select File | Build File to import data and create new Auxiliary file\n"
            Else
                strHelp = strHelp & _
                    "Each row represents the assignment of imported data to a particular cross section.\n\n" & _
                    "  1. Select the cross section name to assign data to from the drop-down \n" & _
                    "  2. Click link to select the table from which to import; will allow you to select using a file dialog or advanced WRDB table browser, depending on the last method used on the Edit menu\n" & _
                    "  3. If ""Allow selection..."" is checked, type station ID; if not, all data are imported regardless of Station ID\n" & _
                    "  4. For each parameter, select whether data are to be ignored (set to zero) or interpolated\n" & _
                    "  5. When all tabs are filled out, select File | Build File to import data and create new Auxiliary file\n"

            End If

            strHelp = strHelp & _
                "\nNotes:\n" & _
                "\t\b Assign PCodes using Edit | Preferences.\n" & _
                "\t\b The first row of XLS, TXT, or CSV import files must contain field names\n" & _
                "\t\b All tables are one row per PCode and observation\n" & _
                "\t\b Right-click on the grid to perform normal editing\n" & _
                "\t\b Reuse the import specification with File | Save/Open\n" & _
                "\t\b For more information, type Shift-F1 and click on grid"

            ' Carriage returns left in the formatted text are widened to CR-LF so the multi-line
            ' text box breaks its lines.
            txtHelp.Text = StringFormat(strHelp).Replace(vbCr, vbCrLf)
            txtHelp.BringToFront()
            ' Expert mode starts with the help overlay hidden; otherwise it stays in front until
            ' clicked.
            If Project.ExpertMode Then txtHelp.Visible = False

            UpdateColumnHeadings()

            ' Setting txtInterval and the option buttons above fires the change handlers, which
            ' set Modified and enable the menus. This line and MenuEnable(False) undo that, so a
            ' fresh form starts unmodified.
            Import.Modified = False
            Call MenuEnable(False)

            Initialize = True

        Catch E As Exception
            ' On any exception the error is reported and False is returned. Unlike the HNP failure
            ' path, the form is not closed here.
            ErrorMsg("", E)
            Initialize = False
        End Try

    End Function

    '*********************************************************************************
    '*  All necessary calls to execute help - can either be online or from the CHM file
    '*********************************************************************************
    Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ShowHelp()
    End Sub

    '*********************************************************************************
    '*  Whenever a changing interpolation option is selected then the save menu option
    '*  should be selected. This is handled in the interpolation options.
    '*********************************************************************************
    Private Sub optLinear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStairStep.CheckedChanged, optLinear.CheckedChanged
        ' Both option buttons share this handler. Only the button becoming checked marks the
        ' import as modified, so each switch counts once.
        If CBool(sender.Checked) Then
            Import.Modified = True
        End If
    End Sub

    '**************************************************************************************
    '*  Each of the grid editors whenever changes are gone have special handling to
    '*  verify the information entered is rational and the save is enable. The save
    '*  button can also be called from the menu and toolbar.
    '**************************************************************************************
    Private Sub dg_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgScale.CellEndEdit, dgConversion.CellEndEdit, dgLoad.CellEndEdit
        'dg = cellEditor
        MenuEnable(True)
        Import.Modified = True
        ' The nested IIf picks the label that matches the sender: dgScale gives lblScale,
        ' dgConversion gives lblConversion, and anything else gives lblLoad. dgXSect is not in the
        ' Handles list; its edits go through CellValueChanged.
        UpdateLabel(CType(sender, DataGridView), CType(IIf(sender Is dgScale, lblScale, IIf(sender Is dgConversion, lblConversion, lblLoad)), Label))
    End Sub

    '*******************************************************************************
    '*  SSTabMain_Click
    '*******************************************************************************
    Private Sub SSTabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ssTabMain.SelectedIndexChanged
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim dgv As DataGridView

        Try

            'Make sure any changed cells are committed
            If ssTabMain.SelectedIndex <> 1 Then
                dgXSect.EndEdit()

                'If a new x-sect or constituent is added in the config table, e.g.,
                'need to make sure we add the new xsect or constituent to all the grids
                For i = 1 To 3
                    ' For each dependent grid, row j takes its name from row j of dgXSect, and
                    ' empty cells become 1 (scale, conversion) or 0 (load, i = 3). This assumes
                    ' the grids have at least as many rows as dgXSect; otherwise the exception is
                    ' caught below and reported.
                    dgv = CType(Choose(i, dgScale, dgConversion, dgLoad), DataGridView)

                    For j = 0 To dgXSect.RowCount - 1
                        dgv.Item(0, j).Value = dgXSect.Item(0, j).Value
                        For k = 1 To dgv.ColumnCount - 1
                            If IsDBNull(dgv.Item(k, j).Value) Then
                                dgv.Item(k, j).Value = IIf(i = 3, 0, 1)
                            End If
                        Next k
                    Next j

                    dgv = Nothing
                Next i
            End If

            'Set up menu enable/disable
            Dim Browse As Boolean = ssTabMain.SelectedIndex = 1

            mnuEditBrowseFile.Enabled = Browse
            mnuEditBrowseTable.Enabled = Browse
            mnuEditView.Enabled = Browse
            mnuEditConfig.Enabled = Browse

            tbBrowseFile.Enabled = Browse
            tbBrowseTable.Enabled = Browse
            tbViewTable.Enabled = Browse

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    '***************************************************************************************
    '*  If you have adjusted the contents of the Cross Section Grid then the
    '*  appropriate actions are taken on the other grids.
    '***************************************************************************************
    Private Sub dgvXSect_AfterContextMenu(ByVal sender As Object, ByVal e As WRDB.Controls.ContextMenuEventArgs) Handles dgvXSect.AfterContextMenu
        Select Case e.ContextMenuType

            ' A paste keeps the Tag of a pasted table-link cell (column 1) in ClipboardTag and
            ' clears it for other columns. The Exit Sub means other grids are not touched.
            Case ContextMenuTypeEnum.PasteCell, ContextMenuTypeEnum.PasteSelection

                If dgXSect.SelectedCells(0).ColumnIndex = 1 Then
                    ClipboardTag = dgXSect.SelectedCells(0).Tag
                Else
                    ClipboardTag = Nothing
                End If

                Exit Sub

            ' Puts the saved Tag back on the selected column-1 cell. No rows are mirrored to the
            ' other grids in this case.
            Case ContextMenuTypeEnum.PasteRowsBefore

                If dgXSect.SelectedCells(0).ColumnIndex = 1 Then
                    dgXSect.SelectedCells(0).Tag = ClipboardTag
                End If

            Case ContextMenuTypeEnum.InsertRowBefore, ContextMenuTypeEnum.AppendRow

                'Insert into the other grids.
                For row As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
                    dgScale.Rows.Insert(row, 1)
                    dgConversion.Rows.Insert(row, 1)
                    dgLoad.Rows.Insert(row, 1)

                    For column As Integer = 0 To dgXSect.ColumnCount - 1
                        'set defaults for new cross sections
                        Select Case column
                            Case 0, 2, 3
                                dgXSect.Item(column, row).Value = ""
                            Case 1
                                dgXSect.Item(column, row).Value = "Click to Select..."
                            Case 4
                                dgXSect.Item(column, row).Value = "Default"
                            Case Else
                                If row = 0 Then
                                    dgXSect.Item(column, row).Value = "Interpolate"
                                Else
                                    dgXSect.Item(column, row).Value = dgXSect.Item(column, row - 1).Value
                                End If
                        End Select
                        ' Every column index of dgXSect is filled in the other grids too,
                        ' including column 0, which a later tab switch overwrites with the
                        ' cross-section name. This relies on all four grids having the same column
                        ' count.
                        dgScale.Item(column, row).Value = 1
                        dgConversion.Item(column, row).Value = 1
                        dgLoad.Item(column, row).Value = 0
                    Next column
                Next row

                'Renumber
                dgvScale.RenumberRows()
                dgvConversion.RenumberRows()
                dgvLoad.RenumberRows()

            Case ContextMenuTypeEnum.DeleteRow

                ' Each pass removes at e.RowIndex rather than at row, because each removal shifts
                ' the rows below it up. With RowIndex 2 and RowCount 3, the original rows 2, 3 and
                ' 4 are removed.
                For row As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
                    dgScale.Rows.RemoveAt(e.RowIndex)
                    dgConversion.Rows.RemoveAt(e.RowIndex)
                    dgLoad.Rows.RemoveAt(e.RowIndex)
                Next

                'Renumber
                dgvScale.RenumberRows()
                dgvConversion.RenumberRows()
                dgvLoad.RenumberRows()

            Case ContextMenuTypeEnum.DeleteSelection

                ' Every row of the three dependent grids is cleared, whichever cells were selected
                ' in dgXSect.
                dgScale.Rows.Clear()
                dgConversion.Rows.Clear()
                dgLoad.Rows.Clear()

                'Do NOT renumber rows
        End Select
    End Sub

    '***************************************************************************************
    '*  dgv_BeforeContextMenu
    '***************************************************************************************
    Private Sub dgv_BeforeContextMenu(ByVal sender As Object, ByVal e As WRDB.Controls.ContextMenuEventArgs) Handles dgvScale.BeforeContextMenu, dgvConversion.BeforeContextMenu, dgvLoad.BeforeContextMenu
        Select Case e.ContextMenuType
            ' Adding or removing rows on the scale, conversion and load grids is cancelled, so
            ' their rows change only through the mirroring in dgvXSect_AfterContextMenu.
            Case ContextMenuTypeEnum.InsertRowBefore, ContextMenuTypeEnum.AppendRow, ContextMenuTypeEnum.DeleteRow, ContextMenuTypeEnum.DeleteSelection
                WarningMsg("You must perform these operations only on the Import Specs tab.")
                e.Cancel = True
        End Select
    End Sub

    '*******************************************************************************
    '*  dgXSect_CellContentClick
    '*******************************************************************************
    Private Sub dgXSect_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgXSect.CellContentClick
        'Default to table browser, but launch last-used open method
        If e.ColumnIndex = 1 Then
            ' A click on the table-link column opens whichever browse method was last used, as
            ' stored under "General"/"LastOpenType". It falls back to the table browser when the
            ' value is anything other than "File".
            If GetSetting("DorteVan 3.0", "General", "LastOpenType", "Table") = "File" Then
                mnuEditBrowseFile.PerformClick()
            Else
                mnuEditBrowseTable.PerformClick()
            End If
        End If
    End Sub

    '***************************************************************************************
    '*  You have entered data into the cross section grid which has initiated the checking
    '*  need to assure that you can make the save process. And you have put values that
    '*  you can see in the adjustment columns.
    '***************************************************************************************
    Private Sub dgXSect_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgXSect.CellValueChanged
        ' Header-row changes (RowIndex -1) are ignored.
        If e.RowIndex < 0 Then Exit Sub

        MenuEnable(True)
        Import.Modified = True

        With dgXSect
            ' This assignment raises CellValueChanged again for column 1. The nested call sees the
            ' placeholder text and carries on normally.
            If IsDBNull(.Item(1, e.RowIndex).Value) Then .Item(1, e.RowIndex).Value = "Click to Select..."

            ' Defaults are filled in only once the row has a non-empty table cell. Blank
            ' constituent choices copy the row above, and the first row uses "Interpolate".
            If TestNull(.Item(1, e.RowIndex).Value, "") <> "" Then
                'Set default values
                For col As Integer = 5 To .ColumnCount - 1
                    If String.IsNullOrEmpty(.Item(col, e.RowIndex).Value) Then
                        If e.RowIndex = 0 Then
                            .Item(col, e.RowIndex).Value = "Interpolate"
                        Else
                            .Item(col, e.RowIndex).Value = .Item(col, e.RowIndex - 1).Value
                        End If
                    End If
                Next

                ' Loops over dgScale's column count for all three grids, which assumes equal
                ' widths. The row-count guards skip grids that do not yet have this row, for
                ' example before an insert has been mirrored.
                For col As Integer = 1 To dgScale.ColumnCount - 1
                    If e.RowIndex <= dgScale.RowCount - 1 AndAlso String.IsNullOrEmpty(dgScale.Item(col, e.RowIndex).Value) Then dgScale.Item(col, e.RowIndex).Value = 1.0
                    If e.RowIndex <= dgConversion.RowCount - 1 AndAlso String.IsNullOrEmpty(dgConversion.Item(col, e.RowIndex).Value) Then dgConversion.Item(col, e.RowIndex).Value = 1.0
                    If e.RowIndex <= dgLoad.RowCount - 1 AndAlso String.IsNullOrEmpty(dgLoad.Item(col, e.RowIndex).Value) Then dgLoad.Item(col, e.RowIndex).Value = 0
                Next
            End If
        End With
    End Sub

    '***************************************************************************************
    '*  dg Click
    '***************************************************************************************
    Private Sub dg_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles txtHelp.Click, dgXSect.Click
        txtHelp.Visible = False
    End Sub

#End Region 'Event Handlers

#Region "Form Handlers"
    '***************************************************************************************
    '*  FileSave
    '***************************************************************************************
    Private Function FileSave( _
    Optional ByRef SaveAs As Boolean = False) As Boolean

        With Import
            If SaveAs Or .FileName = "" Then
                ' With no file name yet, the dialog starts from the project file name. An
                ' extension EXT gives the filter pattern *.impext.
                Dim t As String = SaveFileName( _
                    IIf(.FileName = "", Project.FileName, .FileName), _
                    Proper(FileExtension(FileType)) & " import files (*.imp" & FileExtension(FileType).ToLower & ")|" & "*.imp" & FileExtension(FileType).ToLower & "|" & "All files (*.*)|*.*|", Nothing, "Save As", enumFileVersion.Version_2_1_3)
                ' A cancelled dialog returns an empty string, so the method returns False and
                ' Import.FileName keeps its old value.
                If t = "" Then FileSave = False : Exit Function
                .FileName = t
                Me.Text = "DorteVan Auxiliary Input File Builder (" & Proper(FileExtension(FileType)) & ") - " & .FileName
            End If

            ' SaveForm runs before SaveIMPFile so the file is written from whatever SaveForm has
            ' placed in Import.
            SaveForm()

            ' The return value reports whether SaveIMPFile succeeded; Modified is not changed
            ' here.
            If Not SaveIMPFile(.FileName) Then
                FileSave = False
            Else
                FileSave = True
            End If
        End With

    End Function

#End Region 'Form Handlers

    ''' <summary>
    ''' Both the description and the interval text boxes mark the specification as modified and
    ''' enable saving.
    ''' </summary>
    Private Sub txtDescription_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDescription.TextChanged, txtInterval.TextChanged
        MenuEnable(True)
        Import.Modified = True
    End Sub

    ''' <summary>
    ''' Turns the save, import, run and build controls on or off together. Edits call it with True,
    ''' and Initialize calls it with False once setup is complete.
    ''' </summary>
    Private Sub MenuEnable(ByRef Enable As Boolean)
        mnuFileSave.Enabled = Enable
        mnuFileSaveAs.Enabled = Enable
        mnuFileImport.Enabled = Enable
        tbSave.Enabled = Enable
        tbRun.Enabled = Enable
        btnBuild.Enabled = Enable
    End Sub

End Class
End Namespace
