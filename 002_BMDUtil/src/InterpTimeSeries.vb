Friend Class InterpTimeSeries
    Inherits SortedList(Of Date, Single)

    ''' <summary>
    ''' Snapshot of Keys taken on the first lookup and reused afterwards, so all points must be
    ''' added before any lookup.
    ''' </summary>
    Private keyList As List(Of Date) = Nothing

    ''' <summary>
    ''' Interpolates a value at DateLookup based on the passed time series data. DateLookup must be
    ''' sorted from oldest to newest. (DateLookup outside the time range of the time series will
    ''' return the earliest or latest value in the time series.
    ''' </summary>
    Friend Function Interpolate(DateLookup As Date) As Single

        If keyList Is Nothing Then keyList = Me.Keys.ToList

        Dim idx = keyList.BinarySearch(DateLookup)
        If idx >= 0 Then Return Me.Values(idx)

        ' Complement of a negative search result is the insertion point; minus one gives the last
        ' key before DateLookup. Keys on days 1, 3, 5, lookup day 4: result -3, becomes 2, then 1.
        idx = (idx Xor -1) - 1

        If Me.Count = 1 Then
            Return Me.Values(0)
        ElseIf idx = -1 Then
            Return Me.Values(0)
        ElseIf idx = Me.Count - 1 Then
            Return Me.Values(idx)
        Else
            ' Linear in fractional days: 10 on day 3 and 20 on day 5 give 10 + 1 * 10 / 2 = 15 on
            ' day 4.
            Return Me.Values(idx) + DateLookup.Subtract(Me.Keys(idx)).TotalDays * (Me.Values(idx + 1) - Me.Values(idx)) / Me.Keys(idx + 1).Subtract(Me.Keys(idx)).TotalDays
        End If

    End Function

    Friend Enum enumOperation
        None
        Mean
        GeoMean
        Median
        Sum
        Interpolate
    End Enum

    Friend Enum enumAggregate
        None
        Hour
        Day
        Week
        Month
        CalendarYear
        WaterYear
        ClimaticYear
        Growing
    End Enum


    ''' <summary>
    ''' Returns an aggregated value at DateLookup. Note that the returned value represents the aggregated
    ''' metric for the starting date given to the end of the period.
    ''' </summary>
    ''' <param name="Operation">The operation to perform to aggregate the values.</param>
    ''' <param name="AggregatePeriod">The time aggregation period.</param>
    ''' <param name="Month1">For GrowingSeason, the starting month for the aggregation period (i.e. the growing season).</param>
    ''' <param name="Day1">For GrowingSeason, the starting day of month for the aggregation period (i.e. the growing season)</param>
    ''' <param name="Month2">For GrowingSeason, the ending month for the aggregation period (i.e. the growing season)</param>
    ''' <param name="Day2">For GrowingSeason, the ending day of month for the aggregation period (i.e. the growing season)</param>
    Friend Function Aggregate(ByRef DateLookup As Date, Operation As enumOperation, AggregatePeriod As enumAggregate, Optional ByVal Month1 As Integer = 0, Optional ByVal Day1 As Integer = 0, Optional ByVal Month2 As Integer = 0, Optional ByVal Day2 As Integer = 0) As Single

        Dim DL1 As Date = DateLookup
        Dim DL2 As Date
        Select Case AggregatePeriod
            Case enumAggregate.Hour
                DL2 = DL1.AddHours(1)
            Case enumAggregate.Day
                DL2 = DL1.AddDays(1)
            Case enumAggregate.Week
                DL2 = DL1.AddDays(7)
            Case enumAggregate.Month
                ' December rolls over to January of the next year; the day of month is kept, or
                ' becomes the last day of a shorter next month.
                DL2 = DL1.Date.AddMonths(1)
            Case enumAggregate.CalendarYear, enumAggregate.WaterYear, enumAggregate.ClimaticYear
                DL2 = New Date(DL1.Year + 1, DL1.Month, DL1.Day)
            Case enumAggregate.Growing
                ' Both season ends fall in DL1's year; the next call starts from the same month
                ' and day a year later.
                DL1 = New Date(DL1.Year, Month1, Day1)
                DL2 = New Date(DL1.Year, Month2, Day2).AddDays(1)
        End Select

        ' DateLookup is ByRef and moves to the next period's start, so a caller can step through
        ' periods by repeating the call.
        Select Case AggregatePeriod
            Case enumAggregate.Growing
                DateLookup = New Date(DL1.Year + 1, Month1, Day1)
            Case Else
                DateLookup = DL2
        End Select

        Select Case Operation
            Case enumOperation.Interpolate

                Return Me.Interpolate(DL1)

            Case Else

                If keyList Is Nothing Then keyList = Me.Keys.ToList

                ' DL1 is the start date of the time range, given DL1 <= Date; DL2 is the
                ' end date of the time range, given DL2 > date.
                Dim idx1 As Integer = keyList.BinarySearch(DL1)
                ' The window is half-open: idx1 is the first key at or after DL1, and idx2 the
                ' last key before DL2.
                If idx1 < 0 Then idx1 = idx1 Xor -1
                Dim idx2 As Integer = keyList.BinarySearch(DL2)
                If idx2 < 0 Then idx2 = idx2 Xor -1
                idx2 -= 1

                Dim sublist As New List(Of Single)

                For i As Integer = idx1 To idx2
                    sublist.Add(Me.Values(i))
                Next

                ' A window with no readings yields NaN.
                If sublist.Count = 0 Then Return Single.NaN

                Select Case Operation
                    Case enumOperation.Sum
                        Return sublist.Sum
                    Case enumOperation.Mean
                        Return sublist.Average
                    Case enumOperation.GeoMean
                        Dim sum As Single = 0.0
                        Dim count As Integer = 0
                        For Each sval As Single In sublist
                            ' Logs exist only for positive values, so others are skipped; if none
                            ' remain the result is NaN.
                            If sval > 0 Then
                                sum += Math.Log(sval)
                                count += 1
                            End If
                        Next
                        If count = 0 Then
                            Return Single.NaN
                        Else
                            Return Math.Exp(sum / count)
                        End If
                    Case enumOperation.Median
                        sublist.Sort()
                        If sublist.Count Mod 2 = 0 Then
                            Return (sublist(CInt(sublist.Count / 2 - 1)) + sublist(CInt(sublist.Count / 2))) / 2
                        Else
                            ' Int truncates, so a count of 5 gives 2.5, which becomes index 2, the
                            ' middle element.
                            Return sublist(CInt(Int(sublist.Count / 2)))
                        End If
                    Case Else
                        Return Single.NaN
                End Select

        End Select


    End Function


End Class
