Namespace DorteVan
''' <summary>
''' Shown when the project window first appears (while ShowGettingStarted is set) and from the Help
''' menu: the first steps, with buttons that start them.
''' </summary>
Public Class frmGettingStarted

    Private Sub frmGettingStarted_Load(sender As Object, e As EventArgs) Handles Me.Load
        chkShow.Checked = ProjectForm Is Nothing OrElse ProjectForm.ShowGettingStarted
    End Sub

    Private Sub frmGettingStarted_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'The choice is kept for the next start
        If ProjectForm IsNot Nothing Then ProjectForm.ShowGettingStarted = chkShow.Checked
        SaveSetting(REGAPP, "General", "ShowGettingStarted", CStr(chkShow.Checked))
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click, btnOpen.Click
        Close()
        If ProjectForm Is Nothing Then Exit Sub
        If sender Is btnNew Then ProjectForm.mnuFileNew.PerformClick() Else ProjectForm.mnuFileOpen.PerformClick()
    End Sub

    Private Sub btnGuide_Click(sender As Object, e As EventArgs) Handles btnGuide.Click
        ShowHelp()
    End Sub

End Class
End Namespace
