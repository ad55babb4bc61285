Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFactors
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
    Public ToolTip1 As ToolTip
    Public WithEvents btnReset As Button
    Public WithEvents btnOK As Button
    Public WithEvents btnCancel As Button
    Public WithEvents lblScale As Label
    Public WithEvents _SSTabMain_TabPage0 As TabPage
    Public WithEvents lblConversion As Label
    Public WithEvents _SSTabMain_TabPage1 As TabPage
    Public WithEvents SSTabMain As TabControl
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFactors))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SSTabMain = New System.Windows.Forms.TabControl()
        Me._SSTabMain_TabPage0 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblScale = New System.Windows.Forms.Label()
        Me.dgScale = New System.Windows.Forms.DataGridView()
        Me._SSTabMain_TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblConversion = New System.Windows.Forms.Label()
        Me.dgConversion = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SSTabMain.SuspendLayout()
        Me._SSTabMain_TabPage0.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTabMain_TabPage1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgConversion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReset.BackColor = System.Drawing.Color.Transparent
        Me.btnReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnReset, "This resets all scale and conversion factors to 1.0")
        Me.btnReset.Location = New System.Drawing.Point(3, 3)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnReset, True)
        Me.btnReset.Size = New System.Drawing.Size(87, 27)
        Me.btnReset.TabIndex = 0
        Me.btnReset.Text = "&Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(329, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(87, 27)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(422, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'SSTabMain
        '
        Me.SSTabMain.Controls.Add(Me._SSTabMain_TabPage0)
        Me.SSTabMain.Controls.Add(Me._SSTabMain_TabPage1)
        Me.SSTabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SSTabMain.HotTrack = True
        Me.SSTabMain.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTabMain.Location = New System.Drawing.Point(0, 0)
        Me.SSTabMain.Name = "SSTabMain"
        Me.SSTabMain.SelectedIndex = 1
        Me.SSTabMain.Size = New System.Drawing.Size(512, 280)
        Me.SSTabMain.TabIndex = 0
        '
        '_SSTabMain_TabPage0
        '
        Me._SSTabMain_TabPage0.Controls.Add(Me.TableLayoutPanel2)
        Me._SSTabMain_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTabMain_TabPage0.Name = "_SSTabMain_TabPage0"
        Me._SSTabMain_TabPage0.Size = New System.Drawing.Size(504, 254)
        Me._SSTabMain_TabPage0.TabIndex = 0
        Me._SSTabMain_TabPage0.Text = "Scale Factors"
        Me._SSTabMain_TabPage0.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblScale, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.dgScale, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(504, 254)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblScale
        '
        Me.lblScale.AutoSize = True
        Me.lblScale.BackColor = System.Drawing.Color.Transparent
        Me.lblScale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblScale.Location = New System.Drawing.Point(3, 239)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScale.Size = New System.Drawing.Size(47, 15)
        Me.lblScale.TabIndex = 1
        Me.lblScale.Text = "lblScale"
        '
        'dgScale
        '
        Me.dgScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgScale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgScale.Location = New System.Drawing.Point(3, 3)
        Me.dgScale.Name = "dgScale"
        Me.dgScale.Size = New System.Drawing.Size(498, 233)
        Me.dgScale.TabIndex = 0
        '
        '_SSTabMain_TabPage1
        '
        Me._SSTabMain_TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me._SSTabMain_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTabMain_TabPage1.Name = "_SSTabMain_TabPage1"
        Me._SSTabMain_TabPage1.Size = New System.Drawing.Size(504, 254)
        Me._SSTabMain_TabPage1.TabIndex = 1
        Me._SSTabMain_TabPage1.Text = "Conversion Factors"
        Me._SSTabMain_TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblConversion, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.dgConversion, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(504, 254)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lblConversion
        '
        Me.lblConversion.AutoSize = True
        Me.lblConversion.BackColor = System.Drawing.Color.Transparent
        Me.lblConversion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblConversion.Location = New System.Drawing.Point(3, 239)
        Me.lblConversion.Name = "lblConversion"
        Me.lblConversion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConversion.Size = New System.Drawing.Size(80, 15)
        Me.lblConversion.TabIndex = 1
        Me.lblConversion.Text = "lblConversion"
        '
        'dgConversion
        '
        Me.dgConversion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgConversion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgConversion.Location = New System.Drawing.Point(3, 3)
        Me.dgConversion.Name = "dgConversion"
        Me.dgConversion.Size = New System.Drawing.Size(498, 233)
        Me.dgConversion.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnReset, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 280)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(512, 33)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'frmFactors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(512, 313)
        Me.Controls.Add(Me.SSTabMain)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(375, 223)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFactors"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit All Scale/Conversion Factors"
        Me.SSTabMain.ResumeLayout(False)
        Me._SSTabMain_TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.dgScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTabMain_TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.dgConversion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents dgScale As DataGridView
    Friend WithEvents dgConversion As DataGridView
    Friend WithEvents HelpProvider1 As HelpProvider
#End Region
End Class
End Namespace
