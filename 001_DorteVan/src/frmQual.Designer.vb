Namespace DorteVan
Partial Class frmQual
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuOpenBuild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenMetBuild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkMet As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkPow As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLatQ As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkUSBcfQ As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDsBcfQ As System.Windows.Forms.LinkLabel
    Friend WithEvents chkWindReaer As System.Windows.Forms.CheckBox
    Public WithEvents TabPage1 As TabPage
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel18 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TableLayoutPanel19 As TableLayoutPanel
    Friend WithEvents dgBMPs As DataGridView
    Public WithEvents lblBMPs As Label
    Public WithEvents Label6 As Label
    Friend WithEvents chkSpinUp As CheckBox
    Private WithEvents dgvPlotted As WRDB.Controls.DGVEditor
    Private WithEvents dgvGlobalKinetics As WRDB.Controls.DGVEditor
    Private WithEvents dgvBranchKinetics As WRDB.Controls.DGVEditor
    Private WithEvents dgvXSectKinetics As WRDB.Controls.DGVEditor
    Private WithEvents dgvInitialCond As WRDB.Controls.DGVEditor
    Private WithEvents dgvLateralInflows As WRDB.Controls.DGVEditor
    Private WithEvents dgvBMPs As WRDB.Controls.DGVEditor
End Class
End Namespace
