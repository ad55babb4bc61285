' Writes the auxiliary time-series data held in a clsAux to a text file whose layout is picked by
' the file extension (LAT, BCF, WIT, POW or MET), and exports the same data to a BMD file.
' SaveAuxFile first moves any existing file aside as a single .bak backup. It then writes an
' optional version line, three description lines, a type-specific header and the per-date data.
' For every type except BCF it finishes with a trailer of section names. ExportAuxToBMD builds the
' BMD variables from the used constituents, adding river-mile and branch fields for hydraulic
' files. Both functions report progress through WriteProgress and clear it in their Finally
' blocks, while GetSection and GetKey map section and key indices to their names.
Option Strict Off
Option Explicit On

Imports System.IO
Imports ZedGraph
Imports WRDB.Data
Imports WRDB.Graph
Imports WRDB.Controls
Imports DorteVan.modCommon

Namespace DorteVan
Partial Public Module modPreRiv1
    ''' <summary>
    ''' Returns True only when the whole file was written, and clears Aux.Modified on that path. It
    ''' returns False when the user cancels the old-format prompt or when any exception is caught.
    ''' The layout written depends on both the extension of Aux.FileName and SaveAsVersion.
    ''' </summary>
    Friend Function SaveAuxFile(ByVal Aux As clsAux, Optional ByVal SaveAsVersion As enumFileVersion = enumFileVersion.Version_2_1_3) As Boolean

        Dim i, iTime, iConst, iXSect, NumDates, NumXSects, iBranch As Integer
        Dim sFileType, sNewFile As String
        Dim theXSect As KeyValuePair(Of Integer, clsXSectAux)
        Dim DateTime As DateTime
        Dim FileIO As clsFileIO = Nothing

        Try
            ' Progress goes to the aux form when it is open and visible, and otherwise to the
            ' project form; every later progress call picks its target the same way.
            WriteProgress(IIf(AuxForm IsNot Nothing AndAlso AuxForm.Visible, AuxForm, ProjectForm), "Saving {0}...", Aux.FileName)

            With Aux

                ' This prompt comes before the old file is renamed, so cancelling returns False
                ' with the file as it was.
                If SaveAsVersion < enumFileVersion.Version_2_0_1 Then
                    If WarningMsg("This file will be saved using the file format associated with an earlier version of DorteVan. You may lose important information by doing this.\n\nAre you sure you want to continue?") = DialogResult.Cancel Then
                        Return False
                    End If
                End If

                'create name for old file
                sFileType = Path.GetExtension(.FileName)
                ' The backup keeps the whole old name and appends .bak, so "river.lat" becomes
                ' "river.lat.bak".
                sNewFile = Path.ChangeExtension(.FileName, sFileType & ".bak")

                'delete old file if it exists
                If My.Computer.FileSystem.FileExists(sNewFile) Then
                    ' Only one backup is kept: a backup left by an earlier save is deleted first,
                    ' so the rename below cannot collide with it.
                    My.Computer.FileSystem.DeleteFile(sNewFile)
                End If

                'if file exists, rename it for backup
                If My.Computer.FileSystem.FileExists(.FileName) Then
                    ' RenameFile takes a bare file name, not a path, which is why only the name
                    ' part of the backup path is passed. If an exception happens after this point,
                    ' the earlier content survives only in the .bak file.
                    My.Computer.FileSystem.RenameFile(.FileName, Path.GetFileName(sNewFile))
                End If

                'open file for writing
                FileIO = New clsFileIO(.FileName, clsFileIO.enumFileMode.Write)

                'Write to New File
                If SaveAsVersion > enumFileVersion.Version_1_2 Then FileIO.WriteLine($"DorteVan Version: {VersionText(SaveAsVersion)}")

                ' The three description lines must stay single lines: carriage returns become "; "
                ' and line feeds are dropped, so "a" CR LF "b" is written as "a; b".
                For i = 0 To 2
                    FileIO.WriteLine(.Description(i).Replace(vbCr, "; ").Replace(vbLf, ""))
                Next

                'file type
                sFileType = Path.GetExtension(.FileName).ToUpper.Replace(".", "")

                'dimension variables in auxiliary file structure
                NumDates = .DateTime.Count
                NumXSects = .XSect.Count

                Select Case sFileType
                    Case "LAT"
                        'cross sections required in .LAT file
                        .NumConst = 0
                        ' NumConst is rebuilt from the ConstUsed flags for indices 1 to 16 before
                        ' the header is written, so the count in the header matches the
                        ' constituent lines that follow.
                        For iConst = 1 To 16
                            If .ConstUsed(iConst) Then .NumConst += 1
                        Next
                        NumXSects = .XSect.Count
                        'general header
                        FileIO.WriteLine(.DateTime.Count, NumXSects, .InterpOption, .NumConst)
                        'section header
                        For Each theXSect In .XSect
                            ' From version 2.0.1 on, each section line also carries LatType; older
                            ' formats write only the node.
                            If SaveAsVersion >= enumFileVersion.Version_2_0_1 Then
                                FileIO.WriteLine(theXSect.Value.Node, theXSect.Value.LatType)
                            Else
                                FileIO.WriteLine(theXSect.Value.Node)
                            End If
                        Next
                        'constituent header
                        For iConst = 1 To 16
                            If .ConstUsed(iConst) Then
                                FileIO.WriteLine(iConst)
                            End If
                        Next
                        'constituent names
                        For iConst = 1 To 16
                            If .ConstUsed(iConst) Then
                                FileIO.WriteLine(arConstituentID(iConst).ToUpper)
                            End If
                        Next
                        'scale factors
                        FileIO.Write("SCALE_FACTORS")
                        ' The scale-factor and conversion-factor blocks each start with a labelled
                        ' header row of the used constituent names, then have one row per section
                        ' holding that section's factor for each used constituent.
                        For iConst = 0 To 16
                            If .ConstUsed(iConst) Then
                                FileIO.Write(arConstituentID(iConst).ToUpper)
                            End If
                        Next
                        FileIO.WriteLine()
                        For Each theXSect In .XSect
                            For iConst = 0 To 16
                                If .ConstUsed(iConst) Then
                                    FileIO.Write(theXSect.Value.ScaleFactors(iConst))
                                End If
                            Next
                            FileIO.WriteLine()
                        Next
                        'conversion factors
                        FileIO.Write("CONVERSION_FACTORS")
                        For iConst = 0 To 16
                            If .ConstUsed(iConst) Then
                                FileIO.Write(arConstituentID(iConst).ToUpper)
                            End If
                        Next
                        FileIO.WriteLine()
                        For Each theXSect In .XSect
                            For iConst = 0 To 16
                                If .ConstUsed(iConst) Then
                                    FileIO.Write(theXSect.Value.ConvFactors(iConst))
                                End If
                            Next
                            FileIO.WriteLine()
                        Next
                        'data
                        For iTime = 0 To NumDates - 1
                            DateTime = .DateTime(iTime)
                            ' The time of day is written as decimal hours, so 14:30 becomes 14.5.
                            FileIO.WriteLine(DateTime.Year, DateTime.Month, DateTime.Day, DateTime.Hour + DateTime.Minute / 60)
                            For Each theXSect In .XSect
                                For iConst = 0 To 16
                                    If Aux.ConstUsed(iConst) Then
                                        ' A section whose result list is shorter than the date
                                        ' list gets 0 written for the missing times, so every row
                                        ' keeps the same number of columns.
                                        If iTime > theXSect.Value.Result(iConst).Count - 1 Then
                                            FileIO.Write(0)
                                        Else
                                            FileIO.Write(theXSect.Value.Result(iConst).Item(iTime))
                                        End If
                                    End If
                                Next
                                FileIO.WriteLine()
                            Next
                            WriteProgress(IIf(AuxForm IsNot Nothing AndAlso AuxForm.Visible, AuxForm, ProjectForm), iTime, NumDates, "Saving {0}...", Aux.FileName)
                        Next iTime
                    Case "BCF"
                        With Aux
                            ' Node is reset to 0 before the search, so a value left from an
                            ' earlier save is not taken for a project reference. The branch found
                            ' is stored back into Aux itself as well as into the file.
                            .XSect(0).Node = 0
                            With Project
                                For iBranch = 0 To .NumBranchesH - 1
                                    With .BranchH(iBranch)
                                        If String.Equals(.USBCFile, Aux.FileName, StringComparison.OrdinalIgnoreCase) Then
                                            If Aux.XSect(0).Node <> 0 Then
                                                WarningMsg("BCF file appears more than once for Hydro")
                                            End If
                                            ' The location is encoded as a signed 1-based branch
                                            ' number: upstream of branch index iBranch gives
                                            ' iBranch + 1, downstream gives -(iBranch + 1). For
                                            ' example, downstream of the third branch (index 2)
                                            ' gives -3.
                                            Aux.XSect(0).Node = iBranch + 1
                                        End If
                                        If String.Equals(.DSBCFile, Aux.FileName, StringComparison.OrdinalIgnoreCase) Then
                                            If Aux.XSect(0).Node <> 0 Then
                                                WarningMsg("BCF file appears more than once for Hydro")
                                            End If
                                            Aux.XSect(0).Node = -iBranch - 1
                                        End If
                                    End With
                                Next
                                ' Qual branches are searched after the Hydro ones, so a Qual match
                                ' overwrites a Hydro match. Unlike the Hydro check, this one warns
                                ' only when the new location differs from the one already stored.
                                For iBranch = 0 To .NumBranchesQ - 1
                                    With .BranchQ(iBranch)
                                        If String.Equals(.USBCFile, Aux.FileName, StringComparison.OrdinalIgnoreCase) Then
                                            If Aux.XSect(0).Node <> 0 And Aux.XSect(0).Node <> iBranch + 1 Then
                                                WarningMsg("BCF file is used at different locations in Qual")
                                            End If
                                            Aux.XSect(0).Node = iBranch + 1
                                        End If
                                        If String.Equals(.DSBCFile, Aux.FileName, StringComparison.OrdinalIgnoreCase) Then
                                            If Aux.XSect(0).Node <> 0 And Aux.XSect(0).Node <> -iBranch - 1 Then
                                                WarningMsg("BCF file is used at different locations in Qual")
                                            End If
                                            Aux.XSect(0).Node = -iBranch - 1
                                        End If
                                    End With
                                Next
                            End With
                            ' Saving goes on even when no branch refers to this file, in which
                            ' case Node 0 is written.
                            If .XSect(0).Node = 0 Then
                                WarningMsg("No reference to this BCF file was found in the current project, so the branch information could not be stored in the file. Once you attach this file to a project, make sure you open then resave the file to assure it is correctly referenced in the model.")
                            End If
                            ' A rating table writes 99999 where the date count would otherwise go.
                            FileIO.WriteLine(.XSect(0).Node, IIf(.IsRatingTable, 99999, .DateTime.Count), _
                                             .InterpOption, GetBCType(.BCType))
                            For Each theXSect In .XSect
                                For iConst = 0 To .NumConst - 1
                                    ' For a rating table the factors are forced to 1 inside the
                                    ' section object itself, not just in the file, so the
                                    ' in-memory values change as well.
                                    If .IsRatingTable Then theXSect.Value.ScaleFactors(iConst) = 1
                                    FileIO.Write(theXSect.Value.ScaleFactors(iConst))
                                Next
                                FileIO.WriteLine()
                            Next
                            For Each theXSect In .XSect
                                For iConst = 0 To .NumConst - 1
                                    If .IsRatingTable Then theXSect.Value.ConvFactors(iConst) = 1
                                    FileIO.Write(theXSect.Value.ConvFactors(iConst))
                                Next
                                FileIO.WriteLine()
                            Next
                            If .IsRatingTable Then
                                ' A rating table has no dates, so its row count comes from the
                                ' first result list. Each row then pairs result lists 0 and 1.
                                NumDates = .XSect(0).Result(0).Count
                                FileIO.WriteLine(NumDates)
                                For iTime = 0 To NumDates - 1
                                    For i = 0 To 1
                                        FileIO.Write(.XSect(0).Result(i)(iTime))
                                    Next
                                    FileIO.WriteLine()
                                    WriteProgress(IIf(AuxForm IsNot Nothing AndAlso AuxForm.Visible, AuxForm, ProjectForm), iTime, NumDates, "Saving {0}...", Aux.FileName)
                                    ' DoEvents lets the window repaint and handle input during
                                    ' long writes; the other file types do not call it.
                                    Windows.Forms.Application.DoEvents()
                                Next
                            Else
                                For iTime = 0 To .DateTime.Count - 1
                                    'date
                                    DateTime = .DateTime(iTime)
                                    ' Unlike the other types, BCF writes the date and the first
                                    ' section's values on the same line, using Write rather than
                                    ' WriteLine.
                                    FileIO.Write(DateTime.Year, DateTime.Month, DateTime.Day, DateTime.Hour + DateTime.Minute / 60)
                                    'write boundary condition results xsection
                                    With .XSect(0)
                                        For i = 0 To Aux.NumConst - 1
                                            FileIO.Write(.Result(i)(iTime))
                                        Next i
                                    End With
                                    FileIO.WriteLine()
                                    WriteProgress(IIf(AuxForm IsNot Nothing AndAlso AuxForm.Visible, AuxForm, ProjectForm), iTime, NumDates, "Saving {0}...", Aux.FileName)
                                    Windows.Forms.Application.DoEvents()
                                Next iTime
                            End If
                        End With
                    Case "WIT"
                        ' WIT files carry only constituent 0: one header line per section with its
                        ' node and first scale and conversion factors, then one line of all
                        ' section values per date.
                        FileIO.WriteLine(.DateTime.Count, NumXSects, .InterpOption)
                        For Each theXSect In .XSect
                            With theXSect.Value
                                FileIO.WriteLine(.Node, .ScaleFactors(0), .ConvFactors(0))
                            End With
                        Next
                        'write data
                        For iTime = 0 To NumDates - 1
                            DateTime = .DateTime(iTime)
                            FileIO.WriteLine(DateTime.Year, DateTime.Month, DateTime.Day, DateTime.Hour + DateTime.Minute / 60)
                            For Each theXSect In .XSect
                                FileIO.Write(theXSect.Value.Result(0)(iTime))
                            Next
                            FileIO.WriteLine()
                            WriteProgress(IIf(AuxForm IsNot Nothing AndAlso AuxForm.Visible, AuxForm, ProjectForm), iTime, NumDates, "Saving {0}...", Aux.FileName)
                        Next  'time
                    Case "POW"
                        'powerplant intake flows
                        FileIO.WriteLine(NumDates, NumXSects, .InterpOption, .TempOption)
                        ' NumConst is set to 1, so the loop 0 To NumConst below writes two rows
                        ' per date: result list 0 (flows) and result list 1 (temperatures), each
                        ' holding one value per section.
                        .NumConst = 1 'flows and temps
                        For Each theXSect In .XSect
                            With theXSect.Value
                                ' TempOption is appended to each section line only for formats
                                ' newer than 1.2.
                                If SaveAsVersion > enumFileVersion.Version_1_2 Then
                                    FileIO.WriteLine(.Node, .ScaleFactors(0), .ConvFactors(0), .ScaleFactors(1), _
                                                     .ConvFactors(1), .NodeIntake, .TempOption)
                                Else
                                    FileIO.WriteLine(.Node, .ScaleFactors(0), .ConvFactors(0), .ScaleFactors(1), _
                                                     .ConvFactors(1), .NodeIntake)
                                End If
                            End With
                        Next
                        'write data
                        For iTime = 0 To NumDates - 1
                            DateTime = .DateTime(iTime)
                            FileIO.WriteLine(DateTime.Year, DateTime.Month, DateTime.Day, DateTime.Hour + DateTime.Minute / 60)
                            For i = 0 To .NumConst 'ie flows and temps
                                For Each theXSect In .XSect
                                    FileIO.Write(theXSect.Value.Result(i)(iTime))
                                Next
                                FileIO.WriteLine()
                            Next
                            WriteProgress(IIf(AuxForm IsNot Nothing AndAlso AuxForm.Visible, AuxForm, ProjectForm), iTime, NumDates, "Saving {0}...", Aux.FileName)
                        Next
                    Case "MET"
                        'meteorologic
                        FileIO.WriteLine(.DustAttenuation)
                        FileIO.WriteLine(.Latitude, .Longitude, .LongitudeStd)
                        ' Choose is 1-based, which is why 1 is added to each option:
                        ' DewPointOption 2 gives "DEW", CloudCoverOption 0 gives "SOLAR". An
                        ' option outside the listed range makes Choose return Nothing.
                        FileIO.WriteLine(.InterpOption, .XSect(0).Node, .XSect(0).NodeIntake, _
                                         NumDates, Choose(.DewPointOption + 1, "", "WET", "DEW", "REL"), _
                                         Choose(.CloudCoverOption + 1, "SOLAR", "CLOUD"))
                        'write data
                        For iTime = 0 To .DateTime.Count - 1
                            DateTime = .DateTime(iTime)
                            FileIO.Write(DateTime.Year, DateTime.Month, DateTime.Day, _
                                         DateTime.Hour + DateTime.Minute / 60)
                            ' One data line is written per section for each date, but every line
                            ' reads its values from section 0.
                            For iXSect = 0 To .XSect.Count - 1
                                With .XSect(0)
                                    For i = 0 To Aux.NumConst - 1
                                        FileIO.Write(.Result(i)(iTime))
                                    Next i
                                End With
                                FileIO.WriteLine()
                            Next    'xSect
                            WriteProgress(IIf(AuxForm IsNot Nothing AndAlso AuxForm.Visible, AuxForm, ProjectForm), iTime, NumDates, "Saving {0}...", Aux.FileName)
                        Next    'time
                End Select

                'write scaled data
                If sFileType <> "BCF" Then
                    ' Every non-BCF file ends with a tab-separated 9999, 1, 1, 0 marker line
                    ' followed by one name line per section.
                    FileIO.WriteLine(9999 & vbTab & _
                                     1 & vbTab & _
                                     1 & vbTab & _
                                     0)
                    For Each theXSect In .XSect
                        With theXSect.Value
                            FileIO.WriteLine(.Name)
                            ' POW and MET files add an intake name line after each section name,
                            ' using an empty string when the intake name is null.
                            If sFileType = "POW" Or sFileType = "MET" Then
                                FileIO.WriteLine(TestNull(.NameIntake, ""))
                            End If
                        End With
                    Next
                End If
                .Modified = False
            End With
            Return True
        Catch ex As Exception
            ' The error is reported here and not rethrown, so callers learn of a failure only
            ' through the False result.
            ErrorMsg("", ex)
            Return False
        Finally
            ' The file is closed and progress cleared whether the save succeeded, failed or raised
            ' an exception; the cancel path returns before FileIO is created, so it has nothing to
            ' close.
            If FileIO IsNot Nothing Then FileIO.CloseFile()
            If AuxForm IsNot Nothing Then WriteProgress(AuxForm)
            WriteProgress(ProjectForm)
        End Try

    End Function


    ''' <summary>
    ''' Exports the current Aux to a BMD file. If frmAux exists, a progress bar is displayed
    ''' </summary>
    ''' <param name="Aux">The clsAux object to export</param>
    ''' <param name="BMDFile">The name of the .BMD file to create</param>
    ''' <param name="f">Optional frmAux from where the request is called. A progress bar will be displayed</param>
    Friend Function ExportAuxToBMD(Aux As clsAux, BMDFile As String, Optional ByRef f As frmAux = Nothing) As Boolean
        ' Writes one BMD variable per used constituent or meteorologic item and one segment per
        ' section. For hydraulic files it also writes two extra variables, river mile and branch
        ' number. It returns False after reporting any exception.
        Dim dDist As Double
        Dim BMD As clsBMD
        Dim iFirstField As Integer
        Dim nFields As Integer
        Dim iField As Integer
        Dim Value(,) As Single
        Dim iVar As Integer
        Dim i, iXSect, iBranch As Integer
        Try

            'Start reporting progress if running frmAux
            If f IsNot Nothing Then WriteProgress(IIf(f Is Nothing, ProjectForm, f), "Exporting {0}...", Aux.FileName)


            With Aux

                Dim FileExt As String = Path.GetExtension(.FileName).ToUpper
                ' Every extension other than BCF and MET counts as hydraulic and reserves two
                ' extra fields for river mile and branch number.
                Dim bHydro As Boolean = Not ItemIn(FileExt, {".BCF", ".MET"})
                nFields = IIf(bHydro, 2, 0)

                'figure out number of fields to write
                For iVar = 0 To IIf(FileExt = ".MET", 6, IIf(FileExt = ".BMD", 50, ConstDim)) - 1
                    If .ConstUsed(iVar) Then nFields += 1
                Next
                'create BMD file
                BMD = New clsBMD(BMDFile, True, 1970, True, 0, 0, 0)
                With BMD
                    .NumVars = nFields
                    .NumSegments = Aux.XSect.Count
                    .NumTimes = Aux.DateTime.Count
                    'variable and segment names
                    iField = 0
                    For iVar = 0 To IIf(FileExt = ".MET", 6, ConstDim) - 1
                        If Aux.ConstUsed(iVar) Then
                            For iFirstField = 0 To Aux.XSect.Count - 1
                                ' Segment names are set only while the first used variable is
                                ' being handled (iField = 0), so they are filled in once.
                                If iField = 0 Then BMD.SegmentName(iFirstField) = Aux.XSect.Values(iFirstField).Name
                            Next
                            If FileExt = ".MET" Then
                                BMD.VarName(iField) = arMeteorologicID(iVar)
                                BMD.VarUnits(iField) = arMeteorologicUnits(iVar)
                            Else
                                BMD.VarName(iField) = arConstituentID(iVar)
                                BMD.VarUnits(iField) = arConstituentUnits(iVar)
                            End If
                            iField += 1
                        End If
                        'Update progress bar
                        If Not IsNothing(f) Then f.ProgressBar.Maximum = 100 : f.ProgressBar.Value = CInt(iField * 100 / nFields)
                        ' The project bar is updated only when nFields is above zero, so the
                        ' percentage never divides by zero.
                        If nFields > 0 Then ProjectForm.ProgressBar.Maximum = 100 : ProjectForm.ProgressBar.Value = CInt(iField * 100 / nFields)
                    Next

                    Dim vRiverMile(Aux.XSect.Count - 1) As Single
                    Dim nBranch(Aux.XSect.Count - 1) As Single
                    Dim xSect As clsXSectAux

                    'if hydro, calculate river mile and branch for each segment in aux
                    If bHydro Then
                        For iFirstField = 0 To Aux.XSect.Count - 1
                            xSect = Aux.XSect.Values(iFirstField)
                            ' Node numbers count cross sections across all branches in order, so i
                            ' runs on from branch to branch while dDist restarts at each branch.
                            i = 0
                            Dim NumBranches As Integer = Hydro.NumBranches - 1
                            For iBranch = 0 To NumBranches
                                dDist = 0 'river mile
                                For iXSect = 0 To Hydro.Branch(iBranch).NumXSects - 1
                                    i = i + 1
                                    ' Cross-section lengths are divided by 5280 (feet per mile),
                                    ' and the distance includes the matching section's own length.
                                    ' For example, with 3 sections in the first branch, node 5 is
                                    ' the second section of branch index 1, and its distance is
                                    ' the sum of the first two lengths in that branch divided by
                                    ' 5280.
                                    dDist += Hydro.Branch(iBranch).XSect(iXSect).Length / 5280
                                    If xSect.Node = i Then Exit For
                                Next iXSect
                                ' Leaving the outer loop here keeps iBranch at the matching
                                ' branch; it is then stored 1-based as the branch number.
                                If xSect.Node = i Then Exit For
                            Next iBranch
                            xSect = Nothing

                            vRiverMile(iFirstField) = dDist
                            nBranch(iFirstField) = iBranch + 1
                        Next iFirstField
                        ' The two reserved fields are the last two variables, after all
                        ' constituents.
                        .VarName(nFields - 2) = "River Mile"
                        .VarName(nFields - 1) = "Branch_Num"
                    End If

                    'write the time of each date
                    For iTime As Integer = 0 To Aux.DateTime.Count - 1
                        .Time(iTime) = Aux.DateTime(iTime)
                    Next

                    'write data by variable
                    For iTime As Integer = 0 To Aux.DateTime.Count - 1
                        ' A fresh sections-by-fields array is made for each date and handed to the
                        ' BMD object whole.
                        ReDim Value(Aux.XSect.Count - 1, nFields - 1)
                        For iFirstField = 0 To Aux.XSect.Count - 1
                            For iVar = 0 To nFields - 1 - IIf(bHydro, 2, 0)
                                ' Results are read by field position, so Result(k) must hold the
                                ' k-th used variable; the two hydraulic fields are filled in
                                ' separately below.
                                Value(iFirstField, iVar) = Aux.XSect.Values(iFirstField).Result(iVar)(iTime)
                            Next iVar
                            If bHydro Then
                                Value(iFirstField, nFields - 2) = vRiverMile(iFirstField)
                                Value(iFirstField, nFields - 1) = nBranch(iFirstField)
                            End If
                        Next iFirstField
                        .Conc(iTime, False) = Value
                    Next iTime

                    'done
                    .Close()
                End With
            End With
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ' Progress is cleared on whichever form was reporting, whether or not the export
            ' succeeded.
            WriteProgress(IIf(f Is Nothing, ProjectForm, f))
        End Try
    End Function

    Friend Function GetSection(SectionIndex As Integer) As String
        ' Choose is 1-based: index 1 gives "Water Quality Mapping", index 2 gives "Meteorologic
        ' Mapping", and any other index returns Nothing.
        Return Choose(SectionIndex, "Water Quality Mapping", "Meteorologic Mapping")
    End Function


    Friend Function GetKey(SectionIndex As Integer, KeyIndex As Integer) As String
        ' Section 1 looks the key up in the constituent IDs; every other section index uses the
        ' meteorologic IDs.
        If SectionIndex = 1 Then
            Return arConstituentID(KeyIndex)
        Else
            Return arMeteorologicID(KeyIndex)
        End If
    End Function


End Module
End Namespace
