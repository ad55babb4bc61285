Namespace DorteVan
Partial Class frmAux
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuGraph As ContextMenuStrip
    Public WithEvents mnuGraphTS As ToolStripMenuItem
    Public WithEvents mnuGraphLP As ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Public WithEvents ToolStripButton1 As ToolStripButton
    Public WithEvents ToolStripButton2 As ToolStripButton
    Public WithEvents ToolStripSeparator1 As ToolStripSeparator
    Public WithEvents ToolStripButton3 As ToolStripButton
    Public WithEvents ToolStripButton4 As ToolStripButton
    Public WithEvents ToolStripButton5 As ToolStripButton
    Public WithEvents ToolStripSeparator2 As ToolStripSeparator
    Public WithEvents ToolStripButton6 As ToolStripButton
    Public WithEvents Toolbar As WRDB.Controls.ToolStripEx
    Public WithEvents _Toolbar_Button1 As ToolStripButton
    Public WithEvents _Toolbar_Button2 As ToolStripButton
    Public WithEvents _Toolbar_Button3 As ToolStripSeparator
    Public WithEvents _Toolbar_Button4 As ToolStripButton
    Public WithEvents _Toolbar_Button5 As ToolStripButton
    Public WithEvents _Toolbar_Button6 As ToolStripButton
    Public WithEvents _Toolbar_Button7 As ToolStripSeparator
    Public WithEvents _Toolbar_Button9 As ToolStripButton
    Public WithEvents Statusbar As ToolStripStatusLabel
    Public WithEvents ProgressBar As ToolStripProgressBar
    Friend WithEvents mnuHelpWhatsThis As ToolStripMenuItem
    Friend WithEvents tbHelpWhatsThis As ToolStripButton
    Public WithEvents _ssTabMain_TabPage2 As TabPage
    Public WithEvents btnResetConst As Button
    Friend WithEvents dgConst As DataGridView
    Public WithEvents lblScaleConst As Label
    Friend WithEvents dgScaleConst As DataGridView
    Public WithEvents btnGraphConst As Button
    Public WithEvents btnImportConst As Button
    Public WithEvents cboConstituent As ComboBox
    Public WithEvents lblConstituent As Label
    Public WithEvents _ssTabMain_TabPage1 As TabPage
    Public WithEvents btnResetXSect As Button
    Friend WithEvents dgXSect As DataGridView
    Public WithEvents btnGraphXSect As Button
    Friend WithEvents dgScaleXSect As DataGridView
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Public WithEvents btnImportXSect As Button
End Class
End Namespace
