' Thins a cross section's station/depth points with a recursive Douglas-Peucker reduction,
' previews the result on the ZedGraph pane and, once accepted, replaces the section's points while
' logging undo entries in the grid editor. The batch command reuses the same routine by selecting
' each combo box entry in turn, which makes it the current section, and then filtering without a
' prompt. Other handlers step through the combo box with wraparound, rebuild its list from the
' whole library or from one branch, and export the chart to Excel. Shared state is the current
' section, the Tolerance value and the combo box selection, which decides what gets filtered.
Option Strict On

Imports System.Runtime.CompilerServices
Imports System.Threading.Thread
Imports DorteVan.modPreRiv1
Imports WRDB
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Graph
Imports ZedGraph

Namespace DorteVan
Partial Friend Class frmXSect
    Inherits System.Windows.Forms.Form

    Private Sub SetCurrentXSect()
        ' Items are built as Name & " - " & Description, so the text before the first " - " is the
        ' name looked up in the library; empty text leaves the current section as it was.
        If Not String.IsNullOrEmpty(cboXSect.Text) Then _CurrentXSect = XSectLibrary.XSects(XSectIndex(modCommon.StringSplit(cboXSect.Text, " - ", False)(0)))
    End Sub

    Private Sub mnuEditFilterPoints_Click(sender As Object, e As EventArgs) Handles mnuEditFilterPoints.Click
        Dim v As String = InputBox("Enter maximum tolerance for filtering (ft):", "Filter Points", CStr(Tolerance))
        ' Blank or non-numeric input leaves Tolerance and the data untouched.
        If v = "" Or Not IsNumeric(v) Then Exit Sub
        Dim n As Integer = dgXSect.RowCount
        Tolerance = Val(v)
        ' When the preview is declined, the graph is redrawn and the library is not flagged as
        ' modified.
        If Not FilterXSect(True) Then
            UpdateGraph()
            Exit Sub
        End If
        XSectLibrary.Modified = True
        dgXSect.Focus()
    End Sub

    Private Function FilterXSect(ByVal PromptToConfirm As Boolean) As Boolean
        chkStaElev.Checked = False
        Application.DoEvents()

        Dim OrigData As New List(Of PointF)
        ' Starts at negative infinity so the first point replaces it; the strict > keeps the first
        ' of several equally high points.
        Dim MaxElevPoint As New PointF(Single.NegativeInfinity, Single.NegativeInfinity)
        For Each xsp As XSectPoint In CurrentXSect.Points
            OrigData.Add(New PointF(CSng(xsp.Station), CSng(xsp.Depth)))
            If xsp.Depth > MaxElevPoint.Y Then
                MaxElevPoint = New PointF(CSng(xsp.Station), CSng(xsp.Depth))
            End If
        Next xsp

        Dim Points = DouglasPeuckerReduction(OrigData, Tolerance)
        ' The reduction may drop the highest point, so it is put back before the first kept point
        ' with a larger station, unless it is already kept. Example: kept stations 0, 50, 100 and
        ' a high point at 30 give 0, 30, 50, 100.
        For i As Integer = 0 To Points.Count - 1
            If Points(i) = MaxElevPoint Then
                Exit For
            Else
                Dim Pt = Points(i)
                If Pt.X > MaxElevPoint.X Then Points.Insert(i, MaxElevPoint) : Exit For
            End If
        Next i

        ' The reduced points are drawn as a gray dashed curve over the existing curves, and the
        ' second tab is shown.
        With zgXSect.GraphPane
            Dim pl As New PointPairList()
            For Each pt In Points
                pl.Add(New PointPair(pt.X, pt.Y))
            Next pt
            Dim li As New LineItem("Filtered Data", pl, Color.Gray, SymbolType.Square)
            li.Line.Width = 4.0F
            li.Line.Style = Drawing2D.DashStyle.Dash
            li.Symbol.Size = 10.0F
            li.Symbol.Fill.IsVisible = True
            .CurveList.Add(li)
        End With
        TabControl2.SelectedIndex = 1
        zgXSect.Refresh()

        If PromptToConfirm Then
            ' Example: 40 points reduced to 10 reports 100 - 25 = 75%. Cancel returns before any
            ' data is changed.
            If WarningMsg("Based on the filtering criteria you specified, the number of cross section points was reduced from {0} to {1} (a {2:0}% reduction).\n\nDo you want to keep these changes?", CurrentXSect.Points.Count, Points.Count, 100 - (100 * Points.Count / CurrentXSect.Points.Count)) = Windows.Forms.DialogResult.Cancel Then Return False
        End If

        ' Every entry shares one tick stamp: a value change for each cell, then a delete for each
        ' old row, and after the reload an insert for each new row.
        Dim ThisTicks = My.Computer.Clock.TickCount
        For Row As Integer = 0 To dgXSect.RowCount - 1
            For Col As Integer = 0 To dgXSect.ColumnCount - 1
                dgvXSect.AddUndo(Col, Row, DGVEditor.enumUndoAction.ValueChange, ThisTicks)
            Next Col
        Next Row
        For Row As Integer = 0 To dgXSect.RowCount - 1
            dgvXSect.AddUndo(0, 0, DGVEditor.enumUndoAction.DeleteRow, ThisTicks)
        Next Row

        CurrentXSect.Points.Clear()
        For Each pt In Points
            Dim p As New XSectPoint
            p.Station = pt.X
            p.Depth = pt.Y
            CurrentXSect.Points.Add(p)
        Next
        ' The new points are converted from depth to elevation and the grid is reloaded by name
        ' before the insert entries are logged.
        CurrentXSect.ConvertDepths(XSectGeomType.enumConvertOption.DepthToElev)
        LoadXSect(CurrentXSect.Name)
        For Row As Integer = 0 To dgXSect.RowCount - 1
            dgvXSect.AddUndo(0, 0, DGVEditor.enumUndoAction.InsertRow, ThisTicks)
        Next Row

        Return True
    End Function

    Private Function DouglasPeuckerReduction(ByVal Points As List(Of PointF), ByVal Tolerance As Double) As List(Of PointF)
        ' Fewer than three points cannot be reduced, so the same list comes back.
        If (Points Is Nothing) OrElse (Points.Count < 3) Then Return Points
        Dim firstPoint As Integer = 0
        Dim lastPoint As Integer = Points.Count - 1
        Dim pointIndexsToKeep As New List(Of Integer)
        pointIndexsToKeep.Add(firstPoint)
        pointIndexsToKeep.Add(lastPoint)
        ' Stepping back past points equal to the first keeps the end segment from having zero
        ' length, which would make PerpendicularDistance divide by zero; the original last index
        ' stays in the keep list.
        Do While Points(firstPoint).Equals(Points(lastPoint))
            lastPoint -= 1
        Loop
        DouglasPeuckerReduction(Points, firstPoint, lastPoint, Tolerance, pointIndexsToKeep)
        Dim returnPoints As New List(Of PointF)
        ' Recursion adds indices out of order, so sorting restores the original station order.
        pointIndexsToKeep.Sort()
        For Each index As Integer In pointIndexsToKeep
            returnPoints.Add(Points(index))
        Next index

        Return returnPoints
    End Function

    Private Sub DouglasPeuckerReduction(ByVal points As List(Of PointF), ByVal firstPoint As Integer, ByVal lastPoint As Integer, ByVal tolerance As Double, ByRef pointIndexsToKeep As List(Of Integer))
        Dim maxDistance As Double = 0
        Dim indexFarthest As Integer = 0

        ' Scans the segment's points except the last one and tracks the one farthest from the
        ' chord; the first point itself is at distance zero.
        For index As Integer = firstPoint To lastPoint - 1
            Dim distance = PerpendicularDistance(points(firstPoint), points(lastPoint), points(index))
            If (distance > maxDistance) Then
                maxDistance = distance
                indexFarthest = index
            End If
        Next

        ' Recursion stops when no point is past the tolerance, or when indexFarthest is still 0
        ' because no distance was positive. Example: (0,0), (5,3), (10,0) with tolerance 1 keeps
        ' index 1, since 3 > 1, and both halves then have no inner points.
        If (maxDistance > tolerance AndAlso indexFarthest <> 0) Then
            'Add the largest point that exceeds the tolerance
            pointIndexsToKeep.Add(indexFarthest)
            DouglasPeuckerReduction(points, firstPoint, indexFarthest, tolerance, pointIndexsToKeep)
            DouglasPeuckerReduction(points, indexFarthest, lastPoint, tolerance, pointIndexsToKeep)
        End If
    End Sub

    ''' <summary>
    ''' Height is 2 × area / base, with the area taken from the shoelace formula. Example: (0,0),
    ''' (10,0), (5,3) gives area 15 and base 10, so 15 / 10 × 2 = 3.
    ''' </summary>
    Public Shared Function PerpendicularDistance(ByVal Point1 As PointF, ByVal Point2 As PointF, ByVal Point As PointF) As Double
        'Area = |(1/2)(x1y2 + x2y + xy1 - x2y1 - xy2 - x1y)|   *Area of triangle
        'Base = v((x1-x2)²+(y1-y2)²)                           *Base of Triangle*
        'Area = .5*Base*H                                      *Solve for height
        'Height = Area/.5/Base

        Dim a = Math.Abs(0.5 * (Point1.X * Point2.Y + Point2.X * Point.Y + Point.X * Point1.Y - Point2.X * Point1.Y - Point.X * Point2.Y - Point1.X * Point.Y))
        Dim b = Math.Sqrt(Math.Pow(Point1.X - Point2.X, 2) + Math.Pow(Point1.Y - Point2.Y, 2)) 'SegmentLength
        Return a / b * 2
    End Function

    Private Sub dgvXSect_BeforeContextMenu(sender As Object, e As ContextMenuEventArgs) Handles dgvXSect.BeforeContextMenu
        Select Case e.ContextMenuType
            Case ContextMenuEventArgs.ContextMenuTypeEnum.HorizontalScrollNudge
                TabControl2.Visible = False
        End Select
    End Sub

    Private Sub mnuToolsFilterPoints_Click(sender As Object, e As EventArgs) Handles mnuToolsFilterPoints.Click
        ' The warning is shown before the tolerance is asked for, so cancelling here changes
        ' nothing.
        If WarningMsg("This routine will filter all cross sections according to filtering criteria that you set. This operation cannot be undone (except by closing the editor without saving your changes). We recommend that you filter a few individual sections using Edit | Filter Section so that you can visually confirm that the filtering parameters are giving the desired results (that feature previews the before and after cross sections on the screen).\n\nDo you want to continue?") = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim v As String = InputBox("Enter maximum tolerance for filtering (ft):", "Filter Points", CStr(Tolerance))
        If v = "" Or Not IsNumeric(v) Then Exit Sub
        Dim nOrig As Integer = 0
        Dim nFiltered As Integer = 0
        Tolerance = Val(v)
        ' Selecting an index and calling UpdateXSect makes that section current. FilterXSect
        ' returns False only from its confirmation prompt, which is off here, so every entry is
        ' filtered.
        For i As Integer = 0 To cboXSect.Items.Count - 1
            cboXSect.SelectedIndex = i
            UpdateXSect()
            Application.DoEvents()
            nOrig += CurrentXSect.Points.Count
            If FilterXSect(False) = False Then GoTo CancelFilter
            nFiltered += CurrentXSect.Points.Count
        Next i
        XSectLibrary.Modified = True
        dgXSect.Focus()
        ' Example: 1000 points reduced to 400 across all sections reports 60%.
        WarningMsg("Based on the filtering criteria you specified, the total number of cross section points in all {3} cross sections was reduced from {0} to {1} (a {2:0}% reduction).\n\nIf you want to reverse this action, close the form and do NOT save your changes.", nOrig, nFiltered, 100 - (100 * nFiltered / nOrig), cboXSect.Items.Count)
