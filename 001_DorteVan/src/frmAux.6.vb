' Builds the form's constituent and cross-section check lists from the Aux and Hydro data, turns
' those lists into the column layout of two data grid editors and their two-row scale grids,
' handles loading and closing the window, and inserts time rows into the series. FillConstList and
' FillXSectList each rebuild their combo box from the checked items and raise a modified flag.
' FillDataGrid reads the list items and their checked state to build headings and column
' visibility, so a list must be filled before its grid. Insert keeps Aux.DateTime and every cross
' section's result lists the same length.
Imports WRDB.Controls
Namespace DorteVan
Partial Friend Class frmAux
    Inherits System.Windows.Forms.Form

    Private Sub FillConstList()
        Try
            With lstConstituents
                .Items.Clear()
                ' LATH and LATQ files always list 17 entries (0 to 16); other types list NumConst
                ' entries. IIf evaluates both branches, so NumConst is read in either case.
                For I As Integer = 0 To IIf(Aux.FileType = enumFileType.LATH Or Aux.FileType = enumFileType.LATQ, 16, Aux.NumConst - 1)
                    ' IIf evaluates Aux.ConstUsed(I) even when the box is unchecked, so ConstUsed
                    ' must have an entry for every index in the loop.
                    If IIf(chkOnlySelected.Checked, Aux.ConstUsed(I), True) Then
                        If Aux.FileType = enumFileType.MET Then
                            Dim J As Integer = I
                            ' For MET files, slot 3 shows meteorological entry 6 or 7 depending on
                            ' DewPointOption; any other option leaves J at 3.
                            If I = 3 Then
                                Select Case Aux.DewPointOption
                                    Case enumDewPoint.DewPoint
                                        J = 6
                                    Case enumDewPoint.RelHum
                                        J = 7
                                End Select
                            End If
                            .Items.Add(String.Format("{0} - {1} ({2})", arMeteorologicID(J), arMeteorologicDescr(J), arMeteorologicUnits(J)))
                        Else
                            .Items.Add(String.Format("{0} - {1} ({2})", arConstituentID(I), arConstituentDescr(I), arConstituentUnits(I)))
                        End If
                        ' For LATH or LATQ files, item 0 is always checked and the others follow
                        ' ConstUsed, so LATQ with ConstUsed(5) False adds item 5 unchecked. Every
                        ' other file type checks all items.
                        .SetItemChecked(.Items.Count - 1, IIf(Aux.FileType = enumFileType.LATH Or Aux.FileType = enumFileType.LATQ, IIf(I = 0, True, Aux.ConstUsed(I)), True))
                    End If
                Next I
                .SelectedIndex = -1
                FillConstCombo()
                lstConstituentsModified = True
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub FillDataGrids()
        UpdateAux()
        For I As Integer = 1 To IIf(ssTabMain.TabCount = 2, 1, 2)
            FillDataGrid(I)
        Next
    End Sub
    Private Sub FillDataGrid(ByVal Index As Integer)
        UpdateAux()
        ' Heading string is "Date/Time" followed by one "~"-prefixed field per list item. Index 1
        ' appends "|" and the third parsed part to each field. For example, items A and B with
        ' Index 2 give "Date/Time~A~B".
        Dim S As String = "Date/Time"
        ' Choose is 1-based, so Index picks the first or second list, editor pair and combo box.
        Dim lst As CheckedListBox = Choose(Index, lstConstituents, lstXSects)
        For I As Integer = 0 To lst.Items.Count - 1
            Dim Item As String = lst.Items(I).ToString
            Dim strID As String = ""
            Dim strName As String = ""
            Dim intNode As String = ""
            Dim TS() As String = ParseItem(Item, strID, strName, intNode)
            S = S & "~" & TS(0) & Choose(Index, "|" & TS(2), "")
        Next
        Dim dgvScale As DGVEditor = Choose(Index, dgvScaleXSect, dgvScaleConst)
        Dim dgv As DGVEditor = Choose(Index, dgvXSect, dgvConst)
        Dim cbo As ComboBox = Choose(Index, cboXSect, cboConstituent)
        With dgv
            .DataGridView.SuspendLayout()
            .SetHeadings(S, True, Aux.DateTime.Count, True)
            With .DataGridView
                For I As Integer = 0 To lst.Items.Count - 1
                    .Columns(I + 1).Visible = lst.GetItemChecked(I)
                Next
                .Columns(0).Frozen = True
                .ScrollBars = ScrollBars.Both
                .AutoResizeColumnHeadersHeight()
                .DefaultCellStyle.ForeColor = Color.Blue
                ' When FileType is 8, the last column is visible only while the first cloud-cover
                ' option is selected.
                If FileType = 8 Then .Columns(.ColumnCount - 1).Visible = cboCloudCover.SelectedIndex = 0
                .ResumeLayout(True)
            End With
        End With
        S = ""
        For I As Integer = 0 To lst.Items.Count - 1
            Dim Item As String = lst.Items(I).ToString
            Dim strID As String = ""
            Dim strName As String = ""
            Dim strNode As String = ""
            Dim TS() As String = ParseItem(Item, strID, strName, strNode)
            S = S & IIf(S = "", "", "~") & TS(0)
        Next
        With dgvScale
            .DataGridView.SuspendLayout()
            .SetHeadings(S, False, 2, True)
            With .DataGridView
                For I As Integer = 0 To lst.Items.Count - 1
                    .Columns(I).Visible = lst.GetItemChecked(I)
                Next
                .DefaultCellStyle.ForeColor = Color.Blue
                ' The row header width equals the data grid's row header plus its date column and
                ' divider, so each scale column sits directly above its data column.
                .RowHeadersWidth = dgv.DataGridView.RowHeadersWidth + dgv.DataGridView.Columns(0).Width + dgv.DataGridView.Columns(0).DividerWidth
                .ScrollBars = ScrollBars.Both
                .Rows(0).HeaderCell.Value = "Scale"
                .Rows(1).HeaderCell.Value = "Conversion"
                ' Copies widths with an offset of one because the data grid's column 0 is the
                ' date.
                For I As Integer = 1 To dgv.DataGridView.ColumnCount - 1
                    .Columns(I - 1).Width = dgv.DataGridView.Columns(I).Width
                Next I
                ' Height fits the header, the two scale rows, a horizontal scroll bar and 2
                ' pixels. The data grid is then placed 6 pixels below.
                .Height = .ColumnHeadersHeight + 2 * .Rows(0).Height + SystemInformation.HorizontalScrollBarHeight + 2
                dgv.DataGridView.Top = .Bottom + 6
                If FileType = 8 Then .Columns(.ColumnCount - 1).Visible = cboCloudCover.SelectedIndex = 0
                .ResumeLayout(True)
            End With
        End With
        ' Selects the first combo entry when one exists, refreshes the scale labels, and clears
        ' GridNeedsUpdate.
        If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
        UpdateScaleLabels()
        GridNeedsUpdate = False
    End Sub

    Private Sub FillXSectCombo()
        'Maintains selected index even when items are removed
        With cboXSect
            ' The old index is kept only if it still fits. For example, index 4 with 3 remaining
            ' items becomes -1.
            Dim n As Integer = .SelectedIndex
            .Items.Clear() : dctXSectNodes.Clear()
            For I As Integer = 0 To lstXSects.Items.Count - 1
                If lstXSects.GetItemChecked(I) Then
                    .Items.Add(lstXSects.Items(I).ItemString)
                    ' Maps the displayed text to the node number in ItemData. Dictionary.Add
                    ' throws if two checked items have identical text.
                    dctXSectNodes.Add(lstXSects.Items(I).ItemString, lstXSects.Items(I).ItemData)
                End If
            Next
            .SelectedIndex = IIf(n <= .Items.Count - 1, n, -1)
        End With
    End Sub
    Private Sub FillXSectList()
        'Maintains list box selections even when items are added or removed.
        'Filter based upon lateral type.
        Try
            ' River miles are recomputed before RiverMile is formatted into the item text.
            Hydro.ComputeRiverMiles(-1)
            Dim nXSect As Integer
            Dim ItemText As String
            lstXSects.Items.Clear() : nXSect = 0
            With Hydro
                ' First pass finds the longest cross-section name so the second pass can pad all
                ' names to one width.
                Dim MaxNameLen As Integer = 0
                For I As Integer = 0 To .NumBranches - 1
                    With .Branch(I)
                        For J As Integer = 0 To .NumXSects - 1
                            MaxNameLen = Math.Max(MaxNameLen, .XSect(J).Name.Length)
                        Next
                    End With
                Next
                For I As Integer = 0 To .NumBranches - 1
                    With .Branch(I)
                        For J As Integer = 0 To .NumXSects - 1
                            ' nXSect numbers cross sections from 1 across all branches and keys
                            ' Aux.XSect. For example, if branch 1 has 3 sections, branch 2's first
                            ' section is 4.
                            nXSect += 1
                            Dim Found As Boolean = Aux.XSect.ContainsKey(nXSect)
                            If IIf(chkOnlySelected.Checked, Found, True) Then
                                ' Lateral-type index 0 shows everything. Index k shows only
                                ' sections found in Aux whose LatType equals k-1.
                                If cboLatType.SelectedIndex = 0 OrElse (Found AndAlso cboLatType.SelectedIndex - 1 = Aux.XSect(nXSect).LatType) Then
                                    ItemText = ""
                                    If Found AndAlso (Aux.FileType = enumFileType.LATH Or Aux.FileType = enumFileType.LATQ) Then
                                        ' LatType 0 to 3 maps to UN, PS, WS or LO through the
                                        ' 1-based Choose.
                                        ItemText = "; " & Choose(Aux.XSect(nXSect).LatType + 1, "UN", "PS", "WS", "LO")
                                    End If
                                    ' Each item carries nXSect as its ItemData, which
                                    ' FillXSectCombo later stores in dctXSectNodes.
                                    lstXSects.Items.Add(New clsListBoxItem(String.Format("{0}{1}(Branch {2}; XSect {3:D3}; RM {4:0.000}{5})", .XSect(J).Name.PadRight(MaxNameLen + 1), vbTab, I + 1, J + 1, .XSect(J).RiverMile, ItemText), nXSect))
                                    lstXSects.SetItemChecked(lstXSects.Items.Count - 1, Found)
                                End If
                            End If
                        Next
                    End With
                Next
            End With
            FillXSectCombo()
            ' After the loop, nXSect is the total section count. Any Aux node above it triggers a
            ' single warning.
            For Each kvp As KeyValuePair(Of Integer, clsXSectAux) In Aux.XSect 'Check if node exists
                If kvp.Value.Node > nXSect Then
                    WarningMsg("One or more cross sections in this Auxiliary file references cross sections which don't exist in the current Hydrodynamic input file. Do NOT save this file or data may be lost.") : Exit For
                End If
            Next
            lstXSects.SelectedIndex = -1
            lstXSectsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmAux_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        InitializeConstants()
        SaveWindowPos("DorteVan 3.0", Me)
    End Sub
    Private Sub frmAux_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while LoadingAux is set.
        If LoadingAux Then e.Cancel = True : Exit Sub
        dgConst.Refresh() : dgRating.Refresh() : dgScaleConst.Refresh() : dgScaleXSect.Refresh() : dgXSect.Refresh()
        If Aux.Modified Then
            Dim Result As DialogResult = MessageBox.Show("Save changes to input file " & Aux.FileName & "?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If Result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf Result = Windows.Forms.DialogResult.Yes Then
                ' The form closes only if SaveForm and FileSave(False) both succeed. AndAlso skips
                ' FileSave when SaveForm returns False.
                e.Cancel = Not (SaveForm() AndAlso FileSave(False))
            End If
        ElseIf FileType = 8 And Aux.Latitude = 0 And Aux.Longitude = 0 And Aux.LongitudeStd = 0 Then
            If WarningMsg("Reasonable values for latitude, longitude, and longitude of standard meridian have not been set. Do you want to close anyway?") = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub frmAux_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All five grids show selections in the inactive caption colour.
        dgConst.DefaultCellStyle.SelectionBackColor = SystemColors.InactiveCaption
        dgRating.DefaultCellStyle.SelectionBackColor = SystemColors.InactiveCaption
        dgScaleConst.DefaultCellStyle.SelectionBackColor = SystemColors.InactiveCaption
        dgScaleXSect.DefaultCellStyle.SelectionBackColor = SystemColors.InactiveCaption
        dgXSect.DefaultCellStyle.SelectionBackColor = SystemColors.InactiveCaption
        GetWindowPos("DorteVan 3.0", Me)
        FixHelpText(Me, HelpProvider1)
    End Sub

#Region "  Insert(...)  "
    Private Sub Insert(ByVal Row As Integer, ByVal NumRows As Integer)
        Try
            With Aux
                ' A row past the last index means appending new times. Otherwise the time at Row
                ' is duplicated NumRows times in place.
                Dim InsertRow As Boolean = Row > .DateTime.Count - 1
                If InsertRow Then
                    Application.UseWaitCursor = False : Application.DoEvents()
                    Dim dT As String = InputBox("Enter the desired time step in hours (you can later customize the time step by selecting a range of cells, right-clicking, and selecting 'Series'):", "Enter Time Step", "1")
                    ' An empty or non-numeric time step aborts before anything is changed.
                    If dT = "" Or Not IsNumeric(dT) Then Exit Sub
                    ' An empty series needs a start date, which the user enters with 1/1/2000 as
                    ' the default. Otherwise the first new time is the previous time plus the
                    ' step.
                    If Row = 0 Then
                        Dim Dte As Date = CDate("1/1/2000")
                        Dim S As String = InputBox("Enter the starting date you wish to use for the time series as MM/DD/YYYY HH:MM:", "Enter Starting Date", CStr(Dte))
                        If S = "" Or Not IsDate(S) Then Exit Sub
                        Dte = CDate(S)
                        .DateTime.Add(Dte)
                    Else
                        .DateTime.Add(.DateTime(Row - 1).AddHours(CDbl(dT)))
                    End If
                    Application.UseWaitCursor = True : Application.DoEvents()
                    ProgressBar.Visible = True
                    For I As Integer = Row + 1 To .DateTime.Count + NumRows - 2
                        .DateTime.Add(.DateTime(I - 1).AddHours(CDbl(dT)))
                    Next I
                Else
                    Application.UseWaitCursor = True : Application.DoEvents()
                    ProgressBar.Visible = True
                    For I As Integer = 0 To NumRows - 1
                        ' Each pass inserts a copy of the time at Row, shifting later times down.
                        .DateTime.Insert(Row, .DateTime(Row))
                    Next I
                End If
                ' Each cross section gets NumRows zeros per constituent, appended or inserted at
                ' Row, so the results stay aligned with DateTime.
                For Each Pair As KeyValuePair(Of Integer, clsXSectAux) In .XSect
                    For I As Integer = 0 To NumRows - 1
                        For J As Integer = 0 To .NumConst - 1
                            If InsertRow Then
                                Pair.Value.Result(J).Add(0)
                            Else
                                Pair.Value.Result(J).Insert(Row, 0)
                            End If
                        Next J
                    Next I
                Next
                .Modified = True
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit path, including early Exit Sub and errors, so the progress bar
            ' and wait cursor are always reset.
            ProgressBar.Visible = False : Application.UseWaitCursor = False
            dgXSect.Refresh()
        End Try
    End Sub
#End Region

End Class
End Namespace
