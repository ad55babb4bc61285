' Declares the control fields and lookup tables for a wizard window that sets up project input
' files, and supplies its construction and disposal. The filter, extension and title arrays have
' eleven parallel entries, one file kind per index. The txtFile, chkFile, btnOpen and btnNew
' arrays give one control slot for each of those same indexes. The constructor finishes base Form
' setup before calling InitializeComponent. Dispose releases the component container before
' handing off to Form's own cleanup.
Namespace DorteVan
    Partial Friend Class frmWizard
        Inherits System.Windows.Forms.Form

        'Required by the Windows Form Designer

        Public WithEvents btnStart As System.Windows.Forms.Button
        ''' <summary>
        ''' WithEvents lets Handles clauses bind event handlers to these fields, and assigning a new
        ''' control to a field moves those handlers onto it.
        ''' </summary>
        Public WithEvents btnFinish As System.Windows.Forms.Button
        Public WithEvents btnCancel As System.Windows.Forms.Button
        Public WithEvents optEmptyProject As System.Windows.Forms.RadioButton
        Public WithEvents optCreateModel As System.Windows.Forms.RadioButton
        Public WithEvents optCreateProject As System.Windows.Forms.RadioButton
        Public WithEvents Frame1 As System.Windows.Forms.GroupBox
        Public WithEvents txtDescription As System.Windows.Forms.TextBox
        Public WithEvents Label4 As System.Windows.Forms.Label
        Public WithEvents Image1 As System.Windows.Forms.PictureBox
        Public WithEvents Label1 As System.Windows.Forms.Label
        Public WithEvents Label2 As System.Windows.Forms.Label
        Public WithEvents tpIntro As System.Windows.Forms.TabPage
        Public WithEvents _lblReqdFiles_0 As System.Windows.Forms.Label
        Public WithEvents btnOpenP As System.Windows.Forms.Button
        Public WithEvents txtFileP As System.Windows.Forms.TextBox
        Public WithEvents btnNewP As System.Windows.Forms.Button
        Public WithEvents chkFileP As System.Windows.Forms.CheckBox
        Public WithEvents _SSTabReqd_TabPage0 As System.Windows.Forms.TabPage
        Public WithEvents _lblReqdFiles_1 As System.Windows.Forms.Label
        Public WithEvents chkFileH As System.Windows.Forms.CheckBox
        Public WithEvents _SSTabReqd_TabPage1 As System.Windows.Forms.TabPage
        Public WithEvents _lblReqdFiles_2 As System.Windows.Forms.Label
        Public WithEvents chkFileQ As System.Windows.Forms.CheckBox
        Public WithEvents _SSTabReqd_TabPage2 As System.Windows.Forms.TabPage
        Public WithEvents _lblReqdFiles_18 As System.Windows.Forms.Label
        Public WithEvents chkFileB As System.Windows.Forms.CheckBox
        Public WithEvents tpReqdBCF As System.Windows.Forms.TabPage
        Public WithEvents SSTabReqd As System.Windows.Forms.TabControl
        Public WithEvents Label3 As System.Windows.Forms.Label
        Public WithEvents tpReqd As System.Windows.Forms.TabPage
        ''' <summary>
        ''' These numbered fields are standalone controls, separate from the chkFile, btnNew,
        ''' txtFile and btnOpen arrays, whose slots stop at 10, so suffixes 12 and 13 are not array
        ''' positions.
        ''' </summary>
        Public WithEvents _chkFile_12 As System.Windows.Forms.CheckBox
        Public WithEvents _btnNew_12 As System.Windows.Forms.Button
        Public WithEvents _txtFile_12 As System.Windows.Forms.TextBox
        Public WithEvents _btnOpen_12 As System.Windows.Forms.Button
        Public WithEvents _chkFile_13 As System.Windows.Forms.CheckBox
        Public WithEvents _btnNew_13 As System.Windows.Forms.Button
        Public WithEvents _txtFile_13 As System.Windows.Forms.TextBox
        Public WithEvents _btnOpen_13 As System.Windows.Forms.Button
        Public WithEvents _lblReqdFiles_12 As System.Windows.Forms.Label
        Public WithEvents _lblReqdFiles_13 As System.Windows.Forms.Label
        Public WithEvents _lblReqdFiles_14 As System.Windows.Forms.Label
        Public WithEvents txtDescriptionHydro As System.Windows.Forms.TextBox
        Public WithEvents _SSTabHydro_TabPage0 As System.Windows.Forms.TabPage
        Public WithEvents _lblReqdFiles_16 As System.Windows.Forms.Label
        Public WithEvents Label8 As System.Windows.Forms.Label
        Public WithEvents Label15 As System.Windows.Forms.Label
        Public WithEvents Label6 As System.Windows.Forms.Label
        Public WithEvents txtBranchName As System.Windows.Forms.TextBox
        Public WithEvents txtNumXSects As System.Windows.Forms.TextBox
        Public WithEvents txtUSFlow As System.Windows.Forms.TextBox
        Public WithEvents _SSTabHydro_TabPage1 As System.Windows.Forms.TabPage
        Public WithEvents _lblReqdFiles_15 As System.Windows.Forms.Label
        Public WithEvents _Label_0 As System.Windows.Forms.Label
        Public WithEvents _Label_23 As System.Windows.Forms.Label
        Public WithEvents _SSTabHydro_TabPage2 As System.Windows.Forms.TabPage

        ''' <summary>
        ''' Each entry uses the file dialog Filter format "description|pattern", and its index lines
        ''' up with extension and title, so index 4 gives "Lateral Inflows (*.lat)|*.lat", ".lat"
        ''' and "Lateral File".
        ''' </summary>
        Dim FileFilter() As String = {"Riv-1 Project file (*.prj)|*.prj", "Riv-1 Hydrodynamic Input (*.hnp)|*.hnp", "Riv-1 Water Quality Input (*.qnp)|*.qnp", "Cross Sections (*.xsg)|*.xsg", "Lateral Inflows (*.lat)|*.lat", "Withdrawals (*.wit)|*.wit", "Boundary Conditions (*.bcf)|*.bcf", "Boundary Conditions (*.bcf)|*.bcf", "Powerplant (*.pow)|*.pow", "Meteorological (*.met)|*.met", "Boundary Conditions (*.bcf)|*.bcf"}

        ''' <summary>
        ''' VB array bounds are upper bounds, so each of these four arrays holds 11 slots, 0 through
        ''' 10, matching the 11 entries in FileFilter, extension and title; slots hold Nothing until
        ''' assigned.
        ''' </summary>
        Dim txtFile(10) As System.Windows.Forms.TextBox
        Dim chkFile(10) As System.Windows.Forms.CheckBox
        Dim btnOpen(10) As System.Windows.Forms.Button
        Dim btnNew(10) As System.Windows.Forms.Button
        ''' <summary>
        ''' Indexes 6, 7 and 10 share ".bcf", so the extension alone cannot tell the US, DS and
        ''' general boundary kinds apart; the title at the same index does.
        ''' </summary>
        Dim extension() As String = {".prj", ".hnp", ".qnp", ".xsg", ".lat", ".wit", ".bcf", ".bcf", ".pow", ".met", ".bcf"}
        ''' <summary>
        ''' The title at each index names the same file kind as the filter and extension at that
        ''' index.
        ''' </summary>
        Dim title() As String = {"Project", "Hydrodynamic", "Water Quality", "Cross Section Library", "Lateral File", "Withdrawal", "US Boundary", "DS Boundary", "Power Plant", "Meteorological", "Boundary"}

        ''' <summary>
        ''' Upper bound 5 gives six TextBox slots, 0 through 5, all Nothing until assigned.
        ''' </summary>
        Dim txtConst(5) As System.Windows.Forms.TextBox

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' Base Form construction must finish before InitializeComponent runs, since that call
            ' works on this form instance.
            MyBase.New()
            InitializeComponent()
        End Sub

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
            ' The container is disposed only on an explicit Dispose call (Disposing True) and only
            ' when it exists; during finalization, managed objects are left alone.
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Base Dispose runs in every case, so the Form's own resources are released even when
            ' there is no container.
            MyBase.Dispose(Disposing)
        End Sub
    End Class
End Namespace
