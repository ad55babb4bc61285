Imports System.IO
Imports System.Windows.Forms
Imports DorteVan
Imports Xunit

''' <summary>
''' The project window as DorteVan starts it: created, loaded and closed through its own events.
''' Message boxes are answered from a timer so that nothing waits for a user.
''' </summary>
Public Class DorteVanStartTests
    Implements IDisposable

    ''' <summary>
    ''' A unique folder per test instance, created in the constructor and deleted in Dispose.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath, "DorteVanTests-" & Guid.NewGuid.ToString("N"))

    'The user's settings that the tests change, put back afterwards
    Private ReadOnly Kept As New Dictionary(Of String, String(,))

    Public Sub New()
        Directory.CreateDirectory(Folder)
        For Each Section As String In {"General", "Recent Files"}
            ' GetAllSettings returns Nothing for a section that does not exist; Dispose relies on
            ' that to leave such a section absent.
            Kept(Section) = GetAllSettings(REGAPP, Section)
        Next
        ' These General settings are turned off before any project window is created.
        SaveSetting(REGAPP, "General", "ShowGettingStarted", "False")
        SaveSetting(REGAPP, "General", "AutoLoad", "False")
        SaveSetting(REGAPP, "General", "CheckUpdates", "False")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Section As String In Kept.Keys
            ' The whole section is deleted first, so settings a test added do not survive. The
            ' kept pairs are then written back.
            If GetAllSettings(REGAPP, Section) IsNot Nothing Then DeleteSetting(REGAPP, Section)
            If Kept(Section) Is Nothing Then Continue For
            For i As Integer = 0 To Kept(Section).GetUpperBound(0)
                ' Each row of the kept array is a key in column 0 and its value in column 1.
                SaveSetting(REGAPP, Section, Kept(Section)(i, 0), Kept(Section)(i, 1))
            Next
        Next
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Clicks the button named Answer on each message box that appears; Shown gets the buttons of
    ''' each box, e.g. "Yes No Cancel".
    ''' </summary>
    Private Function Answer(ByVal AnswerText As String, ByVal Shown As List(Of String)) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   ' Only forms whose type is named MessageBoxForm are answered;
                                   ' every other window is left open.
                                   If f.GetType.Name <> "MessageBoxForm" Then Continue For
                                   Dim Buttons As List(Of Button) = f.Controls.OfType(Of Button).ToList
                                   ' The button texts are recorded before the click, in control
                                   ' order.
                                   Shown.Add(String.Join(" ", Buttons.Select(Function(b) b.Text)))
                                   ' First throws if no button has the text AnswerText.
                                   Buttons.First(Function(b) b.Text = AnswerText).PerformClick()
                               Next
                           End Sub
        ' The caller disposes the timer in a Using block; disposing it stops it, so later boxes go
        ' unanswered.
        t.Start()
        Return t
    End Function

    Private Function ShowProjectWindow() As frmProject
        Dim f As New frmProject
        f.Show()
        ' Pumps messages once so the window's Load runs before the test inspects it.
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub ProjectWindowLoadsAsTheProgramStartsIt()
        Dim f As frmProject = ShowProjectWindow()
        Try
            ' Showing the window makes it the global ProjectForm.
            Assert.Same(f, ProjectForm)
            Assert.Equal({"File", "Edit", "Run", "Help"}, f.MainMenu1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text.Replace("&", "")).ToArray)
            Assert.True(f.SSTabMain.Visible)
            Assert.Equal("(Not Specified)", f.txtHnp.Text)
            Assert.False(Project.Modified)
            Assert.False(f.mnuRunH.Enabled)
            Assert.NotEmpty(arFileFilter(0))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingAModifiedProjectAsksToSaveAndCancelKeepsTheWindow()
        Dim f As frmProject = ShowProjectWindow()
        Dim Shown As New List(Of String)
        Try
            Project.Modified = True
            ' The timer lives only for this Close, and the box is answered while Close waits on
            ' it.
            Using Answer("Cancel", Shown)
                f.Close()
            End Using
            ' Exactly one box appeared, and it offered three buttons.
            Assert.Equal({"Yes No Cancel"}, Shown)
            Assert.False(f.IsDisposed)

            ' An unmodified project closes without asking.
            Project.Modified = False
            f.Close()
            Assert.True(f.IsDisposed)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RecentListKeepsTheLastOpenedProject()
        Dim f As frmProject = ShowProjectWindow()
        Try
            Dim First As String = Path.Combine(Folder, "first.prj"), Second As String = Path.Combine(Folder, "second.prj")
            For Each prj As String In {First, Second}
                Project.FileName = prj
                ' Each successful save returns True and puts the file into the recent list.
                Assert.True(f.FileSave(False))
            Next
            'Second is on top; opening First from the list puts it there
            f.mnuFileMRU.DropDownItems(1).PerformClick()
            Assert.Equal(First, Project.FileName)
            'a recent file that is gone is not opened, and the open project keeps its name
            File.Delete(Second)
            Dim Shown As New List(Of String)
            Using Answer("OK", Shown)
                f.mnuFileMRU.DropDownItems(1).PerformClick()
            End Using
            Assert.Equal({"OK"}, Shown)
            Assert.Equal(First, Project.FileName)
            f.mnuFileMRU.DropDownItems(1).PerformClick()
            f.Close()

            Dim Menu As New ToolStripMenuItem
            ' A new menu object reads the recent list saved under REGAPP, which shows the list was
            ' stored and not only kept in the window.
            Dim Kept As New clsMruStripMenu(Menu, Nothing, REGAPP)
            ' Each entry's Tag holds its full path.
            Assert.Equal({First, Second}, Menu.DropDownItems.Cast(Of ToolStripItem).Take(2).Select(Function(i) CStr(i.Tag)).ToArray)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub UpdatesOfferTheNewestVersionInTheFolderAndCopyItsInstaller()
        File.WriteAllText(Path.Combine(Folder, "DorteVan 2.0.0.exe"), "old")
        File.WriteAllText(Path.Combine(Folder, "DorteVan 9.1.0.exe"), "new")
        ' This installer has a higher version but a different product name.
        File.WriteAllText(Path.Combine(Folder, "Other 9.9.9.exe"), "other")
        Dim Updates As New clsUpdates("DorteVan", "downloads.example")
        Dim Completed As Boolean = False
        AddHandler Updates.ProgressComplete, Sub() Completed = True

        Dim Shown As New List(Of String), Command As String = ""
        Using Answer("OK", Shown)
            ' OK accepts the offer. Command then holds the path of the copied installer.
            Assert.True(Updates.UpdatesInstalled(Folder, False, Command))
        End Using
        Assert.Equal({"OK Cancel"}, Shown)
        ' The copy holds "new", so the newest DorteVan installer was taken and the other product
        ' was skipped.
        Assert.Equal("new", File.ReadAllText(Command))
        Assert.True(Completed)
        ' The copy is deleted so it does not count as an installer in the second half of the test.
        File.Delete(Command)

        'Only older versions: nothing is offered and nothing asked
        File.Delete(Path.Combine(Folder, "DorteVan 9.1.0.exe"))
        Command = ""
        Assert.False(Updates.UpdatesInstalled(Folder, False, Command))
        Assert.Equal("", Command)
    End Sub

End Class
