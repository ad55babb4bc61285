' Runs the water quality input editor window: loading and closing with a save prompt, the menu and
' toolbar commands, a printed listing of Qual, the split buttons and menus for auxiliary files,
' and the parameter, branch and kinetics grids. Edits go into the shared Qual object and set
' Qual.Modified. Printing and closing call SaveForm first, so pending edits reach Qual, and
' FileSave writes the file. Toolbar clicks, link clicks and file menu clicks are each routed to a
' menu item or split button. Switching branch saves the shown branch under PreviousBranch before
' the new one loads.
Imports WRDB.Controls

Namespace DorteVan
Partial Friend Class frmQual
    Inherits System.Windows.Forms.Form

#Region "Form Load, Closing"
    Private Sub frmQual_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The registry key here must match the one in frmQual_FormClosed, or the saved position is
        ' never read back.
        GetWindowPos("DorteVan 3.0", Me)
        FixHelpText(Me, HelpProvider1)
        LoadForm()
    End Sub

    Private Sub frmQual_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Copies the window into Qual first, so pending edits count; a grid edit that cannot be
            ' committed keeps the window open.
            If Not SaveForm() Then
                e.Cancel = True
            ElseIf Qual.Modified Then
                Select Case MessageBox.Show("Save changes to Water Quality input file?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                    Case DialogResult.Cancel : e.Cancel = True
                    ' The window closes only when FileSave returns True; a failed or cancelled
                    ' save leaves it open.
                    Case DialogResult.Yes : e.Cancel = Not FileSave(False)
                End Select
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmQual_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("DorteVan 3.0", Me)
        ' The position is saved after the close is final, and QualForm is cleared so the global no
        ' longer refers to a closed window.
        QualForm = Nothing
    End Sub
#End Region

#Region "Menus and Toolbar"
    Private Sub mnuFileSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileSave.Click
        FileSave(False)
    End Sub

    Private Sub mnuFileSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileSaveAs.Click
        FileSave(True)
    End Sub

    Private Sub mnuFileSaveClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileSaveClose.Click
        ' The window closes only after a successful save; Close still runs FormClosing afterwards.
        If FileSave(False) Then Close()
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileClose.Click
        Close()
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditCut.Click, mnuEditCopy.Click, mnuEditPaste.Click
        ' SendKeys passes the shortcut to the focused control, so cut, copy and paste work in any
        ' text box or grid cell editor without knowing its type.
        SendKeys.Send(IIf(sender Is mnuEditCut, "^X", IIf(sender Is mnuEditCopy, "^C", "^V")))
    End Sub

    Private Sub mnuEditUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditUndo.Click
        ' A text box keeps its own undo buffer; anything else is treated as a grid.
        If TypeOf ActiveControl Is TextBox Then
            CType(ActiveControl, TextBox).Undo()
        Else
            ' Grids are undone one step through their editors.
            For Each dgv As DGVEditor In New DGVEditor() {dgvPlotted, dgvGlobalKinetics, dgvBranchKinetics, dgvXSectKinetics, dgvInitialCond, dgvLateralInflows, dgvBMPs}
                ' All seven editors are checked, but only the one holding the focus undoes its
                ' last step.
                If dgv.DataGridView.ContainsFocus Then dgv.Undo(1)
            Next
        End If
    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpContents.Click
        ShowHelp()
    End Sub

    Private Sub mnuHelpWhatsThis_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpWhatsThis.Click
        ' The help button shows only when the minimize and maximize boxes are hidden.
        Dim status As Boolean = mnuHelpWhatsThis.Checked
        ' Checked means What's This was on: the boxes return and the help button goes. The menu
        ' item and toolbar button are flipped together so they stay in step.
        MinimizeBox = status
        MaximizeBox = status
        HelpButton = Not status
        mnuHelpWhatsThis.Checked = Not status
        tbHelpWhatsThis.Checked = Not status
    End Sub

    Private Sub Toolbar_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar.ItemClicked
        ' Cases match item positions in Toolbar; positions 2 and 7 are separators.
        Select Case Toolbar.Items.IndexOf(e.ClickedItem)
            ' Adding or moving a toolbar item shifts these indices; an index with no case, such as
            ' a separator, does nothing.
            Case 0 : mnuFileSave.PerformClick()
            Case 1 : mnuFileClose.PerformClick()
            Case 3 : mnuEditUndo.PerformClick()
            Case 4 : mnuEditCut.PerformClick()
            Case 5 : mnuEditCopy.PerformClick()
            Case 6 : mnuEditPaste.PerformClick()
            Case 8 : mnuHelpContents.PerformClick()
            Case 9 : mnuHelpWhatsThis.PerformClick()
        End Select
    End Sub

    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFilePrint.Click
        Try
            ' A grid edit that cannot be committed stops the print, so the listing never shows
            ' values that differ from the screen.
            If Not SaveForm() Then Exit Sub
            Dim rpt As New clsReport(New Printing.PrintDocument)
            rpt.AddTextbox("Water Quality Input File Listing", 16)
            ' VB has no backslash escapes, so "\n" reaches clsReport as two characters, as do the
            ' footer's \t, %d and %p.
            rpt.AddTextbox(Now.ToString("MM/dd/yy HH:mm") & "\n", New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Center)

            With Qual
                ' With no headings, ReportTable gives a two-column table of bold labels and
                ' values.
                Dim dg As DataGridView = ReportTable(rpt, Nothing)
                ' FileName has no leading dot, so inside this With it is not read from Qual.
                dg.Rows.Add("Filename:", FileName)
                dg.Rows.Add("Description:", .Description)
                dg.Rows.Add("Simulation Start Date:", .StartDate.ToString("MM/dd/yy HH:mm"))
                dg.Rows.Add("Simulation End Date:", .EndDate.ToString("MM/dd/yy HH:mm"))
                dg.Rows.Add("Perform Spin-up:", IIf(.PerformSpinUp, "Yes", "No"))
                dg.Rows.Add("Lateral Inflow File:", .LatFile)
                dg.Rows.Add("Heat Load File:", .PowFile)
                For i As Integer = 0 To .NumMetFiles - 1
                    dg.Rows.Add("Meteorologic File:", .MetFile(i))
                Next
                ' Constituents run from 1 to 16; index 0 of these arrays is never listed.
                For i As Integer = 1 To 16
                    If .Bypass(i) Then dg.Rows.Add("Bypassed:", arConstituentDescr(i))
                Next
                dg.Rows.Add("Plotted Times:")
                For i As Integer = 0 To .NumPlotSteps - 1
                    ' The spaces inside the format string are literal text, so each date is
                    ' indented under the "Plotted Times:" label.
                    dg.Rows.Add(.PlotSteps(i).DateTime.ToString("          MM/dd/yy HH:mm"), .PlotSteps(i).TimeStep)
                Next
                dg.Rows.Add()
                dg.Rows.Add("Global Kinetic Coefficients:")
                For Each row As DataGridViewRow In dgGlobalKinetics.Rows
                    ' Each row's Tag is its index into Kinetics, so the listing follows the grid's
                    ' row order, including rows hidden by the category filter.
                    dg.Rows.Add("          " & row.Cells(0).Value, .Kinetics(row.Tag))
                Next

                Dim Consts As String = ""
                For i As Integer = 1 To 16
                    ' Consts starts with "~", so after the split its first heading is empty.
                    ' Example: 16 IDs give 17 headings, and ReportTable prefixes the table title,
                    ' which then sits above the names column.
                    Consts &= "~" & arConstituentID(i)
                Next
                For b As Integer = 0 To .NumBranches - 1
                    With .Branch(b)
                        rpt.AddSpace(0.2)
                        dg = ReportTable(rpt, Nothing)
                        dg.Rows.Add("Branch Name:", .Name)
                        dg.Rows.Add("Upstream Boundary File:", .USBCFile)
                        dg.Rows.Add("Downstream Boundary File:", .DSBCFile)
                        dg.Rows.Add("Branch Kinetic Coefficients:")
                        For Each row As DataGridViewRow In dgBranchKinetics.Rows
                            dg.Rows.Add("          " & row.Cells(0).Value, .Kinetics(row.Tag))
                        Next

                        ' One table per cross section array: kinetics (by keyword), then initial
                        ' conditions, lateral inflows and BMPs (by constituent).
                        Dim KeyWords As String = ""
                        For c As Integer = 1 To dgXSectKinetics.ColumnCount - 1
                            ' Grid column 0 holds names, so keywords start at column 1; hidden
                            ' columns are included.
                            KeyWords &= "~" & arXSectKinetics(dgXSectKinetics.Columns(c).Tag, 4)
                        Next
                        For t As Integer = 0 To 3
                            rpt.AddSpace(0.1)
                            ' Choose counts from 1, hence t + 1. For t = 0 the heading reads
                            ' "XSect Kinetics~kw1~kw2…": the title becomes the first heading, over
                            ' the cross section names.
                            dg = ReportTable(rpt, Choose(t + 1, "XSect Kinetics", "Initial Conditions", "Lateral Inflows", "BMPs") & Choose(t + 1, KeyWords, Consts, Consts, Consts))
                            For x As Integer = 0 To .NumXSects - 1
                                ' Each row starts with the cross section name, followed by one
                                ' value per heading, keeping the row as wide as the table.
                                Dim Values As New List(Of Object) From {.XSect(x).Name}
                                If t = 0 Then
                                    For c As Integer = 1 To dgXSectKinetics.ColumnCount - 1
                                        Values.Add(.XSect(x).Kinetics(dgXSectKinetics.Columns(c).Tag))
                                    Next
                                Else
                                    ' Here t is 1 to 3, so Choose(t) picks InitialCond, LatInflows
                                    ' or BMPs directly, and 16 values follow the name to fill 17
                                    ' columns.
                                    Dim ar() As Single = Choose(t, .XSect(x).InitialCond, .XSect(x).LatInflows, .XSect(x).BMPs)
                                    For i As Integer = 1 To 16
                                        Values.Add(ar(i))
                                    Next
                                End If
                                dg.Rows.Add(Values.ToArray)
                            Next
                        Next
                    End With
                Next
            End With

            ' The footer is repeated on every page.
            rpt.AddTextbox("\nWater Quality Input File Listing\t%d\tPage %p", New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Left, clsReport.enumRepeatAllPages.Footer)
            rpt.PrintReport(True)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a table to the report: two columns without lines when Headings is Nothing, otherwise
    ''' one column per "~"-separated heading, the headings as its first, bold row.
    ''' </summary>
    Private Function ReportTable(ByVal rpt As clsReport, ByVal Headings As String) As DataGridView
        ' Without this, the grid would carry an empty new-row line into the printed table.
        Dim dg As New DataGridView With {.AllowUserToAddRows = False}
        If Headings Is Nothing Then
            dg.CellBorderStyle = DataGridViewCellBorderStyle.None
            dg.ColumnCount = 2
            dg.Columns(0).DefaultCellStyle.Font = New Font(dg.DefaultCellStyle.Font, FontStyle.Bold)
            rpt.AddDataGridView(dg, True, False, True, New Single() {3})
        Else
            Dim h() As String = Headings.Split("~"c)
            dg.ColumnCount = h.Length
            ' The grid goes into the report before it has rows; callers keep adding rows to the
            ' same returned object.
            rpt.AddDataGridView(dg, True, True, True, Nothing)
            dg.Rows.Add(h)
            ' Row 0 is the heading row, made bold so it stands apart from the values added after
            ' it.
            dg.Rows(0).DefaultCellStyle.Font = New Font(dg.DefaultCellStyle.Font, FontStyle.Bold)
        End If
        Return dg
    End Function
#End Region

#Region "Auxiliary Files"
    ''' <summary> The text or combo box that holds the file of a split button: btnX goes with txtX, btnMet with cboMet. </summary>
    Private Function FileControl(ByVal btn As Control) As Control
        ' Controls.Find searches nested containers too; indexing with (0) throws if no control has
        ' the derived name.
        Return Controls.Find(btn.Name.Replace("btn", IIf(btn Is btnMet, "cbo", "txt")), True)(0)
    End Function

    ''' <summary> The file type of a split button, from its name: btnLatQ gives LATQ, btnUSBcfQ BCFQ. </summary>
    Private Function FileType(ByVal btn As Control) As enumFileType
        Return GetFileType(btn.Name.Replace("btn", "").Replace("US", "").Replace("DS", ""))
    End Function

    ''' <summary>
    ''' Opens the named file (or a new, empty one) in its editor. A boundary file is passed its
    ''' branch number (1-based) and 1 for upstream, as the hydrodynamic editor does; a
    ''' meteorologic file its place in the list.
    ''' </summary>
    Private Sub EditFile(ByVal btn As Control, ByVal FName As String)
        Dim ft As enumFileType = FileType(btn)
        ' Both IIf branches are evaluated. A SelectedIndex of -1 gives branch 0. Any button other
        ' than btnUSBcfQ, including btnMet, passes 0 as the end.
        FileEdit(FName, ft, IIf(ft = enumFileType.MET, cboMet.SelectedIndex, cboBranchQ.SelectedIndex + 1), IIf(btn Is btnUSBcfQ, 1, 0), enumBCType.Unknown)
    End Sub

    Private Sub btnFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLatQ.Click, btnPow.Click, btnMet.Click, btnUSBcfQ.Click, btnDSBcfQ.Click
        Try
            ' The clicked button doubles as the key for the file control, the file type and the
            ' branch end.
            EditFile(sender, FileText(FileControl(sender)))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub lnk_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkLatQ.LinkClicked, lnkPow.LinkClicked, lnkMet.LinkClicked, lnkUSBcfQ.LinkClicked, lnkDsBcfQ.LinkClicked
        ' Each link opens the file of the split button on its row.
        btnFile_Click(Choose(Array.IndexOf(New Object() {lnkLatQ, lnkPow, lnkMet, lnkUSBcfQ, lnkDsBcfQ}, sender) + 1, btnLatQ, btnPow, btnMet, btnUSBcfQ, btnDSBcfQ), e)
    End Sub

    ''' <summary>
    ''' The split button whose file menu is open: the menu's SourceControl, which Mono leaves empty
    ''' when the menu drops from the button's arrow, else the button under the mouse or with the focus.
    ''' </summary>
    Private MenuButton As Control

    Private Sub mnuOpen_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuOpen.Opening
        MenuButton = mnuOpen.SourceControl
        For Each btn As Control In New Control() {btnLatQ, btnPow, btnUSBcfQ, btnDSBcfQ}
            ' The first button under the mouse or with focus wins. btnMet is left out because it
            ' has its own menu, mnuOpenMet.
            If MenuButton Is Nothing AndAlso (btn.RectangleToScreen(btn.ClientRectangle).Contains(MousePosition) OrElse btn.Focused) Then MenuButton = btn
        Next
    End Sub

    ''' <summary>
    ''' The split buttons' menus. mnuOpen serves the lateral inflow, head load and boundary files,
    ''' mnuOpenMet the list of meteorologic files.
    ''' </summary>
    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpenEdit.Click, mnuOpenSelect.Click, mnuOpenCreate.Click, mnuOpenBuild.Click, mnuOpenRemove.Click,
            mnuOpenMetSelect.Click, mnuOpenMetReplace.Click, mnuOpenMetAdd.Click, mnuOpenMetCreate.Click, mnuOpenMetBuild.Click, mnuOpenMetRemove.Click
        Try
            Dim Item As ToolStripItem = sender
            ' Items of mnuOpenMet always act on btnMet; the others use the button found when
            ' mnuOpen opened, and do nothing if none was found.
            Dim btn As Control = IIf(Item.Owner Is mnuOpenMet, btnMet, MenuButton)
            If btn Is Nothing Then Exit Sub
            Dim ctl As Control = FileControl(btn)
            Dim ft As enumFileType = FileType(btn)

            ' On the meteorologic menu, Select opens the chosen file in its editor, as Edit does
            ' on the other menu.
            If Item Is mnuOpenEdit Or Item Is mnuOpenMetSelect Then
                EditFile(btn, FileText(ctl))
            ElseIf Item Is mnuOpenCreate Or Item Is mnuOpenMetCreate Then
                ' An empty name opens the editor on a new file.
                EditFile(btn, "")
            ElseIf Item Is mnuOpenBuild Or Item Is mnuOpenMetBuild Then
                ' Builds the file as the project window's Build Input File menu does.
                Select Case ft
                    ' ProjectForm is the project window. Clicking its menu item reuses that
                    ' window's build command, so both places build the same file.
                    Case enumFileType.LATQ : ProjectForm.mnuFileBuildLat.PerformClick()
                    Case enumFileType.POW : ProjectForm.mnuFileBuildPow.PerformClick()
                    Case enumFileType.MET : ProjectForm.mnuFileBuildMet.PerformClick()
                    Case Else : ProjectForm.mnuFileBuildBcf.PerformClick()
                End Select
            ElseIf Item Is mnuOpenRemove Then
                ' The "(" placeholder is saved as no file.
                ctl.Text = "(Not Specified)"
                Qual.Modified = True
            ElseIf Item Is mnuOpenMetRemove Then
                If cboMet.SelectedIndex = -1 Then Exit Sub
                cboMet.Items.RemoveAt(cboMet.SelectedIndex)
                ' After a removal the first file is selected again; when the list is empty,
                ' nothing stays selected.
                If cboMet.Items.Count > 0 Then cboMet.SelectedIndex = 0
                Qual.Modified = True
            Else
                ' Select, Replace or Add an existing file.
                If (Item Is mnuOpenMetAdd Or cboMet.SelectedIndex = -1) AndAlso ctl Is cboMet AndAlso cboMet.Items.Count >= MetFileDim Then
                    WarningMsg("At most {0} meteorologic files can be specified.", MetFileDim)
                    Exit Sub
                End If
                Dim DefaultLoc As String = ""
                ' The dialog starts in the project's folder, or in no particular folder for an
                ' unsaved project.
                If Not String.IsNullOrEmpty(Project.FileName) Then DefaultLoc = IO.Path.GetDirectoryName(Project.FileName)
                Dim fname As String = OpenFileName(DefaultLoc, arFileFilter(ft), Nothing, "Open", False)
                If String.IsNullOrEmpty(fname) Then Exit Sub
                fname = GetShortFileName(fname)
                If ctl IsNot cboMet Then
                    ctl.Text = fname
                ElseIf Item Is mnuOpenMetAdd Or cboMet.SelectedIndex = -1 Then
                    ' Items.Add returns the new item's index, so the added file becomes the
                    ' selection.
                    cboMet.SelectedIndex = cboMet.Items.Add(fname)
                Else
                    ' Replace overwrites the selected entry in place and keeps its position in the
                    ' list.
                    cboMet.Items(cboMet.SelectedIndex) = fname
                End If
                Qual.Modified = True
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region "Model Parameters"
    Private Sub chkSpinUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkSpinUp.Click
        ' Click fires after Checked has already changed, so the new state is stored.
        Qual.PerformSpinUp = chkSpinUp.Checked
        Qual.Modified = True
    End Sub

    Private Sub chkSpinUp_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles chkSpinUp.KeyDown
        ' Enter toggles the box like a click (the space bar already clicks it).
        If e.KeyCode = Keys.Enter Then
            chkSpinUp.Checked = Not chkSpinUp.Checked
            ' Enter is handled by toggling first, then running the click handler, so Qual sees the
            ' same result as a mouse click.
            chkSpinUp_Click(sender, e)
        End If
    End Sub

    Private Sub chkWindReaer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkWindReaer.Click
        ' Sets the wind driven reaeration option (branch coefficient 42) of every branch, and the
        ' current branch's row on the Branch Kinetics tab.
        Dim Value As Single = IIf(chkWindReaer.Checked, 1, 0)
        For b As Integer = 0 To Qual.NumBranches - 1
            Qual.Branch(b).Kinetics(42) = Value
        Next
        For Each row As DataGridViewRow In dgBranchKinetics.Rows
            ' A row's Tag is its coefficient index; column 3 of this grid is treated as the value
            ' column.
            If row.Tag = 42 Then row.Cells(3).Value = Value
        Next
        Qual.Modified = True
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click, btnSelectNone.Click, btnSelectAllBypass.Click, btnSelectNoneBypass.Click
        ' The two plain buttons act on the print list, the two Bypass buttons on the parameter
        ' list.
        Dim lst As CheckedListBox = IIf(sender Is btnSelectAll Or sender Is btnSelectNone, lstPrint, lstModelParameters)
        lst.ClearSelected()
        For i As Integer = 0 To lst.Items.Count - 1
            ' SetItemChecked raises ItemCheck, which HasBeenModified handles, so a select-all or
            ' select-none marks the file modified.
            lst.SetItemChecked(i, sender Is btnSelectAll Or sender Is btnSelectAllBypass)
        Next
    End Sub

    Private Sub btnConfigure_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfigure.Click
        ' The constituent settings, as the project window's Edit > Preferences shows them.
        Dim xForm As New frmPreferences
        xForm.ShowDialog(Me)
        ' The dialog is disposed only after it closes, so any settings it changes are in place
        ' before this handler returns.
        xForm.Dispose()
    End Sub

    Private Sub dt_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtStartDateQ.ValueChanged, dtEndDateQ.ValueChanged
        ' Either picker refreshes the period text, and every change of value marks Qual modified.
        txtSimPeriod.Text = String.Format("{0:MM/dd/yy HH:mm} to {1:MM/dd/yy HH:mm}", dtStartDateQ.Value, dtEndDateQ.Value)
        Qual.Modified = True
    End Sub

    Private Sub HasBeenModified(ByVal sender As Object, ByVal e As EventArgs) Handles dgvBMPs.HasBeenModified, dgvBranchKinetics.HasBeenModified,
            dgvGlobalKinetics.HasBeenModified, dgvInitialCond.HasBeenModified, dgvLateralInflows.HasBeenModified, dgvPlotted.HasBeenModified,
            dgvXSectKinetics.HasBeenModified, txtDescriptionQ.TextChanged, txtLatQ.TextChanged, txtPow.TextChanged, txtUSBcfQ.TextChanged,
            txtDSBcfQ.TextChanged, lstModelParameters.ItemCheck, lstPrint.ItemCheck
        ' Every grid, text box and list listed above marks the file modified through this one
        ' handler.
        Qual.Modified = True
    End Sub
#End Region

#Region "Branch"
    ''' <summary>
    ''' Switching branches alone never leaves the file marked modified.
    ''' </summary>
    Private Sub cboBranchQ_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboBranchQ.SelectedIndexChanged
        Dim Modified As Boolean = Qual.Modified
        ' PreviousBranch names the branch still on screen, so it must be saved before LoadBranch
        ' overwrites the grids.
        SaveBranch(PreviousBranch)
        LoadBranch(cboBranchQ.Text)
        PreviousBranch = cboBranchQ.Text
        ' ComboBox1 echoes the index back, but the index is unchanged, so no further change event
        ' fires and the two combos cannot loop.
        ComboBox1.SelectedIndex = cboBranchQ.SelectedIndex
        ' Saving and loading fill the grids and raise HasBeenModified; restoring the saved flag
        ' undoes that side effect.
        Qual.Modified = Modified
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The print list shows the branch chosen on either tab.
        cboBranchQ.SelectedIndex = ComboBox1.SelectedIndex
    End Sub

    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCategoryGlobal.SelectedIndexChanged, cboCategoryBranch.SelectedIndexChanged, cboCategoryXSect.SelectedIndexChanged
        ' Shows the rows (global and branch) or columns (XSect) of the chosen category.
        Dim k As Integer = Array.IndexOf(New Object() {cboCategoryGlobal, cboCategoryBranch, cboCategoryXSect}, sender) + 1
        Dim dg As DataGridView = Choose(k, dgGlobalKinetics, dgBranchKinetics, dgXSectKinetics)
        Dim Visible As List(Of Integer()) = Choose(k, VisibleGlobal, VisibleBranch, VisibleXSect)
        ' Until a category list is built, picking a category changes nothing.
        If Visible Is Nothing Then Exit Sub
        ' Each category has one array of shown indices, taken by the combo's position.
        Dim Shown() As Integer = Visible(CType(sender, ComboBox).SelectedIndex)
        ' DataGridView throws if the row or column holding the current cell is hidden, so the
        ' current cell is cleared first.
        dg.CurrentCell = Nothing
        If dg Is dgXSectKinetics Then
            ' Column 0 holds the names and starts the loop's range at 1, so it is never hidden.
            For c As Integer = 1 To dg.ColumnCount - 1
                dg.Columns(c).Visible = Array.IndexOf(Shown, c) >= 0
            Next
        Else
            For r As Integer = 0 To dg.RowCount - 1
                dg.Rows(r).Visible = Array.IndexOf(Shown, r) >= 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refuses a coefficient that is not a number, or that lies outside the range the table
    ''' suggests ("0.0 - 1.0", "0 to 24"); the table's default is always allowed, as it is
    ''' sometimes 0 below the range. An entry left unchanged is not checked.
    ''' </summary>
    Private Sub dgKinetics_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgGlobalKinetics.CellValidating, dgBranchKinetics.CellValidating, dgXSectKinetics.CellValidating
        Dim dg As DataGridView = sender
        ' Read-only cells and entries whose text matches the cell's shown value pass without
        ' checks.
        If dg.Columns(e.ColumnIndex).ReadOnly OrElse CStr(e.FormattedValue) = CStr(dg(e.ColumnIndex, e.RowIndex).FormattedValue) Then Exit Sub
        Dim ar(,) As String, i As Integer
        If dg Is dgXSectKinetics Then
            ' Tag gives the table row: a column's for cross sections, a row's for global and
            ' branch grids.
            ar = arXSectKinetics : i = dg.Columns(e.ColumnIndex).Tag
        Else
            ar = IIf(dg Is dgGlobalKinetics, arGlobalKinetics, arBranchKinetics) : i = dg.Rows(e.RowIndex).Tag
        End If
        Dim Value As String = e.FormattedValue
        ' "0.0 - 1.0" splits to {"0.0", "1.0"} and "0 to 24" to {"0", "24"}; any other text gives
        ' one piece, and only the number check applies.
        Dim Range() As String = ar(i, 3).Split(New String() {" - ", " to "}, StringSplitOptions.None)
        Dim Msg As String = ""
        If Not IsNumeric(Value) Then
            Msg = "You must enter a number for " & ar(i, 1)
        ElseIf Range.Length = 2 AndAlso Val(Value) <> Val(ar(i, 5)) AndAlso (Val(Value) < Val(Range(0)) Or Val(Value) > Val(Range(1))) Then
            Msg = String.Format("{0} must be from {1} to {2}", ar(i, 1), Range(0), Range(1))
        End If
        ' A valid entry clears any error text left by an earlier refusal.
        dg.Rows(e.RowIndex).ErrorText = IIf(Msg = "", "", Msg & "; correct entry or press ESC to cancel edit")
        ' Cancelling keeps the cell in edit mode until the entry passes or ESC restores the old
        ' value.
        e.Cancel = Msg <> ""
    End Sub

    Private Sub dgXSectKinetics_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgXSectKinetics.CellEndEdit
        ' With chkXSectKinetics checked, an edit applies to every cross section of the branch.
        If Not chkXSectKinetics.Checked Then Exit Sub
        For x As Integer = 0 To dgXSectKinetics.RowCount - 1
            ' The edited value is copied down the whole column, its own row included.
            dgXSectKinetics(e.ColumnIndex, x).Value = dgXSectKinetics(e.ColumnIndex, e.RowIndex).Value
        Next
    End Sub

    Private Sub dgBMPs_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgBMPs.CellEndEdit
        ' BMP loads are numbers; a blank or text entry becomes 0.
        If e.ColumnIndex > 0 Then dgBMPs(e.ColumnIndex, e.RowIndex).Value = Val(dgBMPs(e.ColumnIndex, e.RowIndex).Value)
    End Sub

    Private Sub dgvInitialCond_BeforeContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs) Handles dgvInitialCond.BeforeContextMenu
        ' The rows are the cross sections of the hydrodynamic input file, so they can't be
        ' inserted or deleted here.
        Select Case e.ContextMenuType
            Case ContextMenuEventArgs.ContextMenuTypeEnum.InsertRow, ContextMenuEventArgs.ContextMenuTypeEnum.AppendRow,
                 ContextMenuEventArgs.ContextMenuTypeEnum.RowDuplicated, ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRow,
                 ContextMenuEventArgs.ContextMenuTypeEnum.DeleteAll, ContextMenuEventArgs.ContextMenuTypeEnum.PasteRowsBefore
                WarningMsg("Cross sections are added and deleted in the Hydrodynamic input file.")
                e.Cancel = True
        End Select
    End Sub

    Private Sub btnGraph_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGraphXSect.Click, btnGraphInitial.Click, btnGraphInflows.Click, Button1.Click
        Try
            ' IndexOf + 1 maps each button to its grid; Button1 graphs the BMP grid.
            Dim dg As DataGridView = Choose(Array.IndexOf(New Object() {btnGraphXSect, btnGraphInitial, btnGraphInflows, Button1}, sender) + 1, dgXSectKinetics, dgInitialCond, dgLateralInflows, dgBMPs)
            ' Graphs the selected columns, or else the current cell's column, against the cross
            ' section names in column 0.
            Dim Cols As New List(Of Integer)
            For c As Integer = 1 To dg.ColumnCount - 1
                ' A column counts if it is selected whole or holds any selected cell; hidden
                ' columns never count.
                If dg.Columns(c).Visible AndAlso (dg.Columns(c).Selected OrElse dg.SelectedCells.Cast(Of DataGridViewCell).Any(Function(cell) cell.ColumnIndex = c)) Then Cols.Add(c)
            Next
            ' When nothing qualifies, column 1 is graphed.
            If Cols.Count = 0 Then Cols.Add(1)
            Dim f As New frmGraph
            For Each c As Integer In Cols
                f.AddSeries(dg, 0, c)
            Next
            ' The graph opens without blocking and is owned by this window.
            f.Show(Me)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub ContextMenuCopyPaste_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ContextMenuCopyPaste.ItemClicked
        ' Copies the print flags as lines of 1 and 0, and pastes them back from such lines.
        If e.ClickedItem Is CopyToolStripMenuItem Then
            Dim s As String = ""
            For i As Integer = 0 To lstPrint.Items.Count - 1
                ' Each item gives one line. Example: checked, unchecked, checked gives "1", "0",
                ' "1" with CRLF line breaks.
                s &= IIf(lstPrint.GetItemChecked(i), "1", "0") & vbCrLf
            Next
            System.Windows.Forms.Clipboard.SetText(s)
        Else
            ' Trim drops the trailing line break, so there is no empty last flag.
            Dim Flags() As String = StringSplit(System.Windows.Forms.Clipboard.GetText.Trim, vbCrLf)
            ' Extra lines are ignored; with fewer lines, the items past them keep their checks.
            For i As Integer = 0 To Math.Min(Flags.Length, lstPrint.Items.Count) - 1
                ' The check runs line by line, so items before a bad line have already been set
                ' when the warning appears.
                If Flags(i) <> "1" And Flags(i) <> "0" Then
                    WarningMsg("No compatible data exists on the clipboard; you can only paste data copied from another print list.")
                    Exit Sub
                End If
                lstPrint.SetItemChecked(i, Flags(i) = "1")
            Next
        End If
    End Sub
#End Region

End Class
End Namespace
