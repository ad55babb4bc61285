''' <summary>
''' The dialog of Extract > Merged (frmBMDUtil.4.vb): its grid lists the files with their starting
''' and ending dates. Declared so the caller builds; the dialog itself comes with that job.
''' </summary>
Public Class frmMerge
    Inherits Form

    Friend WithEvents dgMerge As New DataGridView

End Class
