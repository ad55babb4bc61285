' Holds user-editable settings for the BMD, BMD2 and HydroLink libraries and pushes them into
' those libraries' class-level settings. The Category, DisplayName and Description attributes lay
' the properties out for a property grid. The constructor applies the default values at once.
' After properties change, SetProperties must be called again before the libraries see the new
' values. Clone copies every property into a new instance.
Imports BMD2Net
Imports System.ComponentModel

Public Class clsOptions
    ''' <summary>
    ''' Property initializers run before this body, so SetProperties sends the default values
    ''' declared below to the shared library settings as soon as an instance exists.
    ''' </summary>
    Public Sub New()
        SetProperties()
    End Sub

    ''' <summary>
    ''' The object initializer runs after New, so creating the copy first applies the defaults to
    ''' the libraries. The copied values reach the libraries only when SetProperties is called on
    ''' the result.
    ''' </summary>
    Public Function Clone() As clsOptions
        Return New clsOptions With {
            .BMD_Optimization = Me.BMD_Optimization,
            .BMD2_OnCloseAlgorithm = Me.BMD2_OnCloseAlgorithm,
            .BMD2_FileAccessMethod = Me.BMD2_FileAccessMethod,
            .BMD2_LogLevel = Me.BMD2_LogLevel,
            .BMD2_MaxThreads = Me.BMD2_MaxThreads,
            .BMD2_MaxTVSViewFrames = Me.BMD2_MaxTVSViewFrames,
            .BMD2_MaxViewBufferSize = Me.BMD2_MaxViewBufferSize,
            .BMD2_MaxVSTViewFrames = Me.BMD2_MaxVSTViewFrames,
            .BMD2_MinTVSViewFrames = Me.BMD2_MinTVSViewFrames,
            .BMD2_MinVSTViewFrames = Me.BMD2_MinVSTViewFrames,
            .BMD2_Optimization = Me.BMD2_Optimization,
            .HYD_Debug = Me.HYD_Debug,
            .CheckOptimizationOnOpen = Me.CheckOptimizationOnOpen
        }
    End Function

    ''' <summary>
    ''' Writes the current values into class-level settings of clsBMD2, clsBMD and clsHydroLink, so
    ''' the last instance to call this decides the settings for the whole application. The numeric
    ''' BMD2 options go through the string-keyed Property setter as text.
    ''' </summary>
    Public Sub SetProperties()
        clsBMD2.OnCloseAlgorithm = Me.BMD2_OnCloseAlgorithm
        clsBMD2.FileAccessMethod = Me.BMD2_FileAccessMethod
        clsBMD2.LogLevelThreshold = Me.BMD2_LogLevel
        clsBMD2.Property("MAXTHREADS") = Me.BMD2_MaxThreads.ToString
        ' The buffer size is sent as text with a unit suffix: 256 becomes "256MB", and 0 becomes
        ' "0MB".
        clsBMD2.Property("MAXVIEWBUFFERSIZE") = Me.BMD2_MaxViewBufferSize & "MB"
        clsBMD2.Property("MINTVSVIEWFRAMES") = Me.BMD2_MinTVSViewFrames.ToString
        clsBMD2.Property("MAXTVSVIEWFRAMES") = Me.BMD2_MaxTVSViewFrames.ToString
        clsBMD2.Property("MINVSTVIEWFRAMES") = Me.BMD2_MinVSTViewFrames.ToString
        clsBMD2.Property("MAXVSTVIEWFRAMES") = Me.BMD2_MaxVSTViewFrames.ToString
        clsBMD.Optimization = Me.BMD_Optimization
        ' IIf returns Object, so the chosen member is cast back to the enum with CType. True
        ' selects Debug and False selects Release.
        clsHydroLink.DebugMode = CType(IIf(Me.HYD_Debug, clsHydroLink.enumDebugMode.Debug, clsHydroLink.enumDebugMode.Release), clsHydroLink.enumDebugMode)
    End Sub

    <Category("Application Settings"), DisplayName(" 1. Prompt On Open:"), Description("If True, will prompt to perform BMD/BMD2 optimization on unoptimized files. This will double the size of the files but increase display performance.")>
    Public Property CheckOptimizationOnOpen As Boolean = False

    <Category("BMD Settings"), DisplayName(" 1. Optimization:"), Description("If True, will prompt to perform BMD optimization. This will double the size of the BMD file but increase display performance. This is experimental and not supported by all applications.")>
    Public Property BMD_Optimization As Boolean = False

    <Category("BMD2 Settings"), DisplayName(" 1. Log Level:"), Description("Select type of information placed in log files.")>
    Public Property BMD2_LogLevel As BMD2Net.clsBMD2.enumLogLevelThreshold = clsBMD2.enumLogLevelThreshold.None

    <Category("BMD2 Settings"), DisplayName(" 2. Optimization:"), Description("Select optimization method when creating new file. (OnRead on valid when reading existing, unoptimized files)")>
    Public Property BMD2_Optimization As BMD2Net.clsBMD2.enumOptimization = clsBMD2.enumOptimization.OnClose

    <Category("BMD2 Settings"), DisplayName(" 3. Close Algorithm:"), Description("Select type of algorithm to use during optimization (only if Optimization set to OnClose).")>
    Public Property BMD2_OnCloseAlgorithm As BMD2Net.clsBMD2.enumOnCloseAlgorithm = clsBMD2.enumOnCloseAlgorithm.ByVariable

    <Category("BMD2 Settings"), DisplayName(" 4. File Access Method:"), Description("Select type of file access method to use.")>
    Public Property BMD2_FileAccessMethod As BMD2Net.clsBMD2.enumFileAccessMethod = clsBMD2.enumFileAccessMethod.StdIO

    ''' <summary>
    ''' Per the description, zero means no limit. The value is in megabytes, and SetProperties adds
    ''' the "MB" suffix.
    ''' </summary>
    <Category("BMD2 Settings"), DisplayName(" 5. Max View Buffer Size:"), Description("Enter number of MB for maximum size of view buffer. Set to 0 to not impose a limit.")>
    Public Property BMD2_MaxViewBufferSize As Integer = 256

    <Category("BMD2 Settings"), DisplayName(" 6. Min VST View Frames:"), Description("Enter minimum number of VST frames per view.")>
    Public Property BMD2_MinVSTViewFrames As Integer = 1

    <Category("BMD2 Settings"), DisplayName(" 7. Max VST View Frames:"), Description("Enter maximum number of VST frames per view.")>
    Public Property BMD2_MaxVSTViewFrames As Integer = 500

    <Category("BMD2 Settings"), DisplayName(" 8. Min TVS View Frames:"), Description("Enter minimum number of TVS frames per view.")>
    Public Property BMD2_MinTVSViewFrames As Integer = 1

    <Category("BMD2 Settings"), DisplayName(" 9. Max TVS View Frames:"), Description("Enter maximum number of TVS frames per view.")>
    Public Property BMD2_MaxTVSViewFrames As Integer = 500

    ''' <summary>
    ''' The single-digit display names start with a space, so " 9." sorts ahead of "10." when the
    ''' grid orders names as text, because a space precedes "1".
    ''' </summary>
    <Category("BMD2 Settings"), DisplayName("10. Max Threads:"), Description("Enter integer number of threads to use during optimization.")>
    Public Property BMD2_MaxThreads As Integer = 1

    <Category("HYD Settings"), DisplayName(" 1. Debug Log:"), Description("If True will generate a debug log file.")>
    Public Property HYD_Debug As Boolean = False
End Class
