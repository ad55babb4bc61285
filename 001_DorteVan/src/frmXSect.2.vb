' Edits a library of cross sections, each a list of station/depth points shown both in a grid and
' in a ZedGraph plot. The grid stores no values: CellValueNeeded reads them on demand from
' CurrentXSect. Edits made in the grid, the context menu or the plot are written into the point
' list, set XSectLibrary.Modified and call UpdateGraph so the two views agree. FileSave refuses to
' write unless stations increase within every cross section. Renaming a cross section also
' rewrites matching lookup names in the loaded hydrodynamic branches, and the check box converts
' every section between depth and elevation.
Imports ZedGraph

Namespace DorteVan
Partial Friend Class frmXSect
  Inherits System.Windows.Forms.Form

  Public WithEvents Label2 As System.Windows.Forms.Label
  Public WithEvents cboDisplay As ComboBox
  Public WithEvents btnPrev As Button
  Public WithEvents btnNext As Button

  ''' <summary>
  ''' Wraps dgXSect to add headings, undo, row numbering and context-menu row operations; its
  ''' AfterContextMenu event is where grid row changes reach the point list.
  ''' </summary>
  Private WithEvents dgvXSect As WRDB.Controls.DGVEditor

  ''' <summary>
  ''' The designer constructor must run first so that dgXSect exists before DGVEditor wraps it.
  ''' LoadForm runs only if LoadXSGFile succeeds; otherwise the form opens with its title set but no
  ''' cross sections.
  ''' </summary>
  Public Sub New(ByRef FName As String)
    Me.New()        'Required by designer

    dgvXSect = New WRDB.Controls.DGVEditor(dgXSect)
    With dgvXSect
      .SetHeadings("Station|(ft)~Depth|(ft)", True, 200, True)
      .DataGridView.ScrollBars = ScrollBars.Vertical
      .DataGridView.DefaultCellStyle.ForeColor = Color.Blue
    End With

    Filename = FName
    Text = "Cross Section Library - " & GetShortFileName(Filename)
    If LoadXSGFile(Filename) Then LoadForm()

    txtDescription1.Focus()
  End Sub
  ''' <summary>
  ''' Checks every cross section first and stops at the first station that is not above the one
  ''' before it. In that case it names the 1-based point, selects that section in the combo and
  ''' returns False without writing. Otherwise it may ask for a file name, then saves, and returns
  ''' True only after a successful write.
  ''' </summary>
  Private Function FileSave(Optional ByRef SaveAs As Boolean = False) As Boolean
    With XSectLibrary
      For s = 0 To .XSects.Count - 1
        With .XSects(s)
          For n = 0 To .Points.Count - 1
            If n > 0 Then
              ' Equal stations also fail: for stations 0, 10, 10 the message reports point 3.
              If .Points(n).Station <= .Points(n - 1).Station Then
                WarningMsg("The station for point number {0} did not increase; you must correct before saving the file.", n + 1)
                cboXSect.Text = .Name & " - " & .Description
                Return False
              End If
            End If
          Next
        End With
      Next

      ' Captured before the dialog can overwrite FileName, so the project update prompt below
      ' still knows the library had no name.
      Dim NoFileName As Boolean = .FileName = ""
      'Changed following block to capture new filename
      If SaveAs Or NoFileName Then
        Dim NewFileName As String = SaveFileName(.FileName, arFileFilter(4), Nothing, "Save As", enumFileVersion.Version_2_1_3)
        If NewFileName = "" Then Return False
        .FileName = NewFileName
        Text = "Cross Section Library - " & GetShortFileName(.FileName)
      End If
      SaveForm()

      If Not SaveXSGFile(.FileName, enumFileVersion.Version_2_1_3) Then Return False

      'Added following block to handle updating of project file
      If (NoFileName Or SaveAs) AndAlso WarningMsg("Do you want to update the project file with the new filename?") = DialogResult.OK Then
        Project.XSGFile = XSectLibrary.FileName
        ProjectForm.Reload()
      End If

      ' Cleared only after a successful write, so a failed or cancelled save keeps the library
      ' marked as unsaved.
      .Modified = False
    End With
    Return True
  End Function
  ''' <summary>
  ''' Acts only in delete-points mode. It always returns False, leaving ZedGraph's default mouse
  ''' handling in place.
  ''' </summary>
  Private Function zgXSect_MouseDownEvent(sender As ZedGraphControl, e As System.Windows.Forms.MouseEventArgs) As Boolean Handles zgXSect.MouseDownEvent
    If mnuEditDeletePoints.Checked Then
      ' Static, so once the user confirms a deletion, later clicks delete without asking.
      Static OKAll As Boolean = False
      With zgXSect.GraphPane
        Dim NearestCurve As CurveItem = Nothing
        Dim NearestPoint As Integer

        If .FindNearestPoint(New PointF(e.X, e.Y), NearestCurve, NearestPoint) Then
          ' The end points are protected; PointEditEvent also pins their depth to 0.
          If NearestPoint = 0 Or NearestPoint = NearestCurve.Points.Count - 1 Then
            WarningMsg("You cannot use this utility to delete either the first or last point in the cross section.")
            Return False
          End If
          If OKAll OrElse WarningMsg("Are you sure you want to delete the point at {0:0.00}, {1:0.00}?{2}{2}(You will not be warned again during this session)", NearestCurve.Points(NearestPoint).X, NearestCurve.Points(NearestPoint).Y, vbCr) = DialogResult.OK Then
            OKAll = True
            ' The curve's point index is used directly on CurrentXSect.Points, which relies on the
            ' plotted curve keeping the list's order; LoadXSect then redraws it.
            CurrentXSect.Points.RemoveAt(NearestPoint)
            LoadXSect(CurrentXSect.Name)
            XSectLibrary.Modified = True
          End If
        End If
      End With
    End If

    Return False
  End Function
  Private Function zgXSect_MouseMoveEvent(sender As ZedGraphControl, e As System.Windows.Forms.MouseEventArgs) As Boolean Handles zgXSect.MouseMoveEvent
    With zgXSect.GraphPane
      ' Converts the pixel position to axis units. Coordinates are shown only inside the current
      ' axis ranges; otherwise the status text is cleared.
      Dim X As Single = .XAxis.Scale.ReverseTransform(e.X)
      Dim Y As Single = .YAxis.Scale.ReverseTransform(e.Y)
      If X >= .XAxis.Scale.Min And X <= .XAxis.Scale.Max And _
          Y >= .YAxis.Scale.Min And Y <= .YAxis.Scale.Max Then
        StatusbarText.Text = String.Format("Station = {0:0.00}, Depth = {1:0.00}", X, Y)
      Else
        StatusbarText.Text = ""
      End If
    End With

    Return False
  End Function
  ''' <summary>
  ''' Clamps a dragged point so its station stays at least 0.01 above the previous point and 0.01
  ''' below the next, with depth not below 0. For example, with neighbours at 10 and 20, a drag to
  ''' 25 becomes 19.99. The first point's lower bound is 0, and both end points get depth 0.
  ''' </summary>
  Private Function zgXSect_PointEditEvent(sender As ZedGraphControl, pane As GraphPane, curve As CurveItem, iPt As Integer) As String Handles zgXSect.PointEditEvent
    'Needed to add 0.01 limit between each station
    Dim XLower As Double = 0, XUpper As Double = Double.MaxValue
    If iPt > 0 Then XLower = curve.Points(iPt - 1).X + 0.01
    If iPt < curve.NPts - 1 Then XUpper = curve.Points(iPt + 1).X - 0.01
    curve.Points(iPt).X = Math.Max(XLower, Math.Min(XUpper, curve.Points(iPt).X))
    curve.Points(iPt).Y = Math.Max(0, curve.Points(iPt).Y)
    If iPt = 0 Or iPt = curve.NPts - 1 Then curve.Points(iPt).Y = 0
    'Undo Functionality
    Dim msTicks As Integer = My.Computer.Clock.TickCount
    dgvXSect.AddUndo(0, iPt, msTicks)     'Station
    dgvXSect.AddUndo(1, iPt, msTicks)     'Depth

    dgXSect.Item(0, iPt).Value = Math.Round(curve.Points(iPt).X, 2)
    dgXSect.Item(1, iPt).Value = Math.Round(curve.Points(iPt).Y, 2)
    ' Red marks values changed since the section was loaded; UpdateXSect resets them to blue.
    dgXSect.Item(0, iPt).Style.ForeColor = Color.Red
    dgXSect.Item(1, iPt).Style.ForeColor = Color.Red

    zgXSect.AxisChange()
    zgXSect.Refresh()
    UpdateGraph()
    XSectLibrary.Modified = True

    Return ""
  End Function
  Private Sub ApplyRowStyle(ByRef dg As DataGridView, ByVal Style As FontStyle)
    ' Only the last row gets the style.
    dg.Rows(dg.RowCount - 1).DefaultCellStyle.Font = New Font(dg.DefaultCellStyle.Font, Style)
  End Sub
  Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
    ' Uses the default instance of frmAddXSect, which is closed whether the dialog returns OK or
    ' not.
    With frmAddXSect
      If .ShowDialog(Me) = DialogResult.OK Then
        With XSectLibrary
          Dim NewXsg As New XSectGeomType, SelectXSect As String = ""
          NewXsg.Initialize()
          NewXsg.Name = frmAddXSect.txtName.Text
          NewXsg.Description = frmAddXSect.txtDescription.Text
          ' "Name - Description" is the combo text format used throughout to identify a section;
          ' setting cboXSect.Text to it selects the new entry.
          SelectXSect = NewXsg.Name & " - " & NewXsg.Description
          .XSects.Add(NewXsg)

          dgXSect.Rows.Clear()
          LoadForm()
          cboXSect.Text = SelectXSect
        End With
      End If
      .Close()
    End With
    XSectLibrary.Modified = True
  End Sub
  Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

    ' Expert mode skips the confirmation.
    If Project.ExpertMode OrElse WarningMsg("Are you sure you want to PERMANENTLY delete cross section {0} from the Cross Section Library? If Yes, you must manually correct all relevant Hydrodynamic files which may reference this cross section.", cboXSect.Text) = DialogResult.OK Then
      With XSectLibrary
        For n As Integer = 0 To .XSects.Count - 1
          ' Matches on the combined combo text and removes only the first match. If nothing
          ' matches, the form still reloads and is marked modified.
          If .XSects(n).Name & " - " & .XSects(n).Description = cboXSect.Text Then
            .XSects.RemoveAt(n)
            Exit For
          End If
        Next
      End With
      LoadForm()
      XSectLibrary.Modified = True
    End If
  End Sub
  Private Sub btnRename_Click(sender As Object, e As EventArgs) Handles btnRename.Click
    ' Works on a copy that is renamed and then stored back at the index found for OldName, because
    ' the copy already carries the new name.
    Dim CurrentXSect As XSectGeomType = Me.CurrentXSect
    With CurrentXSect
      Dim OldName As String = .Name
      'Launch the rename form.
      Dim RenameForm As New frmAddXSect
      RenameForm.txtName.Text = .Name
      RenameForm.txtDescription.Text = .Description
      If RenameForm.ShowDialog = DialogResult.OK Then
        .Name = RenameForm.txtName.Text
        .Description = RenameForm.txtDescription.Text

        'Following If block was added to cover XSection naming change in DorteVan.dll
        If HNPLoaded = False AndAlso LoadHNPFile(Project.HNPFile, True) = False Then
          WarningMsg("Unable to load hydrodynamic file named ""{0}"". XSG library references will not be updated.", Project.HNPFile)
        Else
          With Hydro
            For b As Integer = 0 To .NumBranches - 1
              For x As Integer = 0 To .Branch(b).NumXSects - 1
                ' Updates only branches referencing the old name, and only in the in-memory Hydro
                ' data.
                If .Branch(b).XSect(x).LookupName = OldName Then .Branch(b).XSect(x).LookupName = CurrentXSect.Name
              Next
            Next
          End With
        End If

        XSectLibrary.XSects(XSectIndex(OldName)) = CurrentXSect
        LoadForm()
        cboXSect.Text = .Name & " - " & .Description
        XSectLibrary.Modified = True
      End If
      RenameForm.Dispose()
      RenameForm = Nothing
    End With
  End Sub

  Private Sub cboXSect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboXSect.SelectedIndexChanged
    UpdateXSect()
  End Sub
  ''' <summary>
  ''' Clears the grid, makes the combo's selection current and converts it to the mode chosen by
  ''' chkStaElev. Setting RowCount makes the grid request each value through CellValueNeeded. It
  ''' then resets cell colours, clears undo and redraws. Errors are reported, not rethrown.
  ''' </summary>
  Friend Sub UpdateXSect()
    Try
      Dim x As Integer
      dgXSect.Rows.Clear()
      SetCurrentXSect()
      With CurrentXSect
        Dim Name As String = .Name
        With XSectLibrary.XSects(XSectIndex(Name))
          .ConvertDepths(IIf(chkStaElev.Checked, XSectGeomType.enumConvertOption.ElevToDepth, XSectGeomType.enumConvertOption.DepthToElev))
          dgXSect.RowCount = .Points.Count

          For x = 0 To dgXSect.RowCount - 1
            dgXSect.Item(0, x).Style.ForeColor = Color.Blue
            dgXSect.Item(1, x).Style.ForeColor = Color.Blue
          Next

          txtDatum.Text = Math.Round(.InvertElev, 2)
        End With
      End With

      dgvXSect.RenumberRows()
      dgvXSect.ClearUndo()

      UpdateGraph()

      ' PerformClick turns off any editing mode that is on, so plot editing does not carry over to
      ' the newly chosen section.
      If mnuEditGraphicalEditing.Checked Then mnuEditGraphicalEditing.PerformClick()
      If mnuEditDeletePoints.Checked Then mnuEditDeletePoints.PerformClick()
    Catch ex As Exception
      ErrorMsg("", ex)
    End Try
  End Sub
  Private Sub chkStaElev_CheckedChanged(sender As Object, e As EventArgs) Handles chkStaElev.CheckedChanged
    Dim X As Integer
    ' VB strings have no escape sequences, so the "\n" markers are replaced with vbCr below.
    Dim TT As String = IIf(chkStaElev.Checked, "Note: the datum elevation is taken from the minimum\nelevation entered for each cross section.", "Note: the datum elevation is taken from the \nHNP input file for each cross section.") & "\nThis field cannot be edited."
    TT = TT.Replace("\n", vbCr)
    ToolTip1.SetToolTip(picDatum, TT)

    dgXSect.Columns(1).HeaderText = IIf(chkStaElev.Checked, "Elevation" & vbCr & "(ft msl)", "Depth" & vbCr & "(ft)")
    With XSectLibrary
      ' Every section is converted and written back, not just the current one, so all of them stay
      ' in the same mode.
      For X = 0 To .XSects.Count - 1
        Dim Xsg As XSectGeomType = .XSects(X)
        Xsg.ConvertDepths(IIf(chkStaElev.Checked, XSectGeomType.enumConvertOption.DepthToElev, XSectGeomType.enumConvertOption.ElevToDepth))
        .XSects(X) = Xsg
      Next
    End With

    SetCurrentXSect()
    With CurrentXSect
      txtDatum.Text = .InvertElev
    End With

    dgXSect.Refresh()
    UpdateGraph()
  End Sub
  ''' <summary>
  ''' Copies a grid row operation into the current section's point list. Inserted rows are always
  ''' appended at the end: an empty list gets station 0 and depth 25, and otherwise the last point
  ''' is copied with its station raised by 10 (for example, 50 becomes 60).
  ''' </summary>
  Private Sub dgvXSect_AfterContextMenu(sender As Object, e As WRDB.Controls.ContextMenuEventArgs) Handles dgvXSect.AfterContextMenu
    Dim Xsect As XSectGeomType = CurrentXSect
    With Xsect
      Dim newPoint As XSectPoint
      Select Case e.ContextMenuType
        Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.RowInserted
          For i As Integer = 0 To e.RowCount - 1
            If .Points.Count = 0 Then
              newPoint.Station = -10
              newPoint.Depth = 25
            Else
              'Copy the last row.
              newPoint = .Points(.Points.Count - 1)
            End If
            With newPoint
              .Station += 10
            End With
            .Points.Add(newPoint)
          Next
          XSectLibrary.Modified = True
        Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.RowDeleted
          For i As Integer = 0 To e.RowCount - 1
            ' Removes at the same index each time, because the later points shift down.
            .Points.RemoveAt(e.RowIndex)
          Next
          XSectLibrary.Modified = True
        Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.RowDuplicated
          Dim stationDelta As Double
          If e.RowIndex <= .Points.Count - 1 Then newPoint = .Points(e.RowIndex)
          'Set up the delta that will be subtracted when duplicating a point.
          If e.RowIndex = 0 Then
            stationDelta = 10
          Else
            ' Each copy is inserted at RowIndex and steps down by delta from the point now at that
            ' index. For example, with the previous point at 10, the selected point at 25 and two
            ' copies, delta is 15/3 = 5, giving 10, 15, 20, 25. At row 0 the copies go below the
            ' first station in steps of 10.
            stationDelta = (.Points(e.RowIndex).Station - .Points(e.RowIndex - 1).Station) / (e.RowCount + 1)
          End If
          For row As Integer = 0 To e.RowCount - 1
            If e.RowIndex <= .Points.Count - 1 Then
              'For a new point, subtract the delta from the selected point station and give it the same depth.
              newPoint.Station = .Points(e.RowIndex).Station - stationDelta
              newPoint.Depth = .Points(e.RowIndex).Depth
            End If
            .Points.Insert(e.RowIndex, newPoint)
          Next
          XSectLibrary.Modified = True
        Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.ClearAllRows
          .Points.Clear()
          .ConvertDepths(IIf(chkStaElev.Checked, XSectGeomType.enumConvertOption.ElevToDepth, XSectGeomType.enumConvertOption.DepthToElev))
          dgXSect.Rows.Clear()
          XSectLibrary.Modified = True
        Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.Paste
          .ConvertDepths(IIf(chkStaElev.Checked, XSectGeomType.enumConvertOption.ElevToDepth, XSectGeomType.enumConvertOption.DepthToElev))
          XSectLibrary.Modified = True
        Case WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.Redo
          .ConvertDepths(IIf(chkStaElev.Checked, XSectGeomType.enumConvertOption.ElevToDepth, XSectGeomType.enumConvertOption.DepthToElev))
          TabControl2.Visible = True
          UpdateGraph()
      End Select

      txtDatum.Text = .InvertElev
      ' Written back because Xsect may be a copy of the current section.
      CurrentXSect = Xsect
    End With
    dgXSect.Refresh()
    UpdateGraph()
  End Sub
  Private Sub dgXSect_CellEndEdit(Sender As Object, e As EventArgs) Handles dgXSect.CellEndEdit
    ' Red marks the edited cell as changed since loading.
    dgXSect.CurrentCell.Style.ForeColor = Color.Red
    UpdateGraph()
    XSectLibrary.Modified = True
  End Sub
  Private Sub dgXSect_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles dgXSect.CellValueNeeded
    Try
      With CurrentXSect
        ' Rows past the end of the list, or a missing list, are left blank.
        If .Points Is Nothing OrElse e.RowIndex > .Points.Count - 1 Then Exit Sub

        ' Column 1 shows elevation or depth depending on chkStaElev. Values are rounded to 2
        ' decimals for display only; the stored points keep full precision.
        If e.ColumnIndex = 0 Then
          e.Value = Math.Round(.Points(e.RowIndex).Station, 2)
        Else
          If chkStaElev.Checked Then
            e.Value = Math.Round(.Points(e.RowIndex).Elevation, 2)
          Else
            e.Value = Math.Round(.Points(e.RowIndex).Depth, 2)
          End If
        End If
      End With
    Catch ex As Exception
      ErrorMsg("", ex)
    End Try
  End Sub
End Class
End Namespace
