' Wraps three kinds of model output file readers, clsBMD, BMD2Net.clsBMD2 and clsHydroLink, behind
' one set of methods, so callers can ask for segments, variables, times and values without knowing
' the format. The constructor picks the reader from the file extension and records it in DataType,
' and every later method branches on DataType to call the matching reader. For HYD files,
' HydOption chooses whether segments or flow paths serve as the "segments", and their constants
' serve as the "variables". Progress events from the BMD and BMD2 readers are relayed through this
' class's own Progress event.
Imports System.IO

Public Class clsDataSource
    Public Enum enumDataType
        BMD
        BMD2
        HYD
    End Enum
    ''' <summary>
    ''' Set by the constructor from the file extension, then used by every method to choose which of
    ''' the three reader fields to call.
    ''' </summary>
    Public Property DataType As enumDataType
    Enum enumHydOption
        Segments
        FlowPaths
    End Enum
    ''' <summary>
    ''' Only HYD files use this; every HYD method reads it on each call, so changing it switches the
    ''' segment and variable lists without reopening the file.
    ''' </summary>
    Public Property HydOption As enumHydOption = enumHydOption.Segments
    Public Property FileName As String
    ''' <summary>
    ''' Only the field that matches DataType is created; the other two stay Nothing.
    ''' </summary>
    Public BMD As clsBMD = Nothing
    Public BMD2 As BMD2Net.clsBMD2 = Nothing
    Public HYD As clsHydroLink = Nothing
    ''' <summary>
    ''' The extension is lower-cased before matching, so ".BMD" and ".bmd" open the same way; any
    ''' other extension creates no reader.
    ''' </summary>
    Sub New(FileName As String)
        Me.FileName = FileName
        Select Case Path.GetExtension(FileName).ToLower
            Case ".bmd"
                DataType = enumDataType.BMD
                BMD = New clsBMD(FileName, False, 1970, True, 0, 0, 0)
                ' The handler is attached right after the reader is created, so Progress events
                ' raised during later reads reach listeners of this class.
                AddHandler BMD.Progress, AddressOf ProgressHandler
                BMD.BypassBoundsChecking = True
            Case ".bmd2"
                DataType = enumDataType.BMD2
                BMD2 = New BMD2Net.clsBMD2(FileName, False)
                AddHandler BMD2.Progress, AddressOf ProgressHandler
            Case ".hyd"
                DataType = enumDataType.HYD
                ' No progress handler is attached for HYD, so HYD reads raise no Progress events
                ' through this class.
                HYD = New clsHydroLink(FileName, clsHydroLink.enumOpenMode.Read)
        End Select
    End Sub
    ''' <summary>
    ''' Optimization check should apply only to either pure BMD-type version or pure HYD version.
    ''' </summary>
    Public Sub CheckOptimization()
        Dim sw As New Stopwatch
        ' HYD files are never offered optimization; for BMD, the shared clsBMD.Optimization flag
        ' must also be set before the user is asked.
        Select Case DataType
            Case enumDataType.HYD
                Return
            Case enumDataType.BMD
                If clsBMD.Optimization AndAlso Not BMD.IsOptimized AndAlso WarningMsg("This file is unoptimized; do you want to optimize it now? If you click 'OK', the file will be optimized to hereafter provide very fast display of time series data, but the file size will double. For files larger than your available RAM, the optimization process may take a long time.", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                    sw.Start()
                    BMD.Optimize()
                End If
            Case enumDataType.BMD2
                If Not BMD2.IsOptimized AndAlso WarningMsg("This file is unoptimized; do you want to optimize it now? If you click 'OK', the file will be optimized to hereafter provide very fast display of time series data, but the file size will double. For files larger than your available RAM, the optimization process may take a long time.", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                    sw.Start()
                    ' The open BMD2 reader is closed before the file is opened again with the
                    ' second constructor argument set to True.
                    BMD2.Close()
                    RaiseEvent Progress("Please stand by while the file is optimized...", -1)
                    ' Lets the form process pending messages so the stand-by status, sent with -1
                    ' as its percentage, is drawn before the long blocking step starts.
                    Application.DoEvents()
                    BMD2 = New BMD2Net.clsBMD2(FileName, True)
                    ' The instance opened with True is only used for that step, so it is closed
                    ' and the file is reopened as at construction.
                    BMD2.Close()
                    BMD2 = New BMD2Net.clsBMD2(FileName, False)
                    ' A new reader object has no subscribers, so the handler must be attached
                    ' again, or later BMD2 progress would be lost.
                    AddHandler BMD2.Progress, AddressOf ProgressHandler
                End If
        End Select
    End Sub
    Public Function IsOptimized() As Boolean
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.IsOptimized
            Case enumDataType.BMD2
                Return BMD2.IsOptimized
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Only BMD readers report whether their data is held in memory; BMD2 and HYD always answer
    ''' False.
    ''' </summary>
    Public Function IsInRAM() As Boolean
        Select Case DataType
            Case clsDataSource.enumDataType.BMD
                Return BMD.InRam
            Case Else
                Return False
        End Select
    End Function
    Public Sub Close()
        Select Case DataType
            Case enumDataType.BMD
                BMD.Close()
            Case enumDataType.BMD2
                BMD2.Close()
            Case enumDataType.HYD
                HYD.Close()
        End Select
    End Sub
    Public Function SeedDate() As Date
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.SeedDate
            Case enumDataType.BMD2
                Return BMD2.SeedMoment
            Case enumDataType.HYD
                Return HYD.SeedMoment
        End Select
    End Function
    ''' <summary>
    ''' Only HYD files carry a compression factor; for the other types, Nothing converts to 0 for a
    ''' Single.
    ''' </summary>
    Public Function CompressionFactor() As Single
        Select Case DataType
            Case enumDataType.BMD
                Return Nothing
            Case enumDataType.BMD2
                Return Nothing
            Case enumDataType.HYD
                Return HYD.CompressionFactor
        End Select
    End Function
    ''' <summary>
    ''' For BMD2 this counts only metadata entries, while Descriptions also lists properties; BMD
    ''' gives 0.
    ''' </summary>
    Public Function NumDescriptions() As Integer
        Select Case DataType
            Case enumDataType.BMD
                Return Nothing
            Case enumDataType.BMD2
                Return BMD2.MetaData.Count
            Case enumDataType.HYD
                Return HYD.NumDescriptions
        End Select
    End Function
    ''' <summary>
    ''' For BMD2, properties come first and metadata after, each line prefixed with its kind, e.g.
    ''' "Property key : value"; for HYD, each description is read by index through the reader's
    ''' default property.
    ''' </summary>
    Public Function Descriptions() As String()
        Select Case DataType
            Case enumDataType.BMD
                Return {""}
            Case enumDataType.BMD2
                Dim DescList As New List(Of String)
                For Each kvp As KeyValuePair(Of String, String) In BMD2.GetProperty
                    DescList.Add($"Property {kvp.Key} : {kvp.Value}")
                Next
                For Each kvp As KeyValuePair(Of String, String) In BMD2.MetaData
                    DescList.Add($"Metadata {kvp.Key} : {kvp.Value}")
                Next
                Return DescList.ToArray
            Case enumDataType.HYD
                Dim DescList As New List(Of String)
                For k As Integer = 0 To HYD.NumDescriptions - 1
                    DescList.Add(HYD(k))
                Next
                Return DescList.ToArray
            Case Else
                Return {""}
        End Select
    End Function
    ''' <summary>
    ''' Choose is 1-based while the enum starts at 0, hence the +1: Segments (0) picks NumSegments
    ''' and FlowPaths (1) picks NumFlowPaths.
    ''' </summary>
    Public Function NumSegments() As Long
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.NumSegments
            Case enumDataType.BMD2
                Return BMD2.NumSegments
            Case enumDataType.HYD
                Return CLng(Choose(HydOption + 1, HYD.NumSegments, HYD.NumFlowPaths))
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' For HYD the "variables" are the segment or flow-path constants, chosen the same way as in
    ''' NumSegments.
    ''' </summary>
    Public Function NumVars() As Long
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.NumVars
            Case enumDataType.BMD2
                Return BMD2.NumVariables
            Case enumDataType.HYD
                Return CLng(Choose(HydOption + 1, HYD.NumSegmentConsts, HYD.NumFlowPathConsts))
        End Select
        Return Nothing
    End Function
    Public Function NumTimes() As Long
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.NumTimes
            Case enumDataType.BMD2
                Return BMD2.NumMoments
            Case enumDataType.HYD
                Return HYD.NumMoments
        End Select
        Return Nothing
    End Function
    Public Function Time(index As Long) As Date
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.Time(index)
            Case enumDataType.BMD2
                Return BMD2.NthMoment(index)
            Case enumDataType.HYD
                Return HYD.NthMoment(index)
        End Select
        Return Now
    End Function
    ''' <summary>
    ''' Keeps a single-entry cache of the last date asked for and its index, held in Static locals,
    ''' so repeated lookups of the same date skip the reader call.
    ''' </summary>
    Public Function TimeIndex(dt As Date) As Long
        Static TimeIndexCacheDT As Date = Nothing
        Static TimeIndexCacheLong As Long = -1
        ' Before any lookup the cache holds the default Date with index -1, so that date returns
        ' -1 at once.
        If dt = TimeIndexCacheDT Then Return TimeIndexCacheLong
        Dim TimeIndexLong As Long = Nothing
        Select Case DataType
            Case enumDataType.BMD
                TimeIndexLong = BMD.TimeIndex(dt)
            Case enumDataType.BMD2
                TimeIndexLong = BMD2.MomentIndex(dt)
            Case enumDataType.HYD
                TimeIndexLong = HYD.MomentIndex(dt)
        End Select
        ' The cache is updated whatever the reader returned, including for a date the file does
        ' not contain.
        TimeIndexCacheDT = dt
        TimeIndexCacheLong = TimeIndexLong
        Return TimeIndexLong
    End Function
    ''' <summary>
    ''' For HYD, the list is built one name at a time from either segment or flow-path names,
    ''' following HydOption.
    ''' </summary>
    Public Function SegmentNames() As String()
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.SegmentNames
            Case enumDataType.BMD2
                Return BMD2.SegmentNames.ToArray
            Case enumDataType.HYD
                Dim list As New List(Of String)
                Select Case HydOption
                    Case enumHydOption.Segments
                        For i As Integer = 0 To HYD.NumSegments - 1
                            list.Add(HYD.SegmentName(i))
                        Next
                    Case enumHydOption.FlowPaths
                        For i As Integer = 0 To HYD.NumFlowPaths - 1
                            list.Add(HYD.FlowpathName(i))
                        Next
                End Select
                Return list.ToArray
        End Select
        Return New String() {""}
    End Function
    ''' <summary>
    ''' BMD and HYD build the list by index, while BMD2 returns its own name list directly; the HYD
    ''' names are the text of each constant type.
    ''' </summary>
    Public Function VarNames() As String()
        Dim list As New List(Of String)
        Select Case DataType
            Case enumDataType.BMD
                For i As Integer = 0 To BMD.NumVars - 1
                    list.Add(BMD.VarName(i))
                Next
            Case enumDataType.BMD2
                Return BMD2.VariableNames.ToArray
            Case enumDataType.HYD
                Select Case HydOption
                    Case enumHydOption.Segments
                        For i As Integer = 0 To HYD.NumSegmentConsts - 1
                            list.Add(HYD.SegmentConstType(i).ToString)
                        Next
                    Case enumHydOption.FlowPaths
                        For i As Integer = 0 To HYD.NumFlowPathConsts - 1
                            list.Add(HYD.FlowPathConstType(i).ToString)
                        Next
                End Select
        End Select
        Return list.ToArray
    End Function
    Public Function VarName(index As Long) As String
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.VarName(index)
            Case enumDataType.BMD2
                Return BMD2.VariableName(index)
            Case enumDataType.HYD
                Select Case HydOption
                    Case enumHydOption.Segments
                        Return HYD.SegmentConstType(index).ToString
                    Case enumHydOption.FlowPaths
                        Return HYD.FlowPathConstType(index).ToString
                End Select
        End Select
        Return ""
    End Function
    Public Function SegmentName(index As Long) As String
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.SegmentName(index)
            Case enumDataType.BMD2
                Return BMD2.SegmentName(index)
            Case enumDataType.HYD
                Select Case HydOption
                    Case enumHydOption.Segments
                        Return HYD.SegmentName(index)
                    Case enumHydOption.FlowPaths
                        Return HYD.FlowpathName(index)
                End Select
        End Select
        Return ""
    End Function
    ''' <summary>
    ''' For BMD2, every segment metadata pair except the one keyed "NAME" is formatted as "key :
    ''' value", since the name is already available from SegmentName; the other types give one empty
    ''' string.
    ''' </summary>
    Public Function SegmentMetadata(index As Long) As String()
        Select Case DataType
            Case enumDataType.BMD
                Return {""}
            Case enumDataType.BMD2
                Dim Metadata As New List(Of String)
                For Each kvp As KeyValuePair(Of String, String) In BMD2.SegmentMetaData(index)
                    If kvp.Key <> "NAME" Then Metadata.Add($"{kvp.Key} : {kvp.Value}")
                Next
                Return Metadata.ToArray
            Case enumDataType.HYD
                Return {""}
        End Select
        Return {""}
    End Function
    ''' <summary>
    ''' Returns -1 when the type or HYD option matches no branch; otherwise the reader's own result
    ''' is passed through.
    ''' </summary>
    Public Function VarIndex(VarName As String) As Integer
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.VarIndex(VarName)
            Case enumDataType.BMD2
                Return BMD2.VariableIndex(VarName)
            Case enumDataType.HYD
                Select Case HydOption
                    Case enumHydOption.Segments
                        Return HYD.VariableIndex(VarName)
                    Case enumHydOption.FlowPaths
                        Return HYD.FlowPathConstIndex(VarName)
                End Select
        End Select
        Return -1
    End Function
    Public Function SegmentIndex(SegmentName As String) As Integer
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.SegmentIndex(SegmentName)
            Case enumDataType.BMD2
                Return BMD2.SegmentIndex(SegmentName)
            Case enumDataType.HYD
                Select Case HydOption
                    Case enumHydOption.Segments
                        Return HYD.SegmentIndex(SegmentName)
                    Case enumHydOption.FlowPaths
                        Return HYD.FlowPathIndex(SegmentName)
                End Select
        End Select
        Return -1
    End Function
    Public Function VarUnits(index As Long) As String
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.VarUnits(index)
            Case enumDataType.BMD2
                Return BMD2.VariableUnits(index)
            Case enumDataType.HYD
                Return ""
        End Select
        Return ""
    End Function
    ''' <summary>
    ''' The BMD2 call takes the segment before the variable, the reverse of this method's
    ''' parameters; both outputs are filled, and only the minimum is kept.
    ''' </summary>
    Public Function VarSegMin(v As Integer, s As Integer) As Single
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.VarSegMin(v, s)
            Case enumDataType.BMD2
                Dim vmin As Single, vmax As Single
                BMD2.MinMaxForSegVar(s, v, vmin, vmax)
                Return vmin
            Case enumDataType.HYD
                ' HYD files compute no range here; 0 is returned for both minimum and maximum.
                Return 0.0
        End Select
        Return Nothing
    End Function
    Public Function VarSegMax(v As Integer, s As Integer) As Single
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.VarSegMax(v, s)
            Case enumDataType.BMD2
                Dim vmin As Single, vmax As Single
                BMD2.MinMaxForSegVar(s, v, vmin, vmax)
                Return vmax
            Case enumDataType.HYD
                Return 0.0
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' The range here covers all segments for one variable, taken from MinMaxForVariable in the
    ''' BMD2 case.
    ''' </summary>
    Public Function VarMin(v As Integer) As Single
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.VarMin(v)
            Case enumDataType.BMD2
                Dim vmin As Single, vmax As Single
                BMD2.MinMaxForVariable(v, vmin, vmax)
                Return vmin
            Case enumDataType.HYD
                Return 0.0
        End Select
        Return Nothing
    End Function
    Public Function VarMax(v As Integer) As Single
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.VarMax(v)
            Case enumDataType.BMD2
                Dim vmin As Single, vmax As Single
                BMD2.MinMaxForVariable(v, vmin, vmax)
                Return vmax
            Case enumDataType.HYD
                Return 0.0
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns every value at time index t as a (segment, variable) array, whatever layout the
    ''' reader uses.
    ''' </summary>
    Public Function Conc(t As Integer, Optional ForceSeek As Boolean = False) As Single(,)
        Select Case DataType
            Case enumDataType.BMD
                Return BMD(t, ForceSeek)
            Case enumDataType.BMD2
                ' BMD2 returns (variable, segment), so values are transposed: with 3 segments and
                ' 2 variables, BMD2Conc(1, 2) is stored in result(2, 1).
                Dim result(BMD2.NumSegments - 1, BMD2.NumVariables - 1) As Single
                Dim BMD2Conc As Single(,) = BMD2.DataAtTime(t)
                For s As Integer = 0 To BMD2.NumSegments - 1
                    For v As Integer = 0 To BMD2.NumVariables - 1
                        result(s, v) = BMD2Conc(v, s)
                    Next
                Next
                Return result
            Case enumDataType.HYD
                Select Case HydOption
                    Case enumHydOption.Segments
                        ' HYD gives one array per constant across all segments at time t, so each
                        ' array fills one column v of the result.
                        Dim result(HYD.NumSegments - 1, HYD.NumSegmentConsts - 1) As Single
                        For v = 0 To HYD.NumSegmentConsts - 1
                            Dim v_values As Single() = HYD.NthSegmentInfo(t, v)
                            For s As Integer = 0 To HYD.NumSegments - 1
                                result(s, v) = v_values(s)
                            Next
                        Next
                        Return result
                    Case enumHydOption.FlowPaths
                        ' The flow-path branch is built the same way, with flow paths as rows and
                        ' flow-path constants as columns.
                        Dim result(HYD.NumFlowPaths - 1, HYD.NumFlowPathConsts - 1) As Single
                        For v = 0 To HYD.NumFlowPathConsts - 1
                            Dim v_values As Single() = HYD.NthFlowInfo(t, v)
                            For s As Integer = 0 To HYD.NumFlowPaths - 1
                                result(s, v) = v_values(s)
                            Next
                        Next
                        Return result
                End Select
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns a single value for variable v, segment s and time index t.
    ''' </summary>
    Public Function Conc(v As Integer, s As Integer, t As Integer) As Single
        Select Case DataType
            Case enumDataType.BMD
                Return BMD(v, s, t)
            Case enumDataType.BMD2
                ' These Static locals are kept per instance and hold the full time series of the
                ' last variable and segment pair read, so stepping t for one pair reads the file
                ' once.
                Static ConcCache As Single() = Nothing
                Static CacheVar As Integer = -1
                Static CacheSeg As Integer = -1
                ' A change of either variable or segment triggers a fresh read of the whole series
                ' for the new pair.
                If v <> CacheVar OrElse s <> CacheSeg Then
                    ReDim ConcCache(BMD2.NumMoments - 1)
                    ' DataOverTime takes the segment first, then the variable.
                    ConcCache = BMD2.DataOverTime(s, v)
                    CacheVar = v
                    CacheSeg = s
                End If
                Return ConcCache(t)
            Case enumDataType.HYD
                With HYD
                    Select Case HydOption
                        Case enumHydOption.Segments
                            ' Each HYD call fetches the whole per-segment array for time t and
                            ' keeps only element s.
                            Return .NthSegmentInfo(t, v)(s)
                        Case enumHydOption.FlowPaths
                            Return .NthFlowInfo(t, v)(s)
                    End Select
                End With
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the time series of variable v at segment s, with one value per time index.
    ''' </summary>
    Public Function Conc(v As Integer, s As Integer) As Single()
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.DataOverTime(s, v)
            Case enumDataType.BMD2
                Return BMD2.DataOverTime(s, v)
            Case enumDataType.HYD
                Dim result As New List(Of Single)
                ' HYD has no series call here, so the series is built by calling the single-value
                ' Conc once per time step, which reads one full per-segment array each step.
                For t As Long = 0 To NumTimes() - 1
                    result.Add(Conc(v, s, t))
                Next
                Return result.ToArray
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Same lookup as Time(Long), but for an Integer index; with no matching type it returns the
    ''' default Date instead of Now.
    ''' </summary>
    Public Function Time(t As Integer) As Date
        Select Case DataType
            Case enumDataType.BMD
                Return BMD.Time(t)
            Case enumDataType.BMD2
                Return BMD2.NthMoment(t)
            Case enumDataType.HYD
                Return HYD.NthMoment(t)
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Only the BMD2 reader accepts a cancel request; for the other types the call does nothing.
    ''' </summary>
    Public Sub Cancel()
        Select Case DataType
            Case enumDataType.BMD2
                BMD2.Cancel()
            Case Else
                Return
        End Select
    End Sub
    Public Event Progress(Status As String, PercentComplete As Integer)
    ''' <summary>
    ''' Shared by the BMD and BMD2 readers, so listeners subscribe once here whichever format is
    ''' open.
    ''' </summary>
    Private Sub ProgressHandler(Status As String, PercentComplete As Integer)
        RaiseEvent Progress(Status, PercentComplete)
    End Sub
    ''' <summary>
    ''' Each reader builds its own segment table; Nothing is returned when no type matches.
    ''' </summary>
    Friend Function GetSegmentTable() As DataTable
        Select Case DataType
            Case clsDataSource.enumDataType.BMD
                Return BMD.GetSegmentTable
            Case clsDataSource.enumDataType.BMD2
                Return BMD2.GetSegmentTable
            Case clsDataSource.enumDataType.HYD
                Return HYD.GetSegmentTable
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Each reader builds its own variable table; Nothing is returned when no type matches.
    ''' </summary>
    Friend Function GetVariableTable() As DataTable
        Select Case DataType
            Case clsDataSource.enumDataType.BMD
                Return BMD.GetVariableTable
            Case clsDataSource.enumDataType.BMD2
                Return BMD2.GetVariableTable
            Case clsDataSource.enumDataType.HYD
                Return HYD.GetVariableTable
        End Select
        Return Nothing
    End Function
End Class
