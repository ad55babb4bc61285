Namespace DorteVan
''' <summary>
''' Name and description of a cross section, for Add (default instance) and Rename (New) in the cross
''' section library editor; the caller reads txtName and txtDescription after OK.
''' </summary>
Friend Class frmAddXSect

    ''' <summary>
    ''' The name the section had when the dialog opened (set by Rename before ShowDialog); keeping it is
    ''' not a duplicate.
    ''' </summary>
    Private OldName As String = ""

    Private Sub frmAddXSect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OldName = txtName.Text.Trim
    End Sub

    ''' <summary>
    ''' The library stores names as 8 characters and finds sections by name, so a blank name or one
    ''' already used by another section is refused and the dialog stays open.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        txtName.Text = txtName.Text.Trim
        If txtName.Text = "" Then
            WarningMsg("You must enter a name for the cross section.")
        ElseIf txtName.Text <> OldName AndAlso XSectIndex(txtName.Text) <> -1 Then
            WarningMsg("A cross section named {0} already exists in the library; cross section names must be unique.", txtName.Text)
        Else
            DialogResult = DialogResult.OK
            Exit Sub
        End If
        txtName.Focus()
    End Sub

End Class
End Namespace
