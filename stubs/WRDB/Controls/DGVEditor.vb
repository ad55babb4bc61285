' Stands in for the WRDB.Controls DGVEditor: wraps a DataGridView with headings, column formats,
' validation, undo and a cut/copy/paste/insert/delete context menu.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports MenuType = WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum

Namespace Controls

    ''' <summary>
    ''' Grid editor helper. It is not a control: it holds the grid it was given and handles its edit,
    ''' key and menu events. BeforeContextMenu (cancelable) is raised before a menu action and
    ''' AfterContextMenu after it; HasBeenModified whenever the user changes the grid.
    ''' </summary>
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

        ''' <summary>One undo entry: the old value of a cell, an inserted row, or a deleted row with its values.</summary>
        Private Class UndoItem
            Public Action As enumUndoAction, Col As Integer, Row As Integer, Value As Object, Values As Object(), Ticks As Integer
        End Class

        Private Class ValidationRule
            Public ValueType As Type, AllowBlank As Boolean, MinValue As Object, MaxValue As Object
        End Class

        Private Shared Editors As New Runtime.CompilerServices.ConditionalWeakTable(Of DataGridView, DGVEditor)
        Private WithEvents dgv As DataGridView
        Private WithEvents mnu As New ContextMenuStrip
        Private Doc As PrintDocument
        Private UndoList As New List(Of UndoItem)
        Private Rules As New Dictionary(Of Integer, ValidationRule)
        Private EditValue As Object
        Private _AllowRowChange, _AutoNumberRows As Boolean

        Public Sub New(Grid As DataGridView, Optional GridFont As Font = Nothing, Optional BackColor As Color = Nothing, Optional AltBackColor As Color = Nothing, Optional RowHeight As Integer = 0, Optional PrintDoc As PrintDocument = Nothing)
            'a grid wrapped again (as frmPreferences does on each refresh) leaves its earlier editor
            Dim Old As DGVEditor = Nothing
            If Editors.TryGetValue(Grid, Old) Then
                If Grid.ContextMenuStrip Is Old.mnu Then Grid.ContextMenuStrip = Nothing
                Old.dgv = Nothing
                Editors.Remove(Grid)
            End If
            Editors.Add(Grid, Me)
            dgv = Grid
            Doc = PrintDoc
            If GridFont IsNot Nothing Then dgv.Font = GridFont
            If Not BackColor.IsEmpty Then dgv.DefaultCellStyle.BackColor = BackColor
            If Not AltBackColor.IsEmpty Then dgv.AlternatingRowsDefaultCellStyle.BackColor = AltBackColor
            If RowHeight > 0 Then dgv.RowTemplate.Height = RowHeight
            _AllowRowChange = dgv.AllowUserToAddRows
            Dim Actions() As MenuType = {MenuType.Cut, MenuType.Copy, MenuType.Paste, MenuType.Clear, MenuType.InsertRow, MenuType.AppendRow, MenuType.DeleteRow, MenuType.DeleteAll, MenuType.Undo}
            Dim Captions() As String = "Cu&t|&Copy|&Paste|C&lear|&Insert Rows|A&ppend Rows|&Delete Rows|Delete &All Rows|&Undo".Split("|"c)
            For i As Integer = 0 To Actions.Length - 1
                If i = 4 OrElse i = 8 Then mnu.Items.Add(New ToolStripSeparator)
                mnu.Items.Add(Captions(i)).Tag = Actions(i)
            Next
            If Doc IsNot Nothing Then mnu.Items.Add(New ToolStripSeparator) : mnu.Items.Add("P&rint...").Tag = "Print"
            If dgv.ContextMenuStrip Is Nothing Then dgv.ContextMenuStrip = mnu
        End Sub

        Public ReadOnly Property DataGridView As DataGridView
            Get
                Return dgv
            End Get
        End Property

        Public Property IsModified As Boolean

        ''' <summary>Whether rows may be added and deleted (by the user and through the menu).</summary>
        Public Property AllowRowChange As Boolean
            Get
                Return _AllowRowChange
            End Get
            Set(value As Boolean)
                _AllowRowChange = value
                dgv.AllowUserToAddRows = value
                dgv.AllowUserToDeleteRows = value
            End Set
        End Property

        ''' <summary>Numbers the row headers now and again after each row insert, delete or undo.</summary>
        Public Property AutoNumberRows As Boolean
            Get
                Return _AutoNumberRows
            End Get
            Set(value As Boolean)
                _AutoNumberRows = value
                If value Then RenumberRows()
            End Set
        End Property

        Public Property ReadOnlyColumn(Col As Integer) As Boolean
            Get
                Return dgv.Columns(Col).ReadOnly
            End Get
            Set(value As Boolean)
                dgv.Columns(Col).ReadOnly = value
            End Set
        End Property

        ''' <summary>Number of rows, not counting the new-row placeholder.</summary>
        Private Function DataRowCount() As Integer
            Return If(dgv.NewRowIndex >= 0, dgv.NewRowIndex, dgv.Rows.Count)
        End Function

        Private Sub SetModified()
            IsModified = True
            RaiseEvent HasBeenModified(Me, EventArgs.Empty)
        End Sub

#Region "Layout"

        ''' <summary>
        ''' Creates the columns from Headings ("Name|(units)~Name2": '~' separates columns, '|' breaks
        ''' the heading onto another line) and NumRows empty rows.
        ''' </summary>
        Public Sub SetHeadings(Headings As String, AllowRowChanges As Boolean, NumRows As Integer, Optional NumberRows As Boolean = False)
            With dgv
                .Rows.Clear()
                .Columns.Clear()
                For Each Heading As String In Headings.Split("~"c)
                    .Columns.Add(New DataGridViewTextBoxColumn With {.Name = Heading.Split("|"c)(0), .HeaderText = Heading.Replace("|", vbCrLf), .SortMode = DataGridViewColumnSortMode.NotSortable})
                    'a "Date/Time" column holds dates
                    If Heading.StartsWith("Date") Then .Columns(.ColumnCount - 1).ValueType = GetType(Date) : .Columns(.ColumnCount - 1).DefaultCellStyle.Format = "MM/dd/yyyy HH:mm"
                Next
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
                AllowRowChange = AllowRowChanges
                'a grid whose form supplies the values (CellValueNeeded) is virtual; its rows are the form's, so no new-row line
                If FormSuppliesValues() Then .VirtualMode = True : .AllowUserToAddRows = False
                'a grid given its rows keeps that many (rows are inserted and appended from the menu); an empty one grows by its new-row line
                If NumRows > 0 Then .Rows.Add(NumRows) : .AllowUserToAddRows = False
                .AutoResizeColumnHeadersHeight()
            End With
            Rules.Clear()
            UndoList.Clear()
            AutoNumberRows = NumberRows
        End Sub

        ''' <summary>Whether the grid has a CellValueNeeded handler (the event's key is found by name: it differs between .NET and Mono).</summary>
        Private Function FormSuppliesValues() As Boolean
            Dim Key = GetType(DataGridView).GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).FirstOrDefault(Function(f) f.Name.Replace("_", "").ToUpper.Contains("CELLVALUENEEDED"))
            Dim Handlers = CType(GetType(Component).GetProperty("Events", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dgv), EventHandlerList)
            Return Key IsNot Nothing AndAlso Handlers(Key.GetValue(Nothing)) IsNot Nothing
        End Function

        ''' <summary>
        ''' Turns column Col into a drop-down list of Items (Combobox, wrdStringList, DropDown), a link
        ''' column (Items is then a Boolean: whether visited links change colour) or a date-time column.
        ''' A replaced column starts out empty.
        ''' </summary>
        Public Sub SetColumnFormat(ColType As enumColumnTypes, Col As Integer, Optional Items As Object = Nothing)
            Dim Old As DataGridViewColumn = dgv.Columns(Col), NewCol As DataGridViewColumn
            Select Case ColType
                Case enumColumnTypes.DateTimeString
                    Old.ValueType = GetType(Date)
                    Old.DefaultCellStyle.Format = "MM/dd/yyyy HH:mm"
                    Exit Sub
                Case enumColumnTypes.Link
                    NewCol = New DataGridViewLinkColumn
                Case Else
                    Dim cbo As New DataGridViewComboBoxColumn With {.FlatStyle = FlatStyle.Flat}
                    If TypeOf Items Is IEnumerable AndAlso Not TypeOf Items Is String Then
                        For Each Item As Object In CType(Items, IEnumerable)
                            cbo.Items.Add(Item)
                        Next
                    End If
                    NewCol = cbo
            End Select
            With NewCol
                .Name = Old.Name : .HeaderText = Old.HeaderText : .Width = Old.Width : .Visible = Old.Visible
                .ReadOnly = Old.ReadOnly : .Frozen = Old.Frozen : .SortMode = DataGridViewColumnSortMode.NotSortable
                .DefaultCellStyle = Old.DefaultCellStyle
            End With
            dgv.Columns.RemoveAt(Col)
            dgv.Columns.Insert(Col, NewCol)
            'set once the column is in the grid (Mono fails on a link column outside one)
            If ColType = enumColumnTypes.Link Then CType(NewCol, DataGridViewLinkColumn).TrackVisitedState = TypeOf Items Is Boolean AndAlso CBool(Items)
        End Sub

        ''' <summary>Makes one cell a drop-down list of Items; its value (or DefaultValue when blank) stays.</summary>
        Public Sub SetCellFormatList(Col As Integer, Row As Integer, Items As IEnumerable, DefaultValue As String, Sorted As Boolean)
            Dim List As New List(Of String)
            For Each Item As Object In Items
                List.Add(CStr(Item))
            Next
            If Sorted Then List.Sort()
            Dim Value As String = Convert.ToString(dgv(Col, Row).Value)
            If Value = "" Then Value = DefaultValue
            If Value <> "" AndAlso Not List.Contains(Value) Then List.Insert(0, Value)
            Dim Cell As New DataGridViewComboBoxCell With {.FlatStyle = FlatStyle.Flat}
            Cell.Items.AddRange(List.ToArray)
            dgv(Col, Row) = Cell
            Cell.Value = If(Value = "", Nothing, Value)
        End Sub

        ''' <summary>Values typed or pasted into column Col must convert to ValueType and lie within MinValue..MaxValue (Nothing: no limit).</summary>
        Public Sub SetColumnValidation(Col As Integer, ValueType As Type, AllowBlank As Boolean, MinValue As Object, MaxValue As Object)
            Rules(Col) = New ValidationRule With {.ValueType = ValueType, .AllowBlank = AllowBlank, .MinValue = MinValue, .MaxValue = MaxValue}
        End Sub

        ''' <summary>Sets the width of column Col to fit SampleText.</summary>
        Public Sub SetColumnWidth(Col As Integer, SampleText As String)
            With dgv.Columns(Col)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Width = TextRenderer.MeasureText(SampleText, If(.DefaultCellStyle.Font, dgv.Font)).Width + 20
            End With
        End Sub

        ''' <summary>Gives columns FirstCol..LastCol one width: the widest of their sizes by Mode and of SampleText.</summary>
        Public Sub AutoResizeColumnsEqual(FirstCol As Integer, LastCol As Integer, Mode As DataGridViewAutoSizeColumnMode, SampleText As String)
            LastCol = Math.Min(LastCol, dgv.ColumnCount - 1)
            Dim w As Integer = If(SampleText = "", 0, TextRenderer.MeasureText(SampleText, dgv.Font).Width + 10)
            For c As Integer = FirstCol To LastCol
                If Mode <> DataGridViewAutoSizeColumnMode.None AndAlso Mode <> DataGridViewAutoSizeColumnMode.NotSet AndAlso Mode <> DataGridViewAutoSizeColumnMode.Fill Then dgv.AutoResizeColumn(c, Mode)
                w = Math.Max(w, dgv.Columns(c).Width)
            Next
            For c As Integer = FirstCol To LastCol
                dgv.Columns(c).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                dgv.Columns(c).Width = w
            Next
        End Sub

        Public Sub AddRowItems(Items As Object())
            dgv.Rows.Add(Items)
        End Sub

        ''' <summary>Numbers the row headers 1, 2, ... and widens them to fit.</summary>
        Public Sub RenumberRows()
            For r As Integer = 0 To DataRowCount() - 1
                dgv.Rows(r).HeaderCell.Value = CStr(r + 1)
            Next
            Dim w As Integer = TextRenderer.MeasureText(CStr(DataRowCount()), If(dgv.RowHeadersDefaultCellStyle.Font, dgv.Font)).Width + 24
            If dgv.RowHeadersVisible AndAlso dgv.RowHeadersWidth < w AndAlso
                (dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing OrElse dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing) Then dgv.RowHeadersWidth = w
        End Sub

