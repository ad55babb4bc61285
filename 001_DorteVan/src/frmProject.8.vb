' Handles the project window's menu, link and toolbar events. The archive command zips the
' project's input files, then the project file, sharing one running counter with AddToZip so the
' progress display counts every slot. Other handlers forward to a shared path: links press the
' matching button, context-menu items call the toolbar handler, and the zoom trackbar clicks a
' zoom menu item. The import commands replace the project from a HEC model or open the auxiliary
' builder on an import file.
Imports ICSharpCode.SharpZipLib.Zip

Namespace DorteVan
Partial Friend Class frmProject
    Inherits System.Windows.Forms.Form

#Region " Generic Form Events & Routines"
    ''' <summary>
    ''' Asks for a target name and builds a new zip from the project's files. Because the Finally
    ''' block calls WriteProgress(Me), progress is reset even when the dialog is cancelled, since
    ''' Exit Sub inside a Try still runs Finally.
    ''' </summary>
    Private Sub mnuFileArchive_Click(sender As Object, e As EventArgs) Handles mnuFileArchive.Click
        Try
            Dim ArchName As String
            Dim zf As ZipFile
            With New SaveFileDialog
                .AddExtension = True
                .CreatePrompt = False
                .DefaultExt = ".zip"
                .InitialDirectory = AppDataPath
                ' The suggested name is the project file name with its extension changed to .zip.
                .FileName = IO.Path.ChangeExtension(Project.FileName, ".zip")
                .Filter = "Archive file (*.zip)|*.zip"
                .OverwritePrompt = True
                .Title = "Select Archive"
                If .ShowDialog = DialogResult.Cancel Then Exit Sub
                ArchName = .FileName
            End With
            ' The save dialog has already confirmed overwriting. Deleting the old file lets
            ' ZipFile.Create start an empty archive rather than fail on or merge with the old one.
            If My.Computer.FileSystem.FileExists(ArchName) Then My.Computer.FileSystem.DeleteFile(ArchName)
            zf = ZipFile.Create(ArchName)
            With Project
                Dim FileNum As Integer = 0
                ' Seven fixed files plus the project file give 8, then two boundary files per H
                ' and per Q branch and one per met file. For example, 3 H and 3 Q branches and 2
                ' met files give 8 + 12 + 2 = 22.
                Dim Cnt As Integer = 8 + (.NumBranchesH + .NumBranchesQ) * 2 + .NumMetFiles
                ' FileNum is passed ByRef, so each call advances it. The order of calls here sets
                ' the order of entries in the archive and of the progress steps.
                AddToZip(zf, .HNPFile, FileNum, Cnt)
                AddToZip(zf, .QNPFile, FileNum, Cnt)
                AddToZip(zf, .LatFileH, FileNum, Cnt)
                AddToZip(zf, .WitFile, FileNum, Cnt)
                AddToZip(zf, .XSGFile, FileNum, Cnt)
                AddToZip(zf, .LatFileQ, FileNum, Cnt)
                AddToZip(zf, .PowFile, FileNum, Cnt)
                For i As Integer = 0 To .NumBranchesH - 1
                    AddToZip(zf, .BranchH(i).USBCFile, FileNum, Cnt)
                    AddToZip(zf, .BranchH(i).DSBCFile, FileNum, Cnt)
                Next i
                For i As Integer = 0 To .NumBranchesQ - 1
                    AddToZip(zf, .BranchQ(i).USBCFile, FileNum, Cnt)
                    AddToZip(zf, .BranchQ(i).DSBCFile, FileNum, Cnt)
                Next i
                For i As Integer = 0 To .NumMetFiles - 1
                    AddToZip(zf, .MetFile(i), FileNum, Cnt)
                Next i
                AddToZip(zf, .FileName, FileNum, Cnt)
            End With
            ' Each entry was already committed in AddToZip, so Close only releases the archive
            ' file.
            zf.Close()
            MessageBox.Show(String.Format("Archive file {0} has been created.", ArchName), "Send to Archive", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorMsg("Sorry, but an unhandled error has occurred.", ex)
        Finally
            WriteProgress(Me)
        End Try
    End Sub
    ''' <summary>
    ''' FileNum is raised before any check, so a blank or missing file still uses up its progress
    ''' slot and the count stays in step with FileCount. Returns False without adding when
    ''' FileOrNull gives "NULL" or the file does not exist, and True after adding.
    ''' </summary>
    Private Function AddToZip(zf As ZipFile, FileName As String, ByRef FileNum As Integer, FileCount As Integer) As Boolean

        FileNum += 1
        If FileOrNull(FileName) = "NULL" Then Return False
        If Not My.Computer.FileSystem.FileExists(FileName) Then Return False
        WriteProgress(Me, FileNum, FileCount, "Adding {0} to archive file...", IO.Path.GetFileName(FileName))
        ' Refresh and DoEvents let the progress text paint while the UI thread is busy zipping.
        Refresh()
        Application.DoEvents()
        With zf
            ' Each file is added in its own BeginUpdate/CommitUpdate pair, so the archive is
            ' updated once per file rather than once at the end.
            .BeginUpdate()
            .Add(FileName)
            .CommitUpdate()
        End With
        Return True

    End Function
    ''' <summary>
    ''' Edit-menu items 8 to 17 map in order to the ten file controls. Choose is 1-based, so i - 7
    ''' runs from 1 to 10; for example, item 8 is txtHnp and item 13 is cboBcfH.
    ''' </summary>
    Private Sub mnuEdit_DropDownOpening(sender As Object, e As EventArgs) Handles mnuEdit.DropDownOpening
        For i As Integer = 8 To 17
            Dim txt As String = CStr(Choose(i - 7, txtHnp, txtQnp, txtLatH, txtWit, txtXsg, cboBcfH, txtLatQ, txtPow, cboMet, cboBcfQ).Text)
            ' Only the text before the first "<" is kept and trimmed, so an item is enabled only
            ' for a named file that exists once GetLongFilename expands it.
            txt = txt.Split("<")(0).Trim
            mnuEdit.DropDownItems(i).Enabled = (Not String.IsNullOrEmpty(txt) AndAlso Not txt.StartsWith("<") AndAlso My.Computer.FileSystem.FileExists(GetLongFilename(txt)))
        Next i
    End Sub
    Private Sub lvFileList_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lvFileList.DragEnter
        ' Only file-list drops are accepted, shown with the copy cursor.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub mnuFileList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuFileList.ItemClicked
        ' Index 1 is not handled. The toolbar's own handler runs, as Mono's PerformClick raises
        ' only the button's Click.
        Select Case mnuFileList.Items.IndexOf(e.ClickedItem)
            Case 0
                ' A new ItemClicked argument wrapping the matching toolbar button lets the toolbar
                ' handler do the work, so menu and toolbar share one code path.
                tbFileList_ItemClicked(tbFileList, New ToolStripItemClickedEventArgs(tbFileListRun))
            Case 2
                tbFileList_ItemClicked(tbFileList, New ToolStripItemClickedEventArgs(tbFileListAdd))
            Case 3
                tbFileList_ItemClicked(tbFileList, New ToolStripItemClickedEventArgs(tbFileListRemove))
        End Select
    End Sub
    Private Sub mnuFileImport_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileImport.Click
        If Project.Modified Then
            ' If the user cancels or the save fails, nothing is imported and the current project
            ' is kept.
            If Not FileSave(False) Then Exit Sub
        End If
        Project.Initialize()
        ' If the geometry import fails, the project stays in its just-initialized state, which the window shows.
        If Not ImportGeometry(False) Then LoadForm() : Exit Sub
        Project.Description = Hydro.Description
        ' The new project takes its name from the hydrodynamic input file, with the .prj
        ' extension.
        Project.FileName = IO.Path.ChangeExtension(Project.HNPFile, ".prj")
        LoadForm() 'Basically this is to update the title bar
        Project.Modified = True
        ' VB string literals have no escape sequences, so the literal "\n" is replaced with vbCr
        ' to break the line.
        MessageBox.Show("Basic Project, Hydrodynamic Input, and Cross Section files have been created for you using much of the information from the HEC model. Note that many aspects of the HEC model cannot be imported, so it is very important to review the Hydrodynamic Input file for correctness and reasonableness, and likely that editing will be required. Note that boundary conditions must also be specified.\n\nFor additional assistance in creating the Water Quality input file, or other auxiliary files (like Boundary Conditions, Lateral Inflows and Withdrawals, etc.), use the File | Build Input File menus.".Replace("\n", vbCr), "Import HEC Model", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub mnuFileImportAux_Click(sender As Object, e As EventArgs) Handles mnuFileImportAux.Click
        Dim FileType As enumFileType 'This will determine what kind of input file is being built
        Dim ImportFile As String
        ' The last import folder is kept in the settings store; by default it is the folder above
        ' the project's folder.
        Dim ImportDir As String = GetSetting("DorteVan 3.0", "Import", "ImportDir", IO.Path.GetDirectoryName(IO.Path.GetDirectoryName(Project.FileName)))
        Dim Filt As String = ""
        For i As Integer = 1 To 5
            Dim ft As enumFileType = CType(Choose(i, enumFileType.LATH, enumFileType.WIT, enumFileType.BCFH, enumFileType.POW, enumFileType.MET), enumFileType)
            ' Adds one filter pair per type of the form "<Proper name> import files (*.imp<ext>)",
            ' with the extension lowercased.
            Filt &= String.Format("{0} import files (*.imp{1})|*.imp{1}|", Proper(FileExtension(ft)), FileExtension(ft).ToLower)
        Next i
        Filt &= "All files (*.*)|*.*|"
        ImportFile = OpenFileName(ImportDir, Filt, Nothing, "Open", False)
        If ImportFile = "" Then Exit Sub
        ' The type is chosen by a case-insensitive match of ".imp" plus the type's extension. If
        ' nothing matches, for example a file picked under All files, FileType keeps the enum's
        ' zero value.
        For i As Integer = 1 To 5
            Dim ft As enumFileType = CType(Choose(i, enumFileType.LATH, enumFileType.WIT, enumFileType.BCFH, enumFileType.POW, enumFileType.MET), enumFileType)
            If String.Equals(IO.Path.GetExtension(ImportFile), ".imp" & FileExtension(ft), StringComparison.OrdinalIgnoreCase) Then
                FileType = ft
                Exit For
            End If
        Next i
        SaveSetting("DorteVan 3.0", "Import", "ImportDir", IO.Path.GetDirectoryName(ImportFile))
        With New frmImport
            ' The dialog opens only if Initialize succeeds. It shows even if LoadIMPFile fails,
            ' with the file name set and the import marked unmodified.
            If .Initialize("", FileType) Then
                If .LoadIMPFile(ImportFile) Then .LoadForm()
                .Import.FileName = ImportFile
                .Import.Modified = False
                .Text = "DorteVan Auxiliary Input File Builder (" & Proper(FileExtension(FileType)) & ") - " & ImportFile
                .ShowDialog(Me)
            End If
        End With
    End Sub
    Private Sub Updates_Progress(Value As Integer, MaxValue As Integer, Text As String) Handles Updates.Progress
        ' Relays progress from the Updates object to the form's progress display; the completion
        ' handler clears it.
        WriteProgress(Me, Value, MaxValue, Text)
    End Sub
    Private Sub Updates_ProgressComplete() Handles Updates.ProgressComplete
        WriteProgress(Me)
    End Sub
    Private Sub frmProject_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Makes the form fully visible once it is shown, then opens the Getting Started form if
        ' that option is set.
        Opacity = 1
        If ShowGettingStarted Then ShowGettingStartedForm()
    End Sub
    Private Sub lnk_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) _
        Handles lnkHnp.LinkClicked, lnkQnp.LinkClicked, lnkBcfH.LinkClicked, lnkXsg.LinkClicked,
        lnkWit.LinkClicked, lnkLatH.LinkClicked, lnkBcfQ.LinkClicked, lnkMet.LinkClicked, lnkPow.LinkClicked, lnkLatQ.LinkClicked

        ' The link name maps to a button by swapping "lnk" for "btn"; for example, lnkHnp becomes
        ' btnHnp. Find searches nested controls and the first match is clicked.
        Dim ButtonName As String = CType(sender, LinkLabel).Name.Replace("lnk", "btn")
        CType(Controls.Find(ButtonName, True)(0), Button).PerformClick()

    End Sub
    Private Sub mnuFilePageSetup_Click(sender As Object, e As EventArgs) Handles mnuFilePageSetup.Click
        With New PageSetupDialog
            ' The dialog edits printDoc's page settings directly and is disposed once closed.
            .Document = printDoc
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub
#End Region

