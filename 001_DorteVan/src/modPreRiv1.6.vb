' Finds project input files written in an earlier file format, asks the user whether to upgrade
' them, and rewrites each one by loading it and saving it in the 2.1.3 format. It also reads a
' file's version tag and loads the hydrodynamic (HNP) input into the shared Hydro object.
' CheckFileVersions first collects outdated files through the list-building CheckFileVersion
' overload. After confirmation it re-tests each file with the Boolean overload before its load and
' save. LoadHNPFile uses GetFileVersion to choose its parsing path, and it also sets branch counts
' and boundary-condition file names on Project, so Project's branch data must already be set.
Option Explicit On

Imports System.IO

Namespace DorteVan
Partial Public Module modPreRiv1

  ''' <summary>
  ''' Returns True when no file needs upgrading or the upgrade pass finishes, and False when the
  ''' user cancels, the HNP reload fails, or an exception is caught.
  ''' </summary>
  Friend Function CheckFileVersions() As Boolean
    Try
      With Project
        ' Holds the long-name form of each outdated file; the collecting overload skips entries
        ' already present, so a file referenced twice is listed once.
        Dim OldVersionFiles As New List(Of String)
        CheckFileVersion(.FileName, OldVersionFiles)
        CheckFileVersion(.HNPFile, OldVersionFiles)
        CheckFileVersion(.QNPFile, OldVersionFiles)
        CheckFileVersion(.LatFileH, OldVersionFiles)
        CheckFileVersion(.WitFile, OldVersionFiles)
        CheckFileVersion(.XSGFile, OldVersionFiles)
        CheckFileVersion(.LatFileQ, OldVersionFiles)
        CheckFileVersion(.PowFile, OldVersionFiles)

        ' Each branch contributes an upstream and a downstream boundary-condition file; for
        ' example NumBranchesH = 3 adds up to six candidates.
        For ib = 0 To .NumBranchesH - 1
          CheckFileVersion(.BranchH(ib).USBCFile, OldVersionFiles)
          CheckFileVersion(.BranchH(ib).DSBCFile, OldVersionFiles)
        Next
        For ib = 0 To .NumBranchesQ - 1
          CheckFileVersion(.BranchQ(ib).USBCFile, OldVersionFiles)
          CheckFileVersion(.BranchQ(ib).DSBCFile, OldVersionFiles)
        Next
        For ib = 0 To .NumMetFiles - 1
          CheckFileVersion(.MetFile(ib), OldVersionFiles)
        Next

        ' Nothing outdated means no prompt and nothing is rewritten.
        If OldVersionFiles.Count = 0 Then Return True

        Dim OldFileList As String = ""
        Dim AutoUpgradeWarning As Boolean = False
        ' Builds the newline-separated list of bare file names shown to the user and flags any
        ' file whose folder differs from the project file's folder, comparing ordinally and
        ' ignoring case.
        For Each File In OldVersionFiles
          OldFileList &= "\n" & Path.GetFileName(File)
          If Not String.Equals(Path.GetDirectoryName(.FileName), Path.GetDirectoryName(File), StringComparison.OrdinalIgnoreCase) Then
            AutoUpgradeWarning = True
          End If
        Next

        ' Only an OK answer continues; any other result returns False before any file is touched.
        If WarningMsg("The following files in the project are from an earlier version of DorteVan and need to be upgraded:\n{0}\n\nDo you want to automatically upgrade each one?\n" &
                      "\nNote that this version of DorteVan has new features that may require additional input data to operate properly, so, although appropriate default values will be assigned, the upgraded files should be carefully examined for reasonableness. You may want to cancel this operation and backup your project files before proceeding." &
                      "\n\nIf you just copied your earlier version DorteVan files to a new folder and want to do the upgrade, a message will appear and describe your upgrade options so that you don't unintentionally upgrade your original input files.", OldFileList) = Windows.Forms.DialogResult.OK Then
          ' A second confirmation is needed when files outside the project folder would be
          ' overwritten; Cancel here also aborts before anything is written.
          If AutoUpgradeWarning Then
            If WarningMsg("Attention! You said you want to upgrade these files, but one or more were found to be located in directories other than that of the current Project file. Are you sure you want to upgrade and overwrite these referenced input files?" &
                        "\n\nIf you click 'OK', the referenced input files will be updated and overwritten, so you should have created a backup of these files prior to this operation." &
                        "\n\nIf you click 'Cancel', you can select Edit | Reset Paths to reset all paths to match that of the PRJ file, then upgrade the file versions then.") = Windows.Forms.DialogResult.Cancel Then
              Return False
            End If
          End If
          ' One variable is reused for every auxiliary file; the enumFileType passed to clsAux
          ' selects the format the generic loader and saver use.
          Dim AuxFile As clsAux

          ' Each file is re-tested instead of reusing the list, so a reference that FileOrNull
          ' reports as "NULL" counts as current and is skipped; a save happens only after a
          ' successful load.
          If Not CheckFileVersion(.FileName) Then
            If LoadPRJFile(.FileName, False) Then
              SavePRJFile(.FileName, enumFileVersion.Version_2_1_3)
            End If
          End If

          ' HNPLoaded is set after an upgrade so the rest of the program treats the hydrodynamic
          ' data as present.
          If Not CheckFileVersion(.HNPFile) Then
            If LoadHNPFile(.HNPFile, False) Then
              SaveHNPFile(.HNPFile, enumFileVersion.Version_2_1_3)
              HNPLoaded = True
            End If
          End If
          ' The HNP file is reloaded even when it was already current, so Hydro and Project's
          ' branch counts match the file on disk before the branch loops below; if this load
          ' fails, the files after it are left in their old format.
          If Not LoadHNPFile(.HNPFile, False) Then
            Return False
          End If

          If Not CheckFileVersion(.QNPFile) Then
            If LoadQNPFile(.QNPFile, False) Then
              SaveQNPFile(.QNPFile, enumFileVersion.Version_2_1_3)
            End If
          End If

          ' Lateral-flow, WIT and POW files share the generic clsAux loader with different file
          ' types, while the XSG file has its own loader and saver.
          If Not CheckFileVersion(.LatFileH) Then
            AuxFile = New clsAux(.LatFileH, enumFileType.LATH)
            If LoadAuxFile(AuxFile, False, False) Then
              SaveAuxFile(AuxFile, enumFileVersion.Version_2_1_3)
            End If
          End If
          If Not CheckFileVersion(.WitFile) Then
            AuxFile = New clsAux(.WitFile, enumFileType.WIT)
            If LoadAuxFile(AuxFile, False, False) Then
              SaveAuxFile(AuxFile, enumFileVersion.Version_2_1_3)
            End If
          End If
          If Not CheckFileVersion(.XSGFile) Then
            If LoadXSGFile(.XSGFile) Then SaveXSGFile(.XSGFile, enumFileVersion.Version_2_1_3)
          End If
          If Not CheckFileVersion(.LatFileQ) Then
            AuxFile = New clsAux(.LatFileQ, enumFileType.LATQ)
            If LoadAuxFile(AuxFile, False, False) Then
              SaveAuxFile(AuxFile, enumFileVersion.Version_2_1_3)
            End If
          End If
          If Not CheckFileVersion(.PowFile) Then
            AuxFile = New clsAux(.PowFile, enumFileType.POW)
            If LoadAuxFile(AuxFile, False, False) Then
              SaveAuxFile(AuxFile, enumFileVersion.Version_2_1_3)
            End If
          End If

          ' Branches of the first group use the BCFH type and branches of the second group use
          ' BCFQ, and both ends of every branch are handled the same way.
          For ib = 0 To .NumBranchesH - 1
            If Not CheckFileVersion(.BranchH(ib).USBCFile) Then
              AuxFile = New clsAux(.BranchH(ib).USBCFile, enumFileType.BCFH)
              If LoadAuxFile(AuxFile, False, False) Then
                SaveAuxFile(AuxFile, enumFileVersion.Version_2_1_3)
              End If
            End If
            If Not CheckFileVersion(.BranchH(ib).DSBCFile) Then
              AuxFile = New clsAux(.BranchH(ib).DSBCFile, enumFileType.BCFH)
              If LoadAuxFile(AuxFile, False, False) Then
                SaveAuxFile(AuxFile, enumFileVersion.Version_2_1_3)
              End If
            End If
          Next
          For ib = 0 To .NumBranchesQ - 1
            If Not CheckFileVersion(.BranchQ(ib).USBCFile) Then
              AuxFile = New clsAux(.BranchQ(ib).USBCFile, enumFileType.BCFQ)
              If LoadAuxFile(AuxFile, False, False) Then
                SaveAuxFile(AuxFile, enumFileVersion.Version_2_1_3)
              End If
            End If
            If Not CheckFileVersion(.BranchQ(ib).DSBCFile) Then
              AuxFile = New clsAux(.BranchQ(ib).DSBCFile, enumFileType.BCFQ)
              If LoadAuxFile(AuxFile, False, False) Then
                SaveAuxFile(AuxFile, enumFileVersion.Version_2_1_3)
              End If
            End If
          Next

          ' Meteorological files are tested and upgraded one by one, each with the MET type.
          For ib = 0 To .NumMetFiles - 1
            If Not CheckFileVersion(.MetFile(ib)) Then
              AuxFile = New clsAux(.MetFile(ib), enumFileType.MET)
              If LoadAuxFile(AuxFile, False, False) Then
                SaveAuxFile(AuxFile, enumFileVersion.Version_2_1_3)
              End If
            End If
          Next

          Return True
        Else
          Return False
        End If
      End With
    Catch ex As Exception
      ' Any exception is reported and the pass counts as not completed, even if some files were
      ' already rewritten.
      ErrorMsg("", ex)
      Return False
    End Try
  End Function
  ''' <summary>
  ''' Adds a file only when FileOrNull does not return "NULL", its version is not 2.1.3 and its long
  ''' name is not yet listed; AndAlso short-circuits, so no version read happens for an unset
  ''' reference.
  ''' </summary>
  Private Sub CheckFileVersion(ByVal FileName As String, ByRef lstOldVersionFiles As List(Of String))
    Dim SilentCancel As Boolean = False
    If FileOrNull(FileName, SilentCancel, Nothing, Nothing) <> "NULL" AndAlso GetFileVersion(GetLongFilename(FileName)) <> enumFileVersion.Version_2_1_3 AndAlso
       Not lstOldVersionFiles.Contains(GetLongFilename(FileName)) Then
      lstOldVersionFiles.Add(GetLongFilename(FileName))
    End If
  End Sub
  ''' <summary>
  ''' True means nothing to do; an unset reference or a 2.1.3 file both give True, while a file
  ''' whose version reads as Invalid (for example missing at its long name) gives False and so gets
  ''' a load attempt.
  ''' </summary>
  Private Function CheckFileVersion(ByVal FileName As String) As Boolean
    Dim SilentCancel As Boolean = False
    If FileOrNull(FileName, SilentCancel, Nothing, Nothing) <> "NULL" AndAlso GetFileVersion(GetLongFilename(FileName)) <> enumFileVersion.Version_2_1_3 Then
      Return False
    Else
      Return True
    End If
  End Function

  'Query the given file to find out what version file it is
  Friend Function GetFileVersion(ByVal FileName As String) As enumFileVersion
    ' A missing file is reported as Invalid without opening a reader.
    If My.Computer.FileSystem.FileExists(FileName) = False Then Return enumFileVersion.Invalid

    Dim FileReader As StreamReader = Nothing

    Try
      FileReader = New StreamReader(FileName)
      ' Only the first line decides the version; an empty file makes ReadLine return Nothing,
      ' StartsWith then throws, and the Catch turns that into Invalid with an error message.
      Dim line As String = FileReader.ReadLine
      'Look for the common file version tag
      If line.StartsWith("DorteVan Version:", StringComparison.OrdinalIgnoreCase) Then
        'Found the version tag, get the version number after the colon
        Dim sVersion As String = line.Split(":").GetValue(1).ToString.Trim
        ' The enum value is the position of the matching text in VersionText, so that array's
        ' order must match enumFileVersion's numbering; for example a match at index 3 returns
        ' CType(3, enumFileVersion), and a header "DorteVan Version: x" yields the trimmed second
        ' piece "x" after splitting on the colon.
        For Each TextVersion In VersionText
          'Cycle through the array of text message and if it matches an known version, return that enumerated type
          If TextVersion = sVersion Then
            Return CType(Array.IndexOf(VersionText, TextVersion), enumFileVersion)
          End If
        Next
        ' A tag with unknown version text is treated as Invalid, which LoadHNPFile reports as a
        ' newer or unrecognized file.
        Return enumFileVersion.Invalid
      End If

      'Did not find a version tag, so it must be version 1.2 or 1.3 or 1.4 (no version tag) or invalid file
      Return enumFileVersion.Version_1_2

    Catch ex As Exception
      ErrorMsg("An error occurred while trying to determine the version number of this file: " & FileName.Replace("\", "/"), ex)
      Return enumFileVersion.Invalid
    Finally
      ' Closing in Finally releases the file on the early Returns inside Try as well as on errors.
      If FileReader IsNot Nothing Then
        FileReader.Close()
        FileReader.Dispose()
      End If
    End Try

  End Function

  'Opens a hydrodynamic file and reads in the cross sections and channel geometry
  Friend Function LoadHNPFile(ByRef HNPFile As String, Optional ByVal WarnOnUpgrade As Boolean = True) As Boolean
    ' Fills Hydro line by line in a fixed record order; each GetItem call consumes the next item
    ' of the line last read by ReadLine, so the reads must stay in file order.
    Dim FileGetter As clsFileIO = Nothing
    Dim year As Integer, month As Integer, day As Integer, hour As Double
    Dim S As Integer, b As Integer
    Dim iStep As Integer
    Dim iPrint As Integer
    Dim FileVersion As enumFileVersion

    Try

      ' An empty name or one starting with "(" counts as no HNP file: Hydro is cleared and the
      ' load counts as successful.
      If String.IsNullOrEmpty(HNPFile) OrElse HNPFile.StartsWith("(") Then
        Hydro.Initialize()
        Hydro.Reset()
        Return True
      End If

      WriteProgress(ProjectForm, "Loading {0}...", HNPFile)

      Hydro.Initialize()

      If HNPFile = "" Then Return True

      If My.Computer.FileSystem.FileExists(HNPFile) = False Then
        WarningMsg("File could not be found; it has been renamed or moved: " & HNPFile.Replace("\", "\\"))
        Return False
      End If

      FileVersion = GetFileVersion(HNPFile)

      If FileVersion = enumFileVersion.Invalid Then
        WarningMsg("The file was found to be created by a newer or unrecognized version of DorteVan and cannot be opened with this version.")
        Return False
      End If

      ' Files newer than version 1.2 start with the version tag line, which is skipped before the
      ' description line; 1.2 files start directly with the description.
      FileGetter = New clsFileIO(HNPFile, clsFileIO.enumFileMode.Read)

      With Hydro
        .Initialize()
        .NumXSects = 0

        .FileName = HNPFile

        If My.Computer.FileSystem.FileExists(HNPFile) = False Then
          WarningMsg("Hydrodynamic file {0} not found; it will now be created.", HNPFile.Replace("\", "\\"))
          Return True
        End If

        'File seems okay, so start reading in data
        If FileVersion > enumFileVersion.Version_1_2 Then FileGetter.ReadLine()
        'Line 1
        'Line 2
        .Description = FileGetter.ReadLine
        'Line 3
        FileGetter.ReadLine()
        'Line 4
        .NumXSects = CInt(FileGetter.GetItem)
        .NumBranches = CInt(FileGetter.GetItem)
        ' Start and end times are stored as year, month, day and a fractional hour; an hour of 6.5
        ' added to midnight gives 06:30 on that day.
        year = CInt(FileGetter.GetItem)
        month = CInt(FileGetter.GetItem)
        day = CInt(FileGetter.GetItem)
        hour = CDbl(FileGetter.GetItem)
        Dim nyear As Integer, nmonth As Integer, nday As Integer, nhour As Double
        nyear = CInt(FileGetter.GetItem)
        nmonth = CInt(FileGetter.GetItem)
        nday = CInt(FileGetter.GetItem)
        nhour = CDbl(FileGetter.GetItem)
        .JulianBase = CInt(FileGetter.GetItem)       'Integer
        .StartDate = New Date(year, month, day).AddHours(hour)
        .EndDate = New Date(nyear, nmonth, nday).AddHours(nhour)
        'Line 5
        FileGetter.ReadLine()
        'Line 6
        .Beta = CSng(FileGetter.GetItem)
        .GravityAccel = CSng(FileGetter.GetItem)
        .MileAtBottom = CSng(FileGetter.GetItem)
        .Theta = CSng(FileGetter.GetItem)

        .Tolerance = CSng(FileGetter.GetItem)
        ' Later items on this line are optional, so files with fewer items keep the values set by
        ' Initialize; for example ItemCount = 7 reads only AutoTimeStep and TimeSlicing.
        If FileGetter.ItemCount >= 6 Then
          .AutoTimeStep = TF(CStr(FileGetter.GetItem))
        End If
        If FileGetter.ItemCount >= 7 Then
          .TimeSlicing = TF(CStr(FileGetter.GetItem))
        End If
        If FileGetter.ItemCount >= 8 Then
          ' Val returns 0 for non-numeric text instead of throwing as CInt alone would.
          .TimeStepRatio = CInt(Val(FileGetter.GetItem))
        End If
        If FileGetter.ItemCount >= 9 Then
          .MaxTimeStep = CInt(Val(FileGetter.GetItem))
        End If
        If FileGetter.ItemCount >= 10 Then
          .SpinUpPeriod = Val(FileGetter.GetItem)
        End If

        'Line 7
        .NumPrintSteps = CInt(FileGetter.ReadLine)
        ' Each print step is one line of year, month, day, fractional hour and time step; a count
        ' of zero skips the loop.
        For iPrint = 0 To .NumPrintSteps - 1
          With .PrintSteps(iPrint)
            FileGetter.ReadLine()
            year = CInt(FileGetter.GetItem)
            month = CInt(FileGetter.GetItem)
            day = CInt(FileGetter.GetItem)
            hour = CDbl(FileGetter.GetItem)
            .TimeStep = CSng(FileGetter.GetItem)
            .DateTime = New Date(year, month, day).AddHours(hour)
          End With
        Next

        'Line 8
        .NumCompSteps = CInt(FileGetter.ReadLine)
        ' Computation steps use the same five-item line layout as print steps.
        For iStep = 0 To .NumCompSteps - 1
          With .CompSteps(iStep)
            FileGetter.ReadLine()
            year = CInt(FileGetter.GetItem)
            month = CInt(FileGetter.GetItem)
            day = CInt(FileGetter.GetItem)
            hour = CDbl(FileGetter.GetItem)
            .TimeStep = CSng(FileGetter.GetItem)
            .DateTime = New Date(year, month, day).AddHours(hour)
          End With
        Next

        ' Both arrays are sized to BranchDim rather than NumBranches; Preserve keeps the
        ' boundary-condition file names already stored on Project.BranchH, which are copied into
        ' Hydro below.
        ReDim Hydro.Branch(BranchDim - 1)
        ReDim Preserve Project.BranchH(BranchDim - 1)

        .NumXSects = 0
        For b = 0 To .NumBranches - 1
          ' Each branch record starts with its 1-based number, which picks the slot; for example 2
          ' fills Branch(1), so records need not appear in order.
          Dim BranchNum As Integer = CInt(FileGetter.ReadLine)
          With .Branch(BranchNum - 1)
            .Name = TrimAll(FileGetter.ReadLine)
            .USBoundaryType = GetBCType(FileGetter.ReadLine)
            .DSBoundaryType = GetBCType(FileGetter.ReadLine)
            FileGetter.ReadLine()
            .NumXSects = CInt(FileGetter.GetItem)
            ' The downstream branch is stored 1-based and kept 0-based, so a stored 3 becomes 2.
            .DSBranch = CInt(FileGetter.GetItem - 1)
            .DSXSectNode = CInt(FileGetter.GetItem)
            .USBoundaryValue = CSng(FileGetter.GetItem)
            .DSBoundaryValue = CSng(FileGetter.GetItem)
            .DSAngle = CSng(FileGetter.GetItem)
            ' A branch with zero cross sections gets no XSect array.
            If .NumXSects > 0 Then
              ReDim .XSect(.NumXSects - 1)
              For S = 0 To .NumXSects - 1
                With .XSect(S)
                  .Initialize()
                  ' Each cross section takes three lines: name, lookup name, then one line of
                  ' thirteen numeric items ending with the print flag.
                  .Name = TrimAll(FileGetter.ReadLine)
                  .LookupName = TrimAll(FileGetter.ReadLine)
                  FileGetter.ReadLine()
                  .Length = CSng(FileGetter.GetItem)
                  .Flow = CSng(FileGetter.GetItem)
                  .Stage = CSng(FileGetter.GetItem)
                  .LatFlow = CSng(FileGetter.GetItem)
                  .BedElevation = CSng(FileGetter.GetItem)
                  .C1 = CSng(FileGetter.GetItem)
                  .C2 = CSng(FileGetter.GetItem)
                  .C3 = CSng(FileGetter.GetItem)
                  .ManningsN = CSng(FileGetter.GetItem)
                  .EnergyLoss = CSng(FileGetter.GetItem)
                  .n1 = CSng(FileGetter.GetItem)
                  .n2 = CSng(FileGetter.GetItem)
                  .PrintIt = CBool(FileGetter.GetItem)
                End With
              Next
            End If
            'Assign values which are needed, but aren't stored in this file type's branch table
            .USBCFile = Project.BranchH(b).USBCFile
            ' Boundary-condition file names are copied from Project.BranchH by loop position b.
            .DSBCFile = Project.BranchH(b).DSBCFile
            ' The total cross-section count was reset to zero before the loop and is rebuilt as
            ' the sum over all branches.
            Hydro.NumXSects += Hydro.Branch(BranchNum - 1).NumXSects
            WriteProgress(ProjectForm, b, Hydro.NumBranches, "Loading {0}...", HNPFile)
          End With
        Next

        ' The HNP branch count sets the counts for both branch groups on Project.
        Project.NumBranchesH = Hydro.NumBranches
        Project.NumBranchesQ = Hydro.NumBranches

        .LatFile = Project.LatFileH
        .WitFile = Project.WitFile
        .XSGFile = Project.XSGFile

        ' A fresh load starts unmodified, unless the upgrade below marks it changed.
        .Modified = False

        ' With WarnOnUpgrade set, a file older than 2.1 is rewritten in 2.1.3 format right away;
        ' the reader is closed first because the save writes the same path. CheckFileVersions
        ' passes False and does its own save.
        If WarnOnUpgrade And FileVersion < enumFileVersion.Version_2_1 Then
          WarningMsg("The file {0} was automatically upgraded from an earlier version of DorteVan. Note that the current version of DorteVan has new features that may require additional input data to operate properly, so, although appropriate default values will be assigned, the upgraded files should be carefully examined for reasonableness.", Path.GetFileName(HNPFile))
          .Modified = True
          FileGetter.CloseFile()
          SaveHNPFile(.FileName, enumFileVersion.Version_2_1_3)
        End If

      End With

      HNPLoaded = True
      Return True

    Catch ex As Exception
      ' An error while parsing, such as a bad number or a missing item, ends the load with False
      ' and leaves HNPLoaded unchanged.
      ErrorMsg("", ex)
      Return False
    Finally
      ' Runs on every exit path, closing the reader and clearing the progress display.
      If FileGetter IsNot Nothing Then FileGetter.CloseFile()
      WriteProgress(ProjectForm)
    End Try

  End Function
End Module
End Namespace
