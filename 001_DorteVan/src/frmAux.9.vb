' Helper and menu procedures for the auxiliary-file form. UpdateAux copies the check states of the
' cross-section and constituent lists into Aux, adding newly checked cross sections and, except
' for MET, BCFH and BCFQ files, deleting unchecked ones after a warning. The width routines size
' each edit grid and copy its widths onto the matching scale grid so the two line up.
' UpdateProject stores the file name in the Project slot picked by file type, and the lateral-type
' handlers refill lists and grids before resizing.
Imports System.IO
Imports WRDB.Controls

Namespace DorteVan
Partial Friend Class frmAux
    Inherits System.Windows.Forms.Form

#Region "Declareations and Procedures"

    ''' <summary>
    ''' Exceptions go to ErrorMsg and are not rethrown, so a failure part-way leaves Aux with only
    ''' the changes made so far.
    ''' </summary>
    Private Sub UpdateAux()
        Try
            Dim Aux As clsAux = Me.Aux
            For i As Integer = 0 To lstXSects.Items.Count - 1
                If lstXSects.GetItemChecked(i) Then
                    Dim Node As Integer = lstXSects.Items(i).ItemData
                    ' Only absent nodes are added, so an existing clsXSectAux and its data survive
                    ' repeated calls.
                    If Not Aux.XSect.ContainsKey(Node) Then Aux.XSect.Add(Node, New clsXSectAux(lstXSects.Items(i).ItemString, Node))
                End If
            Next

            'Remove cross sections if necessary
            Dim RemXS As New List(Of Integer)
            ' Static keeps its value across calls on this form instance, so once the warning is
            ' accepted, later removals go ahead unasked.
            Static AllowRemoval As Boolean = False
            ' For MET, BCFH and BCFQ files cross sections are only added here, and the list
            ' refreshes below are skipped too.
            If Not Aux.FileType = enumFileType.MET And
                    Not Aux.FileType = enumFileType.BCFH And
                    Not Aux.FileType = enumFileType.BCFQ Then
                ' Nodes are only collected here; removing from Aux.XSect inside this For Each
                ' would break the enumeration.
                For Each kvp As KeyValuePair(Of Integer, clsXSectAux) In Aux.XSect
                    For j As Integer = 0 To lstXSects.Items.Count - 1
                        If Not lstXSects.GetItemChecked(j) AndAlso lstXSects.Items(j).ItemData = kvp.Value.Node Then
                            If AllowRemoval OrElse
                                    (WarningMsg("You are about to remove a previously defined cross section; this will cause all previously entered " &
                                 "time series data to be deleted. Are you sure you want to continue?\n\n" &
                                 "(This warning will not be repeated this session.)") = DialogResult.OK) Then
                                RemXS.Add(kvp.Value.Node)
                            Else
                                ' Declining re-checks the item and leaves at once, so nothing is
                                ' removed and ConstUsed is not updated.
                                lstXSects.SetItemChecked(j, True)
                                Exit Sub
                            End If
                            ' Set only on the accepting path, so a declined warning is asked again
                            ' next time.
                            AllowRemoval = True
                        End If
                    Next
                Next
                If RemXS.Count > 0 Then
                    For Each Node As Integer In RemXS
                        Aux.XSect.Remove(Node)
                    Next
                    Call Me.FillXSectCombo()
                    Call Me.FillXSectList()
                End If

                If chkOnlySelected.Checked Then Call Me.FillXSectList()

            End If

            ' ConstUsed is indexed by list position, so the list must hold constituents in
            ' Aux.ConstUsed order.
            For i As Integer = 0 To lstConstituents.Items.Count - 1
                Aux.ConstUsed(i) = lstConstituents.GetItemChecked(i)
            Next
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tabs count from 1 here: with two tabs only tab 1 is sized, otherwise tabs 1 and 2.
    ''' </summary>
    Private Sub UpdateAllColumnWidths()
        'Convenience function for all the grid views (MET and BCF files have no constituent tab)
        For i As Integer = 1 To IIf(ssTabMain.TabCount = 2, 1, 2)
            Call UpdateColumnWidths(i)
        Next
    End Sub

    Private Sub UpdateColumnWidths()
        'Convenience function for the grid views on the current tab
        Call UpdateColumnWidths(ssTabMain.SelectedIndex)
    End Sub

    Private Sub UpdateColumnWidths(SelectedTabIndex As Integer)
        Try
            ' Choose is 1-based: 1 picks the cross-section grids, 2 the constituent grids; any
            ' other index yields Nothing and ends the routine at the check below.
            Dim dgvScale As DGVEditor = Choose(SelectedTabIndex, dgvScaleXSect, dgvScaleConst)
            Dim dgvEdit As DGVEditor = Choose(SelectedTabIndex, dgvXSect, dgvConst)
            If dgvEdit Is Nothing Then Exit Sub
            With dgvEdit
                .DataGridView.SuspendLayout()
                'Mono sizes the row headers of a grid with no rows (a new file) to zero width, which it then refuses
                If .DataGridView.RowCount > 0 Then .DataGridView.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                .DataGridView.AutoResizeColumn(0)
                .AutoResizeColumnsEqual(1, .DataGridView.ColumnCount - 1, DataGridViewAutoSizeColumnMode.DisplayedCells, "")
                .DataGridView.ResumeLayout()
            End With
            With dgvScale.DataGridView
                .Enabled = False
                .SuspendLayout()
                ' The scale grid has no counterpart of column 0, so its row headers span the edit
                ' grid's row headers, first column and divider, e.g. 40 + 60 + 1 = 101; scale
                ' column i-1 then takes edit column i's width.
                .RowHeadersWidth = dgvEdit.DataGridView.RowHeadersWidth + dgvEdit.DataGridView.Columns(0).Width + dgvEdit.DataGridView.Columns(0).DividerWidth
                For i As Integer = 1 To dgvEdit.DataGridView.ColumnCount - 1
                    .Columns(i - 1).Width = dgvEdit.DataGridView.Columns(i).Width
                Next
                .ResumeLayout()
                .Enabled = True
            End With
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub UpdateProject(FileType As enumFileType, FileName As String)
        'Update project file with name of of current file

        With Project
            Select Case FileType
                Case enumFileType.HNP
                    .HNPFile = FileName
                Case enumFileType.QNP
                    .QNPFile = FileName
                Case enumFileType.LATH
                    .LatFileH = FileName
                Case enumFileType.WIT
                    .WitFile = FileName
                Case enumFileType.XSG
                    .XSGFile = FileName
                Case enumFileType.BCFH
                    ' FileIndex is the branch number; 0 (no branch) leaves the project unchanged, for BCFQ files too.
                    If FileIndex = 0 Then Exit Sub
                    ' FileIndex is a 1-based branch number and FileCat picks the end: FileIndex 3
                    ' with FileCat 1 sets BranchH(2).USBCFile, any other FileCat the DSBCFile.
                    If FileCat = 1 Then .BranchH(FileIndex - 1).USBCFile = FileName Else .BranchH(FileIndex - 1).DSBCFile = FileName
                Case enumFileType.LATQ
                    .LatFileQ = FileName
                Case enumFileType.POW
                    .PowFile = FileName
                Case enumFileType.MET
                    ' MET uses FileIndex directly, with no offset and no zero check.
                    .MetFile(FileIndex) = FileName
                Case enumFileType.BCFQ
                    If FileIndex = 0 Then Exit Sub
                    If FileCat = 1 Then .BranchQ(FileIndex - 1).USBCFile = FileName Else .BranchQ(FileIndex - 1).DSBCFile = FileName
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Counts visible cells not equal to 1 in each scale grid; Val reads non-numeric text as 0, so
    ''' it counts as changed. One cell of 1.5 shows "1 &lt;&gt; 1.0" in red.
    ''' </summary>
    Private Sub UpdateScaleLabels()
        Dim Changed As Integer
        Dim dgv As DataGridView

        For i = 1 To 2
            Changed = 0
            dgv = Choose(i, dgScaleXSect, dgScaleConst)
            With dgv
                For j As Integer = 0 To .RowCount - 1
                    For k As Integer = 0 To .ColumnCount - 1
                        If .Columns(k).Visible AndAlso Val(.Item(k, j).Value) <> 1 Then
                            Changed += 1
                        End If
                    Next
                Next
            End With
            Dim lbl As Label = Choose(i, lblScaleXSect, lblScaleConst)
            If Changed > 0 Then
                lbl.Text = CStr(Changed) & " <> 1.0"
                lbl.ForeColor = Color.Red
            Else
                lbl.Text = "All = 1.0"
                lbl.ForeColor = Color.Black
            End If
        Next

    End Sub

#End Region

#Region "Menu Procedures"

    Private Sub mnuFileAppend_Click(sender As Object, e As EventArgs) Handles mnuFileAppend.Click

        Dim FN As String = OpenFileName(Path.GetDirectoryName(Aux.FileName), arFileFilter(Me.FileType), Nothing, "Select File to Append", False)
        If FN = "" Then Exit Sub

        ' The form is reloaded only on success; on failure it is left as is.
        If AppendAuxFile(Aux, FN) Then
            Call Me.LoadForm()
            Aux.Modified = True
        Else
            Call WarningMsg("Unable to append file; make sure they have identical structures." &
                         " You should NOT save changes to this file.")
        End If

    End Sub

    Private Sub cboLatType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLatType.SelectedIndexChanged

        Call Me.FillXSectList()
        Call Me.FillConstList()
        Call Me.FillDataGrids()
        Call Me.UpdateAllColumnWidths()

    End Sub

    Private Sub cboLatTypeXS_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboLatTypeXS.SelectionChangeCommitted

        ' dctXSectNodes maps the name shown in cboXSect to its node key in Aux.XSect.
        With Aux
            .XSect(dctXSectNodes(cboXSect.Text)).LatType = cboLatTypeXS.SelectedIndex
            .Modified = True
        End With

        ' The cross-section choice is saved before the refills and restored only when cboLatType
        ' is at index 0.
        Dim SI As Integer = cboXSect.SelectedIndex
        Call Me.FillXSectList()
        Call Me.FillConstList()
        Call Me.FillDataGrids()
        Call Me.UpdateAllColumnWidths()
        If cboLatType.SelectedIndex = 0 Then cboXSect.SelectedIndex = SI

    End Sub

    ''' <summary>
    ''' Right-clicking either combo steps to the next item, stopping at the last.
    ''' </summary>
    Private Sub cbo_MouseDown(sender As Object, e As MouseEventArgs) Handles cboConstituent.MouseDown, cboXSect.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim cbo As ComboBox = DirectCast(sender, ComboBox)
            If cbo.SelectedIndex < cbo.Items.Count - 1 Then cbo.SelectedIndex += 1
        End If
    End Sub

#End Region

End Class
End Namespace
