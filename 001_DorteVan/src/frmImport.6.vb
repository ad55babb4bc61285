Imports System.IO

Namespace DorteVan
Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Build File: asks for the auxiliary file to write and builds it from the specification.
    ''' </summary>
    Friend Sub DoImport()
        ' The suggested name is the import specification's file name with the extension of this
        ' file type, or blank when the specification has no name.
        Dim sDefault As String = If(Import.FileName = "", "", Path.ChangeExtension(Path.GetFileName(Import.FileName), FileExtension(FileType).ToLower))
        ' The dialog opens in the project's folder, or in no set folder while the project is
        ' unnamed.
        Dim AuxFile As String = SaveFileName(If(Project.FileName = "", "", Path.GetDirectoryName(Project.FileName)), arFileFilter(FileType), sDefault, "Save " & Proper(FileExtension(FileType)) & " File As")
        ' A blank name means the user cancelled the dialog.
        If AuxFile = "" Then Exit Sub
        ' Only success is announced here, because BuildAuxFile warns or reports errors itself
        ' before it returns False.
        If BuildAuxFile(AuxFile) Then MessageBox.Show(String.Format("The file {0} has been built.", AuxFile), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Imports each row of the grid with ImportIt from StartDate to EndDate every InterpInterval
    ''' hours and writes the result to AuxFile through SaveAuxFile. Rows become cross sections by
    ''' name (BCF and MET take only the first row); ignored constituents are zero; constituents
    ''' flagged as loads are divided by the row's flow. Scale and conversion factors go into the file.
    ''' </summary>
    Friend Function BuildAuxFile(ByVal AuxFile As String) As Boolean
        ' The Finally block closes and disposes both dialogs, on success, on an early Return and
        ' on an exception.
        Dim dlgProgress As New frmImportProgress, dlgProblems As New frmImportProblem
        Try
            ' SaveForm copies the window into Import first, so the build uses what is on screen.
            If Not SaveForm() Then Return False
            If Import.NumXSects = 0 Then WarningMsg("No table has been selected for any row; there is nothing to import.") : Return False

            ' cross sections of the HNP file in node order (node n is Names(n - 1))
            Dim Names As New List(Of String)
            ' Branches are joined in order, so the 1-based node n of a cross section is Names(n -
            ' 1).
            For b As Integer = 0 To Hydro.NumBranches - 1
                For x As Integer = 0 To Hydro.Branch(b).NumXSects - 1
                    Names.Add(Hydro.Branch(b).XSect(x).Name)
                Next
            Next
            ' WIT has 1 constituent, POW 2, MET 6, and every other type 17.
            Dim NumConst As Integer = 17
            Select Case FileType
                Case enumFileType.WIT : NumConst = 1
                Case enumFileType.POW : NumConst = 2
                Case enumFileType.MET : NumConst = 6
            End Select
            ' For example, 48 hours at a 6 hour interval gives 48 / 6 + 1 = 9 steps (hours 0, 6,
            ' ..., 48). A fraction is rounded when it is assigned to the Integer.
            Dim NumSteps As Integer = Import.EndDate.Subtract(Import.StartDate).TotalHours / Import.InterpInterval + 1

            Aux = New clsAux(AuxFile, FileType)
            With Aux
                .Description(0) = Import.Description
                .Description(1) = "Built from " & IIf(Import.FileName = "", "an import specification", Import.FileName)
                .Description(2) = Now.ToString("MM/dd/yy HH:mm")
                .InterpOption = Import.InterpOption
                .NumConst = NumConst
                .BCType = cboBCFType.SelectedIndex + 1
                .DewPointOption = cboTemperature.SelectedIndex + 1
                .CloudCoverOption = cboCloudCover.SelectedIndex
                ' Each cross section's Result lists must end up with exactly NumSteps values, to
                ' match these times.
                For t As Integer = 0 To NumSteps - 1
                    .DateTime.Add(Import.StartDate.AddHours(t * Import.InterpInterval))
                Next
                ' the LAT layout always carries flow
                .ConstUsed(0) = True
            End With

            With dlgProgress
                .lblActivity.Text = "Initializing..."
                .lblOverall.Enabled = True
                .ProgressBar3.Enabled = True
                .Show(Me)
            End With
            ' The same Suppress and Action arrays go to every ImportIt call, across all rows and
            ' constituents.
            Dim Suppress(2) As Boolean, Action() As Integer = {2, 1, 2}, Cancelled As Boolean, Values() As Single = Nothing

            For i As Integer = 0 To Import.NumXSects - 1
                With Import.XSect(i)
                    Dim XSName As String = Trim(.Name)
                    ' FindIndex gives -1 when no name matches, so Node is 0 for an unknown cross
                    ' section. The match ignores case, and the row's name is trimmed first.
                    Dim Node As Integer = Names.FindIndex(Function(n) String.Equals(n, XSName, StringComparison.OrdinalIgnoreCase)) + 1, Key As Integer = Node
                    ' BCFH and MET share key 0, so every row after the first is caught by the
                    ' duplicate check below. MET always uses node 1, and BCFH keeps whatever node
                    ' was found, which may be 0.
                    If FileType = enumFileType.BCFH Or FileType = enumFileType.MET Then
                        Key = 0
                        If FileType = enumFileType.MET Then Node = 1
                    ElseIf Node = 0 Then
                        WarningMsg("Cross section ""{0}"" was not found in the HNP file; select a cross section for each row.", .Name)
                        Return False
                    End If
                    If Aux.XSect.ContainsKey(Key) Then
                        WarningMsg("Only the first row for cross section ""{0}"" is imported.", .Name)
                        Continue For
                    End If
                    ' For node 0, which only BCFH can reach here, the row's own name is used.
                    Dim XS As New clsXSectAux(If(Node > 0, Names(Node - 1), .Name), Node)
                    ' For MET, the intake is the last node. For POW, it is the node above, but
                    ' never below 1: node 5 gives 4, and node 1 gives 1.
                    If FileType = enumFileType.MET Then XS.NodeIntake = Names.Count
                    If FileType = enumFileType.POW Then XS.NodeIntake = Math.Max(1, Node - 1)
                    If XS.NodeIntake > 0 Then XS.NameIntake = Names(XS.NodeIntake - 1)
                    Aux.XSect.Add(Key, XS)
                    dlgProgress.lblXSect.Text = .Name
                    dlgProgress.lblTable.Text = .TableName
                    dlgProgress.lblStationID.Text = .StationID
                    ' For example, row 2 of 4 shows 2 * 100 / 4 = 50.
                    dlgProgress.ProgressBar3.Value = i * 100 / Import.NumXSects
                    Dim Mapping As Dictionary(Of String, structConstituent) = GetMapping(.ConfigName)

                    For c As Integer = 0 To NumConst - 1
                        XS.ScaleFactors(c) = .ScaleFactors(c)
                        XS.ConvFactors(c) = .ConvFactors(c)
                        If .Interp(c) = enumInterp.Ignore Then
                            ' Zeros keep an ignored constituent's list as long as DateTime.
                            XS.Result(c).AddRange(New Single(NumSteps - 1) {})
                            Continue For
                        End If
                        ' Column 0 of a Depth boundary is read as depth rather than flow.
                        Dim ID As String = arConstituentID(If(c = 0 And Aux.BCType = enumBCType.Depth, enumConstituent.Depth, c))
                        If FileType = enumFileType.MET Then
                            ID = arMeteorologicID(c)
                            ' Choose is 1-based, so temperature index 0 picks wet bulb, 1 dew
                            ' point and 2 relative humidity.
                            If c = enumMeteorologic.Wet_Bulb Then ID = arMeteorologicID(Choose(cboTemperature.SelectedIndex + 1, enumMeteorologic.Wet_Bulb, enumMeteorologic.Dew_Point, enumMeteorologic.Rel_Hum))
                        End If
                        Dim PCode As String = ""
                        If Mapping.ContainsKey(ID) Then PCode = Mapping(ID).PCode
                        ' A constituent with no mapping, or with a blank PCode, stops the whole
                        ' build.
                        If PCode = "" Then WarningMsg("No PCode was associated with constituent {0}. Please Configure before importing.", ID) : Return False
                        dlgProgress.lblConst.Text = ID
                        dlgProgress.lblPCode.Text = PCode
                        dlgProgress.ProgressBar2.Value = c * 100 / NumConst
                        ImportIt(dlgProgress, dlgProblems, .WRDBTable, .StationID, PCode, Import.StartDate, Import.EndDate, Import.InterpInterval, .Interp(c) = enumInterp.Interp, Cancelled, Values, Suppress, Action)
                        If Cancelled Then Return False
                        ' Column 0 has already been filled, because c counts up from 0. For
                        ' example, a load of 50 with a flow of 10 gives 5. A step with zero flow
                        ' gives 0, and so does every step when flow is ignored.
                        If .LoadFlags(c) <> 0 Then
                            For t As Integer = 0 To Values.Length - 1
                                Values(t) = IIf(XS.Result(0)(t) = 0, 0, Values(t) / XS.Result(0)(t))
                            Next
                        End If
                        XS.Result(c).AddRange(Values)
                        Aux.ConstUsed(c) = True
                    Next
                End With
            Next
            dlgProgress.lblActivity.Text = "Saving..."
            ' The build succeeds only as far as SaveAuxFile reports success.
            Return SaveAuxFile(Aux)
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            dlgProgress.Close() : dlgProgress.Dispose()
            dlgProblems.Close() : dlgProblems.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The PCode mapping a row names: a set of the preferences, or the first set of a configuration
    ''' file chosen with Select Config File (the preferences stay as they were); else Default.
    ''' </summary>
    Private Function GetMapping(ByVal ConfigName As String) As Dictionary(Of String, structConstituent)
        ' The name is first tried as a set of the preferences.
        If dictConfiguration.ContainsKey(ConfigName) Then Return dictConfiguration(ConfigName)
        ' A name that is neither a set nor an existing file falls back to Default, or to the first
        ' set when there is no Default.
        If Not File.Exists(ConfigName) Then Return dictConfiguration(IIf(dictConfiguration.ContainsKey("Default"), "Default", dictConfiguration.Keys.First))
        ' The preferences are copied before LoadConfigFile fills dictConfiguration from the file,
        ' so they can be put back afterwards.
        Dim Saved As New Dictionary(Of String, Dictionary(Of String, structConstituent))(dictConfiguration)
        LoadConfigFile(ConfigName)
        ' The result keeps its own reference to the file's first set, so it survives the Clear
        ' below.
        GetMapping = dictConfiguration.Values.First
        dictConfiguration.Clear()
        For Each kv In Saved
            dictConfiguration.Add(kv.Key, kv.Value)
        Next
    End Function

End Class
End Namespace
