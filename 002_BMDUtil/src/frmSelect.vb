Imports System.Windows.Forms
Public Class frmSelect
    Private Sub lstItemsMulti_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstItems.DoubleClick
        ' Double-clicking an item confirms it by running the OK button's own click handling.
        btnOK.PerformClick()
    End Sub
    Public Sub New(ByVal AllowMultiSelect As Boolean, Optional FormCaption As String = "")
        InitializeComponent()
        ' Multi-select uses extended mode, so Shift and Ctrl pick ranges; otherwise only one item
        ' can be chosen.
        lstItems.SelectionMode = IIf(AllowMultiSelect, SelectionMode.MultiExtended, SelectionMode.One)
        btnSelectAll.Visible = AllowMultiSelect
        ' An empty caption keeps the designer's title.
        If FormCaption <> "" Then Me.Text = FormCaption
    End Sub
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click
        ' Selects every item; the button is only visible in multi-select mode.
        For i As Integer = 0 To lstItems.Items.Count - 1
            lstItems.SetSelected(i, True)
        Next
    End Sub
End Class
