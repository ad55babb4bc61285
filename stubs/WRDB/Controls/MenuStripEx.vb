' Stands in for the WRDB.Controls MenuStripEx and ToolStripEx: strips that act on the first click
' into an inactive window when ClickThrough is set.
Imports System.Windows.Forms

Namespace Controls

    Public Class MenuStripEx
        Inherits MenuStrip

        Public Property ClickThrough As Boolean

    End Class

    Public Class ToolStripEx
        Inherits ToolStrip

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property ClickThrough As Boolean

    End Class

End Namespace
