' Stands in for the WRDB.Controls split button: a Button whose right-hand part drops down a menu.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Controls

    ''' <summary>
    ''' A click on the arrow at the right drops SplitMenuStrip (or SplitMenu) down below the button;
    ''' a click anywhere else raises Click as a plain button does.
    ''' </summary>
    Public Class SplitButton
        Inherits Button

        Private Const SplitWidth As Integer = 16
        Private SplitClicked As Boolean

        Public Property SplitMenuStrip As ContextMenuStrip
        Public Property SplitMenu As ContextMenu

        Private ReadOnly Property HasMenu As Boolean
            Get
                Return SplitMenuStrip IsNot Nothing OrElse SplitMenu IsNot Nothing
            End Get
        End Property

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            SplitClicked = HasMenu AndAlso e.Button = MouseButtons.Left AndAlso e.X >= Width - SplitWidth
            If Not SplitClicked Then MyBase.OnMouseDown(e) : Exit Sub
            If SplitMenuStrip IsNot Nothing Then
                SplitMenuStrip.Show(Me, New Point(0, Height))
            Else
                SplitMenu.Show(Me, New Point(0, Height))
            End If
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            'a click on the split part only drops the menu
            If Not SplitClicked Then MyBase.OnClick(e)
            SplitClicked = False
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not HasMenu Then Exit Sub
            Dim x As Integer = Width - SplitWidth, cx As Integer = x + SplitWidth \ 2, cy As Integer = Height \ 2
            e.Graphics.DrawLine(SystemPens.ControlDark, x, 4, x, Height - 5)
            e.Graphics.FillPolygon(If(Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText), {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)})
        End Sub

    End Class

End Namespace
