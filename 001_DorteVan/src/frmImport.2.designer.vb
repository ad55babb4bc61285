Namespace DorteVan
Partial Class frmImport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.cboTemperature = New System.Windows.Forms.ComboBox()
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.cboCloudCover = New System.Windows.Forms.ComboBox()
        Me.cboBCFType = New System.Windows.Forms.ComboBox()
        Me.MainMenu1 = New WRDB.Controls.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditAddRows = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditBrowseFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditBrowseTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditView = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ssTabMain = New System.Windows.Forms.TabControl()
        Me._ssTabMain_TabPage0 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.frameInterp = New System.Windows.Forms.GroupBox()
        Me.optStairStep = New System.Windows.Forms.RadioButton()
        Me.optLinear = New System.Windows.Forms.RadioButton()
        Me.frameTimes = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me._Label_2 = New System.Windows.Forms.Label()
        Me._Label_4 = New System.Windows.Forms.Label()
        Me.txtInterval = New System.Windows.Forms.TextBox()
        Me.dtEndDateTime = New System.Windows.Forms.DateTimePicker()
        Me._Label_3 = New System.Windows.Forms.Label()
        Me.dtStartDateTime = New System.Windows.Forms.DateTimePicker()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frameMet = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCloudCover = New System.Windows.Forms.Label()
        Me.lblTemperature = New System.Windows.Forms.Label()
        Me.frameBCF = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me._ssTabMain_TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.dgXSect = New System.Windows.Forms.DataGridView()
        Me.chkStationID = New System.Windows.Forms.CheckBox()
        Me.chkDescription = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkConfig = New System.Windows.Forms.CheckBox()
        Me._ssTabMain_TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgScale = New System.Windows.Forms.DataGridView()
        Me.btnResetScale = New System.Windows.Forms.Button()
        Me.lblScale = New System.Windows.Forms.Label()
        Me._ssTabMain_TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgConversion = New System.Windows.Forms.DataGridView()
        Me.btnResetConv = New System.Windows.Forms.Button()
        Me.lblConversion = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgLoad = New System.Windows.Forms.DataGridView()
        Me.btnResetLoad = New System.Windows.Forms.Button()
        Me.lblLoad = New System.Windows.Forms.Label()
        Me.lblLoadInfo = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.Toolbar = New WRDB.Controls.ToolStripEx()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbSave = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbBrowseFile = New System.Windows.Forms.ToolStripButton()
        Me.tbBrowseTable = New System.Windows.Forms.ToolStripButton()
        Me.tbViewTable = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbPreferences = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRun = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button3 = New System.Windows.Forms.ToolStripSeparator()
        Me._Toolbar_Button4 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button5 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button6 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button7 = New System.Windows.Forms.ToolStripSeparator()
        Me._Toolbar_Button9 = New System.Windows.Forms.ToolStripButton()
        Me.tbHelpWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.MainMenu1.SuspendLayout()
        Me.ssTabMain.SuspendLayout()
        Me._ssTabMain_TabPage0.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.frameInterp.SuspendLayout()
        Me.frameTimes.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frameMet.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.frameBCF.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me._ssTabMain_TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgXSect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ssTabMain_TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ssTabMain_TabPage3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgConversion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.dgLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.Toolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescription, "Enter a description of this import file here.")
        Me.txtDescription.Location = New System.Drawing.Point(85, 3)
        Me.txtDescription.MaxLength = 0
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescription, True)
        Me.txtDescription.Size = New System.Drawing.Size(618, 215)
        Me.txtDescription.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDescription, "Description of this project file")
        '
        'cboTemperature
        '
        Me.cboTemperature.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.cboTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboTemperature, resources.GetString("cboTemperature.HelpString"))
        Me.cboTemperature.Items.AddRange(New Object() {"Wet Bulb", "Dew Point", "Relative Humidity"})
        Me.cboTemperature.Location = New System.Drawing.Point(106, 38)
        Me.cboTemperature.Name = "cboTemperature"
        Me.cboTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboTemperature, True)
        Me.cboTemperature.Size = New System.Drawing.Size(230, 23)
        Me.cboTemperature.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboTemperature, "If relative humidity, wet bulb will be computed for you")
        '
        'btnBuild
        '
        Me.btnBuild.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBuild.BackColor = System.Drawing.SystemColors.Control
        Me.btnBuild.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuild.Image = My.Resources.Resources.PlayHS
        Me.btnBuild.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuild.Location = New System.Drawing.Point(610, 375)
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBuild.Size = New System.Drawing.Size(99, 26)
        Me.btnBuild.TabIndex = 5
        Me.btnBuild.Text = "  &Build File..."
        Me.ToolTip1.SetToolTip(Me.btnBuild, "Build Input File (same as toolbar button above)")
        Me.btnBuild.UseVisualStyleBackColor = True
        '
        'cboCloudCover
        '
        Me.cboCloudCover.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboCloudCover.BackColor = System.Drawing.SystemColors.Window
        Me.cboCloudCover.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCloudCover.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboCloudCover, resources.GetString("cboCloudCover.HelpString"))
        Me.cboCloudCover.Items.AddRange(New Object() {"Solar Radiation", "Cloud Cover"})
        Me.cboCloudCover.Location = New System.Drawing.Point(106, 9)
        Me.cboCloudCover.Name = "cboCloudCover"
        Me.cboCloudCover.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboCloudCover, True)
        Me.cboCloudCover.Size = New System.Drawing.Size(230, 23)
        Me.cboCloudCover.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboCloudCover, "Select whether you want cloud cover values to be computed for you and whether to " &
        "use or ignore solar radiation values.")
        '
        'cboBCFType
        '
        Me.cboBCFType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBCFType.BackColor = System.Drawing.SystemColors.Window
        Me.cboBCFType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBCFType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboBCFType, "Select type type of boundary condition data you are importing (stage or flow).")
        Me.cboBCFType.Items.AddRange(New Object() {"Flow", "Water Depth"})
        Me.cboBCFType.Location = New System.Drawing.Point(3, 35)
        Me.cboBCFType.Name = "cboBCFType"
        Me.cboBCFType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboBCFType, True)
        Me.cboBCFType.Size = New System.Drawing.Size(322, 23)
        Me.cboBCFType.TabIndex = 0
        '
        'MainMenu1
        '
        Me.MainMenu1.ClickThrough = True
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(720, 24)
        Me.MainMenu1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileSaveAs, Me.sep1, Me.mnuFileImport, Me.sep5, Me.mnuFilePrint, Me.sep2, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources.NewDocumentHS
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(165, 22)
        Me.mnuFileNew.Text = "&New..."
        Me.mnuFileNew.ToolTipText = "Create a new import specification file"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.openHS
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(165, 22)
        Me.mnuFileOpen.Text = "&Open..."
        Me.mnuFileOpen.ToolTipText = "Open an existing import specification file"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = My.Resources.Resources.saveHS
        Me.mnuFileSave.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(165, 22)
        Me.mnuFileSave.Text = "&Save"
        Me.mnuFileSave.ToolTipText = "Save the current import specification file"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Image = My.Resources.Resources.SaveAllHS
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(165, 22)
        Me.mnuFileSaveAs.Text = "Save &As..."
        Me.mnuFileSaveAs.ToolTipText = "Save the current import specification file to a different name"
        '
        'sep1
        '
        Me.sep1.Name = "sep1"
        Me.sep1.Size = New System.Drawing.Size(162, 6)
        '
        'mnuFileImport
        '
        Me.mnuFileImport.Image = My.Resources.Resources.PlayHS
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuFileImport.Size = New System.Drawing.Size(165, 22)
        Me.mnuFileImport.Text = "&Build File"
        Me.mnuFileImport.ToolTipText = "Use the current specification to import all data and build the Auxiliary file"
        '
        'sep5
        '
        Me.sep5.Name = "sep5"
        Me.sep5.Size = New System.Drawing.Size(162, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.PrintHS
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(165, 22)
        Me.mnuFilePrint.Text = "&Print"
        Me.mnuFilePrint.ToolTipText = "Print the import specification file"
        '
        'sep2
        '
        Me.sep2.Name = "sep2"
        Me.sep2.Size = New System.Drawing.Size(162, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Image = My.Resources.Resources.StopHS
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(165, 22)
        Me.mnuFileClose.Text = "&Close"
        Me.mnuFileClose.ToolTipText = "Close this form"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.sep3, Me.mnuEditAddRows, Me.ToolStripSeparator5, Me.mnuEditBrowseFile, Me.mnuEditBrowseTable, Me.mnuEditView, Me.ToolStripSeparator4, Me.mnuEditConfig, Me.sep4, Me.mnuEditPreferences})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Image = My.Resources.Resources.CutHS
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEditCut.Size = New System.Drawing.Size(183, 22)
        Me.mnuEditCut.Text = "Cu&t"
        Me.mnuEditCut.ToolTipText = "Cut the current field to the clipboard"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Image = My.Resources.Resources.CopyHS
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(183, 22)
        Me.mnuEditCopy.Text = "&Copy"
        Me.mnuEditCopy.ToolTipText = "Copy the current field to the clipboard"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Image = My.Resources.Resources.PasteHS
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(183, 22)
        Me.mnuEditPaste.Text = "&Paste"
        Me.mnuEditPaste.ToolTipText = "Paste from the clipboard into the current field"
        '
        'sep3
        '
        Me.sep3.Name = "sep3"
        Me.sep3.Size = New System.Drawing.Size(180, 6)
        '
        'mnuEditAddRows
        '
        Me.mnuEditAddRows.Image = My.Resources.Resources.XSDSchema_GraphLeftToRight
        Me.mnuEditAddRows.Name = "mnuEditAddRows"
        Me.mnuEditAddRows.Size = New System.Drawing.Size(183, 22)
        Me.mnuEditAddRows.Text = "Add Mapped Rows..."
        Me.mnuEditAddRows.ToolTipText = "Select file to import, then map cross sections and variables to add multiple rows" &
    " to import specification"
        Me.mnuEditAddRows.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(180, 6)
        Me.ToolStripSeparator5.Visible = False
        '
        'mnuEditBrowseFile
        '
        Me.mnuEditBrowseFile.Enabled = False
        Me.mnuEditBrowseFile.Image = My.Resources.Resources.DocumentHS
        Me.mnuEditBrowseFile.Name = "mnuEditBrowseFile"
        Me.mnuEditBrowseFile.Size = New System.Drawing.Size(183, 22)
        Me.mnuEditBrowseFile.Text = "Browse &File..."
        Me.mnuEditBrowseFile.ToolTipText = "Browse to an existing file (.db,.dbf,.txt,.csv)"
        '
        'mnuEditBrowseTable
        '
        Me.mnuEditBrowseTable.Enabled = False
        Me.mnuEditBrowseTable.Image = My.Resources.Resources.TableHS
        Me.mnuEditBrowseTable.Name = "mnuEditBrowseTable"
        Me.mnuEditBrowseTable.Size = New System.Drawing.Size(183, 22)
        Me.mnuEditBrowseTable.Text = "Browse &Table..."
        Me.mnuEditBrowseTable.ToolTipText = "Browse to an existing WRDB table using an advanced form"
        '
        'mnuEditView
        '
        Me.mnuEditView.Enabled = False
        Me.mnuEditView.Image = My.Resources.Resources.ShowGridlinesHS
        Me.mnuEditView.Name = "mnuEditView"
        Me.mnuEditView.Size = New System.Drawing.Size(183, 22)
        Me.mnuEditView.Text = "&View Table"
        Me.mnuEditView.ToolTipText = "View contents of currently selected data table"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(180, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'mnuEditConfig
        '
        Me.mnuEditConfig.Enabled = False
        Me.mnuEditConfig.Image = My.Resources.Resources.EditTableHS
        Me.mnuEditConfig.Name = "mnuEditConfig"
        Me.mnuEditConfig.Size = New System.Drawing.Size(183, 22)
        Me.mnuEditConfig.Text = "Select C&onfig File..."
        Me.mnuEditConfig.ToolTipText = "Select configuration file (if you want to override the default)"
        Me.mnuEditConfig.Visible = False
        '
        'sep4
        '
        Me.sep4.Name = "sep4"
        Me.sep4.Size = New System.Drawing.Size(180, 6)
        '
        'mnuEditPreferences
        '
        Me.mnuEditPreferences.Image = My.Resources.Resources.PropertiesHS
        Me.mnuEditPreferences.Name = "mnuEditPreferences"
        Me.mnuEditPreferences.Size = New System.Drawing.Size(183, 22)
        Me.mnuEditPreferences.Text = "&Preferences..."
        Me.mnuEditPreferences.ToolTipText = "Configure import preferences"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpWhatsThis, Me.mnuHelpContents})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpWhatsThis
        '
        Me.mnuHelpWhatsThis.Image = My.Resources.Resources.QuickInfo
        Me.mnuHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpWhatsThis.Name = "mnuHelpWhatsThis"
        Me.mnuHelpWhatsThis.Size = New System.Drawing.Size(281, 22)
        Me.mnuHelpWhatsThis.Text = "Enable Context-Sensitive &Help            F1"
        Me.mnuHelpWhatsThis.ToolTipText = resources.GetString("mnuHelpWhatsThis.ToolTipText")
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Image = My.Resources.Resources.Help
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(281, 22)
        Me.mnuHelpContents.Text = "&User's Guide"
        Me.mnuHelpContents.ToolTipText = "Display help manual"
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList.Images.SetKeyName(0, "New")
        Me.ImageList.Images.SetKeyName(1, "Riv1H")
        Me.ImageList.Images.SetKeyName(2, "Riv1Q")
        Me.ImageList.Images.SetKeyName(3, "Open")
        Me.ImageList.Images.SetKeyName(4, "Save")
        Me.ImageList.Images.SetKeyName(5, "Print")
        Me.ImageList.Images.SetKeyName(6, "Cut")
        Me.ImageList.Images.SetKeyName(7, "Copy")
        Me.ImageList.Images.SetKeyName(8, "Paste")
        Me.ImageList.Images.SetKeyName(9, "Help")
        Me.ImageList.Images.SetKeyName(10, "Details")
        Me.ImageList.Images.SetKeyName(11, "List")
        Me.ImageList.Images.SetKeyName(12, "LgIcons")
        Me.ImageList.Images.SetKeyName(13, "SmIcons")
        Me.ImageList.Images.SetKeyName(14, "Close")
        Me.ImageList.Images.SetKeyName(15, "Run")
        Me.ImageList.Images.SetKeyName(16, "WhatsThis")
        '
        'ssTabMain
        '
        Me.ssTabMain.Controls.Add(Me._ssTabMain_TabPage0)
        Me.ssTabMain.Controls.Add(Me._ssTabMain_TabPage1)
        Me.ssTabMain.Controls.Add(Me._ssTabMain_TabPage2)
        Me.ssTabMain.Controls.Add(Me._ssTabMain_TabPage3)
        Me.ssTabMain.Controls.Add(Me.TabPage1)
        Me.ssTabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ssTabMain.ForeColor = System.Drawing.Color.Blue
        Me.HelpProvider1.SetHelpString(Me.ssTabMain, "These are the conversion factors in effect for the specified cross section and con" &
        "stituent. DorteVan applies both factors to the input data below when performing t" &
        "he simulation.")
        Me.ssTabMain.ItemSize = New System.Drawing.Size(42, 18)
        Me.ssTabMain.Location = New System.Drawing.Point(0, 49)
        Me.ssTabMain.MinimumSize = New System.Drawing.Size(512, 227)
        Me.ssTabMain.Name = "ssTabMain"
        Me.ssTabMain.SelectedIndex = 1
        Me.HelpProvider1.SetShowHelp(Me.ssTabMain, True)
        Me.ssTabMain.Size = New System.Drawing.Size(720, 430)
        Me.ssTabMain.TabIndex = 2
        '
        '_ssTabMain_TabPage0
        '
        Me._ssTabMain_TabPage0.Controls.Add(Me.TableLayoutPanel4)
        Me._ssTabMain_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._ssTabMain_TabPage0.Name = "_ssTabMain_TabPage0"
        Me._ssTabMain_TabPage0.Size = New System.Drawing.Size(712, 404)
        Me._ssTabMain_TabPage0.TabIndex = 0
        Me._ssTabMain_TabPage0.Text = "General  "
        Me._ssTabMain_TabPage0.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.6129!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.3871!))
        Me.TableLayoutPanel4.Controls.Add(Me.frameInterp, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.frameTimes, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel3, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(712, 404)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'frameInterp
        '
        Me.frameInterp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.frameInterp.BackColor = System.Drawing.Color.Transparent
        Me.frameInterp.Controls.Add(Me.optStairStep)
        Me.frameInterp.Controls.Add(Me.optLinear)
        Me.frameInterp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameInterp.Location = New System.Drawing.Point(370, 230)
        Me.frameInterp.Name = "frameInterp"
        Me.frameInterp.Padding = New System.Windows.Forms.Padding(0)
        Me.frameInterp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameInterp.Size = New System.Drawing.Size(339, 78)
        Me.frameInterp.TabIndex = 2
        Me.frameInterp.TabStop = False
        Me.frameInterp.Text = "DorteVan Interpolation"
        '
        'optStairStep
        '
        Me.optStairStep.AutoSize = True
        Me.optStairStep.BackColor = System.Drawing.Color.Transparent
        Me.optStairStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.optStairStep, resources.GetString("optStairStep.HelpString"))
        Me.optStairStep.Location = New System.Drawing.Point(14, 47)
        Me.optStairStep.Name = "optStairStep"
        Me.optStairStep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.optStairStep, True)
        Me.optStairStep.Size = New System.Drawing.Size(75, 19)
        Me.optStairStep.TabIndex = 1
        Me.optStairStep.TabStop = True
        Me.optStairStep.Text = "S&tair-step"
        Me.optStairStep.UseVisualStyleBackColor = False
        '
        'optLinear
        '
        Me.optLinear.AutoSize = True
        Me.optLinear.BackColor = System.Drawing.Color.Transparent
        Me.optLinear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.optLinear, "This option tells DorteVan to linearly interpolate inputs at computational time st" &
        "eps which occur between input time steps in this file.")
        Me.optLinear.Location = New System.Drawing.Point(14, 21)
        Me.optLinear.Name = "optLinear"
        Me.optLinear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.optLinear, True)
        Me.optLinear.Size = New System.Drawing.Size(57, 19)
        Me.optLinear.TabIndex = 0
        Me.optLinear.TabStop = True
        Me.optLinear.Text = "&Linear"
        Me.optLinear.UseVisualStyleBackColor = False
        '
        'frameTimes
        '
        Me.frameTimes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frameTimes.BackColor = System.Drawing.Color.Transparent
        Me.frameTimes.Controls.Add(Me.TableLayoutPanel6)
        Me.frameTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameTimes.Location = New System.Drawing.Point(3, 230)
        Me.frameTimes.Name = "frameTimes"
        Me.frameTimes.Padding = New System.Windows.Forms.Padding(0)
        Me.frameTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel4.SetRowSpan(Me.frameTimes, 2)
        Me.frameTimes.Size = New System.Drawing.Size(361, 171)
        Me.frameTimes.TabIndex = 1
        Me.frameTimes.TabStop = False
        Me.frameTimes.Text = "Start/End Dates && Interpolation Interval"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me._Label_2, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me._Label_4, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.txtInterval, 1, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.dtEndDateTime, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me._Label_3, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.dtStartDateTime, 1, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 16)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 6
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(361, 155)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        '_Label_2
        '
        Me._Label_2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label_2.AutoSize = True
        Me._Label_2.BackColor = System.Drawing.Color.Transparent
        Me._Label_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_2.Location = New System.Drawing.Point(3, 30)
        Me._Label_2.Name = "_Label_2"
        Me._Label_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_2.Size = New System.Drawing.Size(90, 15)
        Me._Label_2.TabIndex = 0
        Me._Label_2.Text = "&Start Date-time:"
        '
        '_Label_4
        '
        Me._Label_4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label_4.AutoSize = True
        Me._Label_4.BackColor = System.Drawing.Color.Transparent
        Me._Label_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_4.Location = New System.Drawing.Point(3, 109)
        Me._Label_4.Name = "_Label_4"
        Me._Label_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_4.Size = New System.Drawing.Size(142, 15)
        Me._Label_4.TabIndex = 4
        Me._Label_4.Text = "&Interpolation Interval (hr):"
        '
        'txtInterval
        '
        Me.txtInterval.AcceptsReturn = True
        Me.txtInterval.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtInterval.BackColor = System.Drawing.SystemColors.Window
        Me.txtInterval.CausesValidation = False
        Me.txtInterval.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInterval.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtInterval, resources.GetString("txtInterval.HelpString"))
        Me.txtInterval.Location = New System.Drawing.Point(151, 105)
        Me.txtInterval.MaxLength = 0
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtInterval, True)
        Me.txtInterval.Size = New System.Drawing.Size(207, 23)
        Me.txtInterval.TabIndex = 5
        '
        'dtEndDateTime
        '
        Me.dtEndDateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtEndDateTime.CustomFormat = "MM/dd/yy HH:mm"
        Me.dtEndDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtEndDateTime, resources.GetString("dtEndDateTime.HelpString"))
        Me.dtEndDateTime.Location = New System.Drawing.Point(151, 55)
        Me.dtEndDateTime.Name = "dtEndDateTime"
        Me.HelpProvider1.SetShowHelp(Me.dtEndDateTime, True)
        Me.dtEndDateTime.Size = New System.Drawing.Size(207, 23)
        Me.dtEndDateTime.TabIndex = 3
        '
        '_Label_3
        '
        Me._Label_3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label_3.AutoSize = True
        Me._Label_3.BackColor = System.Drawing.Color.Transparent
        Me._Label_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_3.Location = New System.Drawing.Point(3, 59)
        Me._Label_3.Name = "_Label_3"
        Me._Label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_3.Size = New System.Drawing.Size(86, 15)
        Me._Label_3.TabIndex = 2
        Me._Label_3.Text = "&End Date-time:"
        '
        'dtStartDateTime
        '
        Me.dtStartDateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtStartDateTime.CustomFormat = "MM/dd/yy HH:mm"
        Me.dtStartDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtStartDateTime, resources.GetString("dtStartDateTime.HelpString"))
        Me.dtStartDateTime.Location = New System.Drawing.Point(151, 26)
        Me.dtStartDateTime.Name = "dtStartDateTime"
        Me.HelpProvider1.SetShowHelp(Me.dtStartDateTime, True)
        Me.dtStartDateTime.Size = New System.Drawing.Size(207, 23)
        Me.dtStartDateTime.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.frameMet)
        Me.Panel3.Controls.Add(Me.frameBCF)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(370, 314)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(339, 87)
        Me.Panel3.TabIndex = 3
        '
        'frameMet
        '
        Me.frameMet.BackColor = System.Drawing.Color.Transparent
        Me.frameMet.Controls.Add(Me.TableLayoutPanel7)
        Me.frameMet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frameMet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameMet.Location = New System.Drawing.Point(0, 0)
        Me.frameMet.Name = "frameMet"
        Me.frameMet.Padding = New System.Windows.Forms.Padding(0)
        Me.frameMet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameMet.Size = New System.Drawing.Size(339, 87)
        Me.frameMet.TabIndex = 0
        Me.frameMet.TabStop = False
        Me.frameMet.Text = "&Met Data Options"
        Me.frameMet.Visible = False
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.lblCloudCover, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.cboTemperature, 1, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.lblTemperature, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.cboCloudCover, 1, 1)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 16)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(339, 71)
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'lblCloudCover
        '
        Me.lblCloudCover.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCloudCover.AutoSize = True
        Me.lblCloudCover.BackColor = System.Drawing.Color.Transparent
        Me.lblCloudCover.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCloudCover.Location = New System.Drawing.Point(3, 13)
        Me.lblCloudCover.Name = "lblCloudCover"
        Me.lblCloudCover.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCloudCover.Size = New System.Drawing.Size(97, 15)
        Me.lblCloudCover.TabIndex = 0
        Me.lblCloudCover.Text = "Cloud/&Radiation:"
        '
        'lblTemperature
        '
        Me.lblTemperature.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTemperature.AutoSize = True
        Me.lblTemperature.BackColor = System.Drawing.Color.Transparent
        Me.lblTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTemperature.Location = New System.Drawing.Point(3, 42)
        Me.lblTemperature.Name = "lblTemperature"
        Me.lblTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTemperature.Size = New System.Drawing.Size(90, 15)
        Me.lblTemperature.TabIndex = 2
        Me.lblTemperature.Text = "&Wet Bulb Temp:"
        '
        'frameBCF
        '
        Me.frameBCF.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frameBCF.BackColor = System.Drawing.Color.Transparent
        Me.frameBCF.Controls.Add(Me.cboBCFType)
        Me.frameBCF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameBCF.Location = New System.Drawing.Point(3, 3)
        Me.frameBCF.Name = "frameBCF"
        Me.frameBCF.Padding = New System.Windows.Forms.Padding(0)
        Me.frameBCF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameBCF.Size = New System.Drawing.Size(330, 84)
        Me.frameBCF.TabIndex = 1
        Me.frameBCF.TabStop = False
        Me.frameBCF.Text = "&BCF Data Type"
        Me.frameBCF.Visible = False
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel4.SetColumnSpan(Me.TableLayoutPanel5, 2)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblDescription, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtDescription, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(706, 221)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription.Location = New System.Drawing.Point(3, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(76, 18)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "&Description:"
        '
        '_ssTabMain_TabPage1
        '
        Me._ssTabMain_TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me._ssTabMain_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._ssTabMain_TabPage1.Name = "_ssTabMain_TabPage1"
        Me._ssTabMain_TabPage1.Size = New System.Drawing.Size(712, 404)
        Me._ssTabMain_TabPage1.TabIndex = 1
        Me._ssTabMain_TabPage1.Text = "Import Specs"
        Me._ssTabMain_TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBuild, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkStationID, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDescription, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkConfig, 3, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(712, 404)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 5)
        Me.Panel1.Controls.Add(Me.txtHelp)
        Me.Panel1.Controls.Add(Me.dgXSect)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(706, 366)
        Me.Panel1.TabIndex = 0
        '
        'txtHelp
        '
        Me.txtHelp.AcceptsReturn = True
        Me.txtHelp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHelp.BackColor = System.Drawing.SystemColors.Info
        Me.txtHelp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHelp.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtHelp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHelp.Location = New System.Drawing.Point(34, 21)
        Me.txtHelp.MaxLength = 0
        Me.txtHelp.Multiline = True
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHelp.Size = New System.Drawing.Size(666, 341)
        Me.txtHelp.TabIndex = 1
        '
        'dgXSect
        '
        Me.dgXSect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgXSect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgXSect, resources.GetString("dgXSect.HelpString"))
        Me.dgXSect.Location = New System.Drawing.Point(0, 0)
        Me.dgXSect.Name = "dgXSect"
        Me.HelpProvider1.SetShowHelp(Me.dgXSect, True)
        Me.dgXSect.Size = New System.Drawing.Size(706, 366)
        Me.dgXSect.TabIndex = 0
        '
        'chkStationID
        '
        Me.chkStationID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStationID.AutoSize = True
        Me.chkStationID.BackColor = System.Drawing.Color.Transparent
        Me.chkStationID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.chkStationID, "If checked, a Station ID column in the grid above is displayed which will allow y" &
        "ou to select which Station ID to import. If not checked (or if cell is empty), a" &
        "ll stations will be used.")
        Me.chkStationID.Location = New System.Drawing.Point(109, 378)
        Me.chkStationID.Name = "chkStationID"
        Me.chkStationID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkStationID, True)
        Me.chkStationID.Size = New System.Drawing.Size(77, 19)
        Me.chkStationID.TabIndex = 2
        Me.chkStationID.Text = "&Station ID"
        Me.chkStationID.UseVisualStyleBackColor = False
        '
        'chkDescription
        '
        Me.chkDescription.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDescription.AutoSize = True
        Me.chkDescription.BackColor = System.Drawing.Color.Transparent
        Me.chkDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.chkDescription, "If checked, a description column in the grid above is displayed which will allow " &
        "you to type information about each import item.")
        Me.chkDescription.Location = New System.Drawing.Point(226, 378)
        Me.chkDescription.Name = "chkDescription"
        Me.chkDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkDescription, True)
        Me.chkDescription.Size = New System.Drawing.Size(86, 19)
        Me.chkDescription.TabIndex = 3
        Me.chkDescription.Text = "&Description"
        Me.chkDescription.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 380)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "&Allow overrides:   "
        '
        'chkConfig
        '
        Me.chkConfig.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkConfig.AutoSize = True
        Me.chkConfig.BackColor = System.Drawing.Color.Transparent
        Me.chkConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.chkConfig, resources.GetString("chkConfig.HelpString"))
        Me.chkConfig.Location = New System.Drawing.Point(343, 378)
        Me.chkConfig.Name = "chkConfig"
        Me.chkConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkConfig, True)
        Me.chkConfig.Size = New System.Drawing.Size(100, 19)
        Me.chkConfig.TabIndex = 4
        Me.chkConfig.Text = "&Configuration"
        Me.chkConfig.UseVisualStyleBackColor = False
        '
        '_ssTabMain_TabPage2
        '
        Me._ssTabMain_TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me._ssTabMain_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._ssTabMain_TabPage2.Name = "_ssTabMain_TabPage2"
        Me._ssTabMain_TabPage2.Size = New System.Drawing.Size(712, 404)
        Me._ssTabMain_TabPage2.TabIndex = 2
        Me._ssTabMain_TabPage2.Text = "Scale Factors"
        Me._ssTabMain_TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.dgScale, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnResetScale, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblScale, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(712, 404)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'dgScale
        '
        Me.dgScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel2.SetColumnSpan(Me.dgScale, 2)
        Me.dgScale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgScale, "These are the scale factors in effect for the specified cross section and constit" &
        "uent. DorteVan applies both factors to the input data below when performing the s" &
        "imulation.")
        Me.dgScale.Location = New System.Drawing.Point(3, 3)
        Me.dgScale.Name = "dgScale"
        Me.HelpProvider1.SetShowHelp(Me.dgScale, True)
        Me.dgScale.Size = New System.Drawing.Size(706, 366)
        Me.dgScale.TabIndex = 0
        '
        'btnResetScale
        '
        Me.btnResetScale.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnResetScale.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnResetScale, "Reset all scale factors to 1.0")
        Me.btnResetScale.Location = New System.Drawing.Point(638, 375)
        Me.btnResetScale.Name = "btnResetScale"
        Me.btnResetScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnResetScale, True)
        Me.btnResetScale.Size = New System.Drawing.Size(71, 26)
        Me.btnResetScale.TabIndex = 2
        Me.btnResetScale.TabStop = False
        Me.btnResetScale.Text = "&Reset"
        Me.btnResetScale.UseVisualStyleBackColor = True
        '
        'lblScale
        '
        Me.lblScale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblScale.AutoSize = True
        Me.lblScale.BackColor = System.Drawing.Color.Transparent
        Me.lblScale.ForeColor = System.Drawing.Color.Red
        Me.lblScale.Location = New System.Drawing.Point(3, 380)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScale.Size = New System.Drawing.Size(47, 15)
        Me.lblScale.TabIndex = 1
        Me.lblScale.Text = "lblScale"
        Me.lblScale.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_ssTabMain_TabPage3
        '
        Me._ssTabMain_TabPage3.Controls.Add(Me.TableLayoutPanel3)
        Me._ssTabMain_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._ssTabMain_TabPage3.Name = "_ssTabMain_TabPage3"
        Me._ssTabMain_TabPage3.Size = New System.Drawing.Size(712, 404)
        Me._ssTabMain_TabPage3.TabIndex = 3
        Me._ssTabMain_TabPage3.Text = "Conversion Factors"
        Me._ssTabMain_TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.dgConversion, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnResetConv, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblConversion, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(712, 404)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'dgConversion
        '
        Me.dgConversion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel3.SetColumnSpan(Me.dgConversion, 2)
        Me.dgConversion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgConversion.Location = New System.Drawing.Point(3, 3)
        Me.dgConversion.Name = "dgConversion"
        Me.dgConversion.Size = New System.Drawing.Size(706, 366)
        Me.dgConversion.TabIndex = 0
        '
        'btnResetConv
        '
        Me.btnResetConv.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnResetConv.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetConv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnResetConv, "Reset all conversion factors to 1.0")
        Me.btnResetConv.Location = New System.Drawing.Point(638, 375)
        Me.btnResetConv.Name = "btnResetConv"
        Me.btnResetConv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnResetConv, True)
        Me.btnResetConv.Size = New System.Drawing.Size(71, 26)
        Me.btnResetConv.TabIndex = 2
        Me.btnResetConv.Text = "&Reset"
        Me.btnResetConv.UseVisualStyleBackColor = True
        '
        'lblConversion
        '
        Me.lblConversion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblConversion.AutoSize = True
        Me.lblConversion.BackColor = System.Drawing.Color.Transparent
        Me.lblConversion.ForeColor = System.Drawing.Color.Red
        Me.lblConversion.Location = New System.Drawing.Point(3, 380)
        Me.lblConversion.Name = "lblConversion"
        Me.lblConversion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConversion.Size = New System.Drawing.Size(48, 15)
        Me.lblConversion.TabIndex = 1
        Me.lblConversion.Text = "lblConv"
        Me.lblConversion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel8)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(712, 404)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Concentration/Load"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.dgLoad, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.btnResetLoad, 2, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.lblLoad, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.lblLoadInfo, 1, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(712, 404)
        Me.TableLayoutPanel8.TabIndex = 0
        '
        'dgLoad
        '
        Me.dgLoad.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel8.SetColumnSpan(Me.dgLoad, 3)
        Me.dgLoad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgLoad, resources.GetString("dgLoad.HelpString"))
        Me.dgLoad.Location = New System.Drawing.Point(3, 3)
        Me.dgLoad.Name = "dgLoad"
        Me.HelpProvider1.SetShowHelp(Me.dgLoad, True)
        Me.dgLoad.Size = New System.Drawing.Size(706, 366)
        Me.dgLoad.TabIndex = 0
        '
        'btnResetLoad
        '
        Me.btnResetLoad.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnResetLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnResetLoad, "Reset all to concentration")
        Me.btnResetLoad.Location = New System.Drawing.Point(638, 375)
        Me.btnResetLoad.Name = "btnResetLoad"
        Me.btnResetLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnResetLoad, True)
        Me.btnResetLoad.Size = New System.Drawing.Size(71, 26)
        Me.btnResetLoad.TabIndex = 3
        Me.btnResetLoad.TabStop = False
        Me.btnResetLoad.Text = "&Reset"
        Me.btnResetLoad.UseVisualStyleBackColor = True
        '
        'lblLoad
        '
        Me.lblLoad.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLoad.AutoSize = True
        Me.lblLoad.BackColor = System.Drawing.Color.Transparent
        Me.lblLoad.ForeColor = System.Drawing.Color.Red
        Me.lblLoad.Location = New System.Drawing.Point(3, 380)
        Me.lblLoad.Name = "lblLoad"
        Me.lblLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoad.Size = New System.Drawing.Size(46, 15)
        Me.lblLoad.TabIndex = 1
        Me.lblLoad.Text = "lblLoad"
        Me.lblLoad.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLoadInfo
        '
        Me.lblLoadInfo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLoadInfo.AutoSize = True
        Me.lblLoadInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblLoadInfo.ForeColor = System.Drawing.Color.Black
        Me.lblLoadInfo.Location = New System.Drawing.Point(245, 380)
        Me.lblLoadInfo.Name = "lblLoadInfo"
        Me.lblLoadInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoadInfo.Size = New System.Drawing.Size(387, 15)
        Me.lblLoadInfo.TabIndex = 2
        Me.lblLoadInfo.Text = "Enter a 1 to indicate that the imported data are loads, 0 if concentrations"
        Me.lblLoadInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 479)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(720, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(703, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbOpen, Me.tbSave, Me._Toolbar_Button2, Me.ToolStripSeparator1, Me.tbBrowseFile, Me.tbBrowseTable, Me.tbViewTable, Me.ToolStripSeparator3, Me.tbPreferences, Me.ToolStripSeparator2, Me.tbRun, Me._Toolbar_Button3, Me._Toolbar_Button4, Me._Toolbar_Button5, Me._Toolbar_Button6, Me._Toolbar_Button7, Me._Toolbar_Button9, Me.tbHelpWhatsThis})
        Me.Toolbar.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.Size = New System.Drawing.Size(720, 25)
        Me.Toolbar.TabIndex = 1
        '
        'tbOpen
        '
        Me.tbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpen.Image = My.Resources.Resources.openHS
        Me.tbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpen.Name = "tbOpen"
        Me.tbOpen.Size = New System.Drawing.Size(23, 22)
        Me.tbOpen.Text = "ToolStripButton1"
        Me.tbOpen.ToolTipText = "Open File (Ctrl+O)"
        '
        'tbSave
        '
        Me.tbSave.AutoSize = False
        Me.tbSave.Image = My.Resources.Resources.saveHS
        Me.tbSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSave.Name = "tbSave"
        Me.tbSave.Size = New System.Drawing.Size(24, 21)
        Me.tbSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSave.ToolTipText = "Save File (Ctrl+S)"
        '
        '_Toolbar_Button2
        '
        Me._Toolbar_Button2.AutoSize = False
        Me._Toolbar_Button2.Image = My.Resources.Resources.StopHS
        Me._Toolbar_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me._Toolbar_Button2.Name = "_Toolbar_Button2"
        Me._Toolbar_Button2.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button2.ToolTipText = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbBrowseFile
        '
        Me.tbBrowseFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBrowseFile.Image = My.Resources.Resources.DocumentHS
        Me.tbBrowseFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbBrowseFile.Name = "tbBrowseFile"
        Me.tbBrowseFile.Size = New System.Drawing.Size(23, 22)
        Me.tbBrowseFile.Text = "ToolStripButton1"
        Me.tbBrowseFile.ToolTipText = "Browse to an existing file (.db,.dbf,.txt,.csv)"
        '
        'tbBrowseTable
        '
        Me.tbBrowseTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBrowseTable.Image = My.Resources.Resources.TableHS
        Me.tbBrowseTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbBrowseTable.Name = "tbBrowseTable"
        Me.tbBrowseTable.Size = New System.Drawing.Size(23, 22)
        Me.tbBrowseTable.Text = "ToolStripButton1"
        Me.tbBrowseTable.ToolTipText = "Browse to an existing WRDB table using an advanced form"
        '
        'tbViewTable
        '
        Me.tbViewTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbViewTable.Image = My.Resources.Resources.ShowGridlinesHS
        Me.tbViewTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbViewTable.Name = "tbViewTable"
        Me.tbViewTable.Size = New System.Drawing.Size(23, 22)
        Me.tbViewTable.Text = "ToolStripButton1"
        Me.tbViewTable.ToolTipText = "Display table selected on current row"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tbPreferences
        '
        Me.tbPreferences.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPreferences.Image = My.Resources.Resources.PropertiesHS
        Me.tbPreferences.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPreferences.Name = "tbPreferences"
        Me.tbPreferences.Size = New System.Drawing.Size(23, 22)
        Me.tbPreferences.Text = "ToolStripButton1"
        Me.tbPreferences.ToolTipText = "Configure import preferences"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbRun
        '
        Me.tbRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRun.Image = My.Resources.Resources.PlayHS
        Me.tbRun.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRun.Name = "tbRun"
        Me.tbRun.Size = New System.Drawing.Size(23, 22)
        Me.tbRun.Text = "ToolStripButton1"
        Me.tbRun.ToolTipText = "Build File (Ctrl+B)"
        '
        '_Toolbar_Button3
        '
        Me._Toolbar_Button3.AutoSize = False
        Me._Toolbar_Button3.Name = "_Toolbar_Button3"
        Me._Toolbar_Button3.Size = New System.Drawing.Size(6, 21)
        '
        '_Toolbar_Button4
        '
        Me._Toolbar_Button4.AutoSize = False
        Me._Toolbar_Button4.Image = My.Resources.Resources.CutHS
        Me._Toolbar_Button4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button4.Name = "_Toolbar_Button4"
        Me._Toolbar_Button4.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button4.ToolTipText = "Cut to Clipboard (Ctrl+X)"
        '
        '_Toolbar_Button5
        '
        Me._Toolbar_Button5.AutoSize = False
        Me._Toolbar_Button5.Image = My.Resources.Resources.CopyHS
        Me._Toolbar_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button5.Name = "_Toolbar_Button5"
        Me._Toolbar_Button5.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button5.ToolTipText = "Copy to Clipboard (Ctrl+C)"
        '
        '_Toolbar_Button6
        '
        Me._Toolbar_Button6.AutoSize = False
        Me._Toolbar_Button6.Image = My.Resources.Resources.PasteHS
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
        Me._Toolbar_Button7.Size = New System.Drawing.Size(6, 21)
        '
        '_Toolbar_Button9
        '
        Me._Toolbar_Button9.AutoSize = False
        Me._Toolbar_Button9.Image = My.Resources.Resources.Help
        Me._Toolbar_Button9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button9.Name = "_Toolbar_Button9"
        Me._Toolbar_Button9.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button9.ToolTipText = "Display User's Guide"
        '
        'tbHelpWhatsThis
        '
        Me.tbHelpWhatsThis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbHelpWhatsThis.Image = My.Resources.Resources.QuickInfo
        Me.tbHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbHelpWhatsThis.Name = "tbHelpWhatsThis"
        Me.tbHelpWhatsThis.Size = New System.Drawing.Size(23, 22)
        Me.tbHelpWhatsThis.Text = "ToolStripButton7"
        Me.tbHelpWhatsThis.ToolTipText = resources.GetString("tbHelpWhatsThis.ToolTipText")
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(720, 501)
        Me.Controls.Add(Me.ssTabMain)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(96, 222)
        Me.MinimumSize = New System.Drawing.Size(595, 337)
        Me.Name = "frmImport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Build File - "
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ssTabMain.ResumeLayout(False)
        Me._ssTabMain_TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.frameInterp.ResumeLayout(False)
        Me.frameInterp.PerformLayout()
        Me.frameTimes.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.frameMet.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.frameBCF.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me._ssTabMain_TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgXSect, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ssTabMain_TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.dgScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ssTabMain_TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.dgConversion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        CType(Me.dgLoad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
