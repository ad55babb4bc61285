Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DorteVan
Imports Xunit

''' <summary>
''' The jobs of the project window, run from its menus, buttons, links and lists on a project
''' written here (river.prj with HNP, XSG, LAT, WIT and BCF files). A timer stands in for the user:
''' it notes each window that shows in Shown (a message box by its text) and hands it to User,
''' which by default types the next of Typed into a file dialog or input box and answers anything
''' else with OK.
''' </summary>
Public Class ProjectTests
    Implements IDisposable

    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "DorteVanProject-" & Guid.NewGuid.ToString("N"))).FullName
    ''' <summary>
    ''' Filled before anything is changed, one entry per section; each value is the section's
    ''' name/value pairs as rows, or Nothing when the section held no settings, which Dispose then
    ''' leaves deleted.
    ''' </summary>
    Private ReadOnly Kept As New Dictionary(Of String, String(,))
    ''' <summary>
    ''' Titles in the order the timer first saw each window, with message boxes recorded by their
    ''' message text; tests index into it, so after OpenProject, Shown(0) is "Open" and the next
    ''' window lands at Shown(1).
    ''' </summary>
    Private ReadOnly Shown As New List(Of String)
    ''' <summary>
    ''' Keeps a window that stays open over several ticks from being recorded or answered twice.
    ''' </summary>
    Private ReadOnly Handled As New HashSet(Of Form)
    ''' <summary>
    ''' Each file dialog or input box takes one entry, so tests queue names in the order the dialogs
    ''' appear; a dialog that finds the queue empty makes Dequeue throw inside the handler.
    ''' </summary>
    Private ReadOnly Typed As New Queue(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread whenever messages are pumped, which includes
    ''' the loop of a modal dialog a menu click has opened, so dialogs get answered while
    ''' PerformClick has not yet returned.
    ''' </summary>
    Private WithEvents UserTimer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Read when each answer is queued, so a test that replaces it changes how every later window
    ''' is handled, for example leaving editor forms open.
    ''' </summary>
    Private User As Action(Of Form) = AddressOf Respond
    Private ReadOnly Main As frmProject
    Private ReadOnly PRJ As String

    ''' <summary>
    ''' Order matters: settings are saved before frmProject exists so it reads them, and the timer
    ''' runs before any test clicks a menu.
    ''' </summary>
    Public Sub New()
        For Each Section As String In {"General", "Recent Files"}
            Kept(Section) = GetAllSettings(REGAPP, Section)
        Next
        ' Set to False so the main window is created without those startup behaviours, which would
        ' otherwise add windows to Shown.
        SaveSetting(REGAPP, "General", "ShowGettingStarted", "False")
        SaveSetting(REGAPP, "General", "AutoLoad", "False")
        SaveSetting(REGAPP, "General", "CheckUpdates", "False")
        Main = New frmProject
        Main.Show()
        UserTimer.Start()
        ' WriteProject fills the shared Project and Hydro while writing the files; Initialize then
        ' empties Project again, so each test starts with no project open and loads river.prj
        ' through the window.
        PRJ = WriteProject()
        Project.Initialize()
    End Sub

    ''' <summary>
    ''' Closes every window, puts back the registry sections kept in the constructor and removes the
    ''' temporary folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        'The windows left open close as the user closes them, saving nothing
        User = Sub(f) Press(f, "No")
        ' Reversed so the newest windows, which may be dialogs over older ones, close first;
        ' ToList takes a copy because closing a form changes OpenForms while the loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            f.Close()
            f.Dispose()
        Next
        ' Stopped only after the forms are gone, so prompts raised while closing are still
        ' answered with No.
        UserTimer.Stop()
        For Each Section As String In Kept.Keys
            ' Clears whatever the test wrote to the section; the guard is there because a section
            ' that does not exist cannot be deleted.
            If GetAllSettings(REGAPP, Section) IsNot Nothing Then DeleteSetting(REGAPP, Section)
            If Kept(Section) Is Nothing Then Continue For
            ' Each row of the kept array holds a key in column 0 and its value in column 1.
            For i As Integer = 0 To Kept(Section).GetUpperBound(0)
                SaveSetting(REGAPP, Section, Kept(Section)(i, 0), Kept(Section)(i, 1))
            Next
        Next
        ' Recursive, so everything the test wrote (copies, archives, images, Default.cfg) goes
        ' with the folder.
        Directory.Delete(Folder, True)
    End Sub

    Private Sub UserTimer_Tick(sender As Object, e As EventArgs) Handles UserTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            ' Handled.Add returns False for a form already seen, so one call both records the form
            ' and skips repeats; hidden forms wait until a later tick shows them.
            If f Is Main OrElse Not f.Visible OrElse Not Handled.Add(f) Then Continue For
            ' Forms that carry a private msgbox_text field are message boxes and are recorded by
            ' their text; any other window by its title.
            Dim Text As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Shown.Add(If(Text Is Nothing, f.Text, CStr(Text.GetValue(f))))
            'A window the user's answer opens is answered in turn: Mono runs no timer tick inside another
            f.BeginInvoke(User, f)
        Next
    End Sub

    ''' <summary>
    ''' A file dialog or an input box gets the next of Typed and is accepted; any other window has
    ''' its OK button clicked, or is closed.
    ''' </summary>
    Private Sub Respond(f As Form)
        ' A form with an Open or Save button is treated as a file dialog.
        Dim Accept As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open" OrElse b.Text = "Save")
        If Accept IsNot Nothing Then
            ' The file name goes into the first combo box that accepts typed text; a DropDownList
            ' combo cannot take it.
            f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = Typed.Dequeue
            Accept.PerformClick()
        Else
            ' Only a form of the exact type Form with a text box counts as an input box, so the
            ' program's own form classes are never typed into and do not use up Typed.
            If f.GetType Is GetType(Form) AndAlso f.Controls.OfType(Of TextBox).Any Then f.Controls.OfType(Of TextBox).First.Text = Typed.Dequeue
            ' Press closes the window when it has no OK button.
            Press(f, "OK")
        End If
    End Sub

    ''' <summary>
    ''' Looks through every nested button, ignoring mnemonic ampersands, so "&amp;No" matches "No";
    ''' when no button matches, the form is closed instead.
    ''' </summary>
    Private Shared Sub Press(f As Form, Button As String)
        Dim b As Button = Buttons(f).FirstOrDefault(Function(c) c.Text.Replace("&", "") = Button)
        If b Is Nothing Then f.Close() Else b.PerformClick()
    End Sub

    Private Shared Function Buttons(c As Control) As IEnumerable(Of Button)
        ' Depth first: the control's own buttons come first, then those found by recursing into
        ' each child, so buttons inside panels or group boxes are found too.
        Return c.Controls.OfType(Of Button).Concat(c.Controls.Cast(Of Control).SelectMany(AddressOf Buttons))
    End Function

    Private Function InFolder(Name As String) As String
        Return Path.Combine(Folder, Name)
    End Function

    ''' <summary>
    ''' Writes river.prj and its files through the program's writers: one branch of three cross
    ''' sections, an empty cross section library, a lateral inflow at section 2, a withdrawal at
    ''' section 3 and a flow boundary at the upstream end.
    ''' </summary>
    Private Function WriteProject() As String
        ' Clears any earlier project before the fields below are set.
        Project.Initialize()
        With Project
            ' Every path is absolute inside Folder, which lets tests rewrite the folder inside the
            ' PRJ text and find the files the program writes beside them.
            .FileName = InFolder("river.prj") : .Description = "Test river"
            .HNPFile = InFolder("river.hnp") : .XSGFile = InFolder("river.xsg") : .LatFileH = InFolder("river.lat") : .WitFile = InFolder("river.wit")
            .NumBranchesH = 1 : .NumBranchesQ = 1
            ' Arrays are sized to BranchDim even though only one branch is used, so code that
            ' indexes past NumBranches still finds elements.
            ReDim .BranchH(BranchDim - 1), .BranchQ(BranchDim - 1)
            ' The upstream boundary of hydrodynamic branch 0 is what the window shows as "<US
            ' Branch 1>".
            .BranchH(0).USBCFile = InFolder("river.bcf")
        End With
        With Hydro
            .Initialize() : .Reset()
            ' A two-day period; WriteAux takes its two time points from these same values.
            .StartDate = New Date(2020, 6, 1) : .EndDate = .StartDate.AddDays(2)
            .XSGFile = Project.XSGFile : .LatFile = Project.LatFileH : .WitFile = Project.WitFile
            .NumBranches = 1
            ReDim .Branch(BranchDim - 1)
            .Branch(0).Initialize()
            With .Branch(0)
                ' DSBranch of -1 is the value the import test also expects for branches with
                ' nothing downstream.
                .Name = "Main Stem" : .DSBranch = -1 : .NumXSects = 3 : .USBCFile = Project.BranchH(0).USBCFile
                .USBoundaryType = enumBCType.Flow : .DSBoundaryType = enumBCType.Depth : .DSBoundaryValue = 2
                For i As Integer = 0 To 2
                    ' Names run XS1 to XS3, which WriteAux's "XS" & number refers back to.
                    .XSect(i).Initialize() : .XSect(i).Name = "XS" & i + 1 : .XSect(i).LookupName = "NONE" : .XSect(i).Length = 5280
                Next
            End With
        End With
        ' The HNP is saved only after Hydro is complete, and the library is emptied before the XSG
        ' is written so it holds no sections.
        SaveHNPFile(Project.HNPFile)
        XSectLibrary.Initialize()
        SaveXSGFile(Project.XSGFile)
        ' Lateral inflow at section 2, withdrawal at 3 and the upstream boundary at 1, each a flow
        ' of 10.
        WriteAux(Project.LatFileH, enumFileType.LATH, 2)
        WriteAux(Project.WitFile, enumFileType.WIT, 3)
        WriteAux(Project.BranchH(0).USBCFile, enumFileType.BCFH, 1)
        ' SavePRJFile reports failure by returning False, so a failed write stops every test in
        ' the constructor.
        Assert.True(SavePRJFile(Project.FileName))
        Return Project.FileName
    End Function

    ''' <summary>
    ''' An auxiliary file of a flow of 10 at one cross section over the period of the HNP.
    ''' </summary>
    Private Shared Sub WriteAux(FileName As String, FileType As enumFileType, XSect As Integer)
        ' A WIT file gets one constituent and the other kinds ConstDim; only constituent 0 is
        ' marked used.
        Dim Aux As New clsAux(FileName, FileType) With {.NumConst = IIf(FileType = enumFileType.WIT, 1, ConstDim), .BCType = enumBCType.Flow}
        Aux.ConstUsed(0) = True
        ' Keyed 0 and named from the number, so XSect 2 gives "XS2".
        Aux.XSect.Add(0, New clsXSectAux("XS" & XSect, XSect))
        Aux.DateTime.AddRange({Hydro.StartDate, Hydro.EndDate})
        For c As Integer = 0 To Aux.NumConst - 1
            ' Two values per constituent, one for each of the two times added above.
            Aux.XSect(0).Result(c).AddRange({10, 10})
        Next
        ' SaveAuxFile signals failure with False, which fails the caller.
        Assert.True(SaveAuxFile(Aux))
    End Sub

    ''' <summary>
    ''' File > Open, choosing PRJ in the open dialog.
    ''' </summary>
    Private Sub OpenProject()
        ' Queued before the click, since the open dialog appears inside it and becomes Shown(0).
        Typed.Enqueue(PRJ)
        Main.mnuFileOpen.PerformClick()
    End Sub

    ''' <summary>
    ''' The box's Edit button, then Save As Name in the editor (OK to the update prompt) and Save Project.
    ''' </summary>
    Private Sub EditAndSaveAs(Button As Button, Name As String)
        ' The editor is left open for the test to drive; the update prompt and the save dialog
        ' still get Respond.
        User = Sub(f) If Not TypeOf f Is frmAux Then Respond(f)
        ' The lines below drive the editor through AuxForm once this click has opened it.
        Button.PerformClick()
        ' Queued only after the editor is open, because opening it asks for no text and the save
        ' dialog is the next to take one.
        Typed.Enqueue(InFolder(Name))
        AuxForm.mnuFileSaveAs.PerformClick()
        ' Saving the project writes the editor's new file name into the PRJ.
        Main.mnuFileSave.PerformClick()
    End Sub

    Private Shared Sub Raise(Ctl As Control, Method As String, e As EventArgs)
        ' Calls a non-public instance handler by name with one event-args object, raising events
        ' the controls give no public way to raise.
        Ctl.GetType.GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl, {e})
    End Sub

    ''' <summary>
    ''' A click on a toolbar item as the user makes it (Mono's PerformClick raises only the item's Click).
    ''' </summary>
    Private Shared Sub Click(Item As ToolStripItem)
        ' Goes through the owning strip's OnItemClicked, so handlers attached to the strip's
        ' ItemClicked run as well.
        Raise(Item.Owner, "OnItemClicked", New ToolStripItemClickedEventArgs(Item))
    End Sub

    ''' <summary>
    ''' A click on the arrow of a split button, which drops its menu.
    ''' </summary>
    Friend Shared Sub DropMenu(Button As Control)
        ' The press lands 4 pixels inside the right edge, where the arrow is; a button 75 wide is
        ' pressed at x 71, y 4.
        Raise(Button, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, Button.Width - 4, 4, 0))
    End Sub

    Private Shared Function CommandLine(Id As Integer) As String
        Try
            ' Linux keeps each process's arguments, separated by NUL characters, in this file.
            Return File.ReadAllText("/proc/" & Id & "/cmdline")
        Catch ex As IOException
            ' A process that ends between being listed and being read has no file left to read;
            ' the empty text matches nothing.
            Return ""
        End Try
    End Function

    Private Function Picture() As Byte()
        Using ms As New MemoryStream
            ' Encoded as a bitmap so two drawings can be compared byte for byte.
            Main.picDiagram.Image.Save(ms, Drawing.Imaging.ImageFormat.Bmp)
            Return ms.ToArray
        End Using
    End Function

    <Fact>
    Public Sub OpenShowsTheFilesDrawsTheDiagramAndSaveWritesTheSameProject()
        ' Read before the window touches the file, so the save further down must reproduce it
        ' exactly.
        Dim Written As String = File.ReadAllText(PRJ)
        OpenProject()
        Assert.Equal(InFolder("river.hnp"), Main.txtHnp.Text)
        Assert.Equal(InFolder("river.wit"), Main.txtWit.Text)
        ' A boundary file is shown with its branch and end after the path.
        Assert.Equal(InFolder("river.bcf") & " <US Branch 1>", Main.cboBcfH.Text)
        Assert.Contains("river.prj", Main.Text)

        ' Selecting the second tab draws the diagram, which Picture needs.
        Main.SSTabMain.SelectedIndex = 1
        Dim Plain As Byte() = Picture()
        Main.btnCheckAll.PerformClick()
        ' Only a changed drawing proves the click redrew it.
        Assert.NotEqual(Plain, Picture())

        Main.mnuFileSave.PerformClick()
        Assert.Equal(Written, File.ReadAllText(PRJ))
        ' Saving keeps the previous file with ".bak" appended.
        Assert.True(File.Exists(PRJ & ".bak"))
        ' Only the open dialog may have shown; any message box while drawing or saving fails the
        ' test.
        Assert.Empty(Shown.Skip(1))
    End Sub

    <Fact>
    Public Sub SaveAsCloseAndOpenLast()
        OpenProject()
        Dim Copy As String = InFolder("copy.prj")
        Typed.Enqueue(Copy)
        ' The save dialog takes copy.prj.
        Main.mnuFileSaveAs.PerformClick()
        Assert.Equal(File.ReadAllText(PRJ), File.ReadAllText(Copy))
        Assert.Contains("copy.prj", Main.Text)
        ' Closing empties the boxes and hides the tabs.
        Main.mnuFileClose.PerformClick()
        Assert.Equal("(Not Specified)", Main.txtHnp.Text)
        Assert.False(Main.SSTabMain.Visible)
        ' Reopens the most recent project, which Save As has just made copy.prj; the Recent Files
        ' section this touches is restored in Dispose.
        Click(Main.ToolStripButton2)
        Assert.Equal(Copy, Project.FileName)
        Assert.Equal(InFolder("river.hnp"), Main.txtHnp.Text)
        ' Exactly two windows: reopening showed no dialog or message.
        Assert.Equal({"Open", "Save Project As"}, Shown)
    End Sub

    <Fact>
    Public Sub OpeningAProjectWhoseFilesMovedOffersToResetPaths()
        ' Every path in the PRJ now points to a folder that does not exist.
        File.WriteAllText(PRJ, File.ReadAllText(PRJ).Replace(Folder, "/moved"))
        OpenProject()
        ' Shown(0) is the open dialog, Shown(1) lists the missing files and Shown(2) asks to reset
        ' paths, which Respond accepts with OK.
        Assert.StartsWith("Attention: the following files", Shown(1))
        Assert.StartsWith("This will reset all data files paths", Shown(2))
        Assert.Equal(3, Shown.Count)
        Assert.True(File.Exists(Main.txtWit.Text))
        Assert.True(File.Exists(Project.BranchH(0).USBCFile))
        ' Resetting also rewrote the PRJ on disk.
        Assert.DoesNotContain("/moved", File.ReadAllText(PRJ))
    End Sub

    <Fact>
    Public Sub OpenIsRefusedWhileAnEditorKeepsItsChanges()
        OpenProject()
        File.Copy(PRJ, InFolder("copy.prj"))
        ' The editor stays open; a prompt offering Yes is cancelled and any other window gets
        ' Respond.
        User = Sub(f)
                   If TypeOf f Is frmAux Then Return
                   If Buttons(f).Any(Function(b) b.Text.Replace("&", "") = "Yes") Then Press(f, "Cancel") Else Respond(f)
               End Sub
        Main.mnuEditLatH.PerformClick()
        ' Changing the description leaves the editor with unsaved changes.
        AuxForm.txtDescription1.Text = "Edited inflows"
        ' The open dialog still appears and takes copy.prj; the project it names is what the
        ' asserts show was not loaded.
        Typed.Enqueue(InFolder("copy.prj"))
        Main.mnuFileOpen.PerformClick()
        Assert.Equal(PRJ, Project.FileName)
        Assert.Contains("river.prj", Main.Text)
        ' The editor survived the refused open.
        Assert.False(AuxForm.IsDisposed)
    End Sub

    <Fact>
    Public Sub UndoTakesBackTheLastEdit()
        OpenProject()
        ' The box is made active so the toolbar button acts on it.
        Main.ActiveControl = Main.txtDescription
        Main.txtDescription.Select(Main.txtDescription.TextLength, 0)
        ' Replacing an empty selection at the end appends the text the way typing would.
        Main.txtDescription.SelectedText = " and more"
        Assert.Equal("Test river and more", Main.txtDescription.Text)
        ' ToolStripButton8 is expected to undo the append.
        Click(Main.ToolStripButton8)
        Assert.Equal("Test river", Main.txtDescription.Text)
    End Sub

    <Fact>
    Public Sub ReplaceChangesTheFolderOfEveryFile()
        OpenProject()
        'a quality boundary on a branch past the last hydrodynamic one
        Project.NumBranchesQ = 2 : Project.BranchQ(1).DSBCFile = InFolder("trib.bcf")
        ' The first input box takes the text to find and the second its replacement.
        Typed.Enqueue(Folder) : Typed.Enqueue("/elsewhere")
        Main.mnuEditReplace.PerformClick()
        Assert.Equal("/elsewhere/river.hnp", Main.txtHnp.Text)
        Assert.Equal("/elsewhere/river.bcf <US Branch 1>", Main.cboBcfH.Text)
        Assert.Equal("/elsewhere/trib.bcf", Project.BranchQ(1).DSBCFile)
        Assert.True(Project.Modified)
        'Reset Paths puts it in the project's folder too
        Project.BranchQ(1).DSBCFile = "/moved/trib.bcf"
        Main.mnuEditResetPaths.PerformClick()
        ' Separators are normalised because the path may be joined with a backslash.
        Assert.Equal("/elsewhere/trib.bcf", Project.BranchQ(1).DSBCFile.Replace("\", "/"))
    End Sub

    <Fact>
    Public Sub ArchiveHoldsTheProjectAndEveryFileItNames()
        OpenProject()
        'a quality boundary on a branch past the last hydrodynamic one
        File.Copy(InFolder("river.bcf"), InFolder("trib.bcf"))
        Project.NumBranchesQ = 2 : Project.BranchQ(1).USBCFile = InFolder("trib.bcf")
        Typed.Enqueue(InFolder("river.zip"))
        Main.mnuFileArchive.PerformClick()
        Using Zip As New ICSharpCode.SharpZipLib.Zip.ZipFile(InFolder("river.zip"))
            ' Names are compared without folders and sorted; seven entries, the project and each
            ' file it names, once each.
            Assert.Equal({"river.bcf", "river.hnp", "river.lat", "river.prj", "river.wit", "river.xsg", "trib.bcf"}, Zip.Cast(Of ICSharpCode.SharpZipLib.Zip.ZipEntry).Select(Function(z) Path.GetFileName(z.Name)).OrderBy(Function(n) n))
        End Using
        ' The last message box reports the archive.
        Assert.StartsWith("Archive file", Shown.Last)
    End Sub

    <Fact>
    Public Sub EditMenuButtonAndLinkOpenTheFilesInTheirEditors()
        OpenProject()
        ' Editors stay open so they can be counted below.
        User = Sub(f) If Not TypeOf f Is frmAux Then Respond(f)
        Main.mnuEditLatH.PerformClick()
        Main.btnWit.PerformClick()
        ' The link label is raised with its first link, as a click on it would.
        Raise(Main.lnkXsg, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Main.lnkXsg.Links(0)))
        ' Skip(1) passes over the main window, which opened first; the three editors follow in the
        ' order they were opened.
        Assert.Equal({"Lateral Inflow File - river.lat", "Withdrawal File - river.wit", "Cross Section Library - river.xsg"}, Application.OpenForms.Cast(Of Form).Skip(1).Select(Function(f) f.Text))
    End Sub

    <Fact>
    Public Sub BcfEditedFromItsBoxAndSavedAsAnotherFileStaysOnItsBranch()
        OpenProject()
        EditAndSaveAs(Main.btnBcfH, "new.bcf")
        ' The new file keeps the branch tag of the one it replaced.
        Assert.Equal(InFolder("new.bcf") & " <US Branch 1>", Main.cboBcfH.Text)
        Assert.Contains(InFolder("new.bcf"), File.ReadAllText(PRJ))
    End Sub

    <Fact>
    Public Sub SecondMetFileEditedFromItsBoxAndSavedAsAnotherFileKeepsTheFirst()
        For Each Name As String In {"a.met", "b.met"}
            ' Tab-separated MET files; only the version header keeps its spaces.
            File.WriteAllLines(InFolder(Name), {"DorteVan Version: 2.1.3", "Met", "", "", "0.1", "35 -84 75", vbTab & "1" & vbTab & "1" & vbTab & "3" & vbTab & "2" & vbTab & "WET",
                               "2020 6 1 0 1 0 70 60 29.92 100", "2020 6 2 0 1 0 70 60 29.92 100", "9999 1 1 0", "XS1", "XS3"}.Select(Function(l) If(l.StartsWith("DorteVan"), l, l.Replace(" ", vbTab))))
        Next
        'the project names MET files only beside a QNP
        File.WriteAllText(InFolder("river.qnp"), "DorteVan Version: 2.1.3")
        ' The PRJ is extended and saved directly before the window opens it.
        Assert.True(LoadPRJFile(PRJ))
        Project.QNPFile = InFolder("river.qnp")
        Project.NumMetFiles = 2 : Project.MetFile(0) = InFolder("a.met") : Project.MetFile(1) = InFolder("b.met")
        Assert.True(SavePRJFile(PRJ))
        OpenProject()
        ' The second file is selected, so only that entry may change.
        Main.cboMet.SelectedIndex = 1
        EditAndSaveAs(Main.btnMet, "new.met")
        ' The first MET entry stays and only the selected second one becomes new.mat.
        Assert.Equal({InFolder("a.met"), InFolder("new.met")}, Main.cboMet.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub ButtonMenuRemovesAndSelectsFilesAsTheFileTypeAllows()
        OpenProject()
        ' For a BCF box the Create item is disabled.
        DropMenu(Main.btnBcfH)
        Assert.False(Main.mnuOpenCreate.Enabled)
        File.Copy(InFolder("river.bcf"), InFolder("other.bcf"))
        Typed.Enqueue(InFolder("other.bcf"))
        ' Selecting an existing file swaps it in on the same branch.
        Main.mnuOpenSelect.PerformClick()
        Assert.Equal(InFolder("other.bcf") & " <US Branch 1>", Main.cboBcfH.Text)

        DropMenu(Main.btnWit)
        ' For the WIT box Remove is enabled and empties the box.
        Assert.True(Main.mnuOpenRemove.Enabled)
        Main.mnuOpenRemove.PerformClick()
        Assert.Equal("(Not Specified)", Main.txtWit.Text)
    End Sub

    <Fact>
    Public Sub SelectExistingFileReplacesAFileWithNoBranch()
        OpenProject()
        File.Copy(InFolder("river.wit"), InFolder("other.wit"))
        ' Queued first; the dialog appears only when Select is clicked.
        Typed.Enqueue(InFolder("other.wit"))
        DropMenu(Main.btnWit)
        Main.mnuOpenSelect.PerformClick()
        Assert.Equal(InFolder("other.wit"), Main.txtWit.Text)
    End Sub

    <Fact>
    Public Sub DiagramZoomsCopiesSavesAndPrints()
        OpenProject()
        ' The print dialog is cancelled so nothing is sent to a printer.
        User = Sub(f) If f.Text = "Print" Then Press(f, "Cancel") Else Respond(f)
        Main.SSTabMain.SelectedIndex = 1
        Main.mnuDiagramZoom200.PerformClick()
        ' At 200 % the drawing is wider than the box and gets a scroll bar.
        Assert.True(Main.hsNetwork.Visible)
        Main.trkZoom.Value = 1
        ' Setting Value does not raise Scroll, so OnScroll is called as a drag would.
        Raise(Main.trkZoom, "OnScroll", EventArgs.Empty)
        Assert.True(Main.mnuDiagramZoomAuto.Checked)
        Assert.False(Main.hsNetwork.Visible)

        ' Cleared first, so an image afterwards can only come from Copy.
        Clipboard.Clear()
        Main.mnuEditCopy.PerformClick()
        Assert.True(Clipboard.ContainsImage)
        Typed.Enqueue(InFolder("diagram.png"))
        Main.mnuDiagramSave.PerformClick()
        ' Using disposes the image, which releases the file before Dispose deletes the folder.
        Using Saved As Image = Image.FromFile(InFolder("diagram.png"))
            Assert.Equal(Main.picDiagram.Width, Saved.Width)
        End Using
        Main.mnuDiagramPrint.PerformClick()
        ' Three dialogs and no message box.
        Assert.Equal({"Open", "Save Network Diagram", "Print"}, Shown)
    End Sub

    <Fact>
    Public Sub DiagramDrawsAtEveryZoom()
        OpenProject()
        Main.SSTabMain.SelectedIndex = 1
        'Setting the scroll bars' ranges raised their ValueChanged, and so a redraw, inside the one drawing
        For Each Item As ToolStripMenuItem In {Main.mnuDiagramZoom300, Main.mnuDiagramZoom500, Main.mnuDiagramZoom1000}
            ' Each zoom redraws; a redraw started from within the drawing would show up as a
            ' message box in Shown.
            Item.PerformClick()
        Next
        Assert.Equal({"Open"}, Shown)
        'at 1000 % the last value the scroll bar reaches shows the upstream end, at its Maximum
        With Main.hsNetwork
            ' The largest value a user can scroll to is Maximum - LargeChange + 1; with Maximum
            ' 1000 and LargeChange 100 that is 901.
            .Value = .Maximum - .LargeChange + 1
            ' The form's private field is read by reflection and ScaleX is called late bound
            ' through Object.
            Dim Scaled As Object = GetType(frmProject).GetField("ScaledPicture", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main)
            ' Scaled to pixels, the range from that value to Maximum must fit within the box's
            ' width.
            Assert.InRange(CSng(Scaled.ScaleX(.Maximum) - Scaled.ScaleX(.Value)), 0, Main.picDiagram.Width)
        End With
        'a box narrowed to no width draws nothing
        Main.picDiagram.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        Main.picDiagram.Width = 0
        ' Redrawing a box of no width must raise no message box.
        Main.mnuDiagramZoom200.PerformClick()
        Assert.Equal({"Open"}, Shown)
    End Sub

    <Fact>
    Public Sub DiagramDrawsTheWithdrawals()
        OpenProject()
        Main.SSTabMain.SelectedIndex = 1
        Dim Plain As Byte() = Picture()
        ' Checking the box redraws at once.
        Main.chkWithdrawals.Checked = True
        Assert.True(Main.chkWithdrawals.Checked)
        Assert.NotEqual(Plain, Picture())
    End Sub

    <Fact>
    Public Sub DiagramShowsAProjectOpenedOnItsTab()
        Main.SSTabMain.SelectedIndex = 1
        ' With no project there is nothing to draw, even on the diagram tab.
        Assert.Null(Main.picDiagram.Image)
        OpenProject()
        Assert.NotNull(Main.picDiagram.Image)
    End Sub

    <Fact>
    Public Sub DiagramShowsTheFilesThatReplacedOthersAsReopeningDoes()
        OpenProject()
        Main.SSTabMain.SelectedIndex = 1
        ' Withdrawals are shown, so replacing the WIT file changes the drawing.
        Main.chkWithdrawals.Checked = True
        Dim Plain As Byte() = Picture()
        Main.SSTabMain.SelectedIndex = 0
        File.Copy(InFolder("river.bcf"), InFolder("other.bcf"))
        ' The new withdrawal sits at section 1 instead of 3.
        WriteAux(InFolder("other.wit"), enumFileType.WIT, 1)
        For Each b As Control In {Main.btnBcfH, Main.btnWit}
            ' One name per box, queued before its menu is used.
            Typed.Enqueue(InFolder(If(b Is Main.btnWit, "other.wit", "other.bcf")))
            DropMenu(b)
            Main.mnuOpenSelect.PerformClick()
        Next
        Main.SSTabMain.SelectedIndex = 1
        Dim Replaced As Byte() = Picture()
        ' The diagram follows the replaced files without reopening.
        Assert.NotEqual(Plain, Replaced)
        Main.mnuFileSave.PerformClick()
        Main.SSTabMain.SelectedIndex = 0
        OpenProject()
        Main.SSTabMain.SelectedIndex = 1
        ' The drawing after save and reopen matches the one made live, byte for byte.
        Assert.Equal(Replaced, Picture())
    End Sub

    <Fact>
    Public Sub OtherFilesAreAddedDroppedViewedRemovedAndSaved()
        OpenProject()
        Dim Notes As String = InFolder("notes.txt")
        File.WriteAllText(Notes, "notes")
        ' The third tab holds the list of other files.
        Main.SSTabMain.SelectedIndex = 2
        Typed.Enqueue(InFolder("river.xsg"))
        Click(Main.tbFileListAdd)
        ' A FileDrop data object carries notes.txt as a drag from the desktop would.
        Raise(Main.lvFileList, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {Notes}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        ' In the first view the list shows file names only.
        Assert.Equal({"river.xsg", "notes.txt"}, Main.lvFileList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Click(Main.tbFileListSmIcon)
        Assert.Equal(View.SmallIcon, Main.lvFileList.View)
        ' In small-icon view the full path is shown.
        Assert.Equal(Notes, Main.lvFileList.Items(1).Text)
        Main.lvFileList.Items(0).Selected = True
        ' Removes the selected first entry, river.xsg.
        Click(Main.RemoveFileToolStripMenuItem)
        Main.mnuFileSave.PerformClick()
        Assert.True(LoadPRJFile(PRJ))
        Assert.Equal(1, Project.NumOtherFiles)
        ' After saving, only notes.txt remains in the project.
        Assert.Equal(Notes, Project.OtherFile(0))
    End Sub

    <Fact>
    Public Sub FileMenuCreatesOpensAndBuildsInputFiles()
        OpenProject()
        User = Sub(f) If Not TypeOf f Is frmAux Then Respond(f)
        ' Creates a new lateral inflow editor with no dialog.
        Main.mnuFileCreateLat.PerformClick()
        Typed.Enqueue(InFolder("river.wit"))
        Main.mnuFileOpenWit.PerformClick()
        ' The created editor and the opened one.
        Assert.Equal(2, Application.OpenForms.OfType(Of frmAux).Count)
        Assert.Contains(Application.OpenForms.OfType(Of frmAux), Function(f) f.Text = "Withdrawal File - river.wit")
        Main.tbBuildLat.PerformClick()
        ' The build shows an introductory box, then the builder window, with no error box.
        Assert.Contains(Shown, Function(t) t.StartsWith("This routine will build a new Auxiliary file"))
        Assert.Contains("DorteVan Auxiliary Input File Builder (Lat)", Shown)
        Assert.DoesNotContain("DorteVan Error", Shown)
    End Sub

    <Fact>
    Public Sub OpeningInputFilesThatFailToLoadShowsOnlyTheirMessage()
        OpenProject()
        For Each Name As String In {"newer.hnp", "newer.qnp"}
            ' The header names a version the program takes as newer than its own.
            File.WriteAllText(InFolder(Name), "DorteVan Version: 99" & vbCrLf)
            Typed.Enqueue(InFolder(Name))
        Next
        Main.mnuFileOpenHnp.PerformClick()
        Main.mnuFileOpenQnp.PerformClick()
        ' Open, then for each file its dialog and its one message, giving 5 with the messages at 2
        ' and 4.
        Assert.Equal(5, Shown.Count)
        Assert.All({Shown(2), Shown(4)}, Sub(t) Assert.StartsWith("The file was found to be created by a newer", t))
    End Sub

    ''' <summary>
    ''' File > Import from HEC Model of a HEC-RAS geometry file of two reaches of three sections
    ''' (river stations 23 to 21 and 13 to 11), prefix A.
    ''' </summary>
    Private Sub ImportHecRas()
        Dim Lines As New List(Of String) From {"Geom Title=Basin"}
        ' Reach 2 comes first, named "Upper", then reach 1, "Lower"; stations run 23 to 21 and 13
        ' to 11.
        For Each Reach As Integer In {2, 1}
            Lines.Add("River Reach=Basin           ," & Choose(Reach, "Lower", "Upper"))
            For Station As Integer = Reach * 10 + 3 To Reach * 10 + 1 Step -1
                ' Each section is three points: 0 at 105, 10 at 100 and 20 at 105.
                Lines.AddRange({"Type RM Length L Ch R = 1 ," & Station & "     ,1000,1000,1000", "#Sta/Elev= 3", "       0     105      10     100      20     105"})
            Next
        Next
        File.WriteAllLines(InFolder("basin.g01"), Lines)
        For Each Name As String In {"basin.g01", "A", "basin.hnp", "basin.xsg"}
            ' Answers in the order asked: the geometry file, prefix A in an input box, then the
            ' HNP and XSG to write.
            Typed.Enqueue(If(Name = "A", Name, InFolder(Name)))
        Next
        Main.mnuFileImport.PerformClick()
    End Sub

    <Fact>
    Public Sub ImportFromHecModelWritesEveryReachToOneHnpNamedForTheProject()
        OpenProject()
        ' The hydro and cross-section windows the import opens stay open.
        User = Sub(f) If Not TypeOf f Is frmHydro AndAlso Not TypeOf f Is frmXSect Then Respond(f)
        'as in a program just started, no project has sized the quality branches
        Project.BranchQ = Nothing
        ImportHecRas()
        Assert.Equal(InFolder("basin.prj"), Project.FileName)
        Assert.True(LoadHNPFile(InFolder("basin.hnp"), False))
        ' The second reach continues the numbering, A-4 to A-6, after the first's A-1 to A-3.
        Assert.Equal({"XSECT A-4", "XSECT A-5", "XSECT A-6"}, Hydro.Branch(1).XSect.Take(3).Select(Function(x) x.Name))
        Assert.Equal({-1, -1}, {Hydro.Branch(0).DSBranch, Hydro.Branch(1).DSBranch})
        'saved once the diagram has read the HNP, with no QNP named
        Main.SSTabMain.SelectedIndex = 1
        Dim Boxes As Integer = Shown.Count
        Main.mnuFileSave.PerformClick()
        ' Saving after the diagram has read the HNP raises no box.
        Assert.Equal(Boxes, Shown.Count)
        Assert.True(LoadPRJFile(InFolder("basin.prj")))
    End Sub

    ''' <summary>
    ''' File > Import from HEC Model of two concatenated HEC-2 decks, each of two cross sections, on
    ''' a program just started (no hydrodynamic data set up).
    ''' </summary>
    <Fact>
    Public Sub ImportFromHec2WritesACompleteHnpAndOpensIt()
        User = Sub(f) If Not TypeOf f Is frmHydro AndAlso Not TypeOf f Is frmXSect Then Respond(f)
        ' A fresh HydroType, with nothing set up.
        Hydro = New HydroType
        ' The name is followed by the first field right-aligned in 6 columns and the rest in 8; NC
        ' with 0.1, 0.1, 0.035 gives "NC" + "   0.1" + "     0.1" + "   0.035".
        Dim Card = Function(Name As String, Fields As String()) Name & Fields(0).PadLeft(6) & String.Concat(Fields.Skip(1).Select(Function(v) v.PadLeft(8)))
        Dim Lines As New List(Of String)
        For Deck As Integer = 1 To 2
            Lines.AddRange({"T1 Deck " & Deck, "T2 Basin", "T3 Existing", Card("NC", {"0.1", "0.1", "0.035"})})
            For Station As Integer = 1 To 2
                ' Section ids 101, 102, 201 and 202; the blank field still fills 8 columns,
                ' keeping 2.5 in its column.
                Lines.Add(Card("X1", {CStr(Deck * 100 + Station), "3", "0", "20", "1000", "1000", "1000", "", "2.5"}))
                Lines.Add(Card("GR", {"105", "0", "100", "10", "105", "20"}))
            Next
            Lines.AddRange({"EJ", "ER"})
        Next
        File.WriteAllLines(InFolder("basin.hc2"), Lines)
        For Each Name As String In {"basin.hc2", "A", "B", "basin.hnp", "basin.xsg"}
            ' One-letter entries are the prefixes for the two decks, A and B; the rest are file
            ' paths.
            Typed.Enqueue(If(Name.Length = 1, Name, InFolder(Name)))
        Next
        Main.mnuFileImport.PerformClick()
        Assert.DoesNotContain("DorteVan Error", Shown)
        Assert.Single(Application.OpenForms.OfType(Of frmHydro))
        Assert.True(LoadHNPFile(InFolder("basin.hnp"), False))
        Assert.Equal(2, Hydro.NumBranches)
        ' The second deck's sections come out in reverse order.
        Assert.Equal({"XSECT 2-2", "XSECT 2-1"}, Hydro.Branch(1).XSect.Take(2).Select(Function(x) x.Name))
        Assert.Equal(2000, Hydro.StartDate.Year)
        Assert.Equal(2, Hydro.NumCompSteps)
        'the X1 card's elevation adjustment raises the bed of the section and of its library shape
        Assert.Equal({102.5F, 102.5F}, Hydro.Branch(1).XSect.Take(2).Select(Function(x) x.BedElevation))
        Assert.True(LoadXSGFile(InFolder("basin.xsg")))
        Assert.All(XSectLibrary.XSects, Sub(x) Assert.Equal(102.5, x.InvertElev))
    End Sub

    <Fact>
    Public Sub ImportFromHecModelCancelledShowsTheEmptyProjectThatSaveWrites()
        OpenProject()
        ' A message box with a Cancel button is cancelled, which ends the import; anything else
        ' gets Respond.
        User = Sub(f) If f.GetType.Name = "MessageBoxForm" AndAlso Buttons(f).Any(Function(b) b.Text = "Cancel") Then Press(f, "Cancel") Else Respond(f)
        Main.mnuFileImport.PerformClick()
        Assert.Equal("(Not Specified)", Main.txtHnp.Text)
        Assert.DoesNotContain("river.prj", Main.Text)
        ' The emptied project has no file name, so Save asks for one.
        Typed.Enqueue(InFolder("empty.prj"))
        Main.mnuFileSave.PerformClick()
        ' No path from the earlier project is left in the saved file.
        Assert.DoesNotContain(InFolder("river"), File.ReadAllText(InFolder("empty.prj")))
    End Sub

    <Fact>
    Public Sub ImportFromHecModelStopsWhenItsHnpIsNotWritten()
        OpenProject()
        User = Sub(f)
                   If TypeOf f Is frmHydro OrElse TypeOf f Is frmXSect Then Return
                   ' Every Yes/No prompt is answered Yes.
                   If Buttons(f).Any(Function(b) b.Text.Replace("&", "") = "Yes") Then Press(f, "Yes") Else Respond(f)
               End Sub
        ImportHecRas()
        'Appended to the model just imported, under the same prefix, the section names repeat
        ImportHecRas()
        ' The last box names the repeated section in branch 3, the first of the appended reaches.
        Assert.StartsWith("Cross section 1 (XSECT A-1) in branch 3", Shown.Last)
        ' Writing stopped before the XSG dialog, so its name is still the only one left in the
        ' queue.
        Assert.Equal(InFolder("basin.xsg"), Typed.Single)
    End Sub

    <Fact>
    Public Sub OutputFilesAreLookedForBesideTheirInputFiles()
        OpenProject()
        Main.mnuFileOutputHnp.PerformClick()
        ' The output is sought beside the HNP, with "-H.out" in place of the extension: river.hnp
        ' gives river-H.out.
        Assert.Equal("Unable to find output file named '" & InFolder("river-H.out") & "'", Shown.Last)
    End Sub

    <Fact>
    Public Sub ListingPrintsInAPreviewAndToPdf()
        OpenProject()
        Main.mnuFilePrint.PerformClick()
        Typed.Enqueue(InFolder("listing.pdf"))
        Main.mnuFilePDF.PerformClick()
        ' A PDF file begins with "%PDF".
        Assert.StartsWith("%PDF", File.ReadAllText(InFolder("listing.pdf")))
        Assert.Equal({"Open", "Print Preview", "Save Report as PDF"}, Shown)
    End Sub

    <Fact>
    Public Sub PreferencesAddAConfigurationSetThatDefaultCfgKeeps()
        OpenProject()
        ' Taken by the input box that names the new group.
        Typed.Enqueue("Upstream")
        User = Sub(f)
                   If TypeOf f Is frmPreferences Then
                       CType(f, frmPreferences).btnNew.PerformClick()
                       ' OK writes Default.cfg into the project's folder.
                       CType(f, frmPreferences).btnOK.PerformClick()
                   Else
                       Respond(f)
                   End If
               End Sub
        Main.mnuEditPrefs.PerformClick()
        Assert.Contains("Upstream", File.ReadAllText(InFolder("Default.cfg")))
    End Sub

    <Fact>
    Public Sub PreferencesListingNamesEachItem()
        OpenProject()
        Typed.Enqueue("Upstream")
        Dim Printed As String = ""
        User = Sub(f)
                   If TypeOf f Is frmPreferences Then
                       With CType(f, frmPreferences)
                           .btnNew.PerformClick() : .mnuPreview.PerformClick() : .btnCancel.PerformClick()
                       End With
                   Else
                       ' The listing text is taken from the preview before Respond closes it.
                       If f.Text = "Print Preview" Then Printed = f.AccessibleDescription
                       Respond(f)
                   End If
               End Sub
        Main.mnuEditPrefs.PerformClick()
        ' Lines in the listing are separated by line feeds.
        Assert.Contains("Item" & vbLf & "Parameter Code" & vbLf & arConstituentID(0), Printed)
    End Sub

    ''' <summary>Opens Preferences, drives it with Body and answers every other window.</summary>
    Private Sub Preferences(Body As Action(Of frmPreferences))
        ' Replaces User for the rest of the test.
        User = Sub(f)
                   If TypeOf f Is frmPreferences Then Body(CType(f, frmPreferences)) Else Respond(f)
               End Sub
        Main.mnuEditPrefs.PerformClick()
    End Sub

    <Fact>
    Public Sub PreferencesRenameAndDeleteTheSelectedGroup()
        OpenProject()
        ' Taken in turn by New, Rename and the second New.
        For Each Name As String In {"Upstream", "Downstream", "Spare"}
            Typed.Enqueue(Name)
        Next
        Preferences(Sub(p)
                        ' Upstream is created, then renamed to Downstream.
                        p.btnNew.PerformClick() : p.btnRename.PerformClick()
                        ' Spare is created and selected, then deleted.
                        p.btnNew.PerformClick() : p.btnDelete.PerformClick()
                        p.btnOK.PerformClick()
                    End Sub)
        Dim Cfg As String = File.ReadAllText(InFolder("Default.cfg"))
        Assert.Contains("Downstream", Cfg)
        Assert.DoesNotContain("Upstream", Cfg)
        Assert.DoesNotContain("Spare", Cfg)
    End Sub

    <Fact>
    Public Sub PreferencesNewWithEveryGroupDeletedAsksNothing()
        OpenProject()
        Typed.Enqueue("Upstream")
        Preferences(Sub(p)
                        ' Deletes once for each group present at the start.
                        For i As Integer = 1 To p.cboConfig.Items.Count
                            p.btnDelete.PerformClick()
                        Next
                        Try
                            p.btnNew.PerformClick()
                        Finally
                            ' Cancel runs even when New throws, so the window closes and the
                            ' asserts still run.
                            p.btnCancel.PerformClick()
                        End Try
                    End Sub)
        Assert.DoesNotContain("New Configuration Group", Shown)
        Assert.DoesNotContain("DorteVan Error", Shown)
    End Sub

    <Fact>
    Public Sub HelpAboutUpdatesAndWRDBSayWhatIsThere()
        Dim Versions As String = ""
        User = Sub(f)
                   ' Read before Respond closes the About box.
                   If TypeOf f Is frmAbout Then Versions = CType(f, frmAbout).lblVersion.Text & CType(f, frmAbout).lblVersionRiv1H.Text & CType(f, frmAbout).lblVersionRiv1Q.Text
                   Respond(f)
               End Sub
        Main.mnuHelpAbout.PerformClick()
        Assert.StartsWith("DorteVan Version: 3.0.0.0", Versions)
        Assert.Contains("Riv1H Version:", Versions)
        Assert.DoesNotContain("Unknown", Versions)
        'The engines' build dates are those of their files beside the program
        Assert.DoesNotContain("1601", Versions)
        ' A folder that holds no program versions.
        Project.UpdateLocation = Folder
        Main.mnuHelpUpdates.PerformClick()
        Assert.StartsWith("No DorteVan versions were found", Shown.Last)
        ' _Toolbar_Button13 reports whether WRDB is installed.
        Click(Main._Toolbar_Button13)
        Assert.StartsWith("The Water Resources Database (WRDB) program is not installed", Shown.Last)
    End Sub

    <Fact>
    Public Sub BMDUtilityStartsTheProgramBesideDorteVan()
        ' Process ids present before the click, so the new one can be told apart.
        Dim Before As Integer() = Process.GetProcesses.Select(Function(p) p.Id).ToArray
        Main.mnuFileBMDUtil.PerformClick()
        'The new process runs DorteVan's own command line until it has loaded the program
        Dim Started As Process = Nothing
        ' Polls up to 50 times, 100 ms apart, about five seconds in all.
        For i As Integer = 1 To 50
            Threading.Thread.Sleep(100)
            ' The new process is matched by BMDUtil.exe's full path in its command line.
            Started = Process.GetProcesses.FirstOrDefault(Function(p) Not Before.Contains(p.Id) AndAlso CommandLine(p.Id).Contains(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BMDUtil.exe")))
            If Started IsNot Nothing Then Exit For
        Next
        Assert.NotNull(Started)
        ' Killed so the program does not outlive the test.
        Started.Kill()
    End Sub

End Class
