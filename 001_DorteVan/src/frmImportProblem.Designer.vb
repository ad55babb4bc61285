Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportProblem
#Region "Windows Form Designer generated code "
	Inherits System.Windows.Forms.Form
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnCancel As System.Windows.Forms.Button
	Public WithEvents btnOK As System.Windows.Forms.Button
	Public WithEvents txtNewValue As System.Windows.Forms.TextBox
	Public WithEvents _optAction_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optAction_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optAction_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optAction_0 As System.Windows.Forms.RadioButton
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents lblDescription As System.Windows.Forms.Label
	'UPGRADE_NOTE: frmImportProblem was upgraded to CodeBase. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A4F438A7-1F8A-43C9-BBDC-556F94C00C89"'
	Public Sub New()
		MyBase.New()
        ''This call is required by the Windows Form Designer.
        InitializeComponent()
        frmImportProblem_Load(Me, EventArgs.Empty)
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOKAll = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtNewValue = New System.Windows.Forms.TextBox
        Me._optAction_3 = New System.Windows.Forms.RadioButton
        Me._optAction_2 = New System.Windows.Forms.RadioButton
        Me._optAction_1 = New System.Windows.Forms.RadioButton
        Me._optAction_0 = New System.Windows.Forms.RadioButton
        Me.lblDescription = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOKAll
        '
        Me.btnOKAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOKAll.BackColor = System.Drawing.Color.Transparent
        Me.btnOKAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOKAll.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.btnOKAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnOKAll, "Apply this action to all identical problems encountered for all import operations" & _
                ".")
        Me.btnOKAll.Location = New System.Drawing.Point(9, 267)
        Me.btnOKAll.Name = "btnOKAll"
        Me.btnOKAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnOKAll, True)
        Me.btnOKAll.Size = New System.Drawing.Size(105, 27)
        Me.btnOKAll.TabIndex = 2
        Me.btnOKAll.Text = "&OK for All"
        Me.ToolTip1.SetToolTip(Me.btnOKAll, "Use the above option for all remaining problems encountered without pausing.")
        Me.btnOKAll.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(210, 267)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(121, 267)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(80, 27)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.txtNewValue)
        Me.Frame1.Controls.Add(Me._optAction_3)
        Me.Frame1.Controls.Add(Me._optAction_2)
        Me.Frame1.Controls.Add(Me._optAction_1)
        Me.Frame1.Controls.Add(Me._optAction_0)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(9, 116)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(281, 138)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Action"
        '
        'txtNewValue
        '
        Me.txtNewValue.AcceptsReturn = True
        Me.txtNewValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtNewValue, "All values encountering this problem will be assigned this specific value.")
        Me.txtNewValue.Location = New System.Drawing.Point(154, 103)
        Me.txtNewValue.MaxLength = 0
        Me.txtNewValue.Name = "txtNewValue"
        Me.txtNewValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtNewValue, True)
        Me.txtNewValue.Size = New System.Drawing.Size(103, 20)
        Me.txtNewValue.TabIndex = 4
        Me.txtNewValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_optAction_3
        '
        Me._optAction_3.AutoSize = True
        Me._optAction_3.BackColor = System.Drawing.Color.Transparent
        Me._optAction_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAction_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me._optAction_3, "All values encountering this problem will be assigned this specific value.")
        Me._optAction_3.Location = New System.Drawing.Point(19, 103)
        Me._optAction_3.Name = "_optAction_3"
        Me._optAction_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me._optAction_3, True)
        Me._optAction_3.Size = New System.Drawing.Size(96, 18)
        Me._optAction_3.TabIndex = 3
        Me._optAction_3.TabStop = True
        Me._optAction_3.Text = "Use this &value:"
        Me._optAction_3.UseVisualStyleBackColor = False
        '
        '_optAction_2
        '
        Me._optAction_2.AutoSize = True
        Me._optAction_2.BackColor = System.Drawing.Color.Transparent
        Me._optAction_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAction_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me._optAction_2, "All values encountering this problem will be assigned a value equal to the first v" & _
                "alue found in the series.")
        Me._optAction_2.Location = New System.Drawing.Point(19, 77)
        Me._optAction_2.Name = "_optAction_2"
        Me._optAction_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me._optAction_2, True)
        Me._optAction_2.Size = New System.Drawing.Size(212, 18)
        Me._optAction_2.TabIndex = 2
        Me._optAction_2.TabStop = True
        Me._optAction_2.Text = "Use &constant equal to first value found"
        Me._optAction_2.UseVisualStyleBackColor = False
        '
        '_optAction_1
        '
        Me._optAction_1.AutoSize = True
        Me._optAction_1.BackColor = System.Drawing.Color.Transparent
        Me._optAction_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAction_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me._optAction_1, "All values encountering this problem will be assigned a value of zero.")
        Me._optAction_1.Location = New System.Drawing.Point(19, 51)
        Me._optAction_1.Name = "_optAction_1"
        Me._optAction_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me._optAction_1, True)
        Me._optAction_1.Size = New System.Drawing.Size(157, 18)
        Me._optAction_1.TabIndex = 1
        Me._optAction_1.TabStop = True
        Me._optAction_1.Text = "Set affected values to &zero"
        Me._optAction_1.UseVisualStyleBackColor = False
        '
        '_optAction_0
        '
        Me._optAction_0.AutoSize = True
        Me._optAction_0.BackColor = System.Drawing.Color.Transparent
        Me._optAction_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAction_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me._optAction_0, "The import operation will immediately terminate and all imported data will be aban" & _
                "doned.")
        Me._optAction_0.Location = New System.Drawing.Point(19, 26)
        Me._optAction_0.Name = "_optAction_0"
        Me._optAction_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me._optAction_0, True)
        Me._optAction_0.Size = New System.Drawing.Size(100, 18)
        Me._optAction_0.TabIndex = 0
        Me._optAction_0.TabStop = True
        Me._optAction_0.Text = "&Abort operation"
        Me._optAction_0.UseVisualStyleBackColor = False
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription.Location = New System.Drawing.Point(9, 13)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(281, 95)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "There are no PCODE data points before DATE in TABLE, making it impossible to perf" & _
            "orm linear interpolation. What would you like to do?"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmImportProblem
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(304, 306)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOKAll)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.lblDescription)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(568, 198)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportProblem"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Problem"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnOKAll As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region 
End Class
End Namespace
