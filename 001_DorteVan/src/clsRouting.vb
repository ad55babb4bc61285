Imports System.Threading

Namespace DorteVan
''' <summary>
''' Quasi-unsteady (Riv1R) routing model. Each cross section is a reach, routed as a storage element
''' by the modified Puls method: storage and normal-depth outflow come from a table of the reach's
''' XSG section (ReachTableSize rows), reaches longer than MaxSubreachLength are split into equal
''' subreaches. Inflows, lateral inflows and withdrawals are time series. At each print time the
''' water surface is raised, if backwater is on, by a standard-step profile from the downstream
''' boundary (rating curve, rating table or stage hydrograph). Route runs on its own thread and
''' writes the BMD and HYD files when it ends.
''' </summary>
Friend Class clsRouting

    ''' <summary>
    ''' Output variables; an underscore stands for a space, and the last entry is the count. The
    ''' first nine are the live columns frmProgress shows.
    ''' </summary>
    Friend Enum enumVariables
        Inflow
        Lat_Flow
        Wit_Flow
        Elevation
        Volume
        Area
        Topwidth
        Perimeter
        Outflow
        Depth
        Velocity
        River_Mile
        Branch_Num
        NumVariables
    End Enum
    Private Shared ReadOnly VarUnits() As String = {"cfs", "cfs", "cfs", "ft", "ft3", "ft2", "ft", "ft", "cfs", "ft", "ft/s", "mi", ""}

    Friend DeltaT As Double = 300           'computational time step (sec)
    Friend PrintT As Double = 3600          'print interval (sec)
    Friend TotalT As Double                 'length of simulation (sec)
    Friend Tolerance As Double = 0.01       'convergence tolerance of backwater elevations (ft)
    Friend BottomRiverMile As Double
    Friend MaxSubreachLength As Double      'longest subreach (ft); 0 routes each reach whole
    Friend StartingDate As Date
    Friend BMDFilename As String = ""
    Friend HYDFilename As String = ""
    Friend HYDType As enumHydType = enumHydType.DorteVan
    Friend ProjectFilename As String = ""
    Friend DoBackwater As Boolean = True
    Friend PrintAllXSects As Boolean
    Friend PrintAllVars As Boolean
    Friend IsComplete As Boolean
    Friend ReachTableSize As Integer = 50
    Friend PrintVar(enumVariables.NumVariables - 1) As Boolean
    Friend Branches As New List(Of clsBranch)
    ''' <summary>
    ''' Branch indexes in computation order: every branch comes after the branches that flow into it.
    ''' </summary>
    Friend BranchList As New List(Of Integer)
    Friend lstError As New List(Of String)
    Friend CurrentActivity As String = ""
    Friend CurrentDate As Date
    ''' <summary>
    ''' Results of the last print time, (cross section, variable); Nothing until the first one.
    ''' </summary>
    Friend LastResults(,) As Single

    Private Progress As Double
    Private IsPaused As Boolean, IsCancelled As Boolean

    Friend Sub New()
        For i As Integer = 0 To PrintVar.Length - 1
            PrintVar(i) = True
        Next
    End Sub

    Friend Function GetProgress() As Double
        Return Progress
    End Function

    Friend Sub Pause()
        IsPaused = True
    End Sub

    Friend Sub [Resume]()
        IsPaused = False
    End Sub

    Friend Sub Cancel()
        IsCancelled = True
    End Sub

    ''' <summary>
    ''' Runs the whole simulation; IsComplete is set when it ends, normally, on cancel or on error.
    ''' </summary>
    Friend Sub Route()
        Dim Times As New List(Of Date), Results As New List(Of Single(,))
        Try
            IsCancelled = False
            If DeltaT <= 0 OrElse PrintT <= 0 Then Throw New ApplicationException("The routing time step and the print interval must be greater than zero.")
            Dim Reaches As New List(Of clsBranch.clsReach)
            For Each br In Branches
                Reaches.AddRange(br.Reaches)
            Next

            CurrentActivity = "Building reach tables..."
            For i As Integer = 0 To Reaches.Count - 1
                Reaches(i).BuildTable()
                Progress = (i + 1) * 100 / Reaches.Count
            Next
            AssignRiverMiles(-1, BottomRiverMile)

            CurrentActivity = "Routing flows..."
            Dim t As Double = 0
            RouteStep(0, 0)
            Dim NumPrint As Integer = Int(TotalT / PrintT + 0.000001) + 1
            For k As Integer = 0 To NumPrint - 1
                Do While t < k * PrintT - 0.001 AndAlso Not IsCancelled
                    Dim dt As Double = Math.Min(DeltaT, k * PrintT - t)
                    RouteStep(t + dt, dt)
                    t += dt
                    CurrentDate = StartingDate.AddSeconds(t)
                    Progress = t * 100 / Math.Max(TotalT, 1)
                    Do While IsPaused AndAlso Not IsCancelled
                        Thread.Sleep(50)
                    Loop
                Loop
                If IsCancelled Then
                    lstError.Add($"Routing was cancelled by the user at {StartingDate.AddSeconds(t):MM/dd/yyyy HH:mm}.")
                    Exit For
                End If
                CurrentDate = StartingDate.AddSeconds(t)
                Results.Add(PrintResults(CurrentDate, Reaches))
                Times.Add(CurrentDate)
                LastResults = Results(Results.Count - 1)
            Next

            If Not String.IsNullOrEmpty(BMDFilename) Then
                CurrentActivity = "Writing BMD file..."
                WriteBMD(Times, Results, Reaches)
            End If
            If Not String.IsNullOrEmpty(HYDFilename) AndAlso Results.Count > 0 Then
                CurrentActivity = "Writing HYD file..."
                If HYDType = enumHydType.Wasp Then WriteWaspHYD(Times, Results, Reaches) Else WriteHYD(Times, Results)
            End If
            CurrentActivity = If(IsCancelled, "Routing cancelled.", "Routing complete.")
            Progress = 100
        Catch ex As Exception
            lstError.Add("Error during routing: " & ex.Message)
        Finally
            IsComplete = True
        End Try
    End Sub

    ''' <summary>
    ''' River miles: the bottom reach of a branch takes the mile of the point it joins (or the
    ''' bottom river mile), and each reach upstream adds its distance to the next one.
    ''' </summary>
    Private Sub AssignRiverMiles(DSBranchIndex As Integer, Mile As Double)
        For i As Integer = 0 To Branches.Count - 1
            Dim br As clsBranch = Branches(i)
            If br.DSBranchIndex <> DSBranchIndex Then Continue For
            Dim m As Double = If(br.DSReach Is Nothing, Mile, br.DSReach.RiverMile)
            For r As Integer = br.Reaches.Count - 1 To 0 Step -1
                If r < br.Reaches.Count - 1 Then m += br.Reaches(r).DSDist / 5280
                br.Reaches(r).RiverMile = m
            Next
            AssignRiverMiles(i, Mile)
        Next
    End Sub

    ''' <summary>
    ''' Routes every reach over one time step ending at time t (seconds from the start); dt = 0 sets
    ''' the steady starting state.
    ''' </summary>
    Private Sub RouteStep(t As Double, dt As Double)
        Dim CurDate As Date = StartingDate.AddSeconds(t)
        For Each ib As Integer In BranchList
            Dim br As clsBranch = Branches(ib)
            Dim Q As Double = If(br.tsInflows Is Nothing, 0, br.tsInflows.Interpolate(CurDate))
            For Each rch In br.Reaches
                For Each trib In Branches
                    If trib.DSReach Is rch Then Q += trib.Reaches(trib.Reaches.Count - 1).Outflow
                Next
                rch.LatFlow = rch.ConstLatFlow + If(rch.tsLatFlows Is Nothing, 0, rch.tsLatFlows.Interpolate(CurDate))
                rch.WitFlow = If(rch.tsWitFlows Is Nothing, 0, rch.tsWitFlows.Interpolate(CurDate))
                rch.Route(Q, dt)
                Q = rch.Outflow
            Next
        Next
    End Sub

    ''' <summary>
    ''' The results of every cross section at a print time, with the backwater profile if asked.
    ''' </summary>
    Private Function PrintResults(CurDate As Date, Reaches As List(Of clsBranch.clsReach)) As Single(,)
        For Each rch In Reaches
            rch.WSElev = rch.Elev
        Next
        If DoBackwater Then
            For i As Integer = BranchList.Count - 1 To 0 Step -1
                Branches(BranchList(i)).Backwater(CurDate)
            Next
        End If
        Dim Res(Reaches.Count - 1, enumVariables.NumVariables - 1) As Single
        For x As Integer = 0 To Reaches.Count - 1
            Dim rch = Reaches(x)
            Dim A As Double = 0, T As Double = 0, P As Double = 0
            rch.Geometry(rch.WSElev, A, T, P)
            Dim v() As Double = {rch.Inflow, rch.LatFlow, rch.WitFlow, rch.WSElev, A * rch.Length, A, T, P, rch.Outflow,
                                 rch.WSElev - rch.MinElevation, If(A > 0, rch.Outflow / A, 0), rch.RiverMile, Branches.IndexOf(rch.Branch) + 1}
            For i As Integer = 0 To v.Length - 1
                Res(x, i) = v(i)
            Next
        Next
        Return Res
    End Function

    Private Sub WriteBMD(Times As List(Of Date), Results As List(Of Single(,)), Reaches As List(Of clsBranch.clsReach))
        Dim Segs As New List(Of Integer), Vars As New List(Of Integer)
        For x As Integer = 0 To Reaches.Count - 1
            If PrintAllXSects OrElse Reaches(x).PrintReach Then Segs.Add(x)
        Next
        For v As Integer = 0 To enumVariables.NumVariables - 1
            If PrintAllVars OrElse PrintVar(v) Then Vars.Add(v)
        Next
        If Segs.Count = 0 OrElse Vars.Count = 0 OrElse Times.Count = 0 Then
            lstError.Add("No cross sections or variables were selected for printing, so no BMD file was written.")
            Return
        End If
        Dim BMD As New clsBMD(BMDFilename, True, StartingDate.Year, True, 0, 0, 0)
        With BMD
            .NumVars = Vars.Count
            .NumSegments = Segs.Count
            For v As Integer = 0 To Vars.Count - 1
                .VarName(v) = CType(Vars(v), enumVariables).ToString.Replace("_", " ")
                .VarUnits(v) = VarUnits(Vars(v))
            Next
            For s As Integer = 0 To Segs.Count - 1
                .SegmentName(s) = Reaches(Segs(s)).Name
            Next
            For k As Integer = 0 To Times.Count - 1
                .Time(k) = Times(k)
                Dim Value(Segs.Count - 1, Vars.Count - 1) As Single
                For s As Integer = 0 To Segs.Count - 1
                    For v As Integer = 0 To Vars.Count - 1
                        Value(s, v) = Results(k)(Segs(s), Vars(v))
                    Next
                Next
                .Conc(k, False) = Value
                Progress = (k + 1) * 100 / Times.Count
            Next
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' The linkage file the water quality model reads: a header, then per print time a date line and
    ''' one line per cross section of flow, velocity, depth, area and top width.
    ''' </summary>
    Private Sub WriteHYD(Times As List(Of Date), Results As List(Of Single(,)))
        Using sw As New IO.StreamWriter(HYDFilename)
            sw.WriteLine("DorteVan HYD linkage file (Riv1R)")
            sw.WriteLine(Results(0).GetLength(0))
            For k As Integer = 0 To Times.Count - 1
                sw.WriteLine(String.Join(vbTab, Times(k).Year, Times(k).Month, Times(k).Day, Times(k).TimeOfDay.TotalHours.ToString(Globalization.CultureInfo.InvariantCulture)))
                For x As Integer = 0 To Results(k).GetLength(0) - 1
                    Dim r(4) As String
                    For i As Integer = 0 To 4
                        r(i) = Results(k)(x, Choose(i + 1, enumVariables.Outflow, enumVariables.Velocity, enumVariables.Depth, enumVariables.Area, enumVariables.Topwidth)).ToString(Globalization.CultureInfo.InvariantCulture)
                    Next
                    sw.WriteLine(String.Join(vbTab, r))
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The WASP-type linkage file, in the layout hydrolink.dll reads: the cross sections as segments
    ''' with volume, depth and velocity, flow paths from each cross section to the next one downstream
    ''' with its outflow, and one moment per print time from a seed at the start of the run.
    ''' </summary>
    Private Sub WriteWaspHYD(Times As List(Of Date), Results As List(Of Single(,)), Reaches As List(Of clsBranch.clsReach))
        Dim Paths As New List(Of Integer())
        For x As Integer = 0 To Reaches.Count - 1
            Dim br = Reaches(x).Branch, r As Integer = br.Reaches.IndexOf(Reaches(x))
            Dim NextReach = If(r < br.Reaches.Count - 1, br.Reaches(r + 1), br.DSReach)
            If NextReach IsNot Nothing Then Paths.Add({x, Reaches.IndexOf(NextReach)})
        Next
        Using bw As New IO.BinaryWriter(IO.File.Create(HYDFilename))
            Dim WriteString = Sub(s As String)
                                  bw.Write(CUInt(s.Length))
                                  bw.Write(Text.Encoding.ASCII.GetBytes(s))
                              End Sub
            bw.Write(Text.Encoding.ASCII.GetBytes("HYDSTUB1"))
            ' Creator (Riv1H), counts, layers, variable time step, ratio, descriptions, moments, seed
            For Each w In {3, Reaches.Count, Paths.Count, 3, 1, 1, 1, 1, 1, Times.Count, StartingDate.Month, StartingDate.Day, StartingDate.Year, StartingDate.Hour, StartingDate.Minute, StartingDate.Second}
                bw.Write(CUInt(w))
            Next
            bw.Write(CSng(PrintT)) : bw.Write(CSng(PrintT))
            bw.Write(0UI) : WriteString("Riv1R")
            For Each rch In Reaches
                WriteString(rch.Name)
            Next
            For Each w In {0, 1, 2, 0}    'volume, depth, velocity; flow
                bw.Write(CUInt(w))
            Next
            For Each p In Paths
                bw.Write(CUInt(p(0) + 1)) : bw.Write(CUInt(p(1) + 1)) : bw.Write(1UI)
            Next
            For k As Integer = 0 To Times.Count - 1
                bw.Write((Times(k) - StartingDate).TotalDays) : bw.Write(CSng(PrintT))
                For Each v In {enumVariables.Volume, enumVariables.Depth, enumVariables.Velocity}
                    For x As Integer = 0 To Reaches.Count - 1
                        bw.Write(Results(k)(x, v))
                    Next
                Next
                For Each p In Paths
                    bw.Write(Results(k)(p(0), enumVariables.Outflow))
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A time series whose values are held between points (StairStep) or interpolated (Linear).
    ''' </summary>
    Friend Class InterpTimeSeries
        Inherits BMDUtil.InterpTimeSeries

        Friend Enum enumInterpOption
            StairStep
            Linear
        End Enum
        Private InterpOption As enumInterpOption

        Friend Sub New(InterpOption As enumInterpOption)
            Me.InterpOption = InterpOption
        End Sub

        Friend Shadows Function Interpolate(DateLookup As Date) As Single
            If InterpOption = enumInterpOption.Linear OrElse Count = 0 Then Return MyBase.Interpolate(DateLookup)
            If DateLookup < Keys(0) Then Return Values(0)
            Dim lo As Integer = 0, hi As Integer = Count - 1
            Do While lo < hi
                Dim m As Integer = (lo + hi + 1) \ 2
                If Keys(m) <= DateLookup Then lo = m Else hi = m - 1
            Loop
            Return Values(lo)
        End Function
    End Class

    Friend Class clsBranch

        Friend Enum DownstreamBCType
            RatingCurve
            RatingTable
            StageHydrograph
        End Enum

        Friend Name As String = ""
        Friend Description As String = ""
        Friend DSBranchIndex As Integer = -1
        Friend DSReachIndex As Integer = -1
        Friend Order As Integer
        Friend DSReach As clsReach
        Friend Reaches As New List(Of clsReach)
        Friend DSBCType As DownstreamBCType
        Friend DSRatingCurve As clsRatingCurve
        Friend DSRatingTable As clsRatingTable
        Friend DSStageHydrograph As clsStageHydrograph
        Friend tsInflows As InterpTimeSeries
        Private Routing As clsRouting

        Friend Sub New(Routing As clsRouting)
            Me.Routing = Routing
        End Sub

        ''' <summary>
        ''' Every branch that drains into this one, directly or through others, each before the
        ''' branches that drain into it.
        ''' </summary>
        Friend ReadOnly Iterator Property UpstreamBranches As IEnumerable(Of clsBranch)
            Get
                Dim Index As Integer = Routing.Branches.IndexOf(Me)
                For Each br In Routing.Branches
                    If br.DSBranchIndex = Index AndAlso br IsNot Me Then
                        Yield br
                        For Each br2 In br.UpstreamBranches
                            Yield br2
                        Next
                    End If
                Next
            End Get
        End Property

        Friend ReadOnly Property MinElevation As Double
            Get
                Return Reaches.Min(Function(r) r.MinElevation)
            End Get
        End Property

        ''' <summary>
        ''' Bed slope of each reach toward the next cross section downstream (or the reach this
        ''' branch joins); the bottom reach of a branch with no such point keeps the slope above it.
        ''' </summary>
        Friend Sub AssignSlopes()
            For i As Integer = 0 To Reaches.Count - 1
                Dim rch = Reaches(i)
                Dim NextReach As clsReach = If(i < Reaches.Count - 1, Reaches(i + 1), DSReach)
                If NextReach IsNot Nothing AndAlso rch.DSDist > 0 Then
                    rch.Slope = (rch.MinElevation - NextReach.MinElevation) / rch.DSDist
                ElseIf i > 0 Then
                    rch.Slope = Reaches(i - 1).Slope
                End If
                rch.Slope = Math.Max(rch.Slope, 0.00001)
            Next
        End Sub

        ''' <summary>
        ''' Standard-step profile from the downstream end up: the downstream water surface comes from
        ''' the boundary condition or from the reach this branch joins, and no reach drops below its
        ''' routed (normal-depth) elevation.
        ''' </summary>
        Friend Sub Backwater(CurDate As Date)
            Dim Last As clsReach = Reaches(Reaches.Count - 1)
            Dim E As Double = Last.WSElev
            If DSReach IsNot Nothing Then
                E = Math.Max(E, DSReach.WSElev)
            ElseIf DSBCType = DownstreamBCType.RatingCurve AndAlso DSRatingCurve IsNot Nothing Then
                E = DSRatingCurve.Elevation(Last.Outflow)
            ElseIf DSBCType = DownstreamBCType.RatingTable AndAlso DSRatingTable IsNot Nothing Then
                E = DSRatingTable.Elevation(Last.Outflow)
            ElseIf DSBCType = DownstreamBCType.StageHydrograph AndAlso DSStageHydrograph IsNot Nothing Then
                E = Last.MinElevation + DSStageHydrograph.Interpolate(CurDate)
            End If
            Last.WSElev = Math.Max(E, Last.MinElevation)
            For i As Integer = Reaches.Count - 2 To 0 Step -1
                Dim rch = Reaches(i), DS = Reaches(i + 1)
                Dim SfDS As Double = DS.FrictionSlope(DS.WSElev)
                Dim Ei As Double = Math.Max(rch.Elev, DS.WSElev)
                For iter As Integer = 1 To 50
                    Dim Enew As Double = Math.Max(rch.Elev, DS.WSElev + rch.DSDist * (rch.FrictionSlope(Ei) + SfDS) / 2)
                    Dim Done As Boolean = Math.Abs(Enew - Ei) < Math.Max(Routing.Tolerance, 0.0001)
                    Ei = Enew
                    If Done Then Exit For
                Next
                rch.WSElev = Ei
            Next
        End Sub

        ''' <summary>
        ''' Rating curve H = a Q^b: H is the depth above BedElevation.
        ''' </summary>
        Friend Class clsRatingCurve
            Private BedElevation, A, B As Double
            Friend Sub New(BedElevation As Double, A As Double, B As Double)
                Me.BedElevation = BedElevation
                Me.A = A
                Me.B = B
            End Sub
            Friend Function Elevation(Flow As Double) As Double
                Return BedElevation + A * Math.Pow(Math.Max(Flow, 0), B)
            End Function
        End Class

        ''' <summary>
        ''' Rating table of elevation and flow pairs; flows below the first pair fall toward the
        ''' minimum elevation at zero flow.
        ''' </summary>
        Friend Class clsRatingTable
            Private Flows As New List(Of Double) From {0}, Elevs As New List(Of Double)
            Friend Sub New(MinElevation As Double)
                Elevs.Add(MinElevation)
            End Sub
            Friend Sub Add(Elevation As Double, Flow As Double)
                Elevs.Add(Elevation)
                Flows.Add(Flow)
            End Sub
            Friend Function Elevation(Flow As Double) As Double
                For i As Integer = 1 To Flows.Count - 1
                    If Flow <= Flows(i) OrElse i = Flows.Count - 1 Then
                        Return Elevs(i - 1) + (Elevs(i) - Elevs(i - 1)) * (Flow - Flows(i - 1)) / Math.Max(Flows(i) - Flows(i - 1), 0.000001)
                    End If
                Next
                Return Elevs(0)
            End Function
        End Class

        ''' <summary>
        ''' Downstream depths over time, interpolated between points.
        ''' </summary>
        Friend Class clsStageHydrograph
            Inherits InterpTimeSeries
            Friend Sub New()
                MyBase.New(enumInterpOption.Linear)
            End Sub
        End Class

        Friend Class clsReach

            Friend Name As String = ""
            Friend Description As String = ""
            Friend ManningsN As Double
            Friend DSDist As Double                 'distance to the next cross section downstream (ft)
            Friend Length As Double                 'length of channel the reach stands for (ft)
            Friend ConstLatFlow As Double
            Friend PrintReach As Boolean
            Friend XSect As New List(Of PointF)     'station, elevation
            Friend tsLatFlows As InterpTimeSeries
            Friend tsWitFlows As InterpTimeSeries
            Friend Branch As clsBranch
            Friend Slope, RiverMile As Double
            Friend Inflow, LatFlow, WitFlow, Outflow As Double
            Friend Elev, WSElev As Double           'routed and printed water surface elevations
            Private Routing As clsRouting
            Private TabE(), TabA(), TabT(), TabP(), TabQ() As Double
            Private SubS(), SubO(), SubI() As Double 'storage, outflow and inflow of each subreach

            Friend Sub New(Routing As clsRouting, Branch As clsBranch)
                Me.Routing = Routing
                Me.Branch = Branch
            End Sub

            Friend ReadOnly Property MinElevation As Double
                Get
                    Return If(XSect.Count = 0, 0, XSect.Min(Function(p) p.Y))
                End Get
            End Property

            ''' <summary>
            ''' Flow area, top width and wetted perimeter below elevation E; the section's ends are
            ''' taken as vertical walls.
            ''' </summary>
            Friend Sub Geometry(E As Double, ByRef A As Double, ByRef T As Double, ByRef P As Double)
                A = 0 : T = 0 : P = 0
                For i As Integer = 0 To XSect.Count - 2
                    Dim x1 As Double = XSect(i).X, y1 As Double = XSect(i).Y, x2 As Double = XSect(i + 1).X, y2 As Double = XSect(i + 1).Y
                    If y1 > y2 Then
                        Dim tx = x1, ty = y1
                        x1 = x2 : y1 = y2 : x2 = tx : y2 = ty
                    End If
                    If E <= y1 Then Continue For
                    Dim f As Double = If(E >= y2, 1, (E - y1) / (y2 - y1))
                    Dim w As Double = Math.Abs(x2 - x1) * f
                    T += w
                    A += w * (E - y1 + If(E >= y2, E - y2, 0)) / 2
                    P += Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2) * f
                Next
                If XSect.Count > 0 Then
                    P += Math.Max(0, E - XSect(0).Y) + Math.Max(0, E - XSect(XSect.Count - 1).Y)
                End If
            End Sub

            ''' <summary>
            ''' Table of area, top width, perimeter and normal-depth flow at ReachTableSize
            ''' elevations from the bed to twice the section's height, and the steady start.
            ''' </summary>
            Friend Sub BuildTable()
                If XSect.Count < 2 Then Throw New ApplicationException("The cross section of reach " & Name & " has fewer than two points.")
                If ManningsN <= 0 Then
                    Routing.lstError.Add($"Manning's n of reach {Name} was not given; 0.035 was used.")
                    ManningsN = 0.035
                End If
                Dim N As Integer = Math.Max(Routing.ReachTableSize, 10)
                Dim Emin As Double = MinElevation, Height As Double = Math.Max(XSect.Max(Function(p) p.Y) - Emin, 1)
                ReDim TabE(N - 1), TabA(N - 1), TabT(N - 1), TabP(N - 1), TabQ(N - 1)
                For j As Integer = 0 To N - 1
                    TabE(j) = Emin + 2 * Height * (j / (N - 1)) ^ 2
                    Geometry(TabE(j), TabA(j), TabT(j), TabP(j))
                    TabQ(j) = If(TabP(j) > 0, 1.486 / ManningsN * TabA(j) * (TabA(j) / TabP(j)) ^ (2 / 3) * Math.Sqrt(Slope), 0)
                Next
                Dim NumSub As Integer = If(Routing.MaxSubreachLength > 0, Math.Max(1, CInt(Math.Ceiling(Length / Routing.MaxSubreachLength))), 1)
                ReDim SubS(NumSub - 1), SubO(NumSub - 1), SubI(NumSub - 1)
            End Sub

            ''' <summary>
            ''' Row j of the table and the fraction toward row j + 1 at which column Col reaches
            ''' Value (column values rise with elevation; beyond the last row the last pair is
            ''' extended).
            ''' </summary>
            Private Sub Locate(Col As Func(Of Integer, Double), Value As Double, ByRef j As Integer, ByRef f As Double)
                Dim lo As Integer = 0, hi As Integer = TabE.Length - 1
                If Value >= Col(hi) Then
                    lo = hi - 1
                Else
                    Do While hi - lo > 1
                        Dim m As Integer = (lo + hi) \ 2
                        If Col(m) <= Value Then lo = m Else hi = m
                    Loop
                End If
                j = lo
                f = (Value - Col(lo)) / Math.Max(Col(lo + 1) - Col(lo), 0.000000001)
            End Sub

            Private Function Interp(Tab() As Double, j As Integer, f As Double) As Double
                Return Tab(j) + f * (Tab(j + 1) - Tab(j))
            End Function

            ''' <summary>
            ''' Friction slope (Manning) of the reach's outflow at elevation E.
            ''' </summary>
            Friend Function FrictionSlope(E As Double) As Double
                Dim A As Double = 0, T As Double = 0, P As Double = 0
                Geometry(E, A, T, P)
                If A <= 0 OrElse P <= 0 Then Return Slope
                Dim K As Double = 1.486 / ManningsN * A * (A / P) ^ (2 / 3)
                Return (Outflow / K) ^ 2
            End Function

            ''' <summary>
            ''' Routes inflow Q (at the end of the step) through the subreaches over dt seconds by the
            ''' modified Puls method: 2 S2/dt + O2 = I1 + I2 + 2 q + 2 S1/dt - O1, with the net lateral
            ''' flow q shared among the subreaches. dt = 0 sets the steady state for inflow Q.
            ''' </summary>
            Friend Sub Route(Q As Double, dt As Double)
                Inflow = Q
                Dim NumSub As Integer = SubS.Length, SubLen As Double = Length / NumSub
                Dim qNet As Double = (LatFlow - WitFlow) / NumSub
                Dim j As Integer, f As Double
                For s As Integer = 0 To NumSub - 1
                    Dim I2 As Double = If(s = 0, Q, SubO(s - 1))
                    If dt <= 0 Then
                        SubO(s) = Math.Max(I2 + qNet, 0)
                        Locate(Function(r) TabQ(r), SubO(s), j, f)
                    Else
                        Dim F2 As Func(Of Integer, Double) = Function(r) 2 * TabA(r) * SubLen / dt + TabQ(r)
                        Dim Known As Double = SubI(s) + I2 + 2 * qNet + 2 * SubS(s) / dt - SubO(s)
                        If Known <= 0 Then
                            j = 0 : f = 0
                        Else
                            Locate(F2, Known, j, f)
                        End If
                        SubO(s) = Math.Max(Interp(TabQ, j, f), 0)
                    End If
                    SubI(s) = I2
                    SubS(s) = Math.Max(Interp(TabA, j, f), 0) * SubLen
                    Elev = Interp(TabE, j, f)
                Next
                Outflow = SubO(NumSub - 1)
            End Sub
        End Class
    End Class

End Class
End Namespace
