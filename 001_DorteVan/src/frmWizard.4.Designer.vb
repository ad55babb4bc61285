Namespace DorteVan
Partial Class frmWizard
    Inherits System.Windows.Forms.Form

    Public WithEvents btnOpenH As Button
    Public WithEvents txtFileH As TextBox
    Public WithEvents btnNewH As Button
    Public WithEvents btnOpenQ As Button
    Public WithEvents txtFileQ As TextBox
    Public WithEvents btnNewQ As Button
    Public WithEvents btnOpenB As Button
    Public WithEvents txtFileB As TextBox
    Public WithEvents btnNewB As Button
    Friend WithEvents dtEndH As DateTimePicker
    Friend WithEvents dtStartH As DateTimePicker
    Friend WithEvents dtEndQ As DateTimePicker
    Friend WithEvents dtStartQ As DateTimePicker
    Public WithEvents btnOpenXsg As Button
    Public WithEvents btnNewXsg As Button
    Public WithEvents btnOpenLat As Button
    Public WithEvents btnNewLat As Button
    Public WithEvents btnOpenWit As Button
    Public WithEvents btnNewWit As Button
    Public WithEvents btnOpenBcfU As Button
    Public WithEvents btnnewBcfU As Button
    Public WithEvents btnOpenBcfD As Button
    Public WithEvents btnNewBcfD As Button
    Public WithEvents btnOpenPow As Button
    Public WithEvents btnNewPow As Button
    Public WithEvents btnOpenMet As Button
    Public WithEvents btnNewMet As Button
    Public WithEvents PictureBox1 As PictureBox
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents ToolTip1 As ToolTip
End Class
End Namespace
