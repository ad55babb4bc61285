' Declares the menu items and image lists of an auxiliary form as WithEvents fields, so that
' Handles clauses elsewhere in the partial class can bind to their events. Two string-keyed
' dictionaries and a change flag are the state shared by that code. The constructor builds the
' controls, and Dispose releases the components container before the base form cleans up.
#Region " Imports "

Imports System.Windows.Forms
Imports WRDB.Database
Imports WRDB.Controls

#End Region 'Imports

Namespace DorteVan
Partial Friend Class frmAux
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSaveClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditFactors As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuConvertData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As WRDB.Controls.MenuStripEx
    Public WithEvents ImageList As System.Windows.Forms.ImageList
    Public WithEvents _ssTabMain_ImageList As System.Windows.Forms.ImageList

#Region " Member Variables "

    ''' <summary>
    ''' Names and IDs share one key space with the default case-sensitive comparer, so adding a
    ''' duplicate key with Add throws ArgumentException.
    ''' </summary>
    Private dctConstIndices As New Dictionary(Of String, Integer)   'Dictionary links constituents names and IDs to treeview index
    Private dctXSectNodes As New Dictionary(Of String, Integer)     'Dictionary links sampling location names and IDs to treeview index
    ''' <summary>
    ''' Starts False, so a newly created form reports no pending changes.
    ''' </summary>
    Private _UpdateProject As Boolean = False                    'Update project flag: true when project data have been changed

#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' The base Form is constructed first, so InitializeComponent attaches controls to an
        ' initialized form.
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The components are released only on an explicit Dispose, because on the finalizer path
        ' other managed objects may already be finalized.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs in every case, so the form's own resources are freed even when components is
        ' Nothing.
        MyBase.Dispose(Disposing)
    End Sub

End Class
End Namespace
