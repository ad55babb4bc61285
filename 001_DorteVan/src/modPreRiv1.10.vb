' Appends time-series data from an auxiliary file onto an existing clsAux object. The parser is
' chosen from the extension of the object's own file name, and the object's existing cross-section
' set decides how many rows are read per time step. Each format skips its header, then reads date
' rows until the end of the file or a year of 9999. Each row adds a Date to Aux.DateTime and
' values to each cross-section's Result lists, so those lists grow in step with the dates.
' Progress goes to the aux form if one is open, otherwise to the project form. Two ValidNode
' overloads check node numbers against the HNP cross-section count and against nodes already held
' in the object.
Imports DorteVan.modCommon
Imports DorteVan.modConstants
Imports DorteVan.modEnum
Imports DorteVan.modGlobals
Imports WRDB.Utilities
Imports ICSharpCode.SharpZipLib
Imports System.IO

Namespace DorteVan
Partial Public Module modPreRiv1

    ''' <summary>
    ''' Returns False on an invalid file version, a constituent-count mismatch (LAT), a rating table
    ''' (BCF) or any exception, and True otherwise, including when a record is cut short by the end
    ''' of the file.
    ''' </summary>
    Friend Function AppendAuxFile(ByRef Aux As clsAux, ByVal FileName As String) As Boolean

        Dim Reader As clsFileIO = Nothing

        Try

            Dim FileVersion = GetFileVersion(FileName)

            ' The version is checked before any reader is opened, so this early return leaves
            ' nothing to close.
            If FileVersion = enumFileVersion.Invalid Then WarningMsg("The file was found to be created by a newer or unrecognized version of DorteVan and cannot be opened with this version.") : Return False

            WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), "Loading {0}...", FileName)

            With Aux

                Dim AuxFileType As enumFileType
                Dim AuxMaxI As Integer

                ' The extension comes from Aux's FileName, not from the FileName argument that is
                ' actually opened; for example " run.lat" gives "LAT". If no case matches,
                ' AuxFileType keeps its default zero value.
                Dim Extension As String = Path.GetExtension(.FileName.Trim).ToUpper.Replace(".", "")

                Reader = New clsFileIO(FileName, clsFileIO.enumFileMode.Read)

                Select Case Extension
                    Case "LAT" : AuxFileType = enumFileType.LATH
                    Case "BCF" : AuxFileType = enumFileType.BCFH
                    Case "MET" : AuxFileType = enumFileType.MET
                    Case "POW" : AuxFileType = enumFileType.POW
                    Case "WIT" : AuxFileType = enumFileType.WIT
                End Select
                ' AuxMaxI only sizes the rI column map used by the LAT branch.
                Select Case AuxFileType
                    Case enumFileType.LATH, enumFileType.BCFH : AuxMaxI = ConstDim
                    Case enumFileType.MET : AuxMaxI = 6
                    Case enumFileType.POW : AuxMaxI = 2
                    Case enumFileType.WIT : AuxMaxI = 1
                End Select

                ' This is set before reading starts; the Catch block resets it to False if parsing
                ' fails.
                .Modified = True

                ' Files above version 1 carry one extra leading line, and the loop below skips
                ' three more header lines in every format.
                If FileVersion > 1 Then Reader.ReadLine()

                Dim j As Integer
                For j = 0 To 2
                    Reader.ReadLine()
                Next

                Dim NumRuns As Integer
                Dim NumPoints As Integer
                Dim rI() As Integer
                Dim i As Integer

                Select Case AuxFileType
                    Case enumFileType.LATH
                        Reader.ReadLine()
                        ' GetItem returns successive fields of the line most recently read by
                        ' ReadLine.
                        NumRuns = Reader.GetItem
                        NumPoints = Reader.GetItem
                        Reader.GetItem()
                        ' The file stores the constituent count minus one; a stored 4 means 5
                        ' constituents, and it must equal Aux.NumConst or nothing is appended.
                        Dim FileNumConst As Integer = Reader.GetItem + 1
                        If FileNumConst <> .NumConst Then Return False
                        For i = 0 To NumPoints - 1
                            Reader.ReadLine()
                        Next
                        ' rI maps a file column position to a Result index. Column 0 always maps
                        ' to index 0; with 5 constituents, rI(1) to rI(4) come from the next four
                        ' lines, each converted to Integer.
                        ReDim rI(AuxMaxI)
                        rI(0) = 0
                        For i = 1 To FileNumConst - 1
                            rI(i) = Reader.ReadLine
                        Next
                        For i = 1 To FileNumConst - 1
                            Reader.ReadLine()
                        Next
                        ' These blocks are skipped with one line per cross-section already in
                        ' Aux.XSect, so the object's cross-section count, not a count from the
                        ' file, decides how many lines are consumed.
                        Reader.ReadLine()
                        For Each KVP In .XSect
                            Reader.ReadLine()
                            For i = 0 To FileNumConst - 1
                                Reader.GetItem()
                            Next
                        Next
                        Reader.ReadLine()
                        For Each KVP In .XSect
                            Reader.ReadLine()
                            For i = 0 To .NumConst - 1
                                Reader.GetItem()
                            Next
                        Next
                        Dim NumRun As Integer = 0
                        Do While Not Reader.EndOfFile
                            Reader.ReadLine()
                            Dim CurrYear As Integer = Reader.GetItem
                            Dim CurrMonth As Integer = Reader.GetItem
                            Dim CurrDay As Integer = Reader.GetItem
                            Dim CurrTime As Double = Reader.GetItem
                            ' A year of 9999 marks the end of the data, and the date fields are
                            ' read before this test.
                            If Reader.EndOfFile Or CurrYear = 9999 Then Exit Do
                            ' The time is fractional hours added to midnight; for example 13.5
                            ' gives 13:30.
                            .DateTime.Add(New Date(CurrYear, CurrMonth, CurrDay).AddHours(CurrTime))
                            For Each KVP In .XSect
                                With KVP.Value
                                    Reader.ReadLine()
                                    ' Each cross-section has its own line of NumConst values
                                    ' placed through rI. Exit Select on end of file leaves both
                                    ' the loop and the Select, so a truncated last record keeps
                                    ' the values read so far and the method returns True.
                                    For i = 0 To Aux.NumConst - 1
                                        .Result(rI(i)).Add(Reader.GetItem)
                                        If Reader.EndOfFile Then Exit Select
                                    Next
                                End With
                            Next
                            NumRun += 1
                            WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), NumRun, NumRuns, "Loading {0}...", FileName)
                        Loop
                    ' In BCF files the values follow the date fields on the same line and all go
                    ' to the cross-section keyed 0.
                    Case enumFileType.BCFH
                        NumPoints = 1
                        Reader.ReadLine()
                        NumRuns = Reader.GetItem
                        Reader.ReadLine()
                        Reader.ReadLine()
                        ' Rating-table objects are refused after the header lines have been read.
                        If .IsRatingTable Then Return False
                        Dim NumRun As Integer = 0
                        Do While Not Reader.EndOfFile
                            Reader.ReadLine()
                            Dim CurrYear As Integer = Reader.GetItem
                            Dim CurrMonth As Integer = Reader.GetItem
                            Dim CurrDay As Integer = Reader.GetItem
                            Dim CurrTime As Double = Reader.GetItem
                            If CurrYear = 9999 Then Exit Do
                            .DateTime.Add(New Date(CurrYear, CurrMonth, CurrDay).AddHours(CurrTime))
                            With .XSect(0)
                                For i = 0 To Aux.NumConst - 1
                                    .Result(i).Add(Reader.GetItem)
                                Next
                            End With
                            NumRun += 1
                            WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), NumRun, NumRuns,
                                "Loading {0}...", FileName)
                        Loop
                    ' In WIT files a separate line follows each date line, with one value per
                    ' cross-section, stored in Result(0).
                    Case enumFileType.WIT
                        Reader.ReadLine()
                        NumRuns = Reader.GetItem
                        NumPoints = Reader.GetItem
                        For i = 0 To NumPoints - 1
                            Reader.ReadLine()
                        Next
                        Dim NumRun As Integer = 0
                        Do While Not Reader.EndOfFile
                            Reader.ReadLine()
                            Dim CurrYear As Integer = Reader.GetItem
                            Dim CurrMonth As Integer = Reader.GetItem
                            Dim CurrDay As Integer = Reader.GetItem
                            Dim CurrTime As Double = Reader.GetItem
                            If Reader.EndOfFile Or CurrYear = 9999 Then Exit Do
                            .DateTime.Add(New Date(CurrYear, CurrMonth, CurrDay).AddHours(CurrTime))
                            Reader.ReadLine()
                            For Each KVP In .XSect
                                KVP.Value.Result(0).Add(Reader.GetItem)
                                If Reader.EndOfFile Then Exit Select
                            Next
                            NumRun += 1
                            WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), NumRun, NumRuns,
                                "Loading {0}...", FileName)
                        Loop
                    ' POW data is transposed compared with LAT: for each constituent, one line
                    ' holds one value per cross-section in dictionary order.
                    Case enumFileType.POW
                        Reader.ReadLine()
                        NumRuns = Reader.GetItem
                        NumPoints = Reader.GetItem
                        For i = 0 To NumPoints - 1
                            ' A leading tab is stripped before the first field is parsed; a
                            ' non-numeric node field makes CInt throw, which the Catch block
                            ' handles.
                            Dim sTemp As String = Reader.ReadLine
                            If sTemp.StartsWith(vbTab) Then sTemp = sTemp.Remove(0, 1)
                            Dim ThisNode As Integer = CInt(sTemp.Split(vbTab)(0))
                        Next
                        Dim NumRun As Integer = 0
                        Do While Not Reader.EndOfFile
                            Reader.ReadLine()
                            Dim CurrYear As Integer = Reader.GetItem
                            Dim CurrMonth As Integer = Reader.GetItem
                            Dim CurrDay As Integer = Reader.GetItem
                            Dim CurrTime As Double = Reader.GetItem
                            If CurrYear = 9999 Then Exit Do
                            .DateTime.Add(New Date(CurrYear, CurrMonth, CurrDay).AddHours(CurrTime))
                            For i = 0 To .NumConst - 1
                                Reader.ReadLine()
                                For Each KVP In .XSect
                                    KVP.Value.Result(i).Add(Reader.GetItem)
                                    If Reader.EndOfFile Then Exit Select
                                Next
                            Next
                            NumRun += 1
                            WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), NumRun, NumRuns,
                                "Loading {0}...", FileName)
                        Loop
                    ' The third header line's fourth tab-separated field gives the run count,
                    ' which is used only for progress.
                    Case enumFileType.MET
                        Reader.ReadLine()
                        Reader.ReadLine()
                        NumPoints = 1
                        Dim T As String = Reader.ReadLine
                        If T.StartsWith(vbTab) Then T = T.Remove(0, 1)
                        NumRuns = CInt(T.Split(vbTab)(3))
                        Dim NumRun As Integer = 0
                        Do While Not Reader.EndOfFile
                            Reader.ReadLine()
                            Dim CurrYear As Integer = Reader.GetItem
                            ' Here the year is tested before the other date fields are read,
                            ' unlike the other formats.
                            If CurrYear = 9999 Then Exit Do
                            Dim CurrMonth As Integer = Reader.GetItem
                            Dim CurrDay As Integer = Reader.GetItem
                            Dim CurrTime As Double = Reader.GetItem
                            .DateTime.Add(New Date(CurrYear, CurrMonth, CurrDay).AddHours(CurrTime))
                            For i = 0 To 0
                                With .XSect(i)
                                    ' Version 1 files hold fields up to Press, and later files
                                    ' hold fields up to Solar. For version 1, Result(5) is padded
                                    ' with zero so that list still gains one entry per date.
                                    For j = 0 To IIf(FileVersion <= 1, enumMeteorologic.Press,
                                        enumMeteorologic.Solar)
                                        .Result(j).Add(CSng(Reader.GetItem))
                                        If Reader.EndOfFile Then Exit Select
                                    Next
                                    If FileVersion <= 1 Then .Result(5).Add(0)
                                End With
                            Next
                            NumRun += 1
                            WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), NumRun, NumRuns,
                                "Loading {0}...", FileName)
                        Loop
                End Select

            End With

        Catch ex As Exception
            Dim str As String = ""
            ' The file name is added only once the reader was created, with backslashes doubled as
            ' in the warning strings below.
            If Reader IsNot Nothing Then str = "Error may have occurred while reading file:\n\n" & FileName.Replace("\", "\\")
            ErrorMsg(str, ex)
            Aux.Modified = False
            ' The aux form and the shared global are cleared here, so the Finally progress call
            ' then targets ProjectForm.
            If AuxForm IsNot Nothing Then AuxForm.Close() : AuxForm.Dispose()
            AuxForm = Nothing
            Return False
        Finally
            ' Finally also runs on the early Return False paths inside Try, so the reader is
            ' closed and the progress message cleared in every case.
            If Reader IsNot Nothing Then Reader.CloseFile()
            WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm))
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Accepts 1 through Hydro.NumXSects inclusive; with 20 cross-sections, nodes 0 and 21 each
    ''' produce a warning and False.
    ''' </summary>
    Private Function ValidNode(ByVal Node As Integer) As Boolean
        If Node < 1 Or Node > Hydro.NumXSects Then
            WarningMsg("Node number {0} was found in this auxiliary file. This is outside the range of node numbers found in the HNP file (1 to {1}). This probably occurred because the file was edited outside of DorteVan or because this auxiliary file is from a different modeling project.", Node, Hydro.NumXSects)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The range check runs first, so an out-of-range node gets only that warning; a node already
    ''' used as a key in Aux.XSect is rejected as a duplicate.
    ''' </summary>
    Private Function ValidNode(ByVal Aux As clsAux, ByVal Node As Integer) As Boolean
        If Not ValidNode(Node) Then Return False
        If Aux.XSect.ContainsKey(Node) Then
            WarningMsg("Node number {0} was found multiple times in the auxiliary file ""{1}"". This probably occurred because the file was edited outside of DorteVan or because this auxiliary file is from a different modeling project.", Node, Aux.FileName.Replace("\", "\\"))
            Return False
        End If
        Return True
    End Function

End Module
End Namespace
