' Runs the cross-section editor window: a grid and a ZedGraph plot show the station/depth (or
' station/elevation) points of one cross section from the shared XSectLibrary. Grid edits reach
' the library through CellValuePushed and the CurrentXSect property, and UpdateGraph then redraws
' the plot from the grid's cell values. Menu, toolbar and context-menu items all lead to the same
' handlers, so the menu items' Checked state is what the graph tools follow. XSectLibrary.Modified
' records unsaved changes, and the closing and save paths check it. SaveForm gathers the
' descriptions and converts every section to depths before printing.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D

Imports WRDB.Controls
Imports WRDB.Controls.clsReport

Namespace DorteVan
Partial Friend Class frmXSect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The getter returns the cached section. The setter stores the new value in the cache and also
    ''' writes it into the library slot named by the part of cboXSect.Text before " - ". For
    ''' example, "X12 - Upstream" looks up "X12". Callers read the section, change it and assign it
    ''' back, so the library sees the edit.
    ''' </summary>
    Private Property CurrentXSect() As XSectGeomType
        Get
            Return _CurrentXSect
        End Get
        Set(XSect As XSectGeomType)
            _CurrentXSect = XSect

            Dim XSectNum As Integer = XSectIndex(StringSplit(cboXSect.Text, " - ", False)(0))
            XSectLibrary.XSects(XSectNum) = XSect
        End Set
    End Property

    ''' <summary>
    ''' Stores a value the grid pushes for one cell. If the row is past the end of Points, the list
    ''' is first padded with Nothing entries: pushing row 5 into a 3-point list adds entries 3, 4
    ''' and 5. Column 0 is always the station. The other column is an elevation when chkStaElev is
    ''' checked and a depth when it is not. Val turns text that is not numeric into 0.
    ''' </summary>
    Private Sub dgXSect_CellValuePushed(sender As Object, e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgXSect.CellValuePushed
        Dim XSect As XSectGeomType = CurrentXSect
        Dim Point As XSectPoint

        If XSect.Points IsNot Nothing Then
            Do While e.RowIndex > (XSect.Points.Count - 1)
                XSect.Points.Add(Nothing)
            Loop
        End If
        Point = XSect.Points(e.RowIndex)

        If e.ColumnIndex = 0 Then
            Point.Station = TestNull(Val(e.Value), 0)
        Else
            If chkStaElev.Checked Then
                Point.Elevation = TestNull(Val(e.Value), 0)
            Else
                Point.Depth = TestNull(Val(e.Value), 0)
            End If
        End If

        ' The point is changed after it is read out of the list, so it must be stored back at its
        ' index before the section is reassigned.
        XSect.Points(e.RowIndex) = Point

        ' Need to save the array as ByVal, ByRef wont work here
        CurrentXSect = XSect
    End Sub

    Private Sub frmXSect_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The window position and the station/elevation choice are saved under the same
        ' application and form keys that frmXSect_Load reads back.
        SaveWindowPos("DorteVan 3.0", Me)
        Call SaveSetting("DorteVan 3.0", Me.Name, "chkStaElev", chkStaElev.Checked)
        ' Drops the module-level reference to this form once it has closed.
        XSectForm = Nothing
    End Sub

    Private Sub frmXSect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Commits any cell still being edited, so the value is pushed to the library and can mark
        ' it modified before the check below.
        Me.dgXSect.EndEdit()

        If XSectLibrary.Modified Then
            Dim result As Windows.Forms.DialogResult

            result = MessageBox.Show("Save changes to Cross Section Library file?", "DorteVan", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            ' Cancel keeps the form open. Yes closes the form only if FileSave reports success. No
            ' closes it and discards the changes.
            Select Case result
                Case Windows.Forms.DialogResult.Cancel : e.Cancel = True
                Case Windows.Forms.DialogResult.Yes : e.Cancel = Not FileSave(False)
            End Select
        End If
    End Sub

    Private Sub frmXSect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call GetWindowPos("DorteVan 3.0", Me)
        ' The setting is read before LoadForm runs, so the first graph already uses the right axis
        ' mode.
        chkStaElev.Checked = GetSetting("DorteVan 3.0", Me.Name, "chkStaElev", False)

        FixHelpText(Me, HelpProvider1)
        Call LoadForm()
    End Sub

    Private Sub LoadForm()
        Dim ix As Integer

        ' Axis styling. The Y scale is reversed so that larger depths plot lower; UpdateGraph
        ' switches this again each time it redraws.
        With zgXSect
            With .GraphPane
                With .XAxis
                    .Type = ZedGraph.AxisType.Linear
                    .MajorGrid.IsVisible = True
                    .Title.Text = "Station (ft)"
                    .MajorGrid.IsVisible = True
                    .MajorGrid.Color = Color.DarkGray
                    .MajorGrid.DashOn = 5
                    .MajorGrid.DashOff = 2
                    .MinorGrid.IsVisible = True
                    .MinorGrid.Color = Color.LightGray
                    .MinorGrid.DashOn = 3
                    .MinorGrid.DashOff = 3
                    .Scale.FontSpec.Size = 10
                End With

                With .YAxis
                    .Type = ZedGraph.AxisType.Linear
                    .Title.Text = "Depth (ft)"
                    .MajorGrid.IsVisible = True
                    .MajorGrid.Color = Color.DarkGray
                    .MajorGrid.DashOn = 5
                    .MajorGrid.DashOff = 2
                    .MinorGrid.IsVisible = True
                    .MinorGrid.Color = Color.LightGray
                    .MinorGrid.DashOn = 3
                    .MinorGrid.DashOff = 3
                    .Scale.IsReverse = True
                    .Scale.FontSpec.Size = 10
                End With

                .Title.IsVisible = False

                With .Chart.Fill
                    .Color = Color.LightYellow
                    .Type = ZedGraph.FillType.Solid
                End With

                .Legend.IsVisible = False
                .IsFontsScaled = False
                .IsPenWidthScaled = False
            End With

            ' Vertical zoom, pan and wheel zoom stay on. Graphical editing and delete mode later
            ' turn the drag-zoom on or off.
            .IsEnableVZoom = True
            .IsEnableVPan = True
            .IsEnableWheelZoom = True
            .IsShowPointValues = False
            .PointDateFormat = "MM/dd/yy HH:mm"
            .PointValueFormat = "0.00"
        End With

        With XSectLibrary
            Dim OldmodState As Boolean

            ' Filling the description boxes raises txt_TextChanged, which sets Modified. Selecting
            ' the first display entry can also change the library. The earlier flag is kept here
            ' and put back at the end, so simply opening the form never counts as an unsaved
            ' change.
            OldmodState = .Modified
            For ix = 0 To 2
                ' Choose is 1-based, so ix + 1 maps indices 0 to 2 onto the three text boxes.
                Choose(ix + 1, txtDescription1, txtDescription2, txtDescription3).Text = .Description(ix)
            Next ix

            ' Display branches in combo box
            cboDisplay.Items.Clear()
            ' Entry 0 stands for the whole library. Branch entries follow from index 1 and show
            ' 1-based branch numbers.
            cboDisplay.Items.Add("All Cross Sections in Library")
            For ix = 0 To Hydro.NumBranches - 1
                cboDisplay.Items.Add(String.Format("Branch {0}: {1}", ix + 1, Hydro.Branch(ix).Name))
            Next ix
            cboDisplay.SelectedIndex = 0
            .Modified = OldmodState
        End With
    End Sub

    ''' <summary>
    ''' Finds the section by exact name and sizes the grid for it. There are at least two rows even
    ''' when the section has fewer points. Rows that hold existing points are shown in blue. If no
    ''' name matches, the grid is left as it is, but the rows are still renumbered and the graph is
    ''' still redrawn.
    ''' </summary>
    Private Sub LoadXSect(XSectName As String)
        Dim ix As Integer

        With XSectLibrary
            For ix = 0 To .XSects.Count - 1
                If .XSects(ix).Name = XSectName Then
                    Dim XSectGeom As XSectGeomType

                    XSectGeom = .XSects(ix)
                    dgXSect.RowCount = Math.Max(XSectGeom.Points.Count, 2)
                    For iPoint As Integer = 0 To XSectGeom.Points.Count - 1
                        dgXSect(0, iPoint).Style.ForeColor = Color.Blue
                        dgXSect(1, iPoint).Style.ForeColor = Color.Blue
                    Next iPoint

                    With dgXSect
                        ' Moves the grid's current cell to the first cell of the first row.
                        .CurrentCell = .Item(0, 0)
                    End With

                    XSectGeom = Nothing
                    Exit For
                End If
            Next ix
        End With

        dgvXSect.RenumberRows()
        Call UpdateGraph()
    End Sub

    Private Sub mnuEditAdjustDepths_Click(sender As Object, e As EventArgs) Handles mnuEditAdjustDepths.Click
        Dim strAdjElev As String

        ' Clicking Cancel returns an empty string, which IsNumeric rejects, so nothing changes.
        strAdjElev = InputBox("Edit the amount of feet to add to or subtract from all depths/elevations in this cross section (+/-) (note: if displayed as depths, endpoints will not be adjusted):", "Adjust Depths/Elevations", "0.0")
        If IsNumeric(strAdjElev) Then
            With dgXSect
                For iROW As Integer = 0 To .RowCount - 1
                    ' In depth mode the first and last rows are skipped, so the endpoints stay
                    ' put. In elevation mode every row is shifted.
                    If chkStaElev.Checked OrElse (iROW <> 0 And iROW <> (.RowCount - 1)) Then   ' Above condition will also adjust endpoints if displaying elevations
                        ' The result is clamped at zero. For example, 2.5 with an offset of -3
                        ' becomes 0, and 4.0 with an offset of +1.5 becomes 5.5. Writing a cell's
                        ' Value raises CellValuePushed when the grid is in virtual mode, which
                        ' carries the change into the library.
                        If Not IsDBNull(.Item(1, iROW).Value) Then .Item(1, iROW).Value = Math.Max(0, .Item(1, iROW).Value + Val(strAdjElev))
                    End If
                Next iROW
            End With

            dgXSect.Refresh()
            Call UpdateGraph()
            XSectLibrary.Modified = True
        End If
    End Sub

    Private Sub mnuEditAdjustStations_Click(sender As Object, e As EventArgs) Handles mnuEditAdjustStations.Click
        Dim strAdjStation As String

        strAdjStation = InputBox("Edit the multiplier to adjust all stations in this cross section:", "Adjust Stations", "1.0")
        If IsNumeric(strAdjStation) Then
            With dgXSect
                For iROW As Integer = 0 To .RowCount - 1
                    ' The value is a multiplier, not an offset: with 1.5, station 100 becomes 150.
                    ' Rows with an empty station are left alone.
                    If Not IsDBNull(.Item(0, iROW).Value) Then .Item(0, iROW).Value *= Val(strAdjStation)
                Next iROW
            End With

            dgXSect.Refresh()
            Call UpdateGraph()
            XSectLibrary.Modified = True
        End If
    End Sub

    Public Sub mnuEditCopy_Click(sender As Object, e As EventArgs) Handles mnuEditCopy.Click
        ' Copy, cut and paste send the standard keystrokes to whichever control has focus, so they
        ' work in both the grid and the text boxes.
        SendKeys.Send("^C")
    End Sub

    Public Sub mnuEditCut_Click(sender As Object, e As EventArgs) Handles mnuEditCut.Click
        SendKeys.Send("^X")
    End Sub

    Private Sub mnuEditGraphicalEditing_Click(sender As Object, e As EventArgs) Handles mnuEditGraphicalEditing.Click
        ' The sender may be this menu item, the toolbar's click forwarded to it, or the
        ' context-menu copy built in Zed_ContextMenuBuilder. With CheckOnClick, Checked already
        ' holds the new state, and that state is copied to both the menu item and the toolbar
        ' button.
        Dim EnableGraphicalEditing As Boolean = DirectCast(sender, ToolStripMenuItem).Checked

        mnuEditGraphicalEditing.Checked = EnableGraphicalEditing
        tbGraphicalEditing.Checked = EnableGraphicalEditing

        ' Graphical editing and point deletion exclude each other, so turning one on clears the
        ' other.
        If mnuEditGraphicalEditing.Checked Then
            mnuEditDeletePoints.Checked = False
            tbDeletePoints.Checked = False
        End If

        With zgXSect
            .Cursor = IIf(EnableGraphicalEditing, Cursors.SizeAll, Cursors.Default)
            .IsEnableHEdit = EnableGraphicalEditing
            .IsEnableVEdit = EnableGraphicalEditing
            ' Drag-zoom is turned off while editing, so a left drag moves a point instead of
            ' drawing a zoom box.
            .IsEnableZoom = Not EnableGraphicalEditing
            ToolTip1.SetToolTip(zgXSect, IIf(EnableGraphicalEditing, "Click and drag cross section point to edit", "Click and drag to zoom"))
            .EditButtons = Windows.Forms.MouseButtons.Left  'cuz we don't want panning to ruin this
            ' No modifier key is required, so a plain left drag edits.
            .EditModifierKeys = Nothing
        End With
    End Sub

    ''' <summary>
    ''' Works like the graphical editing toggle, except that point editing is always turned off
    ''' here. Delete mode only changes the cursor, the tooltip and whether zoom is allowed.
    ''' </summary>
    Private Sub mnuEditDeletePoints_Click(sender As Object, e As EventArgs) Handles mnuEditDeletePoints.Click
        Dim EnableDeletePoints As Boolean = DirectCast(sender, ToolStripMenuItem).Checked

        mnuEditDeletePoints.Checked = EnableDeletePoints
        tbDeletePoints.Checked = EnableDeletePoints

        If mnuEditDeletePoints.Checked Then
            mnuEditGraphicalEditing.Checked = False
            tbGraphicalEditing.Checked = False
        End If

        With zgXSect
            .Cursor = IIf(EnableDeletePoints, Cursors.Cross, Cursors.Default)
            .IsEnableHEdit = False
            .IsEnableVEdit = False
            .IsEnableZoom = Not EnableDeletePoints
            ToolTip1.SetToolTip(zgXSect, IIf(EnableDeletePoints, "Click near point to delete it", "Click and drag to zoom"))
        End With
    End Sub

    Public Sub mnuEditPaste_Click(sender As Object, e As EventArgs) Handles mnuEditPaste.Click
        SendKeys.Send("^V")
    End Sub

    Private Sub mnuEditUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditUndo.Click
        ' A focused text box undoes its own last edit. Anywhere else, the grid undoes one step and
        ' the graph is rebuilt.
        If TypeOf Me.ActiveControl Is TextBox Then
            DirectCast(Me.ActiveControl, TextBox).Undo()
        Else
            ' TabControl2 is hidden while the undo and the redraw run, so the in-between states
            ' are not painted.
            TabControl2.Visible = False
            dgvXSect.Undo(1)
            Call UpdateGraph()
            TabControl2.Visible = True
        End If
    End Sub

    Public Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub mnuFilePrint_Click(sender As Object, e As EventArgs) Handles mnuFilePrint.Click
        ' Saves the description boxes into the library and converts every section to depths, so
        ' the Depth column printed below holds depths.
        Call SaveForm()

        Dim rptX As New clsReport(printDoc)

        rptX.AddTextbox("Cross Section Library File Listing", 16)
        rptX.AddTextbox(Now.ToString("MM/dd/yy HH:mm") & "\n", New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Center, enumRepeatAllPages.None)

        Dim dgvList As New List(Of DataGridView)
        Dim dgv As DataGridView

        With XSectLibrary
            ' The first grid is a borderless two-column header block: filename, the three
            ' description lines, a blank row and a "Cross Sections:" label.
            dgvList.Add(New DataGridView)
            dgv = dgvList(dgvList.Count - 1)
            With dgv
                .AllowUserToAddRows = False
                .CellBorderStyle = DataGridViewCellBorderStyle.None
                .ColumnCount = 2
                .Columns(0).DefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Bold)
                rptX.AddDataGridView(dgv, False, False, False, Nothing)
                .Rows.Add("Filename:", XSectLibrary.FileName)
                .Rows.Add("Description:")
                For iCol As Integer = 0 To 2
                    .Rows.Add("", XSectLibrary.Description(iCol))
                Next iCol
                .Rows.Add()

                .Rows.Add("Cross Sections:")
            End With

            ' Each section gets a caption line and its own bordered grid, with two equal-width
            ' columns, a bold heading row and one row per point, formatted to one decimal.
            For iXSect As Integer = 0 To .XSects.Count - 1
                With .XSects(iXSect)
                    rptX.AddTextbox(String.Format("\n{0} - {1}\n", .Name, .Description), New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Left, enumRepeatAllPages.None)

                    dgvList.Add(New DataGridView)
                    dgv = dgvList(dgvList.Count - 1)
                    With dgv
                        .AllowUserToAddRows = False
                        .CellBorderStyle = DataGridViewCellBorderStyle.Single
                        .DefaultCellStyle.Font = New Font("Tahoma", 6.5, FontStyle.Regular, GraphicsUnit.Point)
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .DefaultCellStyle.Format = "0.0"
                        rptX.AddDataGridView(dgv, False, False, False, {1.0F, 1.0F})
                        .ColumnCount = 2
                        .Rows.Add("Station (ft)", "Depth (ft)")
                        ApplyRowStyle(dgv, FontStyle.Bold)
                    End With
                    For iPoint As Integer = 0 To .Points.Count - 1
                        With .Points(iPoint)
                            dgv.Rows.Add(.Station, .Depth)
                        End With
                    Next iPoint
                End With
            Next iXSect
        End With

        ' This footer is passed enumRepeatAllPages.All, while every earlier text block is passed
        ' None.
        rptX.AddTextbox("\nCross Section Library Input File Listing\t%d\tPage %p", New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Left, enumRepeatAllPages.All)
        rptX.PrintReport(True)
    End Sub

    ''' <summary>
    ''' One handler serves Save, Save As and Save and Close. Only Save As asks for a new name. Save
    ''' and Close closes the form only when the save succeeds.
    ''' </summary>
    Public Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click, mnuFileSaveAs.Click, mnuFileSaveClose.Click
        If FileSave(sender Is mnuFileSaveAs) Then
            If sender Is mnuFileSaveClose Then Me.Close()
        End If
    End Sub

    Public Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        Call ShowHelp()
    End Sub

    Private Sub mnuHelpWhatsThis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpWhatsThis.Click
        ' Checked holds the state before this click, and the item is flipped by hand below.
        ' Turning What's This on hides the minimize and maximize boxes, because WinForms only
        ' shows the title-bar help button when both are off.
        Dim bChecked As Boolean = DirectCast(sender, ToolStripMenuItem).Checked

        Me.MinimizeBox = bChecked
        Me.MaximizeBox = bChecked
        Me.HelpButton = Not bChecked
        DirectCast(sender, ToolStripMenuItem).Checked = Not bChecked
        tbHelpWhatsThis.Checked = Not bChecked
    End Sub

    Private Sub SaveForm()
        Dim col As Integer, XSect As XSectGeomType

        ' Re-runs the section-selection handler directly before the descriptions are copied into
        ' the library.
        dgXSect.Refresh()
        cboXSect_SelectedIndexChanged(cboXSect, New System.EventArgs())
        With XSectLibrary
            For col = 0 To 2
                .Description(col) = Choose(col + 1, txtDescription1, txtDescription2, txtDescription3).Text
            Next col
        End With

        For Each XSect In XSectLibrary.XSects
            ' Every section in the library is converted from elevations to depths, not only the
            ' one on screen.
            XSect.ConvertDepths(XSectGeomType.enumConvertOption.ElevToDepth)
        Next XSect
    End Sub

    Private Sub TabControl2_TabIndexChanged(sender As Object, e As EventArgs) Handles TabControl2.SelectedIndexChanged
        ' Any tab other than index 0 recalculates the axes and repaints the graph. The graph-only
        ' toolbar buttons are enabled only on tab 1.
        If TabControl2.SelectedIndex = 0 Then
            StatusbarText.Text = ""
        Else
            Call zgXSect.AxisChange()
            Call zgXSect.Refresh()
        End If

        tbGraphicalEditing.Enabled = (TabControl2.SelectedIndex = 1)
        tbDeletePoints.Enabled = (TabControl2.SelectedIndex = 1)
    End Sub

    Private Sub Toolbar_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar.ItemClicked
        ' Actions follow the button's position in the toolbar, so reordering items changes what
        ' they do. Positions 2, 7 and 13 have no action.
        Select Case Toolbar.Items.IndexOf(e.ClickedItem)
            Case 0 : mnuFileSave.PerformClick()
            Case 1 : mnuFileClose.PerformClick()
            Case 3 : mnuEditUndo.PerformClick()
            Case 4 : mnuEditCut.PerformClick()
            Case 5 : mnuEditCopy.PerformClick()
            Case 6 : mnuEditPaste.PerformClick()
            Case 8 : mnuEditGraphicalEditing.PerformClick()
            Case 9 : mnuEditDeletePoints.PerformClick()
            Case 10 : mnuEditAdjustDepths.PerformClick()
            Case 11 : mnuEditAdjustStations.PerformClick()
            Case 12 : mnuEditFilterPoints.PerformClick()
            Case 14 : mnuHelpContents.PerformClick()
            Case 15 : mnuHelpWhatsThis.PerformClick()
        End Select
    End Sub

    Private Sub txt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescription1.Enter, txtDescription2.Enter, txtDescription3.Enter
        With DirectCast(eventSender, TextBox)
            .SelectAll()
        End With
    End Sub

    Private Sub txt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescription1.TextChanged, txtDescription2.TextChanged, txtDescription3.TextChanged
        XSectLibrary.Modified = True
    End Sub

    '-------------------------------------------------------------------
    ' Local/Regional Datum
    '-------------------------------------------------------------------
    Private Sub txtDatum_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDatum.KeyPress
        ' Any keystroke in the datum box marks the library modified, even when the text is not
        ' valid.
        XSectLibrary.Modified = True
    End Sub

    Private Sub txtDatum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDatum.TextChanged
        ' Nothing is stored until a section is selected and the text is numeric. Partial input
        ' such as "-" is ignored until it becomes a number.
        If Not (cboXSect.Text = "" Or Not IsNumeric(txtDatum.Text)) Then
            Dim XSect As XSectGeomType = CurrentXSect

            ' With Option Strict Off, the text is converted to the property's type when it is
            ' assigned, and the section is then written back through CurrentXSect.
            XSect.InvertElev = txtDatum.Text
            CurrentXSect = XSect
            dgXSect.Refresh()
            Call UpdateGraph()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the plot from the grid's cell values rather than from the library, so it shows
    ''' exactly what the grid shows. Rows whose station is empty are skipped. Any exception is
    ''' reported through ErrorMsg and is not passed on.
    ''' </summary>
    Friend Sub UpdateGraph()
        Try
            With dgXSect
                zgXSect.GraphPane.CurveList.Clear()
                Dim lineXSect As New ZedGraph.LineItem("XSECT") With {
                    .Color = Color.Red
                }
                With lineXSect
                    .Symbol.Type = ZedGraph.SymbolType.Circle
                    .Symbol.Fill.IsVisible = False
                    .Line.Width = 2
                End With
                For iROW As Integer = 0 To .RowCount - 1
                    If Not IsDBNull(.Item(0, iROW).Value) Then
                        Dim Station As Single = .Item(0, iROW).Value
                        Dim Depth As Single = .Item(1, iROW).Value

                        lineXSect.AddPoint(Station, Depth)
                    End If
                Next iROW

                With zgXSect.GraphPane
                    ' Depths plot on a reversed axis, with the surface at the top. Elevations plot
                    ' on a normal upward axis, and the title follows the mode.
                    .YAxis.Scale.IsReverse = Not chkStaElev.Checked
                    .YAxis.Title.Text = IIf(chkStaElev.Checked, "Elevation (ft msl)", "Depth (ft)")
                    .CurveList.Add(lineXSect)
                End With
                ' AxisChange rescales the axes to the new curve before the repaint.
                zgXSect.AxisChange()
                zgXSect.Refresh()
            End With
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub Zed_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As ContextMenuStrip, ByVal mousePt As Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles zgXSect.ContextMenuBuilder
        ' These items copy the current check state from the main menu. They are created anew each
        ' time the menu opens, and their clicks go to the same handlers, so their state follows
        ' the main menu.
        Dim mnuEditing As New ToolStripMenuItem("Graphical Editing") With {
            .Image = My.Resources.EditXSect,
            .ImageTransparentColor = Color.Fuchsia,
            .ImageScaling = ToolStripItemImageScaling.None,
            .ShortcutKeyDisplayString = "Ctrl+E",
            .Checked = mnuEditGraphicalEditing.Checked,
            .CheckOnClick = True
        }
        mnuEditing.ToolTipText = "When checked, you can click and drag on point to move it"

        Dim mnuDeletePoints As New ToolStripMenuItem("Delete Points") With {
            .Image = My.Resources.DeletePoints,
            .ImageTransparentColor = Color.Fuchsia,
            .ImageScaling = ToolStripItemImageScaling.None,
            .ShortcutKeyDisplayString = "Ctrl+L",
            .Checked = mnuEditDeletePoints.Checked,
            .CheckOnClick = True
        }
        mnuDeletePoints.ToolTipText = "When checked, you can click on points to delete them"

        Dim mnuExcel As New ToolStripMenuItem("Send to Excel Chart") With {
            .Image = My.Resources.Excel,
            .ImageTransparentColor = Color.Fuchsia,
            .ImageScaling = ToolStripItemImageScaling.None
        }
        Dim mnuPDF As New ToolStripMenuItem("Send to PDF document") With {
            .Image = My.Resources.PDF,
            .ImageScaling = ToolStripItemImageScaling.None
        }

        AddHandler mnuEditing.Click, AddressOf mnuEditGraphicalEditing_Click
        AddHandler mnuDeletePoints.Click, AddressOf mnuEditDeletePoints_Click
        ' The Excel item goes to SendToExcel through ZedExcel.
        AddHandler mnuExcel.Click, AddressOf ZedExcel
        AddHandler mnuPDF.Click, AddressOf ZedPDF

        menuStrip.Items.Add(New ToolStripSeparator)
        menuStrip.Items.Add(mnuEditing)
        menuStrip.Items.Add(mnuDeletePoints)
        menuStrip.Items.Add(New ToolStripSeparator)
        menuStrip.Items.Add(mnuExcel)
        menuStrip.Items.Add(mnuPDF)
    End Sub

    Private Sub ZedExcel(ByVal sender As Object, ByVal e As System.EventArgs)
        SendToExcel()
    End Sub

    Private Sub ZedPDF(ByVal sender As Object, ByVal e As System.EventArgs)
        WarningMsg("This item is planned for a future enhancement.")
    End Sub
End Class
End Namespace
