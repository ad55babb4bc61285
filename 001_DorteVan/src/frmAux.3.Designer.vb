Namespace DorteVan
Partial Class frmAux
    Inherits System.Windows.Forms.Form

    Public WithEvents lblScaleXSect As Label
    Public WithEvents lblXSectIntake As Label
    Public WithEvents cboXSect As ComboBox
    Public WithEvents cboXSectIntake As ComboBox
    Public WithEvents lblXSect As Label
    Public WithEvents lblBCFNote As Label
    Public WithEvents _ssTabMain_TabPage0 As TabPage
    Public WithEvents btnGraphAll As Button
    Public WithEvents txtDescription3 As TextBox
    Public WithEvents txtDescription2 As TextBox
    Public WithEvents txtDescription1 As TextBox
    Public WithEvents btnEditAllFactors As Button
    Public WithEvents frameInterp As GroupBox
    Public WithEvents optStairStep As RadioButton
    Public WithEvents optLinear As RadioButton
    Public WithEvents lblTimeSeriesRange As Label
    Public WithEvents lblDescription As Label
    Public WithEvents frameXSectConst As GroupBox
    Public WithEvents ssTabSelected As TabControl
    Public WithEvents _ssTabSelected_TabPage0 As TabPage
    Public WithEvents lstXSects As CheckedListBox
    Public WithEvents _ssTabSelected_TabPage1 As TabPage
    Public WithEvents lstConstituents As CheckedListBox
    Public WithEvents chkOnlySelected As CheckBox
    Public WithEvents btnSelectNone As Button
    Public WithEvents btnSelectAll As Button
    Public WithEvents lblNumChecked As Label
    Public WithEvents frameRating As GroupBox
    Friend WithEvents dgRating As DataGridView
    Public WithEvents ssTabMain As TabControl
    Friend WithEvents Panel3 As Panel
    Friend WithEvents tblGeneral As TableLayoutPanel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents mnuEditUndo As ToolStripMenuItem
    Friend WithEvents sep4 As ToolStripSeparator
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Public WithEvents frameMetParameters As GroupBox
    Public WithEvents cboTemperature As ComboBox
    Public WithEvents cboCloudCover As ComboBox
    Public WithEvents cboXSectTo As ComboBox
    Public WithEvents cboXSectFrom As ComboBox
    Public WithEvents txtDust As TextBox
    Public WithEvents txtLatitude As TextBox
    Public WithEvents txtLongitude As TextBox
End Class
End Namespace
