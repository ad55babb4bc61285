' Copies the hydrodynamic editing controls into the shared Hydro model, keeps the per-branch file
' names in Project and the water-quality cross sections in Qual aligned with it, and switches the
' boundary-condition controls on or off to suit the chosen options. SaveForm re-reads the general
' settings and the two time-step grids, then runs the branch-selection handler so the branch on
' screen is stored as well. SaveBranch finds a branch by name and rebuilds it from the controls
' and the cross-section grid. It reports failures by setting SaveFailed. The rest are validation
' handlers, toolbar and menu routing, undo and grid column visibility.
Option Strict Off
Option Explicit On

Namespace DorteVan
Partial Friend Class frmHydro
    Inherits System.Windows.Forms.Form

#Region "Subroutines"

    ''' <summary>
    ''' Looks up the branch by name and returns without any change when there are no branches, the
    ''' name is blank, or no branch matches. It then rebuilds that branch from the controls,
    ''' including one cross section per non-blank grid row.
    ''' </summary>
    Private Sub SaveBranch(ByRef BranchName As String)
        Try
            Dim J As Integer
            Dim K As Integer
            Dim i As Integer
            Dim col As Integer
            Dim s As Integer = 0, sTemp As String = ""

            With Hydro
                If .NumBranches = 0 Or BranchName = "" Then Exit Sub
                For J = 0 To .NumBranches - 1
                    If .Branch(J).Name = BranchName Then Exit For
                Next J
                ' When the loop ends without a match, J equals NumBranches. With 3 branches and no
                ' match, J is 3, which is greater than 2, so the branch is treated as not found.
                If J > .NumBranches - 1 Then Exit Sub

                ' This only warns and the save goes on. Text that CDbl cannot convert raises an
                ' exception, which the Catch below turns into SaveFailed.
                If cboDSType.Text = "Rating Curve" AndAlso CDbl(txtDSAngle.Text) <= 0 Then
                    WarningMsg("For branch '{0}' you indicated that a rating curve is to be used as the downstream boundary condition, however, the coefficient a was set to a number less than or equal to zero. Please edit this value or Riv1 will have an invalid downstream boundary condition.", BranchName)
                End If

                With .Branch(J)
                    ' Called before any field is assigned, so the values copied below take
                    ' precedence over anything it sets.
                    .Initialize()

                    'US BCF
                    .USBoundaryType = Choose(cboUSType.SelectedIndex + 1, enumBCType.Flow, enumBCType.Depth)
                    .USBoundaryValue = Val(txtUSValue.Text)
                    ' Text that starts with "(" is one of the notices written by SetUSBCF, so it
                    ' is stored as no file at all.
                    .USBCFile = GetLongFilename(IIf(txtUSBcfH.Text.StartsWith("("), "", txtUSBcfH.Text))
                    ' The project's copy of the file name is updated, and the project marked
                    ' modified, only when the name actually differs.
                    If Project.BranchH(J).USBCFile <> .USBCFile Then
                        Project.BranchH(J).USBCFile = .USBCFile
                        Project.Modified = True
                    End If

                    ' This sentinel entry means the branch discharges nowhere. That is stored as
                    ' DSBranch -1 with node 0.
                    If cboDSBranch.Text = "(None: this is downstream-most branch in system.)" Then
                        .DSBranch = -1
                        .DSXSectNode = 0
                    Else
                        ' If no branch name equals the combo text, neither DSBranch nor
                        ' DSXSectNode is assigned here.
                        For K = 0 To Hydro.NumBranches - 1
                            If Hydro.Branch(K).Name = cboDSBranch.Text Then
                                Hydro.Branch(J).DSBranch = K
                                ' The node is the combo index plus one, and an index of 0 maps to
                                ' node 0 on the next line. Combo index 2 gives node 3, while index
                                ' 0 or no selection (-1) gives 0. SetDSBCF likewise treats only an
                                ' index above 0 as an internal connection.
                                Hydro.Branch(J).DSXSectNode = CInt(cboXSectName.SelectedIndex + 1)
                                If Hydro.Branch(J).DSXSectNode = 1 Then Hydro.Branch(J).DSXSectNode = 0
                                Exit For
                            End If
                        Next K
                    End If

                    'DS BCF
                    .DSAngle = Val(txtDSAngle.Text)
                    ' Combo indices 0 to 3 map in order to Flow, Depth, Rating_Curve and
                    ' Rating_Table.
                    .DSBoundaryType = Choose(cboDSType.SelectedIndex + 1, enumBCType.Flow, enumBCType.Depth, enumBCType.Rating_Curve, enumBCType.Rating_Table)
                    .DSBoundaryValue = Val(txtDSValue.Text)
                    .DSBCFile = GetLongFilename(IIf(txtDSBcfH.Text.StartsWith("("), "", txtDSBcfH.Text))
                    ' A Depth condition is changed to Flow when the branch discharges into another
                    ' branch and no boundary file was given.
                    If .DSBoundaryType = enumBCType.Depth AndAlso
                        .DSBranch <> -1 AndAlso .DSBCFile = "" Then
                        .DSBoundaryType = enumBCType.Flow
                    End If
                    If Project.BranchH(J).DSBCFile <> .DSBCFile Then
                        Project.BranchH(J).DSBCFile = .DSBCFile
                        Project.Modified = True
                    End If

                    ' K is reused here as the count of grid rows actually stored.
                    K = 0
                    With dgXSect
                        For i = 0 To .RowCount - 1
                            sTemp = ""
                            For col = 0 To .ColumnCount - 1
                                ' With Option Strict Off, each cell value is concatenated as text,
                                ' and an empty cell adds nothing.
                                sTemp &= .Item(col, i).Value
                            Next col
                            ' A row whose cells are all empty is skipped. Cross sections are
                            ' therefore packed, and XSect(K - 1) can lag behind grid row i.
                            If sTemp = "" Then Continue For  'don't count null rows created due to deletion

                            K += 1
                            ' Writes into the branch's existing XSect array, which must already
                            ' hold at least K entries. Otherwise the index error is caught below
                            ' and the save is marked failed.
                            With Hydro.Branch(J).XSect(K - 1)
                                ' s walks the grid columns 0 to 13 in the order of the assignments
                                ' below. Any change to the grid's column order must be mirrored
                                ' here.
                                s = 0
                                .Name = CStr(TestNull(dgXSect.Item(s, i).Value, ""))
                                s += 1
                                .LookupName = CStr(TestNull(dgXSect.Item(s, i).Value, ""))
                                s += 1
                                ' A lookup entry beginning with "(" is a placeholder choice and is
                                ' stored as "NONE".
                                If .LookupName.StartsWith("(") Then .LookupName = "NONE"
                                .Length = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .Flow = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .Stage = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .LatFlow = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .BedElevation = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .ManningsN = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .EnergyLoss = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .n1 = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .n2 = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .C1 = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .C2 = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1
                                .C3 = CSng(TestNull(dgXSect.Item(s, i).Value, 0))
                                s += 1

                                ' Names longer than 12 characters are cut to their first 12 and
                                ' trimmed. A blank name still triggers the warning, but it stays
                                ' empty after Left and Trim.
                                If .Name.Trim() = "" Or .Name.Trim().Length > 12 Then
                                    WarningMsg("Invalid cross section name: '{0}'; the length should be between 1 and 12 characters; the cross section name was changed to: '{1}'", .Name, Strings.Left(.Name, 12).Trim())
                                    .Name = Strings.Left(.Name, 12).Trim()
                                End If

                                ' A blank lookup name is accepted, and only names over 8
                                ' characters are cut. "NONE", at 4 characters, passes unchanged.
                                If .LookupName.Trim() <> "" And .LookupName.Trim().Length > 8 Then
                                    WarningMsg("Invalid lookup name: '{0}'; the length should be between 1 and 8 characters; the lookup name was changed to: '{1}'", .LookupName, Strings.Left(.LookupName, 8).Trim())
                                    .LookupName = Strings.Left(.LookupName, 8).Trim()
                                End If

                                ' The print list is indexed by grid row i, not by the packed K.
                                ' Grid rows that have no list item default to printing.
                                If i > lstPrint.Items.Count - 1 Then
                                    Hydro.Branch(J).XSect(K - 1).PrintIt = True
                                Else
                                    Hydro.Branch(J).XSect(K - 1).PrintIt = lstPrint.GetItemChecked(i)
                                End If
                            End With

                        Next i
                        ' Clears the change flag on the grid wrapper once its contents have been
                        ' copied into the model.
                        dgvXSect.IsModified = False
                    End With

                    ' Shrinks the array to the rows actually stored. With K = 0 this ReDims to an
                    ' upper bound of -1, which leaves an empty array.
                    .NumXSects = K
                    ReDim Preserve .XSect(.NumXSects - 1)
                End With

                ' Keeps the quality branch's cross sections aligned with the hydrodynamic ones by
                ' name.
                If QNPLoaded Then
                    With Qual.Branch(J)
                        ' When the counts match, names are copied by position only, so every other
                        ' quality field stays with its slot.
                        If .XSect.Length = K Then
                            For i = 0 To K - 1
                                .XSect(i).Name = Hydro.Branch(J).XSect(i).Name
                            Next i
                        Else
                            ' When the counts differ, each new entry copies the first old entry
                            ' with the same name, or is initialized with just the new name. Old A,
                            ' B, C becoming A, C keeps the A and C records and drops B.
                            Dim NewXSect(K - 1) As XSectTypeQ
                            Dim J2 As Integer
                            For i = 0 To K - 1
                                NewXSect(i).Initialize()
                                NewXSect(i).Name = Hydro.Branch(J).XSect(i).Name
                                For J2 = 0 To CInt(.XSect.Length - 1)
                                    If .XSect(J2).Name = Hydro.Branch(J).XSect(i).Name Then
                                        NewXSect(i) = .XSect(J2)
                                        Exit For
                                    End If
                                Next J2
                            Next i
                            .XSect = NewXSect
                            .NumXSects = K
                        End If
                    End With
                    ' The quality data is marked modified whenever it is loaded, whether or not
                    ' anything changed.
                    Qual.Modified = True
                End If

                'set DSXSectNode = 0 if DSBranch = J and new # rows <> old
                If RowsChanged Then 'number of rows may have changed for this branch
                    For K = 0 To .NumBranches - 1
                        With .Branch(K)
                            If .DSBranch = J Then
                                .DSXSectNode = 0
                                WarningMsg("You inserted or deleted some rows in this branch, but the branch called ""{0}"" discharges into it. Because the downstream cross section number may have changed it has been reset to 0; please reselect the downstream cross section number for this other branch.", Hydro.Branch(K).Name)
                            End If
                        End With
                    Next K
                    RowsChanged = False
                End If

            End With

        Catch ex As Exception
            ' Anything already written into Hydro before the exception stays there. SaveFailed
            ' tells the caller that the save did not complete.
            ErrorMsg("", ex)
            SaveFailed = True
        End Try

    End Sub

    ''' <summary>
    ''' Commits pending grid edits, rebuilds the general Hydro settings and both step tables, and
    ''' then runs the branch handler so the visible branch is stored too.
    ''' </summary>
    Private Sub SaveForm()

        Try
            ' And is not short-circuited, so all three grids get EndEdit. If any of them cannot
            ' commit, nothing is saved. This exit is inside Try, so Finally still runs.
            If Not (dgTimeSteps.EndEdit And dgResults.EndEdit And dgXSect.EndEdit) Then Exit Sub

            ' DoEvents lets the wait cursor appear before the save work starts.
            Application.UseWaitCursor = True  'make sure these changes are seen
            Application.DoEvents()

            With Hydro
                ' After Initialize, every general setting is re-read from its control. Branch data
                ' is restored through the handler call at the end.
                .Initialize()

                'general information
                .Description = txtDescriptionH.Text
                .StartDate = dtStartDateH.Value
                .EndDate = dtEndDateH.Value
                .LatFile = txtLatH.Text
                .WitFile = txtWit.Text
                .XSGFile = txtXSG.Text
                .Theta = Val(txtTheta.Text)
                .Tolerance = Val(txtTolerance.Text)
                .Beta = Val(txtBeta.Text)
                .MileAtBottom = Val(txtMileAtBottom.Text)
                .GravityAccel = Val(txtAccelGravity.Text)
                .JulianBase = Val(txtSeedYear.Text)

                'compute and print step information
                Dim i As Integer
                ' One pass per grid: 1 is dgTimeSteps into CompSteps, and 2 is dgResults into
                ' PrintSteps.
                For WhichOne = 1 To 2
                    Dim rng As DataGridView = Choose(WhichOne, dgTimeSteps, dgResults)
                    ' An array is a reference type, so writing array(i) fills Hydro's own step
                    ' array. It must already have at least as many elements as rows read.
                    Dim array() As StepType = Choose(WhichOne, .CompSteps, .PrintSteps)
                    Dim s As String = Choose(WhichOne, "computational", "print")
                    For i = 0 To rng.RowCount - 1
                        ' Reading stops at the first row with an empty time-step cell, and i then
                        ' holds the number of rows read. If row 3 is empty, i is 3. If no row is
                        ' empty, i ends at RowCount.
                        If String.IsNullOrEmpty(rng.Item(1, i).Value) Then Exit For
                        With array(i)
                            .DateTime = rng.Item(0, i).Value
                            .TimeStep = Val(rng.Item(1, i).Value)
                            If i > 0 Then
                                ' An out-of-order start time only warns, and the row is still
                                ' kept. The row number in the message is the zero-based i.
                                If .DateTime <= array(i - 1).DateTime Then
                                    WarningMsg("The {0} time step starting date/time value in row {1} is not larger than the previous one.", s, i)
                                End If
                            End If
                        End With
                    Next i
                    If WhichOne = 1 Then
                        .NumCompSteps = i
                    Else
                        .NumPrintSteps = i
                    End If
                    ' Warns when a grid has no steps, or when its first step starts after the
                    ' simulation start.
                    If i = 0 Then
                        WarningMsg("You must enter one or more {0} time step values.", s)
                    ElseIf array(0).DateTime > .StartDate Then
                        WarningMsg("The first {0} time step starting date/time value ({1:MM/dd/yy HH:mm}) is greater than the simulation starting time ({2:MM/dd/yy HH:mm})", s, array(0).DateTime, .StartDate)
                    End If
                Next WhichOne

                ' Combo index 1 means on for both TimeSlicing and AutoTimeStep.
                .TimeSlicing = cboTimeSlicing.SelectedIndex = 1
                .TimeStepRatio = txtTimeStepRatio.Value
                .MaxTimeStep = Val(txtMaxTimeStep.Text)
                .AutoTimeStep = cboAutoTimeStep.SelectedIndex = 1
                .SpinUpPeriod = txtSpinUp.Value

            End With

            'save branch if last time data was gathered
            cboBranchH_SelectedIndexChanged(cboBranchH, New EventArgs())

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Resets the cursor on every path out of the Try, including errors.
            Application.UseWaitCursor = False
        End Try

    End Sub

    ''' <summary>
    ''' All downstream controls are enabled first, then some are disabled by the first matching
    ''' case. The order is: internal connection, non-zero constant, rating curve, rating table,
    ''' missing file. Every notice written into the file box begins with "(", which SaveBranch reads
    ''' as no file.
    ''' </summary>
    Private Sub SetDSBCF()
        'set the visibility and enabling of DS BCF controls

        Try
            lblDSType.Enabled = True
            cboDSType.Enabled = True
            lblDSValue.Enabled = True
            txtDSValue.Enabled = True
            txtDSBcfH.Enabled = True
            lnkDSBcfH.Enabled = True
            btnDSBcfH.Enabled = True

            ' An index above 0 means a downstream cross section was chosen. It takes priority over
            ' a non-zero constant, and it also locks the type and value controls.
            If cboXSectName.SelectedIndex > 0 Or Val(txtDSValue.Text) <> 0 Then
                If cboXSectName.SelectedIndex > 0 Then
                    txtDSBcfH.Text = "(BCF file not used: connects as internal boundary condition to '" & cboDSBranch.Text & "')"
                    lblDSValue.Enabled = False
                    txtDSValue.Enabled = False
                    lblDSType.Enabled = False
                    cboDSType.Enabled = False
                Else
                    txtDSBcfH.Text = "(Constant Value is non-zero, BCF file not used)"
                End If
                txtDSBcfH.Enabled = False
                lnkDSBcfH.Enabled = False
                btnDSBcfH.Enabled = False
            ElseIf cboDSType.Text = "Rating Curve" Then
                txtDSBcfH.Text = "(Rating curve specified, BCF file not used)"
                txtDSBcfH.Enabled = False
                lnkDSBcfH.Enabled = False
                btnDSBcfH.Enabled = False
            ElseIf cboDSType.Text = "Rating Table" Then
                lblDSValue.Enabled = False
                txtDSValue.Enabled = False
            ElseIf txtDSBcfH.Text = "" OrElse txtDSBcfH.Text.StartsWith("(") Then
                txtDSBcfH.Text = "(Please specify boundary condition file)"
                btnDSBcfH.Enabled = True
            Else
                btnDSBcfH.Enabled = True
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enables all upstream controls, then disables them if any branch discharges into the selected
    ''' one. Failing that, it shows a notice for a non-zero constant or a missing file.
    ''' </summary>
    Private Sub SetUSBCF()

        Try
            lblUSType.Enabled = True
            cboUSType.Enabled = True
            lnkUSBcfH.Enabled = True
            txtUSBcfH.Enabled = True
            btnUSBcfH.Enabled = True
            lblUSValue.Enabled = True
            txtUSValue.Enabled = True

            'if any other branches discharge into this one don't show a bcf
            Dim Connected As Boolean = False, i As Integer
            ' The combo index is used directly as the branch index. Node 0 and node 1 both count
            ' as connected, matching the values SaveBranch stores for the first or no
            ' cross-section entry.
            For i = 0 To Hydro.NumBranches - 1
                With Hydro.Branch(i)
                    'even if the value is set to 0(internally) there can't be a BCF file
                    'because it's internal, reinforcing the idea that the BCF file is not
                    'meant for internal use
                    If .DSBranch = cboBranchH.SelectedIndex AndAlso
                            (.DSXSectNode = 0 Or .DSXSectNode = 1) Then
                        Connected = True
                        Exit For
                    End If
                End With
            Next i
            If Connected Then
                ' Exit For leaves i at the connecting branch, so its name can go into the notice.
                txtUSBcfH.Text = "(BCF file not used: connects as internal boundary condition to '" & Hydro.Branch(i).Name & "')"
                lblUSType.Enabled = False
                cboUSType.Enabled = False
                lnkUSBcfH.Enabled = False
                txtUSBcfH.Enabled = False
                btnUSBcfH.Enabled = False
                lblUSValue.Enabled = False
                txtUSValue.Enabled = False

            ElseIf Val(txtUSValue.Text) <> 0 Then
                txtUSBcfH.Text = "(Constant Value is non-zero, BCF file not used)"
                txtUSBcfH.Enabled = False
                lnkUSBcfH.Enabled = False
                btnUSBcfH.Enabled = False
            ElseIf txtUSBcfH.Text = "" OrElse txtUSBcfH.Text.StartsWith("(") Then
                txtUSBcfH.Text = "(Please specify boundary condition file)"
                btnUSBcfH.Enabled = True
            Else
                btnUSBcfH.Enabled = True
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Selecting all the text on entry lets the user type a replacement value at once.
    ''' </summary>
    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtTheta.Enter, txtTolerance.Enter, txtBeta.Enter, txtMileAtBottom.Enter, txtAccelGravity.Enter, txtSeedYear.Enter, txtMaxTimeStep.Enter, txtUSValue.Enter, txtDSValue.Enter, txtDSAngle.Enter
        CType(sender, TextBox).SelectAll()
    End Sub


    ''' <summary>
    ''' Cancelling keeps focus in the box when the file check fails. The downstream controls are
    ''' refreshed either way.
    ''' </summary>
    Private Sub txtDSBCFile_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtDSBcfH.Validating

        e.Cancel = Not TextValidated(txtDSBcfH, enumValidate.valFile)
        SetDSBCF() 'in case DS value is non-zero and this value specified by user

    End Sub

    ''' <summary>
    ''' A negative value beeps and keeps focus. Otherwise the text is normalized through Val, so
    ''' "2.50abc" becomes "2.5" and an empty box becomes "0".
    ''' </summary>
    Private Sub txtDSValue_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtDSValue.Validating

        'changes 3.0.0.4
        If Val(txtDSValue.Text) < 0 Then
            Beep()
            e.Cancel = True
        Else
            txtDSValue.Text = CStr(Val(txtDSValue.Text))
            e.Cancel = False
        End If
        SetDSBCF() 'in case user changes from zero to non-zero
    End Sub

    Private Sub txtSeedYear_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtSeedYear.Validating

        ' Keeps focus in the seed-year box until it passes the range check.
        If Not CheckSeedYear() Then e.Cancel = True

    End Sub

    ''' <summary>
    ''' The seed year must be no earlier than 50 years before the end year and no later than the
    ''' start year. With an end year of Y, Y-51 fails and Y-50 passes when the start year is Y-50 or
    ''' later. A seed equal to the start year passes.
    ''' </summary>
    Private Function CheckSeedYear() As Boolean

        If Val(txtSeedYear.Text) + 50 < Year(dtEndDateH.Value) Then
            WarningMsg("You must set the seed year to be no more than 50 years before the ending date of the simulation.")
            Return False
        ElseIf Val(txtSeedYear.Text) > Year(dtStartDateH.Value) Then
            WarningMsg("You must set the seed year to be earlier than the starting date of the simulation.")
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub txtUSBCFile_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtUSBcfH.Validating

        ' Same pattern as the downstream file box, applied to the upstream controls.
        e.Cancel = Not TextValidated(txtUSBcfH, enumValidate.valFile)
        SetUSBCF() 'in case US value is non-zero and this value specified by user

    End Sub

    Private Sub txtUSValue_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtUSValue.Validating

        'changes 3.0.0.4
        If Val(txtUSValue.Text) < 0 Then
            Beep()
            e.Cancel = True
        Else
            ' Val normalization as on the downstream side: "3abc" becomes "3".
            txtUSValue.Text = CStr(Val(txtUSValue.Text))
            e.Cancel = False
        End If
        SetUSBCF() 'in case user changes from zero to non-zero
    End Sub


#End Region

#Region "Toolbar subroutines"

    ''' <summary>
    ''' status is the menu's check state before this click toggles it.
    ''' </summary>
    Private Sub mnuHelpWhatsThis_Click(sender As Object, e As EventArgs) Handles mnuHelpWhatsThis.Click

        Dim status As Boolean = CType(sender, ToolStripMenuItem).Checked

        ' WinForms shows the help button only when both Minimize and Maximize boxes are off, so
        ' these three settings are switched together.
        MinimizeBox = status
        MaximizeBox = status
        HelpButton = Not status

        'set both menu and toolbar buttons
        CType(sender, ToolStripMenuItem).Checked = Not status
        tbHelpWhatsThis.Checked = Not status

        ' A Static local keeps its value between calls, so the explanation appears only the first
        ' time help mode is turned on for this form.
        Static first As Boolean = False
        If Not status AndAlso Not first Then
            WarningMsg("Context-sensitive help is now available by clicking on the question-mark button at the upper-right corner of the form. Then click any control on the form for a short description of that control's purpose." & vbCrLf & vbCrLf & _
                       "To revert the form so you can maximize and minimize the window, deselect this menu or toolbar button.")
            first = True
        End If

    End Sub

    ''' <summary>
    ''' Routes each toolbar item by its position to the matching menu item. Positions 2 and 7, and
    ''' any index not listed, do nothing, so the toolbar's item order must stay in step with these
    ''' cases.
    ''' </summary>
    Private Sub Toolbar_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles Toolbar.ItemClicked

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
            Case Else
        End Select


    End Sub

#End Region

#Region "Edit menu and Toolbar subroutines"

    ''' <summary>
    ''' A text box uses its own Undo. Each of the three grids goes to its matching wrapper, with an
    ''' argument of 1. Any other active control is ignored.
    ''' </summary>
    Private Sub mnuEditUndo_Click(sender As Object, e As EventArgs) Handles mnuEditUndo.Click
        If TypeOf ActiveControl Is TextBox Then
            CType(ActiveControl, TextBox).Undo()
        ElseIf TypeOf ActiveControl Is DataGridView Then
            If ActiveControl Is dgResults Then
                dgvResults.Undo(1)
            ElseIf ActiveControl Is dgTimeSteps Then
                dgvTimeSteps.Undo(1)
            ElseIf ActiveControl Is dgXSect Then
                dgvXSect.Undo(1)
            End If
        End If
    End Sub

#End Region

#Region "Miscellaneous subroutines"

    Private Sub cboCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategory.SelectedIndexChanged

        ' Column 0 is never hidden because the hiding loop starts at 1. VisibleColumns, indexed by
        ' category, lists the column numbers to show. Layout is suspended so the grid is not
        ' redrawn after every single column change.
        With dgXSect 'change the visible columns of the data grid
            .SuspendLayout()

            For i As Integer = 1 To .ColumnCount - 1  'show or hide columns
                .Columns(i).Visible = False
            Next i
            For i As Integer = 0 To VisibleColumns(cboCategory.SelectedIndex).Length - 1
                .Columns(VisibleColumns(cboCategory.SelectedIndex)(i)).Visible = True
            Next i

            .ResumeLayout()
        End With

    End Sub

#End Region

End Class
End Namespace
