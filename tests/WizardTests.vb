Imports System.IO
Imports System.Windows.Forms
Imports DorteVan
Imports Xunit

''' <summary>
''' File > New: the New Project wizard is filled in through its controls while File > New waits on
''' it, then the project window and the program's loaders read back what Finish wrote. A timer
''' stands in for the user, so no dialog is left waiting.
''' </summary>
Public Class WizardTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own empty folder, and
    ''' Dispose deletes it with everything written there.
    ''' </summary>
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "wiz" & Guid.NewGuid.ToString("N"))).FullName
    ''' <summary>
    ''' Holds the type name of each error or message box the timer closed; most tests expect none,
    ''' and the refusal theory expects exactly one MessageBoxForm.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread's message loop, so it keeps firing while File
    ''' &gt; New blocks inside the wizard's dialog loop.
    ''' </summary>
    Private ReadOnly User As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Used once: the first tick that finds a visible wizard takes it and clears it.
    ''' </summary>
    Private Fill As Action(Of frmWizard)

    ''' <summary>The timer fills in the wizard once it is up and clicks Finish, and closes (and counts) message boxes.</summary>
    Public Sub New()
        ' Autoload and update checks are switched off before any project window exists, so startup
        ' opens nothing that would block or be counted in Messages.
        SaveSetting(REGAPP, "General", "AutoLoad", "False")
        SaveSetting(REGAPP, "General", "CheckUpdates", "False")
        AddHandler User.Tick, Sub()
                                  ' The list is a snapshot because closing a form inside the loop
                                  ' changes Application.OpenForms.
                                  For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                      ' The wizard is only touched once it is shown and only while
                                      ' Fill is set; the refusal theory never sets Fill, so its
                                      ' wizard is left alone.
                                      If TypeOf f Is frmWizard AndAlso f.Visible AndAlso Fill IsNot Nothing Then
                                          ' Fill is cleared before the call so a tick nested in
                                          ' Filling or in Finish's message box cannot fill and
                                          ' click a second time.
                                          Dim Filling As Action(Of frmWizard) = Fill
                                          Fill = Nothing
                                          Filling(f)
                                          CType(f, frmWizard).btnFinish.PerformClick()
                                      ElseIf TypeOf f Is frmError OrElse f.GetType.Name = "MessageBoxForm" Then
                                          Messages.Add(f.GetType.Name)
                                          ' Closing the box lets the code that showed it continue,
                                          ' so the test is not left waiting.
                                          f.Close()
                                      End If
                                  Next
                              End Sub
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        User.Dispose()
        ' Recursive delete removes the project and every auxiliary file the wizard wrote.
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>File > New in the project window, with Filling choosing the wizard's option and entries.</summary>
    Private Function FileNew(Filling As Action(Of frmWizard)) As frmProject
        ' The timer must run before the click, because mnuFileNew.PerformClick does not return
        ' until the wizard has closed.
        User.Start()
        Dim Main As New frmProject With {.ShowGettingStarted = False}
        Main.Show()
        Fill = Filling
        ' Returns after the timer's Finish click has written the files and the project window has
        ' read them back.
        Main.mnuFileNew.PerformClick()
        Return Main
    End Function

    <Fact>
    Public Sub ModelOptionWritesOneBranchModelThatLoads()
        Dim PRJ As String = Path.Combine(Dir, "river.prj")
        Dim Main As frmProject = FileNew(Sub(w)
                                             w.txtFileP.Text = PRJ
                                             w.txtBranchName.Text = "Main Stem"
                                             w.txtNumXSects.Text = "5"
                                             w.txtUSFlow.Text = "250"
                                             w.txtConst_1.Text = "7.5"
                                         End Sub)
        Assert.Equal(PRJ, Project.FileName)
        ' The hydro file takes the project's base name with the hnp extension.
        Assert.Equal(Path.Combine(Dir, "river.hnp"), Main.txtHnp.Text)
        Assert.True(LoadHNPFile(Project.HNPFile, False))
        Assert.Equal("Main Stem", Hydro.Branch(0).Name)
        Assert.Equal(5, Hydro.Branch(0).NumXSects)
        'The upstream end reads its boundary file; the downstream end, with none, keeps its depth
        Assert.Equal(0.0F, Hydro.Branch(0).USBoundaryValue)
        Assert.True(Hydro.Branch(0).DSBoundaryValue > 0)
        ' Boundary files are named from the project's base name plus _US or _DS.
        Assert.Equal(Path.Combine(Dir, "river_US.bcf"), Project.BranchQ(0).USBCFile)
        Assert.True(LoadQNPFile(Project.QNPFile, False))
        ' With 5 cross sections named from 1, index 4 is the last one, "XSect 5".
        Assert.Equal("XSect 5", Qual.Branch(0).XSect(4).Name)
        ' The 7.5 typed into txtConst_1 comes back as the DO_ initial condition.
        Assert.Equal(7.5F, Qual.Branch(0).XSect(4).InitialCond(enumConstituent.DO_))
        Dim Bcf As New clsAux(Project.BranchH(0).USBCFile, enumFileType.BCFH)
        Assert.True(LoadAuxFile(Bcf))
        ' The upstream flow entry of 250 becomes the first value of the boundary file's first
        ' cross section.
        Assert.Equal(250.0F, Bcf.XSect(0).Result(enumConstituent.Flow)(0))
        Assert.Empty(Messages)
        Main.Dispose()
    End Sub

    <Fact>
    Public Sub ProjectOptionWritesEachCheckedFileUnderTheProjectsName()
        Dim PRJ As String = Path.Combine(Dir, "basin.prj")
        Dim Main As frmProject = FileNew(Sub(w)
                                             w.optCreateProject.Checked = True
                                             w.txtFileP.Text = PRJ
                                             w.chkFileWit.Checked = False
                                         End Sub)
        ' The unchecked file is neither named in the project nor shown.
        Assert.Equal("(Not Specified)", Main.txtWit.Text)
        Assert.True(LoadHNPFile(Project.HNPFile, False))
        ' Unlike the model option, the project option writes a downstream boundary value of zero.
        Assert.Equal(0.0F, Hydro.Branch(0).DSBoundaryValue)
        Assert.True(LoadXSGFile(Project.XSGFile))
        Assert.True(LoadQNPFile(Project.QNPFile, False))
        For Each Aux As clsAux In {New clsAux(Project.LatFileH, enumFileType.LATH), New clsAux(Project.BranchH(0).DSBCFile, enumFileType.BCFH),
                                   New clsAux(Project.PowFile, enumFileType.POW), New clsAux(Project.MetFile(0), enumFileType.MET)}
            ' The file name is the failure message, so a failing run shows which file did not
            ' load.
            Assert.True(LoadAuxFile(Aux), Aux.FileName)
        Next
        Assert.Equal(Path.Combine(Dir, "basin_DS.bcf"), Project.BranchH(0).DSBCFile)
        Assert.Empty(Messages)
        Main.Dispose()
    End Sub

    <Fact>
    Public Sub ProjectOptionsMetFileOpensInItsEditorWithNoWarning()
        Dim Main As frmProject = FileNew(Sub(w)
                                             w.optCreateProject.Checked = True
                                             w.txtFileP.Text = Path.Combine(Dir, "met.prj")
                                         End Sub)
        ' Messages staying empty shows the met file opened without a warning box.
        Main.btnMet.PerformClick()
        Assert.Single(Application.OpenForms.OfType(Of frmAux))
        ' Application.OpenForms is shared by the whole process, so the editor is disposed rather
        ' than left for later tests.
        Application.OpenForms.OfType(Of frmAux).Single.Dispose()
        Assert.Empty(Messages)
        Main.Dispose()
    End Sub

    <Fact>
    Public Sub ProjectOptionGivesANewQualityFileThePeriodOfTheExistingHydroFile()
        ' The first run writes river.hnp covering 1 to 4 March; only its window is disposed.
        FileNew(Sub(w)
                    w.txtFileP.Text = Path.Combine(Dir, "river.prj")
                    w.dtStartH.Value = New Date(2021, 3, 1) : w.dtEndH.Value = New Date(2021, 3, 4)
                End Sub).Dispose()
        Dim Main As frmProject = FileNew(Sub(w)
                                             w.optCreateProject.Checked = True
                                             w.txtFileP.Text = Path.Combine(Dir, "basin.prj")
                                             ' The wizard is pointed at the existing hydro file
                                             ' instead of creating one.
                                             w.txtFileH.Text = Path.Combine(Dir, "river.hnp")
                                         End Sub)
        Assert.True(LoadQNPFile(Project.QNPFile, False))
        Assert.Equal({New Date(2021, 3, 1), New Date(2021, 3, 4)}, {Qual.StartDate, Qual.EndDate})
        Main.Dispose()
    End Sub

    <Fact>
    Public Sub EmptyOptionWritesAProjectNamingNoFiles()
        Dim PRJ As String = Path.Combine(Dir, "empty.prj")
        'the daily average BMD of a project opened before
        Project.RunOptions.BMDMainHDA = True : Project.RunOptions.FileMainHDA = Path.Combine(Dir, "p1_daily.bmd")
        Dim Main As frmProject = FileNew(Sub(w)
                                             w.optEmptyProject.Checked = True
                                             w.txtFileP.Text = PRJ
                                         End Sub)
        Assert.True(File.Exists(PRJ))
        ' The empty option resets the flag and writes no trace of the old file name.
        Assert.False(Project.RunOptions.BMDMainHDA)
        Assert.DoesNotContain("p1_daily", File.ReadAllText(PRJ))
        Assert.Equal(PRJ, Project.FileName)
        Assert.Equal("(Not Specified)", Main.txtHnp.Text)
        Assert.Empty(Messages)
        Main.Dispose()
    End Sub

    <Theory>
    <InlineData("txtNumXSects", "2")>
    <InlineData("txtUSFlow", "5")>
    <InlineData("txtUSFlow", "")>
    <InlineData("txtConst_0", "40")>
    <InlineData("dtEndH", "")>
    Public Sub FinishRefusesAnOutOfRangeEntry(Entry As String, Value As String)
        Dim PRJ As String = Path.Combine(Dir, "bad.prj")
        ' Fill stays unset, so the timer only closes the refusal box; the wizard is shown
        ' modelessly and the test drives it directly.
        User.Start()
        Dim w As New frmWizard
        w.Show()
        w.txtFileP.Text = PRJ
        ' An end date cannot be blank, so its row sets the end one hour before the start; the
        ' others use Find with child search so controls inside containers are found.
        If Entry = "dtEndH" Then w.dtEndH.Value = w.dtStartH.Value.AddHours(-1) Else w.Controls.Find(Entry, True)(0).Text = Value
        w.btnFinish.PerformClick()
        Assert.Equal("MessageBoxForm", Assert.Single(Messages))
        ' None means the wizard stayed open after the refusal.
        Assert.Equal(DialogResult.None, w.DialogResult)
        Assert.False(File.Exists(PRJ))
        w.Dispose()
    End Sub

End Class
