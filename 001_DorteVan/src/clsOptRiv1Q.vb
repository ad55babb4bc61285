' Presents the Riv1Q run options in a property grid. Each property reads and writes straight
' through to Project.RunOptions, so the class keeps no state of its own. File-name properties
' follow one pattern: an empty entry is stored as the text "NULL", any other entry gets a forced
' extension and passes through GetLongFilename, and getters return GetShortFileName of the stored
' path. File-name getters also set shared fields on the editor classes, so a browse dialog starts
' from whatever the last getter stored there.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports WRDB.Design
Imports DorteVan.modPreRiv1
Imports WRDB.Controls

Namespace DorteVan
''' <summary>
''' DefaultProperty makes HydType the entry the grid selects first.
''' </summary>
<DefaultProperty("HydType")> Public Class clsOptRiv1Q
    ''' <summary>
    ''' The grid sorts by name. The leading spaces and letter prefixes in DisplayName, and the
    ''' numbers in Category, make that sort show entries in the order written here.
    ''' </summary>
    <DisplayName("  a. Linkage File Type:"), Category("1. Linkage File")>
    <Description("Select the type of hydrodynamic linkage file to be read by Riv1Q.")>
    Public Property HydType() As enumHydType
        Get
            Return Project.RunOptions.HydType
        End Get
        Set(ByVal value As enumHydType)
            Project.RunOptions.HydType = value
        End Set
    End Property

    <DisplayName("  b. Linkage File Name:"), Category("1. Linkage File")>
    <Editor(GetType(clsFileNameEditorHYD), GetType(UITypeEditor))>
    <Description("This is the name of the HYD file containing all numerical results from the hydrodynamic calculations. Click the ... button to browse.")>
    Public Property HydName() As String
        Get
            ' HydFile and IsSaveDialog are shared fields on the editor type. They are reset on
            ' every read so the HYD browse dialog opens on the current file in its non-save mode.
            clsFileNameEditorHYD.HydFile = Project.RunOptions.HydName
            clsFileNameEditorHYD.IsSaveDialog = False
            Return GetShortFileName(Project.RunOptions.HydName)
        End Get
        Set(ByVal value As String)
            ' An empty entry becomes the text "NULL", which skips the extension change but still
            ' passes through GetLongFilename.
            If String.IsNullOrEmpty(value) Then value = "NULL"
            ' ChangeExtension replaces or appends the extension. For example, "model.txt" becomes
            ' "model.hyd" and "model" becomes "model.hyd".
            If Not value = "NULL" Then value = IO.Path.ChangeExtension(value, "hyd")
            Project.RunOptions.HydName = GetLongFilename(value)
        End Set
    End Property

    <DisplayName("  a. Solution Technique:"), Category("2. Computation Options")>
    <Description("Select the desired numerical solution technique.")>
    Public Property Solution As enumSolution
        Get
            Return Project.RunOptions.Solution
        End Get
        Set(ByVal value As enumSolution)
            ' The warning appears each time Quickest is chosen, but it does not block the change;
            ' the value is stored on the next line regardless.
            If value = enumSolution.Quickest Then WarningMsg("The Quickest solution technique is currently under development and should be used with caution.")
            Project.RunOptions.Solution = value
        End Set
    End Property

    ''' <summary>
    ''' Each flag in this category pairs with a file-name property in category 4 that names the BMD
    ''' file it controls.
    ''' </summary>
    <DisplayName("  a. Water Quality:"), Category("3. Create Binary Files?")>
    <Description("If true, a BMD file will be created containing the primary results from the water quality analysis.")>
    Public Property BMDMainQ() As Boolean
        Get
            Return Project.RunOptions.BMDMainQ
        End Get
        Set(ByVal value As Boolean)
            Project.RunOptions.BMDMainQ = value
        End Set
    End Property

    <DisplayName("  b. Water Quality (Daily Average):"), Category("3. Create Binary Files?")>
    <Description("If true, a BMD file will be created containing the daily averages of the primary results from the water quality analysis.")>
    Public Property BMDMainQDA() As Boolean
        Get
            Return Project.RunOptions.BMDMainQDA
        End Get
        Set(ByVal value As Boolean)
            Project.RunOptions.BMDMainQDA = value
        End Set
    End Property

    <DisplayName("  c. Heat Flux:"), Category("3. Create Binary Files?")>
    <Description("If true, a BMD file will be created containing the detailed results from the heatflux routines.")>
    Public Property HeatFlow() As Boolean
        Get
            Return Project.RunOptions.BMDHeatFlux
        End Get
        Set(ByVal value As Boolean)
            Project.RunOptions.BMDHeatFlux = value
        End Set
    End Property

    <DisplayName("  d. Nutrient Flux:"), Category("3. Create Binary Files?")>
    <Description("If true, a BMD file will be created containing the detailed results from the algae routines.")>
    Public Property Algae() As Boolean
        Get
            Return Project.RunOptions.BMDNutrientFlux
        End Get
        Set(ByVal value As Boolean)
            Project.RunOptions.BMDNutrientFlux = value
        End Set
    End Property

    <DisplayName("  a. Water Quality:"), Category("4. Binary File Names")>
    <Editor(GetType(clsFileNameEditorBMD), GetType(UITypeEditor))>
    <Description("This is the name of the BMD file that will include the primary results from the water quality analysis. Click the ... button to browse.")>
    Public Property MainQ() As String
        Get
            ' If no name is stored, a default is built and written back into RunOptions, so simply
            ' reading this property can change the run options. The default uses the project
            ' file's folder and the QNP file's base name. For example, FileName "C:\runs\proj.x"
            ' with QNPFile "river.qnp" gives "C:\runs\river-Q.bmd". In VB a Nothing string
            ' compares equal to "", so the "NULL" test does not fail on a missing value.
            If String.IsNullOrEmpty(Project.RunOptions.FileMainQ) Or Project.RunOptions.FileMainQ = "NULL" Then
                Project.RunOptions.FileMainQ = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.QNPFile) & "-Q.bmd"
            End If
            ' The browse editor reads this shared field to start from the current file.
            clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileMainQ
            Return GetShortFileName(Project.RunOptions.FileMainQ)
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = "NULL"
            ' Only a real name is forced to ".bmd" and expanded. "NULL" is stored as is, and the
            ' next read of the getter replaces it with the default path. Clearing the entry
            ' therefore resets it to the default rather than leaving it empty.
            If Not value = "NULL" Then
                value = IO.Path.ChangeExtension(value, "bmd")
                Project.RunOptions.FileMainQ = GetLongFilename(value)
            Else
                Project.RunOptions.FileMainQ = value
            End If
        End Set
    End Property

    <DisplayName("  b. Water Quality (Daily Average):"), Category("4. Binary File Names")>
    <Editor(GetType(clsFileNameEditorBMD), GetType(UITypeEditor))>
    <Description("This is the name of the BMD file that will include daily averages of the primary results from the water quality analysis. Click the ... button to browse.")>
    Public Property MainQDA() As String
        Get
            If String.IsNullOrEmpty(Project.RunOptions.FileMainQDA) Or Project.RunOptions.FileMainQDA = "NULL" Then
                ' This follows the MainQ pattern with the "-QDA" suffix. For example, QNPFile
                ' "river.qnp" gives "river-QDA.bmd" in the project folder.
                Project.RunOptions.FileMainQDA = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.QNPFile) & "-QDA.bmd"
            End If
            clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileMainQDA
            Return GetShortFileName(Project.RunOptions.FileMainQDA)
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = "NULL"
            ' As with MainQ, an empty entry stored as "NULL" is replaced by the "-QDA" default on
            ' the next read.
            If Not value = "NULL" Then
                value = IO.Path.ChangeExtension(value, "bmd")
                Project.RunOptions.FileMainQDA = GetLongFilename(value)
            Else
                Project.RunOptions.FileMainQDA = value
            End If
        End Set
    End Property

    <DisplayName("  c. Heat Flux:"), Category("4. Binary File Names")>
    <Editor(GetType(clsFileNameEditorBMD), GetType(UITypeEditor))>
    <Description("This is the name of the BMD file that will include detailed results from the heatflux routines. Click the ... button to browse.")>
    Public Property HeatFlowFile() As String
        Get
            If String.IsNullOrEmpty(Project.RunOptions.FileHeatFlux) Or Project.RunOptions.FileHeatFlux = "NULL" Then
                ' This follows the same default rule with the "-HEAT" suffix. It is tied to the
                ' BMDHeatFlux flag behind the HeatFlow property.
                Project.RunOptions.FileHeatFlux = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.QNPFile) & "-HEAT.bmd"
            End If
            clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileHeatFlux
            Return GetShortFileName(Project.RunOptions.FileHeatFlux)
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = "NULL"
            ' Non-NULL names get the ".bmd" extension and go through GetLongFilename; "NULL" falls
            ' back to the "-HEAT" default when next read.
            If Not value = "NULL" Then
                value = IO.Path.ChangeExtension(value, "bmd")
                Project.RunOptions.FileHeatFlux = GetLongFilename(value)
            Else
                Project.RunOptions.FileHeatFlux = value
            End If
        End Set
    End Property

    <DisplayName("  d. Nutrient Flux:"), Category("4. Binary File Names")>
    <Editor(GetType(clsFileNameEditorBMD), GetType(UITypeEditor))>
    <Description("This is the name of the BMD file that will include detailed results from the nutrient flux (algae) routines. Click the ... button to browse.")>
    Public Property AlgaeFile() As String
        Get
            If String.IsNullOrEmpty(Project.RunOptions.FileNutrientFlux) Or Project.RunOptions.FileNutrientFlux = "NULL" Then
                ' This follows the same default rule with the "-NUTR" suffix. It pairs with the
                ' BMDNutrientFlux flag behind the Algae property.
                Project.RunOptions.FileNutrientFlux = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.QNPFile) & "-NUTR.bmd"
            End If
            ' The BMD editor shares one BMDFile field across all four name properties, so it holds
            ' whichever of them was read last.
            clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileNutrientFlux
            Return GetShortFileName(Project.RunOptions.FileNutrientFlux)
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = "NULL"
            ' Entries other than "NULL" are forced to ".bmd" and expanded. "NULL" is stored
            ' directly and later replaced by the "-NUTR" default.
            If Not value = "NULL" Then
                value = IO.Path.ChangeExtension(value, "bmd")
                Project.RunOptions.FileNutrientFlux = GetLongFilename(value)
            Else
                Project.RunOptions.FileNutrientFlux = value
            End If
        End Set
    End Property

End Class
End Namespace
