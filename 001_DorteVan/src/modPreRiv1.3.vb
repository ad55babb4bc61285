Option Explicit On
Option Strict Off

Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Text.RegularExpressions
Imports WRDB
Imports System.Runtime.InteropServices

Namespace DorteVan
Partial Public Module modPreRiv1

    ''' <summary>
    ''' Parses one fixed-column card. Columns 1-2 are the card ID, and fields start at column 3. The
    ''' first field is at most 6 characters wide and the rest at most 8. A comma ends a field early.
    ''' Fields must hold at least 10 elements. All 10 are always written, and any past the end of
    ''' the line are "". Example: "GR  10.5,20" gives CardID "GR", Fields(0) "  10.5" (width
    ''' reached), Fields(1) "20" and the rest "". Fields are not trimmed.
    ''' </summary>
    Friend Sub ReadHEC2Line(ByVal s As String, ByRef CardID As String, ByRef Fields() As String)
        'Should be in clsTW, reads line and returns list of Fields
        CardID = Left(s, 2).ToUpper.Trim
        Dim i As Integer = 3
        Dim [iF] As Integer = 0
        Dim sF As String
        Do
            sF = ""
            Do
                If Mid(s, i, 1) = "," Or Len(sF) = IIf([iF] = 0, 6, 8) Or i > Len(s) Then Exit Do
                sF = sF & Mid(s, i, 1)
                i = i + 1
            Loop
            Fields([iF]) = sF
            ' The comma is skipped only when it ended the field. A field that ended by width
            ' starts the next one at the very next column.
            If Mid(s, i, 1) = "," Then i = i + 1  'None trail, always 10
            sF = Mid(s, i, 1)
            [iF] = [iF] + 1
        Loop Until [iF] > 9
    End Sub

    Friend Sub InitializeConstants()
        Try
            arConstituentID = ConstituentID.Split(",")
            arConstituentUnits = ConstituentUnits.Split(",")
            arConstituentDescr = ConstituentDescr.Split(",")
            arConstituentPCode = ConstituentPCode.Split(",")
            arMeteorologicID = MeteorologicID.Split(",")
            arMeteorologicUnits = MeteorologicUnits.Split(",")
            arMeteorologicDescr = MeteorologicDescr.Split(",")
            arMeteorologicPCode = MeteorologicPCode.Split(",")
            ' Upper bound 49 gives 50 slots, indexed 0 to 49.
            ReDim arOtherID(49)  'Make 0 based
            ReDim arOtherDescr(49)
            ReDim arOtherUnits(49)


            dictConstituent.Clear()
            For i As Integer = 0 To arConstituentID.Length - 1
                Dim tmp As structConstituent
                tmp.ID = arConstituentID(i)
                tmp.Units = arConstituentUnits(i)
                tmp.Description = arConstituentDescr(i)
                tmp.PCode = arConstituentPCode(i)
                ' Constituent and meteorologic IDs share one dictionary, so an ID repeated across
                ' groups makes Add throw. The error is then reported and the remaining entries are
                ' not added.
                dictConstituent.Add(arConstituentID(i), tmp)
            Next

            For i As Integer = 0 To arMeteorologicID.Length - 1
                Dim tmp As structConstituent
                tmp.ID = arMeteorologicID(i)
                tmp.Units = arMeteorologicUnits(i)
                tmp.Description = arMeteorologicDescr(i)
                tmp.PCode = arMeteorologicPCode(i)
                dictConstituent.Add(arMeteorologicID(i), tmp)
            Next

            dictConfiguration.Clear()
            ' "Default" holds a reference to dictConstituent itself, not a copy, so later changes
            ' to either show in both.
            dictConfiguration.Add("Default", dictConstituent)

            arFileFilter = FileFilter.Split(",")

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Friend Sub FileBrowse(ByRef FileType As String, ByRef Ctl As Control)

        Try

            Dim FileName As String
            Dim ProjDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            ' The dialog opens in the project folder when the project file exists, otherwise in My
            ' Documents.
            If Not String.IsNullOrEmpty(Project.FileName) AndAlso
                   My.Computer.FileSystem.FileExists(Project.FileName) Then _
                      ProjDir = System.IO.Path.GetDirectoryName(Project.FileName)

            FileName = OpenFileName(ProjDir, FileType, Nothing, "Open", False)
            If FileName <> "" Then
                If TypeOf Ctl Is ComboBox Then
                    With CType(Ctl, ComboBox)
                        If .DropDownStyle = ComboBoxStyle.DropDownList Then
                            ' A DropDownList cannot take free text, so the selected item is
                            ' replaced in place. This needs a selected item, because RemoveAt
                            ' throws when SelectedIndex is -1.
                            Dim i As Integer = .SelectedIndex 'Needed because .Items.Remove changes .SelectedIndex
                            .Items.RemoveAt(i)
                            .Items.Insert(i, FileName)
                            .SelectedIndex = i
                        Else
                            .Text = FileName
                        End If
                    End With
                Else
                    ' Any control other than a ComboBox is cast to TextBox. Another type throws,
                    ' and the error is reported.
                    CType(Ctl, TextBox).Text = FileName
                End If
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub


    Friend Sub FileEdit(ByRef FileName As String, ByVal FileType As enumFileType, Optional ByVal FIndex As Integer = 0, Optional ByVal FCat As Integer = 0, Optional ByVal FBC As enumBCType = enumBCType.Unknown)
        Try
            ' Anything after a "<" is dropped, and only the trimmed text before it is taken as the
            ' file name.
            Dim S() As String = FileName.Split("<")
            Dim FName As String = S(0).Trim
            Dim Ext As String = Path.GetExtension(FName).ToUpper
            ' Every editor except the hydrodynamic one needs the HNP file loaded first. Without it
            ' the method stops with a warning.
            If Not HNPLoaded And FileType <> enumFileType.HNP Then
                If Not modPreRiv1.LoadHNPFile(Project.HNPFile, False) Then 'If there's a hnpfile, load the xsg file
                    WarningMsg("Unable to load hydrodynamic file named ""{0}"". You cannot edit auxiliary files without specifying a valid HNP file in the project editor.", Project.HNPFile)
                    Exit Sub
                End If
            End If
            Select Case FileType
                Case enumFileType.HNP
                    ' The hydro and cross-section editors are not shown together. The hydro form
                    ' opens only if XSectForm is Nothing after this close.
                    If Not (XSectForm Is Nothing) Then
                        XSectForm.Close()
                    End If

                    If (XSectForm Is Nothing) AndAlso Not MultipleForms(HydroForm) Then

                        If modPreRiv1.LoadHNPFile(FName, True) Then 'If there's a hnpfile, load the xsg file
                            ' Names starting with "(" are placeholders such as "(Not Specified)",
                            ' not files.
                            If Not String.IsNullOrEmpty(Project.XSGFile) AndAlso
                                Not Project.XSGFile.StartsWith("(") Then
                                If Not modPreRiv1.LoadXSGFile(Project.XSGFile) Then _
                                    WarningMsg("Cannot load Cross section file: {0}", Project.XSGFile)
                            End If

                            HydroForm = New frmHydro(FName)
                            HydroForm.Show()
                        End If

                    End If
                    HydroForm?.Focus()

                Case enumFileType.QNP

                    'If qnp is not already open and is loadable, show it
                    If Not MultipleForms(QualForm) AndAlso modPreRiv1.LoadQNPFile(FName, True) Then
                        QualForm = New frmQual(FName)
                        QualForm.Show()
                    End If
                    QualForm?.Focus()


                Case enumFileType.XSG
                    'Don't open XSG if HNP exists BUT XSG was not opened from the HNP.

                    'Logic of this:  if no hydro form exists then a section was opened from the menu.  Thus a new form should be opened.  If a HDY from is opened, and the project 2D flag is updated on the project form
                    'Then the UpdateFileList - situatio 4, - will close and re-open a 2-D hydrodynamic file.  The 2-D hydrodynamic form was opened to match the project 2-D flag.
                    'Thus a xsg file should be opened since it was opened with the hnp file, even though both forms exist upon closing.
                    If Not (HydroForm Is Nothing) Then
                        HydroForm.Close()
                    End If
                    If (HydroForm Is Nothing) AndAlso Not MultipleForms(XSectForm) Then
                        XSectForm = New frmXSect(FName)
                        XSectForm.Show()
                    End If

                    XSectForm.Focus()


                Case Else
                    ' The file is read before the duplicate check, so it is read even when its
                    ' editor is already open.
                    Dim Aux As New clsAux(FName, FileType) 'open the file to show in the editor
                    If Not MultipleForms(FName) Then
                        AuxForm = New frmAux(FName, Aux, FileType, FIndex, FCat, FBC)
                        ' Exits here if the form disposed itself while being constructed.
                        If AuxForm.IsDisposed Then Exit Sub
                        With AuxForm
                            .Show()
                            .LoadForm()
                        End With
                        AuxForm?.Focus()
                    End If
            End Select


        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Friend Function MultipleForms(ByVal FileName As String) As Boolean
        '-----------------------------------------------------------------------------
        '   Purpose: Compare the file name to the captions of all open
        '      forms.  If a match is encountered, warn the user that the
        '      file is already open.
        '   Input: any valid file name
        '   Output: True if the file is detected as already being open,
        '      False otherwise
        '-----------------------------------------------------------------------------
        Dim frm As Form

        Try
            For Each frm In Application.OpenForms
                ' Editor captions must end in " - " followed by the file name for this to match.
                ' The comparison is exact and case-sensitive. Expert mode only hides the warning,
                ' and True is still returned.
                If frm.Text.EndsWith(" - " & FileName) Then
                    If Not Project.ExpertMode Then WarningMsg("You can open a given file (or unnamed file in an editor) only once per session.")
                    Return True
                End If
            Next

            Return False

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try

    End Function

    Friend Function MultipleForms(ByVal frm As Form) As Boolean
        ' Any non-Nothing reference counts as open, including a closed form still held in the
        ' variable.
        If frm Is Nothing Then Return False
        If Not Project.ExpertMode Then WarningMsg("You can open a given file only once per session.")
        Return True
    End Function

    Friend Function CloseAllForms() As Boolean
        ' Runs backwards because closing a form removes it from OpenForms.
        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            Dim frm As Form = Application.OpenForms(i)
            If Not (TypeOf frm Is frmProject) Then
                frm.Close()
            End If
        Next
        ' True only when exactly one form is left, which means every form except the project form
        ' agreed to close.
        Return Application.OpenForms.Count = 1
    End Function

    Friend Sub CloseForm(ByVal FormName As String)

        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            Dim frm As Form = Application.OpenForms(i)
            ' Matches on the form's Name, not its caption, and closes every form with that name.
            If frm.Name = FormName Then
                frm.Close()
            End If
        Next

    End Sub

    Friend Function FileOrNull(ByRef FileName As String, Optional ByRef Reading As Boolean = True,
                           Optional ByRef MissingFiles As List(Of String) = Nothing,
                           Optional ByRef OtherDirFiles As List(Of String) = Nothing) As String
        'Purpose:  Test for empty (include NONE), return "" or full path
        'Also, if reading is false, returns "NULL" if string is "" or "None" or "Null"
        '    If reading is true, returns "(Not Specified)" if string is "" or "(Not Specified)"
        'If MissingFiles is specified, it adds to list of nonexistent files
        'If OtherDirFiles is specified it adds to the list any files not in the main project directory
        Try

            Dim Flnm As String = ""
            If Not String.IsNullOrEmpty(FileName) Then
                ' Blank, "None", "Null" and "(Not Specified)" are all treated as no file.
                Select Case FileName.Trim.ToUpper
                    Case "", "NONE", "NULL", "(NOT SPECIFIED)"
                        Flnm = ""
                    Case Else
                        Flnm = GetLongFilename(FileName.Trim)
                        If MissingFiles IsNot Nothing AndAlso Not My.Computer.FileSystem.FileExists(Flnm) Then
                            MissingFiles.Add(Flnm) 'Add to missing files if specified
                        End If

                        ' This is a case-insensitive prefix test, so files in subfolders of the
                        ' project folder are not listed.
                        If OtherDirFiles IsNot Nothing AndAlso Not Path.GetDirectoryName(Flnm).ToUpper.StartsWith(Path.GetDirectoryName(Project.FileName).ToUpper) Then
                            OtherDirFiles.Add(Flnm) 'Add to Other Directory list of Files if specified
                        End If
                End Select
            End If
            ' Example with the project at C:\p\a.prj: "run.qnp" gives "C:\p\run.qnp". "None" gives
            ' "(Not Specified)" when reading and "NULL" when not.
            If Reading Then
                If Flnm = "" Then Return "(Not Specified)" Else Return Flnm
            Else
                If Flnm = "" Then Return "NULL" Else Return GetLongFilename(Flnm)
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
            ' On error this returns Nothing, neither placeholder.
            Return Nothing
        End Try
    End Function

    Friend Function GetShortFileName(ByVal FullFilename As String) As String

    'Returns only the filename unless the path is not the same as path for the prj file or is not reproduceable

        If FullFilename = "" Then Return ""
        ' Placeholders, and every name while the project has no file name, are returned unchanged.
        If FullFilename.StartsWith("(") Or Project.FileName = "" Then Return FullFilename 'Use as is, not known/can't be determined

        'If the directories are the same for the filename and the project file name only return the filename
        If String.Equals(Path.GetDirectoryName(FullFilename), Path.GetDirectoryName(Project.FileName), StringComparison.OrdinalIgnoreCase) Then
            Return Path.GetFileName(FullFilename)
        Else
            Return FullFilename
        End If
     End Function

    Friend Function GetLongFilename(ByVal Filename As String) As String

        If Filename = "" Then Return ""
        If Filename.StartsWith("(") Then Return Filename 'Use as is, not known/can't be determined
        ' Any path without a root is prefixed, including "sub\x.qnp". Example: project C:\p\a.prj
        ' turns "x.qnp" into "C:\p\x.qnp".
        If Path.GetPathRoot(Filename) = "" Then 'Only filename - is rel path
            If Not String.IsNullOrEmpty(Project.FileName) Then
                ' If the project folder does not exist, the relative name is returned unresolved.
                If My.Computer.FileSystem.DirectoryExists(Path.GetDirectoryName(Project.FileName)) Then
                    Return Path.Combine(Path.GetDirectoryName(Project.FileName), Filename)
                End If
            End If
        End If

        Return Filename

     End Function

End Module
End Namespace
