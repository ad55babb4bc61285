Option Strict On
Imports System.Windows.Forms

Namespace DorteVan
''' <summary>
''' Construct, call FilterValue for each point in X order, and write out the returned point whenever
''' it returns True. Then call LastFilterValue once for the final point. Output lags one point
''' behind input.
''' </summary>
Friend Class clsFilter
    '1.) Set values before comparing 
    '2.) FilterValue till IsLastPoint is true
    '3.) Then OK to FilterLastValue
    'To change the slop applied in arc region, change _dSlope after "setting" values
    Private _dSlope As Single       'Only applied in the arc region
    Private _dXMin As Single        'Ignoring all points less in lineal distance than this value will be thrown away
    Private _dXMax As Single        'No filtering for X increments greater than this value
    Private _NumValues As Integer   'Just a count
    Private _LastY As Single
    Private _LastX As Single
    Private _LastFilterY As Single
    Private _LastFilterX As Single
    Private _LastSlope As Single
    Private _SacredY As Single      'Any point above this does not get filtered
    Private Reason As enumReason    'for debugging
    Private Enum enumReason
        FirstPoint
        LastPoint
        LTdXMin
        GTdXMax
        GTdSlope
        Swallowed
        Sacred
    End Enum
    Friend Sub New(dSlope As Single, dXMin As Single, dXMax As Single, SacredY As Single)
        'dSlope is the tan (slope of line on a rise/run basis) 
        'dMax is the maximum interpolation distance
        _dSlope = dSlope
        _dXMin = dXMin
        _dXMax = dXMax
        _SacredY = SacredY
        _NumValues = 0
    End Sub
    Friend Function FilterValue(ByRef ThisX As Single, ByRef ThisY As Single) As Boolean
        'Sends back <true> if point below dslope OR (ThisX,ThisY) is last point and is below _dxmax.
        'Otherwise, returns false
        'IMPORTANT NOTE: if returning true, ThisY gets the value of PREVIOUS Y
        '                   (writing out an arbitrary filter point)
        Dim ptX As Single
        Dim ptY As Single
        Try
            ptY = ThisY
            ptX = ThisX
            _NumValues += 1
            ' The first point is always kept, returned as given, with a starting slope of 0.
            If _NumValues = 1 Then
                'Intialize everything
                _LastY = ThisY
                _LastX = ThisX
                _LastFilterY = ThisY
                _LastFilterX = ThisX
                _LastSlope = 0.0F
                Reason = enumReason.FirstPoint
                Return True
            End If

            'Calc difference from last real
            Dim RunX As Single = ThisX - _LastX
            Dim RiseY As Single = ThisY - _LastY
            ' A zero RunX gives Infinity or NaN, not an exception, so the Catch is not reached. A
            ' NaN slope change fails the ">" test below.
            Dim Slope As Single = RiseY / RunX  'tan theta in slpe formular
            Dim dSlopeChange As Single = Math.Abs(Slope - _LastSlope)

            'Calc difference from last filtered
            Dim difY As Single = Math.Abs(ThisY - _LastFilterY)
            ' X run is measured from the previous point but Y change from the last kept point.
            ' Previous X 10, this X 10.5, kept Y 100, this Y 100.2 give sqrt(0.25 + 0.04) = 0.54.
            ' That is swallowed when _dXMin is 1 and no earlier test matches.
            Dim hypotenuse As Single = CSng(Math.Sqrt((Math.Pow(CDbl(RunX), 2.0R) + Math.Pow(CDbl(difY), 2.0R))))

            '---Testing purposes---------
            Dim lastSlopex As Single = (_LastY - _LastFilterY) / (_LastX - _LastFilterX)
            '----------------------------

            'See comments for bLastPoint... Essentially, if this point is less
            'than  _dXMax then write the last filtered value, otherwise, keep 
            'looking and send back instructions not to write for this point
            If _LastX - _LastFilterX > _dXMax Then
                ' Tests run in order and the first match wins. A gap over _dXMax since the last
                ' kept point forces the previous point out even on a flat line.
                Reason = enumReason.GTdXMax
            ElseIf hypotenuse < _dXMin Then
                Reason = enumReason.LTdXMin
            ElseIf dSlopeChange > _dSlope And (Not (_NumValues = 2)) Then
                Reason = enumReason.GTdSlope
            ElseIf _LastY >= _SacredY Then
                Reason = enumReason.Sacred
            Else
                'Throwaway
                Reason = enumReason.Swallowed
            End If

            ' In the keep cases the previous point is output and this one becomes the new
            ' previous. In every case _LastSlope takes this step's slope.
            Select Case Reason
                Case enumReason.GTdXMax, enumReason.GTdSlope, enumReason.Sacred
                    'Return arbitrary filter point
                    ThisY = _LastY
                    ThisX = _LastX
                    _LastFilterY = ThisY
                    _LastFilterX = ThisX
                    _LastY = ptY
                    _LastX = ptX
                    _LastSlope = Slope
                    Return True
                Case Else
                    'Just keep thowing it away and looking for the next point
                    _LastY = ptY
                    _LastX = ptX
                    _LastSlope = Slope
                    Return False
            End Select
        Catch
            ' _NumValues has already counted this point, but the last-point fields are not
            ' updated.
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Returns the point held back by the last FilterValue call, so the final input point is always
    ''' written. Call after all points are fed. State is not reset.
    ''' </summary>
    Friend Sub LastFilterValue(ByRef ThisX As Single, ByRef ThisY As Single)
        _NumValues += 1
        ThisX = _LastX
        ThisY = _LastY
        Reason = enumReason.LastPoint
    End Sub

    Private Class clsPoint

#Region "Private Members"

        Private _X As Single
        Private _Y As Single

#End Region '************************************************************************************************************************

#Region "Public Properties"

        Public ReadOnly Property X() As Single
            Get
                Return _X
            End Get
        End Property
        Public ReadOnly Property Y() As Single
            Get
                Return _Y
            End Get
        End Property

#End Region '************************************************************************************************************************

#Region "Public Methods"

        Sub New(X As Single, Y As Single)
            _X = X
            _Y = Y
        End Sub

#End Region '************************************************************************************************************************

    End Class

End Class
End Namespace
