' Presents the routing (Riv1R) run options to a property grid as a view over Project.RunOptions.
' It shares HydType and HydName with clsOptRiv1H, so both pages edit the same stored values. Its
' file-name getters fill in a default when the value is empty or "NULL" and prime the matching
' editor's Shared path before the grid can open the "..." dialog. Setters force the extension and
' store the result through GetLongFilename, keeping "NULL" as a marker where shown.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace DorteVan
    <DefaultProperty("HydType")>
    Public Class clsOptRiv1R
        <DisplayName("  a. Linkage File Type:")>
        <Category("1. Linkage File")>
        <Description("Select the type of hydrodynamic linkage file to be created by Routing routine.")>
        Public Property HydType As enumHydType
            Get
                Return Project.RunOptions.HydType
            End Get
            Set(value As enumHydType)
                Project.RunOptions.HydType = value
            End Set
        End Property

        <Editor(GetType(clsFileNameEditorHYD), GetType(UITypeEditor))>
        <DisplayName("  b. Linkage File Name:")>
        <Category("1. Linkage File")>
        <Description("This is the name of the HYD file containing all numerical results from the hydraulic calculations. Note that this file is always overwritten during the run. Click the ... button to browse.")>
        Public Property HydName As String
            Get
                If String.IsNullOrEmpty(Project.RunOptions.HydName) Or
                    Project.RunOptions.HydName = "NULL" Then
                    ' This default is built from the HNP file name, unlike clsOptRiv1H, which uses
                    ' the project file. With project folder "C:\Models" and HNPFile "Upper.hnp" it
                    ' gives "C:\Models\Upper.hyd". Which default wins depends on which page reads
                    ' the empty value first.
                    Project.RunOptions.HydName = IO.Path.GetDirectoryName(Project.FileName) & "\" &
                        IO.Path.ChangeExtension(Project.HNPFile, ".hyd")
                End If
                clsFileNameEditorHYD.HydFile = Project.RunOptions.HydName
                ' Save mode is set here as well, because the HYD editor's Shared flag carries
                ' whatever either page set last.
                clsFileNameEditorHYD.IsSaveDialog = True
                Return GetShortFileName(Project.RunOptions.HydName)
            End Get
            Set(value As String)
                ' Empty input becomes "NULL", which the getter later turns back into the default
                ' path.
                If String.IsNullOrEmpty(value) Then
                    value = "NULL"
                End If
                If value <> "NULL" Then
                    value = IO.Path.ChangeExtension(value, "hyd")
                End If
                ' As in clsOptRiv1H, even "NULL" passes through GetLongFilename before it is
                ' stored.
                Project.RunOptions.HydName = GetLongFilename(value)
            End Set
        End Property

        <DisplayName("  a. Computational Timestep (sec):")>
        <Category("2. Computation Options")>
        <Description("The constant computational timestep to be used for Quasi-unsteady modeling. Note that this solution techniques does NOT use the variable timesteps specified on the Hydrodynamic form.")>
        Public Property Timestep As Single
            Get
                ' The stored value is converted with CType both ways, so the grid always edits it
                ' as a Single.
                Return CType(Project.RunOptions.Riv1R_Timestep, Single)
            End Get
            Set(value As Single)
                Project.RunOptions.Riv1R_Timestep = CType(value, Single)
            End Set
        End Property

        <DisplayName("  a. Routing:")>
        <Category("3. Create Binary Files?")>
        <Description("If true, a BMD file will be created containing the primary results from the quasi-unsteady routing analysis.")>
        Public Property BMDMainR As Boolean
            Get
                ' This flag alone decides whether the routing BMD file is created; MainR only
                ' names that file.
                Return Project.RunOptions.BMDMainR
            End Get
            Set(value As Boolean)
                Project.RunOptions.BMDMainR = value
            End Set
        End Property

        <Editor(GetType(clsFileNameEditorBMD), GetType(UITypeEditor))>
        <DisplayName("  a. Routing:")>
        <Category("4. Binary File Names")>
        <Description("This is the name of the BMD file that will include the primary results from the quasi-unsteady routing analysis. Click the ... button to browse.")>
        Public Property MainR As String
            Get
                ' The default is the project folder plus the HNP base name with "-R.bmd". For
                ' example, HNPFile "Upper.hnp" gives "C:\Models\Upper-R.bmd".
                If String.IsNullOrEmpty(Project.RunOptions.FileMainR) Or
                        Project.RunOptions.FileMainR = "NULL" Then
                    Project.RunOptions.FileMainR = IO.Path.GetDirectoryName(Project.FileName) & "\" &
                        IO.Path.GetFileNameWithoutExtension(Project.HNPFile) & "-R.bmd"
                End If
                ' Primes the shared BMD editor; this overwrites any path that clsOptRiv1H's BMD
                ' getters left there.
                clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileMainR
                Return GetShortFileName(Project.RunOptions.FileMainR)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then
                    value = "NULL"
                End If
                ' Only real names are forced to .bmd and lengthened. "NULL" is kept as it is, so
                ' the next read restores the default name.
                If value <> "NULL" Then
                    value = IO.Path.ChangeExtension(value, "bmd")
                    Project.RunOptions.FileMainR = GetLongFilename(value)
                Else
                    Project.RunOptions.FileMainR = value
                End If
            End Set
        End Property
    End Class
End Namespace
