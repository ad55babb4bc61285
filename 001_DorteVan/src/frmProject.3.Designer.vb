Namespace DorteVan
Partial Class frmProject
    Inherits System.Windows.Forms.Form
#Region "Código generado por el Diseñador de Windows Forms "
    Public WithEvents MainMenu1 As WRDB.Controls.MenuStripEx
    Public WithEvents ImageListMenu As ImageList
    Public WithEvents ilToolbar As ImageList
    Public WithEvents _Toolbar_Button1 As ToolStripButton
    Public WithEvents _Toolbar_Button2 As ToolStripButton
    Public WithEvents _Toolbar_Button3 As ToolStripButton
    Public WithEvents _Toolbar_Button4 As ToolStripButton
    Public WithEvents _Toolbar_Button5 As ToolStripSeparator
    Public WithEvents _Toolbar_Button6 As ToolStripButton
    Public WithEvents _Toolbar_Button7 As ToolStripButton
    Public WithEvents _Toolbar_Button8 As ToolStripButton
    Public WithEvents _Toolbar_Button9 As ToolStripSeparator
    Public WithEvents tbRunH As ToolStripButton
    Public WithEvents tbRunQ As ToolStripButton
    Public WithEvents _Toolbar_Button12 As ToolStripButton
    Public WithEvents _Toolbar_Button13 As ToolStripButton
    Public WithEvents _Toolbar_Button14 As ToolStripSeparator
    Public WithEvents _Toolbar_Button16 As ToolStripButton
    Public WithEvents lblDescription As Label
    Public WithEvents txtHnp As TextBox
    Public WithEvents txtQnp As TextBox
    Public WithEvents cboBcfH As ComboBox
    Public WithEvents txtLatH As TextBox
    Public WithEvents txtWit As TextBox
    Public WithEvents txtXsg As TextBox
    Public WithEvents FrameAuxH As GroupBox
    Public WithEvents txtLatQ As TextBox
    Public WithEvents cboBcfQ As ComboBox
    Public WithEvents txtPow As TextBox
    Public WithEvents cboMet As ComboBox
    Public WithEvents FrameAuxQ As GroupBox
    Public WithEvents txtDescription As TextBox
    Public WithEvents _SSTabMain_TabPage0 As TabPage
    Public WithEvents _SSTabMain_TabPage1 As TabPage
    Public WithEvents lblOther As Label
    Public WithEvents lvFileList As System.Windows.Forms.ListView
    Public WithEvents ilLargeIcons As System.Windows.Forms.ImageList
    Public WithEvents tbFileListAdd As System.Windows.Forms.ToolStripButton
    Public WithEvents tbFileListRemove As System.Windows.Forms.ToolStripButton
    Public WithEvents tbFileListSep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tbFileListRun As System.Windows.Forms.ToolStripButton
    Public WithEvents tbFileListSep2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tbFileListLgIcon As System.Windows.Forms.ToolStripButton
    Public WithEvents tbFileListSmIcon As System.Windows.Forms.ToolStripButton
    Public WithEvents tbFileListList As System.Windows.Forms.ToolStripButton
    Public WithEvents ilSmallIcons As System.Windows.Forms.ImageList
    Public WithEvents picDummyPictureBox As PictureBox
#End Region
End Class
End Namespace
