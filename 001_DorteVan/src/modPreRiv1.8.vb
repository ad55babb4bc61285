' Reads and writes the water quality input file as a fixed sequence of text lines, filling and
' serializing the shared Qual structure. LoadQNPFile first reads the header, dates, global kinetic
' coefficients, plot steps and bypass flags, then a block for each branch and, inside it, a block
' for each cross section. It takes branch and cross-section counts from Hydro, and boundary, met,
' lateral and power file locations from Project, so those must already be set before loading.
' Files older than version 2.0 are upgraded by filling in default coefficients. SaveQNPFile writes
' the same layout for a chosen version, keeps a backup of the old file, and copies file locations
' back into Project.
Option Explicit On

Imports System.IO
Imports WRCommon.General
Imports WRCommon.General.clsExtensionSubsParse
Imports WRDB.Data
Imports WRCommon.Lookups
Imports DorteVan.modPreRiv1
Imports WRCommon.General.clsExtensions

Namespace DorteVan
Partial Public Module modPreRiv1

    'Public constants

    ' Version Text
    '=============

    Friend Function LoadQNPFile(ByRef QNPFile As String, Optional ByVal WarnOnUpgrade As Boolean = True) As Boolean
        'Init procedure variables
        Dim F As clsFileIO = Nothing 'File control for opening files
        ' Used as an accumulator: several lines are joined with spaces into this string, then
        ' split into one flat list of numbers.
        Dim TimeStr As String        'Time string to initialize time
        ' Log of cross-section name mismatches; it is created only on the first mismatch and
        ' closed in the Finally block.
        Dim F2 As StreamWriter = Nothing 'Used to save logfile.

        Try
            WriteProgress(ProjectForm, "Loading {0}...", QNPFile)

            ' Qual is reset before the name is checked, so a blank or placeholder name still
            ' leaves an empty, initialized data set.
            Qual.Initialize()

            ' Names that are empty or start with "(" are treated as placeholders: the call
            ' succeeds and nothing is read.
            If String.IsNullOrEmpty(QNPFile) OrElse QNPFile.StartsWith("(") Then
                Return True
            ElseIf QNPFile <> "QNP" And My.Computer.FileSystem.FileExists(QNPFile) Then
                With Qual
                    .Initialize()
                    .FileName = QNPFile

                    If My.Computer.FileSystem.FileExists(QNPFile) = False Then
                        WarningMsg("Water Quality file {0} not found; it will now be created.", QNPFile)
                        Return True
                    End If

                    'Determine the version of the hydrodynamic input file being read
                    Dim Version As enumFileVersion = GetFileVersion(QNPFile)

                    ' An unrecognized version stops the load before the file is opened.
                    If Version = enumFileVersion.Invalid Then
                        WarningMsg("The file was found to be created by a newer or unrecognized version of DorteVan and cannot be opened with this version.")
                        Return False
                    End If

                    'Try the File
                    F = New clsFileIO(QNPFile, clsFileIO.enumFileMode.Read)

                    'Skip header
                    If Version > enumFileVersion.Version_1_2 Then
                        ' Files newer than 1.2 start with the version line that SaveQNPFile
                        ' writes; older files start directly with the description.
                        F.ReadLine()
                    End If

                    'line 1
                    .Description = F.ReadLine()

                    'line 2: start and end dates
                    F.ReadLine()

                    ' GetItem returns successive items from the line just read, in this order:
                    ' year, month and day, then a fractional hour added to midnight, so an hour of
                    ' 6.5 gives 06:30.
                    Dim StartYear As Integer = F.GetItem()
                    Dim StartMonth As Integer = F.GetItem()
                    Dim StartDay As Integer = F.GetItem()
                    Dim StartHour As Double = F.GetItem()
                    Dim EndYear As Integer = F.GetItem()
                    Dim EndMonth As Integer = F.GetItem()
                    Dim EndDay As Integer = F.GetItem()
                    Dim EndHour As Double = F.GetItem()

                    .StartDate = New Date(StartYear, StartMonth, StartDay).AddHours(StartHour)
                    .EndDate = New Date(EndYear, EndMonth, EndDay).AddHours(EndHour)

                    ' The spin-up flag is an optional ninth item on the date line, so a 2.1 file
                    ' without it still loads and keeps the value set by Initialize.
                    If Version >= enumFileVersion.Version_2_1 Then
                        If F.ItemCount >= 9 Then
                            .PerformSpinUp = TF(CStr(F.GetItem()))
                        End If
                    End If

                    'lines 3 through 11: kinetic coeffs
                    TimeStr = ""
                    ' Joining the nine lines means it does not matter how many values sit on each
                    ' line; tabs become spaces so the split below catches them. SaveQNPFile writes
                    ' indices 0 to 35 across these lines.
                    For i As Integer = 1 To 9
                        TimeStr = TimeStr & F.ReadLine.Replace(vbTab, " ") & " "
                    Next i

                    ' Version 2.0 and later add three lines, which SaveQNPFile fills with indices
                    ' 36 to 58.
                    If Version >= enumFileVersion.Version_2_0 Then
                        'lines 12 through 14
                        For i As Integer = 1 To 3
                            TimeStr = TimeStr & F.ReadLine.Replace(vbTab, " ") & " "
                        Next i
                    Else
                        'Default values for phyto coeffs required prior to vs 1.3
                        .Kinetics(36) = 1
                        ' Files before 2.0 have no values past index 35, so these defaults fill
                        ' the higher slots. The parsing loop below overwrites only as many leading
                        ' indices as values were read.
                        .Kinetics(37) = 0
                        For i As Integer = 38 To 49
                            .Kinetics(i) = 1
                        Next i
                        .Kinetics(50) = 1   'Lambda (assumed a constant therefore)
                        .Kinetics(51) = 1   'P (assumed a constant therefore)
                        .Kinetics(52) = 0.65 '(converted to P units)
                        .Kinetics(57) = 1   'NPRED(2)
                        .Kinetics(53) = 0.00068
                        .Kinetics(54) = 0.00027
                        .Kinetics(55) = 0.2
                        .Kinetics(56) = 0.01
                    End If
                    ' These two are set for every version before parsing, so in a complete 2.0
                    ' file the values read for indices 57 and 58 replace them.
                    .Kinetics(57) = 1
                    .Kinetics(58) = 0

                    ' Defaults are assigned before this split and readings after it, so any value
                    ' present in the file wins.
                    Dim Readings() As String = TimeStr.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)

                    For i As Integer = 0 To Readings.Length - 1
                        ' CSng throws on a non-numeric token, which sends the whole load to the
                        ' Catch block.
                        .Kinetics(i) = CSng(Readings(i))
                    Next i

                    'line 15:
                    .NumPlotSteps = CInt(F.ReadLine())

                    'lines 16 through 16+# of plot steps:
                    For i As Integer = 0 To .NumPlotSteps - 1
                        ' Each plot step is one line: year, month, day, fractional hour, then the
                        ' time step.
                        With .PlotSteps(i)
                            F.ReadLine()

                            StartYear = F.GetItem()
                            StartMonth = F.GetItem()
                            StartDay = F.GetItem()
                            StartHour = F.GetItem()
                            .DateTime = New Date(StartYear, StartMonth, StartDay).AddHours(StartHour)
                            .TimeStep = F.GetItem()
                        End With
                    Next i

                    'line after steps: Branch bypass
                    TimeStr = F.ReadLine

                    ' The bypass line may be separated by tabs or by spaces. A tab split keeps
                    ' empty fields, while a space split drops repeated blanks.
                    If TimeStr.Contains(vbTab) Then
                        Readings = TimeStr.Split({vbTab}, StringSplitOptions.None)
                    Else
                        Readings = TimeStr.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                    End If

                    ' Bypass is filled from index 1, with reading k going to slot k+1. The bound
                    ' stops at whichever runs out first: if Bypass has 17 slots and 15 readings
                    ' were read, i runs from 1 to 15.
                    For i As Integer = 1 To Math.Min(.Bypass.Length, (Readings.Length + 1)) - 1
                        .Bypass(i) = CBool(Readings(i - 1))
                    Next i

                    ' A 1.2 file holds its sixteenth flag in slot 15, so that value is moved to
                    ' slot 16 and slot 15 is set to True.
                    If Version = enumFileVersion.Version_1_2 Then
                        .Bypass(16) = .Bypass(15)
                        .Bypass(15) = True
                    End If

                    'Branch information
                    ReDim .Branch(BranchDim - 1)
                    ' Preserve keeps the boundary file names already in Project.BranchQ, which are
                    ' copied into each branch below. Qual.Branch is resized without Preserve, so
                    ' it starts empty.
                    ReDim Preserve Project.BranchQ(BranchDim - 1)

                    ' The branch count comes from the hydrodynamic model, not from this file. If
                    ' the file holds a different number of branch blocks, later reads fall out of
                    ' step and usually end in the Catch block.
                    .NumBranches = Hydro.NumBranches

                    For i As Integer = 0 To .NumBranches - 1
                        ' The 1-based branch number in the file picks the slot to fill. The
                        ' cross-section count and names, however, are taken from Hydro.Branch(i)
                        ' by loop position.
                        Dim Br As Integer = F.ReadLine()

                        With .Branch(Br - 1)
                            .Initialize()

                            .Name = TrimAll(F.ReadLine)

                            'kinetic coefficients for branches start here:
                            'line 1
                            TimeStr = ""
                            ' Fifteen lines hold branch coefficients 0 to 42 as saved; version 2.0
                            ' adds three more lines for 43 to 76.
                            For Row As Integer = 1 To 15
                                TimeStr = TimeStr & F.ReadLine.Replace(vbTab, " ") & " "
                            Next Row

                            If Version >= enumFileVersion.Version_2_0 Then
                                'lines 2-4
                                For Row As Integer = 16 To 18
                                    TimeStr = TimeStr & F.ReadLine.Replace(vbTab, " ") & " "
                                Next Row
                            End If

                            Readings = TimeStr.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)

                            For Col As Integer = 0 To Readings.Length - 1
                                ' Val, unlike CSng, yields 0 for a token such as ".TRUE." instead
                                ' of throwing, so the whole list parses before index 42 is
                                ' converted.
                                .Kinetics(Col) = CSng(Val(Readings(Col)))
                            Next Col

                            'Convert logical variables
                            .Kinetics(42) = IIf(Readings(42) = ".TRUE.", 1, 0)

                            ' Choose picks by Col-42: 43, 44 and 45 become 0, 46 becomes 1-BSum,
                            ' 47 and 48 become 1, 49 becomes 5 and 50 becomes 40. By the time Col
                            ' is 46, Kinetics(45) is already 0, so with Kinetics(30)=0.2 and
                            ' Kinetics(34)=0.3, Kinetics(46)=0.5.
                            If Version < enumFileVersion.Version_2_0 Then
                                For Col As Integer = 43 To 50
                                    Dim BSum As Single = CSng(.Kinetics(30) + .Kinetics(34) + .Kinetics(45))

                                    .Kinetics(Col) = CSng(Choose(Col - 43 + 1, 0, 0, 0, 1 - BSum, 1, 1, 5, 40))
                                Next Col
                                .Kinetics(51) = 0
                                For Col As Integer = 52 To 63
                                    .Kinetics(Col) = 16
                                Next Col
                                .Kinetics(64) = 0
                                For Col As Integer = 65 To 76
                                    .Kinetics(Col) = 1
                                Next Col
                            End If

                            .NumXSects = Hydro.Branch(i).NumXSects

                            ' Loading stops here if the hydrodynamic model gives this branch fewer
                            ' than three cross sections.
                            If .NumXSects < 3 Then
                                WarningMsg("You must have at least 3 cross sections in your hydrodynamic model.\n\nCorrect the hydrodynamic model configuration (or load an appropriate, compatible Hydrodynamic Input File).")
                                Return False
                            End If

                            ReDim .XSect(.NumXSects - 1)

                            ' NameWarn resets for each branch, so the dialog can appear once per
                            ' affected branch. F2 is opened only once and collects every mismatch.
                            Dim NameWarn As Boolean = False

                            'Cross section information
                            For X As Integer = 0 To .NumXSects - 1
                                With .XSect(X)
                                    .Initialize()

                                    .Name = TrimAll(F.ReadLine())

                                    If .Name <> Hydro.Branch(i).XSect(X).Name Then
                                        If NameWarn = False Then
                                            ' The mismatch list sits beside the water quality file
                                            ' and is started only on the first mismatch of all
                                            ' branches.
                                            Dim QNPErr As String = Path.GetDirectoryName(QNPFile) & "\QNPErr.txt"
                                            WarningMsg("The cross section named {0} found in this Water Quality input file does not match the name of the corresponding cross section name in the Hydrodynamic input file: {1}. DorteVan does not require these names to match in order to run correctly. However, it is highly recommended that they do match to avoid errors in interpretation of model results. This warning may also be appearing because there is a mismatch in the number of cross sections between the H and Q models--please check your input carefully.\n\nThere may be other name mismatches between these two files; however, this message will not be repeated for each occurrence. A complete list can be found in the file named {2}",
                                                            .Name, Hydro.Branch(i).XSect(X).Name, QNPErr)
                                            NameWarn = True

                                            If F2 Is Nothing Then F2 = New StreamWriter(QNPErr)
                                        End If
                                        ' Every mismatch is logged, including the first one that
                                        ' raised the dialog.
                                        F2?.WriteLine(StringFormat("Cross section name mismatch; QNP: {0}; HNP: {1}", .Name, Hydro.Branch(i).XSect(X).Name))
                                    End If

                                    ' The print flag line is saved as 1 or 0.
                                    .PrintIt = CBool(F.ReadLine)

                                    TimeStr = ""
                                    For Row As Integer = 1 To 2
                                        TimeStr = TimeStr & F.ReadLine.Replace(vbTab, " ") & " "
                                    Next Row

                                    Readings = TimeStr.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)

                                    For Col As Integer = 0 To Readings.Length - 1
                                        ' Initial conditions are 1-based: two lines hold 12 and 4
                                        ' values, filling indices 1 to 16 as saved.
                                        .InitialCond(Col + 1) = CSng(Val(Readings(Col)))
                                    Next Col

                                    TimeStr = ""
                                    For Row As Integer = 1 To 2
                                        TimeStr = TimeStr & F.ReadLine.Replace(vbTab, " ") & " "
                                    Next Row

                                    Readings = TimeStr.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)

                                    For Col As Integer = 0 To Readings.Length - 1
                                        ' Lateral inflows use the same 12-plus-4 layout, but a
                                        ' non-numeric token here throws, because there is no Val.
                                        .LatInflows(Col + 1) = CSng(Readings(Col))
                                    Next Col

                                    ' BMP values exist only from version 2.1 on, in the same
                                    ' two-line, 1-based layout.
                                    If Version >= enumFileVersion.Version_2_1 Then
                                        TimeStr = ""
                                        For Row As Integer = 1 To 2
                                            TimeStr = TimeStr & F.ReadLine.Replace(vbTab, " ") & " "
                                        Next Row

                                        Readings = TimeStr.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)

                                        For Col As Integer = 0 To Readings.Length - 1
                                            .BMPs(Col + 1) = CSng(Readings(Col))
                                        Next Col
                                    End If

                                    TimeStr = ""
                                    ' Five lines hold cross-section coefficients 0 to 17; version
                                    ' 2.0 adds a sixth line with 18 to 21.
                                    For Row As Integer = 1 To 5
                                        TimeStr = TimeStr & F.ReadLine.Replace(vbTab, " ") & " "
                                    Next Row
                                    If Version >= enumFileVersion.Version_2_0 Then
                                        For Row As Integer = 6 To 6
                                            TimeStr = TimeStr & F.ReadLine.Replace(vbTab, " ") & " "
                                        Next Row
                                    End If

                                    Readings = TimeStr.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)

                                    For Col As Integer = 0 To Readings.Length - 1
                                        .Kinetics(Col) = CSng(Readings(Col))
                                    Next Col

                                    ' Older files lack the four sixth-line values, so three of
                                    ' them are copied from branch coefficients 8, 7 and 24, and
                                    ' one comes from LegacyReaeration.
                                    If Version < enumFileVersion.Version_2_0 Then
                                        .Kinetics(18) = Qual.Branch(i).Kinetics(8)
                                        .Kinetics(19) = Qual.Branch(i).Kinetics(7)
                                        .Kinetics(RatingDim) = Qual.Branch(i).Kinetics(24)
                                        .Kinetics(21) = CInt(LegacyReaeration(i, X))
                                    End If
                                End With
                            Next X

                            ' Boundary condition file names are taken from Project.BranchQ, not
                            ' read from this file.
                            .USBCFile = Project.BranchQ(i).USBCFile
                            .DSBCFile = Project.BranchQ(i).DSBCFile

                            WriteProgress(ProjectForm, i, Qual.NumBranches, "Loading {0}...", QNPFile)
                        End With
                    Next i

                    'Loading file locations instead of data
                    .NumMetFiles = Project.NumMetFiles
                    ' Met file locations likewise come from Project rather than from the file.
                    For i As Integer = 0 To .NumMetFiles - 1
                        .MetFile(i) = Project.MetFile(i)
                    Next i

                    .LatFile = Project.LatFileQ
                    .PowFile = Project.PowFile

                    ' A freshly loaded file counts as unchanged, unless the upgrade step below
                    ' marks it modified.
                    .Modified = False

                    F.CloseFile()

                    ' Only pre-2.0 files trigger this warning. The messages use \n for line
                    ' breaks, so backslashes in the path are doubled to keep it literal.
                    If WarnOnUpgrade = True And Version < enumFileVersion.Version_2_0 Then
                        WarningMsg("The file {0} was automatically upgraded from an earlier version of DorteVan. Note that the current version of DorteVan has new features that may require additional input data to operate properly, so, although appropriate default values will be assigned, the upgraded files should be carefully examined for reasonableness.", QNPFile.Replace("\", "\\"))
                        .Modified = True
                    End If

                    QNPLoaded = True
                    Return True
                End With
            Else
                WarningMsg("File could not be found; it has been renamed or moved: " & QNPFile.Replace("\", "\\"))
                QNPLoaded = False
                Return False
            End If
        Catch ex As Exception
            ' Any parse failure, short file or out-of-range index lands here with one generic
            ' message, and QNPLoaded is cleared.
            ErrorMsg("An error has occurred reading the QNP which may indicate that there is a mismatch between the HNP and QNP files requiring manual editing of the files to make them compatible.", ex)
            QNPLoaded = False
            Return False
        Finally
            ' Finally runs on every exit, including the early returns: it clears progress and
            ' closes the reader and the mismatch log.
            WriteProgress(ProjectForm)

            'Clean up and get out
            F?.CloseFile()
            F2?.Close()
            F2?.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The write order must mirror what LoadQNPFile reads for the same version, or the file cannot
    ''' be read back.
    ''' </summary>
    Friend Function SaveQNPFile(ByRef QNPFile As String, Optional ByVal SaveAsVersion As enumFileVersion = enumFileVersion.Version_2_1_3) As Boolean
        'Init procedure variables
        Dim F As clsFileIO = Nothing  'File control for opening files

        Try
            ' Before writing, any older backup is deleted and the current file is renamed.
            ' ChangeExtension replaces the last extension, so model.qnp becomes model.qnp.bak.
            WriteProgress(ProjectForm, "Saving {0}...", QNPFile)

            'Get filename for backup
            Dim BackupFile As String = Path.ChangeExtension(QNPFile, ".qnp.bak")

            'Remove old backup file (if it exists)
            If My.Computer.FileSystem.FileExists(BackupFile) Then My.Computer.FileSystem.DeleteFile(BackupFile)

            'Rename old file (if it exists)
            If My.Computer.FileSystem.FileExists(QNPFile) Then My.Computer.FileSystem.RenameFile(QNPFile, Path.GetFileName(BackupFile))

            With Qual
                'Open QNP file
                F = New clsFileIO(QNPFile, clsFileIO.enumFileMode.Write)

                'Version information
                If SaveAsVersion > enumFileVersion.Version_1_2 Then F.WriteLine($"DorteVan Version: {VersionText(SaveAsVersion)}")

                'line 1
                F.WriteLine(.Description.Replace(vbCr, "; ").Replace(vbLf, ""))

                'line 2: start and end dates
                F.Write(.StartDate.Year, .StartDate.Month, .StartDate.Day, .StartDate.TimeOfDay.TotalHours, .EndDate.Year, .EndDate.Month, .EndDate.Day, .EndDate.TimeOfDay.TotalHours)

                ' For 2.1 and later, the spin-up flag ends the date line as its ninth item;
                ' otherwise the line ends after the eight date values.
                If SaveAsVersion >= enumFileVersion.Version_2_1 Then
                    F.WriteLine(TF(.PerformSpinUp))
                Else
                    F.WriteLine()
                End If

                'lines 3 through 11: kinetic coeffs
                Dim RowStart() As Integer = {0, 5, 10, 15, 20, 21, 25, 30, 33, 36}
                Dim I As Integer
                ' Line N holds indices RowStart(N) to RowStart(N+1)-1. For example, N=4 writes
                ' only index 20, because the range is 20 to 21-1.
                For N As Integer = 0 To 8
                    For I = RowStart(N) To RowStart(N + 1) - 1
                        F.Write(.Kinetics(I))
                    Next I
                    F.WriteLine()
                Next N

                If SaveAsVersion >= enumFileVersion.Version_2_0 Then
                    ' The three extra 2.0 lines hold index 36, then 37 to 49, then 50 to 58.
                    RowStart = {36, 37, 50, 59}
                    For N As Integer = 0 To 2
                        For I = RowStart(N) To RowStart(N + 1) - 1
                            F.Write(.Kinetics(I))
                        Next I
                        F.WriteLine()
                    Next N
                End If

                'line 12:
                F.WriteLine(.NumPlotSteps)

                'lines 13 through 13+# of plot steps:
                For I = 0 To .NumPlotSteps - 1
                    With .PlotSteps(I)
                        ' Each step is written as year, month, day, fractional hour and time step,
                        ' matching the load loop.
                        F.WriteLine(.DateTime.Year, .DateTime.Month, .DateTime.Day, .DateTime.TimeOfDay.TotalHours, .TimeStep)
                    End With
                Next I

                'Branch bypass
                For I = 1 To 16
                    ' Bypass slots 1 to 16 are written as 1 or 0 on one line.
                    F.Write(IIf(.Bypass(I), 1, 0))
                Next I
                F.WriteLine()

                'Branch information
                For N As Integer = 0 To .NumBranches - 1
                    ' The 1-based branch number written here is what LoadQNPFile uses to choose
                    ' the branch slot.
                    F.WriteLine(N + 1)
                    With .Branch(N)
                        F.WriteLine(.Name)
                        'kinetic coefficients for branches start here:
                        'line 1
                        RowStart = {0, 2, 4, 7, 9, 13, 16, 19, 24, 29, 33, 37, 39, 41, 42, 43}
                        ' Fifteen lines cover indices 0 to 42, grouped by RowStart. Index 42 is
                        ' written as .TRUE. or .FALSE. to match the conversion on load.
                        For n2 As Integer = 0 To 14
                            For I = RowStart(n2) To RowStart(n2 + 1) - 1
                                F.Write(IIf(I = 42, IIf(.Kinetics(I) = 0, ".FALSE.", ".TRUE."), .Kinetics(I)))
                            Next I
                            F.WriteLine()
                        Next n2

                        If SaveAsVersion >= enumFileVersion.Version_2_0 Then
                            ' The three 2.0 lines hold indices 43 to 50, 51 to 63 and 64 to 76,
                            ' which are the slots the upgrade defaults fill.
                            For I = 43 To 50
                                F.Write(.Kinetics(I))
                            Next I
                            F.WriteLine()
                            For I = 51 To 63
                                F.Write(.Kinetics(I))
                            Next I
                            F.WriteLine()
                            For I = 64 To 76
                                F.Write(.Kinetics(I))
                            Next I
                            F.WriteLine()
                        End If

                        For X As Integer = 0 To .NumXSects - 1
                            With .XSect(X)
                                F.WriteLine(.Name)
                                F.WriteLine(IIf(.PrintIt, 1, 0))
                                ' The cross-section arrays are 1-based and split 12 plus 4 across
                                ' two lines, the same for initial conditions, lateral inflows and
                                ' BMPs.
                                For I = 1 To 12
                                    F.Write(.InitialCond(I))
                                Next I
                                F.WriteLine()
                                For I = 13 To 16
                                    F.Write(.InitialCond(I))
                                Next I
                                F.WriteLine()
                                For I = 1 To 12
                                    F.Write(.LatInflows(I))
                                Next I
                                F.WriteLine()
                                For I = 13 To 16
                                    F.Write(.LatInflows(I))
                                Next I
                                F.WriteLine()

                                If SaveAsVersion >= enumFileVersion.Version_2_1 Then
                                    For I = 1 To 12
                                        F.Write(.BMPs(I))
                                    Next I
                                    F.WriteLine()
                                    For I = 13 To 16
                                        F.Write(.BMPs(I))
                                    Next I
                                    F.WriteLine()
                                End If

                                ' Five lines hold cross-section coefficients 0-1, 2-5, 6-8, 9-12
                                ' and 13-17.
                                RowStart = {0, 2, 6, 9, 13, 18}
                                For N3 As Integer = 0 To 4
                                    For I = RowStart(N3) To RowStart(N3 + 1) - 1
                                        F.Write(.Kinetics(I))
                                    Next I
                                    F.WriteLine()
                                Next N3

                                If SaveAsVersion >= enumFileVersion.Version_2_0 Then
                                    ' The sixth line, from version 2.0 on, holds indices 18 to 21.
                                    For I = 18 To 21
                                        F.Write(.Kinetics(I))
                                    Next I
                                    F.WriteLine()
                                End If
                            End With
                        Next X 'X
                    End With
                    ' N is zero-based, so NumBranches-1 is passed as the final count.
                    WriteProgress(ProjectForm, N, Qual.NumBranches - 1, "Saving {0}...", QNPFile)
                Next N

                'Now write locations of input files instead of being written below
                Dim NumBCFiles As Integer = 0
                ' Each non-blank upstream or downstream file name counts once toward the total
                ' written next.
                For I = 0 To .NumBranches - 1
                    With .Branch(I)
                        If .USBCFile <> "" Then NumBCFiles = NumBCFiles + 1
                        If .DSBCFile <> "" Then NumBCFiles = NumBCFiles + 1
                    End With
                Next I 'I
                F.WriteLine(NumBCFiles)

                For I = 0 To .NumBranches - 1
                    With .Branch(I)
                        ' An upstream file is marked by a positive branch number and a downstream
                        ' file by a negative one; the branch at index 2 writes 3 and -3.
                        If .USBCFile <> "" Then F.WriteLine(I + 1)
                        If .DSBCFile <> "" Then F.WriteLine(0 - (I + 1))
                    End With
                Next I

                ' The names follow in the same order as the signed numbers above.
                For I = 0 To .NumBranches - 1
                    With .Branch(I)
                        If .USBCFile <> "" Then F.WriteLine(.USBCFile)
                        If .DSBCFile <> "" Then F.WriteLine(.DSBCFile)
                    End With
                Next I

                ' The met file count is written, then one line per file, with a null entry written
                ' as an empty line.
                F.WriteLine(.NumMetFiles)
                For I = 0 To .NumMetFiles - 1
                    F.WriteLine(TestNull(.MetFile(I), "").ToString)
                Next I

                F.WriteLine(FileOrNull(.LatFile))
                F.WriteLine(FileOrNull(.PowFile))

                ' A successful write clears the unsaved flag.
                .Modified = False

                'Also save file locations in temp data
                Project.LatFileQ = .LatFile
                ' These copies matter because LoadQNPFile takes lateral, power, boundary and met
                ' file locations from Project, not from the file.
                Project.PowFile = .PowFile

                'Save branch numbers as well
                Project.NumBranchesQ = .NumBranches

                'Save boundary condition file locations for each branch
                For i2 As Integer = 0 To .NumBranches - 1
                    With .Branch(i2)
                        Project.BranchQ(i2).USBCFile = .USBCFile
                        Project.BranchQ(i2).DSBCFile = .DSBCFile
                    End With
                Next i2

                'Add Met file list
                Project.NumMetFiles = .NumMetFiles
                For i2 As Integer = 0 To .NumMetFiles - 1
                    Project.MetFile(i2) = .MetFile(i2)
                Next i2
            End With 'Qual

            ' Success is reported only after every write and every copy to Project has finished.
            Return True
        Catch ex As Exception
            ' If writing fails after the rename, the earlier contents survive only in the .qnp.bak
            ' file.
            ErrorMsg("", ex)
            Return False
        Finally
            ' The progress display is cleared and the writer is closed whether or not the save
            ' succeeded.
            WriteProgress(ProjectForm)

            'Clean up and get out
            F?.CloseFile()
        End Try
    End Function

End Module
End Namespace
