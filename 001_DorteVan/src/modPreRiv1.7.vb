' Reads and writes two line-oriented text files through clsFileIO: the hydraulic network file
' (HNP), held in Hydro, and the cross-section geometry library (XSG), held in XSectLibrary. Before
' either file is saved, any existing copy is moved to a .bak name beside it. Sections in Hydro
' point to library entries by LookupName, and the two files are kept in step by comparing HNP bed
' elevations with XSG invert elevations. Loading the library can rewrite it from HNP values, and
' saving the library pushes its inverts into Hydro and then saves the HNP file, calling
' LoadHNPFile first whenever HNPLoaded is false.
Option Explicit On
Imports System.IO
Imports System.Math
Imports WRDB.Data.Database
Imports WRDB.Controls.Forms
Namespace DorteVan
Partial Module modPreRiv1

    ''' <summary>
    ''' Returns True only after every section has been written. A duplicate section name or any
    ''' exception returns False. The duplicate check runs before the backup rename, so a rejected
    ''' save leaves the existing file in place.
    ''' </summary>
    Friend Function SaveHNPFile(ByRef HNPFile As String, Optional ByVal SaveAsVersion As enumFileVersion = enumFileVersion.Version_2_1_3) As Boolean
        Dim FileIO As clsFileIO = Nothing
        Try
            'Check for duplicate cross section names in the same branch
            Dim CheckForDups As Boolean = False

            'Update progress bar
            WriteProgress(ProjectForm, "Saving {0}...", HNPFile)

            With Hydro

                'Check for cross sections with duplicate names
                For b As Integer = 0 To .NumBranches - 1
                    For XSectX As Integer = 0 To .Branch(b).NumXSects - 1
                        ' Each section is compared with every section that comes before it in
                        ' traversal order. For b = 1 and XSectX = 2, it is checked against all of
                        ' branch 0 and against sections 0 and 1 of branch 1. It is never checked
                        ' against itself or against later sections.
                        For b1 As Integer = 0 To b                                  'Start with the first branch sequentially up to the current branch
                            For XSectX1 As Integer = 0 To IIf(b = b1, XSectX, .Branch(b1).NumXSects) - 1
                                If .Branch(b).XSect(XSectX).Name = .Branch(b1).XSect(XSectX1).Name Then
                                    ' The message reports one-based positions, matching the branch
                                    ' numbers written to the file.
                                    WarningMsg("Cross section {0} ({1}) in branch {2} ({3}) was also found in branch {4} ({5}), cross section {6}.\n\nDuplicate cross section names are not allowed.", XSectX + 1, .Branch(b).XSect(XSectX).Name, b + 1, .Branch(b).Name, b1 + 1, .Branch(b1).Name, XSectX1 + 1)
                                    Return False
                                End If
                            Next XSectX1
                        Next b1
                    Next XSectX
                Next b

            End With

            If CheckForDups Then Return False

            'If user wants to save under a new file name...
            Dim TempFile As String = System.IO.Path.ChangeExtension(HNPFile, ".hnp.bak")
            'Rename any existing file with the same name
            If My.Computer.FileSystem.FileExists(TempFile) Then My.Computer.FileSystem.DeleteFile(TempFile)
            ' RenameFile takes a bare name, not a path, so the backup stays in the same folder.
            ' ChangeExtension replaces only the last extension, so "river.hnp" becomes
            ' "river.hnp.bak". An earlier backup is deleted first so that the rename can succeed.
            If My.Computer.FileSystem.FileExists(HNPFile) Then My.Computer.FileSystem.RenameFile(HNPFile, Path.GetFileName(TempFile))

            'Open the file
            FileIO = New clsFileIO(HNPFile, clsFileIO.enumFileMode.Write)

            'Write the data
            With Hydro

                'If necessary, write the version number
                If SaveAsVersion > enumFileVersion.Version_1_2 Then
                    ' The version header is written only for formats newer than 1.2. Older formats
                    ' begin directly with the description line.
                    FileIO.WriteLine(String.Format("DorteVan Version: {0}", VersionText(SaveAsVersion)))
                End If

                'Description
                FileIO.WriteLine(.Description.Replace(vbCr, "; ").Replace(vbLf, ""))

                'Hydraulic controls
                .NumXSects = 0
                ' The total section count is recomputed from the branches before it is written.
                ' For example, branches with 5 and 3 sections give 8.
                For b As Integer = 0 To .NumBranches - 1
                    .NumXSects += .Branch(b).NumXSects
                Next b
                ' Each date is split into year, month, day and fractional hours. For example,
                ' 06:30 is written as 6.5.
                FileIO.WriteLine(.NumXSects, .NumBranches, .StartDate.Year, .StartDate.Month, .StartDate.Day, _
                                 .StartDate.TimeOfDay.TotalHours, .EndDate.Year, .EndDate.Month, .EndDate.Day, _
                                 .EndDate.TimeOfDay.TotalHours, .JulianBase)
                FileIO.WriteLine(.Beta, .GravityAccel, .MileAtBottom, .Theta, .Tolerance, TF(.AutoTimeStep), TF(.TimeSlicing), .TimeStepRatio, .MaxTimeStep, .SpinUpPeriod)

                'Print hydro time steps
                FileIO.WriteLine(.NumPrintSteps)
                ' Each list is preceded by its count so that a reader knows how many lines follow.
                For i As Integer = 0 To .NumPrintSteps - 1
                    With .PrintSteps(i)
                        FileIO.WriteLine(.DateTime.Year, .DateTime.Month, .DateTime.Day, .DateTime.TimeOfDay.TotalHours, .TimeStep)
                    End With
                Next

                'Computation time steps
                FileIO.WriteLine(.NumCompSteps)
                For i As Integer = 0 To .NumCompSteps - 1
                    With .CompSteps(i)
                        FileIO.WriteLine(.DateTime.Year, .DateTime.Month, .DateTime.Day, .DateTime.TimeOfDay.TotalHours, .TimeStep)
                    End With
                Next

                'Network description
                For b As Integer = 0 To .NumBranches - 1
                    ' Each branch block starts with its one-based branch number.
                    FileIO.WriteLine(b + 1)
                    With .Branch(b)
                        'Name
                        FileIO.WriteLine(.Name)
                        'Boundary condition types
                        FileIO.WriteLine(GetBCType(.USBoundaryType))
                        FileIO.WriteLine(GetBCType(.DSBoundaryType))
                        'Branch description
                        FileIO.WriteLine(.NumXSects, CInt(.DSBranch + 1), .DSXSectNode, .USBoundaryValue, .DSBoundaryValue, .DSAngle)
                        'Cross section input loop
                        For XSect As Integer = 0 To .NumXSects - 1
                            With .XSect(XSect)
                                FileIO.WriteLine(.Name)
                                ' A missing lookup name, or one that starts with "(", is written
                                ' as the literal NONE.
                                FileIO.WriteLine(IIf(.LookupName Is Nothing OrElse .LookupName.StartsWith("("), "NONE", .LookupName))
                                ' PrintIt is written as 1 or 0 rather than as a Boolean.
                                FileIO.WriteLine(.Length, .Flow, .Stage, .LatFlow, .BedElevation, .c1, .c2, .c3, _
                                             .ManningsN, .EnergyLoss, .n1, .n2, IIf(.PrintIt, 1, 0))
                            End With
                        Next XSect
                    End With
                Next b

                'Boundary condition files
                Dim BCFiles As Integer = 0
                ' This section has three parts: the number of boundary files, then a signed branch
                ' number for each file (positive for upstream, negative for downstream), then the
                ' file names. The later two loops must visit branches and ends in the same order
                ' so that IDs and names pair up. For example, branch 2 with both ends set gives 2,
                ' -2, then the upstream and downstream names.
                For b As Integer = 0 To .NumBranches - 1
                    With .Branch(b)
                        If .USBCFile <> "" Then BCFiles += 1
                        If .DSBCFile <> "" Then BCFiles += 1
                    End With
                Next b
                FileIO.WriteLine(BCFiles)
                For b As Integer = 0 To .NumBranches - 1
                    With .Branch(b)
                        If .USBCFile <> "" Then FileIO.WriteLine(b + 1)
                        If .DSBCFile <> "" Then FileIO.WriteLine(-(b + 1))
                    End With
                Next b
                For b As Integer = 0 To .NumBranches - 1
                    With .Branch(b)
                        If .USBCFile <> "" Then FileIO.WriteLine(.USBCFile)
                        If .DSBCFile <> "" Then FileIO.WriteLine(.DSBCFile)
                    End With
                Next b

                'Lateral inflow and witdrawal files
                FileIO.WriteLine(FileOrNull(.LatFile))
                FileIO.WriteLine(FileOrNull(.WitFile))
                FileIO.WriteLine(FileOrNull(.XSGFile))
                ' Modified is cleared only after the last line has been written. An exception
                ' before this point leaves it set.
                .Modified = False

                'Save information into the project structure
                Project.NumBranchesH = .NumBranches
                ' BranchH is resized to the branch count and existing entries are kept. Only the
                ' two boundary file names are copied into it. With zero branches, ReDim to -1
                ' yields an empty array.
                ReDim Preserve Project.BranchH(.NumBranches - 1)
                For b As Integer = 0 To .NumBranches - 1
                    With .Branch(b)
                        Project.BranchH(b).USBCFile = .USBCFile
                        Project.BranchH(b).DSBCFile = .DSBCFile
                    End With
                Next b
            End With

            Return True
        Catch ex As Exception
            ErrorMsg(, ex)
            Return False
        Finally
            ' Finally closes the file on every path, including the early duplicate return. The
            ' .bak copy is left as it is.
            If FileIO IsNot Nothing Then FileIO.CloseFile()
            WriteProgress(ProjectForm)
        End Try
    End Function

    ''' <summary>
    ''' The library is cleared first, so a blank file name leaves it empty and returns True. A
    ''' missing file or an unrecognised version returns False after a warning.
    ''' </summary>
    Friend Function LoadXSGFile(ByVal XSGFile As String) As Boolean

        Dim FileIO As clsFileIO = Nothing
        Try

            'Initialize
            XSectLibrary.Initialize()

            'Update progress bar
            WriteProgress(ProjectForm, "Loading {0}...", XSGFile)

            'Read the file
            If XSGFile = "" Then Return True
            If My.Computer.FileSystem.FileExists(XSGFile) Then

                'Check file version
                Dim FileVersion As enumFileVersion = GetFileVersion(XSGFile)
                If FileVersion = enumFileVersion.Invalid Then
                    WarningMsg("The file was found to be created by a newer or unrecognized version of DorteVan and cannot be opened with this version.")
                    Return False
                End If

                'Open the file
                FileIO = New clsFileIO(XSGFile, clsFileIO.enumFileMode.Read)
                With XSectLibrary
                    .Initialize()
                    .Modified = False
                    .FileName = XSGFile

                    'Stop loading if file contains no cross sections
                    If Not My.Computer.FileSystem.FileExists(XSGFile) Then
                        WarningMsg("Cross section library file {0} not found; it will now be created.", XSGFile)
                        Return True
                    End If

                    'Header
                    If FileVersion > enumFileVersion.Version_1_2 Then FileIO.ReadLine()
                    For i As Integer = 0 To 2
                        ' Tabs in description lines become spaces.
                        .Description(i) = FileIO.ReadLine.Replace(vbTab, " ")
                    Next i

                    'Read number of cross sections
                    Dim numXSects As Integer = CInt(FileIO.ReadLine())
                    For XSect As Integer = 0 To numXSects - 1


                        'Create a temporary cross section
                        Dim tempXSect As New XSectGeomType
                        tempXSect.Initialize()

                        'Get cross section header
                        Dim LineItems() As String = FileIO.ReadLine().Replace(ControlChars.Quote, "").Split(vbTab)
                        tempXSect.Description = ""
                        tempXSect.InvertElev = 100.0#
                        ' With one item, the first 8 characters are the name and the rest is the
                        ' description. For example, "XS001   Upper reach" gives the name "XS001"
                        ' and the description "Upper reach". Two items add the invert, and three
                        ' or more carry name, description and invert in separate fields. Without
                        ' an invert, the value 100 is used. Val turns non-numeric text into 0.
                        If LineItems.Length = 1 Then
                            tempXSect.Name = Left(LineItems(0), 8).Trim
                            If LineItems(0).Length > 8 Then tempXSect.Description = (LineItems(0).Substring(8).Trim)
                        ElseIf LineItems.Length = 2 Then    'For backward compatibility
                            tempXSect.Name = Left(LineItems(0), 8).Trim
                            If LineItems(0).Length > 8 Then tempXSect.Description = (LineItems(0).Substring(8).Trim)
                            tempXSect.InvertElev = CDbl(Val(LineItems(1)))
                        Else
                            tempXSect.Name = Left(LineItems(0), 8).Trim
                            tempXSect.Description = LineItems(1).Trim
                            tempXSect.InvertElev = CDbl(Val(LineItems(2)))
                        End If

                        'Fix cases when the elevation was read as zero, probably because of a bug in an old version
                        If tempXSect.InvertElev = 0 Or tempXSect.InvertElev = 100 Then
                            Dim Elev As Double = 100.0#
                            ' LoadHNPFile is called only when HNPLoaded is false.
                            If HNPLoaded OrElse LoadHNPFile(Project.HNPFile, True) Then
                                With Hydro
                                    For b As Integer = 0 To .NumBranches - 1
                                        For XSectX As Integer = 0 To .Branch(b).NumXSects - 1
                                            With .Branch(b).XSect(XSectX)
                                                If .LookupName = tempXSect.Name Then
                                                    'Matching HNP cross section found
                                                    Elev = .BedElevation
                                                    Exit For
                                                End If
                                            End With
                                        Next XSectX
                                    Next b
                                End With
                            End If
                            tempXSect.InvertElev = Elev
                        End If

                        'Check for cross section references in the HNP file
                        Dim NumRefs As Integer = 0
                        ' Counts how many HNP sections refer to this library name. More than one
                        ' sets MultipleHnpRefs, which turns off invert synchronisation both below
                        ' and in SaveXSGFile.
                        If HNPLoaded OrElse LoadHNPFile(Project.HNPFile, True) Then
                            With Hydro
                                For b As Integer = 0 To .NumBranches - 1
                                    For XSectX As Integer = 0 To .Branch(b).NumXSects - 1
                                        If .Branch(b).XSect(XSectX).LookupName = tempXSect.Name Then NumRefs += 1
                                    Next XSectX
                                Next b
                            End With
                        End If
                        If NumRefs > 1 Then XSectLibrary.MultipleHnpRefs = True

                        'Points loop
                        Dim tempPoint As XSectPoint
                        ' The point count is read from its own line. Each point then consumes one
                        ' line before its depth and station items.
                        For i As Integer = 0 To CInt(FileIO.ReadLine) - 1
                            FileIO.ReadLine() 'Skip colon
                            tempPoint.Depth = CDbl(FileIO.GetItem)      '5.1f
                            tempPoint.Station = CDbl(FileIO.GetItem) ' 6.0f
                            tempXSect.Points.Add(tempPoint)
                        Next i

                        'Convert depths to elevations (needed for backward compatibility)
                        tempXSect.ConvertDepths(XSectGeomType.enumConvertOption.DepthToElev)

                        'Add the cross section to the cross section library
                        .XSects.Add(tempXSect)

                        'Update the progress bar
                        WriteProgress(ProjectForm, XSect, numXSects, "Loading {0}...", XSGFile)
                    Next XSect

                    'Check for invert discrepancies between HNP and XSG files
                    Dim MustUpdate As Boolean = False
                    ' A second pass compares every loaded section with the HNP bed elevations. A
                    ' difference greater than 0.01 counts as a mismatch: 100.00 against 100.02
                    ' does, 100.00 against 100.005 does not.
                    For XSectX As Integer = 0 To numXSects - 1
                        Dim xsgXSect As XSectGeomType = .XSects(XSectX)
                        With Hydro
                            For b As Integer = 0 To .NumBranches - 1
                                For c As Integer = 0 To .Branch(b).NumXSects - 1
                                    With .Branch(b).XSect(c)
                                        If .LookupName = xsgXSect.Name AndAlso Abs(.BedElevation - xsgXSect.InvertElev) > 0.01 Then
                                            MustUpdate = True
                                        End If
                                    End With
                                Next c
                            Next b
                        End With
                    Next XSectX

                    'Optionally update the invert elevations in the XSG file from those found in the HNP file
                    FileIO.CloseFile()
                    ' The reader has already been closed at this point, so the file is no longer
                    ' held open when SaveXSGFile renames and rewrites it.
                    If MustUpdate Then
                        ' With multiple references, no update is offered, and the warning is
                        ' suppressed in expert mode.
                        If .MultipleHnpRefs Then
                            If Not Project.ExpertMode Then WarningMsg("It was found that the HNP file references XSG cross sections multiple times, making it impossible to automatically keep the invert elevations in the two files synchronized. We recommend that you maintain a 1:1 relationship between cross sections to avoid this issue.")
                        Else
                            ' Only an OK answer copies the HNP bed elevations into the library,
                            ' marks it modified and saves it.
                            If WarningMsg("Some discrepancies were detected between the invert elevations stored in the HNP file and in the XSG file. This probably happened because the HNP invert elevations were manually edited. Do you want to update all the XSG invert elevations with those found in the HNP file?") = DialogResult.OK Then
                                .Modified = True
                                For XSectX As Integer = 0 To numXSects - 1
                                    Dim xsgXSect As XSectGeomType = .XSects(XSectX)
                                    With Hydro
                                        For b As Integer = 0 To .NumBranches - 1
                                            For c As Integer = 0 To .Branch(b).NumXSects - 1
                                                With .Branch(b).XSect(c)
                                                    If .LookupName = xsgXSect.Name Then
                                                        ' Exit For again leaves only the section loop, so a
                                                        ' match in a later branch replaces an earlier one.
                                                        ' The copy is stored back into XSects at the same
                                                        ' index.
                                                        xsgXSect.InvertElev = .BedElevation
                                                        XSectLibrary.XSects(XSectX) = xsgXSect
                                                        Exit For
                                                    End If
                                                End With
                                            Next c
                                        Next b
                                    End With
                                Next XSectX
                                SaveXSGFile(.FileName)
                            End If
                        End If
                    End If
                    ' Returns True whether or not the user accepted the update.
                    Return True
                End With
            Else
                ' Backslashes are doubled because messages in this file use \n inside ordinary
                ' strings as a line-break escape.
                WarningMsg("File could not be found; it has been renamed or moved: " & XSGFile.Replace("\", "\\"))
                Return False
            End If
        Catch ex As Exception
            ErrorMsg(, ex)
            Return False
        Finally
            WriteProgress(ProjectForm)
            If FileIO IsNot Nothing Then FileIO.CloseFile()
        End Try
    End Function

    ''' <summary>
    ''' Writes the library in the layout LoadXSGFile reads. Then, unless MultipleHnpRefs is set, it
    ''' copies each invert to every HNP section with the same LookupName and saves the HNP file if
    ''' Hydro is marked modified. Any exception returns False.
    ''' </summary>
    Friend Function SaveXSGFile(ByVal XSGFile As String, Optional ByVal SaveAsVersion As enumFileVersion = enumFileVersion.Version_2_1_3) As Boolean
        Dim FileIO As clsFileIO = Nothing

        Try
            'Update progress bar
            WriteProgress(ProjectForm, "Saving {0}...", XSGFile)

            'If user wants to save under a new file name...
            Dim TempFile As String = System.IO.Path.ChangeExtension(XSGFile, ".xsg.bak")
            'Rename any existing file with the same name
            If My.Computer.FileSystem.FileExists(TempFile) Then My.Computer.FileSystem.DeleteFile(TempFile)
            If My.Computer.FileSystem.FileExists(XSGFile) Then My.Computer.FileSystem.RenameFile(XSGFile, Path.GetFileName(TempFile))

            'Open the file
            FileIO = New clsFileIO(XSGFile, clsFileIO.enumFileMode.Write)

            With XSectLibrary
                'Write the version number if necessary
                If SaveAsVersion > enumFileVersion.Version_1_2 Then
                    FileIO.WriteLine(String.Format("DorteVan Version: {0}", VersionText(SaveAsVersion)))
                End If

                'Header
                For i As Integer = 0 To 2
                    FileIO.WriteLine(.Description(i))
                Next i

                'Save number of cross sections
                FileIO.WriteLine(.XSects.Count)

                'Cross sections
                For XSectX As Integer = 0 To .XSects.Count - 1
                    With .XSects(XSectX)
                        ' The name is padded or cut to exactly 8 characters, followed by a tab,
                        ' the description, a tab, and the invert to two decimals. For example,
                        ' "XS1" with 123.456 becomes "XS1     ", the description, and "123.46".
                        ' This is the three-item header layout the loader parses.
                        FileIO.WriteLine(StringFormat("{0}\t{1}\t{2:0.00}", .Name.PadRight(8).Substring(0, 8), .Description, .InvertElev))
                        FileIO.WriteLine(.Points.Count)
                        For i As Integer = 0 To .Points.Count - 1
                            With .Points(i)
                                ' Each point is written as depth then station, the order the
                                ' loader reads them in.
                                FileIO.WriteLine(.Depth, .Station)
                            End With
                        Next i

                        'Update matching cross section invert elevations in the HNP file, if needed (only if no cross section is referenced multiple times)
                        If Not XSectLibrary.MultipleHnpRefs Then
                            Dim Elev As Double = .InvertElev, Name As String = .Name
                            ' Hydro is loaded on demand so that there are sections to update. If
                            ' loading fails, the XSG file is still written.
                            If HNPLoaded OrElse LoadHNPFile(Project.HNPFile, True) Then
                                With Hydro
                                    For b As Integer = 0 To .NumBranches - 1
                                        For XSectX1 As Integer = 0 To .Branch(b).NumXSects - 1
                                            With .Branch(b).XSect(XSectX1)
                                                ' Unlike the loader, there is no Exit For here, so
                                                ' every HNP section that refers to this name is
                                                ' updated. BedElevation is assigned through CSng, so
                                                ' the invert is stored at single precision.
                                                If .LookupName = Name AndAlso .BedElevation <> Elev Then
                                                    .BedElevation = CSng(Elev)
                                                    Hydro.Modified = True
                                                End If
                                            End With
                                        Next XSectX1
                                    Next b
                                End With
                            End If
                        End If
                    End With

                    'Update the progress bar
                    WriteProgress(ProjectForm, "Saving {0}...", XSGFile)
                Next XSectX
                ' The HNP save that follows runs whenever Hydro.Modified is set, including edits
                ' made before this call.
                .Modified = False
            End With

            'Save the HNP file, if it was modified
            If Hydro.Modified Then SaveHNPFile(Project.HNPFile)

            'Final cleanup and progress bar update
            FileClose()
            Return True
        Catch ex As Exception
            ErrorMsg(, ex)
            Return False
        Finally
            If FileIO IsNot Nothing Then FileIO.CloseFile()
            WriteProgress(ProjectForm)
        End Try
    End Function

    ''' <summary>
    ''' Linear search by exact name. Returns the first matching index, or -1 when the name is absent
    ''' or the library is empty.
    ''' </summary>
    Friend Function XSectIndex(ByVal XSectName As String) As Integer
        With XSectLibrary
            For i As Integer = 0 To .XSects.Count - 1
                If .XSects(i).Name = XSectName Then
                    Return i
                End If
            Next i
            Return -1
        End With
    End Function

    ''' <summary>
    ''' Reads the section's kinetic coefficients in a fixed priority order. Index 13 wins over 14,
    ''' and 14 wins over ConstDim, so a section with both 13 and 14 nonzero yields Fixed.
    ''' </summary>
    Private Function LegacyReaeration(ByVal BranchNum As Integer, ByVal XSectNum As Integer) As enumReaerMethod
        With Qual.Branch(BranchNum).XSect(XSectNum)
            If .Kinetics(13) <> 0 Then Return enumReaerMethod.Fixed
            If .Kinetics(14) <> 0 Then Return enumReaerMethod.OConner_Dobbins
            If .Kinetics(ConstDim) <> 0 Then Return enumReaerMethod.Tsivoglou_Wallace
        End With
        ' The global coefficient is consulted only when none of the section's coefficients is
        ' nonzero, and it must equal exactly 1. Anything else yields Zero.
        If Qual.Kinetics(35) = 1 Then Return enumReaerMethod.Covar
        Return enumReaerMethod.Zero
    End Function

End Module
End Namespace
