Namespace DorteVan
Partial Class frmXSect
    Inherits System.Windows.Forms.Form

    Public WithEvents ImageList As System.Windows.Forms.ImageList
    Public WithEvents Toolbar As WRDB.Controls.ToolStripEx
    Public WithEvents _Toolbar_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button2 As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _Toolbar_Button4 As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button5 As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button6 As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _Toolbar_Button9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusbarText As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Public WithEvents _ssTabMain_ImageList As System.Windows.Forms.ImageList
    Public WithEvents txtDescription3 As System.Windows.Forms.TextBox
    Public WithEvents txtDescription2 As System.Windows.Forms.TextBox
    Public WithEvents txtDescription1 As System.Windows.Forms.TextBox
    Friend WithEvents ilTabControl As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cboXSect As System.Windows.Forms.ComboBox
    Public WithEvents btnRename As System.Windows.Forms.Button
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Public WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents dgXSect As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents zgXSect As ZedGraph.ZedGraphControl
    Public WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpWhatsThis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbHelpWhatsThis As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuEditGraphicalEditing As ToolStripMenuItem
    Friend WithEvents mnuEditAdjustDepths As ToolStripMenuItem
    Friend WithEvents mnuEditAdjustStations As ToolStripMenuItem
    Friend WithEvents mnuEditUndo As ToolStripMenuItem
    Friend WithEvents sep3 As ToolStripSeparator
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents chkStaElev As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents txtDatum As TextBox
    Friend WithEvents lblDatum As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents mnuEditDeletePoints As ToolStripMenuItem
    Friend WithEvents mnuEditFilterPoints As ToolStripMenuItem
    Friend WithEvents tbGraphicalEditing As ToolStripButton
End Class
End Namespace
