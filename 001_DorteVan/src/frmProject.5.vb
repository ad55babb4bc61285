' Handles the project form's menus: viewing model output files, printing or exporting a listing of
' the project's files, saving, help, the context menu shared by the file buttons, and running and
' graphing the model. Most handlers pick their action from the clicked item's position in its
' menu, so reordering menu items changes which branch runs. They all read or change the shared
' Project object and report any exception through ErrorMsg. Two things carry over between clicks:
' the run type of the last confirmed run, which the Graph item turns into a graph settings file
' via SaveGraphSettings, and a flag so the context-help notice shows only once.
Imports WRDB.Controls
Imports WRDB.Graph
Imports ZedGraph
Imports WRDB.Data
Imports System.IO
Imports System.Math

Namespace DorteVan
Partial Friend Class frmProject
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public status label, cleared when context-sensitive help is switched on or off.
    ''' </summary>
    Public WithEvents StatusBar As System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>
    ''' Five menu items share this handler. The branch depends on the clicked item's index in
    ''' mnuFileOutput, separators included, and only indices 1, 3, 4 and 5 do anything.
    ''' </summary>
    Private Sub mnuFileOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuFileOutputBmd.Click, mnuFileOutputText.Click, mnuFileOutputRouting.Click, mnuFileOutputHnp.Click, mnuFileOutputQnp.Click

        Try
            ' IndexOf gives -1 for an item not in the drop-down, which matches no case, so the
            ' click is ignored.
            Dim intItem As Integer = mnuFileOutput.DropDownItems.IndexOf(sender)
            Select Case intItem
                Case 1
                    Dim strFileName As String

                    Dim strDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    ' The browse dialog starts in My Documents unless the project file exists on
                    ' disk, in which case it starts in that file's folder.
                    If Not String.IsNullOrEmpty(Project.FileName) AndAlso My.Computer.FileSystem.FileExists(Project.FileName) Then strDir = Path.GetDirectoryName(Project.FileName)
                    strFileName = OpenFileName(strDir, arFileFilter(13), Nothing, "Open", False)
                    ' An empty name from the dialog ends the handler without a message.
                    If strFileName = "" Then Exit Sub
                    If Not My.Computer.FileSystem.FileExists(strFileName) Then
                        WarningMsg("Unable to find output file named '{0}'", strFileName)
                        Exit Sub
                    End If
                    Try
                        ' The file opens with its associated program. If that throws, for example
                        ' because no program is registered for the extension, it opens in Notepad
                        ' instead.
                        StartProcess(strFileName, Nothing)
                    Catch ex As Exception
                        StartProcess("notepad.exe", strFileName)
                    End Try

                Case 3, 4, 5                                                    'show HNP, QNP, and BMD output file
                    Dim strOutputFile, strInputFile As String

                    ' The index is shifted so item 3 maps to 1 and uses the HNP file, item 4 maps
                    ' to 2 and also uses the HNP file, and item 5 maps to 3 and uses the QNP file.
                    ' Only the input file for the chosen item is checked for emptiness.
                    strInputFile = Choose(intItem - 2, Project.HNPFile, Project.HNPFile, Project.QNPFile)
                    If String.IsNullOrEmpty(strInputFile) Then
                        WarningMsg("You cannot open an output file because no input file is specified.")
                        Exit Sub
                    End If
                    ' Choose evaluates all three arguments whatever the index. Replace here ignores
                    ' case and keeps the rest of the path as it is. For example, "c:\run\test.hnp"
                    ' becomes "c:\run\test-R.out" for item 3 and "c:\run\test-H.out" for item 4.
                    strOutputFile = Choose(intItem - 2, _
                                           Replace(Project.HNPFile, ".HNP", "-R.out", Compare:=CompareMethod.Text), _
                                           Replace(Project.HNPFile, ".HNP", "-H.out", Compare:=CompareMethod.Text), _
                                           Replace(Project.QNPFile, ".QNP", "-Q.out", Compare:=CompareMethod.Text))
                    ' The derived output name must exist before anything is launched. Otherwise
                    ' the user gets a warning naming the missing file.
                    If Not My.Computer.FileSystem.FileExists(strOutputFile) Then
                        WarningMsg("Unable to find output file named '{0}'", strOutputFile)
                        Exit Sub
                    End If
                    Try
                        ' Same fallback as the browse case: the associated program first, then
                        ' Notepad if that throws.
                        StartProcess(strOutputFile, Nothing)
                    Catch ex As Exception
                        StartProcess("notepad.exe", strOutputFile)
                    End Try

            End Select
        Catch ex As Exception
            ' Any failure, including a failure of the Notepad fallback, is reported here instead
            ' of reaching the caller.
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Print and PDF share this handler. It builds one landscape report: a title, a timestamp line,
    ''' a two-column grid of every file the project refers to, and a repeating footer. The sender
    ''' decides whether the report goes to the printer path or to PDF.
    ''' </summary>
    Public Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, mnuFilePDF.Click

        Try

            ' SaveForm runs before the Project values are read, so it comes before any of the rows
            ' below.
            SaveForm()

            'Creates a new report object
            Dim clsR As New WRDB.Controls.clsReport(printDoc)

            clsR.ForceLandscape = True

            clsR.AddTextbox("Project File Listing", 16)
            Dim dgv As DataGridView
            ' The timestamp uses a month/day/two-digit-year plus 24-hour time format, centred and
            ' printed once, not repeated.
            clsR.AddTextbox(Now.ToString("MM/dd/yy HH:mm") & "\n", New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Center, clsReport.enumRepeatAllPages.None)

            ' Only one grid is ever added to this list. Column 0 holds bold labels and column 1
            ' holds file names.
            Dim m_clsRs As New List(Of DataGridView)
            With Project
                m_clsRs.Add(New DataGridView)
                dgv = m_clsRs(m_clsRs.Count - 1)
                dgv.AllowUserToAddRows = False
                dgv.CellBorderStyle = DataGridViewCellBorderStyle.None
                dgv.ColumnCount = 2
                dgv.Columns(0).DefaultCellStyle.Font = New Font(dgv.DefaultCellStyle.Font, FontStyle.Bold)
                ' The grid is handed to the report before its rows are filled. The rows below are
                ' added to that same grid object.
                clsR.AddDataGridView(dgv, True, False, True, Nothing)

                dgv.Rows.Add("Filename:", .FileName)
                dgv.Rows.Add("Description:", .Description)
                ' Rows added with no values act as blank spacer lines between sections.
                dgv.Rows.Add()
                dgv.Rows.Add("Hydrodynamic Input File:", .HNPFile)
                dgv.Rows.Add("Water Quality Input File:", .QNPFile)
                dgv.Rows.Add()
                dgv.Rows.Add("Hydrodynamic Auxiliary Files:")
                dgv.Rows.Add()
                dgv.Rows.Add("  Lateral Inflow File:", .LatFileH)
                dgv.Rows.Add("  Water Withdrawal File:", .WitFile)
                dgv.Rows.Add("  Cross Section Library File:", .XSGFile)
                dgv.Rows.Add("  Boundary Condition Files:")
                ' Branch numbers in the labels are zero-based. A branch with only an upstream file
                ' adds one row, such as "file (Branch 0; Upstream)". A branch with neither file
                ' adds none, and in VB a Nothing string also compares equal to "" here.
                For i As Integer = 0 To .NumBranchesH - 1
                    With .BranchH(i)
                        If .USBCFile <> "" Then dgv.Rows.Add("", .USBCFile & " (Branch " & i & "; Upstream)")
                        If .DSBCFile <> "" Then dgv.Rows.Add("", .DSBCFile & " (Branch " & i & "; Downstream)")
                    End With
                Next
                dgv.Rows.Add()
                dgv.Rows.Add("Water Quality Auxiliary Files:")
                dgv.Rows.Add()
                dgv.Rows.Add("  Lateral Inflow File:", .LatFileQ)
                dgv.Rows.Add("  Heat Load File:", .PowFile)
                dgv.Rows.Add("  Meteorology Files:")
                ' Meteorology files get an empty label cell, so they appear as an indented list
                ' under their heading.
                For i As Integer = 0 To .NumMetFiles - 1
                    dgv.Rows.Add("", .MetFile(i))
                Next
                dgv.Rows.Add("  Boundary Condition Files:")
                ' The water-quality branches are listed the same way as the hydrodynamic ones, but
                ' their count comes from NumBranchesQ.
                For i As Integer = 0 To .NumBranchesQ - 1
                    With .BranchQ(i)
                        If .USBCFile <> "" Then dgv.Rows.Add("", .USBCFile & " (Branch " & i & "; Upstream)")
                        If .DSBCFile <> "" Then dgv.Rows.Add("", .DSBCFile & " (Branch " & i & "; Downstream)")
                    End With
                Next
                dgv.Rows.Add()
                dgv.Rows.Add("Other Project Files:")
                dgv.Rows.Add()
                ' Other project files are listed last, with no label, one row each.
                For i As Integer = 0 To .NumOtherFiles - 1
                    dgv.Rows.Add("", .OtherFile(i))
                Next
            End With
            ' This text box is marked to repeat as a header or footer on every page, unlike the
            ' title and timestamp.
            clsR.AddTextbox("\nProject File Listing\t%d\tPage %p", New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Left, clsReport.enumRepeatAllPages.HeaderOrFooter)

            ' Only the PDF menu item sends the report to PDF. Print, and any other sender, goes to
            ' PrintReport.
            If sender Is mnuFilePDF Then
                clsR.PrintReportToPDF(False)
            Else
                clsR.PrintReport(True)
            End If

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub

    Public Sub mnuFileSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileSave.Click
        ' Save and Save As share FileSave. The flag is False here and True for Save As.
        FileSave(False)
    End Sub
    Public Sub mnuFileSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        FileSave(True)
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's index in mnuHelp. Indices with no case, such as separators
    ''' or menu items added later, fall to the "not yet implemented" warning.
    ''' </summary>
    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            mnuHelpContents.Click, mnuHelpWhatsThis.Click, mnuHelpWeb.Click, mnuHelpEMail.Click, _
            mnuHelpAbout.Click, mnuHelpVersion.Click, mnuHelpUpdates.Click, mnuHelpTechnical.Click, _
            mnuHelpGettingStarted.Click
        Select Case mnuHelp.DropDownItems.IndexOf(sender)
            Case 0                                              'context sensitive help
                StatusBar.Text = ""
                ' The check state is read before it is flipped, so True means help mode is being
                ' turned off. Windows Forms only shows the caption help button when both the
                ' minimize and maximize boxes are hidden, which is why all three change together.
                Dim ToggleHelpMode As Boolean = CType(sender, ToolStripMenuItem).Checked
                MinimizeBox = ToggleHelpMode
                MaximizeBox = ToggleHelpMode
                HelpButton = Not ToggleHelpMode
                CType(sender, ToolStripMenuItem).Checked = Not ToggleHelpMode
                ' The toolbar button is kept in the same checked state as the menu item.
                tbHelpWhatsThis.Checked = Not ToggleHelpMode
                ' Static local: the explanation appears only the first time help mode is switched
                ' on for this form instance.
                Static shownMsg As Boolean = False
                If Not ToggleHelpMode AndAlso Not shownMsg Then
                    WarningMsg("Context-sensitive help is now available by clicking on the question-mark button at the upper-right corner of the form. Then click any control on the form for a short description of that control's purpose.\n\nTo revert the form so you can maximize and minimize the window, deselect this menu or toolbar button.")
                    shownMsg = True
                End If
            Case 2                                              'table of contents
                ShowHelp()
            Case 3                                              'getting started
                ShowGettingStartedForm()
            Case 4                                              'technical information
                ShowTechHelp()
            Case 6
                ' Opens the support website through the shell, in the default browser.
                StartProcess("http://www.modelsupport.example", Nothing)
            Case 7
                TechSupport()
            Case 9
                Dim strFile As String
                ' The main version history file is expected in the application folder, and its
                ' absence is reported.
                strFile = My.Application.Info.DirectoryPath & "\Version History.txt"
                If My.Computer.FileSystem.FileExists(strFile) Then
                    StartProcess(strFile, Nothing)
                Else
                    ' Backslashes in the path are doubled so they are not taken as escape
                    ' sequences like the \n used in these messages.
                    WarningMsg(StringFormat("The file '{0}' could not be found.", strFile.Replace("\", "\\")))
                End If
                ' The two model-specific history files are optional: each opens only if present,
                ' and nothing is said if it is missing.
                strFile = My.Application.Info.DirectoryPath & "\Version History-Riv1H Ver2_1.txt"
                If My.Computer.FileSystem.FileExists(strFile) Then StartProcess(strFile, Nothing)
                strFile = My.Application.Info.DirectoryPath & "\Version History-Riv1Q Ver2_1.txt"
                If My.Computer.FileSystem.FileExists(strFile) Then StartProcess(strFile, Nothing)
            Case 10
                ' The form closes only when UpdatesInstalled returns True.
                If Updates.UpdatesInstalled(Project.UpdateLocation, True, ShutdownCommandline) Then Me.Close()
            Case 11
                frmAbout.ShowDialog(Me)
            Case Else
                WarningMsg("This is not yet implemented.")
        End Select

    End Sub
    ''' <summary>
    ''' Builds the support notice with \n escapes inside the literal. The escapes become carriage
    ''' returns, and \t becomes tabs, only just before display.
    ''' </summary>
    Friend Sub TechSupport()
        Dim strMessage As String
        strMessage = "This program was developed by John Smith, Ph.D., P.E. of Example Consulting " & _
            "and Alex Roe of Sample Hydrology Services for the River Quality Agency. Technical " & _
            "support is being provided by:\n\n" & _
            "Jane Doe, Ph.D., P.E.\n" & _
            "jane.doe@agency.example\n" & _
            "555-0100\n\n" & _
            "The mailing address is:\n\n" & _
            "River Quality Agency\n" & _
            "Water Resources Branch\n" & _
            "100 Main Street\n" & _
            "Suite 100\n" & _
            "Anytown, ST 00000\n" & _
            "555-0100\n\n" & _
            "If you have questions about program usage, please first refer to the online help and associated " & _
            "technical documents. Software errors can be addressed best by sending an email to Dr. Doe " & _
            "containing the error message and particulars about steps to reproduce.\n\n"
        ' The disclaimer is always appended after the contact text.
        strMessage = strMessage & "Note that this software is provided AS-IS and the agency and developers " & _
            "assume no responsibility or liability for the application of the software."
        MessageBox.Show(strMessage.Replace("\n", vbCr).Replace("\t", vbTab), "Technical Support", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' One context menu serves many file buttons. SourceControl identifies which button opened it,
    ''' and the button's name drives everything: "btn" is replaced to find the paired control and is
    ''' stripped to get the file type.
    ''' </summary>
    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuOpenEdit.Click, mnuOpenSelect.Click, mnuOpenCreate.Click, mnuOpenBuild.Click, mnuOpenRemove.Click

        Try
            ' Refresh and DoEvents let the menu close and the form repaint before any slow work
            ' starts.
            Me.Refresh()
            Application.DoEvents()
            Dim intItem As Integer
            intItem = mnuOpen.Items.IndexOf(sender)
            Dim btn As Button = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl

            Dim strType As String = "txt"
            ' Met and Bcf buttons pair with combo boxes and every other button pairs with a text
            ' box. For example, btnXsg pairs with txtXsg, and btnBcfQ pairs with cboBcfQ.
            If btn.Name.Contains("Met") Or btn.Name.Contains("Bcf") Then strType = "cbo"
            Dim ctlBCType As Control
            ' Taking element 0 throws when no control has the derived name. The outer Try catches
            ' that and reports it.
            ctlBCType = Me.Controls.Find(btn.Name.Replace("btn", strType), True)(0)
            Dim FileType As enumFileType
            FileType = GetFileType(btn.Name.Replace("btn", ""))

            Select Case intItem
                Case 0                              'open
                    btn.PerformClick()
                Case 1                              'browse & replace
                    BrowseAndReplace(FileType)
                Case 2                              'create
                    ' Bcf and Met are tested first, because otherwise they would reach the generic
                    ' FileEdit branch. HNP and QNP creation is handed to their own File menu
                    ' items.
                    If btn.Name.Contains("Bcf") Or btn.Name.Contains("Met") Then
                        WarningMsg("You must initially specify BCF and MET files using the HNP and/or QNP editors.")
                    ElseIf btn.Name.Contains("Hnp") Then
                        mnuFileCreateHnp.PerformClick()
                    ElseIf btn.Name.Contains("Qnp") Then
                        mnuFileCreateQnp.PerformClick()
                    Else
                        FileEdit("", FileType, 0, 0, enumBCType.Unknown)
                    End If
                    Project.Modified = True
                Case 3                              'build function (hnp, qnp, xsg, bcf)
                    ' The first name fragment that matches wins. A button matching none of these
                    ' fragments does nothing.
                    If btn.Name.Contains("Hnp") Then
                        mnuFileBuildHnp.PerformClick()
                    ElseIf btn.Name.Contains("Qnp") Then
                        mnuFileBuildQnp.PerformClick()
                    ElseIf btn.Name.Contains("Xsg") Then
                        mnuFileBuildXsg.PerformClick()
                    ElseIf btn.Name.Contains("Bcf") Then
                        mnuFileBuildBcf.PerformClick()
                    ElseIf btn.Name.Contains("Lat") Then
                        mnuFileBuildLat.PerformClick()
                    ElseIf btn.Name.Contains("Wit") Then
                        mnuFileBuildWit.PerformClick()
                    ElseIf btn.Name.Contains("Pow") Then
                        mnuFileBuildPow.PerformClick()
                    End If
                Case 4                              'clear
                    ' Clearing sets the paired control's text to the "(Not Specified)" placeholder
                    ' rather than an empty string.
                    ctlBCType.Text = "(Not Specified)"
                    ' Clearing the QNP file also clears the water-quality files that come with it:
                    ' lateral inflow, heat load, met files and water-quality branches. Their
                    ' counts are set to zero and their combo boxes emptied.
                    If btn.Name.Contains("Qnp") Then
                        txtLatQ.Text = "(Not Specified)"
                        txtPow.Text = "(Not Specified)"
                        Project.NumBranchesQ = 0
                        Project.NumMetFiles = 0
                        cboMet.Items.Clear()
                        cboBcfQ.Items.Clear()
                    End If
                    Project.Modified = True
            End Select

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Shared by the Run menu and the Run Both submenu. The index is taken within whichever
    ''' drop-down raised the event, so both menus have items 0 to 2.
    ''' </summary>
    Private Sub mnuRun_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuRunBoth.DropDownItemClicked, mnuRun.DropDownItemClicked

        Dim i As Integer
        ' Static across clicks on this form instance. -1 marks "no confirmed run yet", and the
        ' Graph item tests for it.
        Static LastRiv1Run As enumRiv1Type = -1
        Try
            i = CType(sender, ToolStripMenuItem).DropDownItems.IndexOf(e.ClickedItem)

            Select Case i

                Case 0 To 2
                    ' A run starts only if every other form closes, then the form is saved and the
                    ' PRJ file is written.
                    If Not CloseAllForms() Then Exit Sub
                    SaveForm()
                    'always save PRJ in Version 2_1_3 format to avoid versioning issues
                    SavePRJFile(Project.FileName, enumFileVersion.Version_2_1_3)
                    Dim frmO As New frmRunOptions
                    If sender Is mnuRunBoth Then                            'add three for HQ for RV1BOTH command
                        ' For example, item 1 of Run Both sets Riv1Type 4, while item 1 of Run
                        ' sets 1.
                        frmO.Riv1Type = 3 + i
                    Else
                        frmO.Riv1Type = i
                    End If
                    ' LastRiv1Run changes only when the dialog returns Yes (Run). A cancelled
                    ' dialog keeps the previous run for graphing.
                    If frmO.ShowDialog(Me) = DialogResult.Yes Then LastRiv1Run = frmO.Riv1Type
                    frmO.Dispose()

                Case 5                                              'graph output
                    Dim clsG As New clsGraph
                    Dim strFile As String
                    strFile = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Riv1Graph.Graph"
                    ' With no confirmed run this session, the graph reuses the settings file left
                    ' in the user's application data folder, or opens empty if that file is
                    ' absent.
                    If LastRiv1Run = -1 Then
                        If My.Computer.FileSystem.FileExists(strFile) Then
                            clsG.ShowGraph(Nothing, strFile, False, "DorteVan Graph")
                        Else
                            clsG.ShowGraph(Nothing, "", False, "DorteVan Graph")
                        End If
                    Else
                        ' After a confirmed run, the settings file is rewritten for that run type
                        ' before the graph opens it.
                        SaveGraphSettings(strFile, LastRiv1Run)
                        clsG.ShowGraph(Nothing, strFile, False, "DorteVan Graph")
                    End If

                    Exit Sub

                Case 7
                    Dim msg As String = ""
                    ' When WRDB is not installed, the text held in msg is shown as the warning.
                    If clsAccessWRDB.WRDBIsInstalled(msg) Then
                        clsAccessWRDB.LaunchWRDB()
                    Else
                        WarningMsg(msg)
                    End If

                    Exit Sub

            End Select

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub
    ''' <summary>
    ''' Writes an INI file listing which result tables the graph should open for the given run type.
    ''' Each table is included only when its BMD output flag in RunOptions is set.
    ''' </summary>
    Private Sub SaveGraphSettings(ByVal FileName As String, ByVal LastRiv1Run As enumRiv1Type)
        'create a series of files to tell the Graph which BMD files to open
        Dim clsI As clsIniFile
        Dim strKey As String, strTables As New List(Of String)
        Try
            'delete the old graph file if it exists
            WriteProgress(Me, "Saving to {0}...", FileName)
            ' Deleting first means the INI starts empty, so sections from an earlier, longer table
            ' list cannot remain.
            If My.Computer.FileSystem.FileExists(FileName) Then My.Computer.FileSystem.DeleteFile(FileName)
            clsI = New clsIniFile(FileName, True)

            'determine which result files to open
            With Project.RunOptions
                ' An HQ run lists both the H and Q tables. An R run lists only the main R table.
                ' An RQ run lists the main R table and the Q tables.
                If LastRiv1Run = enumRiv1Type.Riv1R Or LastRiv1Run = enumRiv1Type.Riv1RQ Then
                    If .BMDMainR Then strTables.Add(.FileMainR)
                ElseIf LastRiv1Run = enumRiv1Type.Riv1H Or LastRiv1Run = enumRiv1Type.Riv1HQ Then
                    If .BMDMainH Then strTables.Add(.FileMainH)
                    If .BMDMainHDA Then strTables.Add(.FileMainHDA)
                End If
                If LastRiv1Run = enumRiv1Type.Riv1Q Or LastRiv1Run = enumRiv1Type.Riv1HQ Or LastRiv1Run = enumRiv1Type.Riv1RQ Then
                    If .BMDMainQ Then strTables.Add(.FileMainQ)
                    If .BMDMainQDA Then strTables.Add(.FileMainQDA)
                    If .BMDHeatFlux Then strTables.Add(.FileHeatFlux)
                    If .BMDNutrientFlux Then strTables.Add(.FileNutrientFlux)
                End If
            End With

            'create the INI file with the necessary settings
            clsI.SetKeyText("General", "Creator", "DORTEVAN", "alwayscreate")
            ' For example, an HQ run with only BMDMainH and BMDMainQ set gives NumTables 2, with
            ' Table0 as FileMainH and Table1 as FileMainQ. A run with no flags set writes
            ' NumTables 0 and no table sections.
            clsI.SetKeyText("Tables", "NumTables", CStr(strTables.Count), "alwayscreate")
            For i As Integer = 0 To strTables.Count - 1
                strKey = "Table" & i
                ' Each table gets its own section, named Table0 up to TableN-1. DataSource holds
                ' the full path and TableFile holds only the file name.
                clsI.SetKeyText(strKey, "TableType", CStr(4), "alwayscreate")
                clsI.SetKeyText(strKey, "DataSource", strTables(i), "alwayscreate")
                clsI.SetKeyText(strKey, "TableFile", Path.GetFileName(strTables(i)), "alwayscreate")
                WriteProgress(Me, i, strTables.Count - 1, "Saving tables...")
            Next
            clsI.Save("")
            clsI = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)

        Finally
            ' Runs even after an error, so the progress display is always cleared.
            WriteProgress(Me)

        End Try

    End Sub

    ''' <summary>
    ''' Reloads this form first, then the hydrodynamic and water-quality forms, each only if
    ''' FormIsLoaded reports it open. Any error is reported here instead of passed to the caller.
    ''' </summary>
    Public Sub Reload()
        'reload any form to the latest values
        ' Throws no error
        Try
            'reload this form
            Call LoadForm()

            'reload frmHydro if it's open
            If FormIsLoaded("frmHydro") Then
                HydroForm.LoadForm()
            End If

            'reload frmQual if it's open
            If FormIsLoaded("frmQual") Then
                QualForm.LoadForm()
            End If

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub

End Class
End Namespace
