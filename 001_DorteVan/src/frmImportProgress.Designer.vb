Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportProgress
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Public WithEvents ProgressBar3 As System.Windows.Forms.ProgressBar
    Public WithEvents lblOverall As System.Windows.Forms.Label
    Public WithEvents lblXSect As System.Windows.Forms.Label
    Public WithEvents lblStationID As System.Windows.Forms.Label
    Public WithEvents lblConst As System.Windows.Forms.Label
    Public WithEvents lblPCode As System.Windows.Forms.Label
    Public WithEvents lblActivity As System.Windows.Forms.Label
    Public WithEvents lblTable As System.Windows.Forms.Label
    Public WithEvents _Label_7 As System.Windows.Forms.Label
    Public WithEvents _Label_6 As System.Windows.Forms.Label
    Public WithEvents _Label_5 As System.Windows.Forms.Label
    Public WithEvents _Label_4 As System.Windows.Forms.Label
    Public WithEvents _Label_3 As System.Windows.Forms.Label
    Public WithEvents _Label_2 As System.Windows.Forms.Label
    Public WithEvents _Label_1 As System.Windows.Forms.Label
    Public WithEvents _Label_0 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.ProgressBar3 = New System.Windows.Forms.ProgressBar
        Me.lblOverall = New System.Windows.Forms.Label
        Me.lblXSect = New System.Windows.Forms.Label
        Me.lblStationID = New System.Windows.Forms.Label
        Me.lblConst = New System.Windows.Forms.Label
        Me.lblPCode = New System.Windows.Forms.Label
        Me.lblActivity = New System.Windows.Forms.Label
        Me.lblTable = New System.Windows.Forms.Label
        Me._Label_7 = New System.Windows.Forms.Label
        Me._Label_6 = New System.Windows.Forms.Label
        Me._Label_5 = New System.Windows.Forms.Label
        Me._Label_4 = New System.Windows.Forms.Label
        Me._Label_3 = New System.Windows.Forms.Label
        Me._Label_2 = New System.Windows.Forms.Label
        Me._Label_1 = New System.Windows.Forms.Label
        Me._Label_0 = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(322, 366)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(85, 26)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(23, 231)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(384, 22)
        Me.ProgressBar1.TabIndex = 13
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(23, 283)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(384, 22)
        Me.ProgressBar2.TabIndex = 15
        '
        'ProgressBar3
        '
        Me.ProgressBar3.Location = New System.Drawing.Point(23, 334)
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Size = New System.Drawing.Size(384, 22)
        Me.ProgressBar3.TabIndex = 17
        '
        'lblOverall
        '
        Me.lblOverall.AutoSize = True
        Me.lblOverall.BackColor = System.Drawing.Color.Transparent
        Me.lblOverall.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOverall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOverall.Location = New System.Drawing.Point(23, 313)
        Me.lblOverall.Name = "lblOverall"
        Me.lblOverall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOverall.Size = New System.Drawing.Size(95, 15)
        Me.lblOverall.TabIndex = 16
        Me.lblOverall.Text = "Overall Progress:"
        '
        'lblXSect
        '
        Me.lblXSect.AutoSize = True
        Me.lblXSect.BackColor = System.Drawing.Color.Transparent
        Me.lblXSect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXSect.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXSect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblXSect.Location = New System.Drawing.Point(163, 47)
        Me.lblXSect.Name = "lblXSect"
        Me.lblXSect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXSect.Size = New System.Drawing.Size(43, 15)
        Me.lblXSect.TabIndex = 3
        Me.lblXSect.Text = "Label1"
        '
        'lblStationID
        '
        Me.lblStationID.AutoSize = True
        Me.lblStationID.BackColor = System.Drawing.Color.Transparent
        Me.lblStationID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStationID.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStationID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStationID.Location = New System.Drawing.Point(163, 77)
        Me.lblStationID.Name = "lblStationID"
        Me.lblStationID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStationID.Size = New System.Drawing.Size(43, 15)
        Me.lblStationID.TabIndex = 5
        Me.lblStationID.Text = "Label1"
        '
        'lblConst
        '
        Me.lblConst.AutoSize = True
        Me.lblConst.BackColor = System.Drawing.Color.Transparent
        Me.lblConst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConst.Location = New System.Drawing.Point(163, 107)
        Me.lblConst.Name = "lblConst"
        Me.lblConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConst.Size = New System.Drawing.Size(43, 15)
        Me.lblConst.TabIndex = 7
        Me.lblConst.Text = "Label1"
        '
        'lblPCode
        '
        Me.lblPCode.AutoSize = True
        Me.lblPCode.BackColor = System.Drawing.Color.Transparent
        Me.lblPCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPCode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPCode.Location = New System.Drawing.Point(163, 137)
        Me.lblPCode.Name = "lblPCode"
        Me.lblPCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPCode.Size = New System.Drawing.Size(43, 15)
        Me.lblPCode.TabIndex = 9
        Me.lblPCode.Text = "Label1"
        '
        'lblActivity
        '
        Me.lblActivity.AutoSize = True
        Me.lblActivity.BackColor = System.Drawing.Color.Transparent
        Me.lblActivity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblActivity.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActivity.Location = New System.Drawing.Point(163, 167)
        Me.lblActivity.Name = "lblActivity"
        Me.lblActivity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblActivity.Size = New System.Drawing.Size(43, 15)
        Me.lblActivity.TabIndex = 11
        Me.lblActivity.Text = "Label1"
        '
        'lblTable
        '
        Me.lblTable.AutoSize = True
        Me.lblTable.BackColor = System.Drawing.Color.Transparent
        Me.lblTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTable.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTable.Location = New System.Drawing.Point(163, 17)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTable.Size = New System.Drawing.Size(43, 15)
        Me.lblTable.TabIndex = 1
        Me.lblTable.Text = "Label1"
        '
        '_Label_7
        '
        Me._Label_7.AutoSize = True
        Me._Label_7.BackColor = System.Drawing.Color.Transparent
        Me._Label_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_7.Location = New System.Drawing.Point(23, 77)
        Me._Label_7.Name = "_Label_7"
        Me._Label_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_7.Size = New System.Drawing.Size(61, 15)
        Me._Label_7.TabIndex = 4
        Me._Label_7.Text = "Station ID:"
        '
        '_Label_6
        '
        Me._Label_6.AutoSize = True
        Me._Label_6.BackColor = System.Drawing.Color.Transparent
        Me._Label_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_6.Location = New System.Drawing.Point(23, 261)
        Me._Label_6.Name = "_Label_6"
        Me._Label_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_6.Size = New System.Drawing.Size(169, 15)
        Me._Label_6.TabIndex = 14
        Me._Label_6.Text = "Progress for this Cross Section:"
        '
        '_Label_5
        '
        Me._Label_5.AutoSize = True
        Me._Label_5.BackColor = System.Drawing.Color.Transparent
        Me._Label_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_5.Location = New System.Drawing.Point(23, 210)
        Me._Label_5.Name = "_Label_5"
        Me._Label_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_5.Size = New System.Drawing.Size(160, 15)
        Me._Label_5.TabIndex = 12
        Me._Label_5.Text = "Progress for this Constituent:"
        '
        '_Label_4
        '
        Me._Label_4.AutoSize = True
        Me._Label_4.BackColor = System.Drawing.Color.Transparent
        Me._Label_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_4.Location = New System.Drawing.Point(23, 137)
        Me._Label_4.Name = "_Label_4"
        Me._Label_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_4.Size = New System.Drawing.Size(95, 15)
        Me._Label_4.TabIndex = 8
        Me._Label_4.Text = "Parameter Code:"
        '
        '_Label_3
        '
        Me._Label_3.AutoSize = True
        Me._Label_3.BackColor = System.Drawing.Color.Transparent
        Me._Label_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_3.Location = New System.Drawing.Point(23, 167)
        Me._Label_3.Name = "_Label_3"
        Me._Label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_3.Size = New System.Drawing.Size(93, 15)
        Me._Label_3.TabIndex = 10
        Me._Label_3.Text = "Current Activity:"
        '
        '_Label_2
        '
        Me._Label_2.AutoSize = True
        Me._Label_2.BackColor = System.Drawing.Color.Transparent
        Me._Label_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_2.Location = New System.Drawing.Point(23, 107)
        Me._Label_2.Name = "_Label_2"
        Me._Label_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_2.Size = New System.Drawing.Size(72, 15)
        Me._Label_2.TabIndex = 6
        Me._Label_2.Text = "Constituent:"
        '
        '_Label_1
        '
        Me._Label_1.AutoSize = True
        Me._Label_1.BackColor = System.Drawing.Color.Transparent
        Me._Label_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_1.Location = New System.Drawing.Point(23, 47)
        Me._Label_1.Name = "_Label_1"
        Me._Label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_1.Size = New System.Drawing.Size(81, 15)
        Me._Label_1.TabIndex = 2
        Me._Label_1.Text = "Cross Section:"
        '
        '_Label_0
        '
        Me._Label_0.AutoSize = True
        Me._Label_0.BackColor = System.Drawing.Color.Transparent
        Me._Label_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label_0.Location = New System.Drawing.Point(23, 17)
        Me._Label_0.Name = "_Label_0"
        Me._Label_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_0.Size = New System.Drawing.Size(74, 15)
        Me._Label_0.TabIndex = 0
        Me._Label_0.Text = "Table Name:"
        '
        'frmImportProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(425, 402)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.ProgressBar3)
        Me.Controls.Add(Me.lblOverall)
        Me.Controls.Add(Me.lblXSect)
        Me.Controls.Add(Me.lblStationID)
        Me.Controls.Add(Me.lblConst)
        Me.Controls.Add(Me.lblPCode)
        Me.Controls.Add(Me.lblActivity)
        Me.Controls.Add(Me.lblTable)
        Me.Controls.Add(Me._Label_7)
        Me.Controls.Add(Me._Label_6)
        Me.Controls.Add(Me._Label_5)
        Me.Controls.Add(Me._Label_4)
        Me.Controls.Add(Me._Label_3)
        Me.Controls.Add(Me._Label_2)
        Me.Controls.Add(Me._Label_1)
        Me.Controls.Add(Me._Label_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.HelpProvider1.SetHelpString(Me, "This form displays the progress for the overall import operation.")
        Me.Location = New System.Drawing.Point(404, 314)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportProgress"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Progress"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
End Namespace
