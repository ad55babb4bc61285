Imports System.IO
Imports WRDB.Controls
Imports WRDB.Data

''' <summary>
''' The dialog of Extract > Aggregated (frmBMDUtil.4.vb). In space, the segments given the same name
''' in dgSegments become one segment holding their mean, weighted by cboWeightingVar when one is
''' chosen. In time, each variable is aggregated over the periods of cboAggregation with the
''' operation given in dgVariables (None leaves the variable out); the result is written to a new
''' BMD file over the main window's dates. Settings can be kept under a name as a section of
''' bmdutil.ini whose keys are the control names, as in the [LastBatch] section of a batch file.
''' </summary>
Public Class frmCalcAggregate
    Inherits Form

    Private ReadOnly dta As clsDataSource

    Friend WithEvents cboSettings As New ComboBox With {.Width = 200}
    Friend WithEvents btnSaveSettings As New Button With {.Text = "Save Settings", .AutoSize = True}
    Friend dgSegments As New DataGridView With {.Name = "dgSegments", .Dock = DockStyle.Fill}
    Friend dgVariables As New DataGridView With {.Name = "dgVariables", .Dock = DockStyle.Fill}
    Friend cboWeightingVar, cboAggregation, cboMonth1, cboDay1, cboMonth2, cboDay2, cboAssignedDateTime As ComboBox
    Friend WithEvents btnOK As New Button With {.Text = "OK"}
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' The keys of a named setting, one for each control holding part of it.
    ''' </summary>
    Private Shared ReadOnly SettingKeys As String() = {"dgSegments", "dgVariables", "cboWeightingVar", "cboAggregation", "cboMonth1", "cboDay1", "cboMonth2", "cboDay2", "cboAssignedDateTime"}
    Private ReadOnly IniFileName As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "bmdutil.ini")

    ''' <summary>
    ''' The grids list the segments and variables selected in the main window (all if none are):
    ''' each segment is first its own group and each variable is averaged.
    ''' </summary>
    Friend Sub New(dta As clsDataSource)
        Me.dta = dta
        Dim Months As String() = Enumerable.Range(1, 12).Select(Function(m) MonthName(m)).ToArray
        Dim Days As String() = Enumerable.Range(1, 31).Select(Function(d) d.ToString).ToArray
        cboWeightingVar = NewCombo("cboWeightingVar", {"(None)"}.Concat(dta.VarNames))
        cboAggregation = NewCombo("cboAggregation", [Enum].GetNames(GetType(InterpTimeSeries.enumAggregate)))
        cboMonth1 = NewCombo("cboMonth1", Months) : cboDay1 = NewCombo("cboDay1", Days)
        cboMonth2 = NewCombo("cboMonth2", Months) : cboDay2 = NewCombo("cboDay2", Days)
        cboAssignedDateTime = NewCombo("cboAssignedDateTime", {"Beginning of period", "Middle of period", "End of period"})
        cboAggregation.Text = "Day" : cboMonth1.Text = MonthName(4) : cboMonth2.Text = MonthName(10) : cboDay2.Text = "31"

        Dim Grids As New SplitContainer With {.Dock = DockStyle.Fill, .Width = 590, .SplitterDistance = 295}
        Grids.Panel1.Controls.Add(dgSegments) : Grids.Panel2.Controls.Add(dgVariables)
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 1}
        For Each r As Control In {Row("Named settings:", cboSettings, btnSaveSettings), Grids, Row("Weighting variable:", cboWeightingVar),
                                  Row("Time aggregation:", cboAggregation), Row("Growing season:", cboMonth1, cboDay1, New Label With {.Text = "to", .AutoSize = True, .Anchor = AnchorStyles.Left}, cboMonth2, cboDay2),
                                  Row("Assign date-time to:", cboAssignedDateTime), Row("", btnOK, btnCancel)}
            tbl.Controls.Add(r, 0, tbl.RowStyles.Count)
            tbl.RowStyles.Add(If(r Is Grids, New RowStyle(SizeType.Percent, 100), New RowStyle))
        Next
        Controls.Add(tbl)
        Text = "Aggregate Data"
        ClientSize = New Size(600, 480)
        AcceptButton = btnOK : CancelButton = btnCancel
        MinimizeBox = False : ShowInTaskbar = False : StartPosition = FormStartPosition.CenterParent

        Dim Segs As List(Of String) = BMDUtilForm.lstSegments.SelectedItems.Cast(Of String).ToList
        If Segs.Count = 0 Then Segs = dta.SegmentNames.ToList
        Dim Vars As List(Of String) = BMDUtilForm.lstVariables.SelectedItems.Cast(Of String).ToList
        If Vars.Count = 0 Then Vars = dta.VarNames.ToList
        With New DGVEditor(dgSegments)
            .SetHeadings("Segment~Aggregate As", False, Segs.Count)
            .ReadOnlyColumn(0) = True
        End With
        With New DGVEditor(dgVariables)
            .SetHeadings("Variable~Aggregation", False, Vars.Count)
            .ReadOnlyColumn(0) = True
            .SetColumnFormat(DGVEditor.enumColumnTypes.Combobox, 1, [Enum].GetNames(GetType(InterpTimeSeries.enumOperation)))
        End With
        For i As Integer = 0 To Segs.Count - 1
            dgSegments(0, i).Value = Segs(i) : dgSegments(1, i).Value = Segs(i)
        Next
        For i As Integer = 0 To Vars.Count - 1
            dgVariables(0, i).Value = Vars(i) : dgVariables(1, i).Value = InterpTimeSeries.enumOperation.Mean.ToString
        Next
        cboSettings.Items.AddRange(New clsIniFile(IniFileName, False).GetSectionNames.ToArray)
    End Sub

    Private Shared Function NewCombo(Name As String, Items As IEnumerable(Of String)) As ComboBox
        NewCombo = New ComboBox With {.Name = Name, .DropDownStyle = ComboBoxStyle.DropDownList, .Width = If(Name.StartsWith("cboDay"), 50, 150)}
        NewCombo.Items.AddRange(Items.ToArray)
        NewCombo.SelectedIndex = 0
    End Function

    Private Shared Function Row(Caption As String, ParamArray Ctls() As Control) As FlowLayoutPanel
        Row = New FlowLayoutPanel With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        Row.Controls.Add(New Label With {.Text = Caption, .Width = 130, .TextAlign = ContentAlignment.MiddleLeft})
        Row.Controls.AddRange(Ctls)
    End Function

    ''' <summary>
    ''' A grid is kept as its rows joined by semicolons, each row's two cells joined by a comma.
    ''' </summary>
    Private Function GetSetting(Key As String) As String
        Dim ctl As Control = Controls.Find(Key, True)(0)
        If TypeOf ctl Is DataGridView Then Return String.Join(";", CType(ctl, DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "," & r.Cells(1).Value))
        Return ctl.Text
    End Function

    ''' <summary>
    ''' A grid setting changes only the rows of the names it lists; the other rows keep their values.
    ''' </summary>
    Private Sub SetSetting(Key As String, Value As String)
        Dim ctl As Control = Controls.Find(Key, True)(0)
        If TypeOf ctl Is DataGridView Then
            For Each Pair As String() In Value.Split(";"c).Select(Function(p) p.Split(","c)).Where(Function(p) p.Length = 2)
                For Each r As DataGridViewRow In CType(ctl, DataGridView).Rows
                    If CStr(r.Cells(0).Value) = Pair(0) Then r.Cells(1).Value = Pair(1)
                Next
            Next
        Else
            ctl.Text = Value
        End If
    End Sub

    ''' <summary>
    ''' Sets the controls from a named section of bmdutil.ini or the [LastBatch] section of a batch file.
    ''' </summary>
    Friend Sub LoadSettings(Ini As clsIniFile, Section As String)
        For Each Key As String In SettingKeys
            If Ini.GetKeyText(Section, Key) <> "" Then SetSetting(Key, Ini.GetKeyText(Section, Key))
        Next
    End Sub

    Private Sub cboSettings_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboSettings.SelectionChangeCommitted
        LoadSettings(New clsIniFile(IniFileName, False), CStr(cboSettings.SelectedItem))
    End Sub

    Private Sub btnSaveSettings_Click(sender As Object, e As EventArgs) Handles btnSaveSettings.Click
        Try
            If cboSettings.Text.Trim = "" Then WarningMsg("Please enter a name for these settings.") : Exit Sub
            Dim Ini As New clsIniFile(IniFileName, True)
            For Each Key As String In SettingKeys
                Ini.AddKey(Key, GetSetting(Key), cboSettings.Text.Trim)
            Next
            Ini.Save("")
            If Not cboSettings.Items.Contains(cboSettings.Text.Trim) Then cboSettings.Items.Add(cboSettings.Text.Trim)
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            Dim dlg As New SaveFileDialog With {.AddExtension = True, .DefaultExt = "bmd", .Filter = "Binary Modeling Data|*.bmd", .Title = "Save Aggregated Data"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If Not Aggregate(dlg.FileName) Then Exit Sub
            BMDUtilForm.OpenDta(dlg.FileName)
            DialogResult = DialogResult.OK
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The first period starts at the start of the hour, day, month or year holding the first time;
    ''' water years start on October 1, climatic years on April 1, growing seasons on Month1/Day1.
    ''' </summary>
    Private Shared Function PeriodStart(dt As Date, Period As InterpTimeSeries.enumAggregate, Month1 As Integer, Day1 As Integer) As Date
        Select Case Period
            Case InterpTimeSeries.enumAggregate.Hour : Return dt.Date.AddHours(dt.Hour)
            Case InterpTimeSeries.enumAggregate.Month : Return New Date(dt.Year, dt.Month, 1)
            Case InterpTimeSeries.enumAggregate.CalendarYear : Return New Date(dt.Year, 1, 1)
            Case InterpTimeSeries.enumAggregate.WaterYear : Return New Date(If(dt.Month >= 10, dt.Year, dt.Year - 1), 10, 1)
            Case InterpTimeSeries.enumAggregate.ClimaticYear : Return New Date(If(dt.Month >= 4, dt.Year, dt.Year - 1), 4, 1)
            Case InterpTimeSeries.enumAggregate.Growing : Return New Date(dt.Year, Month1, Day1)
            Case Else : Return dt.Date
        End Select
    End Function

    ''' <summary>
    ''' Aggregates over the main window's dates and writes FileName (BMD); False if there is nothing to write.
    ''' </summary>
    Friend Function Aggregate(FileName As String) As Boolean
        Cursor = Cursors.WaitCursor
        Dim Groups As New List(Of String), Members As New List(Of List(Of Integer))
        For Each r As DataGridViewRow In dgSegments.Rows
            Dim s As Integer = dta.SegmentIndex(CStr(r.Cells(0).Value)), Group As String = CStr(r.Cells(1).Value)
            If s = -1 OrElse String.IsNullOrEmpty(Group) Then Continue For
            If Not Groups.Contains(Group) Then Groups.Add(Group) : Members.Add(New List(Of Integer))
            Members(Groups.IndexOf(Group)).Add(s)
        Next
        Dim Vars As New List(Of Integer), Ops As New List(Of InterpTimeSeries.enumOperation)
        For Each r As DataGridViewRow In dgVariables.Rows
            Dim v As Integer = dta.VarIndex(CStr(r.Cells(0).Value))
            Dim Op As InterpTimeSeries.enumOperation = [Enum].Parse(GetType(InterpTimeSeries.enumOperation), CStr(r.Cells(1).Value))
            If v <> -1 AndAlso Op <> InterpTimeSeries.enumOperation.None Then Vars.Add(v) : Ops.Add(Op)
        Next
        If Groups.Count = 0 OrElse Vars.Count = 0 Then WarningMsg("At least one segment and one variable with an aggregation other than None are needed.") : Return False

        ' In space: one series for each group and variable.
        Dim Weight As Integer = dta.VarIndex(cboWeightingVar.Text)
        Dim t1 As Integer = dta.TimeIndex(BMDUtilForm.dtStarting.Value), t2 As Integer = dta.TimeIndex(BMDUtilForm.dtEnding.Value)
        Dim Series(Groups.Count - 1, Vars.Count - 1) As InterpTimeSeries
        For t As Integer = t1 To t2
            Dim c(,) As Single = dta.Conc(t, True)
            For g As Integer = 0 To Groups.Count - 1
                For v As Integer = 0 To Vars.Count - 1
                    Dim Sum As Double = 0, SumWeights As Double = 0
                    For Each s As Integer In Members(g)
                        Dim w As Double = If(Weight = -1, 1, c(s, Weight))
                        Sum += w * c(s, Vars(v)) : SumWeights += w
                    Next
                    If t = t1 Then Series(g, v) = New InterpTimeSeries
                    Series(g, v).Add(dta.Time(t), CSng(Sum / SumWeights))
                Next
            Next
        Next

        ' In time: one row of values for each period (or each time, with no time aggregation).
        Dim Period As InterpTimeSeries.enumAggregate = cboAggregation.SelectedIndex
        Dim M1 As Integer = cboMonth1.SelectedIndex + 1, D1 As Integer = cboDay1.SelectedIndex + 1, M2 As Integer = cboMonth2.SelectedIndex + 1, D2 As Integer = cboDay2.SelectedIndex + 1
        Dim Times As New List(Of Date), Rows As New List(Of Single(,))
        Dim d As Date = PeriodStart(dta.Time(t1), Period, M1, D1)
        Do While If(Period = InterpTimeSeries.enumAggregate.None, Times.Count <= t2 - t1, d <= dta.Time(t2))
            Dim PeriodBegin As Date = d, Values(Groups.Count - 1, Vars.Count - 1) As Single
            For g As Integer = 0 To Groups.Count - 1
                For v As Integer = 0 To Vars.Count - 1
                    If Period = InterpTimeSeries.enumAggregate.None Then
                        Values(g, v) = Series(g, v).Values(Times.Count)
                    Else
                        d = PeriodBegin
                        Values(g, v) = Series(g, v).Aggregate(d, Ops(v), Period, M1, D1, M2, D2)
                    End If
                Next
            Next
            If Period = InterpTimeSeries.enumAggregate.None Then
                Times.Add(dta.Time(t1 + Times.Count))
            Else
                ' A growing season lies within its year; other periods run up to the next one.
                Dim PeriodEnd As Date = d
                If Period = InterpTimeSeries.enumAggregate.Growing Then PeriodBegin = New Date(PeriodBegin.Year, M1, D1) : PeriodEnd = New Date(PeriodBegin.Year, M2, D2)
                Times.Add(Choose(cboAssignedDateTime.SelectedIndex + 1, PeriodBegin, PeriodBegin.AddTicks((PeriodEnd - PeriodBegin).Ticks \ 2), PeriodEnd))
            End If
            Rows.Add(Values)
        Loop

        Dim bmd As New clsBMD(FileName, True, 1970, False, Times.Count, Groups.Count, Vars.Count)
        bmd.BypassBoundsChecking = True
        For g As Integer = 0 To Groups.Count - 1
            bmd.SegmentName(g) = Groups(g)
        Next
        For v As Integer = 0 To Vars.Count - 1
            bmd.VarName(v) = dta.VarName(Vars(v)) : bmd.VarUnits(v) = dta.VarUnits(Vars(v))
        Next
        For i As Integer = 0 To Times.Count - 1
            bmd.Time(i) = Times(i)
            bmd.Conc(i, True) = Rows(i)
        Next
        bmd.Close()
        Return True
    End Function

End Class
