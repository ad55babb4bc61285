Namespace DorteVan
Partial Friend Class frmWizard
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents SSTabHydro As System.Windows.Forms.TabControl
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Image4 As System.Windows.Forms.PictureBox
    Public WithEvents tpHydro As System.Windows.Forms.TabPage
    Public WithEvents Combo2 As System.Windows.Forms.ComboBox
    Public WithEvents Combo3 As System.Windows.Forms.ComboBox
    Public WithEvents Text3 As System.Windows.Forms.TextBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command3 As System.Windows.Forms.Button
    Public WithEvents Text4 As System.Windows.Forms.TextBox
    Public WithEvents Text5 As System.Windows.Forms.TextBox
    Public WithEvents _btnOpen_14 As System.Windows.Forms.Button
    Public WithEvents _txtFile_14 As System.Windows.Forms.TextBox
    Public WithEvents _btnNew_14 As System.Windows.Forms.Button
    Public WithEvents _chkFile_14 As System.Windows.Forms.CheckBox
    Public WithEvents _btnOpen_15 As System.Windows.Forms.Button
    Public WithEvents _txtFile_15 As System.Windows.Forms.TextBox
    Public WithEvents _btnNew_15 As System.Windows.Forms.Button
    Public WithEvents _chkFile_15 As System.Windows.Forms.CheckBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents _Label_2 As System.Windows.Forms.Label
    Public WithEvents _Label_3 As System.Windows.Forms.Label
    Public WithEvents _lblReqdFiles_20 As System.Windows.Forms.Label
    Public WithEvents _lblReqdFiles_21 As System.Windows.Forms.Label
    Public WithEvents txtDescriptionQual As System.Windows.Forms.TextBox
    Public WithEvents _lblReqdFiles_19 As System.Windows.Forms.Label
    Public WithEvents _SSTabQual_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _lblReqdFiles_17 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents txtConst_0 As System.Windows.Forms.TextBox
    Public WithEvents txtConst_1 As System.Windows.Forms.TextBox
    Public WithEvents txtConst_2 As System.Windows.Forms.TextBox
    Public WithEvents txtConst_3 As System.Windows.Forms.TextBox
    Public WithEvents txtConst_4 As System.Windows.Forms.TextBox
    Public WithEvents txtConst_5 As System.Windows.Forms.TextBox
    Public WithEvents _SSTabQual_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _lblReqdFiles_22 As System.Windows.Forms.Label
    Public WithEvents _Label_4 As System.Windows.Forms.Label
    Public WithEvents _Label_5 As System.Windows.Forms.Label
    Public WithEvents _SSTabQual_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTabQual As System.Windows.Forms.TabControl
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Image5 As System.Windows.Forms.PictureBox
    Public WithEvents tpQual As System.Windows.Forms.TabPage
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Image3 As System.Windows.Forms.PictureBox
    Public WithEvents _lblReqdFiles_4 As System.Windows.Forms.Label
    Public WithEvents _lblReqdFiles_3 As System.Windows.Forms.Label
    Public WithEvents _lblReqdFiles_5 As System.Windows.Forms.Label
    Public WithEvents chkFileXsg As System.Windows.Forms.CheckBox
    Public WithEvents txtFileXsg As System.Windows.Forms.TextBox
    Public WithEvents _SSTabAux_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _lblReqdFiles_6 As System.Windows.Forms.Label
    Public WithEvents chkFileLat As System.Windows.Forms.CheckBox
    Public WithEvents txtFileLat As System.Windows.Forms.TextBox
#End Region
End Class
End Namespace
