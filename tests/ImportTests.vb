Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DorteVan
Imports Xunit

''' <summary>
''' Auxiliary Input File Builder (frmImport): Build File from WRDB tables and data files, the
''' problem dialog, Add Mapped Rows; and the graph settings the Run menu writes.
''' </summary>
Public Class ImportTests

    ''' <summary>
    ''' One project window is shared by every test in the class, and each builder assigns it to
    ''' ProjectForm.
    ''' </summary>
    Private Shared ReadOnly Main As New frmProject
    ''' <summary>
    ''' Each test instance gets its own folder under ImportTests, named by a new GUID.
    ''' </summary>
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "ImportTests", Guid.NewGuid.ToString("N"))).FullName

    ''' <summary>
    ''' A project with one branch of cross sections XS1 and XS2, and the builder for a LAT file.
    ''' </summary>
    Private Function NewBuilder(Optional Type As enumFileType = enumFileType.LATH) As frmImport
        ' Project and Hydro are shared state, so each builder resets them to one branch holding
        ' sections XS1 and XS2.
        InitializeConstants()
        Project.FileName = Path.Combine(Dir, "test.prj")
        Hydro.Initialize()
        Hydro.NumBranches = 1 : Hydro.NumXSects = 2
        ReDim Hydro.Branch(0)
        Hydro.Branch(0).Initialize()
        Hydro.Branch(0).NumXSects = 2
        Hydro.Branch(0).XSect(0).Name = "XS1" : Hydro.Branch(0).XSect(1).Name = "XS2"
        HNPLoaded = True
        ProjectForm = Main
        Dim f As New frmImport
        ' Initialize runs under Guarded, so any dialog it raises fails the test; its result must
        ' be True.
        Assert.True(Guarded(Function() f.Initialize("", Type)))
        Return f
    End Function

    ''' <summary>
    ''' An import spec (as SaveIMPFile writes it) for January 1, 2000 0:00-8:00 every 2 hours, one
    ''' row per {cross section, table line, station}: Flow and Temp imported with Interp, the rest ignored.
    ''' </summary>
    Private Function WriteSpec(Interp As Integer, ParamArray Rows()() As String) As String
        ' The header is the version, the description, the start and end times, the interval line,
        ' and the row count.
        Dim Lines As New List(Of String) From {"DorteVan Version: 2.1.3", "Test spec", "01/01/00 00:00", "01/01/00 08:00", "2" & vbTab & "1", CStr(Rows.Length)}
        For Each r In Rows
            ' Each row begins with the section, the table and the station, followed by "Default".
            Lines.AddRange({r(0), r(1), r(2) & vbTab & vbTab & "Default"})
            ' There are 17 columns: the first two take Interp, and the rest get 0.
            Lines.Add(String.Join(vbTab, Enumerable.Range(0, 17).Select(Function(c) If(c < 2, Interp, 0))))
            ' Three more lines follow for each row, holding all 1s, all 1s and all 0s.
            Lines.Add(String.Join(vbTab, Enumerable.Repeat("1", 17)))
            Lines.Add(String.Join(vbTab, Enumerable.Repeat("1", 17)))
            Lines.Add(String.Join(vbTab, Enumerable.Repeat("0", 17)))
        Next
        ' Setting the function's name sets its return value; every call writes the same path,
        ' replacing the spec written before.
        WriteSpec = Path.Combine(Dir, "test.implat")
        File.WriteAllLines(WriteSpec, Lines)
    End Function

    ''' <summary>
    ''' Runs Body with modal dialogs answered by Answer (True: handled); any other dialog is closed
    ''' and fails the test.
    ''' </summary>
    Private Function Guarded(Of T)(Body As Func(Of T), Optional Answer As Func(Of Form, Boolean) = Nothing) As T
        Dim Unexpected As New List(Of String)
        ' The timer ticks on the UI thread, so it runs inside any modal loop that Body starts.
        Using Guard As New Timer With {.Interval = 200}
            AddHandler Guard.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                           ' OrElse skips Answer when it is Nothing, so every
                                           ' modal dialog then counts as unexpected.
                                           If f.Modal AndAlso f.Visible AndAlso (Answer Is Nothing OrElse Not Answer(f)) Then
                                               ' The dialog's private string and Exception fields
                                               ' are collected as its text, which becomes the
                                               ' failure message.
                                               Unexpected.Add(f.GetType.Name & ": " & String.Join(" ", f.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).
                                                   Select(Function(x) x.GetValue(f)).Where(Function(v) TypeOf v Is String OrElse TypeOf v Is Exception)))
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
            Guard.Start()
            ' Using disposes the timer after Body returns, so no dialog is answered after that
            ' point.
            Guarded = Body()
        End Using
        Assert.True(Unexpected.Count = 0, String.Join(vbLf, Unexpected))
    End Function

    ''' <summary>
    ''' Returning True lets an Answer lambda end with Click and report the dialog as handled.
    ''' </summary>
    Private Shared Function Click(Button As IButtonControl) As Boolean
        Button.PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' Builds the LAT file from the spec (opened as File | Open does) and reads it back as the
    ''' auxiliary editor does.
    ''' </summary>
    Private Function Build(Spec As String, Optional Answer As Func(Of Form, Boolean) = Nothing, Optional Type As enumFileType = enumFileType.LATH) As clsAux
        Using f As frmImport = NewBuilder(Type)
            Dim Lat As String = Path.Combine(Dir, "test." & FileExtension(Type))
            ' The clsAux is made on the LAT path before the build and is filled by LoadAuxFile
            ' afterwards.
            Build = New clsAux(Lat, Type)
            Dim Aux As clsAux = Build
            Assert.True(Guarded(Function()
                                    ' LoadForm runs only if the spec loaded; AndAlso skips the
                                    ' read-back when the build fails.
                                    If f.LoadIMPFile(Spec) Then f.LoadForm()
                                    Return f.BuildAuxFile(Lat) AndAlso LoadAuxFile(Aux)
                                End Function, Answer))
        End Using
    End Function

    ''' <summary>
    ''' A WRDB project (SQLite) with table Obs: Flow and Temp at stations S1 and S2.
    ''' </summary>
    Private Function WRDBTable() As String
        Dim DB As String = Path.Combine(Dir, "Rivers.sqlite")
        Using Conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DB), Cmd = Conn.CreateCommand
            Conn.Open()
            ' Flow at S1 is 10, 20, 40 and 50 at hours 0, 4, 8 and 12; S1 temperature has no row
            ' at hour 4; S2 has rows only at hours 0, 8 and 12.
            Cmd.CommandText = "CREATE TABLE Obs (Station_ID TEXT, Date_Time DATETIME, PCode TEXT, Result REAL); INSERT INTO Obs VALUES " &
                "('S1','2000-01-01 00:00:00','FLOWCFS',10),('S1','2000-01-01 04:00:00','FLOWCFS',20),('S1','2000-01-01 08:00:00','FLOWCFS',40),('S1','2000-01-01 12:00:00','FLOWCFS',50)," &
                "('S1','2000-01-01 00:00:00','TEMP',5),('S1','2000-01-01 08:00:00','TEMP',9),('S1','2000-01-01 12:00:00','TEMP',11)," &
                "('S2','2000-01-01 00:00:00','FLOWCFS',100),('S2','2000-01-01 08:00:00','FLOWCFS',200),('S2','2000-01-01 12:00:00','FLOWCFS',250)," &
                "('S2','2000-01-01 00:00:00','TEMP',20),('S2','2000-01-01 08:00:00','TEMP',24),('S2','2000-01-01 12:00:00','TEMP',26)"
            Cmd.ExecuteNonQuery()
        End Using
        ' The returned string, joined by tabs, is what a spec row puts in its table field.
        Return "WRDB6" & vbTab & DB & vbTab & "Obs"
    End Function

    <Fact>
    Public Sub BuildFileGivesTheTablesValuesAtTheSpecsInterval()
        Dim Table As String = WRDBTable()
        Dim Aux As clsAux = Build(WriteSpec(1, {"XS1", Table, "S1"}, {"XS2", Table, "S2"}))
        ' The steps are hours 0, 2, 4, 6 and 8, so step 1 falls at 2 o'clock.
        Assert.Equal(#1/1/2000 2:00:00 AM#, Aux.DateTime(1))
        ' Result(0) is flow: at hour 2 it lies halfway from 10 to 20, giving 15, and at hour 6
        ' halfway from 20 to 40, giving 30.
        Assert.Equal({10.0F, 15, 20, 30, 40}, Aux.XSect(1).Result(0))
        Assert.Equal({5.0F, 6, 7, 8, 9}, Aux.XSect(1).Result(1))
        ' S2 flow rises from 100 at hour 0 to 200 at hour 8, which is 25 per two-hour step.
        Assert.Equal({100.0F, 125, 150, 175, 200}, Aux.XSect(2).Result(0))
        Assert.Equal({20.0F, 21, 22, 23, 24}, Aux.XSect(2).Result(1))
        Assert.False(Aux.ConstUsed(2))
    End Sub

    <Fact>
    Public Sub SpecOfAnUnknownVersionIsRefusedAndTheBuilderStaysUsable()
        Dim Spec As String = WriteSpec(1, {"XS1", "NULL", "S1"})
        ' The version text is swapped for "9.9", which the builder must refuse.
        File.WriteAllText(Spec, File.ReadAllText(Spec).Replace("2.1.3", "9.9"))
        Dim Warned As Boolean = False
        Using f As frmImport = NewBuilder()
            ' The refusal shows one dialog, which is answered by closing it; the load then returns
            ' False.
            Assert.False(Guarded(Function() f.LoadIMPFile(Spec), Function(d)
                                                                     Warned = True
                                                                     d.Close()
                                                                     Return True
                                                                 End Function))
            Assert.True(Warned)
            Assert.True(f.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub BuildFileFromADataFileStairSteps()
        Dim Data As String = Path.Combine(Dir, "Gauge.out")
        File.WriteAllLines(Data, {"Date" & vbTab & "FLOWCFS" & vbTab & "TEMP", "01/01/2000 00:00" & vbTab & "3" & vbTab & "11",
                                  "01/01/2000 05:00" & vbTab & "6" & vbTab & "12", "01/01/2000 08:00" & vbTab & "9" & vbTab & "13", "01/01/2000 12:00" & vbTab & "10" & vbTab & "14"})
        ' Interp 2 holds the last observation at or before each step: hours 0, 2 and 4 take 3,
        ' hour 6 takes the 05:00 value 6, and hour 8 takes 9.
        Dim Aux As clsAux = Build(WriteSpec(2, {"XS2", Data, "Gauge"}))
        Assert.Equal({3.0F, 3, 3, 6, 9}, Aux.XSect(2).Result(0))
        Assert.Equal({11.0F, 11, 11, 12, 13}, Aux.XSect(2).Result(1))
    End Sub

    ''' <summary>Data from 04:00: the steps before it take the typed value, the step at 04:00 its observation.</summary>
    <Fact>
    Public Sub StepOnTheFirstObservationTakesIt()
        Dim Data As String = Path.Combine(Dir, "Gauge.out")
        File.WriteAllLines(Data, {"Date" & vbTab & "FLOWCFS", "01/01/2000 04:00" & vbTab & "7", "01/01/2000 10:00" & vbTab & "10"})
        Dim Aux As clsAux = Build(WriteSpec(1, {"XS2", Data, "Gauge"}),
                                  Function(f)
                                      Dim p = TryCast(f, frmImportProblem)
                                      If p Is Nothing Then Return False
                                      p.txtNewValue.Text = "3"
                                      ' Option 3 with value 3 fills the steps before the data
                                      ' begins; OK All applies it and ends the dialog.
                                      p.optAction(3).Checked = True
                                      Return Click(p.btnOKAll)
                                  End Function)
        ' Hour 6 lies a third of the way from 7 at hour 4 to 10 at hour 10, giving 8; hour 8 gives
        ' 9.
        Assert.Equal({3.0F, 3, 7, 8, 9}, Aux.XSect(2).Result(0))
    End Sub

    ''' <summary>Data up to 08:00, the model's end: no gap, the last step takes the last observation.</summary>
    <Fact>
    Public Sub StepOnTheLastObservationTakesIt()
        Dim Data As String = Path.Combine(Dir, "Gauge.out")
        File.WriteAllLines(Data, {"Date" & vbTab & "FLOWCFS" & vbTab & "TEMP", "01/01/2000 00:00" & vbTab & "10" & vbTab & "5", "01/01/2000 08:00" & vbTab & "40" & vbTab & "9"})
        Dim Aux As clsAux = Build(WriteSpec(1, {"XS2", Data, "Gauge"}))
        ' Going from 10 to 40 over eight hours adds 7.5 per two-hour step.
        Assert.Equal({10.0F, 17.5F, 25, 32.5F, 40}, Aux.XSect(2).Result(0))
    End Sub

    ''' <summary>A BCF built with Water Depth chosen (the spec's last line) takes the station's depth, not its flow.</summary>
    <Fact>
    Public Sub WaterDepthBoundaryTakesTheDepth()
        Dim Data As String = Path.Combine(Dir, "Gauge.out")
        File.WriteAllLines(Data, {"Date" & vbTab & "FLOWCFS" & vbTab & "DEPTH" & vbTab & "TEMP", "01/01/2000 00:00" & vbTab & "299" & vbTab & "6" & vbTab & "20", "01/01/2000 08:00" & vbTab & "269" & vbTab & "6" & vbTab & "20"})
        Dim Spec As String = WriteSpec(1, {"XS1", Data, "Gauge"})
        ' The extra line "1" appended to the spec chooses water depth.
        File.AppendAllLines(Spec, {"1"})
        ' The one Warning dialog is answered by pressing its only button.
        Dim Aux As clsAux = Build(Spec, Function(f) f.Text = "Warning" AndAlso Click(UI.All(f).OfType(Of Button).Single), enumFileType.BCFH) ' no branch names this BCF
        Assert.Equal(enumBCType.Depth, Aux.BCType)
        ' Depth is 6 at both observations, so all five steps are 6, not the flow.
        Assert.Equal(Enumerable.Repeat(6.0F, 5), Aux.XSect(0).Result(0))
    End Sub

    <Fact>
    Public Sub StationWithNoDataTakesTheValueTypedInTheProblemDialog()
        Dim Shown As Integer = 0
        Dim Aux As clsAux = Build(WriteSpec(1, {"XS1", WRDBTable(), "S9"}),
                                  Function(f)
                                      Dim p = TryCast(f, frmImportProblem)
                                      If p Is Nothing Then Return False
                                      ' S9 has no rows in the table; OK All means the dialog is
                                      ' shown only once and its value fills both columns.
                                      Shown += 1
                                      p.txtNewValue.Text = "7"
                                      p.optAction(3).Checked = True
                                      Return Click(p.btnOKAll)
                                  End Function)
        Assert.Equal(1, Shown)
        Assert.Equal(Enumerable.Repeat(7.0F, 5), Aux.XSect(1).Result(0))
        Assert.Equal(Enumerable.Repeat(7.0F, 5), Aux.XSect(1).Result(1))
    End Sub

    ''' <summary>File | Print lists the header block (file name, dates, specification lines) once.</summary>
    <Fact>
    Public Sub PrintListsTheHeaderOnce()
        Dim Printed As String = ""
        Using f As frmImport = NewBuilder()
            Guarded(Function()
                        f.mnuFilePrint.PerformClick()
                        Return True
                    End Function, Function(d)
                                      ' The test reads the printed text from the preview dialog's
                                      ' AccessibleDescription.
                                      Printed = d.AccessibleDescription
                                      d.Close()
                                      Return True
                                  End Function)
        End Using
        ' The printed text split into lines must contain exactly one line equal to "Filename:".
        Assert.Single(Printed.Split(vbLf), "Filename:")
    End Sub

    <Fact>
    Public Sub AddMappedRowsGivesARowPerStationOfACrossSection()
        ' Station XS2 matches a section name in the project; S7 matches none.
        File.WriteAllLines(Path.Combine(Dir, "xs2.csv"), {"Station_ID,Date_Time,PCode,Result", "XS2,01/01/2000,TEMP,1", "S7,01/01/2000,TEMP,1"})
        Using f As frmImport = NewBuilder()
            Dim Table As New WRDB.Graph.clsTable(Project.FileName, False)
            Assert.True(Table.CreateDatabaseFileTable(Dir, "xs2.csv"))
            Using a As New frmAddRows(Table, f.Import)
                ' The add-rows dialog is answered by clicking its accept button.
                Guarded(Function() a.ShowDialog(f), Function(d) d Is a AndAlso Click(a.AcceptButton))
            End Using
            ' Row 0 is mapped from XS2 with Interpolate, and its table cell's Tag holds the same
            ' table object.
            Assert.Equal({"XS2", "xs2.csv", "XS2", "Interpolate"}, {0, 1, 2, 5}.Select(Function(c) CStr(f.dgXSect(c, 0).Value)))
            Assert.Same(Table, f.dgXSect(1, 0).Tag)
            ' Row 1 keeps its placeholder text.
            Assert.Equal("Click to Select...", f.dgXSect(1, 1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRowsOfTheSpecsDeletesTheSameRowsOfEveryGrid()
        Dim Table As String = WRDBTable()
        Using f As frmImport = NewBuilder()
            ' There are three spec rows, and rows 0 and 1 are selected next.
            Assert.True(Guarded(Function() f.LoadIMPFile(WriteSpec(1, {"XS1", Table, "S1"}, {"XS2", Table, "S2"}, {"XS1", Table, "S2"}))))
            f.LoadForm()
            f.dgXSect.ClearSelection()
            f.dgXSect(0, 0).Selected = True : f.dgXSect(0, 1).Selected = True
            Dim Menu As ContextMenuStrip = f.dgXSect.ContextMenuStrip
            Dim Delete As ToolStripItem = Menu.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "&Delete Rows")
            ' OnItemClicked is invoked by reflection, which raises ItemClicked as a click on
            ' Delete Rows would.
            Guarded(Function() GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Menu, {New ToolStripItemClickedEventArgs(Delete)}))
            Assert.Equal(Enumerable.Repeat(f.dgXSect.RowCount, 3), {f.dgScale, f.dgConversion, f.dgLoad}.Select(Function(dg) dg.RowCount))
            ' Only the third spec row is left, so row 0 now reads XS1 with station S2.
            Assert.Equal({"XS1", "S2"}, {CStr(f.dgXSect(0, 0).Value), CStr(f.dgXSect(2, 0).Value)})
        End Using
    End Sub

    <Fact>
    Public Sub GraphSettingsOfTheRunMenuNameTheBMDs()
        InitializeConstants()
        Project.RunOptions.Initialize(True)
        Project.RunOptions.FileMainH = Path.Combine(Dir, "run-H.bmd")
        Project.RunOptions.FileMainQ = Path.Combine(Dir, "run-Q.bmd")
        ' The other output options are switched off, leaving the two main BMD files as the only
        ' tables.
        Project.RunOptions.BMDMainHDA = False : Project.RunOptions.BMDMainQDA = False
        Project.RunOptions.BMDHeatFlux = False : Project.RunOptions.BMDNutrientFlux = False
        Dim Ini As String = Path.Combine(Dir, "Riv1Graph.Graph")
        Using p As New frmProject
            ' SaveGraphSettings is private, so it is invoked by reflection for the combined run
            ' type.
            Guarded(Function() GetType(frmProject).GetMethod("SaveGraphSettings", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(p, {Ini, enumRiv1Type.Riv1HQ}))
        End Using
        Dim Settings As New WRDB.Data.clsIniFile(Ini, False)
        ' The settings file must list two tables, whose data sources are the two BMD paths in the
        ' order set above.
        Assert.Equal("2", Settings.GetKeyText("Tables", "NumTables"))
        Assert.Equal(Project.RunOptions.FileMainH, Settings.GetKeyText("Table0", "DataSource"))
        Assert.Equal(Project.RunOptions.FileMainQ, Settings.GetKeyText("Table1", "DataSource"))
    End Sub

End Class
