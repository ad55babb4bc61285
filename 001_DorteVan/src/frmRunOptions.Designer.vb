Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRunOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Static done As Boolean
        If Disposing Then
            If done = False Then
                done = True
            End If
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnRun As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRunOptions))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.pgRiv1H = New System.Windows.Forms.PropertyGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.pgRiv1Q = New System.Windows.Forms.PropertyGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.pgPrint = New System.Windows.Forms.PropertyGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lstVariables = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSelectAllVar = New System.Windows.Forms.Button()
        Me.btnSelectNoneVar = New System.Windows.Forms.Button()
        Me.lblVarChecked = New System.Windows.Forms.Label()
        Me.cboBMDType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lstPartition = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPartChecked = New System.Windows.Forms.Label()
        Me.btnSelectAllPart = New System.Windows.Forms.Button()
        Me.btnSelectNonePart = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblOptions = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnCancel, "Cancel edits and close form")
        Me.btnCancel.Location = New System.Drawing.Point(382, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, True)
        Me.btnCancel.Size = New System.Drawing.Size(99, 27)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRun.BackColor = System.Drawing.SystemColors.Control
        Me.btnRun.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnRun, resources.GetString("btnRun.HelpString"))
        Me.btnRun.Location = New System.Drawing.Point(172, 5)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnRun, True)
        Me.btnRun.Size = New System.Drawing.Size(99, 27)
        Me.btnRun.TabIndex = 1
        Me.btnRun.Text = "&Run Riv1"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.TabControl1, "These tabs will be visible depending on the type of DorteVan run being made (H, Q, " &
        "or both).")
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.TabControl1, True)
        Me.TabControl1.Size = New System.Drawing.Size(484, 278)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pgRiv1H)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(476, 250)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Riv1H"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'pgRiv1H
        '
        Me.pgRiv1H.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.pgRiv1H, "This property grid contains run options that apply to only Riv1H runs. Note that " &
        "help text for each item is displayed in the panel below the grid.")
        Me.pgRiv1H.Location = New System.Drawing.Point(3, 3)
        Me.pgRiv1H.Name = "pgRiv1H"
        Me.HelpProvider1.SetShowHelp(Me.pgRiv1H, True)
        Me.pgRiv1H.Size = New System.Drawing.Size(470, 244)
        Me.pgRiv1H.TabIndex = 0
        Me.pgRiv1H.ToolbarVisible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pgRiv1Q)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(476, 250)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Riv1Q"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'pgRiv1Q
        '
        Me.pgRiv1Q.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.pgRiv1Q, "This property grid contains run options that apply to only Riv1Q runs. Note that " &
        "help text for each item is displayed in the panel below the grid.")
        Me.pgRiv1Q.Location = New System.Drawing.Point(3, 3)
        Me.pgRiv1Q.Name = "pgRiv1Q"
        Me.HelpProvider1.SetShowHelp(Me.pgRiv1Q, True)
        Me.pgRiv1Q.Size = New System.Drawing.Size(470, 244)
        Me.pgRiv1Q.TabIndex = 0
        Me.pgRiv1Q.ToolbarVisible = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.pgPrint)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(476, 250)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Print Options"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'pgPrint
        '
        Me.pgPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.pgPrint, "This property grid contains printing options that apply to both Riv1H and Riv1Q r" &
        "uns. Note that help text for each item is displayed in the panel below the grid." &
        "")
        Me.pgPrint.Location = New System.Drawing.Point(3, 3)
        Me.pgPrint.Name = "pgPrint"
        Me.HelpProvider1.SetShowHelp(Me.pgPrint, True)
        Me.pgPrint.Size = New System.Drawing.Size(470, 244)
        Me.pgPrint.TabIndex = 0
        Me.pgPrint.ToolbarVisible = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lstVariables)
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel10)
        Me.TabPage4.Controls.Add(Me.cboBMDType)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(476, 250)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Variables"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lstVariables
        '
        Me.lstVariables.CheckOnClick = True
        Me.lstVariables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstVariables.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstVariables, resources.GetString("lstVariables.HelpString"))
        Me.lstVariables.IntegralHeight = False
        Me.lstVariables.Location = New System.Drawing.Point(3, 62)
        Me.lstVariables.Name = "lstVariables"
        Me.HelpProvider1.SetShowHelp(Me.lstVariables, True)
        Me.lstVariables.Size = New System.Drawing.Size(372, 185)
        Me.lstVariables.TabIndex = 2
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 1
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.btnSelectAllVar, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.btnSelectNoneVar, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.lblVarChecked, 0, 2)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(375, 62)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 3
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(98, 185)
        Me.TableLayoutPanel10.TabIndex = 3
        '
        'btnSelectAllVar
        '
        Me.btnSelectAllVar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnSelectAllVar, "This checks all variables in the list to the left.")
        Me.btnSelectAllVar.Location = New System.Drawing.Point(5, 3)
        Me.btnSelectAllVar.Name = "btnSelectAllVar"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAllVar, True)
        Me.btnSelectAllVar.Size = New System.Drawing.Size(87, 25)
        Me.btnSelectAllVar.TabIndex = 0
        Me.btnSelectAllVar.Text = "Select &All"
        Me.btnSelectAllVar.UseVisualStyleBackColor = True
        '
        'btnSelectNoneVar
        '
        Me.btnSelectNoneVar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnSelectNoneVar, "This unchecks all variables in the list to the left.")
        Me.btnSelectNoneVar.Location = New System.Drawing.Point(5, 34)
        Me.btnSelectNoneVar.Name = "btnSelectNoneVar"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectNoneVar, True)
        Me.btnSelectNoneVar.Size = New System.Drawing.Size(87, 25)
        Me.btnSelectNoneVar.TabIndex = 1
        Me.btnSelectNoneVar.Text = "Select &None"
        Me.btnSelectNoneVar.UseVisualStyleBackColor = True
        '
        'lblVarChecked
        '
        Me.lblVarChecked.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblVarChecked.AutoSize = True
        Me.lblVarChecked.Location = New System.Drawing.Point(18, 62)
        Me.lblVarChecked.Name = "lblVarChecked"
        Me.lblVarChecked.Size = New System.Drawing.Size(62, 15)
        Me.lblVarChecked.TabIndex = 2
        Me.lblVarChecked.Text = "0 Checked"
        '
        'cboBMDType
        '
        Me.cboBMDType.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboBMDType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBMDType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboBMDType, "Use this to select which BMD file you want to specify the variables for.")
        Me.cboBMDType.Location = New System.Drawing.Point(3, 39)
        Me.cboBMDType.Name = "cboBMDType"
        Me.HelpProvider1.SetShowHelp(Me.cboBMDType, True)
        Me.cboBMDType.Size = New System.Drawing.Size(470, 23)
        Me.cboBMDType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(470, 36)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the variables you wish to include in each type of output (BMD) file:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lstPartition)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage5.Controls.Add(Me.Label2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(476, 250)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Partitioning"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lstPartition
        '
        Me.lstPartition.CheckOnClick = True
        Me.lstPartition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPartition.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstPartition, resources.GetString("lstPartition.HelpString"))
        Me.lstPartition.IntegralHeight = False
        Me.lstPartition.Location = New System.Drawing.Point(3, 39)
        Me.lstPartition.Name = "lstPartition"
        Me.HelpProvider1.SetShowHelp(Me.lstPartition, True)
        Me.lstPartition.Size = New System.Drawing.Size(372, 208)
        Me.lstPartition.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.lblPartChecked, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectAllPart, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectNonePart, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(375, 39)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(98, 208)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'lblPartChecked
        '
        Me.lblPartChecked.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblPartChecked.AutoSize = True
        Me.lblPartChecked.Location = New System.Drawing.Point(18, 62)
        Me.lblPartChecked.Name = "lblPartChecked"
        Me.lblPartChecked.Size = New System.Drawing.Size(62, 15)
        Me.lblPartChecked.TabIndex = 2
        Me.lblPartChecked.Text = "0 Checked"
        '
        'btnSelectAllPart
        '
        Me.btnSelectAllPart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnSelectAllPart, "This checks all variables in the list to the left.")
        Me.btnSelectAllPart.Location = New System.Drawing.Point(5, 3)
        Me.btnSelectAllPart.Name = "btnSelectAllPart"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAllPart, True)
        Me.btnSelectAllPart.Size = New System.Drawing.Size(87, 25)
        Me.btnSelectAllPart.TabIndex = 0
        Me.btnSelectAllPart.Text = "Select &All"
        Me.btnSelectAllPart.UseVisualStyleBackColor = True
        '
        'btnSelectNonePart
        '
        Me.btnSelectNonePart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnSelectNonePart, "This unchecks all variables in the list to the left.")
        Me.btnSelectNonePart.Location = New System.Drawing.Point(5, 34)
        Me.btnSelectNonePart.Name = "btnSelectNonePart"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectNonePart, True)
        Me.btnSelectNonePart.Size = New System.Drawing.Size(87, 25)
        Me.btnSelectNonePart.TabIndex = 1
        Me.btnSelectNonePart.Text = "Select &None"
        Me.btnSelectNonePart.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Info
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(470, 36)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select the cross sections at which to suppress water quality inputs:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnReset, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRun, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 338)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(484, 37)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnReset
        '
        Me.btnReset.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnReset.BackColor = System.Drawing.SystemColors.Control
        Me.btnReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnReset, resources.GetString("btnReset.HelpString"))
        Me.btnReset.Location = New System.Drawing.Point(3, 5)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnReset, True)
        Me.btnReset.Size = New System.Drawing.Size(99, 27)
        Me.btnReset.TabIndex = 0
        Me.btnReset.Text = "Re&set"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnOK, resources.GetString("btnOK.HelpString"))
        Me.btnOK.Location = New System.Drawing.Point(277, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnOK, True)
        Me.btnOK.Size = New System.Drawing.Size(99, 27)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblOptions
        '
        Me.lblOptions.BackColor = System.Drawing.SystemColors.Info
        Me.lblOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HelpProvider1.SetHelpString(Me.lblOptions, "This panel displays an abbreviated summary of all run options selected in the tabs" &
        " above.")
        Me.lblOptions.Location = New System.Drawing.Point(0, 278)
        Me.lblOptions.Name = "lblOptions"
        Me.HelpProvider1.SetShowHelp(Me.lblOptions, True)
        Me.lblOptions.Size = New System.Drawing.Size(484, 60)
        Me.lblOptions.TabIndex = 1
        Me.lblOptions.Text = "Current Options:"
        '
        'frmRunOptions
        '
        Me.AcceptButton = Me.btnRun
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(484, 375)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblOptions)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(87, 166)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(435, 305)
        Me.Name = "frmRunOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DorteVan Run Options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents pgRiv1H As System.Windows.Forms.PropertyGrid
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents pgRiv1Q As PropertyGrid
    Friend WithEvents pgPrint As PropertyGrid
    Friend WithEvents lblOptions As Label
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents lstVariables As CheckedListBox
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents btnSelectAllVar As Button
    Friend WithEvents btnSelectNoneVar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btnSelectAllPart As Button
    Friend WithEvents btnSelectNonePart As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents lstPartition As CheckedListBox
    Friend WithEvents cboBMDType As ComboBox
    Public WithEvents btnReset As Button
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents lblVarChecked As Label
    Friend WithEvents lblPartChecked As Label
    Public WithEvents btnOK As Button
End Class
End Namespace
