' Closes the form whenever its cancel button is clicked.
Namespace DorteVan
Friend Class frmImportProgress
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub
End Class
End Namespace
