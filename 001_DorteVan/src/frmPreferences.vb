' Provides a preferences dialog with two parts: application settings edited through a property
' grid, and named configuration groups that map water-quality and meteorologic items to parameter
' codes in two grids. The nested preferences class reads and writes Project directly, so
' property-grid edits reach Project as soon as they are made. The grids run in virtual mode: each
' cell is read from and written back to dictConfiguration under the group chosen in cboConfig, so
' changing the selection rebuilds both grids for that group. OK and Save As persist the grids and
' settings through SaveForm, then write a config file.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Linq
Imports WRDB
Imports WRDB.Controls

Namespace DorteVan
Friend Class frmPreferences

    Private dgvWaterQuality As DGVEditor
    Private dgvMeteorologic As DGVEditor

    ''' <summary>
    ''' Exposes four Project settings to the property grid, with no storage of its own; the
    ''' attributes set each row's label, category and help text, and the numeric prefixes on the
    ''' categories set the order in which they appear.
    ''' </summary>
    Private Class clsPreferences

        <DisplayName("Auto Reload?")>
        <Category("1. Application Settings")>
        <Description("When true, will automatically reload previous project on startup.")>
        Public Property AutoReload As Boolean
            Get
                AutoReload = Project.AutoLoad
            End Get
            Set(value As Boolean)
                Project.AutoLoad = value
            End Set
        End Property

        <DisplayName("Expert Mode?")>
        <Category("1. Application Settings")>
        <Description("When true, some messages and prompts are suppressed and placed in status bar instead.")>
        Public Property ExpertMode As Boolean
            Get
                ExpertMode = Project.ExpertMode
            End Get
            Set(value As Boolean)
                Project.ExpertMode = value
            End Set
        End Property

        <DisplayName("Auto-check for New Versions?")>
        <Category("2. Program Updates")>
        <Description("When true, every time DorteVan starts the TALVONOR web site (or alternate location indicated below) will be checked to see if a new version of the program is available; if so you will be given the chance to download and update the program; all past setup files are stored in the 'Setup Files' folder so you can easily revert to prior versions if necessary.")>
        Public Property CheckVersions As Boolean
            Get
                CheckVersions = Project.CheckUpdates
            End Get
            Set(value As Boolean)
                Project.CheckUpdates = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the folder editor below, so the grid shows a button that opens a folder browser as
        ''' well as allowing typed text.
        ''' </summary>
        <Editor(GetType(clsUpdateFolderEditor), GetType(UITypeEditor))>
        <DisplayName("Update Repository")>
        <Category("2. Program Updates")>
        <Description("This is the URL or file path where DorteVan will check for new versions. By default it is 'http://updates.example/Download/' but may be changed to a local share to speed the distribution of updates across an organization.")>
        Public Property VersionRepository As String
            Get
                VersionRepository = Project.UpdateLocation
            End Get
            Set(value As String)
                Project.UpdateLocation = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Property-grid editor for the update location; the Modal style makes the grid show an
    ''' ellipsis button that calls EditValue.
    ''' </summary>
    Private Class clsUpdateFolderEditor
        Inherits UITypeEditor

        Public Sub New()
        End Sub

        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        ''' <summary>
        ''' Starts the browser at the current update location, or at a WRDB folder under My
        ''' Documents when that is empty; returns the chosen folder on OK and otherwise the
        ''' unchanged value, so cancelling leaves the property as it was.
        ''' </summary>
        Public Overloads Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            Dim frmFolder As New FolderBrowserDialog()
            frmFolder.Description = "Select folder where GIS shape files will be saved for this project."
            frmFolder.SelectedPath = Project.UpdateLocation
            If frmFolder.SelectedPath = "" Then frmFolder.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB"
            If frmFolder.ShowDialog = DialogResult.OK Then EditValue = frmFolder.SelectedPath Else EditValue = value
        End Function

    End Class

    ''' <summary>
    ''' Section 1 reads the constituent array and any other section reads the meteorologic array, so
    ''' KeyIndex must be a valid row index for that array.
    ''' </summary>
    Private Function GetDefault(SectionIndex As Integer, KeyIndex As Integer) As String

        Select Case SectionIndex
            Case 1
                GetDefault = arConstituentPCode(KeyIndex)
            Case Else
                GetDefault = arMeteorologicPCode(KeyIndex)
        End Select

    End Function

    ''' <summary>
    ''' Builds a row caption as "ID - description", adding " (units)" only when units are not empty;
    ''' for example ID X, description Y and units Z give "X - Y (Z)", and with empty units just "X -
    ''' Y".
    ''' </summary>
    Private Function GetHeader(SectionIndex As Integer, KeyIndex As Integer) As String

        Select Case SectionIndex
            Case 1
                GetHeader = String.Format("{0} - {1}", arConstituentID(KeyIndex), arConstituentDescr(KeyIndex)) & IIf(arConstituentUnits(KeyIndex) = "", "", String.Format(" ({0})", arConstituentUnits(KeyIndex)))
            Case Else
                GetHeader = String.Format("{0} - {1}", arMeteorologicID(KeyIndex), arMeteorologicDescr(KeyIndex)) & IIf(arMeteorologicUnits(KeyIndex) = "", "", String.Format(" ({0})", arMeteorologicUnits(KeyIndex)))
        End Select

    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    ''' <summary>
    ''' Starts the open dialog in the project's folder when a project file is named; an empty
    ''' filename means the user cancelled.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLoad.Click

        Try

            Dim strInitDir As String = ""
            If Not String.IsNullOrEmpty(Project.FileName) Then strInitDir = IO.Path.GetDirectoryName(Project.FileName)

            Dim strFilename As String = OpenFileName(strInitDir, arFileFilter(14), Nothing, "Open", False)
            If strFilename = "" Then Exit Sub

            ' Reloading the form afterwards refills the group list from the newly loaded
            ' configuration and rebuilds the grids.
            LoadConfigFile(strFilename)

            LoadForm()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        Try

            ' Commits any pending cell edit first; if either grid refuses, the form stays open.
            ' OrElse skips the meteorologic grid when the water-quality grid fails.
            If Not dgWaterQuality.EndEdit OrElse Not dgMeteorologic.EndEdit Then Exit Sub

            SaveForm()

            ' The config file is written only when the project already names one; otherwise only
            ' the settings written by SaveForm are kept.
            If Not String.IsNullOrEmpty(Project.ConfigFilename) Then SaveConfigFile(Project.ConfigFilename)

            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnSaveAs_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveAs.Click

        Try

            Dim strInitDir As String = ""
            If Not String.IsNullOrEmpty(Project.FileName) Then strInitDir = IO.Path.GetDirectoryName(Project.FileName)
            Dim strFileFilter As String = arFileFilter(14)
            ' Suggests the project file name with a .cfg extension.
            Dim strInitFilename As String = IO.Path.ChangeExtension(Project.FileName, ".cfg")
            Dim strTitle As String = "Save As"
            Dim FileVersion As enumFileVersion = enumFileVersion.Version_2_1_3
            Dim strFilename As String = SaveFileName(strInitDir, strFileFilter, strInitFilename, strTitle, FileVersion)

            If strFilename = "" Then Exit Sub

            ' Grids and settings are saved before the file is written, as with OK, but the form
            ' stays open afterwards.
            SaveForm()

            Call SaveConfigFile(strFilename)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub frmImportConfig_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Call SaveWindowPos("DorteVan 3.0", Me)

    End Sub

    ''' <summary>
    ''' Restores the window position, fixes help text, then loads the form so the combo selection
    ''' builds both grids before the first tab is shown.
    ''' </summary>
    Private Sub frmImportConfig_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Call GetWindowPos("DorteVan 3.0", Me)

        Call FixHelpText(Me, HelpProvider1)

        Call LoadForm()

        SSTabMain.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Writes each row's parameter code under a key from GetSection and GetKey, with a null cell
    ''' saved as "". If a grid cannot end its edit the method returns early, so the General settings
    ''' are not written on that call.
    ''' </summary>
    Private Sub SaveForm()

        With Me
            For i As Integer = 1 To 2
                Select Case i
                    Case 1
                        With dgWaterQuality
                            If .EndEdit = False Then Exit Sub
                            For j As Integer = 0 To .RowCount - 1
                                SaveSetting("DorteVan 3.0", GetSection(i), GetKey(i, j), CStr(TestNull(.Rows(j).Cells(0).Value, "")))
                            Next
                        End With
                    Case 2
                        With dgMeteorologic
                            If .EndEdit = False Then Exit Sub
                            For j As Integer = 0 To .RowCount - 1
                                SaveSetting("DorteVan 3.0", GetSection(i), GetKey(i, j), CStr(TestNull(.Rows(j).Cells(0).Value, "")))
                            Next
                        End With
                End Select
            Next
            SaveSetting("DorteVan 3.0", "General", "AutoLoad", CStr(Project.AutoLoad))
            SaveSetting("DorteVan 3.0", "General", "ExpertMode", CStr(Project.ExpertMode))
            SaveSetting("DorteVan 3.0", "General", "CheckUpdates", CStr(Project.CheckUpdates))
            SaveSetting("DorteVan 3.0", "General", "UpdateLocation", Project.UpdateLocation)
        End With

    End Sub

    ''' <summary>
    ''' Hides the tab control while the combo and property grid are refilled. Selecting index 0
    ''' raises cboConfig_SelectedIndexChanged, which rebuilds both grids; with no groups the grids
    ''' are left unbuilt.
    ''' </summary>
    Private Sub LoadForm()

        SSTabMain.Visible = False

        cboConfig.Items.Clear()
        For Each strGroup As String In dictConfiguration.Keys
            cboConfig.Items.Add(strGroup)
        Next strGroup
        If cboConfig.Items.Count > 0 Then cboConfig.SelectedIndex = 0

        ' A new preferences object is bound each time so the property grid shows Project's current
        ' values, such as after Defaults or Load.
        Dim clsPrefProject As New clsPreferences
        pgPrefs.SelectedObject = clsPrefProject

        SSTabMain.Visible = True

    End Sub

    Private Sub btnDefaults_Click(sender As System.Object, e As System.EventArgs) Handles btnDefaults.Click

        Try

            ' Resets the four application settings and reloads the form so the property grid shows
            ' the reset values.
            InitializeConstants()

            With Project
                .AutoLoad = False
                .ExpertMode = False
                .CheckUpdates = False
                .UpdateLocation = "http://updates.example/Download/"
            End With

            LoadForm()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds both grids for the newly selected group. Choose is 1-based, so i = 1 is the
    ''' water-quality grid with the constituent arrays and i = 2 the meteorologic grid with the
    ''' meteorologic arrays.
    ''' </summary>
    Private Sub cboConfig_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboConfig.SelectedIndexChanged

        For i As Integer = 1 To 2

            Dim dg As DataGridView = CType(Choose(i, dgWaterQuality, dgMeteorologic), DataGridView)

            ' Commits any pending edit before the grid is reformatted.
            Call dg.EndEdit()

            With New DGVEditor(dg, Nothing, Nothing, Nothing, Nothing, Nothing)

                .DataGridView.SuspendLayout()

                ' One column and one fixed row per item in the matching ID array; row changes are
                ' then disabled so that rows stay aligned with the item indices used by GetHeader
                ' and GetKey.
                Call .SetHeadings("Parameter Code", False, CInt(Choose(i, arConstituentID.Length, arMeteorologicID.Length)), False)

                .AllowRowChange = False

                With .DataGridView
                    .TopLeftHeaderCell.Value = "Item"

                    With .Columns(0)
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .ValueType = GetType(String)
                    End With

                    For j As Integer = 0 To .RowCount - 1
                        .Rows(j).HeaderCell.Value = GetHeader(i, j)
                    Next

                    .AutoResizeColumnHeadersHeight()

                    .RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
                    .AutoResizeRows()
                    .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
                    .AutoResizeColumnHeadersHeight()

                    .ScrollBars = ScrollBars.Vertical

                    .ResumeLayout()

                End With

            End With

            ' Virtual mode is turned on only after layout, so from here every cell value comes
            ' from CellValueNeeded and every edit goes out through CellValuePushed.
            dg.VirtualMode = True

        Next

    End Sub

    Private Sub dg_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgWaterQuality.CellEndEdit, dgMeteorologic.CellEndEdit

        With CType(sender, DataGridView)
            ' Normalizes the typed code to trimmed upper case, with null becoming ""; in virtual
            ' mode, setting Value sends the result through CellValuePushed into dictConfiguration.
            .Item(e.ColumnIndex, e.RowIndex).Value = TestNull(.Item(e.ColumnIndex, e.RowIndex).Value, "").ToString.ToUpper.Trim
        End With

    End Sub

    Private Sub dg_CellValueNeeded(sender As Object, e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgWaterQuality.CellValueNeeded, dgMeteorologic.CellValueNeeded

        'Set the cell value to paint the data.
        Dim Section As Integer = If(sender Is dgWaterQuality, 1, 2)

        ' In virtual mode every visible cell is read from the group named in cboConfig, keyed by
        ' section and row index. The cells are empty while no group is selected: the combo shows
        ' none as the selected group is renamed or deleted.
        If dictConfiguration.ContainsKey(cboConfig.Text) Then e.Value = dictConfiguration(cboConfig.Text)(GetKey(Section, e.RowIndex)).PCode

    End Sub

    Private Sub dg_CellValuePushed(sender As Object, e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgWaterQuality.CellValuePushed, dgMeteorologic.CellValuePushed

        ' Save the modified cell in the backing store.

        Dim Section As Integer = If(sender Is dgWaterQuality, 1, 2)

        ' The entry is rebuilt from its existing ID and the new trimmed PCode, then written back
        ' under the same key so the group's dictionary holds the edited value.
        Dim clsConstituent As New structConstituent

        With dictConfiguration(cboConfig.Text)(GetKey(Section, e.RowIndex))
            clsConstituent.ID = .ID
            clsConstituent.PCode = TestNull(e.Value, "").ToString.Trim
        End With

        dictConfiguration(cboConfig.Text)(GetKey(Section, e.RowIndex)) = clsConstituent

    End Sub

    Private Sub btnNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click

        ' A new group copies codes from the currently selected group, so nothing happens when no
        ' group is selected.
        If Not dictConfiguration.ContainsKey(cboConfig.Text) Then Exit Sub

        Dim strGroup As String = InputBox("Enter name of new configuration group to be created; the PCodes will initially be copied from the currently selected group:", "New Configuration Group")

        ' Blank or all-space names are ignored, but a name that passes is used as typed, without
        ' trimming, both for the duplicate check and as the key.
        If Not String.IsNullOrEmpty(strGroup.Trim) Then

            If dictConfiguration.ContainsKey(strGroup) Then
                WarningMsg("That configuration group name already exists.")
                Exit Sub
            End If

            Dim dictNewDict As New Dictionary(Of String, structConstituent)

            For Each strPCode As String In dictConfiguration(cboConfig.Text).Keys
                dictNewDict.Add(strPCode, dictConfiguration(cboConfig.Text)(strPCode))
            Next strPCode

            dictConfiguration.Add(strGroup, dictNewDict)

            cboConfig.Items.Add(strGroup)

            ' Setting the text to the new name selects it, which rebuilds the grids for the copy.
            cboConfig.Text = strGroup

        End If

    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click

        ' Deletion goes ahead only when the warning dialog returns OK.
        If WarningMsg("Are you sure you want to delete this configuration group?") = DialogResult.OK Then

            dictConfiguration.Remove(cboConfig.Text)

            cboConfig.Items.Remove(cboConfig.Text)

            If cboConfig.Items.Count > 0 Then
                cboConfig.SelectedIndex = 0
            Else
                ' With no groups left, virtual mode is turned off so the grids stop asking for
                ' values from a group that no longer exists.
                dgWaterQuality.VirtualMode = False
                dgMeteorologic.VirtualMode = False
            End If

        End If

    End Sub

    Private Sub btnRename_Click(sender As System.Object, e As System.EventArgs) Handles btnRename.Click

        ' Renaming needs an existing selected group; the same inner dictionary is stored under the
        ' new name before the old key is removed, so the mappings carry over unchanged.
        If Not dictConfiguration.ContainsKey(cboConfig.Text) Then Exit Sub

        Dim strGroup As String = InputBox("Enter new name for this configuration group:", "Rename Configuration Group")

        If Not String.IsNullOrEmpty(strGroup.Trim) Then

            If dictConfiguration.ContainsKey(strGroup) Then
                WarningMsg("That configuration group name already exists.")
                Exit Sub
            End If

            dictConfiguration.Add(strGroup, dictConfiguration(cboConfig.Text))

            dictConfiguration.Remove(cboConfig.Text)

            cboConfig.Items.Remove(cboConfig.Text)

            cboConfig.Items.Add(strGroup)

            cboConfig.Text = strGroup

        End If


    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click, mnuPreview.Click

        Call Print(False, True)

    End Sub

    ''' <summary>
    ''' Builds one report section per group. Each group is selected in turn so that the selection
    ''' event refills both grids before they are added, and the first group is selected again at the
    ''' end. With PDF true, Preview is not used.
    ''' </summary>
    Private Sub Print(PDF As Boolean, Preview As Boolean)

        Try

            Dim clsRpt As clsReport
            clsRpt = New clsReport(New Printing.PrintDocument)

            ' The report title with the project file name repeats at the top of every page.
            clsRpt.AddTextbox("Configuration Report: " & Project.FileName & vbCrLf, New Font("SanSerif", 10, FontStyle.Italic), Color.Gray, HorizontalAlignment.Left, clsReport.enumRepeatAllPages.RepeatAllPages)

            For i As Integer = 0 To cboConfig.Items.Count - 1
                cboConfig.SelectedIndex = i
                clsRpt.AddTextbox("Configuration: " & cboConfig.Text, 16)
                clsRpt.AddSpace(0.5)
                clsRpt.AddTextbox("Water Quality Mappings:", 12)
                clsRpt.AddSpace(0.25)
                clsRpt.AddDataGridView(dgWaterQuality, True, False, False, Nothing)
                clsRpt.AddSpace(0.5)
                clsRpt.AddTextbox("Meteorologic Mappings:", 12)
                clsRpt.AddSpace(0.25)
                clsRpt.AddDataGridView(dgMeteorologic, True, False, False, Nothing)
                clsRpt.AddSpace(0.5)
            Next

            If PDF Then
                clsRpt.PrintReportToPDF(True)
            Else
                clsRpt.PrintReport(Preview)
            End If

            clsRpt = Nothing

            cboConfig.SelectedIndex = 0

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Print goes straight to the printer, while the Print button and Preview menu show a preview
    ''' first.
    ''' </summary>
    Private Sub mnuPrint_Click(sender As Object, e As EventArgs) Handles mnuPrint.Click
        Call Print(False, False)
    End Sub

    ''' <summary>
    ''' Sends the report to PDF output.
    ''' </summary>
    Private Sub mnuPDF_Click(sender As Object, e As EventArgs) Handles mnuPDF.Click
        Call Print(True, True)
    End Sub
End Class
End Namespace