CancelFilter:
    End Sub

    Private Sub mnuToolsLowFlow_Click(sender As Object, e As EventArgs) Handles mnuToolsLowFlow.Click
        Dim tmp As New frmLowFlowChannel
        ' Only an OK result flags the library as modified; the dialog is disposed either way.
        If tmp.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            XSectLibrary.Modified = True
            dgXSect.Focus()
            WarningMsg("The total number of cross sections...... points in all {3} cross sections was reduced from {0} to {1} (a {2:0}% reduction).\n\nIf you want to reverse this action, close the form and do NOT save your changes.")
        End If
        tmp.Dispose()
        tmp = Nothing
    End Sub

    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        ' Stepping back from the first entry wraps to the last, so with 5 items index 0 goes to 4.
        If cboXSect.Items.Count = 0 Then Return
        If cboXSect.SelectedIndex = 0 Then
            cboXSect.SelectedIndex = cboXSect.Items.Count - 1
            Return
        End If
        cboXSect.SelectedIndex -= 1
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' Stepping forward from the last entry wraps to index 0.
        If cboXSect.Items.Count = 0 Then Return
        If cboXSect.SelectedIndex = cboXSect.Items.Count - 1 Then
            cboXSect.SelectedIndex = 0
            Return
        End If
        cboXSect.SelectedIndex += 1
    End Sub

    Private Sub cboDisplay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDisplay.SelectedIndexChanged
        With XSectLibrary
            cboXSect.Items.Clear()
            ' Index 0 lists the whole library, sorted by the combo box; other indices map to
            ' branch index - 1 and keep the branch's own order, skipping sections with no library
            ' entry. Each listed section is converted to elevations.
            If cboDisplay.SelectedIndex = 0 Then
                'Show ALL cross sections
                cboXSect.Sorted = True
                For i As Integer = 0 To .XSects.Count - 1
                    With .XSects(i)
                        cboXSect.Items.Add(.Name & " - " & .Description)
                        .ConvertDepths(XSectGeomType.enumConvertOption.DepthToElev)
                    End With
                Next i
            Else
                'show a CERTAIN branch's cross sections
                cboXSect.Sorted = False
                With Hydro.Branch(cboDisplay.SelectedIndex - 1)
                    For i As Integer = 0 To .NumXSects - 1
                        'a section that uses formulas (lookup NONE) has none in the library
                        If XSectIndex(.XSect(i).LookupName) = -1 Then Continue For
                        With XSectLibrary.XSects(XSectIndex(.XSect(i).LookupName))
                            cboXSect.Items.Add(.Name & " - " & .Description)
                            .ConvertDepths(XSectGeomType.enumConvertOption.DepthToElev)
                        End With
                    Next i
                End With
            End If
            ' Selects the first item, or none when the list is empty.
            cboXSect.SelectedIndex = CInt(IIf(cboXSect.Items.Count = 0, -1, 0))
        End With
    End Sub

    ''' <summary>
    ''' The wait cursor is turned on before the awaited chart export and turned off after it; any
    ''' exception is shown through ErrorMsg.
    ''' </summary>
    Friend Async Sub SendToExcel()
        Try
            Dim x As New clsExcel

            'Send to Excel
            Application.UseWaitCursor = True
            Application.DoEvents()
            Await x.ExportZedChartAsync(zgXSect, 1, "", Nothing, Nothing)
            Application.UseWaitCursor = False
        Catch except As Exception
            ErrorMsg("", except)
        End Try
    End Sub

End Class
End Namespace
