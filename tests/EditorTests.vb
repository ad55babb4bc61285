Imports System.IO
Imports System.Threading
Imports DorteVan
Imports DorteVan.modPreRiv1
Imports Xunit

''' <summary>
''' Runs a test body on the test's thread and answers the program's dialogs
''' (message boxes, input boxes, file dialogs, its own dialog forms) from a timer, in the order given.
''' A dialog that comes with no answer queued is noted and cancelled, so no test can hang on it.
''' </summary>
Friend Module UI
    ''' <summary>
    ''' Hidden form whose handle marshals each queued answer back onto the test's thread through
    ''' BeginInvoke; Run creates it and disposes it.
    ''' </summary>
    Private Host As Form
    ''' <summary>
    ''' Answers are used first in, first out: each dialog the timer finds takes the next one,
    ''' whatever its type.
    ''' </summary>
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    ''' <summary>
    ''' Each dialog's title and text, as one line of at most 400 characters, in the order the
    ''' dialogs appeared; tests and Run's own check search it.
    ''' </summary>
    Friend ReadOnly Seen As New List(Of String)

    Sub Run(Body As Action)
        Host = New Form
        ' Reading Handle forces the window to be created, so the BeginInvoke in Answer has a
        ' handle to post to.
        Dim h = Host.Handle
        ' A Windows Forms timer ticks on the thread that pumps messages, so it keeps firing inside
        ' the message loop a modal dialog runs while the body is blocked in ShowDialog.
        Dim tmr As New Windows.Forms.Timer With {.Interval = 150}
        AddHandler tmr.Tick, AddressOf Answer
        tmr.Start()
        ' Queue and log are shared module state, emptied so nothing from an earlier test is
        ' answered or checked.
        Answers.Clear() : Seen.Clear()
        Try
            Body()
            ' A test whose body passes still fails if any dialog titled with the program's error
            ' caption appeared on the way.
            Assert.DoesNotContain(Seen, Function(s) s.StartsWith("DorteVan Error"))
        Catch ex As Exception
            ' The failure is rethrown with every dialog seen appended, and the original exception
            ' kept as the inner one.
            Throw New Exception(ex.Message & " (dialogs: " & String.Join(" | ", Seen) & ")", ex)
        Finally
            ' Forms are closed while the timer still runs, so a save prompt raised by a closing
            ' editor is answered instead of blocking the test.
            CloseAll()
            tmr.Dispose() : Host.Dispose()
        End Try
    End Sub

    ''' <summary>Queues answers: a button's text ("OK", "Cancel", "Yes"...), or an action on the dialog.</summary>
    Sub Reply(ParamArray Items() As Object)
        ' Strings become button presses; anything else is cast to a delegate and invoked with the
        ' dialog, so a typed lambda such as Sub(d As frmFactors) gets the form converted at call
        ' time.
        For Each Item In Items
            If TypeOf Item Is String Then
                Dim Text As String = Item
                Answers.Enqueue(Sub(f) Press(f, Text))
            Else
                Dim d As [Delegate] = Item
                Answers.Enqueue(Sub(f) d.DynamicInvoke(f))
            End If
        Next
    End Sub

    ''' <summary>Types Text in the dialog's first text box (the file name box of a file dialog) and presses its default button.</summary>
    Function Typed(Text As String) As Action(Of Form)
        Return Sub(f)
                   ' Takes the first match in depth-first order: a TextBox, or an editable
                   ' drop-down ComboBox. If the form has neither, Box is Nothing and the
                   ' assignment throws.
                   Dim Box As Control = All(f).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                   Box.Text = Text
                   ' A file dialog labels its default button Open or Save and an input box OK;
                   ' whichever of them exists is pressed.
                   Press(f, "OK", "Open", "Save")
               End Sub
    End Function

    Sub Press(f As Form, ParamArray Texts() As String)
        ' Mnemonic ampersands are stripped before comparing, so "&Yes" matches "Yes". The first
        ' matching button wins.
        Dim b = All(f).OfType(Of Button).FirstOrDefault(Function(c) Texts.Contains(c.Text.Replace("&", "")))
        ' With no matching button the dialog is still closed: a modal form ends its loop once
        ' DialogResult is set.
        If b IsNot Nothing Then b.PerformClick() Else f.DialogResult = DialogResult.Cancel
    End Sub

    Function All(c As Control) As IEnumerable(Of Control)
        ' Preorder walk: each child comes before its own descendants, recursively to any depth.
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(All(k)))
    End Function

    ''' <summary>Pumps messages until Done holds (at most Seconds).</summary>
    Sub WaitFor(Done As Func(Of Boolean), Optional Seconds As Integer = 20)
        ' The timeout ends the loop silently; callers assert on the awaited condition afterwards.
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do Until Done() OrElse Now > Until
            ' Pumping lets the answer timer and any posted work run while the test thread waits.
            Application.DoEvents() : Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' True from the moment an answer is dequeued until its posted action starts, so ticks in
    ''' between neither log nor answer the same dialog twice.
    ''' </summary>
    Private Pending As Boolean

    ''' <summary>The answer runs from a posted message, not in the timer's tick, so that the timer can answer a dialog it opens.</summary>
    Private Sub Answer(sender As Object, e As EventArgs)
        If Pending Then Exit Sub
        ' The last modal, visible form is the innermost nested dialog, the one that currently
        ' holds input.
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
        If f Is Nothing Then Exit Sub
        ' A message box draws its text: that is read from its fields.
        Dim Texts = All(f).Where(Function(c) TypeOf c Is Label OrElse TypeOf c Is TextBoxBase).Select(Function(l) l.Text)
        ' A message box of this type keeps its caption and text in private string fields, so
        ' reflection reads every string field in place of the controls.
        If f.GetType.Name = "MessageBoxForm" Then Texts = f.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))
        ' Title and text are joined and line breaks flattened, so each Seen entry is one line that
        ' Contains and StartsWith can test.
        Dim Text = (f.Text & ": " & String.Join(" ", Texts)).Replace(vbCr, " ").Replace(vbLf, " ")
        ' For the program's error report, only the title and the part from "Error Message:" onward
        ' are kept, so the useful text fits in the 400-character limit.
        If Text.Contains("Error Message:") Then Text = f.Text & ": " & Text.Substring(Text.IndexOf("Error Message:"))
        Seen.Add(Strings.Left(Text, 400))
        ' An unexpected dialog is logged and cancelled; the test then fails on its own asserts,
        ' not by hanging.
        If Answers.Count = 0 Then f.DialogResult = DialogResult.Cancel : Exit Sub
        Dim Act = Answers.Dequeue()
        Pending = True
        ' The action runs once the dialog's own message loop processes the posted call. If the
        ' action opens another dialog, Pending is already False, so later ticks can answer that
        ' one too.
        Host.BeginInvoke(Sub()
                             Pending = False
                             Act(f)
                         End Sub)
    End Sub

    ''' <summary>Closes the editors a test left open, saving nothing.</summary>
    Private Sub CloseAll()
        ' Answers left over from the body must not reach the save prompts raised while closing.
        Answers.Clear()
        ' The list is taken before closing, because closing changes OpenForms; reversed, the most
        ' recently opened form closes first. Host is skipped since Run disposes it.
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot Host).Reverse.ToList
            ' A "No" is queued for a possible save prompt, then cleared after the close so an
            ' unused one is not given to the next form.
            Reply("No")
            f.Close()
            Answers.Clear()
        Next
    End Sub
