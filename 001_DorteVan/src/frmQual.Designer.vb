Namespace DorteVan
Partial Class frmQual
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuOpenBuild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenMetBuild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkMet As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkPow As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLatQ As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkUSBcfQ As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDsBcfQ As System.Windows.Forms.LinkLabel
    Friend WithEvents chkWindReaer As System.Windows.Forms.CheckBox
    Public WithEvents TabPage1 As TabPage
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel18 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TableLayoutPanel19 As TableLayoutPanel
    Friend WithEvents dgBMPs As DataGridView
    Public WithEvents lblBMPs As Label
    Public WithEvents Label6 As Label
    Friend WithEvents chkSpinUp As CheckBox
    Private WithEvents dgvPlotted As WRDB.Controls.DGVEditor
    Private WithEvents dgvGlobalKinetics As WRDB.Controls.DGVEditor
    Private WithEvents dgvBranchKinetics As WRDB.Controls.DGVEditor
    Private WithEvents dgvXSectKinetics As WRDB.Controls.DGVEditor
    Private WithEvents dgvInitialCond As WRDB.Controls.DGVEditor
    Private WithEvents dgvLateralInflows As WRDB.Controls.DGVEditor
    Private WithEvents dgvBMPs As WRDB.Controls.DGVEditor

#Region "Windows Form Designer generated code "
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Sets the column and row styles of a table: 0 is AutoSize, a positive value an absolute size
    ''' and a negative value a percentage, e.g. {0, -100} for an AutoSize and a filling column.
    ''' </summary>
    Private Shared Sub SetStyles(ByVal tlp As TableLayoutPanel, ByVal Cols() As Single, ByVal Rows() As Single)
        tlp.Dock = DockStyle.Fill
        tlp.ColumnCount = Cols.Length : tlp.RowCount = Rows.Length
        For Each c As Single In Cols
            tlp.ColumnStyles.Add(New ColumnStyle(IIf(c = 0, SizeType.AutoSize, IIf(c > 0, SizeType.Absolute, SizeType.Percent)), Math.Abs(c)))
        Next
        For Each r As Single In Rows
            tlp.RowStyles.Add(New RowStyle(IIf(r = 0, SizeType.AutoSize, IIf(r > 0, SizeType.Absolute, SizeType.Percent)), Math.Abs(r)))
        Next
    End Sub

    ''' <summary>
    ''' Puts a control in a table cell. Labels, check boxes and buttons size to their text at the
    ''' left of the cell; every other control fills its cell.
    ''' </summary>
    Private Shared Sub Place(ByVal tlp As TableLayoutPanel, ByVal ctl As Control, ByVal Col As Integer, ByVal Row As Integer, Optional ByVal Text As String = Nothing, Optional ByVal ColSpan As Integer = 1)
        If Text IsNot Nothing Then ctl.Text = Text
        If TypeOf ctl Is Label OrElse TypeOf ctl Is ButtonBase Then
            ctl.AutoSize = True : ctl.Anchor = AnchorStyles.Left
        Else
            ctl.Dock = DockStyle.Fill
        End If
        tlp.Controls.Add(ctl, Col, Row)
        tlp.SetColumnSpan(ctl, ColSpan)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.HelpProvider1 = New HelpProvider()
        Me.ImageListMenu = New ImageList(Me.components)
        Me.ilTab = New ImageList(Me.components)
        Me.ilToolbar = New ImageList(Me.components)
        Me.SuspendLayout()

        'menus
        Me.mnuFileSave = New ToolStripMenuItem("&Save", Global.My.Resources.Resources.saveHS, Nothing, Keys.Control Or Keys.S)
        Me.mnuFileSaveAs = New ToolStripMenuItem("Save &As...")
        Me.mnuFileSaveClose = New ToolStripMenuItem("Save and Cl&ose")
        Me.sep1 = New ToolStripSeparator()
        Me.mnuFilePrint = New ToolStripMenuItem("&Print...", Nothing, Nothing, Keys.Control Or Keys.P)
        Me.sep2 = New ToolStripSeparator()
        Me.mnuFileClose = New ToolStripMenuItem("&Close", Global.My.Resources.Resources.Close)
        Me.mnuFile = New ToolStripMenuItem("&File", Nothing, New ToolStripItem() {Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileSaveClose, Me.sep1, Me.mnuFilePrint, Me.sep2, Me.mnuFileClose})
        Me.mnuEditUndo = New ToolStripMenuItem("&Undo", Global.My.Resources.Resources.Edit_UndoHS, Nothing, Keys.Control Or Keys.Z)
        Me.sep3 = New ToolStripSeparator()
        Me.mnuEditCut = New ToolStripMenuItem("Cu&t", Global.My.Resources.Resources.CutHS)
        Me.mnuEditCopy = New ToolStripMenuItem("&Copy", Global.My.Resources.Resources.CopyHS)
        Me.mnuEditPaste = New ToolStripMenuItem("&Paste", Global.My.Resources.Resources.PasteHS)
        Me.mnuEdit = New ToolStripMenuItem("&Edit", Nothing, New ToolStripItem() {Me.mnuEditUndo, Me.sep3, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste})
        Me.mnuHelpWhatsThis = New ToolStripMenuItem("&Enable Context-Sensitive Help", Global.My.Resources.Resources.QuickInfo)
        Me.mnuHelpContents = New ToolStripMenuItem("&User's Guide", Global.My.Resources.Resources.Help)
        Me.mnuHelp = New ToolStripMenuItem("&Help", Nothing, New ToolStripItem() {Me.mnuHelpWhatsThis, Me.mnuHelpContents})
        Me.MainMenu1 = New WRDB.Controls.MenuStripEx()
        Me.MainMenu1.Items.AddRange(New ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuHelp})
        Me.MainMenu1.ImageList = Me.ImageListMenu

        'toolbar: Toolbar_ItemClicked acts by position
        Me._Toolbar_Button1 = New ToolStripButton("Save", Global.My.Resources.Resources.saveHS) With {.ToolTipText = "Save (Ctrl+S)"}
        Me._Toolbar_Button2 = New ToolStripButton("Close", Global.My.Resources.Resources.Close) With {.ToolTipText = "Close"}
        Me._Toolbar_Button3 = New ToolStripSeparator()
        Me.ToolStripButton8 = New ToolStripButton("Undo", Global.My.Resources.Resources.Edit_UndoHS) With {.ToolTipText = "Undo previous edit in textbox or grid"}
        Me._Toolbar_Button4 = New ToolStripButton("Cut", Global.My.Resources.Resources.CutHS) With {.ToolTipText = "Cut to Clipboard (Ctrl+X)"}
        Me._Toolbar_Button5 = New ToolStripButton("Copy", Global.My.Resources.Resources.CopyHS) With {.ToolTipText = "Copy to Clipboard (Ctrl+C)"}
        Me._Toolbar_Button6 = New ToolStripButton("Paste", Global.My.Resources.Resources.PasteHS) With {.ToolTipText = "Paste from Clipboard (Ctrl+V)"}
        Me._Toolbar_Button7 = New ToolStripSeparator()
        Me._Toolbar_Button9 = New ToolStripButton("Help", Global.My.Resources.Resources.Help) With {.ToolTipText = "Display User's Guide"}
        Me.tbHelpWhatsThis = New ToolStripButton("What's This", Global.My.Resources.Resources.QuickInfo) With {.ToolTipText = "Enable context-sensitive help"}
        Me.Toolbar = New WRDB.Controls.ToolStripEx()
        Me.Toolbar.Items.AddRange(New ToolStripItem() {Me._Toolbar_Button1, Me._Toolbar_Button2, Me._Toolbar_Button3, Me.ToolStripButton8, Me._Toolbar_Button4, Me._Toolbar_Button5, Me._Toolbar_Button6, Me._Toolbar_Button7, Me._Toolbar_Button9, Me.tbHelpWhatsThis})
        Me.Toolbar.ImageList = Me.ilToolbar
        For Each tb As ToolStripItem In Me.Toolbar.Items
            tb.DisplayStyle = ToolStripItemDisplayStyle.Image
        Next

        'status bar
        Me.ToolStripStatusLabel1 = New ToolStripStatusLabel() With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        Me.ProgressBar = New ToolStripProgressBar() With {.Visible = False}
        Me.StatusStrip1 = New StatusStrip()
        Me.StatusStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripStatusLabel1, Me.ProgressBar})

        'file menus of the split buttons; mnuOpen_Click and mnuOpenMet_Click act by position
        Me.mnuOpenEdit = New ToolStripMenuItem("Edit Specified File...")
        Me.mnuOpenSelect = New ToolStripMenuItem("Select Existing File...")
        Me.mnuOpenCreate = New ToolStripMenuItem("Create New Empty File...")
        Me.mnuOpenBuild = New ToolStripMenuItem("Build New File...", Global.My.Resources.Resources.AddToFavoritesHS)
        Me.mnuOpenRemove = New ToolStripMenuItem("Remove File", Global.My.Resources.Resources.DeleteFolderHS)
        Me.mnuOpen = New ContextMenuStrip(Me.components)
        Me.mnuOpen.Items.AddRange(New ToolStripItem() {Me.mnuOpenEdit, Me.mnuOpenSelect, Me.mnuOpenCreate, Me.mnuOpenBuild, Me.mnuOpenRemove})
        Me.mnuOpenMetSelect = New ToolStripMenuItem("Edit Selected File...")
        Me.mnuOpenMetReplace = New ToolStripMenuItem("Replace Selected with Existing File...")
        Me.mnuOpenMetAdd = New ToolStripMenuItem("Add Existing File...")
        Me.mnuOpenMetCreate = New ToolStripMenuItem("Create New Empty File...")
        Me.mnuOpenMetBuild = New ToolStripMenuItem("Build New File...", Global.My.Resources.Resources.AddToFavoritesHS)
        Me.mnuOpenMetRemove = New ToolStripMenuItem("Remove Selected File", Global.My.Resources.Resources.DeleteFolderHS)
        Me.mnuOpenMet = New ContextMenuStrip(Me.components)
        Me.mnuOpenMet.Items.AddRange(New ToolStripItem() {Me.mnuOpenMetSelect, Me.mnuOpenMetReplace, Me.mnuOpenMetAdd, Me.mnuOpenMetCreate, Me.mnuOpenMetBuild, Me.mnuOpenMetRemove})
        Me.CopyToolStripMenuItem = New ToolStripMenuItem("&Copy")
        Me.PasteToolStripMenuItem = New ToolStripMenuItem("&Paste")
        Me.ContextMenuCopyPaste = New ContextMenuStrip(Me.components)
        Me.ContextMenuCopyPaste.Items.AddRange(New ToolStripItem() {Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})

        'controls; the file controls are named because mnuOpen_Click finds them by name
        Me.txtDescriptionQ = New TextBox() With {.Multiline = True, .ScrollBars = ScrollBars.Vertical}
        Me.txtLatQ = New TextBox() With {.Name = "txtLatQ"}
        Me.txtPow = New TextBox() With {.Name = "txtPow"}
        Me.cboMet = New ComboBox() With {.Name = "cboMet", .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.txtUSBcfQ = New TextBox() With {.Name = "txtUSBcfQ"}
        Me.txtDSBcfQ = New TextBox() With {.Name = "txtDSBcfQ"}
        Me.btnLatQ = New WRDB.Controls.SplitButton() With {.Name = "btnLatQ"}
        Me.btnPow = New WRDB.Controls.SplitButton() With {.Name = "btnPow"}
        Me.btnMet = New WRDB.Controls.SplitButton() With {.Name = "btnMet"}
        Me.btnUSBcfQ = New WRDB.Controls.SplitButton() With {.Name = "btnUSBcfQ"}
        Me.btnDSBcfQ = New WRDB.Controls.SplitButton() With {.Name = "btnDSBcfQ"}
        For Each btn As WRDB.Controls.SplitButton In New WRDB.Controls.SplitButton() {Me.btnLatQ, Me.btnPow, Me.btnMet, Me.btnUSBcfQ, Me.btnDSBcfQ}
            btn.Text = "Edit"
            btn.MinimumSize = New Size(60, 25)
            btn.SplitMenuStrip = IIf(btn Is Me.btnMet, Me.mnuOpenMet, Me.mnuOpen)
            btn.ContextMenuStrip = btn.SplitMenuStrip
            Me.ToolTip1.SetToolTip(btn, "Edit file specified to the left (right-click for more choices)")
        Next
        Me.lnkLatQ = New LinkLabel() : Me.lnkPow = New LinkLabel() : Me.lnkMet = New LinkLabel()
        Me.lnkUSBcfQ = New LinkLabel() : Me.lnkDsBcfQ = New LinkLabel()
        Me.txtStartDateH = New TextBox() With {.ReadOnly = True}
        Me.txtEndDateH = New TextBox() With {.ReadOnly = True}
        Me.dtStartDateQ = New DateTimePicker() With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "MM/dd/yyyy HH:mm"}
        Me.dtEndDateQ = New DateTimePicker() With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "MM/dd/yyyy HH:mm"}
        Me.txtSimPeriod = New TextBox() With {.ReadOnly = True}
        Me.chkSpinUp = New CheckBox()
        Me.chkWindReaer = New CheckBox()
        Me.chkXSectKinetics = New CheckBox()
        Me.lstModelParameters = New CheckedListBox() With {.CheckOnClick = True}
        Me.lstPrint = New CheckedListBox() With {.CheckOnClick = True, .ContextMenuStrip = Me.ContextMenuCopyPaste}
        Me.btnSelectAllBypass = New Button() : Me.btnSelectNoneBypass = New Button() : Me.btnConfigure = New Button()
        Me.btnSelectAll = New Button() : Me.btnSelectNone = New Button()
        Me.btnGraphXSect = New Button() : Me.btnGraphInitial = New Button() : Me.btnGraphInflows = New Button() : Me.Button1 = New Button()
        Me.cboBranchQ = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Me.ComboBox1 = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Me.cboCategoryGlobal = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Me.cboCategoryBranch = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Me.cboCategoryXSect = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Me.dgPlotted = New DataGridView() : Me.dgGlobalKinetics = New DataGridView() : Me.dgBranchKinetics = New DataGridView()
        Me.dgXSectKinetics = New DataGridView() : Me.dgInitialCond = New DataGridView() : Me.dgLateralInflows = New DataGridView() : Me.dgBMPs = New DataGridView()
        For Each dg As DataGridView In New DataGridView() {Me.dgPlotted, Me.dgGlobalKinetics, Me.dgBranchKinetics, Me.dgXSectKinetics, Me.dgInitialCond, Me.dgLateralInflows, Me.dgBMPs}
            dg.Dock = DockStyle.Fill
            dg.AllowUserToAddRows = False
        Next
        Me._Label_0 = New Label() : Me._Label_1 = New Label() : Me._Label_2 = New Label() : Me._Label_3 = New Label()
        Me._Label_14 = New Label() : Me._Label_24 = New Label() : Me._Label_30 = New Label() : Me._Label_31 = New Label()
        Me._Label_32 = New Label() : Me._Label_36 = New Label() : Me.Label1 = New Label() : Me.Label2 = New Label()
        Me.Label3 = New Label() : Me.Label4 = New Label() : Me.Label5 = New Label() : Me.Label6 = New Label()
        Me.lblDescriptionQ = New Label() : Me.lblSimPeriod = New Label() : Me.lblBypass = New Label() : Me.lblBaseE = New Label()
        Me.lblPlotted = New Label() With {.Text = "Time Steps for &Plotted Results:", .Dock = DockStyle.Top, .AutoSize = True}
        Me.lblInitialCond = New Label() : Me.lblLateralInflows = New Label() : Me.lblBMPs = New Label()

        'containers
        Me.SSTabMainQ = New TabControl() With {.Dock = DockStyle.Fill, .ImageList = Me.ilTab}
        Me._SSTabMainQ_TabPage0 = New TabPage(" General")
        Me._SSTabMainQ_TabPage1 = New TabPage(" Model Parameters")
        Me._SSTabMainQ_TabPage2 = New TabPage(" Plotted Times")
        Me._SSTabMainQ_TabPage3 = New TabPage(" Branch Info")
        Me.TabPage1 = New TabPage(" Print Options")
        Me.SSTabMainQ.TabPages.AddRange(New TabPage() {Me._SSTabMainQ_TabPage0, Me._SSTabMainQ_TabPage1, Me._SSTabMainQ_TabPage2, Me._SSTabMainQ_TabPage3, Me.TabPage1})
        Me.SSTabBranchQ = New TabControl()
        Me._SSTabBranchQ_TabPage0 = New TabPage("Boundary Conditions")
        Me._SSTabBranchQ_TabPage1 = New TabPage("Global Kinetics")
        Me._SSTabBranchQ_TabPage2 = New TabPage("Branch Kinetics")
        Me._SSTabBranchQ_TabPage3 = New TabPage("XSect Kinetics")
        Me._SSTabBranchQ_TabPage4 = New TabPage("Initial Cond. && Lateral Inflows")
        Me.TabPage2 = New TabPage("BMPs")
        Me.SSTabBranchQ.TabPages.AddRange(New TabPage() {Me._SSTabBranchQ_TabPage0, Me._SSTabBranchQ_TabPage1, Me._SSTabBranchQ_TabPage2, Me._SSTabBranchQ_TabPage3, Me._SSTabBranchQ_TabPage4, Me.TabPage2})
        Me.FrameAuxFileQ = New GroupBox() With {.Text = "Auxiliary Files"}
        Me.FrameSimDateH = New GroupBox() With {.Text = "Hydrodynamic Simulation"}
        Me.FrameSimDateQ = New GroupBox() With {.Text = "Water Quality Simulation"}
        Me.FrameUSQ = New GroupBox() With {.Text = "Upstream Boundary"}
        Me.FrameDSQ = New GroupBox() With {.Text = "Downstream Boundary"}
        Me.Panel1 = New Panel() With {.Dock = DockStyle.Fill}
        Me.Panel2 = New Panel() With {.Dock = DockStyle.Top, .Height = 220}
        Me.Panel3 = New Panel() With {.Dock = DockStyle.Fill}
        Me.Panel4 = New Panel()
        Me.TableLayoutPanel1 = New TableLayoutPanel() : Me.TableLayoutPanel2 = New TableLayoutPanel() : Me.TableLayoutPanel3 = New TableLayoutPanel()
        Me.TableLayoutPanel4 = New TableLayoutPanel() : Me.TableLayoutPanel5 = New TableLayoutPanel() : Me.TableLayoutPanel6 = New TableLayoutPanel()
        Me.TableLayoutPanel7 = New TableLayoutPanel() : Me.TableLayoutPanel8 = New TableLayoutPanel() : Me.TableLayoutPanel9 = New TableLayoutPanel()
        Me.TableLayoutPanel10 = New TableLayoutPanel() : Me.TableLayoutPanel11 = New TableLayoutPanel() : Me.TableLayoutPanel12 = New TableLayoutPanel()
        Me.TableLayoutPanel13 = New TableLayoutPanel() : Me.TableLayoutPanel14 = New TableLayoutPanel() : Me.TableLayoutPanel15 = New TableLayoutPanel()
        Me.TableLayoutPanel16 = New TableLayoutPanel() : Me.TableLayoutPanel17 = New TableLayoutPanel() : Me.TableLayoutPanel18 = New TableLayoutPanel()
        Me.TableLayoutPanel19 = New TableLayoutPanel()

        'General tab
        SetStyles(Me.TableLayoutPanel1, {-100}, {0, 60, 130, 85, -100})
        Place(Me.TableLayoutPanel1, Me.lblDescriptionQ, 0, 0, "&Description:")
        Place(Me.TableLayoutPanel1, Me.txtDescriptionQ, 0, 1)
        Place(Me.TableLayoutPanel1, Me.FrameAuxFileQ, 0, 2)
        Place(Me.TableLayoutPanel1, Me.TableLayoutPanel18, 0, 3)
        SetStyles(Me.TableLayoutPanel4, {0, -100, 0}, {0, 0, 0, 0})
        Place(Me.TableLayoutPanel4, Me.lnkLatQ, 0, 0, "&Lateral Inflows (.lat):")
        Place(Me.TableLayoutPanel4, Me.txtLatQ, 1, 0)
        Place(Me.TableLayoutPanel4, Me.btnLatQ, 2, 0)
        Place(Me.TableLayoutPanel4, Me.lnkPow, 0, 1, "&Heat Loads (.pow):")
        Place(Me.TableLayoutPanel4, Me.txtPow, 1, 1)
        Place(Me.TableLayoutPanel4, Me.btnPow, 2, 1)
        Place(Me.TableLayoutPanel4, Me.lnkMet, 0, 2, "&Meteorology (.met):")
        Place(Me.TableLayoutPanel4, Me.cboMet, 1, 2)
        Place(Me.TableLayoutPanel4, Me.btnMet, 2, 2)
        Place(Me.TableLayoutPanel4, Me._Label_0, 0, 3, "Boundary Cond. (.bcf):")
        Place(Me.TableLayoutPanel4, Me._Label_1, 1, 3, "Specify on Branch Info tab...", 2)
        Me.FrameAuxFileQ.Controls.Add(Me.TableLayoutPanel4)
        SetStyles(Me.TableLayoutPanel18, {-50, -50}, {-100})
        Place(Me.TableLayoutPanel18, Me.FrameSimDateH, 0, 0)
        Place(Me.TableLayoutPanel18, Me.FrameSimDateQ, 1, 0)
        SetStyles(Me.TableLayoutPanel13, {0, -100}, {0, 0})
        Place(Me.TableLayoutPanel13, Me._Label_24, 0, 0, "Start Date && Time:")
        Place(Me.TableLayoutPanel13, Me.txtStartDateH, 1, 0)
        Place(Me.TableLayoutPanel13, Me._Label_14, 0, 1, "End Date && Time:")
        Place(Me.TableLayoutPanel13, Me.txtEndDateH, 1, 1)
        Me.FrameSimDateH.Controls.Add(Me.TableLayoutPanel13)
        SetStyles(Me.TableLayoutPanel14, {0, -100}, {0, 0})
        Place(Me.TableLayoutPanel14, Me._Label_2, 0, 0, "&Start Date && Time:")
        Place(Me.TableLayoutPanel14, Me.dtStartDateQ, 1, 0)
        Place(Me.TableLayoutPanel14, Me._Label_3, 0, 1, "&End Date && Time:")
        Place(Me.TableLayoutPanel14, Me.dtEndDateQ, 1, 1)
        Me.FrameSimDateQ.Controls.Add(Me.TableLayoutPanel14)
        Me._SSTabMainQ_TabPage0.Controls.Add(Me.TableLayoutPanel1)

        'Model Parameters tab
        SetStyles(Me.TableLayoutPanel2, {0, -100}, {0, 0, 0, 0, 0, -100, 0})
        Place(Me.TableLayoutPanel2, Me.lblSimPeriod, 0, 0, "Simulation Period:")
        Place(Me.TableLayoutPanel2, Me.txtSimPeriod, 1, 0)
        Place(Me.TableLayoutPanel2, Me._Label_30, 0, 1, "Spin-up:")
        Place(Me.TableLayoutPanel2, Me.chkSpinUp, 1, 1, "&Perform spin-up before the water quality simulation")
        Place(Me.TableLayoutPanel2, Me.Label2, 1, 2, "")
        Place(Me.TableLayoutPanel2, Me._Label_31, 0, 3, "Reaeration:")
        Place(Me.TableLayoutPanel2, Me.chkWindReaer, 1, 3, "Use &wind-driven reaeration in all branches")
        Place(Me.TableLayoutPanel2, Me.lblBypass, 0, 4, "Branch &Bypass:")
        Place(Me.TableLayoutPanel2, Me.Panel4, 0, 5, Nothing, 2)
        Place(Me.TableLayoutPanel2, Me._Label_32, 0, 6, "Checked constituents are bypassed (not simulated) in every branch.", 2)
        SetStyles(Me.TableLayoutPanel11, {0}, {0, 0, 0, -100})
        Me.TableLayoutPanel11.Dock = DockStyle.Right : Me.TableLayoutPanel11.AutoSize = True
        Place(Me.TableLayoutPanel11, Me.btnSelectAllBypass, 0, 0, "Select &All")
        Place(Me.TableLayoutPanel11, Me.btnSelectNoneBypass, 0, 1, "Select &None")
        Place(Me.TableLayoutPanel11, Me.btnConfigure, 0, 2, "&Configure...")
        Me.lstModelParameters.Dock = DockStyle.Fill
        Me.Panel4.Controls.Add(Me.lstModelParameters)
        Me.Panel4.Controls.Add(Me.TableLayoutPanel11)
        Me._SSTabMainQ_TabPage1.Controls.Add(Me.TableLayoutPanel2)

        'Plotted Times tab
        Me._SSTabMainQ_TabPage2.Controls.Add(Me.dgPlotted)
        Me._SSTabMainQ_TabPage2.Controls.Add(Me.lblPlotted)

        'Branch Info tab
        SetStyles(Me.TableLayoutPanel3, {0, 300, -100}, {0, -100})
        Place(Me.TableLayoutPanel3, Me._Label_36, 0, 0, "&Branch:")
        Place(Me.TableLayoutPanel3, Me.cboBranchQ, 1, 0)
        Place(Me.TableLayoutPanel3, Me.SSTabBranchQ, 0, 1, Nothing, 3)
        Me._SSTabMainQ_TabPage3.Controls.Add(Me.TableLayoutPanel3)
        SetStyles(Me.TableLayoutPanel17, {-100}, {60, 60, -100})
        Place(Me.TableLayoutPanel17, Me.FrameUSQ, 0, 0)
        Place(Me.TableLayoutPanel17, Me.FrameDSQ, 0, 1)
        Me._SSTabBranchQ_TabPage0.Controls.Add(Me.TableLayoutPanel17)
        SetStyles(Me.TableLayoutPanel15, {0, -100, 0}, {0})
        Place(Me.TableLayoutPanel15, Me.lnkUSBcfQ, 0, 0, "Boundary &Condition File (.bcf):")
        Place(Me.TableLayoutPanel15, Me.txtUSBcfQ, 1, 0)
        Place(Me.TableLayoutPanel15, Me.btnUSBcfQ, 2, 0)
        Me.FrameUSQ.Controls.Add(Me.TableLayoutPanel15)
        SetStyles(Me.TableLayoutPanel16, {0, -100, 0}, {0})
        Place(Me.TableLayoutPanel16, Me.lnkDsBcfQ, 0, 0, "Boundary Condition &File (.bcf):")
        Place(Me.TableLayoutPanel16, Me.txtDSBcfQ, 1, 0)
        Place(Me.TableLayoutPanel16, Me.btnDSBcfQ, 2, 0)
        Me.FrameDSQ.Controls.Add(Me.TableLayoutPanel16)
        SetStyles(Me.TableLayoutPanel6, {0, 250, -100}, {0, -100})
        Place(Me.TableLayoutPanel6, Me.Label4, 0, 0, "&Category:")
        Place(Me.TableLayoutPanel6, Me.cboCategoryGlobal, 1, 0)
        Place(Me.TableLayoutPanel6, Me.dgGlobalKinetics, 0, 1, Nothing, 3)
        Me._SSTabBranchQ_TabPage1.Controls.Add(Me.TableLayoutPanel6)
        SetStyles(Me.TableLayoutPanel7, {0, 250, -100}, {0, -100})
        Place(Me.TableLayoutPanel7, Me.Label5, 0, 0, "&Category:")
        Place(Me.TableLayoutPanel7, Me.cboCategoryBranch, 1, 0)
        Place(Me.TableLayoutPanel7, Me.dgBranchKinetics, 0, 1, Nothing, 3)
        Me._SSTabBranchQ_TabPage2.Controls.Add(Me.TableLayoutPanel7)
        SetStyles(Me.TableLayoutPanel5, {0, 250, 0, -100}, {0, 0, -100})
        Place(Me.TableLayoutPanel5, Me.Label3, 0, 0, "&Category:")
        Place(Me.TableLayoutPanel5, Me.cboCategoryXSect, 1, 0)
        Place(Me.TableLayoutPanel5, Me.btnGraphXSect, 2, 0, "&Graph...")
        Place(Me.TableLayoutPanel5, Me.lblBaseE, 3, 0, "All rates are base e.")
        Place(Me.TableLayoutPanel5, Me.chkXSectKinetics, 0, 1, "&Apply each edit to all cross sections in this branch", 4)
        Place(Me.TableLayoutPanel5, Me.dgXSectKinetics, 0, 2, Nothing, 4)
        Me._SSTabBranchQ_TabPage3.Controls.Add(Me.TableLayoutPanel5)
        SetStyles(Me.TableLayoutPanel8, {0, 0}, {0})
        Me.TableLayoutPanel8.Dock = DockStyle.Top : Me.TableLayoutPanel8.AutoSize = True
        Place(Me.TableLayoutPanel8, Me.lblInitialCond, 0, 0, "&Initial Conditions:")
        Place(Me.TableLayoutPanel8, Me.btnGraphInitial, 1, 0, "Graph...")
        Me.Panel2.Controls.Add(Me.dgInitialCond)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel8)
        SetStyles(Me.TableLayoutPanel9, {0, 0}, {0})
        Me.TableLayoutPanel9.Dock = DockStyle.Top : Me.TableLayoutPanel9.AutoSize = True
        Place(Me.TableLayoutPanel9, Me.lblLateralInflows, 0, 0, "&Lateral Inflows:")
        Place(Me.TableLayoutPanel9, Me.btnGraphInflows, 1, 0, "Graph...")
        Me.Panel3.Controls.Add(Me.dgLateralInflows)
        Me.Panel3.Controls.Add(Me.TableLayoutPanel9)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me._SSTabBranchQ_TabPage4.Controls.Add(Me.Panel1)
        SetStyles(Me.TableLayoutPanel19, {0, 0, -100}, {0, -100})
        Place(Me.TableLayoutPanel19, Me.lblBMPs, 0, 0, "Best &Management Practices:")
        Place(Me.TableLayoutPanel19, Me.Button1, 1, 0, "Graph...")
        Place(Me.TableLayoutPanel19, Me.Label6, 2, 0, "(eroded soils and manure runoff)")
        Place(Me.TableLayoutPanel19, Me.dgBMPs, 0, 1, Nothing, 3)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel19)

        'Print Options tab
        SetStyles(Me.TableLayoutPanel12, {0, 300, -100}, {0, -100, 0})
        Place(Me.TableLayoutPanel12, Me.Label1, 0, 0, "&Branch:")
        Place(Me.TableLayoutPanel12, Me.ComboBox1, 1, 0)
        Place(Me.TableLayoutPanel12, Me.lstPrint, 0, 1, Nothing, 3)
        Place(Me.TableLayoutPanel12, Me.TableLayoutPanel10, 0, 2, Nothing, 3)
        SetStyles(Me.TableLayoutPanel10, {0, 0, -100}, {0})
        Me.TableLayoutPanel10.AutoSize = True
        Place(Me.TableLayoutPanel10, Me.btnSelectAll, 0, 0, "&Select All")
        Place(Me.TableLayoutPanel10, Me.btnSelectNone, 1, 0, "Select &None")
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel12)

        'frmQual
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(760, 560)
        Me.MinimumSize = New Size(621, 504)
        Me.Font = New Font("Segoe UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point)
        Me.Controls.Add(Me.SSTabMainQ)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "frmQual"
        Me.StartPosition = FormStartPosition.Manual
        Me.Text = "Water Quality Input File"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
End Namespace
