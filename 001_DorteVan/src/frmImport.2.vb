Imports System.IO
Imports WRDB.Graph
Imports WRDB.Controls
Imports WRDB.Data

Namespace DorteVan
Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form

    Private WithEvents dgvXSect As DGVEditor
    Private WithEvents dgvScale As DGVEditor
    Private WithEvents dgvConversion As DGVEditor
    Private WithEvents dgvLoad As DGVEditor

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs)
        mnuEditBrowseTable.PerformClick()
    End Sub

    Friend Function LoadIMPFile(ByRef FileName As String) As Boolean

        Enabled = False

        ' determine the version of the file we're importing; this
        ' determines how we will read it

        Dim eFileVersion As enumFileVersion
        eFileVersion = GetFileVersion(FileName)

        ' A version of 0 means the file is not recognised. This return comes before the reader is
        ' opened, so there is nothing to close; the form is enabled again here.
        If eFileVersion = 0 Then
            WarningMsg("The file was found to be created by a newer or unrecognized version of DorteVan and cannot be opened with this version.")
            Enabled = True
            Return False
        End If

        Dim hsFile As StreamReader

        ' open the specified file with an input stream
        hsFile = New StreamReader(FileName)

        Try
            With Import
                WriteProgress(Me, "Opening {0}...", FileName)

                ' clear all variables and forms
                .Initialize()
                LoadForm()

                ' Version 4.0 and later files carry one extra leading line, which is skipped
                ' unread.
                If eFileVersion >= enumFileVersion.Version_2_0 Then hsFile.ReadLine()

                ' process general information
                .Description = hsFile.ReadLine
                .StartDate = CDate(hsFile.ReadLine)
                .EndDate = CDate(hsFile.ReadLine)

                ' read interpolation options
                Dim sValues() As String = hsFile.ReadLine.Split(vbTab)
                ' A line without a tab throws on sValues(1), and the outer Catch reports it.
                .InterpInterval = CSng(Val(sValues(0)))
                .InterpOption = CByte(Val(sValues(1)))

                ' read the number of Cross Sections and redimension arrays accordingly
                .NumXSects = CInt(Val(hsFile.ReadLine))
                ' With zero sections this creates an empty array and the loop below does not run.
                ReDim .XSect(.NumXSects - 1)

                Dim bMissingTable As Boolean = False
                Dim bMissingSection As Boolean = False

                ' This sets the row count to exactly the number of sections read and replaces the
                ' minimum of 20 rows that LoadForm applied.
                dgXSect.RowCount = .NumXSects

                ' now read the individual cross section information
                For i As Integer = 0 To .NumXSects - 1
                    ' Each cross section is a fixed block of lines in this order: name, table,
                    ' station/description/config, interp, scale, conversion, and load flags only
                    ' from version 4.0 on. The order must match the writer.
                    With .XSect(i)
                        ' initialize the cross section variables and the corresponding
                        ' row in the DGV both for scaling, conversion factors, and WRDB Tables
                        .Initialize()

                        ' read the X-Sect name
                        .Name = hsFile.ReadLine

                        ' verify that the cross section being imported is actually referenced in the project;
                        ' if it isn't, WriteImportFiles won't ever create the associated files for it, and
                        ' running timeseries generation gives a append_lissard error; Previously, this didn't
                        ' work for MET and BC's in projects with no cross section data, but that was fixed in
                        ' WriteImportFiles by adding a pseudo-Cross Section object when all xsect arrays are empty
                        If FileType <> enumFileType.BCFH And FileType <> enumFileType.BCFQ And FileType <> enumFileType.MET Then
                            ' The name check runs for every file type except BCFH, BCFQ and MET.
                            ' It compares against all branches and ignores case.
                            Dim bFoundSection As Boolean = False
                            For iBranch As Integer = 0 To Hydro.NumBranches - 1
                                For iXSect As Integer = 0 To Hydro.Branch(iBranch).NumXSects - 1
                                    If String.Equals(.Name, Hydro.Branch(iBranch).XSect(iXSect).Name,
                                               StringComparison.OrdinalIgnoreCase) Then
                                        bFoundSection = True
                                        Exit For
                                    End If
                                Next
                                ' Exit For above leaves only the inner loop, so the outer loop
                                ' needs its own exit.
                                If bFoundSection = True Then Exit For
                            Next

                            If Not bFoundSection Then bMissingSection = True
                        End If

                        ' initialize table name and open table
                        WriteProgress(Me, i, Import.NumXSects - 1, "Opening table for cross section: {0}...", .Name)

                        .TableName = ""
                        ' Every section starts with its own new table; the binary-file branch may
                        ' replace it with a table shared with an earlier section.
                        .WRDBTable = New clsTable(FileName, False)

                        ' read table information; if no table defined, skip data and skip it
                        ' in the file; otherwise, check to see if it's an external file or WRDB table
                        Dim sLine() As String = hsFile.ReadLine.Split(vbTab)

                        ' The field count decides the source: 1 is a single path, 2 is a folder
                        ' and a file name, 3 is a format tag, a database and a table name. Any
                        ' other count leaves TableName blank without setting bMissingTable.
                        Select Case sLine.Length
                            Case 1
                                ' it's a text file
                                If sLine(0) = "" Then
                                    ' no table defined
                                    .TableName = ""
                                    bMissingTable = True
                                ElseIf Path.GetExtension(sLine(0)).ToUpper = ".OUT" Or
                                        Path.GetExtension(sLine(0)).ToUpper = ".WDM" Or
                                        Path.GetExtension(sLine(0)).ToUpper = ".HBN" Or
                                        Path.GetExtension(sLine(0)).ToUpper = ".TS" Then
                                    ' it's a binary database file
                                    For k As Integer = i - 1 To 0 Step -1
                                        ' Binary database files are matched to earlier sections by
                                        ' file name only, ignoring case. Sections that match share
                                        ' one clsTable instance instead of opening the file again.
                                        If Path.GetFileName(Import.XSect(k).TableName).ToUpper = Path.GetFileName(sLine(0)).ToUpper Then
                                            ' associate the same table that another cross section is already using
                                            .WRDBTable = Import.XSect(k).WRDBTable
                                            Exit For
                                        End If
                                    Next
                                    ' TableFile is set only if an earlier section supplied the
                                    ' table. Otherwise the new table is created relative to the
                                    ' project folder.
                                    If String.IsNullOrEmpty(.WRDBTable.TableFile) Then
                                        ' if we get here, this is a new table
                                        If Not .WRDBTable.CreateWRDBDataTable(sLine(0),
                                                                              Path.GetDirectoryName(Project.FileName)) Then bMissingTable = True
                                    End If
                                    .TableName = .WRDBTable.ToString
                                Else
                                    ' text file(s)
                                    If .WRDBTable.CreateDatabaseFileTable(Path.GetDirectoryName(sLine(0)),
                                                                          Path.GetFileName(sLine(0))) Then
                                        .TableName = .WRDBTable.ToString
                                    Else
                                        bMissingTable = True
                                    End If
                                End If
                            Case 2

                                ' it's a text file location
                                If .WRDBTable.CreateDatabaseFileTable(sLine(0), sLine(1)) Then
                                    .TableName = .WRDBTable.ToString
                                Else
                                    bMissingTable = True
                                End If
                            Case 3
                                ' it's a WRDB table
                                If sLine(0) = "WRDB6" AndAlso .WRDBTable.CreateWRDBTable(sLine(1), clsTable.enumTableType.WRDB6) Then
                                    .WRDBTable.TableName = sLine(2)
                                    .TableName = .WRDBTable.ToString
                                ElseIf sLine(0) = "WRDB5" AndAlso .WRDBTable.CreateWRDBTable(sLine(1), 0) Then
                                    .WRDBTable.TableName = sLine(2)
                                    .TableName = .WRDBTable.ToString
                                ElseIf sLine(0) = "WRDB4" AndAlso .WRDBTable.CreateWRDBTable(sLine(1), 1) Then
                                    .WRDBTable.TableName = sLine(2)
                                    .TableName = .WRDBTable.ToString
                                Else
                                    bMissingTable = True
                                End If
                        End Select

                        ' get station ID and descriptions (but only if needed)
                        Dim sLine2() As String = hsFile.ReadLine.Split(vbTab)
                        ' The station ID is always read. The description and config name are
                        ' optional trailing fields, so shorter lines still load.
                        .StationID = sLine2(0)
                        If sLine2.Length >= 2 Then .Description = sLine2(1)
                        If sLine2.Length >= 3 Then .ConfigName = sLine2(2)

                        ' check to see if we need to re-create the WRDB table
                        If .WRDBTable.TableType = clsTable.enumTableType.EXCELDB Then
                            ' initialize table name and read WRDB file if necessary
                            chkStationID.Checked = True   ' make sure we see the Station ID's

                            .WRDBTable.dsData.StationIDs().Sort()
                            dgvXSect.SetCellFormatList(2, i, .WRDBTable.dsData.StationIDs(), "", False)
                            If .WRDBTable.dsData.DataType = clsData.enumDataType.EXCELDB Then
                                dgXSect.Rows(i).Cells(2).Value = Path.GetFileNameWithoutExtension(.WRDBTable.DataSource)
                            Else
                                ' Index 0 needs at least one station ID; an empty list throws into
                                ' the outer handler.
                                dgXSect.Rows(i).Cells(2).Value = .WRDBTable.dsData.StationIDs()(0)
                            End If

                        End If
                        If Not String.IsNullOrEmpty(.StationID) Then chkStationID.Checked = True
                        If Not String.IsNullOrEmpty(.Description) Then chkDescription.Checked = True
                        ' A config name ending in "..." does not tick chkConfig.
                        If Not String.IsNullOrEmpty(.ConfigName) AndAlso Not .ConfigName.EndsWith("...") Then chkConfig.Checked = True

                        ' get WRDB interp options in wrdb code
                        Dim sInterp() As String = hsFile.ReadLine.Split(vbTab)
                        ' get scale factor
                        Dim sScale() As String = hsFile.ReadLine.Split(vbTab)
                        ' get conversion factor
                        Dim sConv() As String = hsFile.ReadLine.Split(vbTab)
                        ' get load flags
                        Dim sLoadFlag(16) As String
                        ' Older files have no load-flag line; their flags are all set to 0 below.
                        If eFileVersion >= enumFileVersion.Version_2_0 Then
                            sLoadFlag = hsFile.ReadLine.Split(vbTab)
                        End If

                        ' initialize grid for new cross section. DataGrid row automatically created
                        ' above when DataGrid .Rows count was set during NumXSec change
                        For c As Integer = 0 To 16
                            ' Each of these lines must hold at least 17 tab-separated fields. A
                            ' shorter line throws, and the outer Catch reports it and the load
                            ' returns False. Val turns non-numeric text into 0.
                            .Interp(c) = CInt(Val(sInterp(c)))
                            .ScaleFactors(c) = CSng(Val(sScale(c)))
                            .ConvFactors(c) = CSng(Val(sConv(c)))
                            If eFileVersion >= enumFileVersion.Version_2_0 Then
                                .LoadFlags(c) = CSng(Val(sLoadFlag(c)))
                            Else
                                .LoadFlags(c) = 0
                            End If
                        Next c
                    End With
                Next i

                ' read in the cloud cover information
                If Me.FileType = enumFileType.MET Then
                    Dim sLine() As String = hsFile.ReadLine().Split(vbTab)
                    ' The values are capped at 1 and 2 before being used as list indexes.
                    cboCloudCover.SelectedIndex = CInt(Math.Min(1, Val(sLine(0))))
                    cboTemperature.SelectedIndex = CInt(Math.Min(2, Val(sLine(1))))
                    UpdateColumnHeadings()
                ElseIf Me.FileType = enumFileType.BCFH Or Me.FileType = enumFileType.BCFQ Then
                    cboBCFType.SelectedIndex = CInt(Val(hsFile.ReadLine))
                End If

                ' set modified flag for this tributary to no changes, then reset the tributary number
                .Modified = False
                txtHelp.Visible = False

                WriteProgress(Me)
                If bMissingTable Then WarningMsg("One or more import files or tables in the import file specification could not be found; you will need to reselect them.")
                If bMissingSection Then WarningMsg("One or more cross sections in the import file specification could not be found in the HNP file (they are flagged with a red error symbol); you will need to reselect them. Make sure that your import specification file is compatible with the currently selected project.")
                Return True
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ' This runs on success, on error and on every Return inside the Try, so the reader is
            ' always closed and the form re-enabled.
            hsFile.Close()
            WriteProgress(Me)
            Me.Enabled = True
        End Try

    End Function

    '''<summary>Takes the project data structure and output specs and loads them onto the form
    ''' on which they are to be edited.</summary>
    Friend Sub LoadForm()

        With Import

            ' first, load the general form items
            txtDescription.Text = .Description
            dtStartDateTime.Value = .StartDate
            dtEndDateTime.Value = .EndDate
            txtInterval.Text = .InterpInterval
            If .InterpOption = 1 Then
                optLinear.Checked = True
            Else
                optStairStep.Checked = True
            End If
            cboCloudCover.SelectedIndex = 0   ' default to no correction

            ' size the data grid to the number of Cross Sections
            dgXSect.RowCount = Math.Max(20, .NumXSects)
            dgScale.RowCount = dgXSect.RowCount
            dgConversion.RowCount = dgXSect.RowCount
            dgLoad.RowCount = dgXSect.RowCount

            ' clear out all cells in data grids and number rows
            dgvXSect.RenumberRows()
            dgvScale.RenumberRows()
            dgvConversion.RenumberRows()
            dgvLoad.RenumberRows()
            ' Every cell is blanked so values from a previously loaded specification do not
            ' remain.
            For Each dg As DataGridView In {dgXSect, dgScale, dgConversion, dgLoad}
                For r As Integer = 0 To dg.RowCount - 1
                    For c As Integer = 0 To dg.ColumnCount - 1
                        dg.Item(c, r).Value = ""
                    Next
                Next

            Next

            'loop through the Cross Sections and find the ones in the current project and load them to the form

            For i As Integer = 0 To .NumXSects - 1
                With .XSect(i)
                    ' determine range of interp flags to load in case of a BC, MET, or LATH import.
                    Dim iInterpFlag As Integer = 0   ' just break link for normal X-Sects
                    ' iInterpFlag is the last column offset, inclusive: LATH and BCFH fill columns
                    ' 5 to 21 (17 values), MET 5 to 10, POW 5 to 6, and every other type only
                    ' column 5.
                    Select Case FileType
                        Case enumFileType.LATH, enumFileType.BCFH
                            iInterpFlag = 16
                        Case enumFileType.MET
                            iInterpFlag = 5
                        Case enumFileType.WIT
                            iInterpFlag = 0
                        Case enumFileType.POW
                            iInterpFlag = 1
                    End Select

                    ' only need X-Sect info if a normal cross section import
                    If FileType <> enumFileType.BCFH And FileType <> enumFileType.BCFQ And FileType <> enumFileType.MET Then
                        dgXSect.Item(0, i).Value = .Name
                        dgScale.Item(0, i).Value = .Name
                        dgConversion.Item(0, i).Value = .Name
                        dgLoad.Item(0, i).Value = .Name

                    End If

                    ' fill in rest of Row Item
                    If .TableName = "" Then
                        ' "Click to Select..." is the marker for an unused row; SaveForm tests for
                        ' this exact text to skip the row, so both strings must stay identical.
                        dgXSect.Item(1, i).Value = "Click to Select..."
                    Else
                        dgXSect.Item(1, i).Value = .TableName
                        ' The Tag holds the clsTable object that SaveForm reads back into
                        ' WRDBTable.
                        dgXSect.Item(1, i).Tag = .WRDBTable
                        ' STREAM tables show the folder and file joined together; other types show
                        ' the table's string form.
                        dgXSect.Item(1, i).ToolTipText = CStr(IIf(.WRDBTable.TableType = clsTable.enumTableType.STREAM,
                                                        .WRDBTable.DataSource & .WRDBTable.TableFile, .WRDBTable.ToString))
                    End If
                    dgXSect.Item(2, i).Value = .StationID
                    dgXSect.Item(3, i).Value = .Description

                    If .ConfigName = "" Then
                        ' A blank config shows "Default" only if such a configuration exists;
                        ' otherwise the cell stays empty.
                        If dictConfiguration.ContainsKey("Default") Then
                            dgXSect.Item(4, i).Value = "Default"
                        End If
                    Else
                        dgXSect.Item(4, i).Value = .ConfigName
                    End If

                    For c As Integer = 0 To iInterpFlag
                        ' Choose is 1-based, so Interp 0, 1 and 2 map to Ignore, Interpolate and
                        ' Stair-step. Any other value gives Nothing.
                        dgXSect(5 + c, i).Value = Choose(.Interp(c) + 1, "Ignore", "Interpolate", "Stair-step")
                        ' MET rows fill only the interpolation columns; their scale, conversion
                        ' and load cells stay blank.
                        If FileType = enumFileType.MET Then Continue For

                        dgScale.Item(5 + c, i).Value = .ScaleFactors(c)
                        ' Only the absolute value is shown, and SaveForm reads back the shown
                        ' value, so a negative stored factor is saved as positive.
                        dgConversion.Item(5 + c, i).Value = Math.Abs(.ConvFactors(c))
                        dgLoad.Item(5 + c, i).Value = CInt(.LoadFlags(c))

                    Next c
                End With
            Next

            'fill in blank values if necessary
            For i As Integer = .NumXSects To dgXSect.RowCount - 1
                ' Padding rows beyond the loaded sections get the unused-row marker so SaveForm
                ' skips them.
                dgXSect.Item(1, i).Value = "Click to Select..."
                dgXSect.Item(4, i).Value = IIf(dictConfiguration.ContainsKey("Default"), "Default", "")

            Next

            ' set the note strings for the header groups
            Dim saNote() As String =
                {"Select from a list of cross sections found in your HNP file.\n" &
                    "This name can be left blank if you are building BCF or MET files.",
                "Specify the full path to the WRDB table you are importing from. You can click \n" &
                    "the link to browse to the file, which must already exist.",
                "If you only want data at a single Station ID imported into the cross section, \n" &
                    "specify it here. Leave blank to import all data regardless of Station ID.",
                "Enter information describing this import table.",
                "Specify the full path to the configuration file used to map imported fields to DorteVan constituents.",
                "Each cell should contain one of the words: Ignore, Stair-step, or Interpolate. \n" &
                    "Select these by double-clicking and selecting from list. These have the following meanings:\n\n" &
                    "\tIgnore: do not import data for this constituent; set all to zero.\n" &
                    "\tStair-step: import data, but do not interpolate to compute values at the \n" &
                    "\t\tspecified time intervals; the previous value in the table will be used.\n" &
                    "\tInterpolate: import data and interpolate."}

            For c As Integer = 0 To dgXSect.ColumnCount - 1
                Dim iNote As Integer = c
                ' Columns past the end of the note list reuse the last note, so column 5 and every
                ' column after it show the interpolation note.
                If c > saNote.Length - 1 Then iNote = saNote.Length - 1
                ' In VB strings "\n" and "\t" are plain backslash text, so they are replaced here
                ' with a real carriage return and tab.
                dgXSect.Columns(c).HeaderCell.ToolTipText = saNote(iNote).Replace("\n", vbCr).Replace("\t", vbTab)

            Next

            ' clean out any old units information
            UpdateLabel(dgScale, lblScale)
            UpdateLabel(dgConversion, lblConversion)
            UpdateLabel(dgLoad, lblLoad)

            dgXSect.FirstDisplayedScrollingColumnIndex = 1
            dgXSect.FirstDisplayedScrollingRowIndex = 0


        End With
    End Sub

    Private Function SaveForm() As Boolean
        Try
            Application.UseWaitCursor = True
            ' DoEvents lets the wait cursor appear before the work starts.
            Application.DoEvents()
            dgXSect.Refresh()
            dgScale.Refresh()
            dgConversion.Refresh()
            dgLoad.Refresh()
            SSTabMain_SelectedIndexChanged(ssTabMain, New EventArgs)

            With Import
                ' first, save the general form items

                .Description = txtDescription.Text
                .StartDate = dtStartDateTime.Value
                .EndDate = dtEndDateTime.Value
                .InterpInterval = CSng(txtInterval.Text)
                .InterpOption = CByte(IIf(optLinear.Checked, 1, 0))

                ' also check to see if we need to redimension SectionC back down
                .NumXSects = 0
                ' EndEdit commits any cell still being edited, so its value is included in what is
                ' read below.
                dgXSect.EndEdit()
                dgScale.EndEdit()
                dgConversion.EndEdit()
                dgLoad.EndEdit()
                For i As Integer = 0 To dgXSect.RowCount - 1
                    If dgXSect.Item(1, i).Value <> "Click to Select..." Then
                        .NumXSects += 1
                        If .NumXSects = 1 Then
                            ' The first kept row allocates a fresh array and discards the old
                            ' entries; later rows grow it with Preserve.
                            ReDim .XSect(.NumXSects - 1)
                        Else
                            ReDim Preserve .XSect(.NumXSects - 1)
                        End If
                        With .XSect(.NumXSects - 1)
                            .Initialize()

                            ' if cross section import, need X-Sect name and conversion info
                            Dim iNumInterpFlags As Integer = 0
                            ' These counts must match the ranges LoadForm uses; file types not
                            ' listed, including BCFQ, get only offset 0.
                            Select Case Me.FileType
                                Case enumFileType.LATH, enumFileType.BCFH
                                    iNumInterpFlags = 16
                                Case enumFileType.WIT
                                    iNumInterpFlags = 0
                                Case enumFileType.POW
                                    iNumInterpFlags = 1
                                Case enumFileType.MET
                                    iNumInterpFlags = 5
                            End Select

                            .Name = dgXSect.Item(0, i).Value
                            .TableName = Trim(CStr(dgXSect.Item(1, i).Value))
                            ' The Tag is Nothing when no table object was stored for the row, and
                            ' DirectCast then gives Nothing.
                            .WRDBTable = DirectCast(dgXSect(1, i).Tag, clsTable)
                            .StationID = CStr(dgXSect(2, i).FormattedValue)
                            .Description = CStr(dgXSect(3, i).FormattedValue)
                            .ConfigName = CStr(dgXSect.Item(4, i).Value)
                            For c As Integer = 0 To iNumInterpFlags
                                ' Text other than the three labels leaves Interp at the value set
                                ' by Initialize.
                                Select Case dgXSect(5 + c, i).Value.ToString
                                    Case "Ignore"
                                        .Interp(c) = enumInterp.Ignore
                                    Case "Interpolate"
                                        .Interp(c) = enumInterp.Interp
                                    Case "Stair-step"
                                        .Interp(c) = enumInterp.StairStep
                                End Select
                                .ScaleFactors(c) = CSng(TestNull(dgScale.Item(5 + c, i).Value, 1))
                                .ConvFactors(c) = CSng(TestNull(dgConversion.Item(5 + c, i).Value, 1))
                                .LoadFlags(c) = CInt(TestNull(dgLoad.Item(5 + c, i).Value, 0))
                            Next
                        End With
                    End If
                Next

                Return True

            End With
        Catch ex As Exception
            ErrorMsg("An error occurred while trying to save the import specification file. Is the file open by another application? See detailed error message for more information.", ex)
            Return False
        Finally
            Application.UseWaitCursor = False
        End Try

    End Function
End Class
End Namespace
