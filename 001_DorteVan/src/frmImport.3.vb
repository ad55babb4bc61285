' Saves and edits an import specification for the Import form, and handles its grid, menu and
' closing events. SaveIMPFile writes the shared Import object to a tab-delimited text file after
' renaming any existing file to a backup. The grid handlers place table objects in the Tag of
' column 1 of the cross-section grid, set configuration files in column 4, and reset the factor
' grids. Edits set Import.Modified. Saving, New and Open clear it, and New, Open and FormClosing
' check it to ask whether to save. Open works out FileType from the chosen file's extension, then
' calls LoadIMPFile and LoadForm.
Option Strict Off
Option Explicit On

Imports System.IO
Imports WRDB

Namespace DorteVan
Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True on success and False after reporting any exception. The caller's path becomes
    ''' the form's FileName before anything is written.
    ''' </summary>
    Private Function SaveIMPFile(ByRef IMPFile As String) As Boolean

        Try

            ' DoEvents lets the wait cursor show before the work begins, and the Finally block
            ' turns it off on both the success and the failure path.
            Application.UseWaitCursor = True : Application.DoEvents()

            ' The backup keeps the same folder and base name, and its extension is "." plus
            ' FileExtension(FileType) plus "bak". For an extension X the backup is name.Xbak.
            Dim BakFile As String = Path.ChangeExtension(IMPFile, "." & FileExtension(FileType) & "bak")
            ' Any old backup is deleted first so the rename below has a free target name.
            ' RenameFile takes a bare name, so only GetFileName of the backup is passed.
            If My.Computer.FileSystem.FileExists(BakFile) Then My.Computer.FileSystem.DeleteFile(BakFile)
            If My.Computer.FileSystem.FileExists(IMPFile) Then My.Computer.FileSystem.RenameFile(IMPFile, Path.GetFileName(BakFile))

            FileName = IMPFile

            With Import
                ' Passing False makes the writer overwrite the file instead of appending to it.
                Dim SW As New StreamWriter(FileName, False)
                ' The first line holds the current file version, which LoadIMPFile recognises.
                SW.WriteLine(String.Format("DorteVan Version: {0}", VersionText(enumFileVersion.Version_2_1_3)))
                ' VB has no string escapes, so "\n" and "\t" are literal text in the format string
                ' and are replaced with CRLF and Tab after formatting. In the description, CR
                ' becomes "; " and LF is removed, so the description stays on one line. The next
                ' two lines hold the start and end dates as MM/dd/yy HH:mm, and the last line
                ' holds the interval and the option separated by a tab.
                SW.WriteLine(String.Format("{0}\n{1:MM/dd/yy HH:mm}\n{2:MM/dd/yy HH:mm}\n{3}\t{4}" _
                                , (.Description.Replace(vbCr, "; ").Replace(vbLf, "")) _
                                , .StartDate, .EndDate, .InterpInterval, .InterpOption) _
                                .Replace("\n", vbCrLf).Replace("\t", vbTab))
                ' The count comes before the per-section blocks, so it tells how many blocks
                ' follow.
                SW.WriteLine(.NumXSects)
                For x As Integer = 0 To .NumXSects - 1
                    With .XSect(x)
                        SW.WriteLine(.Name)
                        ' Each section has one source line, and its form depends on the table
                        ' type. It is empty when there is no table. File tables give the original
                        ' DB name if converted, or else DataSource joined directly to TableFile.
                        ' Script tables give the source and the name separated by a tab. WISKI,
                        ' Access and Paradox tables give a WRDB6, WRDB5 or WRDB4 tag, then the
                        ' project and the table name. Memory tables give only DataSource.
                        If .WRDBTable Is Nothing Then
                            SW.WriteLine("")
                        ElseIf .WRDBTable.TableType = WRDB.Graph.clsTable.enumTableType.wrdbFile Then  'File Table
                            If .WRDBTable.IsConvertedDB Then
                                SW.WriteLine(.WRDBTable.OriginalDBName)
                            Else
                                SW.WriteLine(.WRDBTable.DataSource & .WRDBTable.TableFile)
                            End If
                        ElseIf .WRDBTable.TableType = WRDB.Graph.clsTable.enumTableType.wrdbScript Then  'Script Table
                            SW.WriteLine(.WRDBTable.DataSource & vbTab & .WRDBTable.TableName)
                        ElseIf .WRDBTable.TableType = WRDB.Graph.clsTable.enumTableType.wrdbWISKI Then
                            SW.WriteLine("WRDB6" & vbTab & .WRDBTable.ProjectName & vbTab & .WRDBTable.TableName)
                        ElseIf .WRDBTable.TableType = WRDB.Graph.clsTable.enumTableType.wrdAccess Then
                            SW.WriteLine("WRDB5" & vbTab & .WRDBTable.ProjectName & vbTab & .WRDBTable.TableName)
                        ElseIf .WRDBTable.TableType = WRDB.Graph.clsTable.enumTableType.wrdParadox Then
                            SW.WriteLine("WRDB4" & vbTab & .WRDBTable.ProjectName & vbTab & .WRDBTable.TableName)
                        ElseIf .WRDBTable.TableType = WRDB.Graph.clsTable.enumTableType.wrdMemoryTable Then
                            SW.WriteLine(.WRDBTable.DataSource)
                        Else
                            ' An unrecognised table type only reports an error here, and no source
                            ' line is written for that section.
                            ErrorMsg("Invalid table type in SaveIMPFile", Nothing)
                        End If

                        ' One tab-separated line per section holds the station ID, the description
                        ' and the configuration name.
                        SW.WriteLine(StringFormat("{0}\t{1}\t{2}", .StationID, .Description, .ConfigName))
                        ' Each of the four arrays is written as 17 values, indices 0 to 16,
                        ' separated by tabs. A CRLF follows index 16, so each array takes exactly
                        ' one line.
                        For y As Integer = 0 To 16
                            SW.Write(.Interp(y) & IIf(y = 16, vbCrLf, vbTab))
                        Next
                        For y As Integer = 0 To 16
                            SW.Write(.ScaleFactors(y) & IIf(y = 16, vbCrLf, vbTab))
                        Next
                        For y As Integer = 0 To 16
                            SW.Write(.ConvFactors(y) & IIf(y = 16, vbCrLf, vbTab))
                        Next
                        For y As Integer = 0 To 16
                            SW.Write(.LoadFlags(y) & IIf(y = 16, vbCrLf, vbTab))
                        Next
                    End With
                Next
                ' Only MET and BCFH files get trailing lines, and these hold combo-box
                ' SelectedIndex values rather than text. MET writes the cloud cover and
                ' temperature indexes on one tab-separated line.
                If FileType = enumFileType.MET Then
                    SW.WriteLine(StringFormat("{0}\t{1}", cboCloudCover.SelectedIndex, cboTemperature.SelectedIndex))
                End If
                If FileType = enumFileType.BCFH Then SW.WriteLine(cboBCFType.SelectedIndex)
                .Modified = False
                SW.Close() : SW.Dispose()
            End With

            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            Application.UseWaitCursor = False
        End Try

    End Function

    ''' <summary>
    ''' The Build button uses the Import menu item's handler, so both run DoImport the same way.
    ''' </summary>
    Private Sub btnBuild_Click(sender As Object, e As EventArgs) Handles btnBuild.Click
        mnuFileImport.PerformClick()
    End Sub

    ''' <summary>
    ''' One handler serves the three reset buttons, and sender chooses the grid. Rows with a blank
    ''' first column are skipped and column 0 is never changed. Every other cell becomes "0" for the
    ''' load grid and "1" for the scale and conversion grids.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnResetScale.Click, btnResetConv.Click, btnResetLoad.Click
        Dim DG As DataGridView = IIf(sender Is btnResetConv, dgConversion, IIf(sender Is btnResetScale, dgScale, dgLoad))
        With DG
            For X As Integer = 0 To .RowCount - 1
                If .Item(0, X).Value <> "" Then
                    For Y As Integer = 1 To .ColumnCount - 1
                        If sender Is btnResetLoad Then
                            .Item(Y, X).Value = "0"
                        Else
                            .Item(Y, X).Value = "1"
                        End If
                    Next
                End If
            Next
        End With
        ' Only the conversion button updates lblConversion. The scale and load buttons both update
        ' lblScale.
        UpdateLabel(DG, IIf(sender Is btnResetConv, lblConversion, lblScale))
    End Sub


    Private Sub btnViewTable_Click(sender As Object, e As EventArgs)
        Dim TableFile As String
        With Me.dgXSect
            ' Column 1 of the current row holds the table's display text, which can be a
            ' placeholder rather than a path, hence the trim and existence checks.
            TableFile = .Item(1, .CurrentCellAddress.Y).Value
        End With
        If TableFile.Trim = "" Or Not My.Computer.FileSystem.FileExists(TableFile.Trim) Then Exit Sub

    End Sub

    Private Sub chkStationID_CheckStateChanged(sender As Object, e As EventArgs) Handles chkStationID.CheckedChanged
        ' Returns early while the grid has no columns, so toggling the box then neither indexes a
        ' missing column nor marks the specification modified.
        If Me.dgXSect.ColumnCount = 0 Then Exit Sub
        ' Column 2 of the cross-section grid is the station ID column. The checkbox state is saved
        ' in FormClosed.
        Me.dgXSect.Columns.Item(2).Visible = chkStationID.Checked
        Import.Modified = True
    End Sub

    Private Sub chkDescription_CheckStateChanged(sender As Object, e As EventArgs) Handles chkDescription.CheckedChanged
        If Me.dgXSect.ColumnCount = 0 Then Exit Sub
        ' Column 3 is the description column.
        Me.dgXSect.Columns.Item(3).Visible = chkDescription.Checked
        Import.Modified = True
    End Sub

    Private Sub chkConfig_CheckStateChanged(sender As Object, e As EventArgs) Handles chkConfig.CheckedChanged
        If Me.dgXSect.ColumnCount = 0 Then Exit Sub
        ' Column 4 is the configuration column, which the configuration and preferences handlers
        ' also fill.
        Me.dgXSect.Columns.Item(4).Visible = chkConfig.Checked
        Import.Modified = True
    End Sub

    ''' <summary>
    ''' Both date pickers share this handler. Any change enables the menus and marks the
    ''' specification as needing a save.
    ''' </summary>
    Private Sub dtEndDateTime_Change(sender As Object, e As EventArgs) Handles dtEndDateTime.ValueChanged, dtStartDateTime.ValueChanged
        MenuEnable(True)
        Import.Modified = True
    End Sub

    Private Sub frmImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is cancelled if any of the three grids cannot commit its pending edit. The save
        ' prompt below still runs, because this branch does not exit.
        If Not Me.dgXSect.EndEdit OrElse Not Me.dgScale.EndEdit OrElse Not Me.dgConversion.EndEdit Then
            e.Cancel = True
        End If

        ' Cancel keeps the form open. Yes saves, and the form stays open if FileSave returns
        ' False. No closes without saving.
        If Import.Modified Then
            Dim Saved As Windows.Forms.DialogResult = MessageBox.Show("Save changes to Import specification file?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            If Saved = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True : Exit Sub
            ElseIf Saved = Windows.Forms.DialogResult.Yes Then
                e.Cancel = Not FileSave(False)
            End If
        End If

    End Sub

    Private Sub frmImport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The visibility checkboxes and the window position are stored under the "DorteVan 3.0"
        ' key, with the form name as section and each control's name as key, so they can be
        ' restored later.
        SaveSetting("DorteVan 3.0", Me.Name, Me.chkConfig.Name, chkConfig.Checked)
        SaveSetting("DorteVan 3.0", Me.Name, Me.chkDescription.Name, chkDescription.Checked)
        SaveSetting("DorteVan 3.0", Me.Name, Me.chkStationID.Name, chkStationID.Checked)
        SaveWindowPos("DorteVan 3.0", Me)
    End Sub

    ''' <summary>
    ''' Two menu items share this handler. Browse File opens a file dialog, and Browse Table opens
    ''' the WRDB table-selection dialog. A table already in the row's column 1 Tag supplies the
    ''' starting file name and folder.
    ''' </summary>
    Private Sub mnuEditBrowseFile_Click(sender As Object, e As EventArgs) Handles mnuEditBrowseTable.Click, mnuEditBrowseFile.Click
        Try
            If dgXSect.CurrentRow Is Nothing Then
                WarningMsg("Select any cell in the row for which you wish to specify a table before continuing.")
                Exit Sub
            End If

            Dim sFileName As String = ""
            Dim sDir As String = Path.GetDirectoryName(Project.FileName)
            Dim Table As WRDB.Graph.clsTable = CType(dgXSect.CurrentRow.Cells(1).Tag, WRDB.Graph.clsTable)
            If Not Table Is Nothing Then
                sFileName = Table.TableFile
                sDir = Table.DataSource
            End If

