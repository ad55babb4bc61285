Namespace DorteVan
Partial Class frmAux
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAux))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboLatTypeXS = New System.Windows.Forms.ComboBox()
        Me.cboTemperature = New System.Windows.Forms.ComboBox()
        Me.cboCloudCover = New System.Windows.Forms.ComboBox()
        Me.cboConstituent = New System.Windows.Forms.ComboBox()
        Me.btnImportConst = New System.Windows.Forms.Button()
        Me.btnGraphConst = New System.Windows.Forms.Button()
        Me.btnResetConst = New System.Windows.Forms.Button()
        Me.cboXSectIntake = New System.Windows.Forms.ComboBox()
        Me.cboXSect = New System.Windows.Forms.ComboBox()
        Me.btnImportXSect = New System.Windows.Forms.Button()
        Me.btnGraphXSect = New System.Windows.Forms.Button()
        Me.btnResetXSect = New System.Windows.Forms.Button()
        Me.txtDescription1 = New System.Windows.Forms.TextBox()
        Me.btnEditAllFactors = New System.Windows.Forms.Button()
        Me.txtDescription2 = New System.Windows.Forms.TextBox()
        Me.txtDescription3 = New System.Windows.Forms.TextBox()
        Me.btnGraphAll = New System.Windows.Forms.Button()
        Me.cboPowMethod = New System.Windows.Forms.ComboBox()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me._ssTabMain_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuGraph = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGraphTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphLP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphQuick = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Statusbar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me._ssTabMain_TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgConst = New System.Windows.Forms.DataGridView()
        Me.dgScaleConst = New System.Windows.Forms.DataGridView()
        Me.lblScaleConst = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblConstituent = New System.Windows.Forms.Label()
        Me._ssTabMain_TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgXSect = New System.Windows.Forms.DataGridView()
        Me.dgScaleXSect = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblScaleXSect = New System.Windows.Forms.Label()
        Me.pnlLat = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLatTypeXS = New System.Windows.Forms.Label()
        Me.pnlPow = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPowMethod = New System.Windows.Forms.Label()
        Me.lblXSectIntake = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblBCFNote = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblXSect = New System.Windows.Forms.Label()
        Me._ssTabMain_TabPage0 = New System.Windows.Forms.TabPage()
        Me.tblGeneral = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.FrameInfo = New System.Windows.Forms.GroupBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.frameInterp = New System.Windows.Forms.GroupBox()
        Me.optStairStep = New System.Windows.Forms.RadioButton()
        Me.optLinear = New System.Windows.Forms.RadioButton()
        Me.lblTimeSeriesRange = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.frameXSectConst = New System.Windows.Forms.GroupBox()
        Me.ssTabSelected = New System.Windows.Forms.TabControl()
        Me._ssTabSelected_TabPage0 = New System.Windows.Forms.TabPage()
        Me.lstXSects = New System.Windows.Forms.CheckedListBox()
        Me._ssTabSelected_TabPage1 = New System.Windows.Forms.TabPage()
        Me.lstConstituents = New System.Windows.Forms.CheckedListBox()
        Me.chkOnlySelected = New System.Windows.Forms.CheckBox()
        Me.btnSelectNone = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.lblNumChecked = New System.Windows.Forms.Label()
        Me.frameMetParameters = New System.Windows.Forms.GroupBox()
        Me.cboXSectTo = New System.Windows.Forms.ComboBox()
        Me.cboXSectFrom = New System.Windows.Forms.ComboBox()
        Me.txtDust = New System.Windows.Forms.TextBox()
        Me.txtLatitude = New System.Windows.Forms.TextBox()
        Me.txtLongitude = New System.Windows.Forms.TextBox()
        Me.txtLongitudeStd = New System.Windows.Forms.TextBox()
        Me.lblTemperature = New System.Windows.Forms.Label()
        Me.lblCloudCover = New System.Windows.Forms.Label()
        Me._Label_0 = New System.Windows.Forms.Label()
        Me._Label_2 = New System.Windows.Forms.Label()
        Me._Label_3 = New System.Windows.Forms.Label()
        Me._Label_4 = New System.Windows.Forms.Label()
        Me._Label_5 = New System.Windows.Forms.Label()
        Me._Label_6 = New System.Windows.Forms.Label()
        Me.frameRating = New System.Windows.Forms.GroupBox()
        Me.dgRating = New System.Windows.Forms.DataGridView()
        Me.ssTabMain = New System.Windows.Forms.TabControl()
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
        Me.cboLatType = New System.Windows.Forms.ToolStripComboBox()
        Me.txtLatType = New System.Windows.Forms.ToolStripLabel()
        Me.MainMenu1 = New WRDB.Controls.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileAppend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditFactors = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConvertData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraph.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me._ssTabMain_TabPage2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.dgConst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgScaleConst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me._ssTabMain_TabPage1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.dgXSect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgScaleXSect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLat.SuspendLayout()
        Me.pnlPow.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me._ssTabMain_TabPage0.SuspendLayout()
        Me.tblGeneral.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.FrameInfo.SuspendLayout()
        Me.frameInterp.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.frameXSectConst.SuspendLayout()
        Me.ssTabSelected.SuspendLayout()
        Me._ssTabSelected_TabPage0.SuspendLayout()
        Me._ssTabSelected_TabPage1.SuspendLayout()
        Me.frameMetParameters.SuspendLayout()
        Me.frameRating.SuspendLayout()
        CType(Me.dgRating, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ssTabMain.SuspendLayout()
        Me.Toolbar.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboLatTypeXS
        '
        Me.cboLatTypeXS.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLatTypeXS.BackColor = System.Drawing.SystemColors.Window
        Me.cboLatTypeXS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLatTypeXS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboLatTypeXS, "Select which lateral inflow type you want to assign to this cross section. Option" &
        "s are Unknown, Point Source, Watershed, and Local Inflow.")
        Me.cboLatTypeXS.Items.AddRange(New Object() {"Unknown", "Point Source", "Watershed", "Local Inflow"})
        Me.cboLatTypeXS.Location = New System.Drawing.Point(142, 6)
        Me.cboLatTypeXS.MaxDropDownItems = 20
        Me.cboLatTypeXS.Name = "cboLatTypeXS"
        Me.cboLatTypeXS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboLatTypeXS, True)
        Me.cboLatTypeXS.Size = New System.Drawing.Size(724, 23)
        Me.cboLatTypeXS.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboLatTypeXS, "Select type of lateral inflow assigned to this cross section")
        '
        'cboTemperature
        '
        Me.cboTemperature.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.cboTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboTemperature, "If relative humidity, wet bulb will be computed for you")
        Me.cboTemperature.Items.AddRange(New Object() {"Not Selected", "Wet Bulb", "Dew Point", "Relative Humidity"})
        Me.cboTemperature.Location = New System.Drawing.Point(205, 248)
        Me.cboTemperature.Name = "cboTemperature"
        Me.cboTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboTemperature, True)
        Me.cboTemperature.Size = New System.Drawing.Size(0, 23)
        Me.cboTemperature.TabIndex = 15
        '
        'cboCloudCover
        '
        Me.cboCloudCover.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCloudCover.BackColor = System.Drawing.SystemColors.Window
        Me.cboCloudCover.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCloudCover.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboCloudCover, "If Use Cloud Cover option is selected, only cloud cover will be used (backward co" &
        "mpatible with Version 1.2); if Use Solar Radiation, will use both cloud cover an" &
        "d solar radiation.")
        Me.cboCloudCover.Items.AddRange(New Object() {"Solar Radiation", "Cloud Cover"})
        Me.cboCloudCover.Location = New System.Drawing.Point(205, 223)
        Me.cboCloudCover.Name = "cboCloudCover"
        Me.cboCloudCover.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboCloudCover, True)
        Me.cboCloudCover.Size = New System.Drawing.Size(0, 23)
        Me.cboCloudCover.TabIndex = 13
        '
        'cboConstituent
        '
        Me.cboConstituent.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboConstituent.BackColor = System.Drawing.SystemColors.Window
        Me.cboConstituent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConstituent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboConstituent, "Select which constituent you want to edit using this drop-down list (right-click " &
        "to advance to next in list). The list is based on what constituents have been che" &
        "cked on the General tab.")
        Me.cboConstituent.Location = New System.Drawing.Point(142, 6)
        Me.cboConstituent.MaxDropDownItems = 20
        Me.cboConstituent.Name = "cboConstituent"
        Me.cboConstituent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboConstituent, True)
        Me.cboConstituent.Size = New System.Drawing.Size(724, 23)
        Me.cboConstituent.TabIndex = 1
        '
        'btnImportConst
        '
        Me.btnImportConst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportConst.BackColor = System.Drawing.Color.Transparent
        Me.btnImportConst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnImportConst, resources.GetString("btnImportConst.HelpString"))
        Me.btnImportConst.Location = New System.Drawing.Point(795, 125)
        Me.btnImportConst.Name = "btnImportConst"
        Me.btnImportConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnImportConst, True)
        Me.btnImportConst.Size = New System.Drawing.Size(71, 25)
        Me.btnImportConst.TabIndex = 5
        Me.btnImportConst.Text = "&Import..."
        Me.btnImportConst.UseVisualStyleBackColor = True
        Me.btnImportConst.Visible = False
        '
        'btnGraphConst
        '
        Me.btnGraphConst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGraphConst.BackColor = System.Drawing.Color.Transparent
        Me.btnGraphConst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnGraphConst, "Click this button to create a quick graph of all selected columns.")
        Me.btnGraphConst.Location = New System.Drawing.Point(795, 94)
        Me.btnGraphConst.Name = "btnGraphConst"
        Me.btnGraphConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnGraphConst, True)
        Me.btnGraphConst.Size = New System.Drawing.Size(71, 25)
        Me.btnGraphConst.TabIndex = 4
        Me.btnGraphConst.Text = "&Graph..."
        Me.btnGraphConst.UseVisualStyleBackColor = True
        Me.btnGraphConst.ContextMenuStrip = Me.mnuGraph
        '
        'btnResetConst
        '
        Me.btnResetConst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetConst.BackColor = System.Drawing.Color.Transparent
        Me.btnResetConst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnResetConst, "This resets all scale and conversion factors to 1.0")
        Me.btnResetConst.Location = New System.Drawing.Point(795, 3)
        Me.btnResetConst.Name = "btnResetConst"
        Me.btnResetConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnResetConst, True)
        Me.btnResetConst.Size = New System.Drawing.Size(71, 25)
        Me.btnResetConst.TabIndex = 1
        Me.btnResetConst.Text = "&Reset"
        Me.btnResetConst.UseVisualStyleBackColor = True
        '
        'cboXSectIntake
        '
        Me.cboXSectIntake.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboXSectIntake.BackColor = System.Drawing.SystemColors.Window
        Me.cboXSectIntake.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXSectIntake.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboXSectIntake, "Select which cross section water is withdrawn from.")
        Me.cboXSectIntake.Location = New System.Drawing.Point(142, 6)
        Me.cboXSectIntake.Name = "cboXSectIntake"
        Me.cboXSectIntake.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboXSectIntake, True)
        Me.cboXSectIntake.Size = New System.Drawing.Size(289, 23)
        Me.cboXSectIntake.TabIndex = 1
        '
        'cboXSect
        '
        Me.cboXSect.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboXSect.BackColor = System.Drawing.SystemColors.Window
        Me.cboXSect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXSect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboXSect, "Select which cross section you want to edit using this drop-down list (right-clic" &
        "k to advance to next in list). The list is based on what cross sections have been" &
        " checked on the General tab.")
        Me.cboXSect.Location = New System.Drawing.Point(142, 6)
        Me.cboXSect.MaxDropDownItems = 20
        Me.cboXSect.Name = "cboXSect"
        Me.cboXSect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboXSect, True)
        Me.cboXSect.Size = New System.Drawing.Size(724, 23)
        Me.cboXSect.TabIndex = 1
        '
        'btnImportXSect
        '
        Me.btnImportXSect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportXSect.BackColor = System.Drawing.Color.Transparent
        Me.btnImportXSect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnImportXSect, resources.GetString("btnImportXSect.HelpString"))
        Me.btnImportXSect.Location = New System.Drawing.Point(795, 125)
        Me.btnImportXSect.Name = "btnImportXSect"
        Me.btnImportXSect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnImportXSect, True)
        Me.btnImportXSect.Size = New System.Drawing.Size(71, 25)
        Me.btnImportXSect.TabIndex = 5
        Me.btnImportXSect.Text = "&Import..."
        Me.btnImportXSect.UseVisualStyleBackColor = False
        '
        'btnGraphXSect
        '
        Me.btnGraphXSect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGraphXSect.BackColor = System.Drawing.Color.Transparent
        Me.btnGraphXSect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnGraphXSect, "Click this button to create a quick graph of all selected columns.")
        Me.btnGraphXSect.Location = New System.Drawing.Point(795, 94)
        Me.btnGraphXSect.Name = "btnGraphXSect"
        Me.btnGraphXSect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnGraphXSect, True)
        Me.btnGraphXSect.Size = New System.Drawing.Size(71, 25)
        Me.btnGraphXSect.TabIndex = 4
        Me.btnGraphXSect.Text = "&Graph..."
        Me.btnGraphXSect.UseVisualStyleBackColor = False
        Me.btnGraphXSect.ContextMenuStrip = Me.mnuGraph
        '
        'btnResetXSect
        '
        Me.btnResetXSect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetXSect.BackColor = System.Drawing.Color.Transparent
        Me.btnResetXSect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnResetXSect, "This resets all scale and conversion factors to 1.0")
        Me.btnResetXSect.Location = New System.Drawing.Point(795, 3)
        Me.btnResetXSect.Name = "btnResetXSect"
        Me.btnResetXSect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnResetXSect, True)
        Me.btnResetXSect.Size = New System.Drawing.Size(71, 25)
        Me.btnResetXSect.TabIndex = 1
        Me.btnResetXSect.Text = "&Reset"
        Me.btnResetXSect.UseVisualStyleBackColor = False
        '
        'txtDescription1
        '
        Me.txtDescription1.AcceptsReturn = True
        Me.txtDescription1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescription1, "Up to three description lines for this file can be entered here.")
        Me.txtDescription1.Location = New System.Drawing.Point(85, 3)
        Me.txtDescription1.MaxLength = 0
        Me.txtDescription1.Name = "txtDescription1"
        Me.txtDescription1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescription1, True)
        Me.txtDescription1.Size = New System.Drawing.Size(774, 23)
        Me.txtDescription1.TabIndex = 1
        '
        'btnEditAllFactors
        '
        Me.btnEditAllFactors.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditAllFactors.BackColor = System.Drawing.Color.Transparent
        Me.btnEditAllFactors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnEditAllFactors, "Edit scale and conversion factors for all cross sections and constituents in a se" &
        "parate form")
        Me.btnEditAllFactors.Location = New System.Drawing.Point(21, 239)
        Me.btnEditAllFactors.Name = "btnEditAllFactors"
        Me.btnEditAllFactors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnEditAllFactors, True)
        Me.btnEditAllFactors.Size = New System.Drawing.Size(220, 36)
        Me.btnEditAllFactors.TabIndex = 3
        Me.btnEditAllFactors.Text = "Edit All Scale/&Conversion Factors..."
        Me.btnEditAllFactors.UseVisualStyleBackColor = False
        Me.btnEditAllFactors.Visible = False
        '
        'txtDescription2
        '
        Me.txtDescription2.AcceptsReturn = True
        Me.txtDescription2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescription2, "Up to three description lines for this file can be entered here.")
        Me.txtDescription2.Location = New System.Drawing.Point(85, 24)
        Me.txtDescription2.MaxLength = 0
        Me.txtDescription2.Name = "txtDescription2"
        Me.txtDescription2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescription2, True)
        Me.txtDescription2.Size = New System.Drawing.Size(774, 23)
        Me.txtDescription2.TabIndex = 2
        '
        'txtDescription3
        '
        Me.txtDescription3.AcceptsReturn = True
        Me.txtDescription3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription3.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescription3, "Up to three description lines for this file can be entered here.")
        Me.txtDescription3.Location = New System.Drawing.Point(85, 46)
        Me.txtDescription3.MaxLength = 0
        Me.txtDescription3.Name = "txtDescription3"
        Me.txtDescription3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescription3, True)
        Me.txtDescription3.Size = New System.Drawing.Size(774, 23)
        Me.txtDescription3.TabIndex = 3
        '
        'btnGraphAll
        '
        Me.btnGraphAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGraphAll.BackColor = System.Drawing.Color.Transparent
        Me.btnGraphAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnGraphAll, resources.GetString("btnGraphAll.HelpString"))
        Me.btnGraphAll.Location = New System.Drawing.Point(22, 239)
        Me.btnGraphAll.Name = "btnGraphAll"
        Me.btnGraphAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnGraphAll, True)
        Me.btnGraphAll.Size = New System.Drawing.Size(220, 36)
        Me.btnGraphAll.TabIndex = 4
        Me.btnGraphAll.Text = "&Graph All Cross Sections..."
        Me.btnGraphAll.UseVisualStyleBackColor = False
        Me.btnGraphAll.Visible = False
        '
        'cboPowMethod
        '
        Me.cboPowMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPowMethod.BackColor = System.Drawing.SystemColors.Window
        Me.cboPowMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPowMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboPowMethod, "Select whether temperatures represent effluent temperatures or delta temperatures" &
        " for this cross section.")
        Me.cboPowMethod.Items.AddRange(New Object() {"Delta Temperature", "Effluent Temperature"})
        Me.cboPowMethod.Location = New System.Drawing.Point(576, 6)
        Me.cboPowMethod.Name = "cboPowMethod"
        Me.cboPowMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboPowMethod, True)
        Me.cboPowMethod.Size = New System.Drawing.Size(290, 23)
        Me.cboPowMethod.TabIndex = 3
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
        Me._ssTabMain_ImageList.Images.SetKeyName(3, "graph21.ico")
        '
        'mnuGraph
        '
        Me.mnuGraph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphTS, Me.mnuGraphLP, Me.mnuGraphQuick})
        Me.mnuGraph.Name = "ContextMenuStrip1"
        Me.mnuGraph.Size = New System.Drawing.Size(179, 70)
        '
        'mnuGraphTS
        '
        Me.mnuGraphTS.Name = "mnuGraphTS"
        Me.mnuGraphTS.Size = New System.Drawing.Size(178, 22)
        Me.mnuGraphTS.Text = "&Time Series"
        '
        'mnuGraphLP
        '
        Me.mnuGraphLP.Name = "mnuGraphLP"
        Me.mnuGraphLP.Size = New System.Drawing.Size(178, 22)
        Me.mnuGraphLP.Text = "Longitudinal &Profile"
        '
        'mnuGraphQuick
        '
        Me.mnuGraphQuick.Name = "mnuGraphQuick"
        Me.mnuGraphQuick.Size = New System.Drawing.Size(178, 22)
        Me.mnuGraphQuick.Text = "&Quick Graph"
        Me.mnuGraphQuick.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Statusbar, Me.ProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 459)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(877, 22)
        Me.StatusStrip1.TabIndex = 3
        '
        'Statusbar
        '
        Me.Statusbar.Name = "Statusbar"
        Me.Statusbar.Size = New System.Drawing.Size(860, 17)
        Me.Statusbar.Spring = True
        Me.Statusbar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(117, 17)
        Me.ProgressBar.Visible = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.Image = My.Resources.Resources.saveHS
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(24, 21)
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton1.ToolTipText = "Save (Ctrl+S)"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AutoSize = False
        Me.ToolStripButton2.Image = My.Resources.Resources.Close
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(24, 21)
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton2.ToolTipText = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(24, 21)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AutoSize = False
        Me.ToolStripButton3.Image = My.Resources.Resources.CutHS
        Me.ToolStripButton3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(24, 21)
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton3.ToolTipText = "Cut to Clipboard (Ctrl+X)"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.AutoSize = False
        Me.ToolStripButton4.Image = My.Resources.Resources.CopyHS
        Me.ToolStripButton4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(24, 21)
        Me.ToolStripButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton4.ToolTipText = "Copy to Clipboard (Ctrl+C)"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.AutoSize = False
        Me.ToolStripButton5.Image = My.Resources.Resources.PasteHS
        Me.ToolStripButton5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(24, 21)
        Me.ToolStripButton5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton5.ToolTipText = "Paste from Clipboard (Ctrl+V)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AutoSize = False
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(24, 21)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.AutoSize = False
        Me.ToolStripButton6.Image = My.Resources.Resources.Help
        Me.ToolStripButton6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(24, 21)
        Me.ToolStripButton6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton6.ToolTipText = "Display Help"
        '
        '_ssTabMain_TabPage2
        '
        Me._ssTabMain_TabPage2.BackColor = System.Drawing.Color.Transparent
        Me._ssTabMain_TabPage2.Controls.Add(Me.TableLayoutPanel5)
        Me._ssTabMain_TabPage2.Controls.Add(Me.TableLayoutPanel3)
        Me._ssTabMain_TabPage2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._ssTabMain_TabPage2.ImageIndex = 2
        Me._ssTabMain_TabPage2.Location = New System.Drawing.Point(4, 44)
        Me._ssTabMain_TabPage2.Name = "_ssTabMain_TabPage2"
        Me._ssTabMain_TabPage2.Size = New System.Drawing.Size(869, 362)
        Me._ssTabMain_TabPage2.TabIndex = 2
        Me._ssTabMain_TabPage2.Text = " Input Data"
        Me._ssTabMain_TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.dgConst, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.btnResetConst, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.dgScaleConst, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblScaleConst, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.btnImportConst, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.btnGraphConst, 1, 2)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 35)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(869, 327)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'dgConst
        '
        Me.dgConst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgConst.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HelpProvider1.SetHelpString(Me.dgConst, resources.GetString("dgConst.HelpString"))
        Me.dgConst.Location = New System.Drawing.Point(3, 94)
        Me.dgConst.Name = "dgConst"
        Me.TableLayoutPanel5.SetRowSpan(Me.dgConst, 2)
        Me.HelpProvider1.SetShowHelp(Me.dgConst, True)
        Me.dgConst.Size = New System.Drawing.Size(786, 230)
        Me.dgConst.TabIndex = 3
        '
        'dgScaleConst
        '
        Me.dgScaleConst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgScaleConst.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HelpProvider1.SetHelpString(Me.dgScaleConst, "These are the scale and conversion factors in effect for the specified cross secti" &
        "on or constituent. DorteVan applies both factors to the input data below when per" &
        "forming the simulation.")
        Me.dgScaleConst.Location = New System.Drawing.Point(3, 3)
        Me.dgScaleConst.Name = "dgScaleConst"
        Me.TableLayoutPanel5.SetRowSpan(Me.dgScaleConst, 2)
        Me.HelpProvider1.SetShowHelp(Me.dgScaleConst, True)
        Me.dgScaleConst.Size = New System.Drawing.Size(786, 85)
        Me.dgScaleConst.TabIndex = 0
        '
        'lblScaleConst
        '
        Me.lblScaleConst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScaleConst.BackColor = System.Drawing.Color.Transparent
        Me.lblScaleConst.ForeColor = System.Drawing.Color.Red
        Me.lblScaleConst.Location = New System.Drawing.Point(795, 31)
        Me.lblScaleConst.Name = "lblScaleConst"
        Me.lblScaleConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScaleConst.Size = New System.Drawing.Size(71, 22)
        Me.lblScaleConst.TabIndex = 2
        Me.lblScaleConst.Text = "lblScaleConst"
        Me.lblScaleConst.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 139.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.cboConstituent, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblConstituent, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(869, 35)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lblConstituent
        '
        Me.lblConstituent.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblConstituent.AutoSize = True
        Me.lblConstituent.BackColor = System.Drawing.Color.Transparent
        Me.lblConstituent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConstituent.Location = New System.Drawing.Point(3, 10)
        Me.lblConstituent.Name = "lblConstituent"
        Me.lblConstituent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConstituent.Size = New System.Drawing.Size(72, 15)
        Me.lblConstituent.TabIndex = 0
        Me.lblConstituent.Text = "&Constituent:"
        Me.lblConstituent.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_ssTabMain_TabPage1
        '
        Me._ssTabMain_TabPage1.BackColor = System.Drawing.Color.Transparent
        Me._ssTabMain_TabPage1.Controls.Add(Me.TableLayoutPanel4)
        Me._ssTabMain_TabPage1.Controls.Add(Me.pnlLat)
        Me._ssTabMain_TabPage1.Controls.Add(Me.pnlPow)
        Me._ssTabMain_TabPage1.Controls.Add(Me.Panel3)
        Me._ssTabMain_TabPage1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._ssTabMain_TabPage1.ImageIndex = 1
        Me._ssTabMain_TabPage1.Location = New System.Drawing.Point(4, 44)
        Me._ssTabMain_TabPage1.Name = "_ssTabMain_TabPage1"
        Me._ssTabMain_TabPage1.Size = New System.Drawing.Size(869, 362)
        Me._ssTabMain_TabPage1.TabIndex = 1
        Me._ssTabMain_TabPage1.Text = " Input Data"
        Me._ssTabMain_TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.dgXSect, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnResetXSect, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.dgScaleXSect, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnGraphXSect, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnImportXSect, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScaleXSect, 1, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 105)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(869, 257)
        Me.TableLayoutPanel4.TabIndex = 3
        '
        'dgXSect
        '
        Me.dgXSect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgXSect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgXSect, resources.GetString("dgXSect.HelpString"))
        Me.dgXSect.Location = New System.Drawing.Point(3, 94)
        Me.dgXSect.Name = "dgXSect"
        Me.TableLayoutPanel4.SetRowSpan(Me.dgXSect, 2)
        Me.HelpProvider1.SetShowHelp(Me.dgXSect, True)
        Me.dgXSect.Size = New System.Drawing.Size(786, 160)
        Me.dgXSect.TabIndex = 3
        '
        'dgScaleXSect
        '
        Me.dgScaleXSect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgScaleXSect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.dgScaleXSect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgScaleXSect, resources.GetString("dgScaleXSect.HelpString"))
        Me.dgScaleXSect.Location = New System.Drawing.Point(3, 3)
        Me.dgScaleXSect.Name = "dgScaleXSect"
        Me.TableLayoutPanel4.SetRowSpan(Me.dgScaleXSect, 2)
        Me.HelpProvider1.SetShowHelp(Me.dgScaleXSect, True)
        Me.dgScaleXSect.Size = New System.Drawing.Size(786, 85)
        Me.dgScaleXSect.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'lblScaleXSect
        '
        Me.lblScaleXSect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScaleXSect.BackColor = System.Drawing.Color.Transparent
        Me.lblScaleXSect.ForeColor = System.Drawing.Color.Red
        Me.lblScaleXSect.Location = New System.Drawing.Point(795, 31)
        Me.lblScaleXSect.Name = "lblScaleXSect"
        Me.lblScaleXSect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScaleXSect.Size = New System.Drawing.Size(71, 22)
        Me.lblScaleXSect.TabIndex = 2
        Me.lblScaleXSect.Text = "lblScaleXSect"
        Me.lblScaleXSect.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlLat
        '
        Me.pnlLat.ColumnCount = 2
        Me.pnlLat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 139.0!))
        Me.pnlLat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlLat.Controls.Add(Me.lblLatTypeXS, 0, 0)
        Me.pnlLat.Controls.Add(Me.cboLatTypeXS, 1, 0)
        Me.pnlLat.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLat.Location = New System.Drawing.Point(0, 70)
        Me.pnlLat.Name = "pnlLat"
        Me.pnlLat.RowCount = 1
        Me.pnlLat.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlLat.Size = New System.Drawing.Size(869, 35)
        Me.pnlLat.TabIndex = 2
        Me.pnlLat.Visible = False
        '
        'lblLatTypeXS
        '
        Me.lblLatTypeXS.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLatTypeXS.AutoSize = True
        Me.lblLatTypeXS.BackColor = System.Drawing.Color.Transparent
        Me.lblLatTypeXS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLatTypeXS.Location = New System.Drawing.Point(3, 10)
        Me.lblLatTypeXS.Name = "lblLatTypeXS"
        Me.lblLatTypeXS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLatTypeXS.Size = New System.Drawing.Size(108, 15)
        Me.lblLatTypeXS.TabIndex = 0
        Me.lblLatTypeXS.Text = "&Lateral Inflow Type:"
        Me.lblLatTypeXS.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlPow
        '
        Me.pnlPow.ColumnCount = 4
        Me.pnlPow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 139.0!))
        Me.pnlPow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlPow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 139.0!))
        Me.pnlPow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlPow.Controls.Add(Me.cboPowMethod, 3, 0)
        Me.pnlPow.Controls.Add(Me.lblPowMethod, 2, 0)
        Me.pnlPow.Controls.Add(Me.lblXSectIntake, 0, 0)
        Me.pnlPow.Controls.Add(Me.cboXSectIntake, 1, 0)
        Me.pnlPow.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPow.Location = New System.Drawing.Point(0, 35)
        Me.pnlPow.Name = "pnlPow"
        Me.pnlPow.RowCount = 1
        Me.pnlPow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlPow.Size = New System.Drawing.Size(869, 35)
        Me.pnlPow.TabIndex = 1
        Me.pnlPow.Visible = False
        '
        'lblPowMethod
        '
        Me.lblPowMethod.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPowMethod.AutoSize = True
        Me.lblPowMethod.BackColor = System.Drawing.Color.Transparent
        Me.lblPowMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPowMethod.Location = New System.Drawing.Point(437, 10)
        Me.lblPowMethod.Name = "lblPowMethod"
        Me.lblPowMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPowMethod.Size = New System.Drawing.Size(109, 15)
        Me.lblPowMethod.TabIndex = 2
        Me.lblPowMethod.Text = "&Heat Load Method:"
        '
        'lblXSectIntake
        '
        Me.lblXSectIntake.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblXSectIntake.AutoSize = True
        Me.lblXSectIntake.BackColor = System.Drawing.Color.Transparent
        Me.lblXSectIntake.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblXSectIntake.Location = New System.Drawing.Point(3, 10)
        Me.lblXSectIntake.Name = "lblXSectIntake"
        Me.lblXSectIntake.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXSectIntake.Size = New System.Drawing.Size(116, 15)
        Me.lblXSectIntake.TabIndex = 0
        Me.lblXSectIntake.Text = "Inta&ke Cross Section:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblBCFNote)
        Me.Panel3.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(869, 35)
        Me.Panel3.TabIndex = 0
        '
        'lblBCFNote
        '
        Me.lblBCFNote.AutoSize = True
        Me.lblBCFNote.BackColor = System.Drawing.Color.Transparent
        Me.lblBCFNote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBCFNote.Location = New System.Drawing.Point(3, 9)
        Me.lblBCFNote.Name = "lblBCFNote"
        Me.lblBCFNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBCFNote.Size = New System.Drawing.Size(599, 15)
        Me.lblBCFNote.TabIndex = 1
        Me.lblBCFNote.Text = "Note: Hydrodynamic simulations only use flow/stage data; water quality simulation" &
    "s only use water quality data."
        Me.lblBCFNote.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 139.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblXSect, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboXSect, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(869, 35)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblXSect
        '
        Me.lblXSect.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblXSect.AutoSize = True
        Me.lblXSect.BackColor = System.Drawing.Color.Transparent
        Me.lblXSect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblXSect.Location = New System.Drawing.Point(3, 10)
        Me.lblXSect.Name = "lblXSect"
        Me.lblXSect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXSect.Size = New System.Drawing.Size(81, 15)
        Me.lblXSect.TabIndex = 0
        Me.lblXSect.Text = "&Cross Section:"
        Me.lblXSect.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_ssTabMain_TabPage0
        '
        Me._ssTabMain_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._ssTabMain_TabPage0.Controls.Add(Me.tblGeneral)
        Me._ssTabMain_TabPage0.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._ssTabMain_TabPage0.ImageIndex = 0
        Me._ssTabMain_TabPage0.Location = New System.Drawing.Point(4, 44)
        Me._ssTabMain_TabPage0.Name = "_ssTabMain_TabPage0"
        Me._ssTabMain_TabPage0.Size = New System.Drawing.Size(869, 362)
        Me._ssTabMain_TabPage0.TabIndex = 0
        Me._ssTabMain_TabPage0.Text = " General"
        Me._ssTabMain_TabPage0.UseVisualStyleBackColor = True
        '
        'tblGeneral
        '
        Me.tblGeneral.ColumnCount = 4
        Me.tblGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 273.0!))
        Me.tblGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3333359!))
        Me.tblGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3333359!))
        Me.tblGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3333359!))
        Me.tblGeneral.Controls.Add(Me.Panel7, 0, 1)
        Me.tblGeneral.Controls.Add(Me.Panel6, 0, 0)
        Me.tblGeneral.Controls.Add(Me.frameXSectConst, 1, 1)
        Me.tblGeneral.Controls.Add(Me.frameMetParameters, 2, 1)
        Me.tblGeneral.Controls.Add(Me.frameRating, 3, 1)
        Me.tblGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblGeneral.Location = New System.Drawing.Point(0, 0)
        Me.tblGeneral.Name = "tblGeneral"
        Me.tblGeneral.RowCount = 2
        Me.tblGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblGeneral.Size = New System.Drawing.Size(869, 362)
        Me.tblGeneral.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Panel7.Controls.Add(Me.FrameInfo)
        Me.Panel7.Controls.Add(Me.frameInterp)
        Me.Panel7.Controls.Add(Me.btnEditAllFactors)
        Me.Panel7.Controls.Add(Me.lblTimeSeriesRange)
        Me.Panel7.Controls.Add(Me.btnGraphAll)
        Me.Panel7.Location = New System.Drawing.Point(5, 81)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(262, 278)
        Me.Panel7.TabIndex = 1
        '
        'FrameInfo
        '
        Me.FrameInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrameInfo.Controls.Add(Me.lblInfo)
        Me.FrameInfo.Location = New System.Drawing.Point(3, 88)
        Me.FrameInfo.Name = "FrameInfo"
        Me.FrameInfo.Padding = New System.Windows.Forms.Padding(7)
        Me.FrameInfo.Size = New System.Drawing.Size(255, 111)
        Me.FrameInfo.TabIndex = 1
        Me.FrameInfo.TabStop = False
        Me.FrameInfo.Text = "Information"
        Me.FrameInfo.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo.Location = New System.Drawing.Point(7, 23)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(241, 81)
        Me.lblInfo.TabIndex = 0
        '
        'frameInterp
        '
        Me.frameInterp.BackColor = System.Drawing.Color.Transparent
        Me.frameInterp.Controls.Add(Me.optStairStep)
        Me.frameInterp.Controls.Add(Me.optLinear)
        Me.frameInterp.ForeColor = System.Drawing.SystemColors.Highlight
        Me.frameInterp.Location = New System.Drawing.Point(5, 3)
        Me.frameInterp.Name = "frameInterp"
        Me.frameInterp.Padding = New System.Windows.Forms.Padding(0)
        Me.frameInterp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameInterp.Size = New System.Drawing.Size(254, 78)
        Me.frameInterp.TabIndex = 0
        Me.frameInterp.TabStop = False
        Me.frameInterp.Text = "DorteVan Interpolation"
        '
        'optStairStep
        '
        Me.optStairStep.AutoSize = True
        Me.optStairStep.BackColor = System.Drawing.Color.Transparent
        Me.optStairStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.optStairStep, resources.GetString("optStairStep.HelpString"))
        Me.optStairStep.Location = New System.Drawing.Point(80, 47)
        Me.optStairStep.Name = "optStairStep"
        Me.optStairStep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.optStairStep, True)
        Me.optStairStep.Size = New System.Drawing.Size(75, 19)
        Me.optStairStep.TabIndex = 1
        Me.optStairStep.Text = "&Stair-step"
        Me.optStairStep.UseVisualStyleBackColor = False
        '
        'optLinear
        '
        Me.optLinear.AutoSize = True
        Me.optLinear.BackColor = System.Drawing.Color.Transparent
        Me.optLinear.Checked = True
        Me.optLinear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.optLinear, "This option tells DorteVan to linearly interpolate inputs at computational time ste" &
        "ps which occur between input time steps in this file.")
        Me.optLinear.Location = New System.Drawing.Point(80, 22)
        Me.optLinear.Name = "optLinear"
        Me.optLinear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.optLinear, True)
        Me.optLinear.Size = New System.Drawing.Size(57, 19)
        Me.optLinear.TabIndex = 0
        Me.optLinear.TabStop = True
        Me.optLinear.Text = "&Linear"
        Me.optLinear.UseVisualStyleBackColor = False
        '
        'lblTimeSeriesRange
        '
        Me.lblTimeSeriesRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTimeSeriesRange.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeSeriesRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeSeriesRange.Location = New System.Drawing.Point(3, 203)
        Me.lblTimeSeriesRange.Name = "lblTimeSeriesRange"
        Me.lblTimeSeriesRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeSeriesRange.Size = New System.Drawing.Size(255, 35)
        Me.lblTimeSeriesRange.TabIndex = 2
        Me.lblTimeSeriesRange.Text = "lblTimeSeriesRange"
        Me.lblTimeSeriesRange.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimeSeriesRange.Visible = False
        '
        'Panel6
        '
        Me.tblGeneral.SetColumnSpan(Me.Panel6, 4)
        Me.Panel6.Controls.Add(Me.txtDescription1)
        Me.Panel6.Controls.Add(Me.lblDescription)
        Me.Panel6.Controls.Add(Me.txtDescription2)
        Me.Panel6.Controls.Add(Me.txtDescription3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(863, 72)
        Me.Panel6.TabIndex = 0
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription.Location = New System.Drawing.Point(3, 7)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(70, 15)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "&Description:"
        '
        'frameXSectConst
        '
        Me.frameXSectConst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frameXSectConst.BackColor = System.Drawing.Color.Transparent
        Me.frameXSectConst.Controls.Add(Me.ssTabSelected)
        Me.frameXSectConst.Controls.Add(Me.chkOnlySelected)
        Me.frameXSectConst.Controls.Add(Me.btnSelectNone)
        Me.frameXSectConst.Controls.Add(Me.btnSelectAll)
        Me.frameXSectConst.Controls.Add(Me.lblNumChecked)
        Me.frameXSectConst.ForeColor = System.Drawing.SystemColors.Highlight
        Me.frameXSectConst.Location = New System.Drawing.Point(276, 81)
        Me.frameXSectConst.Name = "frameXSectConst"
        Me.frameXSectConst.Padding = New System.Windows.Forms.Padding(0)
        Me.frameXSectConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameXSectConst.Size = New System.Drawing.Size(192, 278)
        Me.frameXSectConst.TabIndex = 2
        Me.frameXSectConst.TabStop = False
        Me.frameXSectConst.Text = "Active Cross Sections && Constituents"
        '
        'ssTabSelected
        '
        Me.ssTabSelected.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.ssTabSelected.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ssTabSelected.Controls.Add(Me._ssTabSelected_TabPage0)
        Me.ssTabSelected.Controls.Add(Me._ssTabSelected_TabPage1)
        Me.ssTabSelected.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.HelpProvider1.SetHelpString(Me.ssTabSelected, resources.GetString("ssTabSelected.HelpString"))
        Me.ssTabSelected.HotTrack = True
        Me.ssTabSelected.ItemSize = New System.Drawing.Size(42, 18)
        Me.ssTabSelected.Location = New System.Drawing.Point(6, 18)
        Me.ssTabSelected.Name = "ssTabSelected"
        Me.ssTabSelected.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.ssTabSelected, True)
        Me.ssTabSelected.Size = New System.Drawing.Size(75, 253)
        Me.ssTabSelected.TabIndex = 0
        '
        '_ssTabSelected_TabPage0
        '
        Me._ssTabSelected_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._ssTabSelected_TabPage0.Controls.Add(Me.lstXSects)
        Me._ssTabSelected_TabPage0.Location = New System.Drawing.Point(4, 4)
        Me._ssTabSelected_TabPage0.Name = "_ssTabSelected_TabPage0"
        Me._ssTabSelected_TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me._ssTabSelected_TabPage0.Size = New System.Drawing.Size(67, 227)
        Me._ssTabSelected_TabPage0.TabIndex = 0
        Me._ssTabSelected_TabPage0.Text = "Cross Sections"
        Me._ssTabSelected_TabPage0.UseVisualStyleBackColor = True
        '
        'lstXSects
        '
        Me.lstXSects.BackColor = System.Drawing.SystemColors.Window
        Me.lstXSects.CheckOnClick = True
        Me.lstXSects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstXSects.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstXSects.IntegralHeight = False
        Me.lstXSects.Location = New System.Drawing.Point(3, 3)
        Me.lstXSects.Name = "lstXSects"
        Me.lstXSects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstXSects.Size = New System.Drawing.Size(61, 221)
        Me.lstXSects.TabIndex = 0
        '
        '_ssTabSelected_TabPage1
        '
        Me._ssTabSelected_TabPage1.Controls.Add(Me.lstConstituents)
        Me._ssTabSelected_TabPage1.Location = New System.Drawing.Point(4, 4)
        Me._ssTabSelected_TabPage1.Name = "_ssTabSelected_TabPage1"
        Me._ssTabSelected_TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me._ssTabSelected_TabPage1.Size = New System.Drawing.Size(67, 227)
        Me._ssTabSelected_TabPage1.TabIndex = 1
        Me._ssTabSelected_TabPage1.Text = "Constituents"
        Me._ssTabSelected_TabPage1.UseVisualStyleBackColor = True
        '
        'lstConstituents
        '
        Me.lstConstituents.BackColor = System.Drawing.SystemColors.Window
        Me.lstConstituents.CheckOnClick = True
        Me.lstConstituents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstConstituents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstConstituents.IntegralHeight = False
        Me.lstConstituents.Location = New System.Drawing.Point(3, 3)
        Me.lstConstituents.Name = "lstConstituents"
        Me.lstConstituents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstConstituents.Size = New System.Drawing.Size(61, 221)
        Me.lstConstituents.TabIndex = 0
        '
        'chkOnlySelected
        '
        Me.chkOnlySelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOnlySelected.AutoSize = True
        Me.chkOnlySelected.BackColor = System.Drawing.Color.Transparent
        Me.chkOnlySelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.chkOnlySelected, "This displays only checked items in the cross section and constituent list boxes " &
        "to the left.")
        Me.chkOnlySelected.Location = New System.Drawing.Point(92, 108)
        Me.chkOnlySelected.Name = "chkOnlySelected"
        Me.chkOnlySelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkOnlySelected, True)
        Me.chkOnlySelected.Size = New System.Drawing.Size(95, 34)
        Me.chkOnlySelected.TabIndex = 3
        Me.chkOnlySelected.Text = "Display &Only " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Selected"
        Me.chkOnlySelected.UseVisualStyleBackColor = False
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectNone.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnSelectNone, "This selects no cross sections or constituents (clears all check boxes). Not that" &
        " you cannot unselect the Flow variable.")
        Me.btnSelectNone.Location = New System.Drawing.Point(92, 75)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnSelectNone, True)
        Me.btnSelectNone.Size = New System.Drawing.Size(90, 27)
        Me.btnSelectNone.TabIndex = 2
        Me.btnSelectNone.Text = "Select &None"
        Me.btnSelectNone.UseVisualStyleBackColor = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnSelectAll, "This selects all cross sections or constituents.")
        Me.btnSelectAll.Location = New System.Drawing.Point(92, 42)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAll, True)
        Me.btnSelectAll.Size = New System.Drawing.Size(90, 27)
        Me.btnSelectAll.TabIndex = 1
        Me.btnSelectAll.Text = "Select &All"
        Me.btnSelectAll.UseVisualStyleBackColor = False
        '
        'lblNumChecked
        '
        Me.lblNumChecked.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNumChecked.BackColor = System.Drawing.Color.Transparent
        Me.lblNumChecked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumChecked.Location = New System.Drawing.Point(89, 155)
        Me.lblNumChecked.Name = "lblNumChecked"
        Me.lblNumChecked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumChecked.Size = New System.Drawing.Size(99, 18)
        Me.lblNumChecked.TabIndex = 4
        Me.lblNumChecked.Text = "(0 Checked)"
        Me.lblNumChecked.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frameMetParameters
        '
        Me.frameMetParameters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frameMetParameters.BackColor = System.Drawing.Color.Transparent
        Me.frameMetParameters.Controls.Add(Me.cboTemperature)
        Me.frameMetParameters.Controls.Add(Me.cboCloudCover)
        Me.frameMetParameters.Controls.Add(Me.cboXSectTo)
        Me.frameMetParameters.Controls.Add(Me.cboXSectFrom)
        Me.frameMetParameters.Controls.Add(Me.txtDust)
        Me.frameMetParameters.Controls.Add(Me.txtLatitude)
        Me.frameMetParameters.Controls.Add(Me.txtLongitude)
        Me.frameMetParameters.Controls.Add(Me.txtLongitudeStd)
        Me.frameMetParameters.Controls.Add(Me.lblTemperature)
        Me.frameMetParameters.Controls.Add(Me.lblCloudCover)
        Me.frameMetParameters.Controls.Add(Me._Label_0)
        Me.frameMetParameters.Controls.Add(Me._Label_2)
        Me.frameMetParameters.Controls.Add(Me._Label_3)
        Me.frameMetParameters.Controls.Add(Me._Label_4)
        Me.frameMetParameters.Controls.Add(Me._Label_5)
        Me.frameMetParameters.Controls.Add(Me._Label_6)
        Me.frameMetParameters.ForeColor = System.Drawing.SystemColors.Highlight
        Me.frameMetParameters.Location = New System.Drawing.Point(474, 81)
        Me.frameMetParameters.Name = "frameMetParameters"
        Me.frameMetParameters.Padding = New System.Windows.Forms.Padding(0)
        Me.frameMetParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameMetParameters.Size = New System.Drawing.Size(192, 278)
        Me.frameMetParameters.TabIndex = 3
        Me.frameMetParameters.TabStop = False
        Me.frameMetParameters.Text = "Meteorologic Parameters"
        Me.frameMetParameters.Visible = False
        '
        'cboXSectTo
        '
        Me.cboXSectTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboXSectTo.BackColor = System.Drawing.SystemColors.Window
        Me.cboXSectTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXSectTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboXSectTo, "This is the maximum cross section node number (expressed as name) for which this " &
        "met file applies. Make sure that met files apply over contiguous ranges of nodes" &
        " (no overlaps or gaps).")
        Me.cboXSectTo.Location = New System.Drawing.Point(205, 188)
        Me.cboXSectTo.Name = "cboXSectTo"
        Me.cboXSectTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboXSectTo, True)
        Me.cboXSectTo.Size = New System.Drawing.Size(0, 23)
        Me.cboXSectTo.TabIndex = 11
        '
        'cboXSectFrom
        '
        Me.cboXSectFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboXSectFrom.BackColor = System.Drawing.SystemColors.Window
        Me.cboXSectFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXSectFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboXSectFrom, "This is the minimum cross section node number (expressed as name) for which this " &
        "met file applies. Make sure that met files apply over contiguous ranges of nodes" &
        " (no overlaps or gaps).")
        Me.cboXSectFrom.Location = New System.Drawing.Point(205, 163)
        Me.cboXSectFrom.Name = "cboXSectFrom"
        Me.cboXSectFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboXSectFrom, True)
        Me.cboXSectFrom.Size = New System.Drawing.Size(0, 23)
        Me.cboXSectFrom.TabIndex = 9
        '
        'txtDust
        '
        Me.txtDust.AcceptsReturn = True
        Me.txtDust.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDust.BackColor = System.Drawing.SystemColors.Window
        Me.txtDust.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDust.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDust, "The dust attenuation coefficient is used to attenuate the solar radiation flux.  " &
        "It varies with the optical air mass and season of the year and has values of betw" &
        "een 0-0.13.")
        Me.txtDust.Location = New System.Drawing.Point(205, 25)
        Me.txtDust.MaxLength = 0
        Me.txtDust.Name = "txtDust"
        Me.txtDust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDust, True)
        Me.txtDust.Size = New System.Drawing.Size(0, 23)
        Me.txtDust.TabIndex = 1
        '
        'txtLatitude
        '
        Me.txtLatitude.AcceptsReturn = True
        Me.txtLatitude.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLatitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtLatitude, "The latitude and longitude are the local values in degrees. West longitude is ent" &
        "ered as a positive number.")
        Me.txtLatitude.Location = New System.Drawing.Point(205, 60)
        Me.txtLatitude.MaxLength = 0
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtLatitude, True)
        Me.txtLatitude.Size = New System.Drawing.Size(0, 23)
        Me.txtLatitude.TabIndex = 3
        '
        'txtLongitude
        '
        Me.txtLongitude.AcceptsReturn = True
        Me.txtLongitude.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLongitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLongitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLongitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtLongitude, "The latitude and longitude are the local values in degrees. West longitude is ent" &
        "ered as a positive number.")
        Me.txtLongitude.Location = New System.Drawing.Point(205, 95)
        Me.txtLongitude.MaxLength = 0
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtLongitude, True)
        Me.txtLongitude.Size = New System.Drawing.Size(0, 23)
        Me.txtLongitude.TabIndex = 5
        '
        'txtLongitudeStd
        '
        Me.txtLongitudeStd.AcceptsReturn = True
        Me.txtLongitudeStd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLongitudeStd.BackColor = System.Drawing.SystemColors.Window
        Me.txtLongitudeStd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLongitudeStd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtLongitudeStd, "The longitude of the standard meridian is the longitude east of the site in incre" &
        "ments of 15 degrees, (e.g., 75, 90, 105, etc.). West longitude is entered as a po" &
        "sitive number.")
        Me.txtLongitudeStd.Location = New System.Drawing.Point(205, 128)
        Me.txtLongitudeStd.MaxLength = 0
        Me.txtLongitudeStd.Name = "txtLongitudeStd"
        Me.txtLongitudeStd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtLongitudeStd, True)
        Me.txtLongitudeStd.Size = New System.Drawing.Size(0, 23)
        Me.txtLongitudeStd.TabIndex = 7
        '
        'lblTemperature
        '
        Me.lblTemperature.AutoSize = True
        Me.lblTemperature.BackColor = System.Drawing.Color.Transparent
        Me.lblTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTemperature.Location = New System.Drawing.Point(14, 252)
        Me.lblTemperature.Name = "lblTemperature"
        Me.lblTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTemperature.Size = New System.Drawing.Size(167, 15)
        Me.lblTemperature.TabIndex = 14
        Me.lblTemperature.Text = "&Wet Bulb Temperature Option:"
        '
        'lblCloudCover
        '
        Me.lblCloudCover.AutoSize = True
        Me.lblCloudCover.BackColor = System.Drawing.Color.Transparent
        Me.lblCloudCover.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCloudCover.Location = New System.Drawing.Point(14, 226)
        Me.lblCloudCover.Name = "lblCloudCover"
        Me.lblCloudCover.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCloudCover.Size = New System.Drawing.Size(171, 15)
        Me.lblCloudCover.TabIndex = 12
        Me.lblCloudCover.Text = "Cloud Cover/&Radiation Option:"
        '
        '_Label_0
        '
        Me._Label_0.AutoSize = True
        Me._Label_0.BackColor = System.Drawing.Color.Transparent
        Me._Label_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_0.Location = New System.Drawing.Point(169, 192)
        Me._Label_0.Name = "_Label_0"
        Me._Label_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_0.Size = New System.Drawing.Size(21, 15)
        Me._Label_0.TabIndex = 10
        Me._Label_0.Text = "&to:"
        Me._Label_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label_2
        '
        Me._Label_2.AutoSize = True
        Me._Label_2.BackColor = System.Drawing.Color.Transparent
        Me._Label_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_2.Location = New System.Drawing.Point(14, 30)
        Me._Label_2.Name = "_Label_2"
        Me._Label_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_2.Size = New System.Drawing.Size(161, 15)
        Me._Label_2.TabIndex = 0
        Me._Label_2.Text = "Dust &Attenuation Coefficient:"
        '
        '_Label_3
        '
        Me._Label_3.AutoSize = True
        Me._Label_3.BackColor = System.Drawing.Color.Transparent
        Me._Label_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_3.Location = New System.Drawing.Point(14, 65)
        Me._Label_3.Name = "_Label_3"
        Me._Label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_3.Size = New System.Drawing.Size(150, 15)
        Me._Label_3.TabIndex = 2
        Me._Label_3.Text = "Latit&ude (decimal degrees):"
        '
        '_Label_4
        '
        Me._Label_4.AutoSize = True
        Me._Label_4.BackColor = System.Drawing.Color.Transparent
        Me._Label_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_4.Location = New System.Drawing.Point(14, 98)
        Me._Label_4.Name = "_Label_4"
        Me._Label_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_4.Size = New System.Drawing.Size(161, 15)
        Me._Label_4.TabIndex = 4
        Me._Label_4.Text = "L&ongitude (decimal degrees):"
        '
        '_Label_5
        '
        Me._Label_5.AutoSize = True
        Me._Label_5.BackColor = System.Drawing.Color.Transparent
        Me._Label_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_5.Location = New System.Drawing.Point(14, 133)
        Me._Label_5.Name = "_Label_5"
        Me._Label_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_5.Size = New System.Drawing.Size(178, 15)
        Me._Label_5.TabIndex = 6
        Me._Label_5.Text = "Longitude of Standard &Meridian:"
        '
        '_Label_6
        '
        Me._Label_6.AutoSize = True
        Me._Label_6.BackColor = System.Drawing.Color.Transparent
        Me._Label_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_6.Location = New System.Drawing.Point(14, 167)
        Me._Label_6.Name = "_Label_6"
        Me._Label_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_6.Size = New System.Drawing.Size(170, 15)
        Me._Label_6.TabIndex = 8
        Me._Label_6.Text = "Applies to Cross sections &from:"
        '
        'frameRating
        '
        Me.frameRating.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frameRating.BackColor = System.Drawing.Color.Transparent
        Me.frameRating.Controls.Add(Me.dgRating)
        Me.frameRating.ForeColor = System.Drawing.SystemColors.Highlight
        Me.frameRating.Location = New System.Drawing.Point(672, 81)
        Me.frameRating.Name = "frameRating"
        Me.frameRating.Padding = New System.Windows.Forms.Padding(7)
        Me.frameRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameRating.Size = New System.Drawing.Size(194, 278)
        Me.frameRating.TabIndex = 4
        Me.frameRating.TabStop = False
        Me.frameRating.Text = "Rating Table"
        Me.frameRating.Visible = False
        '
        'dgRating
        '
        Me.dgRating.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRating.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgRating, "This is a depth-discharge rating table for this downstream boundary condition.")
        Me.dgRating.Location = New System.Drawing.Point(7, 23)
        Me.dgRating.Name = "dgRating"
        Me.HelpProvider1.SetShowHelp(Me.dgRating, True)
        Me.dgRating.Size = New System.Drawing.Size(180, 248)
        Me.dgRating.TabIndex = 0
        '
        'ssTabMain
        '
        Me.ssTabMain.Controls.Add(Me._ssTabMain_TabPage0)
        Me.ssTabMain.Controls.Add(Me._ssTabMain_TabPage1)
        Me.ssTabMain.Controls.Add(Me._ssTabMain_TabPage2)
        Me.ssTabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ssTabMain.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.ssTabMain.ForeColor = System.Drawing.Color.Black
        Me.ssTabMain.HotTrack = True
        Me.ssTabMain.ImageList = Me._ssTabMain_ImageList
        Me.ssTabMain.ItemSize = New System.Drawing.Size(100, 40)
        Me.ssTabMain.Location = New System.Drawing.Point(0, 49)
        Me.ssTabMain.Name = "ssTabMain"
        Me.ssTabMain.ContextMenuStrip = Me.mnuGraph
        Me.ssTabMain.SelectedIndex = 1
        Me.ssTabMain.Size = New System.Drawing.Size(877, 410)
        Me.ssTabMain.TabIndex = 2
        Me.ssTabMain.TabStop = False
        '
        'Toolbar
        '
        Me.Toolbar.ClickThrough = True
        Me.HelpProvider1.SetHelpString(Me.Toolbar, "This toolbar provides shortcuts to frequently used commands found on menus.")
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._Toolbar_Button1, Me._Toolbar_Button2, Me._Toolbar_Button3, Me.ToolStripButton8, Me._Toolbar_Button4, Me._Toolbar_Button5, Me._Toolbar_Button6, Me._Toolbar_Button7, Me._Toolbar_Button9, Me.tbHelpWhatsThis, Me.cboLatType, Me.txtLatType})
        Me.Toolbar.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar.Name = "Toolbar"
        Me.HelpProvider1.SetShowHelp(Me.Toolbar, True)
        Me.Toolbar.Size = New System.Drawing.Size(877, 25)
        Me.Toolbar.TabIndex = 1
        '
        '_Toolbar_Button1
        '
        Me._Toolbar_Button1.AutoSize = False
        Me._Toolbar_Button1.Image = My.Resources.Resources.saveHS
        Me._Toolbar_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._Toolbar_Button1.Name = "_Toolbar_Button1"
        Me._Toolbar_Button1.Size = New System.Drawing.Size(24, 21)
        Me._Toolbar_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._Toolbar_Button1.ToolTipText = "Save (Ctrl+S)"
        '
        '_Toolbar_Button2
        '
        Me._Toolbar_Button2.AutoSize = False
        Me._Toolbar_Button2.Image = My.Resources.Resources.Close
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
        Me.ToolStripButton8.Image = My.Resources.Resources.Edit_UndoHS
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "ToolStripButton8"
        Me.ToolStripButton8.ToolTipText = "Undo previous edit in textbox or grid"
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
        Me._Toolbar_Button7.Size = New System.Drawing.Size(6, 25)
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
        'cboLatType
        '
        Me.cboLatType.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cboLatType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLatType.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboLatType.Items.AddRange(New Object() {"All Lat Types", "Unknown", "Point Source", "Watershed", "Local Inflow"})
        Me.cboLatType.Name = "cboLatType"
        Me.cboLatType.Size = New System.Drawing.Size(121, 25)
        Me.cboLatType.ToolTipText = "Select type of lateral inflows to display"
        '
        'txtLatType
        '
        Me.txtLatType.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txtLatType.Name = "txtLatType"
        Me.txtLatType.Size = New System.Drawing.Size(163, 22)
        Me.txtLatType.Text = "Lateral Inflow Type to Display:"
        '
        'MainMenu1
        '
        Me.MainMenu1.ClickThrough = True
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(877, 24)
        Me.MainMenu1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileSaveClose, Me.sep2, Me.mnuFileAppend, Me.ToolStripSeparator3, Me.mnuFilePrint, Me.sep3, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = My.Resources.Resources.saveHS
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileSave.Text = "&Save"
        Me.mnuFileSave.ToolTipText = "Save form to its file"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Image = My.Resources.Resources.SaveAllHS
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileSaveAs.Text = "Save &As..."
        Me.mnuFileSaveAs.ToolTipText = "Save form to a new file"
        '
        'mnuFileSaveClose
        '
        Me.mnuFileSaveClose.AutoSize = False
        Me.mnuFileSaveClose.Image = My.Resources.Resources.Close
        Me.mnuFileSaveClose.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileSaveClose.Name = "mnuFileSaveClose"
        Me.mnuFileSaveClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuFileSaveClose.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileSaveClose.Text = "Save and Cl&ose"
        Me.mnuFileSaveClose.ToolTipText = "Save form to its file and close"
        '
        'sep2
        '
        Me.sep2.Name = "sep2"
        Me.sep2.Size = New System.Drawing.Size(192, 6)
        '
        'mnuFileAppend
        '
        Me.mnuFileAppend.Image = My.Resources.Resources.AddTableHS
        Me.mnuFileAppend.Name = "mnuFileAppend"
        Me.mnuFileAppend.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileAppend.Text = "Append &File..."
        Me.mnuFileAppend.ToolTipText = "Append additional time series data from identically organized file"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(192, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.PrintHS
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(195, 22)
        Me.mnuFilePrint.Text = "&Print..."
        Me.mnuFilePrint.ToolTipText = "Print report containing all input data"
        '
        'sep3
        '
        Me.sep3.Name = "sep3"
        Me.sep3.Size = New System.Drawing.Size(192, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Image = My.Resources.Resources.StopHS
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileClose.Text = "&Close"
        Me.mnuFileClose.ToolTipText = "Close form (if changed, you will be prompted to save)"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.sep4, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.sep1, Me.mnuEditFactors, Me.mnuConvertData})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Image = My.Resources.Resources.Edit_UndoHS
        Me.mnuEditUndo.Name = "mnuEditUndo"
        Me.mnuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuEditUndo.Size = New System.Drawing.Size(167, 22)
        Me.mnuEditUndo.Text = "&Undo"
        '
        'sep4
        '
        Me.sep4.Name = "sep4"
        Me.sep4.Size = New System.Drawing.Size(164, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Image = My.Resources.Resources.CutHS
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEditCut.Size = New System.Drawing.Size(167, 22)
        Me.mnuEditCut.Text = "Cu&t"
        Me.mnuEditCut.ToolTipText = "Cut selected text in currently active textbox or grid to clipboard" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Image = My.Resources.Resources.CopyHS
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(167, 22)
        Me.mnuEditCopy.Text = "&Copy"
        Me.mnuEditCopy.ToolTipText = "Copy selected text in currently active textbox or grid to clipboard"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Image = My.Resources.Resources.PasteHS
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(167, 22)
        Me.mnuEditPaste.Text = "&Paste"
        Me.mnuEditPaste.ToolTipText = "Paste text from clipboard to currently active textbox or grid"
        '
        'sep1
        '
        Me.sep1.Name = "sep1"
        Me.sep1.Size = New System.Drawing.Size(164, 6)
        '
        'mnuEditFactors
        '
        Me.mnuEditFactors.Image = My.Resources.Resources.EditTableHS
        Me.mnuEditFactors.Name = "mnuEditFactors"
        Me.mnuEditFactors.Size = New System.Drawing.Size(167, 22)
        Me.mnuEditFactors.Text = "Scale &Factors"
        Me.mnuEditFactors.ToolTipText = "Edit all scale factors"
        '
        'mnuConvertData
        '
        Me.mnuConvertData.Image = My.Resources.Resources.ImportXMLHS
        Me.mnuConvertData.Name = "mnuConvertData"
        Me.mnuConvertData.Size = New System.Drawing.Size(167, 22)
        Me.mnuConvertData.Text = "Con&vert Met Data"
        Me.mnuConvertData.ToolTipText = "Convert meteorologic data from one form to another"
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
        Me.mnuHelpContents.ToolTipText = "Display User's Guide"
        '
        'frmAux
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(877, 481)
        Me.Controls.Add(Me.ssTabMain)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(173, 232)
        Me.MinimumSize = New System.Drawing.Size(612, 520)
        Me.Name = "frmAux"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Auxiliary Input File"
        Me.mnuGraph.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me._ssTabMain_TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.dgConst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgScaleConst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me._ssTabMain_TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.dgXSect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgScaleXSect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLat.ResumeLayout(False)
        Me.pnlLat.PerformLayout()
        Me.pnlPow.ResumeLayout(False)
        Me.pnlPow.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me._ssTabMain_TabPage0.ResumeLayout(False)
        Me.tblGeneral.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.FrameInfo.ResumeLayout(False)
        Me.frameInterp.ResumeLayout(False)
        Me.frameInterp.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.frameXSectConst.ResumeLayout(False)
        Me.frameXSectConst.PerformLayout()
        Me.ssTabSelected.ResumeLayout(False)
        Me._ssTabSelected_TabPage0.ResumeLayout(False)
        Me._ssTabSelected_TabPage1.ResumeLayout(False)
        Me.frameMetParameters.ResumeLayout(False)
        Me.frameMetParameters.PerformLayout()
        Me.frameRating.ResumeLayout(False)
        CType(Me.dgRating, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ssTabMain.ResumeLayout(False)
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
