' Declares part of a form holding a tab control and one tab page, both event-capable.
Namespace DorteVan
Partial Friend Class frmProject
    Inherits System.Windows.Forms.Form

    Public WithEvents _SSTabMain_TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' WithEvents lets methods with a Handles SSTabMain clause receive this control's events.
    ''' </summary>
    Public WithEvents SSTabMain As System.Windows.Forms.TabControl

End Class
End Namespace
