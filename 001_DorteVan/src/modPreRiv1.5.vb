' Writes the project's PRJ file. The existing file is first rotated to a .prj.bak backup, then the
' sections follow in a fixed order: hydrodynamic and water-quality input files, description, other
' files, run options, output variable flags and particle nodes, with the lines gated by the
' requested file version. File names reported missing are gathered into FileList and shown in a
' warning, and the save then returns False even though the file was fully written. It also writes
' Default.cfg beside the PRJ, while IsFilenameValid probes a path for reading or writing and the
' two TF overloads convert between Booleans and the "T"/"F" tokens.
Imports System.IO

Namespace DorteVan
Partial Module modPreRiv1

    '  === GLOBAL VARIABLES (present project scope and version settings) ================================================================
    '  === Public Read in and save commands

    Friend Function SavePRJFile(ByRef PRJFile As String, Optional SaveAsVersion As enumFileVersion = enumFileVersion.Version_2_1_3) As Boolean
        ' --- Writes the current hydrodynamic PRJ input data back to file
        Dim xFile As clsFileIO = Nothing
        ' Gathers the missing file names reported during the save; a non-empty list turns an
        ' otherwise complete save into a False result after the warning.
        Dim FileList As List(Of String)
        Try
            WriteProgress(ProjectForm, "Saving {0}...", PRJFile)
            ' --- Check for existing backup file and delete it
            Dim bakFile As String = Path.ChangeExtension(PRJFile, ".prj.bak")
            ' RenameFile fails when the target name already exists, so the old backup must be
            ' deleted before the current PRJ is renamed over it.
            If My.Computer.FileSystem.FileExists(bakFile) Then My.Computer.FileSystem.DeleteFile(bakFile)
            ' --- Replace the .prj file with the .prj.bak file (ie. the current prj file becomes the new backup file)
            If My.Computer.FileSystem.FileExists(PRJFile) Then My.Computer.FileSystem.RenameFile(PRJFile, Path.GetFileName(bakFile))
            ' --- Open the project file for writing
            xFile = New clsFileIO(PRJFile, clsFileIO.enumFileMode.Write)
            FileList = New List(Of String)     ' --- Initialize an empty list to hold any files that don't exist

            With Project
                ' --- Write the version info
                If SaveAsVersion >= enumFileVersion.Version_2_0 Then
                    ' Only 2.0 and later formats get this header line; older formats begin
                    ' directly with the HNP line.
                    xFile.WriteLine(String.Format("DorteVan Version: {0}", VersionText(7)))
                End If

                ' --- Save the HNP and QNP file (the QNP file has priority)
                xFile.WriteLine("HYDRODYNAMIC_INPUT_FILE: " & FileOrNull(.HNPFile, , FileList))
                xFile.WriteLine("WATER_QUALITY_INPUT_FILE: " & FileOrNull(.QNPFile, , FileList))

                '  --- HYDRODYNAMIC BOUNDARY/INFLOW/LATITUDE/WIT/WSE INPUT FILES
                xFile.WriteLine(cAuxH)
                ' Counts the boundary files across branches, where each branch gives up to two,
                ' upstream and downstream. For example, with branch 1 upstream only and branch 3
                ' both, cnt is 3, the index line reads 1 3 -3 and the three file names follow in
                ' that same order.
                Dim cnt As Integer = 0
                For ii = 0 To .NumBranchesH - 1
                    With .BranchH(ii)
                        ' FileList is not passed in these counting and index loops, so each
                        ' missing BCF file is recorded only once, in the name-writing loop below.
                        If FileOrNull(.USBCFile, False) <> "NULL" Then cnt += 1
                        If FileOrNull(.DSBCFile, False) <> "NULL" Then cnt += 1
                    End With
                Next
                xFile.WriteLine(cnt)
                If cnt > 0 Then
                    For ii = 0 To .NumBranchesH - 1
                        With .BranchH(ii)
                            ' The 1-based branch number is written positive for an upstream file
                            ' and negative for a downstream one. Write keeps all the indices on
                            ' one line.
                            If FileOrNull(.USBCFile, False) <> "NULL" Then xFile.Write(ii + 1)
                            If FileOrNull(.DSBCFile, False) <> "NULL" Then xFile.Write(-(ii + 1))
                        End With
                    Next
                    ' The index line exists only when cnt is above zero; with no boundary files
                    ' the count line is followed directly by the lateral file line.
                    xFile.WriteLine()
                End If
                For ii = 0 To .NumBranchesH - 1
                    With .BranchH(ii)
                        ' This is the only pass that hands FileList to FileOrNull, so missing
                        ' boundary files are recorded here.
                        If FileOrNull(.USBCFile, False, FileList) <> "NULL" Then xFile.WriteLine(FileOrNull(.USBCFile))
                        If FileOrNull(.DSBCFile, False, FileList) <> "NULL" Then xFile.WriteLine(FileOrNull(.DSBCFile))
                    End With
                Next
                xFile.WriteLine(FileOrNull(.LatFileH, , FileList))
                xFile.WriteLine(FileOrNull(.WitFile, , FileList))
                xFile.WriteLine(FileOrNull(.XSGFile, , FileList))

                ' --- WATER QUALITY BOUNDARY/INFLOW/METEOROLOGY/LATITUDE/POWER INPUT FILES
                xFile.WriteLine("")
                xFile.WriteLine(cAuxQ)
                cnt = 0
                If FileOrNull(.QNPFile, False) = "NULL" Then
                    ' Without a QNP file, two zeros and two NULLs take the place of the BCF count,
                    ' met-file count, lateral file and power file. With no BCF or met files the
                    ' other branch also writes exactly these four lines, so the layout stays the
                    ' same.
                    xFile.WriteLine(0)
                    xFile.WriteLine(0)
                    xFile.WriteLine("NULL")
                    xFile.WriteLine("NULL")
                Else
                    ' --- Save water quality BCF files
                    For ii = 0 To .NumBranchesQ - 1
                        With .BranchQ(ii)
                            If FileOrNull(.USBCFile, False) <> "NULL" Then cnt += 1
                            If FileOrNull(.DSBCFile, False) <> "NULL" Then cnt += 1
                        End With
                    Next
                    xFile.WriteLine(cnt)
                    If cnt > 0 Then
                        For ii = 0 To .NumBranchesQ - 1
                            With .BranchQ(ii)
                                If FileOrNull(.USBCFile, False) <> "NULL" Then xFile.Write(ii + 1)
                                If FileOrNull(.DSBCFile, False) <> "NULL" Then xFile.Write(-(ii + 1))
                            End With
                        Next
                        xFile.WriteLine()
                    End If
                    For ii = 0 To .NumBranchesQ - 1
                        With .BranchQ(ii)
                            If FileOrNull(.USBCFile, False, FileList) <> "NULL" Then xFile.WriteLine(FileOrNull(.USBCFile))
                            If FileOrNull(.DSBCFile, False, FileList) <> "NULL" Then xFile.WriteLine(FileOrNull(.DSBCFile))
                        End With
                    Next
                    ' The met-file count comes before the names so that a zero count is followed
                    ' by no name lines.
                    xFile.WriteLine(.NumMetFiles)
                    For ii = 0 To .NumMetFiles - 1
                        xFile.WriteLine(FileOrNull(.MetFile(ii), , FileList))
                    Next
                    xFile.WriteLine(FileOrNull(.LatFileQ, , FileList))
                    xFile.WriteLine(FileOrNull(.PowFile, , FileList))
                End If
                xFile.WriteLine()

                ' --- PROJECT DESCRIPTION
                xFile.WriteLine(cDesc)
                ' CR becomes a literal "\n" marker and LF is dropped, so "a" CRLF "b" is stored as
                ' a\nb and the description stays on a single line.
                xFile.WriteLine(.Description.Replace(vbCr, "\n").Replace(vbLf, ""))
                xFile.WriteLine("")

                ' --- OTHER FILENAMES
                xFile.WriteLine(cFile)
                xFile.WriteLine(.NumOtherFiles)
                For ii = 0 To .NumOtherFiles - 1
                    ' Other files are written as they stand rather than through FileOrNull, so
                    ' their existence is checked directly below.
                    xFile.WriteLine(.OtherFile(ii))
                    If Not My.Computer.FileSystem.FileExists(.OtherFile(ii)) Then
                        FileList.Add(.OtherFile(ii))    ' --- Add to list of non-existing files
                    End If
                Next
                xFile.WriteLine("")

                ' --- RUN OPTIONS
                With .RunOptions
                    ' The Riv1R run block is written only for 2.1.2 and later.
                    If SaveAsVersion >= enumFileVersion.Version_2_1_2 Then
                        xFile.WriteLine(cRunR)
                        xFile.WriteLine(.HydType, .Riv1R_Timestep)
                        xFile.WriteLine(.HydName)
                        xFile.WriteLine()
                    End If

                    xFile.WriteLine(cRunH)
                    ' TF turns each Boolean option into "T" or "F".
                    xFile.WriteLine(.HydType, TF(.RecalcWSel))
                    xFile.WriteLine(.HydName)
                    xFile.WriteLine()

                    xFile.WriteLine(cRunQ)
                    xFile.WriteLine(.Solution)
                    xFile.WriteLine(.HydName)
                    xFile.WriteLine()

                    xFile.WriteLine(cTxtOut)
                    xFile.WriteLine(TF(.PrintMsg), TF(.PrintErr), TF(.PrintDetail), TF(.PrintMassBal))
                    xFile.WriteLine()
                    xFile.WriteLine(cOutOvr)
                    xFile.WriteLine(TF(.OverrideXSect), TF(.OverrideVar))
                    xFile.WriteLine()

                    xFile.WriteLine(cBMDOut)
                    If SaveAsVersion >= enumFileVersion.Version_2_1_3 Then
                        ' The flag count grows with the version: 2.1.3 writes seven flags ending
                        ' with HDA, 2.1.2 writes six with the R flag first, 2.0 writes five with
                        ' QDA, and older versions write four.
                        xFile.WriteLine(TF(.BMDMainR), TF(.BMDMainH), TF(.BMDMainQ), TF(.BMDHeatFlux), TF(.BMDNutrientFlux), TF(.BMDMainQDA), TF(.BMDMainHDA))
                    ElseIf SaveAsVersion >= enumFileVersion.Version_2_1_2 Then
                        xFile.WriteLine(TF(.BMDMainR), TF(.BMDMainH), TF(.BMDMainQ), TF(.BMDHeatFlux), TF(.BMDNutrientFlux), TF(.BMDMainQDA))
                    ElseIf SaveAsVersion >= enumFileVersion.Version_2_0 Then
                        xFile.WriteLine(TF(.BMDMainH), TF(.BMDMainQ), TF(.BMDHeatFlux), TF(.BMDNutrientFlux), TF(.BMDMainQDA))
                    Else
                        xFile.WriteLine(TF(.BMDMainH), TF(.BMDMainQ), TF(.BMDHeatFlux), TF(.BMDNutrientFlux))
                    End If
                    xFile.WriteLine()

                    xFile.WriteLine(cBMDFil)
                    If SaveAsVersion >= enumFileVersion.Version_2_1_2 Then
                        xFile.WriteLine(FileOrNull(.FileMainR))
                    End If
                    xFile.WriteLine(FileOrNull(.FileMainH))
                    ' Project is named explicitly because inside With .RunOptions a leading dot
                    ' refers to RunOptions. Without a QNP file the water-quality output names
                    ' become NULL, so the number of lines still matches the other branch.
                    If FileOrNull(Project.QNPFile) = "NULL" Then
                        xFile.WriteLine("NULL")
                        xFile.WriteLine("NULL")
                        xFile.WriteLine("NULL")
                        If SaveAsVersion >= enumFileVersion.Version_2_0 Then xFile.WriteLine("NULL")
                    Else
                        xFile.WriteLine(FileOrNull(.FileMainQ))
                        xFile.WriteLine(FileOrNull(.FileHeatFlux))
                        xFile.WriteLine(FileOrNull(.FileNutrientFlux))
                        If SaveAsVersion >= enumFileVersion.Version_2_0 Then
                            xFile.WriteLine(FileOrNull(.FileMainQDA))
                        End If
                    End If
                    ' The HDA output name is written for exactly 2.0.1 or for 2.1.3 and later; the
                    ' versions in between omit it.
                    If SaveAsVersion = enumFileVersion.Version_2_0_1 Or SaveAsVersion >= enumFileVersion.Version_2_1_3 Then
                        xFile.WriteLine(FileOrNull(.FileMainHDA))
                    End If
                    xFile.WriteLine()

                    xFile.WriteLine(cVarH)
                    ' Each flag goes out through Write, so every group of flags sits on one line
                    ' that the following WriteLine closes.
                    For ii = 0 To .VarH.Length - 1 : xFile.Write(TF(.VarH(ii))) : Next
                    xFile.WriteLine()
                    xFile.WriteLine(cVarQ)
                    For ii = 0 To .VarQ.Length - 1 : xFile.Write(TF(.VarQ(ii))) : Next
                    xFile.WriteLine()
                    xFile.WriteLine(cVarHeat)
                    For ii = 0 To .VarHeat.Length - 1 : xFile.Write(TF(.VarHeat(ii))) : Next
                    xFile.WriteLine()
                    xFile.WriteLine(cVarAlg)
                    For ii = 0 To .VarAlg.Length - 1 : xFile.Write(TF(.VarAlg(ii))) : Next
                    xFile.WriteLine()
                    If SaveAsVersion >= enumFileVersion.Version_2_0 Then
                        xFile.WriteLine(cVarQDA)
                        For ii = 0 To .VarQDA.Length - 1 : xFile.Write(TF(.VarQDA(ii))) : Next
                        xFile.WriteLine()
                    End If
                    If SaveAsVersion >= enumFileVersion.Version_2_1_3 Then
                        xFile.WriteLine(cVarHDA)
                        For ii = 0 To .VarHDA.Length - 1 : xFile.Write(TF(.VarHDA(ii))) : Next
                        xFile.WriteLine()
                    End If
                    xFile.WriteLine()

                    xFile.WriteLine(cPart)
                    ' The particle node count comes first, then all the nodes on a single line.
                    xFile.WriteLine(.Part_Nodes.Count)
                    For ii = 0 To .Part_Nodes.Count - 1
                        xFile.Write(.Part_Nodes(ii))
                    Next
                    xFile.WriteLine()

                    xFile.WriteLine()
                    ' This is the last line of the PRJ content, and it is the only run-option file
                    ' name checked against FileList.
                    xFile.WriteLine("HOTSTART_FILE: " & FileOrNull(.HotstartName, , FileList))
                End With

                ' ==========================================================
                ' --- CFG FILE
                .ConfigFilename = Path.GetDirectoryName(PRJFile) & "\Default.cfg"
                SaveConfigFile(.ConfigFilename)
                ' The project is marked unmodified here, before the missing-file check, so it
                ' stays cleared even when the save returns False.
                .Modified = False
            End With
            If FileList.Count > 0 Then
                ' The message uses literal "\n" markers, and backslashes in the paths are doubled
                ' to match that escaped form.
                Dim msg As String = "Attention: the following files identified in the PRJ file could not be found:\n\n"
                For Each File As String In FileList
                    msg &= File.Replace("\", "\\") & "\n"
                Next
                msg &= "\nIf the project files were moved from their original location, you can select " &
                    "Edit | Reset Paths to change all project file paths so they match the directory where the PRJ file is located. " &
                    "To manually reset paths, you can select the drop-down buttons next to the filenames and then the Select Existing File menu item. " &
                    "For BCF files, you may need to open the HNP and QNP files individually to reset the BCF paths."
                WarningMsg(msg)
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            ' Any exception, including one from the backup rename or from opening the file, is
            ' reported and gives False; Finally still clears the progress text and closes the
            ' file.
            ErrorMsg("", ex)
            Return False
        Finally
            WriteProgress(ProjectForm)
            ' xFile stays Nothing if the failure came before the file was opened, so the close is
            ' guarded.
            If xFile IsNot Nothing Then xFile.CloseFile()
        End Try
    End Function

    '=========================================================================================
    '--- MISC UTILITY FUNCTIONS
    '=========================================================================================

    <DebuggerStepThrough()> Friend Function IsFilenameValid(ByVal Filename As String, ByVal FileMode As enumFileMode, Optional ByRef FileExists As Boolean = False) As Boolean
        ' --- Initialize the function
        If String.IsNullOrEmpty(Filename) Then Return False
        ' Empty names and names beginning with "(" are rejected before any disk access, leaving
        ' FileExists unchanged.
        If Filename.StartsWith("(") Then Return False
        ' --- Try to write a file
        Try
            ' FileExists is passed back to the caller in both modes; if this call throws, it keeps
            ' the caller's value.
            FileExists = My.Computer.FileSystem.FileExists(Filename)
            ' --- Check to see whether the file path and name can be opened
            If FileMode = enumFileMode.Write Then
                ' --- An existing file is opened for appending, which writes nothing into it
                If FileExists Then
                    ' Opening in append mode and closing at once proves write access without
                    ' changing the file's contents.
                    IO.File.Open(Filename, IO.FileMode.Append, IO.FileAccess.Write).Close()
                    Return True
                End If
                ' --- Try to write a file
                My.Computer.FileSystem.WriteAllText(Filename, "test", False)
                ' --- Delete the temporary file
                My.Computer.FileSystem.DeleteFile(Filename)
                ' A new file is created with test text and deleted again, so the path ends up
                ' absent but proven writable. A bad path or missing rights throws and gives False.
                Return True
            Else
                ' Read mode checks only that the file exists.
                Return FileExists
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function TF(ByVal bool As Boolean) As String
        ' IIf returns Object, so CStr is needed to return a String.
        Return CStr(IIf(bool, "T", "F"))
    End Function

    Private Function TF(ByVal s As String) As Boolean
        ' The match ignores case, so "t" or "T" gives True and any other text gives False; a
        ' Nothing argument throws.
        Return s.ToUpper = "T"
    End Function

End Module
End Namespace
