Namespace DorteVan
Friend Class frmImportProblem
    Inherits System.Windows.Forms.Form

    Friend optAction As New List(Of RadioButton)

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Tag = "Cancel"
        Me.Hide()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, btnOKAll.Click
        ' OK for All also ends here with Tag "OK"; only its Retry DialogResult tells it apart.
        Me.Tag = "OK"
        Me.Hide()
    End Sub

    Private Sub optAction_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _optAction_3.CheckedChanged, _optAction_2.CheckedChanged, _optAction_1.CheckedChanged, _optAction_0.CheckedChanged
        'UPGRADE_WARNING: Couldn't resolve default property of object sender.Checked. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If sender.Checked Then
            If optAction.IndexOf(sender) = 3 Then
                txtNewValue.Focus()
            End If
        End If
    End Sub

    Private Sub txtNewValue_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewValue.Enter
        With Me.txtNewValue
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub txtNewValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewValue.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Any keystroke in the value box selects the "use this value" action.
        Me.optAction(3).Checked = True
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub frmImportProblem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Fills in order 0 to 3 so each list index equals the action number; the index lookups
        ' rely on this order. Called from New, because ImportIt sets the options before the form is shown.
        Me.optAction.AddRange({Me._optAction_0, Me._optAction_1, Me._optAction_2, Me._optAction_3})
    End Sub
End Class
End Namespace
