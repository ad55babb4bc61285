Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBCType
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optRatingTable = New System.Windows.Forms.RadioButton()
        Me.optDepth = New System.Windows.Forms.RadioButton()
        Me.optFlow = New System.Windows.Forms.RadioButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(23, 128)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.optRatingTable)
        Me.GroupBox1.Controls.Add(Me.optDepth)
        Me.GroupBox1.Controls.Add(Me.optFlow)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(188, 106)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Boundary Type"
        '
        'optRatingTable
        '
        Me.optRatingTable.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optRatingTable, "Boundary condition file will contain a rating table (depth versus flow); this can" &
                " only be used for downstream boundaries")
        Me.optRatingTable.Location = New System.Drawing.Point(47, 77)
        Me.optRatingTable.Name = "optRatingTable"
        Me.HelpProvider1.SetShowHelp(Me.optRatingTable, True)
        Me.optRatingTable.Size = New System.Drawing.Size(91, 19)
        Me.optRatingTable.TabIndex = 3
        Me.optRatingTable.TabStop = True
        Me.optRatingTable.Text = "&Rating Table"
        Me.optRatingTable.UseVisualStyleBackColor = True
        '
        'optDepth
        '
        Me.optDepth.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optDepth, "Boundary condition file will contain boundary depth; this is typically used only f" &
                "or downstream boundaries")
        Me.optDepth.Location = New System.Drawing.Point(47, 51)
        Me.optDepth.Name = "optDepth"
        Me.HelpProvider1.SetShowHelp(Me.optDepth, True)
        Me.optDepth.Size = New System.Drawing.Size(57, 19)
        Me.optDepth.TabIndex = 1
        Me.optDepth.TabStop = True
        Me.optDepth.Text = "&Depth"
        Me.optDepth.UseVisualStyleBackColor = True
        '
        'optFlow
        '
        Me.optFlow.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optFlow, "Boundary condition file will contain boundary flows; this is typically used only f" &
                "or upstream boundaries")
        Me.optFlow.Location = New System.Drawing.Point(47, 23)
        Me.optFlow.Name = "optFlow"
        Me.HelpProvider1.SetShowHelp(Me.optFlow, True)
        Me.optFlow.Size = New System.Drawing.Size(50, 19)
        Me.optFlow.TabIndex = 0
        Me.optFlow.TabStop = True
        Me.optFlow.Text = "&Flow"
        Me.optFlow.UseVisualStyleBackColor = True
        '
        'frmBCType
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(217, 175)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBCType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Boundary Type"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents optFlow As RadioButton
    Friend WithEvents optDepth As RadioButton
    Friend WithEvents optRatingTable As RadioButton
    Friend WithEvents HelpProvider1 As HelpProvider
End Class
End Namespace
