Namespace DorteVan
''' <summary>
''' Asks for the name and description of a new or renamed cross section.
''' </summary>
Public Class frmAddXSect

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If txtName.Text.Trim = "" Then
            WarningMsg("Please enter a name for the cross section.")
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
