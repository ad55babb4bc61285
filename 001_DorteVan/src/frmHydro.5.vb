' Event handlers for a hydro form. They graph chosen columns of the cross-section grid, check,
' clear, copy and paste the print list's check marks through the clipboard, and mark Hydro as
' modified when a grid changes. They also fill an invert elevation from XSectLibrary when a combo
' choice is committed, route link clicks to matching buttons, and show or hide time-slicing
' options. The combo handler runs only because dgXSect_EditingControlShowing attaches it each time
' a column 1 editor appears.
Namespace DorteVan
Partial Friend Class frmHydro
    Inherits System.Windows.Forms.Form

    Private Sub btnGraph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGraph.Click

        Try
            Dim f As New frmGraph

            ' With no column selected, one is picked: the current cell's column if it is past
            ' column 0, else the first visible non-string column, or column 2 when there is no
            ' current cell.
            If dgXSect.SelectedColumns.Count = 0 Then
                If dgXSect.CurrentCell IsNot Nothing Then
                    If dgXSect.CurrentCell.ColumnIndex > 0 Then
                        dgXSect.Columns(dgXSect.CurrentCell.ColumnIndex).Selected = True
                    Else
                        For i As Integer = 1 To dgXSect.ColumnCount - 1
                            If dgXSect.Columns(i).Visible AndAlso dgXSect.Columns(i).ValueType IsNot GetType(String) Then
                                dgXSect.CurrentCell = Nothing
                                dgXSect.Columns(i).Selected = True
                                Exit For
                            End If
                        Next
                    End If
                Else
                    dgXSect.Columns(2).Selected = True
                End If
            End If

            ' Column 0 is passed to AddSeries with each selected visible column and is never
            ' graphed as a series itself.
            For i As Integer = 1 To dgXSect.ColumnCount - 1
                If dgXSect.Columns(i).Selected And dgXSect.Columns(i).Visible Then
                    f.AddSeries(dgXSect, 0, i)
                End If
            Next

            f.Show(Me)
            f = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub dt_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dtStartDateH.KeyDown, dtEndDateH.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is turned into a Right arrow key press, so the focus moves on to the picker's
            ' next date part.
            SendKeys.Send("{RIGHT}")
        End If
    End Sub

    Private Sub btnSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectAll.Click

        ' ClearSelected only removes the highlight, so the check marks are set one by one below.
        lstPrint.ClearSelected()

        For i As Integer = 0 To lstPrint.Items.Count - 1
            lstPrint.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnSelectNone_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectNone.Click

        lstPrint.ClearSelected()

        For i As Integer = 0 To lstPrint.Items.Count - 1
            lstPrint.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub ContextMenuCopyPaste_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuCopyPaste.ItemClicked

        Dim MenuSelected As Integer = ContextMenuCopyPaste.Items.IndexOf(e.ClickedItem)
        Dim CopyData As String

        Select Case MenuSelected

            Case 0 'Copy
                ' Each item adds "1" or "0" and a carriage return, so checked, unchecked, checked
                ' gives "1", CR, "0", CR, "1", CR.
                CopyData = ""
                For i As Integer = 0 To lstPrint.Items.Count - 1
                    CopyData &= IIf(lstPrint.GetItemChecked(i), "1", "0") & vbCr
                Next
                Clipboard.SetText(CopyData)

            Case 1 'Paste
                If Not Clipboard.ContainsText Then
                    WarningMsg("No compatible data exists on the clipboard; you can only paste data copied from another print list.")
                    Exit Sub
                End If

                Dim d As String() = Clipboard.GetText.Split(vbCr)

                ' Entries past the end of the list are ignored. Any entry other than "1" or "0"
                ' stops the paste with a warning, and items already set stay changed.
                For i As Integer = 0 To d.Length - 1
                    If i > lstPrint.Items.Count - 1 Then Exit For
                    If d(i) = "1" Then
                        lstPrint.SetItemChecked(i, True)
                    ElseIf d(i) = "0" Then
                        lstPrint.SetItemChecked(i, False)
                    Else
                        WarningMsg("No compatible data exists on the clipboard; you can only paste data copied from another print list.")
                        Exit Sub
                    End If
                Next
        End Select
    End Sub

    Private Sub HasBeenModified(sender As System.Object, e As System.EventArgs) Handles dgvResults.HasBeenModified, dgvTimeSteps.HasBeenModified, dgvXSect.HasBeenModified
        ' An edit in any of the three grids marks Hydro as modified.
        Hydro.Modified = True
    End Sub

    Private Sub dgXSect_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgXSect.EditingControlShowing
        ' Only column 1 uses a combo editor that needs this handler.
        If dgXSect.CurrentCellAddress.X = 1 Then
            Dim cmb As ComboBox = CType(e.Control, ComboBox)
            If cmb IsNot Nothing Then
                ' The handler is removed before it is added so that a reused editing control never
                ' runs it more than once.
                RemoveHandler cmb.SelectionChangeCommitted, New EventHandler(AddressOf ComboBox_SelectedIndexChanged)
                AddHandler cmb.SelectionChangeCommitted, New EventHandler(AddressOf ComboBox_SelectedIndexChanged)
            End If
        End If
    End Sub

    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim myCmb As ComboBox = sender

        With XSectLibrary
            ' Column 6 is filled only when the library has cross sections and the cell reads as
            ' zero or non-numeric, so an elevation the user typed is kept.
            If Not (.XSects Is Nothing Or Val(dgXSect.Item(6, dgXSect.CurrentCellAddress.Y).FormattedValue) <> 0) Then

                ' The first library cross section whose name matches the combo text gives the
                ' elevation.
                For PropertyIndex As Integer = 0 To .XSects.Count - 1
                    'get library cross sections
                    If .XSects(PropertyIndex).Name = myCmb.Text Then
                        'change invert elevation
                        dgXSect.Item(6, dgXSect.CurrentCellAddress.Y).Value = CType(.XSects(PropertyIndex).InvertElev, Object)
                        Exit For
                    End If
                Next
            End If
        End With
    End Sub
    Private Sub lnk_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDSBcfH.LinkClicked, lnkUSBcfH.LinkClicked, lnkXSG.LinkClicked, lnkWit.LinkClicked, lnkLatH.LinkClicked

        ' A link named "lnkXSG" maps to "btnXSG". The first control with that name, searched
        ' through all child controls, gets the click.
        Dim s As String = CType(sender, LinkLabel).Name.Replace("lnk", "btn")

        CType(Controls.Find(s, True)(0), Button).PerformClick()
    End Sub

    Private Sub cboTimeSlicing_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTimeSlicing.SelectedIndexChanged
        ' Index 1 shows the group box, and any other index hides it.
        grpTimeSlicing.Visible = (cboTimeSlicing.SelectedIndex = 1)
    End Sub
End Class
End Namespace
