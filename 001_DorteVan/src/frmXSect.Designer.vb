Namespace DorteVan
Partial Class frmXSect
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXSect))
        Me.txtDescription3 = New System.Windows.Forms.TextBox()
        Me.txtDescription2 = New System.Windows.Forms.TextBox()
        Me.txtDescription1 = New System.Windows.Forms.TextBox()
        Me.cboXSect = New System.Windows.Forms.ComboBox()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me._ssTabMain_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusbarText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.ilTabControl = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDisplay = New System.Windows.Forms.ComboBox()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.dgXSect = New System.Windows.Forms.DataGridView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.zgXSect = New ZedGraph.ZedGraphControl()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.chkStaElev = New System.Windows.Forms.CheckBox()
        Me.txtDatum = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.picDatum = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Toolbar = New WRDB.Controls.ToolStripEx()
        Me._Toolbar_Button1 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button2 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button4 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button5 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button6 = New System.Windows.Forms.ToolStripButton()
        Me._Toolbar_Button7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbGraphicalEditing = New System.Windows.Forms.ToolStripButton()
        Me.tbDeletePoints = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me._Toolbar_Button9 = New System.Windows.Forms.ToolStripButton()
        Me.tbHelpWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.MainMenu1 = New WRDB.Controls.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditGraphicalEditing = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDeletePoints = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAdjustDepths = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAdjustStations = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditFilterPoints = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsFilterPoints = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsLowFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.dgXSect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.picDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Toolbar.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDescription3
        '
        Me.txtDescription3.AcceptsReturn = True
        Me.txtDescription3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription3.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescription3, "Enter a description of this input file in this field. You may use up to three lin" &
        "es.")
        Me.txtDescription3.Location = New System.Drawing.Point(7, 61)
        Me.txtDescription3.MaxLength = 0
        Me.txtDescription3.Name = "txtDescription3"
        Me.txtDescription3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescription3, True)
        Me.txtDescription3.Size = New System.Drawing.Size(617, 23)
        Me.txtDescription3.TabIndex = 2
        '
        'txtDescription2
        '
        Me.txtDescription2.AcceptsReturn = True
        Me.txtDescription2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescription2, "Enter a description of this input file in this field. You may use up to three lin" &
        "es.")
        Me.txtDescription2.Location = New System.Drawing.Point(7, 41)
        Me.txtDescription2.MaxLength = 0
        Me.txtDescription2.Name = "txtDescription2"
        Me.txtDescription2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescription2, True)
        Me.txtDescription2.Size = New System.Drawing.Size(617, 23)
        Me.txtDescription2.TabIndex = 1
        '
        'txtDescription1
        '
        Me.txtDescription1.AcceptsReturn = True
        Me.txtDescription1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescription1, "Enter a description of this input file in this field. You may use up to three lin" &
        "es.")
        Me.txtDescription1.Location = New System.Drawing.Point(7, 20)
        Me.txtDescription1.MaxLength = 0
        Me.txtDescription1.Name = "txtDescription1"
        Me.txtDescription1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescription1, True)
        Me.txtDescription1.Size = New System.Drawing.Size(617, 23)
        Me.txtDescription1.TabIndex = 0
        '
        'cboXSect
        '
        Me.cboXSect.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboXSect.BackColor = System.Drawing.SystemColors.Window
        Me.cboXSect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXSect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboXSect, "Choose a cross section from the list.")
        Me.cboXSect.Location = New System.Drawing.Point(90, 5)
        Me.cboXSect.Name = "cboXSect"
        Me.cboXSect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboXSect, True)
        Me.cboXSect.Size = New System.Drawing.Size(293, 23)
        Me.cboXSect.TabIndex = 1
        '
        'btnRename
        '
        Me.btnRename.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRename.BackColor = System.Drawing.Color.Transparent
        Me.btnRename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnRename, "Click this button to rename the currently selected cross section (be careful: you" &
        " may need to rename cross sections in your HNP, QNP, and auxiliary files too)." &
        "")
        Me.btnRename.Location = New System.Drawing.Point(553, 3)
        Me.btnRename.Name = "btnRename"
        Me.btnRename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnRename, True)
        Me.btnRename.Size = New System.Drawing.Size(75, 27)
        Me.btnRename.TabIndex = 4
        Me.btnRename.Text = "&Rename"
        Me.btnRename.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnAdd, "This button allows you to add a new cross section to the list; you are prompted t" &
        "o enter the cross section name and description.")
        Me.btnAdd.Location = New System.Drawing.Point(389, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnAdd, True)
        Me.btnAdd.Size = New System.Drawing.Size(75, 27)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "&Add..."
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnDelete, "This will permanently delete the selected cross section from the file.")
        Me.btnDelete.Location = New System.Drawing.Point(471, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnDelete, True)
        Me.btnDelete.Size = New System.Drawing.Size(75, 27)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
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
        Me.ImageList.Images.SetKeyName(15, "WhatsThis")
        '
        '_ssTabMain_ImageList
        '
        Me._ssTabMain_ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me._ssTabMain_ImageList.ImageStream = CType(resources.GetObject("_ssTabMain_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me._ssTabMain_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me._ssTabMain_ImageList.Images.SetKeyName(0, "propertiesORoptions.ico")
        Me._ssTabMain_ImageList.Images.SetKeyName(1, "XSect.ico")
        Me._ssTabMain_ImageList.Images.SetKeyName(2, "btnWQ.ico")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusbarText, Me.ProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 431)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(638, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusbarText
        '
        Me.StatusbarText.Name = "StatusbarText"
        Me.StatusbarText.Size = New System.Drawing.Size(621, 17)
        Me.StatusbarText.Spring = True
        Me.StatusbarText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(117, 17)
        Me.ProgressBar.Visible = False
        '
        'ilTabControl
        '
        Me.ilTabControl.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilTabControl.ImageStream = CType(resources.GetObject("ilTabControl.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilTabControl.TransparentColor = System.Drawing.Color.Transparent
        Me.ilTabControl.Images.SetKeyName(0, "ShowGridlinesHS.png")
        Me.ilTabControl.Images.SetKeyName(1, "graphhs.png")
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtDescription3)
        Me.GroupBox1.Controls.Add(Me.txtDescription1)
        Me.GroupBox1.Controls.Add(Me.txtDescription2)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 91)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cross Section &Library Description"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboXSect, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRename, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnAdd, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnDelete, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboDisplay, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnPrev, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnNext, 3, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 100)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(632, 66)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cross &Section:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(3, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(48, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "&Display:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboDisplay
        '
        Me.cboDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDisplay.BackColor = System.Drawing.SystemColors.Window
        Me.cboDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDisplay.Location = New System.Drawing.Point(90, 38)
        Me.cboDisplay.Name = "cboDisplay"
        Me.cboDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDisplay.Size = New System.Drawing.Size(293, 23)
        Me.cboDisplay.Sorted = True
        Me.cboDisplay.TabIndex = 1
        '
        'btnPrev
        '
        Me.btnPrev.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrev.BackColor = System.Drawing.Color.Transparent
        Me.btnPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrev.Location = New System.Drawing.Point(389, 36)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrev.Size = New System.Drawing.Size(75, 27)
        Me.btnPrev.TabIndex = 2
        Me.btnPrev.Text = "&Previous"
        Me.btnPrev.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNext.Location = New System.Drawing.Point(471, 36)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNext.Size = New System.Drawing.Size(75, 27)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "&Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.ForeColor = System.Drawing.Color.Blue
        Me.HelpProvider1.SetHelpString(Me.TabControl2, "Use this tab to switch between tabular and graphical displays for this cross sect" &
        "ion")
        Me.TabControl2.HotTrack = True
        Me.TabControl2.ImageList = Me.ilTabControl
        Me.TabControl2.ItemSize = New System.Drawing.Size(20, 20)
        Me.TabControl2.Location = New System.Drawing.Point(3, 172)
        Me.TabControl2.Multiline = True
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.TabControl2, True)
        Me.TabControl2.Size = New System.Drawing.Size(632, 172)
        Me.TabControl2.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.dgXSect)
        Me.TabPage3.ImageIndex = 0
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(604, 164)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Table"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'dgXSect
        '
        Me.dgXSect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgXSect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgXSect, resources.GetString("dgXSect.HelpString"))
        Me.dgXSect.Location = New System.Drawing.Point(3, 3)
        Me.dgXSect.Name = "dgXSect"
        Me.HelpProvider1.SetShowHelp(Me.dgXSect, True)
        Me.dgXSect.Size = New System.Drawing.Size(598, 158)
        Me.dgXSect.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.zgXSect)
        Me.TabPage4.ImageIndex = 1
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(604, 164)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Graph"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'zgXSect
        '
        Me.zgXSect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.zgXSect, "This displays the current cross section; you can graphically edit the cross secti" &
        "on by dragging individual cross section points by first selecting Edit | Graphic" &
        "al Editing")
        Me.zgXSect.Location = New System.Drawing.Point(3, 3)
        Me.zgXSect.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.zgXSect.Name = "zgXSect"
        Me.zgXSect.ScrollGrace = 0.0R
        Me.zgXSect.ScrollMaxX = 0.0R
        Me.zgXSect.ScrollMaxY = 0.0R
        Me.zgXSect.ScrollMaxY2 = 0.0R
        Me.zgXSect.ScrollMinX = 0.0R
        Me.zgXSect.ScrollMinY = 0.0R
        Me.zgXSect.ScrollMinY2 = 0.0R
        Me.HelpProvider1.SetShowHelp(Me.zgXSect, True)
        Me.zgXSect.Size = New System.Drawing.Size(598, 158)
        Me.zgXSect.TabIndex = 0
        '
        'chkStaElev
        '
        Me.chkStaElev.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkStaElev.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkStaElev, resources.GetString("chkStaElev.HelpString"))
        Me.chkStaElev.Location = New System.Drawing.Point(3, 5)
        Me.chkStaElev.Name = "chkStaElev"
        Me.HelpProvider1.SetShowHelp(Me.chkStaElev, True)
        Me.chkStaElev.Size = New System.Drawing.Size(206, 19)
        Me.chkStaElev.TabIndex = 6
        Me.chkStaElev.Text = "Display as station-elevation &points"
        Me.chkStaElev.UseVisualStyleBackColor = True
        '
        'txtDatum
        '
        Me.txtDatum.BackColor = System.Drawing.SystemColors.ControlLight
        Me.HelpProvider1.SetHelpString(Me.txtDatum, resources.GetString("txtDatum.HelpString"))
        Me.txtDatum.Location = New System.Drawing.Point(342, 3)
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.ReadOnly = True
        Me.txtDatum.ShortcutsEnabled = False
        Me.HelpProvider1.SetShowHelp(Me.txtDatum, True)
        Me.txtDatum.Size = New System.Drawing.Size(80, 23)
        Me.txtDatum.TabIndex = 7
        Me.txtDatum.Text = "100.0"
        Me.txtDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDatum.WordWrap = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 127.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 551.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkStaElev, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDatum, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDatum, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.picDatum, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 350)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(632, 29)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'lblDatum
        '
        Me.lblDatum.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDatum.AutoSize = True
        Me.lblDatum.Location = New System.Drawing.Point(239, 7)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(97, 15)
        Me.lblDatum.TabIndex = 8
        Me.lblDatum.Text = "Datum Elevation:"
        '
        'picDatum
        '
        Me.picDatum.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.picDatum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picDatum.Image = Global.My.Resources.Resources.Help
        Me.picDatum.Location = New System.Drawing.Point(428, 6)
        Me.picDatum.Name = "picDatum"
        Me.picDatum.Size = New System.Drawing.Size(16, 16)
        Me.picDatum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDatum.TabIndex = 9
        Me.picDatum.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picDatum, "Note: the datum elevation is taken from " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the HNP input file for each cross secti" &
        "on.")
        '
        'Toolbar
        '
        Me.Toolbar.ClickThrough = True
        Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._Toolbar_Button1, Me._Toolbar_Button2, Me._Toolbar_Button3, Me.ToolStripButton8, Me._Toolbar_Button4, Me._Toolbar_Button5, Me._Toolbar_Button6, Me._Toolbar_Button7, Me.tbGraphicalEditing, Me.tbDeletePoints, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripSeparator2, Me._Toolbar_Button9, Me.tbHelpWhatsThis})
        Me.Toolbar.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.Size = New System.Drawing.Size(638, 25)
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
        'tbGraphicalEditing
        '
        Me.tbGraphicalEditing.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphicalEditing.Image = Global.My.Resources.Resources.EditXSect
        Me.tbGraphicalEditing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbGraphicalEditing.Name = "tbGraphicalEditing"
        Me.tbGraphicalEditing.Size = New System.Drawing.Size(23, 22)
        Me.tbGraphicalEditing.Text = "ToolStripButton1"
        Me.tbGraphicalEditing.ToolTipText = "When enabled, you can click and drag point on the Graph to change the coordinates" &
    ""
        '
        'tbDeletePoints
        '
        Me.tbDeletePoints.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDeletePoints.Image = Global.My.Resources.Resources.DeletePoints
        Me.tbDeletePoints.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDeletePoints.Name = "tbDeletePoints"
        Me.tbDeletePoints.Size = New System.Drawing.Size(23, 22)
        Me.tbDeletePoints.Text = "ToolStripButton2"
        Me.tbDeletePoints.ToolTipText = "When checked, clicking near data points will delete them"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = Global.My.Resources.Resources.Control_VScrollBar
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        Me.ToolStripButton3.ToolTipText = "Allows you to enter an amount that all depths for this cross section will be adj" &
    "usted"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = Global.My.Resources.Resources.Control_HScrollBar
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        Me.ToolStripButton4.ToolTipText = "Allows you to enter an multiplier for which all stations for this cross section " &
    "will be adjusted"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = Global.My.Resources.Resources.Filter2HS
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "ToolStripButton5"
        Me.ToolStripButton5.ToolTipText = "Delete excessive number of points based on filter criteria"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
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
        Me.tbHelpWhatsThis.Text = "ToolStripButton7"
        Me.tbHelpWhatsThis.ToolTipText = resources.GetString("tbHelpWhatsThis.ToolTipText")
        '
        'MainMenu1
        '
        Me.MainMenu1.ClickThrough = True
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuTools, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(638, 24)
        Me.MainMenu1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileSaveClose, Me.sep1, Me.mnuFilePrint, Me.mnuFileClose})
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
        'mnuFileClose
        '
        Me.mnuFileClose.Image = Global.My.Resources.Resources.StopHS
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileClose.Text = "&Close"
        Me.mnuFileClose.ToolTipText = "Close form (if changed, you will be prompted to save)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.sep3, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.ToolStripSeparator1, Me.mnuEditGraphicalEditing, Me.mnuEditDeletePoints, Me.mnuEditAdjustDepths, Me.mnuEditAdjustStations, Me.mnuEditFilterPoints})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Image = Global.My.Resources.Resources.Edit_UndoHS
        Me.mnuEditUndo.Name = "mnuEditUndo"
        Me.mnuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuEditUndo.Size = New System.Drawing.Size(206, 22)
        Me.mnuEditUndo.Text = "&Undo"
        '
        'sep3
        '
        Me.sep3.Name = "sep3"
        Me.sep3.Size = New System.Drawing.Size(203, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Image = Global.My.Resources.Resources.CutHS
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEditCut.Size = New System.Drawing.Size(206, 22)
        Me.mnuEditCut.Text = "Cu&t"
        Me.mnuEditCut.ToolTipText = "Cut selected text in currently active textbox or grid to clipboard"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Image = Global.My.Resources.Resources.CopyHS
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(206, 22)
        Me.mnuEditCopy.Text = "&Copy"
        Me.mnuEditCopy.ToolTipText = "Copy selected text in currently active textbox or grid to clipboard"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Image = Global.My.Resources.Resources.PasteHS
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(206, 22)
        Me.mnuEditPaste.Text = "&Paste"
        Me.mnuEditPaste.ToolTipText = "Paste text from clipboard to currently active textbox or grid"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(203, 6)
        '
        'mnuEditGraphicalEditing
        '
        Me.mnuEditGraphicalEditing.CheckOnClick = True
        Me.mnuEditGraphicalEditing.Image = Global.My.Resources.Resources.EditXSect
        Me.mnuEditGraphicalEditing.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditGraphicalEditing.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditGraphicalEditing.Name = "mnuEditGraphicalEditing"
        Me.mnuEditGraphicalEditing.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditGraphicalEditing.Size = New System.Drawing.Size(206, 22)
        Me.mnuEditGraphicalEditing.Text = "&Graphical Editing"
        Me.mnuEditGraphicalEditing.ToolTipText = "When enabled, you can click and drag point on the Graph to change the coordinates" &
    ""
        '
        'mnuEditDeletePoints
        '
        Me.mnuEditDeletePoints.CheckOnClick = True
        Me.mnuEditDeletePoints.Image = Global.My.Resources.Resources.DeletePoints
        Me.mnuEditDeletePoints.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditDeletePoints.Name = "mnuEditDeletePoints"
        Me.mnuEditDeletePoints.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuEditDeletePoints.Size = New System.Drawing.Size(206, 22)
        Me.mnuEditDeletePoints.Text = "De&lete Points"
        Me.mnuEditDeletePoints.ToolTipText = "When checked, clicking near data points will delete them"
        '
        'mnuEditAdjustDepths
        '
        Me.mnuEditAdjustDepths.Image = Global.My.Resources.Resources.Control_VScrollBar
        Me.mnuEditAdjustDepths.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditAdjustDepths.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditAdjustDepths.Name = "mnuEditAdjustDepths"
        Me.mnuEditAdjustDepths.Size = New System.Drawing.Size(206, 22)
        Me.mnuEditAdjustDepths.Text = "Adjust &Depths/Elevations"
        Me.mnuEditAdjustDepths.ToolTipText = "Allows you to enter an amount that all depths for this cross section will be adj" &
    "usted"
        '
        'mnuEditAdjustStations
        '
        Me.mnuEditAdjustStations.Image = Global.My.Resources.Resources.Control_HScrollBar
        Me.mnuEditAdjustStations.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditAdjustStations.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditAdjustStations.Name = "mnuEditAdjustStations"
        Me.mnuEditAdjustStations.Size = New System.Drawing.Size(206, 22)
        Me.mnuEditAdjustStations.Text = "Adjust &Stations"
        Me.mnuEditAdjustStations.ToolTipText = "Allows you to enter an multiplier for which all stations for this cross section " &
    "will be adjusted"
        '
        'mnuEditFilterPoints
        '
        Me.mnuEditFilterPoints.Image = Global.My.Resources.Resources.Filter2HS
        Me.mnuEditFilterPoints.Name = "mnuEditFilterPoints"
        Me.mnuEditFilterPoints.Size = New System.Drawing.Size(206, 22)
        Me.mnuEditFilterPoints.Text = "&Filter Section"
        Me.mnuEditFilterPoints.ToolTipText = "Delete excessive number of points based on filter criteria"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsFilterPoints, Me.mnuToolsLowFlow})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(46, 20)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolsFilterPoints
        '
        Me.mnuToolsFilterPoints.Image = Global.My.Resources.Resources.Filter2HS
        Me.mnuToolsFilterPoints.Name = "mnuToolsFilterPoints"
        Me.mnuToolsFilterPoints.Size = New System.Drawing.Size(213, 22)
        Me.mnuToolsFilterPoints.Text = "&Filter All Sections"
        Me.mnuToolsFilterPoints.ToolTipText = "Delete excessive number of points based on filter criteria for all cross sections" &
    ""
        '
        'mnuToolsLowFlow
        '
        Me.mnuToolsLowFlow.Image = Global.My.Resources.Resources.LowFlow
        Me.mnuToolsLowFlow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuToolsLowFlow.Name = "mnuToolsLowFlow"
        Me.mnuToolsLowFlow.Size = New System.Drawing.Size(213, 22)
        Me.mnuToolsLowFlow.Text = "Create &Low Flow Channels"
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
        Me.mnuHelpContents.Size = New System.Drawing.Size(281, 22)
        Me.mnuHelpContents.Text = "&User's Guide"
        Me.mnuHelpContents.ToolTipText = "Display User's Guide"
        '
        'mnuHelpWhatsThis
        '
        Me.mnuHelpWhatsThis.Image = Global.My.Resources.Resources.QuickInfo
        Me.mnuHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpWhatsThis.Name = "mnuHelpWhatsThis"
        Me.mnuHelpWhatsThis.Size = New System.Drawing.Size(281, 22)
        Me.mnuHelpWhatsThis.Text = "Enable Context-Sensitive &Help            F1"
        Me.mnuHelpWhatsThis.ToolTipText = resources.GetString("mnuHelpWhatsThis.ToolTipText")
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TabControl2, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 49)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(638, 382)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'frmXSect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(638, 453)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.MainMenu1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(66, 263)
        Me.MinimumSize = New System.Drawing.Size(533, 412)
        Me.Name = "frmXSect"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cross Section Library"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.dgXSect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.picDatum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
