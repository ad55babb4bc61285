Namespace DorteVan
''' <summary>
''' Adds rows for the stations of a WRDB table to an import specification (frmImport). Only the
''' constructor callers use stands here; the form is written by a later issue.
''' </summary>
Friend Class frmAddRows
    Inherits System.Windows.Forms.Form

    Private ReadOnly Table As WRDB.Graph.clsTable
    Private ReadOnly Import As ImportType

    Friend Sub New(ByVal Table As WRDB.Graph.clsTable, ByVal Import As ImportType)
        Me.Table = Table
        Me.Import = Import
    End Sub

End Class
End Namespace
