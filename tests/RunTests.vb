Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DorteVan
Imports DorteVan.modPreRiv1
Imports Xunit

''' <summary>
''' Model runs as the Run menu starts them: the run options window, then the progress window for
''' each model, on a two-branch project of three days (main branch M1-M4 with a lateral inflow of
''' 50 cfs at M3, tributary T1-T3 joining at M2; hourly print steps).
''' </summary>
Public Class RunTests

    Private Shared Dir As String

    ''' <summary>
    ''' Writes the project files and opens the project as File Open does.
    ''' </summary>
    Private Shared Sub OpenProject(Optional HydType As Integer = 1, Optional Timestep As Integer = 300, Optional Days As Integer = 3)
        Dir = Path.Combine(Path.GetTempPath(), "runs" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Dir)
        Dim V = "DorteVan Version: 2.1.3" & vbLf, F = Function(n As String) Path.Combine(Dir, n)
        Dim Names = {"M1", "M2", "M3", "M4", "T1", "T2", "T3"}
        Dim Bed = {110, 109, 108, 107, 112, 111, 110}
        Dim hnp = V & "Test river" & vbLf & $"7 2 2020 6 1 0 {New Date(2020, 6, 1).AddDays(Days):yyyy M d} 0 2000" & vbLf & "1 32.174 0 0.75 0.01 F F 2 60 0" & vbLf &
                  "1" & vbLf & "2020 6 1 0 1" & vbLf & "1" & vbLf & "2020 6 1 0 300" & vbLf
        Dim xsg = V & "Sections" & vbLf & vbLf & vbLf & "7" & vbLf
        Dim qnp = V & "Test river" & vbLf & $"2020 6 1 0 {New Date(2020, 6, 1).AddDays(Days):yyyy M d} 0 F" & vbLf & String.Concat(Enumerable.Repeat("1" & vbLf, 12)) &
                  "1" & vbLf & "2020 6 1 0 1" & vbLf & String.Join(" ", Enumerable.Repeat("0", 16)) & vbLf
        For x As Integer = 0 To 6
            If x = 0 Then hnp &= "1" & vbLf & "Main" & vbLf & "Q" & vbLf & "R" & vbLf & "4 0 0 100 0.5 0.5" & vbLf
            If x = 4 Then hnp &= "2" & vbLf & "Trib" & vbLf & "Q" & vbLf & "R" & vbLf & "3 1 2 20 0 0" & vbLf
            If x = 0 OrElse x = 4 Then qnp &= If(x = 0, "1", "2") & vbLf & "B" & vbLf & String.Concat(Enumerable.Repeat("1 1 1" & vbLf, 18))
            hnp &= Names(x) & vbLf & "X" & Names(x) & vbLf & $"2000 100 2 {If(x = 2, 50, 0)} {Bed(x)} 50 0 1 0.035 0 0 0 1" & vbLf
            xsg &= $"X{Names(x)}{vbTab}{vbTab}{Bed(x)}.00" & vbLf & "4" & vbLf & "10 0" & vbLf & "0 20" & vbLf & "0 70" & vbLf & "10 90" & vbLf
            Dim Lat = If(x = 2, "25", "5")
            qnp &= Names(x) & vbLf & "1" & vbLf & "20 5 1 1 1 0.1 0.1 0 0 8 100 1" & vbLf & "5 5 10 1" & vbLf &
                   $"22 {Lat} 2 2 2 0.2 0.2 0 0 6 200 2" & vbLf & "5 5 10 1" & vbLf & String.Concat(Enumerable.Repeat("0" & vbLf, 2)) &
                   String.Concat(Enumerable.Repeat("1 1 1" & vbLf, 6))
        Next
        File.WriteAllText(F("river.hnp"), hnp & "0" & vbLf & "NULL" & vbLf & "NULL" & vbLf & F("river.xsg") & vbLf)
        File.WriteAllText(F("river.xsg"), xsg)
        File.WriteAllText(F("river.qnp"), qnp)
        Dim Outs = String.Join(vbLf, From s In {"R", "H", "Q", "HEAT", "NUTR", "QDA", "HDA"} Select F($"river-{s}.bmd"))
        File.WriteAllText(F("river.prj"), V & $"HYDRODYNAMIC_INPUT_FILE: {F("river.hnp")}" & vbLf & $"WATER_QUALITY_INPUT_FILE: {F("river.qnp")}" & vbLf &
                          "RIV1H_AUXILLARY_FILES:" & vbLf & "0" & vbLf & "NULL" & vbLf & "NULL" & vbLf & F("river.xsg") & vbLf &
                          "RIV1Q_AUXILLARY_FILES:" & vbLf & "0" & vbLf & "0" & vbLf & "NULL" & vbLf & "NULL" & vbLf &
                          "RIV1R_RUN_OPTIONS: (RIV_HYD, TIMESTEP, HYD_NAME)" & vbLf & $"{HydType} {Timestep}" & vbLf & F("river.hyd") & vbLf &
                          "RIV1H_RUN_OPTIONS: (RIV_HYD, CALC_PROFILE, HYD_NAME)" & vbLf & $"{HydType} T" & vbLf & F("river.hyd") & vbLf &
                          "TEXT_OUTPUT_OPTIONS: (MSG,ERR,TV,MBL)" & vbLf & "T T T T" & vbLf &
                          "BMD_OUTPUT_OPTIONS: (ROUTE,HYD,QUAL,HEAT,ALGAE,QUALDA,HYDDA)" & vbLf & "T T T T T T T" & vbLf &
                          "BMD_OUTPUT_NAMES: (ROUTE,HYD,QUAL,HEAT,ALGAE,QUALDA,HYDDA)" & vbLf & Outs & vbLf & "HOTSTART_FILE: NULL" & vbLf)
        If ProjectForm Is Nothing OrElse ProjectForm.IsDisposed Then ProjectForm = New frmProject
        Assert.True(LoadPRJFile(F("river.prj")))
        Assert.True(LoadHNPFile(Project.HNPFile))
    End Sub

    ''' <summary>
    ''' Clicks b once the timer's handler has returned: a timer does not tick while its handler
    ''' runs, and the click may open modal windows.
    ''' </summary>
    Private Shared Sub Click(b As Button)
        b.BeginInvoke(Sub() GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, {EventArgs.Empty}))
    End Sub

    ''' <summary>
    ''' Shows Dialog and drives what opens from it: Run on the run options, Close on a finished
    ''' progress window (or Cancel once routing is under way), and any message box, which is
    ''' noted and closed. Returns the messages seen.
    ''' </summary>
    Private Shared Function Drive(Dialog As Form, Optional CancelRun As Boolean = False) As String
        Dim Seen As New Text.StringBuilder, Deadline As Date = Now.AddSeconds(120)
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                    If TypeOf f Is frmRunOptions AndAlso f.Tag Is Nothing Then
                        f.Tag = True
                        Click(CType(f, frmRunOptions).btnRun)
                    ElseIf TypeOf f Is frmRunOptions AndAlso Now > Deadline Then
                        f.Close()
                    ElseIf TypeOf f Is frmProgress Then
                        Dim p = CType(f, frmProgress)
                        If p.btnCancel.Text = "Close" OrElse Now > Deadline OrElse
                                (CancelRun AndAlso Routing IsNot Nothing AndAlso Routing.CurrentActivity = "Routing flows...") Then
                            If p.btnCancel.Text = "Close" Then Seen.AppendLine(String.Join(vbLf, p.lstMessages.Items.Cast(Of Object)))
                            Click(p.btnCancel)
                        End If
                    ElseIf f IsNot ProjectForm AndAlso Not TypeOf f Is frmRunOptions Then
                        For Each fi In f.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String) OrElse x.FieldType Is GetType(Exception))
                            Seen.AppendLine(fi.GetValue(f)?.ToString)
                        Next
                        f.Close()
                    End If
                Next
            End Sub
        tmr.Start()
        Dialog.ShowDialog()
        tmr.Dispose()
        Return Seen.ToString
    End Function

    Private Shared Function RunModel(Riv1Type As enumRiv1Type, Optional CancelRun As Boolean = False) As String
        Dim frmO As New frmRunOptions With {.Riv1Type = Riv1Type}
        Return Drive(frmO, CancelRun)
    End Function

    ''' <summary>
    ''' Opens a BMD output with BMDUtil's reader; it must hold every cross section at every hourly
    ''' print step of the three days.
    ''' </summary>
    Private Shared Function OpenBMD(Name As String, Optional Times As Integer = 73) As BMDUtil.clsBMD
        Dim BMD As New BMDUtil.clsBMD(Path.Combine(Dir, Name), False)
        Assert.Equal(7, BMD.NumSegments)
        Assert.Equal(Times, BMD.NumTimes)
        Assert.Equal(New Date(2020, 6, 1), BMD.Time(0))
        Return BMD
    End Function

    Private Shared Function Value(BMD As BMDUtil.clsBMD, VarName As String, Seg As String) As Single
        Return BMD.Conc(BMD.VarIndex(VarName), BMD.SegmentIndex(Seg), BMD.NumTimes - 1)
    End Function

    <Fact>
    Public Sub RoutingRun()
        OpenProject()
        'the routing BMD unnamed, as a project made by the New Project wizard stores it
        Project.RunOptions.FileMainR = "(Not Specified)"
        Dim Msgs = RunModel(enumRiv1Type.Riv1R)
        Assert.Contains("Riv1 Routing computation time", Msgs)
        Dim BMD = OpenBMD("river-R.bmd")
        ' The tributary joins at M2, the lateral inflow enters at M3.
        Assert.InRange(Value(BMD, "Outflow", "M4"), 165, 175)
        Assert.InRange(Value(BMD, "Outflow", "M3") - Value(BMD, "Outflow", "M2"), 49, 51)
        Assert.True(Value(BMD, "Elevation", "M4") > 107)
        Assert.Equal(BMD.Time(72), BMD.EndTime)
        BMD.Close()
        Assert.True(File.Exists(Path.Combine(Dir, "river.hyd")))
    End Sub

    <Fact>
    Public Sub HydrodynamicRun()
        OpenProject()
        'the daily average BMD unnamed, as a project made by the New Project wizard stores it
        Project.RunOptions.FileMainHDA = "(Not Specified)"
        Assert.Equal("", RunModel(enumRiv1Type.Riv1H))
        Assert.Contains("73 print steps computed; completed normally.", File.ReadAllText(Path.Combine(Dir, "river-H.mes")))
        Dim BMD = OpenBMD("river-H.bmd")
        Assert.Equal(170, Value(BMD, "Flow", "M4"), 2)
        BMD.Close()
        OpenBMD("river-HDA.bmd", 4).Close()
        Assert.True(File.Exists(Path.Combine(Dir, "river-H.out")))
        'a hotstart file chosen in the run options is kept; none falls back to the linkage file
        Dim Opt As New clsOptRiv1H With {.HotstartName = "other.hhs"}
        Assert.EndsWith("other.hhs", Project.RunOptions.HotstartName)
        Opt.HotstartName = ""
        Assert.Equal(Project.RunOptions.HydName, Project.RunOptions.HotstartName)
    End Sub

    <Fact>
    Public Sub HydrodynamicAndQualityRunWithWaspLinkage()
        OpenProject(HydType:=enumHydType.Wasp)
        Assert.Contains("Riv1Q completed normally", RunModel(enumRiv1Type.Riv1HQ))
        Dim Hyd As New BMDUtil.clsDataSource(Path.Combine(Dir, "river.hyd"))
        Assert.Equal({"M1", "M2", "M3", "M4", "T1", "T2", "T3"}, Hyd.SegmentNames)
        Assert.Equal({"Volume", "Depth", "Velocity"}, Hyd.VarNames)
        Assert.Equal(73, Hyd.NumTimes)
        Assert.Equal(New Date(2020, 6, 1, 1, 0, 0), Hyd.Time(1))
        Hyd.HydOption = BMDUtil.clsDataSource.enumHydOption.FlowPaths
        ' Three paths down the main branch, two down the tributary, then its junction at M2.
        Assert.Equal(6, Hyd.NumSegments)
        Assert.Equal("From 7 to 2; Dir 1", Hyd.SegmentName(5))
        Assert.Equal(170, Hyd.Conc(0, 2, 72), 2)
        Assert.Equal(20, Hyd.Conc(0, 5, 72), 2)
        Hyd.Close()
        ' Riv1Q took its flows from the linkage: the outlet's from velocity and volume.
        Dim BMD = OpenBMD("river-Q.bmd")
        Assert.Equal(170, Value(BMD, "Flow", "M4"), 1)
        Assert.Equal(5 + 50 * 20 / 170, Value(BMD, "CBODu1", "M3"), 2)
        BMD.Close()
    End Sub

    <Fact>
    Public Sub WaterQualityRun()
        OpenProject(HydType:=0)
        Dim Msgs = RunModel(enumRiv1Type.Riv1Q)
        Assert.Contains("Riv1Q completed normally after 73 plot steps.", Msgs)
        Dim BMD = OpenBMD("river-Q.bmd")
        ' CBODu1: 5 mg/L upstream, 25 mg/L in the 50 cfs lateral inflow at M3 (120 cfs above it).
        Assert.Equal(5 + 50 * 20 / 170, Value(BMD, "CBODu1", "M3"), 2)
        BMD.Close()
        OpenBMD("river-NUTR.bmd").Close()
    End Sub

    <Fact>
    Public Sub HydrodynamicAndQualityRun()
        OpenProject()
        Dim Msgs = RunModel(enumRiv1Type.Riv1HQ)
        Assert.Contains("Riv1H completed normally", Msgs)
        Assert.Contains("Riv1Q completed normally", Msgs)
        OpenBMD("river-H.bmd").Close()
        OpenBMD("river-Q.bmd").Close()
        Assert.Contains("river.hyd", File.ReadAllText(Path.Combine(Dir, "river-Q.mes")))
    End Sub

    <Fact>
    Public Sub RoutingAndQualityRun()
        OpenProject()
        Dim Msgs = RunModel(enumRiv1Type.Riv1RQ)
        Assert.Contains("Riv1Q completed normally", Msgs)
        OpenBMD("river-R.bmd").Close()
        Dim BMD = OpenBMD("river-HEAT.bmd")
        Assert.True(Value(BMD, "Heat Load", "M4") > 0)
        BMD.Close()
    End Sub

    <Fact>
    Public Sub MissingInputStopsWithEngineMessage()
        OpenProject()
        File.Delete(Project.HNPFile)
        Dim frmP As New frmProgress With {.Riv1Type = enumRiv1Type.Riv1H}
        Dim Msgs = Drive(frmP)
        Assert.Contains("Unable to open hydrodynamic input file " & Project.HNPFile, Msgs)
        Assert.False(File.Exists(Path.Combine(Dir, "river-H.bmd")))
    End Sub

    <Fact>
    Public Sub CancelStopsRun()
        OpenProject(Timestep:=1, Days:=60)
        RunModel(enumRiv1Type.Riv1R, CancelRun:=True)
        Assert.Contains(Routing.lstError, Function(m) m.StartsWith("Routing was cancelled by the user"))
        Dim BMD As New BMDUtil.clsBMD(Path.Combine(Dir, "river-R.bmd"), False)
        Assert.InRange(BMD.NumTimes, 1, 60 * 24)
        BMD.Close()
        'a cancelled routing does not go on to water quality, and its earlier results stay
        File.WriteAllText(Path.Combine(Dir, "river-Q.bmd"), "earlier results")
        Dim Msgs = RunModel(enumRiv1Type.Riv1RQ, CancelRun:=True)
        Assert.DoesNotContain("Initializing Riv1Q", Msgs)
        Assert.False(File.Exists(Path.Combine(Dir, "river-Q.mes")))
        Assert.Equal("earlier results", File.ReadAllText(Path.Combine(Dir, "river-Q.bmd")))
    End Sub

End Class
