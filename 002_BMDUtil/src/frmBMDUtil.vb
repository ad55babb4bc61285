' Holds the designer-declared controls and the working state of a Windows Forms window: grids,
' menus, toolbar buttons, a tree view, a graph, some status flags, a list of data sources and an
' options object. The constructor builds the controls through InitializeComponent, and Dispose
' releases the component container before handing off to the base form.
Imports BMD2Net
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports Ookii.Dialogs.WinForms
Imports WRDB.Controls
Imports WRDB.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers that use Handles clauses attach to these controls; each field is
    ''' Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents StatusText As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboDta As System.Windows.Forms.ComboBox
    Friend WithEvents mnuExtractSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtractAggregated As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgBMD As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCloseAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuExtractMerged As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents tvInfo As System.Windows.Forms.TreeView
    Friend WithEvents mnuFileOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuHelpVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSegments As System.Windows.Forms.Button
    Friend WithEvents mnuFileRunBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbRunBatch As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSegments As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnVariables As System.Windows.Forms.Button
    Friend WithEvents txtVariables As System.Windows.Forms.TextBox
    Friend WithEvents mnuExtractDifferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewDifferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkScientific As System.Windows.Forms.CheckBox
    Friend WithEvents mnuViewCompare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboHydOption As System.Windows.Forms.ComboBox
    Friend WithEvents lblHydOption As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Zed As ZedGraph.ZedGraphControl

    Private dgvBMD As DGVEditor
    Private dgvInfo As DGVEditor

    ''' <summary>
    ''' These flags all start False, so a new form begins with nothing calculated, cancelled, closed
    ''' or loading.
    ''' </summary>
    Private IsCalculated As Boolean = False
    Private IsCancelled As Boolean = False
    Private IsClosed As Boolean = False
    Private IsLoading As Boolean = False

    ''' <summary>
    ''' The list is created along with the form, so it is empty but never Nothing, and items can be
    ''' added without a null check.
    ''' </summary>
    Private lstDta As New List(Of clsDataSource)

    ''' <summary>
    ''' This stays Nothing until assigned, so any use before then needs a Nothing check.
    ''' </summary>
    Private bmd2 As clsBMD2 = Nothing

    ''' <summary>
    ''' Friend access lets other types in the same assembly read and change these options directly.
    ''' </summary>
    Friend Options As clsOptions = New clsOptions

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched; until then those fields
    ''' are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False, other managed objects must not be touched, and components
            ' may be Nothing if no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
