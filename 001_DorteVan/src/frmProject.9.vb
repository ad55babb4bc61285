Imports System.IO

Namespace DorteVan
Partial Friend Class frmProject
    Inherits System.Windows.Forms.Form

    Private Sub frmProject_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ProjectForm = Me
            InitializeConstants()
            Project.Initialize()
            ShowGettingStarted = CBool(GetSetting(REGAPP, "General", "ShowGettingStarted", CStr(ShowGettingStarted)))

            'Recent projects under the File menu
            mru = New clsMruStripMenu(mnuFileMRU, AddressOf mnuFileMRU_Click, REGAPP)

            LoadForm()
            Project.Modified = False
            'The window shows here, so Shown comes after the settings above
            GetWindowPos(REGAPP, Me)

            'Reload the last project
            If Project.AutoLoad Then mnuFileOpenLast.PerformClick()

            If Project.CheckUpdates AndAlso Updates.UpdatesInstalled(Project.UpdateLocation, False, ShutdownCommandline) Then
                BeginInvoke(New MethodInvoker(AddressOf Close))
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmProject_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Project.Modified Then
            Select Case MessageBox.Show("Save changes to Project?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                Case DialogResult.Yes
                    If Not FileSave(False) Then e.Cancel = True : Exit Sub
                Case DialogResult.Cancel
                    e.Cancel = True : Exit Sub
            End Select
        End If
        If Not CloseAllForms() Then e.Cancel = True : Exit Sub
        SaveWindowPos(REGAPP, Me)
        If mru IsNot Nothing Then mru.SaveToRegistry()
    End Sub

    Private Sub frmProject_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'Start the installer of an update once the program has closed
        If ShutdownCommandline <> "" Then
            Try
                StartProcess(ShutdownCommandline)
            Catch ex As Exception
                ErrorMsg(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the form from Project: the description, the input files (blank ones show "(Not
    ''' Specified)"), the boundary condition and meteorologic lists, the other files and the title.
    ''' </summary>
    Friend Sub LoadForm()
        With Project
            txtDescription.Text = .Description
            txtHnp.Text = FileOrNull(.HNPFile)
            txtQnp.Text = FileOrNull(.QNPFile)
            txtLatH.Text = FileOrNull(.LatFileH)
            txtWit.Text = FileOrNull(.WitFile)
            txtXsg.Text = FileOrNull(.XSGFile)
            txtLatQ.Text = FileOrNull(.LatFileQ)
            txtPow.Text = FileOrNull(.PowFile)
            'The diagram reads the auxiliary files of this project afresh
            AuxLat = Nothing : AuxWit = Nothing : AuxPow = Nothing

            LoadBcfLists()

            cboMet.Items.Clear()
            For i As Integer = 0 To .NumMetFiles - 1
                cboMet.Items.Add(.MetFile(i))
            Next
            If cboMet.Items.Count > 0 Then cboMet.SelectedIndex = 0

            lvFileList.Items.Clear()
            For i As Integer = 0 To .NumOtherFiles - 1
                StickIconOntoListView(.OtherFile(i))
            Next

            If String.IsNullOrEmpty(.FileName) Then
                Me.Text = "DorteVan " & My.Application.Info.Version.ToString(3)
                lblPRJName.Text = "File Name:"
            Else
                Me.Text = String.Format("DorteVan {0} - {1}", My.Application.Info.Version.ToString(3), Path.GetFileName(.FileName))
                lblPRJName.Text = "File Name: " & .FileName
            End If
        End With
        PictureWallpaper.Visible = False
        SSTabMain.Visible = True
        MenuEnable(True)
        If SSTabMain.SelectedIndex = 1 Then DrawNetwork(picDiagram)
    End Sub

    ''' <summary>
    ''' Fills the boundary condition lists from Project; a save in the hydrodynamic editor refreshes
    ''' only these, so the window's other unsaved edits stay.
    ''' </summary>
    Friend Sub LoadBcfLists()
        With Project
            'Boundary condition files are listed as "file <US Branch n>" or "file <DS Branch n>"
            For Each bc As Boolean In {True, False}
                Dim cbo As ComboBox = IIf(bc, cboBcfH, cboBcfQ)
                Dim Branches() As BranchTypeP = IIf(bc, .BranchH, .BranchQ)
                cbo.Items.Clear()
                For i As Integer = 0 To IIf(bc, .NumBranchesH, .NumBranchesQ) - 1
                    If Not String.IsNullOrEmpty(Branches(i).USBCFile) Then cbo.Items.Add(String.Format("{0} <US Branch {1}>", Branches(i).USBCFile, i + 1))
                    If Not String.IsNullOrEmpty(Branches(i).DSBCFile) Then cbo.Items.Add(String.Format("{0} <DS Branch {1}>", Branches(i).DSBCFile, i + 1))
                Next
                If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
            Next
        End With
    End Sub

    ''' <summary>
    ''' Saves the project file, asking for its name when SaveAs is set or it has none yet. Returns
    ''' False if the user cancels or the save fails.
    ''' </summary>
    Friend Function FileSave(Optional ByVal SaveAs As Boolean = False) As Boolean
        SaveForm()
        Dim FileName As String = Project.FileName
        If SaveAs OrElse String.IsNullOrEmpty(FileName) Then
            Dim Dir As String = If(String.IsNullOrEmpty(FileName), GetSetting(REGAPP, "General", "LastOpenDir", ""), Path.GetDirectoryName(FileName))
            FileName = SaveFileName(Dir, arFileFilter(enumFileType.PRJ), Path.GetFileName(FileName), "Save Project As")
            If String.IsNullOrEmpty(FileName) Then Return False
        End If
        'SavePRJFile clears Modified once the file is written; it also returns False when it has
        'written the file but warned of listed files that are missing
        Project.Modified = True
        SavePRJFile(FileName)
        If Project.Modified Then Return False
        Project.FileName = FileName
        mru.AddFile(FileName)
        mru.SaveToRegistry()
        Me.Text = String.Format("DorteVan {0} - {1}", My.Application.Info.Version.ToString(3), Path.GetFileName(FileName))
        lblPRJName.Text = "File Name: " & FileName
        Return True
    End Function

    ''' <summary>
    ''' Enables the menus and buttons that need an open project; the run commands also need the input
    ''' files they read.
    ''' </summary>
    Friend Sub MenuEnable(ByVal Enable As Boolean)
        For Each Item As ToolStripItem In {mnuFileClose, mnuFileSave, mnuFileSaveAs, mnuFileArchive, mnuFileOutput, mnuFilePrint, mnuFilePDF, _Toolbar_Button3, _Toolbar_Button4}
            Item.Enabled = Enable
        Next
        Dim HasH As Boolean = Enable AndAlso txtHnp.Text.Trim <> "" AndAlso Not txtHnp.Text.StartsWith("(")
        Dim HasQ As Boolean = Enable AndAlso txtQnp.Text.Trim <> "" AndAlso Not txtQnp.Text.StartsWith("(")
        For Each Item As ToolStripItem In {mnuRunR, mnuRunH, tbRunR, tbRunH}
            Item.Enabled = HasH
        Next
        mnuRunQ.Enabled = HasQ : tbRunQ.Enabled = HasQ
        mnuRunBoth.Enabled = HasH And HasQ : tbRunBoth.Enabled = HasH And HasQ
    End Sub

    ''' <summary>
    ''' Opens the Auxiliary Input File Builder to build a new file of the given type.
    ''' </summary>
    Friend Sub ImportAux(ByVal FileType As enumFileType)
        With New frmImport
            If .Initialize("", FileType) Then .ShowDialog(Me)
        End With
    End Sub

    ''' <summary>
    ''' Browses for a file of the given type and puts it in place of the one shown; a boundary
    ''' condition file keeps its branch tag. The diagram reads the new file: the auxiliary files
    ''' afresh, a boundary file with the HNP's branches that take its name from the project.
    ''' </summary>
    Friend Sub BrowseAndReplace(ByVal FileType As enumFileType)
        Dim IsList As Boolean = FileType = enumFileType.BCFH OrElse FileType = enumFileType.BCFQ OrElse FileType = enumFileType.MET
        Dim Ctl As Control = Controls.Find(IIf(IsList, "cbo", "txt") & GetFileTypeName(FileType), True)(0)
        If IsList AndAlso CType(Ctl, ComboBox).SelectedIndex = -1 Then Exit Sub
        Dim BranchTag As String = If(Ctl.Text.Contains("<"), " <" & Ctl.Text.Split("<")(1), "")
        FileBrowse(arFileFilter(FileType), Ctl)
        If BranchTag <> "" AndAlso Not Ctl.Text.Contains("<") Then
            With CType(Ctl, ComboBox)
                Dim i As Integer = .SelectedIndex
                .Items(i) = .Text & BranchTag
                .SelectedIndex = i
            End With
        End If
        AuxLat = Nothing : AuxWit = Nothing : AuxPow = Nothing
        If FileType = enumFileType.BCFH Then HNPLoaded = False
    End Sub

    ''' <summary>
    ''' Opens the input file named beside the button in its editor; its link label and the Edit
    ''' menu click the button too.
    ''' </summary>
    Private Sub btnFile_Click(sender As Object, e As EventArgs) Handles btnHnp.Click, btnQnp.Click, btnLatH.Click, btnWit.Click, btnXsg.Click, btnBcfH.Click, btnLatQ.Click, btnPow.Click, btnMet.Click, btnBcfQ.Click
        Dim Name As String = CType(sender, Control).Name.Replace("btn", "")
        Dim FileName As String = Controls.Find(IIf(Name.Contains("Met") Or Name.Contains("Bcf"), "cbo", "txt") & Name, True)(0).Text
        If FileName.Trim = "" OrElse FileName.StartsWith("(") Then
            WarningMsg("No file is specified; use the button's drop-down menu to select an existing file or to create a new one.")
        Else
            SaveForm()
            'A boundary file's item names its branch and end ("file <US Branch 2>"): the editor takes the branch number, 1 for upstream and 0 for downstream; a meteorologic file its place in the list
            Dim Tag As String = If(FileName.Contains("<"), FileName.Split("<")(1), "")
            FileEdit(GetLongFilename(FileName), GetFileType(Name), If(sender Is btnMet, cboMet.SelectedIndex, CInt(Val(Tag.Substring(Tag.LastIndexOf(" ") + 1)))), If(Tag.StartsWith("US"), 1, 0))
        End If
    End Sub

    ''' <summary>
    ''' The diagram shows what the check boxes ask for.
    ''' </summary>
    Private Sub chkDisplay_CheckedChanged(sender As Object, e As EventArgs) Handles chkHeatLoads.CheckedChanged, chkLatInflows.CheckedChanged, chkMetFiles.CheckedChanged, chkWithdrawals.CheckedChanged, chkXSectNames.CheckedChanged
        If SSTabMain.SelectedIndex = 1 Then DrawNetwork(picDiagram)
    End Sub

    Private Sub btnCheckAll_Click(sender As Object, e As EventArgs) Handles btnCheckAll.Click
        For Each chk As CheckBox In {chkLatInflows, chkWithdrawals, chkHeatLoads, chkMetFiles, chkXSectNames}
            chk.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Files dropped on the list join the other project files.
    ''' </summary>
    Private Sub lvFileList_DragDrop(sender As Object, e As DragEventArgs) Handles lvFileList.DragDrop
        For Each strFile As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
            StickIconOntoListView(strFile)
        Next
        Project.Modified = True
    End Sub

    Private Sub mnuDiagramCopy_Click(sender As Object, e As EventArgs) Handles mnuDiagramCopy.Click
        If picDiagram.Image IsNot Nothing Then My.Computer.Clipboard.SetImage(picDiagram.Image)
    End Sub

    ''' <summary>
    ''' Saves the whole diagram (not only the part in view) as a PNG or bitmap image.
    ''' </summary>
    Private Sub mnuDiagramSave_Click(sender As Object, e As EventArgs) Handles mnuDiagramSave.Click
        If bmpNetwork Is Nothing Then Exit Sub
        Dim FileName As String = SaveFileName(Nothing, "PNG Image|*.png|Bitmap Image|*.bmp", Path.ChangeExtension(Path.GetFileName(Project.FileName), ".png"), "Save Network Diagram")
        If String.IsNullOrEmpty(FileName) Then Exit Sub
        bmpNetwork.Save(FileName, IIf(Path.GetExtension(FileName).ToUpper = ".BMP", Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Png))
    End Sub

    ''' <summary>
    ''' Prints the whole diagram on one page, scaled to fit within the margins.
    ''' </summary>
    Private Sub mnuDiagramPrint_Click(sender As Object, e As EventArgs) Handles mnuDiagramPrint.Click
        If bmpNetwork Is Nothing Then Exit Sub
        Try
            Using pd As New Printing.PrintDocument With {.DocumentName = "Network Diagram", .DefaultPageSettings = printDoc.DefaultPageSettings}, dlg As New PrintDialog With {.Document = pd}
                AddHandler pd.PrintPage, Sub(s As Object, ev As Printing.PrintPageEventArgs)
                                             Dim r As Rectangle = ev.MarginBounds
                                             Dim k As Single = Math.Min(r.Width / bmpNetwork.Width, r.Height / bmpNetwork.Height)
                                             ev.Graphics.DrawImage(bmpNetwork, r.X, r.Y, bmpNetwork.Width * k, bmpNetwork.Height * k)
                                         End Sub
                If dlg.ShowDialog(Me) = DialogResult.OK Then pd.Print()
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Class
End Namespace
