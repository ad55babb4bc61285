Namespace DorteVan
Partial Friend Class frmQual
    Inherits System.Windows.Forms.Form

    ' The Water Quality editor's layout and handlers are written by a later issue; only the members
    ' its callers use stand here.

    Public Sub New(ByVal FileName As String)
        MyBase.New()
    End Sub

    Public Sub LoadForm()
    End Sub

End Class
End Namespace
