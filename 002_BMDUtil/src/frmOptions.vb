''' <summary>
''' Shows a clsOptions in a property grid, grouped by the categories its attributes give. The
''' object is edited in place; the caller keeps it only when the dialog returns OK.
''' </summary>
Public Class frmOptions

    Friend ReadOnly Options As clsOptions

    Friend Sub New(Options As clsOptions)
        InitializeComponent()
        Me.Options = Options
        PropertyGrid1.SelectedObject = Options
    End Sub

End Class
