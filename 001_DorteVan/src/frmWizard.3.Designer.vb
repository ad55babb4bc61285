Namespace DorteVan
Partial Class frmWizard
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard))
        Me.btnOpenP = New System.Windows.Forms.Button()
        Me.txtFileP = New System.Windows.Forms.TextBox()
        Me.btnNewP = New System.Windows.Forms.Button()
        Me._btnNew_12 = New System.Windows.Forms.Button()
        Me._txtFile_12 = New System.Windows.Forms.TextBox()
        Me._btnOpen_12 = New System.Windows.Forms.Button()
        Me._btnNew_13 = New System.Windows.Forms.Button()
        Me._txtFile_13 = New System.Windows.Forms.TextBox()
        Me._btnOpen_13 = New System.Windows.Forms.Button()
        Me.txtDescriptionHydro = New System.Windows.Forms.TextBox()
        Me.Combo2 = New System.Windows.Forms.ComboBox()
        Me.Combo3 = New System.Windows.Forms.ComboBox()
        Me.Text4 = New System.Windows.Forms.TextBox()
        Me.Text5 = New System.Windows.Forms.TextBox()
        Me._btnOpen_14 = New System.Windows.Forms.Button()
        Me._txtFile_14 = New System.Windows.Forms.TextBox()
        Me._btnNew_14 = New System.Windows.Forms.Button()
        Me._btnOpen_15 = New System.Windows.Forms.Button()
        Me._txtFile_15 = New System.Windows.Forms.TextBox()
        Me._btnNew_15 = New System.Windows.Forms.Button()
        Me.txtDescriptionQual = New System.Windows.Forms.TextBox()
        Me.txtFileXsg = New System.Windows.Forms.TextBox()
        Me.txtFileLat = New System.Windows.Forms.TextBox()
        Me.txtFileWit = New System.Windows.Forms.TextBox()
        Me.txtFileBcfU = New System.Windows.Forms.TextBox()
        Me.txtFileBcfD = New System.Windows.Forms.TextBox()
        Me.txtFilePow = New System.Windows.Forms.TextBox()
        Me.txtFileMet = New System.Windows.Forms.TextBox()
        Me.btnOpenH = New System.Windows.Forms.Button()
        Me.txtFileH = New System.Windows.Forms.TextBox()
        Me.btnNewH = New System.Windows.Forms.Button()
        Me.btnOpenQ = New System.Windows.Forms.Button()
        Me.txtFileQ = New System.Windows.Forms.TextBox()
        Me.btnNewQ = New System.Windows.Forms.Button()
        Me.btnOpenB = New System.Windows.Forms.Button()
        Me.txtFileB = New System.Windows.Forms.TextBox()
        Me.btnNewB = New System.Windows.Forms.Button()
        Me.btnOpenXsg = New System.Windows.Forms.Button()
        Me.btnNewXsg = New System.Windows.Forms.Button()
        Me.btnOpenLat = New System.Windows.Forms.Button()
        Me.btnNewLat = New System.Windows.Forms.Button()
        Me.btnOpenWit = New System.Windows.Forms.Button()
        Me.btnNewWit = New System.Windows.Forms.Button()
        Me.btnOpenBcfU = New System.Windows.Forms.Button()
        Me.btnnewBcfU = New System.Windows.Forms.Button()
        Me.btnOpenBcfD = New System.Windows.Forms.Button()
        Me.btnNewBcfD = New System.Windows.Forms.Button()
        Me.btnOpenPow = New System.Windows.Forms.Button()
        Me.btnNewPow = New System.Windows.Forms.Button()
        Me.btnOpenMet = New System.Windows.Forms.Button()
        Me.btnNewMet = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnFinish = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SSTabMain = New System.Windows.Forms.TabControl()
        Me.tpIntro = New System.Windows.Forms.TabPage()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.optEmptyProject = New System.Windows.Forms.RadioButton()
        Me.optCreateModel = New System.Windows.Forms.RadioButton()
        Me.optCreateProject = New System.Windows.Forms.RadioButton()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tpReqd = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SSTabReqd = New System.Windows.Forms.TabControl()
        Me._SSTabReqd_TabPage0 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_0 = New System.Windows.Forms.Label()
        Me.chkFileP = New System.Windows.Forms.CheckBox()
        Me._SSTabReqd_TabPage1 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_1 = New System.Windows.Forms.Label()
        Me.chkFileH = New System.Windows.Forms.CheckBox()
        Me._SSTabReqd_TabPage2 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_2 = New System.Windows.Forms.Label()
        Me.chkFileQ = New System.Windows.Forms.CheckBox()
        Me.tpReqdBCF = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_18 = New System.Windows.Forms.Label()
        Me.chkFileB = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tpHydro = New System.Windows.Forms.TabPage()
        Me.SSTabHydro = New System.Windows.Forms.TabControl()
        Me._SSTabHydro_TabPage0 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_14 = New System.Windows.Forms.Label()
        Me._SSTabHydro_TabPage1 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_16 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtBranchName = New System.Windows.Forms.TextBox()
        Me.txtNumXSects = New System.Windows.Forms.TextBox()
        Me.txtUSFlow = New System.Windows.Forms.TextBox()
        Me._SSTabHydro_TabPage2 = New System.Windows.Forms.TabPage()
        Me.dtEndH = New System.Windows.Forms.DateTimePicker()
        Me.dtStartH = New System.Windows.Forms.DateTimePicker()
        Me._lblReqdFiles_15 = New System.Windows.Forms.Label()
        Me._Label_0 = New System.Windows.Forms.Label()
        Me._Label_23 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Image4 = New System.Windows.Forms.PictureBox()
        Me.tpQual = New System.Windows.Forms.TabPage()
        Me.SSTabQual = New System.Windows.Forms.TabControl()
        Me._SSTabQual_TabPage0 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_19 = New System.Windows.Forms.Label()
        Me._SSTabQual_TabPage1 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_17 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtConst_0 = New System.Windows.Forms.TextBox()
        Me.txtConst_1 = New System.Windows.Forms.TextBox()
        Me.txtConst_2 = New System.Windows.Forms.TextBox()
        Me.txtConst_3 = New System.Windows.Forms.TextBox()
        Me.txtConst_4 = New System.Windows.Forms.TextBox()
        Me.txtConst_5 = New System.Windows.Forms.TextBox()
        Me._SSTabQual_TabPage2 = New System.Windows.Forms.TabPage()
        Me.dtEndQ = New System.Windows.Forms.DateTimePicker()
        Me.dtStartQ = New System.Windows.Forms.DateTimePicker()
        Me._lblReqdFiles_22 = New System.Windows.Forms.Label()
        Me._Label_4 = New System.Windows.Forms.Label()
        Me._Label_5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Image5 = New System.Windows.Forms.PictureBox()
        Me.tpAux = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Image3 = New System.Windows.Forms.PictureBox()
        Me.SSTabAux = New System.Windows.Forms.TabControl()
        Me._SSTabAux_TabPage0 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_5 = New System.Windows.Forms.Label()
        Me.chkFileXsg = New System.Windows.Forms.CheckBox()
        Me._SSTabAux_TabPage1 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_6 = New System.Windows.Forms.Label()
        Me.chkFileLat = New System.Windows.Forms.CheckBox()
        Me._SSTabAux_TabPage2 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_7 = New System.Windows.Forms.Label()
        Me.chkFileWit = New System.Windows.Forms.CheckBox()
        Me._SSTabAux_TabPage3 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_8 = New System.Windows.Forms.Label()
        Me.chkFileBcfU = New System.Windows.Forms.CheckBox()
        Me._SSTabAux_TabPage4 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_11 = New System.Windows.Forms.Label()
        Me.chkFileBcfD = New System.Windows.Forms.CheckBox()
        Me._SSTabAux_TabPage5 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_9 = New System.Windows.Forms.Label()
        Me.chkFilePow = New System.Windows.Forms.CheckBox()
        Me._SSTabAux_TabPage6 = New System.Windows.Forms.TabPage()
        Me._lblReqdFiles_10 = New System.Windows.Forms.Label()
        Me.chkFileMet = New System.Windows.Forms.CheckBox()
        Me._chkFile_12 = New System.Windows.Forms.CheckBox()
        Me._chkFile_13 = New System.Windows.Forms.CheckBox()
        Me._lblReqdFiles_12 = New System.Windows.Forms.Label()
        Me._lblReqdFiles_13 = New System.Windows.Forms.Label()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.Command3 = New System.Windows.Forms.Button()
        Me._chkFile_14 = New System.Windows.Forms.CheckBox()
        Me._chkFile_15 = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me._Label_2 = New System.Windows.Forms.Label()
        Me._Label_3 = New System.Windows.Forms.Label()
        Me._lblReqdFiles_20 = New System.Windows.Forms.Label()
        Me._lblReqdFiles_21 = New System.Windows.Forms.Label()
        Me._lblReqdFiles_4 = New System.Windows.Forms.Label()
        Me._lblReqdFiles_3 = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me._Label_1 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SSTabMain.SuspendLayout()
        Me.tpIntro.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpReqd.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTabReqd.SuspendLayout()
        Me._SSTabReqd_TabPage0.SuspendLayout()
        Me._SSTabReqd_TabPage1.SuspendLayout()
        Me._SSTabReqd_TabPage2.SuspendLayout()
        Me.tpReqdBCF.SuspendLayout()
        Me.tpHydro.SuspendLayout()
        Me.SSTabHydro.SuspendLayout()
        Me._SSTabHydro_TabPage0.SuspendLayout()
        Me._SSTabHydro_TabPage1.SuspendLayout()
        Me._SSTabHydro_TabPage2.SuspendLayout()
        CType(Me.Image4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpQual.SuspendLayout()
        Me.SSTabQual.SuspendLayout()
        Me._SSTabQual_TabPage0.SuspendLayout()
        Me._SSTabQual_TabPage1.SuspendLayout()
        Me._SSTabQual_TabPage2.SuspendLayout()
        CType(Me.Image5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAux.SuspendLayout()
        CType(Me.Image3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTabAux.SuspendLayout()
        Me._SSTabAux_TabPage0.SuspendLayout()
        Me._SSTabAux_TabPage1.SuspendLayout()
        Me._SSTabAux_TabPage2.SuspendLayout()
        Me._SSTabAux_TabPage3.SuspendLayout()
        Me._SSTabAux_TabPage4.SuspendLayout()
        Me._SSTabAux_TabPage5.SuspendLayout()
        Me._SSTabAux_TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpenP
        '
        Me.btnOpenP.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenP.Image = My.Resources.Resources.openHS
        Me.btnOpenP.Location = New System.Drawing.Point(465, 167)
        Me.btnOpenP.Name = "btnOpenP"
        Me.btnOpenP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenP.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenP.TabIndex = 3
        Me.btnOpenP.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenP, "Select existing file")
        Me.btnOpenP.UseVisualStyleBackColor = True
        '
        'txtFileP
        '
        Me.txtFileP.AcceptsReturn = True
        Me.txtFileP.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileP, resources.GetString("txtFileP.HelpString"))
        Me.txtFileP.Location = New System.Drawing.Point(14, 170)
        Me.txtFileP.MaxLength = 0
        Me.txtFileP.Name = "txtFileP"
        Me.txtFileP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileP, True)
        Me.txtFileP.Size = New System.Drawing.Size(444, 23)
        Me.txtFileP.TabIndex = 2
        '
        'btnNewP
        '
        Me.btnNewP.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewP.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewP.Location = New System.Drawing.Point(500, 167)
        Me.btnNewP.Name = "btnNewP"
        Me.btnNewP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewP.Size = New System.Drawing.Size(28, 26)
        Me.btnNewP.TabIndex = 4
        Me.btnNewP.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNewP, "Create new file")
        Me.btnNewP.UseVisualStyleBackColor = True
        '
        '_btnNew_12
        '
        Me._btnNew_12.BackColor = System.Drawing.SystemColors.Control
        Me._btnNew_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._btnNew_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._btnNew_12.Image = CType(resources.GetObject("_btnNew_12.Image"), System.Drawing.Image)
        Me._btnNew_12.Location = New System.Drawing.Point(-4572, 156)
        Me._btnNew_12.Name = "_btnNew_12"
        Me._btnNew_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._btnNew_12.Size = New System.Drawing.Size(25, 21)
        Me._btnNew_12.TabIndex = 37
        Me._btnNew_12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._btnNew_12.UseVisualStyleBackColor = False
        '
        '_txtFile_12
        '
        Me._txtFile_12.AcceptsReturn = True
        Me._txtFile_12.BackColor = System.Drawing.SystemColors.Window
        Me._txtFile_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFile_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._txtFile_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFile_12.Location = New System.Drawing.Point(-4988, 157)
        Me._txtFile_12.MaxLength = 0
        Me._txtFile_12.Name = "_txtFile_12"
        Me._txtFile_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFile_12.Size = New System.Drawing.Size(381, 20)
        Me._txtFile_12.TabIndex = 36
        '
        '_btnOpen_12
        '
        Me._btnOpen_12.BackColor = System.Drawing.SystemColors.Control
        Me._btnOpen_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._btnOpen_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._btnOpen_12.Image = CType(resources.GetObject("_btnOpen_12.Image"), System.Drawing.Image)
        Me._btnOpen_12.Location = New System.Drawing.Point(-4600, 156)
        Me._btnOpen_12.Name = "_btnOpen_12"
        Me._btnOpen_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._btnOpen_12.Size = New System.Drawing.Size(25, 21)
        Me._btnOpen_12.TabIndex = 35
        Me._btnOpen_12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._btnOpen_12.UseVisualStyleBackColor = False
        '
        '_btnNew_13
        '
        Me._btnNew_13.BackColor = System.Drawing.SystemColors.Control
        Me._btnNew_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._btnNew_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._btnNew_13.Image = CType(resources.GetObject("_btnNew_13.Image"), System.Drawing.Image)
        Me._btnNew_13.Location = New System.Drawing.Point(-4572, 156)
        Me._btnNew_13.Name = "_btnNew_13"
        Me._btnNew_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._btnNew_13.Size = New System.Drawing.Size(25, 21)
        Me._btnNew_13.TabIndex = 33
        Me._btnNew_13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._btnNew_13.UseVisualStyleBackColor = False
        '
        '_txtFile_13
        '
        Me._txtFile_13.AcceptsReturn = True
        Me._txtFile_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtFile_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFile_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._txtFile_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFile_13.Location = New System.Drawing.Point(-4988, 157)
        Me._txtFile_13.MaxLength = 0
        Me._txtFile_13.Name = "_txtFile_13"
        Me._txtFile_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFile_13.Size = New System.Drawing.Size(381, 20)
        Me._txtFile_13.TabIndex = 32
        '
        '_btnOpen_13
        '
        Me._btnOpen_13.BackColor = System.Drawing.SystemColors.Control
        Me._btnOpen_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._btnOpen_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._btnOpen_13.Image = CType(resources.GetObject("_btnOpen_13.Image"), System.Drawing.Image)
        Me._btnOpen_13.Location = New System.Drawing.Point(-4600, 156)
        Me._btnOpen_13.Name = "_btnOpen_13"
        Me._btnOpen_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._btnOpen_13.Size = New System.Drawing.Size(25, 21)
        Me._btnOpen_13.TabIndex = 31
        Me._btnOpen_13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._btnOpen_13.UseVisualStyleBackColor = False
        '
        'txtDescriptionHydro
        '
        Me.txtDescriptionHydro.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescriptionHydro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescriptionHydro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescriptionHydro, "Enter a narrative description of your hydrodynamic model.")
        Me.txtDescriptionHydro.Location = New System.Drawing.Point(14, 100)
        Me.txtDescriptionHydro.MaxLength = 0
        Me.txtDescriptionHydro.Multiline = True
        Me.txtDescriptionHydro.Name = "txtDescriptionHydro"
        Me.txtDescriptionHydro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescriptionHydro, True)
        Me.txtDescriptionHydro.Size = New System.Drawing.Size(509, 89)
        Me.txtDescriptionHydro.TabIndex = 1
        '
        'Combo2
        '
        Me.Combo2.BackColor = System.Drawing.SystemColors.Window
        Me.Combo2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Combo2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.Items.AddRange(New Object() {"Flow", "Stage"})
        Me.Combo2.Location = New System.Drawing.Point(-4760, 148)
        Me.Combo2.Name = "Combo2"
        Me.Combo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo2.Size = New System.Drawing.Size(89, 22)
        Me.Combo2.TabIndex = 59
        Me.Combo2.Text = "Flow"
        '
        'Combo3
        '
        Me.Combo3.BackColor = System.Drawing.SystemColors.Window
        Me.Combo3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Combo3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo3.Items.AddRange(New Object() {"Flow", "Stage"})
        Me.Combo3.Location = New System.Drawing.Point(-4760, 124)
        Me.Combo3.Name = "Combo3"
        Me.Combo3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo3.Size = New System.Drawing.Size(89, 22)
        Me.Combo3.TabIndex = 58
        Me.Combo3.Text = "Flow"
        '
        'Text4
        '
        Me.Text4.AcceptsReturn = True
        Me.Text4.BackColor = System.Drawing.SystemColors.Window
        Me.Text4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Text4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text4.Location = New System.Drawing.Point(-4832, 104)
        Me.Text4.MaxLength = 0
        Me.Text4.Name = "Text4"
        Me.Text4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text4.Size = New System.Drawing.Size(153, 20)
        Me.Text4.TabIndex = 54
        '
        'Text5
        '
        Me.Text5.AcceptsReturn = True
        Me.Text5.BackColor = System.Drawing.SystemColors.Window
        Me.Text5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Text5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text5.Location = New System.Drawing.Point(-4832, 132)
        Me.Text5.MaxLength = 0
        Me.Text5.Name = "Text5"
        Me.Text5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text5.Size = New System.Drawing.Size(153, 20)
        Me.Text5.TabIndex = 53
        '
        '_btnOpen_14
        '
        Me._btnOpen_14.BackColor = System.Drawing.SystemColors.Control
        Me._btnOpen_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._btnOpen_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._btnOpen_14.Image = CType(resources.GetObject("_btnOpen_14.Image"), System.Drawing.Image)
        Me._btnOpen_14.Location = New System.Drawing.Point(-4600, 156)
        Me._btnOpen_14.Name = "_btnOpen_14"
        Me._btnOpen_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._btnOpen_14.Size = New System.Drawing.Size(25, 21)
        Me._btnOpen_14.TabIndex = 51
        Me._btnOpen_14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._btnOpen_14.UseVisualStyleBackColor = False
        '
        '_txtFile_14
        '
        Me._txtFile_14.AcceptsReturn = True
        Me._txtFile_14.BackColor = System.Drawing.SystemColors.Window
        Me._txtFile_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFile_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._txtFile_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFile_14.Location = New System.Drawing.Point(-4988, 157)
        Me._txtFile_14.MaxLength = 0
        Me._txtFile_14.Name = "_txtFile_14"
        Me._txtFile_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFile_14.Size = New System.Drawing.Size(381, 20)
        Me._txtFile_14.TabIndex = 50
        '
        '_btnNew_14
        '
        Me._btnNew_14.BackColor = System.Drawing.SystemColors.Control
        Me._btnNew_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._btnNew_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._btnNew_14.Image = CType(resources.GetObject("_btnNew_14.Image"), System.Drawing.Image)
        Me._btnNew_14.Location = New System.Drawing.Point(-4572, 156)
        Me._btnNew_14.Name = "_btnNew_14"
        Me._btnNew_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._btnNew_14.Size = New System.Drawing.Size(25, 21)
        Me._btnNew_14.TabIndex = 49
        Me._btnNew_14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._btnNew_14.UseVisualStyleBackColor = False
        '
        '_btnOpen_15
        '
        Me._btnOpen_15.BackColor = System.Drawing.SystemColors.Control
        Me._btnOpen_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._btnOpen_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._btnOpen_15.Image = CType(resources.GetObject("_btnOpen_15.Image"), System.Drawing.Image)
        Me._btnOpen_15.Location = New System.Drawing.Point(-4600, 156)
        Me._btnOpen_15.Name = "_btnOpen_15"
        Me._btnOpen_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._btnOpen_15.Size = New System.Drawing.Size(25, 21)
        Me._btnOpen_15.TabIndex = 47
        Me._btnOpen_15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._btnOpen_15.UseVisualStyleBackColor = False
        '
        '_txtFile_15
        '
        Me._txtFile_15.AcceptsReturn = True
        Me._txtFile_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtFile_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFile_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._txtFile_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFile_15.Location = New System.Drawing.Point(-4988, 157)
        Me._txtFile_15.MaxLength = 0
        Me._txtFile_15.Name = "_txtFile_15"
        Me._txtFile_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFile_15.Size = New System.Drawing.Size(381, 20)
        Me._txtFile_15.TabIndex = 46
        '
        '_btnNew_15
        '
        Me._btnNew_15.BackColor = System.Drawing.SystemColors.Control
        Me._btnNew_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._btnNew_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._btnNew_15.Image = CType(resources.GetObject("_btnNew_15.Image"), System.Drawing.Image)
        Me._btnNew_15.Location = New System.Drawing.Point(-4572, 156)
        Me._btnNew_15.Name = "_btnNew_15"
        Me._btnNew_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._btnNew_15.Size = New System.Drawing.Size(25, 21)
        Me._btnNew_15.TabIndex = 45
        Me._btnNew_15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._btnNew_15.UseVisualStyleBackColor = False
        '
        'txtDescriptionQual
        '
        Me.txtDescriptionQual.AcceptsReturn = True
        Me.txtDescriptionQual.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescriptionQual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescriptionQual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescriptionQual, "Enter a narrative description of your water quality model.")
        Me.txtDescriptionQual.Location = New System.Drawing.Point(14, 100)
        Me.txtDescriptionQual.MaxLength = 0
        Me.txtDescriptionQual.Multiline = True
        Me.txtDescriptionQual.Name = "txtDescriptionQual"
        Me.txtDescriptionQual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescriptionQual, True)
        Me.txtDescriptionQual.Size = New System.Drawing.Size(509, 89)
        Me.txtDescriptionQual.TabIndex = 1
        '
        'txtFileXsg
        '
        Me.txtFileXsg.AcceptsReturn = True
        Me.txtFileXsg.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileXsg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileXsg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileXsg, resources.GetString("txtFileXsg.HelpString"))
        Me.txtFileXsg.Location = New System.Drawing.Point(9, 164)
        Me.txtFileXsg.MaxLength = 0
        Me.txtFileXsg.Name = "txtFileXsg"
        Me.txtFileXsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileXsg, True)
        Me.txtFileXsg.Size = New System.Drawing.Size(444, 23)
        Me.txtFileXsg.TabIndex = 2
        '
        'txtFileLat
        '
        Me.txtFileLat.AcceptsReturn = True
        Me.txtFileLat.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileLat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileLat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileLat, resources.GetString("txtFileLat.HelpString"))
        Me.txtFileLat.Location = New System.Drawing.Point(9, 164)
        Me.txtFileLat.MaxLength = 0
        Me.txtFileLat.Name = "txtFileLat"
        Me.txtFileLat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileLat, True)
        Me.txtFileLat.Size = New System.Drawing.Size(444, 23)
        Me.txtFileLat.TabIndex = 2
        '
        'txtFileWit
        '
        Me.txtFileWit.AcceptsReturn = True
        Me.txtFileWit.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileWit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileWit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileWit, resources.GetString("txtFileWit.HelpString"))
        Me.txtFileWit.Location = New System.Drawing.Point(9, 164)
        Me.txtFileWit.MaxLength = 0
        Me.txtFileWit.Name = "txtFileWit"
        Me.txtFileWit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileWit, True)
        Me.txtFileWit.Size = New System.Drawing.Size(444, 23)
        Me.txtFileWit.TabIndex = 2
        '
        'txtFileBcfU
        '
        Me.txtFileBcfU.AcceptsReturn = True
        Me.txtFileBcfU.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileBcfU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileBcfU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileBcfU, resources.GetString("txtFileBcfU.HelpString"))
        Me.txtFileBcfU.Location = New System.Drawing.Point(9, 164)
        Me.txtFileBcfU.MaxLength = 0
        Me.txtFileBcfU.Name = "txtFileBcfU"
        Me.txtFileBcfU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileBcfU, True)
        Me.txtFileBcfU.Size = New System.Drawing.Size(444, 23)
        Me.txtFileBcfU.TabIndex = 2
        '
        'txtFileBcfD
        '
        Me.txtFileBcfD.AcceptsReturn = True
        Me.txtFileBcfD.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileBcfD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileBcfD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileBcfD, resources.GetString("txtFileBcfD.HelpString"))
        Me.txtFileBcfD.Location = New System.Drawing.Point(9, 164)
        Me.txtFileBcfD.MaxLength = 0
        Me.txtFileBcfD.Name = "txtFileBcfD"
        Me.txtFileBcfD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileBcfD, True)
        Me.txtFileBcfD.Size = New System.Drawing.Size(444, 23)
        Me.txtFileBcfD.TabIndex = 2
        '
        'txtFilePow
        '
        Me.txtFilePow.AcceptsReturn = True
        Me.txtFilePow.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilePow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilePow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFilePow, resources.GetString("txtFilePow.HelpString"))
        Me.txtFilePow.Location = New System.Drawing.Point(9, 164)
        Me.txtFilePow.MaxLength = 0
        Me.txtFilePow.Name = "txtFilePow"
        Me.txtFilePow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFilePow, True)
        Me.txtFilePow.Size = New System.Drawing.Size(444, 23)
        Me.txtFilePow.TabIndex = 2
        '
        'txtFileMet
        '
        Me.txtFileMet.AcceptsReturn = True
        Me.txtFileMet.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileMet.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileMet.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileMet, resources.GetString("txtFileMet.HelpString"))
        Me.txtFileMet.Location = New System.Drawing.Point(9, 164)
        Me.txtFileMet.MaxLength = 0
        Me.txtFileMet.Name = "txtFileMet"
        Me.txtFileMet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileMet, True)
        Me.txtFileMet.Size = New System.Drawing.Size(444, 23)
        Me.txtFileMet.TabIndex = 2
        '
        'btnOpenH
        '
        Me.btnOpenH.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenH.Image = My.Resources.Resources.openHS
        Me.btnOpenH.Location = New System.Drawing.Point(465, 167)
        Me.btnOpenH.Name = "btnOpenH"
        Me.btnOpenH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenH.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenH.TabIndex = 3
        Me.btnOpenH.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenH, "Select existing file")
        Me.btnOpenH.UseVisualStyleBackColor = True
        '
        'txtFileH
        '
        Me.txtFileH.AcceptsReturn = True
        Me.txtFileH.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileH, resources.GetString("txtFileH.HelpString"))
        Me.txtFileH.Location = New System.Drawing.Point(14, 170)
        Me.txtFileH.MaxLength = 0
        Me.txtFileH.Name = "txtFileH"
        Me.txtFileH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileH, True)
        Me.txtFileH.Size = New System.Drawing.Size(444, 23)
        Me.txtFileH.TabIndex = 2
        '
        'btnNewH
        '
        Me.btnNewH.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewH.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewH.Location = New System.Drawing.Point(500, 167)
        Me.btnNewH.Name = "btnNewH"
        Me.btnNewH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewH.Size = New System.Drawing.Size(28, 26)
        Me.btnNewH.TabIndex = 4
        Me.btnNewH.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNewH, "Create new file")
        Me.btnNewH.UseVisualStyleBackColor = True
        '
        'btnOpenQ
        '
        Me.btnOpenQ.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenQ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenQ.Image = My.Resources.Resources.openHS
        Me.btnOpenQ.Location = New System.Drawing.Point(465, 167)
        Me.btnOpenQ.Name = "btnOpenQ"
        Me.btnOpenQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenQ.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenQ.TabIndex = 3
        Me.btnOpenQ.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenQ, "Select existing file")
        Me.btnOpenQ.UseVisualStyleBackColor = True
        '
        'txtFileQ
        '
        Me.txtFileQ.AcceptsReturn = True
        Me.txtFileQ.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileQ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileQ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileQ, resources.GetString("txtFileQ.HelpString"))
        Me.txtFileQ.Location = New System.Drawing.Point(14, 170)
        Me.txtFileQ.MaxLength = 0
        Me.txtFileQ.Name = "txtFileQ"
        Me.txtFileQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileQ, True)
        Me.txtFileQ.Size = New System.Drawing.Size(444, 23)
        Me.txtFileQ.TabIndex = 2
        '
        'btnNewQ
        '
        Me.btnNewQ.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewQ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewQ.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewQ.Location = New System.Drawing.Point(500, 167)
        Me.btnNewQ.Name = "btnNewQ"
        Me.btnNewQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewQ.Size = New System.Drawing.Size(28, 26)
        Me.btnNewQ.TabIndex = 4
        Me.btnNewQ.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNewQ, "Create new file")
        Me.btnNewQ.UseVisualStyleBackColor = True
        '
        'btnOpenB
        '
        Me.btnOpenB.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenB.Image = My.Resources.Resources.openHS
        Me.btnOpenB.Location = New System.Drawing.Point(465, 167)
        Me.btnOpenB.Name = "btnOpenB"
        Me.btnOpenB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenB.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenB.TabIndex = 3
        Me.btnOpenB.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenB, "Select existing file")
        Me.btnOpenB.UseVisualStyleBackColor = True
        '
        'txtFileB
        '
        Me.txtFileB.AcceptsReturn = True
        Me.txtFileB.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtFileB, resources.GetString("txtFileB.HelpString"))
        Me.txtFileB.Location = New System.Drawing.Point(14, 170)
        Me.txtFileB.MaxLength = 0
        Me.txtFileB.Name = "txtFileB"
        Me.txtFileB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtFileB, True)
        Me.txtFileB.Size = New System.Drawing.Size(444, 23)
        Me.txtFileB.TabIndex = 2
        '
        'btnNewB
        '
        Me.btnNewB.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewB.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewB.Location = New System.Drawing.Point(500, 167)
        Me.btnNewB.Name = "btnNewB"
        Me.btnNewB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewB.Size = New System.Drawing.Size(28, 26)
        Me.btnNewB.TabIndex = 4
        Me.btnNewB.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNewB, "Create new file")
        Me.btnNewB.UseVisualStyleBackColor = True
        '
        'btnOpenXsg
        '
        Me.btnOpenXsg.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenXsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenXsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenXsg.Image = My.Resources.Resources.openHS
        Me.btnOpenXsg.Location = New System.Drawing.Point(467, 161)
        Me.btnOpenXsg.Name = "btnOpenXsg"
        Me.btnOpenXsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenXsg.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenXsg.TabIndex = 3
        Me.btnOpenXsg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenXsg, "Select existing file")
        Me.btnOpenXsg.UseVisualStyleBackColor = True
        '
        'btnNewXsg
        '
        Me.btnNewXsg.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewXsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewXsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewXsg.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewXsg.Location = New System.Drawing.Point(502, 161)
        Me.btnNewXsg.Name = "btnNewXsg"
        Me.btnNewXsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewXsg.Size = New System.Drawing.Size(28, 26)
        Me.btnNewXsg.TabIndex = 4
        Me.btnNewXsg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNewXsg.UseVisualStyleBackColor = True
        '
        'btnOpenLat
        '
        Me.btnOpenLat.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenLat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenLat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenLat.Image = My.Resources.Resources.openHS
        Me.btnOpenLat.Location = New System.Drawing.Point(461, 161)
        Me.btnOpenLat.Name = "btnOpenLat"
        Me.btnOpenLat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenLat.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenLat.TabIndex = 3
        Me.btnOpenLat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenLat, "Select existing file")
        Me.btnOpenLat.UseVisualStyleBackColor = True
        '
        'btnNewLat
        '
        Me.btnNewLat.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewLat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewLat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewLat.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewLat.Location = New System.Drawing.Point(496, 161)
        Me.btnNewLat.Name = "btnNewLat"
        Me.btnNewLat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewLat.Size = New System.Drawing.Size(28, 26)
        Me.btnNewLat.TabIndex = 4
        Me.btnNewLat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNewLat.UseVisualStyleBackColor = True
        '
        'btnOpenWit
        '
        Me.btnOpenWit.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenWit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenWit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenWit.Image = My.Resources.Resources.openHS
        Me.btnOpenWit.Location = New System.Drawing.Point(461, 161)
        Me.btnOpenWit.Name = "btnOpenWit"
        Me.btnOpenWit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenWit.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenWit.TabIndex = 3
        Me.btnOpenWit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenWit, "Select existing file")
        Me.btnOpenWit.UseVisualStyleBackColor = True
        '
        'btnNewWit
        '
        Me.btnNewWit.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewWit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewWit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewWit.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewWit.Location = New System.Drawing.Point(496, 161)
        Me.btnNewWit.Name = "btnNewWit"
        Me.btnNewWit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewWit.Size = New System.Drawing.Size(28, 26)
        Me.btnNewWit.TabIndex = 4
        Me.btnNewWit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNewWit, "Create new file")
        Me.btnNewWit.UseVisualStyleBackColor = True
        '
        'btnOpenBcfU
        '
        Me.btnOpenBcfU.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenBcfU.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenBcfU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenBcfU.Image = My.Resources.Resources.openHS
        Me.btnOpenBcfU.Location = New System.Drawing.Point(461, 161)
        Me.btnOpenBcfU.Name = "btnOpenBcfU"
        Me.btnOpenBcfU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenBcfU.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenBcfU.TabIndex = 3
        Me.btnOpenBcfU.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenBcfU, "Select existing file")
        Me.btnOpenBcfU.UseVisualStyleBackColor = True
        '
        'btnnewBcfU
        '
        Me.btnnewBcfU.BackColor = System.Drawing.SystemColors.Control
        Me.btnnewBcfU.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnnewBcfU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnnewBcfU.Image = My.Resources.Resources.NewDocumentHS
        Me.btnnewBcfU.Location = New System.Drawing.Point(496, 161)
        Me.btnnewBcfU.Name = "btnnewBcfU"
        Me.btnnewBcfU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnnewBcfU.Size = New System.Drawing.Size(28, 26)
        Me.btnnewBcfU.TabIndex = 4
        Me.btnnewBcfU.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnnewBcfU, "Create new file")
        Me.btnnewBcfU.UseVisualStyleBackColor = True
        '
        'btnOpenBcfD
        '
        Me.btnOpenBcfD.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenBcfD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenBcfD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenBcfD.Image = My.Resources.Resources.openHS
        Me.btnOpenBcfD.Location = New System.Drawing.Point(461, 161)
        Me.btnOpenBcfD.Name = "btnOpenBcfD"
        Me.btnOpenBcfD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenBcfD.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenBcfD.TabIndex = 3
        Me.btnOpenBcfD.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenBcfD, "Select existing file")
        Me.btnOpenBcfD.UseVisualStyleBackColor = True
        '
        'btnNewBcfD
        '
        Me.btnNewBcfD.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewBcfD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewBcfD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewBcfD.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewBcfD.Location = New System.Drawing.Point(496, 161)
        Me.btnNewBcfD.Name = "btnNewBcfD"
        Me.btnNewBcfD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewBcfD.Size = New System.Drawing.Size(28, 26)
        Me.btnNewBcfD.TabIndex = 4
        Me.btnNewBcfD.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNewBcfD, "Create new file")
        Me.btnNewBcfD.UseVisualStyleBackColor = True
        '
        'btnOpenPow
        '
        Me.btnOpenPow.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenPow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenPow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenPow.Image = My.Resources.Resources.openHS
        Me.btnOpenPow.Location = New System.Drawing.Point(461, 161)
        Me.btnOpenPow.Name = "btnOpenPow"
        Me.btnOpenPow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenPow.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenPow.TabIndex = 3
        Me.btnOpenPow.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenPow, "Select existing file")
        Me.btnOpenPow.UseVisualStyleBackColor = True
        '
        'btnNewPow
        '
        Me.btnNewPow.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewPow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewPow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewPow.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewPow.Location = New System.Drawing.Point(496, 161)
        Me.btnNewPow.Name = "btnNewPow"
        Me.btnNewPow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewPow.Size = New System.Drawing.Size(28, 26)
        Me.btnNewPow.TabIndex = 4
        Me.btnNewPow.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNewPow, "Create new file")
        Me.btnNewPow.UseVisualStyleBackColor = True
        '
        'btnOpenMet
        '
        Me.btnOpenMet.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenMet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOpenMet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenMet.Image = My.Resources.Resources.openHS
        Me.btnOpenMet.Location = New System.Drawing.Point(461, 161)
        Me.btnOpenMet.Name = "btnOpenMet"
        Me.btnOpenMet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOpenMet.Size = New System.Drawing.Size(28, 26)
        Me.btnOpenMet.TabIndex = 3
        Me.btnOpenMet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOpenMet, "Select existing file")
        Me.btnOpenMet.UseVisualStyleBackColor = True
        '
        'btnNewMet
        '
        Me.btnNewMet.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewMet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnNewMet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewMet.Image = My.Resources.Resources.NewDocumentHS
        Me.btnNewMet.Location = New System.Drawing.Point(496, 161)
        Me.btnNewMet.Name = "btnNewMet"
        Me.btnNewMet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNewMet.Size = New System.Drawing.Size(28, 26)
        Me.btnNewMet.TabIndex = 4
        Me.btnNewMet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNewMet, "Create new file")
        Me.btnNewMet.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStart.BackColor = System.Drawing.SystemColors.Control
        Me.btnStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnStart, "Go back to the beginning of the wizard")
        Me.btnStart.Location = New System.Drawing.Point(315, 442)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnStart, True)
        Me.btnStart.Size = New System.Drawing.Size(80, 31)
        Me.btnStart.TabIndex = 3
        Me.btnStart.Text = "|< &Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.BackColor = System.Drawing.SystemColors.Control
        Me.btnFinish.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnFinish, "Accept all remaining defaults, create the project and files, and close the wizard")
        Me.btnFinish.Location = New System.Drawing.Point(581, 442)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnFinish, True)
        Me.btnFinish.Size = New System.Drawing.Size(80, 31)
        Me.btnFinish.TabIndex = 6
        Me.btnFinish.Text = "&Finish >|"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnCancel, "Cancel the wizard without saving any results")
        Me.btnCancel.Location = New System.Drawing.Point(14, 442)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, True)
        Me.btnCancel.Size = New System.Drawing.Size(80, 31)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'SSTabMain
        '
        Me.SSTabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSTabMain.Controls.Add(Me.tpIntro)
        Me.SSTabMain.Controls.Add(Me.tpReqd)
        Me.SSTabMain.Controls.Add(Me.tpHydro)
        Me.SSTabMain.Controls.Add(Me.tpQual)
        Me.SSTabMain.Controls.Add(Me.tpAux)
        Me.SSTabMain.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.SSTabMain.ForeColor = System.Drawing.Color.Blue
        Me.SSTabMain.HotTrack = True
        Me.SSTabMain.ItemSize = New System.Drawing.Size(42, 22)
        Me.SSTabMain.Location = New System.Drawing.Point(14, 13)
        Me.SSTabMain.Name = "SSTabMain"
        Me.SSTabMain.SelectedIndex = 4
        Me.SSTabMain.Size = New System.Drawing.Size(650, 420)
        Me.SSTabMain.TabIndex = 0
        '
        'tpIntro
        '
        Me.tpIntro.Controls.Add(Me.Frame1)
        Me.tpIntro.Controls.Add(Me.txtDescription)
        Me.tpIntro.Controls.Add(Me.Label4)
        Me.tpIntro.Controls.Add(Me.Image1)
        Me.tpIntro.Controls.Add(Me.Label1)
        Me.tpIntro.Controls.Add(Me.Label2)
        Me.tpIntro.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tpIntro.ForeColor = System.Drawing.Color.ForestGreen
        Me.tpIntro.Location = New System.Drawing.Point(4, 26)
        Me.tpIntro.Name = "tpIntro"
        Me.tpIntro.Size = New System.Drawing.Size(642, 390)
        Me.tpIntro.TabIndex = 0
        Me.tpIntro.Text = "Introduction"
        Me.tpIntro.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.optEmptyProject)
        Me.Frame1.Controls.Add(Me.optCreateModel)
        Me.Frame1.Controls.Add(Me.optCreateProject)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(154, 117)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(483, 104)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "What do you want to do?"
        '
        'optEmptyProject
        '
        Me.optEmptyProject.AutoSize = True
        Me.optEmptyProject.BackColor = System.Drawing.Color.Transparent
        Me.optEmptyProject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEmptyProject.Location = New System.Drawing.Point(19, 77)
        Me.optEmptyProject.Name = "optEmptyProject"
        Me.optEmptyProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEmptyProject.Size = New System.Drawing.Size(238, 19)
        Me.optEmptyProject.TabIndex = 2
        Me.optEmptyProject.TabStop = True
        Me.optEmptyProject.Text = "S&kip wizard and create empty project file"
        Me.optEmptyProject.UseVisualStyleBackColor = False
        '
        'optCreateModel
        '
        Me.optCreateModel.AutoSize = True
        Me.optCreateModel.BackColor = System.Drawing.Color.Transparent
        Me.optCreateModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCreateModel.Location = New System.Drawing.Point(19, 26)
        Me.optCreateModel.Name = "optCreateModel"
        Me.optCreateModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCreateModel.Size = New System.Drawing.Size(327, 19)
        Me.optCreateModel.TabIndex = 0
        Me.optCreateModel.TabStop = True
        Me.optCreateModel.Text = "&Create project file and simplified model files from scratch"
        Me.optCreateModel.UseVisualStyleBackColor = False
        '
        'optCreateProject
        '
        Me.optCreateProject.AutoSize = True
        Me.optCreateProject.BackColor = System.Drawing.Color.Transparent
        Me.optCreateProject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCreateProject.Location = New System.Drawing.Point(19, 51)
        Me.optCreateProject.Name = "optCreateProject"
        Me.optCreateProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCreateProject.Size = New System.Drawing.Size(319, 19)
        Me.optCreateProject.TabIndex = 1
        Me.optCreateProject.TabStop = True
        Me.optCreateProject.Text = "C&reate project file referencing new or existing input files"
        Me.optCreateProject.UseVisualStyleBackColor = False
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtDescription, "Enter below a narrative description of the model you wish to create, then click N" &
        "ext>> to continue.")
        Me.txtDescription.Location = New System.Drawing.Point(154, 272)
        Me.txtDescription.MaxLength = 0
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtDescription, True)
        Me.txtDescription.Size = New System.Drawing.Size(482, 115)
        Me.txtDescription.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(154, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(483, 40)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "&Enter below a narrative description of the model you wish to create, then click " &
    "Next>> or Finish>| to continue."
        '
        'Image1
        '
        Me.Image1.Image = My.Resources.Resources.PreRiv12002_Small
        Me.Image1.Location = New System.Drawing.Point(10, 14)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(109, 105)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Image1.TabIndex = 27
        Me.Image1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(149, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(488, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "New One-Branch DorteVan Model"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(154, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(483, 74)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'tpReqd
        '
        Me.tpReqd.Controls.Add(Me.PictureBox1)
        Me.tpReqd.Controls.Add(Me.SSTabReqd)
        Me.tpReqd.Controls.Add(Me.Label3)
        Me.tpReqd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tpReqd.Location = New System.Drawing.Point(4, 26)
        Me.tpReqd.Name = "tpReqd"
        Me.tpReqd.Size = New System.Drawing.Size(642, 390)
        Me.tpReqd.TabIndex = 1
        Me.tpReqd.Text = "Required Files"
        Me.tpReqd.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(22, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 25)
        Me.PictureBox1.TabIndex = 109
        Me.PictureBox1.TabStop = False
        '
        'SSTabReqd
        '
        Me.SSTabReqd.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.SSTabReqd.Controls.Add(Me._SSTabReqd_TabPage0)
        Me.SSTabReqd.Controls.Add(Me._SSTabReqd_TabPage1)
        Me.SSTabReqd.Controls.Add(Me._SSTabReqd_TabPage2)
        Me.SSTabReqd.Controls.Add(Me.tpReqdBCF)
        Me.SSTabReqd.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTabReqd.Location = New System.Drawing.Point(87, 131)
        Me.SSTabReqd.Name = "SSTabReqd"
        Me.SSTabReqd.SelectedIndex = 0
        Me.SSTabReqd.Size = New System.Drawing.Size(542, 238)
        Me.SSTabReqd.TabIndex = 1
        '
        '_SSTabReqd_TabPage0
        '
        Me._SSTabReqd_TabPage0.Controls.Add(Me._lblReqdFiles_0)
        Me._SSTabReqd_TabPage0.Controls.Add(Me.btnOpenP)
        Me._SSTabReqd_TabPage0.Controls.Add(Me.txtFileP)
        Me._SSTabReqd_TabPage0.Controls.Add(Me.btnNewP)
        Me._SSTabReqd_TabPage0.Controls.Add(Me.chkFileP)
        Me._SSTabReqd_TabPage0.Location = New System.Drawing.Point(4, 4)
        Me._SSTabReqd_TabPage0.Name = "_SSTabReqd_TabPage0"
        Me._SSTabReqd_TabPage0.Size = New System.Drawing.Size(534, 212)
        Me._SSTabReqd_TabPage0.TabIndex = 0
        Me._SSTabReqd_TabPage0.Text = "Project"
        Me._SSTabReqd_TabPage0.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_0
        '
        Me._lblReqdFiles_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_0.Location = New System.Drawing.Point(14, 13)
        Me._lblReqdFiles_0.Name = "_lblReqdFiles_0"
        Me._lblReqdFiles_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_0.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_0.TabIndex = 0
        Me._lblReqdFiles_0.Text = resources.GetString("_lblReqdFiles_0.Text")
        '
        'chkFileP
        '
        Me.chkFileP.AutoSize = True
        Me.chkFileP.BackColor = System.Drawing.Color.Transparent
        Me.chkFileP.Checked = True
        Me.chkFileP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileP.Enabled = False
        Me.chkFileP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileP.Location = New System.Drawing.Point(14, 146)
        Me.chkFileP.Name = "chkFileP"
        Me.chkFileP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileP.Size = New System.Drawing.Size(157, 19)
        Me.chkFileP.TabIndex = 1
        Me.chkFileP.Text = "&Use or Create Project File"
        Me.chkFileP.UseVisualStyleBackColor = False
        '
        '_SSTabReqd_TabPage1
        '
        Me._SSTabReqd_TabPage1.Controls.Add(Me.btnOpenH)
        Me._SSTabReqd_TabPage1.Controls.Add(Me.txtFileH)
        Me._SSTabReqd_TabPage1.Controls.Add(Me.btnNewH)
        Me._SSTabReqd_TabPage1.Controls.Add(Me._lblReqdFiles_1)
        Me._SSTabReqd_TabPage1.Controls.Add(Me.chkFileH)
        Me._SSTabReqd_TabPage1.Location = New System.Drawing.Point(4, 4)
        Me._SSTabReqd_TabPage1.Name = "_SSTabReqd_TabPage1"
        Me._SSTabReqd_TabPage1.Size = New System.Drawing.Size(534, 212)
        Me._SSTabReqd_TabPage1.TabIndex = 1
        Me._SSTabReqd_TabPage1.Text = "Hydrodynamic"
        Me._SSTabReqd_TabPage1.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_1
        '
        Me._lblReqdFiles_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_1.Location = New System.Drawing.Point(14, 13)
        Me._lblReqdFiles_1.Name = "_lblReqdFiles_1"
        Me._lblReqdFiles_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_1.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_1.TabIndex = 0
        Me._lblReqdFiles_1.Text = resources.GetString("_lblReqdFiles_1.Text")
        '
        'chkFileH
        '
        Me.chkFileH.BackColor = System.Drawing.Color.Transparent
        Me.chkFileH.Checked = True
        Me.chkFileH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileH.Enabled = False
        Me.chkFileH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileH.Location = New System.Drawing.Point(14, 146)
        Me.chkFileH.Name = "chkFileH"
        Me.chkFileH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileH.Size = New System.Drawing.Size(444, 18)
        Me.chkFileH.TabIndex = 1
        Me.chkFileH.Text = "&Use or Create Hydrodynamic Input File"
        Me.chkFileH.UseVisualStyleBackColor = False
        '
        '_SSTabReqd_TabPage2
        '
        Me._SSTabReqd_TabPage2.BackColor = System.Drawing.Color.Transparent
        Me._SSTabReqd_TabPage2.Controls.Add(Me.btnOpenQ)
        Me._SSTabReqd_TabPage2.Controls.Add(Me.txtFileQ)
        Me._SSTabReqd_TabPage2.Controls.Add(Me.btnNewQ)
        Me._SSTabReqd_TabPage2.Controls.Add(Me._lblReqdFiles_2)
        Me._SSTabReqd_TabPage2.Controls.Add(Me.chkFileQ)
        Me._SSTabReqd_TabPage2.Location = New System.Drawing.Point(4, 4)
        Me._SSTabReqd_TabPage2.Name = "_SSTabReqd_TabPage2"
        Me._SSTabReqd_TabPage2.Size = New System.Drawing.Size(534, 212)
        Me._SSTabReqd_TabPage2.TabIndex = 2
        Me._SSTabReqd_TabPage2.Text = "Water Quality"
        Me._SSTabReqd_TabPage2.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_2
        '
        Me._lblReqdFiles_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_2.Location = New System.Drawing.Point(14, 13)
        Me._lblReqdFiles_2.Name = "_lblReqdFiles_2"
        Me._lblReqdFiles_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_2.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_2.TabIndex = 0
        Me._lblReqdFiles_2.Text = resources.GetString("_lblReqdFiles_2.Text")
        '
        'chkFileQ
        '
        Me.chkFileQ.BackColor = System.Drawing.Color.Transparent
        Me.chkFileQ.Checked = True
        Me.chkFileQ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileQ.Location = New System.Drawing.Point(14, 146)
        Me.chkFileQ.Name = "chkFileQ"
        Me.chkFileQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileQ.Size = New System.Drawing.Size(444, 18)
        Me.chkFileQ.TabIndex = 1
        Me.chkFileQ.Text = "&Use or Create Water Quality Input File"
        Me.chkFileQ.UseVisualStyleBackColor = False
        '
        'tpReqdBCF
        '
        Me.tpReqdBCF.Controls.Add(Me.btnOpenB)
        Me.tpReqdBCF.Controls.Add(Me.txtFileB)
        Me.tpReqdBCF.Controls.Add(Me.btnNewB)
        Me.tpReqdBCF.Controls.Add(Me._lblReqdFiles_18)
        Me.tpReqdBCF.Controls.Add(Me.chkFileB)
        Me.tpReqdBCF.Location = New System.Drawing.Point(4, 4)
        Me.tpReqdBCF.Name = "tpReqdBCF"
        Me.tpReqdBCF.Size = New System.Drawing.Size(534, 212)
        Me.tpReqdBCF.TabIndex = 3
        Me.tpReqdBCF.Text = "US Boundary"
        Me.tpReqdBCF.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_18
        '
        Me._lblReqdFiles_18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_18.Location = New System.Drawing.Point(14, 13)
        Me._lblReqdFiles_18.Name = "_lblReqdFiles_18"
        Me._lblReqdFiles_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_18.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_18.TabIndex = 0
        Me._lblReqdFiles_18.Text = resources.GetString("_lblReqdFiles_18.Text")
        '
        'chkFileB
        '
        Me.chkFileB.BackColor = System.Drawing.Color.Transparent
        Me.chkFileB.Checked = True
        Me.chkFileB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileB.Location = New System.Drawing.Point(14, 146)
        Me.chkFileB.Name = "chkFileB"
        Me.chkFileB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileB.Size = New System.Drawing.Size(444, 18)
        Me.chkFileB.TabIndex = 1
        Me.chkFileB.Text = "&Use or Create Upstream Boundary Condition File (for Branch 1)"
        Me.chkFileB.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(84, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(553, 87)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'tpHydro
        '
        Me.tpHydro.Controls.Add(Me.SSTabHydro)
        Me.tpHydro.Controls.Add(Me.Label7)
        Me.tpHydro.Controls.Add(Me.Image4)
        Me.tpHydro.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tpHydro.Location = New System.Drawing.Point(4, 26)
        Me.tpHydro.Name = "tpHydro"
        Me.tpHydro.Size = New System.Drawing.Size(642, 390)
        Me.tpHydro.TabIndex = 2
        Me.tpHydro.Text = "Hydrodynamic"
        Me.tpHydro.UseVisualStyleBackColor = True
        '
        'SSTabHydro
        '
        Me.SSTabHydro.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.SSTabHydro.Controls.Add(Me._SSTabHydro_TabPage0)
        Me.SSTabHydro.Controls.Add(Me._SSTabHydro_TabPage1)
        Me.SSTabHydro.Controls.Add(Me._SSTabHydro_TabPage2)
        Me.SSTabHydro.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTabHydro.Location = New System.Drawing.Point(84, 146)
        Me.SSTabHydro.Name = "SSTabHydro"
        Me.SSTabHydro.SelectedIndex = 0
        Me.SSTabHydro.Size = New System.Drawing.Size(542, 228)
        Me.SSTabHydro.TabIndex = 1
        '
        '_SSTabHydro_TabPage0
        '
        Me._SSTabHydro_TabPage0.Controls.Add(Me._lblReqdFiles_14)
        Me._SSTabHydro_TabPage0.Controls.Add(Me.txtDescriptionHydro)
        Me._SSTabHydro_TabPage0.Location = New System.Drawing.Point(4, 4)
        Me._SSTabHydro_TabPage0.Name = "_SSTabHydro_TabPage0"
        Me._SSTabHydro_TabPage0.Size = New System.Drawing.Size(534, 202)
        Me._SSTabHydro_TabPage0.TabIndex = 0
        Me._SSTabHydro_TabPage0.Text = "Description"
        Me._SSTabHydro_TabPage0.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_14
        '
        Me._lblReqdFiles_14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_14.Location = New System.Drawing.Point(14, 13)
        Me._lblReqdFiles_14.Name = "_lblReqdFiles_14"
        Me._lblReqdFiles_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_14.Size = New System.Drawing.Size(509, 69)
        Me._lblReqdFiles_14.TabIndex = 0
        Me._lblReqdFiles_14.Text = "Enter a narrative description of your hydrodynamic model."
        '
        '_SSTabHydro_TabPage1
        '
        Me._SSTabHydro_TabPage1.Controls.Add(Me._lblReqdFiles_16)
        Me._SSTabHydro_TabPage1.Controls.Add(Me.Label8)
        Me._SSTabHydro_TabPage1.Controls.Add(Me.Label15)
        Me._SSTabHydro_TabPage1.Controls.Add(Me.Label6)
        Me._SSTabHydro_TabPage1.Controls.Add(Me.txtBranchName)
        Me._SSTabHydro_TabPage1.Controls.Add(Me.txtNumXSects)
        Me._SSTabHydro_TabPage1.Controls.Add(Me.txtUSFlow)
        Me._SSTabHydro_TabPage1.Location = New System.Drawing.Point(4, 4)
        Me._SSTabHydro_TabPage1.Name = "_SSTabHydro_TabPage1"
        Me._SSTabHydro_TabPage1.Size = New System.Drawing.Size(534, 202)
        Me._SSTabHydro_TabPage1.TabIndex = 1
        Me._SSTabHydro_TabPage1.Text = "Branch Layout"
        Me._SSTabHydro_TabPage1.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_16
        '
        Me._lblReqdFiles_16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_16.Location = New System.Drawing.Point(14, 13)
        Me._lblReqdFiles_16.Name = "_lblReqdFiles_16"
        Me._lblReqdFiles_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_16.Size = New System.Drawing.Size(514, 69)
        Me._lblReqdFiles_16.TabIndex = 0
        Me._lblReqdFiles_16.Text = resources.GetString("_lblReqdFiles_16.Text")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(42, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(85, 15)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "B&ranch Name: "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(104, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(246, 15)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "N&umber of Cross Sections in Branch (3 to 75):"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(140, 170)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(211, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "&Initial flow at upstream boundary (cfs):"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtBranchName
        '
        Me.txtBranchName.AcceptsReturn = True
        Me.txtBranchName.BackColor = System.Drawing.SystemColors.Window
        Me.txtBranchName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBranchName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtBranchName, "Enter the name of the main branch")
        Me.txtBranchName.Location = New System.Drawing.Point(140, 99)
        Me.txtBranchName.MaxLength = 0
        Me.txtBranchName.Name = "txtBranchName"
        Me.txtBranchName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtBranchName, True)
        Me.txtBranchName.Size = New System.Drawing.Size(388, 23)
        Me.txtBranchName.TabIndex = 2
        Me.txtBranchName.Text = "Sample Branch Name"
        '
        'txtNumXSects
        '
        Me.txtNumXSects.AcceptsReturn = True
        Me.txtNumXSects.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumXSects.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumXSects.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtNumXSects, "Enter the number of desired cross sections")
        Me.txtNumXSects.Location = New System.Drawing.Point(373, 133)
        Me.txtNumXSects.MaxLength = 0
        Me.txtNumXSects.Name = "txtNumXSects"
        Me.txtNumXSects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtNumXSects, True)
        Me.txtNumXSects.Size = New System.Drawing.Size(75, 23)
        Me.txtNumXSects.TabIndex = 4
        Me.txtNumXSects.Text = "10"
        '
        'txtUSFlow
        '
        Me.txtUSFlow.AcceptsReturn = True
        Me.txtUSFlow.BackColor = System.Drawing.SystemColors.Window
        Me.txtUSFlow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUSFlow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtUSFlow, resources.GetString("txtUSFlow.HelpString"))
        Me.txtUSFlow.Location = New System.Drawing.Point(373, 167)
        Me.txtUSFlow.MaxLength = 0
        Me.txtUSFlow.Name = "txtUSFlow"
        Me.txtUSFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtUSFlow, True)
        Me.txtUSFlow.Size = New System.Drawing.Size(75, 23)
        Me.txtUSFlow.TabIndex = 6
        Me.txtUSFlow.Text = "100"
        '
        '_SSTabHydro_TabPage2
        '
        Me._SSTabHydro_TabPage2.Controls.Add(Me.dtEndH)
        Me._SSTabHydro_TabPage2.Controls.Add(Me.dtStartH)
        Me._SSTabHydro_TabPage2.Controls.Add(Me._lblReqdFiles_15)
        Me._SSTabHydro_TabPage2.Controls.Add(Me._Label_0)
        Me._SSTabHydro_TabPage2.Controls.Add(Me._Label_23)
        Me._SSTabHydro_TabPage2.Location = New System.Drawing.Point(4, 4)
        Me._SSTabHydro_TabPage2.Name = "_SSTabHydro_TabPage2"
        Me._SSTabHydro_TabPage2.Size = New System.Drawing.Size(534, 202)
        Me._SSTabHydro_TabPage2.TabIndex = 2
        Me._SSTabHydro_TabPage2.Text = "Starting && Ending Times"
        Me._SSTabHydro_TabPage2.UseVisualStyleBackColor = True
        '
        'dtEndH
        '
        Me.dtEndH.CustomFormat = "MM/dd/yy HH:mm"
        Me.dtEndH.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtEndH, "Enter the desired starting and ending date-times for the hydrodynamic simulation." &
        " Note: the new model will use a default computational time step of 10 minutes.")
        Me.dtEndH.Location = New System.Drawing.Point(296, 142)
        Me.dtEndH.Name = "dtEndH"
        Me.HelpProvider1.SetShowHelp(Me.dtEndH, True)
        Me.dtEndH.Size = New System.Drawing.Size(179, 23)
        Me.dtEndH.TabIndex = 4
        '
        'dtStartH
        '
        Me.dtStartH.CustomFormat = "MM/dd/yy HH:mm"
        Me.dtStartH.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtStartH, "Enter the desired starting and ending date-times for the hydrodynamic simulation." &
        " Note: the new model will use a default computational time step of 10 minutes.")
        Me.dtStartH.Location = New System.Drawing.Point(296, 115)
        Me.dtStartH.Name = "dtStartH"
        Me.HelpProvider1.SetShowHelp(Me.dtStartH, True)
        Me.dtStartH.Size = New System.Drawing.Size(179, 23)
        Me.dtStartH.TabIndex = 2
        '
        '_lblReqdFiles_15
        '
        Me._lblReqdFiles_15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_15.Location = New System.Drawing.Point(14, 13)
        Me._lblReqdFiles_15.Name = "_lblReqdFiles_15"
        Me._lblReqdFiles_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_15.Size = New System.Drawing.Size(514, 69)
        Me._lblReqdFiles_15.TabIndex = 0
        Me._lblReqdFiles_15.Text = "Enter the desired starting and ending date-times for the hydrodynamic simulation." &
    " Note: the new model will use a default computational time step of 10 minutes."
        '
        '_Label_0
        '
        Me._Label_0.AutoSize = True
        Me._Label_0.BackColor = System.Drawing.Color.Transparent
        Me._Label_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_0.Location = New System.Drawing.Point(187, 146)
        Me._Label_0.Name = "_Label_0"
        Me._Label_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_0.Size = New System.Drawing.Size(99, 15)
        Me._Label_0.TabIndex = 3
        Me._Label_0.Text = "&End Date && Time:"
        '
        '_Label_23
        '
        Me._Label_23.AutoSize = True
        Me._Label_23.BackColor = System.Drawing.Color.Transparent
        Me._Label_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_23.Location = New System.Drawing.Point(181, 118)
        Me._Label_23.Name = "_Label_23"
        Me._Label_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_23.Size = New System.Drawing.Size(103, 15)
        Me._Label_23.TabIndex = 1
        Me._Label_23.Text = "&Start Date && Time:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(89, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(538, 112)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'Image4
        '
        Me.Image4.Image = My.Resources.Resources.btnH
        Me.Image4.Location = New System.Drawing.Point(23, 47)
        Me.Image4.Name = "Image4"
        Me.Image4.Size = New System.Drawing.Size(28, 26)
        Me.Image4.TabIndex = 43
        Me.Image4.TabStop = False
        '
        'tpQual
        '
        Me.tpQual.Controls.Add(Me.SSTabQual)
        Me.tpQual.Controls.Add(Me.Label11)
        Me.tpQual.Controls.Add(Me.Image5)
        Me.tpQual.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tpQual.Location = New System.Drawing.Point(4, 26)
        Me.tpQual.Name = "tpQual"
        Me.tpQual.Size = New System.Drawing.Size(642, 390)
        Me.tpQual.TabIndex = 3
        Me.tpQual.Text = "Water Quality"
        Me.tpQual.UseVisualStyleBackColor = True
        '
        'SSTabQual
        '
        Me.SSTabQual.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.SSTabQual.Controls.Add(Me._SSTabQual_TabPage0)
        Me.SSTabQual.Controls.Add(Me._SSTabQual_TabPage1)
        Me.SSTabQual.Controls.Add(Me._SSTabQual_TabPage2)
        Me.SSTabQual.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTabQual.Location = New System.Drawing.Point(84, 146)
        Me.SSTabQual.Name = "SSTabQual"
        Me.SSTabQual.SelectedIndex = 1
        Me.SSTabQual.Size = New System.Drawing.Size(542, 228)
        Me.SSTabQual.TabIndex = 1
        '
        '_SSTabQual_TabPage0
        '
        Me._SSTabQual_TabPage0.Controls.Add(Me.txtDescriptionQual)
        Me._SSTabQual_TabPage0.Controls.Add(Me._lblReqdFiles_19)
        Me._SSTabQual_TabPage0.Location = New System.Drawing.Point(4, 4)
        Me._SSTabQual_TabPage0.Name = "_SSTabQual_TabPage0"
        Me._SSTabQual_TabPage0.Size = New System.Drawing.Size(534, 202)
        Me._SSTabQual_TabPage0.TabIndex = 0
        Me._SSTabQual_TabPage0.Text = "Description"
        Me._SSTabQual_TabPage0.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_19
        '
        Me._lblReqdFiles_19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_19.Location = New System.Drawing.Point(14, 13)
        Me._lblReqdFiles_19.Name = "_lblReqdFiles_19"
        Me._lblReqdFiles_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_19.Size = New System.Drawing.Size(514, 69)
        Me._lblReqdFiles_19.TabIndex = 0
        Me._lblReqdFiles_19.Text = "Enter a narrative description of your water quality model."
        '
        '_SSTabQual_TabPage1
        '
        Me._SSTabQual_TabPage1.BackColor = System.Drawing.Color.Transparent
        Me._SSTabQual_TabPage1.Controls.Add(Me._lblReqdFiles_17)
        Me._SSTabQual_TabPage1.Controls.Add(Me.Label9)
        Me._SSTabQual_TabPage1.Controls.Add(Me.Label10)
        Me._SSTabQual_TabPage1.Controls.Add(Me.Label16)
        Me._SSTabQual_TabPage1.Controls.Add(Me.Label17)
        Me._SSTabQual_TabPage1.Controls.Add(Me.Label18)
        Me._SSTabQual_TabPage1.Controls.Add(Me.Label19)
        Me._SSTabQual_TabPage1.Controls.Add(Me.txtConst_0)
        Me._SSTabQual_TabPage1.Controls.Add(Me.txtConst_1)
        Me._SSTabQual_TabPage1.Controls.Add(Me.txtConst_2)
        Me._SSTabQual_TabPage1.Controls.Add(Me.txtConst_3)
        Me._SSTabQual_TabPage1.Controls.Add(Me.txtConst_4)
        Me._SSTabQual_TabPage1.Controls.Add(Me.txtConst_5)
        Me._SSTabQual_TabPage1.Location = New System.Drawing.Point(4, 4)
        Me._SSTabQual_TabPage1.Name = "_SSTabQual_TabPage1"
        Me._SSTabQual_TabPage1.Size = New System.Drawing.Size(534, 202)
        Me._SSTabQual_TabPage1.TabIndex = 1
        Me._SSTabQual_TabPage1.Text = "Boundary Water Quality"
        Me._SSTabQual_TabPage1.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_17
        '
        Me._lblReqdFiles_17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_17.Location = New System.Drawing.Point(6, 5)
        Me._lblReqdFiles_17.Name = "_lblReqdFiles_17"
        Me._lblReqdFiles_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_17.Size = New System.Drawing.Size(523, 86)
        Me._lblReqdFiles_17.TabIndex = 0
        Me._lblReqdFiles_17.Text = resources.GetString("_lblReqdFiles_17.Text")
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(19, 99)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(122, 18)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Temperature (°C):"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(19, 129)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(122, 18)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "DO (mg/L):"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(19, 159)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(122, 18)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "CBODu (mg/L):"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(280, 99)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(122, 18)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Ammonia (mg/L):"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(256, 129)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(146, 18)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Ortho Phosphate (mg/L):"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(288, 159)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(112, 15)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Conservative Tracer:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtConst_0
        '
        Me.txtConst_0.AcceptsReturn = True
        Me.txtConst_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtConst_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConst_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtConst_0, resources.GetString("txtConst_0.HelpString"))
        Me.txtConst_0.Location = New System.Drawing.Point(159, 94)
        Me.txtConst_0.MaxLength = 0
        Me.txtConst_0.Name = "txtConst_0"
        Me.txtConst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtConst_0, True)
        Me.txtConst_0.Size = New System.Drawing.Size(75, 23)
        Me.txtConst_0.TabIndex = 1
        Me.txtConst_0.Text = "20"
        '
        'txtConst_1
        '
        Me.txtConst_1.AcceptsReturn = True
        Me.txtConst_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtConst_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConst_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtConst_1, resources.GetString("txtConst_1.HelpString"))
        Me.txtConst_1.Location = New System.Drawing.Point(159, 124)
        Me.txtConst_1.MaxLength = 0
        Me.txtConst_1.Name = "txtConst_1"
        Me.txtConst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtConst_1, True)
        Me.txtConst_1.Size = New System.Drawing.Size(75, 23)
        Me.txtConst_1.TabIndex = 5
        Me.txtConst_1.Text = "8"
        '
        'txtConst_2
        '
        Me.txtConst_2.AcceptsReturn = True
        Me.txtConst_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtConst_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConst_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtConst_2, resources.GetString("txtConst_2.HelpString"))
        Me.txtConst_2.Location = New System.Drawing.Point(159, 154)
        Me.txtConst_2.MaxLength = 0
        Me.txtConst_2.Name = "txtConst_2"
        Me.txtConst_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtConst_2, True)
        Me.txtConst_2.Size = New System.Drawing.Size(75, 23)
        Me.txtConst_2.TabIndex = 9
        Me.txtConst_2.Text = "10"
        '
        'txtConst_3
        '
        Me.txtConst_3.AcceptsReturn = True
        Me.txtConst_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtConst_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConst_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtConst_3, resources.GetString("txtConst_3.HelpString"))
        Me.txtConst_3.Location = New System.Drawing.Point(420, 94)
        Me.txtConst_3.MaxLength = 0
        Me.txtConst_3.Name = "txtConst_3"
        Me.txtConst_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtConst_3, True)
        Me.txtConst_3.Size = New System.Drawing.Size(75, 23)
        Me.txtConst_3.TabIndex = 2
        Me.txtConst_3.Text = "5"
        '
        'txtConst_4
        '
        Me.txtConst_4.AcceptsReturn = True
        Me.txtConst_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtConst_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConst_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtConst_4, resources.GetString("txtConst_4.HelpString"))
        Me.txtConst_4.Location = New System.Drawing.Point(420, 124)
        Me.txtConst_4.MaxLength = 0
        Me.txtConst_4.Name = "txtConst_4"
        Me.txtConst_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtConst_4, True)
        Me.txtConst_4.Size = New System.Drawing.Size(75, 23)
        Me.txtConst_4.TabIndex = 6
        Me.txtConst_4.Text = "0.5"
        '
        'txtConst_5
        '
        Me.txtConst_5.AcceptsReturn = True
        Me.txtConst_5.BackColor = System.Drawing.SystemColors.Window
        Me.txtConst_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConst_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtConst_5, resources.GetString("txtConst_5.HelpString"))
        Me.txtConst_5.Location = New System.Drawing.Point(420, 154)
        Me.txtConst_5.MaxLength = 0
        Me.txtConst_5.Name = "txtConst_5"
        Me.txtConst_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtConst_5, True)
        Me.txtConst_5.Size = New System.Drawing.Size(75, 23)
        Me.txtConst_5.TabIndex = 12
        Me.txtConst_5.Text = "10000"
        '
        '_SSTabQual_TabPage2
        '
        Me._SSTabQual_TabPage2.Controls.Add(Me.dtEndQ)
        Me._SSTabQual_TabPage2.Controls.Add(Me.dtStartQ)
        Me._SSTabQual_TabPage2.Controls.Add(Me._lblReqdFiles_22)
        Me._SSTabQual_TabPage2.Controls.Add(Me._Label_4)
        Me._SSTabQual_TabPage2.Controls.Add(Me._Label_5)
        Me._SSTabQual_TabPage2.Location = New System.Drawing.Point(4, 4)
        Me._SSTabQual_TabPage2.Name = "_SSTabQual_TabPage2"
        Me._SSTabQual_TabPage2.Size = New System.Drawing.Size(534, 202)
        Me._SSTabQual_TabPage2.TabIndex = 2
        Me._SSTabQual_TabPage2.Text = "Starting && Ending Times"
        Me._SSTabQual_TabPage2.UseVisualStyleBackColor = True
        '
        'dtEndQ
        '
        Me.dtEndQ.CustomFormat = "MM/dd/yy HH:mm"
        Me.dtEndQ.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtEndQ, "Enter the desired starting and ending date-times for the water quality simulation." &
        " These must be within the range of dates and times specified for the hydrodynamic" &
        " model.")
        Me.dtEndQ.Location = New System.Drawing.Point(269, 140)
        Me.dtEndQ.Name = "dtEndQ"
        Me.HelpProvider1.SetShowHelp(Me.dtEndQ, True)
        Me.dtEndQ.Size = New System.Drawing.Size(179, 23)
        Me.dtEndQ.TabIndex = 4
        '
        'dtStartQ
        '
        Me.dtStartQ.CustomFormat = "MM/dd/yy HH:mm"
        Me.dtStartQ.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtStartQ, "Enter the desired starting and ending date-times for the water quality simulation." &
        " These must be within the range of dates and times specified for the hydrodynamic" &
        " model.")
        Me.dtStartQ.Location = New System.Drawing.Point(269, 112)
        Me.dtStartQ.Name = "dtStartQ"
        Me.HelpProvider1.SetShowHelp(Me.dtStartQ, True)
        Me.dtStartQ.Size = New System.Drawing.Size(179, 23)
        Me.dtStartQ.TabIndex = 2
        '
        '_lblReqdFiles_22
        '
        Me._lblReqdFiles_22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_22.Location = New System.Drawing.Point(14, 13)
        Me._lblReqdFiles_22.Name = "_lblReqdFiles_22"
        Me._lblReqdFiles_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_22.Size = New System.Drawing.Size(514, 69)
        Me._lblReqdFiles_22.TabIndex = 0
        Me._lblReqdFiles_22.Text = "Enter the desired starting and ending date-times for the water quality simulation." &
    " These must be within the range of dates and times specified for the hydrodynamic" &
    " model."
        '
        '_Label_4
        '
        Me._Label_4.AutoSize = True
        Me._Label_4.BackColor = System.Drawing.Color.Transparent
        Me._Label_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_4.Location = New System.Drawing.Point(154, 144)
        Me._Label_4.Name = "_Label_4"
        Me._Label_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_4.Size = New System.Drawing.Size(99, 15)
        Me._Label_4.TabIndex = 3
        Me._Label_4.Text = "&End Date && Time:"
        '
        '_Label_5
        '
        Me._Label_5.AutoSize = True
        Me._Label_5.BackColor = System.Drawing.Color.Transparent
        Me._Label_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_5.Location = New System.Drawing.Point(154, 116)
        Me._Label_5.Name = "_Label_5"
        Me._Label_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_5.Size = New System.Drawing.Size(103, 15)
        Me._Label_5.TabIndex = 1
        Me._Label_5.Text = "&Start Date && Time:"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(89, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(538, 112)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = resources.GetString("Label11.Text")
        '
        'Image5
        '
        Me.Image5.Image = CType(resources.GetObject("Image5.Image"), System.Drawing.Image)
        Me.Image5.Location = New System.Drawing.Point(23, 47)
        Me.Image5.Name = "Image5"
        Me.Image5.Size = New System.Drawing.Size(24, 28)
        Me.Image5.TabIndex = 69
        Me.Image5.TabStop = False
        '
        'tpAux
        '
        Me.tpAux.Controls.Add(Me.Label5)
        Me.tpAux.Controls.Add(Me.Image3)
        Me.tpAux.Controls.Add(Me.SSTabAux)
        Me.tpAux.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tpAux.Location = New System.Drawing.Point(4, 26)
        Me.tpAux.Name = "tpAux"
        Me.tpAux.Size = New System.Drawing.Size(642, 390)
        Me.tpAux.TabIndex = 4
        Me.tpAux.Text = "Auxiliary Files"
        Me.tpAux.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(85, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(538, 78)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'Image3
        '
        Me.Image3.Image = CType(resources.GetObject("Image3.Image"), System.Drawing.Image)
        Me.Image3.Location = New System.Drawing.Point(19, 47)
        Me.Image3.Name = "Image3"
        Me.Image3.Size = New System.Drawing.Size(28, 25)
        Me.Image3.TabIndex = 108
        Me.Image3.TabStop = False
        '
        'SSTabAux
        '
        Me.SSTabAux.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.SSTabAux.Controls.Add(Me._SSTabAux_TabPage0)
        Me.SSTabAux.Controls.Add(Me._SSTabAux_TabPage1)
        Me.SSTabAux.Controls.Add(Me._SSTabAux_TabPage2)
        Me.SSTabAux.Controls.Add(Me._SSTabAux_TabPage3)
        Me.SSTabAux.Controls.Add(Me._SSTabAux_TabPage4)
        Me.SSTabAux.Controls.Add(Me._SSTabAux_TabPage5)
        Me.SSTabAux.Controls.Add(Me._SSTabAux_TabPage6)
        Me.SSTabAux.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTabAux.Location = New System.Drawing.Point(84, 116)
        Me.SSTabAux.Name = "SSTabAux"
        Me.SSTabAux.SelectedIndex = 0
        Me.SSTabAux.Size = New System.Drawing.Size(542, 254)
        Me.SSTabAux.TabIndex = 1
        '
        '_SSTabAux_TabPage0
        '
        Me._SSTabAux_TabPage0.Controls.Add(Me.btnOpenXsg)
        Me._SSTabAux_TabPage0.Controls.Add(Me.btnNewXsg)
        Me._SSTabAux_TabPage0.Controls.Add(Me._lblReqdFiles_5)
        Me._SSTabAux_TabPage0.Controls.Add(Me.chkFileXsg)
        Me._SSTabAux_TabPage0.Controls.Add(Me.txtFileXsg)
        Me._SSTabAux_TabPage0.Location = New System.Drawing.Point(4, 4)
        Me._SSTabAux_TabPage0.Name = "_SSTabAux_TabPage0"
        Me._SSTabAux_TabPage0.Size = New System.Drawing.Size(534, 228)
        Me._SSTabAux_TabPage0.TabIndex = 0
        Me._SSTabAux_TabPage0.Text = "Cross Sections"
        Me._SSTabAux_TabPage0.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_5
        '
        Me._lblReqdFiles_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_5.Location = New System.Drawing.Point(9, 9)
        Me._lblReqdFiles_5.Name = "_lblReqdFiles_5"
        Me._lblReqdFiles_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_5.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_5.TabIndex = 0
        Me._lblReqdFiles_5.Text = resources.GetString("_lblReqdFiles_5.Text")
        '
        'chkFileXsg
        '
        Me.chkFileXsg.BackColor = System.Drawing.Color.Transparent
        Me.chkFileXsg.Checked = True
        Me.chkFileXsg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileXsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileXsg.Location = New System.Drawing.Point(9, 141)
        Me.chkFileXsg.Name = "chkFileXsg"
        Me.chkFileXsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileXsg.Size = New System.Drawing.Size(444, 18)
        Me.chkFileXsg.TabIndex = 1
        Me.chkFileXsg.Text = "&Use or Create Cross Section Library File"
        Me.chkFileXsg.UseVisualStyleBackColor = False
        '
        '_SSTabAux_TabPage1
        '
        Me._SSTabAux_TabPage1.Controls.Add(Me.btnOpenLat)
        Me._SSTabAux_TabPage1.Controls.Add(Me.btnNewLat)
        Me._SSTabAux_TabPage1.Controls.Add(Me._lblReqdFiles_6)
        Me._SSTabAux_TabPage1.Controls.Add(Me.chkFileLat)
        Me._SSTabAux_TabPage1.Controls.Add(Me.txtFileLat)
        Me._SSTabAux_TabPage1.Location = New System.Drawing.Point(4, 4)
        Me._SSTabAux_TabPage1.Name = "_SSTabAux_TabPage1"
        Me._SSTabAux_TabPage1.Size = New System.Drawing.Size(534, 228)
        Me._SSTabAux_TabPage1.TabIndex = 1
        Me._SSTabAux_TabPage1.Text = "Lateral Inflows"
        Me._SSTabAux_TabPage1.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_6
        '
        Me._lblReqdFiles_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_6.Location = New System.Drawing.Point(9, 9)
        Me._lblReqdFiles_6.Name = "_lblReqdFiles_6"
        Me._lblReqdFiles_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_6.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_6.TabIndex = 0
        Me._lblReqdFiles_6.Text = resources.GetString("_lblReqdFiles_6.Text")
        '
        'chkFileLat
        '
        Me.chkFileLat.BackColor = System.Drawing.Color.Transparent
        Me.chkFileLat.Checked = True
        Me.chkFileLat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileLat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileLat.Location = New System.Drawing.Point(9, 141)
        Me.chkFileLat.Name = "chkFileLat"
        Me.chkFileLat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileLat.Size = New System.Drawing.Size(444, 18)
        Me.chkFileLat.TabIndex = 1
        Me.chkFileLat.Text = "&Use or Create Lateral Inflow File"
        Me.chkFileLat.UseVisualStyleBackColor = False
        '
        '_SSTabAux_TabPage2
        '
        Me._SSTabAux_TabPage2.Controls.Add(Me.btnOpenWit)
        Me._SSTabAux_TabPage2.Controls.Add(Me.btnNewWit)
        Me._SSTabAux_TabPage2.Controls.Add(Me._lblReqdFiles_7)
        Me._SSTabAux_TabPage2.Controls.Add(Me.chkFileWit)
        Me._SSTabAux_TabPage2.Controls.Add(Me.txtFileWit)
        Me._SSTabAux_TabPage2.Location = New System.Drawing.Point(4, 4)
        Me._SSTabAux_TabPage2.Name = "_SSTabAux_TabPage2"
        Me._SSTabAux_TabPage2.Size = New System.Drawing.Size(534, 228)
        Me._SSTabAux_TabPage2.TabIndex = 2
        Me._SSTabAux_TabPage2.Text = "Withdrawals"
        Me._SSTabAux_TabPage2.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_7
        '
        Me._lblReqdFiles_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_7.Location = New System.Drawing.Point(9, 9)
        Me._lblReqdFiles_7.Name = "_lblReqdFiles_7"
        Me._lblReqdFiles_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_7.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_7.TabIndex = 0
        Me._lblReqdFiles_7.Text = resources.GetString("_lblReqdFiles_7.Text")
        '
        'chkFileWit
        '
        Me.chkFileWit.BackColor = System.Drawing.Color.Transparent
        Me.chkFileWit.Checked = True
        Me.chkFileWit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileWit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileWit.Location = New System.Drawing.Point(9, 141)
        Me.chkFileWit.Name = "chkFileWit"
        Me.chkFileWit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileWit.Size = New System.Drawing.Size(444, 18)
        Me.chkFileWit.TabIndex = 1
        Me.chkFileWit.Text = "&Use or Create Withdrawal File"
        Me.chkFileWit.UseVisualStyleBackColor = False
        '
        '_SSTabAux_TabPage3
        '
        Me._SSTabAux_TabPage3.Controls.Add(Me.btnOpenBcfU)
        Me._SSTabAux_TabPage3.Controls.Add(Me.btnnewBcfU)
        Me._SSTabAux_TabPage3.Controls.Add(Me._lblReqdFiles_8)
        Me._SSTabAux_TabPage3.Controls.Add(Me.chkFileBcfU)
        Me._SSTabAux_TabPage3.Controls.Add(Me.txtFileBcfU)
        Me._SSTabAux_TabPage3.Location = New System.Drawing.Point(4, 4)
        Me._SSTabAux_TabPage3.Name = "_SSTabAux_TabPage3"
        Me._SSTabAux_TabPage3.Size = New System.Drawing.Size(534, 228)
        Me._SSTabAux_TabPage3.TabIndex = 3
        Me._SSTabAux_TabPage3.Text = "US Boundary"
        Me._SSTabAux_TabPage3.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_8
        '
        Me._lblReqdFiles_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_8.Location = New System.Drawing.Point(9, 9)
        Me._lblReqdFiles_8.Name = "_lblReqdFiles_8"
        Me._lblReqdFiles_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_8.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_8.TabIndex = 0
        Me._lblReqdFiles_8.Text = resources.GetString("_lblReqdFiles_8.Text")
        '
        'chkFileBcfU
        '
        Me.chkFileBcfU.BackColor = System.Drawing.Color.Transparent
        Me.chkFileBcfU.Checked = True
        Me.chkFileBcfU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileBcfU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileBcfU.Location = New System.Drawing.Point(9, 141)
        Me.chkFileBcfU.Name = "chkFileBcfU"
        Me.chkFileBcfU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileBcfU.Size = New System.Drawing.Size(444, 18)
        Me.chkFileBcfU.TabIndex = 1
        Me.chkFileBcfU.Text = "&Use or Create Upstream Boundary Condition File (for Branch 1)"
        Me.chkFileBcfU.UseVisualStyleBackColor = False
        '
        '_SSTabAux_TabPage4
        '
        Me._SSTabAux_TabPage4.Controls.Add(Me.btnOpenBcfD)
        Me._SSTabAux_TabPage4.Controls.Add(Me.btnNewBcfD)
        Me._SSTabAux_TabPage4.Controls.Add(Me._lblReqdFiles_11)
        Me._SSTabAux_TabPage4.Controls.Add(Me.txtFileBcfD)
        Me._SSTabAux_TabPage4.Controls.Add(Me.chkFileBcfD)
        Me._SSTabAux_TabPage4.Location = New System.Drawing.Point(4, 4)
        Me._SSTabAux_TabPage4.Name = "_SSTabAux_TabPage4"
        Me._SSTabAux_TabPage4.Size = New System.Drawing.Size(534, 228)
        Me._SSTabAux_TabPage4.TabIndex = 4
        Me._SSTabAux_TabPage4.Text = "DS Boundary"
        Me._SSTabAux_TabPage4.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_11
        '
        Me._lblReqdFiles_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_11.Location = New System.Drawing.Point(9, 9)
        Me._lblReqdFiles_11.Name = "_lblReqdFiles_11"
        Me._lblReqdFiles_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_11.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_11.TabIndex = 0
        Me._lblReqdFiles_11.Text = resources.GetString("_lblReqdFiles_11.Text")
        '
        'chkFileBcfD
        '
        Me.chkFileBcfD.BackColor = System.Drawing.Color.Transparent
        Me.chkFileBcfD.Checked = True
        Me.chkFileBcfD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileBcfD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileBcfD.Location = New System.Drawing.Point(9, 141)
        Me.chkFileBcfD.Name = "chkFileBcfD"
        Me.chkFileBcfD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileBcfD.Size = New System.Drawing.Size(444, 18)
        Me.chkFileBcfD.TabIndex = 1
        Me.chkFileBcfD.Text = "&Use or Create Downstream Boundary Condition File (for Branch 1)"
        Me.chkFileBcfD.UseVisualStyleBackColor = False
        '
        '_SSTabAux_TabPage5
        '
        Me._SSTabAux_TabPage5.Controls.Add(Me.btnOpenPow)
        Me._SSTabAux_TabPage5.Controls.Add(Me.btnNewPow)
        Me._SSTabAux_TabPage5.Controls.Add(Me._lblReqdFiles_9)
        Me._SSTabAux_TabPage5.Controls.Add(Me.txtFilePow)
        Me._SSTabAux_TabPage5.Controls.Add(Me.chkFilePow)
        Me._SSTabAux_TabPage5.Location = New System.Drawing.Point(4, 4)
        Me._SSTabAux_TabPage5.Name = "_SSTabAux_TabPage5"
        Me._SSTabAux_TabPage5.Size = New System.Drawing.Size(534, 228)
        Me._SSTabAux_TabPage5.TabIndex = 5
        Me._SSTabAux_TabPage5.Text = "Power Plants"
        Me._SSTabAux_TabPage5.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_9
        '
        Me._lblReqdFiles_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_9.Location = New System.Drawing.Point(9, 9)
        Me._lblReqdFiles_9.Name = "_lblReqdFiles_9"
        Me._lblReqdFiles_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_9.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_9.TabIndex = 0
        Me._lblReqdFiles_9.Text = resources.GetString("_lblReqdFiles_9.Text")
        '
        'chkFilePow
        '
        Me.chkFilePow.BackColor = System.Drawing.Color.Transparent
        Me.chkFilePow.Checked = True
        Me.chkFilePow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFilePow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilePow.Location = New System.Drawing.Point(9, 141)
        Me.chkFilePow.Name = "chkFilePow"
        Me.chkFilePow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilePow.Size = New System.Drawing.Size(444, 18)
        Me.chkFilePow.TabIndex = 1
        Me.chkFilePow.Text = "&Use or Create Power Plant (Heat Load) File"
        Me.chkFilePow.UseVisualStyleBackColor = False
        '
        '_SSTabAux_TabPage6
        '
        Me._SSTabAux_TabPage6.Controls.Add(Me.btnOpenMet)
        Me._SSTabAux_TabPage6.Controls.Add(Me.btnNewMet)
        Me._SSTabAux_TabPage6.Controls.Add(Me._lblReqdFiles_10)
        Me._SSTabAux_TabPage6.Controls.Add(Me.txtFileMet)
        Me._SSTabAux_TabPage6.Controls.Add(Me.chkFileMet)
        Me._SSTabAux_TabPage6.Location = New System.Drawing.Point(4, 4)
        Me._SSTabAux_TabPage6.Name = "_SSTabAux_TabPage6"
        Me._SSTabAux_TabPage6.Size = New System.Drawing.Size(534, 228)
        Me._SSTabAux_TabPage6.TabIndex = 6
        Me._SSTabAux_TabPage6.Text = "Meteorological"
        Me._SSTabAux_TabPage6.UseVisualStyleBackColor = True
        '
        '_lblReqdFiles_10
        '
        Me._lblReqdFiles_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_10.Location = New System.Drawing.Point(9, 9)
        Me._lblReqdFiles_10.Name = "_lblReqdFiles_10"
        Me._lblReqdFiles_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_10.Size = New System.Drawing.Size(514, 125)
        Me._lblReqdFiles_10.TabIndex = 0
        Me._lblReqdFiles_10.Text = resources.GetString("_lblReqdFiles_10.Text")
        '
        'chkFileMet
        '
        Me.chkFileMet.BackColor = System.Drawing.Color.Transparent
        Me.chkFileMet.Checked = True
        Me.chkFileMet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileMet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileMet.Location = New System.Drawing.Point(9, 141)
        Me.chkFileMet.Name = "chkFileMet"
        Me.chkFileMet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFileMet.Size = New System.Drawing.Size(444, 18)
        Me.chkFileMet.TabIndex = 1
        Me.chkFileMet.Text = "&Use or Create Meteorological File"
        Me.chkFileMet.UseVisualStyleBackColor = False
        '
        '_chkFile_12
        '
        Me._chkFile_12.BackColor = System.Drawing.SystemColors.Control
        Me._chkFile_12.Checked = True
        Me._chkFile_12.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkFile_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._chkFile_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFile_12.Location = New System.Drawing.Point(-4988, 136)
        Me._chkFile_12.Name = "_chkFile_12"
        Me._chkFile_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFile_12.Size = New System.Drawing.Size(381, 17)
        Me._chkFile_12.TabIndex = 38
        Me._chkFile_12.Text = "Use Water Quality Input File"
        Me._chkFile_12.UseVisualStyleBackColor = False
        '
        '_chkFile_13
        '
        Me._chkFile_13.BackColor = System.Drawing.SystemColors.Control
        Me._chkFile_13.Checked = True
        Me._chkFile_13.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkFile_13.Enabled = False
        Me._chkFile_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._chkFile_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFile_13.Location = New System.Drawing.Point(-4988, 136)
        Me._chkFile_13.Name = "_chkFile_13"
        Me._chkFile_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFile_13.Size = New System.Drawing.Size(381, 17)
        Me._chkFile_13.TabIndex = 34
        Me._chkFile_13.Text = "Use Hydrodynamic Input File"
        Me._chkFile_13.UseVisualStyleBackColor = False
        '
        '_lblReqdFiles_12
        '
        Me._lblReqdFiles_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._lblReqdFiles_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_12.Location = New System.Drawing.Point(-4988, 12)
        Me._lblReqdFiles_12.Name = "_lblReqdFiles_12"
        Me._lblReqdFiles_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_12.Size = New System.Drawing.Size(441, 117)
        Me._lblReqdFiles_12.TabIndex = 41
        Me._lblReqdFiles_12.Text = resources.GetString("_lblReqdFiles_12.Text")
        '
        '_lblReqdFiles_13
        '
        Me._lblReqdFiles_13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._lblReqdFiles_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_13.Location = New System.Drawing.Point(-4988, 12)
        Me._lblReqdFiles_13.Name = "_lblReqdFiles_13"
        Me._lblReqdFiles_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_13.Size = New System.Drawing.Size(441, 117)
        Me._lblReqdFiles_13.TabIndex = 40
        Me._lblReqdFiles_13.Text = resources.GetString("_lblReqdFiles_13.Text")
        '
        'Text3
        '
        Me.Text3.AcceptsReturn = True
        Me.Text3.BackColor = System.Drawing.SystemColors.Window
        Me.Text3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Text3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text3.Location = New System.Drawing.Point(-4880, 92)
        Me.Text3.MaxLength = 0
        Me.Text3.Name = "Text3"
        Me.Text3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text3.Size = New System.Drawing.Size(333, 20)
        Me.Text3.TabIndex = 57
        Me.Text3.Text = "Text1"
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Image = CType(resources.GetObject("Command2.Image"), System.Drawing.Image)
        Me.Command2.Location = New System.Drawing.Point(-4672, 132)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(21, 21)
        Me.Command2.TabIndex = 56
        Me.Command2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command3
        '
        Me.Command3.BackColor = System.Drawing.SystemColors.Control
        Me.Command3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command3.Image = CType(resources.GetObject("Command3.Image"), System.Drawing.Image)
        Me.Command3.Location = New System.Drawing.Point(-4672, 104)
        Me.Command3.Name = "Command3"
        Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command3.Size = New System.Drawing.Size(21, 21)
        Me.Command3.TabIndex = 55
        Me.Command3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Command3.UseVisualStyleBackColor = False
        '
        '_chkFile_14
        '
        Me._chkFile_14.BackColor = System.Drawing.SystemColors.Control
        Me._chkFile_14.Checked = True
        Me._chkFile_14.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkFile_14.Enabled = False
        Me._chkFile_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._chkFile_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFile_14.Location = New System.Drawing.Point(-4988, 136)
        Me._chkFile_14.Name = "_chkFile_14"
        Me._chkFile_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFile_14.Size = New System.Drawing.Size(381, 17)
        Me._chkFile_14.TabIndex = 48
        Me._chkFile_14.Text = "Use Hydrodynamic Input File"
        Me._chkFile_14.UseVisualStyleBackColor = False
        '
        '_chkFile_15
        '
        Me._chkFile_15.BackColor = System.Drawing.SystemColors.Control
        Me._chkFile_15.Checked = True
        Me._chkFile_15.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkFile_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._chkFile_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFile_15.Location = New System.Drawing.Point(-4988, 136)
        Me._chkFile_15.Name = "_chkFile_15"
        Me._chkFile_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFile_15.Size = New System.Drawing.Size(381, 17)
        Me._chkFile_15.TabIndex = 44
        Me._chkFile_15.Text = "Use Water Quality Input File"
        Me._chkFile_15.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(-4924, 152)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(153, 17)
        Me.Label12.TabIndex = 67
        Me.Label12.Text = "Downstream Boundary Type: "
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(-4924, 128)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(153, 17)
        Me.Label13.TabIndex = 66
        Me.Label13.Text = "Upstream Boundary Type: "
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(-4980, 96)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(93, 17)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "Branch Name: "
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label_2
        '
        Me._Label_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._Label_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_2.Location = New System.Drawing.Point(-4928, 108)
        Me._Label_2.Name = "_Label_2"
        Me._Label_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_2.Size = New System.Drawing.Size(93, 17)
        Me._Label_2.TabIndex = 64
        Me._Label_2.Text = "&Start Date && Time:"
        '
        '_Label_3
        '
        Me._Label_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._Label_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_3.Location = New System.Drawing.Point(-4928, 136)
        Me._Label_3.Name = "_Label_3"
        Me._Label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_3.Size = New System.Drawing.Size(93, 17)
        Me._Label_3.TabIndex = 63
        Me._Label_3.Text = "&End Date && Time:"
        '
        '_lblReqdFiles_20
        '
        Me._lblReqdFiles_20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._lblReqdFiles_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_20.Location = New System.Drawing.Point(-4988, 12)
        Me._lblReqdFiles_20.Name = "_lblReqdFiles_20"
        Me._lblReqdFiles_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_20.Size = New System.Drawing.Size(441, 117)
        Me._lblReqdFiles_20.TabIndex = 61
        Me._lblReqdFiles_20.Text = resources.GetString("_lblReqdFiles_20.Text")
        '
        '_lblReqdFiles_21
        '
        Me._lblReqdFiles_21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._lblReqdFiles_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_21.Location = New System.Drawing.Point(-4988, 12)
        Me._lblReqdFiles_21.Name = "_lblReqdFiles_21"
        Me._lblReqdFiles_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_21.Size = New System.Drawing.Size(441, 117)
        Me._lblReqdFiles_21.TabIndex = 60
        Me._lblReqdFiles_21.Text = resources.GetString("_lblReqdFiles_21.Text")
        '
        '_lblReqdFiles_4
        '
        Me._lblReqdFiles_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._lblReqdFiles_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_4.Location = New System.Drawing.Point(-4988, 12)
        Me._lblReqdFiles_4.Name = "_lblReqdFiles_4"
        Me._lblReqdFiles_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_4.Size = New System.Drawing.Size(441, 117)
        Me._lblReqdFiles_4.TabIndex = 99
        Me._lblReqdFiles_4.Text = resources.GetString("_lblReqdFiles_4.Text")
        '
        '_lblReqdFiles_3
        '
        Me._lblReqdFiles_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblReqdFiles_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblReqdFiles_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._lblReqdFiles_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lblReqdFiles_3.Location = New System.Drawing.Point(-4988, 12)
        Me._lblReqdFiles_3.Name = "_lblReqdFiles_3"
        Me._lblReqdFiles_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReqdFiles_3.Size = New System.Drawing.Size(441, 117)
        Me._lblReqdFiles_3.TabIndex = 98
        Me._lblReqdFiles_3.Text = resources.GetString("_lblReqdFiles_3.Text")
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnBack, "Click this button to go back to the prior step in the wizard")
        Me.btnBack.Location = New System.Drawing.Point(404, 442)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnBack, True)
        Me.btnBack.Size = New System.Drawing.Size(80, 31)
        Me.btnBack.TabIndex = 4
        Me.btnBack.Text = "<< &Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnNext, "Click this button to proceed to the next step in the wizard")
        Me.btnNext.Location = New System.Drawing.Point(492, 442)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnNext, True)
        Me.btnNext.Size = New System.Drawing.Size(80, 31)
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = "&Next >>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        '_Label_1
        '
        Me._Label_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me._Label_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_1.Location = New System.Drawing.Point(37, 266)
        Me._Label_1.Name = "_Label_1"
        Me._Label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_1.Size = New System.Drawing.Size(259, 57)
        Me._Label_1.TabIndex = 1
        Me._Label_1.Text = "&Hydrodynamic Input File (.hnp)--contains model run parameters, the stream network" &
    " description, cross section information, and boundary conditions:"
        '
        'frmWizard
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(675, 486)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.SSTabMain)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me._Label_1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(280, 186)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Project"
        Me.SSTabMain.ResumeLayout(False)
        Me.tpIntro.ResumeLayout(False)
        Me.tpIntro.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpReqd.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTabReqd.ResumeLayout(False)
        Me._SSTabReqd_TabPage0.ResumeLayout(False)
        Me._SSTabReqd_TabPage0.PerformLayout()
        Me._SSTabReqd_TabPage1.ResumeLayout(False)
        Me._SSTabReqd_TabPage1.PerformLayout()
        Me._SSTabReqd_TabPage2.ResumeLayout(False)
        Me._SSTabReqd_TabPage2.PerformLayout()
        Me.tpReqdBCF.ResumeLayout(False)
        Me.tpReqdBCF.PerformLayout()
        Me.tpHydro.ResumeLayout(False)
        Me.SSTabHydro.ResumeLayout(False)
        Me._SSTabHydro_TabPage0.ResumeLayout(False)
        Me._SSTabHydro_TabPage0.PerformLayout()
        Me._SSTabHydro_TabPage1.ResumeLayout(False)
        Me._SSTabHydro_TabPage1.PerformLayout()
        Me._SSTabHydro_TabPage2.ResumeLayout(False)
        Me._SSTabHydro_TabPage2.PerformLayout()
        CType(Me.Image4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpQual.ResumeLayout(False)
        Me.SSTabQual.ResumeLayout(False)
        Me._SSTabQual_TabPage0.ResumeLayout(False)
        Me._SSTabQual_TabPage0.PerformLayout()
        Me._SSTabQual_TabPage1.ResumeLayout(False)
        Me._SSTabQual_TabPage1.PerformLayout()
        Me._SSTabQual_TabPage2.ResumeLayout(False)
        Me._SSTabQual_TabPage2.PerformLayout()
        CType(Me.Image5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAux.ResumeLayout(False)
        CType(Me.Image3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTabAux.ResumeLayout(False)
        Me._SSTabAux_TabPage0.ResumeLayout(False)
        Me._SSTabAux_TabPage0.PerformLayout()
        Me._SSTabAux_TabPage1.ResumeLayout(False)
        Me._SSTabAux_TabPage1.PerformLayout()
        Me._SSTabAux_TabPage2.ResumeLayout(False)
        Me._SSTabAux_TabPage2.PerformLayout()
        Me._SSTabAux_TabPage3.ResumeLayout(False)
        Me._SSTabAux_TabPage3.PerformLayout()
        Me._SSTabAux_TabPage4.ResumeLayout(False)
        Me._SSTabAux_TabPage4.PerformLayout()
        Me._SSTabAux_TabPage5.ResumeLayout(False)
        Me._SSTabAux_TabPage5.PerformLayout()
        Me._SSTabAux_TabPage6.ResumeLayout(False)
        Me._SSTabAux_TabPage6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
End Namespace
