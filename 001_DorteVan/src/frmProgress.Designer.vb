Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgress
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cboColumns As System.Windows.Forms.ComboBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblProgress As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents btnCancel As System.Windows.Forms.Button
	Public WithEvents lstMessages As System.Windows.Forms.ListBox
	Public WithEvents lblTimeRemaining As System.Windows.Forms.Label
	Public WithEvents lblMessages As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgress))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkRiverMile = New System.Windows.Forms.CheckBox()
        Me.cboColumns = New System.Windows.Forms.ComboBox()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lstMessages = New System.Windows.Forms.ListBox()
        Me.lblTimeRemaining = New System.Windows.Forms.Label()
        Me.lblMessages = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgData = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.zgData = New ZedGraph.ZedGraphControl()
        Me.chkShowResults = New System.Windows.Forms.CheckBox()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TrackBar1
        '
        Me.TrackBar1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TrackBar1.AutoSize = False
        Me.HelpProvider1.SetHelpString(Me.TrackBar1, resources.GetString("TrackBar1.HelpString"))
        Me.TrackBar1.Location = New System.Drawing.Point(231, 385)
        Me.TrackBar1.Maximum = 20
        Me.TrackBar1.Name = "TrackBar1"
        Me.HelpProvider1.SetShowHelp(Me.TrackBar1, True)
        Me.TrackBar1.Size = New System.Drawing.Size(134, 20)
        Me.TrackBar1.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.TrackBar1, "Set amount of time between updates of grid and graph")
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.AutoSize = True
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.FlatAppearance.BorderSize = 0
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.ImageIndex = 0
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(556, 0)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(30, 26)
        Me.btnHelp.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnHelp, "Show form help")
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "QuickInfo.bmp")
        '
        'chkRiverMile
        '
        Me.chkRiverMile.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkRiverMile, "If checked, will plot graph above versus river mile with separate colored lines f" &
        "or each branch; otherwise will plot one line of constituent value versus cross s" &
        "ection (node) number.")
        Me.chkRiverMile.Location = New System.Drawing.Point(3, 131)
        Me.chkRiverMile.Name = "chkRiverMile"
        Me.HelpProvider1.SetShowHelp(Me.chkRiverMile, True)
        Me.chkRiverMile.Size = New System.Drawing.Size(135, 19)
        Me.chkRiverMile.TabIndex = 2
        Me.chkRiverMile.Text = "&Plot versus river mile"
        Me.chkRiverMile.UseVisualStyleBackColor = True
        '
        'cboColumns
        '
        Me.cboColumns.BackColor = System.Drawing.SystemColors.Window
        Me.cboColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboColumns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumns.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboColumns, "Select which constituent or variable you want to graph below.")
        Me.cboColumns.Location = New System.Drawing.Point(3, 3)
        Me.cboColumns.Name = "cboColumns"
        Me.cboColumns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboColumns, True)
        Me.cboColumns.Size = New System.Drawing.Size(559, 23)
        Me.cboColumns.TabIndex = 0
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.ProgressBar, 3)
        Me.HelpProvider1.SetHelpString(Me.ProgressBar, "This is the computation progress.")
        Me.ProgressBar.Location = New System.Drawing.Point(231, 205)
        Me.ProgressBar.Name = "ProgressBar"
        Me.HelpProvider1.SetShowHelp(Me.ProgressBar, True)
        Me.ProgressBar.Size = New System.Drawing.Size(351, 26)
        Me.ProgressBar.TabIndex = 2
        '
        'Frame1
        '
        Me.Frame1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.lblProgress)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(3, 196)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(222, 44)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Progress"
        '
        'lblProgress
        '
        Me.lblProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProgress.Location = New System.Drawing.Point(9, 17)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgress.Size = New System.Drawing.Size(206, 18)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Text = "Initializing..."
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(490, 382)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(92, 26)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lstMessages
        '
        Me.lstMessages.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstMessages, 4)
        Me.lstMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMessages.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.lstMessages, "All information, warning and error messages generated by the Riv1 computational li" &
        "braries will be displayed here.")
        Me.lstMessages.HorizontalScrollbar = True
        Me.lstMessages.ItemHeight = 15
        Me.lstMessages.Location = New System.Drawing.Point(3, 267)
        Me.lstMessages.Name = "lstMessages"
        Me.lstMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.lstMessages, True)
        Me.lstMessages.Size = New System.Drawing.Size(579, 109)
        Me.lstMessages.TabIndex = 5
        '
        'lblTimeRemaining
        '
        Me.lblTimeRemaining.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTimeRemaining.AutoSize = True
        Me.lblTimeRemaining.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblTimeRemaining, 3)
        Me.lblTimeRemaining.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeRemaining.Location = New System.Drawing.Point(231, 243)
        Me.lblTimeRemaining.Name = "lblTimeRemaining"
        Me.lblTimeRemaining.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblTimeRemaining.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeRemaining.Size = New System.Drawing.Size(70, 21)
        Me.lblTimeRemaining.TabIndex = 4
        Me.lblTimeRemaining.Text = "Initializing..."
        '
        'lblMessages
        '
        Me.lblMessages.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMessages.AutoSize = True
        Me.lblMessages.BackColor = System.Drawing.Color.Transparent
        Me.lblMessages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessages.Location = New System.Drawing.Point(3, 243)
        Me.lblMessages.Name = "lblMessages"
        Me.lblMessages.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMessages.Size = New System.Drawing.Size(61, 21)
        Me.lblMessages.TabIndex = 3
        Me.lblMessages.Text = "Messages:"
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 4)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(579, 187)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgData)
        Me.HelpProvider1.SetHelpString(Me.TabPage1, "This grid displays the most recently computed constituent values at all cross sect" &
        "ions.")
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProvider1.SetShowHelp(Me.TabPage1, True)
        Me.TabPage1.Size = New System.Drawing.Size(571, 159)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tabular"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgData
        '
        Me.dgData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgData, "This grid displays the most recently computed constituent values at all cross sect" &
        "ions.")
        Me.dgData.Location = New System.Drawing.Point(3, 3)
        Me.dgData.Name = "dgData"
        Me.HelpProvider1.SetShowHelp(Me.dgData, True)
        Me.dgData.Size = New System.Drawing.Size(565, 153)
        Me.dgData.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.HelpProvider1.SetHelpString(Me.TabPage2, "Displays a line graph of constituent value versus node number or river mile for t" &
        "he most recent computation step.")
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProvider1.SetShowHelp(Me.TabPage2, True)
        Me.TabPage2.Size = New System.Drawing.Size(571, 159)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Graphical"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkRiverMile, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.zgData, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboColumns, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(565, 153)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'zgData
        '
        Me.zgData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.zgData, "Displays a line graph of constituent value versus node number or river mile for t" &
        "he most recent computation step.")
        Me.zgData.Location = New System.Drawing.Point(4, 32)
        Me.zgData.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.zgData.Name = "zgData"
        Me.zgData.ScrollGrace = 0R
        Me.zgData.ScrollMaxX = 0R
        Me.zgData.ScrollMaxY = 0R
        Me.zgData.ScrollMaxY2 = 0R
        Me.zgData.ScrollMinX = 0R
        Me.zgData.ScrollMinY = 0R
        Me.zgData.ScrollMinY2 = 0R
        Me.HelpProvider1.SetShowHelp(Me.zgData, True)
        Me.zgData.Size = New System.Drawing.Size(557, 93)
        Me.zgData.TabIndex = 1
        '
        'chkShowResults
        '
        Me.chkShowResults.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkShowResults.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkShowResults, resources.GetString("chkShowResults.HelpString"))
        Me.chkShowResults.Location = New System.Drawing.Point(3, 385)
        Me.chkShowResults.Name = "chkShowResults"
        Me.HelpProvider1.SetShowHelp(Me.chkShowResults, True)
        Me.chkShowResults.Size = New System.Drawing.Size(165, 19)
        Me.chkShowResults.TabIndex = 6
        Me.chkShowResults.Text = "&Show Intermediate Results"
        Me.chkShowResults.UseVisualStyleBackColor = True
        '
        'btnPause
        '
        Me.btnPause.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPause.BackColor = System.Drawing.SystemColors.Control
        Me.btnPause.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnPause, "Pause the current calculation indefinately.")
        Me.btnPause.Location = New System.Drawing.Point(392, 382)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnPause, True)
        Me.btnPause.Size = New System.Drawing.Size(92, 26)
        Me.btnPause.TabIndex = 8
        Me.btnPause.Text = "&Pause"
        Me.btnPause.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Frame1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ProgressBar, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TrackBar1, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPause, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMessages, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkShowResults, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTimeRemaining, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstMessages, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(585, 411)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'frmProgress
        '
        Me.AcceptButton = Me.btnPause
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(591, 417)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(548, 152)
        Me.MinimumSize = New System.Drawing.Size(549, 414)
        Me.Name = "frmProgress"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Riv1 Progress"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents dgData As DataGridView
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents zgData As ZedGraph.ZedGraphControl
    Friend WithEvents chkShowResults As CheckBox
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Public WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents chkRiverMile As CheckBox
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents btnHelp As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
#End Region
End Class
End Namespace