#End Region

#Region "Undo"

        Public Sub AddUndo(Col As Integer, Row As Integer, Ticks As Integer)
            AddUndo(Col, Row, enumUndoAction.ValueChange, Ticks)
        End Sub

        ''' <summary>
        ''' Records how to undo a change that is about to be made (ValueChange, DeleteRow) or has just been
        ''' made (InsertRow) at Col, Row. Entries with the same Ticks are undone together.
        ''' </summary>
        Public Sub AddUndo(Col As Integer, Row As Integer, Action As enumUndoAction, Ticks As Integer)
            Dim u As New UndoItem With {.Action = Action, .Col = Col, .Row = Row, .Ticks = Ticks}
            If Row < dgv.Rows.Count Then
                If Action = enumUndoAction.ValueChange Then u.Value = dgv(Col, Row).Value
                If Action = enumUndoAction.DeleteRow Then u.Values = (From c As DataGridViewColumn In dgv.Columns Select dgv(c.Index, Row).Value).ToArray
            End If
            UndoList.Add(u)
        End Sub

        Public Sub ClearUndo()
            UndoList.Clear()
        End Sub

        ''' <summary>Undoes the last NumSteps changes (each step is all the entries sharing one Ticks value).</summary>
        Public Sub Undo(NumSteps As Integer)
            If dgv.IsCurrentCellInEditMode Then dgv.CancelEdit() : dgv.EndEdit()
            For i As Integer = 1 To NumSteps
                If UndoList.Count = 0 Then Exit For
                Dim Ticks As Integer = UndoList(UndoList.Count - 1).Ticks
                Do While UndoList.Count > 0 AndAlso UndoList(UndoList.Count - 1).Ticks = Ticks
                    Dim u As UndoItem = UndoList(UndoList.Count - 1)
                    UndoList.RemoveAt(UndoList.Count - 1)
                    Select Case u.Action
                        Case enumUndoAction.ValueChange
                            If u.Row < dgv.Rows.Count AndAlso u.Col < dgv.ColumnCount Then dgv(u.Col, u.Row).Value = u.Value
                        Case enumUndoAction.InsertRow
                            If u.Row < DataRowCount() Then dgv.Rows.RemoveAt(u.Row)
                        Case enumUndoAction.DeleteRow
                            Dim r As Integer = Math.Min(u.Row, DataRowCount())
                            If r = DataRowCount() Then dgv.Rows.Add() Else dgv.Rows.Insert(r, 1)
                            If u.Values IsNot Nothing Then
                                For c As Integer = 0 To Math.Min(u.Values.Length, dgv.ColumnCount) - 1
                                    dgv(c, r).Value = u.Values(c)
                                Next
                            End If
                    End Select
                Loop
                SetModified()
            Next
            If AutoNumberRows Then RenumberRows()
        End Sub

#End Region

#Region "Editing"

        Private Sub dgv_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgv.CellBeginEdit
            EditValue = dgv(e.ColumnIndex, e.RowIndex).Value
        End Sub

        Private Sub dgv_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellEndEdit
            If Convert.ToString(EditValue) = Convert.ToString(dgv(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub
            UndoList.Add(New UndoItem With {.Action = enumUndoAction.ValueChange, .Col = e.ColumnIndex, .Row = e.RowIndex, .Value = EditValue, .Ticks = Environment.TickCount})
            SetModified()
        End Sub

        Private Sub dgv_RowsChangedByUser(sender As Object, e As DataGridViewRowEventArgs) Handles dgv.UserAddedRow, dgv.UserDeletedRow
            SetModified()
        End Sub

        Private Sub dgv_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgv.CellValidating
            Dim Rule As ValidationRule = Nothing
            If Not dgv.IsCurrentCellInEditMode OrElse Not Rules.TryGetValue(e.ColumnIndex, Rule) Then Exit Sub
            Dim Msg As String = CheckValue(Rule, Convert.ToString(e.FormattedValue), Nothing)
            dgv.Rows(e.RowIndex).ErrorText = Msg
            If Msg <> "" Then e.Cancel = True
        End Sub

        ''' <summary>Returns "" if Text is valid by Rule (Value is then the converted value), else why not.</summary>
        Private Function CheckValue(Rule As ValidationRule, Text As String, ByRef Value As Object) As String
            Text = Text.Trim
            Value = Nothing
            If Text = "" Then Return If(Rule.AllowBlank, "", "A value is required.")
            Try
                Value = If(Rule.ValueType Is GetType(Date), CDate(Text), Convert.ChangeType(Text, Rule.ValueType))
            Catch ex As Exception
                Return String.Format("'{0}' is not a valid {1} value.", Text, Rule.ValueType.Name)
            End Try
            If IsNumeric(Value) AndAlso ((Rule.MinValue IsNot Nothing AndAlso CDbl(Value) < CDbl(Rule.MinValue)) OrElse (Rule.MaxValue IsNot Nothing AndAlso CDbl(Value) > CDbl(Rule.MaxValue))) Then
                Return String.Format("The value must be between {0} and {1}.", If(Rule.MinValue, "-"), If(Rule.MaxValue, "-"))
            End If
            Return ""
        End Function

        ''' <summary>Converts pasted Text for column Col: by its validation rule, else by its value type.</summary>
        Private Function ParseCell(Col As Integer, Text As String, ByRef Value As Object) As Boolean
            Dim Rule As ValidationRule = Nothing
            If Rules.TryGetValue(Col, Rule) Then Return CheckValue(Rule, Text, Value) = ""
            Dim t As Type = dgv.Columns(Col).ValueType
            If t Is Nothing OrElse t Is GetType(String) OrElse t Is GetType(Object) Then Value = Text : Return True
            Return CheckValue(New ValidationRule With {.ValueType = t, .AllowBlank = True}, Text, Value) = ""
        End Function

        Private Sub SetCell(Col As Integer, Row As Integer, Text As String, Ticks As Integer)
            Dim Value As Object = Nothing
            If dgv(Col, Row).ReadOnly OrElse Not ParseCell(Col, Text, Value) Then Exit Sub
            AddUndo(Col, Row, enumUndoAction.ValueChange, Ticks)
            dgv(Col, Row).Value = Value
        End Sub

        Private Sub dgv_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgv.DataError
            'a value that a list cell doesn't hold, or a typed value that doesn't parse: show it blank rather than a dialog
            e.ThrowException = False
        End Sub

#End Region

#Region "Context menu"

        Private Function IsAllowed(Action As MenuType) As Boolean
            Select Case Action
                Case MenuType.Copy : Return True
                Case MenuType.Undo : Return UndoList.Count > 0
                Case MenuType.Cut, MenuType.Paste, MenuType.Clear : Return Not dgv.ReadOnly
                Case Else : Return AllowRowChange AndAlso Not dgv.ReadOnly
            End Select
        End Function

        Private Sub mnu_Opening(sender As Object, e As CancelEventArgs) Handles mnu.Opening
            For Each Item As ToolStripItem In mnu.Items
                If TypeOf Item.Tag Is MenuType Then Item.Enabled = IsAllowed(CType(Item.Tag, MenuType))
            Next
        End Sub

        Private Sub mnu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnu.ItemClicked
            mnu.Close()
            If TypeOf e.ClickedItem.Tag Is MenuType Then
                DoMenu(CType(e.ClickedItem.Tag, MenuType))
            ElseIf "Print".Equals(e.ClickedItem.Tag) Then
                Dim Rpt As New clsReport(Doc)
                Rpt.AddDataGridView(dgv)
                Rpt.PrintReport(True)
            End If
        End Sub

        Private Sub dgv_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv.CellMouseDown
            'a right click on an unselected cell selects it, so the menu acts where the user clicked
            If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso Not dgv(e.ColumnIndex, e.RowIndex).Selected Then dgv.CurrentCell = dgv(e.ColumnIndex, e.RowIndex)
        End Sub

        Private Sub dgv_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv.KeyDown
            Dim Action As MenuType
            Select Case e.KeyData
                Case Keys.Control Or Keys.C : Action = MenuType.Copy
                Case Keys.Control Or Keys.X : Action = MenuType.Cut
                Case Keys.Control Or Keys.V : Action = MenuType.Paste
                Case Keys.Control Or Keys.Z : Action = MenuType.Undo
                Case Keys.Delete : If dgv.SelectedRows.Count > 0 Then Exit Sub Else Action = MenuType.Clear
                Case Else : Exit Sub
            End Select
            e.Handled = True
            DoMenu(Action)
        End Sub

        ''' <summary>Raises BeforeContextMenu, does Action unless cancelled, then raises AfterContextMenu.</summary>
        Private Sub DoMenu(Action As MenuType)
            If Not IsAllowed(Action) Then Exit Sub
            Try
                Dim First As Integer = Integer.MaxValue, Last As Integer = -1
                For Each Cell As DataGridViewCell In dgv.SelectedCells
                    If Cell.RowIndex < DataRowCount() Then First = Math.Min(First, Cell.RowIndex) : Last = Math.Max(Last, Cell.RowIndex)
                Next
                If Last < 0 Then First = If(dgv.CurrentCell Is Nothing, DataRowCount(), Math.Min(dgv.CurrentCell.RowIndex, DataRowCount())) : Last = First - 1
                Dim Count As Integer = Last - First + 1
                Select Case Action
                    Case MenuType.InsertRow : Count = Math.Max(Count, 1)
                    Case MenuType.AppendRow : First = DataRowCount() : Count = Math.Max(Count, 1)
                    Case MenuType.DeleteAll : First = 0 : Count = DataRowCount()
                End Select
                Dim e As New ContextMenuEventArgs(Action, First, Count)
                RaiseEvent BeforeContextMenu(Me, e)
                If e.Cancel Then Exit Sub
                dgv.EndEdit()
                Dim Ticks As Integer = Environment.TickCount
                Select Case Action
                    Case MenuType.Copy : CopyCells()
                    Case MenuType.Cut : CopyCells() : FillCells("", Ticks)
                    Case MenuType.Paste : PasteCells(Ticks)
                    Case MenuType.Clear : FillCells("", Ticks)
                    Case MenuType.InsertRow, MenuType.AppendRow : InsertRows(First, Count, Ticks)
                    Case MenuType.DeleteRow, MenuType.DeleteAll
                        For r As Integer = First + Count - 1 To First Step -1
                            AddUndo(0, r, enumUndoAction.DeleteRow, Ticks)
                        Next
                        If Count = DataRowCount() Then dgv.Rows.Clear() Else For r As Integer = First + Count - 1 To First Step -1 : dgv.Rows.RemoveAt(r) : Next
                    Case MenuType.Undo : Undo(1)
                End Select
                If Action <> MenuType.Copy Then SetModified()
                If AutoNumberRows Then RenumberRows()
                RaiseEvent AfterContextMenu(Me, e)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Grid Editor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub

        Private Sub InsertRows(First As Integer, Count As Integer, Ticks As Integer)
            If First >= DataRowCount() Then First = DataRowCount() : dgv.Rows.Add(Count) Else dgv.Rows.Insert(First, Count)
            For r As Integer = First To First + Count - 1
                AddUndo(0, r, enumUndoAction.InsertRow, Ticks)
            Next
        End Sub

        ''' <summary>Copies the selected cells as tab-separated lines (unselected cells inside the block are blank).</summary>
        Private Sub CopyCells()
            Dim Cells = dgv.SelectedCells.Cast(Of DataGridViewCell)().Where(Function(c) c.RowIndex < DataRowCount())
            If Not Cells.Any Then Exit Sub
            Dim sb As New System.Text.StringBuilder
            For r As Integer = Cells.Min(Function(c) c.RowIndex) To Cells.Max(Function(c) c.RowIndex)
                Dim Line As New List(Of String)
                For c As Integer = Cells.Min(Function(x) x.ColumnIndex) To Cells.Max(Function(x) x.ColumnIndex)
                    If dgv.Columns(c).Visible Then Line.Add(If(dgv(c, r).Selected, Convert.ToString(dgv(c, r).FormattedValue), ""))
                Next
                sb.Append(String.Join(vbTab, Line)).Append(vbCrLf)
            Next
            Clipboard.SetText(sb.ToString)
        End Sub

        ''' <summary>
        ''' Pastes tab-separated clipboard text with its top left at the selection's top left, adding rows
        ''' at the end when rows may change. One value pasted on several selected cells fills them all.
        ''' </summary>
        Private Sub PasteCells(Ticks As Integer)
            If Not Clipboard.ContainsText Then Exit Sub
            Dim Lines() As String = Clipboard.GetText.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
            If Lines.Length = 1 AndAlso Not Lines(0).Contains(vbTab) AndAlso dgv.SelectedCells.Count > 1 Then
                FillCells(Lines(0), Ticks)
                Exit Sub
            End If
            Dim r0 As Integer, c0 As Integer
            If dgv.SelectedCells.Count > 0 Then
                Dim Cells = dgv.SelectedCells.Cast(Of DataGridViewCell)()
                r0 = Cells.Min(Function(c) c.RowIndex) : c0 = Cells.Min(Function(c) c.ColumnIndex)
            ElseIf dgv.CurrentCell IsNot Nothing Then
                r0 = dgv.CurrentCell.RowIndex : c0 = dgv.CurrentCell.ColumnIndex
            End If
            If AllowRowChange AndAlso r0 + Lines.Length > DataRowCount() Then InsertRows(DataRowCount(), r0 + Lines.Length - DataRowCount(), Ticks)
            For i As Integer = 0 To Math.Min(Lines.Length, DataRowCount() - r0) - 1
                Dim c As Integer = c0
                For Each Text As String In Lines(i).Split(ChrW(9))
                    Do While c < dgv.ColumnCount AndAlso Not dgv.Columns(c).Visible : c += 1 : Loop
                    If c >= dgv.ColumnCount Then Exit For
                    SetCell(c, r0 + i, Text, Ticks)
                    c += 1
                Next
            Next
        End Sub

        ''' <summary>Sets every selected cell to Text ("" clears them).</summary>
        Private Sub FillCells(Text As String, Ticks As Integer)
            For Each Cell As DataGridViewCell In dgv.SelectedCells
                If Cell.RowIndex < DataRowCount() Then SetCell(Cell.ColumnIndex, Cell.RowIndex, Text, Ticks)
            Next
        End Sub

#End Region

    End Class

End Namespace
