' Drives the result picker and the virtual data grid of the form. Choosing an entry in cboDta sets
' dta, the source the grid reads from, and shows the hydrodynamic option controls only for HYD
' sources before RefreshForm runs. The grid fetches each cell on demand through CellValueNeeded.
' It maps row numbers to time indices starting at dtStarting and reads the concentration for
' SelectedVar and SelectedSeg. An entry whose text starts with "(" is treated as calculated, and
' the grid shows lstDta(1) minus lstDta(0) at each time.
Imports WRDB.Controls.ZedGraphHelper
Imports WRDB.Data
Imports WRDB.Utilities
Imports Ookii.Dialogs.WinForms

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    Private Property dta As clsDataSource

    Friend Property SelectedSeg As String
    Friend Property SelectedVar As String

#Region "Result combobox selection changed"

    Private Sub cboDta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDta.SelectedIndexChanged

        ' A leading parenthesis marks the calculated difference entry, which has no source of its
        ' own in lstDta.
        IsCalculated = cboDta.Text.StartsWith("(")

        If cboDta.SelectedIndex = -1 Then
            dta = Nothing

        Else

            If IsCalculated Then
                ' The calculated entry uses the first source for times and as the value
                ' subtracted, while lstDta(1) supplies the other operand in the grid.
                dta = lstDta(0)
            Else
                dta = lstDta(cboDta.SelectedIndex)
            End If

        End If

        lblHydOption.Visible = dta IsNot Nothing AndAlso dta.DataType = clsDataSource.enumDataType.HYD
        cboHydOption.Visible = dta IsNot Nothing AndAlso dta.DataType = clsDataSource.enumDataType.HYD

        IsCancelled = True

        'proceed to refresh form data
        RefreshForm()
    End Sub

    Private Sub cboDta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboDta.SelectionChangeCommitted

        ' An index at or beyond lstDta.Count has no source to store the option on, so it is
        ' skipped.
        If cboDta.SelectedIndex < lstDta.Count Then lstDta(cboDta.SelectedIndex).HydOption = cboHydOption.SelectedIndex

    End Sub

#End Region

#Region "Data Grid"

    Private Sub dgBMD_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles dgBMD.CellValueNeeded
        Try

            If Not dgBMD.Enabled Then Exit Sub
            If dta Is Nothing Then Exit Sub

            ' Row 0 is the time index of dtStarting, so with an offset of 10, row 3 shows time 13.
            ' Rows past the last time stay blank.
            Dim offset As Integer = dta.TimeIndex(dtStarting.Value)
            If e.RowIndex + offset > dta.NumTimes - 1 Then Exit Sub

            If e.ColumnIndex = 0 Then
                e.Value = dta.Time(e.RowIndex + offset)
            Else
                Dim n As Single = Single.MinValue

                If IsCalculated Then
                    If e.RowIndex + offset > lstDta(1).NumTimes - 1 Then
                        n = Single.MinValue
                    Else
                        With lstDta(1)
                            'get value from both blackboxes and subtract them
                            n = .Conc(.VarIndex(SelectedVar), .SegmentIndex(SelectedSeg), e.RowIndex + offset) -
                           dta.Conc(dta.VarIndex(SelectedVar), dta.SegmentIndex(SelectedSeg), e.RowIndex + offset)
                        End With
                    End If

                Else
                    With dta
                        n = .Conc(.VarIndex(SelectedVar), .SegmentIndex(SelectedSeg), e.RowIndex + offset)

                    End With
                End If

                ' Small magnitudes would round to 0.000 in N3, so 0.0003 is shown as 3.000E-004
                ' instead.
                If Math.Abs(n) < 0.0005 Or chkScientific.Checked Then
                    e.Value = n.ToString("E3")
                Else
                    e.Value = n.ToString("N3")
                End If

            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            ' Disabling the grid makes later CellValueNeeded calls exit at once, so one failure
            ' shows a single error instead of one per cell.
            dgBMD.Enabled = False

        End Try

    End Sub

#End Region

End Class
