Namespace DorteVan
Partial Class frmWizard
    Inherits System.Windows.Forms.Form

    Public WithEvents _SSTabAux_TabPage1 As TabPage
    Public WithEvents _lblReqdFiles_7 As Label
    Public WithEvents chkFileWit As CheckBox
    Public WithEvents txtFileWit As TextBox
    Public WithEvents _SSTabAux_TabPage2 As TabPage
    Public WithEvents _lblReqdFiles_8 As Label
    Public WithEvents chkFileBcfU As CheckBox
    Public WithEvents txtFileBcfU As TextBox
    Public WithEvents _SSTabAux_TabPage3 As TabPage
    Public WithEvents _lblReqdFiles_11 As Label
    Public WithEvents txtFileBcfD As TextBox
    Public WithEvents chkFileBcfD As CheckBox
    Public WithEvents _SSTabAux_TabPage4 As TabPage
    Public WithEvents _lblReqdFiles_9 As Label
    Public WithEvents txtFilePow As TextBox
    Public WithEvents chkFilePow As CheckBox
    Public WithEvents _SSTabAux_TabPage5 As TabPage
    Public WithEvents _lblReqdFiles_10 As Label
    Public WithEvents txtFileMet As TextBox
    Public WithEvents chkFileMet As CheckBox
    Public WithEvents _SSTabAux_TabPage6 As TabPage
    Public WithEvents SSTabAux As TabControl
    Public WithEvents tpAux As TabPage
    Public WithEvents SSTabMain As TabControl
    Public WithEvents btnBack As Button
    Public WithEvents btnNext As Button
    Public WithEvents _Label_1 As Label
End Class
End Namespace
