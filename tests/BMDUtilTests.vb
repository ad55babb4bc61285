Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BMD2Net
Imports BMDUtil
Imports Xunit

''' <summary>
''' Drives the BMDUtil main window as a user would. A timer hands every other window to OnDialog
''' (which closes it) once, as soon as it shows (the start-up file dialog, message boxes, About),
''' noting its title in Dismissed. The test classes share one collection, so one window runs at a time.
''' </summary>
Public MustInherit Class BMDUtilWindow
    Implements IDisposable

    ''' <summary>
    ''' The window under test. xUnit makes a new instance of the test class for each test, so every
    ''' test gets a fresh window, a fresh temporary folder and an empty Seen set.
    ''' </summary>
    Protected ReadOnly frm As New frmBMDUtil
    ''' <summary>
    ''' Holds the title of each window that Closer_Tick handed to OnDialog, in the order they
    ''' appeared, plus the message of any exception OnDialog threw. Tests assert on it to check
    ''' which windows showed.
    ''' </summary>
    Protected ReadOnly Dismissed As New List(Of String)
    ''' <summary>
    ''' The default handler closes the window unchanged. Tests replace it to fill in a dialog and
    ''' press its button. It still runs while the main window's code is waiting on a modal dialog,
    ''' because that dialog pumps messages and the timer ticks on the UI thread.
    ''' </summary>
    Protected OnDialog As Action(Of Form) = Sub(f) f.Close()
    ''' <summary>
    ''' A Windows Forms timer, so Tick runs on the UI thread roughly every 100 ms, both inside any
    ''' modal dialog loop and during Application.DoEvents.
    ''' </summary>
    Private WithEvents Closer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' A unique folder under the temp path for this instance's files. Dispose deletes it together
    ''' with its contents.
    ''' </summary>
    Protected ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)).FullName
    ''' <summary>
    ''' The base time of every file the tests write: BMD times are hours after it and BMD2 frames
    ''' are days after it.
    ''' </summary>
    Protected ReadOnly Start As New Date(2020, 6, 1)
    ''' <summary>
    ''' HashSet.Add returns False for a form that was already handled. A window that stays open
    ''' across several ticks is therefore recorded and handed to OnDialog only once.
    ''' </summary>
    Private ReadOnly Seen As New HashSet(Of Form)

    Public Sub New()
        ' The timer starts before Show, so any window raised while the main window loads is
        ' already being answered.
        Closer.Start()
        frm.Show()
        ' Pumps the messages queued by Show so that loading finishes before the test body runs.
        For i = 1 To 20 : Application.DoEvents() : Next
        ' Windows dismissed during start-up must not count against a test's assertions on
        ' Dismissed.
        Dismissed.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A test may already have closed the window, for example through File > Exit, and a
        ' disposed form must not be closed again.
        If Not frm.IsDisposed Then frm.Close()
        Closer.Stop()
        ' The recursive delete removes the files the test wrote along with the folder.
        Directory.Delete(Folder, True)
    End Sub

    Private Sub Closer_Tick(sender As Object, e As EventArgs) Handles Closer.Tick
        ' The open forms are copied to a list first, because closing a form inside the loop
        ' changes Application.OpenForms and would break a live enumeration.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f Is frm OrElse Not Seen.Add(f) Then Continue For
            ' The title is recorded before the handler runs, so it is listed even when the handler
            ' throws.
            Dismissed.Add(f.Text)
            Try
                OnDialog(f)
            Catch ex As Exception
                ' The exception message goes into Dismissed so that tests asserting an exact or
                ' empty list fail. The form is closed so the test does not hang on a modal window.
                Dismissed.Add(ex.Message) : f.Close()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Segments Seg1..Seg3 and variables DO, Temp at NumTimes hourly times; the value at segment s,
    ''' variable v and hour h is (100 s + 10 v + h) * Scale (0-based), from hour First on.
    ''' </summary>
    Protected Function WriteBmd(Name As String, NumTimes As Integer, Optional First As Integer = 0, Optional Scale As Single = 1) As String
        Dim f = Path.Combine(Folder, Name)
        Dim bmd As New clsBMD(f, True, 1970, False, NumTimes, 3, 2)
        bmd.BypassBoundsChecking = True
        For s = 0 To 2 : bmd.SegmentName(s) = "Seg" & s + 1 : Next
        bmd.VarName(0) = "DO" : bmd.VarUnits(0) = "mg/L" : bmd.VarName(1) = "Temp" : bmd.VarUnits(1) = "C"
        For t = 0 To NumTimes - 1
            ' The first time is First hours after Start. For example, WriteBmd("b.bmd", 5, 4)
            ' covers hours 4 to 8 and so meets a five-time file from hour 0 at hour 4.
            bmd.Time(t) = Start.AddHours(First + t)
            ' A frame indexed (segment, variable): three segments by two variables.
            Dim c(2, 1) As Single
            ' Worked value: segment index 2 (Seg3), variable 1 (Temp), First 0, t 3 and Scale 1
            ' gives 200 + 10 + 3 = 213. With Scale 0.5 the same cell holds 106.5.
            For s = 0 To 2 : For v = 0 To 1 : c(s, v) = (100 * s + 10 * v + First + t) * Scale : Next : Next
            bmd.Conc(t, True) = c
        Next
        bmd.Close()
        Return f
    End Function

    Protected Function WriteBmd2(Name As String) As String
        Dim f = Path.Combine(Folder, Name)
        ' Written in whole frames: three frames one day apart, so the last time is Start plus two
        ' days.
        Dim bmd As New clsBMD2(f, 2, 1, 3, Start, clsBMD2.enumOptimization.None)
        bmd.SegmentName(0) = "Upper" : bmd.SegmentName(1) = "Lower" : bmd.VariableName(0) = "Flow" : bmd.VariableUnits(0) = "cfs"
        ' Frames are written in time order between BeginFrames and EndFrames, and the file is
        ' closed only after that.
        bmd.BeginFrames()
        For t = 0 To 2 : bmd.SetNextFrame(Start.AddDays(t), New Single(,) {{t, 10 + t}}) : Next
        bmd.EndFrames()
        bmd.Close()
        Return f
    End Function

    Protected Sub Raise(Method As String, e As EventArgs)
        ' Calls the protected Control method named by Method (for example OnDragDrop) on the main
        ' window, as if Windows had raised the event. If no non-public instance method on Control
        ' has that name, GetMethod returns Nothing and the call fails.
        GetType(Control).GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {e})
    End Sub

    Protected Function Items(lst As ListBox) As String()
        ' Expects every list item to be a String; any other item type makes Cast throw.
        Return lst.Items.Cast(Of String).ToArray
    End Function

End Class

<Collection("BMDUtil window")>
Public Class BMDUtilTests
    Inherits BMDUtilWindow

    <Fact>
    Public Sub OpeningSeveralFilesListsEachDatasetsNamesAndDates()
        ' a.bmd has five hourly times and three segments; b.bmd2 has three daily frames and two
        ' segments.
        Dim bmd = WriteBmd("a.bmd", 5), bmd2 = WriteBmd2("b.bmd2")
        frm.OpenDta({bmd, bmd2})
        ' After several files are opened the last one is shown, so the lists below hold the BMD2
        ' file's names.
        Assert.Equal({bmd, bmd2}, frm.cboDta.Items.Cast(Of String).ToArray)
        Assert.Equal({"Upper", "Lower"}, Items(frm.lstSegments))
        Assert.Equal({"Flow"}, Items(frm.lstVariables))
        Assert.Equal(Start.AddDays(2), frm.dtEnding.Value)

        ' Choosing the first entry switches the lists and dates to a.bmd.
        frm.cboDta.SelectedIndex = 0
        Assert.Equal({"Seg1", "Seg2", "Seg3"}, Items(frm.lstSegments))
        Assert.Equal({"DO", "Temp"}, Items(frm.lstVariables))
        Assert.Equal(Start, frm.dtStarting.Value)
        ' Five times at hours 0 to 4, so the ending date is hour 4.
        Assert.Equal(Start.AddHours(4), frm.dtEnding.Value)
        Assert.Empty(Dismissed)
    End Sub

    <Fact>
    Public Sub DroppedFilesAreOpened()
        Dim bmd = WriteBmd("a.bmd", 5)
        ' The drop carries a FileDrop data object with one path. Raising OnDragDrop directly means
        ' no real drag takes place.
        Raise("OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {bmd}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal(bmd, frm.cboDta.Text)
        Assert.Equal(3, frm.lstSegments.Items.Count)
    End Sub

    <Fact>
    Public Sub EmptyFileIsRefusedWithAWarning()
        frm.OpenDta(WriteBmd("empty.bmd", 0))
        ' The only window shown is the warning; its title was recorded and the window closed by
        ' the default handler.
        Assert.Equal({"WRDB Warning"}, Dismissed)
        Assert.Empty(frm.cboDta.Items)
    End Sub

    <Fact>
    Public Sub NameFiltersNarrowTheLists()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        ' "g2" occurs only in Seg2. "te" matches "Temp" only because matching ignores case.
        frm.txtSegments.Text = "g2"
        frm.txtVariables.Text = "te"
        Assert.Equal({"Seg2"}, Items(frm.lstSegments))
        Assert.Equal({"Temp"}, Items(frm.lstVariables))
    End Sub

    <Fact>
    Public Sub FilterDialogSelectsTheNamesItLeaves()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        OnDialog = Sub(f)
                       ' Seg3 matches LIKE '*3' and Seg1 matches the equality, so Seg2 is the only
                       ' segment left unselected.
                       CType(f, frmFilter).txtFilter.Text = "Name LIKE '*3' OR Name = 'Seg1'"
                       CType(f, frmFilter).btnOK.PerformClick()
                   End Sub
        frm.btnSegments.PerformClick()
        Assert.Equal({"Seg1", "Seg3"}, frm.lstSegments.SelectedItems.Cast(Of String))
    End Sub

    <Fact>
    Public Sub TableShowsSelectedSeriesOverChosenDates()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        frm.TabControl1.SelectedIndex = 2
        ' Index 1 in each list is Seg2 and Temp.
        frm.lstSegments.ClearSelected() : frm.lstSegments.SelectedIndex = 1
        frm.lstVariables.ClearSelected() : frm.lstVariables.SelectedIndex = 1
        frm.dtStarting.Value = Start.AddHours(1)
        frm.dtEnding.Value = Start.AddHours(3)
        ' Hours 1 to 3 inclusive give three rows. The blank new row is not counted when the grid
        ' allows adding rows.
        Assert.Equal(3, frm.dgBMD.RowCount - If(frm.dgBMD.AllowUserToAddRows, 1, 0))
        Assert.Equal(Start.AddHours(1), frm.dgBMD(0, 0).Value)
        ' Seg2 Temp at hour 1 is 100 + 10 + 1 = 111, shown as the first data column with three
        ' decimals.
        Assert.Equal(111.0F.ToString("N3"), frm.dgBMD(1, 0).Value)
        frm.chkScientific.Checked = True
        ' Row 2 is hour 3, giving 113. Checking the box switches the format from N3 to E3, and
        ' both sides use the current culture.
        Assert.Equal(113.0F.ToString("E3"), frm.dgBMD(1, 2).Value)
        Assert.Empty(Dismissed)
    End Sub

    <Fact>
    Public Sub CtrlASelectsAllAndGraphDrawsEverySeries()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        frm.TabControl1.SelectedIndex = 1
        Raise("OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.A))
        Assert.Equal(3, frm.lstSegments.SelectedItems.Count)
        Assert.Equal(2, frm.lstVariables.SelectedItems.Count)
        Dim curves = frm.Zed.GraphPane.CurveList
        ' All three segments times both variables gives six curves.
        Assert.Equal(6, curves.Count)
        ' The last curve is Seg3-Temp, so the curves run segment by segment with variables inside.
        Assert.Equal("Seg3-Temp", curves(5).Label.Text)
        ' Seg3 Temp is 200 + 10 + h for hours 0 to 4.
        Assert.Equal({210.0, 211, 212, 213, 214}, Enumerable.Range(0, curves(5).Points.Count).Select(Function(i) curves(5).Points(i).Y))
        Assert.Empty(Dismissed)
    End Sub

    <Fact>
    Public Sub InfoTreeDescribesFileAndListsSegmentsOnExpand()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        Dim nodes = frm.tvInfo.Nodes.Cast(Of TreeNode).ToList
        Assert.Contains(nodes, Function(n) n.Text = "Times: 5")
        Dim segs = nodes.First(Function(n) n.Text = "Segments: 3")
        ' The segment names are expected as children only after the node is expanded.
        segs.Expand()
        Assert.Equal({"Seg1", "Seg2", "Seg3"}, segs.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
    End Sub

    <Fact>
    Public Sub CloseCloseAllAndExit()
        frm.OpenDta({WriteBmd("a.bmd", 5), WriteBmd("b.bmd", 4), WriteBmd2("c.bmd2")})
        ' Index 2 is the BMD2 file. Closing it leaves the two BMD files, and the first of them
        ' becomes selected.
        frm.cboDta.SelectedIndex = 2
        frm.mnuFileClose.PerformClick()
        Assert.Equal(2, frm.cboDta.Items.Count)
        Assert.Equal(0, frm.cboDta.SelectedIndex)
        frm.mnuFileCloseAll.PerformClick()
        Assert.Empty(frm.cboDta.Items)
        Assert.Empty(frm.lstSegments.Items)
        ' Exit disposes the window, so Dispose above skips Close.
        frm.mnuFileExit.PerformClick()
        Assert.True(frm.IsDisposed)
        Assert.Empty(Dismissed)
    End Sub

    <Fact>
    Public Sub OptionsAcceptedAreApplied()
        OnDialog = Sub(f)
                       CType(f, frmOptions).Options.BMD_Optimization = True
                       CType(f, frmOptions).btnOK.PerformClick()
                   End Sub
        frm.tbOptions.PerformClick()
        Assert.True(frm.Options.BMD_Optimization)
        ' Accepting the options also sets the shared clsBMD.Optimization.
        Assert.True(clsBMD.Optimization)
        ' The shared flag is reset so later tests start with it off.
        clsBMD.Optimization = False
    End Sub

    <Fact>
    Public Sub HelpAboutShowsItsWindow()
        frm.mnuHelpAbout.PerformClick()
        Assert.Equal({"About BMDUtil"}, Dismissed)
    End Sub
End Class

''' <summary>
''' The numbers BMDUtil reports and the files it writes: summary report, differences, extracts,
''' merges, growing seasons and HYD flow-path constants.
''' </summary>
<Collection("BMDUtil window")>
Public Class BMDUtilResultsTests
    Inherits BMDUtilWindow

    Private Sub Pick(Seg As Integer, Var As Integer, FromHour As Integer, ToHour As Integer)
        ' Leaves exactly one segment and one variable selected; the dates are whole hours after
        ' Start.
        frm.lstSegments.ClearSelected() : frm.lstSegments.SelectedIndex = Seg
        frm.lstVariables.ClearSelected() : frm.lstVariables.SelectedIndex = Var
        frm.dtStarting.Value = Start.AddHours(FromHour) : frm.dtEnding.Value = Start.AddHours(ToHour)
    End Sub

    Private Function Row(ParamArray Cells() As String) As String
        ' Report lines are label and value separated by a tab.
        Return String.Join(vbTab, Cells)
    End Function

    ''' <summary>
    ''' The summary report of the selection, as its text lines.
    ''' </summary>
    Private Function Report() As String()
        Dim Lines As String() = Nothing
        ' Lines is filled inside the handler while the report window is open, and stays Nothing if
        ' no report window appears.
        OnDialog = Sub(f)
                       CType(f, frmSummaryRpt).btnRefresh.PerformClick()
                       Lines = CType(f, frmSummaryRpt).txtReport.Lines
                       f.Close()
                   End Sub
        frm.tbSummary.PerformClick()
        Return Lines
    End Function

    ''' <summary>
    ''' Answers the save dialog with Name (filter 1 BMD, 2 BMD2), then the next window with Answer.
    ''' </summary>
    Private Sub SaveAs(Name As String, FilterIndex As Integer, Optional Answer As Action(Of Form) = Nothing)
        Dim Steps As New Queue(Of Action(Of Form))({Sub(f)
                                                        ' The first step reaches the dialog object through
                                                        ' the form's non-public "owner" field and sets its
                                                        ' controls directly. FilterIndex is 1-based while
                                                        ' the combo box is 0-based, hence the minus one.
                                                        Dim dlg = f.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                                                        Dim Field = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
                                                        CType(Field("fileTypeComboBox"), ComboBox).SelectedIndex = FilterIndex - 1
                                                        CType(Field("fileNameComboBox"), ComboBox).Text = Path.Combine(Folder, Name)
                                                        CType(Field("openSaveButton"), Button).PerformClick()
                                                    End Sub, If(Answer, Sub(f) f.Close())})
        ' Steps are taken in the order the windows appear; any window after them is closed.
        OnDialog = Sub(f) If Steps.Count > 0 Then Steps.Dequeue()(f) Else f.Close()
    End Sub

    ''' <summary>
    ''' Closes the open files and opens the written file Name.
    ''' </summary>
    Private Function Written(Name As String) As clsDataSource
        ' All files are closed in the window first; the written file is then read through a
        ' separate clsDataSource.
        frm.mnuFileCloseAll.PerformClick()
        Return New clsDataSource(Path.Combine(Folder, Name))
    End Function

    ''' <summary>
    ''' A DorteVan-like file: Seg1..Seg3 with Branch_Num s, River Mile 10 s and DO 5 at two hours.
    ''' </summary>
    Private Function WriteRiver() As String
        ' Two times, three segments and three variables: Branch_Num, River Mile and DO.
        Dim f = Path.Combine(Folder, "river.bmd"), bmd As New clsBMD(f, True, 1970, False, 2, 3, 3)
        For s = 0 To 2 : bmd.SegmentName(s) = "Seg" & s + 1 : Next
        bmd.VarName(0) = "Branch_Num" : bmd.VarName(1) = "River Mile" : bmd.VarName(2) = "DO"
        For t = 0 To 1
            bmd.Time(t) = Start.AddHours(t)
            bmd.Conc(t, True) = New Single(,) {{1, 10, 5}, {2, 20, 5}, {3, 30, 5}}
        Next
        bmd.Close()
        Return f
    End Function

    <Fact>
    Public Sub SummaryCountsTheEndingTime()
        frm.OpenDta(WriteBmd("a.bmd", 6))
        ' Seg3 Temp from hour 0 to hour 5 inclusive is six values, so the count includes the
        ' ending time.
        Pick(2, 1, 0, 5)
        Assert.Contains(Row("Count:", "6"), Report())
    End Sub

    <Fact>
    Public Sub SummaryMedianIsThe50thPercentile()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        Pick(2, 1, 0, 4)
        ' The values 210 to 214 have the middle value 212.
        Assert.Contains(Row("Median:", 212.0.ToString("N3")), Report())
    End Sub

    <Fact>
    Public Sub SummaryMaximumDifferenceOfNegativeDifferences()
        ' b.bmd holds half of a.bmd's values.
        frm.OpenDta({WriteBmd("a.bmd", 3), WriteBmd("b.bmd", 3, 0, 0.5)})
        frm.mnuViewDifferences.PerformClick()
        Pick(2, 1, 0, 2)
        ' For Seg3 Temp over hours 0 to 2, b minus a is -105, -105.5 and -106. The reported
        ' maximum is the largest of these, -105, not the one of largest size.
        Assert.Contains(Row("Maximum Difference:", (-105.0).ToString("N3")), Report())
    End Sub

    <Fact>
    Public Sub SummaryComparisonUsesTheChosenDates()
        ' b.bmd holds three times a.bmd's values.
        frm.OpenDta({WriteBmd("a.bmd", 5), WriteBmd("b.bmd", 5, 0, 3)})
        frm.mnuViewDifferences.PerformClick()
        Pick(2, 1, 0, 1)
        ' For hours 0 and 1, b minus a is 630 - 210 = 420 and 633 - 211 = 422. Later hours would
        ' give up to 428, so 422 shows that only the chosen dates are used.
        Assert.Contains(Row("Maximum Difference:", 422.0.ToString("N3")), Report())
    End Sub

    <Fact>
    Public Sub DifferencesDatasetFindsTheLargestDifferenceOfEitherSign()
        frm.OpenDta({WriteBmd("a.bmd", 3), WriteBmd("b.bmd", 3, 0, 0.5)})
        frm.mnuViewDifferences.PerformClick()
        Dim Deadline = Now.AddSeconds(20)
        ' The differences info arrives while messages are pumped; the loop waits up to 20 seconds
        ' for a ninth top node.
        Do Until frm.tvInfo.Nodes.Count > 8 OrElse Now > Deadline : Application.DoEvents() : Loop
        ' The largest difference of either sign is at Seg3 Temp hour 2: 106 - 212 = -106.
        Assert.Equal($"Max. Difference:: {-106.0:N3} (Temp at Seg3)", frm.tvInfo.Nodes(8).Text)
        ' Raises SelectionChangeCommitted as a user's pick in the combo box would.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.cboDta, {EventArgs.Empty})
        Assert.Equal("(Difference between two BMD files)", frm.cboDta.Text)
        Assert.Empty(Dismissed)
    End Sub

    <Fact>
    Public Sub CreatedBmdStoresTheMinimumOfItsData()
        frm.OpenDta(WriteBmd("a.bmd", 3, 1))
        Dim Vars = frm.tvInfo.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Variables: 2")
        ' With First 1, DO runs from 1 (Seg1, hour 1) to 200 + 3 = 203 (Seg3, hour 3) across all
        ' segments and times.
        Assert.Equal($"DO (mg/L):  {1.0:E3} - {203.0:E3}", Vars.Nodes(0).Text)
    End Sub

    ''' <summary>
    ''' Written on disk as it is created: a value reads back before Close, and a segment never named is
    ''' stored with no name.
    ''' </summary>
    <Fact>
    Public Sub CreatedBmdOnDiskReadsBackAndStoresUnnamedSegments()
        Dim f = Path.Combine(Folder, "disk.bmd")
        ' Two times, two segments and one variable; only segment 0 is given a name.
        Dim bmd As New clsBMD(f, True, 1970, False, 2, 2, 1)
        bmd.SegmentName(0) = "Seg1" : bmd.VarName(0) = "DO" : bmd.VarUnits(0) = "mg/L"
        For t = 0 To 1
            bmd.Time(t) = Start.AddHours(t)
            bmd.Conc(0, 1, t) = 5 + t
        Next
        ' The value for t 1 (5 + 1) is read back before Close.
        Assert.Equal(6.0F, bmd.Conc(0, 1, 1))
        bmd.Close()
        ' A second object reads the closed file.
        Dim r As New clsBMD(f, False)
        Assert.Equal({"Seg1", ""}, {r.SegmentName(0), r.SegmentName(1)})
        Assert.Equal(6.0F, r.Conc(0, 1, 1))
        r.Close()
    End Sub

    <Fact>
    Public Sub ExtractToBmd2TakesBranchAndRiverMileOfEachOwnSegment()
        frm.OpenDta(WriteRiver())
        ' Only Seg3 is selected and no variable is.
        frm.lstSegments.ClearSelected() : frm.lstSegments.SelectedIndex = 2 : frm.lstVariables.ClearSelected()
        SaveAs("x.bmd2", 2)
        frm.tbExtract.PerformClick()
        Dim Meta = Written("x.bmd2").BMD2.SegmentMetaData(0)
        ' Seg3 holds Branch_Num 3 and River Mile 30, stored as text metadata.
        Assert.Equal({"3", "30"}, {Meta("BRANCH"), Meta("RIVERMILE")})
    End Sub

    <Fact>
    Public Sub ExtractToBmd2OfSomeVariablesLeavesBranchNumOut()
        frm.OpenDta(WriteRiver())
        frm.lstVariables.SetSelected(0, True) : frm.lstVariables.SetSelected(2, True)
        SaveAs("x.bmd2", 2)
        frm.tbExtract.PerformClick()
        ' Branch_Num is selected but is not written as a variable.
        Assert.Equal({"DO"}, Written("x.bmd2").VarNames)
        ' The save dialog was the only window shown.
        Assert.Equal({"Save As"}, Dismissed)
    End Sub

    <Fact>
    Public Sub DifferencesToBmd2FromTheSecondFileTakeTheFirstFilesTimes()
        ' a.bmd covers hours 0 to 2 and b.bmd hours 1 to 3; b.bmd is then selected.
        frm.OpenDta({WriteBmd("a.bmd", 3), WriteBmd("b.bmd", 3, 1)})
        frm.cboDta.SelectedIndex = 1
        SaveAs("d.bmd2", 2)
        frm.mnuExtractDifferences.PerformClick()
        Dim d = Written("d.bmd2")
        ' The written file starts at hour 1 with hour 2 second.
        Assert.Equal({Start.AddHours(1), Start.AddHours(2)}, {d.Time(0), d.Time(1)})
    End Sub

    <Fact>
    Public Sub MergedWritesTheTimeWhereFilesMeetOnce()
        ' a.bmd covers hours 0 to 4 and b.bmd hours 4 to 8, so they meet at hour 4.
        frm.OpenDta({WriteBmd("a.bmd", 5), WriteBmd("b.bmd", 5, 4)})
        SaveAs("m.bmd", 1, Sub(f)
                               CType(f, frmMerge).dgMerge(1, 1).Value = Start.AddHours(4)
                               CType(f, frmMerge).btnOK.PerformClick()
                           End Sub)
        frm.mnuExtractMerged.PerformClick()
        ' Ten times in all, with hour 4 written once, gives nine.
        Assert.Equal(9, Written("m.bmd").NumTimes)
    End Sub

    <Fact>
    Public Sub GrowingSeasonIncludesItsLastDay()
        Dim Season As New InterpTimeSeries
        ' 215 daily values of 1, running from April 1.
        For d = 0 To 214 : Season.Add(New Date(2020, 4, 1).AddDays(d), 1) : Next
        ' April 1 to October 31 inclusive is 30 + 31 + 30 + 31 + 31 + 30 + 31 = 214 days, so the
        ' sum is 214 only when the last day counts.
        Assert.Equal(214, Season.Aggregate(New Date(2020, 4, 1), InterpTimeSeries.enumOperation.Sum, InterpTimeSeries.enumAggregate.Growing, 4, 1, 10, 31))
    End Sub

    <Fact>
    Public Sub HydFlowPathsListTheirConstants()
        Dim f = Path.Combine(Folder, "flow.hyd"), hl As New clsHydroLink
        hl.Open(f, clsHydroLink.enumOpenMode.Write)
        hl.NumSegments = 2 : hl.SegmentName(0) = "Upper" : hl.SegmentName(1) = "Lower"
        ' From_Seg and To_Seg count segments from 1, while SegmentName is indexed from 0.
        hl.NumFlowPaths = 1 : hl.Flowpath(0) = New clsHydroLink.clsFlowPath With {.From_Seg = 1, .To_Seg = 2, .Direction = 1}
        ' Two constants per flow path; the second one is typed as dispersion.
        hl.NumFlowPathConsts = 2 : hl.FlowPathConstType(1) = clsHydroLink.enumFpConstType.Dispersion
        hl.SeedMoment = Start : hl.HydTimeStep = 3600
        ' One moment: the first constant is 5 and the second 0.5.
        hl.FlowInfo(0) = {5.0F} : hl.FlowInfo(1) = {0.5F} : hl.MomentComplete()
        hl.Close()
        frm.OpenDta(f)
        frm.cboHydOption.SelectedIndex = 1
        ' With option index 1 the flow-path constants are listed as variables, in order.
        Assert.Equal({"Flow", "Dispersion"}, Items(frm.lstVariables))
    End Sub
End Class
