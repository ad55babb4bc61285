''' <summary>
''' The dialog of Extract > Aggregated (frmBMDUtil.4.vb). Declared so the caller builds; the dialog
''' itself comes with that job.
''' </summary>
Public Class frmCalcAggregate
    Inherits Form

    Private ReadOnly dta As clsDataSource

    Friend Sub New(dta As clsDataSource)
        Me.dta = dta
    End Sub

End Class
