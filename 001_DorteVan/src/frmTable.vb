' Shows one table in a read-only grid, taking its rows from one of three sources depending on the
' table's type. The caller must call SetTable before the form loads, because Load calls Refresh
' and Refresh reads the stored table. The window position is restored on load and saved on close
' under the same key. Any exception during loading or refreshing is passed to ErrorMsg instead of
' being raised.
Namespace DorteVan
Public Class frmTable

    Private dgvTable As WRDB.Controls.DGVEditor
    Private Table As WRDB.Graph.clsTable

    Private Sub frmTable_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' This key matches the one used in Load, so the position saved here is the one restored
        ' next time.
        SaveWindowPos("DorteVan 3.0", Me)

    End Sub

    Private Sub frmTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Call GetWindowPos("DorteVan 3.0", Me)

            Me.dgvTable = New WRDB.Controls.DGVEditor(dgTable)

            Me.Refresh()

        Catch ex As Exception

            ErrorMsg("", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Only the reference is stored, so the grid is not reloaded until Refresh runs.
    ''' </summary>
    Friend Sub SetTable(ByRef _Table As WRDB.Graph.clsTable)

        Table = _Table

    End Sub

    Friend Overloads Sub Refresh()

        Dim dt As System.Data.DataTable

        Try

            'Set busy cursor
            Me.UseWaitCursor = True
            ' DoEvents lets the wait cursor show before a load that may be slow.
            Application.DoEvents()

            With Me.dgTable
                .Columns.Clear()
                .Rows.Clear()
                .ReadOnly = True
                .AllowUserToOrderColumns = False
                .ColumnHeadersVisible = True
                .RowHeadersVisible = True
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Font = New Font(.DefaultCellStyle.Font.FontFamily, 8)
                ' The header font is built from the 8-point cell font set on the line above, so
                ' these two steps must stay in this order.
                .ColumnHeadersDefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Bold)
            End With

            'Create data table
            Dim ds As New DataSet
            dt = Nothing

            With Table
                ' A data group reads the active station's table, a BMD type reads the file named
                ' by DataSource, and any other type queries the project database.
                If Table.TableType = WRDB.Graph.clsTable.enumTableType.dtDataGroup Then

                    If Table.dsData.DataType = WRDB.Data.clsData.enumDataType.BMD Then
                        dt = Table.dsData.GetDataTable(Table.dsData.ActiveStationID)
                    ' For BMD data the active table stays as it is. An empty table name leaves dt
                    ' as Nothing, so the grid binds to nothing.
                    ElseIf .TableName <> "" Then
                        Table.dsData.ActiveTable = .TableName
                        dt = Table.dsData.GetDataTable(Table.dsData.ActiveStationID)
                    Else
                        'Nothing to do
                    End If

                ElseIf Table.TableType = WRDB.Graph.clsTable.enumTableType.dtBMD Then

                    'Get BMD data as data table
                    Dim BMD As New WRDB.Data.clsDataBMD
                    Try
                        BMD.Initialize(.DataSource)
                        dt = BMD.GetDataTable
                    Finally
                        BMD.Close()
                        BMD.Dispose()
                    End Try

                Else

                    'Add new table to DB
                    .WRDBProject.DB.AddTable(ds, .TableName, "Select * FROM " & .TableName)
                    ' AddTable fills the new DataSet, and its first table is shown.
                    dt = ds.Tables(0)

                End If

            End With

            'Set data source to table specified
            Me.dgTable.DataSource = dt

            'Tweak column properties
            Dim i As Integer
            Dim col As DataGridViewColumn

            ' Strings and dates are left-aligned, other types keep the right alignment set above,
            ' and sorting is turned off for every column.
            For i = 0 To Me.dgTable.Columns.Count - 1
                col = Me.dgTable.Columns(i)
                col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                If col.ValueType Is GetType(String) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf col.ValueType Is GetType(DateTime) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' Dates show as month/day/year with 24-hour time.
                    col.DefaultCellStyle.Format = "MM/dd/yyyy HH:mm"
                End If
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col = Nothing
            Next

            Me.dgTable.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)

        Catch ex As Exception

            ErrorMsg("", ex)

        Finally

            ' The cursor is reset even when loading fails.
            Me.UseWaitCursor = False

        End Try

    End Sub

End Class
End Namespace
