' Sets up an editor form for one auxiliary model data file: lateral inflow, boundary condition,
' heat load, withdrawal or meteorological. The constructor first runs the parameterless
' constructor, then binds five grids to DGVEditor wrappers that share one print document. It
' stores the file identity and uses a clsAux, building a new one when none is given. It then
' branches on the file type to set the caption, panels, tab pages, the visible general-table
' column and default constituent or cross-section contents. The heat load and meteorological
' branches fill their cross-section combos from every branch of Hydro.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.IO
Imports WRDB.IO
Imports WRDB.Controls.Clipboard
Imports WRDB.Controls
Imports WRDB.Utils

Namespace DorteVan
Partial Friend Class frmAux
    Inherits System.Windows.Forms.Form

    Public WithEvents txtLongitudeStd As System.Windows.Forms.TextBox
    Public WithEvents lblTemperature As System.Windows.Forms.Label
    Public WithEvents lblCloudCover As System.Windows.Forms.Label
    Public WithEvents _Label_0 As System.Windows.Forms.Label
    Public WithEvents _Label_2 As System.Windows.Forms.Label
    Public WithEvents _Label_3 As System.Windows.Forms.Label
    Public WithEvents _Label_4 As System.Windows.Forms.Label
    Public WithEvents _Label_5 As System.Windows.Forms.Label
    Public WithEvents _Label_6 As System.Windows.Forms.Label
    Public WithEvents cboPowMethod As System.Windows.Forms.ComboBox
    Public WithEvents lblPowMethod As System.Windows.Forms.Label
    Public WithEvents lblLatTypeXS As Label
    Public WithEvents cboLatTypeXS As ComboBox

    ''' <summary>
    ''' Each wrapper is built in the constructor around the grid with the matching dg name, and all
    ''' of them print through printDoc.
    ''' </summary>
    Private WithEvents dgvConst As DGVEditor
    Private WithEvents dgvRating As DGVEditor
    Private WithEvents dgvScaleConst As DGVEditor
    Private WithEvents dgvScaleXSect As DGVEditor
    Private WithEvents dgvXSect As DGVEditor

    ''' <summary>
    ''' An empty FName leaves _UpdateProject False. A Nothing _Aux is replaced by a new clsAux built
    ''' from FName and FType. FIndex and FCat only affect the default boundary cross section, and
    ''' FBC is applied only to boundary condition files.
    ''' </summary>
    Public Sub New(ByVal FName As String, ByVal _Aux As clsAux, Optional ByVal FType As Integer = -1, Optional ByVal FIndex As Integer = 0, Optional ByVal FCat As Integer = 0, Optional ByVal FBC As enumBCType = enumBCType.Unknown)

        ' This must come first so the designer-created grids, tabs and combos exist before they
        ' are wrapped or changed below.
        Me.New()

        Try

            ' Every grid gets the same settings here: Tahoma 8.25, empty colours, 0 and the shared
            ' printDoc.
            dgvConst = New DGVEditor(
                dgConst,
                New Font("Tahoma", 8.25),
                Color.Empty,
                Color.Empty,
                0,
                printDoc)
            dgvScaleConst = New DGVEditor(
                dgScaleConst,
                New Font("Tahoma", 8.25),
                Color.Empty,
                Color.Empty,
                0,
                printDoc)
            dgvScaleXSect = New DGVEditor(
                dgScaleXSect,
                New Font("Tahoma", 8.25),
                Color.Empty,
                Color.Empty,
                0,
                printDoc)
            dgvXSect = New DGVEditor(
                dgXSect,
                New Font("Tahoma", 8.25),
                Color.Empty,
                Color.Empty,
                0,
                printDoc)
            dgvRating = New DGVEditor(
                dgRating,
                New Font("Tahoma", 8.25),
                Color.Empty,
                Color.Empty,
                0,
                printDoc)

            _FileName = FName
            _UpdateProject = (_FileName <> "")

            Aux = _Aux

            FileType = FType
            FileIndex = FIndex
            FileCat = FCat
            ForceBCType = FBC
            lblScaleXSect.Text = ""
            lblScaleConst.Text = ""
            mnuConvertData.Visible = False

            ' With no object supplied, the data comes from the named file read as FType, and
            ' Aux.FileType then drives the Select below.
            If Aux Is Nothing Then
                Aux = New clsAux(_FileName, FType)
            End If

            ' Collapses every column except column 0, and each file-type case reopens exactly one
            ' at width 100. Lateral inflow, heat load and withdrawal open column 1, meteorological
            ' opens column 2 and boundary condition opens column 3.
            With tblGeneral
                For i As Integer = 1 To .ColumnCount - 1
                    .ColumnStyles(i).Width = 0.0!
                Next i
            End With

            Select Case Aux.FileType
                Case enumFileType.LATH, enumFileType.LATQ
                    Text = "Lateral Inflow File - " & modPreRiv1.GetShortFileName(_FileName)
                    btnEditAllFactors.Visible = True
                    tblGeneral.ColumnStyles(1).Width = 100.0!
                    With ssTabMain
                        .TabPages.Item(1).Text = " Data by XSect"
                        .TabPages.Item(2).Text = " Data by Constituent"
                    End With
                    ' Lateral files use 17 constituents, indices 0 to 16, all marked used.
                    Aux.NumConst = 17
                    For l As Integer = 0 To 16
                        Aux.ConstUsed(l) = True
                    Next l
                    pnlLat.Visible = True

                Case enumFileType.BCFH, enumFileType.BCFQ
                    Text = "Boundary Condition File - " & modPreRiv1.GetShortFileName(_FileName)
                    frameXSectConst.Visible = False
                    tblGeneral.ColumnStyles(3).Width = 100.0!
                    ssTabMain.TabPages.Item(2).Enabled = False
                    ' After removal only tabs 0 and 1 remain.
                    ssTabMain.TabPages.RemoveAt(2)
                    ' The override is applied before IsRatingTable is derived, so a forced
                    ' Rating_Table type makes the file a rating table.
                    If Not FBC = enumBCType.Unknown Then Aux.BCType = FBC
                    lblBCFNote.Visible = True
                    Aux.IsRatingTable = (Aux.BCType = enumBCType.Rating_Table)
                    With ssTabMain
                        .TabPages.Item(0).Text = " Boundary Data"
                    End With
                    For l As Integer = 0 To 16
                        Aux.ConstUsed(l) = True
                    Next l
                    ' Defaults apply only to a file with no time steps. They are 16 constituents
                    ' and a single cross section under key 0 named Boundary. Its number is
                    ' FileIndex when FileCat is 1 and minus FileIndex otherwise, so FileIndex 3
                    ' with FileCat 0 gives -3.
                    If Aux.DateTime.Count = 0 Then
                        With Aux
                            .NumConst = 16
                            .XSect.Clear()
                            .XSect.Add(0, New clsXSectAux("Boundary", IIf(FileCat = 1, FileIndex, -FileIndex)))
                            .DateTime.Clear()
                        End With
                    End If
                    btnEditAllFactors.Enabled = False

                Case enumFileType.POW
                    Text = "Heat Load File - " & modPreRiv1.GetShortFileName(_FileName)
                    lstConstituents.Enabled = False
                    btnEditAllFactors.Visible = True
                    tblGeneral.ColumnStyles(1).Width = 100.0!
                    With ssTabMain
                        .TabPages.Item(1).Text = " Data by XSect"
                        .TabPages.Item(2).Text = " Data by Constituent"
                    End With
                    lblXSect.Text = "Disch. &Cross Section:"
                    pnlPow.Visible = True
                    With cboXSectIntake
                        .Items.Clear()
                        ' Names are added branch by branch, each branch's cross sections in order,
                        ' so an item index is a running count across branches. SelectedIndex -1
                        ' leaves no intake chosen.
                        For b As Integer = 0 To Hydro.NumBranches - 1
                            For x As Integer = 0 To Hydro.Branch(b).NumXSects - 1
                                .Items.Add(Hydro.Branch(b).XSect(x).Name)
                            Next x
                        Next b
                        .SelectedIndex = -1
                    End With
                    ' The selected item index is the TempOption value, so the combo's item order
                    ' must match the option numbering.
                    cboPowMethod.SelectedIndex = Aux.TempOption

                Case enumFileType.WIT
                    Text = "Withdrawal File - " & modPreRiv1.GetShortFileName(_FileName)
                    lstConstituents.Enabled = False
                    btnEditAllFactors.Visible = True
                    tblGeneral.ColumnStyles(1).Width = 100.0!
                    With ssTabMain
                        .TabPages.Item(1).Text = " Data by XSect"
                        .TabPages.Item(2).Text = " Data by Constituent"
                    End With

                Case enumFileType.MET
                    Text = "Meteorological File - " & modPreRiv1.GetShortFileName(_FileName)
                    frameMetParameters.Visible = True
                    frameXSectConst.Visible = False
                    frameRating.Visible = False
                    tblGeneral.ColumnStyles(2).Width = 100.0!
                    With ssTabMain
                        .TabPages.Item(2).Enabled = False
                        .TabPages.RemoveAt(2)
                    End With
                    ' Meteorological data is entered over a range from cboXSectFrom to cboXSectTo
                    ' instead of a single cboXSect, so the per-section scaling grid, reset button
                    ' and factor editing are disabled.
                    dgScaleXSect.ReadOnly = True
                    btnResetXSect.Enabled = False
                    lblXSect.Visible = False
                    cboXSect.Visible = False
                    cboXSectFrom.Visible = True
                    cboXSectTo.Visible = True
                    btnEditAllFactors.Visible = True
                    btnEditAllFactors.Enabled = False
                    mnuEditFactors.Enabled = False
                    mnuConvertData.Visible = True
                    For b As Integer = 0 To Hydro.NumBranches - 1
                        For x As Integer = 0 To Hydro.Branch(b).NumXSects - 1
                            cboXSectFrom.Items.Add(Hydro.Branch(b).XSect(x).Name)
                            cboXSectTo.Items.Add(Hydro.Branch(b).XSect(x).Name)
                        Next x
                    Next b
                    ssTabMain.TabPages.Item(1).Text = " Met Data"
                    ' An empty met file gets one cross section under key 0 named MET with number
                    ' 0, and six constituents.
                    If Aux.DateTime.Count = 0 Then
                        With Aux
                            .XSect.Add(0, New clsXSectAux("MET", 0))
                            .NumConst = 6
                            .DateTime.Clear()
                        End With
                    End If

                Case Else
                    ' Exit Sub leaves the form with no caption or type-specific layout, and the
                    ' code after this Select does not run.
                    WarningMsg("Invalid file type passed to AuxData: {0}", _FileName)
                    Exit Sub

            End Select

            ' These are the types whose third tab was removed. For them, image 1 of the tab image
            ' list is replaced with image 2.
            Select Case Aux.FileType
                Case enumFileType.MET, enumFileType.BCFH, enumFileType.BCFQ
                    ssTabMain.ImageList.Images.Item(1) =
                        ssTabMain.ImageList.Images.Item(2)

            End Select

            ' Outside heat load files, cboXSect is widened to end where cboXSectIntake ends and
            ' anchored right so it grows with the form.
            If Aux.FileType <> enumFileType.POW Then
                With cboXSect
                    .Width = cboXSectIntake.Right - .Left
                    .Anchor = (AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right)
                End With
            End If

        Catch ex As Exception
            ' Any failure during setup is reported here and the form keeps whatever configuration
            ' was applied before the exception.
            ErrorMsg("", ex)
        End Try

    End Sub

End Class
End Namespace
