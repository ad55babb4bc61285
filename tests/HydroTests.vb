Imports System.IO
Imports System.Windows.Forms
Imports DorteVan
Imports DorteVan.modPreRiv1
Imports Xunit

''' <summary>
''' The hydrodynamic input editor (frmHydro) as the project window opens it (File | Open, then
''' File | Open Input File | Hydrodynamic), on a project written here: one branch "Main" of four cross
''' sections. Dialogs are answered from a timer in the order queued by Reply; one that comes with no
''' answer queued is noted in Seen and cancelled, so no test waits for a user.
''' </summary>
Public Class HydroTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temporary folder, named by a new GUID, so tests never share
    ''' files; Dispose deletes the folder and everything in it.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath, "HydroTests-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' The constructor writes this HNP and the project file names it, so every call to Open reopens
    ''' this same file, including after a save.
    ''' </summary>
    Private ReadOnly Hnp As String = Path.Combine(Dir, "river.hnp")
    ''' <summary>
    ''' Tmr_Tick takes one entry from Answers, first in first out, for each modal dialog it finds;
    ''' Seen gets the title and text of every dialog shown, answered or not, and Dispose checks it.
    ''' </summary>
    Private ReadOnly Answers As New Queue(Of Action(Of Form)), Seen As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread's message loop, and a modal dialog runs that
    ''' loop too, so the timer can answer dialogs raised inside a synchronous PerformClick.
    ''' </summary>
    Private WithEvents Tmr As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Open creates the project window on its first call and keeps it, so a second Open in the same
    ''' test only reopens the HNP.
    ''' </summary>
    Private Prj As frmProject

    Public Sub New()
        Directory.CreateDirectory(Dir)
        ' Each of the four General settings is stored as "False" before any form is created, so
        ' the project window reads them that way when the tests make it.
        For Each Key As String In {"ShowGettingStarted", "AutoLoad", "CheckUpdates", "ExpertMode"}
            SaveSetting(REGAPP, "General", Key, "False")
        Next
        ' The tests read this text back later: grid column 2 shows the first number of each
        ' section line (1000, 1100, 1200, 0) and column 6 the fifth (95 down to 92).
        Write(Hnp, "DorteVan Version: 2.1.3", "Test river", "4 1 2020 1 1 0 2020 1 3 0 2000", "1 32.2 0 0.6 0.01 F F 2 60 0",
              "2", "2020 1 1 0 1", "2020 1 3 0 1", "2", "2020 1 1 0 3600", "2020 1 3 0 3600", "1", "Main", "Q", "H", "4 0 0 100 5 0",
              "XS1", "NONE", "1000 100 5 0 95 1 0 0 0.03 0 0 0 1", "XS2", "NONE", "1100 100 5 0 94 1 0 0 0.03 0 0 0 1",
              "XS3", "NONE", "1200 100 5 0 93 1 0 0 0.03 0 0 0 1", "XS4", "NONE", "0 100 5 0 92 1 0 0 0.03 0 0 0 1")
        ' Its HYDRODYNAMIC_INPUT_FILE line gives Hnp by full path; the description "Test project"
        ' is checked in ASavedBcfShowsInTheProjectWindow.
        Write(Path.Combine(Dir, "river.prj"), "DorteVan Version: 2.1.3", "HYDRODYNAMIC_INPUT_FILE: " & Hnp, "WATER_QUALITY_INPUT_FILE: NULL",
              "RIV1H_AUXILLARY_FILES:", "0", "NULL", "NULL", "NULL", "RIV1Q_AUXILLARY_FILES:", "0", "0", "NULL", "NULL",
              "PROJECT_DESCRIPTION:", "Test project", "OTHER_FILES:", "0")
        ' The timer starts only after both files exist, and it runs until Dispose.
        Tmr.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The queue is cleared first, so closing the forms below uses only the "No" answers queued
        ' here and none left over from the test.
        Answers.Clear()
        ' Forms are closed newest first, so a dialog or child editor goes before the window that
        ' opened it; ToList copies OpenForms because closing a form changes that collection.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            ' A close may raise a prompt, so one "No" is queued per form; if no such button
            ' exists, Press just closes the prompt.
            Reply("No")
            f.Close()
            f.Dispose()
        Next
        ' The timer is disposed only after the closes above, because those closes may still need
        ' it to answer prompts.
        Tmr.Dispose()
        ' HydroForm outlives this test instance, so it is reset here for the next test.
        HydroForm = Nothing
        Directory.Delete(Dir, True)
        ' The program's error box means a job failed somewhere.
        Assert.DoesNotContain(Seen, Function(s) s.Contains("Error Message"))
    End Sub

    Private Sub Write(FileName As String, ParamArray Lines() As String)
        File.WriteAllLines(FileName, Lines)
    End Sub

    ''' <summary>Queues answers to the next dialogs: a button's text, or an action on the dialog.</summary>
    Private Sub Reply(ParamArray Items() As Object)
        ' A string becomes a press of the button with that text; any other item must be a delegate
        ' taking the dialog, such as what Typed returns or a lambda.
        For Each Item As Object In Items
            If TypeOf Item Is String Then
                Dim Text As String = Item
                ' Text is a new local on each pass, so each queued lambda keeps its own item.
                Answers.Enqueue(Sub(f) Press(f, Text))
            Else
                Dim d As [Delegate] = Item
                ' DynamicInvoke passes the dialog as the delegate's only argument.
                Answers.Enqueue(Sub(f) d.DynamicInvoke(f))
            End If
        Next
    End Sub

    ''' <summary>Types Text in the dialog's first text box (a file dialog's file name) and presses its default button.</summary>
    Private Function Typed(Text As String) As Action(Of Form)
        Return Sub(f)
                   ' An editable drop-down combo also counts, because a file dialog's name field
                   ' can be one; First throws if none is found, and Tmr_Tick records that as
                   ' "Answer failed".
                   All(f).First(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = Text
                   Press(f, "OK", "Open", "Save")
               End Sub
    End Function

    Private Sub Press(f As Form, ParamArray Texts() As String)
        ' The ampersand that marks a mnemonic is dropped, so "&OK" matches "OK"; the first match
        ' in All's depth-first order wins.
        Dim b As Button = All(f).OfType(Of Button).FirstOrDefault(Function(c) Texts.Contains(c.Text.Replace("&", "")))
        ' When no button matches, closing the form stands in for cancel.
        If b IsNot Nothing Then b.PerformClick() Else f.Close()
    End Sub

    Private Function All(c As Control) As IEnumerable(Of Control)
        ' Pre-order, depth-first: each child comes before its own descendants, and the starting
        ' control is not included.
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(All(k)))
    End Function

    Private Sub Tmr_Tick(sender As Object, e As EventArgs) Handles Tmr.Tick
        ' The last modal, visible form in OpenForms is the innermost dialog, so nested dialogs are
        ' answered from the top down.
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
        If f Is Nothing Then Exit Sub
        ' The timer stops while a dialog is answered, because the answer may open another modal
        ' dialog whose message loop would tick back into this handler; Finally restarts it.
        Tmr.Stop()
        ' A message box draws its text: that is read from its fields.
        Dim Texts = All(f).Select(Function(c) c.Text)
        ' A message box's text is not held in any child control's Text, so its private string
        ' fields are read by reflection instead; the type is matched by name because it is not
        ' public.
        If f.GetType.Name = "MessageBoxForm" Then Texts = f.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))
        ' A Seen entry is the title, ": ", then the texts, which is why tests match the title with
        ' StartsWith or the message with Contains.
        Seen.Add(f.Text & ": " & String.Join(" ", Texts))
        Try
            ' With nothing queued, the dialog is closed, so an unexpected dialog never blocks a
            ' test.
            If Answers.Count = 0 Then f.Close() Else Answers.Dequeue()(f)
        Catch ex As Exception
            ' A failing answer is recorded and the dialog closed, rather than thrown from the
            ' timer tick, so the test goes on and its asserts decide.
            Seen.Add("Answer failed: " & ex.Message)
            f.Close()
        Finally
            Tmr.Start()
        End Try
    End Sub

    ''' <summary>Starts the project window, opens the project and then its HNP in the editor.</summary>
    Private Function Open() As frmHydro
        If Prj Is Nothing Then
            Prj = New frmProject
            Prj.Show()
            ' The answer is queued before the click, because PerformClick does not return until
            ' the file dialog it opens is closed.
            Reply(Typed(Path.Combine(Dir, "river.prj")))
            Prj.mnuFileOpen.PerformClick()
        End If
        Reply(Typed(Hnp))
        Prj.mnuFileOpenHnp.PerformClick()
        ' Opening the HNP sets the shared HydroForm, which is returned as the editor.
        Return HydroForm
    End Function

    ''' <summary>Types Text into a grid cell as the user does.</summary>
    Private Sub Edit(dg As DataGridView, Col As Integer, Row As Integer, Text As String)
        dg.CurrentCell = dg(Col, Row)
        ' BeginEdit(True) selects the cell's whole text, so the Text set next replaces it rather
        ' than adding to it.
        dg.BeginEdit(True)
        dg.EditingControl.Text = Text
        ' EndEdit commits through the grid's own parsing, so the cell holds a Single afterwards,
        ' as later asserts such as 1800.0F expect.
        dg.EndEdit()
    End Sub

    Private Function XSects(b As Integer) As String()
        ' Only the first NumXSects entries count, since the XSect array can be longer than the
        ' branch's count; each entry becomes "name length bed elevation".
        Return Hydro.Branch(b).XSect.Take(Hydro.Branch(b).NumXSects).Select(Function(x) x.Name & " " & x.Length & " " & x.BedElevation).ToArray
    End Function

    <Fact>
    Public Sub EditsSurviveSaveAndReload()
        Dim f As frmHydro = Open()
        ' One edit of each kind follows: a text box, the time step grid, a combo box and the
        ' section grid.
        f.txtDescriptionH.Text = "Edited river"
        f.txtTheta.Text = "0.55"
        Edit(f.dgTimeSteps, 1, 1, "1800")
        f.cboUSType.SelectedIndex = 1
        Edit(f.dgXSect, 3, 1, "123")
        Assert.True(Hydro.Modified)
        f.mnuFileSave.PerformClick()
        f.Close()
        ' Closing the editor must clear HydroForm, which is what lets Open return the new editor
        ' below.
        Assert.Null(HydroForm)

        f = Open()
        Assert.Equal("Edited river", f.txtDescriptionH.Text)
        Assert.Equal("0.55", f.txtTheta.Text)
        Assert.Equal(1800.0F, f.dgTimeSteps(1, 1).Value)
        ' Index 1 of the upstream type list reads back as "Stage".
        Assert.Equal("Stage", f.cboUSType.Text)
        Assert.Equal(123.0F, f.dgXSect(3, 1).Value)
    End Sub

    ''' <summary>Splits branch 1 at the section of row Row into "Main" and "Lower".</summary>
    Private Sub SplitAt(f As frmHydro, Row As Integer)
        ' The current cell picks which section the split happens at.
        f.dgXSect.CurrentCell = f.dgXSect(0, Row)
        ' The first dialog takes the new branch name; the second is confirmed with OK.
        Reply(Typed("Lower"), "OK")
        f.mnuBranchSplit.PerformClick()
    End Sub

    <Fact>
    Public Sub SplitThenCombineGivesBackTheCrossSections()
        Dim f As frmHydro = Open()
        Dim Before() As String = XSects(0)
        ' Splitting at row 2 gives Lower the sections from XS3 on, and Main's DSBranch becomes 1,
        ' which is Lower's index.
        SplitAt(f, 2)
        Assert.Equal({"Main", "Lower"}, f.cboBranchH.Items.Cast(Of String))
        Assert.Equal(Before.Skip(2), XSects(1))
        Assert.Equal(1, Hydro.Branch(0).DSBranch)
        f.mnuFileSave.PerformClick()
        Assert.Contains("Lower", File.ReadAllText(Hnp))

        f.cboBranchH.SelectedIndex = 0
        ' Combine shows two dialogs, each answered with OK.
        Reply("OK", "OK")
        f.mnuBranchCombine.PerformClick()
        Assert.Equal(1, Hydro.NumBranches)
        Assert.Equal(Before, XSects(0))
        ' RowCount minus 1 leaves out the grid's blank new-row line, so the four sections are all
        ' back.
        Assert.Equal(4, f.dgXSect.RowCount - 1)
    End Sub

    <Fact>
    Public Sub EndDateBeforeTheStartIsRefused()
        Dim f As frmHydro = Open()
        f.SSTabMainH.SelectedIndex = 0
        ' The date picker gets focus first, and focus then moves to another control, which raises
        ' its validation; the refusal keeps focus on the picker.
        f.dtEndDateH.Focus()
        f.dtEndDateH.Value = New Date(2019, 12, 1)
        Reply("OK")
        f.txtDescriptionH.Focus()
        Assert.Contains(Seen, Function(s) s.Contains("ending date of the simulation to be later"))
        Assert.Same(f.dtEndDateH, f.ActiveControl)
    End Sub

    <Fact>
    Public Sub ASeedYearThatIsNoNumberIsRefused()
        Dim f As frmHydro = Open()
        Dim Seed As String = f.txtSeedYear.Text
        f.txtSeedYear.Text = "abc"
        Dim e As New System.ComponentModel.CancelEventArgs
        Reply("OK")
        Try
            ' Invoking OnValidating by reflection raises Validating with an event object the test
            ' holds, so its Cancel can be read afterwards.
            GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.txtSeedYear, {e})
        Finally
            'the editor closes only on a seed year it takes
            f.txtSeedYear.Text = Seed
        End Try
        Assert.True(e.Cancel)
        ' Exactly one dialog titled Warning was seen.
        Assert.Single(Seen, Function(s) s.StartsWith("Warning"))
    End Sub

    <Fact>
    Public Sub AddInsertRenameAndDeleteBranches()
        Dim f As frmHydro = Open()
        Reply(Typed("Trib"))
        ' Add puts Trib after Main; Insert with branch 0 selected puts Head before Main, and
        ' Rename then changes that selected branch to Upper.
        f.mnuBranchAdd.PerformClick()
        f.cboBranchH.SelectedIndex = 0
        Reply(Typed("Head"))
        f.mnuBranchInsert.PerformClick()
        Reply(Typed("Upper"))
        f.mnuBranchRename.PerformClick()
        Assert.Equal({"Upper", "Main", "Trib"}, f.cboBranchH.Items.Cast(Of String))
        f.cboBranchH.SelectedIndex = 2
        ' Deleting index 2, Trib, takes one confirmation.
        Reply("OK")
        f.mnuBranchDelete.PerformClick()
        f.mnuFileSave.PerformClick()
        f.Close()

        f = Open()
        Assert.Equal({"Upper", "Main"}, f.cboBranchH.Items.Cast(Of String))
        ' After reloading, Main is at index 1 and still has its four sections.
        Assert.Equal(4, Hydro.Branch(1).NumXSects)
    End Sub

    <Fact>
    Public Sub GraphPlotsTheSelectedColumn()
        Dim f As frmHydro = Open()
        ' Outer tab 2, then inner tab 1, brings up the section grid; the column of the current
        ' cell, 6, is the one plotted.
        f.SSTabMainH.SelectedIndex = 2
        f.SSTabBranchH.SelectedIndex = 1
        f.dgXSect.CurrentCell = f.dgXSect(6, 0)
        f.btnGraph.PerformClick()
        Dim g As frmGraph = Application.OpenForms.OfType(Of frmGraph).Single
        ' The expected Y values are the fifth numbers of the HNP section lines; Single also
        ' requires that exactly one graph window is open.
        Assert.Equal({95.0, 94, 93, 92}, Enumerable.Range(0, 4).Select(Function(i) g.Zed.GraphPane.CurveList(0).Points(i).Y))
    End Sub

    <Fact>
    Public Sub PrintShowsTheListing()
        Dim f As frmHydro = Open()
        ' The print preview is answered by closing it, but Tmr_Tick writes it to Seen first, which
        ' the assert relies on.
        Reply(Sub(d As Form) d.Close())
        f.mnuFilePrint.PerformClick()
        Assert.Contains(Seen, Function(s) s.StartsWith("Print Preview"))
    End Sub

    <Fact>
    Public Sub SaveAsPointsTheProjectAtTheNewFileAndSaveAndCloseCloses()
        Dim f As frmHydro = Open()
        Dim NewFile As String = Path.Combine(Dir, "copy.hnp")
        f.txtDescriptionH.Text = "Copy"
        ' The file dialog gets the new name, and the dialog after it gets OK.
        Reply(Typed(NewFile), "OK")
        f.mnuFileSaveAs.PerformClick()
        Assert.Contains("Copy", File.ReadAllText(NewFile))
        ' After Save As, both the project's HNP file and the project window's box name copy.hnp.
        Assert.Equal(NewFile, Project.HNPFile)
        Assert.EndsWith("copy.hnp", Prj.txtHnp.Text)
        f.txtDescriptionH.Text = "Copy again"
        ' Save and Close must write to copy.hnp, not river.hnp, and then clear HydroForm.
        f.mnuFileSaveClose.PerformClick()
        Assert.Null(HydroForm)
        Assert.Contains("Copy again", File.ReadAllText(NewFile))
    End Sub

    <Fact>
    Public Sub UndoPutsBackAGridEdit()
        Dim f As frmHydro = Open()
        f.SSTabMainH.SelectedIndex = 2
        f.SSTabBranchH.SelectedIndex = 1
        ' This changes the second section's first value from 1100 to 555.
        Edit(f.dgXSect, 2, 1, "555")
        ' Undo is clicked with the grid as the active control, and the value must go back to 1100.
        f.ActiveControl = f.dgXSect
        f.mnuEditUndo.PerformClick()
        Assert.Equal(1100.0F, f.dgXSect(2, 1).Value)
    End Sub

    ''' <summary>File | Import Geometry builds a new HNP and XSG from a HEC-RAS geometry file and reopens the editor on it.</summary>
    <Fact>
    Public Sub ImportGeometryFromHecRas()
        Dim f As frmHydro = Open()
        Dim Ras As String = Path.Combine(Dir, "creek.g01")
        Write(Ras, "Geom Title=Creek", "River Reach=Creek           ,Upper",
              "Type RM Length L Ch R = 1 ,200     ,1000,1000,1000", "#Sta/Elev= 3", "       0     105      10     100      20     105",
              "Type RM Length L Ch R = 1 ,100     ,0,0,0", "#Sta/Elev= 3", "       0     104      10      99      20     104")
        ' The section library is initialized before the import runs.
        XSectLibrary.Initialize()
        ' The answers go in dialog order: OK, the geometry file, OK, the prefix "A", the new HNP's
        ' name, then the new XSG's name.
        Reply("OK", Typed(Ras), "OK", Typed("A"), Typed(Path.Combine(Dir, "creek.hnp")), Typed(Path.Combine(Dir, "creek.xsg")))
        f.mnuFileImport.PerformClick()
        ' The old editor is disposed and HydroForm now holds a new one.
        Assert.True(f.IsDisposed)
        Assert.Equal({"Upper (A)"}, HydroForm.cboBranchH.Items.Cast(Of String))
        ' Lengths come from the geometry's middle length field (1000, then 0), and bed elevations
        ' match each section's lowest station elevation (100 and 99).
        Assert.Equal({"XSECT A-1 1000 100", "XSECT A-2 0 99"}, XSects(0))
        Assert.Contains("A100", File.ReadAllText(Path.Combine(Dir, "creek.hnp")))
    End Sub

    <Fact>
    Public Sub AnHnpMadeInTheEditorSavesAndReopens()
        Prj = New frmProject
        Prj.Show()
        ' The editor starts with no file behind it; Add then creates the first branch, Creek.
        Prj.mnuFileCreateHnp.PerformClick()
        Dim f As frmHydro = HydroForm
        f.txtDescriptionH.Text = "New river"
        Reply(Typed("Creek"))
        f.mnuBranchAdd.PerformClick()
        Edit(f.dgXSect, 0, 0, "A1")
        Edit(f.dgXSect, 2, 0, "500")
        Edit(f.dgXSect, 0, 1, "A2")
        Dim NewFile As String = Path.Combine(Dir, "new.hnp")
        ' Save and Close has no file name yet, so it asks for one, then gets OK.
        Reply(Typed(NewFile), "OK")
        f.mnuFileSaveClose.PerformClick()
        Assert.Null(HydroForm)

        Reply(Typed(NewFile))
        Prj.mnuFileOpenHnp.PerformClick()
        Assert.Equal("New river", HydroForm.txtDescriptionH.Text)
        Assert.Equal({"Creek"}, HydroForm.cboBranchH.Items.Cast(Of String))
        ' Cells that were never typed read back as 0, so a typed name plus one length gives "A1
        ' 500 0".
        Assert.Equal({"A1 500 0", "A2 0 0"}, XSects(0))
    End Sub

    <Fact>
    Public Sub RowsTypedAfterASaveAreSavedToo()
        Dim f As frmHydro = Open()
        Reply(Typed("Trib"))
        f.mnuBranchAdd.PerformClick()
        Edit(f.dgXSect, 0, 0, "T1")
        f.mnuFileSave.PerformClick()
        ' These rows are typed after the first save, so the second save must write them both into
        ' memory and into the file.
        Edit(f.dgXSect, 0, 1, "T2")
        Edit(f.dgXSect, 2, 1, "50")
        f.mnuFileSave.PerformClick()
        Assert.Equal({"T1 0 0", "T2 50 0"}, XSects(1))
        Assert.Contains("T2", File.ReadAllText(Hnp))
    End Sub

    <Fact>
    Public Sub ASaveThatFailsWritesNothing()
        Dim f As frmHydro = Open()
        Dim Before As String = File.ReadAllText(Hnp)
        f.txtDescriptionH.Text = "Edited river"
        ' A rating curve with an empty angle makes the save fail, with an OK and a Close queued
        ' for its dialogs.
        f.cboDSType.Text = "Rating Curve"
        f.txtDSAngle.Text = ""
        Reply("OK", "Close")
        f.mnuFileSave.PerformClick()
        Assert.Single(Seen, Function(s) s.Contains("Error Message"))
        ' Seen is cleared after the check, because Dispose fails the test on any error box still
        ' recorded.
        Seen.Clear()
        ' The file must match, character for character, what it held before the failed save.
        Assert.Equal(Before, File.ReadAllText(Hnp))
    End Sub

    <Fact>
    Public Sub CombineKeepsTheUpstreamFileAndTakesTheDownstreamOne()
        Dim f As frmHydro = Open()
        SplitAt(f, 2)
        Dim Us As String = Path.Combine(Dir, "us.bcf"), Ds As String = Path.Combine(Dir, "ds.bcf")
        f.cboBranchH.SelectedIndex = 0
        ' Main gets the upstream BCF; Lower, selected next, gets the downstream one.
        f.txtUSBcfH.Text = Us
        f.cboBranchH.SelectedIndex = 1
        f.txtDSBcfH.Text = Ds
        f.cboBranchH.SelectedIndex = 0
        Reply("OK", "OK")
        f.mnuBranchCombine.PerformClick()
        ' After combining, branch 0 keeps Main's upstream file and takes Lower's downstream file.
        Assert.Equal({Us, Ds}, {Project.BranchH(0).USBCFile, Project.BranchH(0).DSBCFile})
    End Sub

    <Fact>
    Public Sub EndTimeKeepsItsMinutes()
        Dim f As frmHydro = Open()
        ' The time part 18:30 must survive the save, the close and the reopen.
        f.dtEndDateH.Value = New Date(2020, 1, 3, 18, 30, 0)
        f.mnuFileSave.PerformClick()
        f.Close()
        Assert.Equal(New Date(2020, 1, 3, 18, 30, 0), Open().dtEndDateH.Value)
    End Sub

    <Fact>
    Public Sub ANewEmptyBcfIsSavedForItsBranchEnd()
        Dim f As frmHydro = Open()
        f.SSTabMainH.SelectedIndex = 2
        ' Focus moves away after typing "0", which commits the value before the BCF is made.
        f.txtUSValue.Focus() : f.txtUSValue.Text = "0"
        f.cboUSType.Focus()
        Dim Bcf As String = Path.Combine(Dir, "us_new.bcf")
        ProjectTests.DropMenu(f.btnUSBcfH)
        Reply(Typed(Bcf))
        f.mnuOpenCreate.PerformClick()
        AuxForm.mnuFileSave.PerformClick()
        ' The fifth line of the new BCF must begin with "1" and a tab.
        Assert.StartsWith("1" & vbTab, File.ReadAllLines(Bcf)(4))
    End Sub

    <Fact>
    Public Sub ABcfMadeWithEditGoesInTheBranchBox()
        Dim f As frmHydro = Open()
        f.SSTabMainH.SelectedIndex = 2
        f.txtDSValue.Focus() : f.txtDSValue.Text = "0"
        f.cboUSType.Focus()
        Reply(Typed(Path.Combine(Dir, "ds_new.bcf")))
        ' With the box empty, clicking the button itself opens the file dialog, answered with the
        ' new name.
        f.btnDSBcfH.PerformClick()
        AuxForm.mnuFileSave.PerformClick()
        ' Once the auxiliary editor saves, the branch box shows only the file name, without its
        ' folder.
        Assert.Equal("ds_new.bcf", f.txtDSBcfH.Text)
    End Sub

    <Fact>
    Public Sub EditSpecifiedFileOnlyForTheBoxNamingOne()
        Dim f As frmHydro = Open()
        f.SSTabMainH.SelectedIndex = 2
        f.txtUSBcfH.Text = "us.bcf"
        ' The menu is dropped and closed for each button in turn, and mnuOpenEdit.Enabled is read
        ' each time: the upstream box names a file, the downstream box is empty.
        ProjectTests.DropMenu(f.btnUSBcfH) : f.mnuOpen.Close()
        Dim Us As Boolean = f.mnuOpenEdit.Enabled
        ProjectTests.DropMenu(f.btnDSBcfH) : f.mnuOpen.Close()
        Assert.Equal({True, False}, {Us, f.mnuOpenEdit.Enabled})
    End Sub

    <Fact>
    Public Sub ACreatedQnpIsSavedUnderTheNameGiven()
        ' Open is called only so that Prj exists with the project loaded.
        Open()
        Prj.mnuFileCreateQnp.PerformClick()
        Dim Qnp As String = Path.Combine(Dir, "new.qnp")
        Reply(Typed(Qnp))
        ' The new QNP's first save asks for a file name.
        QualForm.mnuFileSave.PerformClick()
        Assert.True(File.Exists(Qnp))
    End Sub

    <Fact>
    Public Sub ABranchOfFormulaSectionsShowsAnEmptyList()
        Open()
        Dim Xsg As String = Path.Combine(Dir, "lib.xsg")
        ' The XSG holds a single library section; display index 1 must then list no sections.
        Write(Xsg, "DorteVan Version: 2.1.3", "", "", "", "1", "LIB1" & vbTab & "Library one" & vbTab & "100", "3", "5 0", "0 10", "5 20")
        Reply(Typed(Xsg))
        Prj.mnuFileOpenXsg.PerformClick()
        XSectForm.cboDisplay.SelectedIndex = 1
        Assert.Equal(0, XSectForm.cboXSect.Items.Count)
    End Sub

    ''' <summary>Trib flows into Lower at XS3; combined with Main above it, Lower's XS3 is the combined branch's third section.</summary>
    <Fact>
    Public Sub CombineMovesATributaryOfTheAbsorbedBranchOn()
        Dim f As frmHydro = Open()
        ' Splitting at row 1 leaves XS1 in Main and gives XS2, XS3 and XS4 to Lower, so section
        ' index 1 in Lower's list is XS3.
        SplitAt(f, 1)
        Reply(Typed("Trib"))
        f.mnuBranchAdd.PerformClick()
        ' The new branch Trib is selected here, and this line and the next set where Trib flows
        ' in, as the summary above states.
        f.cboDSBranch.SelectedIndex = 2
        f.cboXSectName.SelectedIndex = 1
        f.cboBranchH.SelectedIndex = 0
        Reply("OK", "OK")
        f.mnuBranchCombine.PerformClick()
        ' After combining, Trib is at index 1 and must still point at XS3 in "Main + Lower".
        f.cboBranchH.SelectedIndex = 1
        Assert.Equal({"Main + Lower", "XS3"}, {f.cboDSBranch.Text, f.cboXSectName.Text})
    End Sub

    ''' <summary>The save refreshes the project window's BCF list and leaves what was typed there unsaved as it was.</summary>
    <Fact>
    Public Sub ASavedBcfShowsInTheProjectWindow()
        Dim f As frmHydro = Open()
        ' This edit in the project window is typed but not saved.
        Prj.txtDescription.Text &= " EDITED"
        Dim Us As String = Path.Combine(Dir, "us.bcf")
        f.txtUSBcfH.Text = Us
        f.mnuFileSave.PerformClick()
        ' The HNP save refreshes the project window's BCF list to the single upstream entry.
        Assert.Equal({Us & " <US Branch 1>"}, Prj.cboBcfH.Items.Cast(Of String))
        Assert.Equal("Test project EDITED", Prj.txtDescription.Text)
    End Sub

    <Fact>
    Public Sub AConfluenceAtTheLastSectionStaysShown()
        Dim f As frmHydro = Open()
        Reply(Typed("Trib"))
        f.mnuBranchAdd.PerformClick()
        ' Section index 3 is XS4, the last section of Main.
        f.cboDSBranch.SelectedIndex = 1
        f.cboXSectName.SelectedIndex = 3
        f.cboBranchH.SelectedIndex = 0
        ' Switching away from Trib and back reloads its boxes, which must still show XS4.
        f.cboBranchH.SelectedIndex = 1
        Assert.Equal("XS4", f.cboXSectName.Text)
    End Sub

End Class
