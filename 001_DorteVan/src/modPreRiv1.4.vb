' Loads a DorteVan project (PRJ) file into the shared Project object, one keyword section at a
' time. LoadPRJFile is the only routine here. It first checks the file version, then reads lines
' in a loop; the keyword before the first colon picks a section, and some sections read further
' lines of their own. Every referenced path is checked along the way. At the end, the user is
' warned about files that are missing or lie outside the PRJ folder and can choose to reset all
' paths.
Imports WRDB.Controls
Imports System.ComponentModel
Imports System.IO
Imports WRDB.Graph

Namespace DorteVan
Partial Public Module modPreRiv1

#Region "Classes and Structures"

#Region "ProjectType"


#End Region

#Region "frmProject"


#End Region

#End Region

#Region "      DECLARATIONS"

#End Region

#Region "ProjectForm"

#End Region

#Region "ReadInputData"

    ''' <summary>
    ''' Returns False if the file is absent, its version is rejected, or any exception occurs while
    ''' reading. Returns True otherwise, even when some referenced files are missing. PathsWereReset
    ''' is set to True only if the user accepts the offer to reset paths.
    ''' </summary>
    Friend Function LoadPRJFile(ByVal PRJFile As String, Optional ByRef PathsWereReset As Boolean = False) As Boolean


        Dim SR As clsFileIO = Nothing
        Try

            ' ErrorFiles collects referenced paths that do not exist. ExtDataFiles collects paths
            ' whose folder is not the PRJ folder or one beneath it. FileOrNull is given both lists
            ' so it can add to them too.
            Dim ErrorFiles As New List(Of String)
            Dim ExtDataFiles As New List(Of String)
            ' An empty name is refused before the existence check, with the same warning.
            If PRJFile = "" OrElse Not My.Computer.FileSystem.FileExists(PRJFile) Then WarningMsg("Project file {0} not found.", PRJFile) : Return False
            Dim version As enumFileVersion = GetFileVersion(PRJFile)
            If version = enumFileVersion.Invalid Then WarningMsg("The file was found to be created by a newer or unrecognized version of DorteVan and cannot be opened with this version.") : Return False

            SR = New clsFileIO(PRJFile, clsFileIO.enumFileMode.Read)

            'read the version - no action taken
            If version > enumFileVersion.Version_2_1_2 Then SR.ReadLine()

            With Project
                ' Project is reset before parsing, so any section missing from the file keeps its
                ' initialized value.
                .Initialize()
                .FileName = Trim(PRJFile)
            End With
            Dim Item As String = "", value As String = ""
            While Not SR.EndOfFile
                Dim LineText As String = SR.ReadLine
                ' Item is the uppercased text before the first colon. A line without a colon gives
                ' the whole line as Item and an empty value. For example, "Foo: C:\a.hnp" gives
                ' "FOO" and "C:\a.hnp", because only the first colon splits.
                Item = LineText.Split(":")(0).ToUpper
                If LineText.Contains(":") Then value = LineText.Substring(LineText.IndexOf(":") + 1).Trim Else value = ""
                With Project
                    ' Each keyword constant is compared by its part before the colon only, so the
                    ' constants may carry a colon and trailing text.
                    If Item = cHydro.Split(":"c)(0) Then
                        .HNPFile = FileOrNull(value, True, ErrorFiles, ExtDataFiles)
                    ElseIf Item = cQual.Split(":"c)(0) Then
                        .QNPFile = FileOrNull(value, True, ErrorFiles, ExtDataFiles)
                    ElseIf Item = cAuxH.Split(":"c)(0) Then
                        ' The hydraulic boundary-condition block has a count line, then one line
                        ' of signed branch numbers, then one file name per number. A positive
                        ' number fills that branch's upstream file and a negative one its
                        ' downstream file. For example, numbers {1,-1,3} fill BranchH(0).USBCFile,
                        ' BranchH(0).DSBCFile and BranchH(2).USBCFile, and give NumBranchesH = 3.
                        Dim NumBranches As Integer = CInt(SR.ReadLine)
                        ' The branch array is rebuilt with BranchDim slots each time this section
                        ' appears, so earlier branch entries are discarded.
                        .BranchH = New BranchTypeP(BranchDim - 1) {}
                        If NumBranches > 0 Then
                            SR.ReadLine()
                            ' GetItems returns the items of the line just read by SR.ReadLine; the
                            ' same read-then-GetItem pattern is used by the sections below.
                            Dim bArray() As Object = SR.GetItems
                            .NumBranchesH = 0
                            For n As Integer = 0 To NumBranches - 1
                                value = GetLongFilename(SR.ReadLine)
                                .NumBranchesH = Math.Max(.NumBranchesH, Math.Abs(CInt(bArray(n))))
                                If bArray(n) > 0 Then
                                    .BranchH(Math.Abs(CInt(bArray(n))) - 1).USBCFile = value.Trim
                                Else
                                    .BranchH(Math.Abs(CInt(bArray(n))) - 1).DSBCFile = value.Trim
                                End If
                                ' A missing file is still stored in the project; it is only listed
                                ' for the warning shown at the end.
                                If Not My.Computer.FileSystem.FileExists(value.Trim) Then
                                    ErrorFiles.Add(value.Trim)
                                End If
                                ' Directory names are compared case-insensitively as prefixes, so
                                ' a file in a subfolder of the PRJ folder counts as inside it.
                                If Not Path.GetDirectoryName(value.Trim).ToUpper.StartsWith(Path.GetDirectoryName(Project.FileName).ToUpper) Then ExtDataFiles.Add(value.Trim)
                            Next
                        End If
                        ' After the branch files come three more path lines in a fixed order, each
                        ' checked the same way by FileOrNull.
                        .LatFileH = FileOrNull(SR.ReadLine, True, ErrorFiles, ExtDataFiles)
                        .WitFile = FileOrNull(SR.ReadLine, True, ErrorFiles, ExtDataFiles)
                        .XSGFile = FileOrNull(SR.ReadLine, True, ErrorFiles, ExtDataFiles)

                    ElseIf Item = cAuxQ.Split(":"c)(0) Then
                        ' Same layout as the hydraulic block above, but it fills BranchQ and
                        ' NumBranchesQ, and is followed by a meteorological file list and two path
                        ' lines.
                        Dim NumBranches As Integer = CInt(SR.ReadLine)
                        .BranchQ = New BranchTypeP(BranchDim - 1) {}
                        If NumBranches > 0 Then
                            SR.ReadLine()
                            Dim bArray() As Object = SR.GetItems
                            .NumBranchesQ = 0
                            For n As Integer = 0 To NumBranches - 1
                                value = GetLongFilename(SR.ReadLine)
                                .NumBranchesQ = Math.Max(.NumBranchesQ, Math.Abs(CInt(bArray(n))))
                                If bArray(n) > 0 Then
                                    .BranchQ(Math.Abs(CInt(bArray(n))) - 1).USBCFile = value.Trim
                                Else
                                    .BranchQ(Math.Abs(CInt(bArray(n))) - 1).DSBCFile = value.Trim
                                End If
                                If Not My.Computer.FileSystem.FileExists(value.Trim) Then
                                    ErrorFiles.Add(value.Trim)
                                End If
                                If Not Path.GetDirectoryName(value.Trim).ToUpper.StartsWith(Path.GetDirectoryName(Project.FileName).ToUpper) Then ExtDataFiles.Add(value.Trim)
                            Next
                        End If
                        ' A count line is followed by exactly that many file-name lines.
                        .NumMetFiles = CInt(SR.ReadLine)
                        For n As Integer = 0 To .NumMetFiles - 1
                            .MetFile(n) = GetLongFilename(SR.ReadLine.Trim)
                            If Not My.Computer.FileSystem.FileExists(.MetFile(n)) Then
                                ErrorFiles.Add(.MetFile(n))
                            End If
                            If Not Path.GetDirectoryName(.MetFile(n)).ToUpper.StartsWith(Path.GetDirectoryName(Project.FileName).ToUpper) Then ExtDataFiles.Add(.MetFile(n))
                        Next
                        .LatFileQ = FileOrNull(SR.ReadLine, True, ErrorFiles, ExtDataFiles)
                        .PowFile = FileOrNull(SR.ReadLine, True, ErrorFiles, ExtDataFiles)

                    ElseIf Item = cDesc.Split(":"c)(0) Then
                        .Description = SR.ReadLine
                        ' The description is stored on one line, with line breaks written as the
                        ' two characters \n; they are turned back into CRLF here.
                        .Description = .Description.Replace("\n", vbCrLf)

                    ElseIf Item = cHotStart.Split(":"c)(0) Then
                        .RunOptions.HotstartName = FileOrNull(value, True, ErrorFiles, ExtDataFiles)
                    ElseIf Item = cFile.Split(":"c)(0) Then
                        .NumOtherFiles = CInt(SR.ReadLine)
                        For n As Integer = 0 To .NumOtherFiles - 1
                            .OtherFile(n) = Trim(SR.ReadLine)
                            If Not My.Computer.FileSystem.FileExists(.OtherFile(n)) Then
                                ErrorFiles.Add(.OtherFile(n))
                            End If
                            If Not Path.GetDirectoryName(.OtherFile(n)).ToUpper.StartsWith(Path.GetDirectoryName(Project.FileName).ToUpper) Then ExtDataFiles.Add(.OtherFile(n))
                        Next
                    ElseIf Item = cRunR.Split(":"c)(0) Then
                        SR.ReadLine()
                        ' The section's header line is followed by one item line holding the type
                        ' and timestep, then a line with the name.
                        .RunOptions.HydType = CType(CInt(SR.GetItem), enumHydType)
                        .RunOptions.Riv1R_Timestep = CInt(Val(SR.GetItem))
                        .RunOptions.HydName = Trim(SR.ReadLine)
                    ElseIf Item = cRunH.Split(":"c)(0) Then
                        SR.ReadLine()
                        .RunOptions.HydType = CType(CInt(SR.GetItem), enumHydType)
                        .RunOptions.RecalcWSel = TF(CStr(SR.GetItem))
                        .RunOptions.HydName = Trim(SR.ReadLine)
                    ElseIf Item = cRunQ.Split(":"c)(0) Then
                        SR.ReadLine()
                        .RunOptions.Solution = CType(CInt(SR.GetItem), enumSolution)
                        .RunOptions.HydName = Trim(SR.ReadLine)
                    ElseIf Item = cTxtOut.Split(":"c)(0) Then
                        SR.ReadLine()
                        .RunOptions.PrintMsg = TF(CStr(SR.GetItem))
                        .RunOptions.PrintErr = TF(CStr(SR.GetItem))
                        .RunOptions.PrintDetail = TF(CStr(SR.GetItem))
                        .RunOptions.PrintMassBal = TF(CStr(SR.GetItem))
                    ElseIf Item = cOutOvr.Split(":"c)(0) Then
                        SR.ReadLine()
                        .RunOptions.OverrideXSect = TF(CStr(SR.GetItem))
                        .RunOptions.OverrideVar = TF(CStr(SR.GetItem))
                    ElseIf Item = cBMDOut.Split(":"c)(0) Then
                        SR.ReadLine()
                        ' The number of flags on this line depends on the file version. Files
                        ' before 2.1.2 have no leading R flag, so reading it from them would shift
                        ' every flag after it.
                        If version >= enumFileVersion.Version_2_1_2 Then .RunOptions.BMDMainR = TF(CStr(SR.GetItem))
                        .RunOptions.BMDMainH = TF(CStr(SR.GetItem))
                        .RunOptions.BMDMainQ = TF(CStr(SR.GetItem))

                        .RunOptions.BMDHeatFlux = TF(CStr(SR.GetItem))
                        .RunOptions.BMDNutrientFlux = TF(CStr(SR.GetItem))
                        .RunOptions.BMDMainQDA = False
                        If version >= enumFileVersion.Version_2_0 Then .RunOptions.BMDMainQDA = TF(CStr(SR.GetItem))
                        ' The HDA flag exists only in version 2.0.1 exactly and in 2.1.3 or later;
                        ' files between those versions lack it, so it defaults to False.
                        .RunOptions.BMDMainHDA = False
                        If version = enumFileVersion.Version_2_0_1 OrElse version >= enumFileVersion.Version_2_1_3 Then .RunOptions.BMDMainHDA = TF(CStr(SR.GetItem))
                    ElseIf Item = cBMDFil.Split(":"c)(0) Then
                        ' File names follow the same version-dependent order as the flags in the
                        ' previous section, one per line.
                        If version >= enumFileVersion.Version_2_1_2 Then .RunOptions.FileMainR = SR.ReadLine
                        .RunOptions.FileMainH = SR.ReadLine
                        .RunOptions.FileMainQ = SR.ReadLine
                        .RunOptions.FileHeatFlux = SR.ReadLine
                        .RunOptions.FileNutrientFlux = SR.ReadLine
                        If version >= enumFileVersion.Version_2_0 Then .RunOptions.FileMainQDA = SR.ReadLine
                        If version = enumFileVersion.Version_2_0_1 OrElse version >= enumFileVersion.Version_2_1_3 Then .RunOptions.FileMainHDA = SR.ReadLine
                    ElseIf Item = cVarH.Split(":"c)(0) Then
                        SR.ReadLine()
                        ' Math.Min keeps the loop within both the items on the line and the array
                        ' length. Extra items are ignored, and array slots beyond the item count
                        ' keep their prior values.
                        For n As Integer = 0 To Math.Min(SR.ItemCount, .RunOptions.VarH.Length) - 1
                            .RunOptions.VarH(n) = TF(CStr(SR.GetItem))
                        Next
                    ElseIf Item = cVarHDA.Split(":"c)(0) Then
                        SR.ReadLine()
                        For n As Integer = 0 To Math.Min(SR.ItemCount, .RunOptions.VarHDA.Length) - 1
                            .RunOptions.VarHDA(n) = TF(CStr(SR.GetItem))
                        Next
                    ElseIf Item = cVarQ.Split(":"c)(0) Then
                        SR.ReadLine()
                        For n As Integer = 0 To Math.Min(SR.ItemCount, .RunOptions.VarQ.Length) - 1
                            .RunOptions.VarQ(n) = TF(CStr(SR.GetItem))
                        Next
                    ElseIf Item = cVarQDA.Split(":"c)(0) Then
                        SR.ReadLine()
                        For n As Integer = 0 To Math.Min(SR.ItemCount, .RunOptions.VarQDA.Length) - 1
                            .RunOptions.VarQDA(n) = TF(CStr(SR.GetItem))
                        Next
                    ElseIf Item = cVarHeat.Split(":"c)(0) Then
                        SR.ReadLine()
                        For n As Integer = 0 To Math.Min(SR.ItemCount, .RunOptions.VarHeat.Length) - 1
                            .RunOptions.VarHeat(n) = TF(CStr(SR.GetItem))
                        Next
                    ElseIf Item = cVarAlg.Split(":"c)(0) Then
                        SR.ReadLine()
                        For n As Integer = 0 To Math.Min(SR.ItemCount, .RunOptions.VarAlg.Length) - 1
                            .RunOptions.VarAlg(n) = TF(CStr(SR.GetItem))
                        Next
                    ElseIf Item = cPart.Split(":"c)(0) Then
                        ' A count line is followed by one line of node numbers. They are appended
                        ' to Part_Nodes, so the nodes are added to whatever the list already
                        ' holds.
                        Dim NumPart As Integer = CInt(SR.ReadLine)
                        SR.ReadLine()
                        For n As Integer = 0 To NumPart - 1
                            .RunOptions.Part_Nodes.Add(CInt(SR.GetItem))
                        Next
                    End If


                End With
                ' The configuration path is always Default.cfg in the PRJ file's folder.
                Project.ConfigFilename = Path.GetDirectoryName(Project.FileName) & "\Default.cfg"
                LoadConfigFile(Project.ConfigFilename)

            End While
            ' Loading is not an edit, so the project starts unmodified even though every field was
            ' just assigned.
            Project.Modified = False
            ' SR is cleared after closing so the Catch block will not close the file a second time
            ' if the warning code below throws.
            SR.CloseFile() : SR = Nothing
            If ErrorFiles.Count > 0 Or ExtDataFiles.Count > 0 Then
                Dim Msg As String = "Attention: the following files identified in the PRJ file could not be found or were located in a folder other than that of (or beneath) the PRJ file:\n\n"
                For Each file As String In ErrorFiles
                    ' Backslashes in paths are doubled, matching the \n escape markers used in the
                    ' rest of this message text.
                    Msg &= file.Replace("\", "\\") & "\n"
                Next
                For Each file As String In ExtDataFiles
                    ' A path can be both missing and external; it is listed only once, under the
                    ' missing files.
                    If ErrorFiles.Contains(file) Then Continue For
                    Msg &= file.Replace("\", "\\") & "\n"
                Next
                Msg &= "\nIf the project files were moved from their original location, you can click 'OK' below or later select Edit | Reset Paths to change all project file paths so they match the directory where the PRJ file is located. To manually reset paths, you can select the drop-down buttons next to the filenames and then the Select Existing File menu item. For BCF files, you may need to open the HNP and QNP files individually to reset the BCF paths.\n\nDo you want to reset all paths to match the path of the Project file?"
                ' Answering OK runs the same action as the Edit | Reset Paths menu item and
                ' reports this to the caller through PathsWereReset.
                If WarningMsg(Msg) = DialogResult.OK Then ProjectForm.mnuEditResetPaths.PerformClick() : PathsWereReset = True
            End If
            Return True

        Catch ex As Exception
            ' Any failure while parsing, such as a non-numeric count line, closes the file,
            ' reports the exception and returns False. Project may then be partly filled.
            If SR IsNot Nothing Then SR.CloseFile()
            ErrorMsg("", ex)
            Return False
        End Try
    End Function


#End Region


#Region "PartitionHQ"

#End Region

#Region "InitialHydraulics"

#End Region


#Region "Hydraulics"

#End Region

#Region "GapTracking"

#End Region

#Region "Hydrodynamics Preliminary Data Assessment"

#End Region

#Region "Route - Miscellaneous"

#End Region

#Region "Output Manipulation"

#End Region


#Region "Runger Kutte"

#End Region


End Module
End Namespace