#Region " Select Table "
            If sender Is mnuEditBrowseFile Then
                Dim iTableDir As String = GetSetting("DorteVan 3.0", "Import", "TableDir", sDir)
                If iTableDir <> "" Then iTableDir = sDir
                sFileName = OpenFileName(iTableDir, "All Import Files|*.db;*.dbf;*.txt;*.csv;*.out|Paradox (WRDB) Table (*.db)|*.db|dBase Table (*.dbf)|*.dbf|Tab-delimited Text (*.txt)|*.txt|Comma-delimited Text (*.csv)|*.csv|LSPC Output Files (*.out)|*.out|All Files (*.*)|*.*", sFileName, "Select Table to Import From (or click Cancel to remove)", False)
                ' Cancelling the file dialog removes the row's table: the cell shows the
                ' placeholder, and its Tag and tooltip are cleared.
                If sFileName = "" Then
                    With dgXSect.CurrentRow.Cells(1)
                        .Value = "Click to Select..." : .Tag = Nothing : .ToolTipText = ""
                    End With
                    Exit Sub
                End If
                SaveSetting("DorteVan 3.0", "Import", "TableDir", Path.GetDirectoryName(sFileName))

                ' Rows 0 through the current row are searched for an existing table in the column
                ' 2 Tag whose TableFile matches, ignoring case. The first match is reused instead
                ' of building a new table.
                For x As Integer = 0 To dgXSect.CurrentCell.RowIndex
                    Dim TableX As WRDB.Graph.clsTable = TryCast(dgXSect(2, x).Tag, WRDB.Graph.clsTable)
                    If Not TableX Is Nothing AndAlso String.Equals(sFileName, TableX.TableFile, StringComparison.CurrentCultureIgnoreCase) Then
                        Table = TableX
                        Exit For
                    End If
                Next
                If Table Is Nothing Then
                    Table = New WRDB.Graph.clsTable(Project.FileName, False)
                    ' The .out, .wdm, .ts and .hbn extensions are built with CreateWRDBDataTable
                    ' from the full path. Any other file is built with CreateDatabaseFileTable
                    ' from its folder and file name taken separately. The filter offers only .out
                    ' of these, but "All Files" lets the others be chosen.
                    If String.Equals(Path.GetExtension(sFileName), ".out", StringComparison.OrdinalIgnoreCase) _
                        Or String.Equals(Path.GetExtension(sFileName), ".wdm", StringComparison.OrdinalIgnoreCase) _
                        Or String.Equals(Path.GetExtension(sFileName), ".ts", StringComparison.OrdinalIgnoreCase) _
                        Or String.Equals(Path.GetExtension(sFileName), ".hbn", StringComparison.OrdinalIgnoreCase) Then
                        Table.CreateWRDBDataTable(sFileName, "")
                    Else
                        Table.CreateDatabaseFileTable(Path.GetDirectoryName(sFileName), Path.GetFileName(sFileName), "")
                    End If
                End If

            Else
                Dim DBName As String = ""
                ' The auxiliary file's name is passed only when Aux exists, and otherwise an empty
                ' string is passed. On OK the first selected table is taken. On cancel, Table
                ' keeps whatever the row already held, and the row is written again with it.
                If Not Aux Is Nothing Then DBName = Aux.FileName
                Dim frmSelectTable As New WRDB.Graph.frmSelectTable(DBName, Project.ExpertMode)

                If frmSelectTable.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Table = frmSelectTable.SelectedTables(0)
                End If
                frmSelectTable.Dispose()
                If Table Is Nothing Then Exit Sub
                frmSelectTable = Nothing
            End If
