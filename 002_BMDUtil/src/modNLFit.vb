Imports WRDB.Data

''' <summary>
''' All fitting routines index arrays from 1 to N or M; element 0 is allocated but never read.
''' </summary>
Module modNLFit
    ' Non-Linear Fit routines: used to compute "Fit Sine Curve" results

    Friend SineCurvePeriod As Double
    ''' <summary>
    ''' ComputeSineCurve treats an iteration count equal to this value as failure to converge.
    ''' </summary>
    Friend MaxIterations As Integer = 100 ' default to 100, can be changed for testing, etc.


    ' Method to iteratively fit sine curve
    Friend Function ComputeSineCurve(ByRef Date_Time As Double(), ByVal Value As Double(), ByRef CM As Double, ByRef CA As Double, ByRef CC As Double, ByRef Period As Double, ByRef StdDev As Double, ByRef Description As String) As Boolean
        ' Returns True only after a fit that neither hits the iteration cap nor ends on a bound,
        ' and sets CM, CA, CC only then. Parameter slots are 1 mean, 2 amplitude, 3 phase.
        Dim IRESP As Integer
        Dim SameBound As Boolean

        Try
            Dim tDateTime(), tValue() As Double
            Dim y0(3), y1(3), y2(3), P(3), STDDEV1(3) As Double
            Dim M As Integer
            M = 0
            Dim minvalue As Double = Double.MaxValue
            Dim maxvalue As Double = Double.MinValue

            ' ReDim to Length gives Length + 1 elements, so the data fits slots 1..M as NLFIT
            ' expects.
            ReDim tDateTime(Date_Time.Length)
            ReDim tValue(Value.Length)
            M = Date_Time.Length

            For IDX As Integer = 1 To M
                tDateTime(IDX) = Date_Time(IDX - 1)
                tValue(IDX) = Value(IDX - 1)
                minvalue = Math.Min(minvalue, tValue(IDX))
                maxvalue = Math.Max(maxvalue, tValue(IDX))
            Next IDX

            ' Seeds and bounds come from the data range. For values 2 to 10: mean seeded 6 within
            ' 2..10, amplitude seeded 4 within 0..4, phase seeded Pi within 0..2*Pi. If all values
            ' are equal, the amplitude range collapses to zero and the fit ends on a bound.
            y0(1) = (minvalue + maxvalue) / 2.0#
            y1(1) = minvalue
            y2(1) = maxvalue
            y0(2) = (maxvalue - minvalue) / 2.0#
            y1(2) = 0.0#
            y2(2) = (maxvalue - minvalue) / 2.0#
            y0(3) = System.Math.PI
            y1(3) = 0.0#
            y2(3) = 2.0# * System.Math.PI
            ' USERFUNC fits with this period, as the residuals below use Period as given.
            SineCurvePeriod = Period

            ' NLFIT takes the upper bounds before the lower ones, hence y2 then y1.
            NLFIT(3, M, tDateTime, tValue, y0, y2, y1, P, STDDEV1, IRESP)

            Dim mText As String
            ' VB literals do not interpret \n, \t or \b; they stay as two-character text in this
            ' string.
            mText = "\n\nTry the following approaches to achieve an acceptable curve fit:\n\n" & _
                "\t\b Adjust or delete outlier data points\n" & _
                "\t\b Try a different curve fit (fewer parameters are easier to fit)\n" & _
                "\t\b Adjust your seed, minimum and maximum values.\n" & _
                "\t\b Try to get a good starting 'eye-ball' fit before recalculating."

            ' if max. number of iterations reached, output error message and exit
            If (IRESP = MaxIterations) Then
                ' NLFIT returns its iteration count. A count equal to the cap means it stopped on
                ' the cap rather than on its change tests.
                MessageBox.Show(ToFmt(String.Format("The non-linear curve-fit algorithm was unable to converge on a solution in the maximum number of iterations ({0}).{1}", MaxIterations, mText)), "Non-Linear Curve Fit Non-Convergence Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False 'Exit Function
            End If

            'Check for either the Amplitude or mean = one of the limit bounds (within 0.0001 tolerance)
            For IDX As Integer = 1 To 2
                ' Absolute tolerance against each lower and upper bound, not applied to the phase.
                ' An amplitude of 0.00005 counts as sitting on its lower bound 0.
                If (System.Math.Abs(P(IDX) - y1(IDX)) < 0.0001 Or System.Math.Abs(P(IDX) - y2(IDX)) < 0.0001) Then
                    SameBound = True
                End If
            Next
            ' If the number of Iterations ever reached 1, set the flag to output error message
            If SameBound Or IRESP = 1 Then
                ' One iteration means the loop ended on its first pass, either with no accepted
                ' step or with changes below SCHECK's threshold.
                MessageBox.Show(ToFmt(String.Format("The non-linear curve-fit algorithm stopped after {0} iterations with one or more parameters set to the minimum or maximum allowable value, indicating that an acceptable solution could not be found.{1}", IRESP, mText)), "Non-Linear Curve Fit Non-Convergence Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False 'Exit Function
            End If

            ' Residuals are model minus observation. The deviation is taken about their mean with
            ' an M - 1 divisor; with a single point it computes zero over zero and gives NaN, not
            ' an exception.
            Dim SUM As Double = 0.0#
            Dim SUM2 As Double = 0.0#
            For IDX As Integer = 1 To M
                Dim DEV As Double = P(1) + P(2) * System.Math.Sin(2 * System.Math.PI / Period * tDateTime(IDX) + P(3)) - tValue(IDX)
                SUM = SUM + DEV
                SUM2 = SUM2 + DEV * DEV
            Next IDX
            ' Compute Standard Deviation for the Residuals
            ' calculation according to Numerical Recipes In C, 15.2 (p. 507) gives same answer as Excel
            ' same equation used in Excel STDEV function and Stat Point results for Response variable below
            StdDev = Math.Sqrt((M * SUM2 - SUM * SUM) / (M * (M - 1.0#)))

            ' Format the Description. Show iterations to give the user an idea if we have problems with the precision of the seed values
            Description = String.Format("Iterations: {0}\n" & _
                "No. of points: {1}\n" & _
                "Period: {2}\n" & _
                "Mean = {3:N4}\n" & _
                "Amplitude = {4:N4}\n" & _
                "Phase Angle = {5:N4}\n" & _
                "Std Dev Mean = {6:N4}\n" & _
                "Std Dev Amp. = {7:N4}\n" & _
                "Std Dev Phase = {8:N4}\n" & _
                "Std Dev Residuals = {9:N4}", _
                IRESP, M, Period, P(1), P(2), P(3), STDDEV1(1), STDDEV1(2), STDDEV1(3), StdDev)


            ' Display sinecurve results
            MessageBox.Show(ToFmt(String.Format("Form of the equation is:\n\n" & _
                    "\tY = M + A * sin(2*Pi/{0} * T + C)\n\n" & _
                    "where:\tM = mean value\n" & _
                    "\tA = amplitude\n" & _
                    "\tC = phase angle\n" & _
                    "\tY = predicted value\n" & _
                    "\tT = Julian date (1/1/1900 00:00 = 1.00).\n\n" & _
                    "Results of non-linear solution fit:\n\n{1}", Period, Description)), "Fit Sine Curve Results", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' CM, CA and CC are written only here, so on any False return the caller's values stay
            ' as they were.
            CM = P(1)
            CA = P(2)
            CC = P(3)
            Return True

        Catch ex As Exception
            ' Any exception, including an index error when Value is shorter than Date_Time, is
            ' shown and reported as a failed fit.
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        End Try
    End Function


    ' Calculates user-defined function to be minimized
    Private Sub USERFUNC(ByRef k As Integer, ByRef X() As Double, ByRef p() As Double, ByRef Y As Double)
        Static C, cotfi, PZ As Double
        Static W As Double

        C = p(3)              ' phase angle
        cotfi = p(2)   ' amplitude
        PZ = p(1)        ' mean
        ' The period comes from the module field, so SineCurvePeriod must be set before NLFIT
        ' runs. The Static locals are reassigned on every call and carry nothing between calls.
        W = (System.Math.PI * 2) / SineCurvePeriod
        Y = PZ + cotfi * System.Math.Sin((W * X(k)) + C)
        ' Sin uses radians as the angle of measure

    End Sub



    '***********************************************************************
    Public Sub DECOMPOSE(ByRef N As Integer, ByRef EMATRIX() As Double, ByRef BMATRIX(,) As Double)
        ' THIS SUBROUTINE DECOMPOSES AN N*N SYMMETRIC MATRIX,
        ' WHOSE LOWER TRIANGLE IS STORED IN THE LOWER TRIANGLE
        ' OF BMATRIX INTO A DIAGONAL MATRIX EMATRIX AND A LOWER,
        ' UNIT TRIANGULAR MATRIX BMATRIX, USING GIVENS TRANS-
        ' FORMATIONS AND THE SQUARE-ROOT FREE MODIFIED CHOLESKY
        ' TECHNIQUE.
        Dim C1, SI, C, T, COT, G1, EPSX, Z1, Z0 As Double
        ' Rotates pairs of columns until every pair is orthogonal, then stores each column length
        ' in EMATRIX and leaves unit columns in BMATRIX. FIND combines them as B * diag(1/(E +
        ' XMY)) * B^T.
        Dim II As Integer
        Dim H1, H0, G, L As Double
        Dim I, N1, M, IT, KIT As Integer

        Dim Eps As Double = 0.00000001
        KIT = 10

        IT = 0
        ' M is the number of column pairs, N*(N-1)/2, e.g. 3 for N = 3. N1 counts pairs in a row
        ' that needed no rotation; any rotation resets it. The loop stops once M pairs pass
        ' untouched or after KIT sweeps.
        M = N * (N - 1) / 2
        N1 = M
        Do
            IT = IT + 1
            For I = 1 To N - 1
                Dim K As Double = I + 1
                For L = K To N
                    G = 0.0#
                    H0 = 0.0#
                    H1 = 0.0#
                    For II = 1 To N
                        Z0 = BMATRIX(II, I)
                        Z1 = BMATRIX(II, L)
                        G = G + Z0 * Z1
                        H0 = H0 + Z0 * Z0
                        H1 = H1 + Z1 * Z1
                    Next II
                    EPSX = System.Math.Sqrt(H1 * H0)
                    If EPSX > 0.0# Then
                        G1 = System.Math.Abs(G / EPSX)
                    Else
                        G1 = 0.0#
                    End If
                    G = G + G
                    COT = H0 - H1
                    If G1 > Eps Or COT < 0.0# Then
                        If System.Math.Abs(COT) >= System.Math.Abs(G) Then
                            T = System.Math.Abs(G / COT)
                            C = 1.0# / System.Math.Sqrt(1.0# + T * T)
                            SI = T * C
                        Else
                            T = System.Math.Abs(COT / G)
                            SI = 1.0# / System.Math.Sqrt(1.0# + T * T)
                            C = SI * T
                        End If
                        ' Half-angle step: C held the cosine of twice the rotation angle, and
                        ' these two lines turn it into the cosine and sine of the angle itself.
                        C = System.Math.Sqrt((1.0# + C) / 2.0#)
                        SI = SI / (C + C)
                        If COT < 0.0# Then
                            C1 = C
                            C = SI
                            SI = C1
                        End If
                        If G < 0.0# Then SI = -SI
                        For II = 1 To N
                            C1 = BMATRIX(II, I)
                            BMATRIX(II, I) = BMATRIX(II, L) * SI + C1 * C
                            BMATRIX(II, L) = BMATRIX(II, L) * C - C1 * SI
                        Next II
                        N1 = M
                    Else
                        N1 = N1 - 1
                    End If
                Next L
            Next I
        Loop Until (N1 <= 0 Or IT = KIT)

        For I = 1 To N
            EMATRIX(I) = 0.0#
            For II = 1 To N
                EMATRIX(I) = EMATRIX(I) + BMATRIX(II, I) * BMATRIX(II, I)
            Next II
            EMATRIX(I) = System.Math.Sqrt(EMATRIX(I))
        Next I

        For I = 1 To N
            ' Zero-length columns are left unscaled to avoid division by zero. With no damping,
            ' FIND skips them.
            If EMATRIX(I) <> 0.0# Then
                For II = 1 To N
                    BMATRIX(II, I) = BMATRIX(II, I) / EMATRIX(I)
                Next II
            End If
        Next I
    End Sub


    '***********************************************************************
    '  This subroutine, which calls subroutine FILL, checks
    '  if the sum of functions of each of the N parameters
    '  (which are cancelled in the Mth equation) over all M
    '  experimental points is greater than zero for each parameter.
    '  If not IRESP=0, i.e. this parameter is set constant.
    '  Otherwise EXPLORE calls subroutine DECOMPOSE which
    '  decomposes the information matrix
    Sub EXPLORE(ByRef N As Integer, ByRef M As Integer, ByRef X() As Double, ByRef Y() As Double, _
                ByRef P() As Double, ByRef GMATRIX() As Double, ByRef d() As Double, ByRef XINFO(,) As Double, _
                ByRef EMATRIX() As Double, ByRef CMATRIX(,) As Double, ByRef BMATRIX(,) As Double, ByRef IRESP As Integer)
        ' Builds the information matrix at P. Only when every parameter has a nonzero derivative
        ' somewhere does it decompose a scaled copy; with IRESP = 0, EMATRIX and BMATRIX keep
        ' their previous contents.
        Dim I, J As Integer

        FILL(N, M, X, Y, P, GMATRIX, d, XINFO, IRESP)
        If (IRESP <> 0) Then
            For J = 1 To N
                For I = J To N
                    ' Scales to unit diagonal. For XINFO(1,1) = 4, XINFO(2,2) = 9, XINFO(1,2) = 3
                    ' this gives CMATRIX(1,2) = 3 / 2 / 3 = 0.5.
                    CMATRIX(J, I) = XINFO(J, I) / d(J) / d(I)
                    CMATRIX(I, J) = CMATRIX(J, I)
                Next I
            Next J
            For J = 1 To N
                For I = 1 To N
                    ' DECOMPOSE overwrites BMATRIX, so it works on a copy.
                    BMATRIX(J, I) = CMATRIX(J, I)
                Next I
            Next J
            DECOMPOSE(N, EMATRIX, BMATRIX)
        End If
    End Sub

    ' -- end of subroutine EXPLORE -- 

    '***********************************************************************
    '  This subroutine changes one of the N parameters and calculates
    '  all M functions for that particular set of parameters x.
    '  The information matrix is calculated for each of the N
    '  parameters  and is returned as  xinfo(n,n) matrix.
    Sub FILL(ByRef N As Integer, ByRef M As Integer, ByRef X() As Double, _
             ByRef y1() As Double, ByRef P() As Double, ByRef GMATRIX() As Double, _
             ByRef d() As Double, ByRef XINFO(,) As Double, ByRef IRESP As Integer)

        ' XINFO collects the sum of derivative products over all points, and GMATRIX collects the
        ' derivatives times the residual (model minus observation). d holds the square roots of
        ' the diagonal.
        Dim T As Double
        Dim I, J, K As Integer
        Dim y2 As Double

        '  XINFO  - information matrix
        '  IRESP  - response, if =0 then information
        '           matrix is never positive definite
        '  Y2 - value of the function f(x,p) at point k
        '  DIFX.. vector of derivatives of f(x,p) with respect to p(k)

        Dim DIFX() As Double
        ReDim DIFX(N)
        ' IRESP stays 1 unless some parameter's derivative is zero at every point, which makes its
        ' d zero.
        IRESP = 1
        For I = 1 To N
            For J = I To N
                XINFO(I, J) = 0.0#
            Next J
            GMATRIX(I) = 0.0#
        Next I
        For K = 1 To M
            PARDIF(N, K, X, P, DIFX)
            USERFUNC(K, X, P, y2)
            T = y2 - y1(K)
            For I = 1 To N
                ' Only the upper triangle is accumulated; the loop below mirrors it.
                For J = I To N
                    XINFO(I, J) = XINFO(I, J) + DIFX(I) * DIFX(J)
                Next J
                GMATRIX(I) = GMATRIX(I) + DIFX(I) * T
            Next I
        Next K
        For I = 1 To N
            d(I) = System.Math.Sqrt(XINFO(I, I))
            ' sets IRESP=0 if information matrix is
            ' indeterminate
            If (d(I) = 0.0#) Then IRESP = 0
            For J = 1 To I - 1
                XINFO(I, J) = XINFO(J, I)
            Next J
        Next I
        Array.Clear(DIFX, 0, DIFX.Length)
    End Sub

    ' -- end of subroutine FILL


    Sub FIND(ByRef N As Integer, ByRef EMATRIX() As Double, ByRef BMATRIX(,) As Double, _
             ByRef d() As Double, ByRef XINV(,) As Double, ByRef GMATRIX() As Double, _
             ByRef p() As Double, ByRef P1() As Double, ByRef XMY As Double)

        ' Forms XINV = D^-1 B diag(1/(E + XMY)) B^T D^-1, a damped inverse of XINFO, and steps P1
        ' = p - XINV * GMATRIX. A larger XMY shortens the step.
        Dim SUM As Double
        Dim I, J, K As Integer

        For I = 1 To N
            For J = I To N
                SUM = 0.0#
                For K = 1 To N
                    ' With no damping, directions whose EMATRIX is 1E-6 or less are dropped
                    ' instead of dividing by a near-zero value.
                    If (XMY > 0.0# Or (XMY = 0.0# And EMATRIX(K) > 0.000001)) Then _
                        SUM = SUM + BMATRIX(I, K) * BMATRIX(J, K) / d(I) / d(J) / (EMATRIX(K) + XMY)
                Next K
                XINV(I, J) = SUM
                XINV(J, I) = SUM
            Next J
        Next I
        For I = 1 To N
            SUM = 0.0#
            For J = 1 To N
                SUM = SUM - XINV(I, J) * GMATRIX(J)
            Next J
            P1(I) = p(I) + SUM
        Next I

    End Sub

    ' -- end of subroutine FIND --

    '***********************************************************************
    ' This subroutine performs the modified least squares method of minimizing the given function
    '  of N parameters and M experimental points
    Sub NLFIT(ByRef N As Integer, ByRef M As Integer, ByRef X() As Double, ByRef y() As Double, _
              ByRef Pi() As Double, ByRef PU() As Double, ByRef PL() As Double, ByRef POPT() As Double, _
              ByRef SDev() As Double, ByRef NITER As Integer)
        '  N - number of parameters
        '  M - number of experimental points
        '  NITER - output, it gives the number of iterations
        '  PL - vector of lower bound of parameters p
        '  PU - vector of upper bound of parameters p
        '  POPT - vector of optimal parameters p
        '  SDEV - standard deviations of parameters

        Dim I As Integer
        Dim Flag, Flag1, Flag2, IRESP As Integer
        Dim R, R0 As Double
        Dim TOUT As Double
        Dim NITERMX As Integer
        Dim REPS As Double
        Dim TL As Double
        Dim PI2() As Double
        Dim FDENOM As Double

        Dim PL1() As Double
        Dim P1() As Double
        Dim EMATRIX() As Double
        Dim GMATRIX() As Double
        Dim d() As Double
        Dim BMATRIX(,) As Double
        Dim XINV(,) As Double
        Dim CMATRIX(,) As Double
        Dim XINFO(,) As Double


        ReDim PI2(N), PL1(N), P1(N), EMATRIX(N), GMATRIX(N), d(N), _
    BMATRIX(N, N), XINV(N, N), CMATRIX(N, N), XINFO(N, N)

        NITERMX = MaxIterations 'global max iterations
        ' A trial is accepted if its sum of squares exceeds the current one by less than REPS.
        ' Damping TOUT grows tenfold per rejected trial up to TL; starting from 0.01, that allows
        ' at most 9 trials.
        REPS = 0.0001
        TL = 1000000.0#
        TOUT = 0.01
        NITER = 0
        For I = 1 To N
            PI2(I) = Pi(I)
            PL1(I) = PI2(I)
        Next I
        SQUARESUM(M, PI2, X, y, FDENOM)
        R0 = FDENOM
        ' loop for consequent iterations
        Do
            ' Iteration stops on the cap, when no trial is accepted (Flag = 0), or when SCHECK
            ' finds no parameter or sum change above 1E-5 relative.
            Flag = 0
            EXPLORE(N, M, X, y, PI2, GMATRIX, d, XINFO, EMATRIX, CMATRIX, _
                BMATRIX, IRESP)
            NITER = NITER + 1
            ' The hyperplane tangential to the surface of the given function in the space of N+1 variables (N parameters
            '  and one axis of the value of the function) is considered in the vicinity of the point
            If (IRESP <> 0) Then
                Do While (TOUT <= TL And Flag = 0)
                    FIND(N, EMATRIX, BMATRIX, d, XINV, GMATRIX, PI2, P1, TOUT)
                    Flag1 = 1
                    For I = 1 To N
                        ' Bounds are strict, so a trial equal to either bound is rejected. The
                        ' seed itself is never checked.
                        If (P1(I) >= PU(I) Or P1(I) <= PL(I)) Then Flag1 = 0
                    Next I
                    If (Flag1 = 1) Then
                        SQUARESUM(M, P1, X, y, R)
                        If (R < FDENOM + REPS) Then
                            Flag = 1
                            ' The previous sum and parameters are kept in R0 and PL1 so SCHECK can
                            ' measure this step's change.
                            R0 = FDENOM
                            FDENOM = R
                            ' Dividing by 100 before the multiply below leaves a net tenfold cut
                            ' after success, e.g. 0.01 becomes 0.001 for the next iteration.
                            TOUT = TOUT / 100.0#
                            For I = 1 To N
                                PL1(I) = PI2(I)
                                PI2(I) = P1(I)
                            Next I
                        End If
                    End If
                    ' loops until it finds better parameters at which the function is smaller to minimize
                    TOUT = TOUT * 10.0#
                Loop
            End If
            ' calculates  statistics
            SCHECK(N, PI2, PL1, FDENOM, R0, Flag2)
            ' continues with iterations while the parameters or the sum of squares still change
        Loop Until (NITER = NITERMX Or Flag = 0 Or Flag2 = 0)
        ' After an accepted step, the matrices still describe the previous point, so they are
        ' rebuilt at the final parameters.
        If (Flag = 1) Then _
            EXPLORE(N, M, X, y, PI2, GMATRIX, d, XINFO, EMATRIX, CMATRIX, BMATRIX, IRESP)
        ' CALCULATES THE ACTUAL VARIANCE OF THE SOLUTION
        If (IRESP <> 0) Then
            ' XINV here includes the last damping TOUT, so the reported deviations come from a
            ' damped inverse.
            FIND(N, EMATRIX, BMATRIX, d, XINV, GMATRIX, PI2, P1, TOUT)
            ' Deviations need more points than parameters; otherwise SDev is left as passed. With
            ' 10 points and 3 parameters the divisor is 7.
            If (M > N) Then
                For I = 1 To N
                    SDev(I) = System.Math.Sqrt(XINV(I, I) * FDENOM / (M - N))
                Next I
                SCHECK(N, P1, PI2, FDENOM, R, Flag2)
            End If
        End If
        For I = 1 To N
            ' POPT is filled whether or not the loop converged; the caller decides acceptance.
            POPT(I) = PI2(I)
        Next I
        Array.Clear(PI2, 0, PI2.Length)
        Array.Clear(PL1, 0, PL1.Length)
        Array.Clear(P1, 0, P1.Length)
        Array.Clear(EMATRIX, 0, EMATRIX.Length)
        Array.Clear(GMATRIX, 0, GMATRIX.Length)
        Array.Clear(d, 0, d.Length)
        Array.Clear(BMATRIX, 0, BMATRIX.Length)
        Array.Clear(XINV, 0, XINV.Length)
        Array.Clear(CMATRIX, 0, CMATRIX.Length)
        Array.Clear(XINFO, 0, XINFO.Length)
    End Sub
    ' -- end of subroutine NLFIT -- 

    '***********************************************************************
    Sub PARDIF(ByRef N As System.Int32, ByRef k As Integer, ByRef X() As Double, _
               ByRef p() As Double, ByRef DIF() As Double)
        '  This routine approximates first derivatives of the function
        '  y(x,p) with respect to p. Approximation is a central difference.
        Dim C1, C2, PJ, g1 As Double
        Dim J As Integer
        Dim RELSTEP As Double

        Dim P1() As Double
        Dim P2() As Double

        ReDim P1(N), P2(N)
        ' The step is 1% of the parameter, or 0.01 when it is zero; e.g. a phase of 3.0 is probed
        ' at 2.97 and 3.03.
        RELSTEP = 0.01

        For J = 1 To N
            P1(J) = p(J)
            P2(J) = p(J)
        Next J
        For J = 1 To N
            PJ = p(J)
            g1 = RELSTEP * PJ
            If (PJ = 0.0#) Then g1 = RELSTEP
            P1(J) = PJ + g1
            P2(J) = PJ - g1
            USERFUNC(k, X, P1, C1)
            USERFUNC(k, X, P2, C2)
            DIF(J) = (C1 - C2) / 2.0# / g1
            ' Restoring the slot keeps each derivative to a change in one parameter only.
            P1(J) = PJ
            P2(J) = PJ
        Next J
        Array.Clear(P1, 0, P1.Length)
        Array.Clear(P2, 0, P2.Length)
    End Sub

    ' -- end of subroutine PARDIF -- 

    '***********************************************************************
    Sub SCHECK(ByRef N As Integer, ByRef Q1() As Double, ByRef Q2() As Double, _
               ByRef FQ1 As Double, ByRef FQ2 As Double, ByRef ISIG As Integer)
        Dim i As Integer
        Dim DMN As Double

        ' ISIG = 1 while any nonzero parameter or the sum of squares changed by more than DMN
        ' relative to its new value.
        DMN = 0.00001
        ISIG = 0

        For i = 1 To N
            ' Zero parameters are skipped to avoid dividing by zero, so their changes are never
            ' tested.
            If (Q1(i) <> 0.0#) Then
                If (Math.Abs(1.0# - Q2(i) / Q1(i)) > DMN) Then ISIG = 1
            End If
        Next i
        ' A near-zero FQ2 ends the test as converged, overriding any parameter change.
        If (System.Math.Abs(FQ2) < 1.0E-16) Then
            ISIG = 0
            Return
        End If
        If (Math.Abs(1.0# - FQ2 / FQ1) > DMN) Then ISIG = 1
    End Sub
    ' -- end of subroutine SCHECK --

    '***********************************************************************


    ' this routine calculates the sum of squares of the M differences between
    ' the function value given in subroutine USERFUNC(k,x,p,fkvalue) and y1(k)
    Sub SQUARESUM(ByRef M As Integer, ByRef p() As Double, ByRef X() As Double, _
                  ByRef y1() As Double, ByRef SQRSUM As Double)
        Dim k As Integer
        Dim fkvalue As Double
        SQRSUM = 0.0#
        ' Unweighted sum over points 1 to M.
        For k = 1 To M
            USERFUNC(k, X, p, fkvalue)
            SQRSUM = SQRSUM + (fkvalue - y1(k)) ^ 2
        Next k

    End Sub

    ' -- end of subroutine SQUARESUM --


End Module
