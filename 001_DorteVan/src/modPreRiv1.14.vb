' Exposes the project's run options to a property grid through three adapter classes: output-file
' switches, settings for the hydrodynamic run (Riv1H) and settings for the water-quality run
' (Riv1Q). None of the classes keeps its own state. Every property reads and writes the shared
' Project.RunOptions object, so an option exposed by two classes, such as HydType or HydName in
' clsRiv1H and clsRiv1Q, always shows the same value in both. File-name getters fill in a default
' derived from Project.FileName when the stored name is empty or the "NULL" marker, write it back
' into RunOptions, load the static fields of clsFileNameEditorHYD or clsFileNameEditorBMD, and
' return GetShortFileName of the name. Setters turn an empty entry into "NULL", force the matching
' extension on any other name and store the result of GetLongFileName. Each getter overwrites the
' static editor fields, so they hold the values of whichever file-name property was read last.
Option Explicit On
Option Strict Off

Imports System.ComponentModel

Namespace DorteVan

#Region " Class Definitions "

    ''' <summary>
    ''' Wraps only the output switches of RunOptions; DefaultProperty names Messages as the entry a
    ''' property grid selects first.
    ''' </summary>
    <DefaultPropertyAttribute("Messages")> _
    Public Class clsOutput

        ''' <summary>
        ''' The numeric prefix in each category name keeps the groups in this order when a property
        ''' grid sorts categories alphabetically, and the letter in each display name keeps the
        ''' order within a group.
        ''' </summary>
        <CategoryAttribute("1. Create Text Files?"), _
        DisplayNameAttribute("  a. Messages:"), _
        DescriptionAttribute("If true, computational messages will be written to the text file called '*.MES'.")> _
        Public Property Messages() As Boolean
            Get
                ' Every getter and setter in this class moves the value straight between the grid
                ' and RunOptions with no validation, so a change made here is seen at once by
                ' anything else that reads RunOptions.
                Return Project.RunOptions.PrintMsg
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.PrintMsg = Value
            End Set
        End Property

        <CategoryAttribute("1. Create Text Files?"), _
        DisplayNameAttribute("  b. Errors:"), _
        DescriptionAttribute("If true, error messages will be written to the text file called '*.ERR'.")> _
        Public Property Errors() As Boolean
            Get
                Return Project.RunOptions.PrintErr
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.PrintErr = Value
            End Set
        End Property

        <CategoryAttribute("1. Create Text Files?"), _
        DisplayNameAttribute("  c. Detailed Output:"), _
        DescriptionAttribute("If true, detailed output at each time step will be written to the text file called '*.OUT'.")> _
        Public Property DetailOutput() As Boolean
            Get
                Return Project.RunOptions.PrintDetail
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.PrintDetail = Value
            End Set
        End Property

        <CategoryAttribute("1. Create Text Files?"), _
        DisplayNameAttribute("  d. Mass Balance:"), _
        DescriptionAttribute("If true, the results of mass balance calculations will be written to the text file called '*.MBL'.")> _
        Public Property MassBal() As Boolean
            Get
                Return Project.RunOptions.PrintMassBal
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.PrintMassBal = Value
            End Set
        End Property

        ''' <summary>
        ''' Both override switches are plain flags here; nothing in this class checks them against
        ''' the per-section or per-variable print settings they override.
        ''' </summary>
        <CategoryAttribute("2. Output Override Options"), _
        DisplayNameAttribute("  a. Print All XSects?"), _
        DescriptionAttribute("If true, the cross section print specifications in the HNP and QNP files will be ignored and all cross sections will be printed.")> _
        Public Property OverrideXSect() As Boolean
            Get
                Return Project.RunOptions.OverrideXSect
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.OverrideXSect = Value
            End Set
        End Property

        <CategoryAttribute("2. Output Override Options"), _
        DisplayNameAttribute("  b. Print All Variables?"), _
        DescriptionAttribute("If true, the variable print specifications on the Variables tab of this dialog will be ignored and all variables will be printed.")> _
        Public Property OverrideVar() As Boolean
            Get
                Return Project.RunOptions.OverrideVar
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.OverrideVar = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Presents the options of the hydrodynamic run; every value lives in Project.RunOptions, so
    ''' creating or dropping an instance neither loses nor resets settings.
    ''' </summary>
    <DefaultPropertyAttribute("HydType")> _
    Public Class clsRiv1H

        <CategoryAttribute("1. Linkage File"), _
        DisplayNameAttribute("  a. Linkage File Type:"), _
        DescriptionAttribute("Select the type of hydrodynamic linkage file to be created by Riv1H.")> _
        Public Property HydType() As enumHydType
            Get
                ' This is the same RunOptions field that clsRiv1Q.HydType exposes, so a change in
                ' either grid shows up in the other.
                Return Project.RunOptions.HydType
            End Get
            Set(ByVal Value As enumHydType)
                Project.RunOptions.HydType = Value
            End Set
        End Property

        ''' <summary>
        ''' The editor type supplies the browse button; the getter below primes the editor's static
        ''' fields each time the value is read.
        ''' </summary>
        <CategoryAttribute("1. Linkage File"),
        EditorAttribute(GetType(clsFileNameEditorHYD), GetType(System.Drawing.Design.UITypeEditor)),
        DisplayNameAttribute("  b. Linkage File Name:"), _
        DescriptionAttribute("This is the name of the HYD file containing all numerical results from the hydrodynamic calculations. Note that this file is always overwritten during the run. Click the ... button to browse.")> _
        Public Property HydName() As String
            Get
                ' Or evaluates both operands, and Visual Basic's = treats a Nothing string as
                ' empty when comparing it with "NULL", so a missing name reaches the default
                ' branch without an exception.
                If String.IsNullOrEmpty(Project.RunOptions.HydName) Or (Project.RunOptions.HydName = "NULL") Then
                    ' The default sits beside the project file with the same base name: a
                    ' Project.FileName of C:\Runs\Alpha.prj yields C:\Runs\Alpha.hyd. It is
                    ' written back into RunOptions, so merely reading this property changes the
                    ' stored options.
                    Project.RunOptions.HydName = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.ChangeExtension(IO.Path.GetFileName(Project.FileName), ".hyd")
                End If
                ' The editor's static fields are shared by every HYD-name property; IsSaveDialog
                ' is True here because the run writes this file, whereas the hotstart and Riv1Q
                ' getters set it to False.
                clsFileNameEditorHYD.HydFile = Project.RunOptions.HydName
                clsFileNameEditorHYD.IsSaveDialog = True

                Return GetShortFileName(Project.RunOptions.HydName)
            End Get
            Set(ByVal Value As String)
                ' An empty entry becomes the "NULL" marker, which the getter later treats like an
                ' empty name and replaces with the default. Any other entry gets its extension
                ' forced, for example C:\Runs\Beta.txt becomes C:\Runs\Beta.hyd, with
                ' ChangeExtension adding the dot.
                If String.IsNullOrEmpty(Value) Then Value = "NULL"
                If Value <> "NULL" Then Value = IO.Path.ChangeExtension(Value, "hyd")
                Project.RunOptions.HydName = GetLongFileName(Value)
            End Set
        End Property

        <CategoryAttribute("2. Hotstart File"), _
        DisplayNameAttribute("  a. Use Hotstart File?"), _
        DescriptionAttribute("Should initial conditions be taken from a previously created DorteVan HYD file to perform a hotstart?")> _
        Public Property UseHotstart() As Boolean
            Get
                ' True only when a hotstart name is stored and it is not the "(Not Specified)"
                ' marker that the setter writes to switch hotstart off. And evaluates both sides,
                ' and the inequality test still works for a Nothing name.
                Return Not String.IsNullOrEmpty(Project.RunOptions.HotstartName) And
                       Project.RunOptions.HotstartName <> "(Not Specified)"
            End Get
            Set(ByVal Value As Boolean)
                ' Switching off stores the marker instead of clearing the name. The HotstartName
                ' getter refills only empty or "NULL" names, so the marker survives later reads
                ' and keeps this property False. Switching on seeds the hotstart with the current
                ' linkage file name.
                If Not Value Then
                    Project.RunOptions.HotstartName = "(Not Specified)"
                Else
                    Project.RunOptions.HotstartName = Project.RunOptions.HydName
                End If
            End Set
        End Property

        <CategoryAttribute("2. Hotstart File"),
        EditorAttribute(GetType(clsFileNameEditorHYD), GetType(System.Drawing.Design.UITypeEditor)),
        DisplayNameAttribute("  b. Hotstart File Name:"), _
        DescriptionAttribute("This is the name of a previously created DorteVan HYD file containing all numerical results from the hydrodynamic calculations which will be used to acquire initial conditions from. Click the ... button to browse.")> _
        Public Property HotstartName() As String
            Get
                ' An empty or "NULL" hotstart name falls back to the linkage name HydName, the
                ' same name UseHotstart copies when switched on; the "(Not Specified)" marker is
                ' not replaced here.
                If String.IsNullOrEmpty(Project.RunOptions.HotstartName) Or
                    (Project.RunOptions.HotstartName = "NULL") Then
                    Project.RunOptions.HotstartName = Project.RunOptions.HydName
                End If
                clsFileNameEditorHYD.HydFile = Project.RunOptions.HotstartName
                ' False because the hotstart file is read, not written. This overwrites the True
                ' left by the linkage-name getter, since both properties share the static editor
                ' fields.
                clsFileNameEditorHYD.IsSaveDialog = False

                Return GetShortFileName(Project.RunOptions.HotstartName)
            End Get
            Set(ByVal Value As String)
                ' Empty input is normalised to "NULL" and any other name gets the .hyd extension,
                ' the same two steps as the linkage-name setter.
                If String.IsNullOrEmpty(Value) Then Value = "NULL"
                If Value <> "NULL" Then Value = IO.Path.ChangeExtension(Value, "hyd")
                If Value <> "(Not Specified)" Then
                    Project.RunOptions.HotstartName = GetLongFileName(Value)
                    UseHotstart = True
                End If
            End Set
        End Property

        <CategoryAttribute("3. Computation Options"), _
        DisplayNameAttribute("  a. Recalc Water Profile:"), _
        DescriptionAttribute("If true, initial water surface elevations will be recalculated using an internal backwater routine; otherwise the values found in the HNP input file will be used.")> _
        Public Property RecalcWSel() As Boolean
            Get
                Return Project.RunOptions.RecalcWSel
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.RecalcWSel = Value
            End Set
        End Property

        ''' <summary>
        ''' The two BMD switches only turn files on or off; the names used come from MainH and
        ''' MainHDA below, which fill in their own defaults when read.
        ''' </summary>
        <CategoryAttribute("4. Create Binary Files?"), _
        DisplayNameAttribute("  a. Hydrodynamic:"), _
        DescriptionAttribute("If true, a BMD file will be created containing the primary results from the hydrodynamic analysis.")> _
        Public Property BMDMainH() As Boolean
            Get
                Return Project.RunOptions.BMDMainH
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.BMDMainH = Value
            End Set
        End Property

        <CategoryAttribute("4. Create Binary Files?"), _
        DisplayNameAttribute("  b. Hydrodynamic (Daily Average):"), _
        DescriptionAttribute("If true, a BMD file will be created containing the daily averages of the primary results from the hydrodynamic analysis.")> _
        Public Property BMDMainHDA() As Boolean
            Get
                Return Project.RunOptions.BMDMainHDA
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.BMDMainHDA = Value
            End Set
        End Property

        <CategoryAttribute("5. Binary File Names"),
        EditorAttribute(GetType(clsFileNameEditorBMD), GetType(System.Drawing.Design.UITypeEditor)),
        DisplayNameAttribute("  a. Hydrodynamic:"), _
        DescriptionAttribute("This is the name of the BMD file that will include the primary results from the hydrodynamic analysis. Click the ... button to browse.")> _
        Public Property MainH() As String
            Get
                ' The default uses the project's folder and base name plus a -H suffix.
                ' GetFileNameWithoutExtension drops the project extension first, so
                ' C:\Runs\Alpha.prj gives C:\Runs\Alpha-H.bmd.
                If String.IsNullOrEmpty(Project.RunOptions.FileMainH) Or (Project.RunOptions.FileMainH = "NULL") Then
                    Project.RunOptions.FileMainH = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.FileName) & "-H.bmd"
                End If
                ' clsFileNameEditorBMD has a single static BMDFile shared by all BMD-name
                ' properties in both classes, so it holds the name of whichever one was read last.
                clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileMainH

                Return GetShortFileName(Project.RunOptions.FileMainH)
            End Get
            Set(ByVal Value As String)
                ' Empty input becomes "NULL"; a real name has its extension forced to .bmd before
                ' it goes through GetLongFileName.
                If String.IsNullOrEmpty(Value) Then Value = "NULL"
                If Value <> "NULL" Then
                    Value = IO.Path.ChangeExtension(Value, "bmd")
                    Project.RunOptions.FileMainH = GetLongFileName(Value)
                Else
                    ' Unlike the other BMD setters, the "NULL" marker is stored as is and is not
                    ' passed through GetLongFileName.
                    Project.RunOptions.FileMainH = Value
                End If
            End Set
        End Property

        <CategoryAttribute("5. Binary File Names"),
        EditorAttribute(GetType(clsFileNameEditorBMD), GetType(System.Drawing.Design.UITypeEditor)),
        DisplayNameAttribute("  b. Hydrodynamic (Daily Average):"), _
        DescriptionAttribute("This is the name of the BMD file that will include daily averages of the primary results from the hydrodynamic analysis. Click the ... button to browse.")> _
        Public Property MainHDA() As String
            Get
                ' Same default pattern with a -HDA suffix: C:\Runs\Alpha.prj gives
                ' C:\Runs\Alpha-HDA.bmd.
                If String.IsNullOrEmpty(Project.RunOptions.FileMainHDA) Or (Project.RunOptions.FileMainHDA = "NULL") Then
                    Project.RunOptions.FileMainHDA = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.FileName) & "-HDA.bmd"
                End If
                clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileMainHDA

                Return GetShortFileName(Project.RunOptions.FileMainHDA)
            End Get
            Set(ByVal Value As String)
                ' Only the extension step depends on the marker, so "NULL" still goes through
                ' GetLongFileName below.
                If String.IsNullOrEmpty(Value) Then Value = "NULL"
                If Value <> "NULL" Then Value = IO.Path.ChangeExtension(Value, "bmd")
                Project.RunOptions.FileMainHDA = GetLongFileName(Value)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Presents the options of the water-quality run. It shares HydType and HydName with clsRiv1H
    ''' through RunOptions, so the linkage file chosen for one run is the one the other sees.
    ''' </summary>
    <DefaultPropertyAttribute("HydType")> _
    Public Class clsRiv1Q

        <CategoryAttribute("1. Linkage File"), _
        DisplayNameAttribute("  a. Linkage File Type:"), _
        DescriptionAttribute("Select the type of hydrodynamic linkage file to be read by Riv1Q.")> _
        Public Property HydType() As enumHydType
            Get
                Return Project.RunOptions.HydType
            End Get
            Set(ByVal Value As enumHydType)
                Project.RunOptions.HydType = Value
            End Set
        End Property

        <CategoryAttribute("1. Linkage File"),
        EditorAttribute(GetType(clsFileNameEditorHYD), GetType(System.Drawing.Design.UITypeEditor)),
        DisplayNameAttribute("  b. Linkage File Name:"), _
        DescriptionAttribute("This is the name of the HYD file containing all numerical results from the hydrodynamic calculations. Click the ... button to browse.")> _
        Public Property HydName() As String
            Get
                ' No default is filled in here, so the grid shows whatever name the hydrodynamic
                ' side stored. IsSaveDialog is False because this run reads the linkage file
                ' rather than producing it.
                clsFileNameEditorHYD.HydFile = Project.RunOptions.HydName
                clsFileNameEditorHYD.IsSaveDialog = False

                Return GetShortFileName(Project.RunOptions.HydName)
            End Get
            Set(ByVal Value As String)
                ' Same normalisation as the Riv1H linkage setter: empty becomes "NULL" and other
                ' names end in .hyd.
                If String.IsNullOrEmpty(Value) Then Value = "NULL"
                If Value <> "NULL" Then Value = IO.Path.ChangeExtension(Value, "hyd")
                Project.RunOptions.HydName = GetLongFileName(Value)
            End Set
        End Property

        <CategoryAttribute("2. Computation Options"), _
        DisplayNameAttribute("  a. Solution Technique:"), _
        DescriptionAttribute("Select the desired numerical solution technique.")> _
        Public Property Solution() As enumSolution
            Get
                Return Project.RunOptions.Solution
            End Get
            Set(ByVal Value As enumSolution)
                ' Choosing Quickest only raises a warning through WarningMsg; the value is still
                ' stored on the next step, so the choice is never refused.
                If Value = enumSolution.Quickest Then
                    WarningMsg("The Quickest solution technique is currently under development and should be used with caution.")
                End If
                Project.RunOptions.Solution = Value
            End Set
        End Property

        ''' <summary>
        ''' The switches in this category only enable outputs; the matching file names come from the
        ''' properties in category 4, which fill in defaults when read.
        ''' </summary>
        <CategoryAttribute("3. Create Binary Files?"), _
        DisplayNameAttribute("  a. Water Quality:"), _
        DescriptionAttribute("If true, a BMD file will be created containing the primary results from the water quality analysis.")> _
        Public Property BMDMainQ() As Boolean
            Get
                Return Project.RunOptions.BMDMainQ
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.BMDMainQ = Value
            End Set
        End Property

        <CategoryAttribute("3. Create Binary Files?"), _
        DisplayNameAttribute("  b. Water Quality (Daily Average):"), _
        DescriptionAttribute("If true, a BMD file will be created containing the daily averages of the primary results from the water quality analysis.")> _
        Public Property BMDMainQDA() As Boolean
            Get
                Return Project.RunOptions.BMDMainQDA
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.BMDMainQDA = Value
            End Set
        End Property

        <CategoryAttribute("3. Create Binary Files?"), _
        DisplayNameAttribute("  c. Heat Flux:"), _
        DescriptionAttribute("If true, a BMD file will be created containing the detailed results from the heatflux routines.")> _
        Public Property HeatFlow() As Boolean
            Get
                ' HeatFlow drives BMDHeatFlux and Algae below drives BMDNutrientFlux, so the
                ' property names differ from the RunOptions fields behind them.
                Return Project.RunOptions.BMDHeatFlux
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.BMDHeatFlux = Value
            End Set
        End Property

        <CategoryAttribute("3. Create Binary Files?"), _
        DisplayNameAttribute("  d. Nutrient Flux:"), _
        DescriptionAttribute("If true, a BMD file will be created containing the detailed results from the algae routines.")> _
        Public Property Algae() As Boolean
            Get
                Return Project.RunOptions.BMDNutrientFlux
            End Get
            Set(ByVal Value As Boolean)
                Project.RunOptions.BMDNutrientFlux = Value
            End Set
        End Property

        <CategoryAttribute("4. Binary File Names"),
        EditorAttribute(GetType(clsFileNameEditorBMD), GetType(System.Drawing.Design.UITypeEditor)),
        DisplayNameAttribute("  a. Water Quality:"), _
        DescriptionAttribute("This is the name of the BMD file that will include the primary results from the water quality analysis. Click the ... button to browse.")> _
        Public Property MainQ() As String
            Get
                ' The default water-quality file uses a -Q suffix in the project folder:
                ' C:\Runs\Alpha.prj gives C:\Runs\Alpha-Q.bmd.
                If String.IsNullOrEmpty(Project.RunOptions.FileMainQ) Or (Project.RunOptions.FileMainQ = "NULL") Then
                    Project.RunOptions.FileMainQ = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.FileName) & "-Q.bmd"
                End If
                ' Overwrites the shared BMDFile again; the editor works with this name only while
                ' MainQ is the last BMD-name property read.
                clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileMainQ

                Return GetShortFileName(Project.RunOptions.FileMainQ)
            End Get
            Set(ByVal Value As String)
                If String.IsNullOrEmpty(Value) Then Value = "NULL"
                If Value <> "NULL" Then Value = IO.Path.ChangeExtension(Value, "bmd")
                Project.RunOptions.FileMainQ = GetLongFileName(Value)
            End Set
        End Property

        <CategoryAttribute("4. Binary File Names"),
        EditorAttribute(GetType(clsFileNameEditorBMD), GetType(System.Drawing.Design.UITypeEditor)),
        DisplayNameAttribute("  b. Water Quality (Daily Average):"), _
        DescriptionAttribute("This is the name of the BMD file that will include daily averages of the primary results from the water quality analysis. Click the ... button to browse.")> _
        Public Property MainQDA() As String
            Get
                If String.IsNullOrEmpty(Project.RunOptions.FileMainQDA) Or (Project.RunOptions.FileMainQDA = "NULL") Then
                    ' Default with a -QDA suffix: C:\Runs\Alpha.prj gives C:\Runs\Alpha-QDA.bmd.
                    Project.RunOptions.FileMainQDA = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.FileName) & "-QDA.bmd"
                End If
                clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileMainQDA

                Return GetShortFileName(Project.RunOptions.FileMainQDA)
            End Get
            Set(ByVal Value As String)
                If String.IsNullOrEmpty(Value) Then Value = "NULL"
                If Value <> "NULL" Then Value = IO.Path.ChangeExtension(Value, "bmd")
                Project.RunOptions.FileMainQDA = GetLongFileName(Value)
            End Set
        End Property

        <CategoryAttribute("4. Binary File Names"),
        EditorAttribute(GetType(clsFileNameEditorBMD), GetType(System.Drawing.Design.UITypeEditor)),
        DisplayNameAttribute("  c. Heat Flux:"), _
        DescriptionAttribute("This is the name of the BMD file that will include detailed results from the heatflux routines. Click the ... button to browse.")> _
        Public Property HeatFlowFile() As String
            Get
                If String.IsNullOrEmpty(Project.RunOptions.FileHeatFlux) Or (Project.RunOptions.FileHeatFlux = "NULL") Then
                    ' Default with a -HEAT suffix: C:\Runs\Alpha.prj gives C:\Runs\Alpha-HEAT.bmd,
                    ' written back into RunOptions like the other defaults.
                    Project.RunOptions.FileHeatFlux = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.FileName) & "-HEAT.bmd"
                End If
                clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileHeatFlux

                Return GetShortFileName(Project.RunOptions.FileHeatFlux)
            End Get
            Set(ByVal Value As String)
                ' Empty input becomes "NULL" and other names end in .bmd, for example
                ' C:\Runs\Gamma.dat becomes C:\Runs\Gamma.bmd; "NULL" still goes through
                ' GetLongFileName.
                If String.IsNullOrEmpty(Value) Then Value = "NULL"
                If Value <> "NULL" Then Value = IO.Path.ChangeExtension(Value, "bmd")
                Project.RunOptions.FileHeatFlux = GetLongFileName(Value)
            End Set
        End Property

        <CategoryAttribute("4. Binary File Names"),
        EditorAttribute(GetType(clsFileNameEditorBMD), GetType(System.Drawing.Design.UITypeEditor)),
        DisplayNameAttribute("  d. Nutrient Flux:"), _
        DescriptionAttribute("This is the name of the BMD file that will include detailed results from the nutrient flux (algae) routines. Click the ... button to browse.")> _
        Public Property AlgaeFile() As String
            Get
                If String.IsNullOrEmpty(Project.RunOptions.FileNutrientFlux) Or (Project.RunOptions.FileNutrientFlux = "NULL") Then
                    ' Default with a -NUTR suffix: C:\Runs\Alpha.prj gives C:\Runs\Alpha-NUTR.bmd.
                    Project.RunOptions.FileNutrientFlux = IO.Path.GetDirectoryName(Project.FileName) & "\" & IO.Path.GetFileNameWithoutExtension(Project.FileName) & "-NUTR.bmd"
                End If
                clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileNutrientFlux

                Return GetShortFileName(Project.RunOptions.FileNutrientFlux)
            End Get
            Set(ByVal Value As String)
                ' Same normalisation as the other water-quality BMD setters: empty input becomes
                ' "NULL" and any other name has its extension replaced with .bmd.
                If String.IsNullOrEmpty(Value) Then Value = "NULL"
                If Value <> "NULL" Then Value = IO.Path.ChangeExtension(Value, "bmd")
                Project.RunOptions.FileNutrientFlux = GetLongFileName(Value)
            End Set
        End Property
    End Class

#End Region

End Namespace
