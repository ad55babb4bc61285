Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BMDUtil
Imports Xunit

''' <summary>
''' The BMDUtil jobs that write files: extract, merge, differences, aggregate, summary report, batch
''' and HYD files, each run from the main window with its dialogs answered as a user would.
''' </summary>
<Collection("BMDUtil window")>
Public Class BMDUtilJobsTests
    Inherits BMDUtilWindow

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test; the variable is
    ''' process-wide, and tests in the same named collection do not run at the same time.
    ''' </summary>
    Public Sub New()
        'bmdutil.ini (named aggregation settings) goes under the test folder
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
    End Sub

    ''' <summary>
    ''' Answers the dialogs that show next, in order, one step each.
    ''' </summary>
    Private Sub Answer(ParamArray Steps() As Action(Of Form))
        ' The queue copies the steps, and OnDialog takes the next one for each dialog that opens;
        ' once they run out, any further dialog is just closed. Each call replaces the handler, so
        ' steps left over from an earlier Answer are dropped. With Answer(FileAs("x"), step2), the
        ' first dialog gets the name, the second runs step2 and a third is closed.
        Dim Queue As New Queue(Of Action(Of Form))(Steps)
        OnDialog = Sub(f) If Queue.Count > 0 Then Queue.Dequeue()(f) Else f.Close()
    End Sub

    ''' <summary>
    ''' A file dialog step: picks the filter (1-based; 0 leaves it), types the name and clicks Save/Open.
    ''' </summary>
    Private Function FileAs(Name As String, Optional FilterIndex As Integer = 0) As Action(Of Form)
        Return Sub(f)
                   ' The private owner field of the shown form holds the FileDialog, and its
                   ' private combo boxes and button are reached by name; if a name is absent,
                   ' GetField returns Nothing and the step fails with a NullReferenceException.
                   Dim dlg = f.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                   Dim Field = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
                   ' Example: FileAs("job.csv", 4) selects combo item 3, which the batch test
                   ' later finds saved as Fileformat=3.
                   If FilterIndex > 0 Then CType(Field("fileTypeComboBox"), ComboBox).SelectedIndex = FilterIndex - 1
                   ' A full path is typed, so the folder the dialog starts in does not matter.
                   CType(Field("fileNameComboBox"), ComboBox).Text = Path.Combine(Folder, Name)
                   CType(Field("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    Private Sub Pick(Segs As Integer(), Vars As Integer(), FromHour As Integer, ToHour As Integer)
        ' Both lists are cleared first so that earlier picks do not stay selected; indices are
        ' 0-based and times are hours after Start, so Pick({1, 2}, {1}, 1, 2) selects Seg2, Seg3
        ' and Temp from hour 1 to hour 2.
        frm.lstSegments.ClearSelected() : frm.lstVariables.ClearSelected()
        For Each i In Segs : frm.lstSegments.SetSelected(i, True) : Next
        For Each i In Vars : frm.lstVariables.SetSelected(i, True) : Next
        frm.dtStarting.Value = Start.AddHours(FromHour) : frm.dtEnding.Value = Start.AddHours(ToHour)
    End Sub

    ''' <summary>
    ''' Opens a written binary file and returns its segments, variables, times and each series.
    ''' </summary>
    Private Function Read(Name As String) As (Segs As String(), Vars As String(), Times As Date(), Series As Func(Of Integer, Integer, Single()))
        Dim ds As New clsDataSource(Path.Combine(Folder, Name))
        ' Series swaps its arguments into Conc(variable, segment), so callers pass the segment
        ' first: r.Series(2, 1) is Seg3's Temp.
        Read = (ds.SegmentNames, ds.VarNames, Enumerable.Range(0, ds.NumTimes).Select(Function(t) ds.Time(t)).ToArray, Function(s, v) ds.Conc(v, s))
    End Function

    Private Function Lines(Name As String) As String()
        Return File.ReadAllLines(Path.Combine(Folder, Name))
    End Function

    Private Function Row(ParamArray Cells() As Object) As String
        Return String.Join(vbTab, Cells)
    End Function

    ''' <summary>
    ''' This is the same text form as the date column that the extract and batch jobs write.
    ''' </summary>
    Private Function Hour(h As Integer) As String
        Return Start.AddHours(h).ToString("MM/dd/yyyy HH:mm")
    End Function

    <Fact>
    Public Sub ExtractSelectedWritesTheSelectionInEachFormat()
        ' The expected values fit 100 × segment index + 10 × variable index + hour, with 0-based
        ' indices; for example, Seg3's Temp at hour 1 is 200 + 10 + 1 = 211.
        frm.OpenDta(WriteBmd("a.bmd", 5))
        For Fmt = 1 To 6
            ' The dataset list holds three entries after the loop, so index 0 is reselected before
            ' each extract to keep the first file as the source.
            frm.cboDta.SelectedIndex = 0
            Pick({1, 2}, {1}, 1, 2)
            Answer(FileAs("out" & Fmt, Fmt))
            frm.tbExtract.PerformClick()
        Next
        Assert.Equal(3, frm.cboDta.Items.Count)
        frm.mnuFileCloseAll.PerformClick()
        ' Format 2 is read as out2.bmd2 although only out2 was typed, so the extension comes from
        ' the chosen filter; formats 1 and 2 are read back as binary files, and formats 3 to 6 are
        ' read back as text.
        For Each f In {"out1.bmd", "out2.bmd2"}
            Dim r = Read(f)
            Assert.Equal({"Seg2", "Seg3"}, r.Segs)
            Assert.Equal({"Temp"}, r.Vars)
            Assert.Equal({Start.AddHours(1), Start.AddHours(2)}, r.Times)
            Assert.Equal({211.0F, 212}, r.Series(1, 0))
        Next
        ' Format 3 is tab-separated with a column per segment-variable pair and format 4 is the
        ' same with commas; format 5 has one row per moment, segment and variable, and format 6
        ' has one row per moment and segment with a column per variable.
        Assert.Equal({Row("Date_Time", "Seg2-Temp", "Seg3-Temp"), Row(Hour(1), 111, 211), Row(Hour(2), 112, 212)}, Lines("out3.txt"))
        Assert.Equal({"Date_Time,Seg2-Temp,Seg3-Temp", Hour(1) & ",111,211", Hour(2) & ",112,212"}, Lines("out4.csv"))
        Assert.Equal({Row("Date_Time", "Station_ID", "PCode", "Result"), Row(Hour(1), "Seg2", "Temp", 111), Row(Hour(1), "Seg3", "Temp", 211),
                      Row(Hour(2), "Seg2", "Temp", 112), Row(Hour(2), "Seg3", "Temp", 212)}, Lines("out5.txt"))
        Assert.Equal({Row("Date_Time", "Station_ID", "Temp"), Row(Hour(1), "Seg2", 111), Row(Hour(1), "Seg3", 211), Row(Hour(2), "Seg2", 112), Row(Hour(2), "Seg3", 212)}, Lines("out6.txt"))
    End Sub

    <Fact>
    Public Sub MergedWritesTheFilesInTimeOrderFromTheDatesInTheGrid()
        ' The third WriteBmd argument shifts the hours, so late.bmd runs from hour 24 to 26 and
        ' early.bmd from hour 0 to 2; late.bmd is opened first.
        frm.OpenDta({WriteBmd("late.bmd", 3, 24), WriteBmd("early.bmd", 3)})
        frm.SelectAll()
        Dim Listed As Object() = Nothing
        ' The output file dialog comes first, then the merge grid, read by (column, row): it lists
        ' early.bmd first and shows late.bmd's last moment, Start + 26 h, in column 2.
        Answer(FileAs("merged.bmd", 1), Sub(f)
                                            Dim dlg = CType(f, frmMerge)
                                            Listed = {dlg.dgMerge(0, 0).Value, dlg.dgMerge(0, 1).Value, dlg.dgMerge(2, 1).Value}
                                            dlg.dgMerge(1, 1).Value = Start.AddHours(24)
                                            dlg.btnOK.PerformClick()
                                        End Sub)
        frm.mnuExtractMerged.PerformClick()
        Assert.Equal({"early.bmd", "late.bmd", Start.AddHours(26)}, Listed)
        Assert.Equal(Path.Combine(Folder, "merged.bmd"), frm.cboDta.Text)
        frm.mnuFileCloseAll.PerformClick()
        Dim r = Read("merged.bmd")
        ' Seg3's Temp is 210 + hour in both inputs, so the merged series runs 210 to 212 and then
        ' 234 to 236.
        Assert.Equal({0, 1, 2, 24, 25, 26}.Select(Function(h) Start.AddHours(h)), r.Times)
        Assert.Equal({210.0F, 211, 212, 234, 235, 236}, r.Series(2, 1))
    End Sub

    <Fact>
    Public Sub MergedThatIsCancelledOpensNoMergedFile()
        frm.OpenDta({WriteBmd("late.bmd", 3, 24), WriteBmd("early.bmd", 3)})
        frm.SelectAll()
        'Cancel is clicked while the first file's frames are written
        AddHandler frm.lnkSelectAll.TextChanged, Sub() If frm.lnkSelectAll.Text = "Cancel" Then frm.BeginInvoke(Sub() frm.lnkSelectAll.PerformClick())
        Answer(FileAs("merged.bmd", 1), Sub(f) CType(f, frmMerge).btnOK.PerformClick())
        frm.mnuExtractMerged.PerformClick()
        Assert.Equal(2, frm.cboDta.Items.Count)
    End Sub

    <Fact>
    Public Sub ExtractDifferencesWritesFirstMinusSecondInTheChosenFormat()
        ' b.bmd's values are three times a.bmd's (630 against 210 for Seg3's Temp at hour 0), so
        ' first minus second gives −420, −422 and −424.
        frm.OpenDta({WriteBmd("a.bmd", 3), WriteBmd("b.bmd", 3, 0, 3)})
        frm.cboDta.SelectedIndex = 0
        frm.SelectAll()
        'the BMD2 filter picks the format, whatever extension is typed
        Answer(FileAs("diff.bmd", 2))
        frm.mnuExtractDifferences.PerformClick()
        frm.mnuFileCloseAll.PerformClick()
        Dim r = Read("diff.bmd2")
        Assert.Equal({"Seg1", "Seg2", "Seg3"}, r.Segs)
        Assert.Equal({-420.0F, -422, -424}, r.Series(2, 1))
    End Sub

    <Fact>
    Public Sub DifferencesDatasetShowsSecondMinusFirstAndCompareDatasetsDrawsBoth()
        frm.OpenDta({WriteBmd("a.bmd", 3), WriteBmd("b.bmd", 3, 0, 3)})
        ' The loop pumps events for up to 20 seconds until the info tree has a ninth node; if none
        ' appears, Nodes(8) throws. The 424 is Seg3's Temp at hour 2, 636 − 212.
        frm.mnuViewDifferences.PerformClick()
        Assert.Equal("(Difference between two BMD files)", frm.cboDta.Text)
        Dim Deadline = Now.AddSeconds(20)
        Do Until frm.tvInfo.Nodes.Count > 8 OrElse Now > Deadline : Application.DoEvents() : Loop
        Assert.Equal("Max. Difference:: 424.000 (Temp at Seg3)", frm.tvInfo.Nodes(8).Text)

        frm.TabControl1.SelectedIndex = 2
        Pick({2}, {1}, 0, 2)
        ' Tab 2 holds the grid, and column 1 shows second minus first for Seg3's Temp, starting at
        ' 630 − 210 = 420; both sides use N3 in the current culture.
        Assert.Equal({420, 422, 424}.Select(Function(n) n.ToString("N3")), Enumerable.Range(0, 3).Select(Function(i) CStr(frm.dgBMD(1, i).Value)))

        Dim Report As String() = Nothing
        Answer(Sub(f)
                   Dim rpt = CType(f, frmSummaryRpt)
                   rpt.btnRefresh.PerformClick()
                   Report = rpt.txtReport.Lines
                   rpt.Close()
               End Sub)
        frm.mnuViewSummary.PerformClick()
        Assert.Contains(Row("Statistic", "a.bmd", "b.bmd"), Report)
        ' Means cover hours 0 to 2 as picked: (210 + 211 + 212) / 3 = 211 for a.bmd and 633 for
        ' b.bmd.
        Assert.Contains(Row("Mean:", "211.000", "633.000"), Report)
        Assert.Contains(Row("Maximum Difference:", "424.000"), Report)

        frm.TabControl1.SelectedIndex = 1
        Dim Curve = frm.Zed.GraphPane.CurveList(0)
        Assert.Equal({420.0, 422, 424}, Enumerable.Range(0, Curve.Points.Count).Select(Function(i) Curve.Points(i).Y))
        frm.cboDta.SelectedIndex = 0
        frm.mnuViewCompare.PerformClick()
        ' With a.bmd current, Compare draws one curve per file, each labelled with its file name.
        Assert.Equal({"Seg3-Temp (a.bmd)", "Seg3-Temp (b.bmd)"}, frm.Zed.GraphPane.CurveList.Select(Function(c) c.Label.Text))
    End Sub

    <Fact>
    Public Sub SummaryReportOfOneFileIsShownAndCopied()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        ' Seg3's Temp over hours 0 to 4 runs from 210 to 214, which gives a count of 5 and a mean
        ' of 212.
        Pick({2}, {1}, 0, 4)
        Dim Report As String() = Nothing, Copied As String = Nothing
        Answer(Sub(f)
                   Dim rpt = CType(f, frmSummaryRpt)
                   rpt.btnRefresh.PerformClick()
                   Report = rpt.txtReport.Lines
                   rpt.btnCopy.PerformClick()
                   Copied = Clipboard.GetText(TextDataFormat.Html)
                   rpt.Close()
               End Sub)
        frm.tbSummary.PerformClick()
        Assert.Equal({"Summary Statistics", "Station: Seg3; Parameter: Temp", Row("Statistic", "a.bmd"), Row("Count:", "5"), Row("Mean:", "212.000")}, Report.Take(5))
        ' HTML put on the clipboard carries a header beginning "Version:1.0" ahead of the markup.
        Assert.StartsWith("Version:1.0", Copied)
        ' This is the markup the clsHTMLBuilder stub writes for a plain cell: span 1 by 1,
        ' centred, with its table's 1px solid divider.
        Assert.Contains("<td rowspan=""1"" colspan=""1"" style=""text-align:center;border:1px solid;"">212.000</td>", Copied)
    End Sub

    <Fact>
    Public Sub AggregatedWritesGroupsPerDayAndItsNamedSettingsRunAsABatch()
        frm.OpenDta(WriteBmd("a.bmd", 48))
        frm.SelectAll()
        Answer(Sub(f)
                   Dim dlg = CType(f, frmCalcAggregate)
                   ' Column 1 of row 1 moves Seg2 into group Seg1 and sets Temp to Sum, while DO
                   ' keeps its default.
                   dlg.dgSegments(1, 1).Value = "Seg1"
                   dlg.dgVariables(1, 1).Value = "Sum"
                   dlg.cboSettings.Text = "Daily"
                   dlg.btnSaveSettings.PerformClick()
                   'OK opens a file dialog, which the timer answers once this step has returned
                   dlg.BeginInvoke(New MethodInvoker(AddressOf dlg.btnOK.PerformClick))
               End Sub, FileAs("daily.bmd"))
        frm.mnuExtractAggregated.PerformClick()
        ' The aggregated result becomes the current dataset, with one segment per group.
        Assert.Equal({"Seg1", "Seg3"}, Items(frm.lstSegments))
        frm.mnuFileClose.PerformClick()
        Dim r = Read("daily.bmd")
        Assert.Equal({Start, Start.AddDays(1)}, r.Times)
        ' The numbers fit each group value being the mean of its members' daily results. For day
        ' 1, DO averages 11.5 for Seg1 and 111.5 for Seg2, giving 61.5; Temp sums 240 + 276 = 516
        ' and 2640 + 276 = 2916, giving a mean of 1716; Seg3 alone sums to 5316.
        Assert.Equal({61.5F, 85.5F}, r.Series(0, 0))
        Assert.Equal({1716.0F, 2292}, r.Series(0, 1))
        Assert.Equal({5316.0F, 5892}, r.Series(1, 1))

        'Save for Batch copies the named settings; Run Batch aggregates again, to a text file
        frm.SelectAll()
        ' Save for Batch asks in turn for the batch file, the job kind (btn2 here, btn1 in the
        ' next test), the named setting to copy (the first listed, which is Daily) and a
        ' comma-separated output chosen by filter 4.
        Answer(FileAs("agg.BMDUtil"), Sub(f) CType(f, frmSelectOption).btn2.PerformClick(),
               Sub(f)
                   CType(f, frmSelect).lstItems.SelectedIndex = 0
                   CType(f, frmSelect).btnOK.PerformClick()
               End Sub, FileAs("agg.csv", 4))
        frm.mnuFileSaveBatch.PerformClick()
        ' Each pair is segment,group, and the pairs are separated by semicolons.
        Assert.Contains("dgSegments=Seg1,Seg1;Seg2,Seg1;Seg3,Seg3", Lines("agg.BMDUtil"))
        frm.mnuFileCloseAll.PerformClick()
        Answer(FileAs("agg.BMDUtil"))
        ' Running the batch needs only the batch file; Seg3-DO's 211.5 is the mean of hours 0 to
        ' 23, that is of 200 to 223.
        frm.mnuFileRunBatch.PerformClick()
        Assert.Equal({"Date_Time,Seg1-DO,Seg1-Temp,Seg3-DO,Seg3-Temp", Start.ToString("MM/dd/yyyy HH:mm") & ",61.5,1716,211.5,5316"}, Lines("agg.csv").Take(2))
    End Sub

    <Fact>
    Public Sub SaveForBatchThenRunBatchExtracts()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        Pick({1}, {0, 1}, 1, 3)
        Answer(FileAs("job.BMDUtil"), Sub(f) CType(f, frmSelectOption).btn1.PerformClick(), FileAs("job.csv", 4))
        frm.mnuFileSaveBatch.PerformClick()
        ' The batch file stores the 0-based filter index, the picked segment and variables, and
        ' the job kind.
        For Each Key In {"Fileformat=3", "NumSegments=1", "Segment1=Seg2", "Variables=DO,Temp", "Operation=EXTRACT"}
            Assert.Contains(Key, Lines("job.BMDUtil"))
        Next
        frm.mnuFileCloseAll.PerformClick()
        Answer(FileAs("job.BMDUtil"))
        frm.mnuFileRunBatch.PerformClick()
        ' Seg2 from hour 1 to hour 3 gives DO 101 to 103 and Temp 111 to 113, which follows the
        ' 100 × segment + 10 × variable + hour pattern.
        Assert.Equal({"Date_Time,Seg2-DO,Seg2-Temp", Hour(1) & ",101,111", Hour(2) & ",102,112", Hour(3) & ",103,113"}, Lines("job.csv"))
    End Sub

    <Fact>
    Public Sub BatchNamingAMissingInputIsRefused()
        File.WriteAllLines(Path.Combine(Folder, "bad.BMDUtil"), {"[General]", "INPUT=" & Path.Combine(Folder, "none.bmd"), "OUTPUT=" & Path.Combine(Folder, "bad.csv")})
        Answer(FileAs("bad.BMDUtil"))
        frm.tbRunBatch.PerformClick()
        ' The expected titles are the batch file dialog's and then a warning's, and no output file
        ' appears.
        Assert.Equal({"Open for BMDUtil Batch Processing", "WRDB Warning"}, Dismissed)
        Assert.False(File.Exists(Path.Combine(Folder, "bad.csv")))
    End Sub

    ''' <summary>
    ''' Segments Upper and Lower with Volume 1000 s + t and Depth s + t, one flow path with Flow 5 t,
    ''' at three hourly moments t, written through clsHydroLink's setters.
    ''' </summary>
    Private Function WriteHyd(Name As String) As String
        ' SegmentInfo is indexed by constant and holds one value per segment, so at t = 2 Lower
        ' has Volume 2002 and Depth 4; From_Seg and To_Seg are 1-based, and MomentComplete closes
        ' each moment, 3600 seconds apart.
        Dim f = Path.Combine(Folder, Name), hl As New clsHydroLink
        hl.Open(f, clsHydroLink.enumOpenMode.Write)
        hl.NumSegments = 2 : hl.SegmentName(0) = "Upper" : hl.SegmentName(1) = "Lower"
        hl.NumSegmentConsts = 2 : hl.SegmentConstType(0) = clsHydroLink.enumSegConstType.Volume : hl.SegmentConstType(1) = clsHydroLink.enumSegConstType.Depth
        hl.NumFlowPaths = 1 : hl.Flowpath(0) = New clsHydroLink.clsFlowPath With {.From_Seg = 1, .To_Seg = 2, .Direction = 1}
        hl.NumFlowPathConsts = 1
        hl.SeedMoment = Start : hl.HydTimeStep = 3600
        For t = 0 To 2
            hl.SegmentInfo(0) = {1000.0F + t, 2000.0F + t} : hl.SegmentInfo(1) = {1.0F + t, 2.0F + t} : hl.FlowInfo(0) = {5.0F * t}
            hl.MomentComplete()
        Next
        hl.Close()
        Return f
    End Function

    <Fact>
    Public Sub HydFileIsBrowsedAndExtractedByACommandLineBatch()
        Dim Hyd = WriteHyd("flow.hyd")
        frm.OpenDta(Hyd)
        Assert.Equal({"Upper", "Lower"}, Items(frm.lstSegments))
        Assert.Equal({"Volume", "Depth"}, Items(frm.lstVariables))
        frm.TabControl1.SelectedIndex = 2
        Pick({1}, {0}, 0, 2)
        Assert.Equal(2002.0F.ToString("N3"), frm.dgBMD(1, 2).Value)
        frm.cboHydOption.SelectedIndex = 1
        ' Option 1 lists flow paths instead of segments, each named by its From_Seg, To_Seg and
        ' Direction.
        Assert.Equal({"From 1 to 2; Dir 1"}, Items(frm.lstSegments))
        frm.mnuFileCloseAll.PerformClick()

        Dim Job = Path.Combine(Folder, "hyd.bmdutil")
        File.WriteAllLines(Job, {"[General]", "INPUT=" & Hyd, "OUTPUT=" & Path.Combine(Folder, "hyd.csv"), "SEGMENTS=Lower", "VARIABLES=Depth,Volume", "OPERATION=EXTRACT"})
        ' The program runs in its own process under mono with the job file as its argument, and
        ' the test waits up to 60 seconds for it to finish.
        Dim p = Process.Start(New ProcessStartInfo("mono", $"""{GetType(frmBMDUtil).Assembly.Location}"" ""{Job}""") With {.UseShellExecute = False})
        Assert.True(p.WaitForExit(60000))
        ' Columns follow the file's own variable order, Volume then Depth, even though the job
        ' lists Depth first.
        Assert.Equal({"Date_Time,Lower-Volume,Lower-Depth", Hour(0) & ",2000,2", Hour(1) & ",2001,3", Hour(2) & ",2002,4"}, Lines("hyd.csv"))
    End Sub
    <Fact>
    Public Sub UnoptimisedFileIsOptimisedOnOpenAndBrowsesAsBefore()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        Dim b = WriteBmd("b.bmd", 3, 0, 3)
        Answer(Sub(f)
                   CType(f, frmOptions).Options.CheckOptimizationOnOpen = True : CType(f, frmOptions).Options.BMD_Optimization = True
                   CType(f, frmOptions).btnOK.PerformClick()
               End Sub)
        frm.mnuFileOptions.PerformClick()
        'File > Open, then OK on the prompt to optimise
        Answer(FileAs("b.bmd"), Sub(f) f.DialogResult = DialogResult.OK)
        frm.mnuFileOpen.PerformClick()
        ' Optimization is set on the type rather than on an instance, so it is turned off again
        ' before it can reach later tests.
        clsBMD.Optimization = False
        Assert.Equal("WRDB Warning", Dismissed.Last)
        Assert.Equal(b, frm.cboDta.Text)
        Assert.Equal("File is Optimized: Yes", frm.tvInfo.Nodes(2).Text)
        frm.TabControl1.SelectedIndex = 1
        Pick({2}, {1}, 0, 2)
        Dim Curve = frm.Zed.GraphPane.CurveList(0)
        ' These are b.bmd's Seg3 Temp values for hours 0 to 2, three times a.bmd's 210 to 212.
        Assert.Equal({630.0, 633, 636}, Enumerable.Range(0, Curve.Points.Count).Select(Function(i) Curve.Points(i).Y))
    End Sub

    <Fact>
    Public Sub FileThatFailsToOptimiseKeepsTheDatasetListInStep()
        ' The options are set directly and applied by SetProperties, without the options dialog.
        frm.Options.CheckOptimizationOnOpen = True : frm.Options.BMD_Optimization = True : frm.Options.SetProperties()
        Dim b = WriteBmd("b.bmd", 3), c = WriteBmd("c.bmd", 4)
        'another program reading b lets no one write it
        Using Reader = File.Open(b, FileMode.Open, FileAccess.Read, FileShare.Read)
            ' The prompt is accepted, so the rewrite of b is attempted while the read handle is
            ' still open.
            Answer(Sub(f) f.DialogResult = DialogResult.OK)
            frm.OpenDta(b)
        End Using
        clsBMD.Optimization = False
        frm.OpenDta(c)
        ' After that failure, the info tree must describe c, the file opened last.
        Assert.Equal("Filename: " & c, frm.tvInfo.Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub RunBatchFromTheWindowUsesTheOpenInputAndClearsTheStatus()
        Dim a = WriteBmd("a.bmd", 5)
        frm.OpenDta(a)
        ' The job names the open file as its input and gives no operation or selection.
        File.WriteAllLines(Path.Combine(Folder, "j.BMDUtil"), {"[General]", "INPUT=" & a, "OUTPUT=" & Path.Combine(Folder, "j.csv")})
        Answer(FileAs("j.BMDUtil"))
        frm.mnuFileRunBatch.PerformClick()
        ' The dataset list gains nothing, the status shows the selection again, and the link reads
        ' Select All rather than Cancel.
        Assert.Equal({a}, frm.cboDta.Items.Cast(Of String))
        Assert.StartsWith("Selected ", frm.StatusText.Text)
        Assert.Equal("Select All", frm.lnkSelectAll.Text)
    End Sub

    <Fact>
    Public Sub VersionHistoryIsShippedWhereHelpLooksForIt()
        Dim Dir = Path.GetDirectoryName(GetType(frmBMDUtil).Assembly.Location)
        ' The help text must sit in a Help folder beside the program's assembly.
        Assert.StartsWith("BMDUtil Version History", File.ReadAllText(Path.Combine(Dir, "Help", "VersionHistory.txt")))
    End Sub

    <Fact>
    Public Sub SettingsFolderIsNamedWithThePlainVersion()
        'bmdutil.ini and the other settings sit under a folder named with the product version
        For Each Program In {GetType(frmBMDUtil).Assembly, GetType(DorteVan.frmProject).Assembly}
            ' ToString(3) gives major.minor.build, so each assembly's informational version must
            ' have no fourth part and no suffix.
            Assert.Equal(Program.GetName.Version.ToString(3), Program.GetCustomAttribute(Of AssemblyInformationalVersionAttribute).InformationalVersion)
        Next
    End Sub
End Class
