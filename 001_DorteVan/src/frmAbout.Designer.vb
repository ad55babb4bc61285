Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents picIcon As System.Windows.Forms.PictureBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdSysInfo As System.Windows.Forms.Button
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents lblDisclaimer As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdSysInfo = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblDisclaimer = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblVersionWRDB = New System.Windows.Forms.Label()
        Me.lblVersionRiv1Q = New System.Windows.Forms.Label()
        Me.lblVersionRiv1H = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'picIcon
        '
        Me.picIcon.BackColor = System.Drawing.Color.Transparent
        Me.picIcon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.picIcon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picIcon.Image = My.Resources.Resources.DorteVan
        Me.picIcon.Location = New System.Drawing.Point(8, 37)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel1.SetRowSpan(Me.picIcon, 4)
        Me.picIcon.Size = New System.Drawing.Size(56, 50)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picIcon.TabIndex = 1
        Me.picIcon.TabStop = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(583, 402)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(107, 28)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdSysInfo
        '
        Me.cmdSysInfo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdSysInfo.BackColor = System.Drawing.Color.Transparent
        Me.cmdSysInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSysInfo.Location = New System.Drawing.Point(583, 436)
        Me.cmdSysInfo.Name = "cmdSysInfo"
        Me.cmdSysInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSysInfo.Size = New System.Drawing.Size(107, 28)
        Me.cmdSysInfo.TabIndex = 5
        Me.cmdSysInfo.Text = "&System Info..."
        Me.cmdSysInfo.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblTitle, 2)
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(70, 34)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(125, 31)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Application Title"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblVersion, 2)
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersion.Location = New System.Drawing.Point(70, 65)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Padding = New System.Windows.Forms.Padding(3)
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(97, 21)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "DorteVan Version"
        '
        'lblDisclaimer
        '
        Me.lblDisclaimer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDisclaimer.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblDisclaimer, 2)
        Me.lblDisclaimer.ForeColor = System.Drawing.Color.Black
        Me.lblDisclaimer.Location = New System.Drawing.Point(8, 399)
        Me.lblDisclaimer.Name = "lblDisclaimer"
        Me.lblDisclaimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel1.SetRowSpan(Me.lblDisclaimer, 2)
        Me.lblDisclaimer.Size = New System.Drawing.Size(569, 69)
        Me.lblDisclaimer.TabIndex = 3
        Me.lblDisclaimer.Text = "Warning: ..."
        Me.lblDisclaimer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label1.Location = New System.Drawing.Point(118, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Label1.Size = New System.Drawing.Size(462, 30)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "STATE WATER QUALITY AGENCY"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVersionWRDB
        '
        Me.lblVersionWRDB.AutoSize = True
        Me.lblVersionWRDB.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblVersionWRDB, 2)
        Me.lblVersionWRDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersionWRDB.Location = New System.Drawing.Point(70, 128)
        Me.lblVersionWRDB.Name = "lblVersionWRDB"
        Me.lblVersionWRDB.Padding = New System.Windows.Forms.Padding(3)
        Me.lblVersionWRDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersionWRDB.Size = New System.Drawing.Size(87, 21)
        Me.lblVersionWRDB.TabIndex = 1
        Me.lblVersionWRDB.Text = "WRDB Version"
        Me.lblVersionWRDB.Visible = False
        '
        'lblVersionRiv1Q
        '
        Me.lblVersionRiv1Q.AutoSize = True
        Me.lblVersionRiv1Q.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblVersionRiv1Q, 2)
        Me.lblVersionRiv1Q.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersionRiv1Q.Location = New System.Drawing.Point(70, 107)
        Me.lblVersionRiv1Q.Name = "lblVersionRiv1Q"
        Me.lblVersionRiv1Q.Padding = New System.Windows.Forms.Padding(3)
        Me.lblVersionRiv1Q.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersionRiv1Q.Size = New System.Drawing.Size(85, 21)
        Me.lblVersionRiv1Q.TabIndex = 1
        Me.lblVersionRiv1Q.Text = "Riv1Q Version"
        '
        'lblVersionRiv1H
        '
        Me.lblVersionRiv1H.AutoSize = True
        Me.lblVersionRiv1H.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblVersionRiv1H, 2)
        Me.lblVersionRiv1H.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersionRiv1H.Location = New System.Drawing.Point(70, 86)
        Me.lblVersionRiv1H.Name = "lblVersionRiv1H"
        Me.lblVersionRiv1H.Padding = New System.Windows.Forms.Padding(3)
        Me.lblVersionRiv1H.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersionRiv1H.Size = New System.Drawing.Size(85, 21)
        Me.lblVersionRiv1H.TabIndex = 1
        Me.lblVersionRiv1H.Text = "Riv1H Version"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblDisclaimer, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.picIcon, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdOK, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdSysInfo, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitle, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVersion, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVersionRiv1H, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVersionWRDB, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVersionRiv1Q, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDescription, 1, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(698, 472)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Info
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtDescription, 2)
        Me.txtDescription.Location = New System.Drawing.Point(70, 152)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(620, 244)
        Me.txtDescription.TabIndex = 7
        '
        'frmAbout
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(698, 472)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(443, 353)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About MyApp"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As Windows.Forms.Label
    Public WithEvents lblVersionWRDB As System.Windows.Forms.Label
    Public WithEvents lblVersionRiv1Q As System.Windows.Forms.Label
    Public WithEvents lblVersionRiv1H As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtDescription As Windows.Forms.TextBox
End Class
End Namespace
