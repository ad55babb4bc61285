Namespace DorteVan
Partial Class frmProject
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProject))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtHnp = New System.Windows.Forms.TextBox()
        Me.txtQnp = New System.Windows.Forms.TextBox()
        Me.cboBcfH = New System.Windows.Forms.ComboBox()
        Me.txtLatH = New System.Windows.Forms.TextBox()
        Me.txtWit = New System.Windows.Forms.TextBox()
        Me.txtXsg = New System.Windows.Forms.TextBox()
        Me.txtLatQ = New System.Windows.Forms.TextBox()
        Me.cboBcfQ = New System.Windows.Forms.ComboBox()
        Me.txtPow = New System.Windows.Forms.TextBox()
        Me.cboMet = New System.Windows.Forms.ComboBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.trkZoom = New System.Windows.Forms.TrackBar()
        Me.btnHnp = New WRDB.Controls.SplitButton()
        Me.mnuOpen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpenEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenBuild = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQnp = New WRDB.Controls.SplitButton()
        Me.btnLatH = New WRDB.Controls.SplitButton()
        Me.btnWit = New WRDB.Controls.SplitButton()
        Me.btnXsg = New WRDB.Controls.SplitButton()
        Me.btnBcfH = New WRDB.Controls.SplitButton()
        Me.btnLatQ = New WRDB.Controls.SplitButton()
        Me.btnPow = New WRDB.Controls.SplitButton()
        Me.btnMet = New WRDB.Controls.SplitButton()
        Me.btnBcfQ = New WRDB.Controls.SplitButton()
        Me.btnCheckAll = New System.Windows.Forms.Button()
        Me.chkLatInflows = New System.Windows.Forms.CheckBox()
        Me.chkXSectNames = New System.Windows.Forms.CheckBox()
        Me.chkMetFiles = New System.Windows.Forms.CheckBox()
        Me.chkHeatLoads = New System.Windows.Forms.CheckBox()
        Me.chkWithdrawals = New System.Windows.Forms.CheckBox()
        Me.ilToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListMenu = New System.Windows.Forms.ImageList(Me.components)
        Me.Toolbar = New System.Windows.Forms.ToolStrip()
        Me._Toolbar_Button1 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button3 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button4 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbBuild = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbBuildHNP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbBuildQNP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbBuildXSG = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbBuildLat = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbBuildWit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbBuildBcf = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbBuildPow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbBuildMet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button6 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button7 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button8 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRunR = New System.Windows.Forms.ToolStripButton()
        Me.tbRunH = New System.Windows.Forms.ToolStripButton()
        Me.tbRunQ = New System.Windows.Forms.ToolStripButton()
        Me.tbRunBoth = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbRunRQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbRunHQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me._Toolbar_Button12 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button13 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button14 = New System.Windows.Forms.ToolStripSeparator()
        Me._Toolbar_Button16 = New System.Windows.Forms.ToolStripButton()
        Me.tbHelpWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.SSTabMain = New System.Windows.Forms.TabControl()
        Me._SSTabMain_TabPage0 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lnkHnp = New System.Windows.Forms.LinkLabel()
        Me.lnkQnp = New System.Windows.Forms.LinkLabel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.FrameAuxH = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lnkLatH = New System.Windows.Forms.LinkLabel()
        Me.lnkBcfH = New System.Windows.Forms.LinkLabel()
        Me.lnkXsg = New System.Windows.Forms.LinkLabel()
        Me.lnkWit = New System.Windows.Forms.LinkLabel()
        Me.FrameAuxQ = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lnkLatQ = New System.Windows.Forms.LinkLabel()
        Me.lnkPow = New System.Windows.Forms.LinkLabel()
        Me.lnkBcfQ = New System.Windows.Forms.LinkLabel()
        Me.lnkMet = New System.Windows.Forms.LinkLabel()
        Me.lblPRJName = New System.Windows.Forms.Label()
        Me._SSTabMain_TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.vsNetwork = New System.Windows.Forms.VScrollBar()
        Me.frameDisplay = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.picDiagram = New System.Windows.Forms.PictureBox()
        Me.mnuDiagram = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDiagramCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiagramSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiagramPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDiagramZoomAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiagramZoom150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiagramZoom200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiagramZoom300 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiagramZoom500 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiagramZoom1000 = New System.Windows.Forms.ToolStripMenuItem()
        Me.hsNetwork = New System.Windows.Forms.HScrollBar()
        Me._SSTabMain_TabPage2 = New System.Windows.Forms.TabPage()
        Me.lvFileList = New System.Windows.Forms.ListView()
        Me.mnuFileList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ilLargeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ilSmallIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tbFileList = New System.Windows.Forms.ToolStrip()
        Me.tbFileListAdd = New System.Windows.Forms.ToolStripButton()
        Me.tbFileListRemove = New System.Windows.Forms.ToolStripButton()
        Me.tbFileListSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbFileListRun = New System.Windows.Forms.ToolStripButton()
        Me.tbFileListSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbFileListLgIcon = New System.Windows.Forms.ToolStripButton()
        Me.tbFileListSmIcon = New System.Windows.Forms.ToolStripButton()
        Me.tbFileListList = New System.Windows.Forms.ToolStripButton()
        Me.lblOther = New System.Windows.Forms.Label()
        Me.picDummyPictureBox = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusBar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.PictureWallpaper = New System.Windows.Forms.PictureBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.MainMenu1 = New WRDB.Controls.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileImportAux = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBMDUtil = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCreateHnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCreateQnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCreateXsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCreateSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileCreateLat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCreateWit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCreateBcf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCreatePow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCreateMet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBuild = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBuildHnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBuildQnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBuildXsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBuildSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileBuildLat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBuildWit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBuildBcf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBuildPow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBuildMet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenHnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenQnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenXsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileOpenLat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenWit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenBcf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenPow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenMet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOutputBmd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOutputText = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileOutputRouting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOutputHnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOutputQnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileMRU = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditResetPaths = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditHnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditQnp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditLatH = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditWit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditXsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditBcfH = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditLatQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditMet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditBcfQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditPrefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunH = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunBoth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunRQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunHQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRunPost = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRunWRDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpGettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpTechnical = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpEMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.trkZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuOpen.SuspendLayout()
        Me.Toolbar.SuspendLayout()
        Me.SSTabMain.SuspendLayout()
        Me._SSTabMain_TabPage0.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.FrameAuxH.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.FrameAuxQ.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me._SSTabMain_TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.frameDisplay.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.picDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuDiagram.SuspendLayout()
        Me._SSTabMain_TabPage2.SuspendLayout()
        Me.mnuFileList.SuspendLayout()
        Me.tbFileList.SuspendLayout()
        CType(Me.picDummyPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureWallpaper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtHnp
        '
        Me.txtHnp.AcceptsReturn = True
        Me.txtHnp.AllowDrop = True
        Me.txtHnp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHnp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtHnp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtHnp.BackColor = System.Drawing.SystemColors.Window
        Me.txtHnp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHnp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtHnp, resources.GetString("txtHnp.HelpString"))
        Me.txtHnp.Location = New System.Drawing.Point(185, 88)
        Me.txtHnp.MaxLength = 0
        Me.txtHnp.Name = "txtHnp"
        Me.txtHnp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtHnp, True)
        Me.txtHnp.Size = New System.Drawing.Size(274, 23)
        Me.txtHnp.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtHnp, "Name of file containing hydrodynamic model input data")
        '
        'txtQnp
        '
        Me.txtQnp.AcceptsReturn = True
        Me.txtQnp.AllowDrop = True
        Me.txtQnp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQnp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtQnp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtQnp.BackColor = System.Drawing.SystemColors.Window
        Me.txtQnp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQnp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtQnp, resources.GetString("txtQnp.HelpString"))
        Me.txtQnp.Location = New System.Drawing.Point(185, 117)
        Me.txtQnp.MaxLength = 0
        Me.txtQnp.Name = "txtQnp"
        Me.txtQnp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtQnp, True)
        Me.txtQnp.Size = New System.Drawing.Size(274, 23)
        Me.txtQnp.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtQnp, "Name of file containing water quality model input data")
        '
        'cboBcfH
        '
        Me.cboBcfH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBcfH.BackColor = System.Drawing.SystemColors.Window
        Me.cboBcfH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBcfH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboBcfH, resources.GetString("cboBcfH.HelpString"))
        Me.cboBcfH.Location = New System.Drawing.Point(133, 90)
        Me.cboBcfH.Name = "cboBcfH"
        Me.cboBcfH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboBcfH, True)
        Me.cboBcfH.Size = New System.Drawing.Size(326, 23)
        Me.cboBcfH.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cboBcfH, "Please specify these files in the Hydrodynamic editor, Branch Info tab")
        '
        'txtLatH
        '
        Me.txtLatH.AcceptsReturn = True
        Me.txtLatH.AllowDrop = True
        Me.txtLatH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLatH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLatH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtLatH.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtLatH, "This file contains time series data of lateral inflow flow rates for watersheds an" & _
        "d point sources.  These inflow flow rates are all that is necessary for the hydr" & _
        "odynamic simulation.")
        Me.txtLatH.Location = New System.Drawing.Point(133, 3)
        Me.txtLatH.MaxLength = 0
        Me.txtLatH.Name = "txtLatH"
        Me.txtLatH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtLatH, True)
        Me.txtLatH.Size = New System.Drawing.Size(326, 23)
        Me.txtLatH.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtLatH, "Name of file containing time series of lateral inflows")
        '
        'txtWit
        '
        Me.txtWit.AcceptsReturn = True
        Me.txtWit.AllowDrop = True
        Me.txtWit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtWit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtWit.BackColor = System.Drawing.SystemColors.Window
        Me.txtWit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtWit, "This file contains time series data for water withdrawal flow rates such as those " & _
        "associated with water supply sources.")
        Me.txtWit.Location = New System.Drawing.Point(133, 32)
        Me.txtWit.MaxLength = 0
        Me.txtWit.Name = "txtWit"
        Me.txtWit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtWit, True)
        Me.txtWit.Size = New System.Drawing.Size(326, 23)
        Me.txtWit.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtWit, "Name of file containing time series of point withdrawals")
        '
        'txtXsg
        '
        Me.txtXsg.AcceptsReturn = True
        Me.txtXsg.AllowDrop = True
        Me.txtXsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtXsg.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtXsg.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtXsg.BackColor = System.Drawing.SystemColors.Window
        Me.txtXsg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXsg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtXsg, resources.GetString("txtXsg.HelpString"))
        Me.txtXsg.Location = New System.Drawing.Point(133, 61)
        Me.txtXsg.MaxLength = 0
        Me.txtXsg.Name = "txtXsg"
        Me.txtXsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtXsg, True)
        Me.txtXsg.Size = New System.Drawing.Size(326, 23)
        Me.txtXsg.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtXsg, "Name of file containing library of cross sections which may be selected (see Bran" & _
        "ch Info -> Cross Section tabs)")
        '
        'txtLatQ
        '
        Me.txtLatQ.AcceptsReturn = True
        Me.txtLatQ.AllowDrop = True
        Me.txtLatQ.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLatQ.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLatQ.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtLatQ.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatQ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatQ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtLatQ, resources.GetString("txtLatQ.HelpString"))
        Me.txtLatQ.Location = New System.Drawing.Point(134, 3)
        Me.txtLatQ.MaxLength = 0
        Me.txtLatQ.Name = "txtLatQ"
        Me.txtLatQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtLatQ, True)
        Me.txtLatQ.Size = New System.Drawing.Size(325, 23)
        Me.txtLatQ.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtLatQ, "Name of file containing time series of water quality data for lateral inflows")
        '
        'cboBcfQ
        '
        Me.cboBcfQ.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBcfQ.BackColor = System.Drawing.SystemColors.Window
        Me.cboBcfQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBcfQ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboBcfQ, resources.GetString("cboBcfQ.HelpString"))
        Me.cboBcfQ.Location = New System.Drawing.Point(134, 90)
        Me.cboBcfQ.Name = "cboBcfQ"
        Me.cboBcfQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboBcfQ, True)
        Me.cboBcfQ.Size = New System.Drawing.Size(325, 23)
        Me.cboBcfQ.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cboBcfQ, "Please specify these files in the Water Quality editor, Branch Info tab")
        '
        'txtPow
        '
        Me.txtPow.AcceptsReturn = True
        Me.txtPow.AllowDrop = True
        Me.txtPow.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPow.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPow.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtPow.BackColor = System.Drawing.SystemColors.Window
        Me.txtPow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtPow, resources.GetString("txtPow.HelpString"))
        Me.txtPow.Location = New System.Drawing.Point(134, 32)
        Me.txtPow.MaxLength = 0
        Me.txtPow.Name = "txtPow"
        Me.txtPow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtPow, True)
        Me.txtPow.Size = New System.Drawing.Size(325, 23)
        Me.txtPow.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtPow, "Name of file containing time series of powerplant heat inputs")
        '
        'cboMet
        '
        Me.cboMet.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMet.BackColor = System.Drawing.SystemColors.Window
        Me.cboMet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMet.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboMet, resources.GetString("cboMet.HelpString"))
        Me.cboMet.Location = New System.Drawing.Point(134, 61)
        Me.cboMet.Name = "cboMet"
        Me.cboMet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboMet, True)
        Me.cboMet.Size = New System.Drawing.Size(325, 23)
        Me.cboMet.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cboMet, "List of Meteorological files containing time series of met data")
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtDescription, 3)
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescription, "Enter a description of this project in this field.")
        Me.txtDescription.Location = New System.Drawing.Point(79, 3)
        Me.txtDescription.MaxLength = 0
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtDescription, True)
        Me.txtDescription.Size = New System.Drawing.Size(426, 79)
        Me.txtDescription.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDescription, "Description of this project file")
        '
        'trkZoom
        '
        Me.trkZoom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trkZoom.AutoSize = False
        Me.trkZoom.BackColor = System.Drawing.SystemColors.Window
        Me.HelpProvider1.SetHelpString(Me.trkZoom, "Slide this control to the right to zoom in on the network diagram; use the horizo" & _
        "ntal and vertical scroll bars to move around.")
        Me.trkZoom.LargeChange = 1
        Me.trkZoom.Location = New System.Drawing.Point(380, 3)
        Me.trkZoom.Maximum = 6
        Me.trkZoom.Minimum = 1
        Me.trkZoom.Name = "trkZoom"
        Me.HelpProvider1.SetShowHelp(Me.trkZoom, True)
        Me.trkZoom.Size = New System.Drawing.Size(125, 27)
        Me.trkZoom.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.trkZoom, "Zoom Network diagram")
        Me.trkZoom.Value = 1
        '
        'btnHnp
        '
        Me.btnHnp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHnp.AutoSize = True
        Me.btnHnp.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnHnp, "Edit file (or click down arrow for other options)")
        Me.btnHnp.Image = CType(resources.GetObject("btnHnp.Image"), System.Drawing.Image)
        Me.btnHnp.Location = New System.Drawing.Point(465, 88)
        Me.btnHnp.Name = "btnHnp"
        Me.HelpProvider1.SetShowHelp(Me.btnHnp, True)
        Me.btnHnp.Size = New System.Drawing.Size(40, 22)
        Me.btnHnp.SplitMenu = Nothing
        Me.btnHnp.SplitMenuStrip = Me.mnuOpen
        Me.btnHnp.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnHnp, "Edit file (or click down arrow for other options)")
        Me.btnHnp.UseVisualStyleBackColor = True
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
        Me.mnuOpenBuild.Image = My.Resources.AddToFavoritesHS
        Me.mnuOpenBuild.Name = "mnuOpenBuild"
        Me.mnuOpenBuild.Size = New System.Drawing.Size(202, 22)
        Me.mnuOpenBuild.Text = "Build New File..."
        '
        'mnuOpenRemove
        '
        Me.mnuOpenRemove.Image = My.Resources.DeleteFolderHS
        Me.mnuOpenRemove.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuOpenRemove.Name = "mnuOpenRemove"
        Me.mnuOpenRemove.Size = New System.Drawing.Size(202, 22)
        Me.mnuOpenRemove.Text = "Remove File"
        '
        'btnQnp
        '
        Me.btnQnp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnQnp.AutoSize = True
        Me.btnQnp.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnQnp, "Edit file (or click down arrow for other options)")
        Me.btnQnp.Image = My.Resources.EditTableHS
        Me.btnQnp.Location = New System.Drawing.Point(465, 117)
        Me.btnQnp.Name = "btnQnp"
        Me.HelpProvider1.SetShowHelp(Me.btnQnp, True)
        Me.btnQnp.Size = New System.Drawing.Size(40, 22)
        Me.btnQnp.SplitMenu = Nothing
        Me.btnQnp.SplitMenuStrip = Me.mnuOpen
        Me.btnQnp.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnQnp, "Edit file (or click down arrow for other options)")
        Me.btnQnp.UseVisualStyleBackColor = True
        '
        'btnLatH
        '
        Me.btnLatH.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnLatH.AutoSize = True
        Me.btnLatH.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnLatH, "Edit file (or click down arrow for other options)")
        Me.btnLatH.Image = CType(resources.GetObject("btnLatH.Image"), System.Drawing.Image)
        Me.btnLatH.Location = New System.Drawing.Point(465, 3)
        Me.btnLatH.Name = "btnLatH"
        Me.HelpProvider1.SetShowHelp(Me.btnLatH, True)
        Me.btnLatH.Size = New System.Drawing.Size(40, 22)
        Me.btnLatH.SplitMenu = Nothing
        Me.btnLatH.SplitMenuStrip = Me.mnuOpen
        Me.btnLatH.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnLatH, "Edit file (or click down arrow for other options)")
        Me.btnLatH.UseVisualStyleBackColor = True
        '
        'btnWit
        '
        Me.btnWit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnWit.AutoSize = True
        Me.btnWit.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnWit, "Edit file (or click down arrow for other options)")
        Me.btnWit.Image = CType(resources.GetObject("btnWit.Image"), System.Drawing.Image)
        Me.btnWit.Location = New System.Drawing.Point(465, 32)
        Me.btnWit.Name = "btnWit"
        Me.HelpProvider1.SetShowHelp(Me.btnWit, True)
        Me.btnWit.Size = New System.Drawing.Size(40, 22)
        Me.btnWit.SplitMenu = Nothing
        Me.btnWit.SplitMenuStrip = Me.mnuOpen
        Me.btnWit.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnWit, "Edit file (or click down arrow for other options)")
        Me.btnWit.UseVisualStyleBackColor = True
        '
        'btnXsg
        '
        Me.btnXsg.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnXsg.AutoSize = True
        Me.btnXsg.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnXsg, "Edit file (or click down arrow for other options)")
        Me.btnXsg.Image = CType(resources.GetObject("btnXsg.Image"), System.Drawing.Image)
        Me.btnXsg.Location = New System.Drawing.Point(465, 61)
        Me.btnXsg.Name = "btnXsg"
        Me.HelpProvider1.SetShowHelp(Me.btnXsg, True)
        Me.btnXsg.Size = New System.Drawing.Size(40, 22)
        Me.btnXsg.SplitMenu = Nothing
        Me.btnXsg.SplitMenuStrip = Me.mnuOpen
        Me.btnXsg.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnXsg, "Edit file (or click down arrow for other options)")
        Me.btnXsg.UseVisualStyleBackColor = True
        '
        'btnBcfH
        '
        Me.btnBcfH.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBcfH.AutoSize = True
        Me.btnBcfH.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnBcfH, "Edit file (or click down arrow for other options)")
        Me.btnBcfH.Image = CType(resources.GetObject("btnBcfH.Image"), System.Drawing.Image)
        Me.btnBcfH.Location = New System.Drawing.Point(465, 90)
        Me.btnBcfH.Name = "btnBcfH"
        Me.HelpProvider1.SetShowHelp(Me.btnBcfH, True)
        Me.btnBcfH.Size = New System.Drawing.Size(40, 22)
        Me.btnBcfH.SplitMenu = Nothing
        Me.btnBcfH.SplitMenuStrip = Me.mnuOpen
        Me.btnBcfH.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.btnBcfH, "Edit file (or click down arrow for other options)")
        Me.btnBcfH.UseVisualStyleBackColor = True
        '
        'btnLatQ
        '
        Me.btnLatQ.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnLatQ.AutoSize = True
        Me.btnLatQ.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnLatQ, "Edit file (or click down arrow for other options)")
        Me.btnLatQ.Image = CType(resources.GetObject("btnLatQ.Image"), System.Drawing.Image)
        Me.btnLatQ.Location = New System.Drawing.Point(465, 3)
        Me.btnLatQ.Name = "btnLatQ"
        Me.HelpProvider1.SetShowHelp(Me.btnLatQ, True)
        Me.btnLatQ.Size = New System.Drawing.Size(40, 22)
        Me.btnLatQ.SplitMenu = Nothing
        Me.btnLatQ.SplitMenuStrip = Me.mnuOpen
        Me.btnLatQ.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnLatQ, "Edit file (or click down arrow for other options)")
        Me.btnLatQ.UseVisualStyleBackColor = True
        '
        'btnPow
        '
        Me.btnPow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPow.AutoSize = True
        Me.btnPow.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnPow, "Edit file (or click down arrow for other options)")
        Me.btnPow.Image = CType(resources.GetObject("btnPow.Image"), System.Drawing.Image)
        Me.btnPow.Location = New System.Drawing.Point(465, 32)
        Me.btnPow.Name = "btnPow"
        Me.HelpProvider1.SetShowHelp(Me.btnPow, True)
        Me.btnPow.Size = New System.Drawing.Size(40, 22)
        Me.btnPow.SplitMenu = Nothing
        Me.btnPow.SplitMenuStrip = Me.mnuOpen
        Me.btnPow.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnPow, "Edit file (or click down arrow for other options)")
        Me.btnPow.UseVisualStyleBackColor = True
        '
        'btnMet
        '
        Me.btnMet.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMet.AutoSize = True
        Me.btnMet.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnMet, "Edit file (or click down arrow for other options)")
        Me.btnMet.Image = CType(resources.GetObject("btnMet.Image"), System.Drawing.Image)
        Me.btnMet.Location = New System.Drawing.Point(465, 61)
        Me.btnMet.Name = "btnMet"
        Me.HelpProvider1.SetShowHelp(Me.btnMet, True)
        Me.btnMet.Size = New System.Drawing.Size(40, 22)
        Me.btnMet.SplitMenu = Nothing
        Me.btnMet.SplitMenuStrip = Me.mnuOpen
        Me.btnMet.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnMet, "Edit file (or click down arrow for other options)")
        Me.btnMet.UseVisualStyleBackColor = True
        '
        'btnBcfQ
        '
        Me.btnBcfQ.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBcfQ.AutoSize = True
        Me.btnBcfQ.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnBcfQ, "Edit file (or click down arrow for other options)")
        Me.btnBcfQ.Image = CType(resources.GetObject("btnBcfQ.Image"), System.Drawing.Image)
        Me.btnBcfQ.Location = New System.Drawing.Point(465, 90)
        Me.btnBcfQ.Name = "btnBcfQ"
        Me.HelpProvider1.SetShowHelp(Me.btnBcfQ, True)
        Me.btnBcfQ.Size = New System.Drawing.Size(40, 22)
        Me.btnBcfQ.SplitMenu = Nothing
        Me.btnBcfQ.SplitMenuStrip = Me.mnuOpen
        Me.btnBcfQ.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.btnBcfQ, "Edit file (or click down arrow for other options)")
        Me.btnBcfQ.UseVisualStyleBackColor = True
        '
        'btnCheckAll
        '
        Me.btnCheckAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCheckAll.BackColor = System.Drawing.Color.Transparent
        Me.btnCheckAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnCheckAll, "Click this button to check all display boxes to the left.")
        Me.btnCheckAll.Location = New System.Drawing.Point(486, 3)
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnCheckAll, True)
        Me.btnCheckAll.Size = New System.Drawing.Size(76, 27)
        Me.btnCheckAll.TabIndex = 5
        Me.btnCheckAll.Text = "Display &All"
        Me.ToolTip1.SetToolTip(Me.btnCheckAll, "Check all boxes to left")
        Me.btnCheckAll.UseVisualStyleBackColor = True
        '
        'chkLatInflows
        '
        Me.chkLatInflows.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkLatInflows.AutoSize = True
        Me.chkLatInflows.BackColor = System.Drawing.Color.Transparent
        Me.chkLatInflows.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HelpProvider1.SetHelpString(Me.chkLatInflows, "Check this to display lateral inflow locations on the diagram.")
        Me.chkLatInflows.Location = New System.Drawing.Point(111, 7)
        Me.chkLatInflows.Name = "chkLatInflows"
        Me.chkLatInflows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkLatInflows, True)
        Me.chkLatInflows.Size = New System.Drawing.Size(102, 19)
        Me.chkLatInflows.TabIndex = 1
        Me.chkLatInflows.Text = "&Lateral Inflows"
        Me.ToolTip1.SetToolTip(Me.chkLatInflows, "Display lateral inflow locations as green downward arrows")
        Me.chkLatInflows.UseVisualStyleBackColor = False
        '
        'chkXSectNames
        '
        Me.chkXSectNames.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkXSectNames.AutoSize = True
        Me.chkXSectNames.BackColor = System.Drawing.Color.Transparent
        Me.chkXSectNames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.chkXSectNames, "Check this to display cross section names on the diagram.")
        Me.chkXSectNames.Location = New System.Drawing.Point(3, 7)
        Me.chkXSectNames.Name = "chkXSectNames"
        Me.chkXSectNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkXSectNames, True)
        Me.chkXSectNames.Size = New System.Drawing.Size(102, 19)
        Me.chkXSectNames.TabIndex = 0
        Me.chkXSectNames.Text = "&Cross Sections"
        Me.ToolTip1.SetToolTip(Me.chkXSectNames, "Display cross section names below branches")
        Me.chkXSectNames.UseVisualStyleBackColor = False
        '
        'chkMetFiles
        '
        Me.chkMetFiles.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkMetFiles.AutoSize = True
        Me.chkMetFiles.BackColor = System.Drawing.Color.Transparent
        Me.chkMetFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.chkMetFiles, "Check this to display a list of meteorologic files used in this model in the lower" & _
        " right corner of the diagram.")
        Me.chkMetFiles.Location = New System.Drawing.Point(407, 7)
        Me.chkMetFiles.Name = "chkMetFiles"
        Me.chkMetFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkMetFiles, True)
        Me.chkMetFiles.Size = New System.Drawing.Size(73, 19)
        Me.chkMetFiles.TabIndex = 4
        Me.chkMetFiles.Text = "&Met Files"
        Me.ToolTip1.SetToolTip(Me.chkMetFiles, "Display meteorologic file extent in lower right corner")
        Me.chkMetFiles.UseVisualStyleBackColor = False
        '
        'chkHeatLoads
        '
        Me.chkHeatLoads.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkHeatLoads.AutoSize = True
        Me.chkHeatLoads.BackColor = System.Drawing.Color.Transparent
        Me.chkHeatLoads.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.HelpProvider1.SetHelpString(Me.chkHeatLoads, "Check this to display heat load (power) withdrawals and inputs on the diagram.")
        Me.chkHeatLoads.Location = New System.Drawing.Point(316, 7)
        Me.chkHeatLoads.Name = "chkHeatLoads"
        Me.chkHeatLoads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkHeatLoads, True)
        Me.chkHeatLoads.Size = New System.Drawing.Size(85, 19)
        Me.chkHeatLoads.TabIndex = 3
        Me.chkHeatLoads.Text = "&Heat Loads"
        Me.ToolTip1.SetToolTip(Me.chkHeatLoads, "Display heat load (power) withdrawals and inputs as magenta arrows")
        Me.chkHeatLoads.UseVisualStyleBackColor = False
        '
        'chkWithdrawals
        '
        Me.chkWithdrawals.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkWithdrawals.AutoSize = True
        Me.chkWithdrawals.BackColor = System.Drawing.Color.Transparent
        Me.chkWithdrawals.ForeColor = System.Drawing.Color.Red
        Me.HelpProvider1.SetHelpString(Me.chkWithdrawals, "Check this to display withdrawal locations on the diagram.")
        Me.chkWithdrawals.Location = New System.Drawing.Point(219, 7)
        Me.chkWithdrawals.Name = "chkWithdrawals"
        Me.chkWithdrawals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkWithdrawals, True)
        Me.chkWithdrawals.Size = New System.Drawing.Size(91, 19)
        Me.chkWithdrawals.TabIndex = 2
        Me.chkWithdrawals.Text = "&Withdrawals"
        Me.ToolTip1.SetToolTip(Me.chkWithdrawals, "Display withdrawal locations as red upward arrows")
        Me.chkWithdrawals.UseVisualStyleBackColor = False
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
        Me.ilToolbar.Images.SetKeyName(15, "Run")
        Me.ilToolbar.Images.SetKeyName(16, "WRDB")
        Me.ilToolbar.Images.SetKeyName(17, "WhatsThis")
        Me.ilToolbar.Images.SetKeyName(18, "PostRiv")
        Me.ilToolbar.Images.SetKeyName(19, "PostRiv2")
        Me.ilToolbar.Images.SetKeyName(20, "PostRiv3")
        Me.ilToolbar.Images.SetKeyName(21, "")
        Me.ilToolbar.Images.SetKeyName(22, "Riv1Q2")
        Me.ilToolbar.Images.SetKeyName(23, "PostRiv4")
        Me.ilToolbar.Images.SetKeyName(24, "PostRiv5")
        Me.ilToolbar.Images.SetKeyName(25, "EditTableHS.png")
        '
        'ImageListMenu
        '
        Me.ImageListMenu.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageListMenu.ImageStream = CType(resources.GetObject("ImageListMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMenu.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageListMenu.Images.SetKeyName(0, "Open")
        Me.ImageListMenu.Images.SetKeyName(1, "New")
        Me.ImageListMenu.Images.SetKeyName(2, "Edit")
        Me.ImageListMenu.Images.SetKeyName(3, "Close")
        '
        'Toolbar
        '
        Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider1.SetHelpString(Me.Toolbar, "This toolbar provides shortcuts to frequently used commands found on menus.")
        Me.Toolbar.ImageList = Me.ilToolbar
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._Toolbar_Button1, Me._Toolbar_Button2, Me.ToolStripButton2, Me._Toolbar_Button3, Me._Toolbar_Button4, Me._Toolbar_Button5, Me.tbBuild, Me.ToolStripSeparator2, Me.ToolStripButton8, Me._Toolbar_Button6, Me._Toolbar_Button7, Me._Toolbar_Button8, Me._Toolbar_Button9, Me.tbRunR, Me.tbRunH, Me.tbRunQ, Me.tbRunBoth, Me.ToolStripSeparator1, Me._Toolbar_Button12, Me._Toolbar_Button13, Me._Toolbar_Button14, Me._Toolbar_Button16, Me.tbHelpWhatsThis})
        Me.Toolbar.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar.Name = "Toolbar"
        Me.HelpProvider1.SetShowHelp(Me.Toolbar, True)
        Me.Toolbar.Size = New System.Drawing.Size(528, 25)
        Me.Toolbar.TabIndex = 1
        '
        '_Toolbar_Button1
        '
        Me._Toolbar_Button1.AutoSize = False
        Me._Toolbar_Button1.Image = My.Resources.NewReportHS
        Me._Toolbar_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button1.Name = "_Toolbar_Button1"
        Me._Toolbar_Button1.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button1.ToolTipText = "New Project (Ctrl+N)"
        '
        '_Toolbar_Button2
        '
        Me._Toolbar_Button2.AutoSize = False
        Me._Toolbar_Button2.Image = My.Resources.book_open
        Me._Toolbar_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me._Toolbar_Button2.Name = "_Toolbar_Button2"
        Me._Toolbar_Button2.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button2.ToolTipText = "Open (Ctrl+O)"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.PreviousPageHS
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        Me.ToolStripButton2.ToolTipText = "Open Last (Ctrl+L)"
        '
        '_Toolbar_Button3
        '
        Me._Toolbar_Button3.AutoSize = False
        Me._Toolbar_Button3.Image = CType(resources.GetObject("_Toolbar_Button3.Image"), System.Drawing.Image)
        Me._Toolbar_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button3.Name = "_Toolbar_Button3"
        Me._Toolbar_Button3.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button3.ToolTipText = "Save (Ctrl+S)"
        '
        '_Toolbar_Button4
        '
        Me._Toolbar_Button4.AutoSize = False
        Me._Toolbar_Button4.Image = CType(resources.GetObject("_Toolbar_Button4.Image"), System.Drawing.Image)
        Me._Toolbar_Button4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button4.ImageTransparentColor = System.Drawing.Color.White
        Me._Toolbar_Button4.Name = "_Toolbar_Button4"
        Me._Toolbar_Button4.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button4.ToolTipText = "Close"
        '
        '_Toolbar_Button5
        '
        Me._Toolbar_Button5.AutoSize = False
        Me._Toolbar_Button5.Name = "_Toolbar_Button5"
        Me._Toolbar_Button5.Size = New System.Drawing.Size(6, 25)
        '
        'tbBuild
        '
        Me.tbBuild.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBuild.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbBuildHNP, Me.tbBuildQNP, Me.tbBuildXSG, Me.ToolStripSeparator3, Me.tbBuildLat, Me.tbBuildWit, Me.tbBuildBcf, Me.tbBuildPow, Me.tbBuildMet})
        Me.tbBuild.Image = My.Resources.AddToFavoritesHS
        Me.tbBuild.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbBuild.Name = "tbBuild"
        Me.tbBuild.Size = New System.Drawing.Size(29, 22)
        Me.tbBuild.Text = "ToolStripDropDownButton1"
        Me.tbBuild.ToolTipText = "Build input data file using the Deliberator"
        '
        'tbBuildHNP
        '
        Me.tbBuildHNP.Image = My.Resources.btnH16x16
        Me.tbBuildHNP.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbBuildHNP.Name = "tbBuildHNP"
        Me.tbBuildHNP.Size = New System.Drawing.Size(195, 22)
        Me.tbBuildHNP.Text = "&Hydrodynamic Input..."
        Me.tbBuildHNP.ToolTipText = "Build new Hydrodynamic and Cross Section input files by importing from HEC-2 or H" & _
    "EC-RAS"
        '
        'tbBuildQNP
        '
        Me.tbBuildQNP.Image = My.Resources.btnWQ2
        Me.tbBuildQNP.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbBuildQNP.Name = "tbBuildQNP"
        Me.tbBuildQNP.Size = New System.Drawing.Size(195, 22)
        Me.tbBuildQNP.Text = "Water &Quality Input..."
        Me.tbBuildQNP.ToolTipText = "Build a new Water Quality input file based on an exisint Hydrodynamic input file"
        '
        'tbBuildXSG
        '
        Me.tbBuildXSG.Image = My.Resources.DocXSect
        Me.tbBuildXSG.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbBuildXSG.Name = "tbBuildXSG"
        Me.tbBuildXSG.Size = New System.Drawing.Size(195, 22)
        Me.tbBuildXSG.Text = "&Cross Section Library..."
        Me.tbBuildXSG.ToolTipText = "Build new Cross Section input file by importing from HEC-2 or HEC-RAS"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(192, 6)
        '
        'tbBuildLat
        '
        Me.tbBuildLat.Image = My.Resources.DocLat
        Me.tbBuildLat.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbBuildLat.Name = "tbBuildLat"
        Me.tbBuildLat.Size = New System.Drawing.Size(195, 22)
        Me.tbBuildLat.Text = "&Lateral Inflows..."
        Me.tbBuildLat.ToolTipText = "Build a new Lateral Inflow input file by importing time series data from one or " & _
    "more data tables"
        '
        'tbBuildWit
        '
        Me.tbBuildWit.Image = My.Resources.DocWit
        Me.tbBuildWit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbBuildWit.Name = "tbBuildWit"
        Me.tbBuildWit.Size = New System.Drawing.Size(195, 22)
        Me.tbBuildWit.Text = "&Withdrawals..."
        Me.tbBuildWit.ToolTipText = "Build a new Withdrawal input file by importing time series data from one or more " & _
    "data tables"
        '
        'tbBuildBcf
        '
        Me.tbBuildBcf.Image = My.Resources.DocBcf
        Me.tbBuildBcf.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbBuildBcf.Name = "tbBuildBcf"
        Me.tbBuildBcf.Size = New System.Drawing.Size(195, 22)
        Me.tbBuildBcf.Text = "&Boundary Conditions..."
        Me.tbBuildBcf.ToolTipText = "Build a new Boundary Condition input file by importing time series data from one " & _
    "or more data tables"
        '
        'tbBuildPow
        '
        Me.tbBuildPow.Image = My.Resources.DocPow
        Me.tbBuildPow.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbBuildPow.Name = "tbBuildPow"
        Me.tbBuildPow.Size = New System.Drawing.Size(195, 22)
        Me.tbBuildPow.Text = "&Heat Loads..."
        Me.tbBuildPow.ToolTipText = "Build a new Heat Load input file by importing time series data from one or more d" & _
    "ata tables"
        '
        'tbBuildMet
        '
        Me.tbBuildMet.Image = My.Resources.DocMet
        Me.tbBuildMet.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbBuildMet.Name = "tbBuildMet"
        Me.tbBuildMet.Size = New System.Drawing.Size(195, 22)
        Me.tbBuildMet.Text = "&Meteorologic..."
        Me.tbBuildMet.ToolTipText = "Build a new Meteorologic input file by importing time series data from one or mor" & _
    "e data tables"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = My.Resources.Edit_UndoHS
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "ToolStripButton8"
        Me.ToolStripButton8.ToolTipText = "Undo previous edit in textbox or grid"
        '
        '_Toolbar_Button6
        '
        Me._Toolbar_Button6.AutoSize = False
        Me._Toolbar_Button6.Image = My.Resources.CutHS
        Me._Toolbar_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button6.Name = "_Toolbar_Button6"
        Me._Toolbar_Button6.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button6.ToolTipText = "Cut to Clipboard (Ctrl+X)"
        '
        '_Toolbar_Button7
        '
        Me._Toolbar_Button7.AutoSize = False
        Me._Toolbar_Button7.Image = My.Resources.CopyHS
        Me._Toolbar_Button7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button7.Name = "_Toolbar_Button7"
        Me._Toolbar_Button7.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button7.ToolTipText = "Copy to Clipboard (Ctrl+C)"
        '
        '_Toolbar_Button8
        '
        Me._Toolbar_Button8.AutoSize = False
        Me._Toolbar_Button8.Image = My.Resources.PasteHS
        Me._Toolbar_Button8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button8.Name = "_Toolbar_Button8"
        Me._Toolbar_Button8.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button8.ToolTipText = "Paste from Clipboard (Ctrl+V)"
        '
        '_Toolbar_Button9
        '
        Me._Toolbar_Button9.AutoSize = False
        Me._Toolbar_Button9.Name = "_Toolbar_Button9"
        Me._Toolbar_Button9.Size = New System.Drawing.Size(6, 25)
        '
        'tbRunR
        '
        Me.tbRunR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRunR.Image = My.Resources.btnR16x16
        Me.tbRunR.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbRunR.Name = "tbRunR"
        Me.tbRunR.Size = New System.Drawing.Size(23, 22)
        Me.tbRunR.Text = "Quasi-Unsteady &Routing"
        Me.tbRunR.ToolTipText = "Run quasi-unsteady storage routing hydraulic simulation then stop"
        '
        'tbRunH
        '
        Me.tbRunH.AutoSize = False
        Me.tbRunH.Image = CType(resources.GetObject("tbRunH.Image"), System.Drawing.Image)
        Me.tbRunH.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRunH.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbRunH.Name = "tbRunH"
        Me.tbRunH.Size = New System.Drawing.Size(24, 21)
        Me.tbRunH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbRunH.ToolTipText = "Run hydrodynamic simulation (F5)"
        '
        'tbRunQ
        '
        Me.tbRunQ.AutoSize = False
        Me.tbRunQ.Image = CType(resources.GetObject("tbRunQ.Image"), System.Drawing.Image)
        Me.tbRunQ.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRunQ.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbRunQ.Name = "tbRunQ"
        Me.tbRunQ.Size = New System.Drawing.Size(24, 21)
        Me.tbRunQ.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbRunQ.ToolTipText = "Run water quality simulation (F6)"
        '
        'tbRunBoth
        '
        Me.tbRunBoth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRunBoth.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbRunRQ, Me.tbRunHQ})
        Me.tbRunBoth.Image = My.Resources.PlayHS
        Me.tbRunBoth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRunBoth.Name = "tbRunBoth"
        Me.tbRunBoth.Size = New System.Drawing.Size(32, 22)
        Me.tbRunBoth.Text = "ToolStripButton2"
        Me.tbRunBoth.ToolTipText = "Run hydraulic simulation then immediately run water quality simulation"
        '
        'tbRunRQ
        '
        Me.tbRunRQ.Image = My.Resources.PlayHS
        Me.tbRunRQ.Name = "tbRunRQ"
        Me.tbRunRQ.Size = New System.Drawing.Size(149, 22)
        Me.tbRunRQ.Text = "Riv1R->Riv1Q"
        Me.tbRunRQ.ToolTipText = "Run quasi-unsteady simulation then immediately run water quality simulation"
        '
        'tbRunHQ
        '
        Me.tbRunHQ.Image = My.Resources.PlayHS
        Me.tbRunHQ.Name = "tbRunHQ"
        Me.tbRunHQ.Size = New System.Drawing.Size(149, 22)
        Me.tbRunHQ.Text = "Riv1H->Riv1Q"
        Me.tbRunHQ.ToolTipText = "Run hydrodynamic simulation then immediately run water quality simulation"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        '_Toolbar_Button12
        '
        Me._Toolbar_Button12.AutoSize = False
        Me._Toolbar_Button12.Image = My.Resources.btnPostRiv
        Me._Toolbar_Button12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button12.ImageTransparentColor = System.Drawing.Color.Silver
        Me._Toolbar_Button12.Name = "_Toolbar_Button12"
        Me._Toolbar_Button12.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button12.ToolTipText = "Run WRDB Graph Post-Processor and display previous graph (F11)"
        '
        '_Toolbar_Button13
        '
        Me._Toolbar_Button13.AutoSize = False
        Me._Toolbar_Button13.Image = My.Resources.WRDB
        Me._Toolbar_Button13.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button13.Name = "_Toolbar_Button13"
        Me._Toolbar_Button13.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button13.ToolTipText = "Run Water Resources Database (WRDB) application (F12)"
        '
        '_Toolbar_Button14
        '
        Me._Toolbar_Button14.AutoSize = False
        Me._Toolbar_Button14.Name = "_Toolbar_Button14"
        Me._Toolbar_Button14.Size = New System.Drawing.Size(6, 25)
        '
        '_Toolbar_Button16
        '
        Me._Toolbar_Button16.AutoSize = False
        Me._Toolbar_Button16.Image = My.Resources.Help
        Me._Toolbar_Button16.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button16.Name = "_Toolbar_Button16"
        Me._Toolbar_Button16.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button16.ToolTipText = "Display User's Guide"
        '
        'tbHelpWhatsThis
        '
        Me.tbHelpWhatsThis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbHelpWhatsThis.Image = My.Resources.QuickInfo
        Me.tbHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbHelpWhatsThis.Name = "tbHelpWhatsThis"
        Me.tbHelpWhatsThis.Size = New System.Drawing.Size(23, 22)
        Me.tbHelpWhatsThis.ToolTipText = resources.GetString("tbHelpWhatsThis.ToolTipText")
        '
        'SSTabMain
        '
        Me.SSTabMain.Controls.Add(Me._SSTabMain_TabPage0)
        Me.SSTabMain.Controls.Add(Me._SSTabMain_TabPage1)
        Me.SSTabMain.Controls.Add(Me._SSTabMain_TabPage2)
        Me.SSTabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SSTabMain.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.SSTabMain.ForeColor = System.Drawing.Color.Blue
        Me.HelpProvider1.SetHelpString(Me.SSTabMain, "Click this tab to switch between editing of DorteVan modeling files and selection o" & _
        "f ""Other"" project files or to view the network diagram.")
        Me.SSTabMain.HotTrack = True
        Me.SSTabMain.ImageList = Me.ImageList1
        Me.SSTabMain.ItemSize = New System.Drawing.Size(42, 40)
        Me.SSTabMain.Location = New System.Drawing.Point(0, 49)
        Me.SSTabMain.Name = "SSTabMain"
        Me.SSTabMain.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.SSTabMain, True)
        Me.SSTabMain.Size = New System.Drawing.Size(528, 531)
        Me.SSTabMain.TabIndex = 2
        Me.SSTabMain.TabStop = False
        '
        '_SSTabMain_TabPage0
        '
        Me._SSTabMain_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._SSTabMain_TabPage0.Controls.Add(Me.TableLayoutPanel1)
        Me._SSTabMain_TabPage0.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._SSTabMain_TabPage0.ForeColor = System.Drawing.Color.Blue
        Me._SSTabMain_TabPage0.ImageIndex = 0
        Me._SSTabMain_TabPage0.Location = New System.Drawing.Point(4, 44)
        Me._SSTabMain_TabPage0.Name = "_SSTabMain_TabPage0"
        Me._SSTabMain_TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTabMain_TabPage0.Size = New System.Drawing.Size(520, 483)
        Me._SSTabMain_TabPage0.TabIndex = 0
        Me._SSTabMain_TabPage0.Text = "   Model Input Files   "
        Me._SSTabMain_TabPage0.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FrameAuxH, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FrameAuxQ, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPRJName, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.22148!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.22148!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.55704!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(514, 477)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.lnkHnp, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtDescription, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkQnp, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblDescription, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnQnp, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtQnp, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtHnp, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnHnp, 3, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 29)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(508, 143)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'lnkHnp
        '
        Me.lnkHnp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkHnp.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lnkHnp, 2)
        Me.HelpProvider1.SetHelpString(Me.lnkHnp, resources.GetString("lnkHnp.HelpString"))
        Me.lnkHnp.Location = New System.Drawing.Point(3, 92)
        Me.lnkHnp.Name = "lnkHnp"
        Me.HelpProvider1.SetShowHelp(Me.lnkHnp, True)
        Me.lnkHnp.Size = New System.Drawing.Size(176, 15)
        Me.lnkHnp.TabIndex = 2
        Me.lnkHnp.TabStop = True
        Me.lnkHnp.Text = "&Hydrodynamic Input File (.hnp):"
        '
        'lnkQnp
        '
        Me.lnkQnp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkQnp.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lnkQnp, 2)
        Me.HelpProvider1.SetHelpString(Me.lnkQnp, resources.GetString("lnkQnp.HelpString"))
        Me.lnkQnp.Location = New System.Drawing.Point(3, 121)
        Me.lnkQnp.Name = "lnkQnp"
        Me.HelpProvider1.SetShowHelp(Me.lnkQnp, True)
        Me.lnkQnp.Size = New System.Drawing.Size(169, 15)
        Me.lnkQnp.TabIndex = 5
        Me.lnkQnp.TabStop = True
        Me.lnkQnp.Text = "Water &Quality Input File (.qnp):"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription.Location = New System.Drawing.Point(3, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(70, 15)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "&Description:"
        '
        'FrameAuxH
        '
        Me.FrameAuxH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrameAuxH.AutoSize = True
        Me.FrameAuxH.BackColor = System.Drawing.Color.Transparent
        Me.FrameAuxH.Controls.Add(Me.TableLayoutPanel4)
        Me.FrameAuxH.ForeColor = System.Drawing.SystemColors.Highlight
        Me.FrameAuxH.Location = New System.Drawing.Point(3, 183)
        Me.FrameAuxH.Name = "FrameAuxH"
        Me.FrameAuxH.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameAuxH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameAuxH.Size = New System.Drawing.Size(508, 132)
        Me.FrameAuxH.TabIndex = 2
        Me.FrameAuxH.TabStop = False
        Me.FrameAuxH.Text = "Auxiliary Files for Hydrodynamic Simulation"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.lnkLatH, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnBcfH, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.txtLatH, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnXsg, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lnkBcfH, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.btnWit, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnLatH, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboBcfH, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.lnkXsg, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtXsg, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtWit, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lnkWit, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 16)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(508, 116)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'lnkLatH
        '
        Me.lnkLatH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkLatH.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkLatH, "This file contains time series data of lateral inflow flow rates for watersheds an" & _
        "d point sources.  These inflow flow rates are all that is necessary for the hydr" & _
        "odynamic simulation.")
        Me.lnkLatH.Location = New System.Drawing.Point(3, 7)
        Me.lnkLatH.Name = "lnkLatH"
        Me.HelpProvider1.SetShowHelp(Me.lnkLatH, True)
        Me.lnkLatH.Size = New System.Drawing.Size(113, 15)
        Me.lnkLatH.TabIndex = 0
        Me.lnkLatH.TabStop = True
        Me.lnkLatH.Text = "&Lateral Inflows (.lat):"
        '
        'lnkBcfH
        '
        Me.lnkBcfH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkBcfH.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkBcfH, resources.GetString("lnkBcfH.HelpString"))
        Me.lnkBcfH.Location = New System.Drawing.Point(3, 94)
        Me.lnkBcfH.Name = "lnkBcfH"
        Me.HelpProvider1.SetShowHelp(Me.lnkBcfH, True)
        Me.lnkBcfH.Size = New System.Drawing.Size(124, 15)
        Me.lnkBcfH.TabIndex = 9
        Me.lnkBcfH.TabStop = True
        Me.lnkBcfH.Text = "&Boundary Cond (.bcf):"
        '
        'lnkXsg
        '
        Me.lnkXsg.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkXsg.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkXsg, resources.GetString("lnkXsg.HelpString"))
        Me.lnkXsg.Location = New System.Drawing.Point(3, 65)
        Me.lnkXsg.Name = "lnkXsg"
        Me.HelpProvider1.SetShowHelp(Me.lnkXsg, True)
        Me.lnkXsg.Size = New System.Drawing.Size(118, 15)
        Me.lnkXsg.TabIndex = 6
        Me.lnkXsg.TabStop = True
        Me.lnkXsg.Text = "&Cross Sections (.xsg):"
        '
        'lnkWit
        '
        Me.lnkWit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkWit.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkWit, "This file contains time series data for water withdrawal flow rates such as those " & _
        "associated with water supply sources.")
        Me.lnkWit.Location = New System.Drawing.Point(3, 36)
        Me.lnkWit.Name = "lnkWit"
        Me.HelpProvider1.SetShowHelp(Me.lnkWit, True)
        Me.lnkWit.Size = New System.Drawing.Size(105, 15)
        Me.lnkWit.TabIndex = 3
        Me.lnkWit.TabStop = True
        Me.lnkWit.Text = "&Withdrawals (.wit):"
        '
        'FrameAuxQ
        '
        Me.FrameAuxQ.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrameAuxQ.AutoSize = True
        Me.FrameAuxQ.BackColor = System.Drawing.Color.Transparent
        Me.FrameAuxQ.Controls.Add(Me.TableLayoutPanel5)
        Me.FrameAuxQ.ForeColor = System.Drawing.SystemColors.Highlight
        Me.FrameAuxQ.Location = New System.Drawing.Point(3, 334)
        Me.FrameAuxQ.Name = "FrameAuxQ"
        Me.FrameAuxQ.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameAuxQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameAuxQ.Size = New System.Drawing.Size(508, 132)
        Me.FrameAuxQ.TabIndex = 3
        Me.FrameAuxQ.TabStop = False
        Me.FrameAuxQ.Text = "Auxiliary Files for Water Quality Simulation"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.lnkLatQ, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnBcfQ, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lnkPow, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.btnMet, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lnkBcfQ, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.btnPow, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lnkMet, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.btnLatQ, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtLatQ, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboBcfQ, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.txtPow, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.cboMet, 1, 2)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 16)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(508, 116)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lnkLatQ
        '
        Me.lnkLatQ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkLatQ.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkLatQ, resources.GetString("lnkLatQ.HelpString"))
        Me.lnkLatQ.Location = New System.Drawing.Point(3, 7)
        Me.lnkLatQ.Name = "lnkLatQ"
        Me.HelpProvider1.SetShowHelp(Me.lnkLatQ, True)
        Me.lnkLatQ.Size = New System.Drawing.Size(113, 15)
        Me.lnkLatQ.TabIndex = 0
        Me.lnkLatQ.TabStop = True
        Me.lnkLatQ.Text = "&Lateral Inflows (.lat):"
        '
        'lnkPow
        '
        Me.lnkPow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkPow.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkPow, resources.GetString("lnkPow.HelpString"))
        Me.lnkPow.Location = New System.Drawing.Point(3, 36)
        Me.lnkPow.Name = "lnkPow"
        Me.HelpProvider1.SetShowHelp(Me.lnkPow, True)
        Me.lnkPow.Size = New System.Drawing.Size(101, 15)
        Me.lnkPow.TabIndex = 3
        Me.lnkPow.TabStop = True
        Me.lnkPow.Text = "Heat Load (.&pow):"
        '
        'lnkBcfQ
        '
        Me.lnkBcfQ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkBcfQ.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkBcfQ, resources.GetString("lnkBcfQ.HelpString"))
        Me.lnkBcfQ.Location = New System.Drawing.Point(3, 94)
        Me.lnkBcfQ.Name = "lnkBcfQ"
        Me.HelpProvider1.SetShowHelp(Me.lnkBcfQ, True)
        Me.lnkBcfQ.Size = New System.Drawing.Size(124, 15)
        Me.lnkBcfQ.TabIndex = 9
        Me.lnkBcfQ.TabStop = True
        Me.lnkBcfQ.Text = "&Boundary Cond (.bcf):"
        '
        'lnkMet
        '
        Me.lnkMet.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMet.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkMet, resources.GetString("lnkMet.HelpString"))
        Me.lnkMet.Location = New System.Drawing.Point(3, 65)
        Me.lnkMet.Name = "lnkMet"
        Me.HelpProvider1.SetShowHelp(Me.lnkMet, True)
        Me.lnkMet.Size = New System.Drawing.Size(125, 15)
        Me.lnkMet.TabIndex = 6
        Me.lnkMet.TabStop = True
        Me.lnkMet.Text = "&Meteorological (.met):"
        '
        'lblPRJName
        '
        Me.lblPRJName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPRJName.AutoSize = True
        Me.lblPRJName.BackColor = System.Drawing.Color.Transparent
        Me.lblPRJName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.lblPRJName.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HelpProvider1.SetHelpString(Me.lblPRJName, resources.GetString("lblPRJName.HelpString"))
        Me.lblPRJName.Location = New System.Drawing.Point(7, 6)
        Me.lblPRJName.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.lblPRJName.Name = "lblPRJName"
        Me.lblPRJName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.lblPRJName, True)
        Me.lblPRJName.Size = New System.Drawing.Size(500, 14)
        Me.lblPRJName.TabIndex = 0
        Me.lblPRJName.Text = "File Name:"
        '
        '_SSTabMain_TabPage1
        '
        Me._SSTabMain_TabPage1.BackColor = System.Drawing.Color.Transparent
        Me._SSTabMain_TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me._SSTabMain_TabPage1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._SSTabMain_TabPage1.ImageIndex = 1
        Me._SSTabMain_TabPage1.Location = New System.Drawing.Point(4, 44)
        Me._SSTabMain_TabPage1.Name = "_SSTabMain_TabPage1"
        Me._SSTabMain_TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTabMain_TabPage1.Size = New System.Drawing.Size(520, 483)
        Me._SSTabMain_TabPage1.TabIndex = 1
        Me._SSTabMain_TabPage1.Text = "   Network Diagram"
        Me._SSTabMain_TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.vsNetwork, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.frameDisplay, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.picDiagram, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.hsNetwork, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(514, 477)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'vsNetwork
        '
        Me.vsNetwork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsNetwork.Location = New System.Drawing.Point(497, 0)
        Me.vsNetwork.Name = "vsNetwork"
        Me.vsNetwork.Size = New System.Drawing.Size(17, 405)
        Me.vsNetwork.TabIndex = 0
        '
        'frameDisplay
        '
        Me.frameDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frameDisplay.AutoSize = True
        Me.frameDisplay.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.SetColumnSpan(Me.frameDisplay, 2)
        Me.frameDisplay.Controls.Add(Me.TableLayoutPanel6)
        Me.frameDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameDisplay.Location = New System.Drawing.Point(3, 425)
        Me.frameDisplay.Name = "frameDisplay"
        Me.frameDisplay.Padding = New System.Windows.Forms.Padding(0)
        Me.frameDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameDisplay.Size = New System.Drawing.Size(508, 49)
        Me.frameDisplay.TabIndex = 2
        Me.frameDisplay.TabStop = False
        Me.frameDisplay.Text = "Display..."
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.ColumnCount = 8
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.trkZoom, 7, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.chkXSectNames, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnCheckAll, 5, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.chkLatInflows, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.chkWithdrawals, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.chkMetFiles, 4, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.chkHeatLoads, 3, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 16)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(508, 33)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'picDiagram
        '
        Me.picDiagram.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picDiagram.BackColor = System.Drawing.SystemColors.Window
        Me.picDiagram.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDiagram.ContextMenuStrip = Me.mnuDiagram
        Me.picDiagram.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.picDiagram.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.picDiagram, "This network diagram displays the relationship between model branches, and cross s" & _
        "ections or various types.")
        Me.picDiagram.Location = New System.Drawing.Point(3, 3)
        Me.picDiagram.Name = "picDiagram"
        Me.picDiagram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.picDiagram, True)
        Me.picDiagram.Size = New System.Drawing.Size(491, 399)
        Me.picDiagram.TabIndex = 53
        Me.picDiagram.TabStop = False
        '
        'mnuDiagram
        '
        Me.mnuDiagram.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDiagramCopy, Me.mnuDiagramSave, Me.mnuDiagramPrint, Me.ToolStripSeparator6, Me.mnuDiagramZoomAuto, Me.mnuDiagramZoom150, Me.mnuDiagramZoom200, Me.mnuDiagramZoom300, Me.mnuDiagramZoom500, Me.mnuDiagramZoom1000})
        Me.mnuDiagram.Name = "ContextMenuDiagram"
        Me.mnuDiagram.Size = New System.Drawing.Size(172, 208)
        '
        'mnuDiagramCopy
        '
        Me.mnuDiagramCopy.Image = My.Resources.CopyHS
        Me.mnuDiagramCopy.Name = "mnuDiagramCopy"
        Me.mnuDiagramCopy.Size = New System.Drawing.Size(171, 22)
        Me.mnuDiagramCopy.Text = "&Copy to Clipboard"
        '
        'mnuDiagramSave
        '
        Me.mnuDiagramSave.Name = "mnuDiagramSave"
        Me.mnuDiagramSave.Size = New System.Drawing.Size(171, 22)
        Me.mnuDiagramSave.Text = "&Save As..."
        '
        'mnuDiagramPrint
        '
        Me.mnuDiagramPrint.Name = "mnuDiagramPrint"
        Me.mnuDiagramPrint.Size = New System.Drawing.Size(171, 22)
        Me.mnuDiagramPrint.Text = "Print..."
        Me.mnuDiagramPrint.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(168, 6)
        '
        'mnuDiagramZoomAuto
        '
        Me.mnuDiagramZoomAuto.Checked = True
        Me.mnuDiagramZoomAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuDiagramZoomAuto.Name = "mnuDiagramZoomAuto"
        Me.mnuDiagramZoomAuto.Size = New System.Drawing.Size(171, 22)
        Me.mnuDiagramZoomAuto.Text = "&Auto Size"
        '
        'mnuDiagramZoom150
        '
        Me.mnuDiagramZoom150.Name = "mnuDiagramZoom150"
        Me.mnuDiagramZoom150.Size = New System.Drawing.Size(171, 22)
        Me.mnuDiagramZoom150.Text = "Zoom &150%"
        '
        'mnuDiagramZoom200
        '
        Me.mnuDiagramZoom200.Name = "mnuDiagramZoom200"
        Me.mnuDiagramZoom200.Size = New System.Drawing.Size(171, 22)
        Me.mnuDiagramZoom200.Text = "Zoom &200%"
        '
        'mnuDiagramZoom300
        '
        Me.mnuDiagramZoom300.Name = "mnuDiagramZoom300"
        Me.mnuDiagramZoom300.Size = New System.Drawing.Size(171, 22)
        Me.mnuDiagramZoom300.Text = "Zoom &300%"
        '
        'mnuDiagramZoom500
        '
        Me.mnuDiagramZoom500.Name = "mnuDiagramZoom500"
        Me.mnuDiagramZoom500.Size = New System.Drawing.Size(171, 22)
        Me.mnuDiagramZoom500.Text = "Zoom &500%"
        '
        'mnuDiagramZoom1000
        '
        Me.mnuDiagramZoom1000.Name = "mnuDiagramZoom1000"
        Me.mnuDiagramZoom1000.Size = New System.Drawing.Size(171, 22)
        Me.mnuDiagramZoom1000.Text = "Zoom 1&000%"
        '
        'hsNetwork
        '
        Me.hsNetwork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsNetwork.Location = New System.Drawing.Point(0, 405)
        Me.hsNetwork.Name = "hsNetwork"
        Me.hsNetwork.Size = New System.Drawing.Size(497, 17)
        Me.hsNetwork.TabIndex = 1
        '
        '_SSTabMain_TabPage2
        '
        Me._SSTabMain_TabPage2.BackColor = System.Drawing.Color.Transparent
        Me._SSTabMain_TabPage2.Controls.Add(Me.lvFileList)
        Me._SSTabMain_TabPage2.Controls.Add(Me.tbFileList)
        Me._SSTabMain_TabPage2.Controls.Add(Me.lblOther)
        Me._SSTabMain_TabPage2.Controls.Add(Me.picDummyPictureBox)
        Me._SSTabMain_TabPage2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._SSTabMain_TabPage2.ImageIndex = 2
        Me._SSTabMain_TabPage2.Location = New System.Drawing.Point(4, 44)
        Me._SSTabMain_TabPage2.Name = "_SSTabMain_TabPage2"
        Me._SSTabMain_TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTabMain_TabPage2.Size = New System.Drawing.Size(520, 483)
        Me._SSTabMain_TabPage2.TabIndex = 2
        Me._SSTabMain_TabPage2.Text = "   Other Project Files   "
        Me._SSTabMain_TabPage2.UseVisualStyleBackColor = True
        '
        'lvFileList
        '
        Me.lvFileList.AllowDrop = True
        Me.lvFileList.BackColor = System.Drawing.SystemColors.Window
        Me.lvFileList.ContextMenuStrip = Me.mnuFileList
        Me.lvFileList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvFileList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.lvFileList, resources.GetString("lvFileList.HelpString"))
        Me.lvFileList.LabelEdit = True
        Me.lvFileList.LargeImageList = Me.ilLargeIcons
        Me.lvFileList.Location = New System.Drawing.Point(3, 64)
        Me.lvFileList.Name = "lvFileList"
        Me.HelpProvider1.SetShowHelp(Me.lvFileList, True)
        Me.lvFileList.Size = New System.Drawing.Size(514, 416)
        Me.lvFileList.SmallImageList = Me.ilSmallIcons
        Me.lvFileList.TabIndex = 2
        Me.lvFileList.UseCompatibleStateImageBehavior = False
        '
        'mnuFileList
        '
        Me.mnuFileList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFileToolStripMenuItem, Me.ToolStripMenuItem1, Me.AddFileToolStripMenuItem, Me.RemoveFileToolStripMenuItem})
        Me.mnuFileList.Name = "ContextMenuStrip1"
        Me.mnuFileList.Size = New System.Drawing.Size(163, 76)
        '
        'OpenFileToolStripMenuItem
        '
        Me.OpenFileToolStripMenuItem.Image = My.Resources.run
        Me.OpenFileToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenFileToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.OpenFileToolStripMenuItem.Name = "OpenFileToolStripMenuItem"
        Me.OpenFileToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.OpenFileToolStripMenuItem.Text = "&Open File..."
        Me.OpenFileToolStripMenuItem.ToolTipText = "Open selected file (also Double-Click)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(159, 6)
        '
        'AddFileToolStripMenuItem
        '
        Me.AddFileToolStripMenuItem.Image = My.Resources.OPEN
        Me.AddFileToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AddFileToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.AddFileToolStripMenuItem.Name = "AddFileToolStripMenuItem"
        Me.AddFileToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Insert
        Me.AddFileToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.AddFileToolStripMenuItem.Text = "&Add File..."
        Me.AddFileToolStripMenuItem.ToolTipText = "Add file to list (also Drag & Drop)"
        '
        'RemoveFileToolStripMenuItem
        '
        Me.RemoveFileToolStripMenuItem.Image = My.Resources.Close
        Me.RemoveFileToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RemoveFileToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.RemoveFileToolStripMenuItem.Name = "RemoveFileToolStripMenuItem"
        Me.RemoveFileToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.RemoveFileToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.RemoveFileToolStripMenuItem.Text = "&Remove File"
        Me.RemoveFileToolStripMenuItem.ToolTipText = "Remove file from list"
        '
        'ilLargeIcons
        '
        Me.ilLargeIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilLargeIcons.ImageSize = New System.Drawing.Size(32, 32)
        Me.ilLargeIcons.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'ilSmallIcons
        '
        Me.ilSmallIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilSmallIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilSmallIcons.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'tbFileList
        '
        Me.tbFileList.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider1.SetHelpString(Me.tbFileList, resources.GetString("tbFileList.HelpString"))
        Me.tbFileList.ImageList = Me.ilToolbar
        Me.tbFileList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbFileListAdd, Me.tbFileListRemove, Me.tbFileListSep1, Me.tbFileListRun, Me.tbFileListSep2, Me.tbFileListLgIcon, Me.tbFileListSmIcon, Me.tbFileListList})
        Me.tbFileList.Location = New System.Drawing.Point(3, 39)
        Me.tbFileList.Name = "tbFileList"
        Me.HelpProvider1.SetShowHelp(Me.tbFileList, True)
        Me.tbFileList.Size = New System.Drawing.Size(514, 25)
        Me.tbFileList.TabIndex = 1
        '
        'tbFileListAdd
        '
        Me.tbFileListAdd.AutoSize = False
        Me.tbFileListAdd.ImageKey = "Open"
        Me.tbFileListAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbFileListAdd.Name = "tbFileListAdd"
        Me.tbFileListAdd.Size = New System.Drawing.Size(24, 21)
        Me.tbFileListAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbFileListAdd.ToolTipText = "Add file to list (also Drag & Drop)"
        '
        'tbFileListRemove
        '
        Me.tbFileListRemove.AutoSize = False
        Me.tbFileListRemove.ImageKey = "Close"
        Me.tbFileListRemove.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbFileListRemove.Name = "tbFileListRemove"
        Me.tbFileListRemove.Size = New System.Drawing.Size(24, 21)
        Me.tbFileListRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbFileListRemove.ToolTipText = "Remove file from list"
        '
        'tbFileListSep1
        '
        Me.tbFileListSep1.AutoSize = False
        Me.tbFileListSep1.Name = "tbFileListSep1"
        Me.tbFileListSep1.Size = New System.Drawing.Size(6, 25)
        '
        'tbFileListRun
        '
        Me.tbFileListRun.AutoSize = False
        Me.tbFileListRun.Image = My.Resources.run
        Me.tbFileListRun.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbFileListRun.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbFileListRun.Name = "tbFileListRun"
        Me.tbFileListRun.Size = New System.Drawing.Size(24, 21)
        Me.tbFileListRun.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbFileListRun.ToolTipText = "Open selected file (also Double-Click)"
        '
        'tbFileListSep2
        '
        Me.tbFileListSep2.AutoSize = False
        Me.tbFileListSep2.Name = "tbFileListSep2"
        Me.tbFileListSep2.Size = New System.Drawing.Size(6, 25)
        '
        'tbFileListLgIcon
        '
        Me.tbFileListLgIcon.AutoSize = False
        Me.tbFileListLgIcon.BackColor = System.Drawing.Color.Transparent
        Me.tbFileListLgIcon.Image = CType(resources.GetObject("tbFileListLgIcon.Image"), System.Drawing.Image)
        Me.tbFileListLgIcon.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbFileListLgIcon.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbFileListLgIcon.Name = "tbFileListLgIcon"
        Me.tbFileListLgIcon.Size = New System.Drawing.Size(24, 21)
        Me.tbFileListLgIcon.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbFileListLgIcon.ToolTipText = "Display as large icons"
        '
        'tbFileListSmIcon
        '
        Me.tbFileListSmIcon.AutoSize = False
        Me.tbFileListSmIcon.Image = CType(resources.GetObject("tbFileListSmIcon.Image"), System.Drawing.Image)
        Me.tbFileListSmIcon.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbFileListSmIcon.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbFileListSmIcon.Name = "tbFileListSmIcon"
        Me.tbFileListSmIcon.Size = New System.Drawing.Size(24, 21)
        Me.tbFileListSmIcon.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbFileListSmIcon.ToolTipText = "Display as small icons"
        '
        'tbFileListList
        '
        Me.tbFileListList.AutoSize = False
        Me.tbFileListList.Image = CType(resources.GetObject("tbFileListList.Image"), System.Drawing.Image)
        Me.tbFileListList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbFileListList.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbFileListList.Name = "tbFileListList"
        Me.tbFileListList.Size = New System.Drawing.Size(24, 21)
        Me.tbFileListList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbFileListList.ToolTipText = "Display as list"
        '
        'lblOther
        '
        Me.lblOther.BackColor = System.Drawing.SystemColors.Info
        Me.lblOther.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOther.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.lblOther, resources.GetString("lblOther.HelpString"))
        Me.lblOther.Location = New System.Drawing.Point(3, 3)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.lblOther, True)
        Me.lblOther.Size = New System.Drawing.Size(514, 36)
        Me.lblOther.TabIndex = 0
        Me.lblOther.Text = resources.GetString("lblOther.Text")
        Me.lblOther.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picDummyPictureBox
        '
        Me.picDummyPictureBox.BackColor = System.Drawing.SystemColors.Control
        Me.picDummyPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDummyPictureBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.picDummyPictureBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picDummyPictureBox.Image = CType(resources.GetObject("picDummyPictureBox.Image"), System.Drawing.Image)
        Me.picDummyPictureBox.Location = New System.Drawing.Point(106, 295)
        Me.picDummyPictureBox.Name = "picDummyPictureBox"
        Me.picDummyPictureBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picDummyPictureBox.Size = New System.Drawing.Size(36, 36)
        Me.picDummyPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDummyPictureBox.TabIndex = 48
        Me.picDummyPictureBox.TabStop = False
        Me.picDummyPictureBox.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "DorteVan.ico")
        Me.ImageList1.Images.SetKeyName(1, "Branch.ico")
        Me.ImageList1.Images.SetKeyName(2, "CLIP07.ICO")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusBar, Me.ProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 580)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(528, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusBar
        '
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(511, 17)
        Me.StatusBar.Spring = True
        Me.StatusBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(117, 16)
        Me.ProgressBar.Visible = False
        '
        'PictureWallpaper
        '
        Me.PictureWallpaper.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureWallpaper.BackColor = System.Drawing.SystemColors.Window
        Me.PictureWallpaper.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.PictureWallpaper.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictureWallpaper.Image = My.Resources.Visual_Riv1__Blue_
        Me.PictureWallpaper.Location = New System.Drawing.Point(-94, 119)
        Me.PictureWallpaper.Name = "PictureWallpaper"
        Me.PictureWallpaper.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureWallpaper.Size = New System.Drawing.Size(618, 360)
        Me.PictureWallpaper.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureWallpaper.TabIndex = 47
        Me.PictureWallpaper.TabStop = False
        Me.PictureWallpaper.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.ClickThrough = True
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuRun, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MainMenu1.ShowItemToolTips = True
        Me.MainMenu1.Size = New System.Drawing.Size(528, 24)
        Me.MainMenu1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileOpenLast, Me.mnuFileClose, Me.sep1, Me.mnuFileSave, Me.mnuFileSaveAs, Me.sep10, Me.mnuFileImport, Me.mnuFileImportAux, Me.mnuFileBMDUtil, Me.ToolStripSeparator4, Me.mnuFileCreate, Me.mnuFileBuild, Me.mnuFileOpenInput, Me.mnuFileOutput, Me.mnuFileArchive, Me.sep2, Me.mnuFilePageSetup, Me.mnuFilePrint, Me.mnuFilePDF, Me.sep3, Me.mnuFileMRU, Me.sep8, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.NewReportHS
        Me.mnuFileNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileNew.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileNew.Text = "&New Project..."
        Me.mnuFileNew.ToolTipText = "Create a new project using Wizard"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.book_open
        Me.mnuFileOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpen.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileOpen.Text = "&Open Project..."
        Me.mnuFileOpen.ToolTipText = "Open an existing project"
        '
        'mnuFileOpenLast
        '
        Me.mnuFileOpenLast.Image = My.Resources.PreviousPageHS
        Me.mnuFileOpenLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenLast.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenLast.Name = "mnuFileOpenLast"
        Me.mnuFileOpenLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuFileOpenLast.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileOpenLast.Text = "Open &Last Project"
        Me.mnuFileOpenLast.ToolTipText = "Open the last project you were working on"
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Image = My.Resources.Close
        Me.mnuFileClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileClose.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileClose.Text = "&Close Project"
        Me.mnuFileClose.ToolTipText = "Close this project (you will be prompted to save changes if applicable)"
        '
        'sep1
        '
        Me.sep1.Name = "sep1"
        Me.sep1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = My.Resources.saveHS
        Me.mnuFileSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileSave.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileSave.Text = "&Save Project"
        Me.mnuFileSave.ToolTipText = "Save this project to its file"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Image = My.Resources.SaveAllHS
        Me.mnuFileSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileSaveAs.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileSaveAs.Text = "Save Project &As..."
        Me.mnuFileSaveAs.ToolTipText = "Save this project to a new file"
        '
        'sep10
        '
        Me.sep10.Name = "sep10"
        Me.sep10.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileImport
        '
        Me.mnuFileImport.Image = My.Resources.ImportXMLHS
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileImport.Text = "Import from &HEC Model..."
        Me.mnuFileImport.ToolTipText = "Create new Project, Hydrodynamic Input, and Cross Section files by importing from" & _
    " HEC-RAS or HEC-2 model file"
        '
        'mnuFileImportAux
        '
        Me.mnuFileImportAux.Image = My.Resources.ImportXMLHS
        Me.mnuFileImportAux.Name = "mnuFileImportAux"
        Me.mnuFileImportAux.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileImportAux.Text = "Import to Auxiliary File..."
        Me.mnuFileImportAux.ToolTipText = "Create new Auxiliary input file by reopening an existing " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "import specification file (*.imp*) into the Deliberator"
        '
        'mnuFileBMDUtil
        '
        Me.mnuFileBMDUtil.Image = My.Resources.BMDUtil
        Me.mnuFileBMDUtil.ImageTransparentColor = System.Drawing.Color.Teal
        Me.mnuFileBMDUtil.Name = "mnuFileBMDUtil"
        Me.mnuFileBMDUtil.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileBMDUtil.Text = "BMD &Utility..."
        Me.mnuFileBMDUtil.ToolTipText = "Open BMD Utility"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileCreate
        '
        Me.mnuFileCreate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileCreateHnp, Me.mnuFileCreateQnp, Me.mnuFileCreateXsg, Me.mnuFileCreateSep1, Me.mnuFileCreateLat, Me.mnuFileCreateWit, Me.mnuFileCreateBcf, Me.mnuFileCreatePow, Me.mnuFileCreateMet})
        Me.mnuFileCreate.Image = My.Resources.NewDocumentHS
        Me.mnuFileCreate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileCreate.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileCreate.Name = "mnuFileCreate"
        Me.mnuFileCreate.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileCreate.Text = "&Create Input File"
        '
        'mnuFileCreateHnp
        '
        Me.mnuFileCreateHnp.Image = My.Resources.btnH16x16
        Me.mnuFileCreateHnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileCreateHnp.Name = "mnuFileCreateHnp"
        Me.mnuFileCreateHnp.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileCreateHnp.Text = "&Hydrodynamic Input..."
        Me.mnuFileCreateHnp.ToolTipText = "Create a new, empty Hydrodynamic input file and open editor"
        '
        'mnuFileCreateQnp
        '
        Me.mnuFileCreateQnp.Image = My.Resources.btnWQ2
        Me.mnuFileCreateQnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileCreateQnp.Name = "mnuFileCreateQnp"
        Me.mnuFileCreateQnp.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileCreateQnp.Text = "Water &Quality Input..."
        Me.mnuFileCreateQnp.ToolTipText = "Create a new, empty Water Quality input file and open editor"
        '
        'mnuFileCreateXsg
        '
        Me.mnuFileCreateXsg.Image = My.Resources.DocXSect
        Me.mnuFileCreateXsg.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileCreateXsg.Name = "mnuFileCreateXsg"
        Me.mnuFileCreateXsg.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileCreateXsg.Text = "&Cross Section Library..."
        Me.mnuFileCreateXsg.ToolTipText = "Create a new, empty Cross Section input file and open editor"
        '
        'mnuFileCreateSep1
        '
        Me.mnuFileCreateSep1.Name = "mnuFileCreateSep1"
        Me.mnuFileCreateSep1.Size = New System.Drawing.Size(192, 6)
        '
        'mnuFileCreateLat
        '
        Me.mnuFileCreateLat.Image = My.Resources.DocLat
        Me.mnuFileCreateLat.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileCreateLat.Name = "mnuFileCreateLat"
        Me.mnuFileCreateLat.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileCreateLat.Text = "&Lateral Inflows..."
        Me.mnuFileCreateLat.ToolTipText = "Create a new, empty Lateral Inflow input file and open editor"
        '
        'mnuFileCreateWit
        '
        Me.mnuFileCreateWit.Image = My.Resources.DocWit
        Me.mnuFileCreateWit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileCreateWit.Name = "mnuFileCreateWit"
        Me.mnuFileCreateWit.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileCreateWit.Text = "&Withdrawals..."
        Me.mnuFileCreateWit.ToolTipText = "Create a new, empty Withdrawal input file and open editor"
        '
        'mnuFileCreateBcf
        '
        Me.mnuFileCreateBcf.Image = My.Resources.DocBcf
        Me.mnuFileCreateBcf.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileCreateBcf.Name = "mnuFileCreateBcf"
        Me.mnuFileCreateBcf.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileCreateBcf.Text = "&Boundary Conditions..."
        Me.mnuFileCreateBcf.ToolTipText = "Create a new, empty Boundary Condition input file and open editor"
        '
        'mnuFileCreatePow
        '
        Me.mnuFileCreatePow.Image = My.Resources.DocPow
        Me.mnuFileCreatePow.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileCreatePow.Name = "mnuFileCreatePow"
        Me.mnuFileCreatePow.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileCreatePow.Text = "&Heat Loads..."
        Me.mnuFileCreatePow.ToolTipText = "Create a new, empty Heat Load input file and open editor"
        '
        'mnuFileCreateMet
        '
        Me.mnuFileCreateMet.Image = My.Resources.DocMet
        Me.mnuFileCreateMet.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileCreateMet.Name = "mnuFileCreateMet"
        Me.mnuFileCreateMet.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileCreateMet.Text = "&Meteorologic..."
        Me.mnuFileCreateMet.ToolTipText = "Create a new, empty Meteorologic input file and open editor"
        '
        'mnuFileBuild
        '
        Me.mnuFileBuild.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileBuildHnp, Me.mnuFileBuildQnp, Me.mnuFileBuildXsg, Me.mnuFileBuildSep1, Me.mnuFileBuildLat, Me.mnuFileBuildWit, Me.mnuFileBuildBcf, Me.mnuFileBuildPow, Me.mnuFileBuildMet})
        Me.mnuFileBuild.Image = My.Resources.AddToFavoritesHS
        Me.mnuFileBuild.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileBuild.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileBuild.Name = "mnuFileBuild"
        Me.mnuFileBuild.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileBuild.Text = "&Build Input File"
        '
        'mnuFileBuildHnp
        '
        Me.mnuFileBuildHnp.Image = My.Resources.btnH16x16
        Me.mnuFileBuildHnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileBuildHnp.Name = "mnuFileBuildHnp"
        Me.mnuFileBuildHnp.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileBuildHnp.Text = "&Hydrodynamic Input..."
        Me.mnuFileBuildHnp.ToolTipText = "Build new Hydrodynamic and Cross Section input files by importing from HEC-2 or H" & _
    "EC-RAS"
        '
        'mnuFileBuildQnp
        '
        Me.mnuFileBuildQnp.Image = My.Resources.btnWQ2
        Me.mnuFileBuildQnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileBuildQnp.Name = "mnuFileBuildQnp"
        Me.mnuFileBuildQnp.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileBuildQnp.Text = "Water &Quality Input..."
        Me.mnuFileBuildQnp.ToolTipText = "Build a new Water Quality input file based on an existing Hydrodynamic input fil" & _
    "e"
        '
        'mnuFileBuildXsg
        '
        Me.mnuFileBuildXsg.Image = My.Resources.DocXSect
        Me.mnuFileBuildXsg.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileBuildXsg.Name = "mnuFileBuildXsg"
        Me.mnuFileBuildXsg.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileBuildXsg.Text = "&Cross Section Library..."
        Me.mnuFileBuildXsg.ToolTipText = "Build new Cross Section input file by importing from HEC-2 or HEC-RAS"
        '
        'mnuFileBuildSep1
        '
        Me.mnuFileBuildSep1.Name = "mnuFileBuildSep1"
        Me.mnuFileBuildSep1.Size = New System.Drawing.Size(192, 6)
        '
        'mnuFileBuildLat
        '
        Me.mnuFileBuildLat.Image = My.Resources.DocLat
        Me.mnuFileBuildLat.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileBuildLat.Name = "mnuFileBuildLat"
        Me.mnuFileBuildLat.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileBuildLat.Text = "&Lateral Inflows..."
        Me.mnuFileBuildLat.ToolTipText = "Build a new Lateral Inflow input file by importing time series data from one or " & _
    "more data tables"
        '
        'mnuFileBuildWit
        '
        Me.mnuFileBuildWit.Image = My.Resources.DocWit
        Me.mnuFileBuildWit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileBuildWit.Name = "mnuFileBuildWit"
        Me.mnuFileBuildWit.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileBuildWit.Text = "&Withdrawals..."
        Me.mnuFileBuildWit.ToolTipText = "Build a new Withdrawal input file by importing time series data from one or more " & _
    "data tables"
        '
        'mnuFileBuildBcf
        '
        Me.mnuFileBuildBcf.Image = My.Resources.DocBcf
        Me.mnuFileBuildBcf.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileBuildBcf.Name = "mnuFileBuildBcf"
        Me.mnuFileBuildBcf.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileBuildBcf.Text = "&Boundary Conditions..."
        Me.mnuFileBuildBcf.ToolTipText = "Build a new Boundary Condition input file by importing time series data from one" & _
    " or more data tables"
        '
        'mnuFileBuildPow
        '
        Me.mnuFileBuildPow.Image = My.Resources.DocPow
        Me.mnuFileBuildPow.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileBuildPow.Name = "mnuFileBuildPow"
        Me.mnuFileBuildPow.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileBuildPow.Text = "&Heat Loads..."
        Me.mnuFileBuildPow.ToolTipText = "Build a new Heat Load input file by importing time series data from one or more d" & _
    "ata tables"
        '
        'mnuFileBuildMet
        '
        Me.mnuFileBuildMet.Image = My.Resources.DocMet
        Me.mnuFileBuildMet.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileBuildMet.Name = "mnuFileBuildMet"
        Me.mnuFileBuildMet.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileBuildMet.Text = "&Meteorologic..."
        Me.mnuFileBuildMet.ToolTipText = "Build a new Meteorologic input file by importing time series data from one or mor" & _
    "e data tables"
        '
        'mnuFileOpenInput
        '
        Me.mnuFileOpenInput.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpenHnp, Me.mnuFileOpenQnp, Me.mnuFileOpenXsg, Me.mnuFileOpenSep1, Me.mnuFileOpenLat, Me.mnuFileOpenWit, Me.mnuFileOpenBcf, Me.mnuFileOpenPow, Me.mnuFileOpenMet})
        Me.mnuFileOpenInput.Image = My.Resources.openHS
        Me.mnuFileOpenInput.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenInput.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenInput.Name = "mnuFileOpenInput"
        Me.mnuFileOpenInput.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileOpenInput.Text = "Open &Input File"
        '
        'mnuFileOpenHnp
        '
        Me.mnuFileOpenHnp.Image = My.Resources.btnH16x16
        Me.mnuFileOpenHnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenHnp.Name = "mnuFileOpenHnp"
        Me.mnuFileOpenHnp.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileOpenHnp.Text = "&Hydrodynamic Input..."
        Me.mnuFileOpenHnp.ToolTipText = "Open an existing Hydrodynamic input file and open editor"
        '
        'mnuFileOpenQnp
        '
        Me.mnuFileOpenQnp.Image = My.Resources.btnWQ2
        Me.mnuFileOpenQnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenQnp.Name = "mnuFileOpenQnp"
        Me.mnuFileOpenQnp.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileOpenQnp.Text = "Water &Quality Input..."
        Me.mnuFileOpenQnp.ToolTipText = "Open an existing Water Quality input file and open editor"
        '
        'mnuFileOpenXsg
        '
        Me.mnuFileOpenXsg.Image = My.Resources.DocXSect
        Me.mnuFileOpenXsg.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenXsg.Name = "mnuFileOpenXsg"
        Me.mnuFileOpenXsg.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileOpenXsg.Text = "&Cross Section Library..."
        Me.mnuFileOpenXsg.ToolTipText = "Open an existing Water Quality input file and open editor"
        '
        'mnuFileOpenSep1
        '
        Me.mnuFileOpenSep1.Name = "mnuFileOpenSep1"
        Me.mnuFileOpenSep1.Size = New System.Drawing.Size(192, 6)
        '
        'mnuFileOpenLat
        '
        Me.mnuFileOpenLat.Image = My.Resources.DocLat
        Me.mnuFileOpenLat.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenLat.Name = "mnuFileOpenLat"
        Me.mnuFileOpenLat.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileOpenLat.Text = "&Lateral Inflows..."
        Me.mnuFileOpenLat.ToolTipText = "Open an existing Lateral Inflow input file and open editor"
        '
        'mnuFileOpenWit
        '
        Me.mnuFileOpenWit.Image = My.Resources.DocWit
        Me.mnuFileOpenWit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenWit.Name = "mnuFileOpenWit"
        Me.mnuFileOpenWit.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileOpenWit.Text = "&Withdrawals..."
        Me.mnuFileOpenWit.ToolTipText = "Open an existing Withdrawal input file and open editor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuFileOpenBcf
        '
        Me.mnuFileOpenBcf.Image = My.Resources.DocBcf
        Me.mnuFileOpenBcf.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenBcf.Name = "mnuFileOpenBcf"
        Me.mnuFileOpenBcf.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileOpenBcf.Text = "&Boundary Conditions..."
        Me.mnuFileOpenBcf.ToolTipText = "Open an existing Boundary Condition input file and open editor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuFileOpenPow
        '
        Me.mnuFileOpenPow.Image = My.Resources.DocPow
        Me.mnuFileOpenPow.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenPow.Name = "mnuFileOpenPow"
        Me.mnuFileOpenPow.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileOpenPow.Text = "&Heat Loads..."
        Me.mnuFileOpenPow.ToolTipText = "Open an existing Heat Load input file and open editor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuFileOpenMet
        '
        Me.mnuFileOpenMet.Image = My.Resources.DocMet
        Me.mnuFileOpenMet.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenMet.Name = "mnuFileOpenMet"
        Me.mnuFileOpenMet.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileOpenMet.Text = "&Meteorologic..."
        Me.mnuFileOpenMet.ToolTipText = "Open an existing Meteorologic input file and open editor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuFileOutput
        '
        Me.mnuFileOutput.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOutputBmd, Me.mnuFileOutputText, Me.sep9, Me.mnuFileOutputRouting, Me.mnuFileOutputHnp, Me.mnuFileOutputQnp})
        Me.mnuFileOutput.Image = My.Resources.OpenSelectedItemHS
        Me.mnuFileOutput.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOutput.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOutput.Name = "mnuFileOutput"
        Me.mnuFileOutput.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileOutput.Text = "Open O&utput File"
        '
        'mnuFileOutputBmd
        '
        Me.mnuFileOutputBmd.Image = My.Resources.pageNumberHS
        Me.mnuFileOutputBmd.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOutputBmd.Name = "mnuFileOutputBmd"
        Me.mnuFileOutputBmd.Size = New System.Drawing.Size(233, 22)
        Me.mnuFileOutputBmd.Text = "&Binary Model Output (BMD)"
        Me.mnuFileOutputBmd.ToolTipText = "Open an existing BMD file"
        Me.mnuFileOutputBmd.Visible = False
        '
        'mnuFileOutputText
        '
        Me.mnuFileOutputText.Image = My.Resources.DocumentHS
        Me.mnuFileOutputText.Name = "mnuFileOutputText"
        Me.mnuFileOutputText.Size = New System.Drawing.Size(233, 22)
        Me.mnuFileOutputText.Text = "&Text Output (ERR, MES, MBL)"
        Me.mnuFileOutputText.ToolTipText = "Open an existing output file"
        '
        'sep9
        '
        Me.sep9.Name = "sep9"
        Me.sep9.Size = New System.Drawing.Size(230, 6)
        Me.sep9.Visible = False
        '
        'mnuFileOutputRouting
        '
        Me.mnuFileOutputRouting.Image = My.Resources.btnR16x16
        Me.mnuFileOutputRouting.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOutputRouting.Name = "mnuFileOutputRouting"
        Me.mnuFileOutputRouting.Size = New System.Drawing.Size(233, 22)
        Me.mnuFileOutputRouting.Text = "&Quasi-Unsteady Output (OUT)"
        Me.mnuFileOutputRouting.ToolTipText = "Open the Quasi-unsteady routing output file"
        '
        'mnuFileOutputHnp
        '
        Me.mnuFileOutputHnp.Image = My.Resources.btnH16x16
        Me.mnuFileOutputHnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOutputHnp.Name = "mnuFileOutputHnp"
        Me.mnuFileOutputHnp.Size = New System.Drawing.Size(233, 22)
        Me.mnuFileOutputHnp.Text = "&Hydrodynamic Output (OUT)"
        Me.mnuFileOutputHnp.ToolTipText = "Open the Hydrodynamic output file"
        '
        'mnuFileOutputQnp
        '
        Me.mnuFileOutputQnp.Image = My.Resources.btnWQ2
        Me.mnuFileOutputQnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOutputQnp.Name = "mnuFileOutputQnp"
        Me.mnuFileOutputQnp.Size = New System.Drawing.Size(233, 22)
        Me.mnuFileOutputQnp.Text = "&Water Quality Output (OUT)"
        Me.mnuFileOutputQnp.ToolTipText = "Open the Water Quality output file"
        '
        'mnuFileArchive
        '
        Me.mnuFileArchive.Image = My.Resources.MoveToFolderHS
        Me.mnuFileArchive.Name = "mnuFileArchive"
        Me.mnuFileArchive.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileArchive.Text = "Send to A&rchive..."
        Me.mnuFileArchive.ToolTipText = "This will send all project files to an archive (zip) file"
        '
        'sep2
        '
        Me.sep2.Name = "sep2"
        Me.sep2.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFilePageSetup
        '
        Me.mnuFilePageSetup.Image = My.Resources.PrintSetupHS
        Me.mnuFilePageSetup.Name = "mnuFilePageSetup"
        Me.mnuFilePageSetup.Size = New System.Drawing.Size(211, 22)
        Me.mnuFilePageSetup.Text = "Page Se&tup..."
        Me.mnuFilePageSetup.ToolTipText = "Specify printer and page settings"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.PrintHS
        Me.mnuFilePrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFilePrint.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(211, 22)
        Me.mnuFilePrint.Text = "&Print..."
        Me.mnuFilePrint.ToolTipText = "Print report containing all input data for project"
        '
        'mnuFilePDF
        '
        Me.mnuFilePDF.Image = My.Resources.PDF
        Me.mnuFilePDF.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFilePDF.Name = "mnuFilePDF"
        Me.mnuFilePDF.Size = New System.Drawing.Size(211, 22)
        Me.mnuFilePDF.Text = "Send to P&DF..."
        Me.mnuFilePDF.ToolTipText = "Create Adobe Acrobat (PDF) report"
        '
        'sep3
        '
        Me.sep3.Name = "sep3"
        Me.sep3.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileMRU
        '
        Me.mnuFileMRU.Image = My.Resources.PushpinHS
        Me.mnuFileMRU.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileMRU.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileMRU.Name = "mnuFileMRU"
        Me.mnuFileMRU.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileMRU.Text = "&Recent Projects"
        '
        'sep8
        '
        Me.sep8.Name = "sep8"
        Me.sep8.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Image = My.Resources.StopHS
        Me.mnuFileExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileExit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileExit.Text = "E&xit DorteVan"
        Me.mnuFileExit.ToolTipText = "Close DorteVan application"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.sep5, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditReplace, Me.mnuEditResetPaths, Me.mnuEditSep1, Me.mnuEditHnp, Me.mnuEditQnp, Me.mnuEditLatH, Me.mnuEditWit, Me.mnuEditXsg, Me.mnuEditBcfH, Me.mnuEditLatQ, Me.mnuEditPow, Me.mnuEditMet, Me.mnuEditBcfQ, Me.mnuEditSep2, Me.mnuEditPrefs})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Image = My.Resources.Edit_UndoHS
        Me.mnuEditUndo.Name = "mnuEditUndo"
        Me.mnuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuEditUndo.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditUndo.Text = "&Undo"
        Me.mnuEditUndo.ToolTipText = "Undo previous edit (applies to text fields and grids only)"
        '
        'sep5
        '
        Me.sep5.Name = "sep5"
        Me.sep5.Size = New System.Drawing.Size(245, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Image = My.Resources.CutHS
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEditCut.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditCut.Text = "Cu&t"
        Me.mnuEditCut.ToolTipText = "Cut selected text in currently active textbox to clipboard"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Image = My.Resources.CopyHS
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditCopy.Text = "&Copy"
        Me.mnuEditCopy.ToolTipText = "Copy selected text in currently active textbox to clipboard"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Image = My.Resources.PasteHS
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditPaste.Text = "&Paste"
        Me.mnuEditPaste.ToolTipText = "Paste text from clipboard to currently active textbox"
        '
        'mnuEditReplace
        '
        Me.mnuEditReplace.Image = My.Resources.FindHS
        Me.mnuEditReplace.Name = "mnuEditReplace"
        Me.mnuEditReplace.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditReplace.Text = "&Replace..."
        Me.mnuEditReplace.ToolTipText = "Search and replace text in all file paths"
        '
        'mnuEditResetPaths
        '
        Me.mnuEditResetPaths.Image = My.Resources.Edit2
        Me.mnuEditResetPaths.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditResetPaths.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditResetPaths.Name = "mnuEditResetPaths"
        Me.mnuEditResetPaths.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditResetPaths.Text = "Reset Pa&ths"
        Me.mnuEditResetPaths.ToolTipText = "Reset all file paths to match path of Project file;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this assumes that all data files are placed in the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "same directory"
        '
        'mnuEditSep1
        '
        Me.mnuEditSep1.Name = "mnuEditSep1"
        Me.mnuEditSep1.Size = New System.Drawing.Size(245, 6)
        '
        'mnuEditHnp
        '
        Me.mnuEditHnp.Image = My.Resources.btnH16x16
        Me.mnuEditHnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditHnp.Name = "mnuEditHnp"
        Me.mnuEditHnp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuEditHnp.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditHnp.Text = "&Hydrodynamic Input"
        Me.mnuEditHnp.ToolTipText = "Edit HNP file"
        '
        'mnuEditQnp
        '
        Me.mnuEditQnp.Image = My.Resources.btnWQ2
        Me.mnuEditQnp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditQnp.Name = "mnuEditQnp"
        Me.mnuEditQnp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuEditQnp.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditQnp.Text = "Water &Quality Input"
        Me.mnuEditQnp.ToolTipText = "Edit QNP file"
        '
        'mnuEditLatH
        '
        Me.mnuEditLatH.Image = My.Resources.DocLat
        Me.mnuEditLatH.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditLatH.Name = "mnuEditLatH"
        Me.mnuEditLatH.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuEditLatH.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditLatH.Text = "Lateral &Inflows (H)"
        Me.mnuEditLatH.ToolTipText = "Edit LATH file"
        '
        'mnuEditWit
        '
        Me.mnuEditWit.Image = My.Resources.DocWit
        Me.mnuEditWit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditWit.Name = "mnuEditWit"
        Me.mnuEditWit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuEditWit.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditWit.Text = "&Withdrawals"
        Me.mnuEditWit.ToolTipText = "Edit WIT file"
        '
        'mnuEditXsg
        '
        Me.mnuEditXsg.Image = My.Resources.DocXSect
        Me.mnuEditXsg.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditXsg.Name = "mnuEditXsg"
        Me.mnuEditXsg.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuEditXsg.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditXsg.Text = "Cross &Sections"
        Me.mnuEditXsg.ToolTipText = "Edit XSG file"
        '
        'mnuEditBcfH
        '
        Me.mnuEditBcfH.Image = My.Resources.DocBcf
        Me.mnuEditBcfH.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditBcfH.Name = "mnuEditBcfH"
        Me.mnuEditBcfH.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuEditBcfH.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditBcfH.Text = "&Boundary Conditions (H)"
        Me.mnuEditBcfH.ToolTipText = "Edit first hydrodynamic BCF file (for others, select from drop-down)"
        '
        'mnuEditLatQ
        '
        Me.mnuEditLatQ.Image = My.Resources.DocLat
        Me.mnuEditLatQ.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditLatQ.Name = "mnuEditLatQ"
        Me.mnuEditLatQ.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuEditLatQ.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditLatQ.Text = "Lateral &Inflows (Q)"
        Me.mnuEditLatQ.ToolTipText = "Edit LATQ file"
        '
        'mnuEditPow
        '
        Me.mnuEditPow.Image = My.Resources.DocPow
        Me.mnuEditPow.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditPow.Name = "mnuEditPow"
        Me.mnuEditPow.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditPow.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditPow.Text = "&Heat Loads"
        Me.mnuEditPow.ToolTipText = "Edit POW file"
        '
        'mnuEditMet
        '
        Me.mnuEditMet.Image = My.Resources.DocMet
        Me.mnuEditMet.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditMet.Name = "mnuEditMet"
        Me.mnuEditMet.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuEditMet.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditMet.Text = "&Meteorological Input"
        Me.mnuEditMet.ToolTipText = "Edit first meteorologic file (for others, select from drop-down)"
        '
        'mnuEditBcfQ
        '
        Me.mnuEditBcfQ.Image = My.Resources.DocBcf
        Me.mnuEditBcfQ.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditBcfQ.Name = "mnuEditBcfQ"
        Me.mnuEditBcfQ.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuEditBcfQ.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditBcfQ.Text = "&Boundary Conditions (Q)"
        Me.mnuEditBcfQ.ToolTipText = "Edit first water quality BCF file (for others, select from drop-down)"
        '
        'mnuEditSep2
        '
        Me.mnuEditSep2.Name = "mnuEditSep2"
        Me.mnuEditSep2.Size = New System.Drawing.Size(245, 6)
        '
        'mnuEditPrefs
        '
        Me.mnuEditPrefs.Image = My.Resources.PropertiesHS
        Me.mnuEditPrefs.Name = "mnuEditPrefs"
        Me.mnuEditPrefs.Size = New System.Drawing.Size(248, 22)
        Me.mnuEditPrefs.Text = "Pre&ferences..."
        Me.mnuEditPrefs.ToolTipText = "Configure project preferences"
        '
        'mnuRun
        '
        Me.mnuRun.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRunR, Me.mnuRunH, Me.mnuRunQ, Me.mnuRunBoth, Me.mnuRunSep1, Me.mnuRunPost, Me.mnuRunSep2, Me.mnuRunWRDB})
        Me.mnuRun.Name = "mnuRun"
        Me.mnuRun.Size = New System.Drawing.Size(40, 20)
        Me.mnuRun.Text = "&Run"
        '
        'mnuRunR
        '
        Me.mnuRunR.Image = My.Resources.btnR16x16
        Me.mnuRunR.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuRunR.Name = "mnuRunR"
        Me.mnuRunR.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuRunR.Size = New System.Drawing.Size(281, 22)
        Me.mnuRunR.Text = "Quasi-Unsteady &Routing"
        Me.mnuRunR.ToolTipText = "Run quasi-unsteady storage routing hydraulic simulation then stop"
        '
        'mnuRunH
        '
        Me.mnuRunH.Image = My.Resources.btnH16x16
        Me.mnuRunH.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuRunH.Name = "mnuRunH"
        Me.mnuRunH.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuRunH.Size = New System.Drawing.Size(281, 22)
        Me.mnuRunH.Text = "&Hydrodynamic Simulation"
        Me.mnuRunH.ToolTipText = "Run only hydrodynamic simulation then stop"
        '
        'mnuRunQ
        '
        Me.mnuRunQ.Image = My.Resources.btnWQ2
        Me.mnuRunQ.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRunQ.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuRunQ.Name = "mnuRunQ"
        Me.mnuRunQ.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuRunQ.Size = New System.Drawing.Size(281, 22)
        Me.mnuRunQ.Text = "Water &Quality Simulation"
        Me.mnuRunQ.ToolTipText = "Run only water quality simulation based on prior hydrodynamic simulation results"
        '
        'mnuRunBoth
        '
        Me.mnuRunBoth.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRunRQ, Me.mnuRunHQ})
        Me.mnuRunBoth.Image = My.Resources.PlayHS
        Me.mnuRunBoth.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRunBoth.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuRunBoth.Name = "mnuRunBoth"
        Me.mnuRunBoth.Size = New System.Drawing.Size(281, 22)
        Me.mnuRunBoth.Text = "H&ydraulic && Water Quality"
        Me.mnuRunBoth.ToolTipText = "Run hydrodynamic simulation then immediately run water quality simulation"
        '
        'mnuRunRQ
        '
        Me.mnuRunRQ.Image = My.Resources.PlayHS
        Me.mnuRunRQ.Name = "mnuRunRQ"
        Me.mnuRunRQ.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuRunRQ.Size = New System.Drawing.Size(265, 22)
        Me.mnuRunRQ.Text = "&Quasi-Unsteady && Water Quality"
        Me.mnuRunRQ.ToolTipText = "Run quasi-unsteady simulation then immediately run water quality simulation"
        '
        'mnuRunHQ
        '
        Me.mnuRunHQ.Image = My.Resources.PlayHS
        Me.mnuRunHQ.Name = "mnuRunHQ"
        Me.mnuRunHQ.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuRunHQ.Size = New System.Drawing.Size(265, 22)
        Me.mnuRunHQ.Text = "H&ydrodynamic && Water Quality"
        Me.mnuRunHQ.ToolTipText = "Run hydrodynamic simulation then immediately run water quality simulation"
        '
        'mnuRunSep1
        '
        Me.mnuRunSep1.Name = "mnuRunSep1"
        Me.mnuRunSep1.Size = New System.Drawing.Size(278, 6)
        '
        'mnuRunPost
        '
        Me.mnuRunPost.Image = My.Resources.btnPostRiv
        Me.mnuRunPost.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRunPost.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRunPost.Name = "mnuRunPost"
        Me.mnuRunPost.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.mnuRunPost.Size = New System.Drawing.Size(281, 22)
        Me.mnuRunPost.Text = "&Graph Postprocessor"
        Me.mnuRunPost.ToolTipText = "Display results of simulation using WRDB Graph post-processor"
        '
        'mnuRunSep2
        '
        Me.mnuRunSep2.Name = "mnuRunSep2"
        Me.mnuRunSep2.Size = New System.Drawing.Size(278, 6)
        '
        'mnuRunWRDB
        '
        Me.mnuRunWRDB.Image = My.Resources.WRDB
        Me.mnuRunWRDB.Name = "mnuRunWRDB"
        Me.mnuRunWRDB.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuRunWRDB.Size = New System.Drawing.Size(281, 22)
        Me.mnuRunWRDB.Text = "&Water Resources Database (WRDB)"
        Me.mnuRunWRDB.ToolTipText = "Open Water Resources Database application"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpWhatsThis, Me.ToolStripSeparator5, Me.mnuHelpContents, Me.mnuHelpGettingStarted, Me.mnuHelpTechnical, Me.mnuHelpSep1, Me.mnuHelpWeb, Me.mnuHelpEMail, Me.mnuHelpSep2, Me.mnuHelpVersion, Me.mnuHelpUpdates, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        Me.mnuHelp.ToolTipText = "Show online help manual"
        '
        'mnuHelpWhatsThis
        '
        Me.mnuHelpWhatsThis.Image = My.Resources.QuickInfo
        Me.mnuHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpWhatsThis.Name = "mnuHelpWhatsThis"
        Me.mnuHelpWhatsThis.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpWhatsThis.Text = "Enable Context-Sensitive &Help             F1"
        Me.mnuHelpWhatsThis.ToolTipText = resources.GetString("mnuHelpWhatsThis.ToolTipText")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(281, 6)
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Image = My.Resources.Help
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpContents.Text = "&User's Guide"
        Me.mnuHelpContents.ToolTipText = "Display DorteVan User's Guide"
        '
        'mnuHelpGettingStarted
        '
        Me.mnuHelpGettingStarted.Image = My.Resources.ActualSizeHS
        Me.mnuHelpGettingStarted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpGettingStarted.Name = "mnuHelpGettingStarted"
        Me.mnuHelpGettingStarted.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpGettingStarted.Text = "&Getting Started..."
        Me.mnuHelpGettingStarted.ToolTipText = "Show ""Getting Started"" form"
        '
        'mnuHelpTechnical
        '
        Me.mnuHelpTechnical.Image = My.Resources.PDF
        Me.mnuHelpTechnical.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpTechnical.Name = "mnuHelpTechnical"
        Me.mnuHelpTechnical.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpTechnical.Text = "Technical &Reference"
        Me.mnuHelpTechnical.ToolTipText = "Display the DorteVan Technical Manual"
        '
        'mnuHelpSep1
        '
        Me.mnuHelpSep1.Name = "mnuHelpSep1"
        Me.mnuHelpSep1.Size = New System.Drawing.Size(281, 6)
        '
        'mnuHelpWeb
        '
        Me.mnuHelpWeb.Image = My.Resources.Web
        Me.mnuHelpWeb.Name = "mnuHelpWeb"
        Me.mnuHelpWeb.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpWeb.Text = "&DorteVan Web Site"
        Me.mnuHelpWeb.ToolTipText = "Browse to DorteVan web site"
        '
        'mnuHelpEMail
        '
        Me.mnuHelpEMail.Image = My.Resources.EnvelopeHS
        Me.mnuHelpEMail.Name = "mnuHelpEMail"
        Me.mnuHelpEMail.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpEMail.Text = "&Tech Support..."
        Me.mnuHelpEMail.ToolTipText = "Send an email to technical support"
        '
        'mnuHelpSep2
        '
        Me.mnuHelpSep2.Name = "mnuHelpSep2"
        Me.mnuHelpSep2.Size = New System.Drawing.Size(281, 6)
        '
        'mnuHelpVersion
        '
        Me.mnuHelpVersion.Image = My.Resources.OptionsHS
        Me.mnuHelpVersion.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpVersion.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpVersion.Name = "mnuHelpVersion"
        Me.mnuHelpVersion.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpVersion.Text = "&Version History..."
        Me.mnuHelpVersion.ToolTipText = "Display text file detailing version history"
        '
        'mnuHelpUpdates
        '
        Me.mnuHelpUpdates.Image = My.Resources.CheckGrammarHS
        Me.mnuHelpUpdates.Name = "mnuHelpUpdates"
        Me.mnuHelpUpdates.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpUpdates.Text = "Check for &Updates"
        Me.mnuHelpUpdates.ToolTipText = "Check web site for new version of program"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Image = My.Resources.PreRiv_16
        Me.mnuHelpAbout.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpAbout.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpAbout.Text = "&About DorteVan"
        Me.mnuHelpAbout.ToolTipText = "Display information about DorteVan"
        '
        'frmProject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(528, 602)
        Me.Controls.Add(Me.SSTabMain)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PictureWallpaper)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(84, 194)
        Me.MinimumSize = New System.Drawing.Size(544, 641)
        Me.Name = "frmProject"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DorteVan 3.0"
        CType(Me.trkZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuOpen.ResumeLayout(False)
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.SSTabMain.ResumeLayout(False)
        Me._SSTabMain_TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.FrameAuxH.ResumeLayout(False)
        Me.FrameAuxH.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.FrameAuxQ.ResumeLayout(False)
        Me.FrameAuxQ.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me._SSTabMain_TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.frameDisplay.ResumeLayout(False)
        Me.frameDisplay.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        CType(Me.picDiagram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuDiagram.ResumeLayout(False)
        Me._SSTabMain_TabPage2.ResumeLayout(False)
        Me._SSTabMain_TabPage2.PerformLayout()
        Me.mnuFileList.ResumeLayout(False)
        Me.tbFileList.ResumeLayout(False)
        Me.tbFileList.PerformLayout()
        CType(Me.picDummyPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureWallpaper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
