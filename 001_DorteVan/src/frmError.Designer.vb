Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmError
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmError))
        lblHeading = New Label()
        Label1 = New Label()
        txtErrorMsg = New TextBox()
        btnClose = New Button()
        lnkDetail = New LinkLabel()
        lnkCopy = New LinkLabel()
        lblVersion = New Label()
        lnkLogFile = New LinkLabel()
        SuspendLayout()
        ' 
        ' lblHeading
        ' 
        lblHeading.AutoSize = True
        lblHeading.BackColor = Color.Transparent
        lblHeading.Location = New Point(14, 10)
        lblHeading.Name = "lblHeading"
        lblHeading.Size = New Size(43, 15)
        lblHeading.TabIndex = 0
        lblHeading.Text = "Sorry..."
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.BackColor = Color.Transparent
        Label1.Location = New Point(15, 50)
        Label1.Name = "Label1"
        Label1.Size = New Size(84, 15)
        Label1.TabIndex = 2
        Label1.Text = "Error Message:"
        ' 
        ' txtErrorMsg
        ' 
        txtErrorMsg.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        txtErrorMsg.BackColor = SystemColors.Window
        txtErrorMsg.Location = New Point(14, 69)
        txtErrorMsg.Multiline = True
        txtErrorMsg.Name = "txtErrorMsg"
        txtErrorMsg.ReadOnly = True
        txtErrorMsg.ScrollBars = ScrollBars.Vertical
        txtErrorMsg.Size = New Size(544, 250)
        txtErrorMsg.TabIndex = 3
        txtErrorMsg.TabStop = False
        ' 
        ' btnClose
        ' 
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnClose.BackColor = Color.Transparent
        btnClose.DialogResult = DialogResult.Cancel
        btnClose.Location = New Point(481, 362)
        btnClose.Name = "btnClose"
        btnClose.Size = New Size(78, 27)
        btnClose.TabIndex = 7
        btnClose.Text = "Close"
        btnClose.UseVisualStyleBackColor = True
        ' 
        ' lnkDetail
        ' 
        lnkDetail.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        lnkDetail.AutoSize = True
        lnkDetail.Location = New Point(14, 348)
        lnkDetail.Name = "lnkDetail"
        lnkDetail.Size = New Size(159, 15)
        lnkDetail.TabIndex = 5
        lnkDetail.TabStop = True
        lnkDetail.Text = "Show Detailed Error Message"
        ' 
        ' lnkCopy
        ' 
        lnkCopy.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        lnkCopy.AutoSize = True
        lnkCopy.Location = New Point(14, 329)
        lnkCopy.Name = "lnkCopy"
        lnkCopy.Size = New Size(132, 15)
        lnkCopy.TabIndex = 4
        lnkCopy.TabStop = True
        lnkCopy.Text = "Copy Error to Clipboard"
        ' 
        ' lblVersion
        ' 
        lblVersion.AutoSize = True
        lblVersion.BackColor = Color.Transparent
        lblVersion.Location = New Point(14, 30)
        lblVersion.Name = "lblVersion"
        lblVersion.Size = New Size(54, 15)
        lblVersion.TabIndex = 1
        lblVersion.Text = "Version..."
        ' 
        ' lnkLogFile
        ' 
        lnkLogFile.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        lnkLogFile.AutoSize = True
        lnkLogFile.Location = New Point(14, 368)
        lnkLogFile.Name = "lnkLogFile"
        lnkLogFile.Size = New Size(153, 15)
        lnkLogFile.TabIndex = 6
        lnkLogFile.TabStop = True
        lnkLogFile.Text = "Display Cumulative Log File"
        ' 
        ' frmError
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = SystemColors.Control
        CancelButton = btnClose
        ClientSize = New Size(573, 403)
        Controls.Add(lnkCopy)
        Controls.Add(lnkLogFile)
        Controls.Add(lnkDetail)
        Controls.Add(btnClose)
        Controls.Add(txtErrorMsg)
        Controls.Add(Label1)
        Controls.Add(lblVersion)
        Controls.Add(lblHeading)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        Name = "frmError"
        StartPosition = FormStartPosition.CenterScreen
        Text = "DorteVan Error"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblHeading As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtErrorMsg As TextBox
    Friend WithEvents btnClose As Button
    Friend WithEvents lnkDetail As LinkLabel
    Friend WithEvents lnkCopy As LinkLabel
    Friend WithEvents lblVersion As Label
    Friend WithEvents lnkLogFile As LinkLabel
End Class
End Namespace
