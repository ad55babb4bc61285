' Stands in for the WRDB.Controls split button: a Button whose right-hand part drops down a menu.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Controls

    Public Class SplitButton
        Inherits Button

        Public Property SplitMenuStrip As ContextMenuStrip
        Public Property SplitMenu As ContextMenu

    End Class

End Namespace
