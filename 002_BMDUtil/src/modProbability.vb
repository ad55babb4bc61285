Friend Module modProbability

#Region "Structures and Enumerations"

    '''''' <summary>
    '''''' An enumeration for the functional relationship fits.
    '''''' </summary>
    '''''' <remarks></remarks>
    Friend Enum enumCurveFit
        Linear
        Power
        Exponential
        OneToOne
    End Enum

    '''''' <summary>
    '''''' A structure to save the data limits and relationship statistics of a set of data.
    '''''' </summary>
    '''''' <remarks></remarks>
    Friend Structure structFitStats
        ''' <summary>
        ''' The min and max hold raw data values. The sums and error measures use
        ''' log-transformed values for the Power and Exponential fits.
        ''' </summary>
        Dim XMin As Double
        Dim XMax As Double
        Dim YMin As Double
        Dim YMax As Double
        Dim NumPoints As Integer
        Dim Slope As Double
        Dim Intercept As Double
        Dim CorrCoef As Double
        Dim MeanAbsError As Double
        Dim RMSError As Double
        Dim NormRMSError As Double
        Dim IndexOfAgreement As Double
    End Structure

#End Region

    '''''' <summary>
    '''''' Compute the full set of statistics for the given array.  If there are no entries in the array
    '''''' then all statistic variables will be set to zero.  If there is only one point in the data set
    '''''' then the standard deviation will be returned as zero.  If a NaN is in the data set, it will not be
    '''''' used in the calculations.  If a NaN is present, Contains_NAN will return true.
    '''''' </summary>
    '''''' <param name="Values">Array of data values.</param>
    '''''' <param name="Sum">Sum of the data values.</param>
    '''''' <param name="Mean">Mean of the data values.</param>
    '''''' <param name="StdDev">Standard deviation of the data values.</param>
    '''''' <param name="Count">Number of data values.</param>
    '''''' <param name="MinValue">Minimum data value.</param>
    '''''' <param name="MaxValue">Maximum data value.</param>
    '''''' <param name="ContainsNAN">True if the data set contains NaNs, returns false otherwise.</param>
    '''''' <remarks></remarks>
    Friend Sub CalcStats(ByVal Values() As Double, ByRef Sum As Double, ByRef Mean As Double, ByRef StdDev As Double, _
                                ByRef Count As Integer, ByRef MinValue As Double, ByRef MaxValue As Double, ByRef ContainsNAN As Boolean)
        ' NaN entries are skipped entirely, so Count is the number of non-NaN values.
        Try
            Dim SumCounts As Double

            'Assign initial values to variable  
            Sum = 0.0
            SumCounts = 0.0
            ' Starting from the opposite extremes lets the first real value replace both.
            MinValue = Double.MaxValue
            MaxValue = Double.MinValue
            Count = 0
            ContainsNAN = False

            'Compute the basic statistics on the data set, including handling for NaN values.
            For i As Integer = 0 To Values.Length - 1
                If Not Double.IsNaN(Values(i)) Then  '1- Check to see that the value is not NaN
                    Count += 1
                    Sum += Values(i)
                    SumCounts += (Values(i)) ^ 2
                    MinValue = Math.Min(MinValue, Values(i))
                    MaxValue = Math.Max(MaxValue, Values(i))
                Else
                    ContainsNAN = True ' Save that NaN values were present. 
                End If
            Next

            'Catch all if there are no data points
            If Count = 0 Then
                ' Empty or all-NaN input reports zeros rather than the starting extremes.
                Mean = 0.0
                StdDev = 0.0
                MinValue = 0.0
                MaxValue = 0.0

            ElseIf Count = 1 Then
                'If there is only one value then the mean is that value
                'and the StdDev is zero.
                Mean = Sum
                StdDev = 0.0
            Else
                'Normal stat computation
                Mean = Sum / Count
                ' This is the sample standard deviation (n - 1) from running sums. For 1, 2, 3
                ' it is sqrt((3*14 - 36)/(3*2)) = 1.
                StdDev = Math.Sqrt((Count * SumCounts - Sum ^ 2) / (Count * (Count - 1.0)))
            End If
            Exit Sub

        Catch ex As Exception
            ' Errors are shown and not rethrown. Callers get whatever outputs had been set
            ' before the failure.
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    '''''' <summary>
    '''''' This computes the statistics used to determine outliers.
    '''''' </summary>
    '''''' <param name="Values">The array of data values being tested.</param>
    '''''' <param name="Mean">The mean of the data values.</param>
    '''''' <param name="StdDev">The standard deviation of the data values.</param>
    '''''' <param name="LowerFence">The lower limit (not lower outlier limit) of the data set.  If there are 
    '''''' less than 2 entries in the array then the LowerFence will be Double.MinValue.</param>
    '''''' <param name="UpperFence">The upper limit (not the upper outlier limit) of the data set.  If
    '''''' there are less than 2 entries in the array then the Upper Fence will be Double.MaxValue.</param>
    '''''' <remarks>All NaN values will be ignored in the computations of the statistics.</remarks>
    Friend Sub CalcStats(ByVal Values() As Double, ByRef Mean As Double, ByRef StdDev As Double, ByRef LowerFence As Double, ByRef UpperFence As Double)
        ' The fences come from a normal curve fitted to the mean and standard deviation, not
        ' from the sorted data.
        Try
            Dim ValueSum As Double = 0.0
            Dim ValueSumSquares As Double = 0.0
            Dim NumPoints As Integer = 0
            For i As Integer = 0 To Values.Length - 1 'Loop for computing stats for z-score
                If Not Double.IsNaN(Values(i)) Then  '1- Check to see that the value is not NaN
                    NumPoints += 1
                    ValueSum += Values(i)
                    ValueSumSquares += (Values(i)) ^ 2
                End If
            Next

            ' With one usable value or none, the fences are the widest Doubles, so no value
            ' falls outside them. Mean and StdDev are left as passed in.
            If NumPoints <= 1 Then
                LowerFence = Double.MinValue
                UpperFence = Double.MaxValue
                Exit Sub
            Else
                Mean = ValueSum / NumPoints
                StdDev = Math.Sqrt((NumPoints * ValueSumSquares - ValueSum ^ 2) / (NumPoints * (NumPoints - 1.0)))

                Dim Q1, Q3, Interquantile As Double

                ' NormalInv(0.25) is about -0.675, so the spread from Q1 to Q3 is about 1.35
                ' SD and the fences sit about 2.7 SD from the mean. Mean 10 and SD 2 give
                ' fences near 4.6 and 15.4.
                Q1 = NormalInv(0.25) * StdDev + Mean
                Q3 = NormalInv(0.75) * StdDev + Mean
                Interquantile = Q3 - Q1

                'Compute the boxplot limits of the data set from q1, q3, and the interquantile range
                LowerFence = Q1 - 1.5 * Interquantile
                UpperFence = Q3 + 1.5 * Interquantile
            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    '''' <summary>
    '''' Calculate the percentiles for the input data set.
    '''' </summary>
    '''' <param name="Values">Array of data values.</param>
    '''' <param name="Percentiles">Array of percentiles for every 5th percent 
    '''' (element 1 is 5th percentile, element 2 is 10th percentile, etc...).</param>
    '''' <remarks></remarks>
    Friend Sub CalcStats(ByVal Values() As Double, ByRef Percentiles As Double())
        ' NaN entries are dropped and the sort works on a copy, so Values keeps its order.
        Dim ValueList As New List(Of Double)
        For Each value As Double In Values
            If Not Double.IsNaN(value) Then ValueList.Add(value)  'Check to see that the value is not NaN
        Next

        'Percentiles
        ValueList.Sort()
        ' There are 19 slots: index j holds the 5*(j+1)th percentile, from the 5th at index 0
        ' to the 95th at index 18.
        ReDim Percentiles(18)
        For i As Integer = 1 To 19
            ' Rank is p(n+1)/100, with linear interpolation between neighbours. For 9 values
            ' the 25th percentile has rank 2.5, halfway between the 2nd and 3rd smallest.
            Dim Rank As Double = i * 5.0 * (ValueList.Count + 1) / 100.0
            ' Ranks outside 1..n report 0.0, not the end value. With 9 values the 5th
            ' percentile (rank 0.5) is 0.0, and empty or all-NaN input gives all zeros.
            If Rank < 1 Or Rank > ValueList.Count Then
                Percentiles(i - 1) = 0.0
            Else
                Dim IntRank As Integer = CInt(Fix(Rank))
                Dim LowerValue As Double = ValueList(IntRank - 1)
                ' Rank exactly n has no upper neighbour to interpolate toward.
                If IntRank = ValueList.Count Then
                    Percentiles(i - 1) = LowerValue
                Else
                    Percentiles(i - 1) = LowerValue + (Rank - IntRank) * (ValueList(IntRank) - LowerValue)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' This fits the equation by minimizing the least squares.  It computes the r-square value and the intercept and slope of the best fit line.
    ''' </summary>
    ''' <param name="Values">The array containing the data to be fit.  The number of rows must be >= 2.
    ''' The two columns contain the X and Y values, respectively.</param>
    ''' <param name="FitType">The functional relationship for the fit.  Choices are Linear, Power, Exponential, and One to One</param>
    ''' <param name="Stats">The statistics used in creating the fit.</param>
    ''' <returns>True if the data limits are not zero and there is more than one point in the data set.  False if any of the coditions are not met.</returns>
    ''' <remarks></remarks>
    Public Function ComputeLeastSquares(ByVal Values(,) As Double, ByVal FitType As enumCurveFit, ByRef Stats As structFitStats) As Boolean
        ' Values is indexed (row, point): row 0 holds X, row 1 holds Y, and points run along
        ' the second dimension. A point with NaN in either row is skipped.
        Try
            Dim XSum As Double
            Dim XSumSq As Double
            Dim YSum As Double
            Dim YSumSq As Double
            Dim XYSum As Double
            Dim AbsDiffSum As Double
            Dim SquareDiffSum As Double
            Dim PotentialDiffSum As Double
            Dim XValue, YValue As Double

            'Initialize data 
            '----------------
            'Initialize Statistics
            With Stats
                .XMin = Double.MaxValue
                .XMax = Double.MinValue
                .YMin = Double.MaxValue
                .YMax = Double.MinValue
                .NumPoints = 0
            End With
            XSum = 0.0
            XSumSq = 0.0
            YSum = 0.0
            YSumSq = 0.0
            XYSum = 0.0
            AbsDiffSum = 0.0
            SquareDiffSum = 0.0
            PotentialDiffSum = 0.0

            'Compute the Sums 
            '----------------
            For i As Integer = 0 To Values.GetLength(1) - 1
                'check for a NaN in the data point
                If (Not Double.IsNaN(Values(0, i)) AndAlso (Not Double.IsNaN(Values(1, i)))) Then

                    'set the values
                    With Stats
                        .NumPoints += 1
                        XValue = Values(0, i)
                        YValue = Values(1, i)

                        'compute max and min values in the data
                        .XMin = Math.Min(.XMin, XValue)
                        .XMax = Math.Max(.XMax, XValue)
                        .YMin = Math.Min(.YMin, YValue)
                        .YMax = Math.Max(.YMax, YValue)

                        'Adjust the X and Y values based on the Fit Type
                        Select Case FitType
                            Case enumCurveFit.Power
                                ' Power fits ln y = a + b ln x, so both values must be
                                ' positive. One bad point aborts the whole fit with a warning
                                ' and returns False.
                                If XValue <= 0 Or YValue <= 0 Then
                                    WarningMsg("Cannot fit logarithmic data to non-positive data", "", Nothing, False, "WRDB Warning")
                                    Return False
                                Else
                                    XValue = Math.Log(XValue)
                                    YValue = Math.Log(YValue)
                                End If
                            Case enumCurveFit.Exponential
                                ' Exponential fits ln y = a + b x, so only Y must be positive.
                                If YValue <= 0 Then
                                    WarningMsg("Cannot fit logarithmic data to non-positive data", "", Nothing, False, "WRDB Warning")
                                    Return False
                                Else
                                    YValue = Math.Log(YValue)
                                End If
                        End Select
                        XSum += XValue
                        XSumSq += XValue ^ 2
                        YSum += YValue
                        YSumSq += YValue ^ 2
                        XYSum += XValue * YValue
                        ' These differences compare Y against X directly, as for a one-to-one
                        ' line, after any log transform.
                        AbsDiffSum += Math.Abs(YValue - XValue)
                        SquareDiffSum += (YValue - XValue) ^ 2
                    End With
                    ' Lets the form process messages during long loops, so other UI events can
                    ' run before the fit finishes.
                    Application.DoEvents()
                End If
            Next

            'Compute the mean difference scores and the RSM Error.
            'Define these statistics shortly after the fit (R-Square) is defined.
            Stats.MeanAbsError = AbsDiffSum / Stats.NumPoints
            Stats.RMSError = Math.Sqrt(SquareDiffSum / Stats.NumPoints)
            Stats.NormRMSError = Stats.RMSError / Math.Sqrt(XYSum / Stats.NumPoints)

            'If we have more than one point and a non zero difference in the X and Y limits then
            'compute the slope, intercept and fit statistics 
            '-----------------------------------------------
            If Stats.NumPoints > 1 And Stats.YMax - Stats.YMin > 0 And Stats.XMax - Stats.XMin > 0 Then

                'Set the line slope and intercept
                Stats.Slope = (XYSum - XSum * YSum / Stats.NumPoints) / (XSumSq - (XSum ^ 2) / Stats.NumPoints)
                Stats.Intercept = (YSum - Stats.Slope * XSum) / Stats.NumPoints

                'Compute the correlation coefficients
                Dim MeanX, MeanY, XDiff, YDiff As Double
                ' The sums are reused as centred sums in a second pass that needs the means.
                ' The NaN skip and the transforms must match the first pass so the same points
                ' are used.
                XSumSq = 0.0
                YSumSq = 0.0
                XYSum = 0.0
                MeanX = XSum / Stats.NumPoints
                MeanY = YSum / Stats.NumPoints

                For i As Integer = 0 To Values.GetLength(1) - 1
                    If Double.IsNaN(Values(0, i)) OrElse Double.IsNaN(Values(1, i)) Then Continue For
                    XValue = Values(0, i)
                    YValue = Values(1, i)
                    Select Case FitType
                        Case enumCurveFit.Power
                            ' No positivity check is needed here: the first pass already
                            ' returned False on any non-positive value.
                            XValue = Math.Log(XValue)
                            YValue = Math.Log(YValue)
                        Case enumCurveFit.Exponential
                            YValue = Math.Log(YValue)
                    End Select
                    XDiff = XValue - MeanX
                    YDiff = YValue - MeanY
                    XSumSq += XDiff ^ 2
                    YSumSq += YDiff ^ 2
                    XYSum += XDiff * YDiff
                    PotentialDiffSum += (Math.Abs(XValue - MeanY) + Math.Abs(YValue - MeanY)) ^ 2
                Next
                ' The absolute value makes a falling line report the same strength as a rising
                ' one. This is r, not r squared.
                Stats.CorrCoef = Math.Abs(XYSum / Math.Sqrt(XSumSq * YSumSq))
                Stats.IndexOfAgreement = 1 - SquareDiffSum / PotentialDiffSum
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Skew bends the normal quantile through a cube. With Prob 0.5 and Skew 1, z is 0 and the
    ''' result is 2*(35/36)^3 - 2, about -0.16. Skew 0 uses the normal quantile itself, which
    ''' also avoids dividing by zero.
    ''' </summary>
    Friend Function LP3(ByVal Prob As Double, ByVal Skew As Double) As Double
        Try
            Dim V2 As Double = NormalInv(Prob)
            If Skew = 0 Then
                LP3 = V2
            Else
                LP3 = 2 / Skew * (1 + Skew * V2 / 6 - Skew ^ 2 / 36) ^ 3 - 2 / Skew
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            LP3 = 0
        End Try
    End Function

    '''''' <summary>
    '''''' Compute probability values from input values
    '''''' </summary>
    '''''' <param name="z">Value being transformed to probability space</param>
    '''''' <returns>Probability from input value</returns>
    '''''' <remarks></remarks>
    Friend Function Normal(ByVal z As Double) As Double
        Try

            ' Phi(z) = (1 + erf(z/sqrt 2)) / 2, with negative z taken by symmetry. In VB 1 / 2
            ' is floating division, so this is sqrt(0.5). Normal(0) is 0.5 and Normal(1.96) is
            ' about 0.975.
            If z < 0 Then
                Normal = (1 - 0.5 * (1 + ERF(Math.Abs(z) * Math.Sqrt(1 / 2))))
            Else
                Normal = 0.5 * (1 + ERF(Math.Abs(z) * Math.Sqrt(1 / 2)))
            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Normal = 0
        End Try
    End Function

    '''''' <summary>
    '''''' Converts probability values to the normalized space.
    '''''' </summary>
    '''''' <param name="Prob">Value being transformed to probability space </param>
    '''''' <returns>Approximate inverse of the normal cumulative distribution function.</returns>
    '''''' <remarks></remarks>
    Friend Function NormalInv(ByVal Prob As Double) As Double
        Try
            'If prob goes outside the range of 0..1 return 0.0
            If Prob <= 0.0 Or Prob >= 1.0 Then
                Return 0.0
            End If

            'Catch condition of prob = 0.5
            If Prob = 0.5 Then
                Return 0.0
            End If

            ' This is a rational approximation in the folded tail variable p = -ln(2 min(Prob,
            ' 1 - Prob)). The sign is set afterward so the result is antisymmetric about 0.5.
            ' Prob 0.25 gives about -0.675.
            Dim p As Double
            If Prob < 0.5 Then
                p = -Math.Log(2.0 * Prob)
            Else
                p = -Math.Log(2.0 * (1.0 - Prob))
            End If
            Dim z As Double = -Math.Sqrt(p * p * ((4.0 * p + 100.0) * p + 205.0) / (((2.0 * p + 56.0) * p + 192.0) * p + 131.0))
            If Prob > 0.5 Then
                z = -z
            End If
            Return z

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return 0
        End Try
    End Function

    '''''' <summary>
    '''''' Compute the error function.
    '''''' </summary>
    '''''' <param name="X"></param>
    '''''' <returns></returns>
    '''''' <remarks></remarks>
    Public Function ERF(ByVal X As Double) As Double
        ' A power series is used below |X| = 3.5 and an asymptotic expansion beyond it. Eps
        ' stops the series once a term is negligible next to the running sum.
        Dim Eps As Double = 1.0E-11

        'Compute x^2
        Dim x2 As Double = X * X

        'Check the value of x and choose entry based on value
        If Math.Abs(X) < 3.5 Then
            Dim Reslt As Double = 1.0
            Dim r As Double = 1.0

            ' At most 50 terms are used, and the loop may stop earlier on Eps.
            For n As Short = 1 To 50
                r = r * x2 / (n + 0.5)
                Reslt += r
                If Math.Abs(r) <= Math.Abs(Reslt) * Eps Then
                    Exit For
                End If
            Next n

            Dim ans As Double = 2.0 / Math.Sqrt(Math.PI) * X * Math.Exp(-x2)
            Return ans * Reslt
        Else
            Dim Reslt As Double = 1.0
            Dim r As Double = 1.0
            ' The asymptotic terms shrink only while n stays below about X^2, which is 12.25
            ' at the 3.5 cut-off. The term count is therefore fixed rather than tested against
            ' Eps.
            For n As Short = 1 To 12
                r = -r * (n - 0.5) / x2
                Reslt += r
            Next n

            Dim ans As Double = Math.Exp(-x2) / (Math.Abs(X) * Math.Sqrt(Math.PI))
            ERF = 1.0 - ans * Reslt

            ' The expansion uses |X|, so erf(-x) = -erf(x) is applied last.
            If (X < 0) Then ERF = -ERF
        End If
    End Function

    '''''' <summary>
    '''''' Calculation of the normal cumulative distribution function.  The original Fortran code came from Numerical Recipes in Fortran page 214.
    '''''' </summary>
    '''''' <param name="Z">Double value in the normal space for which the probability (area under the curve) is being calculated.
    ''''''Actually the probability returned is always (1 - the probability)!</param>
    '''''' <returns>Double value for the probability (actually 1-probability) in the transformed space.</returns>
    '''''' <remarks>This algorithm is appropriate for producing a p-value from the z-score when doing a hypothesis testing using the z-score.</remarks>
    Public Function Normal_Cumulative(ByVal Z As Double) As Double
        Try
            ' The polynomial in t gives the tail area beyond |Z|, and for Z > 0 that is turned
            ' into the area below Z. So the result is the area below Z for every Z: 0.5 at 0,
            ' about 0.975 at 1.96 and about 0.025 at -1.96.
            Dim t As Double = 1 / (1 + 0.2316419 * Math.Abs(Z))
            Normal_Cumulative = Normal_density(Math.Abs(Z)) * (0.31938153 * t - 0.356563781 * t ^ 2 + 1.781477937 * t ^ 3 - 1.821255978 * t ^ 4 + 1.330274429 * t ^ 5)
            If Z > 0 Then
                Normal_Cumulative = 1 - Normal_Cumulative
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Normal_Cumulative = 0
        End Try
    End Function

    '''''' <summary>
    '''''' Calculation of the density at a specific point in the normalized data distribution.
    '''''' </summary>
    '''''' <param name="Z">Double value in the normal space for which the the density (area under the curve) is being calculated.  
    '''''' Actually the probability returned is always (1 - the probability)</param>
    '''''' <returns>Double value for the probability (actually 1-probability) in the transformed space.</returns>
    '''''' <remarks>This algorithm is appropriate for producing a p-value from the z-score when doing a hypthesis testing using the z-score.</remarks>
    Public Function Normal_density(ByVal Z As Double) As Double
        Try
            ' This is the standard normal density, about 0.3989 at Z = 0.
            Return Math.Exp(-Z * Z / 2) / Math.Sqrt(2 * Math.PI)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            ' Nothing converts to 0.0 for a Double return.
            Return Nothing
        End Try
    End Function

End Module
