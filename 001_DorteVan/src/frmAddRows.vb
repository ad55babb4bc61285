Namespace DorteVan
''' <summary>
''' Add Mapped Rows: lists the stations of a table, each mapped to a cross section of the HNP file
''' (the one the import specification already gives the station, else the one of the station's
''' name), and on OK adds a row to the owner's (frmImport) grid for each station mapped to one.
''' </summary>
Friend Class frmAddRows
    Inherits System.Windows.Forms.Form

    Private ReadOnly Table As WRDB.Graph.clsTable
    Friend ReadOnly dgMap As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
        .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    Friend Sub New(ByVal Table As WRDB.Graph.clsTable, ByVal Import As ImportType)
        Me.Table = Table
        Text = "Add Mapped Rows - " & Table.ToString
        Size = New Size(420, 400)
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange({btnCancel, btnOK})
        Controls.AddRange({dgMap, pnlButtons})
        AcceptButton = btnOK : CancelButton = btnCancel
        AddHandler btnOK.Click, AddressOf btnOK_Click

        Dim XSects As New List(Of String) From {""}
        For b As Integer = 0 To Hydro.NumBranches - 1
            For x As Integer = 0 To Hydro.Branch(b).NumXSects - 1
                XSects.Add(Hydro.Branch(b).XSect(x).Name)
            Next
        Next
        dgMap.Columns.Add("StationID", "Station ID")
        dgMap.Columns(0).ReadOnly = True
        dgMap.Columns.Add(New DataGridViewComboBoxColumn With {.HeaderText = "Cross Section", .DataSource = XSects})
        For Each StationID As String In StationIDs()
            Dim XSect As String = XSects.Find(Function(s) String.Equals(s, StationID, StringComparison.OrdinalIgnoreCase))
            For i As Integer = 0 To Import.NumXSects - 1
                If String.Equals(Import.XSect(i).StationID, StationID, StringComparison.OrdinalIgnoreCase) AndAlso XSects.Contains(Import.XSect(i).Name) Then XSect = Import.XSect(i).Name
            Next
            dgMap.Rows.Add(StationID, If(XSect, ""))
        Next
    End Sub

    ''' <summary>
    ''' Station IDs of the table, sorted.
    ''' </summary>
    Private Function StationIDs() As List(Of String)
        If Table.TableType = WRDB.Graph.clsTable.enumTableType.wrdMemoryTable Then
            StationIDs = New List(Of String)(Table.dsData.StationIDs)
        Else
            StationIDs = New List(Of String)
            Using rdr = Table.WRDBProject.DB.ExecuteReader("SELECT DISTINCT Station_ID FROM " & Table.TableName)
                Do While rdr.Read
                    If Not IsDBNull(rdr(0)) Then StationIDs.Add(CStr(rdr(0)))
                Loop
            End Using
        End If
        StationIDs.Sort()
    End Function

    ''' <summary>
    ''' Fills the unused rows of the owner's grid (adding rows to all four grids when short) with
    ''' the cross section, this table and the station.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As frmImport = CType(Owner, frmImport)
        dgMap.EndEdit()
        Dim Row As Integer = 0
        For Each r As DataGridViewRow In dgMap.Rows
            If TestNull(r.Cells(1).Value, "") = "" Then Continue For
            With f.dgXSect
                Do While Row < .RowCount AndAlso TestNull(.Item(1, Row).Value, "Click to Select...") <> "Click to Select..."
                    Row += 1
                Loop
                If Row = .RowCount Then
                    For Each dg As DataGridView In {f.dgXSect, f.dgScale, f.dgConversion, f.dgLoad}
                        dg.RowCount += 1
                    Next
                End If
                .Item(0, Row).Value = r.Cells(1).Value
                .Item(1, Row).Tag = Table
                .Item(1, Row).ToolTipText = Table.ToString
                .Item(1, Row).Value = Table.ToString
                .Item(2, Row).Value = r.Cells(0).Value
            End With
        Next
        f.chkStationID.Checked = True
    End Sub

End Class
End Namespace
