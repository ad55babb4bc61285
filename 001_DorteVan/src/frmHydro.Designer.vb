Namespace DorteVan
Partial Class frmHydro
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHydro))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtDescriptionH = New System.Windows.Forms.TextBox()
		Me.txtLatH = New System.Windows.Forms.TextBox()
		Me.txtWit = New System.Windows.Forms.TextBox()
		Me.txtXSG = New System.Windows.Forms.TextBox()
		Me.txtAccelGravity = New System.Windows.Forms.TextBox()
		Me.txtTheta = New System.Windows.Forms.TextBox()
		Me.txtTolerance = New System.Windows.Forms.TextBox()
		Me.txtBeta = New System.Windows.Forms.TextBox()
		Me.txtMileAtBottom = New System.Windows.Forms.TextBox()
		Me.txtSeedYear = New System.Windows.Forms.TextBox()
		Me.txtSimPeriod = New System.Windows.Forms.TextBox()
		Me.txtUSBcfH = New System.Windows.Forms.TextBox()
		Me.txtUSValue = New System.Windows.Forms.TextBox()
		Me.cboUSType = New System.Windows.Forms.ComboBox()
		Me.cboDSBranch = New System.Windows.Forms.ComboBox()
		Me.txtDSAngle = New System.Windows.Forms.TextBox()
		Me.cboDSType = New System.Windows.Forms.ComboBox()
		Me.txtDSValue = New System.Windows.Forms.TextBox()
		Me.txtDSBcfH = New System.Windows.Forms.TextBox()
		Me.cboXSectName = New System.Windows.Forms.ComboBox()
		Me.cboBranchH = New System.Windows.Forms.ComboBox()
		Me.btnAddBranch = New System.Windows.Forms.Button()
		Me.btnDeleteBranch = New System.Windows.Forms.Button()
		Me.btnRenameBranch = New System.Windows.Forms.Button()
		Me.btnXsg = New WRDB.Controls.SplitButton()
		Me.btnWit = New WRDB.Controls.SplitButton()
		Me.btnLatH = New WRDB.Controls.SplitButton()
		Me.btnUSBcfH = New WRDB.Controls.SplitButton()
		Me.mnuOpen = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuOpenEdit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOpenSelect = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOpenCreate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOpenBuild = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOpenRemove = New System.Windows.Forms.ToolStripMenuItem()
		Me.btnDSBcfH = New WRDB.Controls.SplitButton()
		Me.cboCategory = New System.Windows.Forms.ComboBox()
		Me.btnGraph = New System.Windows.Forms.Button()
		Me.lstPrint = New System.Windows.Forms.CheckedListBox()
		Me.ContextMenuCopyPaste = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ImageListMenu = New System.Windows.Forms.ImageList(Me.components)
		Me.ilToolbar = New System.Windows.Forms.ImageList(Me.components)
		Me.SSTabMainH = New System.Windows.Forms.TabControl()
		Me._SSTabMainH_TabPage0 = New System.Windows.Forms.TabPage()
		Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
		Me.lblDescriptionH = New System.Windows.Forms.Label()
		Me.FrameAuxFileH = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
		Me.lnkXSG = New System.Windows.Forms.LinkLabel()
		Me.lnkLatH = New System.Windows.Forms.LinkLabel()
		Me.lnkWit = New System.Windows.Forms.LinkLabel()
		Me._Label_3 = New System.Windows.Forms.Label()
		Me._Label_11 = New System.Windows.Forms.Label()
		Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
		Me.FrameSimDateH = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
		Me.dtEndDateH = New System.Windows.Forms.DateTimePicker()
		Me._Label_23 = New System.Windows.Forms.Label()
		Me.dtStartDateH = New System.Windows.Forms.DateTimePicker()
		Me._Label_1 = New System.Windows.Forms.Label()
		Me._SSTabMainH_TabPage1 = New System.Windows.Forms.TabPage()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.lblTimeSteps = New System.Windows.Forms.Label()
		Me.lblResults = New System.Windows.Forms.Label()
		Me.FrameRunParameters = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
		Me._Label_7 = New System.Windows.Forms.Label()
		Me._Label_8 = New System.Windows.Forms.Label()
		Me._Label_2 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.cboTimeSlicing = New System.Windows.Forms.ComboBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtSpinUp = New System.Windows.Forms.NumericUpDown()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.cboAutoTimeStep = New System.Windows.Forms.ComboBox()
		Me.grpTimeSlicing = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
		Me.lblTimeStepRatio = New System.Windows.Forms.Label()
		Me.txtTimeStepRatio = New System.Windows.Forms.NumericUpDown()
		Me.lblMaxTimeStep = New System.Windows.Forms.Label()
		Me.txtMaxTimeStep = New System.Windows.Forms.TextBox()
		Me.dgTimeSteps = New System.Windows.Forms.DataGridView()
		Me.dgResults = New System.Windows.Forms.DataGridView()
		Me._SSTabMainH_TabPage2 = New System.Windows.Forms.TabPage()
		Me.SSTabBranchH = New System.Windows.Forms.TabControl()
		Me.tpBoundary = New System.Windows.Forms.TabPage()
		Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
		Me.FrameUSH = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
		Me.lnkUSBcfH = New System.Windows.Forms.LinkLabel()
		Me.lblUSValue = New System.Windows.Forms.Label()
		Me.lblUSType = New System.Windows.Forms.Label()
		Me.FrameDSH = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
		Me.lnkDSBcfH = New System.Windows.Forms.LinkLabel()
		Me.lblDSType = New System.Windows.Forms.Label()
		Me.lblDSValue = New System.Windows.Forms.Label()
		Me.lblXSectName = New System.Windows.Forms.Label()
		Me.lblDSBranch = New System.Windows.Forms.Label()
		Me.lblConflAngle = New System.Windows.Forms.Label()
		Me.tpXSect = New System.Windows.Forms.TabPage()
		Me.dgXSect = New System.Windows.Forms.DataGridView()
		Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
		Me.btnSelectAll = New System.Windows.Forms.Button()
		Me.btnSelectNone = New System.Windows.Forms.Button()
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
		Me._Label_13 = New System.Windows.Forms.Label()
		Me.btnBranch = New WRDB.Controls.SplitButton()
		Me.mnuBranch = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuBranchAdd = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBranchInsert = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBranchDelete = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBranchRename = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBranchSplit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBranchCombine = New System.Windows.Forms.ToolStripMenuItem()
		Me.ilTab = New System.Windows.Forms.ImageList(Me.components)
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.Toolbar = New WRDB.Controls.ToolStripEx()
		Me._Toolbar_Button1 = New System.Windows.Forms.ToolStripButton()
		Me._Toolbar_Button2 = New System.Windows.Forms.ToolStripButton()
		Me._Toolbar_Button3 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
		Me._Toolbar_Button4 = New System.Windows.Forms.ToolStripButton()
		Me._Toolbar_Button5 = New System.Windows.Forms.ToolStripButton()
		Me._Toolbar_Button6 = New System.Windows.Forms.ToolStripButton()
		Me._Toolbar_Button7 = New System.Windows.Forms.ToolStripSeparator()
		Me._Toolbar_Button9 = New System.Windows.Forms.ToolStripButton()
		Me.tbHelpWhatsThis = New System.Windows.Forms.ToolStripButton()
		Me.MainMenu1 = New WRDB.Controls.MenuStripEx()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileSaveClose = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
		Me.sep1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
		Me.sep2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
		Me.sep3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOpen.SuspendLayout()
		Me.ContextMenuCopyPaste.SuspendLayout()
		Me.SSTabMainH.SuspendLayout()
		Me._SSTabMainH_TabPage0.SuspendLayout()
		Me.TableLayoutPanel5.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.TableLayoutPanel7.SuspendLayout()
		Me.FrameAuxFileH.SuspendLayout()
		Me.TableLayoutPanel9.SuspendLayout()
		Me.TableLayoutPanel3.SuspendLayout()
		Me.FrameSimDateH.SuspendLayout()
		Me.TableLayoutPanel8.SuspendLayout()
		Me._SSTabMainH_TabPage1.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.FrameRunParameters.SuspendLayout()
		Me.TableLayoutPanel11.SuspendLayout()
		CType(Me.txtSpinUp, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpTimeSlicing.SuspendLayout()
		Me.TableLayoutPanel14.SuspendLayout()
		CType(Me.txtTimeStepRatio, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgTimeSteps, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgResults, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTabMainH_TabPage2.SuspendLayout()
		Me.SSTabBranchH.SuspendLayout()
		Me.tpBoundary.SuspendLayout()
		Me.TableLayoutPanel6.SuspendLayout()
		Me.FrameUSH.SuspendLayout()
		Me.TableLayoutPanel12.SuspendLayout()
		Me.FrameDSH.SuspendLayout()
		Me.TableLayoutPanel13.SuspendLayout()
		Me.tpXSect.SuspendLayout()
		CType(Me.dgXSect, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TableLayoutPanel4.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.TableLayoutPanel10.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
		Me.mnuBranch.SuspendLayout()
		Me.StatusStrip1.SuspendLayout()
		Me.Toolbar.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtDescriptionH
		'
		Me.txtDescriptionH.AcceptsReturn = True
		Me.txtDescriptionH.BackColor = System.Drawing.SystemColors.Window
		Me.txtDescriptionH.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescriptionH.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtDescriptionH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtDescriptionH, "Enter a description of this input file in this field.")
		Me.txtDescriptionH.Location = New System.Drawing.Point(79, 3)
		Me.txtDescriptionH.MaxLength = 0
		Me.txtDescriptionH.Multiline = True
		Me.txtDescriptionH.Name = "txtDescriptionH"
		Me.txtDescriptionH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtDescriptionH, True)
		Me.txtDescriptionH.Size = New System.Drawing.Size(509, 67)
		Me.txtDescriptionH.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.txtDescriptionH, "Description for this run")
		'
		'txtLatH
		'
		Me.txtLatH.AcceptsReturn = True
		Me.txtLatH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtLatH.BackColor = System.Drawing.SystemColors.Window
		Me.txtLatH.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLatH.ForeColor = System.Drawing.SystemColors.GrayText
		Me.HelpProvider1.SetHelpString(Me.txtLatH, resources.GetString("txtLatH.HelpString"))
		Me.txtLatH.Location = New System.Drawing.Point(136, 3)
		Me.txtLatH.MaxLength = 0
		Me.txtLatH.Name = "txtLatH"
		Me.txtLatH.ReadOnly = True
		Me.txtLatH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtLatH, True)
		Me.txtLatH.Size = New System.Drawing.Size(414, 23)
		Me.txtLatH.TabIndex = 1
		Me.txtLatH.TabStop = False
		Me.ToolTip1.SetToolTip(Me.txtLatH, "Name of file containing time series of flows and water quality data for lateral i" &
        "nflows")
		'
		'txtWit
		'
		Me.txtWit.AcceptsReturn = True
		Me.txtWit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtWit.BackColor = System.Drawing.SystemColors.Window
		Me.txtWit.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWit.ForeColor = System.Drawing.SystemColors.GrayText
		Me.HelpProvider1.SetHelpString(Me.txtWit, "This file contains time series data for water withdrawal flow rates such as those" &
        " associated with water supply sources.  You must specify the desired Withdrawal " &
        "file in the Project form.")
		Me.txtWit.Location = New System.Drawing.Point(136, 33)
		Me.txtWit.MaxLength = 0
		Me.txtWit.Name = "txtWit"
		Me.txtWit.ReadOnly = True
		Me.txtWit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtWit, True)
		Me.txtWit.Size = New System.Drawing.Size(414, 23)
		Me.txtWit.TabIndex = 4
		Me.txtWit.TabStop = False
		Me.ToolTip1.SetToolTip(Me.txtWit, "Name of file containing time series of point withdrawals")
		'
		'txtXSG
		'
		Me.txtXSG.AcceptsReturn = True
		Me.txtXSG.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtXSG.BackColor = System.Drawing.SystemColors.Window
		Me.txtXSG.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtXSG.ForeColor = System.Drawing.SystemColors.GrayText
		Me.HelpProvider1.SetHelpString(Me.txtXSG, resources.GetString("txtXSG.HelpString"))
		Me.txtXSG.Location = New System.Drawing.Point(136, 63)
		Me.txtXSG.MaxLength = 0
		Me.txtXSG.Name = "txtXSG"
		Me.txtXSG.ReadOnly = True
		Me.txtXSG.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtXSG, True)
		Me.txtXSG.Size = New System.Drawing.Size(414, 23)
		Me.txtXSG.TabIndex = 7
		Me.txtXSG.TabStop = False
		Me.ToolTip1.SetToolTip(Me.txtXSG, "Name of file containing library of cross sections which may be selected (see Bran" &
        "ch Info -> Cross Section tabs)")
		'
		'txtAccelGravity
		'
		Me.txtAccelGravity.AcceptsReturn = True
		Me.txtAccelGravity.BackColor = System.Drawing.SystemColors.Window
		Me.txtAccelGravity.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAccelGravity.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtAccelGravity, "Gravitational accelleration constant in ft/sec² or m/sec²; see Manual for discuss" &
        "ion on using SI units")
		Me.txtAccelGravity.Location = New System.Drawing.Point(518, 61)
		Me.txtAccelGravity.MaxLength = 0
		Me.txtAccelGravity.Name = "txtAccelGravity"
		Me.txtAccelGravity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtAccelGravity, True)
		Me.txtAccelGravity.Size = New System.Drawing.Size(69, 23)
		Me.txtAccelGravity.TabIndex = 11
		Me.ToolTip1.SetToolTip(Me.txtAccelGravity, "Gravitational accelleration constant")
		'
		'txtTheta
		'
		Me.txtTheta.AcceptsReturn = True
		Me.txtTheta.BackColor = System.Drawing.SystemColors.Window
		Me.txtTheta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTheta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtTheta, resources.GetString("txtTheta.HelpString"))
		Me.txtTheta.Location = New System.Drawing.Point(223, 3)
		Me.txtTheta.MaxLength = 0
		Me.txtTheta.Name = "txtTheta"
		Me.txtTheta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtTheta, True)
		Me.txtTheta.Size = New System.Drawing.Size(69, 23)
		Me.txtTheta.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.txtTheta, "This factor controls the implicit finite difference solution technique (see RIV1 " &
        "manual)")
		'
		'txtTolerance
		'
		Me.txtTolerance.AcceptsReturn = True
		Me.txtTolerance.BackColor = System.Drawing.SystemColors.Window
		Me.txtTolerance.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTolerance.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtTolerance, "This specifies the allowable error in the solution technique.")
		Me.txtTolerance.Location = New System.Drawing.Point(223, 32)
		Me.txtTolerance.MaxLength = 0
		Me.txtTolerance.Name = "txtTolerance"
		Me.txtTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtTolerance, True)
		Me.txtTolerance.Size = New System.Drawing.Size(69, 23)
		Me.txtTolerance.TabIndex = 5
		Me.ToolTip1.SetToolTip(Me.txtTolerance, "This specifies the allowable error in the solution technique (see RIV1 manual)")
		'
		'txtBeta
		'
		Me.txtBeta.AcceptsReturn = True
		Me.txtBeta.BackColor = System.Drawing.SystemColors.Window
		Me.txtBeta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBeta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtBeta, resources.GetString("txtBeta.HelpString"))
		Me.txtBeta.Location = New System.Drawing.Point(518, 3)
		Me.txtBeta.MaxLength = 0
		Me.txtBeta.Name = "txtBeta"
		Me.txtBeta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtBeta, True)
		Me.txtBeta.Size = New System.Drawing.Size(69, 23)
		Me.txtBeta.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me.txtBeta, "Factor corrects for one-dimensional velocity averaging (see RIV1 manual)")
		'
		'txtMileAtBottom
		'
		Me.txtMileAtBottom.AcceptsReturn = True
		Me.txtMileAtBottom.BackColor = System.Drawing.SystemColors.Window
		Me.txtMileAtBottom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMileAtBottom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtMileAtBottom, "River mile at most downstream cross section in network.")
		Me.txtMileAtBottom.Location = New System.Drawing.Point(518, 32)
		Me.txtMileAtBottom.MaxLength = 0
		Me.txtMileAtBottom.Name = "txtMileAtBottom"
		Me.txtMileAtBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtMileAtBottom, True)
		Me.txtMileAtBottom.Size = New System.Drawing.Size(69, 23)
		Me.txtMileAtBottom.TabIndex = 7
		Me.ToolTip1.SetToolTip(Me.txtMileAtBottom, "River mile at most downstream cross section in network")
		'
		'txtSeedYear
		'
		Me.txtSeedYear.AcceptsReturn = True
		Me.txtSeedYear.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.txtSeedYear.BackColor = System.Drawing.SystemColors.Window
		Me.txtSeedYear.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSeedYear.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtSeedYear, "Year used for computing julian dates (must be less than the simulation start date" &
        "-time).")
		Me.txtSeedYear.Location = New System.Drawing.Point(223, 61)
		Me.txtSeedYear.MaxLength = 0
		Me.txtSeedYear.Name = "txtSeedYear"
		Me.txtSeedYear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtSeedYear, True)
		Me.txtSeedYear.Size = New System.Drawing.Size(69, 23)
		Me.txtSeedYear.TabIndex = 9
		Me.ToolTip1.SetToolTip(Me.txtSeedYear, "Year used for computing julian dates")
		'
		'txtSimPeriod
		'
		Me.txtSimPeriod.AcceptsReturn = True
		Me.txtSimPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSimPeriod.BackColor = System.Drawing.SystemColors.Window
		Me.TableLayoutPanel11.SetColumnSpan(Me.txtSimPeriod, 3)
		Me.txtSimPeriod.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSimPeriod.Enabled = False
		Me.txtSimPeriod.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtSimPeriod, "Starting and ending date-times (read-only).")
		Me.txtSimPeriod.Location = New System.Drawing.Point(227, 210)
		Me.txtSimPeriod.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
		Me.txtSimPeriod.MaxLength = 0
		Me.txtSimPeriod.Name = "txtSimPeriod"
		Me.txtSimPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtSimPeriod, True)
		Me.txtSimPeriod.Size = New System.Drawing.Size(357, 23)
		Me.txtSimPeriod.TabIndex = 20
		Me.txtSimPeriod.TabStop = False
		Me.txtSimPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ToolTip1.SetToolTip(Me.txtSimPeriod, "Starting and ending date-times (read-only)")
		'
		'txtUSBcfH
		'
		Me.txtUSBcfH.AcceptsReturn = True
		Me.txtUSBcfH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtUSBcfH.BackColor = System.Drawing.SystemColors.Window
		Me.TableLayoutPanel12.SetColumnSpan(Me.txtUSBcfH, 3)
		Me.txtUSBcfH.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUSBcfH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtUSBcfH, "This is the specified boundary condition file. This file contains a time series o" &
        "f flows or stages. It is only needed at the upstream boundary of all branches.")
		Me.txtUSBcfH.Location = New System.Drawing.Point(178, 32)
		Me.txtUSBcfH.MaxLength = 0
		Me.txtUSBcfH.Name = "txtUSBcfH"
		Me.txtUSBcfH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtUSBcfH, True)
		Me.txtUSBcfH.Size = New System.Drawing.Size(356, 23)
		Me.txtUSBcfH.TabIndex = 5
		Me.ToolTip1.SetToolTip(Me.txtUSBcfH, "Name of file containing time series of upstream flows/stages and water quality pa" &
        "rameters")
		'
		'txtUSValue
		'
		Me.txtUSValue.AcceptsReturn = True
		Me.txtUSValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtUSValue.BackColor = System.Drawing.SystemColors.Window
		Me.TableLayoutPanel12.SetColumnSpan(Me.txtUSValue, 2)
		Me.txtUSValue.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUSValue.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtUSValue, resources.GetString("txtUSValue.HelpString"))
		Me.txtUSValue.Location = New System.Drawing.Point(482, 3)
		Me.txtUSValue.MaxLength = 0
		Me.txtUSValue.Name = "txtUSValue"
		Me.txtUSValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtUSValue, True)
		Me.txtUSValue.Size = New System.Drawing.Size(98, 23)
		Me.txtUSValue.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me.txtUSValue, "Upstream constant value (cfs or ft msl, depending on boundary type)")
		'
		'cboUSType
		'
		Me.cboUSType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboUSType.BackColor = System.Drawing.SystemColors.Window
		Me.cboUSType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUSType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.cboUSType, resources.GetString("cboUSType.HelpString"))
		Me.cboUSType.Items.AddRange(New Object() {"Flow", "Stage"})
		Me.cboUSType.Location = New System.Drawing.Point(178, 3)
		Me.cboUSType.Name = "cboUSType"
		Me.cboUSType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.cboUSType, True)
		Me.cboUSType.Size = New System.Drawing.Size(203, 23)
		Me.cboUSType.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.cboUSType, "Upstream boundary type")
		'
		'cboDSBranch
		'
		Me.cboDSBranch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboDSBranch.BackColor = System.Drawing.SystemColors.Window
		Me.TableLayoutPanel13.SetColumnSpan(Me.cboDSBranch, 4)
		Me.cboDSBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDSBranch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.cboDSBranch, "This is a list of all branches in the system.  Specify which branch receives outf" &
        "low from this branch or ""None: this is downstream-most branch in system"" if that" &
        " is the case.")
		Me.cboDSBranch.Location = New System.Drawing.Point(178, 3)
		Me.cboDSBranch.MaxDropDownItems = 20
		Me.cboDSBranch.Name = "cboDSBranch"
		Me.cboDSBranch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.cboDSBranch, True)
		Me.cboDSBranch.Size = New System.Drawing.Size(402, 23)
		Me.cboDSBranch.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.cboDSBranch, "Select which branch is at the downstream end of this branch")
		'
		'txtDSAngle
		'
		Me.txtDSAngle.AcceptsReturn = True
		Me.txtDSAngle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtDSAngle.BackColor = System.Drawing.SystemColors.Window
		Me.TableLayoutPanel13.SetColumnSpan(Me.txtDSAngle, 2)
		Me.txtDSAngle.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDSAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtDSAngle, "This is the deflection angle at which the current branch enters the downstream br" &
        "anch, in degrees. Enter 0 if they are colinear, 90 if perpendicular.")
		Me.txtDSAngle.Location = New System.Drawing.Point(482, 32)
		Me.txtDSAngle.MaxLength = 0
		Me.txtDSAngle.Name = "txtDSAngle"
		Me.txtDSAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtDSAngle, True)
		Me.txtDSAngle.Size = New System.Drawing.Size(98, 23)
		Me.txtDSAngle.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me.txtDSAngle, "Deflection angle at downstream end of this branch (if downstream branch number <>" &
        " 0)")
		'
		'cboDSType
		'
		Me.cboDSType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboDSType.BackColor = System.Drawing.SystemColors.Window
		Me.cboDSType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDSType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.cboDSType, resources.GetString("cboDSType.HelpString"))
		Me.cboDSType.Items.AddRange(New Object() {"Flow", "Depth", "Rating Curve", "Rating Table"})
		Me.cboDSType.Location = New System.Drawing.Point(178, 61)
		Me.cboDSType.Name = "cboDSType"
		Me.cboDSType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.cboDSType, True)
		Me.cboDSType.Size = New System.Drawing.Size(187, 23)
		Me.cboDSType.TabIndex = 9
		Me.ToolTip1.SetToolTip(Me.cboDSType, "Downstream boundary type")
		'
		'txtDSValue
		'
		Me.txtDSValue.AcceptsReturn = True
		Me.txtDSValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtDSValue.BackColor = System.Drawing.SystemColors.Window
		Me.TableLayoutPanel13.SetColumnSpan(Me.txtDSValue, 2)
		Me.txtDSValue.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDSValue.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtDSValue, resources.GetString("txtDSValue.HelpString"))
		Me.txtDSValue.Location = New System.Drawing.Point(482, 61)
		Me.txtDSValue.MaxLength = 0
		Me.txtDSValue.Name = "txtDSValue"
		Me.txtDSValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtDSValue, True)
		Me.txtDSValue.Size = New System.Drawing.Size(98, 23)
		Me.txtDSValue.TabIndex = 8
		Me.ToolTip1.SetToolTip(Me.txtDSValue, "Downstream constant value (cfs or ft msl, depending on boundary type)")
		'
		'txtDSBcfH
		'
		Me.txtDSBcfH.AcceptsReturn = True
		Me.txtDSBcfH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtDSBcfH.BackColor = System.Drawing.SystemColors.Window
		Me.TableLayoutPanel13.SetColumnSpan(Me.txtDSBcfH, 3)
		Me.txtDSBcfH.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDSBcfH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtDSBcfH, "This is the specified boundary condition file.  This file contains a time series " &
        "of flows or depths, or rating table or rating curve values.")
		Me.txtDSBcfH.Location = New System.Drawing.Point(178, 90)
		Me.txtDSBcfH.MaxLength = 0
		Me.txtDSBcfH.Name = "txtDSBcfH"
		Me.txtDSBcfH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtDSBcfH, True)
		Me.txtDSBcfH.Size = New System.Drawing.Size(356, 23)
		Me.txtDSBcfH.TabIndex = 11
		Me.ToolTip1.SetToolTip(Me.txtDSBcfH, "Name of file containing time series of downstream flows/stages and water quality " &
        "parameters")
		'
		'cboXSectName
		'
		Me.cboXSectName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboXSectName.BackColor = System.Drawing.SystemColors.Window
		Me.cboXSectName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboXSectName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.cboXSectName, resources.GetString("cboXSectName.HelpString"))
		Me.cboXSectName.Location = New System.Drawing.Point(178, 32)
		Me.cboXSectName.MaxDropDownItems = 20
		Me.cboXSectName.Name = "cboXSectName"
		Me.cboXSectName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.cboXSectName, True)
		Me.cboXSectName.Size = New System.Drawing.Size(187, 23)
		Me.cboXSectName.TabIndex = 4
		Me.ToolTip1.SetToolTip(Me.cboXSectName, "Select which cross section this connects to")
		'
		'cboBranchH
		'
		Me.cboBranchH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboBranchH.BackColor = System.Drawing.SystemColors.Window
		Me.cboBranchH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboBranchH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.cboBranchH, resources.GetString("cboBranchH.HelpString"))
		Me.cboBranchH.Location = New System.Drawing.Point(56, 5)
		Me.cboBranchH.MaxDropDownItems = 20
		Me.cboBranchH.Name = "cboBranchH"
		Me.cboBranchH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.cboBranchH, True)
		Me.cboBranchH.Size = New System.Drawing.Size(223, 23)
		Me.cboBranchH.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.cboBranchH, "Select which branch you want to edit")
		'
		'btnAddBranch
		'
		Me.btnAddBranch.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnAddBranch.BackColor = System.Drawing.Color.Transparent
		Me.btnAddBranch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.btnAddBranch, resources.GetString("btnAddBranch.HelpString"))
		Me.btnAddBranch.Location = New System.Drawing.Point(357, 3)
		Me.btnAddBranch.Name = "btnAddBranch"
		Me.btnAddBranch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.btnAddBranch, True)
		Me.btnAddBranch.Size = New System.Drawing.Size(75, 27)
		Me.btnAddBranch.TabIndex = 3
		Me.btnAddBranch.Text = "&Add..."
		Me.ToolTip1.SetToolTip(Me.btnAddBranch, "Add another branch")
		Me.btnAddBranch.UseVisualStyleBackColor = True
		Me.btnAddBranch.Visible = False
		'
		'btnDeleteBranch
		'
		Me.btnDeleteBranch.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnDeleteBranch.BackColor = System.Drawing.Color.Transparent
		Me.btnDeleteBranch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.btnDeleteBranch, resources.GetString("btnDeleteBranch.HelpString"))
		Me.btnDeleteBranch.Location = New System.Drawing.Point(438, 3)
		Me.btnDeleteBranch.Name = "btnDeleteBranch"
		Me.btnDeleteBranch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.btnDeleteBranch, True)
		Me.btnDeleteBranch.Size = New System.Drawing.Size(75, 27)
		Me.btnDeleteBranch.TabIndex = 4
		Me.btnDeleteBranch.Text = "&Delete"
		Me.ToolTip1.SetToolTip(Me.btnDeleteBranch, "Delete this branch")
		Me.btnDeleteBranch.UseVisualStyleBackColor = True
		Me.btnDeleteBranch.Visible = False
		'
		'btnRenameBranch
		'
		Me.btnRenameBranch.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnRenameBranch.BackColor = System.Drawing.Color.Transparent
		Me.btnRenameBranch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.btnRenameBranch, "Click this button to rename the currently selected branch.  You will be prompted " &
        "to enter the desired name for the branch. ")
		Me.btnRenameBranch.Location = New System.Drawing.Point(519, 3)
		Me.btnRenameBranch.Name = "btnRenameBranch"
		Me.btnRenameBranch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.btnRenameBranch, True)
		Me.btnRenameBranch.Size = New System.Drawing.Size(75, 27)
		Me.btnRenameBranch.TabIndex = 5
		Me.btnRenameBranch.Text = "&Rename"
		Me.ToolTip1.SetToolTip(Me.btnRenameBranch, "Rename selected branch")
		Me.btnRenameBranch.UseVisualStyleBackColor = True
		Me.btnRenameBranch.Visible = False
		'
		'btnXsg
		'
		Me.btnXsg.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnXsg.AutoSize = True
		Me.HelpProvider1.SetHelpString(Me.btnXsg, "Click this button to edit the specified Cross Section Library file. This file con" &
        "tains stations and elevations for cross sections which may be referenced from th" &
        "e Hydrodynamic input file.")
		Me.btnXsg.Image = CType(resources.GetObject("btnXsg.Image"), System.Drawing.Image)
		Me.btnXsg.Location = New System.Drawing.Point(556, 63)
		Me.btnXsg.Name = "btnXsg"
		Me.HelpProvider1.SetShowHelp(Me.btnXsg, True)
		Me.btnXsg.Size = New System.Drawing.Size(26, 24)
		Me.btnXsg.SplitMenu = Nothing
		Me.btnXsg.SplitMenuStrip = Nothing
		Me.btnXsg.TabIndex = 8
		Me.ToolTip1.SetToolTip(Me.btnXsg, "Edit file specified to the left (select the desired file on the Project form)")
		Me.btnXsg.UseVisualStyleBackColor = True
		'
		'btnWit
		'
		Me.btnWit.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnWit.AutoSize = True
		Me.HelpProvider1.SetHelpString(Me.btnWit, "Click this button to edit the specified Withdrawal file. Withdrawals occur, for e" &
        "xample, at water treatment plants.")
		Me.btnWit.Image = CType(resources.GetObject("btnWit.Image"), System.Drawing.Image)
		Me.btnWit.Location = New System.Drawing.Point(556, 33)
		Me.btnWit.Name = "btnWit"
		Me.HelpProvider1.SetShowHelp(Me.btnWit, True)
		Me.btnWit.Size = New System.Drawing.Size(26, 24)
		Me.btnWit.SplitMenu = Nothing
		Me.btnWit.SplitMenuStrip = Nothing
		Me.btnWit.TabIndex = 5
		Me.ToolTip1.SetToolTip(Me.btnWit, "Edit file specified to the left (select the desired file on the Project form)")
		Me.btnWit.UseVisualStyleBackColor = True
		'
		'btnLatH
		'
		Me.btnLatH.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnLatH.AutoSize = True
		Me.HelpProvider1.SetHelpString(Me.btnLatH, resources.GetString("btnLatH.HelpString"))
		Me.btnLatH.Image = CType(resources.GetObject("btnLatH.Image"), System.Drawing.Image)
		Me.btnLatH.Location = New System.Drawing.Point(556, 3)
		Me.btnLatH.Name = "btnLatH"
		Me.HelpProvider1.SetShowHelp(Me.btnLatH, True)
		Me.btnLatH.Size = New System.Drawing.Size(26, 24)
		Me.btnLatH.SplitMenu = Nothing
		Me.btnLatH.SplitMenuStrip = Nothing
		Me.btnLatH.TabIndex = 2
		Me.ToolTip1.SetToolTip(Me.btnLatH, "Edit file specified to the left (select the desired file on the Project form)")
		Me.btnLatH.UseVisualStyleBackColor = True
		'
		'btnUSBcfH
		'
		Me.btnUSBcfH.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.btnUSBcfH.AutoSize = True
		Me.btnUSBcfH.CausesValidation = False
		Me.btnUSBcfH.ContextMenuStrip = Me.mnuOpen
		Me.HelpProvider1.SetHelpString(Me.btnUSBcfH, "Click this button to edit, specify, or create a new BCF file.")
		Me.btnUSBcfH.Image = CType(resources.GetObject("btnUSBcfH.Image"), System.Drawing.Image)
		Me.btnUSBcfH.Location = New System.Drawing.Point(540, 32)
		Me.btnUSBcfH.Name = "btnUSBcfH"
		Me.HelpProvider1.SetShowHelp(Me.btnUSBcfH, True)
		Me.btnUSBcfH.Size = New System.Drawing.Size(40, 22)
		Me.btnUSBcfH.SplitMenu = Nothing
		Me.btnUSBcfH.SplitMenuStrip = Me.mnuOpen
		Me.btnUSBcfH.TabIndex = 6
		Me.ToolTip1.SetToolTip(Me.btnUSBcfH, "Edit file (or click down arrow for other options)")
		Me.btnUSBcfH.UseVisualStyleBackColor = True
		'
		'mnuOpen
		'
		Me.mnuOpen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenEdit, Me.mnuOpenSelect, Me.mnuOpenCreate, Me.mnuOpenBuild, Me.mnuOpenRemove})
		Me.mnuOpen.Name = "ContextMenuDiagram"
		Me.mnuOpen.Size = New System.Drawing.Size(203, 114)
		'
		'mnuOpenEdit
		'
		Me.mnuOpenEdit.Image = CType(resources.GetObject("mnuOpenEdit.Image"), System.Drawing.Image)
		Me.mnuOpenEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnuOpenEdit.Name = "mnuOpenEdit"
		Me.mnuOpenEdit.Size = New System.Drawing.Size(202, 22)
		Me.mnuOpenEdit.Text = "Edit Specified File..."
		'
		'mnuOpenSelect
		'
		Me.mnuOpenSelect.Image = CType(resources.GetObject("mnuOpenSelect.Image"), System.Drawing.Image)
		Me.mnuOpenSelect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnuOpenSelect.Name = "mnuOpenSelect"
		Me.mnuOpenSelect.Size = New System.Drawing.Size(202, 22)
		Me.mnuOpenSelect.Text = "Select Existing File..."
		'
		'mnuOpenCreate
		'
		Me.mnuOpenCreate.Image = CType(resources.GetObject("mnuOpenCreate.Image"), System.Drawing.Image)
		Me.mnuOpenCreate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnuOpenCreate.Name = "mnuOpenCreate"
		Me.mnuOpenCreate.Size = New System.Drawing.Size(202, 22)
		Me.mnuOpenCreate.Text = "Create New Empty File..."
		'
		'mnuOpenBuild
		'
		Me.mnuOpenBuild.Image = Global.My.Resources.Resources.AddToFavoritesHS
		Me.mnuOpenBuild.Name = "mnuOpenBuild"
		Me.mnuOpenBuild.Size = New System.Drawing.Size(202, 22)
		Me.mnuOpenBuild.Text = "Build New File..."
		'
		'mnuOpenRemove
		'
		Me.mnuOpenRemove.Image = Global.My.Resources.Resources.DeleteFolderHS
		Me.mnuOpenRemove.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnuOpenRemove.Name = "mnuOpenRemove"
		Me.mnuOpenRemove.Size = New System.Drawing.Size(202, 22)
		Me.mnuOpenRemove.Text = "Remove File"
		'
		'btnDSBcfH
		'
		Me.btnDSBcfH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnDSBcfH.AutoSize = True
		Me.btnDSBcfH.CausesValidation = False
		Me.btnDSBcfH.ContextMenuStrip = Me.mnuOpen
		Me.HelpProvider1.SetHelpString(Me.btnDSBcfH, "Click this button to edit, specify, or create a new BCF file.")
		Me.btnDSBcfH.Image = CType(resources.GetObject("btnDSBcfH.Image"), System.Drawing.Image)
		Me.btnDSBcfH.Location = New System.Drawing.Point(540, 90)
		Me.btnDSBcfH.Name = "btnDSBcfH"
		Me.HelpProvider1.SetShowHelp(Me.btnDSBcfH, True)
		Me.btnDSBcfH.Size = New System.Drawing.Size(40, 22)
		Me.btnDSBcfH.SplitMenu = Nothing
		Me.btnDSBcfH.SplitMenuStrip = Me.mnuOpen
		Me.btnDSBcfH.TabIndex = 12
		Me.ToolTip1.SetToolTip(Me.btnDSBcfH, "Edit file (or click down arrow for other options)")
		Me.btnDSBcfH.UseVisualStyleBackColor = True
		'
		'cboCategory
		'
		Me.cboCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboCategory.BackColor = System.Drawing.SystemColors.Window
		Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCategory.ForeColor = System.Drawing.Color.Blue
		Me.HelpProvider1.SetHelpString(Me.cboCategory, "Use this list to select which category to display")
		Me.cboCategory.Location = New System.Drawing.Point(67, 5)
		Me.cboCategory.Name = "cboCategory"
		Me.cboCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.cboCategory, True)
		Me.cboCategory.Size = New System.Drawing.Size(438, 23)
		Me.cboCategory.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.cboCategory, "Select which category you wish to display")
		'
		'btnGraph
		'
		Me.btnGraph.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnGraph.BackColor = System.Drawing.Color.Transparent
		Me.btnGraph.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.btnGraph, "Click this button to open a graph window and plot data from the selected columns.")
		Me.btnGraph.Location = New System.Drawing.Point(511, 3)
		Me.btnGraph.Name = "btnGraph"
		Me.btnGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.btnGraph, True)
		Me.btnGraph.Size = New System.Drawing.Size(75, 27)
		Me.btnGraph.TabIndex = 2
		Me.btnGraph.Text = "&Graph..."
		Me.ToolTip1.SetToolTip(Me.btnGraph, "Graph selected columns")
		Me.btnGraph.UseVisualStyleBackColor = True
		'
		'lstPrint
		'
		Me.lstPrint.CheckOnClick = True
		Me.lstPrint.ContextMenuStrip = Me.ContextMenuCopyPaste
		Me.lstPrint.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstPrint.FormattingEnabled = True
		Me.lstPrint.IntegralHeight = False
		Me.lstPrint.Location = New System.Drawing.Point(3, 3)
		Me.lstPrint.Name = "lstPrint"
		Me.lstPrint.Size = New System.Drawing.Size(485, 273)
		Me.lstPrint.TabIndex = 0
		Me.ToolTip1.SetToolTip(Me.lstPrint, "Check cross section if you want output saved (right-click to copy/paste)")
		'
		'ContextMenuCopyPaste
		'
		Me.ContextMenuCopyPaste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
		Me.ContextMenuCopyPaste.Name = "ContextMenuCopyPaste"
		Me.ContextMenuCopyPaste.Size = New System.Drawing.Size(103, 48)
		'
		'CopyToolStripMenuItem
		'
		Me.CopyToolStripMenuItem.Image = Global.My.Resources.Resources.CopyHS
		Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
		Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
		Me.CopyToolStripMenuItem.Text = "&Copy"
		Me.CopyToolStripMenuItem.ToolTipText = "Copy check box states to clipboard"
		'
		'PasteToolStripMenuItem
		'
		Me.PasteToolStripMenuItem.Image = Global.My.Resources.Resources.PasteHS
		Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
		Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
		Me.PasteToolStripMenuItem.Text = "&Paste"
		Me.PasteToolStripMenuItem.ToolTipText = "Paste check box states from clipboard (must have been copied from similar checkli" &
    "st)"
		'
		'ImageListMenu
		'
		Me.ImageListMenu.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.ImageListMenu.ImageStream = CType(resources.GetObject("ImageListMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageListMenu.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ImageListMenu.Images.SetKeyName(0, "Open")
		Me.ImageListMenu.Images.SetKeyName(1, "OpenPlus")
		Me.ImageListMenu.Images.SetKeyName(2, "NewPlus")
		Me.ImageListMenu.Images.SetKeyName(3, "OpenMinus")
		Me.ImageListMenu.Images.SetKeyName(4, "New")
		Me.ImageListMenu.Images.SetKeyName(5, "Edit")
		'
		'ilToolbar
		'
		Me.ilToolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.ilToolbar.ImageStream = CType(resources.GetObject("ilToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilToolbar.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ilToolbar.Images.SetKeyName(0, "New")
		Me.ilToolbar.Images.SetKeyName(1, "Riv1H")
		Me.ilToolbar.Images.SetKeyName(2, "Riv1Q")
		Me.ilToolbar.Images.SetKeyName(3, "Open")
		Me.ilToolbar.Images.SetKeyName(4, "Save")
		Me.ilToolbar.Images.SetKeyName(5, "Print")
		Me.ilToolbar.Images.SetKeyName(6, "Cut")
		Me.ilToolbar.Images.SetKeyName(7, "Copy")
		Me.ilToolbar.Images.SetKeyName(8, "Paste")
		Me.ilToolbar.Images.SetKeyName(9, "Help")
		Me.ilToolbar.Images.SetKeyName(10, "Details")
		Me.ilToolbar.Images.SetKeyName(11, "List")
		Me.ilToolbar.Images.SetKeyName(12, "LgIcons")
		Me.ilToolbar.Images.SetKeyName(13, "SmIcons")
		Me.ilToolbar.Images.SetKeyName(14, "Close")
		Me.ilToolbar.Images.SetKeyName(15, "WhatsThis")
		'
		'SSTabMainH
		'
		Me.SSTabMainH.Controls.Add(Me._SSTabMainH_TabPage0)
		Me.SSTabMainH.Controls.Add(Me._SSTabMainH_TabPage1)
		Me.SSTabMainH.Controls.Add(Me._SSTabMainH_TabPage2)
		Me.SSTabMainH.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SSTabMainH.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
		Me.SSTabMainH.ForeColor = System.Drawing.Color.Blue
		Me.HelpProvider1.SetHelpString(Me.SSTabMainH, "Click on these tabs to specify General, Run Parameters, and Branch information fo" &
        "r the Hydrodynamic model.")
		Me.SSTabMainH.HotTrack = True
		Me.SSTabMainH.ImageList = Me.ilTab
		Me.SSTabMainH.ItemSize = New System.Drawing.Size(42, 40)
		Me.SSTabMainH.Location = New System.Drawing.Point(0, 49)
		Me.SSTabMainH.Name = "SSTabMainH"
		Me.SSTabMainH.SelectedIndex = 0
		Me.HelpProvider1.SetShowHelp(Me.SSTabMainH, True)
		Me.SSTabMainH.Size = New System.Drawing.Size(605, 394)
		Me.SSTabMainH.TabIndex = 2
		'
		'_SSTabMainH_TabPage0
		'
		Me._SSTabMainH_TabPage0.Controls.Add(Me.TableLayoutPanel5)
		Me._SSTabMainH_TabPage0.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
		Me._SSTabMainH_TabPage0.ImageIndex = 0
		Me._SSTabMainH_TabPage0.Location = New System.Drawing.Point(4, 44)
		Me._SSTabMainH_TabPage0.Name = "_SSTabMainH_TabPage0"
		Me._SSTabMainH_TabPage0.Size = New System.Drawing.Size(597, 346)
		Me._SSTabMainH_TabPage0.TabIndex = 0
		Me._SSTabMainH_TabPage0.Text = " General"
		Me._SSTabMainH_TabPage0.UseVisualStyleBackColor = True
		'
		'TableLayoutPanel5
		'
		Me.TableLayoutPanel5.ColumnCount = 1
		Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel5.Controls.Add(Me.Panel1, 0, 0)
		Me.TableLayoutPanel5.Controls.Add(Me.FrameAuxFileH, 0, 2)
		Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel3, 0, 1)
		Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
		Me.TableLayoutPanel5.RowCount = 3
		Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
		Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 42.10526!))
		Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 57.89474!))
		Me.TableLayoutPanel5.Size = New System.Drawing.Size(597, 346)
		Me.TableLayoutPanel5.TabIndex = 0
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.TableLayoutPanel7)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.Location = New System.Drawing.Point(3, 3)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(591, 73)
		Me.Panel1.TabIndex = 0
		'
		'TableLayoutPanel7
		'
		Me.TableLayoutPanel7.ColumnCount = 2
		Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel7.Controls.Add(Me.txtDescriptionH, 1, 0)
		Me.TableLayoutPanel7.Controls.Add(Me.lblDescriptionH, 0, 0)
		Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
		Me.TableLayoutPanel7.RowCount = 1
		Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel7.Size = New System.Drawing.Size(591, 73)
		Me.TableLayoutPanel7.TabIndex = 0
		'
		'lblDescriptionH
		'
		Me.lblDescriptionH.AutoSize = True
		Me.lblDescriptionH.BackColor = System.Drawing.Color.Transparent
		Me.lblDescriptionH.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescriptionH.Location = New System.Drawing.Point(3, 0)
		Me.lblDescriptionH.Name = "lblDescriptionH"
		Me.lblDescriptionH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDescriptionH.Size = New System.Drawing.Size(70, 15)
		Me.lblDescriptionH.TabIndex = 0
		Me.lblDescriptionH.Text = "&Description:"
		'
		'FrameAuxFileH
		'
		Me.FrameAuxFileH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FrameAuxFileH.AutoSize = True
		Me.FrameAuxFileH.BackColor = System.Drawing.Color.Transparent
		Me.FrameAuxFileH.Controls.Add(Me.TableLayoutPanel9)
		Me.FrameAuxFileH.ForeColor = System.Drawing.SystemColors.Highlight
		Me.FrameAuxFileH.Location = New System.Drawing.Point(3, 199)
		Me.FrameAuxFileH.Name = "FrameAuxFileH"
		Me.FrameAuxFileH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameAuxFileH.Size = New System.Drawing.Size(591, 139)
		Me.FrameAuxFileH.TabIndex = 2
		Me.FrameAuxFileH.TabStop = False
		Me.FrameAuxFileH.Text = "Auxiliary Files"
		'
		'TableLayoutPanel9
		'
		Me.TableLayoutPanel9.AutoSize = True
		Me.TableLayoutPanel9.ColumnCount = 3
		Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel9.Controls.Add(Me.btnXsg, 2, 2)
		Me.TableLayoutPanel9.Controls.Add(Me.lnkXSG, 0, 2)
		Me.TableLayoutPanel9.Controls.Add(Me.btnWit, 2, 1)
		Me.TableLayoutPanel9.Controls.Add(Me.lnkLatH, 0, 0)
		Me.TableLayoutPanel9.Controls.Add(Me.btnLatH, 2, 0)
		Me.TableLayoutPanel9.Controls.Add(Me.lnkWit, 0, 1)
		Me.TableLayoutPanel9.Controls.Add(Me.txtXSG, 1, 2)
		Me.TableLayoutPanel9.Controls.Add(Me.txtWit, 1, 1)
		Me.TableLayoutPanel9.Controls.Add(Me.txtLatH, 1, 0)
		Me.TableLayoutPanel9.Controls.Add(Me._Label_3, 0, 3)
		Me.TableLayoutPanel9.Controls.Add(Me._Label_11, 1, 3)
		Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
		Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 19)
		Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
		Me.TableLayoutPanel9.RowCount = 4
		Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel9.Size = New System.Drawing.Size(585, 117)
		Me.TableLayoutPanel9.TabIndex = 0
		'
		'lnkXSG
		'
		Me.lnkXSG.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lnkXSG.AutoSize = True
		Me.HelpProvider1.SetHelpString(Me.lnkXSG, resources.GetString("lnkXSG.HelpString"))
		Me.lnkXSG.Location = New System.Drawing.Point(3, 67)
		Me.lnkXSG.Name = "lnkXSG"
		Me.HelpProvider1.SetShowHelp(Me.lnkXSG, True)
		Me.lnkXSG.Size = New System.Drawing.Size(118, 15)
		Me.lnkXSG.TabIndex = 6
		Me.lnkXSG.TabStop = True
		Me.lnkXSG.Text = "&Cross Sections (.xsg):"
		'
		'lnkLatH
		'
		Me.lnkLatH.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lnkLatH.AutoSize = True
		Me.HelpProvider1.SetHelpString(Me.lnkLatH, resources.GetString("lnkLatH.HelpString"))
		Me.lnkLatH.Location = New System.Drawing.Point(3, 7)
		Me.lnkLatH.Name = "lnkLatH"
		Me.HelpProvider1.SetShowHelp(Me.lnkLatH, True)
		Me.lnkLatH.Size = New System.Drawing.Size(113, 15)
		Me.lnkLatH.TabIndex = 0
		Me.lnkLatH.TabStop = True
		Me.lnkLatH.Text = "&Lateral Inflows (.lat):"
		'
		'lnkWit
		'
		Me.lnkWit.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lnkWit.AutoSize = True
		Me.HelpProvider1.SetHelpString(Me.lnkWit, "This file contains time series data for water withdrawal flow rates such as those " &
        "associated with water supply sources.  You must specify the desired Withdrawal f" &
        "ile in the Project form.")
		Me.lnkWit.Location = New System.Drawing.Point(3, 37)
		Me.lnkWit.Name = "lnkWit"
		Me.HelpProvider1.SetShowHelp(Me.lnkWit, True)
		Me.lnkWit.Size = New System.Drawing.Size(105, 15)
		Me.lnkWit.TabIndex = 3
		Me.lnkWit.TabStop = True
		Me.lnkWit.Text = "&Withdrawals (.wit):"
		'
		'_Label_3
		'
		Me._Label_3.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me._Label_3.AutoSize = True
		Me._Label_3.BackColor = System.Drawing.Color.Transparent
		Me._Label_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label_3.Location = New System.Drawing.Point(3, 96)
		Me._Label_3.Name = "_Label_3"
		Me._Label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label_3.Size = New System.Drawing.Size(127, 15)
		Me._Label_3.TabIndex = 9
		Me._Label_3.Text = "Boundary Cond. (.bcf):"
		'
		'_Label_11
		'
		Me._Label_11.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me._Label_11.AutoSize = True
		Me._Label_11.BackColor = System.Drawing.Color.Transparent
		Me._Label_11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
		Me._Label_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label_11.Location = New System.Drawing.Point(136, 93)
		Me._Label_11.Margin = New System.Windows.Forms.Padding(3)
		Me._Label_11.Name = "_Label_11"
		Me._Label_11.Padding = New System.Windows.Forms.Padding(0, 3, 3, 3)
		Me._Label_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label_11.Size = New System.Drawing.Size(156, 21)
		Me._Label_11.TabIndex = 10
		Me._Label_11.Text = "Specify on Branch Info tab..."
		'
		'TableLayoutPanel3
		'
		Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel3.ColumnCount = 2
		Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel3.Controls.Add(Me.FrameSimDateH, 0, 0)
		Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 82)
		Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
		Me.TableLayoutPanel3.RowCount = 1
		Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel3.Size = New System.Drawing.Size(591, 106)
		Me.TableLayoutPanel3.TabIndex = 1
		'
		'FrameSimDateH
		'
		Me.FrameSimDateH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FrameSimDateH.AutoSize = True
		Me.FrameSimDateH.BackColor = System.Drawing.Color.Transparent
		Me.FrameSimDateH.Controls.Add(Me.TableLayoutPanel8)
		Me.FrameSimDateH.ForeColor = System.Drawing.SystemColors.Highlight
		Me.FrameSimDateH.Location = New System.Drawing.Point(3, 13)
		Me.FrameSimDateH.Name = "FrameSimDateH"
		Me.FrameSimDateH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameSimDateH.Size = New System.Drawing.Size(289, 80)
		Me.FrameSimDateH.TabIndex = 0
		Me.FrameSimDateH.TabStop = False
		Me.FrameSimDateH.Text = "Hydrodynamic Simulation"
		'
		'TableLayoutPanel8
		'
		Me.TableLayoutPanel8.AutoSize = True
		Me.TableLayoutPanel8.ColumnCount = 2
		Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel8.Controls.Add(Me.dtEndDateH, 1, 1)
		Me.TableLayoutPanel8.Controls.Add(Me._Label_23, 0, 0)
		Me.TableLayoutPanel8.Controls.Add(Me.dtStartDateH, 1, 0)
		Me.TableLayoutPanel8.Controls.Add(Me._Label_1, 0, 1)
		Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
		Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 19)
		Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
		Me.TableLayoutPanel8.RowCount = 2
		Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel8.Size = New System.Drawing.Size(283, 58)
		Me.TableLayoutPanel8.TabIndex = 0
		'
		'dtEndDateH
		'
		Me.dtEndDateH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtEndDateH.CustomFormat = "MM/dd/yy HH:mm"
		Me.dtEndDateH.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.HelpProvider1.SetHelpString(Me.dtEndDateH, resources.GetString("dtEndDateH.HelpString"))
		Me.dtEndDateH.Location = New System.Drawing.Point(112, 32)
		Me.dtEndDateH.Name = "dtEndDateH"
		Me.HelpProvider1.SetShowHelp(Me.dtEndDateH, True)
		Me.dtEndDateH.Size = New System.Drawing.Size(168, 23)
		Me.dtEndDateH.TabIndex = 3
		'
		'_Label_23
		'
		Me._Label_23.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me._Label_23.AutoSize = True
		Me._Label_23.BackColor = System.Drawing.Color.Transparent
		Me._Label_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label_23.Location = New System.Drawing.Point(3, 7)
		Me._Label_23.Name = "_Label_23"
		Me._Label_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label_23.Size = New System.Drawing.Size(103, 15)
		Me._Label_23.TabIndex = 0
		Me._Label_23.Text = "&Start Date && Time:"
		'
		'dtStartDateH
		'
		Me.dtStartDateH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtStartDateH.CustomFormat = "MM/dd/yy HH:mm"
		Me.dtStartDateH.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.HelpProvider1.SetHelpString(Me.dtStartDateH, resources.GetString("dtStartDateH.HelpString"))
		Me.dtStartDateH.Location = New System.Drawing.Point(112, 3)
		Me.dtStartDateH.Name = "dtStartDateH"
		Me.HelpProvider1.SetShowHelp(Me.dtStartDateH, True)
		Me.dtStartDateH.Size = New System.Drawing.Size(168, 23)
		Me.dtStartDateH.TabIndex = 1
		'
		'_Label_1
		'
		Me._Label_1.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me._Label_1.AutoSize = True
		Me._Label_1.BackColor = System.Drawing.Color.Transparent
		Me._Label_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label_1.Location = New System.Drawing.Point(3, 36)
		Me._Label_1.Name = "_Label_1"
		Me._Label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label_1.Size = New System.Drawing.Size(99, 15)
		Me._Label_1.TabIndex = 2
		Me._Label_1.Text = "&End Date && Time:"
		'
		'_SSTabMainH_TabPage1
		'
		Me._SSTabMainH_TabPage1.Controls.Add(Me.TableLayoutPanel1)
		Me._SSTabMainH_TabPage1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
		Me._SSTabMainH_TabPage1.ImageIndex = 1
		Me._SSTabMainH_TabPage1.Location = New System.Drawing.Point(4, 44)
		Me._SSTabMainH_TabPage1.Name = "_SSTabMainH_TabPage1"
		Me._SSTabMainH_TabPage1.Size = New System.Drawing.Size(597, 346)
		Me._SSTabMainH_TabPage1.TabIndex = 1
		Me._SSTabMainH_TabPage1.Text = " Run Parameters"
		Me._SSTabMainH_TabPage1.UseVisualStyleBackColor = True
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.ColumnCount = 2
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.lblTimeSteps, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.lblResults, 1, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.FrameRunParameters, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.dgTimeSteps, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.dgResults, 1, 2)
		Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 3
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(597, 346)
		Me.TableLayoutPanel1.TabIndex = 0
		'
		'lblTimeSteps
		'
		Me.lblTimeSteps.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblTimeSteps.AutoSize = True
		Me.lblTimeSteps.BackColor = System.Drawing.Color.Transparent
		Me.lblTimeSteps.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblTimeSteps, resources.GetString("lblTimeSteps.HelpString"))
		Me.lblTimeSteps.Location = New System.Drawing.Point(3, 267)
		Me.lblTimeSteps.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
		Me.lblTimeSteps.Name = "lblTimeSteps"
		Me.lblTimeSteps.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblTimeSteps, True)
		Me.lblTimeSteps.Size = New System.Drawing.Size(150, 15)
		Me.lblTimeSteps.TabIndex = 1
		Me.lblTimeSteps.Text = "&Computational Time Steps:"
		'
		'lblResults
		'
		Me.lblResults.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblResults.AutoSize = True
		Me.lblResults.BackColor = System.Drawing.Color.Transparent
		Me.lblResults.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblResults, resources.GetString("lblResults.HelpString"))
		Me.lblResults.Location = New System.Drawing.Point(301, 267)
		Me.lblResults.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
		Me.lblResults.Name = "lblResults"
		Me.lblResults.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblResults, True)
		Me.lblResults.Size = New System.Drawing.Size(159, 15)
		Me.lblResults.TabIndex = 2
		Me.lblResults.Text = "Time Steps for &Saved Results:"
		'
		'FrameRunParameters
		'
		Me.FrameRunParameters.AutoSize = True
		Me.FrameRunParameters.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.FrameRunParameters.BackColor = System.Drawing.Color.Transparent
		Me.TableLayoutPanel1.SetColumnSpan(Me.FrameRunParameters, 2)
		Me.FrameRunParameters.Controls.Add(Me.TableLayoutPanel11)
		Me.FrameRunParameters.Dock = System.Windows.Forms.DockStyle.Top
		Me.FrameRunParameters.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.FrameRunParameters, "This shows the run parameters associated with this Hydrodynamic simulation. Pleas" &
        "e see DorteVan manual for a complete description of each item.")
		Me.FrameRunParameters.Location = New System.Drawing.Point(3, 3)
		Me.FrameRunParameters.Name = "FrameRunParameters"
		Me.FrameRunParameters.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameRunParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.FrameRunParameters, True)
		Me.FrameRunParameters.Size = New System.Drawing.Size(591, 255)
		Me.FrameRunParameters.TabIndex = 0
		Me.FrameRunParameters.TabStop = False
		Me.FrameRunParameters.Text = "Run Parameters"
		'
		'TableLayoutPanel11
		'
		Me.TableLayoutPanel11.AutoSize = True
		Me.TableLayoutPanel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel11.ColumnCount = 4
		Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel11.Controls.Add(Me.txtSimPeriod, 1, 5)
		Me.TableLayoutPanel11.Controls.Add(Me._Label_7, 0, 0)
		Me.TableLayoutPanel11.Controls.Add(Me.txtTolerance, 1, 1)
		Me.TableLayoutPanel11.Controls.Add(Me.txtTheta, 1, 0)
		Me.TableLayoutPanel11.Controls.Add(Me._Label_8, 0, 1)
		Me.TableLayoutPanel11.Controls.Add(Me._Label_2, 0, 5)
		Me.TableLayoutPanel11.Controls.Add(Me.Label4, 2, 0)
		Me.TableLayoutPanel11.Controls.Add(Me.txtBeta, 3, 0)
		Me.TableLayoutPanel11.Controls.Add(Me.Label5, 2, 1)
		Me.TableLayoutPanel11.Controls.Add(Me.txtMileAtBottom, 3, 1)
		Me.TableLayoutPanel11.Controls.Add(Me.Label3, 0, 4)
		Me.TableLayoutPanel11.Controls.Add(Me.cboTimeSlicing, 1, 4)
		Me.TableLayoutPanel11.Controls.Add(Me.Label6, 0, 2)
		Me.TableLayoutPanel11.Controls.Add(Me.txtSeedYear, 1, 2)
		Me.TableLayoutPanel11.Controls.Add(Me.Label2, 2, 3)
		Me.TableLayoutPanel11.Controls.Add(Me.txtSpinUp, 3, 3)
		Me.TableLayoutPanel11.Controls.Add(Me.txtAccelGravity, 3, 2)
		Me.TableLayoutPanel11.Controls.Add(Me.Label8, 2, 2)
		Me.TableLayoutPanel11.Controls.Add(Me.Label7, 0, 3)
		Me.TableLayoutPanel11.Controls.Add(Me.cboAutoTimeStep, 1, 3)
		Me.TableLayoutPanel11.Controls.Add(Me.grpTimeSlicing, 2, 4)
		Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Top
		Me.TableLayoutPanel11.Location = New System.Drawing.Point(0, 16)
		Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(28, 3, 28, 3)
		Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
		Me.TableLayoutPanel11.RowCount = 6
		Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel11.Size = New System.Drawing.Size(591, 239)
		Me.TableLayoutPanel11.TabIndex = 0
		'
		'_Label_7
		'
		Me._Label_7.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me._Label_7.AutoSize = True
		Me._Label_7.BackColor = System.Drawing.Color.Transparent
		Me._Label_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me._Label_7, resources.GetString("_Label_7.HelpString"))
		Me._Label_7.Location = New System.Drawing.Point(26, 7)
		Me._Label_7.Name = "_Label_7"
		Me._Label_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me._Label_7, True)
		Me._Label_7.Size = New System.Drawing.Size(191, 15)
		Me._Label_7.TabIndex = 0
		Me._Label_7.Text = "Theta &Weighting Factor (0.5 to 1.0):"
		'
		'_Label_8
		'
		Me._Label_8.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me._Label_8.AutoSize = True
		Me._Label_8.BackColor = System.Drawing.Color.Transparent
		Me._Label_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me._Label_8, "This specifies the allowable error in the solution technique.")
		Me._Label_8.Location = New System.Drawing.Point(27, 36)
		Me._Label_8.Name = "_Label_8"
		Me._Label_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me._Label_8, True)
		Me._Label_8.Size = New System.Drawing.Size(190, 15)
		Me._Label_8.TabIndex = 4
		Me._Label_8.Text = "&Tolerance (feet) for Iteration (>0.0):"
		'
		'_Label_2
		'
		Me._Label_2.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me._Label_2.AutoSize = True
		Me._Label_2.BackColor = System.Drawing.Color.Transparent
		Me._Label_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me._Label_2, "Starting and ending date-times (read-only).")
		Me._Label_2.Location = New System.Drawing.Point(113, 214)
		Me._Label_2.Name = "_Label_2"
		Me._Label_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me._Label_2, True)
		Me._Label_2.Size = New System.Drawing.Size(104, 15)
		Me._Label_2.TabIndex = 19
		Me._Label_2.Text = "Simulation Period:"
		'
		'Label4
		'
		Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.Label4, resources.GetString("Label4.HelpString"))
		Me.Label4.Location = New System.Drawing.Point(353, 7)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.Label4, True)
		Me.Label4.Size = New System.Drawing.Size(159, 15)
		Me.Label4.TabIndex = 2
		Me.Label4.Text = "&Beta Momentum Correction:"
		'
		'Label5
		'
		Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.Label5, "River mile at most downstream cross section in network.")
		Me.Label5.Location = New System.Drawing.Point(332, 36)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.Label5, True)
		Me.Label5.Size = New System.Drawing.Size(180, 15)
		Me.Label5.TabIndex = 6
		Me.Label5.Text = "River &Mile at Bottom of Network:"
		'
		'Label3
		'
		Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.Label3, "If 'Yes', you can specify the ratio of Riv1Q to Riv1H time steps and thus reduce " &
        "the HYD output file size and Riv1Q runtime")
		Me.Label3.Location = New System.Drawing.Point(64, 152)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.Label3, True)
		Me.Label3.Size = New System.Drawing.Size(153, 15)
		Me.Label3.TabIndex = 16
		Me.Label3.Text = "Riv1&Q Time Slicing Enabled:"
		'
		'cboTimeSlicing
		'
		Me.cboTimeSlicing.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cboTimeSlicing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTimeSlicing.FormattingEnabled = True
		Me.HelpProvider1.SetHelpString(Me.cboTimeSlicing, "If 'Yes', you can specify the ratio of Riv1Q to Riv1H time steps and thus reduce " &
        "the HYD output file size and Riv1Q runtime")
		Me.cboTimeSlicing.Items.AddRange(New Object() {"No", "Yes"})
		Me.cboTimeSlicing.Location = New System.Drawing.Point(223, 148)
		Me.cboTimeSlicing.Name = "cboTimeSlicing"
		Me.HelpProvider1.SetShowHelp(Me.cboTimeSlicing, True)
		Me.cboTimeSlicing.Size = New System.Drawing.Size(69, 23)
		Me.cboTimeSlicing.TabIndex = 17
		'
		'Label6
		'
		Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.Label6, "Year used for computing julian dates (must be less than the simulation start date" &
        "-time).")
		Me.Label6.Location = New System.Drawing.Point(54, 65)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.Label6, True)
		Me.Label6.Size = New System.Drawing.Size(163, 15)
		Me.Label6.TabIndex = 8
		Me.Label6.Text = "&Julian Seed Year (<Start Date):"
		'
		'Label2
		'
		Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.Label2, resources.GetString("Label2.HelpString"))
		Me.Label2.Location = New System.Drawing.Point(388, 94)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.Label2, True)
		Me.Label2.Size = New System.Drawing.Size(124, 15)
		Me.Label2.TabIndex = 14
		Me.Label2.Text = "&Spin-up Period (days):"
		'
		'txtSpinUp
		'
		Me.HelpProvider1.SetHelpString(Me.txtSpinUp, resources.GetString("txtSpinUp.HelpString"))
		Me.txtSpinUp.Location = New System.Drawing.Point(518, 90)
		Me.txtSpinUp.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
		Me.txtSpinUp.Name = "txtSpinUp"
		Me.HelpProvider1.SetShowHelp(Me.txtSpinUp, True)
		Me.txtSpinUp.Size = New System.Drawing.Size(70, 23)
		Me.txtSpinUp.TabIndex = 15
		'
		'Label8
		'
		Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.Label8, "Gravitational accelleration constant in ft/sec² or m/sec²; see Manual for discuss" &
        "ion on using SI units")
		Me.Label8.Location = New System.Drawing.Point(314, 65)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.Label8, True)
		Me.Label8.Size = New System.Drawing.Size(198, 15)
		Me.Label8.TabIndex = 10
		Me.Label8.Text = "&Acceleration due to Gravity (ft/sec²):"
		'
		'Label7
		'
		Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.Label7, "If 'Yes', DorteVan will automatically reduce the time step when computational insta" &
        "bilities are detected.")
		Me.Label7.Location = New System.Drawing.Point(11, 94)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.Label7, True)
		Me.Label7.Size = New System.Drawing.Size(206, 15)
		Me.Label7.TabIndex = 12
		Me.Label7.Text = "&Auto Time Step Adjustments Enabled:"
		'
		'cboAutoTimeStep
		'
		Me.cboAutoTimeStep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAutoTimeStep.FormattingEnabled = True
		Me.HelpProvider1.SetHelpString(Me.cboAutoTimeStep, "If 'Yes', DorteVan will automatically reduce the time step when computational insta" &
        "bilities are detected.")
		Me.cboAutoTimeStep.Items.AddRange(New Object() {"No", "Yes"})
		Me.cboAutoTimeStep.Location = New System.Drawing.Point(223, 90)
		Me.cboAutoTimeStep.Name = "cboAutoTimeStep"
		Me.HelpProvider1.SetShowHelp(Me.cboAutoTimeStep, True)
		Me.cboAutoTimeStep.Size = New System.Drawing.Size(69, 23)
		Me.cboAutoTimeStep.TabIndex = 13
		'
		'grpTimeSlicing
		'
		Me.grpTimeSlicing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grpTimeSlicing.AutoSize = True
		Me.grpTimeSlicing.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel11.SetColumnSpan(Me.grpTimeSlicing, 2)
		Me.grpTimeSlicing.Controls.Add(Me.TableLayoutPanel14)
		Me.grpTimeSlicing.Location = New System.Drawing.Point(298, 119)
		Me.grpTimeSlicing.Name = "grpTimeSlicing"
		Me.grpTimeSlicing.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.grpTimeSlicing.Size = New System.Drawing.Size(290, 82)
		Me.grpTimeSlicing.TabIndex = 18
		Me.grpTimeSlicing.TabStop = False
		Me.grpTimeSlicing.Text = "Time Slicing Options"
		Me.grpTimeSlicing.Visible = False
		'
		'TableLayoutPanel14
		'
		Me.TableLayoutPanel14.AutoSize = True
		Me.TableLayoutPanel14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.TableLayoutPanel14.ColumnCount = 2
		Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel14.Controls.Add(Me.lblTimeStepRatio, 0, 0)
		Me.TableLayoutPanel14.Controls.Add(Me.txtTimeStepRatio, 1, 0)
		Me.TableLayoutPanel14.Controls.Add(Me.lblMaxTimeStep, 0, 1)
		Me.TableLayoutPanel14.Controls.Add(Me.txtMaxTimeStep, 1, 1)
		Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel14.Location = New System.Drawing.Point(5, 20)
		Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
		Me.TableLayoutPanel14.RowCount = 2
		Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel14.Size = New System.Drawing.Size(280, 58)
		Me.TableLayoutPanel14.TabIndex = 0
		'
		'lblTimeStepRatio
		'
		Me.lblTimeStepRatio.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.lblTimeStepRatio.AutoSize = True
		Me.lblTimeStepRatio.BackColor = System.Drawing.Color.Transparent
		Me.lblTimeStepRatio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblTimeStepRatio, "Enter the ratio of Riv1Q to Riv1H time steps. By entering a number greater than 1" &
        ", the HYD file will be proportionally smaller and Riv1Q larger.")
		Me.lblTimeStepRatio.Location = New System.Drawing.Point(8, 7)
		Me.lblTimeStepRatio.Name = "lblTimeStepRatio"
		Me.lblTimeStepRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblTimeStepRatio, True)
		Me.lblTimeStepRatio.Size = New System.Drawing.Size(193, 15)
		Me.lblTimeStepRatio.TabIndex = 0
		Me.lblTimeStepRatio.Text = "&Ratio of Riv1Q to Riv1H Time Steps:"
		'
		'txtTimeStepRatio
		'
		Me.txtTimeStepRatio.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.HelpProvider1.SetHelpString(Me.txtTimeStepRatio, "Enter the ratio of Riv1Q to Riv1H time steps. By entering a number greater than 1" &
        ", the HYD file will be proportionally smaller and Riv1Q larger.")
		Me.txtTimeStepRatio.Location = New System.Drawing.Point(207, 3)
		Me.txtTimeStepRatio.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
		Me.txtTimeStepRatio.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
		Me.txtTimeStepRatio.Name = "txtTimeStepRatio"
		Me.HelpProvider1.SetShowHelp(Me.txtTimeStepRatio, True)
		Me.txtTimeStepRatio.Size = New System.Drawing.Size(70, 23)
		Me.txtTimeStepRatio.TabIndex = 1
		Me.txtTimeStepRatio.Value = New Decimal(New Integer() {2, 0, 0, 0})
		'
		'lblMaxTimeStep
		'
		Me.lblMaxTimeStep.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.lblMaxTimeStep.AutoSize = True
		Me.lblMaxTimeStep.BackColor = System.Drawing.Color.Transparent
		Me.lblMaxTimeStep.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblMaxTimeStep, "This is the maximum Riv1Q time step that will be allowed regardless of the Riv1H " &
        "time step and ratio entered above.")
		Me.lblMaxTimeStep.Location = New System.Drawing.Point(19, 36)
		Me.lblMaxTimeStep.Name = "lblMaxTimeStep"
		Me.lblMaxTimeStep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblMaxTimeStep, True)
		Me.lblMaxTimeStep.Size = New System.Drawing.Size(182, 15)
		Me.lblMaxTimeStep.TabIndex = 2
		Me.lblMaxTimeStep.Text = "Ma&ximum Riv1Q Time Step (sec):"
		'
		'txtMaxTimeStep
		'
		Me.txtMaxTimeStep.AcceptsReturn = True
		Me.txtMaxTimeStep.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtMaxTimeStep.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxTimeStep.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMaxTimeStep.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.txtMaxTimeStep, "This is the maximum Riv1Q time step that will be allowed regardless of the Riv1H " &
        "time step and ratio entered above.")
		Me.txtMaxTimeStep.Location = New System.Drawing.Point(207, 32)
		Me.txtMaxTimeStep.MaxLength = 0
		Me.txtMaxTimeStep.Name = "txtMaxTimeStep"
		Me.txtMaxTimeStep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.txtMaxTimeStep, True)
		Me.txtMaxTimeStep.Size = New System.Drawing.Size(69, 23)
		Me.txtMaxTimeStep.TabIndex = 3
		'
		'dgTimeSteps
		'
		Me.dgTimeSteps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgTimeSteps.Dock = System.Windows.Forms.DockStyle.Fill
		Me.HelpProvider1.SetHelpString(Me.dgTimeSteps, resources.GetString("dgTimeSteps.HelpString"))
		Me.dgTimeSteps.Location = New System.Drawing.Point(3, 285)
		Me.dgTimeSteps.Name = "dgTimeSteps"
		Me.HelpProvider1.SetShowHelp(Me.dgTimeSteps, True)
		Me.dgTimeSteps.Size = New System.Drawing.Size(292, 58)
		Me.dgTimeSteps.TabIndex = 3
		'
		'dgResults
		'
		Me.dgResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgResults.Dock = System.Windows.Forms.DockStyle.Fill
		Me.HelpProvider1.SetHelpString(Me.dgResults, resources.GetString("dgResults.HelpString"))
		Me.dgResults.Location = New System.Drawing.Point(301, 285)
		Me.dgResults.Name = "dgResults"
		Me.HelpProvider1.SetShowHelp(Me.dgResults, True)
		Me.dgResults.Size = New System.Drawing.Size(293, 58)
		Me.dgResults.TabIndex = 4
		'
		'_SSTabMainH_TabPage2
		'
		Me._SSTabMainH_TabPage2.Controls.Add(Me.SSTabBranchH)
		Me._SSTabMainH_TabPage2.Controls.Add(Me.TableLayoutPanel2)
		Me._SSTabMainH_TabPage2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
		Me._SSTabMainH_TabPage2.ImageIndex = 2
		Me._SSTabMainH_TabPage2.Location = New System.Drawing.Point(4, 44)
		Me._SSTabMainH_TabPage2.Name = "_SSTabMainH_TabPage2"
		Me._SSTabMainH_TabPage2.Size = New System.Drawing.Size(597, 346)
		Me._SSTabMainH_TabPage2.TabIndex = 2
		Me._SSTabMainH_TabPage2.Text = " Branch Info"
		Me._SSTabMainH_TabPage2.UseVisualStyleBackColor = True
		'
		'SSTabBranchH
		'
		Me.SSTabBranchH.Alignment = System.Windows.Forms.TabAlignment.Bottom
		Me.SSTabBranchH.Controls.Add(Me.tpBoundary)
		Me.SSTabBranchH.Controls.Add(Me.tpXSect)
		Me.SSTabBranchH.Controls.Add(Me.TabPage1)
		Me.SSTabBranchH.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SSTabBranchH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HelpProvider1.SetHelpString(Me.SSTabBranchH, "Click on these tabs to specify either cross section or boundary condition informa" &
        "tion.")
		Me.SSTabBranchH.HotTrack = True
		Me.SSTabBranchH.ItemSize = New System.Drawing.Size(42, 25)
		Me.SSTabBranchH.Location = New System.Drawing.Point(0, 34)
		Me.SSTabBranchH.Multiline = True
		Me.SSTabBranchH.Name = "SSTabBranchH"
		Me.SSTabBranchH.SelectedIndex = 0
		Me.HelpProvider1.SetShowHelp(Me.SSTabBranchH, True)
		Me.SSTabBranchH.Size = New System.Drawing.Size(597, 312)
		Me.SSTabBranchH.TabIndex = 1
		'
		'tpBoundary
		'
		Me.tpBoundary.BackColor = System.Drawing.Color.Transparent
		Me.tpBoundary.Controls.Add(Me.TableLayoutPanel6)
		Me.tpBoundary.Location = New System.Drawing.Point(4, 4)
		Me.tpBoundary.Name = "tpBoundary"
		Me.tpBoundary.Size = New System.Drawing.Size(589, 279)
		Me.tpBoundary.TabIndex = 0
		Me.tpBoundary.Text = "Boundary Conditions"
		Me.tpBoundary.UseVisualStyleBackColor = True
		'
		'TableLayoutPanel6
		'
		Me.TableLayoutPanel6.ColumnCount = 1
		Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel6.Controls.Add(Me.FrameUSH, 0, 0)
		Me.TableLayoutPanel6.Controls.Add(Me.FrameDSH, 0, 1)
		Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
		Me.TableLayoutPanel6.RowCount = 2
		Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
		Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
		Me.TableLayoutPanel6.Size = New System.Drawing.Size(589, 279)
		Me.TableLayoutPanel6.TabIndex = 0
		'
		'FrameUSH
		'
		Me.FrameUSH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FrameUSH.AutoSize = True
		Me.FrameUSH.BackColor = System.Drawing.Color.Transparent
		Me.FrameUSH.Controls.Add(Me.TableLayoutPanel12)
		Me.FrameUSH.ForeColor = System.Drawing.SystemColors.Highlight
		Me.FrameUSH.Location = New System.Drawing.Point(3, 18)
		Me.FrameUSH.Name = "FrameUSH"
		Me.FrameUSH.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameUSH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameUSH.Size = New System.Drawing.Size(583, 74)
		Me.FrameUSH.TabIndex = 0
		Me.FrameUSH.TabStop = False
		Me.FrameUSH.Text = "Upstream Boundary"
		'
		'TableLayoutPanel12
		'
		Me.TableLayoutPanel12.AutoSize = True
		Me.TableLayoutPanel12.ColumnCount = 5
		Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel12.Controls.Add(Me.lnkUSBcfH, 0, 1)
		Me.TableLayoutPanel12.Controls.Add(Me.btnUSBcfH, 4, 1)
		Me.TableLayoutPanel12.Controls.Add(Me.txtUSBcfH, 1, 1)
		Me.TableLayoutPanel12.Controls.Add(Me.cboUSType, 1, 0)
		Me.TableLayoutPanel12.Controls.Add(Me.lblUSValue, 2, 0)
		Me.TableLayoutPanel12.Controls.Add(Me.lblUSType, 0, 0)
		Me.TableLayoutPanel12.Controls.Add(Me.txtUSValue, 3, 0)
		Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Top
		Me.TableLayoutPanel12.Location = New System.Drawing.Point(0, 16)
		Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
		Me.TableLayoutPanel12.RowCount = 2
		Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel12.Size = New System.Drawing.Size(583, 58)
		Me.TableLayoutPanel12.TabIndex = 0
		'
		'lnkUSBcfH
		'
		Me.lnkUSBcfH.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lnkUSBcfH.AutoSize = True
		Me.HelpProvider1.SetHelpString(Me.lnkUSBcfH, "This is the specified boundary condition file. This file contains a time series o" &
        "f flows or stages. It is only needed at the upstream boundary of all branches.")
		Me.lnkUSBcfH.Location = New System.Drawing.Point(3, 36)
		Me.lnkUSBcfH.Name = "lnkUSBcfH"
		Me.HelpProvider1.SetShowHelp(Me.lnkUSBcfH, True)
		Me.lnkUSBcfH.Size = New System.Drawing.Size(169, 15)
		Me.lnkUSBcfH.TabIndex = 4
		Me.lnkUSBcfH.TabStop = True
		Me.lnkUSBcfH.Text = "Boundary &Condition File (.bcf):"
		'
		'lblUSValue
		'
		Me.lblUSValue.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblUSValue.AutoSize = True
		Me.lblUSValue.BackColor = System.Drawing.Color.Transparent
		Me.lblUSValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblUSValue, resources.GetString("lblUSValue.HelpString"))
		Me.lblUSValue.Location = New System.Drawing.Point(387, 7)
		Me.lblUSValue.Name = "lblUSValue"
		Me.lblUSValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblUSValue, True)
		Me.lblUSValue.Size = New System.Drawing.Size(89, 15)
		Me.lblUSValue.TabIndex = 2
		Me.lblUSValue.Text = "Constant &Value:"
		Me.lblUSValue.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblUSType
		'
		Me.lblUSType.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblUSType.AutoSize = True
		Me.lblUSType.BackColor = System.Drawing.Color.Transparent
		Me.lblUSType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblUSType, resources.GetString("lblUSType.HelpString"))
		Me.lblUSType.Location = New System.Drawing.Point(3, 7)
		Me.lblUSType.Name = "lblUSType"
		Me.lblUSType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblUSType, True)
		Me.lblUSType.Size = New System.Drawing.Size(88, 15)
		Me.lblUSType.TabIndex = 0
		Me.lblUSType.Text = "Boundary &Type:"
		'
		'FrameDSH
		'
		Me.FrameDSH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FrameDSH.AutoSize = True
		Me.FrameDSH.BackColor = System.Drawing.Color.Transparent
		Me.FrameDSH.Controls.Add(Me.TableLayoutPanel13)
		Me.FrameDSH.ForeColor = System.Drawing.SystemColors.Highlight
		Me.FrameDSH.Location = New System.Drawing.Point(3, 129)
		Me.FrameDSH.Name = "FrameDSH"
		Me.FrameDSH.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameDSH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameDSH.Size = New System.Drawing.Size(583, 132)
		Me.FrameDSH.TabIndex = 1
		Me.FrameDSH.TabStop = False
		Me.FrameDSH.Text = "Downstream Boundary"
		'
		'TableLayoutPanel13
		'
		Me.TableLayoutPanel13.AutoSize = True
		Me.TableLayoutPanel13.ColumnCount = 5
		Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel13.Controls.Add(Me.lnkDSBcfH, 0, 3)
		Me.TableLayoutPanel13.Controls.Add(Me.btnDSBcfH, 4, 3)
		Me.TableLayoutPanel13.Controls.Add(Me.lblDSType, 0, 2)
		Me.TableLayoutPanel13.Controls.Add(Me.lblDSValue, 2, 2)
		Me.TableLayoutPanel13.Controls.Add(Me.txtDSValue, 3, 2)
		Me.TableLayoutPanel13.Controls.Add(Me.cboDSBranch, 1, 0)
		Me.TableLayoutPanel13.Controls.Add(Me.lblXSectName, 0, 1)
		Me.TableLayoutPanel13.Controls.Add(Me.lblDSBranch, 0, 0)
		Me.TableLayoutPanel13.Controls.Add(Me.cboDSType, 1, 2)
		Me.TableLayoutPanel13.Controls.Add(Me.cboXSectName, 1, 1)
		Me.TableLayoutPanel13.Controls.Add(Me.txtDSBcfH, 1, 3)
		Me.TableLayoutPanel13.Controls.Add(Me.txtDSAngle, 3, 1)
		Me.TableLayoutPanel13.Controls.Add(Me.lblConflAngle, 2, 1)
		Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Top
		Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 16)
		Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
		Me.TableLayoutPanel13.RowCount = 4
		Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel13.Size = New System.Drawing.Size(583, 116)
		Me.TableLayoutPanel13.TabIndex = 0
		'
		'lnkDSBcfH
		'
		Me.lnkDSBcfH.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lnkDSBcfH.AutoSize = True
		Me.HelpProvider1.SetHelpString(Me.lnkDSBcfH, "This is the specified boundary condition file.  This file contains a time series " &
        "of flows or depths, or rating table or rating curve values.")
		Me.lnkDSBcfH.Location = New System.Drawing.Point(3, 94)
		Me.lnkDSBcfH.Name = "lnkDSBcfH"
		Me.HelpProvider1.SetShowHelp(Me.lnkDSBcfH, True)
		Me.lnkDSBcfH.Size = New System.Drawing.Size(169, 15)
		Me.lnkDSBcfH.TabIndex = 10
		Me.lnkDSBcfH.TabStop = True
		Me.lnkDSBcfH.Text = "Boundary Condition &File (.bcf):"
		'
		'lblDSType
		'
		Me.lblDSType.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblDSType.AutoSize = True
		Me.lblDSType.BackColor = System.Drawing.Color.Transparent
		Me.lblDSType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblDSType, resources.GetString("lblDSType.HelpString"))
		Me.lblDSType.Location = New System.Drawing.Point(3, 65)
		Me.lblDSType.Name = "lblDSType"
		Me.lblDSType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblDSType, True)
		Me.lblDSType.Size = New System.Drawing.Size(88, 15)
		Me.lblDSType.TabIndex = 6
		Me.lblDSType.Text = "Boundary T&ype:"
		'
		'lblDSValue
		'
		Me.lblDSValue.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblDSValue.AutoSize = True
		Me.lblDSValue.BackColor = System.Drawing.Color.Transparent
		Me.lblDSValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblDSValue, resources.GetString("lblDSValue.HelpString"))
		Me.lblDSValue.Location = New System.Drawing.Point(371, 65)
		Me.lblDSValue.Name = "lblDSValue"
		Me.lblDSValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblDSValue, True)
		Me.lblDSValue.Size = New System.Drawing.Size(89, 15)
		Me.lblDSValue.TabIndex = 7
		Me.lblDSValue.Text = "Constant Val&ue:"
		Me.lblDSValue.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblXSectName
		'
		Me.lblXSectName.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblXSectName.AutoSize = True
		Me.lblXSectName.BackColor = System.Drawing.Color.Transparent
		Me.lblXSectName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblXSectName, resources.GetString("lblXSectName.HelpString"))
		Me.lblXSectName.Location = New System.Drawing.Point(3, 36)
		Me.lblXSectName.Name = "lblXSectName"
		Me.lblXSectName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblXSectName, True)
		Me.lblXSectName.Size = New System.Drawing.Size(151, 15)
		Me.lblXSectName.TabIndex = 2
		Me.lblXSectName.Text = "&XSect Name at Confluence:"
		'
		'lblDSBranch
		'
		Me.lblDSBranch.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblDSBranch.AutoSize = True
		Me.lblDSBranch.BackColor = System.Drawing.Color.Transparent
		Me.lblDSBranch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblDSBranch, "This is a list of all branches in the system.  Specify which branch receives outf" &
        "low from this branch or ""None: this is downstream-most branch in system"" if that" &
        " is the case.")
		Me.lblDSBranch.Location = New System.Drawing.Point(3, 7)
		Me.lblDSBranch.Name = "lblDSBranch"
		Me.lblDSBranch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblDSBranch, True)
		Me.lblDSBranch.Size = New System.Drawing.Size(117, 15)
		Me.lblDSBranch.TabIndex = 0
		Me.lblDSBranch.Text = "&Downstream Branch:"
		'
		'lblConflAngle
		'
		Me.lblConflAngle.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblConflAngle.AutoSize = True
		Me.lblConflAngle.BackColor = System.Drawing.Color.Transparent
		Me.lblConflAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.lblConflAngle, "This is the deflection angle at which the current branch enters the downstream br" &
        "anch, in degrees. Enter 0 if they are colinear, 90 if perpendicular.")
		Me.lblConflAngle.Location = New System.Drawing.Point(371, 36)
		Me.lblConflAngle.Name = "lblConflAngle"
		Me.lblConflAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.lblConflAngle, True)
		Me.lblConflAngle.Size = New System.Drawing.Size(105, 15)
		Me.lblConflAngle.TabIndex = 5
		Me.lblConflAngle.Text = "Confluence &Angle:"
		Me.lblConflAngle.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'tpXSect
		'
		Me.tpXSect.BackColor = System.Drawing.Color.Transparent
		Me.tpXSect.Controls.Add(Me.dgXSect)
		Me.tpXSect.Controls.Add(Me.TableLayoutPanel4)
		Me.tpXSect.Location = New System.Drawing.Point(4, 4)
		Me.tpXSect.Name = "tpXSect"
		Me.tpXSect.Size = New System.Drawing.Size(589, 279)
		Me.tpXSect.TabIndex = 1
		Me.tpXSect.Text = "Cross Sections"
		Me.tpXSect.UseVisualStyleBackColor = True
		'
		'dgXSect
		'
		Me.dgXSect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgXSect.Dock = System.Windows.Forms.DockStyle.Fill
		Me.HelpProvider1.SetHelpString(Me.dgXSect, resources.GetString("dgXSect.HelpString"))
		Me.dgXSect.Location = New System.Drawing.Point(0, 34)
		Me.dgXSect.Name = "dgXSect"
		Me.HelpProvider1.SetShowHelp(Me.dgXSect, True)
		Me.dgXSect.Size = New System.Drawing.Size(589, 245)
		Me.dgXSect.TabIndex = 1
		'
		'TableLayoutPanel4
		'
		Me.TableLayoutPanel4.ColumnCount = 3
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
		Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 0)
		Me.TableLayoutPanel4.Controls.Add(Me.cboCategory, 1, 0)
		Me.TableLayoutPanel4.Controls.Add(Me.btnGraph, 2, 0)
		Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
		Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
		Me.TableLayoutPanel4.RowCount = 1
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel4.Size = New System.Drawing.Size(589, 34)
		Me.TableLayoutPanel4.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me.Label1, "Use this list to select which category to display")
		Me.Label1.Location = New System.Drawing.Point(3, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me.Label1, True)
		Me.Label1.Size = New System.Drawing.Size(58, 15)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "&Category:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.lstPrint)
		Me.TabPage1.Controls.Add(Me.TableLayoutPanel10)
		Me.TabPage1.Location = New System.Drawing.Point(4, 4)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(589, 279)
		Me.TabPage1.TabIndex = 2
		Me.TabPage1.Text = "Print Options"
		Me.TabPage1.UseVisualStyleBackColor = True
		'
		'TableLayoutPanel10
		'
		Me.TableLayoutPanel10.ColumnCount = 1
		Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel10.Controls.Add(Me.btnSelectAll, 0, 0)
		Me.TableLayoutPanel10.Controls.Add(Me.btnSelectNone, 0, 1)
		Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Right
		Me.TableLayoutPanel10.Location = New System.Drawing.Point(488, 3)
		Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
		Me.TableLayoutPanel10.RowCount = 3
		Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel10.Size = New System.Drawing.Size(98, 273)
		Me.TableLayoutPanel10.TabIndex = 1
		'
		'btnSelectAll
		'
		Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnSelectAll.Location = New System.Drawing.Point(5, 3)
		Me.btnSelectAll.Name = "btnSelectAll"
		Me.btnSelectAll.Size = New System.Drawing.Size(87, 25)
		Me.btnSelectAll.TabIndex = 0
		Me.btnSelectAll.Text = "&Select All"
		Me.btnSelectAll.UseVisualStyleBackColor = True
		'
		'btnSelectNone
		'
		Me.btnSelectNone.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnSelectNone.Location = New System.Drawing.Point(5, 34)
		Me.btnSelectNone.Name = "btnSelectNone"
		Me.btnSelectNone.Size = New System.Drawing.Size(87, 25)
		Me.btnSelectNone.TabIndex = 1
		Me.btnSelectNone.Text = "Select &None"
		Me.btnSelectNone.UseVisualStyleBackColor = True
		'
		'TableLayoutPanel2
		'
		Me.TableLayoutPanel2.ColumnCount = 6
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel2.Controls.Add(Me._Label_13, 0, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.cboBranchH, 1, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.btnAddBranch, 3, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.btnRenameBranch, 5, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.btnDeleteBranch, 4, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.btnBranch, 2, 0)
		Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.RowCount = 1
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel2.Size = New System.Drawing.Size(597, 34)
		Me.TableLayoutPanel2.TabIndex = 0
		'
		'_Label_13
		'
		Me._Label_13.Anchor = System.Windows.Forms.AnchorStyles.None
		Me._Label_13.AutoSize = True
		Me._Label_13.BackColor = System.Drawing.Color.Transparent
		Me._Label_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HelpProvider1.SetHelpString(Me._Label_13, resources.GetString("_Label_13.HelpString"))
		Me._Label_13.Location = New System.Drawing.Point(3, 9)
		Me._Label_13.Name = "_Label_13"
		Me._Label_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me._Label_13, True)
		Me._Label_13.Size = New System.Drawing.Size(47, 15)
		Me._Label_13.TabIndex = 0
		Me._Label_13.Text = "&Branch:"
		Me._Label_13.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'btnBranch
		'
		Me.btnBranch.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnBranch.AutoSize = True
		Me.btnBranch.ContextMenuStrip = Me.mnuBranch
		Me.HelpProvider1.SetHelpString(Me.btnBranch, "Click this button to add, delete, rename, split, or combine branches")
		Me.btnBranch.Location = New System.Drawing.Point(285, 4)
		Me.btnBranch.Name = "btnBranch"
		Me.HelpProvider1.SetShowHelp(Me.btnBranch, True)
		Me.btnBranch.Size = New System.Drawing.Size(66, 25)
		Me.btnBranch.SplitMenu = Nothing
		Me.btnBranch.SplitMenuStrip = Me.mnuBranch
		Me.btnBranch.TabIndex = 2
		Me.btnBranch.Text = "&Add..."
		Me.btnBranch.UseVisualStyleBackColor = True
		'
		'mnuBranch
		'
		Me.mnuBranch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBranchAdd, Me.mnuBranchInsert, Me.mnuBranchDelete, Me.mnuBranchRename, Me.mnuBranchSplit, Me.mnuBranchCombine})
		Me.mnuBranch.Name = "mnuBranch"
		Me.mnuBranch.Size = New System.Drawing.Size(133, 136)
		'
		'mnuBranchAdd
		'
		Me.mnuBranchAdd.Name = "mnuBranchAdd"
		Me.mnuBranchAdd.Size = New System.Drawing.Size(132, 22)
		Me.mnuBranchAdd.Text = "&Add..."
		Me.mnuBranchAdd.ToolTipText = "Add new branch to end of branch list"
		'
		'mnuBranchInsert
		'
		Me.mnuBranchInsert.Name = "mnuBranchInsert"
		Me.mnuBranchInsert.Size = New System.Drawing.Size(132, 22)
		Me.mnuBranchInsert.Text = "&Insert..."
		Me.mnuBranchInsert.ToolTipText = "Insert a new branch before the currently selected one"
		'
		'mnuBranchDelete
		'
		Me.mnuBranchDelete.Name = "mnuBranchDelete"
		Me.mnuBranchDelete.Size = New System.Drawing.Size(132, 22)
		Me.mnuBranchDelete.Text = "&Delete..."
		Me.mnuBranchDelete.ToolTipText = "Delete this branch"
		'
		'mnuBranchRename
		'
		Me.mnuBranchRename.Name = "mnuBranchRename"
		Me.mnuBranchRename.Size = New System.Drawing.Size(132, 22)
		Me.mnuBranchRename.Text = "&Rename..."
		Me.mnuBranchRename.ToolTipText = "Rename the currently selected branch"
		'
		'mnuBranchSplit
		'
		Me.mnuBranchSplit.Name = "mnuBranchSplit"
		Me.mnuBranchSplit.Size = New System.Drawing.Size(132, 22)
		Me.mnuBranchSplit.Text = "&Split..."
		Me.mnuBranchSplit.ToolTipText = "Split this branch into two at a specificed cross section"
		'
		'mnuBranchCombine
		'
		Me.mnuBranchCombine.Name = "mnuBranchCombine"
		Me.mnuBranchCombine.Size = New System.Drawing.Size(132, 22)
		Me.mnuBranchCombine.Text = "&Combine..."
		Me.mnuBranchCombine.ToolTipText = "Combine this branch with the next upstream branch"
		'
		'ilTab
		'
		Me.ilTab.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.ilTab.ImageStream = CType(resources.GetObject("ilTab.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilTab.TransparentColor = System.Drawing.Color.Transparent
		Me.ilTab.Images.SetKeyName(0, "NOTE16.ICO")
		Me.ilTab.Images.SetKeyName(1, "clock02.ico")
		Me.ilTab.Images.SetKeyName(2, "Branch.ico")
		'
		'StatusStrip1
		'
		Me.StatusStrip1.AutoSize = False
		Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ProgressBar})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 443)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
		Me.StatusStrip1.Size = New System.Drawing.Size(605, 23)
		Me.StatusStrip1.TabIndex = 3
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(588, 18)
		Me.ToolStripStatusLabel1.Spring = True
		'
		'ProgressBar
		'
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(117, 17)
		Me.ProgressBar.Visible = False
		'
		'Toolbar
		'
		Me.Toolbar.ClickThrough = True
		Me.HelpProvider1.SetHelpString(Me.Toolbar, "This toolbar provides shortcuts to frequently used commands found on menus.")
		Me.Toolbar.ImageList = Me.ilToolbar
		Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._Toolbar_Button1, Me._Toolbar_Button2, Me._Toolbar_Button3, Me.ToolStripButton8, Me._Toolbar_Button4, Me._Toolbar_Button5, Me._Toolbar_Button6, Me._Toolbar_Button7, Me._Toolbar_Button9, Me.tbHelpWhatsThis})
		Me.Toolbar.Location = New System.Drawing.Point(0, 24)
		Me.Toolbar.Name = "Toolbar"
		Me.HelpProvider1.SetShowHelp(Me.Toolbar, True)
		Me.Toolbar.Size = New System.Drawing.Size(605, 25)
		Me.Toolbar.TabIndex = 1
		'
		'_Toolbar_Button1
		'
		Me._Toolbar_Button1.AutoSize = False
		Me._Toolbar_Button1.Image = Global.My.Resources.Resources.saveHS
		Me._Toolbar_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._Toolbar_Button1.Name = "_Toolbar_Button1"
		Me._Toolbar_Button1.Size = New System.Drawing.Size(24, 21)
		Me._Toolbar_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._Toolbar_Button1.ToolTipText = "Save (Ctrl+S)"
		'
		'_Toolbar_Button2
		'
		Me._Toolbar_Button2.AutoSize = False
		Me._Toolbar_Button2.Image = Global.My.Resources.Resources.Close
		Me._Toolbar_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._Toolbar_Button2.ImageTransparentColor = System.Drawing.Color.Fuchsia
		Me._Toolbar_Button2.Name = "_Toolbar_Button2"
		Me._Toolbar_Button2.Size = New System.Drawing.Size(24, 21)
		Me._Toolbar_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._Toolbar_Button2.ToolTipText = "Close"
		'
		'_Toolbar_Button3
		'
		Me._Toolbar_Button3.AutoSize = False
		Me._Toolbar_Button3.Name = "_Toolbar_Button3"
		Me._Toolbar_Button3.Size = New System.Drawing.Size(6, 25)
		'
		'ToolStripButton8
		'
		Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton8.Image = Global.My.Resources.Resources.Edit_UndoHS
		Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton8.Name = "ToolStripButton8"
		Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton8.Text = "ToolStripButton8"
		Me.ToolStripButton8.ToolTipText = "Undo previous edit in textbox or grid"
		'
		'_Toolbar_Button4
		'
		Me._Toolbar_Button4.AutoSize = False
		Me._Toolbar_Button4.Image = Global.My.Resources.Resources.CutHS
		Me._Toolbar_Button4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._Toolbar_Button4.Name = "_Toolbar_Button4"
		Me._Toolbar_Button4.Size = New System.Drawing.Size(24, 21)
		Me._Toolbar_Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._Toolbar_Button4.ToolTipText = "Cut to Clipboard (Ctrl+X)"
		'
		'_Toolbar_Button5
		'
		Me._Toolbar_Button5.AutoSize = False
		Me._Toolbar_Button5.Image = Global.My.Resources.Resources.CopyHS
		Me._Toolbar_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._Toolbar_Button5.Name = "_Toolbar_Button5"
		Me._Toolbar_Button5.Size = New System.Drawing.Size(24, 21)
		Me._Toolbar_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._Toolbar_Button5.ToolTipText = "Copy to Clipboard (Ctrl+C)"
		'
		'_Toolbar_Button6
		'
		Me._Toolbar_Button6.AutoSize = False
		Me._Toolbar_Button6.Image = Global.My.Resources.Resources.PasteHS
		Me._Toolbar_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._Toolbar_Button6.Name = "_Toolbar_Button6"
		Me._Toolbar_Button6.Size = New System.Drawing.Size(24, 21)
		Me._Toolbar_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._Toolbar_Button6.ToolTipText = "Paste from Clipboard (Ctrl+V)"
		'
		'_Toolbar_Button7
		'
		Me._Toolbar_Button7.AutoSize = False
		Me._Toolbar_Button7.Name = "_Toolbar_Button7"
		Me._Toolbar_Button7.Size = New System.Drawing.Size(6, 25)
		'
		'_Toolbar_Button9
		'
		Me._Toolbar_Button9.AutoSize = False
		Me._Toolbar_Button9.Image = Global.My.Resources.Resources.Help
		Me._Toolbar_Button9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._Toolbar_Button9.Name = "_Toolbar_Button9"
		Me._Toolbar_Button9.Size = New System.Drawing.Size(24, 21)
		Me._Toolbar_Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._Toolbar_Button9.ToolTipText = "Display User's Guide"
		'
		'tbHelpWhatsThis
		'
		Me.tbHelpWhatsThis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbHelpWhatsThis.Image = Global.My.Resources.Resources.QuickInfo
		Me.tbHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbHelpWhatsThis.Name = "tbHelpWhatsThis"
		Me.tbHelpWhatsThis.Size = New System.Drawing.Size(23, 22)
		Me.tbHelpWhatsThis.Text = "tbHelpWhatsThis"
		Me.tbHelpWhatsThis.ToolTipText = resources.GetString("tbHelpWhatsThis.ToolTipText")
		'
		'MainMenu1
		'
		Me.MainMenu1.ClickThrough = True
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuHelp})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
		Me.MainMenu1.Size = New System.Drawing.Size(605, 24)
		Me.MainMenu1.TabIndex = 0
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileSaveClose, Me.ToolStripSeparator1, Me.mnuFileImport, Me.sep1, Me.mnuFilePrint, Me.sep2, Me.mnuFileClose})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(37, 20)
		Me.mnuFile.Text = "&File"
		'
		'mnuFileSave
		'
		Me.mnuFileSave.Image = Global.My.Resources.Resources.saveHS
		Me.mnuFileSave.Name = "mnuFileSave"
		Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
		Me.mnuFileSave.Size = New System.Drawing.Size(195, 22)
		Me.mnuFileSave.Text = "&Save"
		Me.mnuFileSave.ToolTipText = "Save form to its file"
		'
		'mnuFileSaveAs
		'
		Me.mnuFileSaveAs.Image = Global.My.Resources.Resources.SaveAllHS
		Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
		Me.mnuFileSaveAs.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
		Me.mnuFileSaveAs.Size = New System.Drawing.Size(195, 22)
		Me.mnuFileSaveAs.Text = "Save &As..."
		Me.mnuFileSaveAs.ToolTipText = "Save form to a new file"
		'
		'mnuFileSaveClose
		'
		Me.mnuFileSaveClose.Image = Global.My.Resources.Resources.Close
		Me.mnuFileSaveClose.ImageTransparentColor = System.Drawing.Color.Fuchsia
		Me.mnuFileSaveClose.Name = "mnuFileSaveClose"
		Me.mnuFileSaveClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
		Me.mnuFileSaveClose.Size = New System.Drawing.Size(195, 22)
		Me.mnuFileSaveClose.Text = "Save and Cl&ose"
		Me.mnuFileSaveClose.ToolTipText = "Save form to its file and close"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(192, 6)
		'
		'mnuFileImport
		'
		Me.mnuFileImport.Image = Global.My.Resources.Resources.ImportXMLHS
		Me.mnuFileImport.Name = "mnuFileImport"
		Me.mnuFileImport.Size = New System.Drawing.Size(195, 22)
		Me.mnuFileImport.Text = "&Import Geometry..."
		'
		'sep1
		'
		Me.sep1.Name = "sep1"
		Me.sep1.Size = New System.Drawing.Size(192, 6)
		'
		'mnuFilePrint
		'
		Me.mnuFilePrint.Image = Global.My.Resources.Resources.PrintHS
		Me.mnuFilePrint.Name = "mnuFilePrint"
		Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
		Me.mnuFilePrint.Size = New System.Drawing.Size(195, 22)
		Me.mnuFilePrint.Text = "&Print..."
		Me.mnuFilePrint.ToolTipText = "Print report containing all input data"
		'
		'sep2
		'
		Me.sep2.Name = "sep2"
		Me.sep2.Size = New System.Drawing.Size(192, 6)
		'
		'mnuFileClose
		'
		Me.mnuFileClose.Image = Global.My.Resources.Resources.StopHS
		Me.mnuFileClose.Name = "mnuFileClose"
		Me.mnuFileClose.Size = New System.Drawing.Size(195, 22)
		Me.mnuFileClose.Text = "&Close"
		Me.mnuFileClose.ToolTipText = "Close form (if changed, you will be prompted to save)"
		'
		'mnuEdit
		'
		Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.sep3, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste})
		Me.mnuEdit.Name = "mnuEdit"
		Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
		Me.mnuEdit.Text = "&Edit"
		'
		'mnuEditUndo
		'
		Me.mnuEditUndo.Image = Global.My.Resources.Resources.Edit_UndoHS
		Me.mnuEditUndo.Name = "mnuEditUndo"
		Me.mnuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
		Me.mnuEditUndo.Size = New System.Drawing.Size(144, 22)
		Me.mnuEditUndo.Text = "&Undo"
		'
		'sep3
		'
		Me.sep3.Name = "sep3"
		Me.sep3.Size = New System.Drawing.Size(141, 6)
		'
		'mnuEditCut
		'
		Me.mnuEditCut.Image = Global.My.Resources.Resources.CutHS
		Me.mnuEditCut.Name = "mnuEditCut"
		Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
		Me.mnuEditCut.Size = New System.Drawing.Size(144, 22)
		Me.mnuEditCut.Text = "Cu&t"
		Me.mnuEditCut.ToolTipText = "Cut selected text in currently active textbox or grid to clipboard"
		'
		'mnuEditCopy
		'
		Me.mnuEditCopy.Image = Global.My.Resources.Resources.CopyHS
		Me.mnuEditCopy.Name = "mnuEditCopy"
		Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
		Me.mnuEditCopy.Size = New System.Drawing.Size(144, 22)
		Me.mnuEditCopy.Text = "&Copy"
		Me.mnuEditCopy.ToolTipText = "Copy selected text in currently active textbox or grid to clipboard"
		'
		'mnuEditPaste
		'
		Me.mnuEditPaste.Image = Global.My.Resources.Resources.PasteHS
		Me.mnuEditPaste.Name = "mnuEditPaste"
		Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
		Me.mnuEditPaste.Size = New System.Drawing.Size(144, 22)
		Me.mnuEditPaste.Text = "&Paste"
		Me.mnuEditPaste.ToolTipText = "Paste text from clipboard to currently active textbox or grid"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpWhatsThis, Me.mnuHelpContents})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
		Me.mnuHelp.Text = "&Help"
		'
		'mnuHelpContents
		'
		Me.mnuHelpContents.Image = Global.My.Resources.Resources.Help
		Me.mnuHelpContents.Name = "mnuHelpContents"
		Me.mnuHelpContents.Size = New System.Drawing.Size(269, 22)
		Me.mnuHelpContents.Text = "&User's Guide"
		Me.mnuHelpContents.ToolTipText = "Display User's Guide"
		'
		'mnuHelpWhatsThis
		'
		Me.mnuHelpWhatsThis.Image = Global.My.Resources.Resources.QuickInfo
		Me.mnuHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
		Me.mnuHelpWhatsThis.Name = "mnuHelpWhatsThis"
		Me.mnuHelpWhatsThis.Size = New System.Drawing.Size(269, 22)
		Me.mnuHelpWhatsThis.Text = "&Enable Context-Sensitive Help        F1"
		Me.mnuHelpWhatsThis.ToolTipText = resources.GetString("mnuHelpWhatsThis.ToolTipText")
		'
		'frmHydro
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.ControlLight
		Me.ClientSize = New System.Drawing.Size(605, 466)
		Me.Controls.Add(Me.SSTabMainH)
		Me.Controls.Add(Me.Toolbar)
		Me.Controls.Add(Me.MainMenu1)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
		Me.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(311, 426)
		Me.MinimumSize = New System.Drawing.Size(621, 504)
		Me.Name = "frmHydro"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Hydrodynamic Input File"
		Me.mnuOpen.ResumeLayout(False)
		Me.ContextMenuCopyPaste.ResumeLayout(False)
		Me.SSTabMainH.ResumeLayout(False)
		Me._SSTabMainH_TabPage0.ResumeLayout(False)
		Me.TableLayoutPanel5.ResumeLayout(False)
		Me.TableLayoutPanel5.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.TableLayoutPanel7.ResumeLayout(False)
		Me.TableLayoutPanel7.PerformLayout()
		Me.FrameAuxFileH.ResumeLayout(False)
		Me.FrameAuxFileH.PerformLayout()
		Me.TableLayoutPanel9.ResumeLayout(False)
		Me.TableLayoutPanel9.PerformLayout()
		Me.TableLayoutPanel3.ResumeLayout(False)
		Me.TableLayoutPanel3.PerformLayout()
		Me.FrameSimDateH.ResumeLayout(False)
		Me.FrameSimDateH.PerformLayout()
		Me.TableLayoutPanel8.ResumeLayout(False)
		Me.TableLayoutPanel8.PerformLayout()
		Me._SSTabMainH_TabPage1.ResumeLayout(False)
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.FrameRunParameters.ResumeLayout(False)
		Me.FrameRunParameters.PerformLayout()
		Me.TableLayoutPanel11.ResumeLayout(False)
		Me.TableLayoutPanel11.PerformLayout()
		CType(Me.txtSpinUp, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpTimeSlicing.ResumeLayout(False)
		Me.grpTimeSlicing.PerformLayout()
		Me.TableLayoutPanel14.ResumeLayout(False)
		Me.TableLayoutPanel14.PerformLayout()
		CType(Me.txtTimeStepRatio, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgTimeSteps, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgResults, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTabMainH_TabPage2.ResumeLayout(False)
		Me.SSTabBranchH.ResumeLayout(False)
		Me.tpBoundary.ResumeLayout(False)
		Me.TableLayoutPanel6.ResumeLayout(False)
		Me.TableLayoutPanel6.PerformLayout()
		Me.FrameUSH.ResumeLayout(False)
		Me.FrameUSH.PerformLayout()
		Me.TableLayoutPanel12.ResumeLayout(False)
		Me.TableLayoutPanel12.PerformLayout()
		Me.FrameDSH.ResumeLayout(False)
		Me.FrameDSH.PerformLayout()
		Me.TableLayoutPanel13.ResumeLayout(False)
		Me.TableLayoutPanel13.PerformLayout()
		Me.tpXSect.ResumeLayout(False)
		CType(Me.dgXSect, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TableLayoutPanel4.ResumeLayout(False)
		Me.TableLayoutPanel4.PerformLayout()
		Me.TabPage1.ResumeLayout(False)
		Me.TableLayoutPanel10.ResumeLayout(False)
		Me.TableLayoutPanel2.ResumeLayout(False)
		Me.TableLayoutPanel2.PerformLayout()
		Me.mnuBranch.ResumeLayout(False)
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.Toolbar.ResumeLayout(False)
		Me.Toolbar.PerformLayout()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
End Namespace