#End Region

            '---now make sure a table exists for this tablefile, as opposed to creating a new table for an existing tablefile
            For x As Integer = 0 To dgXSect.CurrentCell.RowIndex
                Dim TableX As WRDB.Graph.clsTable = TryCast(dgXSect(2, x).Tag, WRDB.Graph.clsTable)
                If Not TableX Is Nothing AndAlso String.Equals(Table.TableFile, TableX.TableFile, StringComparison.CurrentCultureIgnoreCase) Then
                    Table = TableX
                    Exit For
                End If
            Next

            ' The table's ToString becomes the cell text. An empty result leaves the row
            ' unchanged.
            sFileName = Table.ToString
            If sFileName = "" Then Exit Sub
            ' For memory tables the station ID column is turned on, and column 2 of the current
            ' row becomes a list of the sorted station IDs. The default is the dataset file's base
            ' name for dataset files, and otherwise the first ID, which needs at least one station
            ' ID to exist.
            If Table.TableType = WRDB.Graph.clsTable.enumTableType.wrdMemoryTable Then
                chkStationID.Checked = True
                Table.dsData.StationIDs().Sort()
                Me.dgvXSect.SetCellFormatList(2, dgXSect.CurrentCellAddress.Y, Table.dsData.StationIDs(), "", False)
                If Table.dsData.DataType = WRDB.Data.clsData.enumDataType.wrdDatasetFile Then
                    dgXSect.CurrentRow.Cells(2).Value = Path.GetFileNameWithoutExtension(Table.DataSource)
                Else
                    dgXSect.CurrentRow.Cells(2).Value = Table.dsData.StationIDs()(0)
                End If
            End If
            dgXSect.CurrentRow.Cells(1).Value = sFileName
            ' The Tag holds the table object itself, and the View handler reads it from there.
            ' File tables show their full path as the tooltip.
            dgXSect.CurrentRow.Cells(1).Tag = Table
            dgXSect.CurrentRow.Cells(1).ToolTipText = IIf(Table.TableType = WRDB.Graph.clsTable.enumTableType.wrdbFile, Table.DataSource & Table.TableFile, Table.ToString)
            ' Records which browse command was used last, as "File" or "Table".
            SaveSetting("DorteVan 3.0", "General", "LastOpenType", IIf(sender Is mnuEditBrowseFile, "File", "Table"))

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Picks a configuration file for column 4 of the current row. The dialog starts in the folder
    ''' of the current value if that file exists, and otherwise in the project's folder. Because
    ''' sDir is then never empty, the stored ConfigDir is replaced by it.
    ''' </summary>
    Private Sub mnuEditConfig_Click(sender As Object, e As EventArgs) Handles mnuEditConfig.Click
        Try
            If dgXSect.CurrentRow Is Nothing Then
                WarningMsg("Select any cell in the row for which you wish to specify a configuration file before continuing.")
                Exit Sub
            End If

            Dim sFileName As String = dgXSect.CurrentRow.Cells(4).Value
            Dim sDir As String = ""
            If Not My.Computer.FileSystem.FileExists(sFileName) Then
                sDir = Path.GetDirectoryName(Project.FileName)
            Else
                sDir = Path.GetDirectoryName(sFileName)
            End If

            Dim sConfigFile As String = GetSetting("DorteVan 3.0", "Import", "ConfigDir", sDir)
            If sDir <> "" Then sConfigFile = sDir
            Dim ConfigFile As String = OpenFileName(sConfigFile, arFileFilter(14), sFileName, "Select Configuration File (or click Cancel to use defaults)", False)
            ' Cancel returns the cell to the placeholder text. A chosen file sets the cell text
            ' and tooltip and becomes the remembered ConfigDir.
            If ConfigFile = "" Then
                sFileName = ""
                With dgXSect.CurrentRow.Cells(4)
                    .Value = "Click to Select..." : .ToolTipText = ""
                End With
            Else
                sFileName = ConfigFile
                SaveSetting("DorteVan 3.0", "Import", "ConfigDir", Path.GetDirectoryName(sFileName))
                With dgXSect.CurrentRow.Cells(4)
                    .Value = sFileName
                    .ToolTipText = sFileName
                End With
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Public Sub mnuEditCopy_Click(sender As Object, e As EventArgs) Handles mnuEditCopy.Click
        ' The edit commands send the clipboard keystrokes to whatever control has focus instead of
        ' working on the grids directly.
        SendKeys.Send("^C")
    End Sub

    Public Sub mnuEditCut_Click(sender As Object, e As EventArgs) Handles mnuEditCut.Click
        SendKeys.Send("^X")
    End Sub

    Public Sub mnuEditPaste_Click(sender As Object, e As EventArgs) Handles mnuEditPaste.Click
        SendKeys.Send("^V")
    End Sub

    ''' <summary>
    ''' After Preferences returns OK, column 4 is rebuilt as a drop-down list of the
    ''' dictConfiguration keys.
    ''' </summary>
    Public Sub mnuEditPreferences_Click(sender As Object, e As EventArgs) Handles mnuEditPreferences.Click
        Dim PreferenceDialog As New frmPreferences
        If PreferenceDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim arSpecConds As New List(Of String)
            For Each SpecCond As String In dictConfiguration.Keys
                arSpecConds.Add(SpecCond)
            Next

            With dgXSect
                ' Any pending edit is committed and every row's column 4 value is captured before
                ' SetColumnFormat changes the column. Afterwards, only values that are still keys
                ' are written back.
                .EndEdit()
                Dim arConfig(.RowCount - 1) As String
                For X As Integer = 0 To .RowCount - 1
                    arConfig(X) = .Item(4, X).Value
                Next
                dgvXSect.SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.wrdStringList, 4, arSpecConds)
                For X As Integer = 0 To .RowCount - 1
                    If arSpecConds.Contains(arConfig(X)) Then .Item(4, X).Value = arConfig(X)
                Next
            End With
        End If
        PreferenceDialog.Dispose() : PreferenceDialog = Nothing

    End Sub

    ''' <summary>
    ''' Opens a modeless viewer for the current row's table. Nothing happens unless the row has a
    ''' table in its Tag and non-blank text.
    ''' </summary>
    Public Sub mnuEditView_Click(sender As Object, e As EventArgs) Handles mnuEditView.Click
        Try
            Me.dgXSect.EndEdit()
            If dgXSect.CurrentRow Is Nothing OrElse dgXSect.CurrentRow.Cells(1).Tag Is Nothing Then Exit Sub
            If CStr(dgXSect.CurrentRow.Cells(1).Value).Trim = "" Then Exit Sub

            Dim Table As WRDB.Graph.clsTable = dgXSect.CurrentRow.Cells(1).Tag
            Dim StationID As String = dgXSect.CurrentRow.Cells(2).Value
            ' For a memory table with a station ID in column 2, that ID is set as the dataset's
            ' active station before the table is passed to the viewer.
            If Table.TableType = WRDB.Graph.clsTable.enumTableType.wrdMemoryTable AndAlso Not String.IsNullOrEmpty(StationID) Then
                Table.dsData.ActiveStationID = StationID
            End If

            Dim TableDialog As New frmTable
            TableDialog.SetTable(dgXSect.CurrentRow.Cells(1).Tag)
            TableDialog.Show(Me)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Public Sub mnuFileClose_Click(sender As Object, e As EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Public Sub mnuFileImport_Click(sender As Object, e As EventArgs) Handles mnuFileImport.Click
        DoImport()
    End Sub

    ''' <summary>
    ''' The result of FileSave is not checked here, so the reset goes ahead whether or not the save
    ''' succeeded.
    ''' </summary>
    Public Sub mnuFileNew_Click(sender As Object, e As EventArgs) Handles mnuFileNew.Click
        If Import.Modified Then
            Dim Saved As Windows.Forms.DialogResult = MessageBox.Show("Save changes to Import Specification?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            If Saved = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf Saved = Windows.Forms.DialogResult.Yes Then
                FileSave(False)
            End If
        End If

        '---reset tx specification to default
        With Import
            ' The defaults are an empty description and file name, interval 1, option 1, dates
            ' copied from Hydro and no cross sections. LoadForm then redraws the form and the
            ' menus are disabled.
            .Description = ""
            .FileName = ""
            .InterpInterval = 1
            .StartDate = Hydro.StartDate
            .EndDate = Hydro.EndDate
            .InterpOption = 1
            .NumXSects = 0
            .Modified = False
        End With

        LoadForm()
        MenuEnable(False)

    End Sub

    Public Sub mnuFileOpen_Click(sender As Object, e As EventArgs) Handles mnuFileOpen.Click
        With Import
            If .Modified Then
                Dim Saved As Windows.Forms.DialogResult = MessageBox.Show("Save changes to Import Specification?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                If Saved = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf Saved = Windows.Forms.DialogResult.Yes Then
                    FileSave(False)
                End If
            End If

            ' The default folder is the parent of the project file's folder, because
            ' GetDirectoryName is applied twice.
            Dim sDir As String = GetSetting("DorteVan 3.0", "Import", "ImportDir", Path.GetDirectoryName(Path.GetDirectoryName(Project.FileName)))
            Dim Filt As String = ""
            ' With FileType ALL the filter lists all five specification types. Each entry has the
            ' form "<Proper(ext)> import files (*.imp<ext>)|*.imp<ext>|" with ext in lower case,
            ' and "All files" is added last.
            If FileType = enumFileType.ALL Then
                For x As Integer = 1 To 5
                    Dim eFileType As enumFileType = Choose(x, enumFileType.LATH, enumFileType.WIT, enumFileType.BCFH, enumFileType.POW, enumFileType.MET)
                    Filt = Filt & String.Format("{0} import files (*.imp{1})|*.imp{1}|", Proper(FileExtension(eFileType)), FileExtension(eFileType).ToLower)
                Next
            Else
                Filt = Filt & String.Format("{0} import files (*.imp{1})|*.imp{1}|", Proper(FileExtension(FileType)), FileExtension(FileType).ToLower)
            End If
            Filt = Filt & "All files (*.*)|*.*|"
            Dim ImportFile As String = OpenFileName(sDir, Filt, Nothing, "Open", False)

            If ImportFile <> "" Then
                ' With FileType ALL, the type whose FileExtension matches the file's extension,
                ' ignoring case, becomes FileType. If none matches, FileType stays ALL.
                If FileType = enumFileType.ALL Then
                    For x As Integer = 1 To 5
                        Dim eFileType As enumFileType = Choose(x, enumFileType.LATH, enumFileType.WIT, enumFileType.BCFH, enumFileType.POW, enumFileType.MET)
                        If String.Equals(Path.GetExtension(ImportFile), FileExtension(eFileType), StringComparison.OrdinalIgnoreCase) Then
                            FileType = eFileType
                        End If
                    Next
                End If
                SaveSetting("DorteVan 3.0", "Import", "ImportDir", Path.GetDirectoryName(ImportFile))
                ' LoadForm runs only if LoadIMPFile succeeds. The file name, the cleared Modified
                ' flag, the caption and the first tab are set either way.
                If LoadIMPFile(ImportFile) Then LoadForm()
                .FileName = ImportFile
                .Modified = False
                Me.Text = "DorteVan Auxiliary Input File Builder (" & Proper(FileExtension(FileType)) & ") - " & .FileName
                ssTabMain.SelectedIndex = 0
            End If
        End With
    End Sub

End Class
End Namespace
