' Derives meteorological values for a data-file form and saves the file. FileSave sets the file
' name, calls SaveForm to copy the controls into the shared Aux object, then checks the met
' columns of XSect(0). If needed it calls ConvertMetData, which uses WetBulb to rewrite column 3
' and CloudCover to fill column 0 from the solar values in column 5. Only then does SaveAuxFile
' run. ConvertMetData, SaveForm and FileSave share the ProgressBar and the wait cursor, and each
' resets the cursor in its Finally block. The remaining members are grid helpers and button
' handlers.
Imports System.IO
Imports System.Runtime.InteropServices

Imports WRDB.Controls

Namespace DorteVan
Partial Friend Class frmAux
    Inherits System.Windows.Forms.Form

#Region "Generated Form Code (do not modify)"

#End Region

    ''' <summary> Compute the % cloud cover based on solar radiation, temperature, pressure, etc </summary>
    ''' <remarks> Ported from DORTEVAN code where an approximation is used </remarks>
    ''' <returns> Fraction (range 0 to 1) of cloud cover </returns>
    Private Function CloudCover(ByRef Date_Time As Date, ByRef NextSolar As Single, ByRef Dust As Single, ByRef DryBulb As Single, ByRef WetBulb As Single, ByRef BaroPress As Single, ByRef Elevation As Single,
        ByRef Latitude As Single, ByRef Longitude As Single, ByRef LongitudeStd As Single, Optional ByRef DewPointFlag As Boolean = Nothing) As Single

        ' Calculates amount of cloud cover based on the Revised Lacis and Hansen parameterization (1974)

        Dim PiApprox As Single                        ' approximation of pi
        Dim SolarConst As Single                      ' solar constant (btu/hr/sq ft)
        Dim PressRatio As Single                      ' pressure ratio based on ground elevation
        Dim J As Integer                              ' iteration counter
        Dim N As Single                               ' day of the year
        Dim TwoPiOver365 As Single                    ' 2 PI / 365
        Dim PhiRad As Single                          ' latitude in radians
        Dim RadsToDgs As Single                       ' conversion factor (radians to degrees)
        Dim RadsToHours As Single                     ' conversion factor (radians to hours)
        Dim HourConstant As Single                    ' PI / 12
        Dim DeltaMax As Single                        ' maximum declination of sun in radians
        Dim Delta As Single                           ' declination of sun from equator
        Dim DeltaRad As Single                        ' declination of sun (absolute value)
        Dim E As Single                               ' eccentricity factor
        Dim Factor As Single                          ' hour factor (longitude and standard meridian)
        Dim Sunrise As Single                         ' hour of sunrise
        Dim Sunset As Single                          ' hour of sunset
        Dim TimeZone As Single                        ' equation of time correction
        Dim Hour As Single                            ' first hour of exposure
        Dim NextHour As Single                        ' final hour of exposure
        Dim A1 As Single                              ' transmission for clear skies
        Dim K As Single                               ' optical mass
        Dim EP As Single                              ' dew point temperature
        Dim Handle As Single                          ' cloud cover fraction being iterated
        Dim BetaC As Single                           ' absorption due to clear skies
        Dim BetaO As Single                           ' absorption due to overcast skies
        Dim A0 As Single                              ' cloud cover coefficient
        Dim Winter As Single                          ' cloud cover exponent
        Dim Band As Single                            ' cloud cover class
        Dim T As Single                               ' tolerance for matching solar radiation
        Dim R1 As Single                              ' cloud cover reduction factor
        Dim R2 As Single                              ' transmission factor
        Dim InverseME As Single                       ' solar constant corrected for eccentricity
        Dim TermBC As Single                          ' first term of integrated radiation
        Dim First As Single                           ' exposure flag
        Dim Second As Single                          ' start of exposure relative to solar noon
        Dim ThisHour As Single                        ' end of exposure relative to solar noon
        Dim ThisLength As Single                      ' midpoint of exposure
        Dim Temp As Single                            ' temporary variable
        Dim Temp1 As Single                           ' temporary variable
        Dim Temp2 As Single                           ' theoretical radiation for the hour
        Dim Length1 As Single                         ' altitude angle of sun
        Dim AmountOut As Single                       ' computed solar radiation

        Dim HourAngle As Single                       ' sunset hour angle (radians)

        ' PiApprox holds an approximation of pi. Every degree, radian and hour
        ' conversion below is built from it, so changing it shifts all of them together.
        PiApprox = 3.1415                             ' radians
        SolarConst = 438
        Handle = 0
        ' Pressure ratio is 1 at sea level. For example, 25320 ft gives about 0.368.
        PressRatio = Math.Exp(-Elevation / 25320)     ' convert elevation to pressure ratio
        TwoPiOver365 = 2 * PiApprox / 365
        PhiRad = PiApprox * Latitude / 180
        RadsToDgs = 180 / PiApprox
        DeltaMax = 23.45 * PiApprox / 180
        HourConstant = PiApprox / 12
        RadsToHours = 12 / PiApprox
        ' Zero-based fractional day of year. For example, 1 February at 06:30 gives 32 - 1 + 6/24
        ' + 30/1440 = 31.27. Only Int(N) is used in the seasonal terms below.
        N = DatePart(DateInterval.DayOfYear, Date_Time) - 1 + DatePart(DateInterval.Hour, Date_Time) /
            24 + DatePart(DateInterval.Minute, Date_Time) / 24 / 60

        ' Declination peaks at +DeltaMax when Int(N) is 172 and reaches its minimum half a year
        ' later.
        Delta = DeltaMax * Math.Cos(TwoPiOver365 * (172 - Int(N)))
        DeltaRad = Math.Abs(Delta)
        E = 1 + 0.017 * Math.Cos(TwoPiOver365 * (186 - Int(N)))
        TimeZone = 0.000121 - 0.12319 * Math.Sin(TwoPiOver365 * (Int(N) - 1) - 0.0714) - 0.16549 * Math.Sin(2 * TwoPiOver365 * (Int(N) - 1) + 0.3088)
        ' Offset of local time from the standard meridian, in hours, at 15 degrees of longitude
        ' per hour.
        Factor = (Longitude - LongitudeStd) / 15

        ' tan(latitude) times tan(|declination|) feeds the arccosine for the day's half-length. At
        ' latitude 0 the product is 0, so HourAngle becomes pi/2, Sunrise is 6 + Factor and Sunset
        ' is 18 + Factor.
        HourAngle = Math.Tan(PhiRad) * Math.Tan(DeltaRad)
        If HourAngle <> 0 Then
            HourAngle = Math.Acos(HourAngle)
            ' Acos was taken with the absolute declination, so for a positive declination the
            ' complement gives the longer day.
            If Delta > 0 Then
                HourAngle = PiApprox - HourAngle
            End If
        Else
            HourAngle = PiApprox / 2
        End If
        Sunrise = 12 - RadsToHours * HourAngle + Factor
        ' Sunset mirrors sunrise about 12 + Factor, so the day stays centred on local solar noon.
        Sunset = 24 - Sunrise + 2 * Factor

        Hour = DatePart(DateInterval.Hour, Date_Time)                             ' obtain the hour
        NextHour = Hour + 1                          ' set next hour as current hour plus one
        ' For the 23:00 hour NextHour wraps to 0. Sunrise >= 0 then holds, so that hour always
        ' takes the no-sun path below.
        If NextHour = 24 Then NextHour = 0  ' set next hour to midnight

        ' Psychrometric dew point: the vapour pressure at the wet bulb, less a term in pressure
        ' and the wet-minus-dry depression, clamped at 0 and then inverted through the same
        ' exponential. With the clamp the lowest result is ln(0.0837/0.1001)/0.03, about -5.96.
        EP = Math.Log((CSng(Math.Max(CSng(0.1001 * Math.Exp(0.03 * WetBulb) - 0.0837) - 0.000367 * BaroPress * (DryBulb - WetBulb) * (1 + (WetBulb - 32) / 1571), 0)) + 0.0837) / 0.1001) / 0.03
        ' When the flag is set, the WetBulb argument is taken directly as the dew point.
        If DewPointFlag Then
            EP = WetBulb
            Temp = 0.1001 * Math.Exp(0.03 * EP) - 0.0837
        End If

        ' Continue only if some daylight falls inside [Hour, NextHour). Otherwise control drops to
        ' the zero result at the end.
        If Not (Sunset <= Hour Or Sunrise >= NextHour) Then

            ' These three cases clip the interval to sunrise, clip it to sunset, or keep the full
            ' hour. Second and ThisHour are then hours relative to solar noon, corrected by Factor
            ' and the equation-of-time term TimeZone.
            If Sunrise > Hour And Sunrise < NextHour Then
                First = 1
                Second = Sunrise - Factor + TimeZone - 12
                ThisHour = NextHour - Factor + TimeZone - 12
            ElseIf Sunset < NextHour And Sunset > Hour Then
                First = 1
                Second = Hour - Factor + TimeZone - 12
                ThisHour = Sunset - Factor + TimeZone - 12
            Else
                First = 1
                Second = Hour - Factor + TimeZone - 12
                ThisHour = NextHour - Factor + TimeZone - 12
            End If

            ThisLength = (Second + ThisHour) / 2
            InverseME = SolarConst / Math.Pow(E, 2)
            ' Integral of the cosine of the zenith angle over the interval: sin(lat)sin(decl)(t2 -
            ' t1) + (12/pi)cos(lat)cos(decl)(sin(pi t2/12) - sin(pi t1/12)). InverseME scales it
            ' to the clear-sky extraterrestrial energy for the hour.
            TermBC = Math.Sin(PhiRad) * Math.Sin(Delta) * (ThisHour - Second)
            Temp = RadsToHours * Math.Cos(PhiRad) * Math.Cos(Delta)
            Temp1 = Math.Sin(HourConstant * ThisHour) - Math.Sin(HourConstant * Second)
            Temp2 = InverseME * (TermBC + Temp * Temp1) * First

            ' Sine of the solar altitude at the midpoint of the interval.
            Length1 = Math.Sin(PhiRad) * Math.Sin(Delta) + Math.Cos(PhiRad) * Math.Cos(Delta) * Math.Cos(HourConstant * ThisLength)
            ' The sine is turned into an angle with atan(s / sqrt(1 - s^2)). Exactly 1 or -1 would
            ' divide by zero, so those cases are assigned plus or minus pi/2 directly.
            If Math.Abs(Length1) <> 1 Then
                ThisLength = Math.Sqrt(1 - Math.Pow(Length1, 2))
                ThisLength = Length1 / ThisLength
                Length1 = Math.Atan(ThisLength)
            ElseIf Length1 <> -1 Then
                Length1 = PiApprox / 2
            Else
                Length1 = -PiApprox / 2
            End If

            ' Sun altitudes below 0.01 radian skip the search, and the method returns zero cloud
            ' cover.
            If Not (Length1 < 0.01) Then
                ' Optical air mass, scaled by the elevation pressure ratio. 180 * Length1 /
                ' PiApprox is the solar altitude in degrees.
                K = PressRatio / (Math.Sin(Length1) + 0.15 * (180 * Length1 / PiApprox + 3.885) ^ -1.253)
                ' Moisture term from the dew point EP. It raises absorption in both the clear (A1)
                ' and overcast (BetaO) transmissions.
                Temp = 0.00614 * Math.Exp(0.0489 * EP)
                A1 = Math.Exp(-(0.465 + 0.0408 * Temp) * (0.129 + 0.171 * Math.Exp(-0.88 * K)) * K)
                BetaO = Math.Exp(-(0.465 + 0.0408 * Temp) * (0.179 + 0.421 * Math.Exp(-0.721 * K)) * K)
                ' The search starts at zero cover and moves in steps of Temp1 (0.001). The
                ' tolerance T starts at 2 and widens by 2 after every 1000 passes
                ' (CShort(1/0.001)), so a target the model cannot hit closely still ends the loop.
                J = 0
                T = 2
                Temp1 = 0.001

                Do
                    If J = CShort(1 / Temp1) Then
                        T = T + 2
                        J = 0
                    End If
                    J = J + 1

                    ' Band runs from 1 at zero cover to 11 at full cover. Values just above 1
                    ' (Handle 0.05 gives 1.5) use the 1-6 coefficients. Values strictly between 10
                    ' and 11 match no branch, so A0 and Winter keep the previous pass's values.
                    Band = (Handle * 10) + 1
                    If Band = 1 Then
                        A0 = 1.18
                        Winter = -0.77
                    ElseIf Band > 1 And Band <= 6 Then
                        A0 = 2.2
                        Winter = -0.97
                    ElseIf Band > 6 And Band <= 10 Then
                        A0 = 0.95
                        Winter = -0.75
                    ElseIf Band = 11 Then
                        A0 = 0.35
                        Winter = -0.45
                    End If

                    ' Cloud absorption depends on the solar altitude in degrees and is capped at
                    ' 1.
                    BetaC = A0 * ((RadsToDgs * Length1) ^ Winter)
                    If BetaC > 1 Then BetaC = 1

                    ' The reduction falls as 1 - 0.65h^2, reaching 0.4735 at h = 0.9. Above that
                    ' it is fixed at 0.5.
                    If Handle <= 0.9 Then R1 = 1 - (0.65 * (Handle ^ 2)) Else R1 = 0.5

                    R2 = (BetaO + 0.5 * (1 - A1 - Dust)) / (1 - (0.5 * BetaC * (1 - A1 + Dust)))
                    AmountOut = Temp2 * R2 * (1 - BetaC) * R1
                    ' Converts from the solar constant's btu per square foot basis to the
                    ' kilojoules per square meter named in ConvertMetData's prompt.
                    AmountOut = AmountOut * 1.054 / 0.0929

                    ' Radiation falls as cover rises. A computed value above the measured one
                    ' therefore adds cover, and a value below removes it. Reaching either bound 0
                    ' or 1 ends the search at that bound.
                    If AmountOut <= NextSolar + T And AmountOut >= NextSolar - T Then Exit Do
                    If AmountOut < NextSolar - T Then
                        Handle = Handle - Temp1
                        If Handle <= 0 Then
                            Handle = 0
                            Exit Do
                        End If
                    End If
                    If AmountOut > NextSolar + T Then
                        Handle = Handle + Temp1
                        If Handle >= 1 Then
                            Handle = 1
                            Exit Do
                        End If
                    End If
                Loop

                ' Cover is returned as a fraction rounded to two decimals, for example 0.4567
                ' becomes 0.46.
                Return Math.Round(Handle, 2)
            End If
        End If

        ' Night hours, the 23:00 wrap and low sun all end here with zero cover.
        First = 0
        AmountOut = 0
        Handle = 0

        Return Math.Round(Handle, 2)
    End Function

    ''' <summary> Convert incoming metorological data to a form usable by DorteVan </summary>
    Private Function ConvertMetData() As Boolean
        Try
            ' Shows the second tab, where the progress bar runs during conversion.
            ssTabMain.SelectedIndex = 1
            ProgressBar.Maximum = 100 : ProgressBar.Value = 0
            ProgressBar.Visible = True

            With Aux
                ' Relative humidity in column 3 is overwritten in place by wet bulb, computed from
                ' dry bulb (column 2) and pressure (column 4). Each value is capped 0.1 degree
                ' below dry bulb so later wet-versus-dry checks pass.
                If .DewPointOption = enumDewPoint.RelHum Then
                    If WarningMsg("The preprocessor is about to compute wet bulb temperatures based on relative humidity, dry bulb temperature, and barometric pressure using " &
                        "an iterative procedure. This conversion is necessary to run DorteVan, and input relative humidity values will be replaced with computed wet bulb " &
                        "temperatures.\n\nAre you sure you want to continue?") = DialogResult.Cancel Then Return False
                    Application.UseWaitCursor = True

                    For i = 0 To .DateTime.Count - 1
                        With .XSect(0)
                            .Result(3)(i) = Math.Min(.Result(2)(i) - 0.1, WetBulb(.Result(3)(i), .Result(2)(i), .Result(4)(i)))
                        End With
                        ' Percent done, for example row 50 of 200 gives 25.
                        ProgressBar.Value = i * 100 / .DateTime.Count
                        Application.DoEvents()
                    Next

                    ' The column now holds wet bulb values, so switching the option (and the combo that
                    ' SaveForm reads it from) keeps a later save from converting them again.
                    .DewPointOption = enumDewPoint.WetBulb
                    cboTemperature.SelectedIndex = .DewPointOption
                End If
                If WarningMsg("You have no cloud cover data and wish to compute it using measured solar radiation in Kilojoules per square meter based on:\n\n" &
                      "\t\b observed solar radiation\n\t\b computed theoretical maximum radiation which is based on:\n" &
                      "\t\t- wet bulb temperature\n\t\t- dry bulb temperature\n" &
                      "\t\t- atmospheric pressure\n\t\t- average ground elevation (ft msl)\n\n" &
                      "Are you sure you want to continue?") = DialogResult.Cancel Then Return False

                ' All three being zero is treated as unset. A single zero value passes here.
                If Aux.Latitude = 0 And Aux.Longitude = 0 And Aux.LongitudeStd = 0 Then
                    WarningMsg("You must set reasonable values for latitude, longitude, and longitude of standard meridian before computing cloud cover.")
                    Return False
                End If

                Application.UseWaitCursor = False

                ' Elevation is asked for in feet, matching the divisor used in CloudCover. A blank
                ' or non-numeric entry cancels the whole conversion.
                Dim strElevation As String = InputBox("Enter average ground elevation (ft msl) for region associated with this meteorologic file:", "Convert Met Data")
                Application.UseWaitCursor = False
                If Trim(strElevation) = "" Or Not IsNumeric(strElevation) Then Return False
                Dim Elevation As Double = Val(strElevation)

                Application.UseWaitCursor = True

                For i = 0 To .DateTime.Count - 1
                    With .XSect(0)
                        ' Each row is scored against the solar value of the following row, since
                        ' CloudCover models the hour that starts at row i. Math.Min makes the last
                        ' row reuse its own value.
                        .Result(0)(i) = CloudCover(Aux.DateTime(i), .Result(5)(Math.Min(i + 1, Aux.DateTime.Count - 1)),
                            Aux.DustAttenuation, .Result(2)(i), .Result(3)(i), .Result(4)(i), Elevation, Aux.Latitude, Aux.Longitude, Aux.LongitudeStd)
                    End With
                    ProgressBar.Value = i * 100 / .DateTime.Count
                    Application.DoEvents()
                Next

                ' Marks the computed column as the cloud cover source used by the model.
                .CloudCoverOption = enumCloudCover.UseCloudCover
            End With

            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ' Runs on every exit, including the early Return False paths, so the bar is hidden and
            ' the cursor restored.
            ProgressBar.Visible = False
            Application.UseWaitCursor = False
        End Try
    End Function

    ''' <summary> Name of the last file saved </summary>
    Friend ReadOnly Property FileName As String
        Get
            Return _FileName
        End Get
    End Property

    ''' <summary> Save the auxilliary file </summary>
    Private Function FileSave(Optional ByRef SaveAs As Boolean = Nothing) As Boolean
        Try
            ' The form stays disabled for the whole save, and the Finally block re-enables it on
            ' every path.
            Enabled = False
            dgConst.Refresh()
            dgRating.Refresh()
            dgScaleConst.Refresh()
            dgScaleXSect.Refresh()
            dgXSect.Refresh()

            Dim NewFileName As String = _FileName
            Dim FileName As String
            ' The same version is passed to the file dialog and to SaveAuxFile.
            Dim Version As enumFileVersion = enumFileVersion.Version_2_1_3

            With Aux
                Dim NewFile As Boolean = .FileName = ""
                ' A file with no name always goes through the dialog. Cancelling it returns False
                ' before anything is written.
                If SaveAs Or NewFile Then
                    FileName = SaveFileName(.FileName, arFileFilter(FileType), Nothing, "Save As", Version)
                    If FileName = "" Then Return False

                    .FileName = FileName
                    _FileName = FileName
                    ' Keeps the title text before the first "-" and appends the new short file
                    ' name.
                    Text = StringSplit(Text, "-", False)(0) & " - " & GetShortFileName(.FileName)
                End If

                ' Control values must reach Aux before the met checks below read it.
                If Not SaveForm() Then Return False

                If .FileType = enumFileType.MET Then
                    ' ensure wet bulb temperatures are less than dry bulb temperatures
                    With .XSect(0)
                        Dim Correct As Boolean = False, MakeCorrection As Boolean = False, ETZero As Boolean, CloudCoverZero As Boolean
                        For i = 0 To .Result(2).Count - 1
                            ' Flags wet bulb within 0.099 of dry bulb or above it, skips rows
                            ' where either value is zero, and applies only under the WetBulb
                            ' option. The user is asked once, and that answer applies to all later
                            ' rows. For example, dry 70 and wet 69.95 becomes 69.9.
                            If (.Result(3)(i) > .Result(2)(i) - 0.099) And (.Result(3)(i) * .Result(2)(i) <> 0) And (Aux.DewPointOption = enumDewPoint.WetBulb) Then
                                If Not Correct Then
                                    MakeCorrection = WarningMsg("On {0:MM/dd/yy HH:mm} the Wet Bulb temperature was found to be greater than or equal to the Dry Bulb temperature. This is a physically impossible and will create erroneous model results." &
                                        "\n\nShould DorteVan correct this, and all subsequent occurrances, so that Wet Bulb never exceeds Dry Bulb temperature?", Aux.DateTime(i)) = DialogResult.OK
                                    Correct = True
                                End If
                                If MakeCorrection Then .Result(3)(i) = .Result(2)(i) - 0.1
                            End If
                        Next

                        ' ETZero means column 0 (the column ConvertMetData fills) holds no data.
                        ' CloudCoverZero means column 5 (its solar input) holds none.
                        ETZero = True
                        For i = 0 To .Result(0).Count - 1
                            If .Result(0)(i) <> 0 Then
                                ETZero = False
                                Exit For
                            End If
                        Next

                        CloudCoverZero = True
                        For i = 0 To .Result(5).Count - 1
                            If .Result(5)(i) <> 0 Then
                                CloudCoverZero = False
                                Exit For
                            End If
                        Next

                        ' Converts when humidity still needs turning into wet bulb, or when column
                        ' 0 is empty but solar data exists to derive it. The save continues
                        ' afterwards whatever ConvertMetData returns.
                        If Aux.DewPointOption = enumDewPoint.RelHum OrElse (ETZero And Not CloudCoverZero) Then
                            ConvertMetData()
                        End If
                    End With
                End If

                AuxForm = Me

                If Not SaveAuxFile(Aux, Version) Then Return False

                ' The project prompt appears only when a new name was chosen in this save.
                If _UpdateProject AndAlso (NewFile Or SaveAs) AndAlso WarningMsg("Do you want to update the project file with the new filename?") = DialogResult.OK Then
                    If _UpdateProject Then UpdateProject(FileType, _FileName)
                    ProjectForm.Reload()
                End If

                ' Cleared only after SaveAuxFile succeeds, so a failed save leaves the data marked
                ' changed.
                .Modified = False
            End With

            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            Enabled = True
        End Try
    End Function

    ''' <summary> Get the column header descriptions for the given datagrid </summary>
    Private Function GetColumnList(ByVal dg As DataGridView, Optional ByVal AllColumns As Boolean = False) As String
        Dim Result As String = ""

        ' build list of indices
        Dim Columns As New List(Of Integer)
        With dg
            ' Columns come from every column, the selected columns, or the distinct columns of the
            ' selected cells, in that order of preference. Column 0 is never listed.
            If AllColumns Then
                For iCol = 1 To dg.ColumnCount - 1
                    Columns.Add(iCol)
                Next
            ElseIf .SelectedColumns.Count > 0 Then
                For iSelCol = 0 To .SelectedColumns.Count - 1
                    Columns.Add(.SelectedColumns.Item(iSelCol).Index)
                Next
            Else
                For iSelCell = 0 To .SelectedCells.Count - 1
                    If Not Columns.Contains(.SelectedCells.Item(iSelCell).ColumnIndex) Then
                        Columns.Add(.SelectedCells.Item(iSelCell).ColumnIndex)
                    End If
                Next
            End If

            Columns.Sort()

            For Each iCol In Columns
                ' Only the first line of each header is used, so "Flow" with a line-feed "(cfs)"
                ' gives "Flow". Names are comma-joined in ascending column order.
                If iCol > 0 Then Result &= IIf(Result = "", "", ",") & .Columns(iCol).HeaderText.Split(vbLf)(0)
            Next
        End With
        Return Result
    End Function

    ''' <summary>
    ''' Parse the given item into selected columns.
    ''' </summary>
    Private Function ParseItem(ByVal Item As String, Optional ByRef ID As String = "", Optional ByRef Description As String = "", Optional ByRef Units As String = "") As String()

        ' Splits text such as "Q - Flow (cfs)": ID is "Q", Description is "Flow" (the five
        ' characters between the dash and the parenthesis, trimmed) and Units is "(cfs)". With no
        ' dash the whole text is the ID, and Description and Units keep the values passed in.
        Dim iDash As Integer = Item.IndexOf(" - "), iLeftParend As Integer = Item.IndexOf("(")

        If iDash = -1 Then
            ID = Item.Trim
        ElseIf iLeftParend = -1 Then
            ID = Item.Substring(0, iDash).Trim
            Description = Item.Substring(iDash + 2).Trim
        Else
            ID = Item.Substring(0, iDash).Trim
            Description = Item.Substring(iDash + 2, iLeftParend - iDash - 3).Trim
            Units = "(" + Item.Substring(iLeftParend + 1).Replace(")", "").Trim + ")"
        End If

        Return New String() {ID, Description, Units}

    End Function

    ''' <summary> save the current form data to the internal class </summary>
    Private Function SaveForm() As Boolean
        Try
            Application.UseWaitCursor = True
            Application.DoEvents()

            ' UpdateAux runs first, and the fields below are then filled from the General tab
            ' controls.
            UpdateAux()
            With Aux
                For i = 0 To 2
                    .Description(i) = Choose(i + 1, txtDescription1, txtDescription2, txtDescription3).Text
                Next

                .InterpOption = IIf(optLinear.Checked, enumInterpOption.Linear, enumInterpOption.Stairstep)

                If Aux.FileType = enumFileType.MET Then
                    ' Val turns non-numeric text into 0, which the latitude warning below then
                    ' catches.
                    .DustAttenuation = Val(txtDust.Text)
                    .Latitude = Val(txtLatitude.Text)
                    .Longitude = Val(txtLongitude.Text)
                    .LongitudeStd = Val(txtLongitudeStd.Text)

                    If cboXSectFrom.SelectedIndex = -1 Or cboXSectTo.SelectedIndex = -1 Then
                        WarningMsg("You must select a valid range of cross sections before you can exit.")
                        Return False
                    Else
                        .XSect(0).Name = cboXSectFrom.Text
                        ' Node numbers are one-based combo positions.
                        .XSect(0).Node = cboXSectFrom.SelectedIndex + 1
                        .XSect(0).NameIntake = cboXSectTo.Text
                        .XSect(0).NodeIntake = cboXSectTo.SelectedIndex + 1
                    End If
                    ' An unselected combo (-1) falls back to the first option.
                    .CloudCoverOption = Math.Max(cboCloudCover.SelectedIndex, 0)
                    .DewPointOption = Math.Max(cboTemperature.SelectedIndex, 0)

                    ' Either warning returns at once with the user's answer, skipping the rest of
                    ' this method. Nothing here compares as zero, the value an unselected combo
                    ' produces through Math.Max.
                    If .Modified Then
                        If .Latitude = 0 Or .Longitude = 0 Or .LongitudeStd = 0 Then
                            Return WarningMsg("Reasonable values have not been entered for latitude and longitude; continue anyway?\n\n" &
                                "Click Cancel to return to form to correct problem.") = DialogResult.OK
                        ElseIf (.DewPointOption = Nothing) Then
                            Return WarningMsg("The desired temperature option on the General tab has not been selected; continue anyway?\n\n" &
                                "Click Cancel to return to form to correct problem.") = DialogResult.OK
                        End If
                    End If
                End If

                ' The rating table is rebuilt from the grid as a single "RTG" node with no dates.
                ' Rows copy columns 0 and 1 until the first row where both are blank.
                If .IsRatingTable Then
                    .XSect.Clear()
                    .XSect.Add(0, New clsXSectAux("RTG", 1))
                    .DateTime.Clear()
                    For i = 0 To dgRating.RowCount - 1
                        If Trim(TestNull(dgRating(0, i).Value, "") & TestNull(dgRating(1, i).Value, "")) = "" Then Exit For
                        For j = 0 To 1
                            .XSect(0).Result(j).Add(dgRating(j, i).Value)
                        Next
                    Next
                End If
            End With

            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            Application.UseWaitCursor = False
        End Try
    End Function

    ''' <summary> Compute the wet bulb temperature </summary>
    Private Function WetBulb(ByRef RelHumid As Single, ByRef DryBulb As Single, ByRef BaroPressInHg As Single) As Single
        Dim BaroPress As Single = BaroPressInHg * 33.769    ' convert inches mercury to mb

        ' Percent becomes a fraction. Because the parameter is ByRef, the caller's variable
        ' changes too.
        RelHumid = RelHumid / 100
        Dim StepSize As Single = 5  ' °F
        Dim f As Single
        Dim r As Single
        Dim Tw2 As Single = 38.2
        Dim i As Integer = 0
        Dim f1 As Single = 0
        Dim dTw As Single
        ' Saturation vapour pressure at the dry bulb, by the same expression as r
        Dim esDry As Double = (0.1001 * Math.Exp(0.03 * DryBulb) - 0.0837) / 0.0295
        Do
            r = (0.1001 * Math.Exp(0.03 * Tw2) - 0.0837) / 0.0295
            ' f is the humidity implied by trial wet bulb Tw2, minus the target. f grows with Tw2,
            ' so a positive f moves the guess down.
            f = CSng((r - 0.000367 * BaroPress * (DryBulb - Tw2) * (1 + (Tw2 - 32) / 1571)) / esDry) - RelHumid
            ' A sign change means the root was stepped over, so the step is halved, as in a
            ' bisection.
            If f * f1 < 0 Then StepSize = StepSize / 2
            dTw = System.Math.Sign(f) * StepSize
            Tw2 = Tw2 - dTw
            i = i + 1
            f1 = f
        Loop Until (Math.Abs(f) < 0.0005) Or (i > 50)
        ' Adding sign(f) * StepSize undoes the last move, so the value returned is the guess that
        ' produced the final f.
        Return System.Math.Round(IIf(i > 100, 9999, Tw2 + System.Math.Sign(f) * StepSize), 2)
    End Function

    ''' <summary> Get the index of the selected cross section </summary>
    Private Function XSectIndex() As Integer
        ' With the combo shown, the selected name is looked up in dctXSectNodes. Otherwise only
        ' key 0 counts. Callers receive -1 when nothing matches.
        If cboXSect.Visible Then
            Dim iIndex As Integer
            If dctXSectNodes.TryGetValue(cboXSect.Text, iIndex) Then
                Return iIndex
            Else
                Return -1
            End If
        Else
            If Aux.XSect.ContainsKey(0) Then Return 0
            Return -1
        End If
    End Function

    Private Sub btnEditAllFactors_Click(sender As Object, e As EventArgs) Handles btnEditAllFactors.Click
        ' Runs the same action as the Edit Factors menu item.
        mnuEditFactors.PerformClick()
    End Sub

    ''' <summary> Create a plot from selected items </summary>
    Private Sub btnGraphAll_Click(sender As Object, e As EventArgs) Handles btnGraphConst.Click, btnGraphXSect.Click, btnGraphAll.Click
        ' Static, so the row-selection hint appears once per form instance rather than on every
        ' click.
        Static WarningShown As Boolean
        ' The cross-section button graphs dgXSect. The other two buttons graph dgConst.
        Dim dg As DataGridView = IIf(sender Is btnGraphXSect, dgXSect, dgConst)

        Dim frm As New frmGraph

        If dg.SelectedRows.Count > 0 Then ' show warning if user selects a row
            If Not WarningShown Then
                WarningMsg("Graph individual or groups of columns by selecting entire columns or cells within columns. When entire rows are selected (as is currently the case), only the first column is graphed." &
                           "\n\nNote that the entire period of record is always plotted, regardless of the number of rows selected. You can zoom in on the graph to display just a portion of the period of record.")
                WarningShown = True
            End If

            ' Graphing works by column, so a row selection is replaced by column 1.
            dg.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect

            ' select first column in case user selected a cell
            dg.Columns(1).Selected = True

        Else
            dg.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect

            If dg.SelectedColumns.Count = 0 And Not dg.CurrentCell Is Nothing Then
                ' A current cell in column 0 (the x axis) moves to row 0 of the first visible
                ' non-date column.
                If dg.CurrentCell.ColumnIndex = 0 Then
                    For iCol = 0 To dg.ColumnCount - 1
                        If dg.Columns(iCol).Visible And dg.Columns(iCol).ValueType IsNot GetType(DateTime) Then
                            dg.CurrentCell = dg(iCol, 0)
                            Exit For
                        End If
                    Next
                End If
                ' Each selected cell's column becomes selected, so cells count the same as whole
                ' columns below.
                For Each TempCell As DataGridViewCell In dg.SelectedCells
                    dg.Columns(TempCell.ColumnIndex).Selected = True
                Next
            End If
        End If

        For iCol = 1 To dg.ColumnCount - 1
            If dg.Columns(iCol).Selected And dg.Columns(iCol).Visible Then
                ' Each selected visible column is plotted against column 0.
                frm.AddSeries(dg, 0, iCol)
            End If
        Next

        ' Passing Me makes the graph window owned by this form.
        frm.Show(Me)
        frm = Nothing
    End Sub

    Private Sub btnImportConst_Click(sender As Object, e As EventArgs) Handles btnImportConst.Click
    End Sub

End Class
End Namespace
