Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraph))
        Me.Zed = New ZedGraph.ZedGraphControl()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'Zed
        '
        Me.Zed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.Zed, "This graph provides a simple view of the data contained in the current column.")
        Me.Zed.Location = New System.Drawing.Point(0, 0)
        Me.Zed.Name = "Zed"
        Me.Zed.ScrollGrace = 0.0R
        Me.Zed.ScrollMaxX = 0.0R
        Me.Zed.ScrollMaxY = 0.0R
        Me.Zed.ScrollMaxY2 = 0.0R
        Me.Zed.ScrollMinX = 0.0R
        Me.Zed.ScrollMinY = 0.0R
        Me.Zed.ScrollMinY2 = 0.0R
        Me.HelpProvider1.SetShowHelp(Me.Zed, True)
        Me.Zed.Size = New System.Drawing.Size(470, 346)
        Me.Zed.TabIndex = 0
        '
        'frmGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 346)
        Me.Controls.Add(Me.Zed)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGraph"
        Me.Text = "Graph"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Zed As ZedGraph.ZedGraphControl
    Friend WithEvents HelpProvider1 As HelpProvider
End Class
End Namespace
