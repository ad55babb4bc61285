' Stands in for the WRDB.Controls DGVEditor: wraps a DataGridView with headings, column formats,
' validation, undo and a cut/copy/paste/insert/delete context menu.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Controls

    Public Class DGVEditor

        Public Enum enumColumnTypes
            Combobox
            wrdStringList
            DropDown
            Link
            DateTimeString
        End Enum

        Public Enum enumUndoAction
            ValueChange
            InsertRow
            DeleteRow
        End Enum

        Public Enum operatorType
            EqualTo
            NotEqualTo
            LessThan
            GreaterThan
        End Enum

        Public Event BeforeContextMenu(sender As Object, e As ContextMenuEventArgs)
        Public Event AfterContextMenu(sender As Object, e As ContextMenuEventArgs)
        Public Event HasBeenModified(sender As Object, e As EventArgs)

        Private WithEvents dgv As DataGridView

        Public Sub New(Grid As DataGridView, Optional GridFont As Font = Nothing, Optional BackColor As Color = Nothing, Optional AltBackColor As Color = Nothing, Optional RowHeight As Integer = 0, Optional PrintDoc As PrintDocument = Nothing)
            dgv = Grid
        End Sub

        Public ReadOnly Property DataGridView As DataGridView
            Get
                Return dgv
            End Get
        End Property

        Public Property IsModified As Boolean
        Public Property AllowRowChange As Boolean
        Public Property AutoNumberRows As Boolean

        Public Property ReadOnlyColumn(Col As Integer) As Boolean
            Get
                Return dgv.Columns(Col).ReadOnly
            End Get
            Set(value As Boolean)
                dgv.Columns(Col).ReadOnly = value
            End Set
        End Property

        Public Sub SetHeadings(Headings As String, AllowRowChanges As Boolean, NumRows As Integer, Optional NumberRows As Boolean = False)
        End Sub

        Public Sub SetColumnFormat(ColType As enumColumnTypes, Col As Integer, Optional Items As Object = Nothing)
        End Sub

        Public Sub SetCellFormatList(Col As Integer, Row As Integer, Items As IEnumerable, DefaultValue As String, Sorted As Boolean)
        End Sub

        Public Sub SetColumnValidation(Col As Integer, ValueType As Type, AllowBlank As Boolean, MinValue As Object, MaxValue As Object)
        End Sub

        Public Sub SetColumnWidth(Col As Integer, SampleText As String)
        End Sub

        Public Sub AutoResizeColumnsEqual(FirstCol As Integer, LastCol As Integer, Mode As DataGridViewAutoSizeColumnMode, SampleText As String)
        End Sub

        Public Sub AddRowItems(Items As Object())
            dgv.Rows.Add(Items)
        End Sub

        Public Sub RenumberRows()
        End Sub

        Public Sub AddUndo(Col As Integer, Row As Integer, Ticks As Integer)
            AddUndo(Col, Row, enumUndoAction.ValueChange, Ticks)
        End Sub

        Public Sub AddUndo(Col As Integer, Row As Integer, Action As enumUndoAction, Ticks As Integer)
        End Sub

        Public Sub ClearUndo()
        End Sub

        Public Sub Undo(NumSteps As Integer)
        End Sub

    End Class

End Namespace
