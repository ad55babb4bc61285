Imports WRDB.Controls

Namespace DorteVan
Partial Friend Class frmAux
    Inherits System.Windows.Forms.Form

#Region " Variables "

    '   TRUE if the grid is waiting for an update
#End Region

#Region " Data Grid Support Events "

    Private Sub btnImportXSect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportXSect.Click

        '   Handles the Import All Const. button

        Dim blnAbort As Boolean
        '   Abort flag
        Dim dlgProgress As New frmImportProgress
        '   Dialog box for showing progress
        Dim dlgProblems As New frmImportProblem
        '   Dialog box for reporting problems

        Try
            Dim sglResults() As Single = Nothing
            '   Imported values
            Dim blnImportHydraulics As Boolean
            '   TRUE if hydraulic data should be imported
            Dim dtStart As Date
            Dim dtEnd As Date
            Dim sglTimeStep As Single
            '   Time step (hours)
            Dim tblCurrent As WRDB.Graph.clsTable
            '   Table to import data from
            Dim strStationID As String
            '   Station ID to import data for

            With Aux
                ' At least three dates are required, and the step below is taken from the first
                ' two of them.
                If .DateTime.Count < 3 Then WarningMsg("No dates and times exist for this file; you should use the Build Input File option on the DorteVan File menu to import data.") : Exit Sub '   Not enough dates/times exist
                ' A MET file imports meteorologic series into node 0. Other file types import
                ' water quality series into the selected cross section.
                blnImportHydraulics = (Aux.FileType = enumFileType.MET)
                dtStart = .DateTime(0)
                dtEnd = .DateTime(.DateTime.Count - 1)
                ' The time step comes from the first two dates only and is taken to hold for the
                ' whole file. For example, 00:00 and 01:30 give 1.5 hours. Together with dtStart
                ' and dtEnd, it sets the span and spacing announced in the prompt below.
                sglTimeStep = (.DateTime(1) - .DateTime(0)).TotalHours
                If sglTimeStep <= 0 Then WarningMsg("The interval between the first two dates and times is less than or equal to zero; you should use the Build Input File option on the DorteVan File menu to import data.") : Exit Sub '   Time step is not positive

                ' Expert mode skips the confirmation. Any answer other than OK stops before a
                ' table is chosen.
                If Not Project.ExpertMode Then If WarningMsg("This routine will import all included water quality consitutents for the current cross section from a WRDB table you select for a Station ID you specify. Data from {0:MM/dd/yy HH:mm} to {1:MM/dd/yy HH:mm} will be imported at a time step of {2} hours. Data for all constituents will have scale and conversion factors of 1.0 applied and data will be linearly interpolated from data found in the WRDB table. If you don't want to import data to this single cross section using these criteria, consider using the Build Input File option on the DorteVan File menu.\n\nDo you want to continue?", dtStart, dtEnd, sglTimeStep) <> Windows.Forms.DialogResult.OK Then Exit Sub
                '   Notify the user

                Dim frmSelect As New WRDB.Graph.frmSelectTable(Aux.FileName, Project.ExpertMode)
                '   Form for selecting a table
                If frmSelect.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then frmSelect.Dispose() : Exit Sub
                '   Get the table to import data from
                tblCurrent = frmSelect.SelectedTables(0)
                frmSelect.Dispose() : frmSelect = Nothing

                '   Get the WRDB station ID to import data from

                strStationID = InputBox("Enter the Station ID to import data for this cross section (or 'All' to import all appropriate data regardless of the Station ID)", "Import", "All")
                ' InputBox returns an empty string on Cancel as well as on a blank entry, and both
                ' stop here.
                If strStationID = "" Then Exit Sub
                '   Get the station ID
                If strStationID.Trim.ToUpper = "ALL" Then strStationID = ""
                '   Change "All" to a zero-length string
            End With

            With dlgProgress
                .lblActivity.Text = "Initializing..."
                .lblConst.Text = ""
                .lblPCode.Text = ""
                .lblStationID.Text = ""
                .lblTable.Text = ""
                .lblXSect.Text = ""
                .ProgressBar1.Value = 0
                .ProgressBar2.Value = 0
                .ProgressBar3.Value = 0
                .lblOverall.Enabled = False
                .ProgressBar3.Enabled = False
                .Show()
                '   Show the progress dialog box
            End With

            ' There is one entry per suppress kind, indices 0 to 2. Both arrays are created once
            ' and passed to every ImportIt call, so any change ImportIt makes to their elements
            ' carries over to later constituents.
            Dim blnSuppress(2) As Boolean
            '   Suppress prompts to use the default daily limit
            Dim intPromptLimit(2) As Integer
            '   The lowest value (for all constituents) that will prompt the user
            For i As enumSuppress = enumSuppress.StartMissing To 2
                blnSuppress(i) = False
                ' Choose is 1-based, so the limits are 2, 1 and 2 for entries 0, 1 and 2.
                intPromptLimit(i) = Choose(i + 1, 2, 1, 2) '   Do not suppress; use the default limit
            Next i

            With Aux
                Dim strConstituentID As String
                '   Analysis ID
                Dim strPCode As String
                '   Associated PCode
                Dim intXNode As Integer '   Index of upstream node
                If blnImportHydraulics Then
                    intXNode = 0 '   Hydraulic index of node is always 0
                Else
                    ' This raises KeyNotFoundException when the combo text is not a known cross
                    ' section, for example with nothing selected. The Catch reports it.
                    intXNode = dctXSectNodes(cboXSect.Text) '   Get index of node associated with this cross section
                End If
                Dim intConstantsIn As Integer '   Total constituents used
                ' The progress total counts used constituents among all 17 slots.
                For i As Integer = 0 To 16
                    If .ConstUsed(i) Then intConstantsIn = intConstantsIn + 1
                Next i

                Dim intConstantsOut As Integer '   Constituents processed so far
                '   Import each constituent
                For i As Integer = 0 To CInt(IIf(blnImportHydraulics, 6, 17)) - 1
                    If .ConstUsed(i) Then
                        intConstantsOut = intConstantsOut + 1
                        If blnImportHydraulics Then
                            strConstituentID = arMeteorologicID(i)
                            ' Slot 4 takes its ID from slot 6 or slot 7 when the dew point or
                            ' relative humidity option is set. Any other option keeps slot 4's own
                            ' ID.
                            Select Case i
                                Case 4 '   Temperature based on the dew point option
                                    Select Case .DewPointOption
                                        Case enumDewPoint.DewPoint : strConstituentID = arMeteorologicID(6)
                                        Case enumDewPoint.RelHum : strConstituentID = arMeteorologicID(7)
                                    End Select
                            End Select
                            ' The PCode comes from the user's saved settings, and a missing
                            ' mapping comes back empty. The check below then stops the whole
                            ' import at the first such constituent, after earlier ones have
                            ' already been stored.
                            strPCode = GetSetting("DorteVan 3.0", "Meteorologic Mapping", strConstituentID)
                            '   Uses PCode mapping
                        Else
                            strConstituentID = arConstituentID(i)
                            strPCode = GetSetting("DorteVan 3.0", "Water Quality Mapping", strConstituentID)
                            '   Uses Analysis mapping
                        End If
                        '   Get the PCode mapping
                        If strPCode = "" Then WarningMsg("No PCode was associated with constituent {0}. Please Configure before importing.", strConstituentID) : Exit Sub
                        '   Notify user

                        With dlgProgress
                            .lblConst.Text = strConstituentID
                            .lblPCode.Text = strPCode
                            .lblActivity.Text = "Importing..."
                            .ProgressBar1.Value = 0
                            ' This is the percentage of used constituents done so far: the 3rd of
                            ' 12 gives 25. CInt rounds, so 1 of 3 gives 33.
                            .ProgressBar2.Value = CInt(intConstantsOut * 100 / intConstantsIn)
                            '   Show progress
                        End With

                        ImportIt(dlgProgress, dlgProblems, tblCurrent, strStationID, strPCode, dtStart, dtEnd, sglTimeStep, True, blnAbort, sglResults, blnSuppress, intPromptLimit)
                        ' Exit Sub inside the Try still runs the Finally block, so both dialogs
                        ' are closed on abort.
                        If blnAbort Then Exit Sub

                        Dim intDecimals As Integer
                        '   Decimal places to round to
                        If blnImportHydraulics Then
                            intDecimals = 2 '   Two for meteorologic data
                        Else
                            ' Choose is 1-based, hence i + 1. Constituent 0 rounds to 0 places,
                            ' constituent 4 to 3 places and constituent 12 to 0 places.
                            intDecimals = CInt(Choose(i + 1, 0, 2, 2, 2, 3, 3, 3, 3, 3, 3, 3, 2, 0, 3, 2, 2, 3, 3))
                            '   Depends on the constituent
                        End If
                        ' Values are written by position into each constituent's existing Result
                        ' list, so that list must already hold at least as many entries as
                        ' sglResults. An index past its end raises, the Catch reports it, and
                        ' constituents handled earlier stay overwritten.
                        .Modified = True
                        For ii As Integer = 0 To UBound(sglResults)
                            .XSect(intXNode).Result(i)(ii) = Math.Round(sglResults(ii), intDecimals)
                        Next ii
                    End If
                Next i
                dgXSect.RowCount = UBound(sglResults) + 1
                '   Force a redraw

                .Modified = True
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' This runs on every exit path from the Try, including the early checks that exit
            ' before the progress dialog is shown.
            dlgProgress.Close() : dlgProgress.Dispose()
            dlgProblems.Close() : dlgProblems.Dispose()
            dgXSect.Refresh()
        End Try

    End Sub

    Private Sub btnResetConst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetConst.Click, btnResetXSect.Click

        '   Resets the scale and conversion factors to the defaults

        Dim dgCurrent As DataGridView '   Data grid to scan
        ' One handler serves both reset buttons, and the sender picks which scale grid is reset.
        If sender Is btnResetConst Then dgCurrent = dgScaleConst Else dgCurrent = dgScaleXSect
        With dgCurrent
            For i As Integer = 0 To .RowCount - 1
                For j As Integer = 0 To .ColumnCount - 1
                    .Item(j, i).Value = 1
                Next j
            Next i
        End With
        ' Setting cell values in code does not raise CellEndEdit, so the handler is called
        ' directly to update the labels and set the modified flag.
        dgScale_Change(dgCurrent, Nothing)

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click, btnSelectAll.Click

        '   Selects or deselects all items in the list of cross sections or constituents

        Try
            Windows.Forms.Application.UseWaitCursor = True
            ' DoEvents lets the wait cursor appear before the loop occupies the UI thread.
            Windows.Forms.Application.DoEvents()
            ' Choose is 1-based, so tab 0 selects the cross section list and tab 1 the constituent
            ' list.
            With CType(Choose(ssTabSelected.SelectedIndex + 1, lstXSects, lstConstituents), CheckedListBox)
                .SuspendLayout()
                '   Suspend layout while changing many items

                For i As Integer = 0 To .Items.Count - 1
                    ' The only other sender is btnSelectNone, which unchecks every item.
                    .SetItemChecked(i, CBool(sender Is btnSelectAll))
                Next i

                .SelectedIndex = -1
                '    Turn off selected index

                .ResumeLayout()
                '   Resume layout
            End With

            ' The combos and dctConstIndices are rebuilt from the checked lists before the grids
            ' are refilled, because the grid value handlers look up the combo text in these
            ' dictionaries.
            FillXSectCombo()
            FillConstCombo()

            FillDataGrids()
            Aux.Modified = True

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Windows.Forms.Application.UseWaitCursor = False
        End Try

    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when code sets SelectedIndex, as
    ''' cboXSect_SelectedIndexChanged does for cboPowMethod. Switching cross sections therefore sets
    ''' the modified flag too.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboXSectIntake.SelectedIndexChanged, cboPowMethod.SelectedIndexChanged

        '   Sets the modified flag

        Aux.Modified = True

    End Sub

    Private Sub cbo_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboXSectIntake.SelectionChangeCommitted, cboTemperature.SelectionChangeCommitted, cboCloudCover.SelectionChangeCommitted, cboXSectTo.SelectionChangeCommitted, cboXSectFrom.SelectionChangeCommitted, cboPowMethod.SelectionChangeCommitted

        '   Sets the modified flag

        Aux.Modified = True

    End Sub

    ''' <summary>
    ''' cboPowMethod.SelectionChangeCommitted is also handled by cbo_SelectionChangeCommitted and
    ''' cboPowMethod_SelectedChangeCommitted, so one change runs all three handlers.
    ''' </summary>
    Private Sub cboPowMethod_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPowMethod.SelectionChangeCommitted

        '   Update the power method
        Aux.XSect(dctXSectNodes(cboXSect.Text)).TempOption = cboPowMethod.SelectedIndex

    End Sub

    Private Sub cboCloudCover_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCloudCover.SelectedIndexChanged

        Dim meteorologic As enumMeteorologic

        '   Allows the user to specify if solar radiation or cloud cover is used
        Aux.CloudCoverOption = cboCloudCover.SelectedIndex
        '   Store
        FillConstList()
        '   update list
        lstConstituentsModified = True
        Aux.Modified = True
        '   Set the modified flag

        If dgXSect.Columns.Count > 0 Then '   Setup columns
            ' Choose is 1-based, so index 0 maps to Solar and index 1 to Cloud. The last column of
            ' both grids is shown only for Solar.
            meteorologic = CType(Choose(cboCloudCover.SelectedIndex + 1, enumMeteorologic.Solar, enumMeteorologic.Cloud), enumMeteorologic)
            '   Get the correct index for parameter reference
            dgScaleXSect.Columns(dgScaleXSect.ColumnCount - 1).Visible = (meteorologic = enumMeteorologic.Solar)
            dgXSect.Columns(dgXSect.ColumnCount - 1).Visible = (meteorologic = enumMeteorologic.Solar)
            '    Display column only if necessary
        End If

    End Sub

    Private Sub cboFreezeOption_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '   Set the freeze option
        Aux.Modified = True

    End Sub

    Private Sub cboConstituent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConstituent.SelectedIndexChanged

        '   Update the dialog box to match the selected constituent option

        With dgScaleConst
            ' Refresh makes the virtual grid request its values again for the newly chosen
            ' constituent.
            .Refresh()
            '   Show the scale/conversion factors
            If .RowCount > 0 And .ColumnCount > 0 Then
                .ClearSelection()
                .Item(0, 0).Selected = True
            End If
        End With
        With dgConst
            .Refresh()
            '   Show the constituents
            If .RowCount > 0 And .ColumnCount > 1 Then
                .ClearSelection()
                ' Column 0 holds the date and time, so the first value cell is in column 1.
                .Item(1, 0).Selected = True
            End If
        End With
        '   Update the scale factor headers
        UpdateScaleLabels()

    End Sub

    Private Sub cboPowMethod_SelectedChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPowMethod.SelectionChangeCommitted

        '   Changes the power method

        Aux.XSect(dctXSectNodes(cboXSect.Text)).TempOption = cboPowMethod.SelectedIndex

    End Sub

    Private Sub cboTemperature_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTemperature.SelectedIndexChanged

        '   Allows the user to specify if wet-bulb temperature, relative humidity, or dew point are used

        Static blnOneTimeHumidityMessage As Boolean
        '   TRUE once the relative humidity message has been shown
        Dim meteorologic As enumMeteorologic
        '   Meteorologic data type
        Dim strDescr As String
        '   Description
        Dim strUnit As String
        '   Unit

        Aux.DewPointOption = cboTemperature.SelectedIndex
        ' Tab 1 is enabled for every option except index 0.
        ssTabMain.TabPages(1).Enabled = CBool(Aux.DewPointOption)
        '   Only enable this tab if a meteorologic constituent is used
        FillConstList()
        '   update list
        lstConstituentsModified = True
        Aux.Modified = True
        '   Set the modified flag

        If dgXSect.Columns.Count > 0 Then '   Setup columns (with care for new units if necessary)
            ' Indices 0 and 1 both map to Wet_Bulb, 2 maps to Dew_Point and 3 maps to Rel_Hum.
            ' Index 3 is the case the message below checks.
            meteorologic = CType(Choose(cboTemperature.SelectedIndex + 1, enumMeteorologic.Wet_Bulb, enumMeteorologic.Wet_Bulb, enumMeteorologic.Dew_Point, enumMeteorologic.Rel_Hum), enumMeteorologic)
            '    Get the correct index for parameter reference
            strDescr = arMeteorologicID(meteorologic) '   Retrieve description
            ' The data grid column is one to the right of the scale grid column because column 0
            ' of dgXSect holds the date and time.
            strUnit = arMeteorologicUnits(meteorologic)
            '   Get units
            dgScaleXSect.Columns(3).HeaderText = strDescr : dgXSect.Columns(4).HeaderText = strDescr & vbCr & "(" & strUnit & ")"
            '   Set the headers
        End If

        ' The Static flag keeps its value for the life of this form instance, so the message
        ' appears at most once per form.
        If cboTemperature.SelectedIndex = 3 And Not blnOneTimeHumidityMessage And Not Project.ExpertMode Then
            WarningMsg("By selecting the Relative Humidity option, you are indicating that the input in the fourth column of the data tab refers to measured relative humidity values in percent. When you later attempt to save the file, you will be prompted to compute wet-bulb temperature values. These are based on:\n\n\t\b observed relative humidity\n\t\b dry bulb temperature\n\t\b atmospheric pressure\n\nThere will therefore be a one-time conversion of observed relative humidities to wet-bulb temperatures.")
            blnOneTimeHumidityMessage = True
            '   Suppress the message
        End If

    End Sub

    Private Sub cboXSect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboXSect.SelectedIndexChanged

        '   Update the dialog box to match the selected cross section

        If cboXSect.SelectedIndex <> -1 Then

            ' This is reached only with a selection, since the dictionary lookups below would
            ' raise on text that is not a cross section key.
            cboXSectIntake.Text = Aux.XSect(dctXSectNodes(cboXSect.Text)).NameIntake
            '   Show the intake location

            cboPowMethod.SelectedIndex = Aux.XSect(dctXSectNodes(cboXSect.Text)).TempOption
            cboLatTypeXS.SelectedIndex = Aux.XSect(dctXSectNodes(cboXSect.Text)).LatType
            '   Assign the latitude type

            With dgScaleXSect
                '   Show scale factors and conversion factors
                .Refresh()
                If .RowCount > 0 And .ColumnCount > 0 Then
                    .ClearSelection()
                    .Item(0, 0).Selected = True
                End If
            End With

            With dgXSect
                '   Show cross section constituent data
                .Refresh()
                ' Column 0 holds the date and time, so the first value cell is in column 1.
                If .RowCount > 0 And .ColumnCount > 1 Then
                    .ClearSelection()
                    .Item(1, 0).Selected = True
                End If
            End With
            '   Update the scale factor headers
            UpdateScaleLabels()

        End If

    End Sub

    Private Sub cboXSectIntake_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboXSectIntake.SelectionChangeCommitted
        With Aux.XSect(dctXSectNodes(cboXSect.Text))
            ' NodeIntake is 1-based: the first combo item gives 1, and no selection gives 0.
            .NameIntake = cboXSectIntake.Text
            '   Store the actual text
            .NodeIntake = cboXSectIntake.SelectedIndex + 1
            '   Get the index of this cross section in the database file
        End With

    End Sub

    Private Sub chkOnlySelected_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOnlySelected.CheckStateChanged
        FillXSectList()
        FillConstList()
    End Sub

    Private Sub cntl_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles dgConst.CellEndEdit, dgScaleConst.CellEndEdit, dgXSect.CellEndEdit, optStairStep.CheckedChanged, optLinear.CheckedChanged, dgRating.CellEndEdit

        '   Sets the modified flag

        If Aux IsNot Nothing Then Aux.Modified = True

    End Sub

    ''' <summary>
    ''' This removes the same rows from DateTime and from every constituent series of every cross
    ''' section, keeping all series aligned row for row with the dates. Each list must hold at least
    ''' Row + NumRows entries, or RemoveRange raises and the Catch reports it.
    ''' </summary>
    Private Sub Delete(ByVal Row As Integer, ByVal NumRows As Integer)

        '   Deletes data points

        Try
            Windows.Forms.Application.UseWaitCursor = True
            Windows.Forms.Application.DoEvents()
            With Aux
                .DateTime.RemoveRange(Row, NumRows)
                '   Remove the row
                For Each kvpCurrent As KeyValuePair(Of Integer, clsXSectAux) In .XSect
                    '   Scan cross sections
                    For intConst As Integer = 0 To .NumConst - 1
                        kvpCurrent.Value.Result(intConst).RemoveRange(Row, NumRows)
                    Next intConst
                Next kvpCurrent
                .Modified = True
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Windows.Forms.Application.UseWaitCursor = False
            dgXSect.Refresh()
        End Try

    End Sub

    ''' <summary>
    ''' GridNeedsUpdate is set by the CellValuePushed handlers when a value lands past the last
    ''' date.
    ''' </summary>
    Private Sub dg_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgConst.CellEndEdit, dgXSect.CellEndEdit

        '   Cell editing has been completed

        If GridNeedsUpdate Then FillDataGrids()
        '   Show data if a new row was added

    End Sub

    Private Sub dg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgConst.GotFocus, dgScaleConst.GotFocus, dgXSect.GotFocus, dgScaleXSect.GotFocus, dgRating.GotFocus

        '   Data grid has gotten focus

        '   Set selection color
        CType(sender, DataGridView).DefaultCellStyle.SelectionBackColor = SystemColors.Highlight

    End Sub

    Private Sub dg_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgConst.LostFocus, dgScaleConst.LostFocus, dgXSect.LostFocus, dgScaleXSect.LostFocus, dgRating.LostFocus

        '   Data grid has lost focus

        '   Set selection color
        CType(sender, DataGridView).DefaultCellStyle.SelectionBackColor = SystemColors.InactiveCaption

    End Sub

    ''' <summary>
    ''' dgConst shows one constituent across cross sections. Column 0 is the date and time, and
    ''' every other column's header text is a cross section key into dctXSectNodes. Rows past the
    ''' last date show empty.
    ''' </summary>
    Private Sub dgConst_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgConst.CellValueNeeded

        Dim intXSectIndex As Integer = -1
        '   Index of the cross section shown in the requested column

        If cboConstituent.SelectedIndex = -1 Then Exit Sub

        With Aux
            '    Add values

            If e.RowIndex > Aux.DateTime.Count - 1 Then '   Data is out of range.
                e.Value = DBNull.Value
                '   Return an empty cell
            ElseIf e.ColumnIndex = 0 Then '   Date and time
                e.Value = Aux.DateTime(e.RowIndex)
                '   Show the date and time
            Else
                ' A header that is not a cross section key leaves the cell empty.
                If dctXSectNodes.TryGetValue(dgConst.Columns(e.ColumnIndex).HeaderText, intXSectIndex) Then
                    '   Data is to be retrieved
                    e.Value = .XSect(intXSectIndex).Result(dctConstIndices(cboConstituent.Text))(e.RowIndex)
                    '   Recall data
                End If
            End If

        End With

    End Sub

    Private Sub dgConst_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgConst.CellValuePushed
        With Aux
            '   Save values
            If e.RowIndex > .DateTime.Count - 1 Then GridNeedsUpdate = True
            '   Flag the grid as needing to be updated after editing is complete
            If e.ColumnIndex = 0 Then '   Date and time
                If Not IsDBNull(e.Value) Then
                    If e.RowIndex > .DateTime.Count - 1 Then .DateTime.Add(CDate(e.Value)) Else .DateTime(e.RowIndex) = e.Value
                End If
                '   Store value
            Else
                ' An empty cell is stored as 0.
                Dim intXSectIndex As Integer = -1
                '   Index of the cross section shown in the edited column
                If dctXSectNodes.TryGetValue(dgConst.Columns(e.ColumnIndex).HeaderText, intXSectIndex) Then
                    '   Data is to be stored
                    If e.RowIndex > .XSect(intXSectIndex).Result(dctConstIndices(cboConstituent.Text)).Count - 1 Then
                        .XSect(intXSectIndex).Result(dctConstIndices(cboConstituent.Text)).Add(CSng(IIf(IsDBNull(e.Value), 0, e.Value)))
                    Else
                        .XSect(intXSectIndex).Result(dctConstIndices(cboConstituent.Text))(e.RowIndex) = CSng(IIf(IsDBNull(e.Value), 0, e.Value))
                    End If
                    '   Record
                End If
            End If

        End With

    End Sub

    Private Sub dgScale_Change(ByVal Sender As Object, ByVal e As System.EventArgs) Handles dgScaleConst.CellEndEdit, dgScaleXSect.CellEndEdit

        '   Update scale labels and set the modified flag

        UpdateScaleLabels()
        '   update the label
        Aux.Modified = True
        '   Set the modified flag

    End Sub

    ''' <summary>
    ''' Row 0 shows scale factors and every other row shows conversion factors for the selected
    ''' constituent, with one column per cross section.
    ''' </summary>
    Private Sub dgScaleConst_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgScaleConst.CellValueNeeded

        Dim intXSectIndex As Integer = -1
        '   Index of the cross section shown in the requested column

        If cboConstituent.SelectedIndex = -1 Then Exit Sub

        If dctXSectNodes.TryGetValue(dgScaleConst.Columns(e.ColumnIndex).HeaderText, intXSectIndex) Then
            With Aux.XSect(intXSectIndex)
                If e.RowIndex = 0 Then '   Scale factors
                    e.Value = .ScaleFactors(dctConstIndices(cboConstituent.Text))
                Else
                    e.Value = .ConvFactors(dctConstIndices(cboConstituent.Text))
                End If
            End With
        End If

    End Sub

    Private Sub dgScaleConst_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgScaleConst.CellValuePushed

        Dim intXSectIndex As Integer = -1
        '   Index of the cross section shown in the edited column

        '   If no constituent has been selected, don't do a thing
        If cboConstituent.SelectedIndex = -1 Then Exit Sub

        ' The cboConstituent check above matters because dctConstIndices has no entry for empty
        ' text, so the lookup would raise.
        If dctXSectNodes.TryGetValue(dgScaleConst.Columns(e.ColumnIndex).HeaderText, intXSectIndex) Then
            '   Get the cross section
            With Aux.XSect(intXSectIndex)
                If e.RowIndex = 0 Then '   Scale factors
                    .ScaleFactors(dctConstIndices(cboConstituent.Text)) = e.Value
                Else
                    .ConvFactors(dctConstIndices(cboConstituent.Text)) = e.Value
                End If
            End With
            Aux.Modified = True
            '   Set the modified flag
        End If

    End Sub

    ''' <summary>
    ''' Here each column is a constituent index of the selected cross section. Row 0 holds scale
    ''' factors and row 1 holds conversion factors.
    ''' </summary>
    Private Sub dgScaleXSect_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgScaleXSect.CellValueNeeded

        If XSectIndex() = -1 Then Exit Sub
        '   Get the index of the selected cross section
        With Aux.XSect(XSectIndex)
            If e.RowIndex = 0 Then '   Scale factors
                e.Value = .ScaleFactors(e.ColumnIndex)
            Else
                e.Value = .ConvFactors(e.ColumnIndex)
            End If
        End With

    End Sub

    Private Sub dgScaleXSect_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgScaleXSect.CellValuePushed

        If XSectIndex() = -1 Then Exit Sub
        '   Get the index of the selected cross section
        With Aux.XSect(XSectIndex)
            If e.RowIndex = 0 Then '   Scale factors
                .ScaleFactors(e.ColumnIndex) = e.Value
            Else
                .ConvFactors(e.ColumnIndex) = e.Value
            End If
        End With
        Aux.Modified = True
        '   Set the modified flag

    End Sub

    Private Sub dgv_AfterContextMenu(ByVal sender As Object, ByVal e As WRDB.Controls.ContextMenuEventArgs) Handles dgvConst.AfterContextMenu, dgvXSect.AfterContextMenu
        Select Case e.ContextMenuType
            ' Insert and AppendRow both pass the menu's row index and count to Insert.
            Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.InsertRow : Insert(e.RowIndex, e.RowCount)
            Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRow : Delete(e.RowIndex, e.RowCount)
            Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.AppendRow : Insert(e.RowIndex, e.RowCount)
            ' This clears every row using the row count of dgXSect, whichever grid raised the
            ' menu.
            Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.DeleteAll : Delete(0, dgXSect.RowCount)
            ' This follows the "Accessing clipboard..." message written before Cut and Paste.
            Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.Cut, WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.Paste : WriteProgress(Me)
        End Select
    End Sub

    ''' <summary>
    ''' dgvConst and dgvXSect are also handled by dgv_AfterContextMenu, so both handlers run for
    ''' them.
    ''' </summary>
    Private Sub dgv_AfterContextMenuMod(ByVal sender As Object, ByVal e As ContextMenuEventArgs) Handles dgvConst.AfterContextMenu, dgvRating.AfterContextMenu, dgvScaleConst.AfterContextMenu, dgvScaleXSect.AfterContextMenu, dgvXSect.AfterContextMenu
        If CType(sender, DGVEditor).IsModified Then Aux.Modified = True
    End Sub

    Private Sub dgv_BeforeContextMenu(ByVal sender As Object, ByVal e As WRDB.Controls.ContextMenuEventArgs) Handles dgvConst.BeforeContextMenu, dgvXSect.BeforeContextMenu
        Static blnWarned As Boolean = False
        Dim dgvSender As DGVEditor = CType(sender, DGVEditor)
        Select Case e.ContextMenuType
            Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.Cut, WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.Paste
                '   Copy and paste
                WriteProgress(Me, "Accessing clipboard...")
            ' Insert needs no confirmation and goes straight to the modified check.
            Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.InsertRow
            Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.AppendRow, WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRow
                ' blnWarned is set after the first Append or Delete whether or not the user
                ' agreed. Later ones proceed without asking for the rest of this form's life.
                If blnWarned OrElse Project.ExpertMode OrElse WarningMsg("This action will affect associated rows at ALL cross sections.\n\nAre you sure you want to continue?\n\n(This warning will not be repeated again).") = Windows.Forms.DialogResult.OK Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
                blnWarned = True
            ' For other menu items, the modified flag is left to dgv_AfterContextMenuMod.
            Case Else
                Exit Sub
        End Select
        If dgvSender.IsModified Then Aux.Modified = True
    End Sub

    ''' <summary>
    ''' Column c of dgXSect shows Result(c - 1) of the selected cross section, because column 0
    ''' holds the date and time.
    ''' </summary>
    Private Sub dgXSect_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgXSect.CellValueNeeded

        With Aux
            '    Add values

            If e.RowIndex > .DateTime.Count - 1 Then '   Data is out of range.
                e.Value = DBNull.Value
                '   Return an empty cell
            ElseIf e.ColumnIndex = 0 Then '   Date and time
                e.Value = .DateTime(e.RowIndex)
                '   Show the date and time
            Else
                Dim intXSectIndex As Integer = XSectIndex()

                ' The length and count checks leave cells blank where a series is shorter than the
                ' date list. Rounding to 2 places is for display only: 3.14159 shows as 3.14 while
                ' the stored value is unchanged.
                If intXSectIndex <> -1 AndAlso e.ColumnIndex - 1 < .XSect(intXSectIndex).Result.Length AndAlso e.RowIndex < .XSect(intXSectIndex).Result(e.ColumnIndex - 1).Count Then
                    '   Data can be reported
                    e.Value = Math.Round(.XSect(intXSectIndex).Result(e.ColumnIndex - 1)(e.RowIndex), 2)
                    '   Value
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' A value entered past the end of a series is appended rather than indexed, so typing in the
    ''' new-row line extends DateTime and the series.
    ''' </summary>
    Private Sub dgXSect_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgXSect.CellValuePushed

        With Aux
            '   Save values
            If e.RowIndex > .DateTime.Count - 1 Then GridNeedsUpdate = True
            '   Flag the grid as needing to be updated after editing is complete
            If e.ColumnIndex = 0 Then '   Date and time
                ' Text that is not a date is dropped without a message.
                If Not IsDBNull(e.Value) AndAlso IsDate(e.Value) Then
                    '   Date and time must be present and a date
                    If e.RowIndex > .DateTime.Count - 1 Then
                        '   New row must be added
                        .DateTime.Add(CDate(e.Value))
                    Else
                        .DateTime(e.RowIndex) = e.Value
                    End If
                End If
            Else
                Dim intXSectIndex As Integer = XSectIndex()
                If intXSectIndex = -1 Then Exit Sub
                If e.RowIndex > .XSect(intXSectIndex).Result(e.ColumnIndex - 1).Count - 1 Then
                    '   New row must be added
                    .XSect(intXSectIndex).Result(e.ColumnIndex - 1).Add(Val(IIf(IsDBNull(e.Value), 0, e.Value)))
                Else
                    ' The IIf turns DBNull into 0, and Val reads leading digits only: "12abc"
                    ' stores 12 and "abc" stores 0.
                    .XSect(intXSectIndex).Result(e.ColumnIndex - 1)(e.RowIndex) = Val(IIf(IsDBNull(e.Value), 0, e.Value))
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Each data grid scrolls horizontally together with its scale grid. The Else branch is
    ''' dgScaleConst.
    ''' </summary>
    Private Sub dgXSect_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgConst.Scroll, dgScaleConst.Scroll, dgXSect.Scroll, dgScaleXSect.Scroll

        '   Scroll linking

        If sender Is dgXSect Then
            dgScaleXSect.HorizontalScrollingOffset = CType(sender, DataGridView).HorizontalScrollingOffset
        ElseIf sender Is dgScaleXSect Then
            dgXSect.HorizontalScrollingOffset = CType(sender, DataGridView).HorizontalScrollingOffset
        ElseIf sender Is dgConst Then
            dgScaleConst.HorizontalScrollingOffset = CType(sender, DataGridView).HorizontalScrollingOffset
        Else
            dgConst.HorizontalScrollingOffset = CType(sender, DataGridView).HorizontalScrollingOffset
        End If
        '   Synchronize columns

    End Sub

    Private Sub FillConstCombo()
        With cboConstituent
            Dim intPrevIndex As Integer = .SelectedIndex
            '   Preexisting selected index
            .Items.Clear()
            '   Delete all preexisting items
            dctConstIndices.Clear()
            '   Clear the index list
            For i As Integer = 0 To lstConstituents.Items.Count - 1
                ' dctConstIndices maps item text to its position in lstConstituents, and that
                ' position is the constituent index used for Result, ScaleFactors and ConvFactors.
                ' Duplicate item texts would make Add raise.
                If lstConstituents.GetItemChecked(i) Then
                    .Items.Add(lstConstituents.Items(i))
                    '   Add the item because it is checked
                    dctConstIndices.Add(lstConstituents.Items(i), i) '   Add this to the list of active constituents
                End If
            Next i
            ' The old position is kept if it still exists; with 3 items left, a previous index of
            ' 5 becomes -1. Because the position is kept rather than the name, unchecking items
            ' can leave a different constituent selected.
            .SelectedIndex = CInt(IIf(intPrevIndex <= .Items.Count - 1, intPrevIndex, -1))
            '   Select old index if within range, otherwise signify a new selection
        End With
    End Sub
#End Region

End Class
End Namespace
