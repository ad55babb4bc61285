' Stands in for the WRDB.Controls ContextMenuEventArgs: what DGVEditor's grid menu is about to do or
' has done, and to which rows.
Imports System.ComponentModel

Namespace Controls

    Public Class ContextMenuEventArgs
        Inherits CancelEventArgs

        ''' <summary>
        ''' The grid menu's actions. The callers were written against several versions of this list, so
        ''' each action's other names share its value (an insert is also InsertRowBefore, InsertRows and
        ''' RowInserted).
        ''' </summary>
        Public Enum ContextMenuTypeEnum
            Cut
            Copy
            Paste
            PasteCell = Paste
            PasteSelection = Paste
            PasteRowsBefore
            Clear
            InsertRow
            InsertRowBefore = InsertRow
            InsertRows = InsertRow
            RowInserted = InsertRow
            AppendRow
            RowDuplicated
            DeleteRow
            DeleteRows = DeleteRow
            RowDeleted = DeleteRow
            DeleteAll
            ClearAllRows = DeleteAll
            DeleteSelection = DeleteAll
            Undo
            Redo = Undo
            HorizontalScrollNudge
        End Enum

        Public Property ContextMenuType As ContextMenuTypeEnum
        Public Property RowIndex As Integer
        Public Property RowCount As Integer

        Public Sub New(MenuType As ContextMenuTypeEnum, Row As Integer, NumRows As Integer)
            ContextMenuType = MenuType : RowIndex = Row : RowCount = NumRows
        End Sub

    End Class

End Namespace
