Namespace DorteVan
Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the auxiliary file from the import specification. Written by a later issue.
    ''' </summary>
    Friend Sub DoImport()
        Throw New NotImplementedException("Build auxiliary file")
    End Sub

End Class
End Namespace
