' Helper routines and record types for a river-model preprocessor. LoadConfigFile and
' SaveConfigFile read and write named sets of ID-to-PCode mappings in dictConfiguration, and the
' save layout is the one the loader reads back. The ShowHelp overloads open the PDF help file, and
' the string overload opens it at a named topic. ImportIt reads one PCode series from a
' data-source provider or a database table and resamples it onto a fixed hourly grid. It asks the
' user through frmProblem how to fill gaps and keeps their answers in caller-held arrays that
' persist across calls. The structures describe cross sections, branches and run settings, and
' each Initialize must run before its arrays or lists are used.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports WRDB.Graph
Imports WRDB.Graph.clsTable
Imports System.Data.Common
Imports WRDB.Data
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports ZedGraph

Namespace DorteVan
    Partial Public Module modPreRiv1

        ''' <summary>
        ''' Loads the parameter configuration dictionary object from a specified build-time configuration file
        ''' </summary>
        ''' <param name="ConfigFile">Name of build-time configuration file</param>
        ''' <returns>True if no problem encountered, False otherwise</returns>
        ''' <remarks>This assumes the <see cref="dictConfiguration"/> (build-time configuration dictionary) variable has been declared</remarks>
        Friend Function LoadConfigFile(ConfigFile As String) As Boolean
            ' A missing file is not an error: constants are reset through InitializeConstants and
            ' True is returned, so the caller continues with defaults.
            If Not My.Computer.FileSystem.FileExists(ConfigFile) Then
                InitializeConstants()
                Return True
            End If
            ' The reader is opened before the Try. A failure to open the file therefore reaches
            ' the caller, not the ErrorMsg in the Catch, and the Finally does not run for it.
            Dim reader As New StreamReader(ConfigFile)
            Try
                If Not My.Computer.FileSystem.FileExists(ConfigFile) Then
                    ErrorMsg("Configuration file not found: " + ConfigFile)
                    Return False
                End If
                Dim LineFromFile As String = reader.ReadLine
                ' The first line picks the format. A line starting with "Version" means the
                ' tab-separated multi-set layout written by SaveConfigFile. Anything else is
                ' treated as a legacy comma-separated file, and that first line is itself parsed
                ' as data.
                If LineFromFile.StartsWith("Version") Then
                    ' This is the new build-time config file built to hold multiple sets
                    Const CorrectVersion As Double = 2.0
                    ' Only version 2.0 is loaded. Any other number skips the whole block and still
                    ' returns True with dictConfiguration unchanged. A header with no tab makes
                    ' Split(vbTab)(1) throw, which ends in the Catch and returns False.
                    If Val(LineFromFile.Split(vbTab)(1)) = CorrectVersion Then
                        ' Existing sets are cleared only after the version check passes. A format
                        ' error part way through leaves dictConfiguration holding just the sets
                        ' read so far.
                        dictConfiguration.Clear()
                        ' The layout after the header is the set count, then for each set a line
                        ' "name<TAB>count" followed by that many "ID<TAB>PCode" lines. With Option
                        ' Strict Off the text converts to Integer implicitly, and non-numeric text
                        ' throws into the Catch.
                        Dim NumSets As Integer = reader.ReadLine
                        For i = 0 To NumSets - 1
                            Dim ar As String() = reader.ReadLine.Split(vbTab)
                            Dim SetName As String = ar(0)
                            Dim NumConstituents As Integer = ar(1)
                            Dim dictNewConfig As New Dictionary(Of String, structConstituent)
                            For j = 0 To NumConstituents - 1
                                Dim SolverLine As structConstituent = Nothing
                                Dim a = reader.ReadLine.Split(vbTab)
                                SolverLine.ID = a(0)
                                SolverLine.PCode = a(1)
                                ' Dictionary.Add throws on a duplicate ID within one set, and so
                                ' does the later Add on a duplicate set name. Either case lands in
                                ' the Catch and returns False.
                                dictNewConfig.Add(SolverLine.ID, SolverLine)
                            Next
                            dictConfiguration.Add(SetName, dictNewConfig)
                        Next
                    End If
                Else
                    ' This is a legacy build-time configuration file
                    Dim AppendLegacyFileFlag As Boolean = WarningMsg("You have selected an DorteVan Version 1.2 configuration file which contains only a single configuration set of PCode mappings. Starting in Version 2.0, configuration files are able to hold multiple named configuration sets. Do you want to append the configuration mapping found in this legacy file to your current set?\n\n\t\b Click OK to append and automatically set the name.\n\t\b Click Cancel to replace existing configuration sets with the one being loaded.") = DialogResult.OK
                    Dim dictNewConfig As New Dictionary(Of String, structConstituent)
                    Do
                        ' Legacy lines carry three comma-separated fields: record type, solver ID
                        ' and PCode, each possibly wrapped in double quotes, which are stripped.
                        ' Lines with any other field count are ignored.
                        Dim ar As String() = LineFromFile.Split(",")
                        If ar.Length = 3 Then
                            Dim RecordID As String = ar(0).Replace(Chr(34), "")
                            ' Only rows whose record type equals GetSection(1) or GetSection(2)
                            ' become mappings. Other three-field rows are skipped.
                            If RecordID = GetSection(1) Or RecordID = GetSection(2) Then
                                Dim SolvID As String = ar(1).Replace(Chr(34), "")
                                Dim PCode As String = ar(2).Replace(Chr(34), "")
                                Dim SolverLine As structConstituent = Nothing
                                SolverLine.ID = SolvID
                                SolverLine.PCode = PCode
                                dictNewConfig.Add(SolverLine.ID, SolverLine)
                            End If
                        End If
                        LineFromFile = reader.ReadLine
                    Loop While Not String.IsNullOrEmpty(LineFromFile)
                    If AppendLegacyFileFlag Then
                        ' User wants to append this legacy config into existing new-style configuration collection
                        Dim NewKeyName As String = IO.Path.GetFileNameWithoutExtension(ConfigFile)
                        ' The name comes from the file name, with "_1.2" appended until it is
                        ' unique. For example, loading river.cfg while a set "river" exists gives
                        ' "river_1.2", and then "river_1.2_1.2" if that name is taken too.
                        Do While dictConfiguration.ContainsKey(NewKeyName)
                            NewKeyName += "_1.2"
                        Loop
                        dictConfiguration.Add(NewKeyName, dictNewConfig)
                    Else
                        ' Replace all config sets with just this one
                        dictConfiguration.Clear()
                        ' In replace mode the single legacy set is always stored under the key
                        ' "Default".
                        dictConfiguration.Add("Default", dictNewConfig)
                    End If
                End If
                Return True
            Catch e As Exception
                ErrorMsg("The configuration file format was invalid", e)
                Return False
            Finally
                reader.Close()
                reader.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Writes the version 2.0 layout that LoadConfigFile reads: "Version&lt;TAB&gt;2.0", the
        ''' set count, then each set's "name&lt;TAB&gt;count" line and its "ID&lt;TAB&gt;PCode"
        ''' lines. Sets and entries appear in dictionary enumeration order. The StreamWriter
        ''' overwrites any existing file, and because it is opened outside the Try, open failures
        ''' propagate to the caller.
        ''' </summary>
        Friend Function SaveConfigFile(ConfigFile As String) As Boolean
            Dim writer As New StreamWriter(ConfigFile)
            Try
                writer.WriteLine("Version" + vbTab + "2.0")
                writer.WriteLine(dictConfiguration.Count)
                For Each cfg In dictConfiguration
                    writer.WriteLine(cfg.Key & vbTab & cfg.Value.Count)
                    For Each solv In cfg.Value
                        Dim rec = solv.Value
                        With rec
                            writer.WriteLine(.ID & vbTab & .PCode)
                        End With
                    Next
                Next
                Return True
            Catch e As Exception
                ErrorMsg("", e)
                Return False
            Finally
                writer.Close()
                writer.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Enum.Parse is case-sensitive here. The name is upper-cased first, so it matches only
        ''' enumFileType members whose names are all upper case. An unknown name throws
        ''' ArgumentException to the caller.
        ''' </summary>
        Friend Function GetFileType(Name As String) As enumFileType
            Return [Enum].Parse(GetType(enumFileType), Name.ToUpper)
        End Function

        Friend Function GetFileTypeName(FileType As enumFileType) As String
            ' Under Option Strict Off, converting the enum to String yields its numeric value as
            ' text, for example "2". Enum.Parse accepts numeric text and returns that member, and
            ' ToString then gives the member's name. A value with no named member comes back as
            ' its number.
            Return [Enum].Parse(GetType(enumFileType), CType(FileType, String)).ToString
        End Function


        ''' <summary>
        ''' If any process's main window title contains the help file name, that window is activated
        ''' and the method returns. Otherwise the file is opened from the Help folder under the
        ''' application directory, or a warning is shown if it is absent.
        ''' </summary>
        Friend Sub ShowHelp()
            ' Check to see if the help file is already open
            Dim proArray As Process() = Process.GetProcesses()
            For Each p As Process In proArray
                If p.MainWindowTitle.Contains(HelpPDF) Then
                    AppActivate(p.MainWindowTitle)
                    Return
                End If
            Next
            Dim HelpPath As String = My.Application.Info.DirectoryPath + "\Help\" + HelpPDF
            If My.Computer.FileSystem.FileExists(HelpPath) Then
                Help.ShowHelp(Form.ActiveForm, HelpPath)
            Else
                WarningMsg("Unable to find help file: {0}", HelpPath.Replace("\", "\\"))
            End If
        End Sub

        ''' <summary>
        ''' Maps a topic to a named destination inside the help PDF. Only Licensing is handled, and
        ''' any other topic does nothing.
        ''' </summary>
        Friend Sub ShowHelp(Topic As enumHelpTopics)
            Select Case Topic
                Case enumHelpTopics.Licensing
                    ShowHelp("Help_Licensing")
            End Select
        End Sub

        ''' <summary>
        ''' Opens the help PDF at a named destination by launching the viewer executable directly
        ''' with command-line options. Windows already showing the help file are asked to close
        ''' first, so the new instance opens at the requested topic. Every exception is reported
        ''' through ErrorMsg and swallowed.
        ''' </summary>
        Friend Sub ShowHelp(TopicName As String)
            Try
                ' Close the current instance if it's already open
                Dim proArray As Process() = Process.GetProcesses
                For Each p As Process In proArray
                    If p.MainWindowTitle.Contains(HelpPDF) Then
                        p.CloseMainWindow()
                    End If
                Next
                Dim HelpPath = My.Application.Info.DirectoryPath + "\Help\" + HelpPDF
                ' With a debugger attached, a fixed development copy of the guide is used instead
                ' of the installed one.
                If Debugger.IsAttached Then
                    HelpPath = "D:\Project Files\Model_DorteVan\Document\Users Guide\DorteVan User's Guide.pdf"
                End If
                ' The viewer's executable path is cached in the registry under REGAPP, section
                ' Help, key AcrobatPath. Only when it is empty is the help file opened once
                ' through its shell file association to find the executable. That path is then
                ' saved and the window closed.
                Dim AcrobatPath As String = GetSetting(REGAPP, "Help", "AcrobatPath", "")
                If AcrobatPath = "" Then
                    ' Store its location in the windows registry for future queries
                    Dim proc = Process.Start(New ProcessStartInfo(HelpPath) With {.UseShellExecute = True})
                    ' If Process.Start returns Nothing, as it can when an already running process
                    ' handles the file, reading MainModule throws. The error is then reported by
                    ' the Catch and the topic is not opened.
                    AcrobatPath = proc.MainModule.FileName
                    SaveSetting(REGAPP, "Help", "AcrobatPath", AcrobatPath)
                    proc.CloseMainWindow()
                End If

                If My.Computer.FileSystem.FileExists(HelpPath) Then
                    ' "~" stands in for double quotes so that each path and the option string can
                    ' be quoted after formatting. For example, viewer v.exe, topic Help_Licensing
                    ' and file H.pdf give "v.exe"
                    ' /A"nameddest=Help_Licensing&pagemode=bookmarks&view=FitB" "H.pdf".
                    Dim Pattern = "~{0}~ /A~nameddest={1}&pagemode=bookmarks&view=FitB~ ~{2}~"
                    Shell(String.Format(Pattern, AcrobatPath, TopicName, HelpPath).Replace("~", Chr(34)), AppWinStyle.NormalFocus)
                Else
                    WarningMsg("Unable to find help file: {0}", HelpPath.Replace("\", "\\"))
                End If
            Catch ex As Exception
                ErrorMsg("", ex)
            End Try

        End Sub

        ''' <summary>
        ''' Shows the getting-started form modally, owned by ProjectForm.
        ''' </summary>
        Friend Sub ShowGettingStartedForm()
            Dim Form As New frmGettingStarted
            Form.ShowDialog(ProjectForm)

        End Sub

        ''' <summary>
        ''' Opens the technical manual from the Help folder beside the executable, or warns with its
        ''' path if the file is absent.
        ''' </summary>
        Friend Sub ShowTechHelp()
            Dim HelpPath = My.Application.Info.DirectoryPath + "\Help\DorteVan Tech Manual.pdf"
            If My.Computer.FileSystem.FileExists(HelpPath) Then
                Help.ShowHelp(Form.ActiveForm, HelpPath)
            Else
                WarningMsg("Unable to find technical help file: {0}", HelpPath.Replace("\", "\\"))
            End If
        End Sub

        ''' <summary>
        ''' Resamples one PCode series for StationID onto the grid StartDate, StartDate + Interval
        ''' hours, and so on up to EndDate, writing into Interpolated. With Interpolate True, values
        ''' are linear between the bracketing observations. With Interpolate False, the previous
        ''' observation is held. Gaps before the first or after the last observation are settled
        ''' through frmProblem. Option 0 cancels, option 2 uses the first or last value, option 3
        ''' uses the typed value, and any other option fills with 0. Array slot 0 is the leading
        ''' gap, slot 1 is no data at all, and slot 2 is the trailing gap.
        ''' </summary>
        Friend Sub ImportIt(ByRef frmProgress As frmImportProgress, ByRef frmProblem As frmImportProblem, Table As clsTable, StationID As String,
                            PCode As String, StartDate As Date, EndDate As Date, Interval As Single, ByRef Interpolate As Boolean,
                            ByRef Cancelled As Boolean, ByRef Interpolated() As Single,
                            ByRef SuppressProblems() As Boolean, ByRef ProblemAction() As Integer)
            Try

                ' Lets the form process pending messages and repaint before the possibly slow read
                ' begins.
                Application.DoEvents()
                ' A Nothing station becomes empty text so that the Trim calls below work. An empty
                ' station adds no station filter to the query.
                If String.IsNullOrEmpty(StationID) Then StationID = ""
                ' Open/query data here 
                Static DataProvider As clsData = Nothing
                With Table
                    Dim AllDate As New List(Of Date)
                    Dim AllValue As New List(Of Single)

                    ' Fill List(AllDate, AllValue) here
                    Dim SrcTableName As String = ""
                    If .TableType = clsTable.enumTableType.DataSource Then
                        If DataProvider Is Nothing OrElse DataProvider.FileName <> Table.DataSource Then DataProvider = clsData.Instantiate(Table.DataSource)
                        SrcTableName = Table.DataSource
                        ' If the provider lacks this PCode, both lists stay empty and the no-data
                        ' prompt below handles it. Any exception while reading rows cancels the
                        ' import without a message. Column 0 of each row is the date and column 1
                        ' is the value.
                        If DataProvider.PCodes.Contains(PCode) Then
                            Try
                                For Each r As DataRow In DataProvider.GetDataTable(StationID, PCode).Rows
                                    AllDate.Add(r(0))
                                    AllValue.Add(r(1))
                                Next
                            Catch ex As Exception
                                Cancelled = True
                                Exit Sub
                            End Try
                        End If
                    Else
                        SrcTableName = Table.TableName
                        ' Station and PCode are upper-cased and trimmed, and single quotes are
                        ' doubled for SQL literals. For example, an empty station with PCode "do"
                        ' gives "WHERE  PCode='DO' ORDER BY Date_Time". Station "st1" gives "WHERE
                        ' Station_ID = 'ST1' AND  PCode='DO' …".
                        Dim SQL As String =
                        $"SELECT Date_Time,Result FROM {.TableName} WHERE {IIf(StationID.Trim = "", "", $"Station_ID = '{StationID.ToUpper.Trim.Replace("'", "''")}' AND ")} PCode='{PCode.ToUpper.Trim.Replace("'", "''")}' ORDER BY Date_Time"
                        frmProgress.lblActivity.Text = "Querying table..."
                        frmProgress.Refresh()
                        Dim rdr As DbDataReader = .WRDBProject.DB.ExecuteReader(SQL)

                        ' A Nothing reader or an empty result ends the loop at once, leaving the
                        ' lists empty.
                        Do While rdr IsNot Nothing AndAlso rdr.HasRows AndAlso rdr.Read()
                            Dim sDate As String = TestNull(rdr.GetValue(0), "")
                            Dim sValue As String = TestNull(rdr.GetValue(1), "")
                            ' A valid date with a non-numeric value is skipped. A missing or
                            ' invalid date cancels the whole import with a warning.
                            If IsDate(sDate) And IsNumeric(sValue) Then
                                AllDate.Add(sDate)
                                AllValue.Add(Val(sValue))
                                ' Dates must never decrease, because the bracketing search below
                                ' assumes ascending order. Equal consecutive dates are accepted,
                                ' but a decrease cancels the import. Only this table path checks
                                ' the order.
                                If AllDate.Count > 1 Then
                                    If AllDate(AllDate.Count - 1) < AllDate(AllDate.Count - 2) Then
                                        WarningMsg("The date values do not increase: {0} for PCode = {1}; this is probably due to non-standard date formats in the import file.", sDate, PCode)
                                        Cancelled = True
                                        rdr.Close()
                                        Exit Sub
                                    End If
                                End If
                            ElseIf Not IsDate(sDate) Then
                                WarningMsg("The date value has an invalid format or is NULL: {0} for PCode = {1}", sDate, PCode)
                                Cancelled = True
                                rdr.Close()
                                Exit Sub
                            End If
                        Loop
                        rdr.Close()
                    End If
                    ' Grid size is the span in hours divided by Interval, plus one, and the
                    ' conversion to Integer rounds to the nearest whole number. For example, 48
                    ' hours at Interval 1 gives 49 points, and 48 hours at 5 gives 9.6 + 1, which
                    ' rounds to 11 slots for 10 grid times.
                    Dim nSteps As Integer = EndDate.Subtract(StartDate).TotalHours / Interval + 1
                    ' Replaces the caller's array, since it is passed ByRef.
                    ReDim Interpolated(0 To nSteps - 1)
                    ' Now do interpolation for this at intervals from StartDate to EndDate
                    Dim nFound As Integer = 0
                    Dim nInterpolated As Integer = 0
                    Dim CurrDate As Date = StartDate
                    frmProgress.lblActivity.Text = "Interpolating..."
                    frmProgress.Refresh()
                    Dim LastPctDone As Integer = 0

                    Dim PctDone As Integer = 0
                    Do While CurrDate <= EndDate
                        ' The leading-gap prompt can only occur at the first grid step, when there
                        ' is no data at all or the first observation lies after StartDate.
                        If nInterpolated = 0 AndAlso (AllDate.Count = 0 OrElse AllDate(0) > CurrDate) Then
                            With frmProblem
                                ' A blank typed value defaults to 0 so that option 3 always has a
                                ' number.
                                If Trim(.txtNewValue.Text) = "" Then .txtNewValue.Text = 0
                                If AllDate.Count = 0 Then
                                    ' Preselects the action remembered for the no-data case.
                                    ' Option 2 is disabled because there is no first value to
                                    ' copy.
                                    .optAction(ProblemAction(1)).Checked = True
                                    .optAction(2).Enabled = False
                                    Dim TableName As String = Table.TableName
                                    Select Case Table.TableType
                                        ' For ZTemp1 and DataSource tables, the message names the
                                        ' source file rather than the table.
                                        Case clsTable.enumTableType.ZTemp1, clsTable.enumTableType.DataSource
                                            TableName = IO.Path.GetFileName(Table.DataSource)
                                    End Select
                                    .lblDescription.Text = String.Format("There are no {0} data points in {1}, making it impossible to perform linear interpolation.\n\nWhat would you like to do?".Replace("\n", vbCr), PCode, TableName)
                                    If Not SuppressProblems(1) Then
                                        ' OK with option 0 cancels, and Cancel cancels. Retry
                                        ' stores the checked option in ProblemAction and sets
                                        ' SuppressProblems, so later calls skip the dialog.
                                        ' Whatever option is preselected then decides the fill
                                        ' value.
                                        Dim Result = .ShowDialog(frmProgress)
                                        Select Case Result
                                            Case DialogResult.OK
                                                If .optAction(0).Checked Then
                                                    Cancelled = True
                                                    Exit Sub
                                                End If
                                            Case DialogResult.Cancel
                                                Cancelled = True
                                                Exit Sub
                                            Case DialogResult.Retry
                                                SuppressProblems(1) = True
                                                For i = 0 To 3
                                                    If .optAction(i).Checked Then
                                                        ProblemAction(1) = i
                                                        Exit For
                                                    End If
                                                Next
                                        End Select
                                    End If
                                Else
                                    .optAction(2).Text = "Use constant equal to first value found"
                                    .optAction(2).Enabled = True
                                    ' Preselects the action remembered for the leading-gap case.
                                    .optAction(ProblemAction(0)).Checked = True
                                    .lblDescription.Text = String.Format("There are no {0} data points before {1:MM/dd/yy HH:mm} in {2}, making it impossible to perform linear interpolation. The earliest date-time found was {3:MM/dd/yy HH:mm}\n\nWhat would you like to do?".Replace("\n", vbCr), PCode, CurrDate, SrcTableName, AllDate(0))
                                    If Not SuppressProblems(0) Then
                                        Dim Result = .ShowDialog(frmProgress)
                                        Select Case Result
                                            Case DialogResult.OK
                                                If .optAction(0).Checked Then
                                                    Cancelled = True
                                                    Exit Sub
                                                End If
                                            Case DialogResult.Cancel
                                                Cancelled = True
                                                Exit Sub
                                            Case DialogResult.Retry
                                                SuppressProblems(0) = True
                                                For i = 0 To 3
                                                    If .optAction(i).Checked Then
                                                        ProblemAction(0) = i
                                                        Exit For
                                                    End If
                                                Next
                                        End Select
                                    End If
                                End If
                            End With
                            ' The fill value is the first observation under option 2 or the typed
                            ' text under option 3. Option 3 text that is not numeric throws, and
                            ' the import is cancelled with an error. Any other option gives 0.
                            Dim ValueToEcho As Single = 0
                            With frmProblem
                                If .optAction(2).Checked And AllValue.Count > 0 Then
                                    ValueToEcho = AllValue(0)
                                ElseIf .optAction(3).Checked Then
                                    ValueToEcho = .txtNewValue.Text
                                End If
                            End With

                            ' Despite its name, this is a Date: the limit for the leading fill. It
                            ' is the first observation's date, or EndDate when there is no data,
                            ' in which case the Count = 0 test keeps filling through EndDate.
                            Dim nToProcess As Date
                            If AllDate.Count = 0 Then
                                nToProcess = EndDate
                            Else
                                nToProcess = AllDate(0)
                            End If

                            ' Only steps before the first observation are filled; a step falling
                            ' exactly on it takes the observation.
                            Do While CurrDate <= EndDate AndAlso (CurrDate < nToProcess OrElse AllDate.Count = 0)
                                Interpolated(nInterpolated) = ValueToEcho
                                nInterpolated += 1
                                ' Each grid time is recomputed from StartDate times the step count
                                ' rather than added to the previous one, so rounding does not
                                ' accumulate over long runs.
                                CurrDate = StartDate.AddHours(nInterpolated * Interval)
                                ' For example, with 49 steps after 10 fills, 10 * 100 / 49 = 20.4
                                ' is rounded to 20. Math.Min keeps the bar at or below 100.
                                PctDone = Math.Min(100, nInterpolated * 100 / nSteps)
                                If PctDone > LastPctDone Then
                                    frmProgress.ProgressBar1.Value = PctDone
                                    LastPctDone = PctDone
                                End If
                            Loop

                            ' With no data the whole grid has just been filled, so nothing remains
                            ' to do.
                            If AllValue.Count = 0 Then Exit Sub

                            ' Reached when the grid ended before the first observation. Every step
                            ' has already been filled with the leading value.
                            If CurrDate < AllDate(0) Then Exit Sub
                        End If

                        ' Advances nFound to the first observation strictly after CurrDate, so
                        ' AllDate(nFound - 1) <= CurrDate < AllDate(nFound). Both sequences
                        ' ascend, so nFound carries over between grid steps and the data are
                        ' scanned only once.
                        Do While AllDate(nFound) <= CurrDate
                            nFound += 1
                            ' CurrDate is at or past the last observation, so no upper bracket
                            ' exists. A step equal to the last observation's date takes its value;
                            ' the trailing fill starts at the next step.
                            If nFound > AllValue.Count - 1 And AllValue.Count <> 0 Then
                                If CurrDate = AllDate(nFound - 1) Then
                                    Interpolated(nInterpolated) = AllValue(nFound - 1)
                                    nInterpolated += 1
                                    CurrDate = StartDate.AddHours(nInterpolated * Interval)
                                    If CurrDate > EndDate Then Exit Sub
                                End If
                                With frmProblem
                                    ' Preselects the action remembered for the trailing gap.
                                    ' Option 2 is re-enabled and relabelled because the no-data
                                    ' prompt may have disabled it.
                                    .optAction(ProblemAction(2)).Checked = True
                                    .optAction(2).Enabled = True
                                    .optAction(2).Text = "Use constant equal to last value found"
                                    .lblDescription.Text =
                                            String.Format("There are no {0} data points after {1:MM/dd/yy HH:mm} in {2}, making it impossible to perform linear interpolation. The latest date-time found was {3:MM/dd/yy HH:mm}\n\nWhat would you like to do?".Replace("\n", vbCr), PCode, CurrDate, SrcTableName, AllDate(AllDate.Count - 1))
                                    If Not SuppressProblems(2) Then
                                        Dim Result = .ShowDialog(frmProgress)
                                        Select Case Result
                                            Case DialogResult.OK
                                                If .optAction(0).Checked Then
                                                    Cancelled = True
                                                    Exit Sub
                                                End If
                                            Case DialogResult.Cancel
                                                Cancelled = True
                                                Exit Sub
                                            Case DialogResult.Retry
                                                SuppressProblems(2) = True
                                                For i = 0 To 3
                                                    If .optAction(i).Checked Then
                                                        ProblemAction(2) = i
                                                        Exit For
                                                    End If
                                                Next
                                        End Select
                                    End If
                                End With
                                ' The trailing fill value is the last observation under option 2,
                                ' the typed value under option 3, and 0 otherwise.
                                Dim ValueToEcho As Single = 0
                                With frmProblem
                                    If .optAction(2).Checked And AllValue.Count > 0 Then
                                        ValueToEcho = AllValue(AllValue.Count - 1)
                                    ElseIf .optAction(3).Checked Then
                                        ValueToEcho = .txtNewValue.Text
                                    End If

                                    ' The checked option is written to ProblemAction(2) whether or
                                    ' not the dialog was shown, so the next call preselects the
                                    ' same choice.
                                    For i = 0 To 3
                                        If .optAction(i).Checked Then
                                            ProblemAction(2) = i
                                            Exit For
                                        End If
                                    Next
                                End With
                                ' Fills every remaining grid step with the trailing value and then
                                ' returns, which ends both loops.
                                Do While CurrDate <= EndDate
                                    Interpolated(nInterpolated) = ValueToEcho
                                    nInterpolated += 1
                                    CurrDate = StartDate.AddHours(nInterpolated * Interval)
                                    ' Progress here is (steps - 1) * 100 / nSteps, and the bar
                                    ' updates only when that whole percentage rises.
                                    PctDone = (nInterpolated - 1) * 100 / nSteps
                                    If PctDone > LastPctDone Then
                                        frmProgress.ProgressBar1.Value = (nInterpolated - 1) * 100 / nSteps
                                        frmProgress.Refresh()
                                        LastPctDone = PctDone
                                    End If
                                Loop
                                Exit Sub
                            End If
                        Loop

                        ' OK, now interpolate for this step..unless it's past the end of the input data.
                        If nInterpolated <= Interpolated.Length - 1 Then
                            If Interpolate Then
                                ' Linear interpolation between the bracketing observations. For
                                ' example, 2 at 00:00 and 8 at 06:00 with CurrDate 02:00 gives 2 +
                                ' 2/6 * (8 - 2) = 4, while step mode gives 2. The search
                                ' guarantees AllDate(nFound) > AllDate(nFound - 1), so the divisor
                                ' is never zero. It also guarantees that AllDate(nFound) exists,
                                ' since the past-the-end case returns earlier.
                                Interpolated(nInterpolated) = AllValue(nFound - 1) + CurrDate.Subtract(AllDate(nFound - 1)).TotalHours / AllDate(nFound).Subtract(AllDate(nFound - 1)).TotalHours * (AllValue(nFound) - AllValue(nFound - 1))
                            Else
                                Interpolated(nInterpolated) = AllValue(nFound - 1)
                            End If
                        End If
                        nInterpolated += 1
                        CurrDate = StartDate.AddHours(nInterpolated * Interval)
                        PctDone = (nInterpolated - 1) * 100 / nSteps
                        If PctDone > LastPctDone Then
                            frmProgress.ProgressBar1.Value = (nInterpolated - 1) * 100 / nSteps
                            frmProgress.Refresh()
                            ' Cancellation is checked only when the percentage rises. The progress
                            ' form's DialogResult must already be Cancel. DoEvents then lets a
                            ' pending click be processed before the next check.
                            If frmProgress.DialogResult = DialogResult.Cancel Then
                                Cancelled = True
                                Exit Sub
                            End If
                            Application.DoEvents()
                            LastPctDone = PctDone
                        End If
                    Loop
                End With
                ' Reached only when the main loop finishes normally. The early returns for no
                ' data, a trailing gap or a grid ending before the first observation leave
                ' Cancelled unchanged.
                Cancelled = False
                Exit Sub
            Catch ex As Exception
                ' Any exception, including a bad typed value or a database error, is reported and
                ' marks the import cancelled.
                ErrorMsg("An error has occurred in routine 'ImportIt'. Please make sure your table is in the correct format and is not open or locked by another application such as WRDB.", ex)
                Cancelled = True
                Exit Sub
            Finally
                ' Runs on every exit path, including the early returns, so the problem dialog
                ' never stays visible after the routine ends.
                If frmProblem IsNot Nothing Then frmProblem.Hide()
            End Try

        End Sub

        ''' <summary>
        ''' Geometry of one library cross section: a list of points, each with depth and elevation,
        ''' plus an invert elevation. ConvertDepths derives one measure from the other. Points is
        ''' Nothing until Initialize runs.
        ''' </summary>
        Friend Structure XSectGeomType
            Public Name As String
            Public Description As String
            Public InvertElev As Double
            Public Points As List(Of XSectPoint)

            Friend Enum enumConvertOption
                DepthToElev
                ElevToDepth
            End Enum

            Friend Sub Initialize()
                Points = New List(Of XSectPoint)
            End Sub

            ''' <summary>
            ''' DepthToElev sets each elevation to InvertElev + MaxDepth - Depth, rounded to 2
            ''' decimals, so the deepest point sits at the invert. For example, invert 100 and
            ''' depths 0, 3 and 5 give elevations 105, 102 and 100. ElevToDepth is the inverse: the
            ''' invert becomes the lowest elevation and each depth becomes MaxElev - Elevation. Any
            ''' exception is reported through ErrorMsg.
            ''' </summary>
            Friend Sub ConvertDepths(ConvertOption As enumConvertOption)
                Try
                    If ConvertOption = enumConvertOption.DepthToElev Then
                        Dim MinDepth As Double = Double.MaxValue
                        Dim MaxDepth As Double = Double.MinValue
                        For i = 0 To Points.Count - 1
                            MinDepth = Math.Min(MinDepth, Points(i).Depth)
                            MaxDepth = Math.Max(MaxDepth, Points(i).Depth)
                        Next
                        For i = 0 To Points.Count - 1
                            Dim PT = Points(i)
                            PT.Elevation = Math.Round(InvertElev + MaxDepth - PT.Depth, 2)
                            Points(i) = PT
                        Next
                    Else
                        ' We are converting to Depth from Elevation
                        Dim MinElev As Double = Double.MaxValue
                        Dim MaxElev As Double = Double.MinValue
                        For i = 0 To Points.Count - 1
                            MinElev = Math.Min(MinElev, Points(i).Elevation)
                            MaxElev = Math.Max(MaxElev, Points(i).Elevation)
                        Next
                        ' For example, elevations 105, 102 and 100 give an invert of 100 and
                        ' depths 0, 3 and 5.
                        InvertElev = MinElev
                        For i = 0 To Points.Count - 1
                            Dim PT = Points(i)
                            PT.Depth = Math.Round(MaxElev - PT.Elevation, 2)
                            Points(i) = PT
                        Next
                        ' With no points, MinElev keeps its starting sentinel, so the invert is
                        ' reset to 0 instead of being left at Double.MaxValue.
                        If InvertElev = Double.MaxValue Then
                            InvertElev = 0
                        End If
                    End If
                Catch ex As Exception
                    ErrorMsg("", ex)
                End Try
            End Sub

        End Structure


        Friend Structure XSectLibraryType
            Public Modified As Boolean
            Public FileName As String
            Public Description As String()
            Public MultipleHnpRefs As Boolean
            Public XSects As List(Of XSectGeomType)

            ''' <summary>
            ''' Sizes Description to three entries (indices 0 to 2) and starts an empty section
            ''' list. Both are Nothing until this runs.
            ''' </summary>
            Friend Sub Initialize()
                MultipleHnpRefs = False
                ReDim Description(2)
                XSects = New List(Of XSectGeomType)
            End Sub
        End Structure

        ''' <summary>
        ''' Hydraulic inputs for one cross section. Initialize only turns printing on, and every
        ''' numeric field keeps its default of zero.
        ''' </summary>
        Friend Structure XSectTypeH
            Dim Name As String              'cross section name
            Dim Length As Single            'channel length (ft)
            Dim Flow As Single              'channel flow (cfs)
            Dim Stage As Single             'river stage (ft)
            Dim LatFlow As Single           'lateral flow rate (cfs)
            Dim BedElevation As Single      'river bed elevation at lower end of cross section (ft)
            Dim ManningsN As Single         'Manning's n (dimensionless)
            Dim EnergyLoss As Single        'lateral energy loss exponent
            Dim n1 As Single                'median size particles (mm)
            Dim n2 As Single                'large size particles (mm)
            Dim C1 As Single                'median size particle concentration (mg m^-3)
            Dim C2 As Single                'large size particle concentration (mg m^-3)
            Dim C3 As Single                'fine sediments concentration (mg m^-3)
            Dim LookupName As String        'cross section name in cross section library
            Dim PrintIt As Boolean          'true to print results for this cross section
            Dim RiverMile As Single         'distance from river mouth (miles)

            Friend Sub Initialize()
                PrintIt = True
            End Sub
        End Structure

        Friend Structure XSectTypeQ
            ' these are the time-invariant properties for each cross section 
            '   run in water quality mode.
            Dim Name As String
            Dim PrintIt As Boolean                  'true to print for this cross section
            Dim InitialCond() As Single           'initial water quality concentrations for each cross section
            Dim LatInflows() As Single            'lateral inflows for each cross section
            Dim BMPs() As Single                  'Eroded soils and manure runoff
            Dim Kinetics() As Single              'kinetic parameters for each cross section

            ''' <summary>
            ''' Sizes the concentration, inflow and BMP arrays to ConstDim entries each, and
            ''' Kinetics to 22 entries (indices 0 to 21).
            ''' </summary>
            Friend Sub Initialize()
                ReDim InitialCond(ConstDim - 1)
                ReDim LatInflows(ConstDim - 1)
                ReDim BMPs(ConstDim - 1)
                ReDim Kinetics(21)
                PrintIt = True
            End Sub
        End Structure

        Friend Structure BranchTypeH
            Dim Name As String                       'branch name
            Friend USBoundaryType As enumBCType             'type upstream boundary condition (1 = inflow hyd., 2 = Q=0)
            Dim USBoundaryValue As Single               'upstream boundary condition value
            Dim USBCFile As String                     'upstream boundary condtion file name (WINHSPF-generated input file)
            Dim DSBranch As Integer                          'downstream branch number to which this branch is connected
            Dim DSXSectNode As Integer                       'cross section node # where downstream connection is made
            Dim DSXSectName As String                  'cross section name where downstream connection is made
            Friend DSBoundaryType As enumBCType                 'type downstream boundary condition (1= stage hyd, 2 = free overfall)
            Dim DSBoundaryValue As Single                    'downstream boundary condition stage
            Dim DSAngle As Single                    'confluence angle (degrees) between this branch and the receiving channel
            Dim DSBCFile As String                   'name of downstream stage time-dependent boundary condition file
            Dim NumXSects As Integer                  'number of cross sections in branch
            Dim XSect() As XSectTypeH                       'cross section data

            ''' <summary>
            ''' Allocates 10,000 cross-section slots (indices 0 to 9999). NumXSects counts how many
            ''' are actually in use, starting from 0.
            ''' </summary>
            Friend Sub Initialize()
                ReDim XSect(9999)
                NumXSects = 0
            End Sub
        End Structure

        Friend Structure BranchTypeQ
            Dim Name As String                 'branch name
            Dim USBCFile As String             'upstream boundary condtion file name (WINHSPF-generated input file)
            Dim DSBCFile As String             'downstream boundary condition (WINHSPF-generated input file)
            Dim NumXSects As Integer                  'number of cross sections in branch
            Dim XSect() As XSectTypeQ                'cross section data
            Dim Kinetics() As Single          'kinetics parameters in WQ solver; this is an array because there are new kinetic parameters
            'water that must be added at the branch level not cross-section level (for ICECE)

            Friend Sub Initialize()
                ' Allocates 10,001 cross-section slots (indices 0 to 10000) and 77 branch-level
                ' kinetic parameters (indices 0 to 76).
                ReDim XSect(10000)
                ReDim Kinetics(76)
            End Sub
        End Structure

        Partial Friend Structure HydroType

            Public Modified As Boolean
            Public FileName As String

            Dim Description As String              'description
            Dim StartDate As Date
            Dim EndDate As Date
            Dim LatFile As String                     'name of lateral flow summary file
            Dim WitFile As String                   'name of jurisdictional side-wall inflow file
            Dim XSGFile As String                   'name of cross-section geometry file/library
            Dim Theta As Single                      'temporal weighting factor for implicit solution (scalar)
            Dim Tolerance As Single                  'convergence criterion between iterations (scalar)
            Dim Beta As Single                       'volumetric mass flux correction coefficient (unitless)
            Dim MileAtBottom As Single               'distance from river mouth (miles)
            Dim GravityAccel As Single               'acceleration due to gravity (ft/sec^2)
            Dim JulianBase As Integer                   '"Base" Julian day for Jan 1, Year 1900 (1900 => 2415022; 2000 => 2451545)
            Dim NumCompSteps As Integer                  'number of simulation time steps for which solver should schedule output
            Dim CompSteps() As StepType  'simulation time steps for which solver should schedule output
            Dim NumPrintSteps As Integer                  'number of simulation time steps for which DSS output will be stored
            Dim PrintSteps() As StepType  'simulation time steps for which DSS output will be stored
            Dim TimeSlicing As Boolean             'Whether to use time-slicing to reduce computation time during stagnation conditions
            Dim TimeStepRatio As Integer             'For time slicing,the ratio of simulation to computation time step (even integer)
            Dim MaxTimeStep As Integer               'For time slicing, the maximum computation time step, in minutes
            Dim AutoTimeStep As Boolean            'Whether to automatically adjust the TimeStepRatio (Max = 1, Min = 32)
            Dim SpinUpPeriod As Double               'SPINUP total number of days (.00 resolution)
            Dim NumXSects As Integer               'number of cross sections in model.
            Dim NumBranches As Integer              'number of branches in river network.
            Dim Branch() As BranchTypeH    'hydraulic properties for each branch in network

            ''' <summary>
            ''' Sizes both output-step arrays to StepDim entries and sets a default 30-day run
            ''' starting at midnight today. The Branch array is not allocated here.
            ''' </summary>
            Friend Sub Initialize()
                ReDim CompSteps(0 To StepDim - 1)
                ReDim PrintSteps(0 To StepDim - 1)
                StartDate = New Date(Now.Year, Now.Month, Now.Day)
                EndDate = StartDate.AddDays(30)
            End Sub

        End Structure


    End Module
End Namespace
