Namespace DorteVan
Partial Class frmImport
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Public WithEvents Toolbar As WRDB.Controls.ToolStripEx
    Public WithEvents tbSave As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button2 As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _Toolbar_Button4 As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button5 As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button6 As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _Toolbar_Button9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRun As System.Windows.Forms.ToolStripButton
    Friend WithEvents dtEndDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStartDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgXSect As System.Windows.Forms.DataGridView
    Friend WithEvents dgScale As System.Windows.Forms.DataGridView
    Friend WithEvents dgConversion As System.Windows.Forms.DataGridView
    Friend WithEvents tbHelpWhatsThis As ToolStripButton
    Friend WithEvents mnuHelpWhatsThis As ToolStripMenuItem
    Friend WithEvents HelpProvider1 As HelpProvider
    Public WithEvents mnuEditBrowseFile As ToolStripMenuItem
    Friend WithEvents tbOpen As ToolStripButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tbBrowseFile As ToolStripButton
    Friend WithEvents tbBrowseTable As ToolStripButton
    Friend WithEvents tbViewTable As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tbPreferences As ToolStripButton
    Public WithEvents chkStationID As CheckBox
    Public WithEvents chkDescription As CheckBox
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents mnuEditConfig As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Public WithEvents chkConfig As CheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Panel3 As Panel
    Public WithEvents cboCloudCover As ComboBox
    Public WithEvents lblTemperature As Label
    Public WithEvents lblCloudCover As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents dgLoad As DataGridView
    Public WithEvents btnResetLoad As Button
    Public WithEvents lblLoad As Label
    Friend WithEvents mnuEditAddRows As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Public WithEvents lblLoadInfo As Label

End Class
End Namespace
