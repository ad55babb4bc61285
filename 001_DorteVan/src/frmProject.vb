' Declares the controls and private state of a project window form: ten split buttons, ten link
' labels, context menus for the diagram, the open action and the file list, build and run
' toolstrip items, help entries, zoom entries with a trackbar, two network scroll bars and a
' status strip with a progress bar. Every control field except ToolTip1 is declared WithEvents, so
' handlers in the partial class can bind to it through Handles clauses. Private fields hold a
' clsMruStripMenu instance, an Integer level, a scaled picture object and the diagram's coordinate
' extents.
Imports System.ComponentModel
Imports WRDB
Imports WRDB.Data
Imports WRDB.Graph
Imports ICSharpCode.SharpZipLib.Zip

Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmProject
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared Public and without WithEvents, so outside code can reach it directly but no Handles
    ''' clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Each of the ten split buttons has a LinkLabel with the same suffix declared further down,
    ''' btnHnp with lnkHnp through btnLatQ with lnkLatQ.
    ''' </summary>
    Friend WithEvents btnHnp As WRDB.Controls.SplitButton
    Friend WithEvents mnuDiagram As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpen As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDiagramCopy As ToolStripMenuItem
    Friend WithEvents mnuOpenEdit As ToolStripMenuItem
    Friend WithEvents mnuOpenSelect As ToolStripMenuItem
    Friend WithEvents mnuOpenCreate As ToolStripMenuItem
    Friend WithEvents mnuOpenRemove As ToolStripMenuItem
    Friend WithEvents btnQnp As WRDB.Controls.SplitButton
    Friend WithEvents btnBcfH As WRDB.Controls.SplitButton
    Friend WithEvents btnXsg As WRDB.Controls.SplitButton
    Friend WithEvents btnWit As WRDB.Controls.SplitButton
    Friend WithEvents btnLatH As WRDB.Controls.SplitButton
    Friend WithEvents btnBcfQ As WRDB.Controls.SplitButton
    Friend WithEvents btnMet As WRDB.Controls.SplitButton
    Friend WithEvents btnPow As WRDB.Controls.SplitButton
    Friend WithEvents btnLatQ As WRDB.Controls.SplitButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents mnuDiagramPrint As ToolStripMenuItem
    Friend WithEvents mnuDiagramSave As ToolStripMenuItem

    ''' <summary>
    ''' Because this field is named ProgressBar, an unqualified ProgressBar inside this class
    ''' resolves to the field rather than to the Windows Forms type, so the type must be written in
    ''' full here.
    ''' </summary>
    Friend WithEvents ProgressBar As ToolStripProgressBar

    Friend WithEvents tbHelpWhatsThis As ToolStripButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents mnuEditUndo As ToolStripMenuItem
    Friend WithEvents sep5 As ToolStripSeparator
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents mnuFileOutputText As ToolStripMenuItem
    Friend WithEvents sep9 As ToolStripSeparator
    Friend WithEvents mnuEditResetPaths As ToolStripMenuItem
    Friend WithEvents mnuFileArchive As ToolStripMenuItem
    ''' <summary>
    ''' The drop-down holds eight build items; Lat and Bcf appear once each, while the split buttons
    ''' split them into H and Q variants.
    ''' </summary>
    Friend WithEvents tbBuild As ToolStripDropDownButton
    Friend WithEvents tbBuildHNP As ToolStripMenuItem
    Friend WithEvents tbBuildQNP As ToolStripMenuItem
    Friend WithEvents tbBuildXSG As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tbBuildLat As ToolStripMenuItem
    Friend WithEvents tbBuildWit As ToolStripMenuItem
    Friend WithEvents tbBuildBcf As ToolStripMenuItem
    Friend WithEvents tbBuildPow As ToolStripMenuItem
    Friend WithEvents tbBuildMet As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnuFileList As ContextMenuStrip
    Friend WithEvents OpenFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents AddFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents mnuHelpVersion As ToolStripMenuItem
    Friend WithEvents mnuHelpUpdates As ToolStripMenuItem
    Friend WithEvents mnuFileImport As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents mnuHelpTechnical As ToolStripMenuItem
    Friend WithEvents mnuHelpGettingStarted As ToolStripMenuItem
    Friend WithEvents mnuOpenBuild As ToolStripMenuItem
    Friend WithEvents lnkHnp As LinkLabel
    Friend WithEvents lnkQnp As LinkLabel
    Friend WithEvents lnkBcfH As LinkLabel
    Friend WithEvents lnkXsg As LinkLabel
    Friend WithEvents lnkWit As LinkLabel
    Friend WithEvents lnkLatH As LinkLabel
    Friend WithEvents lnkBcfQ As LinkLabel
    Friend WithEvents lnkMet As LinkLabel
    Friend WithEvents lnkPow As LinkLabel
    Friend WithEvents lnkLatQ As LinkLabel
    Friend WithEvents mnuFileImportAux As ToolStripMenuItem
    Friend WithEvents mnuFilePageSetup As ToolStripMenuItem
    Friend WithEvents mnuFilePDF As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The vertical and horizontal scroll bars sit with the diagram controls.
    ''' </summary>
    Friend WithEvents vsNetwork As System.Windows.Forms.VScrollBar
    Friend WithEvents hsNetwork As System.Windows.Forms.HScrollBar
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    ''' <summary>
    ''' Auto plus five numbered zoom entries share the context menu with copy, print and save, and
    ''' trkZoom offers a second zoom control.
    ''' </summary>
    Friend WithEvents mnuDiagramZoomAuto As ToolStripMenuItem
    Friend WithEvents mnuDiagramZoom150 As ToolStripMenuItem
    Friend WithEvents mnuDiagramZoom200 As ToolStripMenuItem
    Friend WithEvents mnuDiagramZoom300 As ToolStripMenuItem
    Friend WithEvents mnuDiagramZoom500 As ToolStripMenuItem
    Friend WithEvents mnuDiagramZoom1000 As ToolStripMenuItem
    Friend WithEvents trkZoom As TrackBar
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents mnuFileBMDUtil As ToolStripMenuItem
    Friend WithEvents tbRunR As ToolStripButton
    Friend WithEvents mnuFileOutputRouting As ToolStripMenuItem
    ''' <summary>
    ''' tbRunBoth is a split button whose RQ and HQ items are mirrored by mnuRunRQ and mnuRunHQ on
    ''' the main menu.
    ''' </summary>
    Friend WithEvents tbRunBoth As ToolStripSplitButton
    Friend WithEvents tbRunRQ As ToolStripMenuItem
    Friend WithEvents tbRunHQ As ToolStripMenuItem
    Friend WithEvents mnuRunRQ As ToolStripMenuItem
    Friend WithEvents mnuRunHQ As ToolStripMenuItem

    'Variables used when restarting the application

    Private mru As clsMruStripMenu

    'Classes to store aux data

    'Diagram object variables
    Private level As Integer
    'These variables store the minimum and maximum values
    'of the diagram coordinates (kilometers)
    Private ScaledPicture As modCommon.clsScaledPicture
    ''' <summary>
    ''' Single holds about seven significant digits, so a coordinate near 10000 km resolves only to
    ''' about 0.001 km, roughly one metre.
    ''' </summary>
    Private xmin As Single
    Private ymin As Single
    ''' <summary>
    ''' Nothing in these declarations makes xmax at least xmin or ymax at least ymin; like any
    ''' Single field, each of the four starts at 0 until assigned.
    ''' </summary>
    Private xmax As Single
    Private ymax As Single

End Class
End Namespace
