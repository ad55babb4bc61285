Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BMD2Net
Imports BMDUtil
Imports Xunit

''' <summary>
''' Drives the BMDUtil main window as a user would. A timer closes every other window as soon as it
''' shows (the start-up file dialog, message boxes, About), noting its title in Dismissed.
''' </summary>
Public Class BMDUtilTests
    Implements IDisposable

    Private ReadOnly frm As New frmBMDUtil
    Private ReadOnly Dismissed As New List(Of String)
    Private OnDialog As Action(Of Form) = Sub(f) f.Close()
    Private WithEvents Closer As New Timer With {.Interval = 100}
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)).FullName
    Private ReadOnly Start As New Date(2020, 6, 1)

    Public Sub New()
        Closer.Start()
        frm.Show()
        For i = 1 To 20 : Application.DoEvents() : Next
        Dismissed.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not frm.IsDisposed Then frm.Close()
        Closer.Stop()
        Directory.Delete(Folder, True)
    End Sub

    Private Sub Closer_Tick(sender As Object, e As EventArgs) Handles Closer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f IsNot frm Then Dismissed.Add(f.Text) : OnDialog(f)
        Next
    End Sub

    ''' <summary>
    ''' Segments Seg1..Seg3 and variables DO, Temp at NumTimes hourly times; the value at segment s,
    ''' variable v and time t is 100 s + 10 v + t (0-based).
    ''' </summary>
    Private Function WriteBmd(Name As String, NumTimes As Integer) As String
        Dim f = Path.Combine(Folder, Name)
        Dim bmd As New clsBMD(f, True, 1970, False, NumTimes, 3, 2)
        bmd.BypassBoundsChecking = True
        For s = 0 To 2 : bmd.SegmentName(s) = "Seg" & s + 1 : Next
        bmd.VarName(0) = "DO" : bmd.VarUnits(0) = "mg/L" : bmd.VarName(1) = "Temp" : bmd.VarUnits(1) = "C"
        For t = 0 To NumTimes - 1
            bmd.Time(t) = Start.AddHours(t)
            Dim c(2, 1) As Single
            For s = 0 To 2 : For v = 0 To 1 : c(s, v) = 100 * s + 10 * v + t : Next : Next
            bmd.Conc(t, True) = c
        Next
        bmd.Close()
        Return f
    End Function

    Private Function WriteBmd2(Name As String) As String
        Dim f = Path.Combine(Folder, Name)
        Dim bmd As New clsBMD2(f, 2, 1, 3, Start, clsBMD2.enumOptimization.None)
        bmd.SegmentName(0) = "Upper" : bmd.SegmentName(1) = "Lower" : bmd.VariableName(0) = "Flow" : bmd.VariableUnits(0) = "cfs"
        bmd.BeginFrames()
        For t = 0 To 2 : bmd.SetNextFrame(Start.AddDays(t), New Single(,) {{t, 10 + t}}) : Next
        bmd.EndFrames()
        bmd.Close()
        Return f
    End Function

    Private Sub Raise(Method As String, e As EventArgs)
        GetType(Control).GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {e})
    End Sub

    Private Function Items(lst As ListBox) As String()
        Return lst.Items.Cast(Of String).ToArray
    End Function

    <Fact>
    Public Sub OpeningSeveralFilesListsEachDatasetsNamesAndDates()
        Dim bmd = WriteBmd("a.bmd", 5), bmd2 = WriteBmd2("b.bmd2")
        frm.OpenDta({bmd, bmd2})
        Assert.Equal({bmd, bmd2}, frm.cboDta.Items.Cast(Of String).ToArray)
        Assert.Equal({"Upper", "Lower"}, Items(frm.lstSegments))
        Assert.Equal({"Flow"}, Items(frm.lstVariables))
        Assert.Equal(Start.AddDays(2), frm.dtEnding.Value)

        frm.cboDta.SelectedIndex = 0
        Assert.Equal({"Seg1", "Seg2", "Seg3"}, Items(frm.lstSegments))
        Assert.Equal({"DO", "Temp"}, Items(frm.lstVariables))
        Assert.Equal(Start, frm.dtStarting.Value)
        Assert.Equal(Start.AddHours(4), frm.dtEnding.Value)
        Assert.Empty(Dismissed)
    End Sub

    <Fact>
    Public Sub DroppedFilesAreOpened()
        Dim bmd = WriteBmd("a.bmd", 5)
        Raise("OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {bmd}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal(bmd, frm.cboDta.Text)
        Assert.Equal(3, frm.lstSegments.Items.Count)
    End Sub

    <Fact>
    Public Sub EmptyFileIsRefusedWithAWarning()
        frm.OpenDta(WriteBmd("empty.bmd", 0))
        Assert.Equal({"WRDB Warning"}, Dismissed)
        Assert.Empty(frm.cboDta.Items)
    End Sub

    <Fact>
    Public Sub NameFiltersNarrowTheLists()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        frm.txtSegments.Text = "g2"
        frm.txtVariables.Text = "te"
        Assert.Equal({"Seg2"}, Items(frm.lstSegments))
        Assert.Equal({"Temp"}, Items(frm.lstVariables))
    End Sub

    <Fact>
    Public Sub FilterDialogSelectsTheNamesItLeaves()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        OnDialog = Sub(f)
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
        frm.lstSegments.ClearSelected() : frm.lstSegments.SelectedIndex = 1
        frm.lstVariables.ClearSelected() : frm.lstVariables.SelectedIndex = 1
        frm.dtStarting.Value = Start.AddHours(1)
        frm.dtEnding.Value = Start.AddHours(3)
        Assert.Equal(3, frm.dgBMD.RowCount - If(frm.dgBMD.AllowUserToAddRows, 1, 0))
        Assert.Equal(Start.AddHours(1), frm.dgBMD(0, 0).Value)
        Assert.Equal(111.0F.ToString("N3"), frm.dgBMD(1, 0).Value)
        frm.chkScientific.Checked = True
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
        Assert.Equal(6, curves.Count)
        Assert.Equal("Seg3-Temp", curves(5).Label.Text)
        Assert.Equal({210.0, 211, 212, 213, 214}, Enumerable.Range(0, curves(5).Points.Count).Select(Function(i) curves(5).Points(i).Y))
        Assert.Empty(Dismissed)
    End Sub

    <Fact>
    Public Sub InfoTreeDescribesFileAndListsSegmentsOnExpand()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        Dim nodes = frm.tvInfo.Nodes.Cast(Of TreeNode).ToList
        Assert.Contains(nodes, Function(n) n.Text = "Times: 5")
        Dim segs = nodes.First(Function(n) n.Text = "Segments: 3")
        segs.Expand()
        Assert.Equal({"Seg1", "Seg2", "Seg3"}, segs.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
    End Sub

    <Fact>
    Public Sub CloseCloseAllAndExit()
        frm.OpenDta({WriteBmd("a.bmd", 5), WriteBmd("b.bmd", 4), WriteBmd2("c.bmd2")})
        frm.cboDta.SelectedIndex = 2
        frm.mnuFileClose.PerformClick()
        Assert.Equal(2, frm.cboDta.Items.Count)
        Assert.Equal(0, frm.cboDta.SelectedIndex)
        frm.mnuFileCloseAll.PerformClick()
        Assert.Empty(frm.cboDta.Items)
        Assert.Empty(frm.lstSegments.Items)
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
        Assert.True(clsBMD.Optimization)
        clsBMD.Optimization = False
    End Sub

    <Fact>
    Public Sub HelpAboutShowsItsWindow()
        frm.mnuHelpAbout.PerformClick()
        Assert.Equal({"About BMDUtil"}, Dismissed)
    End Sub
End Class
