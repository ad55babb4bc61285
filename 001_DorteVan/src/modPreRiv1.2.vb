Option Explicit On

Imports System.IO

Namespace DorteVan
Partial Public Module modPreRiv1

    'Project, HNP, and XSG data are stored in these structures

    'The following are the dynamic array steps used with each ReDim Preserve
    'This is a trade-off to make the program less wasteful of memory while
    'improving it's performance by reducing costly ReDim Preserve calls for 
    'every new item. Note that small values of StepDim will make the program
    'run slowly, whereas large values will use RAM inefficiently. Most files
    'will cause the program to use less than 500 of any one array..

    'Main form for loading the hydraulic properties (HNP and XSG) data

    'Common dialog filter strings

    'This imports XSG file data from a HEC-2 or RAS input file
    '   XSGOnly determines if only the XSG geometry data should be imported
    '               or if a hydrodynamic input file should also be created
    Friend Function ImportGeometry(ByVal XSGOnly As Boolean) As Boolean
        ' Returns True only after the XSG file is saved and the project form is reloaded. Any
        ' cancel or exception returns False.
        Dim NumStas As Integer, Pt As XSectPoint, Geom As XSectGeomType
        Dim InpFile As clsFileIO, InpFileName As String, FilePath As String, FileExt As String
        Dim NamesTruncated As Boolean
        Dim Line As String, BedElev As Double, NewLine As String, DefaultPrefix As String
        Dim XSGFileName As String, NamesInUse As List(Of String), IllegalJ As String
        Dim XSectName As String, PrevXSectName As String, MaxElev As Double, NumImported As Integer

        Try
            'Confirm that user is aware this could destroy existing data
            If Not Project.ExpertMode Then
                ' The {0} placeholder takes the second argument. Cancel exits with the default
                ' result of False.
                If WarningMsg("This routine will build " & IIf(Not XSGOnly, "a new Hydrodynamic input file after building ", "") & _
                    "a new Cross Section Library file by importing only geometry data from a " & _
                    "HEC-RAS or HEC-2 data file. You will first be prompted to select HEC-RAS or " & _
                    "HEC-2 data file, and then you be prompted to specify the XSG file which will " & _
                    "be created or overwritten with the cross section geometry information.\n\n" & _
                    "The Hydrodynamic input file will {0}.\n\n" & _
                    "Note that this newly created file will be automatically referenced in your Project file.\n\n" & _
                    "Are you sure you want to continue?", IIf(XSGOnly, "not be altered by this operation", "be reinitialized")) = DialogResult.Cancel Then Exit Function
            End If

            'Find file to import
            FilePath = ""
            If Not String.IsNullOrEmpty(Project.FileName) Then FilePath = Path.GetDirectoryName(Project.FileName)
            InpFileName = OpenFileName(FilePath, "HEC-RAS Files (*.g*)|*.g*|" & _
                "HEC-2 Files (*.hc2, *.dat)|*.hc2;*.dat|All Files (*.*)|*.*", Nothing, _
                "Select HEC-2 or HEC-RAS Input File", False)
            If InpFileName = "" Or Not My.Computer.FileSystem.FileExists(InpFileName) Then
                ImportGeometry = False : Exit Function
            End If

            'Open input file
            InpFile = New clsFileIO(InpFileName, clsFileIO.enumFileMode.Read)

            'Determine if this is a HEC-2 or HEC-RAS file based on filename extension
            FileExt = Path.GetExtension(InpFileName)
            NamesTruncated = False
            PrevXSectName = ""
            IllegalJ = ""
            Geom = New XSectGeomType
            DefaultPrefix = ""
            NamesInUse = New List(Of String)
            ' This is a HEC-RAS file when the extension is ".g" followed by a nonzero number, for
            ' example ".g01". A bare ".g" or ".g00" gives Val = 0 and is read as HEC-2.
            If FileExt.StartsWith(".G", StringComparison.OrdinalIgnoreCase) AndAlso FileExt.Length > 1 AndAlso Val(FileExt.Substring(2)) <> 0 Then
                'We have a HEC-RAS file
                'Present user with warning message
                If Not XSGOnly AndAlso Not Project.ExpertMode Then
                    If WarningMsg("The following items are imported from HEC-RAS:\n" & _
                            "  \b Hydrodynamic title\n" & _
                            "  \b Branch names\n" & _
                            "  \b Cross section names\n" & _
                            "  \b Cross section parameters: length, bed elevation, Mannings n\n" & _
                            "  \b Cross section geometry (station & depth, placed into XSG file)\n\n" & _
                            "All remaining parameters must be manually specified including:\n" & _
                            "  \b Downstream branch IDs\n" & _
                            "  \b Mannings n where HEC-RAS specified by station or elevation\n" & _
                            "  \b Channel encroachments, ineffective areas, bridges, culverts\n\n" & _
                            "Are you sure you want to continue?") = DialogResult.Cancel Then
                        InpFile.CloseFile() : Return False
                    End If
                End If

                'Confirm that existing XSG data will be lost if necessary or else
                'initialize the existing data
                If XSectLibrary.XSects IsNot Nothing AndAlso XSectLibrary.XSects.Count > 0 Then
                    ' Yes keeps the current library and Hydro data and adds to them; No clears
                    ' them first. The names in use are collected only when Hydro is being built.
                    Select Case MessageBox.Show("Do you want to append this information to your existing model? (Click 'No' to replace all data)", _
                        "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                        Case DialogResult.Yes
                            'Add existing cross section names to list of names in use
                            If Not XSGOnly Then
                                With Hydro
                                    For i As Integer = 0 To .NumBranches - 1
                                        With .Branch(i)
                                            For j As Integer = 0 To .NumXSects - 1
                                                With .XSect(j)
                                                    NamesInUse.Add(.LookupName)
                                                End With
                                            Next j
                                        End With
                                    Next i
                                End With
                            End If

                        Case DialogResult.No
                            'Initialize Info into empty arrays
                            XSectLibrary.Initialize()
                            XSectLibrary.XSects.Clear()
                            ' With XSGOnly set, the Hydro data is left as it is.
                            If XSGOnly Then Exit Select
                            With Hydro
                                .Initialize() : .Reset()
                            End With

                        Case DialogResult.Cancel
                            InpFile.CloseFile() : Return False
                    End Select
                Else
                    'Initialize Info into empty arrays
                    XSectLibrary.Initialize()
                    XSectLibrary.XSects.Clear()
                    If Not XSGOnly Then
                        With Hydro
                            .Initialize() : .Reset()
                        End With
                    End If
                End If

                'Read data from file
                Do Until InpFile.EndOfFile()
                    'Read next line
                    Line = InpFile.ReadLine()

                    'Handle the record we are importing
                    If Line.StartsWith("Geom Title=", StringComparison.OrdinalIgnoreCase) Then
                        'Geometry title info
                        If Not XSGOnly Then Hydro.Description = _
                            IIf(Len(Line) > 11, Mid(Line, 12), "Untitled") & "; Imported from " & _
                            InpFileName & " on " & DateString & " " & TimeString
                        With XSectLibrary
                            .Description(0) = IIf(Len(Line) > 11, Mid(Line, 12), "Untitled")
                            .Description(1) = "Imported from " & InpFileName
                            .Description(2) = "Imported on " & DateString & " " & TimeString

                            'Get prefix for HEC-RAS cross sections
                            DefaultPrefix = InputBox(String.Format("Specify up to a one-character cross section name prefix for the following HEC-RAS model:" & _
                                "\n\n{0}" & _
                                "\n\n{1}\n\n{2}", _
                                .Description(0), .Description(1), .Description(2)).Replace("\n", vbCr), _
                                "Import HEC-RAS", " ")
                        End With
                        ' An empty reply, from Cancel or a cleared box, aborts the import. The
                        ' default single space trims to no prefix.
                        If DefaultPrefix = "" Then InpFile.CloseFile() : Return False
                        ' HEC-RAS prefixes are cut to one character and uppercased.
                        DefaultPrefix = Left(DefaultPrefix.Trim(), 1).ToUpper

                    ElseIf Line.StartsWith("River Reach=", StringComparison.OrdinalIgnoreCase) Then
                        'Branch name info
                        If Not XSGOnly Then
                            With Hydro
                                .NumBranches += 1
                                ReDim Preserve .Branch(.NumBranches - 1)
                                With .Branch(.NumBranches - 1)
                                    ' The reach name is taken as the second comma-separated part
                                    ' after "=".
                                    .Name = Line.Split("="c)(1).Split(","c)(1)
                                    If DefaultPrefix <> "" Then .Name += " (" & DefaultPrefix & ")"
                                    ReDim .XSect(9999) : .NumXSects = 0
                                    'channel node info
                                    .DSAngle = 0.0#
                                    .DSBCFile = ""
                                    .DSBoundaryType = enumBCType.Flow
                                    .DSBoundaryValue = 10.0#
                                    .DSBranch = -1 'boundary
                                    .DSXSectNode = 1 'downstream end
                                    .DSXSectName = ""
                                    .USBCFile = ""
                                    .USBoundaryType = enumBCType.Flow
                                    .USBoundaryValue = 10.0#
                                End With
                            End With
                        End If
                    ElseIf Line.StartsWith("Type RM Length L Ch R =", StringComparison.OrdinalIgnoreCase) Then
                        'Cross section name and distance to downstream xsect

                        'Save cross-section Geometry
                        If Geom.Points IsNot Nothing Then XSectLibrary.XSects.Add(Geom)

                        'Get info
                        Dim Fields() As String = Line.Split("="c)(1).Split(","c)

                        'Add cross section info to library
                        If Not XSGOnly Then
                            With Hydro
                                XSectName = "XSECT " & DefaultPrefix
                                ' This uses the most recent branch, so a River Reach record must
                                ' come before the first section.
                                With .Branch(.NumBranches - 1)
                                    .NumXSects += 1 : NumImported += 1
                                    XSectName += "-" & CStr(NumImported)
                                    ' The array is grown when it is full, for example from 10000
                                    ' to 10500 slots.
                                    If .NumXSects > .XSect.Length - 1 Then ReDim Preserve .XSect(.XSect.Length + StepDim)
                                    With .XSect(.NumXSects - 1)
                                        ' The library name is the prefix plus the river station
                                        ' with "*" removed, for example "A1234.5". LookupName
                                        ' keeps at most 8 characters of it.
                                        .Name = DefaultPrefix & CStr(Val(Fields(1).Trim.Replace("*", "")))
                                        ' The fourth field is used as the length to the downstream
                                        ' section.
                                        .Length = CSng(Val(Fields(3)))
                                        .LookupName = .Name.PadRight(8).Substring(0, 8).Trim()
                                        ' The Hydro name is "XSECT " plus the prefix and the
                                        ' running count over all reaches, for example "XSECT A-3".
                                        .Name = XSectName
                                    End With
                                End With
                            End With
                        End If

                        'Initialize Geometry
                        Geom.Initialize()
                        With Geom
                            .Name = DefaultPrefix & CStr(Val(Fields(1).Trim.Replace("*", "")))
                            .Description = ""
                        End With

                        'Verify that we have not just made a duplicate
                        If NamesInUse.Contains(Geom.Name) Then
                            PrevXSectName += Geom.Name & " "
                        Else
                            NamesInUse.Add(Geom.Name)
                        End If

                    ElseIf Line.StartsWith("BEGIN DESCRIPTION:", StringComparison.OrdinalIgnoreCase) Then
                        'Get subsequent lines of description
                        With XSectLibrary
                            Geom.Description = ""
                            Line = InpFile.ReadLine()
                            ' The description lines are joined with "; " until the END DESCRIPTION
                            ' line.
                            Do Until Line.StartsWith("END DESCRIPTION:")
                                Geom.Description += Line & "; "
                                Line = InpFile.ReadLine()
                            Loop
                        End With

                    ElseIf Line.StartsWith("Node Desc=", StringComparison.OrdinalIgnoreCase) Then
                        '1-line description, which comes after above BEGIN DESCRIPTION
                        With XSectLibrary
                            Geom.Description += Line.Split("="c)(1)
                        End With
                    ElseIf Line.StartsWith("#Sta/Elev=", StringComparison.OrdinalIgnoreCase) Then
                        Geom.Initialize()
                        NumStas = CInt(Val(Line.Split("="c)(1)))
                        NewLine = ""
                        BedElev = Double.PositiveInfinity : MaxElev = Double.NegativeInfinity

                        'Read each "set" of lines containing station vs. elevation data
                        For i As Integer = 1 To (NumStas - 1) \ 5 + 1
                            NewLine += InpFile.ReadLine
                        Next i

                        'Process station-elevation data
                        For i As Integer = 0 To NumStas - 1
                            ' Each value is 8 characters wide, so point i sits at character (i *
                            ' 2) * 8 and its elevation 8 characters later; point 6 uses characters
                            ' 96 and 104. This only holds when every line before the last is a
                            ' full 80 characters.
                            Pt.Station = Val(NewLine.Substring((i * 2 + 0) * 8, 8))
                            Pt.Depth = Val(NewLine.Substring((i * 2 + 1) * 8, 8))
                            If i > 0 Then
                                ' Stations are forced to increase strictly and neighbouring
                                ' elevations to differ by nudging 0.01 from the previous point.
                                ' The nudges add up, so stations 10, 10, 10 become 10, 10.01,
                                ' 10.02.
                                If Pt.Station <= Geom.Points(Geom.Points.Count - 1).Station Then
                                    Pt.Station = Geom.Points(Geom.Points.Count - 1).Station + 0.01
                                End If
                                If Pt.Depth = Geom.Points(Geom.Points.Count - 1).Depth Then
                                    Pt.Depth = Geom.Points(Geom.Points.Count - 1).Depth + 0.01
                                End If
                            End If
                            BedElev = Math.Min(BedElev, Pt.Depth)
                            MaxElev = Math.Max(MaxElev, Pt.Depth)
                            ' InvertElev tracks the running minimum and ends at the lowest
                            ' elevation.
                            Geom.InvertElev = BedElev
                            Geom.Points.Add(Pt)
                        Next i

                        'Correct elevation data
                        For i As Integer = 0 To NumStas - 1
                            Pt = Geom.Points(i)
                            ' Elevations become depths below the highest point of the section.
                            ' With MaxElev 105, a point at 100 gets depth 5 and the highest point
                            ' gets depth 0.
                            Pt.Depth = MaxElev - Pt.Depth
                            Geom.Points(i) = Pt
                        Next i

                        'Force first and last points to zero
                        If Geom.Points(0).Depth <> 0.0# Then
                            Pt.Depth = 0.0#
                            Pt.Station = Geom.Points(0).Station - 0.01
                            Geom.Points.Insert(0, Pt)
                        End If
                        If Geom.Points(Geom.Points.Count - 1).Depth <> 0.0# Then
                            Pt.Depth = 0.0#
                            Pt.Station = Geom.Points(Geom.Points.Count - 1).Station + 0.01
                            Geom.Points.Add(Pt)
                        End If

                        'Add bed elevation to description
                        Geom.Description += "(Bed Elevation = " & CStr(Math.Round(BedElev, 2)) & ")"

                        If Not XSGOnly Then
                            With Hydro
                                'Adjust bed elevation in Hydro
                                With .Branch(.NumBranches - 1)
                                    ' The Hydro bed elevation is the lowest raw elevation, taken
                                    ' before the conversion to depths.
                                    .XSect(.NumXSects - 1).BedElevation = CSng(BedElev)
                                End With
                            End With
                        End If

                    ElseIf Line.StartsWith("#Mann=", StringComparison.OrdinalIgnoreCase) Then
                        If Not XSGOnly Then
                            With Hydro
                                With .Branch(.NumBranches - 1)
                                    With .XSect(.NumXSects - 1)
                                        'Try to parse HEC-RAS Mann N value if format is band-based
                                        If Val(Line.Split("="c)(1)) = 3 Then
                                            Line = InpFile.ReadLine
                                            .ManningsN = CSng(Val(Line.Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)(4)))
                                        End If
                                    End With
                                End With
                            End With
                        End If

                    End If
                Loop

                'Save cross-section Geometry for the final point
                If Geom.Points IsNot Nothing Then XSectLibrary.XSects.Add(Geom)

                If PrevXSectName <> "" Then
                    WarningMsg("The following cross section names in the Library are duplicated:\n\n{0}\n\n" & _
                        "Please examine the Cross Section Library file (and Hydrodynamic input file if applicable) and manually reassign names to avoid duplicates.", PrevXSectName)
                End If

            Else
                'Assume we have a HEC-2 file
                If Not XSGOnly AndAlso Not Project.ExpertMode Then
                    If WarningMsg("The following items are imported from HEC-2:\n" & _
                        "  \b Hydrodynamic title\n" & _
                        "  \b Cross section names & descriptions (with optional prefix)\n" & _
                        "  \b Cross section parameters: length, bed elevation, Mannings n\n" & _
                        "  \b Cross section geometry (station & depth, placed into XSG file)\n" & _
                        "  \b Note that cross sections are assumed to be in downstream to upstream order\n" & _
                        "  \b You can concatenate multiple HEC-2 decks (T1 to ER records) and each one \n" & _
                        "    will be placed in a separate branch and given a different cross section prefix\n\n" & _
                        "All remaining parameters must be manually specified including:\n" & _
                        "  \b Branch names\n" & _
                        "  \b Downstream branch IDs\n" & _
                        "  \b Mannings n where HEC-2 not specified by Left overbank, Channel, Right overbank\n" & _
                        "  \b Channel encroachments, ineffective areas, bridges, culverts\n\n" & _
                        "Are you sure you want to continue?") = DialogResult.Cancel Then
                        InpFile.CloseFile() : Return False
                    End If
                End If
                ' HEC-2 import has no append option; the hydrodynamic data are always rebuilt from its defaults.
                If Not XSGOnly Then Hydro.Initialize() : Hydro.Reset()
                XSectLibrary.Initialize()
                Dim T1 As String = "", T2 As String = "", T3 As String = "", InsideT1ER As Boolean = False
                Dim ManningsN As Double = 0.0#, LibName As String = "", Comments As String = "", ElevAdj As Double = 0.0#
                Do Until InpFile.EndOfFile()
                    'Get next line
                    Line = InpFile.ReadLine()

                    Dim Card As String = ""
                    ' The line is split into a card name and ten data fields, which the branches
                    ' below read.
                    Dim CardData(9) As String : ReadHEC2Line(Line, Card, CardData)
                    If Card = "C" Then
                        'Comment
                        Comments = ""
                        Line = InpFile.ReadLine
                        ReadHEC2Line(Line, Card, CardData)
                        ' The line after C holds the number of comment lines that follow. Each C
                        ' record replaces the comments collected before it.
                        For i As Integer = 0 To CInt(Val(CardData(0))) - 1
                            Line = InpFile.ReadLine
                            Comments += Line.Trim & vbCr
                        Next i
                    ElseIf Line.StartsWith("T1") Then
                        'Title 1 = first part of figure description
                        T1 = Line.Substring(2).Trim
                    ElseIf Line.StartsWith("T2") Then
                        'Title 2 = second part of figure description
                        T2 = Line.Substring(2).Trim
                    ElseIf Line.StartsWith("T3") Then
                        'Title 3 = third part of figure description
                        T3 = Line.Substring(2).Trim
                        ' The prefix and a new branch are created only on the first T3 of each T1
                        ' to ER deck. ER resets InsideT1ER, so the next deck gets its own branch.
                        If Not InsideT1ER Then
                            'Get prefix for HEC-2 cross sections
                            DefaultPrefix = InputBox(String.Format("Specify up to a two-character cross section name prefix for the following HEC-2 job:" & _
                                "\n\n{0}" & _
                                "\n\n{1}\n\n{2}", _
                                T1, T2, T3).Replace("\n", vbCr), _
                                "Import HEC-2", " ")
                            If DefaultPrefix = "" Then InpFile.CloseFile() : Return False
                            ' HEC-2 prefixes keep up to two characters and keep their case.
                            DefaultPrefix = Left(DefaultPrefix.Trim(), 2)
                            If Not XSGOnly Then
                                With Hydro
                                    .Description = T1 & "; " & T2 & "; " & T3
                                    ' Hydro.NumXSects restarts at zero for each deck.
                                    .NumBranches += 1 : .NumXSects = 0
                                    ReDim Preserve .Branch(.NumBranches - 1)
                                    With .Branch(.NumBranches - 1)
                                        .Name = "HEC-2 Branch " & CStr(Hydro.NumBranches)
                                        ReDim .XSect(9999) : .NumXSects = 0
                                    End With
                                End With
                            End If
                            With XSectLibrary
                                .Description(0) = T1
                                .Description(1) = T2
                                .Description(2) = T3
                            End With
                        End If
                        InsideT1ER = True
                    ElseIf Line.StartsWith("ER") Then
                        'End of run record => we are outside T1-ER
                        InsideT1ER = False
                    ElseIf Line.StartsWith("NC") Then
                        'Cross section Mannings N
                        ReadHEC2Line(Line, Card, CardData)
                        ' A zero or blank channel n leaves the last nonzero value in force for all
                        ' following sections.
                        If Val(CardData(2)) <> 0.0# Then ManningsN = Val(CardData(2))
                    ElseIf Line.StartsWith("X1") Then
                        'Beginning of cross section - save previous Geometry if necessary
                        If Geom.Points IsNot Nothing Then XSectLibrary.XSects.Add(Geom)

                        'Save new name
                        LibName = DefaultPrefix & Trim(CardData(0))

                        'Find number of stations
                        NumStas = CInt(Val(CardData(1)))

                        'Flag if horizontal adjustment factor was used
                        If Val(CardData(7)) <> 0.0# Then
                            WarningMsg("Horizontal dimensions were altered (record X1.8); this is not supported during import; please manually adjust DorteVan cross sections as appropriate.")
                        End If

                        'If not XS data loading, then add XS to Hydro definition
                        If Not XSGOnly Then
                            With Hydro
                                .NumXSects += 1
                                NewLine = "XSECT " & CStr(.NumBranches)
                                With .Branch(.NumBranches - 1)
                                    .NumXSects += 1
                                    NewLine += "-" & CStr(.NumXSects)
                                    With .XSect(.NumXSects - 1)
                                        ' The seventh field is used as the section length.
                                        .Length = CSng(Val(CardData(6)))
                                        .Name = NewLine
                                        .LookupName = LibName
                                        .ManningsN = CSng(ManningsN)
                                    End With
                                End With
                            End With
                        End If

                        'Add cross section info to library
                        With XSectLibrary

                            'Check to see if we're using a cross section with more than 8 characters in its name
                            If Len(LibName) > 8 Then
                                NamesTruncated = True
                                PrevXSectName = PrevXSectName & LibName & " "
                            End If

                            'Initial cross-section Geometry
                            Geom.Name = Left(LibName.Trim, 8)
                            Geom.Description = "" 'Just initial description without brackets
                            'Add description from comment lines
                            Dim DescriptionLines() As String = Comments.Split(vbCr)
                            For i As Integer = 0 To DescriptionLines.Length - 1
                                ' A comment line is matched to this section by number: the value
                                ' after its first two characters is compared with the value after
                                ' the prefix of the name. For example, "XS 1200, bridge"
                                ' matches "A1200".
                                If Val(Mid(DescriptionLines(i), 3)) = Val(Mid(Geom.Name, Len(DefaultPrefix) + 1)) Then
                                    Dim CommaPos As Integer = InStr(DescriptionLines(i), ",")
                                    ' When no comma is present, InStr returns 0, so the whole line
                                    ' is appended. A comma in the first 8 characters starts the
                                    ' text after it; otherwise the text starts at character 9.
                                    If CommaPos <= 8 Then
                                        Geom.Description += Mid(DescriptionLines(i), CommaPos + 1)
                                    Else
                                        Geom.Description += Mid(DescriptionLines(i), 9)
                                    End If
                                End If
                            Next i

                            'If no stations are given, copy the prior section
                            If NumStas = 0 Then
                                ' When X1 gives no stations, this section reuses the previous
                                ' library section's points and bed elevation. It requires an
                                ' earlier section to exist.
                                Geom.Points = .XSects(.XSects.Count - 1).Points
                                Geom.Description += " (Copied from prior section)"
                                If Not XSGOnly Then
                                    With Hydro.Branch(Hydro.NumBranches - 1)
                                        .XSect(.NumXSects - 1).BedElevation = .XSect(.NumXSects - 2).BedElevation
                                    End With
                                End If
                            End If
                            ' A nonzero value in this field is added to the bed elevation here.
                            ' The GR cards later add the lowest elevation on top of it, and the
                            ' library invert takes the same adjustment.
                            ElevAdj = Val(CardData(8))
                            If NumStas = 0 Then Geom.InvertElev += ElevAdj
                            If Not XSGOnly And ElevAdj <> 0.0# Then
                                'Adjust Bed Elevation
                                Hydro.Branch(Hydro.NumBranches - 1).XSect(Hydro.Branch(Hydro.NumBranches - 1).NumXSects - 1).BedElevation += ElevAdj
                            End If
                        End With

                    ElseIf Line.StartsWith("GR") Then
                        'We have station vs. elevation data to process

                        BedElev = Double.PositiveInfinity : MaxElev = Double.NegativeInfinity
                        With XSectLibrary
                            'Initialize Geometry
                            Geom.Initialize()

                            'Process (Stage, Station) data
                            Dim StationNum As Integer = 1
                            ' HEC-2 GR cards give elevation then station, five pairs per card, and
                            ' need Int((NumStas - 1) / 5) + 1 cards. The first card was already
                            ' parsed when the line was read at the top of the loop.
                            For i As Integer = 1 To CInt(Int((NumStas - 1) / 5) + 1)
                                If i > 1 Then 'we read the first "GR" line above and processed it
                                    Line = InpFile.ReadLine
                                    ReadHEC2Line(Line, Card, CardData)
                                    If Card <> "GR" Then WarningMsg("Expected GR card; instead read {0} card.", Card) : InpFile.CloseFile() : Return False
                                End If
                                For j As Integer = 1 To 9 Step 2
                                    ' Fields j = 1, 3, 5, 7, 9 map to pairs 1 to 5 on the card, so
                                    ' card 2, field 3 is station number 7. Slots past NumStas on
                                    ' the last card are skipped.
                                    StationNum = CInt((i - 1) * 5 + (j + 1) / 2)
                                    If StationNum <= NumStas Then
                                        Pt.Depth = Val(CardData(j - 1))
                                        Pt.Station = Val(CardData(j))
                                        If StationNum > 1 Then 'it is not the first station
                                            If Pt.Station <= Geom.Points(Geom.Points.Count - 1).Station Then
                                                Pt.Station = Geom.Points(Geom.Points.Count - 1).Station + 0.01
                                            End If
                                            If Pt.Depth = Geom.Points(Geom.Points.Count - 1).Depth Then
                                                Pt.Depth = Geom.Points(Geom.Points.Count - 1).Depth + 0.01
                                            End If
                                        End If
                                        BedElev = Math.Min(BedElev, Pt.Depth)
                                        MaxElev = Math.Max(MaxElev, Pt.Depth)
                                        Geom.Points.Add(Pt)
                                    End If
                                Next j
                            Next i

                            For i As Integer = 0 To NumStas - 1
                                Pt = Geom.Points(i)
                                Pt.Depth = MaxElev - Pt.Depth
                                Geom.Points(i) = Pt
                            Next i

                            'Initialize bed elevation
                            Geom.InvertElev = BedElev + ElevAdj
                            If Geom.Points(0).Depth <> 0.0# Then
                                Pt.Depth = 0.0#
                                Pt.Station = Geom.Points(0).Station - 0.01
                                Geom.Points.Insert(0, Pt)
                            End If
                            If Geom.Points(Geom.Points.Count - 1).Depth <> 0.0# Then
                                Pt.Depth = 0.0#
                                Pt.Station = Geom.Points(Geom.Points.Count - 1).Station + 0.01
                                Geom.Points.Add(Pt)
                            End If

                            'Add bed elevation to description
                            Geom.Description += "(Bed Elevation = " & CStr(Math.Round(BedElev, 2)) & ")"
                        End With
                        If Not XSGOnly Then
                            With Hydro.Branch(Hydro.NumBranches - 1).XSect(Hydro.Branch(Hydro.NumBranches - 1).NumXSects - 1)
                                ' This adds to the bed elevation rather than replacing it, so any
                                ' X1 adjustment is kept.
                                .BedElevation += BedElev
                            End With
                        End If
                    ElseIf Not "J1J2J3J4J5J6QTEJER".Contains(Card.Trim) Then
                        'We have a card we are not planning on processing
                        If Not IllegalJ.Contains(Card) Then IllegalJ += IIf(IllegalJ = "", "", ", ") & Card
                    End If

                Loop

                'Save cross-section Geometry for the final point
                If Geom.Points IsNot Nothing Then XSectLibrary.XSects.Add(Geom)

                'Reverse order of cross sections so that they are upstream to down
                If Not XSGOnly Then
                    ' HEC-2 decks list sections downstream to upstream, so each branch is
                    ' reversed. DummyBranch is only a buffer of NumXSects slots; the slots beyond
                    ' NumXSects are left untouched.
                    For i As Integer = 0 To Hydro.NumBranches - 1
                        With Hydro.Branch(i)
                            Dim DummyBranch As New HydroType
                            DummyBranch.Initialize()
                            ReDim DummyBranch.Branch(0) : DummyBranch.Branch(0).Initialize()
                            ReDim DummyBranch.Branch(0).XSect(.NumXSects - 1)
                            For j As Integer = 0 To .NumXSects - 1
                                DummyBranch.Branch(0).XSect(.NumXSects - j - 1) = .XSect(j)
                            Next j
                            For j As Integer = 0 To .NumXSects - 1
                                .XSect(j) = DummyBranch.Branch(0).XSect(j)
                            Next j
                        End With
                    Next i
                End If

            End If
            ' The input file is closed before any further dialogs, so the editor below can open
            ' it.
            InpFile.CloseFile() : InpFile = Nothing

            'If truncating cross-section names
            If NamesTruncated Then
                WarningMsg("The following cross section names in the Library were truncated to 8 characters:\n\n{0}\n\n" & _
                    "Please examine the Cross Section Library file (and Hydrodynamic input file if applicable) and manually reassign names to avoid duplicates if necessary.", PrevXSectName)
            End If
            'If we have unsupported cards, warn user and open the input file in an editor
            If IllegalJ <> "" Then
                WarningMsg("The following records were found in the input file and are unsupported:\n\n{0}\n\n" & _
                    "Please examine the HEC-2 input and adjust the DorteVan geometry as necessary.", IllegalJ)
                ' The input file is opened in an editor, and the import carries on without waiting
                ' for it.
                Shell(String.Format("write ""{0}""", InpFileName), AppWinStyle.MinimizedFocus, False, -1)
            End If

            'Revise filenames to be savable (e.g., remove path, add proper extension based on previous name)
            InpFileName = System.IO.Path.GetFileNameWithoutExtension(InpFileName)

            'Get filename to save Hydro Input data to
            FilePath = ""
            If Not XSGOnly Then
                FilePath = SaveFileName(Nothing, arFileFilter(0), InpFileName & ".hnp", _
                    "Save Hydrodynamic Input File", enumFileVersion.Version_2_1_3)
                ' Cancelling here returns before either file is written.
                If FilePath = "" Then Return False

                'Save Hydrodynamic Input to specified file
                If Not SaveHNPFile(FilePath, enumFileVersion.Version_2_1_3) Then Return False
                ' Hydro now holds this file, so editing the XSG below does not reload the project's old one.
                HNPLoaded = True

                'Close Hydro and XSect forms
                CloseForm(My.Forms.frmHydro.Name)
            End If

            'Get filename to save Cross Section Library data to
            XSGFileName = SaveFileName(Nothing, arFileFilter(4), InpFileName & ".xsg", _
                "Save Cross Section Library File", enumFileVersion.Version_2_1_3)
            ' Cancelling here returns after the HNP file, if any, has already been written.
            If XSGFileName = "" Then Return False

            'Save Cross Section Library data to specified file
            SaveXSGFile(XSGFileName, enumFileVersion.Version_2_1_3)
            CloseForm(My.Forms.frmXSect.Name) 'Close XSG form

            'Edit the XSG file
            FileEdit(XSGFileName, enumFileType.XSG, 0, 0, enumBCType.Unknown)

            'Show the HNP Form
            Project.XSGFile = XSGFileName
            If Not XSGOnly Then
                Hydro.XSGFile = XSGFileName
                Project.HNPFile = FilePath
                HydroForm = New frmHydro(Project.HNPFile)
                HydroForm.Show(ProjectForm)
            End If

            'See if ProjectForm is already loaded
            ProjectForm.Reload()
            Return True
        Catch ex As Exception
            ' Any exception while parsing or saving ends up here and returns False.
            If InpFile IsNot Nothing Then InpFile.CloseFile()
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

End Module
End Namespace
