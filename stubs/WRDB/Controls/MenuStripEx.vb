' Stands in for the WRDB.Controls MenuStripEx and ToolStripEx: strips that act on the first click
' into an inactive window when ClickThrough is set.
Imports System.Windows.Forms

Namespace Controls

    Friend Module modClickThrough
        Private Const WM_MOUSEACTIVATE As Integer = &H21
        Private Const MA_ACTIVATE As Integer = 1
        Private Const MA_ACTIVATEANDEAT As Integer = 2

        ''' <summary>
        ''' Turns "activate and eat the click" into "activate", so the click that activates the window
        ''' also reaches the strip item.
        ''' </summary>
        Friend Sub ClickThroughMessage(ClickThrough As Boolean, ByRef m As Message)
            If ClickThrough AndAlso m.Msg = WM_MOUSEACTIVATE AndAlso m.Result = New IntPtr(MA_ACTIVATEANDEAT) Then m.Result = New IntPtr(MA_ACTIVATE)
        End Sub
    End Module

    Public Class MenuStripEx
        Inherits MenuStrip

        Public Property ClickThrough As Boolean

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            ClickThroughMessage(ClickThrough, m)
        End Sub

    End Class

    Public Class ToolStripEx
        Inherits ToolStrip

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property ClickThrough As Boolean

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            ClickThroughMessage(ClickThrough, m)
        End Sub

    End Class

End Namespace
