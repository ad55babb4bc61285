Partial Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBMDUtil))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCloseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtractSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtractMerged = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtractDifferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtractAggregated = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRunBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewDifferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewCompare = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewWRDBGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbClose = New System.Windows.Forms.ToolStripButton()
        Me.tbCloseAll = New System.Windows.Forms.ToolStripButton()
        Me.tbExtract = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.tbOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRunBatch = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.tbSummary = New System.Windows.Forms.ToolStripButton()
        Me.tbTableGraph = New System.Windows.Forms.ToolStripButton()
        Me.tbWRDBGraph = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbHelpContents = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtEnding = New System.Windows.Forms.DateTimePicker()
        Me.lblEnding = New System.Windows.Forms.Label()
        Me.lblStarting = New System.Windows.Forms.Label()
        Me.dtStarting = New System.Windows.Forms.DateTimePicker()
        Me.lstSegments = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.lstVariables = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSegments = New System.Windows.Forms.Button()
        Me.txtSegments = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnVariables = New System.Windows.Forms.Button()
        Me.txtVariables = New System.Windows.Forms.TextBox()
        Me.cboHydOption = New System.Windows.Forms.ComboBox()
        Me.lblHydOption = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.tvInfo = New System.Windows.Forms.TreeView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Zed = New ZedGraph.ZedGraphControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgBMD = New System.Windows.Forms.DataGridView()
        Me.chkScientific = New System.Windows.Forms.CheckBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lnkSelectAll = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboDta = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.dgBMD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(669, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.mnuFileCloseAll, Me.toolStripSeparator, Me.mnuFileExtract, Me.mnuFileOptions, Me.mnuFileSaveBatch, Me.mnuFileRunBatch, Me.toolStripSeparator1, Me.PrintToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.toolStripSeparator2, Me.mnuFileExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = CType(resources.GetObject("mnuFileNew.Image"), System.Drawing.Image)
        Me.mnuFileNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(199, 22)
        Me.mnuFileNew.Text = "&New"
        Me.mnuFileNew.Visible = False
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = CType(resources.GetObject("mnuFileOpen.Image"), System.Drawing.Image)
        Me.mnuFileOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(199, 22)
        Me.mnuFileOpen.Text = "&Open"
        Me.mnuFileOpen.ToolTipText = "Open a file and add to dataset list"
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Image = CType(resources.GetObject("mnuFileClose.Image"), System.Drawing.Image)
        Me.mnuFileClose.ImageTransparentColor = System.Drawing.Color.White
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuFileClose.Size = New System.Drawing.Size(199, 22)
        Me.mnuFileClose.Text = "&Close"
        Me.mnuFileClose.ToolTipText = "Close currently selected dataset"
        '
        'mnuFileCloseAll
        '
        Me.mnuFileCloseAll.Image = CType(resources.GetObject("mnuFileCloseAll.Image"), System.Drawing.Image)
        Me.mnuFileCloseAll.Name = "mnuFileCloseAll"
        Me.mnuFileCloseAll.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuFileCloseAll.Size = New System.Drawing.Size(199, 22)
        Me.mnuFileCloseAll.Text = "Close &All"
        Me.mnuFileCloseAll.ToolTipText = "Close all datasets"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(196, 6)
        Me.toolStripSeparator.Visible = False
        '
        'mnuFileExtract
        '
        Me.mnuFileExtract.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExtractSelected, Me.mnuExtractMerged, Me.mnuExtractDifferences, Me.mnuExtractAggregated})
        Me.mnuFileExtract.Image = CType(resources.GetObject("mnuFileExtract.Image"), System.Drawing.Image)
        Me.mnuFileExtract.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileExtract.Name = "mnuFileExtract"
        Me.mnuFileExtract.Size = New System.Drawing.Size(199, 22)
        Me.mnuFileExtract.Text = "&Extract"
        '
        'mnuExtractSelected
        '
        Me.mnuExtractSelected.Name = "mnuExtractSelected"
        Me.mnuExtractSelected.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuExtractSelected.Size = New System.Drawing.Size(187, 22)
        Me.mnuExtractSelected.Text = "&Selected..."
        Me.mnuExtractSelected.ToolTipText = "Extract selected data in a variety of formats"
        '
        'mnuExtractMerged
        '
        Me.mnuExtractMerged.Name = "mnuExtractMerged"
        Me.mnuExtractMerged.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuExtractMerged.Size = New System.Drawing.Size(187, 22)
        Me.mnuExtractMerged.Text = "Merged..."
        Me.mnuExtractMerged.ToolTipText = "Merge all loaded BMD files and save to new BMD"
        '
        'mnuExtractDifferences
        '
        Me.mnuExtractDifferences.Name = "mnuExtractDifferences"
        Me.mnuExtractDifferences.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuExtractDifferences.Size = New System.Drawing.Size(187, 22)
        Me.mnuExtractDifferences.Text = "&Differences..."
        Me.mnuExtractDifferences.ToolTipText = "Compute differences between first and second loaded BMD files and save to new BMD" &
    ""
        '
        'mnuExtractAggregated
        '
        Me.mnuExtractAggregated.Name = "mnuExtractAggregated"
        Me.mnuExtractAggregated.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuExtractAggregated.Size = New System.Drawing.Size(187, 22)
        Me.mnuExtractAggregated.Text = "&Aggregated..."
        Me.mnuExtractAggregated.ToolTipText = "Aggregate data in space and/or time and save to new BMD file"
        '
        'mnuFileOptions
        '
        Me.mnuFileOptions.Image = CType(resources.GetObject("mnuFileOptions.Image"), System.Drawing.Image)
        Me.mnuFileOptions.Name = "mnuFileOptions"
        Me.mnuFileOptions.Size = New System.Drawing.Size(199, 22)
        Me.mnuFileOptions.Text = "&Options..."
        Me.mnuFileOptions.ToolTipText = "Set options for application"
        '
        'mnuFileSaveBatch
        '
        Me.mnuFileSaveBatch.Image = CType(resources.GetObject("mnuFileSaveBatch.Image"), System.Drawing.Image)
        Me.mnuFileSaveBatch.Name = "mnuFileSaveBatch"
        Me.mnuFileSaveBatch.ShortcutKeys = System.Windows.Forms.Keys.None
        Me.mnuFileSaveBatch.Size = New System.Drawing.Size(199, 22)
        Me.mnuFileSaveBatch.Text = "&Save for Batch..."
        Me.mnuFileSaveBatch.ToolTipText = "Save settings for later batch operations"
        '
        'mnuFileRunBatch
        '
        Me.mnuFileRunBatch.Image = CType(resources.GetObject("mnuFileRunBatch.Image"), System.Drawing.Image)
        Me.mnuFileRunBatch.Name = "mnuFileRunBatch"
        Me.mnuFileRunBatch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuFileRunBatch.Size = New System.Drawing.Size(199, 22)
        Me.mnuFileRunBatch.Text = "&Run Batch"
        Me.mnuFileRunBatch.ToolTipText = "Run saved batch operation (or can run from command line)"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        Me.toolStripSeparator1.Visible = False
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.PrintToolStripMenuItem.Text = "&Print"
        Me.PrintToolStripMenuItem.Visible = False
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Pre&view"
        Me.PrintPreviewToolStripMenuItem.Visible = False
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(196, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Image = CType(resources.GetObject("mnuFileExit.Image"), System.Drawing.Image)
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(199, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.toolStripSeparator3, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.toolStripSeparator4, Me.SelectAllToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        Me.EditToolStripMenuItem.Visible = False
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.UndoToolStripMenuItem.Text = "&Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.RedoToolStripMenuItem.Text = "&Redo"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(141, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(141, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select &All"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewDifferences, Me.mnuViewCompare, Me.mnuViewSummary, Me.mnuViewWRDBGraph, Me.CustomizeToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "&View"
        '
        'mnuViewDifferences
        '
        Me.mnuViewDifferences.Image = CType(resources.GetObject("mnuViewDifferences.Image"), System.Drawing.Image)
        Me.mnuViewDifferences.Name = "mnuViewDifferences"
        Me.mnuViewDifferences.Size = New System.Drawing.Size(175, 22)
        Me.mnuViewDifferences.Text = "&Differences Dataset"
        Me.mnuViewDifferences.ToolTipText = "Add a third dataset containing the differences between the first two datasets."
        '
        'mnuViewCompare
        '
        Me.mnuViewCompare.CheckOnClick = True
        Me.mnuViewCompare.Image = CType(resources.GetObject("mnuViewCompare.Image"), System.Drawing.Image)
        Me.mnuViewCompare.Name = "mnuViewCompare"
        Me.mnuViewCompare.Size = New System.Drawing.Size(175, 22)
        Me.mnuViewCompare.Text = "&Compare Datasets"
        Me.mnuViewCompare.ToolTipText = "Compare all datasets having same segment/variable"
        '
        'mnuViewSummary
        '
        Me.mnuViewSummary.Image = CType(resources.GetObject("mnuViewSummary.Image"), System.Drawing.Image)
        Me.mnuViewSummary.Name = "mnuViewSummary"
        Me.mnuViewSummary.Size = New System.Drawing.Size(175, 22)
        Me.mnuViewSummary.Text = "&Summary Report"
        Me.mnuViewSummary.ToolTipText = "Display a report containing summary statistics"
        '
        'mnuViewWRDBGraph
        '
        Me.mnuViewWRDBGraph.Image = CType(resources.GetObject("mnuViewWRDBGraph.Image"), System.Drawing.Image)
        Me.mnuViewWRDBGraph.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuViewWRDBGraph.Name = "mnuViewWRDBGraph"
        Me.mnuViewWRDBGraph.Size = New System.Drawing.Size(175, 22)
        Me.mnuViewWRDBGraph.Text = "WRDB Graph"
        Me.mnuViewWRDBGraph.ToolTipText = "Launch WRDB Graph program"
        Me.mnuViewWRDBGraph.Visible = False
        '
        'CustomizeToolStripMenuItem
        '
        Me.CustomizeToolStripMenuItem.Name = "CustomizeToolStripMenuItem"
        Me.CustomizeToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.CustomizeToolStripMenuItem.Text = "&Customize"
        Me.CustomizeToolStripMenuItem.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpVersion, Me.toolStripSeparator5, Me.mnuHelpAbout})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Image = CType(resources.GetObject("mnuHelpContents.Image"), System.Drawing.Image)
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHelpContents.Size = New System.Drawing.Size(205, 22)
        Me.mnuHelpContents.Text = "BMDUtil &User's Guide"
        Me.mnuHelpContents.ToolTipText = "Display BMDUtil User's Guide"
        '
        'mnuHelpVersion
        '
        Me.mnuHelpVersion.Image = CType(resources.GetObject("mnuHelpVersion.Image"), System.Drawing.Image)
        Me.mnuHelpVersion.Name = "mnuHelpVersion"
        Me.mnuHelpVersion.Size = New System.Drawing.Size(205, 22)
        Me.mnuHelpVersion.Text = "&Version History..."
        Me.mnuHelpVersion.ToolTipText = "Display text file detailing version history"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(202, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Image = CType(resources.GetObject("mnuHelpAbout.Image"), System.Drawing.Image)
        Me.mnuHelpAbout.ImageTransparentColor = System.Drawing.Color.Teal
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(205, 22)
        Me.mnuHelpAbout.Text = "&About..."
        Me.mnuHelpAbout.ToolTipText = "Display information about this application"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.tbOpen, Me.tbClose, Me.tbCloseAll, Me.tbExtract, Me.PrintToolStripButton, Me.tbOptions, Me.ToolStripSeparator8, Me.tbRunBatch, Me.toolStripSeparator6, Me.CutToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton, Me.tbSummary, Me.tbTableGraph, Me.tbWRDBGraph, Me.toolStripSeparator7, Me.tbHelpContents})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(669, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "&New"
        Me.NewToolStripButton.Visible = False
        '
        'tbOpen
        '
        Me.tbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpen.Image = CType(resources.GetObject("tbOpen.Image"), System.Drawing.Image)
        Me.tbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpen.Name = "tbOpen"
        Me.tbOpen.Size = New System.Drawing.Size(23, 22)
        Me.tbOpen.Text = "&Open"
        Me.tbOpen.ToolTipText = "Open a BMD file and add to list"
        '
        'tbClose
        '
        Me.tbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbClose.Image = CType(resources.GetObject("tbClose.Image"), System.Drawing.Image)
        Me.tbClose.ImageTransparentColor = System.Drawing.Color.White
        Me.tbClose.Name = "tbClose"
        Me.tbClose.Size = New System.Drawing.Size(23, 22)
        Me.tbClose.Text = "Close"
        Me.tbClose.ToolTipText = "Close currently selected BMD file"
        '
        'tbCloseAll
        '
        Me.tbCloseAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCloseAll.Image = CType(resources.GetObject("tbCloseAll.Image"), System.Drawing.Image)
        Me.tbCloseAll.Name = "tbCloseAll"
        Me.tbCloseAll.Size = New System.Drawing.Size(23, 22)
        Me.tbCloseAll.Text = "Close All"
        Me.tbCloseAll.ToolTipText = "Close all BMD files"
        '
        'tbExtract
        '
        Me.tbExtract.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbExtract.Image = CType(resources.GetObject("tbExtract.Image"), System.Drawing.Image)
        Me.tbExtract.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbExtract.Name = "tbExtract"
        Me.tbExtract.Size = New System.Drawing.Size(23, 22)
        Me.tbExtract.Text = "&Save"
        Me.tbExtract.ToolTipText = "Extract selected data in a variety of formats"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "&Print"
        Me.PrintToolStripButton.Visible = False
        '
        'tbOptions
        '
        Me.tbOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOptions.Image = CType(resources.GetObject("tbOptions.Image"), System.Drawing.Image)
        Me.tbOptions.Name = "tbOptions"
        Me.tbOptions.Size = New System.Drawing.Size(23, 22)
        Me.tbOptions.Text = "&Options..."
        Me.tbOptions.ToolTipText = "Set options for application"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'tbRunBatch
        '
        Me.tbRunBatch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRunBatch.Image = CType(resources.GetObject("tbRunBatch.Image"), System.Drawing.Image)
        Me.tbRunBatch.Name = "tbRunBatch"
        Me.tbRunBatch.Size = New System.Drawing.Size(23, 22)
        Me.tbRunBatch.Text = "&Run Batch"
        Me.tbRunBatch.ToolTipText = "Run saved batch operation (or can run from command line)"
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'CutToolStripButton
        '
        Me.CutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CutToolStripButton.Image = CType(resources.GetObject("CutToolStripButton.Image"), System.Drawing.Image)
        Me.CutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripButton.Name = "CutToolStripButton"
        Me.CutToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CutToolStripButton.Text = "C&ut"
        Me.CutToolStripButton.Visible = False
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyToolStripButton.Image = CType(resources.GetObject("CopyToolStripButton.Image"), System.Drawing.Image)
        Me.CopyToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        Me.CopyToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopyToolStripButton.Text = "&Copy"
        Me.CopyToolStripButton.Visible = False
        '
        'PasteToolStripButton
        '
        Me.PasteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PasteToolStripButton.Image = CType(resources.GetObject("PasteToolStripButton.Image"), System.Drawing.Image)
        Me.PasteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripButton.Name = "PasteToolStripButton"
        Me.PasteToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PasteToolStripButton.Text = "&Paste"
        Me.PasteToolStripButton.Visible = False
        '
        'tbSummary
        '
        Me.tbSummary.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSummary.Image = CType(resources.GetObject("tbSummary.Image"), System.Drawing.Image)
        Me.tbSummary.Name = "tbSummary"
        Me.tbSummary.Size = New System.Drawing.Size(23, 22)
        Me.tbSummary.Text = "tbSummaryStats"
        Me.tbSummary.ToolTipText = "Display a report containing summary statistics"
        '
        'tbTableGraph
        '
        Me.tbTableGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbTableGraph.Image = CType(resources.GetObject("tbTableGraph.Image"), System.Drawing.Image)
        Me.tbTableGraph.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbTableGraph.Name = "tbTableGraph"
        Me.tbTableGraph.Size = New System.Drawing.Size(23, 22)
        Me.tbTableGraph.Text = "Table/Graph..."
        Me.tbTableGraph.ToolTipText = "Display selected data in a table and graph"
        Me.tbTableGraph.Visible = False
        '
        'tbWRDBGraph
        '
        Me.tbWRDBGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbWRDBGraph.Image = CType(resources.GetObject("tbWRDBGraph.Image"), System.Drawing.Image)
        Me.tbWRDBGraph.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbWRDBGraph.Name = "tbWRDBGraph"
        Me.tbWRDBGraph.Size = New System.Drawing.Size(23, 22)
        Me.tbWRDBGraph.Text = "WRDB Graph"
        Me.tbWRDBGraph.ToolTipText = "Launch WRDB Graph program"
        Me.tbWRDBGraph.Visible = False
        '
        'toolStripSeparator7
        '
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        Me.toolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tbHelpContents
        '
        Me.tbHelpContents.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbHelpContents.Image = CType(resources.GetObject("tbHelpContents.Image"), System.Drawing.Image)
        Me.tbHelpContents.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbHelpContents.Name = "tbHelpContents"
        Me.tbHelpContents.Size = New System.Drawing.Size(23, 22)
        Me.tbHelpContents.Text = "He&lp"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.dtEnding, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEnding, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStarting, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.dtStarting, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lstSegments, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstVariables, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboHydOption, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHydOption, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(348, 299)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'dtEnding
        '
        Me.dtEnding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtEnding.CustomFormat = "MM/dd/yyyy HH:mm"
        Me.dtEnding.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEnding.Location = New System.Drawing.Point(177, 273)
        Me.dtEnding.Name = "dtEnding"
        Me.dtEnding.Size = New System.Drawing.Size(168, 23)
        Me.dtEnding.TabIndex = 9
        '
        'lblEnding
        '
        Me.lblEnding.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEnding.AutoSize = True
        Me.lblEnding.Location = New System.Drawing.Point(83, 270)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Padding = New System.Windows.Forms.Padding(7)
        Me.lblEnding.Size = New System.Drawing.Size(88, 29)
        Me.lblEnding.TabIndex = 8
        Me.lblEnding.Text = "&Ending Date:"
        '
        'lblStarting
        '
        Me.lblStarting.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblStarting.AutoSize = True
        Me.lblStarting.Location = New System.Drawing.Point(79, 241)
        Me.lblStarting.Name = "lblStarting"
        Me.lblStarting.Padding = New System.Windows.Forms.Padding(7)
        Me.lblStarting.Size = New System.Drawing.Size(92, 29)
        Me.lblStarting.TabIndex = 6
        Me.lblStarting.Text = "&Starting Date:"
        '
        'dtStarting
        '
        Me.dtStarting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtStarting.CustomFormat = "MM/dd/yyyy HH:mm"
        Me.dtStarting.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStarting.Location = New System.Drawing.Point(177, 244)
        Me.dtStarting.Name = "dtStarting"
        Me.dtStarting.Size = New System.Drawing.Size(168, 23)
        Me.dtStarting.TabIndex = 7
        '
        'lstSegments
        '
        Me.lstSegments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSegments.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstSegments.FormattingEnabled = True
        Me.lstSegments.IntegralHeight = False
        Me.lstSegments.ItemHeight = 15
        Me.lstSegments.Location = New System.Drawing.Point(3, 32)
        Me.lstSegments.Name = "lstSegments"
        Me.lstSegments.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSegments.Size = New System.Drawing.Size(168, 177)
        Me.lstSegments.TabIndex = 2
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.ToolStripSeparator9, Me.mnuFilter})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(144, 54)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Image = CType(resources.GetObject("mnuSelectAll.Image"), System.Drawing.Image)
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(143, 22)
        Me.mnuSelectAll.Text = "Select All"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(140, 6)
        '
        'mnuFilter
        '
        Me.mnuFilter.Image = CType(resources.GetObject("mnuFilter.Image"), System.Drawing.Image)
        Me.mnuFilter.Name = "mnuFilter"
        Me.mnuFilter.Size = New System.Drawing.Size(143, 22)
        Me.mnuFilter.Text = "Apply Filter..."
        '
        'lstVariables
        '
        Me.lstVariables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVariables.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstVariables.FormattingEnabled = True
        Me.lstVariables.IntegralHeight = False
        Me.lstVariables.ItemHeight = 15
        Me.lstVariables.Location = New System.Drawing.Point(177, 32)
        Me.lstVariables.Name = "lstVariables"
        Me.lstVariables.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstVariables.Size = New System.Drawing.Size(168, 177)
        Me.lstVariables.TabIndex = 3
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.btnSegments, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtSegments, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(174, 29)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'btnSegments
        '
        Me.btnSegments.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSegments.AutoSize = True
        Me.btnSegments.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSegments.Image = CType(resources.GetObject("btnSegments.Image"), System.Drawing.Image)
        Me.btnSegments.Location = New System.Drawing.Point(149, 3)
        Me.btnSegments.Name = "btnSegments"
        Me.btnSegments.Size = New System.Drawing.Size(22, 22)
        Me.btnSegments.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnSegments, "Advanced filter based on available metadata")
        Me.btnSegments.UseVisualStyleBackColor = True
        '
        'txtSegments
        '
        Me.txtSegments.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSegments.Location = New System.Drawing.Point(3, 3)
        Me.txtSegments.Name = "txtSegments"
        Me.txtSegments.Size = New System.Drawing.Size(140, 23)
        Me.txtSegments.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtSegments, "Simple filter based on name")
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.btnVariables, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtVariables, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(174, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(174, 29)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'btnVariables
        '
        Me.btnVariables.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnVariables.AutoSize = True
        Me.btnVariables.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnVariables.Image = CType(resources.GetObject("btnVariables.Image"), System.Drawing.Image)
        Me.btnVariables.Location = New System.Drawing.Point(149, 3)
        Me.btnVariables.Name = "btnVariables"
        Me.btnVariables.Size = New System.Drawing.Size(22, 22)
        Me.btnVariables.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnVariables, "Advanced filter based on available metadata")
        Me.btnVariables.UseVisualStyleBackColor = True
        '
        'txtVariables
        '
        Me.txtVariables.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVariables.Location = New System.Drawing.Point(3, 3)
        Me.txtVariables.Name = "txtVariables"
        Me.txtVariables.Size = New System.Drawing.Size(140, 23)
        Me.txtVariables.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtVariables, "Simple filter based on name")
        '
        'cboHydOption
        '
        Me.cboHydOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboHydOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHydOption.FormattingEnabled = True
        Me.cboHydOption.Items.AddRange(New Object() {"Segment Data", "Flow Path Data"})
        Me.cboHydOption.Location = New System.Drawing.Point(177, 215)
        Me.cboHydOption.Name = "cboHydOption"
        Me.cboHydOption.Size = New System.Drawing.Size(168, 23)
        Me.cboHydOption.TabIndex = 5
        '
        'lblHydOption
        '
        Me.lblHydOption.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblHydOption.AutoSize = True
        Me.lblHydOption.Location = New System.Drawing.Point(21, 212)
        Me.lblHydOption.Name = "lblHydOption"
        Me.lblHydOption.Padding = New System.Windows.Forms.Padding(7)
        Me.lblHydOption.Size = New System.Drawing.Size(150, 29)
        Me.lblHydOption.TabIndex = 4
        Me.lblHydOption.Text = "&HYD File Display Option:"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 32)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(663, 299)
        Me.SplitContainer1.SplitterDistance = 348
        Me.SplitContainer1.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(311, 299)
        Me.TabControl1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, "Note: only the first selected segment and variable are displayed here")
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.tvInfo)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(303, 271)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Info"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'tvInfo
        '
        Me.tvInfo.BackColor = System.Drawing.SystemColors.Info
        Me.tvInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvInfo.Location = New System.Drawing.Point(0, 0)
        Me.tvInfo.Name = "tvInfo"
        Me.tvInfo.Size = New System.Drawing.Size(303, 271)
        Me.tvInfo.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Zed)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(303, 271)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Graph"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Zed
        '
        Me.Zed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Zed.Location = New System.Drawing.Point(3, 3)
        Me.Zed.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Zed.Name = "Zed"
        Me.Zed.ScrollGrace = 0R
        Me.Zed.ScrollMaxX = 0R
        Me.Zed.ScrollMaxY = 0R
        Me.Zed.ScrollMaxY2 = 0R
        Me.Zed.ScrollMinX = 0R
        Me.Zed.ScrollMinY = 0R
        Me.Zed.ScrollMinY2 = 0R
        Me.Zed.Size = New System.Drawing.Size(297, 265)
        Me.Zed.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(303, 271)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Table"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.dgBMD, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chkScientific, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(297, 265)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'dgBMD
        '
        Me.dgBMD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgBMD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgBMD.Location = New System.Drawing.Point(3, 3)
        Me.dgBMD.Name = "dgBMD"
        Me.dgBMD.Size = New System.Drawing.Size(291, 234)
        Me.dgBMD.TabIndex = 0
        Me.dgBMD.VirtualMode = True
        '
        'chkScientific
        '
        Me.chkScientific.AutoSize = True
        Me.chkScientific.Location = New System.Drawing.Point(3, 243)
        Me.chkScientific.Name = "chkScientific"
        Me.chkScientific.Size = New System.Drawing.Size(233, 19)
        Me.chkScientific.TabIndex = 1
        Me.chkScientific.Text = "Al&ways display using scientific notation"
        Me.chkScientific.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusText, Me.lnkSelectAll, Me.ProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 383)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(669, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusText
        '
        Me.StatusText.Name = "StatusText"
        Me.StatusText.Size = New System.Drawing.Size(599, 17)
        Me.StatusText.Spring = True
        Me.StatusText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.IsLink = True
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(55, 17)
        Me.lnkSelectAll.Text = "Select All"
        Me.lnkSelectAll.ToolTipText = "Select all segments and variables (Ctrl-A)"
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.SplitContainer1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboDta, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 49)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(669, 334)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'cboDta
        '
        Me.cboDta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDta.FormattingEnabled = True
        Me.cboDta.Location = New System.Drawing.Point(3, 3)
        Me.cboDta.Name = "cboDta"
        Me.cboDta.Size = New System.Drawing.Size(663, 23)
        Me.cboDta.TabIndex = 0
        '
        'frmBMDUtil
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(669, 405)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmBMDUtil"
        Me.Text = "BMDUtil"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.dgBMD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
