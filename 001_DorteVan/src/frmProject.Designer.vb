Namespace DorteVan
Partial Friend Class frmProject
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents mnuFileNew As ToolStripMenuItem
    Public WithEvents mnuFileOpen As ToolStripMenuItem
    Public WithEvents mnuFileOpenLast As ToolStripMenuItem
    Public WithEvents mnuFileClose As ToolStripMenuItem
    Public WithEvents sep1 As ToolStripSeparator
    Public WithEvents mnuFileSave As ToolStripMenuItem
    Public WithEvents mnuFileSaveAs As ToolStripMenuItem
    Public WithEvents sep10 As ToolStripSeparator
    Public WithEvents mnuFileCreateHnp As ToolStripMenuItem
    Public WithEvents mnuFileCreateQnp As ToolStripMenuItem
    Public WithEvents mnuFileCreateXsg As ToolStripMenuItem
    Public WithEvents mnuFileCreateSep1 As ToolStripSeparator
    Public WithEvents mnuFileCreateLat As ToolStripMenuItem
    Public WithEvents mnuFileCreateWit As ToolStripMenuItem
    Public WithEvents mnuFileCreateBcf As ToolStripMenuItem
    Public WithEvents mnuFileCreatePow As ToolStripMenuItem
    Public WithEvents mnuFileCreateMet As ToolStripMenuItem
    Public WithEvents mnuFileCreate As ToolStripMenuItem
    Public WithEvents mnuFileBuildHnp As ToolStripMenuItem
    Public WithEvents mnuFileBuildQnp As ToolStripMenuItem
    Public WithEvents mnuFileBuildXsg As ToolStripMenuItem
    Public WithEvents mnuFileBuildSep1 As ToolStripSeparator
    Public WithEvents mnuFileBuildLat As ToolStripMenuItem
    Public WithEvents mnuFileBuildWit As ToolStripMenuItem
    Public WithEvents mnuFileBuildBcf As ToolStripMenuItem
    Public WithEvents mnuFileBuildPow As ToolStripMenuItem
    Public WithEvents mnuFileBuildMet As ToolStripMenuItem
    Public WithEvents mnuFileBuild As ToolStripMenuItem
    Public WithEvents mnuFileOpenHnp As ToolStripMenuItem
    Public WithEvents mnuFileOpenQnp As ToolStripMenuItem
    Public WithEvents mnuFileOpenXsg As ToolStripMenuItem
    Public WithEvents mnuFileOpenSep1 As ToolStripSeparator
    Public WithEvents mnuFileOpenLat As ToolStripMenuItem
    Public WithEvents mnuFileOpenWit As ToolStripMenuItem
    Public WithEvents mnuFileOpenBcf As ToolStripMenuItem
    Public WithEvents mnuFileOpenPow As ToolStripMenuItem
    Public WithEvents mnuFileOpenMet As ToolStripMenuItem
    Public WithEvents mnuFileOpenInput As ToolStripMenuItem

#Region "DorteVan-specific Declarations"
    Private WithEvents Updates As New clsUpdates("DorteVan", "downloads.example")
    Private ShutdownCommandline As String = ""
    Friend ShowGettingStarted As Boolean = True
    Private AuxLat As clsAux = Nothing
    Private AuxWit As clsAux = Nothing
    Private AuxPow As clsAux = Nothing
    Private bmpNetwork As Bitmap = Nothing
#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
End Namespace
