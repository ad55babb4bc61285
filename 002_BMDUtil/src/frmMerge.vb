''' <summary>
''' The dialog of Extract > Merged (frmBMDUtil.4.vb): one row per open file in date order, with its
''' name, starting date and ending date. The caller fills the grid; the starting dates of the later
''' files may be edited before OK merges them.
''' </summary>
Public Class frmMerge
    Inherits Form

    Friend WithEvents dgMerge As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(dgMerge)
        Controls.Add(pnlButtons)
        Text = "Merge Files"
        ClientSize = New Size(560, 200)
        AcceptButton = btnOK
        CancelButton = btnCancel
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
    End Sub

End Class
