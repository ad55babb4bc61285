' Edits two grids of factors, a scale grid and a conversion grid, on separate tabs, and reports
' under each how many cells differ from 1.0. Resetting the visible tab and ending any cell edit
' both call RefreshLabels so the counts stay current. The editors' IsModified flags decide whether
' closing asks to save. The answer becomes the form's DialogResult, OK or Cancel, for the caller
' to act on.
Imports WRDB.Controls

Namespace DorteVan
Friend Class frmFactors
    Inherits System.Windows.Forms.Form

    Friend dgvScale As DGVEditor
    Friend dgvConversion As DGVEditor

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        ' Tab index 0 picks the scale editor and any other index picks the conversion editor; IIf
        ' returns Object, so the assignment relies on late-bound conversion.
        Dim dgv As DGVEditor = IIf(SSTabMain.SelectedIndex = 0, dgvScale, dgvConversion)
        With dgv.DataGridView
            For r As Integer = 0 To .RowCount - 1
                For c As Integer = 0 To .ColumnCount - 1
                    ' Every cell in every column is overwritten, so only the tab's own grid
                    ' changes and the other grid keeps its values.
                    .Item(c, r).Value = 1.0#
                Next
            Next r
        End With
        ' The flag is set by hand so that the save prompt at closing still appears after a reset.
        dgv.IsModified = True
        dgv = Nothing
        RefreshLabels()
    End Sub

    Private Sub frmFactors_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only closes started by the user are prompted; any other close reason leaves DialogResult
        ' unchanged.
        If (dgvScale.IsModified Or dgvConversion.IsModified) And e.CloseReason = CloseReason.UserClosing Then
            If MessageBox.Show("Do you want to save your changes?" & vbCr & "If you select ""No"" then none of your edits will be saved back to the Auxiliary file editor.", "Edit Factors", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                ' e.Cancel is never set, so the form closes with either answer and the caller
                ' reads the choice from DialogResult.
                DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                DialogResult = System.Windows.Forms.DialogResult.Cancel
            End If
        End If
    End Sub

    Public Sub RefreshLabels()
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim msg As String
        Dim clr As Color
        Dim dgv As DataGridView
        Dim lbl As Label

        Try
            For j = 1 To 2
                n = 0
                ' Choose is 1-based: j = 1 selects the scale grid and label, and j = 2 selects the
                ' conversion grid and label.
                dgv = Choose(j, dgScale, dgConversion)
                With dgv
                    For i = 0 To .RowCount - 1
                        For c As Integer = 0 To .ColumnCount - 1
                            ' The test is exact, so a value such as 0.9999 counts as differing
                            ' from 1.0.
                            If .Item(c, i).Value <> 1.0# Then n += 1
                        Next c
                    Next i
                End With

                lbl = Choose(j, lblScale, lblConversion)
                msg = IIf(n = 0, "All values are equal to 1.0", _
                    "There are " & CStr(n) & " values that are not equal to 1.0")
                clr = IIf(n = 0, Color.Black, Color.Red)
                With lbl
                    .Text = msg
                    .ForeColor = clr
                End With
            Next
        Catch ex As Exception
            ' A failure partway through, such as a cell that can't be compared numerically, leaves
            ' the labels not yet reached showing their old text.
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub dg_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgScale.CellEndEdit, dgConversion.CellEndEdit
        RefreshLabels()
    End Sub

    Private Sub frmFactors_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dgv As DGVEditor

        ' Each tab is selected before its grid is sized, and the form ends on tab 0 with focus on
        ' the scale grid.
        SSTabMain.SelectedIndex = 1
        dgv = dgvConversion
        With dgv
            .AutoResizeColumnsEqual(0, .DataGridView.ColumnCount - 1, DataGridViewAutoSizeColumnMode.AllCells, "")
            .DataGridView.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
        End With
        dgv = Nothing
        SSTabMain.SelectedIndex = 0
        dgv = dgvScale
        With dgv
            .AutoResizeColumnsEqual(0, .DataGridView.ColumnCount - 1, DataGridViewAutoSizeColumnMode.AllCells, "")
            .DataGridView.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
        End With
        dgv = Nothing
        dgScale.Select()
        FixHelpText(Me, HelpProvider1)
    End Sub

End Class
End Namespace
