' Presents the Riv1H run options to a property grid as a view over Project.RunOptions, with no
' fields of its own. File-name getters do more than read. They fill in a default path when the
' stored value is empty or "NULL", and they prime the Shared path of the matching file editor,
' which is how the "..." dialog knows where to open. Setters force the expected extension and
' store the result through GetLongFilename. The result shown is always passed through
' GetShortFileName. The hotstart properties depend on each other: "(Not Specified)" serves as the
' off marker, and switching hotstart on copies the linkage file name.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace DorteVan
    <DefaultProperty("HydType")>
    Public Class clsOptRiv1H
        <DisplayName("  a. Linkage File Type:")>
        <Category("1. Linkage File")>
        <Description("Select the type of hydrodynamic linkage file to be created by Riv1H.")>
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
        <Description("This is the name of the HYD file containing all numerical results from the hydrodynamic calculations. Note that this file is always overwritten during the run. Click the ... button to browse.")>
        Public Property HydName As String
            Get
                ' Empty or "NULL" is replaced by the project file path with a .hyd extension, e.g.
                ' "C:\Models\River.prj" becomes "C:\Models\River.hyd". The default is written back
                ' into RunOptions.
                If String.IsNullOrEmpty(Project.RunOptions.HydName) Or
                    Project.RunOptions.HydName = "NULL" Then
                    Project.RunOptions.HydName = IO.Path.GetDirectoryName(Project.FileName) & "\" &
                        IO.Path.GetFileName(IO.Path.ChangeExtension(Project.FileName, ".hyd"))
                End If
                ' The grid reads the property before opening the editor, so this primes the
                ' dialog's start path and save mode.
                clsFileNameEditorHYD.HydFile = Project.RunOptions.HydName
                clsFileNameEditorHYD.IsSaveDialog = True
                Return GetShortFileName(Project.RunOptions.HydName)
            End Get
            Set(value As String)
                ' Clearing the field stores "NULL", and the next read turns it back into the
                ' default path.
                If String.IsNullOrEmpty(value) Then
                    value = "NULL"
                End If
                ' Any other name gets a .hyd extension, e.g. "D:\out\run.txt" becomes
                ' "D:\out\run.hyd".
                If value <> "NULL" Then
                    value = IO.Path.ChangeExtension(value, "hyd")
                End If
                ' Unlike the BMD setters below, "NULL" also passes through GetLongFilename here.
                Project.RunOptions.HydName = GetLongFilename(value)
            End Set
        End Property

        <DisplayName("  a. Use Hotstart File?")>
        <Category("2. Hotstart File")>
        <Description("Should initial conditions be taken from a previously created DorteVan HHS file to perform a hotstart?")>
        Public Property UseHotstart As Boolean
            Get
                ' Hotstart counts as on when any name other than the "(Not Specified)" marker is
                ' stored. A Nothing value compares as empty in VB, so this does not throw.
                Return Not String.IsNullOrEmpty(Project.RunOptions.HotstartName) And Project.RunOptions.HotstartName <> "(Not Specified)"
            End Get
            Set(value As Boolean)
                ' Turning hotstart on seeds its file name with the current linkage file name.
                If value Then
                    Project.RunOptions.HotstartName = Project.RunOptions.HydName
                Else
                    Project.RunOptions.HotstartName = "(Not Specified)"
                End If
            End Set
        End Property

        <Editor(GetType(clsFileNameEditorHHS), GetType(UITypeEditor))>
        <DisplayName("  b. Hotstart File Name:")>
        <Category("2. Hotstart File")>
        <Description("This is the name of a previously created DorteVan HHS file containing numerical results from the hydrodynamic calculations which will be used to acquire initial conditions from. Click the ... button to browse.")>
        Public Property HotstartName As String
            Get
                ' An empty or "NULL" value falls back to the linkage file name. "(Not Specified)"
                ' is left alone and shown as it is.
                If String.IsNullOrEmpty(Project.RunOptions.HotstartName) Or
                    Project.RunOptions.HotstartName = "NULL" Then
                    Project.RunOptions.HotstartName = Project.RunOptions.HydName
                End If
                ' Primes the HHS editor in open mode with the stored name; the editor swaps a
                ' "(...)" value for HydName.
                clsFileNameEditorHHS.HydFile = Project.RunOptions.HotstartName
                clsFileNameEditorHHS.IsSaveDialog = False
                Return GetShortFileName(Project.RunOptions.HotstartName)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then
                    value = "NULL"
                End If
                ' Forces .hhs; e.g. "D:\out\run.hyd" becomes "D:\out\run.hhs".
                If value <> "NULL" Then
                    value = IO.Path.ChangeExtension(value, "hhs")
                End If
                ' Setting UseHotstart first copies HydName into HotstartName, and the chosen name
                ' then overwrites it. Reversing the two steps would lose the chosen name.
                If value <> "(Not Specified)" Then
                    UseHotstart = True
                    ' For an empty entry the value is "NULL", so nothing overwrites the copy and
                    ' the hotstart file becomes the linkage file name.
                    If value <> "NULL" Then Project.RunOptions.HotstartName = GetLongFilename(value)
                End If
            End Set
        End Property

        <DisplayName("  a. Recalc Water Profile:")>
        <Category("3. Computation Options")>
        <Description("If true, initial water surface elevations will be recalculated using an internal backwater routine; otherwise the values found in the HNP input file will be used.")>
        Public Property RecalcWSel As Boolean
            Get
                Return Project.RunOptions.RecalcWSel
            End Get
            Set(value As Boolean)
                Project.RunOptions.RecalcWSel = value
            End Set
        End Property

        <DisplayName("  a. Hydrodynamic:")>
        <Category("4. Create Binary Files?")>
        <Description("If true, a BMD file will be created containing the primary results from the hydrodynamic analysis.")>
        Public Property BMDMainH As Boolean
            Get
                Return Project.RunOptions.BMDMainH
            End Get
            Set(value As Boolean)
                Project.RunOptions.BMDMainH = value
            End Set
        End Property

        <DisplayName("  b. Hydrodynamic (Daily Average):")>
        <Category("4. Create Binary Files?")>
        <Description("If true, a BMD file will be created containing the daily averages of the primary results from the hydrodynamic analysis.")>
        Public Property BMDMainHDA As Boolean
            Get
                Return Project.RunOptions.BMDMainHDA
            End Get
            Set(value As Boolean)
                Project.RunOptions.BMDMainHDA = value
            End Set
        End Property

        <Editor(GetType(clsFileNameEditorBMD), GetType(UITypeEditor))>
        <DisplayName("  a. Hydrodynamic:")>
        <Category("5. Binary File Names")>
        <Description("This is the name of the BMD file that will include the primary results from the hydrodynamic analysis. Click the ... button to browse.")>
        Public Property MainH As String
            Get
                ' The default comes from the project folder plus the HNP base name with "-H.bmd".
                ' For example, project "C:\Models\River.prj" with HNPFile "Upper.hnp" gives
                ' "C:\Models\Upper-H.bmd".
                If String.IsNullOrEmpty(Project.RunOptions.FileMainH) Or
                        Project.RunOptions.FileMainH = "NULL" Then
                    Project.RunOptions.FileMainH = IO.Path.GetDirectoryName(Project.FileName) & "\" &
                        IO.Path.GetFileNameWithoutExtension(Project.HNPFile) & "-H.bmd"
                End If
                ' The same Shared field is set by MainHDA and by clsOptRiv1R, so only the property
                ' read last decides where the dialog opens.
                clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileMainH
                Return GetShortFileName(Project.RunOptions.FileMainH)
            End Get
            Set(value As String)
                ' "NULL" is stored as it is, without GetLongFilename, so that the getter can still
                ' recognise it and rebuild the default.
                If String.IsNullOrEmpty(value) Then
                    value = "NULL"
                End If
                If value <> "NULL" Then
                    value = IO.Path.ChangeExtension(value, "bmd")
                    Project.RunOptions.FileMainH = GetLongFilename(value)
                Else
                    Project.RunOptions.FileMainH = value
                End If
            End Set
        End Property

        <Editor(GetType(clsFileNameEditorBMD), GetType(UITypeEditor))>
        <DisplayName("  b. Hydrodynamic (Daily Average):")>
        <Category("5. Binary File Names")>
        <Description("This is the name of the BMD file that will include daily averages of the primary results from the hydrodynamic analysis. Click the ... button to browse.")>
        Public Property MainHDA As String
            Get
                ' Same scheme as MainH, but with the "-HDA.bmd" suffix, e.g.
                ' "C:\Models\Upper-HDA.bmd".
                If String.IsNullOrEmpty(Project.RunOptions.FileMainHDA) Or
                        Project.RunOptions.FileMainHDA = "NULL" Then
                    Project.RunOptions.FileMainHDA = IO.Path.GetDirectoryName(Project.FileName) & "\" &
                        IO.Path.GetFileNameWithoutExtension(Project.HNPFile) & "-HDA.bmd"
                End If
                clsFileNameEditorBMD.BMDFile = Project.RunOptions.FileMainHDA
                Return GetShortFileName(Project.RunOptions.FileMainHDA)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then
                    value = "NULL"
                End If
                ' A non-NULL name is forced to .bmd and lengthened; "NULL" is kept so that the
                ' default returns on the next read.
                If value <> "NULL" Then
                    value = IO.Path.ChangeExtension(value, "bmd")
                    Project.RunOptions.FileMainHDA = GetLongFilename(value)
                Else
                    Project.RunOptions.FileMainHDA = value
                End If
            End Set
        End Property
    End Class
End Namespace
