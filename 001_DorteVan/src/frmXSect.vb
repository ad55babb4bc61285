' Declares the designer-held part of frmXSect: the menus, toolbar buttons, picture box and layout
' panel of a Windows form, plus private state about XSect entries. The constructor builds the
' controls through InitializeComponent, so the WithEvents fields are only usable after it runs.
' Dispose releases the component container only on explicit disposal, then always hands off to the
' base form.
Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmXSect
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles bind to these controls.
    ''' </summary>
    Public WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSaveClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As WRDB.Controls.MenuStripEx
    Friend WithEvents tbDeletePoints As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents picDatum As System.Windows.Forms.PictureBox
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsFilterPoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsLowFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel

    Private Filename As String
    Private NumXSects As Integer
    Private PreviousXSect As String
    ''' <summary>
    ''' Upper bound 9999 gives a fixed array of 10000 slots, index 0 to 9999, allocated with the
    ''' form.
    ''' </summary>
    Private XSects(9999) As XSectGeomType
    ''' <summary>
    ''' Starts at 1.0 for every new form instance.
    ''' </summary>
    Private Tolerance As Double = 1.0
    Private _CurrentXSect As XSectGeomType

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call, so managed components are not
        ' touched when a finalizer runs.
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form frees its own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
End Namespace
