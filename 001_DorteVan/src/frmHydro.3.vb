' A Windows form for viewing and editing the hydrodynamic model input held in the shared Hydro
' object, with auxiliary file names taken from the shared Project object. LoadForm copies run
' settings, time-step tables and the branch list from Hydro into the controls. LoadBranch fills
' the branch controls for one named branch: boundary conditions, downstream link, the
' cross-section grid and the print list. It shortens names that are too long and sets
' Hydro.Modified when it does. The menu handlers print a report built from Hydro, save the file,
' and run a context menu shared by the file buttons; that menu finds each button's textbox by
' naming convention. A textbox value starting with "(" is treated throughout as meaning that no
' file is set.
Imports WRDB.Controls
Namespace DorteVan
Partial Friend Class frmHydro
    Inherits System.Windows.Forms.Form

#Region "Form Load, Unload, Resize"
    ''' <summary>
    ''' Restores the saved window position and wires up help before LoadForm fills the controls, so
    ''' the data is loaded into a form that is already sized.
    ''' </summary>
    Private Sub frmHydro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The key under which GetWindowPos looks up this window's stored coordinates.
        Const ThisForm As String = "DorteVan 3.0"
        'load default SCREENS window coordinates and size
        GetWindowPos(ThisForm, Me)
        'define the help provider
        FixHelpText(Me, HelpProvider1)
        LoadForm()
    End Sub

#End Region


