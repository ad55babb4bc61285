' Event handlers for a form that edits a hydrodynamic input file, working on the shared Project,
' Hydro and, when loaded, Qual objects. The largest handler merges a branch with the next one in
' all three structures and renumbers every downstream link. Other handlers keep the editing
' controls in step with the chosen branch: SaveBranch stores the branch named in PreviousBranch
' before LoadBranch fills the controls for the new one. They also switch the downstream boundary
' fields by boundary type and check the time step and print grids. Before the form closes, pending
' grid edits are committed and the user may save.
Namespace DorteVan
Partial Class frmHydro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges the selected branch i with branch i+1 in the Project, Hydro and Qual arrays. Branch i
    ''' keeps its upstream data, takes i+1's downstream data and gains i+1's cross sections, and
    ''' later branches move down one slot. Example: with 5 branches and index 1 selected, branch 2
    ''' is absorbed, branches 3 and 4 move to slots 2 and 3, and the count becomes 4.
    ''' </summary>
    Private Sub mnuBranchCombine_Click(sender As Object, e As EventArgs) Handles mnuBranchCombine.Click
        'Combine this branch and the next downstream branch

        Try
            ' Expert mode skips this confirmation; cancelling here exits before any data is
            ' changed.
            If Not Project.ExpertMode AndAlso WarningMsg("Combining a branch in the model must be done with great care because the basic geometric structure of the entire model is affected. This is a DESTRUCTIVE operation which cannot be undone. You must make sure that all related files are updated to reflect the new geometry, including the Water Quality input file and Auxiliary files.\n\nAre you sure you want to continue?") = vbCancel Then Exit Sub

            Dim i% = cboBranchH.SelectedIndex
            Dim j%

            ' The last branch has no next branch to absorb, and Branch(i + 1) would be out of
            ' range.
            If i = cboBranchH.Items.Count - 1 Then
                WarningMsg("You cannot combine two branches unless you select something other than the last branch in the list.")
                Exit Sub
            End If
            If WarningMsg("Are you sure you want to combine the branches {0} and {1}?", Hydro.Branch(i).Name, Hydro.Branch(i + 1).Name) = vbCancel Then Exit Sub

            ' The combined branch now ends where branch i+1 ended, so it takes that branch's
            ' downstream boundary files in both the H and Q lists.
            With Project
                .Modified = True
                .BranchH(i).DSBCFile = .BranchH(i + 1).DSBCFile
                .BranchQ(i).DSBCFile = .BranchQ(i + 1).DSBCFile
                ' Each entry after i+1 is copied one slot lower, overwriting slot i+1. The bound
                ' of NumBranchesH - 2 keeps j + 1 inside the array. Example: with NumBranchesH = 5
                ' and i = 1, slot 3 moves to 2 and slot 4 moves to 3.
                For j = i + 1 To .NumBranchesH - 2
                    .BranchH(j) = .BranchH(j + 1)
                    .BranchQ(j) = .BranchQ(j + 1)
                Next j
                ' Hydro.NumBranches has not been decremented yet at this point, so this is the old
                ' count minus one; the Q count is set to match.
                .NumBranchesH = Hydro.NumBranches - 1
                .NumBranchesQ = .NumBranchesH
                ' ReDim Preserve keeps the leading entries and drops the last slot, which is now a
                ' duplicate of the one before it.
                ReDim Preserve .BranchH(.NumBranchesH - 1)
                ReDim Preserve .BranchQ(.NumBranchesQ - 1)

            End With

            With Hydro
                .Modified = True
                ' Example: branches "A" and "B" become one branch named "A + B".
                .Branch(i).Name = .Branch(i).Name & " + " & .Branch(i + 1).Name 'Concatenate names
                ' Every downstream attribute comes from branch i+1, since its downstream end is
                ' now the combined branch's downstream end.
                .Branch(i).DSBCFile = .Branch(i + 1).DSBCFile
                .Branch(i).DSBranch = .Branch(i + 1).DSBranch
                .Branch(i).DSXSectName = .Branch(i + 1).DSXSectName
                .Branch(i).DSXSectNode = .Branch(i + 1).DSXSectNode
                .Branch(i).DSBoundaryType = .Branch(i + 1).DSBoundaryType
                .Branch(i).DSBoundaryValue = .Branch(i + 1).DSBoundaryValue
                .Branch(i).DSAngle = .Branch(i + 1).DSAngle
                ' n is branch i's cross section count before appending, so branch i+1's sections
                ' land at indices n onward. Example: with n = 3 and 2 sections to append, the
                ' array grows to 5 and indices 3 and 4 receive sections 0 and 1.
                Dim n = .Branch(i).XSect.Count
                ReDim Preserve .Branch(i).XSect(n + .Branch(i + 1).XSect.Count - 1)
                For j = n To n + .Branch(i + 1).XSect.Count - 1
                    .Branch(i).XSect(j) = .Branch(i + 1).XSect(j - n)
                Next
                ' NumXSects grows by the number of appended sections, so it matches the array only
                ' if it matched before.
                .Branch(i).NumXSects += .Branch(i + 1).XSect.Count
                ' Branches which discharged into the absorbed branch now discharge into the
                ' combined one at the same section (node 0 is its first), and branches which
                ' discharged into a later branch follow it down one slot.
                For b As Integer = 0 To .NumBranches - 1
                    With .Branch(b)
                        If .DSBranch = i + 1 Then
                            ' Example: with n = 3, a link to node 2 of the absorbed branch becomes
                            ' node 5, and node 0 becomes node 4, the first appended section.
                            .DSBranch = i : .DSXSectNode = Math.Max(.DSXSectNode, 1) + n
                        ElseIf .DSBranch > i + 1 Then
                            .DSBranch -= 1
                        End If
                    End With
                Next
                ' This is the same one-slot shift as for the Project lists, so Hydro indices stay
                ' aligned with BranchH and BranchQ.
                For j = i + 1 To .NumBranches - 2
                    .Branch(j) = .Branch(j + 1)
                Next
                .NumBranches -= 1
                ReDim Preserve .Branch(.NumBranches - 1)
            End With

            ' Qual branches are changed only when that file is loaded. They receive the same
            ' append and shift so their indices match Hydro, but names and downstream links are
            ' not changed here.
            If QNPLoaded Then
                With Qual
                    .Modified = True
                    .Branch(i).DSBCFile = .Branch(i + 1).DSBCFile
                    Dim n = .Branch(i).XSect.Count
                    ReDim Preserve .Branch(i).XSect(n + .Branch(i + 1).XSect.Count - 1)
                    For j = n To n + .Branch(i + 1).XSect.Count - 1
                        .Branch(i).XSect(j) = .Branch(i + 1).XSect(j - n)
                    Next
                    .Branch(i).NumXSects += .Branch(i + 1).XSect.Count
                    For j = i + 1 To .NumBranches - 2
                        .Branch(j) = .Branch(j + 1)
                    Next
                    .NumBranches -= 1
                    ReDim Preserve .Branch(.NumBranches - 1)
                End With
            End If

            ' Setting SelectedIndex raises the branch selection handler whenever the index
            ' changes, and that handler loads the combined branch into the controls.
            ProjectForm.Reload()
            cboBranchH.SelectedIndex = i

        Catch ex As Exception
            ' Changes already made before an exception are not rolled back.
            ErrorMsg("", ex)
        End Try
    End Sub


    Private Sub btnWit_Click(sender As Object, e As EventArgs) Handles btnWit.Click
        ' The file is opened through FileEdit as a WIT file, with the name from the text box first
        ' expanded by GetLongFilename.
        FileEdit(GetLongFilename(txtWit.Text), enumFileType.WIT, 0, 0, enumBCType.Unknown)
    End Sub

    Private Sub btnXSG_Click(sender As Object, e As EventArgs) Handles btnXsg.Click
        ' This works like the WIT button, but for the file named in txtXSG, opened as XSG.
        FileEdit(GetLongFilename(txtXSG.Text), enumFileType.XSG, 0, 0, enumBCType.Unknown)
    End Sub

    ''' <summary>
    ''' Order matters here: the previous branch is saved under its name, then the newly selected
    ''' name is loaded, then recorded as PreviousBranch. PreviousBranch holds a branch name, not an
    ''' index.
    ''' </summary>
    Private Sub cboBranchH_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBranchH.SelectedIndexChanged
        'Get current value of modified flag
        Dim Modified As Boolean = [Hydro].Modified

        'Retrieving a value from the combo box changes its modified status
        SaveBranch(PreviousBranch)         'Save text based on previous selection
        With cboBranchH
            LoadBranch(.Text)              'Retrieve values based on current selection
        End With

        'Keep track of selected branch number
        PreviousBranch = cboBranchH.Text


        'Restore modified flag
        [Hydro].Modified = Modified
    End Sub

    ''' <summary>
    ''' An index of 0 or less means no downstream branch, so the confluence list is cleared and
    ''' disabled. Otherwise the list is filled with the chosen branch's cross sections, and the
    ''' entry matching the current branch's DSXSectNode is selected.
    ''' </summary>
    Private Sub cboDSBranch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDSBranch.SelectedIndexChanged
        Dim j, k As Integer

        Try
            If cboDSBranch.SelectedIndex <= 0 Then
                'No downstream branch selected
                cboXSectName.SelectedIndex = -1
                cboXSectName.Enabled = False
                lblXSectName.Enabled = False
                Exit Sub
            Else
                cboXSectName.Enabled = True
                lblXSectName.Enabled = True
            End If

            'Find index number for upstream cross section node (downstream end of current branch)
            For i = 0 To [Hydro].NumBranches - 1
                With [Hydro].Branch(i)
                    If .Name = cboBranchH.Text Then
                        k = .DSXSectNode
                        Exit For
                    End If
                End With
            Next

            'Get list of cross sections in this branch
            cboXSectName.Items.Clear()
            With [Hydro]
                ' Branches are found by name, so if names repeat, the first match wins.
                For i% = 0 To .NumBranches - 1
                    With .Branch(i)
                        If .Name = cboDSBranch.Text Then
                            For j = 0 To .NumXSects - 1
                                cboXSectName.Items.Add(.XSect(j).Name)
                            Next

                            'Make it self-consistent for upstream node number <=> downstream name of current branch
                            If k = 0 Then k = 1
                            ' k is a 1-based node number, and 0 is treated as the first cross
                            ' section. With 4 names, k = 4 selects index 3, while k = 5 or more
                            ' clears the selection.
                            cboXSectName.SelectedIndex = IIf(k > cboXSectName.Items.Count, -1, k - 1)

                            Exit For
                        End If
                    End With
                Next
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub cboDSBranch_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboDSBranch.SelectionChangeCommitted
        ' A Static local lives for the whole form instance, so the warning appears once per form
        ' unless expert mode is on.
        Static Confirmed As Boolean = False

        If Not Confirmed And Not Project.ExpertMode Then
            WarningMsg("Changing the downstream branch to which this branch flows will significantly restructure your model and should be done with care.\n\n" & _
                     "If this branch flows the to upstream-most cross section of the receiving branch (that is, the XSect Name at Confluence is the top-most name in the list), then you must specify a boundary condition for this branch and no upstream boundary should be specified for the receiving branch (boundary conditions will be internally computed).\n\n" & _
                     "If the branch discharges into any other cross section, you may NOT pecify downstream boundary conditions; they will be internally computed by the model. Depending on the model structure, the receiving branch will need a specified boundary (unless some other branch discharges into the top-most cross section.\n\n" & _
                     "Please refer to the DorteVan documentation. This message will not be repeated.")
            Confirmed = True
        End If
    End Sub

    ''' <summary>
    ''' For "Rating Curve", the angle and value boxes are reused for coefficient a and exponent b,
    ''' and the boundary file is cleared and disabled. "Rating Table" reads from the boundary file
    ''' and disables the value box. Every other type uses a constant value plus the file box. The
    ''' Static i makes the flow warning appear once per form instance.
    ''' </summary>
    Private Sub cboDSType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDSType.SelectedIndexChanged
        'Change interpretation of data fields depending on selected type of boundary condition
        Static i As Boolean

        Try
            If cboDSType.Text = "Rating Curve" Then
                txtDSValue.Enabled = True
                lblConflAngle.Text = "Coef a i&n H=aQ^b:"
                ToolTip1.SetToolTip(txtDSAngle, "Coefficient 'a' in rating curve equation H = a Q^b")
                lblDSValue.Text = "Exp &b in H=aQ^b:"
                ToolTip1.SetToolTip(txtDSValue, "Exponent 'b' in rating curve equation H = a Q^b")
                txtDSBcfH.Text = ""
                lnkDSBcfH.Enabled = False
                txtDSBcfH.Enabled = False
                btnDSBcfH.Enabled = False
            ElseIf cboDSType.Text = "Rating Table" Then
                ' The confluence angle is restored from the stored branch, and the value box is
                ' emptied because a table supplies the values.
                txtDSAngle.Text = Hydro.Branch(cboBranchH.SelectedIndex).DSAngle
                ToolTip1.SetToolTip(txtDSAngle, "Deflection angle at downstream end of this branch (if downstream branch number <> 0)")
                txtDSValue.Text = ""
                ToolTip1.SetToolTip(txtDSValue, "Downstream constant value (cfs or ft msl, depending on boundary type)")
                txtDSValue.Enabled = False
                lblConflAngle.Text = "Confluence &Angle:"
                lblDSValue.Text = "Constant &Value:"
                txtDSBcfH.Text = GetShortFileName(Hydro.Branch(cboBranchH.SelectedIndex).DSBCFile)
                lnkDSBcfH.Enabled = True
                txtDSBcfH.Enabled = True
                btnDSBcfH.Enabled = True
            Else
                ' An index of -1 means no branch is selected, and the Hydro.Branch lookups below
                ' would fail.
                If cboBranchH.SelectedIndex = -1 Then
                    '   Do nothing
                Else
                    ' A confluence index of 0 or less means no section or the first one is chosen;
                    ' only then is the flow warning offered.
                    If cboDSType.Text = "Flow" And cboXSectName.SelectedIndex <= 0 And Not i And Not Project.ExpertMode Then
                        WarningMsg("Please be aware that it may be difficult to achieve a stable hydrodynamic analysis when specifying flow as the downstream boundary condition because the river may overflow or run dry if the sum of all inflows is not equal to the outflow; use this option with care.")
                        i = True
                    End If

                    txtDSAngle.Text = Hydro.Branch(cboBranchH.SelectedIndex).DSAngle
                    ToolTip1.SetToolTip(txtDSAngle, "Deflection angle at downstream end of this branch (if downstream branch number <> 0)")
                    txtDSValue.Text = Hydro.Branch(cboBranchH.SelectedIndex).DSBoundaryValue
                    ToolTip1.SetToolTip(txtDSValue, "Downstream constant value (cfs or ft msl, depending on boundary type)")
                    txtDSValue.Enabled = True
                    lblConflAngle.Text = "Confluence &Angle:"
                    lblDSValue.Text = "Constant &Value:"
                    txtDSBcfH.Text = GetShortFileName(Hydro.Branch(cboBranchH.SelectedIndex).DSBCFile)
                    txtDSBcfH.Enabled = True
                    btnDSBcfH.Enabled = True
                End If
            End If

            'If no downstream branch, set downstream boundary condition file
            SetDSBCF()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub cboXSectName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboXSectName.SelectionChangeCommitted
        ' This handler is wired to SelectionChangeCommitted, so it runs only on the user's choice,
        ' not when code sets the index.
        SetDSBCF()
        ' Stores the new confluence under the current branch right away, so the network diagram
        ' draws it. Joined to the user's choice only: LoadBranch sets the index before it fills the
        ' grid, and a save then would store the previous branch's cross sections.
        SaveBranch(cboBranchH.Text)           'Save text based on previous selection
        ' The diagram is redrawn after the save, so it reflects the new confluence.
        ProjectForm.DrawNetwork(ProjectForm.picDiagram)        'Redraw river network diagram with new selected branch highlighted
    End Sub

    Private Sub mnuOpen_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuOpen.Opening
        'Set focus to current control and enable/disable file edit command
        Dim txt As Control = Controls.Find(mnuOpen.SourceControl.Name.Replace("btn", "txt"), True)(0)
        txt.Focus()
        ' The first menu item is disabled whenever the box's text begins with "(".
        mnuOpen.Items(0).Enabled = Not txt.Text.StartsWith("(")
    End Sub

    ''' <summary>
    ''' Empty cells are accepted. Column 1 takes values above zero, or exactly 0 or -1; for example
    ''' -2 is rejected and -1 is allowed. Column 0 must be a date later than the one in the previous
    ''' row.
    ''' </summary>
    Private Sub dgResults_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgResults.CellValidating
        Try
            With CType(sender, DataGridView)
                If CStr(e.FormattedValue) = "" Then Exit Sub

                'Must be > 0, but special values -1 and 0 are ok also
                If e.ColumnIndex = 1 AndAlso Val(e.FormattedValue) < 0 And Val(e.FormattedValue) <> -1 Then
                    .Rows(e.RowIndex).ErrorText = "You must enter a positive value for the printed results time step, or 0 to print at the computation interval, or -1 to suppress printing; correct entry or press ESC to cancel edit"
                    e.Cancel = True
                    Exit Sub
                End If

                'This must be a later date than the previous row
                If e.RowIndex > 0 And e.ColumnIndex = 0 Then
                    ' Cancelling keeps the cell in edit mode until the value is corrected or the
                    ' edit is escaped.
                    If Not IsDate(e.FormattedValue) OrElse CDate(e.FormattedValue) <= CDate(.Item(0, e.RowIndex - 1).Value) Then
                        .Rows(e.RowIndex).ErrorText = "Date-time values must increase; correct entry or press ESC to cancel edit"
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub dgTimeSteps_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgTimeSteps.CellEndEdit
        With dgTimeSteps(e.ColumnIndex, e.RowIndex)
            ' CInt rounds the time step to a whole number, using banker's rounding: 2.6 becomes 3
            ' and 2.5 becomes 2.
            If e.ColumnIndex = 1 Then .Value = CInt(Val(.Value))
        End With
    End Sub

    Private Sub dgTimeSteps_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgTimeSteps.CellValidating
        Try
            With CType(sender, DataGridView)
                If CStr(e.FormattedValue) = "" Then Exit Sub

                'Must be > 0
                If e.ColumnIndex = 1 AndAlso Val(e.FormattedValue) <= 0 Then
                    .Rows(e.RowIndex).ErrorText = "You must enter a positive, integer value for the time step; correct entry or press ESC to cancel edit"
                    e.Cancel = True
                    Exit Sub
                End If

                'This must be a later date than the previous row
                If e.RowIndex > 0 And e.ColumnIndex = 0 Then
                    If Not IsDate(e.FormattedValue) OrElse CDate(e.FormattedValue) <= CDate(.Item(0, e.RowIndex - 1).Value) Then
                        .Rows(e.RowIndex).ErrorText = "Date-time values must increase; correct entry or press ESC to cancel edit"
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub dg_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgTimeSteps.Validating, dgResults.Validating
        With CType(sender, DataGridView)
            ' The grid's name picks the word used in the message: "print" for the results grid,
            ' "computational" otherwise.
            Dim Prefix$ = IIf(.Name.Contains("Results"), "print", "computational")
            ' Checking row index 1 in both columns requires at least two filled rows; closing the
            ' grid's focus is cancelled until they exist.
            If String.IsNullOrEmpty(.Item(0, 1).Value) Or String.IsNullOrEmpty(.Item(1, 1).Value) Then
                WarningMsg("You must have at least two {0} step entries.", Prefix)
                e.Cancel = True
            End If
        End With
    End Sub

    Private Sub dgvXSect_AfterContextMenu(sender As Object, e As WRDB.Controls.ContextMenuEventArgs) Handles dgvXSect.AfterContextMenu

    End Sub

    Private Sub dgvXSect_BeforeContextMenu(sender As Object, e As WRDB.Controls.ContextMenuEventArgs) Handles dgvXSect.BeforeContextMenu
        Dim CmdTxt As String

        'If user wants to suppress the warning message, the following code
        'should be commented out.

        Try
            ' Only row insertion and deletion are handled; every other menu action returns at
            ' once.
            Select Case e.ContextMenuType
                Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows : CmdTxt = "insert"
                Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows : CmdTxt = "delete"
                Case Else : Exit Sub
            End Select

            Static Warned As Boolean = False

            If Not (Project.ExpertMode Or Warned) Then
                ' If the user cancels, the method exits before Warned is set, so the warning
                ' appears again on the next insert or delete.
                If WarningMsg("When you {0} cross sections, Auxiliary files which reference this Hydrodynamic input file may refer to the wrong cross section. This will only be a problem with legacy files created prior to DorteVan (which now store cross section names as well as node numbers). To avoid problems with legacy Auxiliary files, before you {0} cross sections you should open and then resave them with DorteVan so that cross section names can be added to the Auxiliary files. Do not {0} AND rename referenced cross sections between edits of your Auxiliary files, or the assigned cross section numbers may be incorrect.\n\nDo you want to continue?", CmdTxt) = vbCancel Then e.Cancel = True : Exit Sub
            End If
            Warned = True

            Select Case e.ContextMenuType
                Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows 'Did the user just click Delete XSects menu?
                    ' Query is asked at most until the user answers OK; after a negative answer it
                    ' stays False and the question repeats on later deletions.
                    Static Query As Boolean = False

                    If Not Query Then
                        Query = WarningMsg("Do you want to always adjust the distance for the upstream cross section when deleting rows?") = vbOK
                    End If

                    If Query Then
                        Dim DistanceSum As Single = 0

                        ' The distances in column 2 of the deleted rows are added to the row above
                        ' them. Example: deleting rows 3 and 4 with distances 100 and 50 adds 150
                        ' to row 2. If row 0 is deleted there is no row above, so nothing is
                        ' added.
                        For i% = e.RowIndex To e.RowIndex + e.RowCount - 1
                            DistanceSum += dgXSect(2, i).Value
                        Next

                        If e.RowIndex > 0 Then
                            With dgXSect(2, e.RowIndex - 1)
                                .Value += DistanceSum
                            End With
                        End If
                    End If

            End Select

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub dt_Change(sender As Object, e As EventArgs) Handles dtStartDateH.ValueChanged, dtEndDateH.ValueChanged
        ' The summary shows both dates as month/day/two-digit year with 24-hour time.
        txtSimPeriod.Text = String.Format("{0:MM/dd/yy HH:mm} to {1:MM/dd/yy HH:mm}", dtStartDateH.Value, dtEndDateH.Value)
    End Sub

    Private Sub dtEndDateH_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dtEndDateH.Validating
        ' Equal start and end values are also rejected, so the period must have positive length.
        If dtEndDateH.Value <= dtStartDateH.Value Then
            WarningMsg("You must set the ending date of the simulation to be later than the starting date.")
            e.Cancel = True
        End If
    End Sub


    Private Sub frmHydro_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            If dgXSect.RowCount = 0 Then dgXSect.Rows.Add()
            SaveWindowPos("DorteVan 3.0", Me)
            ' Clearing HydroForm drops the shared reference to this form once it has closed.
            HydroForm = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmHydro_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            'Make sure all subforms have been closed (otherwise they won't be saved and validation is bypassed)
            If Not (dgTimeSteps.EndEdit() And dgResults.EndEdit() And dgXSect.EndEdit()) Then
                e.Cancel = True
            Else
                If [Hydro].Modified Then
                    Select Case MessageBox.Show("Save changes to Hydrodynamic input file?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                        Case vbCancel : e.Cancel = True
                        ' Yes closes only if FileSave returns True. No closes without saving, and
                        ' Cancel keeps the form open.
                        Case vbYes : e.Cancel = Not FileSave(False)
                        Case Else : e.Cancel = False
                    End Select
                End If
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub


End Class
End Namespace
