' Runs one river computation, either through an external Fortran DLL engine or through the
' in-process routing model, and shows its progress, messages and results while it runs. The Load
' handler sets up the graph, restores saved settings and then calls RunRiv1 synchronously, so Load
' does not return until the run ends; the window stays responsive only through
' Application.DoEvents calls inside the polling loop. RunRiv1 initializes the engine and builds
' the grid columns. It then loops, calling the engine or polling the routing thread, and calls
' UpdateDisplay at a user-chosen interval. UpdateDisplay copies results into GridContents, which
' the grid reads back through CellValueNeeded. The Cancel button first stops the run, then turns
' into a Close button whose result depends on whether the run was cancelled.
Namespace DorteVan
Friend Class frmProgress

    ''' <summary>
    ''' Chooses which engine RunRiv1, UpdateDisplay and the cancel, load and close handlers talk to.
    ''' It must be set before the form is shown, because Load reads it straight away.
    ''' </summary>
    Public Riv1Type As modPreRiv1.enumRiv1Type
    ''' <summary>
    ''' When True and the run was not cancelled, RunRiv1 closes the form with an OK result as soon
    ''' as computation ends, instead of leaving it open with a Close button.
    ''' </summary>
    Public AutoClose As Boolean = False

    ''' <summary>
    ''' Running maximum of every plotted value since the last reset. It is reset to zero when the
    ''' plotted column or the river-mile option changes, and UpdateDisplay compares it with the
    ''' y-axis maximum to decide when to turn autoscaling back on.
    ''' </summary>
    Private MaxValue As Double = 0  'max constituent value
    ''' <summary>
    ''' Indexed as (variable column, cross-section row). RunRiv1 sizes it to match the grid,
    ''' UpdateDisplay fills it, and dgData_CellValueNeeded reads from it.
    ''' </summary>
    Private GridContents(,) As Double 'values in dgData grid
    ''' <summary>
    ''' Set only by the Cancel button. RunRiv1 reads it to bypass pausing, SetupRouting checks it
    ''' between branches to abandon setup, and it decides between a Cancel and an OK dialog result.
    ''' </summary>
    Private WasCancelled As Boolean = False 'true if cancel button was pressed
    ''' <summary>
    ''' Set when engine initialization throws. Load checks it after RunRiv1 returns and closes the
    ''' form.
    ''' </summary>
    Private DLLError As Boolean = False 'to indicate if an error occurred with the DLL
    Private IsPaused As Boolean = False 'to indicate computation is paused
    ''' <summary>
    ''' Both column indices stay -1 unless the engine reports variables named "River Mile" and
    ''' "Branch Num". If either is missing, plotting by river mile is disabled.
    ''' </summary>
    Private RMileColumn As Integer = -1 'column index of river mile
    Private BranchColumn As Integer = -1 'column index of branch

    ''' <summary>
    ''' Handles both roles of the button. While its text is "Cancel" it asks the running engine to
    ''' stop and records the cancel, but the polling loop in RunRiv1 keeps going until the engine
    ''' reports an ending error code or the routing completes. Once RunRiv1 has changed the text to
    ''' "Close", setting DialogResult closes the modal form, returning Cancel if a cancel was
    ''' requested and OK otherwise.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            If btnCancel.Text = "Cancel" Then
                Select Case Riv1Type

                    Case modPreRiv1.enumRiv1Type.Riv1H
                        modPreRiv1.Riv1H_Cancel()

                    Case modPreRiv1.enumRiv1Type.Riv1Q
                        modPreRiv1.Riv1Q_Cancel()

                    Case modPreRiv1.enumRiv1Type.Riv1R
                        ' The routing object is created only during RunRiv1, so it can still be
                        ' Nothing if Cancel is pressed before setup has produced it.
                        If modPreRiv1.Routing IsNot Nothing Then modPreRiv1.Routing.Cancel()

                End Select
                ' Lets pending window messages run before the flag is set. The polling loop sees
                ' WasCancelled on its next pass.
                Application.DoEvents()
                WasCancelled = True
            Else
                If WasCancelled Then Me.DialogResult = System.Windows.Forms.DialogResult.Cancel _
                    Else Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        Catch eX As Exception
            ErrorMsg("", eX)
        End Try

    End Sub

    ''' <summary>
    ''' Changing the plotted variable discards the current curves and resets the running maximum.
    ''' The y-axis maximum is forced down to 0.0001, so the first positive value that UpdateDisplay
    ''' plots exceeds it and switches the axis back to autoscaling.
    ''' </summary>
    Private Sub cboColumns_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboColumns.SelectedIndexChanged
        Try
            zgData.GraphPane.YAxis.Title.Text = cboColumns.Text
            MaxValue = 0
            zgData.GraphPane.CurveList.Clear()
            zgData.AxisChange()
            zgData.GraphPane.YAxis.Scale.Max = 0.0001
            ' The engine value plus one picks one of three suffixes. For example, the second
            ' choice gives the section "Riv1H" and the key "Riv1H_SelectedCboIndex", so each
            ' engine remembers its own selected column. RunRiv1 reads this same key when it
            ' restores the selection.
            Dim Sect As String = "Riv1" & Choose(Riv1Type + 1, " Routing", "H", "Q")
            SaveSetting("DorteVan 3.0", Me.Name, Sect & "_SelectedCboIndex", cboColumns.SelectedIndex)
        Catch eX As Exception
            ErrorMsg("", eX)
        End Try
    End Sub

    ''' <summary>
    ''' Everything here, including the whole computation, runs inside the Load event, because
    ''' RunRiv1 does not return until the run has finished or failed.
    ''' </summary>
    Private Sub frmProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'load DLLs if necessary
            If Riv1Type <> modPreRiv1.enumRiv1Type.Riv1R AndAlso Not modPreRiv1.LoadDLL(CType(Riv1Type, modPreRiv1.enumRiv1Type)) Then
                WarningMsg("Unable to load {0} DLL.", Choose(Riv1Type + 1, " Routing", "Riv1H", "Riv1Q"))
                Exit Sub
            End If

            'get window position and size from registry
            GetWindowPos("DorteVan 3.0", Me)

            'load HNP if necessary
            If modPreRiv1.Hydro.NumXSects = 0 Then
                ' Cross-section data is read from the project's file only when none is present
                ' yet, because the grid rows, the row headers and the routing setup all depend on
                ' the cross-section count.
                LoadHNPFile(modPreRiv1.Project.HNPFile, True)
            End If

            'initialize graph
            With zgData
                ' The graph is not hidden until the first update: on Mono a ZedGraph control
                ' that starts hidden never paints once shown.
                With .GraphPane
                    'xaxis
                    With .XAxis
                        .Type = ZedGraph.AxisType.Linear
                        .Title.Text = "XSect"
                        .MajorGrid.IsVisible = True
                        .MajorGrid.Color = Color.DarkGray
                        .MajorGrid.DashOn = 5
                        .MajorGrid.DashOff = 2
                        .MinorGrid.IsVisible = True
                        .MinorGrid.Color = Color.LightGray
                        .MinorGrid.DashOn = 3
                        .MinorGrid.DashOff = 3
                        .Scale.IsVisible = True
                        .Scale.FontSpec.Size = 10
                    End With

                    'yaxis
                    With .YAxis
                        .Type = ZedGraph.AxisType.Linear
                        .Title.Text = "Value"
                        .MajorGrid.IsVisible = True
                        .MajorGrid.Color = Color.DarkGray
                        .MajorGrid.DashOn = 5
                        .MajorGrid.DashOff = 2
                        .MinorGrid.IsVisible = True
                        .MinorGrid.Color = Color.LightGray
                        .MinorGrid.DashOn = 3
                        .MinorGrid.DashOff = 3
                        .Scale.IsReverse = False
                        .Scale.Min = 0
                        .Scale.FontSpec.Size = 10
                        ' The y-axis starts at zero and is not auto-scaled by magnitude.
                        ' UpdateDisplay switches it to automatic maximum only when a plotted value
                        ' exceeds the current maximum.
                        .Scale.MagAuto = False
                    End With
                    .Title.IsVisible = False
                    With .Chart.Fill
                        .Color = Color.LightYellow
                        .Type = ZedGraph.FillType.Solid
                    End With

                    .Legend.IsVisible = False
                    .IsFontsScaled = False
                    .IsPenWidthScaled = False
                End With
                ' Vertical zoom and pan are turned off so the user cannot change the y range that
                ' UpdateDisplay manages through MaxValue.
                .IsEnableVZoom = False
                .IsEnableVPan = False
                .IsShowPointValues = False
            End With

            'restore user-defined settings
            chkShowResults.Checked = GetSetting("DorteVan 3.0", Me.Name, "ShowResults", True)
            chkRiverMile.Checked = GetSetting("DorteVan 3.0", Me.Name, "Rivermile", Boolean.FalseString)
            ' The track bar value is in tenths of a second. RunRiv1 divides it by 10 to get the
            ' number of seconds between display updates.
            TrackBar1.Value = GetSetting("DorteVan 3.0", Me.Name, "UpdateInterval", TrackBar1.Maximum / 2)
            TabControl1.SelectedIndex = GetSetting("DorteVan 3.0", Me.Name, "SelectedTabIndex", 0)

            'initialize graphic, text, and message controls
            btnCancel.Text = "Cancel"

            'initialize and begin computation
            RunRiv1()

            'clean up DLLs after computation
            If DLLError Then
                ' DLLError is set only when engine initialization threw. In that case the form
                ' closes at once instead of waiting for the user.
                Me.Close()
            End If
        Catch eX As Exception
            ErrorMsg("", eX)
        End Try

    End Sub

    ''' <summary>
    ''' Pulls the current results for every variable and cross section into GridContents, refreshes
    ''' the grid, and redraws the graph when the graph tab is selected. Nothing is updated while
    ''' "Show Results" is unchecked, which keeps long runs fast.
    ''' </summary>
    Private Sub UpdateDisplay()
        Try
            ' One slot per cross section across all branches. It is reused for each variable in
            ' turn.
            Dim TempData(modPreRiv1.Hydro.NumXSects - 1) As Double

            'update table
            If chkShowResults.Checked Then
                Dim Count(2) As Integer
                Select Case Riv1Type
                    Case modPreRiv1.enumRiv1Type.Riv1H
                        modPreRiv1.Riv1H_GetVarCount(Count(0))
                    Case modPreRiv1.enumRiv1Type.Riv1Q,
                             modPreRiv1.enumRiv1Type.Riv1RQ,
                             modPreRiv1.enumRiv1Type.Riv1HQ
                        modPreRiv1.Riv1Q_GetVarCount(Count(0))
                    Case modPreRiv1.enumRiv1Type.Riv1R
                        ' The routing engine always reports nine variables, matching the nine
                        ' column names that RunRiv1 assigns for it.
                        Count(0) = 9
                End Select

                ' Variable numbers passed to the engines are 1-based, while GridContents columns
                ' and the routing result columns are 0-based, hence the i - 1 below.
                For i As Integer = 1 To Count(0)
                    'retrieve dynamic results from DLLs
                    Select Case Riv1Type
                        Case modPreRiv1.enumRiv1Type.Riv1H
                            modPreRiv1.Riv1H_GetData(i, TempData(0))
                        Case modPreRiv1.enumRiv1Type.Riv1Q,
                                 modPreRiv1.enumRiv1Type.Riv1RQ,
                                 modPreRiv1.enumRiv1Type.Riv1HQ
                            modPreRiv1.Riv1Q_GetData(i, TempData(0))
                        Case modPreRiv1.enumRiv1Type.Riv1R
                            ' Before the routing thread has produced its first results, the whole
                            ' update is skipped, including the grid refresh.
                            If Routing.LastResults Is Nothing Then Exit Sub
                            For x As Integer = 0 To modPreRiv1.Hydro.NumXSects - 1
                                TempData(x) = Routing.LastResults(x, i - 1)
                            Next
                    End Select

                    For x As Integer = 0 To modPreRiv1.Hydro.NumXSects - 1
                        ' The values for variable i fill column i - 1, with one row per cross
                        ' section. The grid then shows them on its next refresh through
                        ' CellValueNeeded.
                        GridContents(i - 1, x) = TempData(x)
                    Next
                Next
                dgData.Refresh()

                'update graph
                If TabControl1.SelectedIndex = 1 Then
                    zgData.Visible = True
                    With zgData.GraphPane
                        ' In river-mile mode the x axis is reversed, so river mile values decrease
                        ' from left to right. Otherwise the x value is simply the 1-based row
                        ' number.
                        If chkRiverMile.Checked Then
                            .XAxis.Scale.IsReverse = True
                            .XAxis.Title.Text = "River Mile"
                        Else
                            .XAxis.Scale.IsReverse = False
                            .XAxis.Title.Text = "XSect"
                        End If
                        ' All curves are rebuilt from the grid on every update; none are kept
                        ' between updates.
                        .CurveList.Clear()
                        Dim Pts As New ZedGraph.LineItem(dgData.Columns(cboColumns.SelectedIndex).HeaderText &
                                                         CStr(IIf(chkRiverMile.Checked, " Branch " & CStr(1), "")))
                        Pts.Symbol.IsVisible = False
                        Pts.Color = Color.Red
                        ' The first curve is labelled as branch 1. A new curve starts whenever the
                        ' Branch Num column changes from one row to the next, so each branch is
                        ' drawn as its own line.
                        Dim LastBranch As Integer = 1
                        For x = 0 To dgData.RowCount - 1
                            Dim Value As Double = TestNull(dgData.Item(cboColumns.SelectedIndex, x).Value, 0)

                            'for some reason you sometimes get a single point for a branch being plotted, probably a check is needed somewhere to make sure points aren't being added when they are offscreen due to too much zoom
                            If chkRiverMile.Checked Then
                                Dim RiverMile As Integer = dgData.Item(RMileColumn, x).Value
                                Dim Branch As Integer = dgData.Item(BranchColumn, x).Value
                                If Branch <> LastBranch Then
                                    .CurveList.Add(Pts)
                                    Pts = New ZedGraph.LineItem(dgData.Columns(cboColumns.SelectedIndex).HeaderText & " Branch " & CStr(Branch))
                                    Pts.Symbol.IsVisible = False
                                    ' The colour is picked by the number of curves already added.
                                    ' For example, when branch 2 starts, one curve exists, so
                                    ' Choose(2, ...) gives Blue.
                                    Pts.Color = Choose(.CurveList.Count + 1, Color.Red, Color.Blue, Color.Green, Color.Cyan, Color.Magenta, Color.Yellow,
                                                       Color.Gray, Color.DarkRed, Color.DarkBlue, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.Brown)
                                    LastBranch = Branch
                                End If

                                ' NaN values are left out of the curve and out of the maximum,
                                ' which leaves gaps in the line.
                                If Not Double.IsNaN(Value) Then
                                    Pts.AddPoint(dgData.Item(RMileColumn, x).Value, Value)
                                End If
                            Else
                                If Not Double.IsNaN(Value) Then
                                    Pts.AddPoint(x + 1, Value)
                                End If
                            End If
                            If Not Double.IsNaN(Value) Then
                                MaxValue = Math.Max(MaxValue, Value)
                            End If
                        Next
                        .CurveList.Add(Pts)

                        ' After a reset the axis maximum is 0.0001, so a first value of, say, 5
                        ' turns autoscaling on. While values stay below the current maximum, the
                        ' axis range is left alone.
                        If MaxValue > .YAxis.Scale.Max Then
                            zgData.GraphPane.YAxis.Scale.MaxAuto = True
                            zgData.AxisChange()
                        End If
                        zgData.Refresh()
                    End With
                End If
            End If
        Catch eX As Exception
            ErrorMsg("", eX)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the Riv1 computations
    ''' </summary>
    Private Sub RunRiv1()

        Try
            ' Character strings cross the DLL boundary as integer arrays of this size.
            ' GetFortranArray and GetFortranString convert them to and from .NET strings.
            Dim TempLng(255) As Integer 'used to transfer ascii byte arrays between fortran dll and strings
            ' Receives the engine's current activity text, which is converted to a string for the
            ' progress label.
            Dim Progress(99) As Integer
            Dim SWatch As New Stopwatch 'used to time how long computation takes
            Dim UpdateSWatch As New Stopwatch 'used to control screen update interval
            Dim ProgressSWatch As New Stopwatch 'used to control how often percentage complete is updated
            Dim ActivitySWatch As New Stopwatch 'used to control how long an activity form is displayed (needed during subreach computation for routing)
            Dim ErrCode As Integer = 0 'identifier for error when calling Riv1 dll
            Dim ProgressPercent As Double 'percent of computation that is completed
            Dim DLLMsg() As Integer = New Integer(255) {}
            Dim DLLMsgText As String = ""
            ' Same suffix selection as in cboColumns_SelectedIndexChanged. The result is used for
            ' messages and for the settings key of the selected column.
            Dim Sect As String = "Riv1" & Choose(Riv1Type + 1, " Routing", "H", "Q")
            lstMessages.Items.Add("Initializing " & Sect & " computational module...")
            'get Fortran DLL version info
            Dim VersionArray() As Integer = New Integer(255) {}
            Dim CommentsArray() As Integer = New Integer(255) {}
            Dim Version As String = "Unknown"
            Dim VersionComments As String = "No Information"
            ' Failure to read the version is not fatal: the version is only reported as "Unknown"
            ' and the run continues.
            Try
                Select Case Riv1Type
                    Case modPreRiv1.enumRiv1Type.Riv1H
                        modPreRiv1.Riv1H_GetVersion(VersionArray(0), CommentsArray(0))
                        modPreRiv1.GetFortranString(VersionArray, Version)
                        modPreRiv1.GetFortranString(CommentsArray, VersionComments)
                    Case modPreRiv1.enumRiv1Type.Riv1Q
                        modPreRiv1.Riv1Q_GetVersion(VersionArray(0), CommentsArray(0))
                        modPreRiv1.GetFortranString(VersionArray, Version)
                        modPreRiv1.GetFortranString(CommentsArray, VersionComments)
                    Case modPreRiv1.enumRiv1Type.Riv1R
                        ' The routing engine is in-process, so its version is taken from the
                        ' application's own assembly version.
                        Version = My.Application.Info.Version.ToString(3)
                        VersionComments = "Hydrologic Routing"
                End Select
            Catch ex As Exception
                Version = "Unknown"
            End Try
            lstMessages.Items.Add(Sect & " module version: " & Version)
            lstMessages.Items.Add("Version comment: " & VersionComments)
            'initialize fortran dll
            modPreRiv1.GetFortranArray(modPreRiv1.Project.FileName, TempLng)
            ' The working directory is set to the project's folder before initialization, and it
            ' stays there for the rest of the run.
            My.Computer.FileSystem.CurrentDirectory = System.IO.Path.GetDirectoryName(modPreRiv1.Project.FileName)
            Try
                Select Case Riv1Type
                    Case modPreRiv1.enumRiv1Type.Riv1H
                        lstMessages.Items.Add("Initializing Riv1H computational module...")
                        Application.DoEvents()
                        ' The DLL is loaded again here before initialization. Riv1RQ and Riv1HQ
                        ' use the same DLL and entry points as Riv1Q throughout this method.
                        If modPreRiv1.LoadDLL(enumRiv1Type.Riv1H) Then
                            modPreRiv1.Riv1H_Initialize(TempLng(0), ErrCode)
                        End If
                    Case modPreRiv1.enumRiv1Type.Riv1Q, modPreRiv1.enumRiv1Type.Riv1RQ, modPreRiv1.enumRiv1Type.Riv1HQ
                        lstMessages.Items.Add("Initializing Riv1Q computational module...")
                        Application.DoEvents()
                        If modPreRiv1.LoadDLL(enumRiv1Type.Riv1Q) Then
                            modPreRiv1.Riv1Q_Initialize(TempLng(0), ErrCode)
                        End If
                    Case modPreRiv1.enumRiv1Type.Riv1R
                        lstMessages.Items.Add("Initializing quasi-unsteady computational module...")
                        ' SetupRouting builds the whole routing network from the hydraulic data.
                        ' It returns Nothing on any setup error or on cancel, and the check below
                        ' then aborts the run.
                        Routing = SetupRouting()
                        If Routing Is Nothing Then
                            Me.Close()
                        End If
                End Select
                Select Case Riv1Type
                    Case modPreRiv1.enumRiv1Type.Riv1H, modPreRiv1.enumRiv1Type.Riv1Q, modPreRiv1.enumRiv1Type.Riv1RQ, modPreRiv1.enumRiv1Type.Riv1HQ
                        ' Any nonzero initialization code stops the run. Pause is hidden, the
                        ' button becomes Close, and a DialogResult of None keeps the form open so
                        ' the engine's message can be read.
                        If ErrCode Then
                            btnPause.Visible = False
                            btnCancel.Text = "Close"
                            If Riv1Type = modPreRiv1.enumRiv1Type.Riv1H Then
                                modPreRiv1.Riv1H_GetErrMsg(DLLMsg(0))
                            Else
                                modPreRiv1.Riv1Q_GetErrMsg(DLLMsg(0))
                            End If
                            modPreRiv1.GetFortranString(DLLMsg, DLLMsgText)
                            WarningMsg("Unable to initialize {0} computational module; returned error code was: {1}\n\nThe error message was:\n\n{2}" _
                                       , Sect, ErrCode, DLLMsgText)
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Exit Sub
                        End If
                    Case modPreRiv1.enumRiv1Type.Riv1R
                        If Routing Is Nothing Then
                            WarningMsg("Unable to initialize hydrologic routing computational module.")
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Exit Sub
                        End If
                End Select

            Catch Ex As Exception
                'sometimes if security is stopping it, can't actually print error info on failure to load DLL; had users getting this.  Might want to add the security rule to their setup if this continues.
                WarningMsg("Unable to either initialize Fortran DLL or perform hydrologic routing, " &
                           "mostly likely due to corrupted memory; it will be necessary to restart DorteVan" &
                           " to clear this error. The detailed error message was:\n\n{0}", Ex.ToString)
                ' This tells Load to close the form once this method returns.
                DLLError = True
                Exit Sub
            End Try

            'get column space and column header captions
            cboColumns.Items.Clear()
            ' Variable names and units come back from the DLL as integer arrays, one per variable.
            Dim VarName(100) As Integer, Units(100) As Integer
            Dim DGE As New WRDB.Controls.DGVEditor(dgData, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim Headers As String = ""
            Select Case Riv1Type
                Case modPreRiv1.enumRiv1Type.Riv1H, modPreRiv1.enumRiv1Type.Riv1Q, modPreRiv1.enumRiv1Type.Riv1RQ, modPreRiv1.enumRiv1Type.Riv1HQ
                    Dim Count(2) As Integer
                    If Riv1Type = modPreRiv1.enumRiv1Type.Riv1H Then
                        modPreRiv1.Riv1H_GetVarCount(Count(0))
                    Else
                        modPreRiv1.Riv1Q_GetVarCount(Count(0))
                    End If
                    For x = 1 To Count(0)
                        Dim DGText As String = ""
                        Dim DGUnits As String = ""

                        'get name associated with each variable
                        If Riv1Type = modPreRiv1.enumRiv1Type.Riv1H Then
                            modPreRiv1.Riv1H_GetVarName(x, 1, VarName(0))
                        Else
                            modPreRiv1.Riv1Q_GetVarName(x, 1, VarName(0))
                        End If
                        modPreRiv1.GetFortranString(VarName, DGText)
                        DGText = DGText.Replace("_", " ")

                        If Riv1Type = modPreRiv1.enumRiv1Type.Riv1H Then
                            modPreRiv1.Riv1H_GetVarUnits(x, 1, Units(0))
                        Else
                            modPreRiv1.Riv1Q_GetVarUnits(x, 1, Units(0))
                        End If
                        modPreRiv1.GetFortranString(Units, DGUnits)
                        ' Builds a single header string in which "~" separates columns and "|"
                        ' separates a name from its units. For example, a variable "Flow" with
                        ' units "cfs" becomes "Flow|(cfs)", and the combo box shows it as "Flow
                        ' (cfs)".
                        Headers &= (IIf(x > 1, "~", "")) & _
                            DGText & (IIf(DGUnits <> "", "|(" & DGUnits & ")", ""))

                        ' Underscores have already been turned into spaces, so an engine name of
                        ' "River_Mile" also matches here. The index is zero-based, to match the
                        ' grid columns.
                        If String.Equals(DGText, "River Mile", StringComparison.OrdinalIgnoreCase) Then
                            RMileColumn = x - 1
                        End If
                        If String.Equals(DGText, "Branch Num", StringComparison.OrdinalIgnoreCase) Then
                            BranchColumn = x - 1
                        End If
                    Next
                Case modPreRiv1.enumRiv1Type.Riv1R
                    ' The routing engine's nine fixed columns, in the same order as the second
                    ' index of its LastResults array.
                    Headers = "Inflow~Lat Flow~Wit Flow~Elevation~Volume~Area~Topwidth~Perim~Outflow"
                    RMileColumn = -1
            End Select
            Dim ColNames() As String = Headers.Split("~")
            For x = 0 To ColNames.Length - 1
                cboColumns.Items.Add(ColNames(x).Replace("|", " "))
            Next
            ' River-mile plotting needs both the river mile and the branch column. If either is
            ' missing, the option is switched off and greyed out.
            If RMileColumn = -1 Or BranchColumn = -1 Then
                With chkRiverMile
                    .Checked = False
                    .Enabled = False
                End With
            End If
            ' A saved index beyond the current column list falls back to the first column. Setting
            ' SelectedIndex raises cboColumns_SelectedIndexChanged, which resets the graph and
            ' saves the index again.
            Dim SelectedInd As Integer = GetSetting("DorteVan 3.0", Me.Name, Sect & "_SelectedCboIndex", 0)
            If SelectedInd > cboColumns.Items.Count - 1 Then SelectedInd = 0
            cboColumns.SelectedIndex = SelectedInd

            'format grid
            DGE.SetHeadings(Headers, False, modPreRiv1.Hydro.NumXSects, True)
            DGE.AutoResizeColumnsEqual(0, dgData.ColumnCount - 1, DataGridViewAutoSizeColumnMode.ColumnHeader, "")

            'speed up display
            With dgData
                .DoubleBuffered(True)
                .DefaultCellStyle.Font = New Drawing.Font("Tahoma", 8, FontStyle.Regular)
                .ReadOnly = True
                .ColumnHeadersDefaultCellStyle.Font = New Drawing.Font("Tahoma", 8, FontStyle.Regular)
                .DefaultCellStyle.Format = "0.000"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .RowHeadersVisible = True
                Dim ColCnt As Integer = 0
                For x = 0 To modPreRiv1.Hydro.NumBranches - 1
                    For y = 0 To modPreRiv1.Hydro.Branch(x).NumXSects - 1
                        ' Row headers read "branch: cross-section name", numbering branches from
                        ' 1. Rows are taken in branch order and then cross-section order, the same
                        ' order used for the results.
                        .Rows(ColCnt).HeaderCell.Value = $"{x + 1}: {modPreRiv1.Hydro.Branch(x).XSect(y).Name}"
                        ColCnt += 1
                    Next
                Next
                .AutoResizeRowHeadersWidth(System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                ' GridContents must match the grid's final column and row counts, because
                ' CellValueNeeded indexes it directly with the grid's column and row indices.
                ReDim GridContents(.ColumnCount - 1, .RowCount - 1)

                'size columns
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
                If Riv1Type <> modPreRiv1.enumRiv1Type.Riv1R Then
                    For x = 0 To .ColumnCount - 1
                        With .Columns.Item(x)
                            ' The DLL engines' columns are narrowed to 60% of their auto-sized
                            ' width. The routing engine's nine columns keep their full width.
                            .Width *= 0.6
                        End With
                    Next
                End If
            End With

            'start the stopwatches
            SWatch.Start()
            UpdateSWatch.Start()
            ProgressSWatch.Start()
            ActivitySWatch.Start()

            'execute fortran dll to compute dynamic model

            Dim UpdateInterval As Double = TrackBar1.Value / 10 'number of seconds between updates
            lstMessages.Items.Add("Executing " & Sect & " computational module...")
            Application.DoEvents()

            'computational loop
            Dim CompCounter As Long = 0
            Dim ErrCount As Integer = 0
            Select Case Riv1Type
                Case enumRiv1Type.Riv1R
                    Routing.IsComplete = False
                    ' Only the routing engine runs on its own thread. The loop below polls its
                    ' progress and errors, and it finishes when the thread sets IsComplete.
                    Dim Task As New Threading.Thread(Sub() Routing.Route())
                    Task.Start()
            End Select
            Dim LastActivity As String = ""

            Do
                ' While paused, the loop only sleeps and pumps messages, so the DLL engines'
                ' compute calls are skipped, and the routing thread is told to pause on every
                ' pass. A pending cancel bypasses the pause so the run can finish.
                If IsPaused And Not WasCancelled Then
                    If Riv1Type = modPreRiv1.enumRiv1Type.Riv1R Then Routing.Pause()
                    System.Threading.Thread.Sleep(100)
                    Application.DoEvents()
                    Continue Do
                Else
                    ' Resume is called on every unpaused pass, not just once after a pause ends.
                    If Riv1Type = modPreRiv1.enumRiv1Type.Riv1R Then Routing.Resume()
                End If

                Select Case Riv1Type
                    Case modPreRiv1.enumRiv1Type.Riv1H
                        ' Each pass advances the DLL engine by one call to Compute, then reads its
                        ' activity text, percent complete and status code.
                        modPreRiv1.Riv1H_Compute()
                        modPreRiv1.Riv1H_GetProgress(Progress(0), ProgressPercent, ErrCode)
                    Case modPreRiv1.enumRiv1Type.Riv1Q, modPreRiv1.enumRiv1Type.Riv1RQ, modPreRiv1.enumRiv1Type.Riv1HQ
                        modPreRiv1.Riv1Q_Compute()
                        modPreRiv1.Riv1Q_GetProgress(Progress(0), ProgressPercent, ErrCode)
                    Case modPreRiv1.enumRiv1Type.Riv1R
                        System.Threading.Thread.Sleep(10) 'not necessary, but does ensure main computation has priority over UI rendering
                End Select

                ' Progress, messages and the time estimate are refreshed at most once per second,
                ' unless the engine has returned a nonzero code, which is handled straight away.
                If ProgressSWatch.ElapsedMilliseconds > 1000 Or ErrCode Then
                    Select Case Riv1Type
                        Case modPreRiv1.enumRiv1Type.Riv1H, modPreRiv1.enumRiv1Type.Riv1Q, modPreRiv1.enumRiv1Type.Riv1RQ, modPreRiv1.enumRiv1Type.Riv1HQ
                            Me.Text = $"Riv1 Progress ({CInt(ProgressPercent)}%)"

                            Dim Activity As String = ""
                            modPreRiv1.GetFortranString(Progress, Activity)
                            Me.lblProgress.Text = Activity.Trim
                        Case modPreRiv1.enumRiv1Type.Riv1R
                            'find activity
                            ProgressPercent = Routing.GetProgress

                            'find errors
                            'for some reason, apparently the pause button keeps parsing errors
                            If Routing.lstError.Count > ErrCount Then
                                ' Only errors added since the last pass are considered. An error
                                ' is not shown again if a message already listed starts with the
                                ' same first 20 characters.
                                For noerr = ErrCount To Routing.lstError.Count - 1
                                    'add error to error list if it is not already in the list
                                    Dim Found As Boolean = False
                                    For check = 0 To lstMessages.Items.Count - 1
                                        If lstMessages.Items(check).ToString.StartsWith(Routing.lstError(noerr).Substring(0, 20)) Then
                                            Found = True
                                            Exit For
                                        End If
                                    Next
                                    If Not Found Then
                                        lstMessages.Items.Add(Routing.lstError(noerr))
                                        lstMessages.TopIndex = lstMessages.Items.Count - 1
                                    End If
                                Next
                                ErrCount = Routing.lstError.Count
                            End If

                            'reset progress bar for new activity
                            If Routing.CurrentActivity <> LastActivity Then
                                ProgressBar.Value = 0
                                lstMessages.Items.Add(Routing.CurrentActivity)
                                lstMessages.TopIndex = lstMessages.Items.Count - 1
                                LastActivity = Routing.CurrentActivity
                                ActivitySWatch.Restart()
                            End If
                            Me.Text = $"Riv1 Progress ({CInt(ProgressPercent)}%)"

                            'set current date
                            If Routing.CurrentDate = Nothing Then
                                lblProgress.Text = "Initializing..."
                            Else
                                lblProgress.Text = $"{Routing.CurrentDate:MM/dd/yyyy HH:mm}"
                            End If

                    End Select

                    'display updated elapsed time
                    If SWatch.ElapsedMilliseconds < 1000 Or ProgressPercent <= 0 Then
                        lblTimeRemaining.Text = "Initializing..."
                    Else
                        ' The time spent so far is scaled by the remaining fraction of work. For
                        ' example, 30 seconds at 25% gives 30 × 75 / 25 = 90 seconds, shown as
                        ' 00:01:30. For the DLL engines ActivitySWatch is never restarted, so this
                        ' uses the time since the loop started.
                        Dim SecRemaining As Double = ActivitySWatch.Elapsed.TotalSeconds * (100 - ProgressPercent) / ProgressPercent
                        Dim ts As New TimeSpan(0, 0, 0, 0, CInt(SecRemaining * 1000))
                        lblTimeRemaining.Text = String.Format("Time Remaining: {0:00}:{1:00}:{2:00}", ts.Hours, ts.Minutes, ts.Seconds)
                    End If

                    'update progress bar
                    ProgressBar.Value = Math.Max(0, Math.Min(100, Math.Abs(ProgressPercent)))
                    Application.DoEvents()

                    'check errors
                    If ErrCode Then
                        If Riv1Type = modPreRiv1.enumRiv1Type.Riv1H Then
                            modPreRiv1.Riv1H_GetErrMsg(DLLMsg(0))
                        Else
                            modPreRiv1.Riv1Q_GetErrMsg(DLLMsg(0))
                        End If
                        modPreRiv1.GetFortranString(DLLMsg, DLLMsgText)
                        lstMessages.Items.Add(DLLMsgText)
                        lstMessages.TopIndex = lstMessages.Items.Count - 1
                        If ErrCode >= 0 Then Exit Do
                        'no error, just a status update; allow center to be updated, note certain errors may stop processing
                        ErrCode = 0
                    End If

                    ProgressSWatch.Restart()
                    UpdateInterval = TrackBar1.Value / 10  'number of seconds between updates
                End If

                'update display if necessary
                If UpdateSWatch.Elapsed.TotalSeconds > Math.Max(0.1, UpdateInterval) Then
                    UpdateDisplay()
                    UpdateSWatch.Restart()
                End If
                CompCounter += 1
            Loop Until ErrCode > 0 Or (Riv1Type = enumRiv1Type.Riv1R AndAlso Routing.IsComplete)

            ProgressBar.Value = 100
            Me.Text = "Riv1 Progress"
            lblTimeRemaining.Text = ""

            ' A final update shows the last results even if the interval had not yet elapsed.
            UpdateDisplay()
            FlashWindow.Flash(Me, 5)

            'get error if present
            Select Case Riv1Type
                Case enumRiv1Type.Riv1H
                    modPreRiv1.Riv1H_GetErrMsg(DLLMsg(0))
                    ' The DLL's final message is requested before the DLL is unloaded, but it is
                    ' converted and listed afterwards from the array it was written into.
                    modPreRiv1.UnloadDLL(enumRiv1Type.Riv1H)
                    modPreRiv1.GetFortranString(DLLMsg, DLLMsgText)
                    lstMessages.Items.Add(DLLMsgText)
                Case enumRiv1Type.Riv1Q, enumRiv1Type.Riv1RQ, enumRiv1Type.Riv1HQ
                    modPreRiv1.Riv1Q_GetErrMsg(DLLMsg(0))
                    modPreRiv1.UnloadDLL(enumRiv1Type.Riv1Q)
                    modPreRiv1.GetFortranString(DLLMsg, DLLMsgText)
                    lstMessages.Items.Add(DLLMsgText)
                Case enumRiv1Type.Riv1R
                    ' Lists routing errors that appeared after the loop's last error check.
                    If Routing.lstError.Count > ErrCount Then
                        For noerr = ErrCount To Routing.lstError.Count - 1
                            lstMessages.Items.Add(Routing.lstError(noerr))
                        Next
                    End If
            End Select
            lstMessages.Items.Add($"{Sect} computation time: {SWatch.Elapsed.TotalMinutes:0.00} minutes")
            lstMessages.TopIndex = lstMessages.Items.Count - 1
            btnPause.Visible = False
            ' With AutoClose and no cancel, the form closes itself with OK. Otherwise it stays
            ' open with DialogResult None and a Close button, so the user can inspect the results.
            If AutoClose AndAlso Not WasCancelled Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                btnCancel.Text = "Close"
            End If
        Catch eX As Exception
            ErrorMsg("", eX)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the routing model from the project's run options and the loaded hydraulic data. It
    ''' also stores the model in the shared Routing field. It creates branches and reaches with
    ''' cross-section geometry, links each branch to its downstream reach, orders branches from
    ''' upstream to downstream, and attaches boundary conditions and lateral and withdrawal flows.
    ''' It returns Nothing on any error or when cancel is pressed during branch setup.
    ''' </summary>
    Function SetupRouting() As clsRouting

        Try
            Routing = New clsRouting 'after seriously considering it appears that there is not an easy way to save the hydraulic routing network at this time; it is also not critical as loading this data is fast as compared to the time it takes to perform routing

            With Routing
                .DeltaT = Project.RunOptions.Riv1R_Timestep
                ' The print step is given in hours and multiplied by 3600. For example, a 1-hour
                ' print step becomes 3600 seconds.
                .PrintT = Hydro.PrintSteps(0).TimeStep * 60 * 60 'convert to hours to seconds
                .StartingDate = Hydro.StartDate
                ' The total simulated time is the whole span from the start date to the end date,
                ' in seconds.
                .TotalT = Hydro.EndDate.Subtract(Hydro.StartDate).TotalSeconds
                .Tolerance = Hydro.Tolerance 'convergence tolerance
                .BottomRiverMile = Hydro.MileAtBottom
                If Project.RunOptions.BMDMainR Then .BMDFilename = Project.RunOptions.FileMainR
                If Project.RunOptions.HydType Then .HYDFilename = Project.RunOptions.HydName
                .HYDType = Project.RunOptions.HydType
                .DoBackwater = Project.RunOptions.DoBackwater 'should fall year compression be modeled?
                .MaxSubreachLength = Project.RunOptions.MaxSubreachLength  'max length of bottom branch of reach with downstream boundary in feet
                .ReachTableSize = Project.RunOptions.NumTableEntries
                .PrintAllXSects = Project.RunOptions.OverrideXSect
                .PrintAllVars = Project.RunOptions.OverrideVar
                For i As Integer = 0 To .PrintVar.Count - 1
                    .PrintVar(i) = Project.RunOptions.VarR(i)
                Next
                .Branches.Clear()
                .ProjectFilename = Project.FileName
            End With

            'set up reach/subreach structure
            With Hydro
                lblProgress.Text = "Loading XSG file..."
                ' Cross-section geometry must come from the XSG library, because each reach's
                ' shape is looked up there by name below.
                If Not LoadXSGFile(Hydro.XSGFile) Then
                    WarningMsg("The Quasi-Unsteady routing module requires that you define reaches using cross sections stored in an XSG file.")
                    SetupRouting = Nothing
                    Exit Function
                End If
                For i = 0 To .NumBranches - 1
                    With .Branch(i)
                        Dim NewBranch As New clsRouting.clsBranch(Routing)
                        Routing.Branches.Add(NewBranch)
                        NewBranch.Name = .Name
                        NewBranch.DSBranchIndex = .DSBranch
                        ' Downstream node numbers are 1-based and may be negative; the absolute
                        ' value is converted to a zero-based reach index. When a downstream branch
                        ' is given but the node is 0, the index would be -1, so the branch
                        ' connects to that branch's first reach instead.
                        NewBranch.DSReachIndex = Math.Abs(.DSXSectNode) - 1 'convert to zero-based index
                        If Not NewBranch.DSBranchIndex = -1 And NewBranch.DSReachIndex = -1 Then NewBranch.DSReachIndex = 0 'if downstream node is not specified, connect to first reach of downstream branch
                        NewBranch.Description = "Riv1 Branch " & CStr(i + 1)
                        For x = 0 To .NumXSects - 1
                            With .XSect(x)
                                'set up reach details
                                Dim NewReach As clsRouting.clsBranch.clsReach = Nothing
                                Dim tempXSect As List(Of PointF) = Nothing
                                NewReach = New clsRouting.clsBranch.clsReach(Routing, NewBranch)
                                NewBranch.Reaches.Add(NewReach)
                                NewReach.Name = .Name
                                NewReach.ManningsN = .ManningsN
                                NewReach.Description = .LookupName
                                NewReach.DSDist = .Length
                                ' A reach's length is half its own cross section's length plus
                                ' half of the previous one's, except that the last reach takes its
                                ' full length. For example, lengths 100, 200 and 300 give reaches
                                ' of 50, 150 and 400.
                                If x = Hydro.Branch(i).NumXSects - 1 Then
                                    NewReach.Length = .Length
                                Else
                                    NewReach.Length = .Length / 2
                                End If
                                If x > 0 Then
                                    NewReach.Length += Hydro.Branch(i).XSect(x - 1).Length / 2
                                End If
                                NewReach.PrintReach = .PrintIt
                                ' tempXSect is the reach's own point list, so the points added
                                ' below go straight into the reach's geometry.
                                tempXSect = NewReach.XSect  'handled by InitializeReaches method, but referencing back to reach layout structure due to the way its set up
                                'set up cross section details
                                If .LookupName = vbNullString Then
                                    Throw New System.ApplicationException("Quasi-Unsteady routing requires that cross sections be explicitly defined.")
                                End If
                                For z = 0 To XSectLibrary.XSects.Count - 1
                                    If XSectLibrary.XSects(z).Name = .LookupName Then
                                        Dim tmpXSect As XSectGeomType = XSectLibrary.XSects(z)
                                        tmpXSect.ConvertDepths(XSectGeomType.enumConvertOption.DepthToElev)
                                        For Each tmppt As XSectPoint In XSectLibrary.XSects(z).Points
                                            tempXSect.Add(New PointF(tmppt.Station, tmppt.Elevation))
                                        Next
                                        'shift the points so that the minimum elevation matches the bed elevation
                                        Dim offset As Double = .BedElevation - NewReach.MinElevation
                                        For x2 = 0 To tempXSect.Count - 1
                                            tempXSect(x2) = New PointF(tempXSect(x2).X, tempXSect(x2).Y + offset)
                                        Next
                                        Exit For
                                    End If
                                Next
                                ' If no library entry matches the lookup name, the reach has no
                                ' points and setup fails for that node.
                                If tempXSect.Count = 0 Then
                                    Throw New System.ApplicationException("Unable to find cross section for node: " & .Name)
                                End If
                            End With
                        Next
                    End With
                    ProgressBar.Value = i * 100 / .NumBranches
                    System.Windows.Forms.Application.DoEvents()
                    ' Cancel is checked once per branch while the network is being built, and it
                    ' abandons setup by returning Nothing.
                    If WasCancelled Then Return Nothing
                Next
                'now that reaches have been defined, specify their downstream reaches/subreaches; have to do things this way because downstream branch/reach may not be defined yet when working through the above loop
                For Each br As clsRouting.clsBranch In Routing.Branches
                    With br
                        If .DSBranchIndex <> -1 Then .DSReach = Routing.Branches(.DSBranchIndex).Reaches(.DSReachIndex)
                    End With
                Next
                ' The branch with no downstream branch is the outlet. The list holds the outlet
                ' followed by its upstream branches, and is then reversed so upstream branches
                ' come before the branches they feed, with the outlet last.
                Dim firstBranch As Integer = Routing.Branches.FindIndex(Function(br As clsRouting.clsBranch) br.DSBranchIndex = -1)
                Routing.BranchList.Clear()
                Routing.BranchList.Add(firstBranch)
                For Each b2 In Routing.Branches(firstBranch).UpstreamBranches
                    Routing.BranchList.Add(Routing.Branches.IndexOf(b2))
                Next
                Routing.BranchList.Reverse()
                'find the order of each branch
                For x = 0 To Routing.BranchList.Count - 1
                    Dim MaxOrder As Integer = 0
                    For y = 0 To x - 1
                        Dim brTest As clsRouting.clsBranch = Routing.Branches(Routing.BranchList(y))
                        If brTest.DSBranchIndex = Routing.BranchList(x) Then MaxOrder = Math.Max(MaxOrder, brTest.Order)
                    Next
                    Routing.Branches(Routing.BranchList(x)).Order = MaxOrder + 1
                Next

                'assign lateral inflows
                For br = 0 To .NumBranches - 1
                    With .Branch(br)

                        'non-zero inflows
                        For x = 0 To .NumXSects - 1
                            With .XSect(x)
                                ' The last cross section of a branch gets no constant lateral
                                ' flow, and a zero lateral flow is simply not assigned.
                                If x < Hydro.Branch(br).NumXSects - 1 Then
                                    If .LatFlow <> 0 Then
                                        Routing.Branches(br).Reaches(x).ConstLatFlow = .LatFlow
                                    End If
                                End If
                            End With
                        Next

                        'set downstream boundary
                        If .DSBranch = -1 OrElse .DSXSectNode = 1 OrElse .DSXSectNode = 0 Then
                            Select Case .DSBoundaryType
                                Case enumBCType.Rating_Curve
                                    'store rating curve parameters
                                    Routing.Branches(br).DSBCType = clsRouting.clsBranch.DownstreamBCType.RatingCurve
                                    Routing.Branches(br).DSRatingCurve = New clsRouting.clsBranch.clsRatingCurve(.XSect(.NumXSects - 1).BedElevation, .DSAngle, .DSBoundaryValue)
                                Case enumBCType.Rating_Table
                                    Routing.Branches(br).DSBCType = clsRouting.clsBranch.DownstreamBCType.RatingTable
                                    'load DSBC file, convert to elevation-temporal series data structure for all backwater Flags
                                    Dim tmpAux As New clsAux(.DSBCFile, enumFileType.BCFH)
                                    If Not LoadAuxFile(tmpAux, False, True) Then
                                        Throw New System.ApplicationException($"Unable to load BCF file: {.DSBCFile}")
                                    End If
                                    If tmpAux.IsRatingTable = False Then
                                        Throw New System.ApplicationException($"BCF file was not the expected rating table type.")
                                    End If
                                    Dim tmpSect As clsXSectAux = tmpAux.XSect(0)
                                    ' Table depths are converted to elevations by adding the
                                    ' branch's minimum elevation. Rows with zero or negative flow
                                    ' are skipped.
                                    Routing.Branches(br).DSRatingTable = New clsRouting.clsBranch.clsRatingTable(Routing.Branches(br).MinElevation)
                                    For x = 0 To tmpSect.Result(0).Count - 1
                                        If tmpSect.Result(1)(x) > 0 Then
                                            Routing.Branches(br).DSRatingTable.Add(tmpSect.Result(0)(x) + Routing.Branches(br).MinElevation, tmpSect.Result(1)(x))
                                        End If
                                    Next
                                    tmpSect = Nothing
                                Case enumBCType.Depth
                                    Routing.Branches(br).DSBCType = clsRouting.clsBranch.DownstreamBCType.StageHydrograph
                                    ' A nonzero boundary value means a constant stage, stored as
                                    ' two equal points at the start and end dates. Otherwise the
                                    ' stage series is read from the boundary file and scaled by
                                    ' its conversion and scale factors.
                                    If .DSBoundaryValue Then
                                        'stage hydrograph is a constant for the entire period of the model
                                        Routing.Branches(br).DSStageHydrograph = New clsRouting.clsBranch.clsStageHydrograph
                                        For i2 = 1 To 2
                                            Routing.Branches(br).DSStageHydrograph.Add(Choose(i2, Hydro.StartDate, Hydro.EndDate), .DSBoundaryValue)
                                        Next
                                    Else
                                        'load DSBC file, convert to elevation-temporal series data structure for all backwater Flags
                                        Dim tmpAux As New clsAux(.DSBCFile, enumFileType.BCFH)
                                        LoadAuxFile(tmpAux, False, True)
                                        Dim tmpSect As clsXSectAux = tmpAux.XSect(0)
                                        Routing.Branches(br).DSStageHydrograph = New clsRouting.clsBranch.clsStageHydrograph
                                        For x = 0 To tmpSect.Result(0).Count - 1
                                            Routing.Branches(br).DSStageHydrograph.Add(tmpAux.DateTime(x), tmpSect.Result(0)(x) * tmpSect.ConvFactors(0) * tmpSect.ScaleFactors(0))
                                        Next
                                        tmpSect = Nothing
                                    End If
                                Case enumBCType.Flow
                                    Throw New System.ApplicationException("A flow downstream boundary type is not allowed.")
                                Case enumBCType.Unknown
                                    Throw New System.ApplicationException("An unknown downstream boundary type was encountered.")
                                Case Else
                                    Throw New System.ApplicationException("An undefined downstream boundary type was encountered.")
                            End Select
                        End If

                        'specify upstream boundary conditions
                        Dim Found As Boolean = False
                        ' A branch needs its own upstream inflow only if no other branch joins it
                        ' at node 0 or 1. If another branch does, that branch supplies its inflow.
                        For br2 = 0 To Hydro.NumBranches - 1
                            If Hydro.Branch(br2).DSBranch = br AndAlso (Hydro.Branch(br2).DSXSectNode = 0 Or Hydro.Branch(br2).DSXSectNode = 1) Then
                                Found = True
                                Exit For
                            End If
                        Next
                        If Not Found Then
                            Select Case .USBoundaryType
                                Case enumBCType.Flow
                                    'store tsInflows
                                    If .USBoundaryValue Then
                                        'rsFlow is a constant for the entire period of the model
                                        Routing.Branches(br).tsInflows = New clsRouting.InterpTimeSeries(clsRouting.InterpTimeSeries.enumInterpOption.StairStep)
                                        Routing.Branches(br).tsInflows.Add(Hydro.StartDate, .USBoundaryValue)
                                        Routing.Branches(br).tsInflows.Add(Hydro.EndDate, .USBoundaryValue)
                                    ElseIf String.IsNullOrEmpty(.USBCFile) OrElse Not My.Computer.FileSystem.FileExists(.USBCFile) Then
                                        Throw New System.ApplicationException($"The upstream boundary file was not specified or could not be found for branch {br + 1}: {.USBCFile}")
                                    Else
                                        'load USBC file, convert to elevation-temporal series data structure for all upstream Flags
                                        Dim tmpAux As New clsAux(.USBCFile, enumFileType.BCFH)
                                        If LoadAuxFile(tmpAux, False, True) Then
                                            Routing.Branches(br).tsInflows = New clsRouting.InterpTimeSeries(tmpAux.InterpOption)
                                            For x = 0 To tmpAux.XSect(0).Result(0).Count - 1
                                                Dim Inflow As Single = tmpAux.XSect(0).Result(0)(x) * tmpAux.XSect(0).ConvFactors(0) * tmpAux.XSect(0).ScaleFactors(0)
                                                ' A file inflow of zero or less is raised to 0.01
                                                ' and a warning is queued. RunRiv1 shows that
                                                ' warning in the message list during the run.
                                                If Inflow <= 0 Then
                                                    Routing.lstError.Add("Zero upstream boundary inflows set to 0.01 cfs for branch " & CStr(br + 1))
                                                    Inflow = 0.01 'prevent problems of zero inflow which causes division by zero errors; have had some cases where this happens and user says that they don't yet have data for their inflow file so literally did a Convert to Flow Depths to 0's and asked why it crashed; so abend if user inputs zero values, but give a warning when they specify something from a file then interpolate to 0 inflows
                                                End If
                                                Routing.Branches(br).tsInflows.Add(tmpAux.DateTime(x), Inflow)
                                            Next
                                        End If
                                    End If
                                Case Else
                                    Throw New System.ApplicationException("Only upstream flow boundaries are supported")
                            End Select
                        End If

                        ' Called once boundary conditions are attached and before moving to the
                        ' next branch.
                        Routing.Branches(br).AssignSlopes()
                    End With
                    ProgressBar.Value = br * 100 / .NumBranches
                    System.Windows.Forms.Application.DoEvents()
                    If WasCancelled Then Return Nothing
                Next

                'load temporal flow data (if any)
                If .LatFile <> vbNullString AndAlso IsFilenameValid(.LatFile, enumFileMode.Read) Then
                    Dim tmpAux As New clsAux(Project.LatFileH, enumFileType.LATH)
                    lblProgress.Text = "Loading LAT file..."
                    ProgressBar.Value = 0
                    System.Windows.Forms.Application.DoEvents()
                    If LoadAuxFile(tmpAux, False, True) Then
                        Dim counter As Integer = 0
                        Dim totalno As Integer = tmpAux.XSect.Count
                        ' File nodes are numbered from 1 across every reach of every branch in
                        ' order. For example, node 5 with a first branch of three reaches maps to
                        ' the second reach of the second branch.
                        For Each kvp As KeyValuePair(Of Integer, clsXSectAux) In tmpAux.XSect
                            ProgressBar.Value = counter * 100 / totalno
                            System.Windows.Forms.Application.DoEvents()
                            Dim RiverNode As Integer = 0
                            For br = 0 To Routing.Branches.Count - 1
                                For rch = 0 To Routing.Branches(br).Reaches.Count - 1
                                    If RiverNode = kvp.Value.Node - 1 Then
                                        Routing.Branches(br).Reaches(rch).tsLatFlows = New clsRouting.InterpTimeSeries(tmpAux.InterpOption)
                                        For x = 0 To kvp.Value.Result(0).Count - 1
                                            Routing.Branches(br).Reaches(rch).tsLatFlows.Add(tmpAux.DateTime(x), kvp.Value.Result(0)(x) * kvp.Value.ConvFactors(0) * kvp.Value.ScaleFactors(0))
                                        Next
                                        ' A cancel while lateral flows are loading returns the
                                        ' partly loaded routing object rather than Nothing.
                                        If WasCancelled Then Return Routing
                                    End If
                                    RiverNode += 1
                                Next
                            Next
                            counter += 1
                        Next
                    End If
                End If

                'load temporal wit data (if any)
                If .WitFile <> vbNullString AndAlso IsFilenameValid(.WitFile, enumFileMode.Read) Then
                    Dim tmpAux As New clsAux(Project.WitFile, enumFileType.WIT)
                    lblProgress.Text = "Loading WIT file..."
                    ProgressBar.Value = 0
                    System.Windows.Forms.Application.DoEvents()
                    If LoadAuxFile(tmpAux, False, True) Then
                        Dim counter As Integer = 0
                        Dim totalno As Integer = tmpAux.XSect.Count
                        For Each kvp As KeyValuePair(Of Integer, clsXSectAux) In tmpAux.XSect
                            ProgressBar.Value = counter * 100 / totalno
                            System.Windows.Forms.Application.DoEvents()
                            Dim RiverNode As Integer = 0
                            For br = 0 To Routing.Branches.Count - 1
                                For rch = 0 To Routing.Branches(br).Reaches.Count - 1
                                    If RiverNode = kvp.Value.Node - 1 Then
                                        Routing.Branches(br).Reaches(rch).tsWitFlows = New clsRouting.InterpTimeSeries(tmpAux.InterpOption)
                                        For x = 0 To kvp.Value.Result(0).Count - 1
                                            Routing.Branches(br).Reaches(rch).tsWitFlows.Add(tmpAux.DateTime(x), kvp.Value.Result(0)(x) * kvp.Value.ConvFactors(0) * kvp.Value.ScaleFactors(0))
                                        Next
                                    End If
                                    RiverNode += 1
                                Next
                            Next
                            counter += 1
                        Next
                    End If
                End If

            End With

            ' Reached only when every branch, boundary and flow file has been processed without an
            ' exception or a cancel during branch setup.
            Return Routing

        Catch Ex As Exception
            ErrorMsg("", Ex)
            SetupRouting = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Saves the user's display preferences and unloads the engine DLL whenever the form closes.
    ''' </summary>
    Private Sub frmProgress_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            'save user-defined settings
            If e.CloseReason = CloseReason.UserClosing And btnCancel.Text = "Close" Then Me.DialogResult = System.Windows.Forms.DialogResult.OK
            SaveWindowPos("DorteVan 3.0", Me)
            SaveSetting("DorteVan 3.0", Me.Name, "ShowResults", chkShowResults.Checked)
            SaveSetting("DorteVan 3.0", Me.Name, "Rivermile", chkRiverMile.Checked)
            SaveSetting("DorteVan 3.0", Me.Name, "UpdateInterval", TrackBar1.Value)
            SaveSetting("DorteVan 3.0", Me.Name, "SelectedTabIndex", TabControl1.SelectedIndex)

            UnloadDLL(Riv1Type)
        Catch eX As Exception
            ErrorMsg("", eX)
        End Try
    End Sub

    ''' <summary>
    ''' Supplies each cell from GridContents, indexed by the grid's column and row. NaN results are
    ''' shown as empty cells.
    ''' </summary>
    Private Sub dgData_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgData.CellValueNeeded
        e.Value = GridContents(e.ColumnIndex, e.RowIndex)
        If Double.IsNaN(e.Value) Then e.Value = DBNull.Value

    End Sub

    ''' <summary>
    ''' The track bar's value is in tenths of a second, so a value of 15 reads "Update every 1.5
    ''' seconds".
    ''' </summary>
    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        ToolTip1.SetToolTip(TrackBar1, $"Update every {TrackBar1.Value / 10:0.0} seconds")
    End Sub

    ''' <summary>
    ''' IsPaused becomes True when the button read "&amp;Pause" before the click, and the caption
    ''' then switches to the other label. The polling loop in RunRiv1 reads IsPaused on its next
    ''' pass.
    ''' </summary>
    Private Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click
        IsPaused = btnPause.Text = "&Pause"
        btnPause.Text = IIf(btnPause.Text = "&Pause", "&Resume", "&Pause")
    End Sub

    ''' <summary>
    ''' Switching between cross-section numbers and river miles changes the x values, so the old
    ''' curves and the running maximum are discarded before the next redraw.
    ''' </summary>
    Private Sub chkRiverMile_CheckedChanged(sender As Object, e As EventArgs) Handles chkRiverMile.CheckedChanged
        MaxValue = 0
        zgData.GraphPane.CurveList.Clear()
        zgData.AxisChange()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

    End Sub

    ''' <summary>
    ''' Minimizing this form minimizes every open form of the application, and restoring it restores
    ''' them all and brings focus back here.
    ''' </summary>
    Private Sub frmProgress_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        'minimize or restore all open windows at the same time as this form
        If Me.WindowState = FormWindowState.Minimized Then
            For Each frm As Form In Application.OpenForms
                frm.WindowState = FormWindowState.Minimized
            Next
        ElseIf Me.WindowState = FormWindowState.Normal Then
            For Each frm As Form In Application.OpenForms
                frm.WindowState = FormWindowState.Normal
            Next
            Me.Focus()
        End If
    End Sub

End Class
End Namespace
