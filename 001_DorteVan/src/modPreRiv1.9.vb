' Loads one auxiliary time-series file into a clsAux object and checks it against the loaded
' hydrodynamic and project data. The file extension picks the layout: LAT, BCF, MET, POW or WIT.
' Header and description lines are read first, then time steps until a year of 9999 or the end of
' the file. Afterwards, a BCF file's branch number is matched against the Project branch tables.
' Other files have their cross-section names and node numbers reconciled with Hydro. Automatic
' corrections raise a flag, and that flag leads to an offer to save the file at the current format
' version.
Imports System.IO
Namespace DorteVan
Partial Public Module modPreRiv1

#Region "Data File Validation"

  ''' <summary>
  ''' Returns True when the file loaded, or when only the header was wanted and was read. Returns
  ''' False when the file is missing or empty, has an unrecognized version, names an invalid node,
  ''' has a boundary-type mismatch or has an unresolvable cross-section name, and also on any
  ''' exception. Aux is cleared and refilled in place, so a False result can leave it partly filled.
  ''' </summary>
  Friend Function LoadAuxFile(ByRef Aux As clsAux,
                              Optional ByVal HeaderOnly As Boolean = False,
                              Optional ByVal WarnOnUpgrade As Boolean = True) As Boolean

    'Opens and validates the auxiliary file. Argument HeaderOnly tells whether to load only the header
    'data.

    Dim Item As Integer
    ' Set by every warning that changes data automatically; when set on a full load, the user is
    ' offered a save at the end.
    Dim CheckModified As Boolean
    ' Maps each column position in a LAT file to its constituent index; position 0 is always
    ' constituent 0.
    Dim Constituents() As Integer
    Dim i As Integer
    ' Starts as Nothing so the Catch and Finally blocks can tell whether a reader was ever opened.
    Dim File As clsFileIO = Nothing
    Dim FileType As enumFileType
    Dim ConstDim As Integer
    Dim Node As Integer
    Dim FileNum As Integer
    ' Makes sure that only the first node or name mismatch in a load produces a message; later
    ' mismatches still set CheckModified.
    Dim CoreWarning As Boolean
    Dim VersionStmt As String
    Dim Fields() As String
    Dim Version As enumFileVersion
    Dim LatType As enumLatType
    Dim Convert As Boolean
    ' Holds the signed position of the matching BranchH entry (positive for upstream, negative for
    ' downstream); DownstreamBCF does the same for BranchQ.
    Dim UpstreamBCF As Integer
    Dim DownstreamBCF As Integer
    Dim i1 As Integer
    Dim Name As String
    Dim NameIntake As String
    Dim NodeTest As Integer
    Dim NodeIntakeTest As Integer
    ' Node numbers in the order the header lists them; the trailing name lines are read in this
    ' same order.
    Dim ListNode As List(Of Integer)
    Dim NumTimes As Integer
    Dim NumNodes As Integer
    Dim Year As Integer
    Dim Month As Integer
    Dim Day As Integer
    Dim Hour As Double

    Dim FileExt As String

    Try

      CoreWarning = False
      CheckModified = False

      ' A missing file is never loaded: answering Yes creates an empty file, answering No closes
      ' the editor form, and both return False.
      If Not My.Computer.FileSystem.FileExists(Aux.FileName) Then
        If MessageBox.Show($"File {Aux.FileName} does not exist.{vbCr}{vbCr}Do you want to create it?",
               "Edit Auxiliary File", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
          File = New clsFileIO(Aux.FileName, clsFileIO.enumFileMode.Write)
          File.CloseFile()
          Return False
        Else
          If AuxForm IsNot Nothing Then
            AuxForm.Close()
          End If
          Return False
        End If
      End If

      ' If it's a zero length file, just quit

      If FileLen(Aux.FileName) = 0 Then
        ' An empty file is rejected here before GetFileVersion tries to read it.
        Return False
      End If

      ' Get the file version

      Version = GetFileVersion(Aux.FileName)

      If Version = enumFileVersion.Invalid Then
        WarningMsg("The file was found to be created by a newer " &
            "or unrecognized version of DorteVan and cannot be opened " &
            "with this version.")

        Return False
      End If

      ' Progress goes to the auxiliary editor form when one is open and otherwise to the project
      ' form; every progress call below uses the same choice.
      WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), "Loading {0}...", Aux.FileName)

      With Aux

        ' Normalizes the extension for comparison, e.g. "river.lat " becomes "LAT".
        FileExt = Path.GetExtension(.FileName.Trim).ToUpper.Replace(".", "")

        ' BMD files get no line reader; every other extension is read through clsFileIO.
        If FileExt <> "BMD" Then
          File = New clsFileIO(Aux.FileName, clsFileIO.enumFileMode.Read)
        End If

        Select Case FileExt
          Case "LAT"
            FileType = enumFileType.LATH
          Case "BCF"
            FileType = enumFileType.BCFH
          Case "MET"
            FileType = enumFileType.MET
          Case "POW"
            FileType = enumFileType.POW
          Case "WIT"
            FileType = enumFileType.WIT
        End Select

        ' Clearing first keeps data from an earlier load out of the new series.
        .Clear()

        ' For LAT this sets the upper bound of the Constituents map; for BCF it sets the number of
        ' series columns in a time-series file.
        Select Case FileType
          Case enumFileType.LATH, enumFileType.BCFH
            ConstDim = modPreRiv1.ConstDim
          Case enumFileType.MET
            ConstDim = 6
          Case enumFileType.POW
            ConstDim = 2
          Case enumFileType.WIT
            ConstDim = 1
        End Select

        ' Read 3 lines of description

        .Modified = False
        ListNode = New List(Of Integer)

        ' Formats newer than 1.2 have an extra leading line before the three description lines,
        ' which is skipped here.
        If Version > enumFileVersion.Version_1_2 Then File.ReadLine()

        For FileNum = 0 To 2
          .Description(FileNum) = File.ReadLine
        Next FileNum

        Select Case FileType
          Case enumFileType.LATH

            ' Read heading information

            File.ReadLine()

            ' GetItem returns the next item from the line most recently read by ReadLine, so every
            ' header is read by reading a line and then pulling its items in order.
            NumTimes = File.GetItem  'Number of time steps
            NumNodes = File.GetItem  'Number of cross sections output

            .InterpOption = File.GetItem

            ' The header count leaves out constituent 0, which is always present; a header value
            ' of 3 gives NumConst 4: slot 0 plus three listed constituents.
            .NumConst = File.GetItem + 1

            For Node = 0 To NumNodes - 1

              File.ReadLine()

              NodeTest = File.GetItem

              LatType = enumLatType.Unknown

              ' The lateral type is read only from version 2.1.3 onward, and only when the node
              ' line has a second item; otherwise it stays Unknown.
              If Version >= enumFileVersion.Version_2_1_3 And File.ItemCount > 1 Then
                LatType = File.GetItem
              End If

              ' An invalid node stops the whole load with False; any cross sections added so far
              ' stay in Aux.
              If Not ValidNode(Aux, NodeTest) Then Return False

              ListNode.Add(NodeTest)

              ' Cross sections are keyed by their node number, so later lookups such as
              ' XSect(NodeTest) use the node, not the position.
              .XSect.Add(NodeTest, New clsXSectAux("", NodeTest))

              .XSect(NodeTest).LatType = LatType

            Next Node

            ' Read constituent information

            For i = 0 To 16
              ' All constituent flags, indices 0 through 16, are cleared so that only the
              ' constituents listed in this file are marked as used.
              .ConstUsed(i) = False
            Next i

            ReDim Constituents(0 To ConstDim)
            Constituents(0) = 0

            .ConstUsed(0) = True

            For Item = 1 To .NumConst - 1
              Constituents(Item) = File.ReadLine
              .ConstUsed(Constituents(Item)) = True
            Next Item

            ' One scale-factor header line per listed constituent is skipped; the values follow,
            ' one line per cross section.
            For Item = 1 To .NumConst - 1
              File.ReadLine() 'Scale factor header
            Next Item

            File.ReadLine() 'New Line

            ' Each cross section's line gives one factor per column, and column i is stored under
            ' constituent Constituents(i). The lines are consumed in the order XSect enumerates
            ' its entries.
            For Each xs In .XSect

              File.ReadLine() 'Name line

              For i = 0 To .NumConst - 1
                xs.Value.ScaleFactors(Constituents(i)) = File.GetItem
              Next i

            Next xs

            File.ReadLine() 'Units line

            For Each xs In .XSect

              File.ReadLine() ' Name line

              For i = 0 To .NumConst - 1
                xs.Value.ConvFactors(Constituents(i)) = File.GetItem
              Next i

            Next xs

            ' Item counts the time steps actually read; it is later compared with the header's
            ' NumTimes.
            Item = 0

            ' A header-only load returns before any time steps are read; the Finally block still
            ' closes the reader, and name reconciliation is skipped.
            If HeaderOnly Then
              Return True
            End If

            ' Each time step is one date line followed by one line of values per cross section.
            Do While Not File.EndOfFile

              File.ReadLine()

              Year = File.GetItem
              Month = File.GetItem
              Day = File.GetItem
              Hour = File.GetItem

              ' End of file is tested after the date line as well as for the 9999 terminator, so a
              ' date line that ends the file adds no time step.
              If File.EndOfFile Or Year = 9999 Then Exit Do

              ' Hours may be fractional; an hour value of 6.5 places the step at 6:30 on that day.
              .DateTime.Add(New Date(Year, Month, Day).AddHours(Hour))

              For Each xs In .XSect
                With xs.Value

                  File.ReadLine() 'Name line

                  For i = 0 To Aux.NumConst - 1
                    ' Values are stored by constituent index, not by column, so Result(5) receives
                    ' the column whose Constituents entry is 5.
                    .Result(Constituents(i)).Add(CSng(File.GetItem))
                  Next i

                End With
              Next xs

              Item = Item + 1

              WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), Item, NumTimes, "Loading {0}...", Aux.FileName)

              ' Stopping here avoids another ReadLine once the last data line has been consumed.
              If File.EndOfFile Then Exit Do

            Loop

          Case enumFileType.BCFH

            'Read heading information

            .XSect.Add(0, New clsXSectAux("", 0))

            File.ReadLine()
            ' The header line gives the branch number, the number of time steps, the interpolation
            ' option and an optional fourth item with the boundary type.
            .XSect(0).Node = File.GetItem
            Node = .XSect(0).Node
            NumTimes = File.GetItem
            .InterpOption = File.GetItem

            If File.ItemCount >= 4 Then .BCType = GetBCType(CStr(File.GetItem))

            ' A time-step count of 99999 marks the file as a rating table instead of a time
            ' series.
            If NumTimes = 99999 Then
              .IsRatingTable = True
            Else
              .IsRatingTable = False
            End If
            If .IsRatingTable Then
              .NumConst = 1
            Else
              .NumConst = ConstDim
            End If

            ' Tabs become spaces and empty entries are dropped, so factors separated by any mix of
            ' tabs and spaces split into one field per column.
            Fields = File.ReadLine.Replace( _
                vbTab, " ").Split(" ".ToCharArray, System.StringSplitOptions.RemoveEmptyEntries)
            For i = 0 To Fields.Length - 1
              .XSect(0).ScaleFactors(i) = CType(Fields(i), Single)
            Next i

            Fields = File.ReadLine.Replace( _
                vbTab, " ").Split(" ".ToCharArray, System.StringSplitOptions.RemoveEmptyEntries)
            ' Conversion factors are bounded by the array length, so extra fields on the line are
            ' ignored.
            For i = 0 To Math.Min(.XSect(0).ConvFactors.Length, Fields.Length) - 1
              .XSect(0).ConvFactors(i) = CType(Fields(i), Single)
            Next i

            ' A rating table uses two columns, so both ConstUsed flags 0 and 1 are set below even
            ' though NumConst was 1 while the factors were read.
            If .IsRatingTable Then
              .NumConst = 2
            End If

            For i = 0 To .NumConst - 1
              .ConstUsed(i) = True
            Next i

            If .IsRatingTable Then
              ' For a rating table, the line after the factors gives the row count; each row adds
              ' one pair to Result(0) and Result(1), with no dates.
              NumTimes = CInt(File.ReadLine())
              .DateTime.Clear()
              Aux.XSect(0).Clear()
              For Item = 0 To NumTimes - 1
                With .XSect(0)
                  File.ReadLine()
                  For i = 0 To 1
                    .Result(i).Add(CType(File.GetItem, Single))
                  Next i
                End With
                WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), Item, NumTimes, "Loading {0}...", Aux.FileName)
              Next
              ' Setting Item to the row count means a rating table never triggers the step-count
              ' warning.
              Item = NumTimes
            Else
              Item = 0
              ' Leaving the Select still runs the branch-number check below; the step-count
              ' warning is skipped because HeaderOnly is set.
              If HeaderOnly Then
                ' If only the header is desired, don't do this whole loop
                File.CloseFile()
                Exit Select
              End If
              Do While Not File.EndOfFile

                File.ReadLine()

                Year = File.GetItem
                Month = File.GetItem
                Day = File.GetItem
                Hour = File.GetItem

                ' Only the 9999 terminator or the loop's end-of-file test stops this series; there
                ' is no end-of-file check after the date line.
                If Year = 9999 Then Exit Do

                .DateTime.Add(New Date(Year, Month, Day).AddHours(Hour))

                With .XSect(0)
                  For i = 0 To Aux.NumConst - 1
                    .Result(i).Add(CType(File.GetItem, Single))
                  Next i
                End With

                Item = Item + 1

                WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), Item, NumTimes, "Loading {0}...", Aux.FileName)

              Loop
            End If

            ' The boundary type from the header is checked against the kind of file. A
            ' rating-table type with a time-series file fails. An Unknown type with a rating table
            ' adopts Rating_Table. Any other type with a rating table fails.
            If .BCType = enumBCType.Rating_Table Then
              If Not .IsRatingTable Then
                WarningMsg("The Hydro file indicates that this should be a rating table boundary, however the BCF file is NOT a rating table type. The Hydro file should be changed to the appropriate boundary condition or a different boundary file should be specified.")
                AuxForm.Close()
                Return False
              End If
            ElseIf .BCType = enumBCType.Unknown And .IsRatingTable Then
              .BCType = enumBCType.Rating_Table
            ElseIf .IsRatingTable Then
              WarningMsg("The Hydro file indicates that this is not a rating table boundary, however the BCF file is a rating table type. The Hydro file should be changed to the appropriate boundary condition or a different boundary file should be specified.")
              AuxForm.Close()
              Return False
            End If

          Case enumFileType.WIT

            'Read heading information

            File.ReadLine()

            ' Each node line that follows holds a node number, then its scale factor and its
            ' conversion factor.
            NumTimes = File.GetItem    'Number of time steps in file
            NumNodes = File.GetItem    'Number of cross sections output

            .InterpOption = File.GetItem

            For Node = 0 To NumNodes - 1

              File.ReadLine() 'Name line

              NodeTest = File.GetItem

              If Not ValidNode(Aux, NodeTest) Then Return False

              ListNode.Add(NodeTest)

              .XSect.Add(NodeTest, New clsXSectAux("", NodeTest))

              With .XSect(NodeTest)
                .ScaleFactors(0) = File.GetItem 'Scale factors
                .ConvFactors(0) = File.GetItem 'Units
              End With

            Next Node

            ' Withdrawals carry a single series, so only constituent 0 is flagged as used.
            .NumConst = 1          'Always temperature for withdrawals

            .ConstUsed(0) = True

            Item = 0

            If HeaderOnly Then
              ' If only the header is desired, don't do this whole loop
              File.CloseFile()
              Return True
            End If

            Do While Not File.EndOfFile

              File.ReadLine()

              Year = File.GetItem
              Month = File.GetItem
              Day = File.GetItem
              Hour = File.GetItem

              ' As for LAT, a date line at the end of the file, or a 9999 year, ends the data
              ' without adding a step.
              If File.EndOfFile Or Year = 9999 Then Exit Do

              .DateTime.Add(New Date(Year, Month, Day).AddHours(Hour))

              ' After the date come a skipped line and then one line holding a single value for
              ' every cross section, in XSect enumeration order.
              File.ReadLine() ' units header line

              For Each xs In .XSect
                xs.Value.Result(0).Add(File.GetItem)
              Next xs

              Item = Item + 1

              WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), Item, NumTimes, "Loading {0}...", Aux.FileName)

              If File.EndOfFile Then Exit Do

            Loop

          Case enumFileType.POW

            'Read heading information

            File.ReadLine()

            NumTimes = File.GetItem    'Number of time steps in file
            NumNodes = File.GetItem    'Number of cross sections output

            .InterpOption = File.GetItem

            ' The file-level temperature option read here is used for any node line that has no
            ' option of its own.
            .TempOption = File.GetItem

            .NumConst = 2              'Discharge and intake temp.

            For Node = 0 To NumNodes - 1

              ' Node lines are tab-separated; a single leading tab is removed first so that
              ' Fields(0) is the node number.
              VersionStmt = File.ReadLine
              If VersionStmt.StartsWith(vbTab) Then VersionStmt = VersionStmt.Remove(0, 1)

              Fields = VersionStmt.Split({vbTab}, System.StringSplitOptions.None)

              NodeTest = CType(Fields(0), Integer)

              If Not ValidNode(Aux, NodeTest) Then Return False

              ListNode.Add(NodeTest)

              .XSect.Add(NodeTest, New clsXSectAux("", NodeTest))

              With .XSect(NodeTest)
                .ScaleFactors(0) = CType(Fields(1), Single)
                .ConvFactors(0) = CType(Fields(2), Single)

                ' Full node lines also carry the second scale and conversion factors and the
                ' intake node; only version 2.0 and later take a per-node temperature option from
                ' the next field.
                If Fields.Length >= 6 Then
                  .ScaleFactors(1) = CType(Fields(3), Single)
                  .ConvFactors(1) = CType(Fields(4), Single)
                  .NodeIntake = CType(Fields(5), Integer)
                  If Version >= enumFileVersion.Version_2_0 Then
                    .TempOption = CType(Val(Fields(6)), enumTempOption)
                  Else
                    .TempOption = Aux.TempOption
                  End If
                Else
                  ' Legacy lines without intake data get factors of 1 and the next lower node as
                  ' the intake, e.g. node 12 gets intake 11.
                  .ScaleFactors(1) = 1
                  .ConvFactors(1) = 1
                  .NodeIntake = .Node - 1
                  ' The warning is raised only when the first node line is legacy, but
                  ' CheckModified is set for the save prompt.
                  If Node = 0 Then
                    ' Only issue this warning the first time we encounter this
                    ' situation
                    WarningMsg("DorteVan has detected that this is a legacy POW file which does not contain withdrawal cross section names. By default, the next upstream cross section is assigned. Please review this selection when you edit the file.")
                    CheckModified = True
                  End If
                End If
              End With
            Next Node

            ' Read constituent information

            For i = 0 To .NumConst - 1
              .ConstUsed(i) = True
            Next i

            Item = 0

            If HeaderOnly Then
              ' If only the header is desired, don't do this whole loop
              Return True
            End If

            ' Each step has a date line, then, for each of the two series, a header line and a
            ' line with one value per cross section.
            Do While Not File.EndOfFile

              File.ReadLine()

              Year = File.GetItem
              Month = File.GetItem
              Day = File.GetItem
              Hour = File.GetItem

              ' Only the 9999 year or the loop's end-of-file test ends the data here; the date
              ' line itself is not tested for end of file.
              If Year = 9999 Then Exit Do

              .DateTime.Add(New Date(Year, Month, Day).AddHours(Hour))

              For i = 0 To .NumConst - 1

                File.ReadLine() 'Header

                For Each xs In .XSect
                  xs.Value.Result(i).Add(File.GetItem)
                Next xs
              Next i

              Item = Item + 1

              WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), Item, NumTimes, "Loading {0}...", Aux.FileName)

              If File.EndOfFile Then Exit Do

            Loop

          Case enumFileType.MET

            ' MET files begin with a dust-attenuation line, then a line with the latitude, the
            ' longitude and the standard longitude.
            .DustAttenuation = CType(File.ReadLine, Single)
            File.ReadLine()
            .Latitude = CType(File.GetItem, Single)
            .Longitude = CType(File.GetItem, Single)
            .LongitudeStd = CType(File.GetItem, Single)

            'Read heading information

            VersionStmt = File.ReadLine
            If VersionStmt.StartsWith(vbTab) Then VersionStmt = VersionStmt.Remove(0, 1)

            Fields = VersionStmt.Split({vbTab}, System.StringSplitOptions.None)

            ' The tab-separated settings line gives the interpolation option, the node, the intake
            ' node, the step count and up to two option words.
            .InterpOption = CType(Fields(0), Byte)

            NodeTest = CType(Fields(1), Integer)
            NodeIntakeTest = CType(Fields(2), Integer)

            ' Unlike the other formats, invalid node numbers here are replaced by 0 instead of
            ' ending the load.
            If Not ValidNode(Aux, NodeTest) Then NodeTest = 0
            If Not ValidNode(Aux, NodeIntakeTest) Then NodeIntakeTest = 0

            ' The single station is keyed 0 in XSect and ListNode, while its Node field holds the
            ' validated node number.
            ListNode.Add(0)

            .XSect.Add(0, New clsXSectAux("", NodeTest))

            .XSect(0).NodeIntake = NodeIntakeTest

            NumTimes = CType(Fields(3), Integer)    'Number of time steps in file

            .DewPointOption = enumDewPoint.Unknown
            If Fields.Length >= 5 Then
              ' The first three letters of the fifth field pick the humidity option. When the
              ' field is exactly six letters, its last three pick the cloud-cover option, e.g.
              ' "DEWRAD" gives DewPoint and UseRadiation. Any other length defaults to cloud
              ' cover.
              Select Case Left(UCase(Fields(4)), 3)
                Case "DEW"
                  .DewPointOption = enumDewPoint.DewPoint
                Case "WET"
                  .DewPointOption = enumDewPoint.WetBulb
                Case "REL"
                  .DewPointOption = enumDewPoint.RelHum
                Case Else
                  .DewPointOption = enumDewPoint.Unknown
              End Select
              If Len(Fields(4)) = 6 Then
                Select Case Right(UCase(Fields(4)), 3)
                  Case "CLO"
                    .CloudCoverOption = enumCloudCover.UseCloudCover
                  Case "RAD"
                    .CloudCoverOption = enumCloudCover.UseRadiation
                  Case Else
                    .CloudCoverOption = enumCloudCover.UseCloudCover
                End Select
              Else
                .CloudCoverOption = enumCloudCover.UseCloudCover
              End If
            End If
            ' A sixth field of SOLAR or CLOUD replaces whatever cloud-cover choice the fifth field
            ' made.
            If Fields.Length >= 6 Then
              Select Case Fields(5).ToUpper
                Case "SOLAR"
                  .CloudCoverOption = enumCloudCover.UseRadiation
                Case "CLOUD"
                  .CloudCoverOption = enumCloudCover.UseCloudCover
              End Select
            End If
            .NumConst = 6              'All meteorologic variables

            For i = 0 To .NumConst - 1
              .ConstUsed(i) = True
            Next i

            ' MET data is not scaled, so every factor is fixed at 1 for all six variables.
            With .XSect(0)
              For i = 0 To Aux.NumConst - 1
                .ScaleFactors(i) = 1
                .ConvFactors(i) = 1
              Next i
            End With

            Item = 0

            If HeaderOnly Then
              ' If only the header is desired, don't do this whole loop
              Return True
            End If

            Do While Not File.EndOfFile

              File.ReadLine()

              ' The year is checked before the rest of the line is read, so the terminator line
              ' needs only the year.
              Year = File.GetItem

              If Year = 9999 Then Exit Do

              Month = File.GetItem
              Day = File.GetItem
              Hour = File.GetItem

              .DateTime.Add(New Date(Year, Month, Day).AddHours(Hour))

              ' Only the single station, at key 0, is read.
              For xs = 0 To 0

                With .XSect(xs)
                  ' Files of version 1.2 or older are read only through the Press variable; newer
                  ' ones are read through Solar.
                  For i = 0 To _
                      IIf(Version <= enumFileVersion.Version_1_2, enumMeteorologic.Press, enumMeteorologic.Solar)

                    .Result(i).Add(CType(File.GetItem, Single))

                  Next i

                  ' Set the default cloud cover to 0 if reading from an old version file

                  If Version <= enumFileVersion.Version_1_2 Then
                    ' Adding a 0 keeps series 5 the same length as the dates for old files that
                    ' have no such column.
                    .Result(5).Add(0)
                  End If

                End With

              Next xs

              Item = Item + 1

              WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm), Item, NumTimes, "Loading {0}...", Aux.FileName)

              If File.EndOfFile Then Exit Do

            Loop

        End Select

        ' The count of steps actually read replaces the header's count, and the mismatch marks the
        ' file for saving. Header-only loads skip this check because they read no steps.
        If Not Item = NumTimes And Not HeaderOnly Then
          WarningMsg("The number of time steps read from the file {0} ({1}) " & _
              "was not equal to the number specified in the file header " & _
              "({2}). DorteVan has adopted the number of steps actually " & _
              "read as the correct value.", Path.GetFileName(Aux.FileName), Item, NumTimes)
          CheckModified = True
        End If

        ' The Project branch tables are searched for this file's name, ignoring case, as either an
        ' upstream or a downstream boundary file.
        If FileExt = "BCF" Then

          'If BCF file, make sure the headers match the Project tables

          UpstreamBCF = 0
          DownstreamBCF = 0

          With Project

            For i1 = 0 To .NumBranchesH - 1
              With .BranchH(i1)
                If UCase(.USBCFile) = UCase(Aux.FileName) Then
                  If UpstreamBCF <> 0 Then
                    WarningMsg("The upstream BCF file named '{0}' appears more than " & _
                        "once for the hydrodynamic simulation, which is not " & _
                        "allowed. Please correct the input.", .USBCFile)
                  End If
                  ' The stored value is the 1-based branch position with a sign: positive for
                  ' upstream and negative for downstream. Being the downstream file of BranchH(2)
                  ' gives -3. A later match overwrites an earlier one.
                  UpstreamBCF = i1 + 1
                End If

                If UCase(.DSBCFile) = UCase(Aux.FileName) Then
                  If UpstreamBCF <> 0 Then
                    WarningMsg("The downstream BCF file named '{0}' appears more than " & _
                        "once for the hydrodynamic simulation, which is not " & _
                        "allowed. Please correct the input.", .DSBCFile)
                  End If
                  UpstreamBCF = -(i1 + 1)
                End If
              End With
            Next

            For i1 = 0 To .NumBranchesQ - 1
              With .BranchQ(i1)
                If UCase(.USBCFile) = UCase(Aux.FileName) Then
                  If DownstreamBCF <> 0 Then
                    WarningMsg("The upstream BCF file named '{0}' appears more than " & _
                        "once for the hydrodynamic simulation, which is not " & _
                        "allowed. Please correct the input.", .USBCFile)
                  End If
                  DownstreamBCF = i1 + 1
                End If

                If UCase(.DSBCFile) = UCase(Aux.FileName) Then
                  If DownstreamBCF <> 0 Then
                    WarningMsg("The downstream BCF file named '{0}' appears more than " & _
                        "once for the hydrodynamic simulation, which is not " & _
                        "allowed. Please correct the input.", .DSBCFile)
                  End If
                  DownstreamBCF = -(i1 + 1)
                End If
              End With
            Next

          End With

          ' Set node number to be equal to branch number,
          ' with hydro file preference to earlier versions,
          ' but only if nothing is there yet

          Node = DownstreamBCF
          If UpstreamBCF <> 0 Then Node = UpstreamBCF
          If Node <> 0 And .XSect(0).Node <> Node Then
            If .XSect(0).Node = 0 Then
              ' A header-only load of an unlinked BCF file is replaced by a full recursive load,
              ' which opens the file again with upgrade warnings on, and its result is returned as
              ' is.
              If HeaderOnly Then
                ' This can only happen if loading for EnTrans, in which case
                ' we do not want to link binary to numbers; force a reload of
                ' the entire file
                LoadAuxFile = LoadAuxFile(Aux, False, True)
                Return LoadAuxFile
              Else
                WarningMsg("The BCF file ({0}) was never previously " & _
                    "associated with a branch in the Project file ({1}). " & _
                    "The branch number has been reset to make it match the " & _
                    "Project file.", .XSect(0).Node, Node)
              End If
            Else
              WarningMsg("Branch number found in BCF file ({0}) was " & _
                  "inconsistent with branch number for this file " & _
                  "indicated in the Project file ({1}). The branch " & _
                  "number has been reset to make it match the Project file.", _
                  .XSect(0).Node, Node)
            End If
            ' The file's branch number is replaced by the Project's, and Aux is marked modified so
            ' the change can be saved.
            .XSect(0).Node = Node
            .Modified = True
            CheckModified = True
          End If

        Else

          'If not a BCF file (BMD doesn't have header), make sure the cross sections
          'still match the Hydro file

          If FileExt = "BMD" Then
            ' BMD files carry no header names, so they always take the inference path, with no
            ' missing-name warning.
            Convert = False
          Else
            ' Section names follow the time series. If the data ran to the end of the file, no
            ' names are present and the legacy path is taken, unless the file has no sections.
            Convert = Not File.EndOfFile Or .XSect.Count = 0
          End If

          If Not Convert Then

            ' Give a warning about lack of names

            If FileExt <> "BMD" Then
              WarningMsg("Cross section names were missing from the file {0} " & _
                  "(probably because this is a legacy file). DorteVan therefore " & _
                  "inferred cross section names using available cross section " & _
                  "numbers matched to names in the Hydrodynamic input file. " & _
                  "To avoid potential problems caused by cross section " & _
                  "name/number mismatches, you should resave this file " & _
                  "after checking to see that the proper names have been assigned " & _
                  "to each input.", Path.GetFileName(.FileName))
            End If

            ' Names are inferred by numbering Hydro cross sections from 1 across branches in
            ' order; with branches of 3 and 4 sections, node 5 is branch 1's second section. The
            ' intake name is found the same way.
            Convert = False

            For Each xsect In .XSect.Keys

              With .XSect(xsect)

                NodeTest = 0

                For i = 0 To Hydro.NumBranches - 1
                  For i1 = 0 To Hydro.Branch(i).NumXSects - 1
                    NodeTest = NodeTest + 1

                    If .Node = NodeTest Then .Name = Hydro.Branch(i).XSect(i1).Name
                    If .NodeIntake = NodeTest Then .NameIntake = Hydro.Branch(i).XSect(i1).Name

                  Next i1
                Next i

                ' After the loop, NodeTest equals the total number of Hydro cross sections, which
                ' is the maximum shown in the warning; the last section's name is assigned, and
                ' Node stays as it was.
                If .Name = "" And Not FileExt = "BMD" Then
                  WarningMsg("Warning: cross section number ({0}) exceeds " & _
                      "the maximum cross section number in the " & _
                      "Hydrodynamic input file ({1}). The cross section " & _
                      "number has therefore been reset to the maximum " & _
                      "allowable value and the associated cross section " & _
                      "name ({2}) has been assigned.", _
                      .Node, NodeTest, Hydro.Branch(Hydro.NumBranches - 1).XSect(Hydro.Branch(Hydro.NumBranches - 1).NumXSects - 1).Name)
                  .Name = Hydro.Branch(Hydro.NumBranches - 1).XSect(Hydro.Branch(Hydro.NumBranches - 1).NumXSects - 1).Name
                  CheckModified = True
                End If

              End With

            Next xsect

          Else

            'Now read the cross section names from the file and cross check against data
            'just read from the Hydro file.

            For Each xsect In ListNode

              ' Per cross section, Item will hold the node whose Hydro name matches the file's
              ' name, Name the Hydro name at the file's node number, and NodeIntakeTest -1 until
              ' an intake name matches.
              Item = 0
              Name = ""
              NodeIntakeTest = -1
              NameIntake = ""

              With .XSect(xsect)

                ' Get cross section name and node intake

                .Name = File.ReadLine.Trim
                If FileExt = "POW" Or FileExt = "MET" Then
                  .NameIntake = File.ReadLine.Trim
                End If

                NodeTest = 0

                For i = 0 To Hydro.NumBranches - 1
                  For i1 = 0 To Hydro.Branch(i).NumXSects - 1
                    NodeTest = NodeTest + 1

                    If .Node = NodeTest Then Name = Hydro.Branch(i).XSect(i1).Name
                    If .Name = Hydro.Branch(i).XSect(i1).Name Then Item = NodeTest

                    If FileExt = "POW" Or FileExt = "MET" And .NameIntake <> "" Then
                      If .NodeIntake = NodeTest Then NameIntake = Hydro.Branch(i).XSect(i1).Name
                      If .NameIntake = Hydro.Branch(i).XSect(i1).Name Then NodeIntakeTest = NodeTest
                    End If

                  Next i1
                Next i

                ' A name match takes priority. If the name is found at a different node, the node
                ' is renumbered; otherwise, if the node's Hydro name differs, the Hydro name is
                ' adopted.
                If Item <> 0 And Item <> .Node Then
                  If Not CoreWarning Then
                    WarningMsg("The node number associated with the cross section named """ & _
                        "{0}"" was changed from {1} to {2}. This occurred " & _
                        "because one or more cross sections in the " & _
                        "Hydrodynamic input file were inserted or deleted." & _
                        "\n\n" & _
                        "This warning message will not be repeated for " & _
                        "other cross sections.", .Name, .Node, Item)
                  End If
                  CoreWarning = True
                  CheckModified = True
                ElseIf Name <> .Name And Name <> "" Then
                  If Not CoreWarning Then
                    WarningMsg("Cross section named """ & _
                        "{0}"" was not found; using node number " & _
                        "{1} and assigning name """ & _
                        "{2}"". This occurred " & _
                        "because the specified cross section " & _
                        "was renamed in the Hydrodynamic input file." & _
                        "\n\n" & _
                        "If cross sections were also inserted or deleted," & _
                        " then it is possible that the assigned name is" & _
                        " incorrect; please review the input file." & _
                        "\n\n" & _
                        "This warning message will not be repeated for " & _
                        "other cross sections.", .Name, .Node, Name)
                  End If
                  CoreWarning = True
                  CheckModified = True
                End If
                ' When neither the name nor the node matches any Hydro cross section, the name is
                ' marked invalid and the load ends with False.
                If Item <> 0 Then
                  .Node = Item
                ElseIf Name <> "" Then
                  .Name = Name
                Else
                  .Name = "Invalid Name: " & .Name
                  Convert = False
                  WarningMsg("Cross section named """ & _
                      "{0}"" was not found; and node number " & _
                      "{1} was not found. This occurred " & _
                      "because the specified cross section " & _
                      "was renamed in the Hydrodynamic input file " & _
                      "and cross sections were also deleted, " & _
                      "or it is possible that this auxiliary " & _
                      "file is incompatible with the current " & _
                      "Hydrodynamic input file." & _
                      "\n\n" & _
                      "You may have to edit this file with a text editor " & _
                      "to correct the problem.", .Name, .Node)
                  Return False
                End If

                ' Check the intake data too, if we have an intake

                If FileExt = "POW" Or FileExt = "MET" Then
                  ' The intake node and name are resolved by the same priority as the main node: a
                  ' name match renumbers the node, otherwise the Hydro name at the intake node is
                  ' used, and if neither exists the load fails.
                  If NodeIntakeTest <> -1 And NodeIntakeTest <> .NodeIntake Then
                    If Not CoreWarning Then
                      WarningMsg("The intake node number associated with the cross section named """ & _
                          "{0}"" was changed from {1} to {2}. This occurred " & _
                          "because one or more cross sections in the " & _
                          "Hydrodynamic input file were inserted or deleted." & _
                          "\n\n" & _
                          "This warning message will not be repeated for " & _
                          "other cross sections.", .NameIntake, .NodeIntake, NodeIntakeTest)
                    End If
                    CoreWarning = True
                    CheckModified = True
                  ElseIf NameIntake <> .NameIntake And NameIntake <> "" Then
                    If Not CoreWarning Then
                      WarningMsg("Intake cross section named """ & _
                          "{0}"" was not found; using node number " & _
                          "{1} and assigning name """ & _
                          "{2}"". This occurred " & _
                          "because the specified cross section " & _
                          "was renamed in the Hydrodynamic or Auxiliary " & _
                          "input file." & _
                          "\n\n" & _
                          "If cross sections were also inserted or deleted," & _
                          " then it is possible that the assigned name is" & _
                          " incorrect; please review the input file." & _
                          "\n\n" & _
                          "This warning message will not be repeated for " & _
                          "other cross sections.", .NameIntake, .NodeIntake, NameIntake)
                    End If
                    CoreWarning = True
                    CheckModified = True
                  End If
                  If NodeIntakeTest <> -1 Then
                    .NodeIntake = NodeIntakeTest
                  ElseIf NameIntake <> "" Then
                    .NameIntake = NameIntake
                  Else
                    .NameIntake = "Invalid Name: " & .NameIntake
                    Convert = False
                    WarningMsg("Cross section named """ & _
                        "{0}"" was not found; and node number " & _
                        "{1} was not found. This occurred " & _
                        "because the specified cross section " & _
                        "was renamed in the Hydrodynamic input file " & _
                        "and cross sections were also deleted, " & _
                        "or it is possible that this auxiliary " & _
                        "file is incompatible with the current " & _
                        "Hydrodynamic input file." & _
                        "\n\n" & _
                        "You may have to edit this file with a text editor " & _
                        "to correct the problem.", .NameIntake, .NodeIntake)
                    Return False
                  End If
                End If

              End With

            Next xsect

            If Not Convert Then
              WarningMsg("One or more cross sections had names and/or node " & _
                  "numbers which correspond with no cross section in the " & _
                  "hydrodynamics file, so cross section names of ""Invalid " & _
                  "Name xxx"" were assigned." & "\n\n" & _
                  "To correct this condition, check the desired cross " & _
                  "section name, copy and paste data from the invalid " & _
                  "cross section to the new one, and then uncheck the " & _
                  "invalid one.")
            End If

          End If

        End If

      End With ' Aux

      ' Files older than version 2.1.3 produce an upgrade notice, unless WarnOnUpgrade is off, and
      ' are marked for saving. Backslashes in the path are doubled to match the backslash
      ' sequences used in these messages.
      If WarnOnUpgrade And Version < enumFileVersion.Version_2_1_3 Then
        WarningMsg("The file {0} was automatically upgraded from an earlier " & _
            "version of DorteVan. Note that the current version " & _
            "of DorteVan has new features that may require additional " & _
            "input data to operate properly, so, although appropriate " & _
            "default values will be assigned, the upgraded files should " & _
            "be carefully examined for reasonableness.", Aux.FileName.Replace("\", "\\"))
        CheckModified = True
      End If

      ' If the file is modified by the validation routines and we're actually loading
      ' data (that is, not just the header), ask if the user wants to save the file with the
      ' warnings removed.

      If CheckModified And Not HeaderOnly Then
        If WarningMsg("One or more warnings were issued indicating that " & _
                "changes to the file {0} have been automatically made by " & _
                "DorteVan. Do you want to save these changes?" & _
                "\n\n" & _
                "If you select 'Cancel', then you can review the automatic " & _
                "changes made in the editor, and then explicitly save the file " & _
                "to permanently records the changes (you may not be prompted to " & _
                "save the changes when you close the editor, " & _
                "in which case the warning messages will be repeated next time " & _
                "you open the file).", _
                Aux.FileName.Replace("\", "\\")) = DialogResult.OK Then
          ' The reader is closed before SaveAuxFile is called, so it no longer holds the file when
          ' the data is written back at version 2.1.3.
          If File IsNot Nothing Then File.CloseFile()
          SaveAuxFile(Aux, enumFileVersion.Version_2_1_3)
        End If
      End If

      Return True

    Catch ex As Exception
      ' The message names the file only when a reader had been opened, i.e. when the failure
      ' happened during reading.
      Dim Msg As String = ""

      If File IsNot Nothing Then
        Msg = "Error may have occurred while reading file:\n\n" & _
            Aux.FileName.Replace("\", "\\")
      End If

      ErrorMsg(Msg, ex)
      ' After a failure, Aux is marked unmodified and the editor form is closed, disposed and
      ' cleared, so the load ends with no open editor.
      Aux.Modified = False
      If AuxForm IsNot Nothing Then
        AuxForm.Close()
        AuxForm.Dispose()
      End If
      AuxForm = Nothing
      Return False
    Finally
      ' Runs on every exit, including the early returns. Because AuxForm may have been cleared in
      ' the Catch block, the final progress call then goes to the project form.
      If File IsNot Nothing Then File.CloseFile()
      WriteProgress(IIf(AuxForm Is Nothing, ProjectForm, AuxForm))
    End Try

  End Function

#End Region

End Module
End Namespace
