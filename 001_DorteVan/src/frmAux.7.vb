Imports System.IO
Imports WRDB.Controls
Imports WRDB.Utilities


Namespace DorteVan
Partial Friend Class frmAux
    Inherits System.Windows.Forms.Form

    'Class level variables
    'this indicates that it should if possible be converted to a Rating structure

    'Stuff to programmatically maintain the Con_X sections in sync

#Region " My Form Routines "

    Friend Sub LoadForm()
        Try

            'set starting presentation values for form
            ssTabMain.SelectedIndex = 0
            ssTabSelected.SelectedIndex = IIf(ssTabSelected.TabPages(0).Visible, 0, 1)
            ' DoEvents lets the form paint its tab selection before the file load blocks the UI
            ' thread.
            Application.DoEvents()

            'Open Auxfile
            If Len(_FileName) > 3 And My.Computer.FileSystem.FileExists(_FileName) Then
                'We're loading from file
                LoadingAux = True
                ' These controls are disabled so no edits happen during the load. The Finally
                ' block always turns them back on.
                ssTabMain.Enabled = False : Toolbar.Enabled = False : MainMenu1.Enabled = False

                'recall loadauxfile assumes all files are boundary condition files and appropriately sets boundary conditions or warns
                'the user that the wrong kind of file was specified. If the specified file isn't a boundary condition file, it is specifically
                'If the passed file is empty (datetime count = 0), then this is a new file; skip this and continue
                If Aux.DateTime.Count = 0 Then
                    ' Exit Sub inside Try still runs the Finally block, which re-enables the menu,
                    ' toolbar and tabs before the form closes.
                    If Not LoadAuxFile(Aux, False, True) Then Close() : Exit Sub

                    'If it's a Boundary File and the boundary condition option either not set (unknown) or should be changed, prompt the user
                    'If it's a MET option, then the DewPointOption isn't specified (probably because it's a legacy file), prompt the user
                    If Aux.FileType = enumFileType.BCFH AndAlso Aux.BCType = enumBCType.Unknown Then
                        ' A forced type is used only when the file does not state its own. A file
                        ' that already has a type is handled by the conversion check further down.
                        If Not ForceBCType = enumBCType.Unknown Then
                            Aux.BCType = ForceBCType
                        Else
                            Dim f As New frmBCType
                            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                'That worked; turn on the modification flag
                                Aux.BCType = f.BCType
                                ' Note that Modified is cleared again at the end of LoadForm,
                                ' after all these steps.
                                Aux.Modified = True
                            Else
                                'User must have asked to cancel out of the interface. End all work and close the form.
                                Close() : Exit Sub
                            End If
                            f = Nothing
                        End If
                    End If
                End If

                ' Tab 1 stays disabled until the user sets the temperature data type on the
                ' General tab.
                If Aux.FileType = enumFileType.MET And Aux.DewPointOption = enumDewPoint.Unknown Then
                    WarningMsg("The temperature data type, Dew Point or Wet Bulb, has not been specified in this file (probably because it is a legacy file). " &
                                "Be sure to specify the correct data type on the General tab, and remember to resave the file.")
                    lblTemperature.ForeColor = Color.Red
                    ssTabMain.TabPages(1).Enabled = False
                End If

                lblTimeSeriesRange.Visible = Not Aux.IsRatingTable
                If Aux.DateTime.Count() = 0 Then
                    lblTimeSeriesRange.Text = "No Data"
                Else
                    ' Count is at least 1 in this branch. Max only guards the last index against
                    ' going below 0.
                    lblTimeSeriesRange.Text = StringFormat("Date Range: \n{0:MM/dd/yy HH:mm} to {1:MM/dd/yy HH:mm}", Aux.DateTime(0), Aux.DateTime(System.Math.Max(0, Aux.DateTime.Count - 1)))
                End If
            Else
                'A new aux file is being defined
                With Aux
                    'Fill Constituent Controls - set here because we can't get here unless .FileType is set and we only come here to display option has to be set when first opening the RIV file
                    '(the FileType won't commonly change after the file is created in the TALVONOR interface)
                    Select Case .FileType
                        Case enumFileType.LATH, enumFileType.LATQ : .NumConst = 17
                        ' A rating table needs two columns, depth and discharge. Time-series
                        ' boundary files carry the full set of 17.
                        Case enumFileType.BCFH, enumFileType.BCFQ : .NumConst = IIf(Aux.IsRatingTable, 2, 17)
                        Case enumFileType.WIT : .NumConst = 1
                        Case enumFileType.POW : .NumConst = 2
                        Case enumFileType.MET : .NumConst = 6
                    End Select

                    'Indicate variables being simulated
                    For Cidx As Integer = 0 To .NumConst - 1
                        .ConstUsed(Cidx) = True
                    Next
                End With
            End If

            UpdateScaleLabels() 'Adjust variables and update the scale label boxes

            'Update info of forms
            txtDescription1.Focus()
            With Aux
                For Lidx As Integer = 0 To 2
                    ' Choose is 1-based, so Lidx 0..2 maps to the three description boxes in
                    ' order.
                    Choose(Lidx + 1, txtDescription1, txtDescription2, txtDescription3).text = .Description(Lidx)
                Next
                cboLatType.SelectedIndex = 0
                ' Lateral-type filtering applies only to lateral inflow files. SelectedIndex 0
                ' shows all types.
                cboLatType.Visible = (.FileType = enumFileType.LATH Or .FileType = enumFileType.LATQ)
                txtLatType.Visible = cboLatType.Visible

                If .FileType = enumFileType.BCFH Or .FileType = enumFileType.BCFQ Then
                    FrameInfo.Visible = True

                    'At this point, other users may have references to this file; currently, only BRANCH has this option but
                    'QNET may also choose to do this in the future.
                    Dim strText As String = "References to this BCF file:\n\n"
                    For bIdx As Integer = 0 To Hydro.NumBranches - 1
                        If Hydro.Branch(bIdx).USBCFile = .FileName Then strText &= $"  HNP: US Branch = {Hydro.Branch(bIdx).Name} ({Aux.BCType.ToString.Replace("_", " ")})" & "\n\n"
                        If Hydro.Branch(bIdx).DSBCFile = .FileName Then strText &= $"  HNP: DS Branch = {Hydro.Branch(bIdx).Name} ({Aux.BCType.ToString.Replace("_", " ")})" & "\n\n"
                    Next
                    ' QNP references are listed only when the QNP file loads. Otherwise the label
                    ' shows just the HNP references.
                    If LoadQNPFile(Project.QNPFile, False) Then
                        For bIdx As Integer = 0 To Qual.NumBranches - 1
                            If Qual.Branch(bIdx).USBCFile = .FileName Then strText &= $" QNP: US Branch = {Qual.Branch(bIdx).Name}" & "\n\n"
                            If Qual.Branch(bIdx).DSBCFile = .FileName Then strText &= $" QNP: DS Branch = {Qual.Branch(bIdx).Name}" & "\n\n"
                        Next
                    End If

                    ' VB keeps \n as two literal characters, so every message here that uses it is
                    ' passed through StringFormat or WarningMsg.
                    lblInfo.Text = StringFormat(strText)
                End If

                ' IsRatingTable is taken from BCType here and overwrites any earlier value.
                .IsRatingTable = (.BCType = enumBCType.Rating_Table)
                If .IsRatingTable Then
                    'Open up depth-discharge table instead of usual edit grids
                    ssTabMain.TabPages.RemoveAt(1)
                    frameXSectConst.Visible = False
                    frameRating.Visible = True
                    FrameInfo.Visible = True
                    frameInterp.Visible = False
                    btnEditAllFactors.Visible = False

                    tblGeneral.ColumnStyles(3).Width = 100

                    With dgRating
                        ' RowCount is raised further down to at least 50, and to one more than the stored
                        ' pairs (the new-row line), so the loop below always has a row to write.
                        .RowCount = 21 : .ColumnCount = 3
                        .ScrollBars = ScrollBars.Vertical

                        With dgvRating
                            .SetHeadings("Depth|(ft)~Discharge|(cfs)", True, 50, False)
                            .AllowRowChange = True
                        End With
                        .ScrollBars = ScrollBars.Vertical
                        .RowCount = System.Math.Max(50, Aux.XSect(0).Result(0).Count + 1)
                    End With

                    ' Result(0) holds depths and Result(1) discharges, matching the two grid
                    ' headings.
                    For rowIdx As Integer = 0 To .XSect(0).Result(0).Count - 1
                        dgRating.Item(0, rowIdx).Value = .XSect(0).Result(0)(rowIdx)
                        dgRating.Item(1, rowIdx).Value = .XSect(0).Result(1)(rowIdx)
                    Next

                    ' Exit Sub skips FillDataGrids and the later Modified reset. The Finally block
                    ' still runs and re-enables the controls.
                    .Modified = False
                    Exit Sub

                End If
                If .InterpOption = enumInterpOption.Linear Then
                    optLinear.Checked = True
                Else
                    optStairStep.Checked = True
                End If

                'Fill XSect list box
                FillXSectList()
                FillConstList()
                ' The count shown depends on the selected tab: cross sections on tab 0,
                ' constituents otherwise.
                lblNumChecked.Text = String.Format("({0} Checked)", IIf(ssTabSelected.SelectedIndex = 0, lstXSects.CheckedItems.Count, lstConstituents.CheckedItems.Count))

                If .FileType = enumFileType.MET Then
                    txtDust.Text = .DustAttenuation
                    txtLatitude.Text = .Latitude
                    txtLongitude.Text = .Longitude
                    txtLongitudeStd.Text = .LongitudeStd
                    ' Node is 1-based, so subtract 1 for the combo index. Min clamps to the last
                    ' item: with 5 items and Node 8 the index is 4. Node 0 gives -1, which is no
                    ' selection.
                    cboXSectFrom.SelectedIndex = System.Math.Min(cboXSectFrom.Items.Count, .XSect(0).Node) - 1
                    cboXSectTo.SelectedIndex = System.Math.Min(cboXSectTo.Items.Count, .XSect(0).NodeIntake) - 1
                    ' The combo indices are assumed to equal the enum values.
                    cboCloudCover.SelectedIndex = .CloudCoverOption
                    cboTemperature.SelectedIndex = .DewPointOption
                ElseIf .FileType = enumFileType.BCFH Or .FileType = enumFileType.BCFQ Then

                    ' Conversion happens only when a type was forced and it differs from the
                    ' file's current type.
                    If Not ForceBCType = enumBCType.Unknown And Not .BCType = ForceBCType Then
                        'User has expressed an interest in converting this file to a rating table (all time-series will be destroyed)
                        'Or in making it a type that's defined (but is currently unknown)
                        If ForceBCType = enumBCType.Rating_Table AndAlso
                                WarningMsg("You have requested that the BCF file '{0}' which is currently defined as a {1} boundary file be converted into a rating table. " &
                                            "If you do this, you will permanently lose all of the time series data currently stored in the file." & "\n\n" &
                                            "Are you sure you want to continue?", Path.GetFileName(.FileName), IIf(.BCType = enumBCType.Flow, "Flow", "Depth")) = Windows.Forms.DialogResult.Cancel Then
                            ' This choice is made in the If condition above, so when the user
                            ' cancels BCType is left unchanged.
                            DialogResult = Windows.Forms.DialogResult.Cancel
                        Else
                            .BCType = ForceBCType : .Modified = True
                        End If
                    End If

                    If .BCType = enumBCType.Depth Then
                        'Show constituents; reset constituent list; don't show cross sections
                        arConstituentID(0) = "Depth" : arConstituentDescr(0) = "Depth above invert" : arConstituentUnits(0) = "Feet"
                        FillConstList()

                        'Now update dgAux
                        FillDataGrids()
                    End If
                    lblXSect.Visible = False : cboXSect.Visible = False : btnEditAllFactors.Visible = True
                End If
            End With

            ' For depth boundaries this is the second FillDataGrids call, made after the
            ' constituent list was rebuilt.
            FillDataGrids()

            ' A freshly loaded or newly set-up file starts out as unmodified.
            Aux.Modified = False
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' While LoadingAux is True, lstXSects_ItemCheck skips the boundary check, so checks
            ' restored from the file are not refused or warned about.
            LoadingAux = False
            ssTabMain.Enabled = True : Toolbar.Enabled = True : MainMenu1.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Index 0 is forced to stay checked for every file type, not only depth boundaries.
    ''' </summary>
    Private Sub lst_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstConstituents.ItemCheck
        'Ensures Depth is always checked
        If e.Index = 0 And e.NewValue = CheckState.Unchecked Then e.NewValue = CheckState.Checked

    End Sub
    ''' <summary>
    ''' Cross sections are numbered consecutively across branches from 1, so a branch's first is
    ''' StartIdx+1 and its last is StartIdx+NumXSects. With branches of 10 and 8 sections, ids 1,
    ''' 10, 11 and 18 are refused.
    ''' </summary>
    Private Sub lstXSects_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstXSects.ItemCheck
        'If user is trying to turn on extra that overlays either a US or DS boundary, disallow and reverse
        If Not LoadingAux AndAlso (Aux.FileType = enumFileType.LATH Or Aux.FileType = enumFileType.LATQ) Then
            ' ItemData holds the global cross section number. Only these numbers are compared
            ' against branch ends.
            Dim XSectId As Integer = CInt(lstXSects.Items(e.Index).ItemData)

            Dim StartIdx As Integer = 0
            For bIdx As Integer = 0 To Hydro.NumBranches - 1
                If XSectId = StartIdx + 1 Or XSectId = StartIdx + Hydro.Branch(bIdx).NumXSects Then
                    'Select index that is the US or DS boundary
                    e.NewValue = CheckState.Unchecked
                    WarningMsg("Lateral inflows may not be associated with either the first or last cross section in a branch.")
                    Exit Sub
                Else
                    StartIdx += Hydro.Branch(bIdx).NumXSects
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Both lists share this handler. The Modified flags are never reset here, so once set, the
    ''' matching combo is refilled on every later change.
    ''' </summary>
    Private Sub lst_SelectedValueChanged(sender As Object, e As EventArgs) Handles lstConstituents.SelectedValueChanged, lstXSects.SelectedValueChanged
        Try
            UseWaitCursor = True
            Application.DoEvents()
            Dim lstCtrl As CheckedListBox : Dim cboCtrl As ComboBox
            If sender Is lstXSects Then
                lstCtrl = lstXSects : cboCtrl = cboXSect
                lstXSectsModified = True
            Else
                lstCtrl = lstConstituents : cboCtrl = cboConstituent
                lstConstituentsModified = True
            End If

            'Make sure each checked cross section has a dictionary key
            For Idx As Integer = 0 To lstCtrl.Items.Count - 1
                If sender Is lstConstituents Then
                    ' The list index equals the constituent index in ConstUsed.
                    Aux.ConstUsed(Idx) = lstCtrl.GetItemChecked(Idx)
                Else
                    'We're manipulating cross sections
                    Dim juncID As Integer = CInt(lstCtrl.Items(Idx).ItemData)
                    ' Checking only adds missing keys. Unchecking never removes an entry, so its
                    ' data stays in Aux.XSect.
                    If lstCtrl.GetItemChecked(Idx) AndAlso Not Aux.XSect.ContainsKey(juncID) Then
                        'Add a key to the dictionary for the selected cross sections
                        Aux.XSect.Add(juncID, New clsXSectAux(lstCtrl.Items(Idx).ItemString.split(vbTab)(0).trim, juncID))
                        ' The new cross section gets one empty result per existing time step, so
                        ' its series lines up with Aux.DateTime.
                        Aux.XSect(juncID).AddNullResults(Aux.DateTime.Count)
                        ' New cross sections in lateral files default to point sources.
                        If Aux.FileType = enumFileType.LATH Or Aux.FileType = enumFileType.LATQ Then Aux.XSect(juncID).LatType = enumLatType.PointSource
                    End If
                End If
            Next

            FillDataGrids()
            If lstXSectsModified Then FillXSectCombo()
            If lstConstituentsModified Then FillConstCombo()

            lblNumChecked.Text = String.Format("({0} Checked)", IIf(ssTabSelected.SelectedIndex = 0, lstXSects.CheckedItems.Count, lstConstituents.CheckedItems.Count))
            Aux.Modified = True

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            UseWaitCursor = False
        End Try
    End Sub
    Public Sub mnuConvertData_Click(sender As Object, e As EventArgs) Handles mnuConvertData.Click
        ' Pending edits must be saved first. If the save fails or is declined, no conversion runs.
        If Aux.Modified Then
            If Not SaveForm() Then Exit Sub
        End If
        ConvertMetData()
        With Aux
            .Modified = True
            cboCloudCover.SelectedIndex = .CloudCoverOption
            cboTemperature.SelectedIndex = .DewPointOption
        End With

        dgXSect.Refresh()
        dgConst.Refresh()
    End Sub
    Public Sub mnuEditCopy_Click(sender As Object, e As EventArgs) Handles mnuEditCopy.Click
        ' Ctrl+C goes to the focused control, so grids and text boxes each perform their own copy.
        System.Windows.Forms.SendKeys.Send("^C")
    End Sub
    Public Sub mnuEditCut_Click(sender As Object, e As EventArgs) Handles mnuEditCut.Click
        System.Windows.Forms.SendKeys.Send("^X")
    End Sub
    Public Sub mnuEditFactors_Click(sender As Object, e As EventArgs) Handles mnuEditFactors.Click
        Select Case ssTabMain.SelectedIndex
            ' Only tab 0 edits must be written back to Aux before the factors are read.
            Case 0 : UpdateAux()
            Case 1 'Nothing changed
            Case 2 'Nothing changed
        End Select

        Dim frmFact As New frmFactors
        frmFact.SSTabMain.SelectedIndex = 0 'Show upstream cross sections
        frmFact.dgvScale = New DGVEditor(frmFact.dgScale, Nothing, Nothing, Nothing, Nothing, Nothing)
        frmFact.dgvConversion = New DGVEditor(frmFact.dgConversion, Nothing, Nothing, Nothing, Nothing, Nothing)

        'Build data grid based on current selected cross sections
        For Idx As Integer = 1 To 2
            Dim dgv As DGVEditor = Choose(Idx, frmFact.dgvScale, frmFact.dgvConversion)
            Dim strData As String = ""
            strData = ""

            'Check boxes for which variable are active
            Dim colIdx As Integer = 0
            For vIdx As Integer = 0 To Aux.ConstUsed.Length - 1
                If Aux.ConstUsed(vIdx) Then
                    If Aux.FileType = enumFileType.MET Then
                        ' For MET files the fifth used column takes its heading from
                        ' DewPointOption instead of its own description.
                        If colIdx = 4 Then 'Fifth column is for the dew point
                            Select Case Aux.DewPointOption
                                Case enumDewPoint.DewPoint : strData &= arMeteorologicDescr(6)
                                Case enumDewPoint.RelHum : strData &= arMeteorologicDescr(7)
                            End Select
                        Else
                            strData &= IIf(colIdx = 0, "", "~") & arMeteorologicDescr(vIdx)
                        End If
                    Else
                        strData &= IIf(colIdx = 0, "", "~") & arConstituentID(vIdx)
                    End If
                    colIdx += 1
                End If
            Next

            ' The row count is the number of cross sections the loops below will list.
            Dim numRows As Integer = 0
            For Each kvp As KeyValuePair(Of Integer, clsXSectAux) In Aux.XSect
                If cboLatType.SelectedIndex = 0 OrElse cboLatType.SelectedIndex - 1 = kvp.Value.LatType Then numRows += 1
            Next
            dgv.SetHeadings(strData, False, numRows, False)

            With dgv.DataGridView
                .ScrollBars = System.Windows.Forms.ScrollBars.Both
                .TopLeftHeaderCell.Value = "Cross Section"

                'Set various labels
                Dim rowIdx As Integer = 0 'Rows apply to cross sections
                ' This loop and the read-back loop below walk the same dictionary with the same
                ' LatType filter, so grid row N maps to the same cross section both ways. Keep the
                ' two loops in step.
                For Each kvp As KeyValuePair(Of Integer, clsXSectAux) In Aux.XSect

                    ' LatType index 0 shows all cross sections. Any other index is the enum value
                    ' plus one, so SelectedIndex 2 selects LatType 1.
                    If cboLatType.SelectedIndex = 0 OrElse cboLatType.SelectedIndex - 1 = kvp.Value.LatType Then
                        colIdx = 0
                        For constIdx As Integer = 0 To Aux.ConstUsed.Length - 1
                            If Aux.ConstUsed(constIdx) Then
                                .Item(colIdx, rowIdx).Value = Choose(Idx, kvp.Value.ScaleFactors(constIdx), kvp.Value.ConvFactors(constIdx))
                                colIdx += 1
                            End If
                        Next

                        .Rows(rowIdx).HeaderCell.Value = kvp.Value.Name : rowIdx += 1
                    End If
                Next
                .AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
            End With
            dgv.AutoResizeColumnsEqual(0, dgv.DataGridView.ColumnCount - 1, DataGridViewAutoSizeColumnMode.DisplayedCells, "")
        Next

        frmFact.RefreshLabels()

        If frmFact.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'update values
            For ISect As Integer = 1 To 2
                Dim dgv As DataGridView = IIf(ISect = 1, frmFact.dgScale, frmFact.dgConversion)
                Aux.Modified = True

                Dim rowIdx As Integer = 0 'Rows apply to cross sections
                For Each kvp As KeyValuePair(Of Integer, clsXSectAux) In Aux.XSect

                    If cboLatType.SelectedIndex = 0 OrElse cboLatType.SelectedIndex - 1 = kvp.Value.LatType Then
                        Dim constIdx As Integer = 0
                        For vIdx As Integer = 0 To Aux.ConstUsed.Length - 1
                            If Aux.ConstUsed(vIdx) Then
                                If ISect = 1 Then
                                    kvp.Value.ScaleFactors(vIdx) = CSng(dgv.Item(constIdx, rowIdx).Value)
                                Else
                                    kvp.Value.ConvFactors(vIdx) = CSng(dgv.Item(constIdx, rowIdx).Value)
                                End If
                                constIdx += 1
                            End If
                        Next : rowIdx += 1
                    End If

                Next

                dgv = Nothing
            Next
        End If

        ' The dialog is disposed whether it was accepted or cancelled.
        frmFact.Dispose() : frmFact = Nothing

        dgScaleXSect.Refresh()  'Update datagrid with checked items
        dgScaleConst.Refresh()  'Update datagrid with checked items
    End Sub
    Public Sub mnuEditPaste_Click(sender As Object, e As EventArgs) Handles mnuEditPaste.Click
        System.Windows.Forms.SendKeys.Send("^V")
    End Sub
    Private Sub mnuEditUndo_Click(sender As Object, e As EventArgs) Handles mnuEditUndo.Click
        ' Each grid editor keeps its own undo history, and one step is undone per click. A text
        ' box uses its built-in single-level undo.
        If ActiveControl Is dgConst Then
            dgvConst.Undo(1)
        ElseIf ActiveControl Is dgRating Then
            dgvRating.Undo(1)
        ElseIf ActiveControl Is dgScaleConst Then
            dgvScaleConst.Undo(1)
        ElseIf ActiveControl Is dgScaleXSect Then
            dgvScaleXSect.Undo(1)
        ElseIf ActiveControl Is dgXSect Then
            dgvXSect.Undo(1)
        ElseIf TypeOf ActiveControl Is TextBox Then
            CType(ActiveControl, TextBox).Undo()
        End If
    End Sub
    Public Sub mnuFileClose_Click(sender As Object, e As EventArgs) Handles mnuFileClose.Click
        Close()
    End Sub

#End Region

End Class
End Namespace
