' A dialog for building a row-filter expression over a given DataTable, showing its rows in a grid
' that re-filters live as the expression is edited. The constructor stores the table, and Load
' binds it, lists the visible columns and applies the incoming FilterString. Adding a clause
' appends column, value and the chosen conjunction to the text box. Each text change calls
' ResetFilter, which rebinds the grid and remembers the last expression that applied. OK collects
' one name per row still shown into SelectedItems and returns the final text in FilterString.
Imports WRDB.Data

Public Class frmFilter

    Private ReadOnly dtFilter As New DataTable
    ''' <summary>
    ''' Input expression applied on Load and result returned on OK; between those it holds the last
    ''' expression that applied without error.
    ''' </summary>
    Public FilterString As Object = ""
    ''' <summary>
    ''' Filled only by OK, so it stays Nothing after Cancel.
    ''' </summary>
    Public SelectedItems As List(Of String)

    Public Sub New(dt As DataTable)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dtFilter = dt

    End Sub

    Private Sub btnAddFilter_Click(sender As Object, e As EventArgs) Handles btnAddFilter.Click

        Dim strText As String = txtFilter.Text
        Dim ColumnName As String = cboColumnName.Text
        Dim AllNumeric As Boolean = True

        ' Blank or null cells are skipped, so a column holding "", "3" and "4.5" counts as
        ' numeric, as does a column with no non-blank values; the scan stops at the first other
        ' value.
        For Each dr As DataRow In dtFilter.Rows
            If Not (TestNull(dr(ColumnName), "").trim = "" Or IsNumeric(dr(ColumnName))) Then
                AllNumeric = False
                Exit For
            End If
        Next

        ' A clause already present is joined to the new one with the conjunction picked in
        ' cboCondition.
        If strText <> "" Then strText += " " & cboCondition.Text & " "

        ' A value mentioning NULL, such as IS NOT NULL, is placed straight after the column name.
        If cboFilter.Text.ToUpper.Contains("NULL") Then
            strText += String.Format("{0} {1}", ColumnName, cboFilter.Text)
        ElseIf dgFilter.Columns(ColumnName).ValueType Is GetType(String) Then
            If AllNumeric Then
                ' Text columns whose values are all numeric are compared as Double; "=" is added
                ' only for a bare number, so "5" gives "CONVERT(Col,'System.Double') = 5" while
                ' ">= 5" is kept as typed.
                strText += String.Format("CONVERT({0},'System.Double') {1} {2}", ColumnName, IIf(IsNumeric(cboFilter.Text), "=", ""), cboFilter.Text)
            Else
                ' Apostrophes are stripped from the value on validation, so the quotes here hold;
                ' wildcards such as *stream* pass through to LIKE.
                strText += String.Format("{0} LIKE '{1}'", ColumnName, cboFilter.Text)
            End If

        ElseIf dgFilter.Columns(ColumnName).ValueType Is GetType(Double) Or
            dgFilter.Columns(ColumnName).ValueType Is GetType(Decimal) Then
            ' Same rule: "12" becomes "Col = 12" and "< 12" becomes "Col < 12".
            strText += String.Format("{0} {1} {2}", ColumnName, IIf(IsNumeric(cboFilter.Text), "=", ""), cboFilter.Text)
        ElseIf dgFilter.Columns(ColumnName).ValueType Is GetType(Date) Then
            ' The operator is added only when the value parses as a date, and the value is
            ' inserted unquoted.
            strText += String.Format("{0} {1} {2}", ColumnName, IIf(IsDate(cboFilter.Text), "=", ""), cboFilter.Text)
        Else
            strText += String.Format("{0} = {1}", ColumnName, cboFilter.Text)
        End If

        cboFilter.Text = ""
        txtFilter.Text = strText
        ResetFilter()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnClearFilters_Click(sender As Object, e As EventArgs) Handles btnClearFilters.Click
        txtFilter.Text = ""
        ResetFilter()
    End Sub

    Private Sub btnHints_Click(sender As Object, e As EventArgs) Handles btnHints.Click

        MessageBox.Show(("Text columns are filtered by selecting an exact match or by" &
                        " typing wildcard characters (e.g., *stream* finds 'Downstream' and " &
                        "'Trout Stream Park'); the character case is ignored. For an exact match, " &
                        "select on the drop-down or double-click a cell in the grid.\n\n" &
                        "Numeric columns are filtered by exact matches or you can add " &
                        "comparison operators like <, >=, etc.\n\n" &
                        "You can build more complex filtering criteria by editing the current " &
                        "filter string, perhaps adding parenthesis or changing AND to OR conditions.").Replace("\n", vbCr), "Selection Hints",
                        MessageBoxButtons.OK)

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        SelectedItems = New List(Of String)
        For Each dr As DataGridViewRow In dgFilter.Rows
            ' Takes NAME if the table has it, else DESCRIPTION; null cells become empty strings,
            ' and only rows passing the current filter are in the grid.
            SelectedItems.Add(TestNull(dr.Cells(IIf(dtFilter.Columns.Contains("NAME"), "NAME", "DESCRIPTION")).Value, ""))
        Next
        FilterString = txtFilter.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    ''' <summary>
    ''' Also runs when the conjunction changes. Cells are read by the combo's position, treating the
    ''' nth listed column as the nth grid column.
    ''' </summary>
    Private Sub cboColumnName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboColumnName.SelectedIndexChanged, cboCondition.SelectedIndexChanged

        'this code populates the Filter combo box with the items found in the selected column

        If cboColumnName.Text = "" Then Exit Sub
        cboFilter.Text = ""
        Dim boxitems As New List(Of String)
        Dim itemString As String
        For Each dgr As DataGridViewRow In dgFilter.Rows
            itemString = TestNull(dgr.Cells(cboColumnName.SelectedIndex).Value, "")
            ' Repeated values appear once, in order of first appearance; all nulls collapse to one
            ' empty entry.
            If Not boxitems.Contains(itemString) Then boxitems.Add(itemString)
        Next

        With cboFilter
            .Text = ""
            .Items.Clear()
            .Items.AddRange(boxitems.ToArray())
        End With

    End Sub

    Private Sub cboFilter_Enter(sender As Object, e As EventArgs) Handles cboFilter.Enter
        ' While the value box has focus, Enter adds the clause instead of closing.
        AcceptButton = btnAddFilter
    End Sub

    Private Sub cboFilter_Leave(sender As Object, e As EventArgs) Handles cboFilter.Leave
        AcceptButton = btnOK
    End Sub

    Private Sub cboFilter_Validated(sender As Object, e As EventArgs) Handles cboFilter.Validated
        cboFilter.Text = cboFilter.Text.Replace("'", "")
    End Sub

    Private Sub dgFilter_DoubleClick(sender As Object, e As EventArgs) Handles dgFilter.DoubleClick
        ' Picks the clicked cell's column and value, then adds an exact-match clause through the
        ' Add button's handler.
        cboColumnName.SelectedIndex = dgFilter.SelectedCells(0).ColumnIndex
        cboFilter.Text = TestNull(dgFilter.SelectedCells(0).Value, "")
        btnAddFilter.PerformClick()
    End Sub

    Private Sub dgFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles dgFilter.KeyDown
        If e.KeyCode = Keys.Enter Then btnOK.PerformClick()
    End Sub

    Private Sub dgFilter_SelectionChanged(sender As Object, e As EventArgs) Handles dgFilter.SelectionChanged
        ' Skipped until Load has filled the column list, since setting an index on an empty combo
        ' would throw.
        If dgFilter.SelectedCells.Count > 0 AndAlso
            cboColumnName.Items.Count > 0 Then cboColumnName.SelectedIndex = dgFilter.SelectedCells(0).ColumnIndex
    End Sub

    Private Sub frmFilter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Restores the position that the Closing handler saves under the same key.
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        'build a filter form to add filters
        dgFilter.DataSource = dtFilter
        txtFilter.Text = FilterString
        ResetFilter()

        With dgFilter
            cboColumnName.Items.Clear()
            For Each dgc As DataGridViewColumn In .Columns
                If dgc.Visible Then cboColumnName.Items.Add(dgc.Name)
            Next
        End With

        If cboColumnName.Items.Count > 0 Then cboColumnName.SelectedIndex = 0

    End Sub

    Private Sub frmFilter_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub ResetFilter()

        ' A fresh BindingSource over whatever the grid is currently bound to.
        Dim bs As New BindingSource(dgFilter.DataSource, dgFilter.DataMember)
        ' Kept so a failed expression can fall back to the last one that worked.
        Dim savefilter As String = FilterString

        Try
            Dim strNewFilter As String = txtFilter.Text

            If strNewFilter = "" Then
                bs.RemoveFilter()
                cboCondition.Visible = False
            Else
                bs.RemoveFilter()
                ' A malformed expression such as a half-typed "Col >" throws here, jumping to the
                ' Catch before the grid is rebound.
                bs.Filter = strNewFilter

                cboCondition.Visible = True
                ' The conjunction resets to the first choice after each change.
                cboCondition.SelectedIndex = 0
            End If

            dgFilter.DataSource = bs

            ' Reached only when the filter was accepted.
            FilterString = strNewFilter
        Catch ex As Exception
            FilterString = savefilter
            bs.Filter = FilterString
        End Try

    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        ' Runs on every keystroke; incomplete expressions leave the grid showing its previous
        ' rows.
        ResetFilter()
    End Sub

End Class
