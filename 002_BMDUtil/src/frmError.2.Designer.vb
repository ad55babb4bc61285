<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmError
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmError))
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtErrorMsg = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lnkDetail = New System.Windows.Forms.LinkLabel()
        Me.lnkCopy = New System.Windows.Forms.LinkLabel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lnkLogFile = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkWordWrap = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHeading
        '
        Me.lblHeading.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblHeading, 3)
        Me.lblHeading.Location = New System.Drawing.Point(6, 6)
        Me.lblHeading.Margin = New System.Windows.Forms.Padding(6)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(52, 20)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Sorry..."
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Location = New System.Drawing.Point(6, 70)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Error Message:"
        '
        'txtErrorMsg
        '
        Me.txtErrorMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtErrorMsg.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtErrorMsg, 3)
        Me.txtErrorMsg.Location = New System.Drawing.Point(3, 99)
        Me.txtErrorMsg.Multiline = True
        Me.txtErrorMsg.Name = "txtErrorMsg"
        Me.txtErrorMsg.ReadOnly = True
        Me.txtErrorMsg.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtErrorMsg.Size = New System.Drawing.Size(693, 247)
        Me.txtErrorMsg.TabIndex = 3
        Me.txtErrorMsg.TabStop = False
        Me.txtErrorMsg.WordWrap = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(626, 409)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(2)
        Me.btnClose.Size = New System.Drawing.Size(67, 34)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = " Close "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lnkDetail
        '
        Me.lnkDetail.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkDetail.AutoEllipsis = True
        Me.lnkDetail.AutoSize = True
        Me.lnkDetail.Location = New System.Drawing.Point(246, 379)
        Me.lnkDetail.Name = "lnkDetail"
        Me.lnkDetail.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.lnkDetail.Size = New System.Drawing.Size(204, 24)
        Me.lnkDetail.TabIndex = 5
        Me.lnkDetail.TabStop = True
        Me.lnkDetail.Text = "Show Detailed Error Message"
        '
        'lnkCopy
        '
        Me.lnkCopy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkCopy.AutoEllipsis = True
        Me.lnkCopy.AutoSize = True
        Me.lnkCopy.Location = New System.Drawing.Point(32, 379)
        Me.lnkCopy.Name = "lnkCopy"
        Me.lnkCopy.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.lnkCopy.Size = New System.Drawing.Size(167, 24)
        Me.lnkCopy.TabIndex = 4
        Me.lnkCopy.TabStop = True
        Me.lnkCopy.Text = "Copy Error to Clipboard"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblVersion, 3)
        Me.lblVersion.Location = New System.Drawing.Point(6, 38)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(6)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(66, 20)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Version..."
        '
        'lnkLogFile
        '
        Me.lnkLogFile.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkLogFile.AutoEllipsis = True
        Me.lnkLogFile.AutoSize = True
        Me.lnkLogFile.Location = New System.Drawing.Point(486, 379)
        Me.lnkLogFile.Name = "lnkLogFile"
        Me.lnkLogFile.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.lnkLogFile.Size = New System.Drawing.Size(192, 24)
        Me.lnkLogFile.TabIndex = 6
        Me.lnkLogFile.TabStop = True
        Me.lnkLogFile.Text = "Display Cumulative Log File"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333332!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333336!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333336!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHeading, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVersion, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtErrorMsg, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkCopy, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkDetail, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkLogFile, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkWordWrap, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(699, 449)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'chkWordWrap
        '
        Me.chkWordWrap.AutoSize = True
        Me.chkWordWrap.Location = New System.Drawing.Point(3, 352)
        Me.chkWordWrap.Name = "chkWordWrap"
        Me.chkWordWrap.Size = New System.Drawing.Size(98, 24)
        Me.chkWordWrap.TabIndex = 8
        Me.chkWordWrap.Text = "&Wrap Text"
        Me.chkWordWrap.UseVisualStyleBackColor = True
        '
        'frmError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(715, 465)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(733, 512)
        Me.Name = "frmError"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WRDB Error"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHeading As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtErrorMsg As TextBox
    Friend WithEvents btnClose As Button
    Friend WithEvents lnkDetail As LinkLabel
    Friend WithEvents lnkCopy As LinkLabel
    Friend WithEvents lblVersion As Label
    Friend WithEvents lnkLogFile As LinkLabel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents chkWordWrap As CheckBox
End Class