End Module

''' <summary>
''' The cross section library editor (frmXSect) and the auxiliary file editor (frmAux), opened from
''' the project window's File | Open menu, on a project written here: one branch of four cross
''' sections (HNP), a library of two sections (XSG), lateral inflows at the two inner sections (LAT)
''' and meteorologic data (MET).
''' </summary>
Public Class EditorTests
    ''' <summary>
    ''' xUnit makes a fresh instance for each test, so each test writes its project into its own
    ''' GUID-named temporary folder.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath, "EditorTests", Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
        ' Sections XS1 and XS2 refer to library section S1 and XS3 and XS4 to S2, as RenameSection
        ' checks through their lookup names.
        Write("river.hnp", "DorteVan Version: 2.1.3", "Test river", "4 1 2020 1 1 0 2020 1 2 0 2020", "1 32.2 0 0.6 0.01 F F 1 60 0", "0", "0", "1", "Main", "Q", "H", "4 0 0 100 5 0",
              "XS1", "S1", "1000 100 5 0 95 0 0 0 0.03 0 0 0 1", "XS2", "S1", "1000 100 5 0 95 0 0 0 0.03 0 0 0 1",
              "XS3", "S2", "1000 100 5 0 90 0 0 0 0.03 0 0 0 1", "XS4", "S2", "1000 100 5 0 90 0 0 0 0.03 0 0 0 1")
        ' Each library section is a padded name, description and elevation, then its point count
        ' and a "depth station" pair per line: S1 runs through depths 0, 2, 6, 2, 0 at stations 0
        ' to 40, S2 through 0, 4, 4, 0 at 0 to 30.
        Write("river.xsg", "DorteVan Version: 2.1.3", "Library", "", "", "2",
              "S1      " & vbTab & "Upper" & vbTab & "95.00", "5", "0 0", "2 10", "6 20", "2 30", "0 40",
              "S2      " & vbTab & "Lower" & vbTab & "90.00", "4", "0 0", "4 10", "4 20", "0 30")
        ' Six hourly steps from hour 0; Lat shows the values.
        Lat("river.lat", 0)
        Write("river.prj", "DorteVan Version: 2.1.3", "HYDRODYNAMIC_INPUT_FILE: " & Path.Combine(Dir, "river.hnp"), "WATER_QUALITY_INPUT_FILE: NULL",
              "RIV1H_AUXILLARY_FILES:", "0", Path.Combine(Dir, "river.lat"), "NULL", Path.Combine(Dir, "river.xsg"),
              "RIV1Q_AUXILLARY_FILES:", "0", "0", "NULL", "NULL", "PROJECT_DESCRIPTION:", "Test project", "OTHER_FILES:", "0")
    End Sub

    Private Function Write(Name As String, ParamArray Lines() As String) As String
        ' Spaces become tabs except in the version line and in lines that already hold a tab, so
        ' "S1      " keeps its padding. Returns the full path so callers can pass it to dialogs.
        File.WriteAllLines(Path.Combine(Dir, Name), Lines.Select(Function(l) If(l.StartsWith("DorteVan") Or l.Contains(vbTab), l, l.Replace(" ", vbTab))))
        Return Path.Combine(Dir, Name)
    End Function

    ''' <summary>Flow and temperature at XS2 and XS3, hourly for Steps hours from hour Start.</summary>
    Private Function Lat(Name As String, Start As Integer, Optional Steps As Integer = 6) As String
        ' The heading holds the step count. A constant "1 1" is written as each scale and
        ' conversion factor row.
        Dim Lines As New List(Of String) From {"DorteVan Version: 2.1.3", "Lateral inflows", "", "", $"{Steps} 2 1 1", "2 1", "3 2", "1", "TEMP",
            "SCALE_FACTORS FLOW TEMP", "1 1", "1 1", "CONVERSION_FACTORS FLOW TEMP", "1 1", "1 1"}
        For h As Integer = Start To Start + Steps - 1
            ' Worked example: with Start 0 and six steps, hours 0 to 5 give XS2 flows 10 to 15 at
            ' 20 degrees and XS3 flows 30 to 35 at 21 degrees. Start 6 gives hours 6 to 11 and XS2
            ' flows 16 to 21.
            Lines.AddRange({$"2020 1 1 {h}", $"{10 + h} 20", $"{30 + h} 21"})
        Next
        ' The 9999 record closes the data, and the section names follow it in the order the rows
        ' were written.
        Lines.AddRange({"9999 1 1 0", "XS2", "XS3"})
        Return Write(Name, Lines.ToArray)
    End Function

    ''' <summary>river.met: relative humidity at XS2 to XS3, a row per step (date and hour, then six values).</summary>
    Private Function Met(ParamArray Rows() As String) As String
        ' The tab-led heading line carries the row count followed by REL and SOLAR. Each row is
        ' written through Write, so its spaces become tabs.
        Return Write("river.met", {"DorteVan Version: 2.1.3", "Met", "", "", "0.1", "35 -84 75", vbTab & "1" & vbTab & "2" & vbTab & "3" & vbTab & Rows.Length & vbTab & "REL" & vbTab & "SOLAR"}.
            Concat(Rows).Concat({"9999 1 1 0", "XS2", "XS3"}).ToArray)
    End Function

    ''' <summary>Starts the project window, opens the project (File | Open) and then File in its editor (File | Open Input File).</summary>
    Private Sub Open(FileName As String, Item As Func(Of frmProject, ToolStripMenuItem))
        ' Setting this before the window opens turns off its getting-started display, which would
        ' otherwise take part in the dialog sequence.
        SaveSetting(REGAPP, "General", "ShowGettingStarted", "False")
        Dim frm As New frmProject
        frm.Show()
        ' The project's open dialog is answered with river.prj, so the project (and with it the
        ' library and LAT paths it names) is loaded before the editor opens.
        UI.Reply(UI.Typed(Path.Combine(Dir, "river.prj")))
        frm.mnuFileOpen.PerformClick()
        ' The second typed answer goes to the editor's file dialog opened by the menu item.
        UI.Reply(UI.Typed(Path.Combine(Dir, FileName)))
        Item(frm).PerformClick()
    End Sub

    Private Function XSect() As frmXSect
        Open("river.xsg", Function(p) p.mnuFileOpenXsg)
        ' XSectForm and the XSectLibrary read by Points are the module's shared state, filled by
        ' the editor the menu opened.
        Return XSectForm
    End Function

    Private Function Points(Name As String) As List(Of XSectPoint)
        ' XSectIndex gives -1 for a missing name, which makes this throw; tests check for a
        ' removed name through XSectIndex directly.
        Return XSectLibrary.XSects(XSectIndex(Name)).Points
    End Function

    Private Function Saved(Name As String) As String
        Return File.ReadAllText(Path.Combine(Dir, Name))
    End Function

    <Fact>
    Public Sub AddSectionThenSaveKeepsIt()
        UI.Run(Sub()
                   Dim f = XSect()
                   UI.Reply(Sub(d As frmAddXSect)
                                ' The add dialog's name and description make the combo entry "S3 -
                                ' Added". Save writes the name padded to eight characters before
                                ' the tab.
                                d.txtName.Text = "S3" : d.txtDescription.Text = "Added"
                                UI.Press(d, "OK")
                            End Sub)
                   f.btnAdd.PerformClick()
                   ' Two sections in the file plus the added one make three.
                   Assert.Equal(3, XSectLibrary.XSects.Count)
                   Assert.Equal("S3 - Added", f.cboXSect.Text)
                   f.mnuFileSave.PerformClick()
                   Assert.Contains("S3      " & vbTab & "Added", Saved("river.xsg"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AddingADuplicateSectionNameIsRefused()
        UI.Run(Sub()
                   Dim f = XSect()
                   UI.Reply(Sub(d As frmAddXSect)
                                d.txtName.Text = "S1"
                                ' "OK" answers the "already exists" message; "Cancel" answers the
                                ' next dialog after it, so S1 is never added a second time.
                                UI.Press(d, "OK")
                            End Sub, "OK", "Cancel")
                   f.btnAdd.PerformClick()
                   Assert.Contains(UI.Seen, Function(s) s.Contains("already exists"))
                   Assert.Equal(2, XSectLibrary.XSects.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub RenameSection()
        UI.Run(Sub()
                   Dim f = XSect()
                   ' Setting the combo text selects S2, so the rename dialog opens filled with
                   ' S2's name.
                   f.cboXSect.Text = "S2 - Lower"
                   UI.Reply(Sub(d As frmAddXSect)
                                ' The dialog is expected to open showing the selected section's
                                ' current name.
                                Assert.Equal("S2", d.txtName.Text)
                                d.txtName.Text = "S9" : d.txtDescription.Text = "Renamed"
                                UI.Press(d, "OK")
                            End Sub)
                   ' The first rename runs before the hydrodynamic file is loaded; the asserts
                   ' after it read the branch's sections all the same.
                   Assert.False(HNPLoaded)
                   f.btnRename.PerformClick()
                   ' The old name is gone from the library, while S9 keeps S2's four points.
                   Assert.Equal(-1, XSectIndex("S2"))
                   Assert.Equal(4, Points("S9").Count)
                   ' The rename reaches every cross section that referred to S2: XS3 and XS4, the
                   ' third and fourth.
                   Assert.Equal({"S1", "S1", "S9", "S9"}, Enumerable.Range(0, 4).Select(Function(x) Hydro.Branch(0).XSect(x).LookupName))
                   ' Renamed again with the hydrodynamic file now loaded.
                   UI.Reply(Sub(d As frmAddXSect)
                                d.txtName.Text = "S8"
                                UI.Press(d, "OK")
                            End Sub)
                   f.btnRename.PerformClick()
                   Assert.Equal({"S1", "S1", "S8", "S8"}, Enumerable.Range(0, 4).Select(Function(x) Hydro.Branch(0).XSect(x).LookupName))
                   ' Only the library reference changes; the cross section's own name stays XS3.
                   Assert.Equal("XS3", Hydro.Branch(0).XSect(2).Name)
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteSection()
        UI.Run(Sub()
                   Dim f = XSect()
                   f.cboXSect.Text = "S1 - Upper"
                   ' "OK" answers the delete confirmation.
                   UI.Reply("OK")
                   f.btnDelete.PerformClick()
                   Assert.Equal(-1, XSectIndex("S1"))
                   ' One of the two sections is left in the combo.
                   Assert.Equal(1, f.cboXSect.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub PreviousAndNextWrapAround()
        UI.Run(Sub()
                   Dim f = XSect()
                   ' With two sections, Next moves from S1 to S2, then wraps back to S1; Prev from
                   ' S1 wraps to the last, S2.
                   f.btnNext.PerformClick()
                   Assert.Equal("S2 - Lower", f.cboXSect.Text)
                   f.btnNext.PerformClick()
                   Assert.Equal("S1 - Upper", f.cboXSect.Text)
                   f.btnPrev.PerformClick()
                   Assert.Equal("S2 - Lower", f.cboXSect.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TableEditChangesThePointAndTheGraph()
        UI.Run(Sub()
                   Dim f = XSect()
                   With f.dgXSect
                       ' Column 1 of row 2 is the depth of S1's third point (station 20, depth 6).
                       .CurrentCell = .Item(1, 2)
                       .BeginEdit(True)
                       .EditingControl.Text = "7.5"
                       ' EndEdit commits the value; both the library point and the graph's curve
                       ' are expected to follow it.
                       .EndEdit()
                   End With
                   Assert.Equal(7.5, Points("S1")(2).Depth)
                   Assert.Equal(7.5, f.zgXSect.GraphPane.CurveList(0).Points(2).Y)
               End Sub)
    End Sub

    ''' <summary>A point dragged down on the graph (Graphical Editing) takes its new depth in the table.</summary>
    <Fact>
    Public Sub DraggingAPointOnTheGraphEditsIt()
        UI.Run(Sub()
                   Dim f = XSect()
                   ' The second tab holds the graph, which must be showing for the mouse events to
                   ' work.
                   f.TabControl2.SelectedIndex = 1
                   f.mnuEditGraphicalEditing.PerformClick()
                   ' Data coordinates are turned into pixels: station 20, depth 6 is S1's deepest
                   ' point, dragged to depth 8.
                   Dim From = Pixel(f, 20, 6), Target = Pixel(f, 20, 8)
                   Mouse(f.zgXSect, "OnMouseDown", From) : Mouse(f.zgXSect, "OnMouseMove", Target) : Mouse(f.zgXSect, "OnMouseUp", Target)
                   ' A range, not 8 exactly, because the drop point is rounded to whole pixels and
                   ' mapped back to a depth.
                   Assert.InRange(CDbl(f.dgXSect(1, 2).Value), 7.5, 8.5)
               End Sub)
    End Sub

    <Fact>
    Public Sub DeletePointsRemovesTheClickedPoint()
        UI.Run(Sub()
                   Dim f = XSect()
                   f.TabControl2.SelectedIndex = 1
                   f.mnuEditDeletePoints.PerformClick()
                   ' The answer is queued before the click because the click on the point is what
                   ' raises the confirmation.
                   UI.Reply("OK")
                   Mouse(f.zgXSect, "OnMouseDown", Pixel(f, 20, 6))
                   ' The point at station 20 is removed; the other four stations stay.
                   Assert.Equal({0.0, 10, 30, 40}, Points("S1").Select(Function(p) p.Station))
               End Sub)
    End Sub

    Private Function Pixel(f As frmXSect, X As Double, Y As Double) As Point
        ' AxisChange recomputes the axis scales so the transform matches the data now plotted.
        f.zgXSect.AxisChange()
        Dim p = f.zgXSect.GraphPane.GeneralTransform(X, Y, ZedGraph.CoordType.AxisXYScale)
        ' CInt rounds to the nearest whole pixel (halves to even).
        Return New Point(CInt(p.X), CInt(p.Y))
    End Function

    Private Sub Mouse(c As Control, Name As String, At As Point)
        ' OnMouseDown and the others are protected, so they are reached through reflection on
        ' Control; invoking the base method dispatches to the graph control's override. The event
        ' always reports a single left-button click.
        GetType(Control).GetMethod(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, At.X, At.Y, 0)})
    End Sub

    <Fact>
    Public Sub AdjustDepthsShiftsEveryInnerDepth()
        UI.Run(Sub()
                   Dim f = XSect()
                   ' The typed answer is the amount added to each depth.
                   UI.Reply(UI.Typed("1.5"))
                   f.mnuEditAdjustDepths.PerformClick()
                   ' Only the inner points move: 2, 6, 2 become 3.5, 7.5, 3.5, while the two end
                   ' points stay at 0.
                   Assert.Equal({0.0, 3.5, 7.5, 3.5, 0}, Points("S1").Select(Function(p) p.Depth))
               End Sub)
    End Sub

    <Fact>
    Public Sub AdjustStationsMultipliesThem()
        UI.Run(Sub()
                   Dim f = XSect()
                   UI.Reply(UI.Typed("2"))
                   f.mnuEditAdjustStations.PerformClick()
                   ' Each station is doubled: 0, 10, 20, 30, 40 become 0, 20, 40, 60, 80.
                   Assert.Equal({0.0, 20, 40, 60, 80}, Points("S1").Select(Function(p) p.Station))
               End Sub)
    End Sub

    <Fact>
    Public Sub FilterSectionDropsPointsWithinTolerance()
        UI.Run(Sub()
                   Dim f = XSect()
                   f.cboXSect.Text = "S2 - Lower"
                   ' A tolerance of 0.5 leaves all four S2 points, since its depths step by 4.
                   UI.Reply(UI.Typed("0.5"), "OK")
                   f.mnuEditFilterPoints.PerformClick()
                   Assert.Equal(4, Points("S2").Count)
                   UI.Reply(UI.Typed("5"), "OK")
                   f.mnuEditFilterPoints.PerformClick()
                   ' With a tolerance of 5, the point at station 20 (depth 4, level with station
                   ' 10) is dropped, and the library is marked modified.
                   Assert.Equal({0.0, 10, 30}, Points("S2").Select(Function(p) p.Station))
                   Assert.True(XSectLibrary.Modified)
               End Sub)
    End Sub

    <Fact>
    Public Sub FilterAllSections()
        UI.Run(Sub()
                   Dim f = XSect()
                   ' The first "OK" answers a prompt before the tolerance is asked for; the last
                   ' answers one after filtering.
                   UI.Reply("OK", UI.Typed("10"), "OK")
                   f.mnuToolsFilterPoints.PerformClick()
                   ' A tolerance of 10 leaves three points in each section.
                   Assert.Equal(3, Points("S1").Count)
                   Assert.Equal(3, Points("S2").Count)
               End Sub)
    End Sub

    ''' <summary>A channel 4 ft wide, 2 ft below the deepest point, sides 1:1, is cut in every section.</summary>
    <Fact>
    Public Sub CreateLowFlowChannels()
        UI.Run(Sub()
                   Dim f = XSect()
                   UI.Reply(Sub(d As frmLowFlowChannel)
                                ' Width 4, depth 2 and side slope 1 are typed into the dialog; the
                                ' trailing "OK" answers the prompt that follows.
                                d.txtWidth.Text = "4" : d.txtDepth.Text = "2" : d.txtSlope.Text = "1"
                                UI.Press(d, "OK")
                            End Sub, "OK")
                   f.mnuToolsLowFlow.PerformClick()
                   Dim S1 = Points("S1")
                   ' Worked numbers for S1: the deepest point (depth 6 at station 20) becomes a
                   ' bottom at 8 from station 18 to 22, with 1:1 sides rising to depth 6 at 16 and
                   ' 24.
                   Assert.Equal({0.0, 10, 16, 18, 20, 22, 24, 30, 40}, S1.Select(Function(p) p.Station))
                   Assert.Equal({0.0, 2, 6, 8, 8, 8, 6, 2, 0}, S1.Select(Function(p) p.Depth))
                   ' The invert drops by the channel depth: 95 minus 2 is 93.
                   Assert.Equal(93.0, XSectLibrary.XSects(XSectIndex("S1")).InvertElev)
                   ' S2's deepest depth of 4 becomes 6.
                   Assert.Equal(6, Points("S2").Max(Function(p) p.Depth))
                   ' The table is rebuilt to the new point count, nine for S1.
                   Assert.Equal(S1.Count, f.dgXSect.RowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintShowsTheListing()
        UI.Run(Sub()
                   Dim f = XSect()
                   ' The print window opened by the menu item is closed by the answer; its title
                   ' is logged first.
                   UI.Reply(Sub(d) d.Close())
                   f.mnuFilePrint.PerformClick()
                   Assert.Contains(UI.Seen, Function(s) s.StartsWith("Print"))
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheNewFileAndSaveAndCloseCloses()
        UI.Run(Sub()
                   Dim f = XSect()
                   f.txtDescription1.Text = "Renamed library"
                   Dim NewFile = Path.Combine(Dir, "copy.xsg")
                   ' "Cancel" answers the dialog that follows the save itself.
                   UI.Reply(UI.Typed(NewFile), "Cancel")
                   f.mnuFileSaveAs.PerformClick()
                   Assert.Contains("Renamed library", File.ReadAllText(NewFile))
                   f.txtDescription2.Text = "Second line"
                   f.mnuFileSaveClose.PerformClick()
                   ' After Save As the new file is the current one, so Save and Close writes to
                   ' copy.xsg, and the editor clears XSectForm as it closes.
                   Assert.Contains("Second line", File.ReadAllText(NewFile))
                   Assert.Null(XSectForm)
               End Sub)
    End Sub

    ''' <summary>The chart's 'Send to Excel Chart' hands the section's stations and depths to Excel.</summary>
    <Fact>
    Public Sub SendToExcelChart()
        UI.Run(Sub()
                   Dim f = XSect()
                   Dim Book = Path.Combine(Path.GetTempPath, "Excel", "Book1.txt")
                   ' The file is removed first, so its existence proves that this call wrote it.
                   File.Delete(Book)
                   f.SendToExcel()
                   ' The export finishes asynchronously; the wait lasts until the file exists and
                   ' the wait cursor is off.
                   UI.WaitFor(Function() File.Exists(Book) AndAlso Not Application.UseWaitCursor)
                   Dim Lines = File.ReadAllLines(Book)
                   Assert.Equal("20" & vbTab & "6", Lines(4))
                   Assert.Contains(Lines, Function(l) l.StartsWith("[Chart] Type=74") AndAlso l.Contains("reversed"))
               End Sub)
    End Sub

    Private Function Aux(Optional Name As String = "river.lat") As frmAux
        ' A .met name uses the MET menu item and any other name the LAT one; other file types go
        ' through Open directly.
        Open(Name, Function(p) If(Name.EndsWith(".met"), p.mnuFileOpenMet, p.mnuFileOpenLat))
        ' AuxForm is the shared editor reference; it is Nothing when the file fails to load.
        Return AuxForm
    End Function

    Private Sub Edit(dg As DataGridView, Col As Integer, Row As Integer, Value As String)
        ' Selecting the cell, editing the editing control and calling EndEdit commits the value
        ' through the grid's own events, as typing would.
        dg.CurrentCell = dg(Col, Row)
        dg.BeginEdit(True)
        dg.EditingControl.Text = Value
        dg.EndEdit()
    End Sub

    ''' <summary>General tab, data by cross section, data by constituent and scale factors, then Save.</summary>
    <Fact>
    Public Sub AuxEditEveryTabThenSave()
        UI.Run(Sub()
                   Dim f = Aux()
                   f.txtDescription1.Text = "Edited inflows"
                   f.ssTabMain.SelectedIndex = 1
                   f.cboXSect.SelectedIndex = 0
                   ' The first section's first value becomes 99, and its scale factor becomes 2.
                   Edit(f.dgXSect, 1, 0, "99")
                   Edit(f.dgScaleXSect, 1, 0, "2")
                   f.ssTabMain.SelectedIndex = 2
                   f.cboConstituent.SelectedIndex = 1
                   ' On the constituent tab, column 3 of row 1 is XS3's temperature at 01:00,
                   ' changed from 21 to 25.
                   Edit(f.dgConst, 3, 1, "25")
                   f.mnuFileSave.PerformClick()
                   Dim Lines = File.ReadAllLines(Path.Combine(Dir, "river.lat"))
                   Assert.Equal("Edited inflows", Lines(1))
                   Assert.Equal({"1" & vbTab & "2", "99" & vbTab & "20", "31" & vbTab & "25"}, {Lines(10), Lines(16), Lines(20)})
               End Sub)
    End Sub

    <Fact>
    Public Sub AppendFileJoinsTheRecords()
        UI.Run(Sub()
                   Dim f = Aux()
                   ' Lat writes later.lat (hours 6 to 11) and returns its path, which answers the
                   ' append file dialog.
                   UI.Reply(UI.Typed(Lat("later.lat", 6)))
                   f.mnuFileAppend.PerformClick()
                   ' Worked numbers: six steps plus six appended make 12; the last is 11:00, where
                   ' XS2's flow is 10 + 11 = 21.
                   Assert.Equal(12, f.Aux.DateTime.Count)
                   Assert.Equal(New Date(2020, 1, 1, 11, 0, 0), f.Aux.DateTime(11))
                   Assert.Equal(21.0, CDbl(f.Aux.XSect(2).Result(0)(11)))
               End Sub)
    End Sub

    <Fact>
    Public Sub ScaleFactorsDialogSetsTheFactors()
        UI.Run(Sub()
                   Dim f = Aux()
                   UI.Reply(Sub(d As frmFactors)
                                ' Row 1 of the scale grid is the second section, XS3, shown as
                                ' XSect(3) in the loaded data.
                                d.dgScale(1, 1).Value = 0.5
                                UI.Press(d, "OK")
                            End Sub)
                   f.mnuEditFactors.PerformClick()
                   Assert.Equal(0.5, CDbl(f.Aux.XSect(3).ScaleFactors(1)))
                   Assert.True(f.Aux.Modified)
               End Sub)
    End Sub

    ''' <summary>After an edit, OK asks whether to save; Yes closes the dialog and keeps the edit.</summary>
    <Fact>
    Public Sub ScaleFactorsDialogClosesOnTheSaveAnswer()
        UI.Run(Sub()
                   Dim f = Aux()
                   UI.Reply(Sub(d As frmFactors)
                                ' Editing through the grid marks it modified, which is what makes
                                ' OK ask about saving.
                                Edit(d.dgScale, 1, 1, "0.5")
                                UI.Press(d, "OK")
                            End Sub, "Yes", Sub(d As frmFactors) ' still open: dropping the edit lets Cancel close it
                                                ' Clearing the modified flag stops the Cancel press
                                                ' from asking about saving again.
                                                d.dgvScale.IsModified = False
                                                UI.Press(d, "Cancel")
                                            End Sub)
                   f.mnuEditFactors.PerformClick()
                   ' Exactly one dialog titled "Edit Factors" is logged, so the form is found and
                   ' answered only once before closing.
                   Assert.Single(UI.Seen, Function(s) s.StartsWith("Edit Factors"))
                   Assert.Equal(0.5, CDbl(f.Aux.XSect(3).ScaleFactors(1)))
               End Sub)
    End Sub

    ''' <summary>A branch 1 boundary file saved under a new name, the project updated: branch 1 takes it.</summary>
    <Fact>
    Public Sub BcfSavedAsUpdatesItsOwnBranch()
        UI.Run(Sub()
                   ' Opening and closing an editor loads the project, which FileEdit needs.
                   Aux().Close()
                   Dim First = Path.Combine(Dir, "us.bcf"), Second = Path.Combine(Dir, "us2.bcf")
                   ' An empty name creates a new flow boundary file for branch 1.
                   FileEdit("", enumFileType.BCFH, 1, 1, enumBCType.Flow)
                   UI.Reply(UI.Typed(First))
                   AuxForm.mnuFileSaveAs.PerformClick()
                   ' The editor is closed so the next FileEdit opens a fresh one on the first
                   ' file.
                   AuxForm.Close()
                   FileEdit(First, enumFileType.BCFH, 1, 1, enumBCType.Flow)
                   ' The two "OK" answers go to the prompts that follow the second Save As.
                   UI.Reply(UI.Typed(Second), "OK", "OK")
                   AuxForm.mnuFileSaveAs.PerformClick()
                   ' GetLongFilename is applied to the stored path before it is compared with the
                   ' full path that was typed.
                   Assert.Equal(Second, GetLongFilename(Project.BranchH(0).USBCFile))
               End Sub)
    End Sub

    ''' <summary>
    ''' Seventeen 1s, which Write turns into tab-separated values; used as the factor rows and as
    ''' every row's values.
    ''' </summary>
    Private ReadOnly Ones As String = String.Join(" ", Enumerable.Repeat("1", 17))

    ''' <summary>A boundary file: the heading (branch, steps, interpolation, type), unit scale and conversion factors, then Rows.</summary>
    Private Function Bcf(Name As String, Heading As String, ParamArray Rows() As String) As String
        Return Write(Name, {"DorteVan Version: 2.1.3", "Boundary", "", "", Heading, Ones, Ones}.Concat(Rows).ToArray)
    End Function

    ''' <summary>The 9999 end record is no step: the dates and the values keep one count, opened and appended.</summary>
    <Fact>
    Public Sub BcfEndRecordAddsNoDate()
        ' The heading gives two steps; the 9999 line follows the two dated rows.
        Dim First = Bcf("us.bcf", "1 2 1 Q", $"2020 1 1 0 {Ones}", $"2020 1 1 1 {Ones}", "9999 1 1 0")
        UI.Run(Sub()
                   Aux().Close()
                   FileEdit(First, enumFileType.BCFH)
                   ' Each series has as many values as there are dates: two, not three.
                   Assert.Equal(2, AuxForm.Aux.DateTime.Count)
                   Assert.Equal(2, AuxForm.Aux.XSect(0).Result(0).Count)
                   UI.Reply(UI.Typed(Bcf("later.bcf", "1 2 1 Q", $"2020 1 1 2 {Ones}", $"2020 1 1 3 {Ones}", "9999 1 1 0")))
                   AuxForm.mnuFileAppend.PerformClick()
                   ' Appending two more steps gives four dates and four values, the second end
                   ' record adding none.
                   Assert.Equal(4, AuxForm.Aux.DateTime.Count)
                   Assert.Equal(4, AuxForm.Aux.XSect(0).Result(0).Count)
               End Sub)
    End Sub

    ''' <summary>A rating table of 60 pairs opens whole and is saved whole.</summary>
    <Fact>
    Public Sub RatingTableOfSixtyPairsOpensAndSaves()
        ' The heading holds the marker 99999 and type T; then comes the pair count, 60, and pairs
        ' i, 10·i for i from 1 to 60.
        Dim Table = Bcf("ds.bcf", "1 99999 1 T", {"60"}.Concat(Enumerable.Range(1, 60).Select(Function(i) $"{i} {10 * i}")).ToArray)
        UI.Run(Sub()
                   Aux().Close()
                   FileEdit(Table, enumFileType.BCFH)
                   ' Row 59 is the sixtieth pair, whose second value is 600.
                   Assert.Equal("600", CStr(AuxForm.dgRating(1, 59).Value))
                   AuxForm.mnuFileSave.PerformClick()
                   Dim Lines = File.ReadAllLines(Table)
                   Assert.Equal("60", Lines(7))
                   Assert.Equal("60" & vbTab & "600", Lines(67))
               End Sub)
    End Sub

    ''' <summary>Scale Factors on a boundary file lists its one series.</summary>
    <Fact>
    Public Sub BcfFactorsDialogListsTheBoundary()
        UI.Run(Sub()
                   Aux().Close()
                   FileEdit("", enumFileType.BCFH, 1, 1, enumBCType.Flow)
                   Dim Rows As Integer = -1
                   UI.Reply(Sub(d As frmFactors)
                                ' The row count is read while the dialog is open, then Cancel
                                ' closes it without change.
                                Rows = d.dgScale.RowCount
                                UI.Press(d, "Cancel")
                            End Sub)
                   AuxForm.mnuEditFactors.PerformClick()
                   Assert.Equal(1, Rows)
               End Sub)
    End Sub

    ''' <summary>Import… at XS2 from a WRDB project's table (hourly flow and temperature at S1): a row per step.</summary>
    <Fact>
    Public Sub ImportFromAWRDBTableShowsEveryStep()
        Dim DB As String = Path.Combine(Dir, "Rivers.sqlite")
        ' The database holds seven hourly rows (hours 0 to 6) for S1: flow 50 + h under FLOWCFS
        ' and temperature h under TEMP.
        Using Conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DB), Cmd = Conn.CreateCommand
            Conn.Open()
            Cmd.CommandText = "CREATE TABLE Obs (Station_ID TEXT, Date_Time DATETIME, PCode TEXT, Result REAL); INSERT INTO Obs VALUES " &
                String.Join(",", Enumerable.Range(0, 7).Select(Function(h) $"('S1','2020-01-01 0{h}:00:00','FLOWCFS',{50 + h}),('S1','2020-01-01 0{h}:00:00','TEMP',{h})"))
            Cmd.ExecuteNonQuery()
        End Using
        ' These settings map the flow and temperature constituents to the parameter codes used in
        ' the table.
        SaveSetting(REGAPP, "Water Quality Mapping", "Flow", "FLOWCFS") : SaveSetting(REGAPP, "Water Quality Mapping", "Temp", "TEMP")
        UI.Run(Sub()
                   Dim f = Aux()
                   f.ssTabMain.SelectedIndex = 1
                   f.cboXSect.SelectedIndex = 0
                   ' "OK" answers the first prompt; the table dialog's one combo gets the database
                   ' path added and selected; then the station S1 is typed.
                   UI.Reply("OK", Sub(d As WRDB.Graph.frmSelectTable)
                                Dim Projects = UI.All(d).OfType(Of ComboBox).Single
                                Projects.SelectedIndex = Projects.Items.Add(DB)
                                UI.Press(d, "OK")
                            End Sub, UI.Typed("S1"))
                   f.btnImportXSect.PerformClick()
                   ' Hour 5 holds flow 50 + 5 = 55.
                   Assert.Equal(55.0F, f.Aux.XSect(2).Result(0)(5))
                   ' The grid keeps the file's six steps (hours 0 to 5), although the table holds
                   ' a seventh hour.
                   Assert.Equal(6, f.dgXSect.RowCount)
               End Sub)
    End Sub

    ''' <summary>Saving asks to convert relative humidity; the wet bulbs written give it back (29.92 inHg; 70 °F, 50 %: 58.5 °F; 90 °F, 40 %: 71.4 °F).</summary>
    <Fact>
    Public Sub SaveWritesWetBulbsOfTheHumidity()
        ' Each row is the date and hour, then six values; the fourth value (relative humidity, 50
        ' and 40 here) sits at tab-separated index 7.
        Met("2020 1 1 0 0 0 70 50 29.92 100", "2020 1 1 1 0 0 90 40 29.92 100")
        UI.Run(Sub()
                   Dim f = Aux("river.met")
                   ' "OK" answers the conversion question; "Cancel" answers the prompt after it.
                   UI.Reply("OK", "Cancel")
                   f.mnuFileSave.PerformClick()
                   Dim Lines = File.ReadAllLines(Path.Combine(Dir, "river.met"))
                   ' Each converted value is rounded to one decimal before comparing.
                   Assert.Equal({58.5, 71.4}, Lines.Where(Function(l) l.StartsWith("2020")).Select(Function(l) Math.Round(Val(l.Split(vbTab)(7)), 1)))
                   ' The conversion is one-time: the editor shows wet bulb, and the next save writes the same file.
                   Assert.Equal("Wet Bulb", f.cboTemperature.Text)
                   f.mnuFileSave.PerformClick()
                   ' The second save is expected to rewrite the file line for line as the first
                   ' one left it.
                   Assert.Equal(Lines, File.ReadAllLines(Path.Combine(Dir, "river.met")))
               End Sub)
    End Sub

    ''' <summary>Relative humidity (50 % at 80 °F dry bulb) becomes wet bulb temperature; cloud cover is not computed.</summary>
    <Fact>
    Public Sub ConvertMetDataTurnsHumidityIntoWetBulb()
        ' 80 °F at 50 % and 70 °F at 90 %: each wet bulb must fall below its own dry bulb.
        Met("2020 1 1 0 0 0 80 50 29.92 100", "2020 1 1 1 0 0 70 90 29.92 100")
        UI.Run(Sub()
                   Dim f = Aux("river.met")
                   UI.Reply("OK", "Cancel")
                   f.mnuConvertData.PerformClick()
                   ' Result(3) holds the converted series.
                   Assert.Equal(enumDewPoint.WetBulb, f.Aux.DewPointOption)
                   Assert.InRange(f.Aux.XSect(0).Result(3)(0), 50, 79.9)
                   Assert.InRange(f.Aux.XSect(0).Result(3)(1), 60, 69.9)
               End Sub)
    End Sub

    ''' <summary>Cloud cover from solar radiation (1800 kJ/m² in the hour from 01:00, near solar noon for the file's longitudes) is nearly the same at 5000 ft as at sea level.</summary>
    <Fact>
    Public Sub ConvertMetDataCloudCoverBarelyChangesWithElevation()
        Met("2020 1 1 1 0 0 50 60 29.92 1800", "2020 1 1 2 0 0 50 60 29.92 1800")
        UI.Run(Sub()
                   Dim f = Aux("river.met")
                   Dim Cover As New List(Of Single)
                   ' One extra "OK" is queued ahead of the first pass's answers; each pass then
                   ' queues "OK" and the typed elevation.
                   UI.Reply("OK")
                   For Each Elevation In {"0", "5000"}
                       UI.Reply("OK", UI.Typed(Elevation))
                       f.mnuConvertData.PerformClick()
                       ' Result(0) is read as the cloud cover after each conversion.
                       Cover.Add(f.Aux.XSect(0).Result(0)(0))
                   Next
                   Assert.InRange(Cover(0), 0.1, 0.9)
                   ' The cover at 5000 ft must stay within 0.05 of the sea-level value.
                   Assert.InRange(Cover(1), Cover(0) - 0.05, Cover(0) + 0.05)
               End Sub)
    End Sub

    <Fact>
    Public Sub GraphButtonGraphsTheSelectedColumn()
        UI.Run(Sub()
                   Dim f = Aux()
                   f.ssTabMain.SelectedIndex = 1
                   f.cboXSect.SelectedIndex = 0
                   ' Column 2 of the first section's grid holds its temperature, 20 at every step.
                   f.dgXSect.CurrentCell = f.dgXSect(2, 0)
                   f.btnGraphXSect.PerformClick()
                   Dim g = Application.OpenForms.OfType(Of frmGraph).Single
                   ' The graph window's curve must give the six values of the selected column.
                   Assert.Equal({20.0, 20, 20, 20, 20, 20}, Enumerable.Range(0, 6).Select(Function(i) g.Zed.GraphPane.CurveList(0).Points(i).Y))
               End Sub)
    End Sub

    ''' <summary>Time Series exports the file to a BMD, writes the .Graph settings and starts Graph.exe on them.</summary>
    <Fact>
    Public Sub GraphMenuStartsTheGraphProgram()
        UI.Run(Sub()
                   Dim f = Aux()
                   ' The settings file is deleted first, so reading it proves that the menu item
                   ' wrote it.
                   Dim GraphFile = Path.GetTempPath & "DorteVan 3.0\river.Graph"
                   File.Delete(GraphFile)
                   f.ssTabMain.SelectedIndex = 1
                   f.cboXSect.SelectedIndex = 0
                   f.mnuGraphTS.PerformClick()
                   Dim Ini = File.ReadAllText(GraphFile)
                   Assert.Contains("DataSource=" & Path.GetTempPath & "DorteVan 3.0\river.BMD", Ini)
                   Assert.Contains("GraphType=0", Ini)
                   Dim Started As Process = Nothing
                   UI.WaitFor(Function()
                                  ' Running processes are searched by command line; on each pass
                                  ' WaitFor pumps messages between the checks, for at most 10
                                  ' seconds.
                                  Started = Process.GetProcesses.FirstOrDefault(Function(p) CommandLine(p).Contains("Graph.exe"))
                                  Return Started IsNot Nothing
                              End Function, 10)
                   Assert.NotNull(Started)
                   Assert.Contains(GraphFile, CommandLine(Started))
                   ' The started program is killed so it does not outlive the test.
                   Started.Kill()
               End Sub)
    End Sub

    ''' <summary>A file of one time step is graphed too; the graph's time step is then 0.</summary>
    <Fact>
    Public Sub GraphMenuGraphsAFileOfOneStep()
        ' One hourly step at hour 0.
        Lat("one.lat", 0, 1)
        UI.Run(Sub()
                   Dim f = Aux("one.lat")
                   Dim GraphFile = Path.GetTempPath & "DorteVan 3.0\one.Graph"
                   File.Delete(GraphFile)
                   f.ssTabMain.SelectedIndex = 1
                   f.cboXSect.SelectedIndex = 0
                   f.mnuGraphTS.PerformClick()
                   Assert.Contains("TimeStep=0", File.ReadAllText(GraphFile))
                   Dim Started As Process = Nothing
                   UI.WaitFor(Function()
                                  Started = Process.GetProcesses.FirstOrDefault(Function(p) CommandLine(p).Contains(GraphFile))
                                  Return Started IsNot Nothing
                              End Function, 10)
                   ' No assert on the process: it is killed only if it was found in time.
                   Started?.Kill()
               End Sub)
    End Sub

    ''' <summary>A new file's time steps are asked for; a step of zero is refused and asked again.</summary>
    <Fact>
    Public Sub NewFileRefusesATimeStepOfZero()
        UI.Run(Sub()
                   Open("river.lat", Function(p) p.mnuFileOpenLat)
                   ' The editor is closed so the create menu item opens a new, empty one.
                   AuxForm.Close()
                   ProjectForm.mnuFileCreateLat.PerformClick()
                   Dim f = AuxForm
                   f.lstXSects.SetItemChecked(0, True)
                   f.lstConstituents.SetItemChecked(0, True)
                   ' Answers follow the prompts in order: start, end, step 0, "OK" to the refusal,
                   ' then step 1.
                   UI.Reply(UI.Typed("01/01/2020 00:00"), UI.Typed("01/01/2020 03:00"), UI.Typed("0"), "OK", UI.Typed("1"))
                   ' Switching to the data tab is what raises the date and step prompts.
                   f.ssTabMain.SelectedIndex = 1
                   Assert.Contains(UI.Seen, Function(s) s.Contains("Invalid numeric format"))
                   ' Worked numbers: 00:00 to 03:00 at 1 hour gives 4 steps.
                   Assert.Equal(4, f.Aux.DateTime.Count)
               End Sub)
    End Sub

    ''' <summary>Save As onto the file in the v1.2 format, cancelled at the format warning: the file stays as it was.</summary>
    <Fact>
    Public Sub SaveAsAnEarlierFormatCancelledKeepsTheFile()
        ' A power plant file, opened through its own menu item and not through Aux.
        Dim Pow = Write("river.pow", "DorteVan Version: 2.1.3", "Plant", "", "", "2 1 1 0", "3 1 1 1 1 2 0", "2020 1 1 0", "50", "20", "2020 1 1 1", "50", "20", "9999 1 1 0", "XS3", "XS2")
        Dim Before = File.ReadAllText(Pow)
        'the save dialog may still show for a moment after the overwrite prompt: the warning is waited for
        Dim CancelTheWarning As Action(Of Form) = Nothing, Waits As Integer = 0
        CancelTheWarning = Sub(d)
                               Waits += 1
                               ' Re-queued until a message box is the front dialog, or cancelled
                               ' anyway after 20 tries so the test cannot hang; each try waits for
                               ' a later timer tick.
                               If d.GetType.Name = "MessageBoxForm" OrElse Waits > 20 Then UI.Press(d, "Cancel") Else UI.Reply(CancelTheWarning)
                           End Sub
        UI.Run(Sub()
                   Open("river.pow", Function(p) p.mnuFileOpenPow)
                   UI.Reply(Sub(d As Form)
                                ' The file type combo is reached through the dialog's private
                                ' owner field, then the file dialog's private combo field. Index 1
                                ' is the second file type, and the typed name is the original
                                ' file.
                                Dim Owner = d.GetType.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
                                CType(GetType(FileDialog).GetField("fileTypeComboBox", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Owner), ComboBox).SelectedIndex = 1
                                UI.Typed(Pow)(d)
                            End Sub, Sub(d As Form) UI.Press(d, "Yes", "OK"), CancelTheWarning)
                   AuxForm.mnuFileSaveAs.PerformClick()
                   Assert.Contains(UI.Seen, Function(s) s.Contains("earlier version"))
                   ' Cancelling the warning must leave the file exactly as it was before.
                   Assert.Equal(Before, File.ReadAllText(Pow))
               End Sub)
    End Sub

    Private Function CommandLine(p As Process) As String
        Try
            ' Reads the process command line from procfs, where arguments are separated by NUL
            ' characters; these become spaces.
            Return File.ReadAllText($"/proc/{p.Id}/cmdline").Replace(vbNullChar, " ")
        Catch
            ' A process that has exited or cannot be read gives an empty string, so the searches
            ' just skip it.
            Return ""
        End Try
    End Function

    <Fact>
    Public Sub AuxPrintShowsTheListing()
        UI.Run(Sub()
                   Dim f = Aux()
                   UI.Reply(Sub(d) d.Close())
                   f.mnuFilePrint.PerformClick()
                   Assert.Contains(UI.Seen, Function(s) s.StartsWith("Print"))
               End Sub)
    End Sub

    ''' <summary>Each section's last five steps are the file's last five (01:00 to 05:00).</summary>
    <Fact>
    Public Sub AuxPrintEndsEachSectionOnTheLastStep()
        UI.Run(Sub()
                   Dim f = Aux()
                   Dim Printed As String = ""
                   UI.Reply(Sub(d As Form)
                                ' The print window's listing is read from its
                                ' AccessibleDescription before the window is closed.
                                Printed = d.AccessibleDescription
                                d.Close()
                            End Sub)
                   f.mnuFilePrint.PerformClick()
                   ' The last step, 05:00, is printed once for each of the two sections.
                   Assert.Equal(2, Printed.Split(vbLf).Count(Function(l) l = "01/01/20 05:00"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AuxPrintOfAShortFileListsItsOwnSteps()
        ' Three hourly steps, 00:00 to 02:00.
        Lat("short.lat", 0, 3)
        UI.Run(Sub()
                   Dim f = Aux("short.lat")
                   Dim Printed As String = ""
                   UI.Reply(Sub(d As Form)
                                Printed = d.AccessibleDescription
                                d.Close()
                            End Sub)
                   f.mnuFilePrint.PerformClick()
                   ' Duplicate dates across sections are merged, so the listing must give exactly
                   ' the file's three steps, in order.
                   Assert.Equal({"01/01/20 00:00", "01/01/20 01:00", "01/01/20 02:00"}, Printed.Split(vbLf).Where(Function(l) l.StartsWith("01/01/20")).Distinct)
               End Sub)
    End Sub

    ''' <summary>A LAT that fails to load gives the program's own message and no second error box.</summary>
    <Fact>
    Public Sub AuxFileThatFailsToLoadGivesOneMessage()
        ' The step count in the heading is "x", which does not parse as a number.
        Write("bad.lat", "DorteVan Version: 2.1.3", "Bad inflows", "", "", "x 2 1 1")
        UI.Run(Sub()
                   ' The failed load leaves AuxForm Nothing.
                   Assert.Null(Aux("bad.lat"))
                   Assert.Single(UI.Seen, Function(s) s.StartsWith("DorteVan Error"))
                   ' The log is cleared because Run fails any test that logged the program's error
                   ' caption; the single message has already been checked.
                   UI.Seen.Clear()
               End Sub)
    End Sub

    <Fact>
    Public Sub AuxSaveAsThenSaveAndClose()
        UI.Run(Sub()
                   Dim f = Aux()
                   f.txtDescription2.Text = "Copied"
                   Dim NewFile = Path.Combine(Dir, "copy.lat")
                   ' "Cancel" answers the prompt that follows the save.
                   UI.Reply(UI.Typed(NewFile), "Cancel")
                   f.mnuFileSaveAs.PerformClick()
                   Assert.Equal("Copied", File.ReadAllLines(NewFile)(2))
                   f.txtDescription3.Text = "Closed"
                   f.mnuFileSaveClose.PerformClick()
                   Assert.Equal("Closed", File.ReadAllLines(NewFile)(3))
                   ' The editor is disposed once it closes.
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

End Class
