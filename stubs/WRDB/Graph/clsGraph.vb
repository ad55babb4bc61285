' Stands in for the WRDB graphing program (WRDB.Graph.clsGraph): opens the data tables that a .Graph
' settings file lists ([Tables] NumTables; [TableN] DataSource = a BMD or other data file) and plots
' the stations and PCodes picked from them as time series with ZedGraph.
Imports WRDB.Data
Imports ZedGraph

Namespace Graph

    Public Class clsGraph

        ''' <summary>
        ''' Shows the graph window for GraphFile ("" gives an empty graph), titled Title, modal if Modal.
        ''' </summary>
        Public Sub ShowGraph(ByVal Owner As Object, ByVal GraphFile As String, ByVal Modal As Boolean, ByVal Title As String)
            Dim frm As New frmGraphWindow(GraphFile, Title)
            If Modal Then
                frm.ShowDialog(TryCast(Owner, IWin32Window))
                frm.Dispose()
            Else
                frm.Show(TryCast(Owner, IWin32Window))
            End If
        End Sub

        Private Class frmGraphWindow
            Inherits Form

            Private ReadOnly Tables As New List(Of clsData)
            Private ReadOnly cboTable As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
            Private ReadOnly lstStations As New ListBox With {.Dock = DockStyle.Fill, .SelectionMode = SelectionMode.MultiExtended, .IntegralHeight = False}
            Private ReadOnly lstPCodes As New ListBox With {.Dock = DockStyle.Bottom, .Height = 160, .SelectionMode = SelectionMode.MultiExtended, .IntegralHeight = False}
            Private ReadOnly Zed As New ZedGraphControl With {.Dock = DockStyle.Fill}
            Private Filling As Boolean = False

            Public Sub New(ByVal GraphFile As String, ByVal Title As String)
                Text = Title
                Size = New Size(900, 600)
                Dim pnlLeft As New Panel With {.Dock = DockStyle.Left, .Width = 200}
                pnlLeft.Controls.AddRange({lstStations, New Splitter With {.Dock = DockStyle.Bottom}, lstPCodes, cboTable})
                Controls.AddRange({Zed, New Splitter With {.Dock = DockStyle.Left}, pnlLeft})
                With Zed.GraphPane
                    .Title.Text = Title
                    .XAxis.Type = AxisType.Date
                    .XAxis.Title.Text = "Date"
                    .YAxis.Title.Text = "Value"
                End With
                If GraphFile <> "" AndAlso IO.File.Exists(GraphFile) Then
                    Dim Ini As New clsIniFile(GraphFile, False)
                    For i As Integer = 0 To Val(Ini.GetKeyText("Tables", "NumTables")) - 1
                        Dim DataSource As String = Ini.GetKeyText($"Table{i}", "DataSource")
                        If IO.File.Exists(DataSource) Then Tables.Add(clsData.Instantiate(DataSource))
                    Next
                End If
                cboTable.Items.AddRange(Tables.Select(Function(t) IO.Path.GetFileName(t.FileName)).ToArray)
                AddHandler cboTable.SelectedIndexChanged, AddressOf cboTable_SelectedIndexChanged
                AddHandler lstStations.SelectedIndexChanged, Sub() Plot()
                AddHandler lstPCodes.SelectedIndexChanged, Sub() Plot()
                If cboTable.Items.Count > 0 Then cboTable.SelectedIndex = 0
            End Sub

            ''' <summary>
            ''' Lists the stations and PCodes of the chosen table and plots its first station and PCode.
            ''' </summary>
            Private Sub cboTable_SelectedIndexChanged(sender As Object, e As EventArgs)
                Dim Data As clsData = Tables(cboTable.SelectedIndex)
                Filling = True
                lstStations.Items.Clear() : lstStations.Items.AddRange(Data.StationIDs.ToArray)
                lstPCodes.Items.Clear() : lstPCodes.Items.AddRange(Data.PCodes.ToArray)
                If lstStations.Items.Count > 0 Then lstStations.SelectedIndex = 0
                If lstPCodes.Items.Count > 0 Then lstPCodes.SelectedIndex = 0
                Filling = False
                Plot()
            End Sub

            ''' <summary>
            ''' One curve per chosen station and PCode of the chosen table.
            ''' </summary>
            Private Sub Plot()
                If Filling OrElse cboTable.SelectedIndex = -1 Then Exit Sub
                Dim Pane As GraphPane = Zed.GraphPane
                Pane.CurveList.Clear()
                Dim Colors() As Color = {Color.Blue, Color.Red, Color.Green, Color.Orange, Color.Purple, Color.Brown, Color.Teal, Color.Magenta}
                For Each Station As String In lstStations.SelectedItems
                    For Each PCode As String In lstPCodes.SelectedItems
                        Dim Points As New PointPairList
                        For Each r As DataRow In Tables(cboTable.SelectedIndex).GetDataTable(Station, PCode).Rows
                            Points.Add(New XDate(CDate(r("Date_Time"))), CDbl(r("Result")))
                        Next
                        Pane.AddCurve($"{PCode} at {Station}", Points, Colors(Pane.CurveList.Count Mod Colors.Length), SymbolType.None)
                    Next
                Next
                Zed.AxisChange()
                Zed.Invalidate()
            End Sub

            Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
                For Each Data As clsData In Tables
                    Data.Dispose()
                Next
                MyBase.OnFormClosed(e)
            End Sub

        End Class

    End Class

End Namespace
