' Declares the form's two toolbars, a display group box, a check-all button, five display
' checkboxes and a diagram picture box as WithEvents fields, so Handles clauses in the class can
' bind to their events.
Namespace DorteVan
Partial Friend Class frmProject
    Inherits System.Windows.Forms.Form

    Public WithEvents Toolbar As ToolStrip
    Public WithEvents tbFileList As ToolStrip
    Public WithEvents frameDisplay As GroupBox
    Public WithEvents btnCheckAll As Button
    Public WithEvents chkLatInflows As CheckBox
    Public WithEvents chkXSectNames As CheckBox
    Public WithEvents chkMetFiles As CheckBox
    Public WithEvents chkHeatLoads As CheckBox
    Public WithEvents chkWithdrawals As CheckBox
    Public WithEvents picDiagram As PictureBox
End Class
End Namespace
