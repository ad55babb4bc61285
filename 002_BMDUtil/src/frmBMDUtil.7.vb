Imports System.IO
Imports ZedGraph

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

#Region "Status bar and tabs"

    ''' <summary>
    ''' With text, shows it while a job runs and turns the status-bar link into Cancel. With none,
    ''' shows the size of the current selection and the link selects all again.
    ''' </summary>
    Friend Sub UpdateStatus(Optional Text As String = "")
        If Text = "" Then
            lnkSelectAll.Text = "Select All"
            If dta Is Nothing Then
                StatusText.Text = ""
            Else
                Dim NumSeg, NumVar, NumTimes, NumValues, MaxValues As Long
                GetNumSelected(NumSeg, NumVar, NumTimes, NumValues, MaxValues)
                StatusText.Text = String.Format("Selected {0:N0} segments, {1:N0} variables and {2:N0} times ({3:N0} of {4:N0} values)", NumSeg, NumVar, NumTimes, NumValues, MaxValues)
            End If
        Else
            lnkSelectAll.Text = "Cancel"
            StatusText.Text = Text
        End If
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Fills whichever tab is showing: 0 = Info, 1 = Graph, 2 = Table.
    ''' </summary>
    Private Sub ResetTab()
        Select Case TabControl1.SelectedIndex
            Case 0 : ResetInfo()
            Case 1 : ResetGraph()
            Case 2 : ResetData()
        End Select
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ResetTab()
    End Sub

    ''' <summary>
    ''' The graph is drawn only while the second tab is showing: one curve for each selected
    ''' variable at each selected segment, over the dates chosen. A computed dataset shows the
    ''' second file minus the first, as the table does; with Compare Datasets checked, every open
    ''' dataset that has the segment and variable adds its own curve.
    ''' </summary>
    Private Sub ResetGraph()
        Try
            If TabControl1.SelectedIndex <> 1 Then Exit Sub
            Dim pane As GraphPane = Zed.GraphPane
            With pane
                .CurveList.Clear()
                .Title.IsVisible = False
                .XAxis.Type = AxisType.Date
                .XAxis.Title.Text = "Date-Time"
                .XAxis.MajorGrid.IsVisible = True
                .YAxis.Title.Text = "Value"
                .YAxis.MajorGrid.IsVisible = True
                .Legend.Position = LegendPos.BottomCenter
            End With
            If dta IsNot Nothing Then
                Dim Sources As New List(Of clsDataSource)
                If mnuViewCompare.Checked AndAlso Not IsCalculated Then Sources.AddRange(lstDta) Else Sources.Add(dta)
                Dim rot As New ColorSymbolRotator
                For Each Seg As String In lstSegments.SelectedItems
                    For Each Var As String In lstVariables.SelectedItems
                        For Each ds As clsDataSource In Sources
                            Dim s As Integer = ds.SegmentIndex(Seg), v As Integer = ds.VarIndex(Var)
                            If s = -1 OrElse v = -1 Then Continue For
                            Dim y As Single() = ds.Conc(v, s)
                            If IsCalculated Then
                                Dim y2 As Single() = lstDta(1).Conc(lstDta(1).VarIndex(Var), lstDta(1).SegmentIndex(Seg))
                                ReDim Preserve y(Math.Min(y.Length, y2.Length) - 1)
                                For t As Integer = 0 To y.Length - 1 : y(t) = y2(t) - y(t) : Next
                            End If
                            Dim pts As New PointPairList
                            For t As Integer = CInt(ds.TimeIndex(dtStarting.Value)) To CInt(Math.Min(ds.TimeIndex(dtEnding.Value), y.Length - 1))
                                pts.Add(New XDate(ds.Time(t)), y(t))
                            Next
                            Dim Label As String = Seg & "-" & Var & If(Sources.Count > 1, " (" & Path.GetFileName(ds.FileName) & ")", "")
                            pane.AddCurve(Label, pts, rot.NextColor, SymbolType.None)
                        Next
                    Next
                Next
            End If
            Zed.AxisChange()
            Zed.Invalidate()
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        Finally
            UpdateStatus("")
        End Try
    End Sub

    Private Sub mnuViewCompare_Click(sender As Object, e As EventArgs) Handles mnuViewCompare.Click
        ResetGraph()
    End Sub

    Private Sub mnuViewDifferences_Click(sender As Object, e As EventArgs) Handles mnuViewDifferences.Click
        CreateDifferencesDataset()
    End Sub

    Private Sub chkScientific_CheckedChanged(sender As Object, e As EventArgs) Handles chkScientific.CheckedChanged
        ResetData()
    End Sub

    ''' <summary>
    ''' The "Stand by..." child that ResetInfo puts under Descriptions, Segments and Times is
    ''' replaced by the list itself when the node is first opened.
    ''' </summary>
    Private Sub tvInfo_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles tvInfo.BeforeExpand
        Try
            With e.Node
                If dta Is Nothing OrElse .Nodes.Count <> 1 OrElse .Nodes(0).Text <> "Stand by..." Then Exit Sub
                tvInfo.BeginUpdate()
                .Nodes.Clear()
                If .Text.StartsWith("Descriptions:") Then
                    For Each s As String In dta.Descriptions
                        .Nodes.Add(s)
                    Next
                ElseIf .Text.StartsWith("Segments:") Then
                    For i As Long = 0 To dta.NumSegments - 1
                        Dim SegNode As TreeNode = .Nodes.Add(dta.SegmentName(i))
                        For Each s As String In dta.SegmentMetadata(i)
                            If s <> "" Then SegNode.Nodes.Add(s)
                        Next
                    Next
                ElseIf .Text.StartsWith("Times:") Then
                    For i As Long = 0 To dta.NumTimes - 1
                        .Nodes.Add(dta.Time(i).ToString(MyDateTimeFormat))
                    Next
                End If
            End With
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        Finally
            tvInfo.EndUpdate()
        End Try
    End Sub

#End Region

#Region "Selection"

    Private Sub frmBMDUtil_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.A Then
            SelectAll()
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub mnuSelectAll_Click(sender As Object, e As EventArgs) Handles mnuSelectAll.Click
        SelectAll()
    End Sub

    Private Sub txtSegments_Enter(sender As Object, e As EventArgs) Handles txtSegments.Enter, txtVariables.Enter
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub txtSegments_TextChanged(sender As Object, e As EventArgs) Handles txtSegments.TextChanged, txtVariables.TextChanged
        RefreshForm()
    End Sub

    Private Sub cboHydOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboHydOption.SelectedIndexChanged
        If dta Is Nothing Then Exit Sub
        dta.HydOption = cboHydOption.SelectedIndex
        RefreshForm()
    End Sub

    Private Sub btnSegments_Click(sender As Object, e As EventArgs) Handles btnSegments.Click
        ApplyFilter(lstSegments)
    End Sub

    Private Sub btnVariables_Click(sender As Object, e As EventArgs) Handles btnVariables.Click
        ApplyFilter(lstVariables)
    End Sub

    Private Sub mnuFilter_Click(sender As Object, e As EventArgs) Handles mnuFilter.Click
        ApplyFilter(ContextMenuStrip1.SourceControl)
    End Sub

    ''' <summary>
    ''' Opens the filter builder over the current dataset's segment or variable table and selects
    ''' in the list the names that the filter leaves.
    ''' </summary>
    Private Sub ApplyFilter(lst As ListBox)
        Try
            If dta Is Nothing Then Exit Sub
            Dim frm As New frmFilter(If(lst Is lstSegments, dta.GetSegmentTable, dta.GetVariableTable))
            If frm.ShowDialog(Me) = DialogResult.OK Then
                IsLoading = True
                lst.ClearSelected()
                For Each Item As String In frm.SelectedItems
                    Dim i As Integer = lst.Items.IndexOf(Item)
                    If i <> -1 Then lst.SetSelected(i, True)
                Next
                IsLoading = False
                lst_SelectedIndexChanged(lst, EventArgs.Empty)
            End If
            frm.Dispose()
        Catch ex As Exception
            IsLoading = False
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

#End Region

#Region "Options and Help"

    ''' <summary>
    ''' Edits a copy of the options. Making the copy pushes the defaults to the libraries, so the
    ''' options kept are applied again whether the dialog is accepted or not.
    ''' </summary>
    Private Sub mnuFileOptions_Click(sender As Object, e As EventArgs) Handles mnuFileOptions.Click, tbOptions.Click
        Try
            Dim dlg As New frmOptions(Options.Clone)
            If dlg.ShowDialog(Me) = DialogResult.OK Then Options = dlg.Options
            dlg.Dispose()
            Options.SetProperties()
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub mnuHelpVersion_Click(sender As Object, e As EventArgs) Handles mnuHelpVersion.Click
        Try
            StartProcess(Path.Combine(My.Application.Info.DirectoryPath, "Help", "VersionHistory.txt"))
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

#End Region

End Class