#Region " Diagram Page Routines "
    Private Sub mnuDiagramZoomAuto_Click(sender As Object, e As EventArgs) Handles mnuDiagramZoomAuto.Click, mnuDiagramZoom150.Click, mnuDiagramZoom200.Click, mnuDiagramZoom300.Click, mnuDiagramZoom500.Click, mnuDiagramZoom1000.Click

        'Set all checked properties to false
        mnuDiagramZoomAuto.Checked = False
        ' The zoom items behave like radio buttons, with only the clicked one checked.
        mnuDiagramZoom150.Checked = False
        mnuDiagramZoom200.Checked = False
        mnuDiagramZoom300.Checked = False
        mnuDiagramZoom500.Checked = False
        mnuDiagramZoom1000.Checked = False
        CType(sender, ToolStripMenuItem).Checked = True
        ' The scroll position is reset for each zoom change, and the scrollbar is shown only for
        ' fixed zoom levels.
        hsNetwork.Value = hsNetwork.Minimum
        hsNetwork.Visible = (sender IsNot mnuDiagramZoomAuto)
        DrawNetwork(picDiagram)

    End Sub
    Private Sub trkZoom_Scroll(sender As Object, e As EventArgs) Handles trkZoom.Scroll
        Dim Items() As ToolStripMenuItem = {mnuDiagramZoomAuto, mnuDiagramZoom150, mnuDiagramZoom200, mnuDiagramZoom300, mnuDiagramZoom500, mnuDiagramZoom1000}
        ' Choose is 1-based, so trackbar values 1 to 6 pick Auto through 1000%; for example, 3
        ' picks the 200% item. Clicking it runs the zoom handler above.
        Dim Item As ToolStripMenuItem = CType(Choose(trkZoom.Value, Items), ToolStripMenuItem)
        Item.PerformClick()
    End Sub
#End Region

#Region " Input File Routines "
    Private Sub mnuFileBMDUtil_Click(sender As Object, e As EventArgs) Handles mnuFileBMDUtil.Click
        Try
            ' Runs BMDUtil.exe from the application folder, and any failure is reported through
            ' ErrorMsg.
            StartProcess(IO.Path.Combine(My.Application.Info.DirectoryPath, "BMDUtil.exe"), Nothing)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
End Namespace