#Region "General Subs"

    ''' <summary>
    ''' Finds the branch by a linear search on its name and uses the first match. It then fills the
    ''' branch controls from that Hydro branch, and from the Project entry with the same index for
    ''' the boundary-condition file names.
    ''' </summary>
    Private Sub LoadBranch(ByRef BranchName As String)
        Try
            ' With no branches there is nothing to show, and the controls keep their current
            ' contents.
            If Hydro.NumBranches = 0 Then Exit Sub
            Dim BranchNum As Integer
            For BranchNum = 0 To Hydro.NumBranches - 1
                ' Leaves the loop with BranchNum at the first branch whose name matches exactly;
                ' the comparison is case-sensitive.
                If Hydro.Branch(BranchNum).Name = BranchName Then Exit For
            Next
            With Hydro.Branch(BranchNum)

                'USBoundaryType
                Select Case .USBoundaryType
                    ' The upstream combobox offers only Flow (index 0) and Depth (index 1). Any
                    ' other boundary type leaves the previous selection in place.
                    Case enumBCType.Flow : cboUSType.SelectedIndex = 0
                    Case enumBCType.Depth : cboUSType.SelectedIndex = 1
                End Select
                ' The numeric boundary value is converted to text implicitly by the assignment.
                txtUSValue.Text = .USBoundaryValue

                'US BCF File
                .USBCFile = Project.BranchH(BranchNum).USBCFile
                If Project.BranchH(BranchNum).USBCFile <> .USBCFile Then
                    Project.BranchH(BranchNum).USBCFile = .USBCFile : Project.Modified = True
                End If
                ' Only the short form of the path is shown; the full path stays on the branch
                ' object.
                txtUSBcfH.Text = GetShortFileName(.USBCFile)

                'DSBranch
                'updated list of branches
                cboDSBranch.Items.Clear()
                ' Index 0 is always this placeholder, so the selected index is 0 exactly when the
                ' branch has no downstream branch.
                cboDSBranch.Items.Add("(None: this is downstream-most branch in system.)")
                ' Stays 0, meaning the None entry, unless a listed branch's index equals this
                ' branch's DSBranch.
                Dim DSBranchNum As Integer = 0
                ' The current branch is skipped by comparing with cboBranchH.Text, so each list
                ' position is Items.Count - 1 taken right after the add. Example: branches A, B
                ' and C, with B current and DSBranch = 2, give the items None, A, C. C lands at
                ' index 2 and is selected.
                For i As Integer = 0 To Hydro.NumBranches - 1
                    With Hydro.Branch(i)
                        'don't add the branch itself
                        If .Name <> cboBranchH.Text Then cboDSBranch.Items.Add(.Name)
                        'find downstream branch number
                        If i = Hydro.Branch(BranchNum).DSBranch Then DSBranchNum = cboDSBranch.Items.Count - 1
                    End With
                Next
                cboDSBranch.SelectedIndex = DSBranchNum

                ' A downstream value only applies when there is no downstream branch, so it is
                ' editable only when "(None...)" is selected.
                If DSBranchNum = 0 Then
                    lblDSValue.Enabled = False : txtDSValue.Enabled = False
                Else
                    lblDSValue.Enabled = True : txtDSValue.Enabled = True
                End If

                'DSBoundaryType
                Select Case .DSBoundaryType
                    ' The downstream combobox order is Flow 0, Depth 1, Rating_Curve 2 and
                    ' Rating_Table 3. The Copy Previous action relies on this same order when it
                    ' maps the selection back to a type.
                    Case enumBCType.Flow : cboDSType.SelectedIndex = 0
                    Case enumBCType.Depth : cboDSType.SelectedIndex = 1
                    Case enumBCType.Rating_Curve : cboDSType.SelectedIndex = 2
                    Case enumBCType.Rating_Table : cboDSType.SelectedIndex = 3
                End Select
                'DSAngle
                txtDSAngle.Text = .DSAngle
                'DSValue
                txtDSValue.Text = .DSBoundaryValue

                'DSBCF
                .DSBCFile = Project.BranchH(BranchNum).DSBCFile
                If Project.BranchH(BranchNum).DSBCFile <> .DSBCFile Then
                    Project.BranchH(BranchNum).DSBCFile = .DSBCFile : Project.Modified = True
                End If
                txtDSBcfH.Text = GetShortFileName(.DSBCFile)

                'load the xsection library
                Dim xsList As New List(Of String)
                ' Placeholder entry for cross sections whose geometry comes from the C1 to C3
                ' formula columns instead of the library.
                xsList.Add("(Use Formulas)")
                ' Library cross-section names are offered only when a library file name is set.
                ' Otherwise the lookup list holds just the formula placeholder.
                With XSectLibrary
                    'check for existence of library file
                    If Not String.IsNullOrEmpty(.FileName) Then
                        'load the library if it exists
                        For i As Integer = 0 To .XSects.Count - 1
                            xsList.Add(.XSects(i).Name)
                        Next
                    End If
                End With
                xsList.Sort()

                'load the dgvXSect Cross Section combobox
                dgXSect.Rows.Clear() 'first: Mono leaves the new-row line a cell short when a column is replaced beside rows the user added
                If xsList.Count > 0 Then
                    ' Turns grid column 1 (Lookup) into a combobox whose choices are the sorted
                    ' names.
                    dgvXSect.SetColumnFormat(DGVEditor.enumColumnTypes.Combobox, 1, xsList)
                End If
                ' Turns off automatic sizing of the lookup column.
                dgXSect.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None

                ' One tooltip per grid column, in column order: name, lookup, length, flow, depth,
                ' lateral flow, bed elevation, Manning's n, energy loss, N1, N2, C1, C2, C3. That
                ' makes 14 texts, and the loop below indexes this array by column number.
                Dim ColName() As String = New String() {
                    "Provided for convenient recognition of the location of the cross section.",
                    "This is only specified if a Cross Section Library is to be employed to define cross section geometry; \n" &
                        "it corresponds with the cross section name in the library, which holds station and depth data.",
                    "The distance in feet along the river from this cross section to the next cross section downstream.",
                    "The initial flow condition is usually some steady flow, such as the base flow in cfs.\n" &
                        "The initial flow specified should also correspond to the initial flows specified in\n" &
                        "the boundary condition, lateral inflow, and withdrawal files.\n" & "\n" &
                        "For example, if there is a large difference in flows between the initial conditions and\n" &
                        "those in the first updates of the forcing files, the model may become unstable.",
                    "Initial depths in feet are often difficult to estimate from field data alone,\n" &
                        "except for very simple systems, since they reflect the combined effect of the\n" &
                        "model grid, bottom roughness and model forcings (inflows and withdrawals).\n" &
                        "When you run DorteVanH, you are offered the option of having it recompute initial depths.",
                    "The distributed lateral inflows (cfs) specified to RIV1H include both point and non-point sources.\n" &
                        "Lateral inflows are internally distributed about the specified cross section in cfs/ft by\n" &
                        "dividing by the average reach length upstream and downstream. The constant lateral inflows\n" &
                        "are specified here; time-varying data are included as an auxiliary file.  The flows from both\n" &
                        "sources are added together by the model.",
                    "Can actually be measured from some common datum, however msl is recommended.",
                    "This applies to the reach downstream from this section.",
                    "Often very intense channel constrictions, due to bridges for example, occur over channel lengths\n" &
                        "that are far too small to economically resolve in the model.  The effect of such constrictions is\n" &
                        "a momentum loss and backwater effect, accounted for in the momentum equation by subtracting a \n" &
                        "force term, based upon this user specified coefficient.",
                    "Coefficient for depth-varying Mannings n using equation n = N1 - N2 * Depth.\n" &
                        "These inputs allow Manning's n to vary with the depth of flow as different\n" &
                        "surfaces come into contact with the water.",
                    "Coefficient for depth-varying Mannings n using equation n = N1 - N2 * Depth.\n" &
                        "These inputs allow Manning's n to vary with the depth of flow as different\n" &
                        "surfaces come into contact with the water.",
                    "When cross section library is not used, a cross section's area can be described \n" &
                        "by the power equation A = C1 * H + C2 * H ^ C3 where A is the area (ft2), H stage (ft) \n" &
                        "and C1 to C3 are user supplied coefficients. This equation allows the user to describe \n" &
                        "a variety of standard shapes, including rectangles, triangles and trapezoids.\n" & "\n" &
                        "For example, with  C2 = 0 , they describe a rectangle of width C1.",
                         "When cross section library is not used, a cross section's area can be described \n" &
                        "by the power equation A = C1 * H + C2 * H ^ C3 where A is the area (ft2), H stage (ft) \n" &
                        "and C1 to C3 are user supplied coefficients. This equation allows the user to describe \n" &
                        "a variety of standard shapes, including rectangles, triangles and trapezoids.\n" & "\n" &
                        "For example, with  C2 = 0 , they describe a rectangle of width C1.",
                         "When cross section library is not used, a cross section's area can be described \n" &
                        "by the power equation A = C1 * H + C2 * H ^ C3 where A is the area (ft2), H stage (ft) \n" &
                        "and C1 to C3 are user supplied coefficients. This equation allows the user to describe \n" &
                        "a variety of standard shapes, including rectangles, triangles and trapezoids.\n" & "\n" &
                        "For example, with  C2 = 0 , they describe a rectangle of width C1."}
                For i As Integer = 0 To dgXSect.ColumnCount - 1
                    ' In Visual Basic "\n" is a literal backslash followed by n, not an escape.
                    ' Each one is therefore replaced by a carriage return to break the tooltip
                    ' into lines.
                    dgXSect.Columns(i).HeaderCell.ToolTipText = ColName(i).Replace("\n", vbCr)
                Next

                ' The leading dot refers to Hydro.Branch(BranchNum) again here, because the With
                ' XSectLibrary block has ended.
                For i As Integer = 0 To .NumXSects - 1
                    With .XSect(i)
                        ' Names must be 1 to 12 characters after trimming. The fix takes the first
                        ' 12 characters and then trims them. Example: "Station 1234567" becomes
                        ' "Station 1234". Hydro is marked modified because the stored name
                        ' changes.
                        If .Name.Trim = "" Or .Name.Trim.Length > 12 Then
                            WarningMsg("Invalid cross section name: '{0}'; the length should be between 1 and 12 characters; the cross section name was changed to: '{1}'", .Name, Strings.Left(.Name, 12).Trim)
                            .Name = Strings.Left(.Name, 12).Trim
                            Hydro.Modified = True
                        End If

                        ' Lookup names are limited to 8 characters. Blank names and the "(Use
                        ' Formulas)" placeholder (14 characters) are excluded, so the placeholder
                        ' is never cut down. Example: "RIVERSECT9" becomes "RIVERSECT".
                        If .LookupName.Trim <> "" And .LookupName.Trim.Length > 8 And .LookupName <> "(Use Formulas)" Then
                            WarningMsg("Invalid lookup name: '{0}'; the length should be between 1 and 8 characters; the lookup name was changed to: '{1}'", .LookupName, Strings.Left(.LookupName, 8).Trim)
                            .LookupName = Strings.Left(.LookupName, 8).Trim
                            Hydro.Modified = True
                        End If

                        ' "NONE" is shown as the formula placeholder so that it matches an entry
                        ' in the lookup combobox list.
                        If .LookupName = "NONE" Then .LookupName = "(Use Formulas)"

                        ' The value order must match the 14 grid columns that the tooltips above
                        ' describe.
                        dgvXSect.AddRowItems(New Object() {.Name, .LookupName, .Length, .Flow, .Stage, .LatFlow, .BedElevation, .ManningsN, .EnergyLoss, .n1, .n2, .C1, .C2, .C3})
                    End With
                Next
                ' Sets the row header numbers after all rows are added.
                dgvXSect.RenumberRows()

                'set the USBCF checksums
                Call SetUSBCF()
                Call SetDSBCF()

                'load the lstPrint listbox
                With lstPrint
                    .Items.Clear()
                    ' The check state of each entry comes from the cross section's PrintIt flag,
                    ' so the list mirrors which sections are printed.
                    For i As Integer = 0 To Hydro.Branch(BranchNum).NumXSects - 1
                        .Items.Add(Hydro.Branch(BranchNum).XSect(i).Name, Hydro.Branch(BranchNum).XSect(i).PrintIt)
                    Next
                End With
            End With

        Catch ex As Exception
            ' Any exception while filling the controls is reported, and loading stops at that
            ' point.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes all of Hydro into the form: run description, dates, auxiliary files, compute
    ''' parameters, time-step grids and branch list. It is public so that Reload can refresh the
    ''' form after Hydro changes.
    ''' </summary>
    Public Sub LoadForm()
        'load current forms
        Try
            With Hydro

                'create default data if not present
                If .CompSteps.Length = 0 Then .Initialize() : .Reset()

                'Run Tab
                txtDescriptionH.Text = .Description

                'simulation dates
                dtStartDateH.Value = .StartDate
                ' The simulation period text below is built from these picker values, so they are
                ' set first.
                dtEndDateH.Value = .EndDate

                'lat file
                .LatFile = Project.LatFileH
                ' The file name comes from Project and is written back onto Hydro before it is
                ' shown, so Hydro follows the project's choice.
                txtLatH.Text = GetShortFileName(.LatFile)
                ' The button is disabled when no file is set or when the name is a placeholder
                ' beginning with "(", such as the "(Not Specified)" that the Remove file action
                ' writes.
                btnLatH.Enabled = Not String.IsNullOrEmpty(.LatFile) AndAlso Not .LatFile.StartsWith("(")

                'wit file
                .WitFile = Project.WitFile
                txtWit.Text = GetShortFileName(.WitFile)
                btnWit.Enabled = Not String.IsNullOrEmpty(.WitFile) AndAlso Not .WitFile.StartsWith("(")

                'xsectlib file
                .XSGFile = Project.XSGFile
                txtXSG.Text = GetShortFileName(.XSGFile)
                btnXsg.Enabled = Not String.IsNullOrEmpty(.XSGFile) AndAlso Not .XSGFile.StartsWith("(")

                'compute section
                txtTheta.Text = .Theta
                txtTolerance.Text = .Tolerance
                txtBeta.Text = .Beta
                txtMileAtBottom.Text = .MileAtBottom
                txtAccelGravity.Text = .GravityAccel
                txtSeedYear.Text = .JulianBase
                ' Shows both picker values as month/day/two-digit year with 24-hour time, joined
                ' by "to".
                txtSimPeriod.Text = String.Format("{0:MM/dd/yy HH:mm} to {1:MM/dd/yy HH:mm}", dtStartDateH.Value, dtEndDateH.Value)

                'time steps
                dgTimeSteps.SelectionMode = DataGridViewSelectionMode.CellSelect
                ' The grid always gets at least 50 rows so there is blank space for new steps.
                ' Three steps give 50 rows; 70 steps give 70.
                dgTimeSteps.RowCount = Math.Max(.NumCompSteps, 50)
                ' Column 0 holds the date and time at which a step takes effect, and column 1
                ' holds the step length.
                For i As Integer = 0 To .NumCompSteps - 1
                    With .CompSteps(i)
                        dgTimeSteps(0, i).Value = .DateTime
                        dgTimeSteps(1, i).Value = .TimeStep
                    End With
                Next
                dgvTimeSteps.AutoNumberRows = True
                dgvTimeSteps.RenumberRows()
                dgTimeSteps.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                dgTimeSteps.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                'printed results
                dgResults.RowCount = Math.Max(.NumPrintSteps, 50)
                ' Fills the print-step grid the same way as the computational steps, with date in
                ' column 0 and step in column 1.
                For i As Integer = 0 To .NumPrintSteps - 1
                    With .PrintSteps(i)
                        dgResults(0, i).Value = .DateTime
                        dgResults(1, i).Value = .TimeStep
                    End With
                Next
                dgvResults.RenumberRows()
                dgResults.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                dgResults.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                'other paramters
                With txtTimeStepRatio
                    ' Limits the stored ratio to the control's own range, because setting an
                    ' out-of-range Value would throw. For example, a ratio of 25 with a Maximum of
                    ' 10 shows as 10.
                    .Value = Math.Max(.Minimum, Math.Min(.Maximum, Hydro.TimeStepRatio))
                End With

                txtMaxTimeStep.Text = .MaxTimeStep
                ' Index 0 stands for False and index 1 for True, for both this combobox and the
                ' time-slicing one.
                cboAutoTimeStep.SelectedIndex = IIf(.AutoTimeStep, 1, 0)
                cboTimeSlicing.SelectedIndex = IIf(.TimeSlicing, 1, 0)
                txtSpinUp.Value = .SpinUpPeriod

                'branch section
                cboBranchH.Items.Clear()
                cboDSBranch.Items.Clear()
                ' Both branch comboboxes get every branch name here. LoadBranch later rebuilds
                ' cboDSBranch with the None entry and without the current branch.
                For i As Integer = 0 To .NumBranches - 1
                    With .Branch(i)
                        'fill the branch names in dataview
                        cboBranchH.Items.Add(.Name)
                        'fill the branch names on the Branch Tab
                        cboDSBranch.Items.Add(.Name)
                    End With
                Next
                ' Cleared before the selection below, which raises the combobox's
                ' selection-changed event.
                PreviousBranch = ""
                ' With no branches, -1 leaves the combobox with nothing selected; otherwise the
                ' first branch is chosen.
                cboBranchH.SelectedIndex = IIf(.NumBranches = 0, -1, 0)

            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Main Form Menu"

    Public Sub mnuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCopy.Click
        ' SendKeys sends the keystroke to whichever control has focus, so the copy, cut and paste
        ' menu items act on the focused textbox or grid.
        SendKeys.Send("^C")
    End Sub

    Public Sub mnuEditCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCut.Click
        SendKeys.Send("^X")
    End Sub
    Public Sub mnuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPaste.Click
        SendKeys.Send("^V")
    End Sub
    Public Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        'close this form
        Me.Close()
    End Sub
    Private Sub mnuFileImport_Click(sender As Object, e As EventArgs) Handles mnuFileImport.Click
        ' Starts a geometry import through ImportGeometry with its argument set to False.
        ImportGeometry(False)
    End Sub

    Public Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        Try
            ' Runs first because the report reads its values from Hydro rather than from the
            ' controls.
            Call SaveForm()
            'create new report object
            Dim rpt As New clsReport(printDoc)
            rpt.AddTextbox("Hydrodynamic Input File Listing", 16)

            rpt.AddTextbox(Now.ToString("MM/dd/yy HH:mm") & "\n", New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Center)

            ' Holds every grid created for the report. Each grid is handed to the report before
            ' its rows are filled.
            Dim cg As New List(Of DataGridView)
            Dim dg As DataGridView

            With Hydro
                'create the overview table
                cg.Add(New DataGridView)
                ' The grid just added becomes the target of the following row adds.
                dg = cg(cg.Count - 1)
                dg.AllowUserToAddRows = False
                dg.CellBorderStyle = DataGridViewCellBorderStyle.None
                dg.ColumnCount = 2
                dg.Columns(0).DefaultCellStyle.Font = New Font(dg.DefaultCellStyle.Font, FontStyle.Bold)

                ' The overview grid is registered before any rows are added. Rows added through dg
                ' below land in this same grid object.
                rpt.AddDataGridView(dg, True, False, True, New Single() {3})
                dg.Rows.Add("Filename:", .FileName)
                dg.Rows.Add("Description:", .Description)
                ' Empty rows act as blank spacer lines between sections of the listing.
                dg.Rows.Add()
                dg.Rows.Add("Simulation Start Date:", .StartDate.ToString("MM/dd/yy HH:mm"))
                dg.Rows.Add("Simulation End Date:", .EndDate.ToString("MM/dd/yy HH:mm"))

                'add the hydrodynmic overview to the report
                dg.Rows.Add()
                dg.Rows.Add("Hydrodynamic Auxiliary Files:")
                dg.Rows.Add()
                dg.Rows.Add("          Lateral Inflow File:", .LatFile)
                dg.Rows.Add("          Water Withdrawal File:", .WitFile)
                dg.Rows.Add("          Cross Section Library File:", .XSGFile)

                'add the computational paramters to the report
                dg.Rows.Add()
                dg.Rows.Add("Run Parameters:")
                dg.Rows.Add("          Theta:", .Theta)
                dg.Rows.Add("          Tolerance:", .Tolerance)
                dg.Rows.Add("          Beta:", .Beta)
                dg.Rows.Add("          River Mile:", .MileAtBottom)
                dg.Rows.Add("          Gravity:", .GravityAccel)
                dg.Rows.Add("          Julian Seed:", .JulianBase)

                'add the computational time steps
                dg.Rows.Add()
                dg.Rows.Add("Computational Time Steps:")
                For i As Integer = 0 To .NumCompSteps - 1
                    ' Spaces inside a custom date format are literal text, so the leading spaces
                    ' indent each date under its heading.
                    dg.Rows.Add(.CompSteps(i).DateTime.ToString("          MM/dd/yy HH:mm"), .CompSteps(i).TimeStep)
                Next

                dg.Rows.Add()
                dg.Rows.Add("Time Steps for Printed Results:")
                For i As Integer = 0 To .NumPrintSteps - 1
                    dg.Rows.Add(.PrintSteps(i).DateTime.ToString("          MM/dd/yy HH:mm"), .PrintSteps(i).TimeStep)
                Next

                'add the branch information for each branch
                dg.Rows.Add()
                dg.Rows.Add("Branch Information:")
                ' Each branch gets two grids: a two-column summary, and a bordered 15-column table
                ' of its cross sections.
                For branch As Integer = 0 To .NumBranches - 1
                    With .Branch(branch)
                        cg.Add(New DataGridView)
                        dg = cg(cg.Count - 1)
                        dg.AllowUserToAddRows = False
                        dg.CellBorderStyle = DataGridViewCellBorderStyle.None
                        dg.ColumnCount = 2
                        dg.Columns(0).DefaultCellStyle.Font = New Font(dg.DefaultCellStyle.Font, FontStyle.Bold)
                        rpt.AddSpace(0.2)
                        rpt.AddDataGridView(dg, True, False, True, New Single() {3})
                        dg.Rows.Add("Branch Name:", .Name)
                        dg.Rows.Add("No. Cross Sections:", .NumXSects)
                        ' GetBCType turns the boundary-type enum into the text that is printed.
                        dg.Rows.Add("Upstream Boundary Type:", modPreRiv1.GetBCType(.USBoundaryType))
                        dg.Rows.Add("Upstream Boundary File:", .USBCFile)
                        dg.Rows.Add("Downstream Boundary Type:", modPreRiv1.GetBCType(.DSBoundaryType))
                        dg.Rows.Add("Downstream Boundary Value:", .DSBoundaryValue)
                        dg.Rows.Add("Downstream Boundary File:", .DSBCFile)
                        ' The downstream branch is printed as its stored branch number, not its
                        ' name.
                        dg.Rows.Add("Downstream Branch:", .DSBranch)
                        dg.Rows.Add("XSect Number at Confluence:", .DSXSectNode)
                        dg.Rows.Add("Confluence Angle:", .DSAngle)
                        dg.Rows.Add()
                        dg.Rows.Add("Cross Sections:")

                        'default row style to bold for column header
                        rpt.AddSpace(0.2)
                        cg.Add(New DataGridView)
                        dg = cg(cg.Count - 1)
                        dg.AllowUserToAddRows = False
                        dg.CellBorderStyle = DataGridViewCellBorderStyle.Single
                        ' This grid is registered with arguments that differ from the summary
                        ' grids, and its header is a data row made bold below.
                        rpt.AddDataGridView(dg, True, True, False, Nothing)
                        dg.ColumnCount = 15
                        ' The header has 15 titles, one more than the form's grid, because it adds
                        ' the Prt (print flag) column.
                        dg.Rows.Add("XSect Name", "Prt", "Lookup", "Len", "Flow", "Depth", "Lat", "Invert", "Man N", "Loss", "N1", "N2", "C1", "C2", "C3")
                        ' Acts on the header row because it is the last row added at this point.
                        ApplyRowStyle(dg, FontStyle.Bold)

                        'root thru the cross sections
                        For XSect As Integer = 0 To .NumXSects - 1
                            With .XSect(XSect)
                                ' The field order follows the 15 headers, with PrintIt shown as
                                ' Yes or No.
                                dg.Rows.Add(.Name, IIf(.PrintIt, "Yes", "No"), .LookupName, .Length, .Flow, .Stage, .LatFlow, _
                                        .BedElevation, .ManningsN, .EnergyLoss, .n1, .n2, .C1, .C2, .C3)
                            End With
                        Next

                        'set the number format for the value cells
                        For i As Integer = 1 To dg.ColumnCount - 1
                            ' Every column except the name column is right-aligned with three
                            ' decimals. The numeric format only affects numeric cells, so strings
                            ' such as the headers, Yes/No and lookup names print as they are.
                            With dg.Columns(i).DefaultCellStyle
                                .Alignment = DataGridViewContentAlignment.MiddleRight
                                .Format = "0.000"
                            End With
                        Next
                    End With
                Next
            End With

            'print footer
            rpt.AddTextbox("\nHydrodynamic Input File Listing\t%d\tPage %p", New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Left, clsReport.enumRepeatAllPages.Footer)

            'rpt page to printer (m)
            rpt.PrintReport(True)

        Catch ex As Exception
            ' A failure anywhere while building or printing shows the error and abandons the
            ' report.
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Styles only the last row of the grid, so it must be called right after the row it should
    ''' style has been added.
    ''' </summary>
    Private Sub ApplyRowStyle(ByRef dg As DataGridView, ByVal Style As FontStyle)
        dg.Rows(dg.RowCount - 1).DefaultCellStyle.Font = New Font(dg.DefaultCellStyle.Font, Style)
    End Sub

    Public Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        'save without asking name of file
        Call FileSave(False)
    End Sub

    Public Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        'force to prompt for filename
        Call FileSave(True)
    End Sub

    Public Sub mnuFileSaveClose_Click(sender As Object, e As EventArgs) Handles mnuFileSaveClose.Click
        ' The form closes only when FileSave returns True. Otherwise it stays open with the edits
        ' intact.
        If FileSave(False) Then Me.Close()
    End Sub
    Public Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' One handler serves all five items of the mnuOpen context menu. ActionNum is the clicked
    ''' item's position in mnuOpen.Items, so the Case numbers below depend on the order of the items
    ''' in that menu.
    ''' </summary>
    Private Sub mnuOpen_Click(sender As Object, e As EventArgs) Handles mnuOpenEdit.Click, mnuOpenSelect.Click, mnuOpenCreate.Click, mnuOpenBuild.Click, mnuOpenRemove.Click
        Try
            'force window to update
            Refresh()
            ' Processes pending window messages so the form repaints before the action runs.
            Application.DoEvents()

            Dim ActionNum As Integer
            ' IndexOf returns -1 for an item that is not in mnuOpen, and then no Case branch
            ' matches.
            ActionNum = mnuOpen.Items.IndexOf(sender)

            ' The menu's SourceControl is the button that opened the context menu, which tells the
            ' handler which file field it applies to.
            Dim btn As Button = CType(CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, Button)

            'get the textbox with the name
            Dim Suffix As String = "txt"
            If btn.Name.Contains("Met") Then Suffix = "cbo"
            ' The partner control is found by name. For example, btnUSBcfH maps to txtUSBcfH, and
            ' buttons whose names contain "Met" map to a combobox. Find searches child controls
            ' too, and an empty result makes (0) throw, which the Catch reports.
            Dim txt As Control = Me.Controls.Find(btn.Name.Replace("btn", Suffix), True)(0)

            'get the US or DS
            Dim FileType As enumFileType = GetFileType(btn.Name.Replace("btn", "").Replace("US", "").Replace("DS", ""))
            ' FileType is taken from the button name with "btn", "US" and "DS" removed; for
            ' example, btnDSBcfH gives "BcfH". Any name containing "US" counts as an upstream
            ' file.
            Dim UpstreamFile As Boolean = btn.Name.Contains("US")


            Select Case ActionNum

                Case 0 'Browse
                    'call the browse button's click routine
                    btn.PerformClick()

                Case 1 'Pick Another
                    Dim DefaultLoc As String = ""
                    ' The file dialog starts in the project file's folder when a project file name
                    ' exists.
                    If Not String.IsNullOrEmpty(Project.FileName) Then DefaultLoc = IO.Path.GetDirectoryName(Project.FileName)
                    Dim fname As String = OpenFileName(DefaultLoc, arFileFilter(5), Nothing, "Open", False)
                    If fname <> "" Then
                        ' Only a chosen .BCF file is loaded as an auxiliary file. Any other
                        ' extension just updates the textbox.
                        If IO.Path.GetExtension(fname).ToUpper = ".BCF" Then
                            Dim AuxFile As New clsAux(fname, enumFileType.BCFH)
                            LoadAuxFile(AuxFile, True, True)
                        End If
                        'update the form textbox with the file name
                        txt.Text = GetShortFileName(fname)
                        Hydro.Modified = True
                    End If


                Case 2 'Copy Previous
                    ' Saves the form state before the copy dialog, so the copy starts from the
                    ' current entries.
                    Call SaveForm()
                    Dim DefaultLoc As String = ""
                    If Hydro.FileName <> "" Then DefaultLoc = IO.Path.GetDirectoryName(Hydro.FileName)
                    Dim fname As String = SaveFileName(DefaultLoc, arFileFilter(FileType), Nothing, "Save As", enumFileVersion.Version_2_1_3)
                    ' Any existing file at the chosen path is deleted. A cancelled dialog returns
                    ' an empty name, which fails FileExists and reaches the exit below.
                    If My.Computer.FileSystem.FileExists(fname) Then
                        My.Computer.FileSystem.DeleteFile(fname)
                    End If
                    If fname = "" Then Exit Sub
                    'assume that the renamed BC file is in the project hydro dir
                    txt.Text = GetShortFileName(fname)
                    Call SetUSBCF()
                    Call SetDSBCF()
                    Call SaveForm()
                    SaveHNPFile(Hydro.FileName, enumFileVersion.Version_2_1_3)
                    ' FileEdit gets a branch number counted from 1, a flag that is 1 for upstream
                    ' and 0 for downstream, and the boundary type. Choose counts from 1, so a
                    ' downstream selection at index 2 gives Choose(3, ...), which is Rating_Curve.
                    FileEdit(fname, FileType, cboBranchH.SelectedIndex + 1, _
                         IIf(UpstreamFile, 1, 0), _
                         CInt(Choose(CType(IIf(UpstreamFile, cboUSType, cboDSType), ComboBox).SelectedIndex + 1, _
                            New Object() {enumBCType.Flow, enumBCType.Depth, enumBCType.Rating_Curve, enumBCType.Rating_Table})))

                    Hydro.Modified = True

                Case 3 'Build in Proj
                    'simulate the clicking of the filebuildbcf menu item in proj
                    ProjectForm.mnuFileBuildBcf.PerformClick()

                Case 4 'Remove file
                    ' This placeholder begins with "(", so LoadForm's enable test treats the field
                    ' as empty.
                    txt.Text = "(Not Specified)"
                    Hydro.Modified = True
            End Select

            ' Runs after every action, including Browse and Build, so the upstream and downstream
            ' settings reflect the textbox as it now stands.
            Call SetUSBCF()
            Call SetDSBCF()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region
    ''' <summary>
    ''' Public entry for other code to refresh every control from the current Hydro data.
    ''' </summary>
    Public Sub Reload()
        LoadForm()
    End Sub

End Class
End Namespace
