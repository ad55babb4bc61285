Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGettingStarted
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblSteps = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnGuide = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.chkShow = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblSteps
        '
        Me.lblSteps.Location = New System.Drawing.Point(12, 12)
        Me.lblSteps.Name = "lblSteps"
        Me.lblSteps.Size = New System.Drawing.Size(396, 150)
        Me.lblSteps.TabIndex = 0
        Me.lblSteps.Text = "A DorteVan project names the model input files: the Hydrodynamic (HNP) and Water Quality (QNP) input files, " &
            "the Cross Section library and the auxiliary files (lateral inflows, withdrawals, boundary conditions, heat loads and meteorology)." & vbCrLf & vbCrLf &
            "1. Create a new project, or open an existing one." & vbCrLf &
            "2. Create, build or select each input file on the Model Input Files tab, then edit it." & vbCrLf &
            "3. Run the model from the Run menu and look at the results." & vbCrLf & vbCrLf &
            "The User's Guide describes each step."
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(12, 170)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(120, 27)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&New Project..."
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(150, 170)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(120, 27)
        Me.btnOpen.TabIndex = 2
        Me.btnOpen.Text = "&Open Project..."
        '
        'btnGuide
        '
        Me.btnGuide.Location = New System.Drawing.Point(288, 170)
        Me.btnGuide.Name = "btnGuide"
        Me.btnGuide.Size = New System.Drawing.Size(120, 27)
        Me.btnGuide.TabIndex = 3
        Me.btnGuide.Text = "User's &Guide"
        '
        'chkShow
        '
        Me.chkShow.AutoSize = True
        Me.chkShow.Location = New System.Drawing.Point(12, 214)
        Me.chkShow.Name = "chkShow"
        Me.chkShow.TabIndex = 4
        Me.chkShow.Text = "&Show this window when DorteVan starts"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(330, 210)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(78, 27)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'frmGettingStarted
        '
        Me.AcceptButton = Me.btnClose
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(420, 249)
        Me.Controls.Add(Me.lblSteps)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnGuide)
        Me.Controls.Add(Me.chkShow)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGettingStarted"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Getting Started with DorteVan"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSteps As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnGuide As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkShow As System.Windows.Forms.CheckBox
End Class
End Namespace
