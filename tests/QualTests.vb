Imports System.IO
Imports System.Windows.Forms
Imports DorteVan
Imports Xunit

''' <summary>
''' The water quality editor as FileEdit and BuildQNP open it, beside the project window, on a
''' hydrodynamic network of one branch with three cross sections.
''' </summary>
Public Class QualTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, named with a 32-digit GUID, so
    ''' one test's test.qnp or QNPErr.txt never meets another's; Dispose deletes it with everything
    ''' in it.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath, "QualTests-" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' Sets the shared globals every test starts from: a new project window, expert mode, and a
    ''' Hydro network of one branch, Main, with sections XS1 to XS3, marked as loaded.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder)
        'the project window, where the file routines report their progress
        ProjectForm = New frmProject
        InitializeConstants()
        Project.ExpertMode = True
        Hydro.Initialize()
        Hydro.Reset()
        Hydro.NumBranches = 1
        ReDim Hydro.Branch(0)
        Hydro.Branch(0).Initialize()
        With Hydro.Branch(0)
            ' A DSBranch of -1 points at no branch; the two-branch test uses 0 to make its
            ' tributary join Main.
            .Name = "Main" : .NumXSects = 3 : .DSBranch = -1
            For x As Integer = 0 To 2
                .XSect(x).Name = "XS" & (x + 1)
            Next
        End With
        HNPLoaded = True
        ' With no editor recorded, the first FileEdit of each test opens a new one.
        QualForm = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only a test that left the editor open still has one to dispose; closing the editor
        ' clears QualForm.
        If QualForm IsNot Nothing Then QualForm.Dispose()
        QualForm = Nothing
        ProjectForm.Dispose()
        ProjectForm = Nothing
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary> One line per row of values, each value 1 (".FALSE." at index Logical). </summary>
    Private Shared Function Rows(ByVal Starts() As Integer, Optional ByVal Logical As Integer = -1) As IEnumerable(Of String)
        ' Row r covers indices Starts(r) to Starts(r+1)-1, so Starts.Length-1 lines come out: {0,
        ' 5, 10} gives two lines of five 1s. With Logical 42 and boundaries 41, 42, 43, the
        ' index-42 line is the single word .FALSE.; the default -1 matches nothing, as every range
        ' starts at 0 or above.
        Return Enumerable.Range(0, Starts.Length - 1).Select(Function(r) String.Join(" ", Enumerable.Range(Starts(r), Starts(r + 1) - Starts(r)).Select(Function(i) If(i = Logical, ".FALSE.", "1"))))
    End Function

    ''' <summary> A version 2.1.3 QNP for the network, every coefficient and concentration 1. </summary>
    Private Function WriteQNP() As String
        ' The start and end dates have hour 0 and no minutes, which the minutes test relies on.
        Dim Lines As New List(Of String) From {"DorteVan Version: 2.1.3", "test", "2000 1 1 0 2000 1 31 0 F"}
        Lines.AddRange(Rows({0, 5, 10, 15, 20, 21, 25, 30, 33, 36, 37, 50, 59}))
        Lines.AddRange({"2", "2000 1 1 0 1", "2000 1 31 0 1", String.Join(" ", Enumerable.Repeat("0", 16)), "1", "Main"})
        ' Eighteen lines holding 77 values, indices 0 to 76.
        Lines.AddRange(Rows({0, 2, 4, 7, 9, 13, 16, 19, 24, 29, 33, 37, 39, 41, 42, 43, 51, 64, 77}, 42))
        ' The sections carry the same names as the constructor's network; the two-branch test
        ' shows a name that differs from the network's is reported on load.
        For x As Integer = 1 To 3
            Lines.AddRange({"XS" & x, "1"})
            For i As Integer = 1 To 3
                ' Each pass gives two lines, indices 1 to 12 and 13 to 16.
                Lines.AddRange(Rows({1, 13, 17}))
            Next
            Lines.AddRange(Rows({0, 2, 6, 9, 13, 18, 22}))
        Next
        Dim QNP As String = Path.Combine(Folder, "test.qnp")
        File.WriteAllLines(QNP, Lines)
        Return QNP
    End Function

    ''' <summary> Saves the network as test.hnp and builds a QNP from it, as File | Build does. </summary>
    Private Sub BuildFromHNP()
        Dim HNP As String = Path.Combine(Folder, "test.hnp")
        Assert.True(SaveHNPFile(HNP))
        Project.HNPFile = HNP
        ' With the in-memory network emptied, the sections BuildQNP gives can only come from
        ' reading the saved HNP back, which the second test checks.
        HNPLoaded = False
        Hydro.NumBranches = 0
        Assert.True(BuildQNP())
    End Sub

    Private Shared Function KineticsRow(ByVal dg As DataGridView, ByVal Index As Integer) As DataGridViewRow
        ' Rows are matched by Tag, the kinetics index, not by position; First throws if no row
        ' carries it.
        Return dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Tag) = Index)
    End Function

    Private Shared Function KineticsColumn(ByVal dg As DataGridView, ByVal Index As Integer) As Integer
        ' Columns without a Tag are skipped; the result is the column's position, for indexing as
        ' dg(column, row).
        Return dg.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Tag IsNot Nothing AndAlso CInt(c.Tag) = Index).Index
    End Function

    <Fact>
    Public Sub EditedCoefficientsSurviveSaveAndReload()
        Dim QNP As String = WriteQNP()
        FileEdit(QNP, enumFileType.QNP)
        Dim f As frmQual = QualForm
        ' DoEvents lets the new editor finish filling its grids before they are read.
        Application.DoEvents()
        Assert.Equal(3, f.dgXSectKinetics.RowCount)

        'DAWN (global 30), DAMK0 (branch 1) and SOD (cross section 6) of the second cross section
        KineticsRow(f.dgGlobalKinetics, 30).Cells(3).Value = "7"
        KineticsRow(f.dgBranchKinetics, 1).Cells(3).Value = "0.5"
        ' Row 1 is the second cross section, so only the middle value should change.
        f.dgXSectKinetics(KineticsColumn(f.dgXSectKinetics, 6), 1).Value = "2.5"
        f.mnuFileSave.PerformClick()
        ' Closing clears QualForm, so the second FileEdit builds a new editor from the saved file
        ' rather than showing the edited grids again.
        f.Close()
        Assert.Null(QualForm)

        FileEdit(QNP, enumFileType.QNP)
        f = QualForm
        Application.DoEvents()
        ' The edits went in as strings; the reloaded cells hold Singles, so these checks show the
        ' values were read from the file.
        Assert.Equal(7.0F, KineticsRow(f.dgGlobalKinetics, 30).Cells(3).Value)
        Assert.Equal(0.5F, KineticsRow(f.dgBranchKinetics, 1).Cells(3).Value)
        ' Index 0, left at the file's 1, shows the edit to index 1 did not spill into its
        ' neighbour.
        Assert.Equal(1.0F, KineticsRow(f.dgBranchKinetics, 0).Cells(3).Value)
        Dim c As Integer = KineticsColumn(f.dgXSectKinetics, 6)
        Assert.Equal({1.0F, 2.5F, 1.0F}, Enumerable.Range(0, 3).Select(Function(x) CSng(f.dgXSectKinetics(c, x).Value)).ToArray)
    End Sub

    <Fact>
    Public Sub BuildQNPFromAnHNPGivesItsCrossSections()
        Dim QNP As String = Path.Combine(Folder, "built.qnp")
        BuildFromHNP()
        Dim f As frmQual = QualForm
        Application.DoEvents()
        Assert.Equal({"XS1", "XS2", "XS3"}, f.lstPrint.Items.Cast(Of String).ToArray)

        'Save As asks for the name in a dialog; what it then runs:
        Assert.True(SaveQNPFile(QNP))
        Assert.True(LoadQNPFile(QNP, False))
        With Qual.Branch(0)
            Assert.Equal("Main", .Name)
            Assert.Equal({"XS1", "XS2", "XS3"}, .XSect.Take(.NumXSects).Select(Function(x) x.Name).ToArray)
            'the tables' defaults: REAEROPT 5, canopy shading factors 1
            Assert.Equal(5.0F, .XSect(2).Kinetics(21))
            Assert.Equal(1.0F, .Kinetics(76))
        End With
        ' A global default from the build; the HNP holds no kinetics.
        Assert.Equal(1.047F, Qual.Kinetics(0))
    End Sub

    ''' <summary>
    ''' A QNP whose names differ from the HNP's in both branches loads: each branch warns once, and
    ''' QNPErr.txt beside it lists every mismatch.
    ''' </summary>
    <Fact>
    Public Sub NamesDifferingFromTheHnpInTwoBranchesAreAllListed()
        ' ReDim Preserve grows the array to two entries and keeps Main; NumBranches must be raised
        ' to match.
        ReDim Preserve Hydro.Branch(1)
        Hydro.NumBranches = 2
        Hydro.Branch(1).Initialize()
        With Hydro.Branch(1)
            .Name = "Trib" : .NumXSects = 3 : .DSBranch = 0
            For x As Integer = 0 To 2
                .XSect(x).Name = "T" & (x + 1)
            Next
        End With
        Dim QNP As String = Path.Combine(Folder, "test.qnp")
        BuildFromHNP()
        Assert.True(SaveQNPFile(QNP))
        For b As Integer = 0 To 1
            ' Only the in-memory network is renamed, at the second section of each branch, so the
            ' saved QNP now disagrees with it once per branch.
            Hydro.Branch(b).XSect(1).Name = "Renamed" & b
        Next
        UI.Run(Sub()
                   UI.Reply("OK", "OK")
                   Assert.True(LoadQNPFile(QNP, False))
                   Assert.Equal(2, UI.Seen.Count)
               End Sub)
        ' Two lines, one per renamed section, in a QNPErr.txt written beside the QNP.
        Assert.Equal(2, File.ReadAllLines(Path.Combine(Folder, "QNPErr.txt")).Length)
    End Sub

    <Fact>
    Public Sub CoefficientOutsideItsRangeIsRefused()
        FileEdit(WriteQNP(), enumFileType.QNP)
        Dim f As frmQual = QualForm
        ' Brings the global kinetics grid on screen before it is edited in place.
        f.SSTabMainQ.SelectedTab = f._SSTabMainQ_TabPage3
        f.SSTabBranchQ.SelectedTab = f._SSTabBranchQ_TabPage1
        Application.DoEvents()
        Dim dg As DataGridView = f.dgGlobalKinetics
        Dim Dawn As DataGridViewRow = KineticsRow(dg, 30)

        'Time of Sunrise: 0 to 24
        For Each Entry As String In {"25", "12"}
            dg.CurrentCell = Dawn.Cells(3)
            dg.BeginEdit(True)
            dg.EditingControl.Text = Entry
            ' Marking the cell dirty makes EndEdit commit and validate the typed text, as a
            ' keystroke would.
            dg.NotifyCurrentCellDirty(True)
            Assert.Equal(Entry = "12", dg.EndEdit())
            If Entry = "25" Then
                Assert.Contains("from 0 to 24", Dawn.ErrorText)
                ' Cancelling drops the refused text, so the cell leaves edit mode and the next
                ' pass can start a new edit.
                dg.CancelEdit()
            End If
        Next
        ' The refused 25 left no trace: the cell holds 12 and the row's error is cleared.
        Assert.Equal("12", CStr(Dawn.Cells(3).Value))
        Assert.Equal("", Dawn.ErrorText)
    End Sub

    <Fact>
    Public Sub StartAndEndTimesKeepTheirMinutes()
        Dim QNP As String = WriteQNP()
        FileEdit(QNP, enumFileType.QNP)
        ' Both times carry 30 minutes, so they come back only if the save writes minutes.
        QualForm.dtStartDateQ.Value = New Date(2000, 1, 1, 6, 30, 0)
        QualForm.dtEndDateQ.Value = New Date(2000, 1, 31, 18, 30, 0)
        QualForm.mnuFileSave.PerformClick()
        Assert.True(LoadQNPFile(QNP, False))
        Assert.Equal({New Date(2000, 1, 1, 6, 30, 0), New Date(2000, 1, 31, 18, 30, 0)}, {Qual.StartDate, Qual.EndDate})
    End Sub

    <Fact>
    Public Sub TheGeneralTabNamesHeatLoads()
        FileEdit(WriteQNP(), enumFileType.QNP)
        ' The ampersand makes H the label's access key.
        Assert.Equal("&Heat Loads (.pow):", QualForm.lnkPow.Text)
    End Sub

End Class
