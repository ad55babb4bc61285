<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSelectOption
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
        TableLayoutPanel2 = New TableLayoutPanel()
        btn2 = New Button()
        btn1 = New Button()
        btn3 = New Button()
        btn4 = New Button()
        btn5 = New Button()
        chkIgnore = New CheckBox()
        lblHeader = New Label()
        btnCancel = New Button()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Controls.Add(btnCancel, 0, 7)
        TableLayoutPanel2.Controls.Add(btn2, 0, 2)
        TableLayoutPanel2.Controls.Add(btn1, 0, 1)
        TableLayoutPanel2.Controls.Add(btn3, 0, 3)
        TableLayoutPanel2.Controls.Add(btn4, 0, 4)
        TableLayoutPanel2.Controls.Add(btn5, 0, 5)
        TableLayoutPanel2.Controls.Add(chkIgnore, 0, 6)
        TableLayoutPanel2.Controls.Add(lblHeader, 0, 0)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(8, 8)
        TableLayoutPanel2.Margin = New Padding(5)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 8
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel2.Size = New Size(442, 493)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' btn2
        ' 
        btn2.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btn2.BackColor = Color.Transparent
        btn2.Font = New Font("Segoe UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point)
        btn2.ImageAlign = ContentAlignment.TopLeft
        btn2.Location = New Point(5, 178)
        btn2.Margin = New Padding(5)
        btn2.Name = "btn2"
        btn2.Size = New Size(432, 54)
        btn2.TabIndex = 2
        btn2.Text = "ButtonText"
        btn2.TextAlign = ContentAlignment.MiddleLeft
        btn2.TextImageRelation = TextImageRelation.ImageBeforeText
        btn2.UseVisualStyleBackColor = True
        ' 
        ' btn1
        ' 
        btn1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btn1.BackColor = Color.Transparent
        btn1.DialogResult = DialogResult.OK
        btn1.Font = New Font("Segoe UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point)
        btn1.ImageAlign = ContentAlignment.TopLeft
        btn1.Location = New Point(5, 114)
        btn1.Margin = New Padding(5)
        btn1.Name = "btn1"
        btn1.Size = New Size(432, 54)
        btn1.TabIndex = 1
        btn1.Text = "ButtonText"
        btn1.TextAlign = ContentAlignment.MiddleLeft
        btn1.TextImageRelation = TextImageRelation.ImageBeforeText
        btn1.UseVisualStyleBackColor = True
        ' 
        ' btn3
        ' 
        btn3.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btn3.BackColor = Color.Transparent
        btn3.Font = New Font("Segoe UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point)
        btn3.ImageAlign = ContentAlignment.TopLeft
        btn3.Location = New Point(5, 242)
        btn3.Margin = New Padding(5)
        btn3.Name = "btn3"
        btn3.Size = New Size(432, 54)
        btn3.TabIndex = 3
        btn3.Text = "ButtonText"
        btn3.TextAlign = ContentAlignment.MiddleLeft
        btn3.TextImageRelation = TextImageRelation.ImageBeforeText
        btn3.UseVisualStyleBackColor = True
        ' 
        ' btn4
        ' 
        btn4.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btn4.BackColor = Color.Transparent
        btn4.Font = New Font("Segoe UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point)
        btn4.ImageAlign = ContentAlignment.TopLeft
        btn4.Location = New Point(5, 306)
        btn4.Margin = New Padding(5)
        btn4.Name = "btn4"
        btn4.Size = New Size(432, 54)
        btn4.TabIndex = 4
        btn4.Text = "ButtonText"
        btn4.TextAlign = ContentAlignment.MiddleLeft
        btn4.TextImageRelation = TextImageRelation.ImageBeforeText
        btn4.UseVisualStyleBackColor = True
        ' 
        ' btn5
        ' 
        btn5.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btn5.BackColor = Color.Transparent
        btn5.Font = New Font("Segoe UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point)
        btn5.ImageAlign = ContentAlignment.TopLeft
        btn5.Location = New Point(5, 370)
        btn5.Margin = New Padding(5)
        btn5.Name = "btn5"
        btn5.Size = New Size(432, 54)
        btn5.TabIndex = 5
        btn5.Text = "ButtonText"
        btn5.TextAlign = ContentAlignment.MiddleLeft
        btn5.TextImageRelation = TextImageRelation.ImageBeforeText
        btn5.UseVisualStyleBackColor = True
        ' 
        ' chkIgnore
        ' 
        chkIgnore.AutoSize = True
        chkIgnore.Location = New Point(5, 434)
        chkIgnore.Margin = New Padding(5)
        chkIgnore.Name = "chkIgnore"
        chkIgnore.Size = New Size(106, 19)
        chkIgnore.TabIndex = 7
        chkIgnore.Text = "IgnoreMessage"
        chkIgnore.UseVisualStyleBackColor = True
        ' 
        ' lblHeader
        ' 
        lblHeader.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblHeader.Font = New Font("Segoe UI", 9.75F, FontStyle.Bold, GraphicsUnit.Point)
        lblHeader.ForeColor = SystemColors.Highlight
        lblHeader.Location = New Point(5, 5)
        lblHeader.Margin = New Padding(5)
        lblHeader.Name = "lblHeader"
        lblHeader.Size = New Size(432, 99)
        lblHeader.TabIndex = 8
        lblHeader.Text = "Label1"
        lblHeader.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.Right
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.BackColor = Color.Transparent
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(384, 463)
        btnCancel.Margin = New Padding(5)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 6
        btnCancel.Text = "Cancel"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' frmSelectOption
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnCancel
        ClientSize = New Size(458, 509)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Margin = New Padding(5)
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmSelectOption"
        Padding = New Padding(8)
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "FormCaption"
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents btnOK As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btn1 As Button
    Friend WithEvents btn2 As Button
    Friend WithEvents btn3 As Button
    Friend WithEvents btn4 As Button
    Friend WithEvents btn5 As Button
    Friend WithEvents chkIgnore As CheckBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblHeader As Label
End Class
