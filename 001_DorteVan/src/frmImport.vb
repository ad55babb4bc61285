' Declares the fields and lifetime code for a Windows Forms window with File menu items, along
' with fields for an import setting, an auxiliary object, a file name and type, and a clipboard
' tag. The constructor builds the controls through InitializeComponent, and Dispose releases the
' component container before the base form.
Imports WRDB.Controls

Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this partial class attach to these menu items'
    ''' events.
    ''' </summary>
    Public WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep2 As System.Windows.Forms.ToolStripSeparator

    Const RegSection = "Import Data"

    Friend Import As ImportType

    Dim Aux As clsAux
    Dim FileName As String
    Dim FileType As enumFileType

    Dim ClipboardTag As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose call, not during finalization, and
        ' only when the container exists.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are released even when
        ' components is Nothing.
        MyBase.Dispose(Disposing)
    End Sub
End Class
End Namespace
