Option Explicit On
Option Strict On

Namespace DorteVan
Partial Class frmProject
	Inherits System.Windows.Forms.Form

    Public WithEvents mnuFileOutputBmd As ToolStripMenuItem
    Public WithEvents mnuFileOutputHnp As ToolStripMenuItem
    Public WithEvents mnuFileOutputQnp As ToolStripMenuItem
    Public WithEvents mnuFileOutput As ToolStripMenuItem
    Public WithEvents sep2 As ToolStripSeparator
    Public WithEvents mnuFilePrint As ToolStripMenuItem
    Public WithEvents sep3 As ToolStripSeparator
    Public WithEvents mnuFileMRU As ToolStripMenuItem
    Public WithEvents sep8 As ToolStripSeparator
    Public WithEvents mnuFileExit As ToolStripMenuItem
    Public WithEvents mnuFile As ToolStripMenuItem
    Public WithEvents mnuEditCut As ToolStripMenuItem
    Public WithEvents mnuEditCopy As ToolStripMenuItem
    Public WithEvents mnuEditPaste As ToolStripMenuItem
    Public WithEvents mnuEditReplace As ToolStripMenuItem
    Public WithEvents mnuEditSep1 As ToolStripSeparator
    Public WithEvents mnuEditHnp As ToolStripMenuItem
    Public WithEvents mnuEditQnp As ToolStripMenuItem
    Public WithEvents mnuEditLatH As ToolStripMenuItem
    Public WithEvents mnuEditWit As ToolStripMenuItem
    Public WithEvents mnuEditXsg As ToolStripMenuItem
    Public WithEvents mnuEditBcfH As ToolStripMenuItem
    Public WithEvents mnuEditLatQ As ToolStripMenuItem
    Public WithEvents mnuEditPow As ToolStripMenuItem
    Public WithEvents mnuEditMet As ToolStripMenuItem
    Public WithEvents mnuEditBcfQ As ToolStripMenuItem
    Public WithEvents mnuEditSep2 As ToolStripSeparator
    Public WithEvents mnuEditPrefs As ToolStripMenuItem
    Public WithEvents mnuEdit As ToolStripMenuItem
    Public WithEvents mnuRunH As ToolStripMenuItem
    Public WithEvents mnuRunQ As ToolStripMenuItem
    Public WithEvents mnuRunBoth As ToolStripMenuItem
    Public WithEvents mnuRunSep1 As ToolStripSeparator
    Public WithEvents mnuRunPost As ToolStripMenuItem
    Public WithEvents mnuRunSep2 As ToolStripSeparator
    Public WithEvents mnuRunWRDB As ToolStripMenuItem
    Public WithEvents mnuRun As ToolStripMenuItem
    Public WithEvents mnuHelpContents As ToolStripMenuItem
    Public WithEvents mnuHelpWhatsThis As ToolStripMenuItem
    Public WithEvents mnuHelpSep1 As ToolStripSeparator
    Public WithEvents mnuHelpWeb As ToolStripMenuItem
    Public WithEvents mnuHelpEMail As ToolStripMenuItem
    Public WithEvents mnuHelpSep2 As ToolStripSeparator
    Public WithEvents mnuHelpAbout As ToolStripMenuItem
    Public WithEvents mnuHelp As ToolStripMenuItem
End Class
End Namespace
