' Handles the project form's Edit and File menus and the toolbar build dropdown. Most handlers
' pick their action from the clicked item's position in its dropdown, so the cases depend on menu
' order. The project-level handlers share the global Project record. They offer to save when
' Project.Modified is set, call CloseAllForms before replacing the project, then reload the screen
' with LoadPRJFile, LoadHNPFile, LoadForm and CheckFileVersions. The file-editing handlers swap
' Project, Hydro or Qual for fresh records while FileEdit runs, then put the kept Project back.
Imports System.IO
Namespace DorteVan
Partial Friend Class frmProject
    Inherits System.Windows.Forms.Form
    '
    ' Purpose: Manage the Main Project form of DorteVan
    '

    ' Define variables for this form


#Region "Form Interface"

    ''' <summary>
    ''' Shown in place of the tab control while no project is open; closing a project makes it
    ''' visible again.
    ''' </summary>
    Public WithEvents PictureWallpaper As PictureBox
    ''' <summary>
    ''' Shows "File Name:" followed by the open project's full path, or the bare caption when no
    ''' project is open.
    ''' </summary>
    Public WithEvents lblPRJName As Label
#End Region


    ''' <summary>
    ''' All Edit items, including Preferences, route here. The action comes from the clicked item's
    ''' index in mnuEdit.DropDownItems, so inserting or reordering menu entries changes which case
    ''' runs. Indexes with no case, such as 1 and 7, do nothing.
    ''' </summary>
    Private Sub mnuEdit_Click(sender As Object, e As EventArgs) Handles mnuEditUndo.Click, mnuEditCut.Click, mnuEditCopy.Click, mnuEditPaste.Click, mnuEditReplace.Click, mnuEditResetPaths.Click, mnuEditHnp.Click, mnuEditQnp.Click, mnuEditLatH.Click, mnuEditWit.Click, mnuEditXsg.Click, mnuEditBcfH.Click, mnuEditLatQ.Click, mnuEditPow.Click, mnuEditMet.Click, mnuEditBcfQ.Click, mnuEditPrefs.Click
        '
        ' ** Respond to clicks on Edit Menu
        Dim n As Integer = mnuEdit.DropDownItems.IndexOf(CType(sender, ToolStripItem))
        Select Case n

            Case 0 ' Undo TextBox edits
                ' Undo applies only when the focused control is a TextBox; with any other focus
                ' the click has no effect.
                If TypeOf ActiveControl Is TextBox Then
                    CType(ActiveControl, TextBox).Undo()
                End If

            ' On the diagram tab (TabPages(1)) only Copy acts, putting picDiagram's image on the
            ' clipboard; Cut and Paste do nothing there. Elsewhere the matching shortcut is sent
            ' to the focused control. Choose is 1-based, so n=2 gives "^X", 3 gives "^C" and 4
            ' gives "^V".
            Case 2, 3, 4
                ' Cut, Copy, Paste 
                If SSTabMain.TabPages(1).Visible Then
                    ' Diagram tab
                    If n = 3 Then
                        ' Copy
                        My.Computer.Clipboard.SetImage(picDiagram.Image)
                    End If
                Else
                    ' Cut, copy, paste, edit
                    SendKeys.Send(CStr(Choose(n - 1, "^X", "^C", "^V")))
                End If

            Case 5 ' Replace A with B
                ' Work with File objects on Project form
                Dim str1Find As String = InputBox(StringFormat("This will do a global search and replace on all filenames found in the Project file. It can be useful if you move all project files to a different drive or directory. Here you are prompted to enter the string to search for, then you will be prompted for the string to replace.\n\nEnter case-insensitive string in filenames to search for (for example: C:\OLDDIR\): "), "Replace")
                ' An empty answer to either prompt aborts with nothing changed, and pressing
                ' Cancel on an InputBox also returns an empty string.
                If str1Find <> "" Then
                    Dim str2Replace As String = InputBox(StringFormat("Now enter the replacement string for '{0}' (for example: C:\NEWDIR\): ", str1Find), "Replace")
                    If str2Replace <> "" Then
                        With Project
                            ' This is not undoable!
                            .FileName = Replace(.FileName, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            .HNPFile = Replace(.HNPFile, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            .QNPFile = Replace(.QNPFile, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            .LatFileH = Replace(.LatFileH, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            .WitFile = Replace(.WitFile, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            .XSGFile = Replace(.XSGFile, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            .LatFileQ = Replace(.LatFileQ, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            .PowFile = Replace(.PowFile, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            ' Branch boundary files are rewritten only when set. The loops run up
                            ' to NumBranchesH and NumBranchesQ, so BranchH and BranchQ must hold
                            ' at least that many entries.
                            For n1 As Integer = 0 To .NumBranchesH - 1
                                If .BranchH(n1).USBCFile <> "" Then .BranchH(n1).USBCFile = Replace(.BranchH(n1).USBCFile, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                                If .BranchH(n1).DSBCFile <> "" Then .BranchH(n1).DSBCFile = Replace(.BranchH(n1).DSBCFile, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            Next
                            For n1 As Integer = 0 To .NumBranchesQ - 1
                                If .BranchQ(n1).USBCFile <> "" Then .BranchQ(n1).USBCFile = Replace(.BranchQ(n1).USBCFile, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                                If .BranchQ(n1).DSBCFile <> "" Then .BranchQ(n1).DSBCFile = Replace(.BranchQ(n1).DSBCFile, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            Next
                            ' Meteorologic file names get no empty check and are passed through
                            ' Replace as they stand.
                            For n1 As Integer = 0 To .NumMetFiles - 1
                                .MetFile(n1) = Replace(.MetFile(n1), str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            Next
                            ' Run-option file names follow the same first-match replacement.
                            With .RunOptions
                                .HydName = Replace(.HydName, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                                .FileMainH = Replace(.FileMainH, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                                .FileMainQ = Replace(.FileMainQ, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                                .FileMainQDA = Replace(.FileMainQDA, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                                .FileHeatFlux = Replace(.FileHeatFlux, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                                .FileNutrientFlux = Replace(.FileNutrientFlux, str1Find, str2Replace, 1, 1, CompareMethod.Text)
                            End With
                            ' Marking the project modified makes the close and open prompts offer
                            ' to save. Nothing is written to disk here, unlike the path reset
                            ' below.
                            .Modified = True
                        End With
                        ' LoadForm redisplays the project so the new file names appear on the
                        ' form.
                        LoadForm()
                    End If
                End If

            ' Runs only when the user answers OK to the warning. Unlike Replace, this case saves
            ' the project file straight away.
            Case 6 ' Enforce File Paths
                '  Enforce Files Paths
                If WarningMsg("This will reset all data files paths in the Project file to match the path of the Project file itself. This is useful if you have moved a project (and data files) to a new drive or directory, and if all files are stored in the same directory.\n\nDo you want to continue?") = DialogResult.OK Then
                    With Project
                        ' Each data path is rebuilt as the project directory plus the file's own
                        ' name. With project C:\Proj\run.prj and HNPFile D:\Old\river.hnp, the
                        ' result is C:\Proj\river.hnp.
                        Dim strProjDir As String = Path.GetDirectoryName(.FileName)
                        ' Values starting with "(" are placeholders such as "(Not Specified)" and
                        ' are kept as they are rather than turned into a path.
                        If Not .HNPFile.StartsWith("(") Then .HNPFile = strProjDir & "\" & Path.GetFileName(.HNPFile)
                        If Not .QNPFile.StartsWith("(") Then .QNPFile = strProjDir & "\" & Path.GetFileName(.QNPFile)
                        If Not .LatFileH.StartsWith("(") Then .LatFileH = strProjDir & "\" & Path.GetFileName(.LatFileH)
                        If Not .WitFile.StartsWith("(") Then .WitFile = strProjDir & "\" & Path.GetFileName(.WitFile)
                        If Not .XSGFile.StartsWith("(") Then .XSGFile = strProjDir & "\" & Path.GetFileName(.XSGFile)
                        If Not .LatFileQ.StartsWith("(") Then .LatFileQ = strProjDir & "\" & Path.GetFileName(.LatFileQ)
                        If Not .PowFile.StartsWith("(") Then .PowFile = strProjDir & "\" & Path.GetFileName(.PowFile)
                        For n1 As Integer = 0 To .NumBranchesH - 1
                            If .BranchH(n1).USBCFile <> "" Then .BranchH(n1).USBCFile = strProjDir & "\" & Path.GetFileName(.BranchH(n1).USBCFile)
                            If .BranchH(n1).DSBCFile <> "" Then .BranchH(n1).DSBCFile = strProjDir & "\" & Path.GetFileName(.BranchH(n1).DSBCFile)
                        Next
                        For n1 As Integer = 0 To .NumBranchesQ - 1
                            If .BranchQ(n1).USBCFile <> "" Then .BranchQ(n1).USBCFile = strProjDir & "\" & Path.GetFileName(.BranchQ(n1).USBCFile)
                            If .BranchQ(n1).DSBCFile <> "" Then .BranchQ(n1).DSBCFile = strProjDir & "\" & Path.GetFileName(.BranchQ(n1).DSBCFile)
                        Next
                        ' Meteorologic names are rebuilt without any placeholder or empty check.
                        For n1 As Integer = 0 To .NumMetFiles - 1
                            .MetFile(n1) = strProjDir & "\" & Path.GetFileName(.MetFile(n1))
                        Next
                        With .RunOptions
                            ' Run options use FileOrNull instead of the "(" test; entries it
                            ' reports as "(Not Specified)" are left unchanged.
                            If FileOrNull(.HydName) <> "(Not Specified)" Then .HydName = strProjDir & "\" & Path.GetFileName(.HydName)
                            If FileOrNull(.FileMainH) <> "(Not Specified)" Then .FileMainH = strProjDir & "\" & Path.GetFileName(.FileMainH)
                            If FileOrNull(.FileMainQ) <> "(Not Specified)" Then .FileMainQ = strProjDir & "\" & Path.GetFileName(.FileMainQ)
                            If FileOrNull(.FileMainQDA) <> "(Not Specified)" Then .FileMainQDA = strProjDir & "\" & Path.GetFileName(.FileMainQDA)
                            If FileOrNull(.FileHeatFlux) <> "(Not Specified)" Then .FileHeatFlux = strProjDir & "\" & Path.GetFileName(.FileHeatFlux)
                            If FileOrNull(.FileNutrientFlux) <> "(Not Specified)" Then .FileNutrientFlux = strProjDir & "\" & Path.GetFileName(.FileNutrientFlux)
                        End With
                        .Modified = True
                        ' The rewritten paths are saved in the Version_2_1_3 format. The form is
                        ' then reloaded, and each referenced file's version is checked against its
                        ' header.
                        SavePRJFile(.FileName, enumFileVersion.Version_2_1_3)
                        LoadForm()
                        CheckFileVersions()
                    End With
                End If

            ' Items 8 to 17 mirror buttons on the form. Removing "mnuEdit" from the item name
            ' gives the button name, so mnuEditHnp clicks btnHnp. Controls.Find searches nested
            ' containers too, and a button with that name must exist for x(0) to be read.
            Case 8 To 17
                ' Just call edit routine
                Dim oItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
                Dim btnName As String = oItem.Name.Replace("mnuEdit", "")
                Dim x As Control() = Controls.Find("btn" & btnName, True)
                CType(x(0), Button).PerformClick()

            Case 19
                ' Preferences
                Dim xForm As New frmPreferences
                ' Preferences are shown modally, and the dialog is disposed once it closes.
                xForm.ShowDialog(Me)
                xForm.Dispose()
        End Select
    End Sub


    ''' <summary>
    ''' Serves both the File &gt; Build submenu and the tbBuild toolbar dropdown. The index comes
    ''' from whichever dropdown holds the sender, so both must list their items in the same order.
    ''' </summary>
    Private Sub mnuFileBuild_Click(sender As Object, e As EventArgs) Handles mnuFileBuildHnp.Click, mnuFileBuildQnp.Click, mnuFileBuildXsg.Click, mnuFileBuildLat.Click, mnuFileBuildWit.Click, mnuFileBuildBcf.Click, mnuFileBuildPow.Click, mnuFileBuildMet.Click, tbBuildHNP.Click, tbBuildQNP.Click, tbBuildXSG.Click, tbBuildLat.Click, tbBuildWit.Click, tbBuildBcf.Click, tbBuildPow.Click, tbBuildMet.Click
        '
        ' Purpose: Branch to the function that will import (build) the data files
        '
        Try
            ' Which one was selected?
            Dim nItem As Integer
            ' Toolbar items are told apart by their "tb" name prefix. The cast requires every
            ' sender here to be a ToolStripMenuItem.
            If CType(sender, ToolStripMenuItem).Name.StartsWith("tb") Then
                nItem = tbBuild.DropDownItems.IndexOf(CType(sender, ToolStripItem))
            Else
                nItem = mnuFileBuild.DropDownItems.IndexOf(CType(sender, ToolStripItem))
            End If

            ' Static keeps bWarn across calls on this form. Once the auxiliary-file warning is
            ' accepted it is not shown again; cancelling it leaves bWarn False, so it returns on
            ' the next click. In expert mode the warning is skipped but bWarn is still set.
            Static bWarn As Boolean = False
            ' Choose is 1-based: index 0 maps to HNP, 1 to QNP, 2 to XSG, 4 to LATH and 8 to MET,
            ' while position 3 maps to -1.
            Dim ft As enumFileType = CType(Choose(nItem + 1, enumFileType.HNP, enumFileType.QNP, enumFileType.XSG, -1, enumFileType.LATH, enumFileType.WIT, enumFileType.BCFH, enumFileType.POW, enumFileType.MET), enumFileType)
            Select Case ft
                ' HNP and XSG share ImportGeometry; its argument is True only for index 2, the XSG
                ' item.
                Case enumFileType.HNP, enumFileType.XSG
                    ' Read and Build geometry file from text or mdb files
                    ImportGeometry(nItem = 2)
                Case enumFileType.QNP
                    ' Build QNP 
                    BuildQNP()
                Case Else
                    If Not bWarn Then
                        If Not Project.ExpertMode Then
                            If WarningMsg("This routine will build a new Auxiliary file by importing time series data from a database table for one or more cross sections (as appropriate) for all water quality or meteorologic parameters. The Build File form will be displayed which is used to specify how you want the importing to be done. If you want, you can save import specification files for later use.\n\nNote that this newly created file will NOT be automatically referenced in your Project file; if you want to use it, you'll have to manually select it.\n\nAre you sure you want to continue?") = DialogResult.Cancel Then Exit Sub
                        End If
                        bWarn = True
                    End If
                    ' Build non limn files from cfg spreadsheets or mdb databases
                    ImportAux(ft)
            End Select
        Catch ex As Exception
            ' Any exception from the import routines is reported through ErrorMsg instead of
            ' leaving the click handler.
            ErrorMsg("", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Yes saves through the Save menu item's click, No discards, and Cancel leaves the project
    ''' open. If CloseAllForms returns False, nothing is reset.
    ''' </summary>
    Public Sub mnuFileClose_Click(sender As Object, e As EventArgs) Handles mnuFileClose.Click
        ' Purpose: Close the current project
        '
        If Project.Modified Then
            Select Case MessageBox.Show("Save changes to Project?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                Case DialogResult.Yes
                    mnuFileSave.PerformClick()
                Case DialogResult.No
                Case DialogResult.Cancel
                    Exit Sub
            End Select
        End If

        ' Once every edit form has closed, the file references and branch counts are cleared, the
        ' tabs hidden, the wallpaper shown and the menus disabled, which returns the window to its
        ' no-project state.
        If CloseAllForms() Then
            ' Re-initialize the main Project record
            With Project
                .Description = ""
                .FileName = ""
                .HNPFile = ""
                .LatFileH = ""
                .LatFileQ = ""
                .NumBranchesH = 0
                .NumBranchesQ = 0
                .NumMetFiles = 0
                .NumOtherFiles = 0
                .PowFile = ""
                .QNPFile = ""
                .WitFile = ""
                .XSGFile = ""
            End With
            LoadForm()
            ' Cleared after the reset so the emptied record does not prompt for a save on the next
            ' close or open.
            Project.Modified = False
            SSTabMain.Visible = False
            PictureWallpaper.Visible = True
            MenuEnable(False)
            ' ToString(3) gives the major.minor.build part of the version, and no file name is
            ' shown.
            Me.Text = "DorteVan " & My.Application.Info.Version.ToString(3)
            lblPRJName.Text = "File Name:"
        End If
    End Sub

    ''' <summary>
    ''' Creates a new file of the chosen type for editing, mapping the item index through the same
    ''' Choose table as the build menu.
    ''' </summary>
    Private Sub mnuFileCreate_Click(sender As Object, e As EventArgs) Handles mnuFileCreateHnp.Click, mnuFileCreateQnp.Click, mnuFileCreateXsg.Click, mnuFileCreateLat.Click, mnuFileCreateWit.Click, mnuFileCreateBcf.Click, mnuFileCreatePow.Click, mnuFileCreateMet.Click
        'New HNP, LATH, BCF, QNP, WIT, XSG, POW, MET file
        '
        ' FileNew / FileEdit
        '
        Try
            'Which one are we making?
            Dim n As Integer = mnuFileCreate.DropDownItems.IndexOf(CType(sender, ToolStripItem))
            Dim t As enumFileType = CType(Choose(n + 1, enumFileType.HNP, enumFileType.QNP, enumFileType.XSG, -1, enumFileType.LATH, enumFileType.WIT, enumFileType.BCFH, enumFileType.POW, enumFileType.MET), enumFileType)

            ' Unload open screens
            SaveForm()

            'create new file and open for editing
            Dim xPrj As New ProjectType
            Dim xHydro As New HydroType
            xHydro.Initialize()

            If t = enumFileType.HNP Then
                ' For HNP, the global Project and Hydro are replaced with fresh records while
                ' FileEdit runs; Hydro covers a 30-day period starting today. The original Project
                ' reference is put back once FileEdit returns.
                Dim tmpProject As ProjectType = Project
                Project = xPrj
                Project.NumBranchesH = 0
                Project.NumBranchesQ = 0
                Hydro = xHydro
                With Hydro
                    .Initialize()
                    .StartDate = Today
                    .EndDate = Today.AddDays(30)
                End With
                Dim sf As String = ""
                FileEdit(sf, CType(n, enumFileType), 0, 0, enumBCType.Unknown)
                HNPLoaded = False
                Project = tmpProject

            ElseIf t = enumFileType.QNP And Project.QNPFile <> "(Not Specified)" Then
                BuildQNP()

            ElseIf t = enumFileType.BCFH Then
                ' Boundary conditions (at XSG)
                Dim xForm As New frmBCType
                xForm.BCType = enumBCType.Unknown
                If xForm.ShowDialog(Me) <> DialogResult.OK Then
                    Exit Sub
                End If
                Dim sf As String = ""
                FileEdit(sf, t, 0, 0, xForm.BCType)
                xForm = Nothing

            Else
                ' Edit actual file 
                Dim sf As String = ""
                ' All other types open FileEdit with an empty file name.
                FileEdit(sf, t, 0, 0, enumBCType.Unknown)
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Sub mnuFileExit_Click(sender As Object, e As EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Called with the MRU entry's position and path rather than as an event handler. On Yes, the
    ''' current project is saved through FileSave before switching.
    ''' </summary>
    Public Sub mnuFileMRU_Click(Number As Integer, FileName As String)
        ' Purpose: Open selected file from Most Recently Used list.
        '
        If Project.Modified Then
            Select Case MessageBox.Show("Save changes to Project?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                Case DialogResult.Yes
                    Dim f As Boolean = False
                    FileSave(f)
                Case DialogResult.No
                Case DialogResult.Cancel
                    Exit Sub
            End Select
        End If

        ' LoadPRJFile sets FileName only once the chosen file opens, so a refused close or a failed
        ' load keeps the current project's name.
        If CloseAllForms() Then
            Dim b As Boolean = False
            ' b is applied to Project.Modified as the last step, after the heads file, LoadForm
            ' and CheckFileVersions have run.
            If LoadPRJFile(FileName, b) Then
                ' Load Heads Node Points File & Other Files
                HNPLoaded = False
                LoadHNPFile(Project.HNPFile, True)
                ' Load Project Form
                LoadForm()
                ' Check each file version in Project file against the 
                ' version stored in the file's header record 
                CheckFileVersions()
                ' OK we decide whether Project is modified or not
                Project.Modified = b
                Me.Text = String.Format("DorteVan {0} - {1}", My.Application.Info.Version.ToString(3), Path.GetFileName(Project.FileName))
                lblPRJName.Text = "File Name: " & Project.FileName
            End If
            '  Put file back at top of MRU list
            mru.AddFile(FileName)
            ' The stored list includes the chosen path even when LoadPRJFile did not open it.
            mru.SaveToRegistry()
        End If
    End Sub

    ''' <summary>
    ''' Offers to save a modified project, then lets frmWizard supply the new project's file name.
    ''' </summary>
    Public Sub mnuFileNew_Click(sender As Object, e As EventArgs) Handles mnuFileNew.Click
        '
        ' ** Create New Project
        Try
            'Check to see if current file is modified or not
            If Project.Modified Then
                ' Only Cancel stops and only Yes saves; any other answer carries on without
                ' saving.
                Select Case MsgBox("Save changes to Project?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.AbortRetryIgnore, "DorteVan")
                    Case vbCancel : Exit Sub
                    Case vbYes : mnuFileSave_Click(mnuFileSave, New EventArgs)
                End Select
            End If

            ' Use frmWizard to define new project filename and files to import
            Dim xWizard As New frmWizard
            If xWizard.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub

            ' Create FileName of new project
            Dim NewFileName As String = xWizard.txtFileP.Text

            ' Close all edit forms, except for Map!
            If Not CloseAllForms() Then Exit Sub

            ' The wizard's name is set first. If it is empty or no such file exists, the project
            ' is reset to defaults; otherwise the existing file is loaded as the new project.
            Project.FileName = NewFileName

            ' Open the new project file if one specified
            If NewFileName = "" OrElse Not My.Computer.FileSystem.FileExists(NewFileName) Then

                '  Else, initialize the new project to defaults
                Project.Initialize()
                LoadForm()
                Project.Modified = False
            Else
                Dim b As Boolean = False
                ' A project loaded this way starts unmodified and is added to the MRU list, which
                ' is saved to the registry.
                If LoadPRJFile(NewFileName, b) Then
                    LoadForm()
                    CheckFileVersions()
                    Project.Modified = False

                    '  Update the Most Recently Used (MRU) file list
                    mru.AddFile(Project.FileName)
                    mru.SaveToRegistry()
                End If
            End If
            ' Title and label are refreshed from Project.FileName in both branches.
            Me.Text = String.Format("DorteVan {0} - {1}", My.Application.Info.Version.ToString(3), Path.GetFileName(Project.FileName))
            lblPRJName.Text = "File Name: " & Project.FileName

            ' Okay. Dispose of Wizard form
            frmWizard.Dispose()
            xWizard = Nothing

            ' Display project tabs in case user does want to import file(s)
            SSTabMain.Visible = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Before the file dialog opens, a modified project can be saved with FileSave; Cancel stops
    ''' everything.
    ''' </summary>
    Public Sub mnuFileOpen_Click(sender As Object, e As EventArgs) Handles mnuFileOpen.Click
        '
        ' Purpose: Open an existing project and load Project screen
        '
        Try
            'Check to see if current file is modified or not
            If Project.Modified Then
                Select Case MessageBox.Show("Save changes to Project?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                    Case DialogResult.Yes
                        Dim f As Boolean = False
                        FileSave(f)
                    Case DialogResult.No
                        'Nothing
                    Case DialogResult.Cancel
                        Exit Sub
                End Select
            End If

            ' Select the File 
            Dim dir As String = GetSetting("DorteVan 3.0", "General", "LastOpenDir", "")
            ' The dialog starts in the current project's folder when one is set, and otherwise in
            ' the LastOpenDir registry setting.
            If Not String.IsNullOrEmpty(Project.FileName) Then dir = Path.GetDirectoryName(Project.FileName)
            Dim File As String = OpenFileName(dir, arFileFilter(10), Nothing, "Open", False)
            ' An empty file name skips the rest of the handler.
            If File <> "" Then
                ' Unload all open windows except Map form; a window that stays open keeps the
                ' current project
                If Not CloseAllForms() Then Exit Sub

                Dim b As Boolean = False
                ' Here CheckFileVersions runs before the heads file is loaded and before LoadForm,
                ' and b again becomes Project.Modified at the end.
                If LoadPRJFile(File, b) Then
                    ' Load Heads Node Points File if one specified; other files handled by frmHnp
                    CheckFileVersions()
                    HNPLoaded = False
                    LoadHNPFile(Project.HNPFile, True)
                    ' Load Project Form if it is already Loaded
                    LoadForm()
                    ' We decide whether Project is modified or not
                    Project.Modified = b
                    ' Put file back at top of MRU list
                    mru.AddFile(Project.FileName)
                End If
                ' Title and label reflect Project.FileName whether or not LoadPRJFile succeeded.
                Me.Text = String.Format("DorteVan {0} - {1}", My.Application.Info.Version.ToString(3), Path.GetFileName(Project.FileName))
                lblPRJName.Text = "File Name: " & Project.FileName
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens an existing data file of the chosen type for editing.
    ''' </summary>
    Private Sub mnuFileOpenInput_Click(sender As Object, e As EventArgs) Handles mnuFileOpenHnp.Click, mnuFileOpenQnp.Click, mnuFileOpenXsg.Click, mnuFileOpenLat.Click, mnuFileOpenWit.Click, mnuFileOpenBcf.Click, mnuFileOpenPow.Click, mnuFileOpenMet.Click
        '
        ' Purpose: Find correct CTL file and open for editing
        '
        Try
            ' Uses the same Choose table as the build and create menus, indexed from
            ' mnuFileOpenInput.
            Dim ft As enumFileType = CType(Choose(mnuFileOpenInput.DropDownItems.IndexOf(CType(sender, ToolStripItem)) + 1, enumFileType.HNP, enumFileType.QNP, enumFileType.XSG, -1, enumFileType.LATH, enumFileType.WIT, enumFileType.BCFH, enumFileType.POW, enumFileType.MET), enumFileType)

            'Unload open screens
            SaveForm()

            Dim xProject As New ProjectType()
            Dim TmpProject As New ProjectType()
            Dim xQual As New QualType()
            Dim xHydro As New HydroType()
            ' HNP keeps the current Project in TmpProject and swaps in fresh Project and Hydro
            ' records. The fresh Project keeps only the file name, so the dialog can still start
            ' in the project's folder. QNP keeps Project as it is and replaces only Qual.
            Select Case ft
                Case enumFileType.HNP
                    TmpProject = Project
                    Project = xProject
                    Project.FileName = TmpProject.FileName
                    Hydro = xHydro

                Case enumFileType.QNP
                    TmpProject = Project
                    Qual = xQual
            End Select

            ' Find input file 
            Dim dir As String = CStr(My.Computer.FileSystem.SpecialDirectories.MyDocuments)
            ' The dialog opens in My Documents unless the project file exists on disk, in which
            ' case that file's folder is used.
            If Not String.IsNullOrEmpty(Project.FileName) AndAlso My.Computer.FileSystem.FileExists(Project.FileName) Then dir = Path.GetDirectoryName(Project.FileName)
            ' The file filter is taken from arFileFilter at the file type's numeric value.
            Dim nomFich As String = OpenFileName(dir, arFileFilter(CInt(ft)), Nothing, "Open", False)

            ' If one was selected, edit it!
            If nomFich <> "" Then FileEdit(nomFich, ft, 0, 0, enumBCType.Unknown)

            ' Clean up
            HNPLoaded = False
            ' Only HNP and QNP stored the project in TmpProject, so only they restore it.
            If ft = enumFileType.HNP Or ft = enumFileType.QNP Then Project = TmpProject
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Sub mnuFileOpenLast_Click(sender As Object, e As EventArgs) Handles mnuFileOpenLast.Click
        '
        ' ** Open the most recent file
        '
        If mnuFileMRU.DropDownItems.Count > 0 Then
            ' Reopens the newest project by clicking the first MRU item; with an empty list
            ' nothing happens.
            mnuFileMRU.DropDownItems(0).PerformClick()
        End If
    End Sub

End Class
End Namespace
