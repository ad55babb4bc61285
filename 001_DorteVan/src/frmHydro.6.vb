Imports System.IO
Imports WRDB.Controls

Namespace DorteVan
Partial Friend Class frmHydro
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the editor on the hydrodynamic input file already loaded into Hydro (FileEdit and
    ''' ImportGeometry load it first); the form is filled from Hydro when it loads.
    ''' </summary>
    Public Sub New(ByVal FileName As String)
        ' The designer constructor must run first, so that the grids exist before they are wrapped.
        Me.New()

        Try
            Me.FileName = FileName
            Text = "Hydrodynamic Input File - " & IIf(FileName = "", "(Untitled)", GetShortFileName(FileName))

            dgvTimeSteps = New DGVEditor(dgTimeSteps, New Font("Tahoma", 8.25), Color.Empty, Color.Empty, 0, printDoc)
            dgvResults = New DGVEditor(dgResults, New Font("Tahoma", 8.25), Color.Empty, Color.Empty, 0, printDoc)
            dgvXSect = New DGVEditor(dgXSect, New Font("Tahoma", 8.25), Color.Empty, Color.Empty, 0, printDoc)

            dgvTimeSteps.SetHeadings("Starting Date/Time~Time Step|(sec)", True, 0)
            dgvResults.SetHeadings("Starting Date/Time~Time Step", True, 0)
            dgTimeSteps.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy HH:mm"
            dgResults.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy HH:mm"

            ' Same column order as LoadBranch and SaveBranch use; names are text, the rest numbers
            ' (btnGraph plots the numeric columns against the names).
            dgvXSect.SetHeadings("XSect Name~Lookup Name~Length|(ft)~Flow|(cfs)~Depth|(ft)~Lat Flow|(cfs)~Invert|(ft msl)~Manning's|N~Energy|Loss~N1~N2~C1~C2~C3", True, 0, True)
            For Each col As DataGridViewColumn In dgXSect.Columns
                col.ValueType = IIf(col.Index < 2, GetType(String), GetType(Single))
            Next
            dgXSect.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect

            ' Columns shown for each category (column 0, the name, is always shown).
            VisibleColumns = New List(Of Integer()) From {
                New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13},
                New Integer() {1, 2, 6, 11, 12, 13},
                New Integer() {3, 4, 5},
                New Integer() {7, 8, 9, 10}}
            cboCategory.Items.AddRange(New Object() {"All Data", "Geometry", "Initial Conditions", "Roughness and Losses"})
            cboCategory.SelectedIndex = 0

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the hydrodynamic input file, asking for its name when SaveAs is set or it has none yet
    ''' (the project may then be pointed at the new name). Returns False if the user cancels or the
    ''' save fails.
    ''' </summary>
    Friend Function FileSave(Optional ByVal SaveAs As Boolean = False) As Boolean
        Try
            SaveFailed = False
            SaveForm()
            If SaveFailed Then Return False
            Dim NewName As Boolean = SaveAs OrElse String.IsNullOrEmpty(FileName)
            If NewName Then
                Dim fname As String = SaveFileName(If(String.IsNullOrEmpty(FileName), "", Path.GetDirectoryName(FileName)), arFileFilter(enumFileType.HNP), Nothing, "Save As", enumFileVersion.Version_2_1_3)
                If String.IsNullOrEmpty(fname) Then Return False
                FileName = fname
                Text = "Hydrodynamic Input File - " & GetShortFileName(FileName)
            End If

            If Not SaveHNPFile(FileName, enumFileVersion.Version_2_1_3) Then Return False
            Hydro.FileName = FileName

            If NewName AndAlso WarningMsg("Do you want to update the project file with the new filename?") = DialogResult.OK Then
                Project.HNPFile = FileName
                Project.Modified = True
                ' (Reload would also reload this editor, back at its first branch)
                ProjectForm.LoadForm()
            Else
                ' The project window shows the boundary files the save put into the project and
                ' keeps its other unsaved edits.
                ProjectForm.LoadBcfLists()
            End If
            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

#Region "Branch menu"

    Private Sub mnuBranchAdd_Click(sender As Object, e As EventArgs) Handles mnuBranchAdd.Click, mnuBranchInsert.Click, btnBranch.Click
        'Add a new branch to the end of the list, or insert it before the selected branch

        Try
            Dim k As Integer = IIf(sender Is mnuBranchInsert, Math.Max(cboBranchH.SelectedIndex, 0), Hydro.NumBranches)
            Dim Name As String = NewBranchName("Enter the name of the new branch:", "Branch " & Hydro.NumBranches + 1)
            If Name = "" Then Exit Sub

            ' The form is stored first, as the reload below shows only what Hydro holds.
            SaveForm()
            ShiftBranches(k, True, Name)
            ProjectForm.Reload()
            cboBranchH.SelectedIndex = k

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuBranchDelete_Click(sender As Object, e As EventArgs) Handles mnuBranchDelete.Click
        'Delete this branch and its cross sections

        Try
            Dim i As Integer = cboBranchH.SelectedIndex
            If i < 0 Then Exit Sub
            If WarningMsg("Are you sure you want to delete the branch {0} and all of its cross sections? This is a DESTRUCTIVE operation which cannot be undone; branches which discharge into it will become downstream-most branches.", Hydro.Branch(i).Name) = vbCancel Then Exit Sub

            SaveForm()
            ShiftBranches(i, False)
            ProjectForm.Reload()
            cboBranchH.SelectedIndex = Math.Min(i, cboBranchH.Items.Count - 1)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuBranchRename_Click(sender As Object, e As EventArgs) Handles mnuBranchRename.Click
        Try
            Dim i As Integer = cboBranchH.SelectedIndex
            If i < 0 Then Exit Sub
            Dim Name As String = NewBranchName("Enter the new name for this branch:", cboBranchH.Text)
            If Name = "" Then Exit Sub

            ' The grid is stored under the old name before the branch takes the new one.
            SaveForm()
            Hydro.Branch(i).Name = Name
            Hydro.Modified = True
            If QNPLoaded Then
                Qual.Branch(i).Name = Name
                Qual.Modified = True
            End If
            ProjectForm.Reload()
            cboBranchH.SelectedIndex = i

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuBranchSplit_Click(sender As Object, e As EventArgs) Handles mnuBranchSplit.Click
        'Split this branch in two: the selected cross section becomes the first of a new branch
        'just after it in the list, into which this branch then discharges

        Try
            Dim i As Integer = cboBranchH.SelectedIndex
            If i < 0 Then Exit Sub
            ' The selected row is read before saving the form reloads the grid.
            Dim r As Integer = dgXSect.CurrentCellAddress.Y
            SaveForm()
            Dim n As Integer = Hydro.Branch(i).NumXSects
            If r < 1 Or r >= n Then
                WarningMsg("Please select the cross section (other than the first) at which the new downstream branch is to begin.")
                Exit Sub
            End If
            Dim Name As String = NewBranchName(String.Format("Enter the name of the new branch, which will begin at cross section {0}:", Hydro.Branch(i).XSect(r).Name), Hydro.Branch(i).Name & " (2)")
            If Name = "" Then Exit Sub

            ShiftBranches(i + 1, True, Name)
            With Hydro
                ' The new branch ends where this one ended, so it takes all of its downstream settings.
                Dim Lower As BranchTypeH = .Branch(i)
                Lower.Name = Name
                Lower.NumXSects = n - r
                Lower.XSect = .Branch(i).XSect.Skip(r).Take(n - r).ToArray
                Lower.USBoundaryType = enumBCType.Flow
                Lower.USBoundaryValue = 0
                Lower.USBCFile = ""
                .Branch(i + 1) = Lower
                With .Branch(i)
                    .NumXSects = r
                    ReDim Preserve .XSect(r - 1)
                    .DSBranch = i + 1
                    .DSXSectNode = 0
                    .DSXSectName = ""
                    .DSBoundaryType = enumBCType.Flow
                    .DSBoundaryValue = 0
                    .DSAngle = 0
                    .DSBCFile = ""
                End With
                ' Branches which discharged into the moved cross sections now discharge into the new branch.
                For b As Integer = 0 To .NumBranches - 1
                    With .Branch(b)
                        If .DSBranch = i AndAlso .DSXSectNode > r Then .DSBranch = i + 1 : .DSXSectNode -= r
                    End With
                Next
            End With
            With Project
                .BranchH(i + 1).DSBCFile = .BranchH(i).DSBCFile : .BranchH(i).DSBCFile = ""
                .BranchQ(i + 1).DSBCFile = .BranchQ(i).DSBCFile : .BranchQ(i).DSBCFile = ""
            End With
            If QNPLoaded Then
                With Qual
                    .Branch(i + 1).XSect = .Branch(i).XSect.Skip(r).ToArray
                    .Branch(i + 1).NumXSects = .Branch(i + 1).XSect.Length
                    .Branch(i + 1).DSBCFile = .Branch(i).DSBCFile
                    .Branch(i).DSBCFile = ""
                    ReDim Preserve .Branch(i).XSect(r - 1)
                    .Branch(i).NumXSects = r
                End With
            End If

            ProjectForm.Reload()
            cboBranchH.SelectedIndex = i + 1

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a branch name; returns "" if cancelled or if the name is already used.
    ''' </summary>
    Private Function NewBranchName(ByVal Prompt As String, ByVal DefaultName As String) As String
        Dim Name As String = InputBox(Prompt, "Branch Name", DefaultName).Trim
        If Name <> "" AndAlso cboBranchH.Items.Contains(Name) Then
            WarningMsg("A branch named '{0}' already exists; branch names must be unique.", Name)
            Return ""
        End If
        Return Name
    End Function

    ''' <summary>
    ''' Inserts a new, empty branch called Name at index k (or removes branch k) in Hydro, in the
    ''' project's boundary condition files and, when loaded, in Qual, and renumbers each branch's
    ''' downstream branch to match; branches which discharged into a removed branch become
    ''' downstream-most.
    ''' </summary>
    Private Sub ShiftBranches(ByVal k As Integer, ByVal Insert As Boolean, Optional ByVal Name As String = "")
        Dim d As Integer = IIf(Insert, 1, -1)
        With Hydro
            For b As Integer = 0 To .NumBranches - 1
                With .Branch(b)
                    If Not Insert AndAlso .DSBranch = k Then
                        .DSBranch = -1 : .DSXSectNode = 0
                    ElseIf .DSBranch >= k Then
                        .DSBranch += d
                    End If
                End With
            Next
            .Modified = True
            .NumBranches += d
            ShiftItems(.Branch, k, .NumBranches, Insert)
            If Insert Then .Branch(k) = New BranchTypeH With {.Name = Name, .USBoundaryType = enumBCType.Flow, .DSBoundaryType = enumBCType.Flow, .DSBranch = -1, .XSect = New XSectTypeH() {}}
        End With
        With Project
            .Modified = True
            .NumBranchesH = Hydro.NumBranches
            .NumBranchesQ = Hydro.NumBranches
            ShiftItems(.BranchH, k, .NumBranchesH, Insert)
            ShiftItems(.BranchQ, k, .NumBranchesQ, Insert)
        End With
        If QNPLoaded Then
            With Qual
                .Modified = True
                .NumBranches += d
                ShiftItems(.Branch, k, .NumBranches, Insert)
                If Insert Then .Branch(k).Initialize() : .Branch(k).Name = Name : .Branch(k).XSect = New XSectTypeQ() {}
            End With
        End If
    End Sub

    ''' <summary>
    ''' Inserts an empty item at k, or removes item k, in an array holding at least NewCount items afterwards.
    ''' </summary>
    Private Shared Sub ShiftItems(Of T)(ByRef Items() As T, ByVal k As Integer, ByVal NewCount As Integer, ByVal Insert As Boolean)
        Dim List As New List(Of T)(If(Items, New T() {}))
        Do While List.Count <= NewCount
            List.Add(Nothing)
        Loop
        If Insert Then List.Insert(k, Nothing) Else List.RemoveAt(k)
        Items = List.ToArray
    End Sub

#End Region

    Private Sub btnLatH_Click(sender As Object, e As EventArgs) Handles btnLatH.Click
        FileEdit(GetLongFilename(txtLatH.Text), enumFileType.LATH, 0, 0, enumBCType.Unknown)
    End Sub

    Private Sub btnBcfH_Click(sender As Object, e As EventArgs) Handles btnUSBcfH.Click, btnDSBcfH.Click
        'Edit this branch's upstream or downstream boundary condition file (a new one if none is named, named first as
        'Create New Empty File does, so that the branch's box and the project take it)
        Dim Upstream As Boolean = sender Is btnUSBcfH
        Dim txt As TextBox = IIf(Upstream, txtUSBcfH, txtDSBcfH)
        If txt.Text.StartsWith("(") Then
            Dim fname As String = SaveFileName(If(String.IsNullOrEmpty(FileName), "", Path.GetDirectoryName(FileName)), arFileFilter(enumFileType.BCFH), Nothing, "Save As", enumFileVersion.Version_2_1_3)
            If fname = "" Then Exit Sub
            txt.Text = GetShortFileName(fname)
            SaveForm()
        End If
        FileEdit(GetLongFilename(IIf(txt.Text.StartsWith("("), "", txt.Text)), enumFileType.BCFH, cboBranchH.SelectedIndex + 1, IIf(Upstream, 1, 0),
                 CInt(Choose(CType(IIf(Upstream, cboUSType, cboDSType), ComboBox).SelectedIndex + 1, enumBCType.Flow, enumBCType.Depth, enumBCType.Rating_Curve, enumBCType.Rating_Table)))
    End Sub

End Class
End Namespace
