Namespace DorteVan
Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "


    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditBrowseTable As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditPreferences As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As WRDB.Controls.MenuStripEx
    Public WithEvents ImageList As System.Windows.Forms.ImageList
    Public WithEvents txtDescription As System.Windows.Forms.TextBox
    Public WithEvents txtInterval As System.Windows.Forms.TextBox
    Public WithEvents _Label_2 As System.Windows.Forms.Label
    Public WithEvents _Label_3 As System.Windows.Forms.Label
    Public WithEvents _Label_4 As System.Windows.Forms.Label
    Public WithEvents frameTimes As System.Windows.Forms.GroupBox
    Public WithEvents optStairStep As System.Windows.Forms.RadioButton
    Public WithEvents optLinear As System.Windows.Forms.RadioButton
    Public WithEvents frameInterp As System.Windows.Forms.GroupBox
    Public WithEvents cboBCFType As System.Windows.Forms.ComboBox
    Public WithEvents frameBCF As System.Windows.Forms.GroupBox
    Public WithEvents cboTemperature As System.Windows.Forms.ComboBox
    Public WithEvents frameMet As System.Windows.Forms.GroupBox
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents _ssTabMain_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents txtHelp As System.Windows.Forms.TextBox
    Public WithEvents btnBuild As System.Windows.Forms.Button
    Public WithEvents _ssTabMain_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents btnResetScale As System.Windows.Forms.Button
    Public WithEvents lblScale As System.Windows.Forms.Label
    Public WithEvents _ssTabMain_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents btnResetConv As System.Windows.Forms.Button
    Public WithEvents lblConversion As System.Windows.Forms.Label
    Public WithEvents _ssTabMain_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents ssTabMain As System.Windows.Forms.TabControl
#End Region
End Class
End Namespace
