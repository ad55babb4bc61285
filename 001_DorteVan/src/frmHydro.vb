' Declares the controls and the private state fields of a Windows Forms form. The controls are
' menus, a toolbar, nested tab controls, grids, combo boxes, text and numeric inputs, split
' buttons, link labels, a checked list, and a status strip with a progress bar. Every control
' field except ToolTip1 is declared WithEvents, so methods of this partial class can bind to its
' events through Handles clauses, and Visual Basic moves those bindings whenever the field is
' reassigned. The remaining private fields start as False or Nothing until code assigns them.
' Option Explicit On makes every variable need a declaration.
Option Explicit On

Imports System.ComponentModel
Imports WRDB.Controls
Imports WRDB.Database

Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmHydro
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ToolTip1 is Public and not WithEvents, so code outside the class can reach it but no Handles
    ''' clause can bind its events; a ToolTip shows text only for controls registered on it through
    ''' SetToolTip.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Assigning a new item to one of these WithEvents menu fields detaches Handles-bound handlers
    ''' from the old item and attaches them to the new one, so replacing an item at run time keeps
    ''' its handlers.
    ''' </summary>
    Friend WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' MainMenu1 and Toolbar use the WRDB.Controls types rather than the stock MenuStrip and
    ''' ToolStrip, so designer edits that recreate them must keep these types.
    ''' </summary>
    Friend WithEvents MainMenu1 As WRDB.Controls.MenuStripEx
    Friend WithEvents ImageListMenu As System.Windows.Forms.ImageList
    Friend WithEvents ilToolbar As System.Windows.Forms.ImageList
    Friend WithEvents _Toolbar_Button1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents _Toolbar_Button2 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' _Toolbar_Button3 and _Toolbar_Button7 are ToolStripSeparator instances despite their names,
    ''' so any loop that casts toolbar items to ToolStripButton must skip them.
    ''' </summary>
    Friend WithEvents _Toolbar_Button3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _Toolbar_Button4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents _Toolbar_Button5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents _Toolbar_Button6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents _Toolbar_Button7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _Toolbar_Button9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Toolbar As WRDB.Controls.ToolStripEx
    Friend WithEvents lblDescriptionH As System.Windows.Forms.Label
    Friend WithEvents txtDescriptionH As System.Windows.Forms.TextBox
    Friend WithEvents txtLatH As System.Windows.Forms.TextBox
    Friend WithEvents txtWit As System.Windows.Forms.TextBox
    Friend WithEvents txtXSG As System.Windows.Forms.TextBox
    Friend WithEvents _Label_11 As System.Windows.Forms.Label
    Friend WithEvents _Label_3 As System.Windows.Forms.Label
    Friend WithEvents FrameAuxFileH As System.Windows.Forms.GroupBox
    Friend WithEvents _Label_23 As System.Windows.Forms.Label
    Friend WithEvents _Label_1 As System.Windows.Forms.Label
    Friend WithEvents FrameSimDateH As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' SSTabMainH holds _SSTabMainH_TabPage0, _SSTabMainH_TabPage1 and _SSTabMainH_TabPage2; code
    ''' that selects a page by SelectedIndex depends on their order in the TabPages collection.
    ''' </summary>
    Friend WithEvents _SSTabMainH_TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents lblTimeSteps As System.Windows.Forms.Label
    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents txtAccelGravity As System.Windows.Forms.TextBox
    Friend WithEvents txtTheta As System.Windows.Forms.TextBox
    Friend WithEvents txtTolerance As System.Windows.Forms.TextBox
    Friend WithEvents txtBeta As System.Windows.Forms.TextBox
    Friend WithEvents txtMileAtBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtSeedYear As System.Windows.Forms.TextBox
    Friend WithEvents txtSimPeriod As System.Windows.Forms.TextBox
    Friend WithEvents _Label_7 As System.Windows.Forms.Label
    Friend WithEvents _Label_8 As System.Windows.Forms.Label
    Friend WithEvents _Label_2 As System.Windows.Forms.Label
    Friend WithEvents FrameRunParameters As System.Windows.Forms.GroupBox
    Friend WithEvents _SSTabMainH_TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents _Label_13 As System.Windows.Forms.Label
    Friend WithEvents txtUSBcfH As System.Windows.Forms.TextBox
    Friend WithEvents txtUSValue As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ComboBox.SelectedIndex is -1 while no item is selected, so any code indexing a list by
    ''' cboUSType, cboDSType or cboDSBranch must handle that case first.
    ''' </summary>
    Friend WithEvents cboUSType As System.Windows.Forms.ComboBox
    Friend WithEvents lblUSValue As System.Windows.Forms.Label
    Friend WithEvents lblUSType As System.Windows.Forms.Label
    Friend WithEvents FrameUSH As System.Windows.Forms.GroupBox
    Friend WithEvents cboDSBranch As System.Windows.Forms.ComboBox
    Friend WithEvents txtDSAngle As System.Windows.Forms.TextBox
    Friend WithEvents cboDSType As System.Windows.Forms.ComboBox
    Friend WithEvents txtDSValue As System.Windows.Forms.TextBox
    Friend WithEvents txtDSBcfH As System.Windows.Forms.TextBox
    Friend WithEvents cboXSectName As System.Windows.Forms.ComboBox
    Friend WithEvents lblConflAngle As System.Windows.Forms.Label
    Friend WithEvents lblDSBranch As System.Windows.Forms.Label
    Friend WithEvents lblDSType As System.Windows.Forms.Label
    Friend WithEvents lblDSValue As System.Windows.Forms.Label
    Friend WithEvents lblXSectName As System.Windows.Forms.Label
    Friend WithEvents FrameDSH As System.Windows.Forms.GroupBox
    Friend WithEvents tpBoundary As System.Windows.Forms.TabPage
    Friend WithEvents tpXSect As System.Windows.Forms.TabPage
    ''' <summary>
    ''' SSTabBranchH is a second TabControl, separate from SSTabMainH, with its own pages tpBoundary
    ''' and tpXSect and its own SelectedIndex.
    ''' </summary>
    Friend WithEvents SSTabBranchH As System.Windows.Forms.TabControl
    Friend WithEvents cboBranchH As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddBranch As System.Windows.Forms.Button
    Friend WithEvents btnDeleteBranch As System.Windows.Forms.Button
    Friend WithEvents btnRenameBranch As System.Windows.Forms.Button
    Friend WithEvents _SSTabMainH_TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SSTabMainH As System.Windows.Forms.TabControl
    Friend WithEvents ilTab As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A DateTimePicker Value always holds a DateTime. Nothing in these declarations keeps
    ''' dtEndDateH at or after dtStartDateH.
    ''' </summary>
    Friend WithEvents dtStartDateH As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnXsg As WRDB.Controls.SplitButton
    Friend WithEvents btnWit As WRDB.Controls.SplitButton
    Friend WithEvents btnLatH As WRDB.Controls.SplitButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' dgTimeSteps, dgResults and dgXSect are plain DataGridView fields, distinct from the
    ''' DGVEditor fields dgvTimeSteps, dgvResults and dgvXSect declared further down.
    ''' </summary>
    Friend WithEvents dgTimeSteps As System.Windows.Forms.DataGridView
    Friend WithEvents dgResults As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnUSBcfH As WRDB.Controls.SplitButton
    Friend WithEvents btnDSBcfH As WRDB.Controls.SplitButton
    Friend WithEvents dgXSect As System.Windows.Forms.DataGridView
    Friend WithEvents dtEndDateH As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' The mnuOpen context menu carries the Edit, Select, Create and Remove items declared here and
    ''' mnuOpenBuild declared later; its items raise Click only while the menu is shown.
    ''' </summary>
    Friend WithEvents mnuOpen As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpenEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' ProgressBar sits in StatusStrip1; setting its Value outside Minimum to Maximum throws
    ''' ArgumentOutOfRangeException, so callers must keep progress counts inside that range.
    ''' </summary>
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbHelpWhatsThis As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuHelpWhatsThis As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' HelpProvider1 attaches help strings or topics to individual controls; tbHelpWhatsThis and
    ''' mnuHelpWhatsThis are ordinary items whose behaviour comes from their Click handlers.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents mnuEditUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents btnGraph As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' lstPrint is a CheckedListBox, so checked state is read through CheckedIndices or
    ''' CheckedItems rather than SelectedItems; btnSelectAll and btnSelectNone sit beside it.
    ''' </summary>
    Friend WithEvents lstPrint As System.Windows.Forms.CheckedListBox
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectNone As System.Windows.Forms.Button
    Friend WithEvents ContextMenuCopyPaste As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents mnuOpenBuild As ToolStripMenuItem
    Friend WithEvents lnkDSBcfH As LinkLabel
    Friend WithEvents lnkUSBcfH As LinkLabel
    Friend WithEvents lnkXSG As LinkLabel
    Friend WithEvents lnkWit As LinkLabel
    Friend WithEvents lnkLatH As LinkLabel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    ''' <summary>
    ''' btnBranch and the mnuBranch menu exist alongside the separate btnAddBranch, btnDeleteBranch
    ''' and btnRenameBranch buttons, so add, delete and rename each have two possible entry points.
    ''' </summary>
    Friend WithEvents btnBranch As WRDB.Controls.SplitButton
    Friend WithEvents mnuBranch As ContextMenuStrip
    Friend WithEvents mnuBranchAdd As ToolStripMenuItem
    Friend WithEvents mnuBranchDelete As ToolStripMenuItem
    Friend WithEvents mnuBranchRename As ToolStripMenuItem
    Friend WithEvents mnuBranchSplit As ToolStripMenuItem
    Friend WithEvents mnuBranchCombine As ToolStripMenuItem
    Friend WithEvents mnuBranchInsert As ToolStripMenuItem
    Friend WithEvents txtMaxTimeStep As TextBox
    ''' <summary>
    ''' txtTimeStepRatio is a NumericUpDown despite its prefix: its Value is a Decimal kept within
    ''' Minimum and Maximum, and setting Value outside that range throws ArgumentOutOfRangeException
    ''' rather than clamping.
    ''' </summary>
    Friend WithEvents txtTimeStepRatio As NumericUpDown
    Friend WithEvents lblTimeStepRatio As Label
    Friend WithEvents lblMaxTimeStep As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    ''' <summary>
    ''' cboAutoTimeStep and cboTimeSlicing share the SelectedIndex rule above: -1 means no choice
    ''' has been made.
    ''' </summary>
    Friend WithEvents cboAutoTimeStep As ComboBox
    Friend WithEvents Label2 As Label
    ''' <summary>
    ''' txtSpinUp is also a NumericUpDown, so read its Value rather than parsing Text, and respect
    ''' the same Minimum to Maximum range when setting it.
    ''' </summary>
    Friend WithEvents txtSpinUp As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents cboTimeSlicing As ComboBox
    Friend WithEvents grpTimeSlicing As GroupBox
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents Label8 As Label

    ''' <summary>
    ''' AlreadyWarned starts False and stays that way until code sets it; it is not reset by any
    ''' declaration here.
    ''' </summary>
    Private AlreadyWarned As Boolean
    ''' <summary>
    ''' These DGVEditor fields are WithEvents like the controls above, so reassigning one moves any
    ''' Handles-bound handlers to the new instance.
    ''' </summary>
    Friend WithEvents dgvResults As DGVEditor
    Friend WithEvents dgvTimeSteps As DGVEditor
    Friend WithEvents dgvXSect As DGVEditor
    ''' <summary>
    ''' FileName is Nothing until assigned, so any test for a missing name must treat Nothing and an
    ''' empty string alike, for example with String.IsNullOrEmpty.
    ''' </summary>
    Private FileName As String
    ''' <summary>
    ''' PreviousBranch is Nothing until first assigned, which differs from any branch name a combo
    ''' box can hold.
    ''' </summary>
    Private PreviousBranch As String
    ''' <summary>
    ''' RowsChanged starts False; like AlreadyWarned it keeps its value until code explicitly clears
    ''' it.
    ''' </summary>
    Private RowsChanged As Boolean
    ''' <summary>Set when storing a branch fails, so FileSave writes nothing.</summary>
    Private SaveFailed As Boolean
    ''' <summary>
    ''' VisibleColumns is Nothing until a List is created with New; calling Add before that throws
    ''' NullReferenceException. Each entry is its own Integer array, so entries may differ in
    ''' length.
    ''' </summary>
    Private VisibleColumns As List(Of Integer())
End Class
End Namespace
