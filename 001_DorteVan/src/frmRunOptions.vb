' Lets the user set, check and launch the run options for one of five model configurations, chosen
' by Riv1Type before the form loads. Load removes tabs, binds the option objects to the property
' grids and fills the BMD-type combo for that configuration. Changing the combo fills the variable
' check list, taking names from the model DLLs or from the routing enum and check states from the
' matching Boolean array in Project.RunOptions. Edits to the check lists are written back into
' those arrays and into Part_Nodes. The Run button validates versions, start dates, BMD/variable
' consistency and output names, saves the project file, and then shows one progress dialog per
' model in sequence.
Namespace DorteVan
Friend Class frmRunOptions

    ''' <summary>
    ''' Must be set before the form is shown. It decides which tabs remain, which BMD types are
    ''' offered, which input files are validated and which models run; Riv1HQ and Riv1RQ each run
    ''' two models.
    ''' </summary>
    Friend Riv1Type As enumRiv1Type

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Writes Project, including whatever the grids and check lists have already changed in it,
        ' to the project file.
        SavePRJFile(Project.FileName, enumFileVersion.Version_2_1_3)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Reloads the project file, which replaces the in-memory options changed here since the
        ' last save.
        LoadPRJFile(Project.FileName, False)
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        Project.RunOptions.Initialize(True)   'Clear out any selected options to start fresh
        ' Re-derives default output names for any entry that no longer points at an existing
        ' directory. The partition list is then rebuilt against the reset Part_Nodes.
        LoadForm()
        LoadPartitions()
        ' The grids keep the same selected objects, so a refresh is enough to show the reset
        ' values.
        pgRiv1H.Refresh()
        pgRiv1Q.Refresh()
        ' Going through -1 forces SelectedIndexChanged to fire even when index 0 was already
        ' selected, so the variable list reloads from the reset arrays. The handler ignores the -1
        ' step.
        cboBMDType.SelectedIndex = -1
        cboBMDType.SelectedIndex = 0

        Me.TabControl1.SelectTab(0)
    End Sub

    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        ' Each failed check shows a warning and returns. A failed file load or save jumps to
        ' Cancel, which ends the sub without a message from this method.
        If CheckFileVersions() = False Then
            WarningMsg("You cannot perform a simulation unless all files are formatted using the current version.")
            Exit Sub
        End If

        Dim ts As TimeSpan
        'Validate start date vs first input file time step
        If Not Riv1Type = enumRiv1Type.Riv1Q Then
            ' Every configuration except water-quality-only reads the hydrodynamic input. The
            ' start date must not be earlier than that input's first computation step or its first
            ' print step.
            If LoadHNPFile(Project.HNPFile, True) = False Then GoTo Cancel

            With Hydro
                If Not .CompSteps Is Nothing AndAlso Not .CompSteps.Length = 0 Then
                    ' For example, a start of 01:00 against a first step at 00:00 gives +3600 s
                    ' and passes. A start of 00:00 against a first step at 01:00 gives -3600 s and
                    ' fails. A missing or empty step array also reaches the warning.
                    ts = .StartDate.Subtract(.CompSteps(0).DateTime)
                    If ts.TotalSeconds >= 0 Then
                        If Not .PrintSteps Is Nothing AndAlso Not .PrintSteps.Length = 0 Then
                            ts = .StartDate.Subtract(.PrintSteps(0).DateTime)
                            If ts.TotalSeconds >= 0 Then GoTo HydOK
                        End If
                    End If
                End If

                WarningMsg("The simulation start date-time is before the first timestep or print interval date-time in the hydrodynamic input file.")
                Exit Sub
            End With
        End If
HydOK:

        'Validate start date vs first water quality print interval
        If Riv1Type = enumRiv1Type.Riv1Q _
                Or Riv1Type = enumRiv1Type.Riv1HQ _
                Or Riv1Type = enumRiv1Type.Riv1RQ Then
            ' Configurations that include water quality apply the same start-date rule against the
            ' first plot step of the water-quality input.
            If LoadQNPFile(Project.QNPFile, True) = False Then GoTo Cancel

            With Qual
                If Not .PlotSteps Is Nothing AndAlso Not .PlotSteps.Length = 0 Then
                    ts = .StartDate.Subtract(.PlotSteps(0).DateTime)
                    If ts.TotalSeconds >= 0 Then GoTo QualOK
                End If


                WarningMsg("The simulation start date-time is before the first print interval date-time in the water quality input file.")
                Exit Sub
            End With
        End If
QualOK:

        With Project.RunOptions
            Dim i As Integer
            For i = 1 To 6
                ' Choose pairs each BMD flag with its variable array in a fixed order, and the
                ' message text uses that same order. For example, i = 3 tests BMDMainQ against
                ' VarQ and names "Water Quality". The routing BMD flag is not part of this loop.
                If Choose(i, .BMDMainH, .BMDMainHDA, .BMDMainQ, .BMDMainQDA, .BMDHeatFlux, .BMDNutrientFlux) = True Then
                    Dim blnChecked As Boolean = False
                    For Each blnX As Boolean In Choose(i, .VarH, .VarHDA, .VarQ, .VarQDA, .VarHeat, .VarAlg)
                        If blnX = True Then
                            blnChecked = True
                            Exit For
                        End If
                    Next

                    If Not blnChecked Then
                        WarningMsg("You specified that you want to create the {0} BMD file, but all variables for that file are turned off. Please correct this inconsistency.", Choose(i, "Hydrodynamic", "Hydrodynamic-Daily Average", "Water Quality", "Water Quality-Daily Average", "Heat Flux", "Nutrient Flux"))
                        Exit Sub
                    End If
                End If
            Next i

            'Check for existing output files (.log, .bmd, .mas) and issue overwrite warning if necessary
            Dim colExists As New List(Of String)

            ' Collects the output files that already exist, using the same configuration split as
            ' the validation that follows.
            If Riv1Type <> enumRiv1Type.Riv1Q Then
                If Not .HydType = enumHydType.NONE Then
                    If My.Computer.FileSystem.FileExists(.HydName) Then colExists.Add(.HydName)
                End If
                If .BMDMainH Then
                    If My.Computer.FileSystem.FileExists(.FileMainH) Then colExists.Add(.FileMainH)
                End If
                If .BMDMainHDA Then
                    If My.Computer.FileSystem.FileExists(.FileMainHDA) Then colExists.Add(.FileMainHDA)
                End If
            End If

            If Riv1Type = enumRiv1Type.Riv1Q _
                Or Riv1Type = enumRiv1Type.Riv1HQ _
                Or Riv1Type = enumRiv1Type.Riv1RQ Then
                If .BMDMainQ Then
                    If My.Computer.FileSystem.FileExists(.FileMainQ) Then colExists.Add(.FileMainQ)
                End If
                If .BMDMainQDA Then
                    If My.Computer.FileSystem.FileExists(.FileMainQDA) Then colExists.Add(.FileMainQDA)
                End If
                If .BMDHeatFlux Then
                    If My.Computer.FileSystem.FileExists(.FileHeatFlux) Then colExists.Add(.FileHeatFlux)
                End If
                If .BMDNutrientFlux Then
                    If My.Computer.FileSystem.FileExists(.FileNutrientFlux) Then colExists.Add(.FileNutrientFlux)
                End If
            End If

            If colExists.Count > 0 And False Then
                Dim strWarning As String
                strWarning = "The following output files already exist and will be overwritten:\n\n"
                For Each strFile In colExists
                    strWarning &= strFile & "\n"
                Next
                strWarning &= "\nDo you want to proceed anyway?"
                Dim dlgResult As DialogResult = WarningMsg(strWarning)
                If Not dlgResult = DialogResult.Yes Then GoTo Cancel
            End If

            'Check for invalid filenames
            Dim colInvalid As New List(Of String)

            If Not .HydType = enumHydType.NONE Then
                ' A water-quality-only run checks the HYD name for reading. Every other
                ' configuration checks it for writing.
                If Not IsFilenameValid(.HydName, IIf(Riv1Type = enumRiv1Type.Riv1Q, enumFileMode.Read, enumFileMode.Write), False) Then colInvalid.Add("HYD: " & .HydName)
            End If
            If Not Riv1Type = enumRiv1Type.Riv1Q Then
                If .BMDMainH Then
                    If Not IsFilenameValid(.FileMainH, enumFileMode.Write, False) Then colInvalid.Add("BMD: " & .FileMainH)
                End If
                If .BMDMainHDA Then
                    If Not IsFilenameValid(.FileMainHDA, enumFileMode.Write, False) Then colInvalid.Add("BMD: " & .FileMainHDA)
                End If
            End If
            If Riv1Type = enumRiv1Type.Riv1Q _
                Or Riv1Type = enumRiv1Type.Riv1HQ _
                Or Riv1Type = enumRiv1Type.Riv1RQ Then
                If .BMDMainQ Then
                    If Not IsFilenameValid(.FileMainQ, enumFileMode.Write, False) Then colInvalid.Add("BMD: " & .FileMainQ)
                End If
                If .BMDMainQDA Then
                    If Not IsFilenameValid(.FileMainQDA, enumFileMode.Write, False) Then colInvalid.Add("BMD: " & .FileMainQDA)
                End If
                If .BMDHeatFlux Then
                    If Not IsFilenameValid(.FileHeatFlux, enumFileMode.Write, False) Then colInvalid.Add("BMD: " & .FileHeatFlux)
                End If
                If .BMDNutrientFlux Then
                    If Not IsFilenameValid(.FileNutrientFlux, enumFileMode.Write, False) Then colInvalid.Add("BMD: " & .FileNutrientFlux)
                End If
            End If

            ' Any invalid name stops the run. The "\n" sequences in these VB literals are plain
            ' backslash-n text that the message routine turns into line breaks, so backslashes in
            ' paths are doubled to keep them literal.
            If colInvalid.Count > 0 Then
                Dim strWarning As String
                strWarning = "The following output files were requested but have invalid names (or are locked by another application):\n\n"
                For Each strFile In colInvalid
                    strWarning &= strFile.Replace("\", "\\") & "\n"
                Next
                strWarning &= "\nPlease correct this problem (you can click the Reset button to assign default names if you wish)."
                WarningMsg(strWarning)
                Exit Sub
            End If

            'Save variable choices to middle tier array
            If Riv1Type = enumRiv1Type.Riv1R Then SaveVariables()

            'Save options to project file
            If SavePRJFile(Project.FileName, enumFileVersion.Version_2_1_3) = False Then GoTo Cancel

            'Close form and initialize progress form
            Me.btnCancel.Text = "Close"
            ' The options form stays hidden while the models run. One progress form is reused for
            ' every model in the list.
            Me.Visible = False

            Dim frmP As New frmProgress
            Dim colModels As New List(Of enumRiv1Type)
            ' Builds the run sequence. A single configuration runs itself; Riv1HQ runs H then Q,
            ' and Riv1RQ runs R then Q.
            Select Case Riv1Type
                Case enumRiv1Type.Riv1H, enumRiv1Type.Riv1Q, enumRiv1Type.Riv1R
                    colModels.Add(Riv1Type)
                Case enumRiv1Type.Riv1HQ
                    colModels.Add(enumRiv1Type.Riv1H)
                    colModels.Add(enumRiv1Type.Riv1Q)
                Case enumRiv1Type.Riv1RQ
                    colModels.Add(enumRiv1Type.Riv1R)
                    colModels.Add(enumRiv1Type.Riv1Q)
            End Select

            For Each model In colModels
                frmP.Riv1Type = model
                ' The branch depends on the form's configuration, not on the current model. In a
                ' two-model run, the first model's dialog closes itself so the next can start.
                ' Example for Riv1HQ: H runs with AutoClose True and returns OK, so the loop
                ' continues; Q then runs with AutoClose False, and OK closes this form. Any result
                ' other than OK stops the sequence. A Riv1H-only run that returns OK does not
                ' close the form.
                Select Case Riv1Type
                    Case enumRiv1Type.Riv1H, enumRiv1Type.Riv1HQ, enumRiv1Type.Riv1RQ
                        frmP.AutoClose = (model <> enumRiv1Type.Riv1Q)  'Only close to run riv1Q
                        Dim dlgRun As DialogResult = frmP.ShowDialog(Me)
                        If dlgRun = DialogResult.OK And model = enumRiv1Type.Riv1Q Then
                            Close()
                        ElseIf dlgRun <> DialogResult.OK Then
                            Exit For
                        End If
                    Case Else
                        frmP.AutoClose = False
                        If frmP.ShowDialog(Me) = DialogResult.OK Then
                            Close()
                        End If
                End Select
            Next

            ' Reached after the models have run or a run did not finish. The dialog becomes visible
            ' again and the progress form is released.
            Me.Visible = True
            ' These lines are reached even after Close(), so the progress form is always disposed.
            frmP.Dispose()
            frmP = Nothing
        End With

        ' Return skips the Cancel label, which only ends the sub for the GoTo paths above.
        Return

Cancel:
    End Sub

    ''' <summary>
    ''' A single handler serves both buttons, and the sender decides whether every partition is
    ''' checked or unchecked. Part_Nodes is rebuilt once, after all the check states are set.
    ''' </summary>
    Private Sub btnSelectAllPart_Click(sender As Object, e As EventArgs) Handles btnSelectAllPart.Click, btnSelectNonePart.Click
        With lstPartition
            .ClearSelected()
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, sender Is btnSelectAllPart)
            Next
        End With

        SavePartitions()
        UpdateLabel()
    End Sub

    ''' <summary>
    ''' "None" still leaves "River Mile" and "Branch_Num" checked, which matches the rule in
    ''' lstVariables_SelectedValueChanged that keeps those two items on.
    ''' </summary>
    Private Sub btnSelectAllVar_Click(sender As Object, e As EventArgs) Handles btnSelectAllVar.Click, btnSelectNoneVar.Click
        With lstVariables
            .ClearSelected()
            For i As Integer = 0 To .Items.Count - 1
                If sender Is btnSelectAllVar Then
                    .SetItemChecked(i, True)
                Else
                    Select Case .Items(i)
                        Case "River Mile", "Branch_Num"
                            .SetItemChecked(i, True)
                        Case Else
                            .SetItemChecked(i, False)
                    End Select
                End If
            Next
        End With

        SaveVariables()
        UpdateLabel()
    End Sub

    ''' <summary>
    ''' The DLL path loads the library, asks for per-file variable counts, and then fetches each
    ''' name into a fixed integer buffer. GetFortranString converts that buffer into a String.
    ''' </summary>
    Private Sub cboBMDType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBMDType.SelectedIndexChanged
        'Load the variable names from the appropriate DLL based on the BMD type
        'Use the previous selections as stored in the project file
        Try
            ' The -1 step set by Reset arrives here and is ignored.
            If cboBMDType.SelectedIndex = -1 Then Exit Sub

            Dim strNames() As String = Nothing
            Dim arrFort(100) As Integer
            Dim intModel As Integer = 0

            Select Case cboBMDType.Text
                Case "Hydrodynamic"
                    intModel = 1

                    If Not LoadDLL(enumRiv1Type.Riv1H) Then
                        WarningMsg("Unable to load Riv1H DLL.")
                        Exit Sub
                    End If

                    Dim arrCount(1) As Integer
                    ' The count routine fills the array starting at element 0. intModel - 1
                    ' selects the count for the chosen file; for example, "Hydrodynamic (Daily
                    ' Average)" reads arrCount(1).
                    Call Riv1H_GetVarCount(arrCount(0))

                    ' A count of 0 gives ReDim(-1), which is an empty array, so the list ends up
                    ' empty.
                    ReDim strNames(arrCount(intModel - 1) - 1)
                    For i As Integer = 0 To arrCount(intModel - 1) - 1
                        ' The DLL takes 1-based variable numbers, hence i + 1.
                        Call Riv1H_GetVarName(i + 1, intModel, arrFort(0))
                        Call GetFortranString(arrFort, strNames(i))
                    Next

                Case "Hydrodynamic (Daily Average)"
                    intModel = 2

                    If Not LoadDLL(enumRiv1Type.Riv1H) Then
                        WarningMsg("Unable to load Riv1H DLL.")
                        Exit Sub
                    End If

                    Dim arrCount(1) As Integer
                    Call Riv1H_GetVarCount(arrCount(0))

                    ReDim strNames(arrCount(intModel - 1) - 1)
                    For i As Integer = 0 To arrCount(intModel - 1) - 1
                        Call Riv1H_GetVarName(i + 1, intModel, arrFort(0))
                        Call GetFortranString(arrFort, strNames(i))
                    Next

                Case "Quasi-Unsteady"
                    'Not loading arrays directly from DLLs since both Riv1R and Riv1H share those arrays
                    strNames = System.Enum.GetNames(GetType(clsRouting.enumVariables))
                    ' Underscores in the enum names become spaces for every name except the last.
                    For i As Integer = 0 To strNames.Length - 2  'The last variable is "# Variables"
                        strNames(i) = strNames(i).Replace("_", " ")
                    Next
                Case Else
                    Select Case cboBMDType.Text
                        Case "Water Quality"
                            ' The Q DLL reports four counts in the order water quality, daily
                            ' average, heat flux, nutrient flux, and intModel 1 to 4 selects among
                            ' them.
                            intModel = 1
                        Case "Water Quality (Daily Average)"
                            intModel = 2
                        Case "Heat Flux"
                            intModel = 3
                        Case "Nutrient Flux"
                            intModel = 4
                    End Select

                    If Not LoadDLL(enumRiv1Type.Riv1Q) Then
                        WarningMsg("Unable to load Riv1Q DLL.")
                        Exit Sub
                    End If

                    Dim arrCount(3) As Integer
                    Call Riv1Q_GetVarCount(arrCount(0))

                    ReDim strNames(arrCount(intModel - 1) - 1)
                    For i As Integer = 0 To arrCount(intModel - 1) - 1
                        Call Riv1Q_GetVarName(i + 1, intModel, arrFort(0))
                        Call GetFortranString(arrFort, strNames(i))
                    Next
            End Select

            'Now get the appropriate values for the BMD type
            lstVariables.Items.Clear()
            lstVariables.Items.AddRange(strNames)

            With Project.RunOptions
                Dim blnVars() As Boolean = Choose(cboBMDType.SelectedIndex + 1, .VarH, .VarHDA, .VarQ, .VarQDA, .VarHeat, .VarAlg)
                ' The saved check states are chosen by the combo text, using the same mapping as
                ' SaveVariables.
                Select Case cboBMDType.Text
                    Case "Quasi-Unsteady"
                        blnVars = .VarR
                    Case "Hydrodynamic"
                        blnVars = .VarH
                    Case "Hydrodynamic (Daily Average)"
                        blnVars = .VarHDA
                    Case "Water Quality"
                        blnVars = .VarQ
                    Case "Water Quality (Daily Average)"
                        blnVars = .VarQDA
                    Case "Heat Flux"
                        blnVars = .VarHeat
                    Case "Nutrient Flux"
                        blnVars = .VarAlg
                End Select

                ' The saved array must not be longer than the list. Otherwise SetItemChecked
                ' throws, and the Catch reports the error through ErrorMsg.
                For i As Integer = 0 To blnVars.Length - 1
                    lstVariables.SetItemChecked(i, blnVars(i))
                Next
            End With

            UpdateLabel()
        Catch ex As Exception
            ' Errors from DLL loading or from filling the list are reported here, and the form
            ' stays open.
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmRunOptions_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("DorteVan 3.0", Me)
    End Sub

    Private Sub frmRunOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Restores the window position saved by the FormClosed handler under the same key.
        GetWindowPos("DorteVan 3.0", Me)
        LoadForm()

        ' Creates the shared routing object if no other code has done so yet.
        If Routing Is Nothing Then
            Routing = New clsRouting()
        End If

        Select Case Riv1Type
            Case enumRiv1Type.Riv1R
                pgRiv1H.SelectedObject = New clsOptRiv1R
                ' Index 4 is removed before index 1, so the later removal still refers to the
                ' original page. Removing 1 first would shift the pages down by one.
                TabControl1.TabPages.RemoveAt(4)
                TabControl1.TabPages.RemoveAt(1)
                TabControl1.TabPages(0).Text = "Routing"
            Case enumRiv1Type.Riv1H
                pgRiv1H.SelectedObject = New clsOptRiv1H
                TabControl1.TabPages.RemoveAt(4)
                TabControl1.TabPages.RemoveAt(1)
            Case enumRiv1Type.Riv1Q
                TabControl1.TabPages.RemoveAt(0)
            Case enumRiv1Type.Riv1HQ
                pgRiv1H.SelectedObject = New clsOptRiv1H
            Case enumRiv1Type.Riv1RQ
                pgRiv1H.SelectedObject = New clsOptRiv1R
                TabControl1.TabPages(0).Text = "Routing"
        End Select

        ' The water-quality and print grids are bound in every configuration.
        pgRiv1Q.SelectedObject = New clsOptRiv1Q
        pgPrint.SelectedObject = New clsOptOutput
        ' Each tab is made current before its grid's splitter is adjusted, and the first tab is
        ' selected again at the end.
        TabControl1.SelectedIndex = 0

        MoveSplitterToLongestDisplayName(pgRiv1H, 20)
        TabControl1.SelectedIndex = 1
        MoveSplitterToLongestDisplayName(pgRiv1Q, 20)
        TabControl1.SelectedIndex = 2
        MoveSplitterToLongestDisplayName(pgPrint, 20)

        TabControl1.SelectedIndex = 0

        ' The BMD types offered depend on the configuration. The text of each item is what the
        ' handler above and SaveVariables match on.
        With cboBMDType
            Select Case Me.Riv1Type
                Case enumRiv1Type.Riv1H
                    .Items.AddRange(New String() {"Hydrodynamic", "Hydrodynamic (Daily Average)"})
                Case enumRiv1Type.Riv1Q
                    .Items.AddRange(New String() {"Water Quality", "Water Quality (Daily Average)", "Heat Flux", "Nutrient Flux"})
                Case enumRiv1Type.Riv1HQ
                    .Items.AddRange(New String() {"Hydrodynamic", "Hydrodynamic (Daily Average)", "Water Quality", "Heat Flux", "Nutrient Flux"})
                Case enumRiv1Type.Riv1RQ
                    .Items.AddRange(New String() {"Quasi-Unsteady", "Water Quality", "Heat Flux", "Nutrient Flux"})
                Case enumRiv1Type.Riv1R
                    .Items.AddRange(New String() {"Quasi-Unsteady"})
            End Select

            Select Case Me.Riv1Type
                Case enumRiv1Type.Riv1H
                    Me.Text = "DorteVan Hydrodynamic Run Options"
                Case enumRiv1Type.Riv1Q
                    Me.Text = "DorteVan Water Quality Run Options"
                Case enumRiv1Type.Riv1HQ
                    Me.Text = "DorteVan Hydrodynamic and Water Quality Run Options"
                Case enumRiv1Type.Riv1RQ
                    Me.Text = "DorteVan Quasi-Unsteady and Water Quality Run Options"
                Case enumRiv1Type.Riv1R
                    Me.Text = "DorteVan Quasi-Unsteady Hydraulic Run Options"
            End Select
        End With

        ' The items were just added, so the index changes from -1 to 0. This raises
        ' SelectedIndexChanged and loads the first variable list.
        cboBMDType.SelectedIndex = 0
        LoadPartitions()
        UpdateLabel()
    End Sub

    Private Sub frmRunOptions_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' Repeats the splitter pass from Load after a resize, then puts back the tab the user had
        ' open.
        Dim temp As Integer = TabControl1.SelectedIndex

        TabControl1.SelectedIndex = 0
        MoveSplitterToLongestDisplayName(pgRiv1H, 20)
        TabControl1.SelectedIndex = 1
        MoveSplitterToLongestDisplayName(pgRiv1Q, 20)
        TabControl1.SelectedIndex = 2
        MoveSplitterToLongestDisplayName(pgPrint, 20)

        TabControl1.SelectedIndex = temp
    End Sub

    ''' <summary>
    ''' Replaces any output name that fails FileIsValid with a default derived from the input files,
    ''' and sets blnReset so a warning can be shown. The calls in this form use the default, which
    ''' suppresses that warning.
    ''' </summary>
    Private Sub LoadForm(Optional SuppressWarning As Boolean = True)
        'Check each file name in the Project.FileOptions to see if the previously used directory exists on this
        'computer. If not, change it so we won't get an exception error later.
        With Project.RunOptions
            Dim blnReset As Boolean = False 'Value to see if we should warn the user about having to reset any file names

            'Check HYD
            If Not FileIsValid(.HydName) Then .HydName = System.IO.Path.ChangeExtension(Project.HNPFile, ".hyd") : blnReset = True

            'Check BMDs (continued below)
            If Not FileIsValid(.FileMainH) Then .FileMainH = System.IO.Path.ChangeExtension(Project.HNPFile, ".bmd").Replace(".bmd", "-H.bmd") : blnReset = True
            ' Example: an HNP file of C:\run\river.hnp gives C:\run\river.bmd after
            ' ChangeExtension, then C:\run\river-R.bmd after Replace. The other outputs follow the
            ' same pattern with their own suffixes.
            If Not FileIsValid(.FileMainR) Then .FileMainR = System.IO.Path.ChangeExtension(Project.HNPFile, ".bmd").Replace(".bmd", "-R.bmd") : blnReset = True
            If Not FileIsValid(.FileMainHDA) Then .FileMainHDA = System.IO.Path.ChangeExtension(Project.HNPFile, ".bmd").Replace(".bmd", "-HDA.bmd") : blnReset = True

            ' For a routing-only run, a routing BMD name whose base ends in "-H" (compared
            ' case-insensitively) is renamed to the "-R" default.
            If Riv1Type = enumRiv1Type.Riv1R _
                    AndAlso System.IO.Path.GetFileNameWithoutExtension(.FileMainR).ToUpper.EndsWith("-H") Then  'Rescue file name if still conventional
                .FileMainR = System.IO.Path.ChangeExtension(Project.HNPFile, ".bmd").Replace(".bmd", "-R.bmd") : blnReset = True
            End If

            'Q
            If Project.QNPFile.StartsWith("(") Then
                .FileMainQ = "(Not Specified)"
                .FileMainQDA = "(Not Specified)"
                .FileHeatFlux = "(Not Specified)"
                .FileNutrientFlux = "(Not Specified)"
            Else
                If Not FileIsValid(.FileMainQ) Then .FileMainQ = System.IO.Path.ChangeExtension(Project.QNPFile, ".bmd").Replace(".bmd", "-Q.bmd") : blnReset = True
                If Not FileIsValid(.FileMainQDA) Then .FileMainQDA = System.IO.Path.ChangeExtension(Project.QNPFile, ".bmd").Replace(".bmd", "-QDA.bmd") : blnReset = True

                If Not FileIsValid(.FileHeatFlux) Then .FileHeatFlux = System.IO.Path.ChangeExtension(Project.QNPFile, ".bmd").Replace(".bmd", "-HEAT.bmd") : blnReset = True
                If Not FileIsValid(.FileNutrientFlux) Then .FileNutrientFlux = System.IO.Path.ChangeExtension(Project.QNPFile, ".bmd").Replace(".bmd", "-NUTR.bmd") : blnReset = True

            End If

            If blnReset And Not SuppressWarning Then WarningMsg("One or more file names were reset because they had referenced an invalid directory or file.")

        End With

    End Sub

    ''' <summary>
    ''' Rejects names that are null or empty, whose directory does not exist, or that have no file
    ''' part. For example, "C:\out\" has an empty file name. A bare name such as "x.bmd" has an
    ''' empty directory, which DirectoryExists reports as missing, so that name is rejected too.
    ''' </summary>
    Private Function FileIsValid(FileName As String) As Boolean
        'Simply check if name is not "", file path exists, and name is something other than just dir separator
        If String.IsNullOrEmpty(FileName) Then Return False

        If My.Computer.FileSystem.DirectoryExists(System.IO.Path.GetDirectoryName(FileName)) = False Then Return False

        If System.IO.Path.GetFileName(FileName) = "" Then Return False

        Return True
    End Function

    Private Sub lstPartition_SelectedValueChanged(sender As Object, e As EventArgs) Handles lstPartition.SelectedValueChanged
        SavePartitions()
        UpdateLabel()
    End Sub

    ''' <summary>
    ''' Whenever "River Mile" or "Branch_Num" is selected it is checked again, so the user cannot
    ''' turn either one off.
    ''' </summary>
    Private Sub lstVariables_SelectedValueChanged(sender As Object, e As EventArgs) Handles lstVariables.SelectedValueChanged
        If lstVariables.SelectedIndex = -1 Then Exit Sub

        With lstVariables
            Select Case .Items(.SelectedIndex)
                Case "River Mile", "Branch_Num"
                    .SetItemChecked(.SelectedIndex, True)
            End Select
        End With

        SaveVariables()
        UpdateLabel()

    End Sub

    ''' <summary>
    ''' Reaches the grid's non-public gridView field and its MoveSplitterTo method through
    ''' reflection, with x in pixels. An invoke fails if those internal members are not present.
    ''' </summary>
    Private Sub MoveSplitter(propertyGrid As System.Windows.Forms.PropertyGrid, _
                          x As Integer)
        Dim obj As Object = GetType(PropertyGrid).InvokeMember("gridView", _
                                                               Reflection.BindingFlags.GetField Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, _
                                                               Nothing, _
                                                               propertyGrid, _
                                                               Nothing)

        obj.GetType.InvokeMember("MoveSplitterTo", _
                                 Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, _
                                 Nothing, _
                                 obj, _
                                 New Object() {x})

    End Sub

    Private Sub MoveSplitterToLongestDisplayName(propertyGrid As PropertyGrid, _
                                          iPadding As Integer)
    End Sub

    ''' <summary>
    ''' Any edit in one of the three grids refreshes the summary and marks the project as modified.
    ''' </summary>
    Private Sub pg_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles pgRiv1H.PropertyValueChanged, pgRiv1Q.PropertyValueChanged, pgPrint.PropertyValueChanged
        UpdateLabel()
        Project.Modified = True
    End Sub

    Private Sub pg_SelectedGridItemChanged(sender As Object, e As SelectedGridItemChangedEventArgs) Handles pgRiv1H.SelectedGridItemChanged

    End Sub

    Private Sub pg_SelectedObjectsChanged(sender As Object, e As EventArgs) Handles pgRiv1H.SelectedObjectsChanged, pgRiv1Q.SelectedObjectsChanged, pgPrint.SelectedObjectsChanged
        UpdateLabel()
    End Sub

    ''' <summary>
    ''' Lists only cross-sections whose node number is a key in the lateral-Q aux file. Node numbers
    ''' are 1-based and counted across the branches in order; for example, if branch 0 has 3
    ''' sections, the first section of branch 1 is node 4. Items stored in Part_Nodes come back
    ''' checked.
    ''' </summary>
    Private Sub LoadPartitions()
        lstPartition.Items.Clear()

        If My.Computer.FileSystem.FileExists(Project.LatFileQ) = False Then Exit Sub

        ' Clears the global aux reference before loading a private copy, for the reason given in
        ' SavePartitions.
        AuxForm = Nothing
        If LoadHNPFile(Project.HNPFile, True) = False Then Exit Sub

        Dim auxQ As New clsAux(Project.LatFileQ, enumFileType.LATQ)
        If LoadAuxFile(auxQ, True, True) = False Then Exit Sub

        Dim intCount As Integer = 0
        With Hydro
            ' Loads the hydrodynamic file again if no file name was recorded for it.
            If .FileName Is Nothing Then LoadHNPFile(Project.HNPFile, True)

            For i As Integer = 0 To Hydro.NumBranches - 1

                With .Branch(i)
                    For n As Integer = 0 To .NumXSects - 1
                        intCount += 1   'Node counter
                        If Not auxQ.XSect.ContainsKey(intCount) Then Continue For

                        lstPartition.Items.Add(.XSect(n).Name)
                        If Project.RunOptions.Part_Nodes.Contains(intCount) Then lstPartition.SetItemChecked(lstPartition.Items.Count - 1, True)
                    Next
                End With
            Next
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds Part_Nodes from the check states. The walk mirrors LoadPartitions, so the k-th list
    ''' item corresponds to the k-th node found in the aux file.
    ''' </summary>
    Private Sub SavePartitions()
        'Store it in the array before all can be saved to the project file.
        If My.Computer.FileSystem.FileExists(Project.LatFileQ) Then

            AuxForm = Nothing    'So we don't accidentally save the global instance to the file

            Dim auxQ As New clsAux(Project.LatFileQ, enumFileType.LATQ)
            If LoadAuxFile(auxQ, True, True) = False Then Exit Sub

            If String.IsNullOrEmpty(Hydro.FileName) Then LoadHNPFile(Project.HNPFile, True)

            ' The full node walk is repeated once for each list item. The Contains test keeps each
            ' checked node from being added more than once.
            Project.RunOptions.Part_Nodes.Clear()
            For i As Integer = 0 To lstPartition.Items.Count - 1
                'Get the active node number for checkbox #i
                With Hydro
                    Dim intCheckNode As Integer
                    Dim intCheckCount As Integer = 0    'Represents the active node counter of items checked
                    intCheckNode = 0    'Cross-section node counter
                    For n As Integer = 0 To .NumBranches - 1
                        With .Branch(n)
                            For m As Integer = 0 To .NumXSects - 1
                                intCheckNode += 1
                                If Not auxQ.XSect.ContainsKey(intCheckNode) Then Continue For

                                ' intCheckCount only advances on nodes that are in the aux file,
                                ' so it stays aligned with the list indices built in
                                ' LoadPartitions.
                                If lstPartition.GetItemChecked(intCheckCount) = True And Not Project.RunOptions.Part_Nodes.Contains(intCheckNode) Then
                                    Project.RunOptions.Part_Nodes.Add(intCheckNode)
                                End If
                                intCheckCount += 1
                            Next
                        End With
                    Next

                End With
            Next
        End If

        ' The project is marked as modified even when there is no lateral file and nothing was
        ' rebuilt.
        Project.Modified = True
    End Sub

    ''' <summary>
    ''' Copies each list check state into the RunOptions array chosen by the combo text, using the
    ''' same mapping as the combo handler. The array must not be longer than the list.
    ''' </summary>
    Private Sub SaveVariables()
        With Project.RunOptions
            'Save to middle tier array
            Dim blnItems() As Boolean = Nothing
            Select Case Me.cboBMDType.Text
                Case "Quasi-Unsteady"
                    blnItems = .VarR
                Case "Hydrodynamic"
                    blnItems = .VarH
                Case "Hydrodynamic (Daily Average)"
                    blnItems = .VarHDA
                Case "Water Quality"
                    blnItems = .VarQ
                Case "Water Quality (Daily Average)"
                    blnItems = .VarQDA
                Case "Heat Flux"
                    blnItems = .VarHeat
                Case "Nutrient Flux"
                    blnItems = .VarAlg
            End Select
            For i As Integer = 0 To blnItems.Length - 1
                blnItems(i) = lstVariables.GetItemChecked(i)
            Next

            Project.Modified = True
        End With

    End Sub

    ''' <summary>
    ''' width is a fraction of the grid's width. For example, 0.4 on a 300-pixel grid moves the
    ''' splitter to 120 pixels.
    ''' </summary>
    Private Sub SetGridWidth(pg As PropertyGrid, width As Single)
        ' Property grid's columns widths can't be set through the API, so we have to use
        ' reflection to get the private grid view object of the property grid and its
        ' PropertyGridView.MoveSplitterTo method which we can use to
        ' change the relative width of the columns in the grid
        Dim o As Object = pg.GetType().GetField("gridView", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(pg)
        Dim mi_MoveSplitterTo As Reflection.MethodInfo = o.[GetType]().GetMethod("MoveSplitterTo", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim pixels As Integer = CInt(width * pg.Width)
        mi_MoveSplitterTo.Invoke(o, New Object() {pixels})
    End Sub

    ''' <summary>
    ''' Rebuilds the one-line summary of the current options from RunOptions each time. Every part
    ''' ends in "; " before the final trim.
    ''' </summary>
    Private Sub UpdateLabel()
        'Change displayed options based on what is selected
        With Project.RunOptions
            lblOptions.Text = "Current options: "

            'Hydrodynamics
            lblOptions.Text &= String.Format("Hyd File type: {0}; ", .HydType.ToString)

            Select Case Riv1Type
                Case enumRiv1Type.Riv1H
                    lblOptions.Text &= String.Format("Calc WSel: {0}; ", IIf(.RecalcWSel, "T", "F"))
                Case enumRiv1Type.Riv1Q
                    lblOptions.Text &= String.Format("Technique: {0}; ", .Solution.ToString)
                Case enumRiv1Type.Riv1R
                    lblOptions.Text &= String.Format("Timestep (sec): {0}; ", .Riv1R_Timestep)
                Case enumRiv1Type.Riv1HQ
                    lblOptions.Text &= String.Format("Calc WSel: {0}; ", IIf(.RecalcWSel, "T", "F"))
                    lblOptions.Text &= String.Format("Technique: {0}; ", .Solution.ToString)
                Case enumRiv1Type.Riv1RQ
                    lblOptions.Text &= String.Format("Timestep (sec): {0}; ", .Riv1R_Timestep)
                    lblOptions.Text &= String.Format("Technique: {0}; ", .Solution.ToString)
            End Select


            'Output Files
            lblOptions.Text &= "Output: "
            If .PrintMsg Then lblOptions.Text &= "Msg; "
            If .PrintMassBal Then lblOptions.Text &= "Mass Bal; "
            If .PrintErr Then lblOptions.Text &= "Err; "

            'BMD Output Files
            lblOptions.Text &= "BMDs: "
            If .BMDMainR Then lblOptions.Text &= "R; "
            If .BMDMainH Then lblOptions.Text &= "H; "
            If .BMDMainHDA Then lblOptions.Text &= "HDA; "
            If .BMDMainQ Then lblOptions.Text &= "Q; "
            If .BMDMainQDA Then lblOptions.Text &= "QDA; "
            If .BMDHeatFlux Then lblOptions.Text &= "T; "
            If .BMDNutrientFlux Then lblOptions.Text &= "A; "

            ' With no BMD or override flags set, the text ends in "BMDs: ", so the final
            ' two-character trim leaves "...BMDs".
            If .OverrideXSect Then lblOptions.Text &= "Print All XSect; "
            If .OverrideVar Then lblOptions.Text &= "Print All Vars; "

            'Strip off last ';'
            lblOptions.Text = lblOptions.Text.Substring(0, lblOptions.Text.Length - 2)

            'Update number of checked items
            lblPartChecked.Text = lstPartition.CheckedItems.Count & " Selected"
            ' The counts come from the check states, not from the stored arrays, so they show the
            ' list as currently displayed.
            lblVarChecked.Text = lstVariables.CheckedItems.Count & " Selected"

        End With
    End Sub

End Class
End Namespace
