' Wraps the native BMD2 library behind one class that opens or creates a BMD2 file and reads or
' writes its segments, variables, moments and frame data. The library is loaded from an x64 or x86
' folder beside the executing assembly. Each instance keeps the native handle set by Open or
' Create and passes it, with the shared errcode field, to every P/Invoke call; a nonzero errcode
' becomes a BMD2Exception carrying the library's last-error text. Shared members reach
' library-wide settings and call SetDLLPath first, because they can run before any instance
' exists. Moment dates and metadata key positions are cached per opened file and dropped when Open
' bumps fileGeneration, and EndFrames reports progress through the Progress event until the
' library reaches 100 or Cancel is called.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Instance members pass the handle set by Open or Create; until one of them succeeds the handle is
''' 0.
''' </summary>
Public Class clsBMD2

    'Uses BMD2.DLL
    'Loads x64 or x86 versions dynamically based on current process architecture

#Region "Enumerations and Constants"

    'BMD2 enumerations must be identical to enumerations in bmd2.h

    Private Enum enumError As UInteger
        None = 0
        Warning = 256
        CANNOT_OPEN = &H200
        INVALID_FILE = &H201
        INVALID_HANDLE = &H202
        CANNOT_CLOSE = &H203
        CANNOT_FLUSH = &H204
        READ_FAILED = &H205
        WRITE_FAILED = &H206
        SEEK_FAILED = &H207
        INVALID_INDEX = &H208
        KEY_NOT_FOUND = &H209
        INVALID_PARAMETER = &H20A
        INVALID_BUFFER = &H20B
        INVALID_MOMENT = &H20C
        INVALID_NAME = &H20D
        INVALID_FILTER = &H20E
        INVALID_DOMAIN = &H20F
        CANNOT_MAP_VIEW = &H210
        INVALID_MODE = &H211
        VIEW_RANGE_ERROR = &H212
        INVALID_OPERATION = &H213
        UNKNOWN = &H400
        MEMORY_EXHAUSTED = &H401
    End Enum
    ''' <summary>
    ''' Chosen through the shared FileAccessMethod property, which turns each value into one of the
    ''' FILE_ACCESS_METHOD_* strings for the native property table.
    ''' </summary>
    Public Enum enumFileAccessMethod
        Mapped = 0
        ChunkMapped = 1
        StdIO = 2
    End Enum
    ''' <summary>
    ''' Open and Create both reset the library to Zero, so every index this class passes or returns
    ''' (segment, variable, moment, metadata position) counts from 0.
    ''' </summary>
    Public Enum enumIndexBase As UInteger
        Zero = 0
        One = 1
    End Enum
    ''' <summary>
    ''' Sent to and read from the library unchanged through LogLevelThreshold, so the numeric values
    ''' travel as they are.
    ''' </summary>
    Public Enum enumLogLevelThreshold As UInteger
        None = 0
        [Error] = 1
        Warning = 2
        Info = 3
        Debug = 4
    End Enum
    ''' <summary>
    ''' Translated to ALGORITHM_BY_VARIABLE or ALGORITHM_BY_MOMENT by the OnCloseAlgorithm property.
    ''' </summary>
    Public Enum enumOnCloseAlgorithm
        ByVariable = 0
        ByMoment = 1
    End Enum
    ''' <summary>
    ''' Passed to bmd2create and bmd2open; Open only ever asks for OnRead (when Optimized is True)
    ''' or None, while Create accepts any member.
    ''' </summary>
    Public Enum enumOptimization As UInteger
        None = 0
        OnTheFly = 1
        OnClose = 2
        OnRead = 3
    End Enum

    ''' <summary>
    ''' Builds its message from GetLastError when it is constructed, so each throw in this class
    ''' comes directly after the failing native call, before any other call could replace the
    ''' library's last-error text.
    ''' </summary>
    Private Class BMD2Exception
        Inherits Exception
        Public Sub New()
            MyBase.New("The following error occurred while accessing the BMD2 file: " & GetLastError())
        End Sub
    End Class

    ''' <summary>
    ''' Keys for the shared Property setter and the GetProperty dictionary; FileAccessMethod and
    ''' OnCloseAlgorithm use the last three.
    ''' </summary>
    Public Const PROPERTY_MAXTHREADS = "MAXTHREADS"
    Public Const PROPERTY_MAXVIEWBUFFERSIZE = "MAXVIEWBUFFERSIZE"
    Public Const PROPERTY_MAXVSTVIEWFRAMES = "MAXVSTVIEWFRAMES"
    Public Const PROPERTY_MINVSTVIEWFRAMES = "MINVSTVIEWFRAMES"
    Public Const PROPERTY_MAXTVSVIEWFRAMES = "MAXTVSVIEWFRAMES"
    Public Const PROPERTY_MINTVSVIEWFRAMES = "MINTVSVIEWFRAMES"
    Public Const PROPERTY_ONCLOSEALGORITHM = "ONCLOSEALGORITHM"
    Public Const PROPERTY_HEADER_ACCESS_METHOD = "HEADERACCESSMETHOD"
    Public Const PROPERTY_BLOCK_ACCESS_METHOD = "BLOCKACCESSMETHOD"

    ''' <summary>
    ''' Values exchanged with the native property table; the getters of FileAccessMethod and
    ''' OnCloseAlgorithm compare against these exactly and throw ApplicationException on anything
    ''' else.
    ''' </summary>
    Public Const ALGORITHM_BY_VARIABLE = "BYVARIABLE"
    Public Const ALGORITHM_BY_MOMENT = "BYMOMENT"
    Public Const FILE_ACCESS_METHOD_MAPPED = "MAPPED"
    Public Const FILE_ACCESS_METHOD_CHUNK_MAPPED = "CHUNK_MAPPED"
    Public Const FILE_ACCESS_METHOD_STDIO = "STDIO"

    ''' <summary>
    ''' File-level metadata keys, used with MetaData(Key).
    ''' </summary>
    Public Const METADATA_MODEL_NAME = "MODEL"
    Public Const METADATA_COMMENT = "COMMENT"
    Public Const METADATA_SHAPEFILE = "SHAPEFILE"

    ''' <summary>
    ''' Segment metadata keys; SegmentName reads and writes NAME through SegmentMetaData.
    ''' </summary>
    Public Const METADATA_SEGMENT_NAME = "NAME"
    Public Const METADATA_SEGMENT_INDEX = "INDEX"
    Public Const METADATA_SEGMENT_DESCRIPTION = "DESCRIPTION"
    Public Const METADATA_SEGMENT_BRANCH = "BRANCH"
    Public Const METADATA_SEGMENT_BRANCHNAME = "BRANCHNAME"
    Public Const METADATA_SEGMENT_RIVERMILE = "RIVERMILE"
    Public Const METADATA_SEGMENT_I = "I"           'col
    Public Const METADATA_SEGMENT_J = "J"           'row
    Public Const METADATA_SEGMENT_K = "K"           'layer
    Public Const METADATA_SEGMENT_X = "X"           'easting, x
    Public Const METADATA_SEGMENT_Y = "Y"           'northing, y
    Public Const METADATA_SEGMENT_Z = "Z"           'elevation, z
    Public Const METADATA_SEGMENT_DX = "DX"         'easting, x
    Public Const METADATA_SEGMENT_DY = "DY"         'northing, y
    Public Const METADATA_SEGMENT_DZ = "DZ"         'elevation, z

    ''' <summary>
    ''' Variable metadata keys; VariableName uses NAME and VariableUnits uses UNITS.
    ''' </summary>
    Public Const METADATA_VARIABLE_NAME = "NAME"
    Public Const METADATA_VARIABLE_DESCRIPTION = "DESCRIPTION"
    Public Const METADATA_VARIABLE_UNITS = "UNITS"

    'Assumes there are no embedded carriage return/line feed characters within metadata
    'Assumes that MODEL, COMMENT, and SHAPFILE metadata are all on one line 
    '  - no embedded carriage return/line feed characters within metadata

    Private Const NBSP As Char = "·"c

#End Region

#Region "Private"

    ''' <summary>
    ''' Written back by bmd2open or bmd2create and passed ByRef to every instance call.
    ''' </summary>
    Private handle As UInteger = 0
    ''' <summary>
    ''' Receives the status of the latest native call on this instance; every call overwrites it and
    ''' the caller throws BMD2Exception when it is nonzero. Shared members use a local errcode
    ''' instead, since they have no instance.
    ''' </summary>
    Private errcode As UInteger = 0
    ''' <summary>
    ''' Lets Close skip the native close when nothing is open, and lets Open and Reopen close the
    ''' previous file first.
    ''' </summary>
    Private isOpen As Boolean = False
    ''' <summary>
    ''' Set by Cancel and polled by the progress loop in EndFrames, which clears it again once it
    ''' has asked the library to cancel.
    ''' </summary>
    Private isCancelled As Boolean = False
    ''' <summary>
    ''' Filled lazily by GetMoments with one date per moment; Nothing means not loaded yet, and Open
    ''' resets it so a new file is read afresh.
    ''' </summary>
    Private lstMoments As List(Of Date) = Nothing
    ''' <summary>
    ''' Bumped by each Open. The Static caches in SegmentMetadataIndex, VariableMetadataIndex and
    ''' MomentIndex keep their own copy and discard their data when the two differ, so opening
    ''' another file never reuses keys or dates read from the previous one.
    ''' </summary>
    Private fileGeneration As Integer = 0

    ''' <summary>
    ''' Win32 call that puts a folder on the DLL search path; SetDLLPath points it at the
    ''' architecture folder so the bmd2.dll imports below load from there.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="SetDllDirectory", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function SetDllDirectory(lpPathName As String) As Boolean
    End Function
    <DllImport("kernel32.dll", EntryPoint:="LoadLibrary", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function LoadLibrary(<MarshalAs(UnmanagedType.LPStr)> PathName As StringBuilder) As IntPtr
    End Function

    ''' <summary>
    ''' Fetches the library's last error text into a 512-character buffer, passing the capacity so
    ''' the native side knows how much it may write.
    ''' </summary>
    Private Shared Function GetLastError() As String
        Dim message As New StringBuilder(512)
        Dim buffer_size As UInteger = message.Capacity
        bmd2getlasterror(buffer_size, message)
        Return message.ToString
    End Function

    ''' <summary>
    ''' Rounds to the nearest whole second by adding one second when the milliseconds reach 500 and
    ''' then dropping them; 10:15:59.600 becomes 10:16:00, while 10:15:59.499 becomes 10:15:59.
    ''' </summary>
    Private Function RoundDateTime(Original As Date) As Date
        If Original.Millisecond >= 500 Then Original = Original.AddSeconds(1)
        Return New Date(Original.Year, Original.Month, Original.Day, Original.Hour, Original.Minute, Original.Second)
    End Function
    ''' <summary>
    ''' Turns elapsed days since the seed moment back into a date; with a seed at midnight on day
    ''' one, 1.25 gives 06:00 on day two, rounded to the second.
    ''' </summary>
    Private Function GetDate(TimeValue As Double) As Date
        Return RoundDateTime(SeedMoment.AddDays(TimeValue))
    End Function
    ''' <summary>
    ''' Inverse of GetDate: fractional days since the seed, so a date 36 hours after a midnight seed
    ''' yields 1.5.
    ''' </summary>
    Private Function GetMoment(DateTime As Date) As Double
        ' Static, so the seed moment is read from the library on the first call for this instance
        ' and reused afterwards.
        Static _seed_moment As Date = SeedMoment
        Return DateTime.Subtract(_seed_moment).TotalDays
    End Function

    ''' <summary>
    ''' Returns DefaultValue for DBNull, Nothing, an empty string, Date.MinValue, or a numeric value
    ''' equal to Single.MinValue after CSng; anything else comes back unchanged. ReplaceSpaces and
    ''' VariableUnits use it to turn a missing string into an empty one.
    ''' </summary>
    Friend Function TestNull(Value As Object, DefaultValue As Object) As Object
        If IsDBNull(Value) OrElse IsNothing(Value) OrElse (TypeOf Value Is String AndAlso String.IsNullOrEmpty(CStr(Value))) OrElse (TypeOf Value Is Date AndAlso CDate(Value) = Date.MinValue) OrElse (IsNumeric(Value) AndAlso CSng(Value) = Single.MinValue) Then
            Return DefaultValue
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' Resolves bmd2.dll to an x64 or x86 folder beside this assembly, matching the process
    ''' bitness, and registers that folder with SetDllDirectory. It has to run before the first call
    ''' into bmd2.dll, because the DllImport declarations name only the file, which is why every
    ''' constructor and shared member calls it. Throws if the folder or the file is absent or if
    ''' SetDllDirectory fails.
    ''' </summary>
    Private Shared Sub SetDLLPath()
        ' IIf evaluates both branches and returns Object, hence the CStr; a 64-bit process gives
        ' the assembly folder plus "x64".
        Dim dllDirectory As String = Path.Combine(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), CStr(IIf(Environment.Is64BitProcess, "x64", "x86")))
        Dim dllPath As String = Path.Combine(dllDirectory, "bmd2.dll")
        If Not Directory.Exists(dllDirectory) OrElse Not File.Exists(dllPath) Then
            Throw New Exception("Unable to find BMD2 library: " & dllPath)
        End If
        If Not SetDllDirectory(dllDirectory) Then
            Throw New Exception("Unable to set DLL Directory path to " & dllDirectory)
        End If
    End Sub

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Only prepares the DLL path; Open or Create must follow before instance members are used.
    ''' </summary>
    Public Sub New()
        'Sets the DLL path so that BMD2.dll can be found.
        SetDLLPath()
    End Sub
    ''' <summary>
    ''' Opens an existing file straight away; Optimized selects the OnRead level inside Open.
    ''' </summary>
    Public Sub New(Filename As String, Optional Optimized As Boolean = False)
        SetDLLPath()
        Call Open(Filename, Optimized)
    End Sub
    ''' <summary>
    ''' Creates a new file sized for the given counts and seed moment; frame data goes in through
    ''' BeginFrames, SetNextFrame and EndFrames.
    ''' </summary>
    Public Sub New(Filename As String, NumSegments As Integer, NumVariables As Integer, NumMoments As Integer, SeedMoment As Date, Optimization As enumOptimization)
        SetDLLPath()
        Call Create(Filename, NumSegments, NumVariables, NumMoments, SeedMoment, Optimization)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Set by Open and Create; Reopen uses it to open the same path again.
    ''' </summary>
    Public Property Filename As String = ""

    ''' <summary>
    ''' Library-wide setting. The setter writes the same access-method string to both the block and
    ''' header properties, while the getter reads back only the block property and maps it to the
    ''' enum.
    ''' </summary>
    Public Shared Property FileAccessMethod() As enumFileAccessMethod
        Set(value As enumFileAccessMethod)
            Dim ValueString = ""

            Select Case value
                Case enumFileAccessMethod.ChunkMapped : ValueString = FILE_ACCESS_METHOD_CHUNK_MAPPED
                Case enumFileAccessMethod.Mapped : ValueString = FILE_ACCESS_METHOD_MAPPED
                Case enumFileAccessMethod.StdIO : ValueString = FILE_ACCESS_METHOD_STDIO
            End Select

            ' Both writes go through the shared Property setter, which calls SetDLLPath and throws
            ' BMD2Exception if the library rejects the value.
            clsBMD2.Property(PROPERTY_BLOCK_ACCESS_METHOD) = ValueString
            clsBMD2.Property(PROPERTY_HEADER_ACCESS_METHOD) = ValueString
        End Set
        Get
            ' GetProperty builds the whole property dictionary and this indexes it by key, so a
            ' key the library does not list raises KeyNotFoundException rather than reaching Case
            ' Else.
            Select Case clsBMD2.GetProperty(PROPERTY_BLOCK_ACCESS_METHOD)
                Case FILE_ACCESS_METHOD_CHUNK_MAPPED : Return enumFileAccessMethod.ChunkMapped
                Case FILE_ACCESS_METHOD_MAPPED : Return enumFileAccessMethod.Mapped
                Case FILE_ACCESS_METHOD_STDIO : Return enumFileAccessMethod.StdIO
                Case Else : Throw New ApplicationException("Invalid property value returned for BLOCKACCESSMETHOD")
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as FileAccessMethod for the single ONCLOSEALGORITHM property.
    ''' </summary>
    Public Shared Property OnCloseAlgorithm() As enumOnCloseAlgorithm
        Set(value As enumOnCloseAlgorithm)
            Dim ValueString = ""

            Select Case value
                Case enumOnCloseAlgorithm.ByVariable : ValueString = ALGORITHM_BY_VARIABLE
                Case enumOnCloseAlgorithm.ByMoment : ValueString = ALGORITHM_BY_MOMENT
            End Select

            clsBMD2.Property(PROPERTY_ONCLOSEALGORITHM) = ValueString
        End Set
        Get
            Select Case clsBMD2.GetProperty(PROPERTY_ONCLOSEALGORITHM)
                Case ALGORITHM_BY_VARIABLE : Return enumOnCloseAlgorithm.ByVariable
                Case ALGORITHM_BY_MOMENT : Return enumOnCloseAlgorithm.ByMoment
                Case Else : Throw New ApplicationException("Invalid property value returned for ONCLOSEALGORITHM")
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Shared, so SetDLLPath runs first in both accessors; the getter takes no error code from the
    ''' library, while the setter throws when the library reports one.
    ''' </summary>
    Public Shared Property LogLevelThreshold As enumLogLevelThreshold
        Set(value As enumLogLevelThreshold)
            Dim errcode As UInteger
            SetDLLPath()
            bmd2setloglevelthreshold(value, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
        End Set
        Get
            SetDLLPath()
            Dim level As enumLogLevelThreshold
            bmd2getloglevelthreshold(level)
            Return level
        End Get
    End Property
    ''' <summary>
    ''' Library-wide and shared by every instance; Open and Create set it to Zero each time, so a
    ''' value of One lasts only until the next file is opened or created.
    ''' </summary>
    Public Shared Property IndexBase As enumIndexBase
        Set(value As enumIndexBase)
            Dim errcode As UInteger
            SetDLLPath()
            bmd2setindexbase(value, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
        End Set
        Get
            SetDLLPath()
            Dim base As enumIndexBase
            bmd2getindexbase(base)
            Return base
        End Get
    End Property

    ''' <summary>
    ''' Asked of the library on every read rather than cached; the description buffer is required by
    ''' the call but its text is dropped.
    ''' </summary>
    Public ReadOnly Property SeedMoment As Date
        Get
            Dim buffer_size As UInteger
            Dim msg As StringBuilder = New StringBuilder(512)
            buffer_size = msg.Capacity
            Dim minute As UInteger, hour As UInteger, second As UInteger, year As UInteger, month As UInteger, day As UInteger
            bmd2getseedmoment(handle, buffer_size, year, month, day, hour, minute, second, msg, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            Return New Date(year, month, day, hour, minute, second)
        End Get
    End Property
    ''' <summary>
    ''' Used as GetProperty(key) by FileAccessMethod and OnCloseAlgorithm through the dictionary's
    ''' indexer. Builds a fresh dictionary of every library property by asking for the count, then
    ''' each entry by position with 512-character key and value buffers.
    ''' </summary>
    Public Shared ReadOnly Property GetProperty As Dictionary(Of String, String)
        Get
            SetDLLPath()
            Dim value As New Dictionary(Of String, String)

            Dim total As UInteger, errcode As UInteger
            bmd2getnumproperties(total, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            ' The guard matters because total is unsigned: with total = 0, total - 1 would
            ' overflow and throw OverflowException instead of giving an empty loop.
            If total > 0 Then
                For index As UInteger = 0 To total - 1
                    Dim key As New StringBuilder(512)
                    Dim val As New StringBuilder(512)
                    Dim bufsiz1 As UInteger = key.Capacity
                    Dim bufsiz2 As UInteger = val.Capacity
                    bmd2getnthproperty(index, bufsiz1, bufsiz2, key, val, errcode)
                    If errcode <> 0 Then Throw New BMD2Exception
                    ' Dictionary.Add throws ArgumentException if the library lists the same key
                    ' twice.
                    value.Add(key.ToString, val.ToString)
                Next
            End If

            Return value
        End Get
    End Property
    ''' <summary>
    ''' Write-only indexed property used as clsBMD2.Property(key) = value; both strings get an
    ''' explicit Chr(0) terminator and go to the library as ANSI text.
    ''' </summary>
    Public Shared WriteOnly Property [Property](Key As String) As String
        Set(value As String)
            SetDLLPath()
            Dim keysb As New StringBuilder(Key & Chr(0), 512)
            Dim valuesb As New StringBuilder(value & Chr(0), 512)
            Dim errcode As UInteger
            bmd2setproperty(keysb, valuesb, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
        End Set
    End Property

    ''' <summary>
    ''' Same count-then-nth pattern as GetProperty, but for the metadata of the file behind handle.
    ''' </summary>
    Public ReadOnly Property MetaData As Dictionary(Of String, String)
        Get
            Dim value As New Dictionary(Of String, String)

            Dim total As UInteger
            bmd2getnummetadata(handle, total, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            If total > 0 Then
                For index As UInteger = 0 To total - 1
                    Dim key As New StringBuilder(512)
                    Dim val As New StringBuilder(512)
                    Dim bufsiz1 As UInteger = key.Capacity
                    Dim bufsiz2 As UInteger = val.Capacity
                    bmd2getnthmetadata(handle, index, bufsiz1, bufsiz2, key, val, errcode)
                    If errcode <> 0 Then Throw New BMD2Exception
                    value.Add(key.ToString, val.ToString)
                Next
            End If

            Return value
        End Get
    End Property
    ''' <summary>
    ''' Sends one file-level key/value pair to the library, for example MetaData(METADATA_COMMENT) =
    ''' text.
    ''' </summary>
    Public WriteOnly Property MetaData(Key As String) As String
        Set(value As String)
            Dim keysb As New StringBuilder(Key & Chr(0), 512)
            Dim valuesb As New StringBuilder(value & Chr(0), 512)
            bmd2setmetadata(handle, keysb, valuesb, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
        End Set
    End Property

    ''' <summary>
    ''' Asked of the library each time; the unsigned count is narrowed implicitly to Integer.
    ''' </summary>
    Public ReadOnly Property NumSegments() As Integer
        Get
            Dim NumberOfSegments As UInteger
            bmd2getnumsegments(handle, NumberOfSegments, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            Return NumberOfSegments
        End Get
    End Property
    Public ReadOnly Property NumVariables() As Integer
        Get
            Dim NumberOfVariables As UInteger
            bmd2getnumvariables(handle, NumberOfVariables, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            Return NumberOfVariables
        End Get
    End Property
    ''' <summary>
    ''' Counts the cached moment list, so the first call loads every moment.
    ''' </summary>
    Public ReadOnly Property NumMoments() As Integer
        Get
            GetMoments()
            Return lstMoments.Count
        End Get
    End Property
    ''' <summary>
    ''' Goes through Moments; an index outside 0 to NumMoments - 1 throws
    ''' ArgumentOutOfRangeException from the list.
    ''' </summary>
    Public ReadOnly Property NthMoment(MomentIndex As Integer) As Date
        Get
            GetMoments()
            Return Moments(MomentIndex)
        End Get
    End Property
    ''' <summary>
    ''' Returns the cached list itself, not a copy, so changes a caller makes to it are seen by
    ''' NumMoments and NthMoment until the next Open.
    ''' </summary>
    Public ReadOnly Property Moments As List(Of Date)
        Get
            GetMoments()
            Return lstMoments
        End Get
    End Property

    ''' <summary>
    ''' Loads every moment once per opened file. Each date is SeedMoment plus the elapsed days the
    ''' library reports for that moment; the calendar fields it also returns are ignored, and
    ''' SeedMoment is re-read from the library for each moment.
    ''' </summary>
    Private Sub GetMoments()
        If lstMoments Is Nothing Then
            lstMoments = New List(Of Date)

            Dim NumberOfMoments As UInteger = 0
            bmd2getnummoments(handle, NumberOfMoments, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            ' The bound is converted to Integer, so zero moments give 0 To -1 and no iterations
            ' instead of an unsigned underflow.
            For idx As Integer = 0 To CInt(NumberOfMoments) - 1
                Dim description As New StringBuilder(512)
                Dim year As UInteger, month As UInteger, day As UInteger, hour As UInteger, minute As UInteger, second As UInteger
                Dim elapsed_days As Double = 0
                ' description.Capacity is passed as the buffer size; the description text itself
                ' is not used.
                bmd2getnthmoment(handle, CUInt(idx), description.Capacity, year, month, day, hour, minute, second, elapsed_days, description, errcode)
                If errcode <> 0 Then Throw New BMD2Exception
                lstMoments.Add(SeedMoment.AddDays(elapsed_days))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the position of a metadata key in segment 0's key list, or -1 when absent, building
    ''' the list once per opened file. SegmentName applies this position to every segment, so that
    ''' lookup relies on each segment listing its keys in the same order as segment 0.
    ''' </summary>
    Public Function SegmentMetadataIndex(MetadataKey As String) As Integer
        Static _keys As List(Of String) = Nothing
        Static _keys_generation As Integer = 0
        ' A different generation means Open has loaded another file since the list was filled, so
        ' the keys are discarded and read again.
        If _keys_generation <> fileGeneration Then _keys = Nothing : _keys_generation = fileGeneration

        If _keys Is Nothing Then
            _keys = New List(Of String)

            Dim NumberOfSegmentMetadata As UInteger

            '--- Get segment metadata
            bmd2getnumsegmentmetadata(handle, 0, NumberOfSegmentMetadata, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            If NumberOfSegmentMetadata > 0 Then
                For mdIDX As UInteger = 0 To NumberOfSegmentMetadata - 1
                    Dim mdName As New StringBuilder(512)
                    Dim mdValue As New StringBuilder(512)
                    bmd2getnthsegmentmetadata(handle, 0, mdIDX, mdName.Capacity, mdValue.Capacity, mdName, mdValue, errcode)
                    If errcode <> 0 Then Throw New BMD2Exception
                    _keys.Add(mdName.ToString)
                Next
            End If
        End If

        Return _keys.IndexOf(MetadataKey)
    End Function

    ''' <summary>
    ''' All metadata of one segment as key/value pairs, read with the count-then-nth pattern;
    ''' GetSegmentTable calls it twice per segment.
    ''' </summary>
    Public ReadOnly Property SegmentMetaData(ByVal SegmentIndex As Integer) As Dictionary(Of String, String)
        Get
            Dim value As New Dictionary(Of String, String)

            Dim NumberOfSegmentMetadata As UInteger

            '--- Get segment metadata
            bmd2getnumsegmentmetadata(handle, CUInt(SegmentIndex), NumberOfSegmentMetadata, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            If NumberOfSegmentMetadata > 0 Then
                For mdIDX As UInteger = 0 To NumberOfSegmentMetadata - 1
                    Dim mdName As New StringBuilder(512)
                    Dim mdValue As New StringBuilder(512)
                    bmd2getnthsegmentmetadata(handle, CUInt(SegmentIndex), mdIDX, mdName.Capacity, mdValue.Capacity, mdName, mdValue, errcode)
                    If errcode <> 0 Then Throw New BMD2Exception
                    value.Add(mdName.ToString, mdValue.ToString)
                Next
            End If

            Return value
        End Get
    End Property
    ''' <summary>
    ''' Value of the entry at a metadata position; the key returned with it is discarded. A negative
    ''' MetadataIndex, such as the -1 SegmentMetadataIndex gives for an unknown key, makes CUInt
    ''' throw OverflowException before the library is called.
    ''' </summary>
    Public ReadOnly Property SegmentMetaData(ByVal SegmentIndex As Integer, ByVal MetadataIndex As Integer) As String
        Get
            Dim mdName As New StringBuilder(512)
            Dim mdValue As New StringBuilder(512)
            bmd2getnthsegmentmetadata(handle, CUInt(SegmentIndex), CUInt(MetadataIndex), mdName.Capacity, mdValue.Capacity, mdName, mdValue, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            Return mdValue.ToString
        End Get
    End Property
    ''' <summary>
    ''' Sends one key/value pair for a segment exactly as given; NBSP conversion happens only in
    ''' SegmentName.
    ''' </summary>
    Public WriteOnly Property SegmentMetaData(ByVal SegmentIndex As Integer, ByVal Key As String) As String
        Set(value As String)
            Dim keysb As New StringBuilder(Key & Chr(0), 512)
            Dim valuesb As New StringBuilder(value & Chr(0), 512)
            bmd2setsegmentmetadata(handle, CUInt(SegmentIndex), keysb, valuesb, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
        End Set
    End Property

    ''' <summary>
    ''' Same cached key lookup as SegmentMetadataIndex, built from variable 0's keys; VariableName
    ''' applies the position to every variable.
    ''' </summary>
    Public Function VariableMetadataIndex(MetadataKey As String) As Integer
        Static _keys As List(Of String) = Nothing
        Static _keys_generation As Integer = 0
        If _keys_generation <> fileGeneration Then _keys = Nothing : _keys_generation = fileGeneration

        If _keys Is Nothing Then
            _keys = New List(Of String)

            Dim NumberOfVariableMetadata As UInteger

            '--- Get variable metadata
            bmd2getnumvariablemetadata(handle, 0, NumberOfVariableMetadata, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            If NumberOfVariableMetadata > 0 Then
                For mdIDX As UInteger = 0 To NumberOfVariableMetadata - 1
                    Dim mdName As New StringBuilder(512)
                    Dim mdValue As New StringBuilder(512)
                    bmd2getnthvariablemetadata(handle, 0, mdIDX, mdName.Capacity, mdValue.Capacity, mdName, mdValue, errcode)
                    If errcode <> 0 Then Throw New BMD2Exception
                    _keys.Add(mdName.ToString)
                Next
            End If
        End If

        Return _keys.IndexOf(MetadataKey)
    End Function
    ''' <summary>
    ''' All metadata of one variable, read pair by pair.
    ''' </summary>
    Public ReadOnly Property VariableMetaData(ByVal VariableIndex As Integer) As Dictionary(Of String, String)
        Get
            Dim value As New Dictionary(Of String, String)

            Dim NumberOfVariableMetadata As UInteger

            '--- Get variable metadata
            bmd2getnumvariablemetadata(handle, CUInt(VariableIndex), NumberOfVariableMetadata, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            If NumberOfVariableMetadata > 0 Then
                For mdIDX As UInteger = 0 To NumberOfVariableMetadata - 1
                    Dim mdName As New StringBuilder(512)
                    Dim mdValue As New StringBuilder(512)
                    bmd2getnthvariablemetadata(handle, CUInt(VariableIndex), mdIDX, mdName.Capacity, mdValue.Capacity, mdName, mdValue, errcode)
                    If errcode <> 0 Then Throw New BMD2Exception
                    value.Add(mdName.ToString, mdValue.ToString)
                Next
            End If

            Return value
        End Get
    End Property
    ''' <summary>
    ''' Value at a metadata position for one variable; negative positions fail in CUInt with
    ''' OverflowException.
    ''' </summary>
    Public ReadOnly Property VariableMetaData(ByVal VariableIndex As Integer, ByVal MetadataIndex As Integer) As String
        Get
            Dim mdName As New StringBuilder(512)
            Dim mdValue As New StringBuilder(512)
            bmd2getnthvariablemetadata(handle, CUInt(VariableIndex), CUInt(MetadataIndex), mdName.Capacity, mdValue.Capacity, mdName, mdValue, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            Return mdValue.ToString
        End Get
    End Property
    ''' <summary>
    ''' Sends one key/value pair for a variable exactly as given.
    ''' </summary>
    Public WriteOnly Property VariableMetaData(ByVal VariableIndex As Integer, ByVal Key As String) As String
        Set(value As String)
            Dim keysb As New StringBuilder(Key & Chr(0), 512)
            Dim valuesb As New StringBuilder(value & Chr(0), 512)
            bmd2setvariablemetadata(handle, CUInt(VariableIndex), keysb, valuesb, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
        End Set
    End Property

    ''' <summary>
    ''' Finds a segment by name after turning every NBSP back into a space, so names from
    ''' SegmentName can be passed straight back. Any library error, including a name that is not
    ''' found, gives -1 instead of an exception, and errcode keeps the code.
    ''' </summary>
    Public ReadOnly Property SegmentIndex(Name As String) As Integer
        Get
            Dim sb As New StringBuilder(ReplaceNBSP(Name) & Chr(0), 512)
            Dim idx As UInteger
            bmd2getsegindexbyname(handle, sb, idx, errcode)
            If errcode <> 0 Then
                Return -1
            Else
                Return idx
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same as SegmentIndex for variables: NBSP becomes a space and any library error gives -1.
    ''' </summary>
    Public ReadOnly Property VariableIndex(Name As String) As Integer
        Get
            Dim sb As New StringBuilder(ReplaceNBSP(Name) & Chr(0), 512)
            Dim idx As UInteger
            bmd2getvarindexbyname(handle, sb, idx, errcode)
            If errcode <> 0 Then
                Return -1
            Else
                Return idx
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the index of the moment nearest to a date; dates before the first moment give 0 and
    ''' dates after the last give the last index. Otherwise Array.BinarySearch returns the exact
    ''' index or the bitwise complement of the insertion point, which Xor -1 undoes. For moments at
    ''' 00:00, 01:00 and 02:00 and a date of 01:20, the search returns -3, Xor gives 2, and since
    ''' 01:20 is 20 minutes from index 1 but 40 from index 2, the result is 1.
    ''' </summary>
    Public ReadOnly Property MomentIndex(Moment As Date) As Integer
        Get
            ' Static array copy of the moment dates for BinarySearch, replaced when fileGeneration
            ' changes.
            Static _moments() As Date = Nothing
            Static _moments_generation As Integer = 0
            If _moments_generation <> fileGeneration Then _moments = Nothing : _moments_generation = fileGeneration

            If _moments Is Nothing Then _moments = Moments.ToArray

            ' With no moments this index throws IndexOutOfRangeException.
            If Moment < _moments(0) Then
                Return 0
            ElseIf Moment > _moments(NumMoments - 1) Then
                Return NumMoments - 1
            Else
                Dim PositiveMatch As Integer
                PositiveMatch = Array.BinarySearch(_moments, 0, NumMoments, Moment)
                If PositiveMatch < 0 Then PositiveMatch = PositiveMatch Xor -1
                If PositiveMatch > NumMoments - 1 Then
                    Return NumMoments - 1
                Else
                    ' Ties go to the later moment, because only a strictly smaller distance to the
                    ' earlier one moves the match back.
                    If PositiveMatch > 0 AndAlso Math.Abs(Moment.Subtract(_moments(PositiveMatch - 1)).TotalDays) < Math.Abs(Moment.Subtract(_moments(PositiveMatch)).TotalDays) Then
                        PositiveMatch = PositiveMatch - 1
                    End If
                    Return PositiveMatch
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads NAME through its cached metadata position and marks leading and trailing spaces with
    ''' NBSP so they stay visible; the setter turns each NBSP back into a space before storing.
    ''' </summary>
    Public Property SegmentName(index As Integer) As String
        Get
            Dim metadatavalue = SegmentMetaData(index, SegmentMetadataIndex(METADATA_SEGMENT_NAME))
            Return ReplaceSpaces(metadatavalue)
        End Get
        Set(value As String)
            SegmentMetaData(index, METADATA_SEGMENT_NAME) = ReplaceNBSP(value)
        End Set
    End Property
    ''' <summary>
    ''' One library read per segment, in index order; names keep the NBSP marking of SegmentName.
    ''' </summary>
    Public ReadOnly Property SegmentNames As List(Of String)
        Get
            Dim value As New List(Of String)

            For idx = 0 To NumSegments - 1
                value.Add(SegmentName(idx))
            Next

            Return value
        End Get
    End Property

    ''' <summary>
    ''' Same round trip as SegmentName for a variable's NAME entry.
    ''' </summary>
    Public Property VariableName(index As Integer) As String
        Get
            Dim metadatavalue = VariableMetaData(index, VariableMetadataIndex(METADATA_VARIABLE_NAME))
            Return ReplaceSpaces(metadatavalue)
        End Get
        Set(value As String)
            VariableMetaData(index, METADATA_VARIABLE_NAME) = ReplaceNBSP(value)
        End Set
    End Property
    ''' <summary>
    ''' One library read per variable, in index order.
    ''' </summary>
    Public ReadOnly Property VariableNames As List(Of String)
        Get
            Dim value As New List(Of String)

            For idx = 0 To NumVariables - 1
                value.Add(VariableName(idx))
            Next

            Return value
        End Get
    End Property

    ''' <summary>
    ''' Swaps the run of leading spaces and the run of trailing spaces for NBSP and leaves inner
    ''' spaces alone, so "  pool 1 " becomes "··pool 1·". A string of only spaces is converted
    ''' entirely by the first loop, and Nothing becomes an empty string through TestNull.
    ''' </summary>
    Private Function ReplaceSpaces(s As String) As String
        s = TestNull(s, "")
        Dim chars = s.ToCharArray
        For i = 0 To s.Length - 1
            If CStr(chars(i)) <> " " Then Exit For
            chars(i) = NBSP
        Next
        For i = s.Length - 1 To 0 Step -1
            If CStr(chars(i)) <> " " Then Exit For
            chars(i) = NBSP
        Next
        Return New String(chars)
    End Function
    ''' <summary>
    ''' Replaces every NBSP, inner ones included, with a space, so "··pool 1·" gives back "  pool 1
    ''' "; names pass through it before reaching the library.
    ''' </summary>
    Private Function ReplaceNBSP(s As String) As String
        Return s.Replace(NBSP, " ")
    End Function

    ''' <summary>
    ''' Reads all metadata of the variable and picks UNITS; when the key is absent TryGetValue
    ''' leaves Nothing, which TestNull turns into an empty string. The setter writes UNITS
    ''' unchanged.
    ''' </summary>
    Public Property VariableUnits(index As Integer) As String
        Get
            Dim value As String = ""
            VariableMetaData(index).TryGetValue(METADATA_VARIABLE_UNITS, value)
            Return TestNull(value, "")
        End Get
        Set(value As String)
            VariableMetaData(index, METADATA_VARIABLE_UNITS) = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Opens an existing BMD2 file
    ''' </summary>
    Public Overloads Function Open(Filename As String, Optional Optimized As Boolean = False) As Boolean
        ' The existence check comes first, so a missing path throws FileNotFoundException while
        ' any file already open stays open.
        If Not FileSystem.FileExists(Filename) Then Throw New FileNotFoundException("File was not found.", Filename)
        ' Closing first releases the previous handle before it is overwritten; the cache reset and
        ' generation bump then make every moment and metadata-key cache reload for the new file.
        If isOpen Then Me.Close()
        lstMoments = Nothing
        fileGeneration += 1

        Dim fname = New StringBuilder(Filename & Chr(0), 512)
        ' OnRead is the only level Open requests when optimization is wanted.
        Dim optimization_level As enumOptimization = IIf(Optimized, enumOptimization.OnRead, enumOptimization.None)

        bmd2open(fname, optimization_level, handle, errcode)
        If errcode <> 0 Then Throw New BMD2Exception

        isOpen = True
        Me.Filename = Filename
        ' Shared and library-wide, so this switches every instance to zero-based indexes.
        IndexBase = enumIndexBase.Zero
        ' Always True when reached, since every failure throws.
        Return (errcode = 0)
    End Function
    ''' <summary>
    ''' The seed moment is passed as separate year to second fields, so its milliseconds are not
    ''' stored; negative counts fail in CUInt with OverflowException. Returns True or throws.
    ''' </summary>
    Public Overloads Function Create(Filename As String, NumSegments As Integer, NumVariables As Integer, NumMoments As Integer, SeedMoment As Date, Optimization As enumOptimization) As Boolean
        Dim fname As New StringBuilder(Filename & Chr(0), 512)
        bmd2create(fname, CUInt(NumSegments), CUInt(NumVariables), CUInt(NumMoments), SeedMoment.Year, SeedMoment.Month, SeedMoment.Day, SeedMoment.Hour, SeedMoment.Minute, SeedMoment.Second, Optimization, handle, errcode)
        If errcode <> 0 Then Throw New BMD2Exception
        isOpen = True
        Me.Filename = Filename
        IndexBase = enumIndexBase.Zero
        Return (errcode = 0)
    End Function
    ''' <summary>
    ''' Returns True at once when nothing is open. On a library error the BMD2Exception propagates
    ''' and isOpen stays True; the Finally still assigns the return value, which matters only on
    ''' success.
    ''' </summary>
    Public Function Close() As Boolean
        If Not isOpen Then Return True
        Try
            bmd2close(handle, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            isOpen = False
        Catch ex As Exception
            Throw
        Finally
            Close = (errcode = 0)
        End Try
    End Function
    ''' <summary>
    ''' Keeps the optimization choice of the open file by asking IsOptimized before closing, then
    ''' opens Filename again; when nothing is open it reopens Filename unoptimized.
    ''' </summary>
    Public Function Reopen() As Boolean
        Dim optimized = False
        If isOpen Then
            optimized = IsOptimized()
            Me.Close()
        End If
        Return Open(Filename, optimized)
    End Function

    ''' <summary>
    ''' Only a flag value of exactly 1 counts as optimized.
    ''' </summary>
    Public Function IsOptimized() As Boolean
        Dim flg As UInteger = Nothing
        bmd2isoptimized(handle, flg, errcode)
        If errcode <> 0 Then Throw New BMD2Exception
        Return (flg = 1)
    End Function

    ''' <summary>
    ''' Appends one frame: Data is indexed (variable, segment) and must measure NumVariables by
    ''' NumSegments, and the date goes to the library as days since the seed via GetMoment. The
    ''' counts are Static, read on the first call for this instance. The array is row-major, so the
    ''' library sees all segments of variable 0 first; with 5 segments, Data(1, 2) sits at offset 7.
    ''' </summary>
    Public Sub SetNextFrame(DateTime As Date, Data As Single(,))
        Static _num_segments As Integer = NumSegments, _num_variables As Integer = NumVariables
        Dim ModelMoment As Double = GetMoment(DateTime)
        If Data.GetLength(0) <> _num_variables OrElse Data.GetLength(1) <> _num_segments Then Throw New ApplicationException("Invalid array dimensions passed to SetNextFrame.")
        bmd2setnextframe(handle, ModelMoment, Data, errcode)
        If errcode <> 0 Then Throw New BMD2Exception
    End Sub
    ''' <summary>
    ''' Opens a frame-writing session on the library side for this handle.
    ''' </summary>
    Public Sub BeginFrames()
        bmd2beginframes(handle, errcode)
        If errcode <> 0 Then Throw New BMD2Exception
    End Sub
    ''' <summary>
    ''' Ends the frame session, then polls the library's progress every 100 ms and raises Progress
    ''' each time until it reports 100 or Cancel is called. The loop runs on the caller's thread, so
    ''' Cancel has to come from another thread or from a Progress handler; either way it takes
    ''' effect at the next check.
    ''' </summary>
    Public Sub EndFrames()
        RaiseEvent Progress("Optimizing file...", 0)
        bmd2endframes(handle, errcode)
        If errcode <> 0 Then Throw New BMD2Exception

        Dim percent_complete As Integer = 0
        Do
            ' Clearing the flag before cancelling lets a later EndFrames run without stopping at
            ' once.
            If isCancelled Then
                isCancelled = False
                bmd2canceloptimization(handle, errcode)
                If errcode <> 0 Then Throw New BMD2Exception
                Exit Do
            End If
            Dim pct As UInteger
            bmd2getprogress(handle, pct, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            ' Keeps the latest reading; if the library never reports 100 the loop keeps polling.
            If pct <> percent_complete Then percent_complete = pct
            System.Threading.Thread.Sleep(100)
            RaiseEvent Progress("Optimizing file...", percent_complete)
        Loop Until percent_complete = 100

    End Sub

    ''' <summary>
    ''' Every variable for every segment at one moment, in an array indexed (variable, segment) that
    ''' is allocated here and filled by the library; the moment value it also reports is dropped.
    ''' </summary>
    Public ReadOnly Property DataAtTime(MomentIndex As Integer) As Single(,)
        Get
            Dim mmntIdx As UInteger = MomentIndex, mmnt As Double = Nothing
            Dim _data As Single(,) = New Single(NumVariables - 1, NumSegments - 1) {}
            bmd2getdataattime(handle, mmntIdx, mmnt, _data, errcode)
            If errcode <> 0 Then Throw New BMD2Exception
            Return _data
        End Get
    End Property
    ''' <summary>
    ''' One variable's values across all moments for a segment. Both buffers are sized from
    ''' NumMoments, which loads the moment cache first; the times written into value are dropped.
    ''' </summary>
    Public Function DataOverTime(SegmentIndex As Integer, VariableIndex As Integer) As Single()
        Dim value(NumMoments - 1) As Double
        Dim data(NumMoments - 1) As Single
        bmd2getdataovertime(handle, CType(SegmentIndex, UInteger), CType(VariableIndex, UInteger), value, data, errcode)
        If errcode <> 0 Then Throw New BMD2Exception
        Return data
    End Function
    ''' <summary>
    ''' Values of one variable at one moment for segments matching SegmentFilter, paired with each
    ''' segment's DomainMetadataKey value. Buffers hold NumSegments entries and only the first
    ''' num_matching_segments are read. The dictionary is keyed by the domain value, so two segments
    ''' sharing a domain value make Add throw ArgumentException.
    ''' </summary>
    Public Function DataOverSegment(VariableIndex As Integer, MomentIndex As Integer, DomainMetadataKey As String, SegmentFilter As String) As Dictionary(Of Single, Single)
        Dim data_x(NumSegments - 1) As Single
        Dim data_y(NumSegments - 1) As Single
        Dim keysb As New StringBuilder(DomainMetadataKey & Chr(0), 512)
        Dim filtersb As New StringBuilder(SegmentFilter & Chr(0), 512)
        Dim num_matching_segments As UInteger
        Dim value As Dictionary(Of Single, Single)
        bmd2getdataoversegment(handle, CUInt(VariableIndex), CUInt(MomentIndex), keysb, filtersb, data_x, data_y, num_matching_segments, errcode)
        If errcode <> 0 Then Throw New BMD2Exception
        value = New Dictionary(Of Single, Single)
        For idx As Integer = 0 To CInt(num_matching_segments) - 1
            value.Add(data_x(idx), data_y(idx))
        Next
        Return value
    End Function

    ''' <summary>
    ''' Min and Max are passed by reference so the library writes the variable's range straight into
    ''' the caller's variables.
    ''' </summary>
    Public Sub MinMaxForVariable(VariableIndex As Integer, ByRef Min As Single, ByRef Max As Single)
        bmd2getminmaxforvariable(handle, CUInt(VariableIndex), Min, Max, errcode)
        If errcode <> 0 Then Throw New BMD2Exception
    End Sub
    ''' <summary>
    ''' Same, limited to one segment and one variable.
    ''' </summary>
    Public Sub MinMaxForSegVar(SegmentIndex As Integer, VariableIndex As Integer, ByRef Min As Single, ByRef Max As Single)
        bmd2getminmaxforsegvar(handle, CUInt(SegmentIndex), CUInt(VariableIndex), Min, Max, errcode)
        If errcode <> 0 Then Throw New BMD2Exception
    End Sub

    ''' <summary>
    ''' Builds a string table in two passes: the union of keys over all segments, in first-seen
    ''' order, becomes the columns; then one row per segment fills the keys it has and leaves the
    ''' rest DBNull. Each pass reads every segment's metadata from the library again.
    ''' </summary>
    Public Function GetSegmentTable() As DataTable
        Dim table As New DataTable
        Dim columns As New List(Of String)

        For idx = 0 To NumSegments - 1
            For Each kv In SegmentMetaData(idx)
                If Not columns.Contains(kv.Key) Then columns.Add(kv.Key)
            Next
        Next

        For Each column In columns
            table.Columns.Add(column, GetType(String))
        Next

        For idx = 0 To NumSegments - 1
            Dim row As DataRow = table.NewRow
            For Each kv In SegmentMetaData(idx)
                row(kv.Key) = kv.Value
            Next
            table.Rows.Add(row)
        Next

        Return table
    End Function
    ''' <summary>
    ''' Same two-pass table for variables, one row per variable.
    ''' </summary>
    Public Function GetVariableTable() As DataTable
        Dim table As New DataTable
        Dim columns As New List(Of String)

        For idx = 0 To NumVariables - 1
            For Each kv In VariableMetaData(idx)
                If Not columns.Contains(kv.Key) Then columns.Add(kv.Key)
            Next
        Next

        For Each column In columns
            table.Columns.Add(column, GetType(String))
        Next

        For idx = 0 To NumVariables - 1
            Dim row As DataRow = table.NewRow
            For Each kv In VariableMetaData(idx)
                row(kv.Key) = kv.Value
            Next
            table.Rows.Add(row)
        Next

        Return table
    End Function

#End Region

#Region "Progress, Cancel"

    ''' <summary>
    ''' Raised from EndFrames on the thread that called it, with the status text and the percentage
    ''' reported by the library.
    ''' </summary>
    Public Event Progress(Status As String, PercentComplete As Integer) 'implemented in vb.net as an event
    ''' <summary>
    ''' Only sets a flag that EndFrames checks on each pass; a Cancel made while no EndFrames loop
    ''' runs stays set and cancels the next one at its first check.
    ''' </summary>
    Public Sub Cancel()
        isCancelled = True
    End Sub

#End Region

#Region "Private Method declarations"

    ''' <summary>
    ''' Every import uses Cdecl and ANSI strings; scalars are passed ByRef so the library receives
    ''' pointers and can write results back, and StringBuilder arguments serve as writable buffers
    ''' whose size is passed alongside.
    ''' </summary>
    <DllImport("bmd2.dll", EntryPoint:="bmd2getlasterror", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getlasterror(ByRef buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> message As StringBuilder) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2create", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2create(<MarshalAs(UnmanagedType.LPStr)> filename As StringBuilder, ByRef num_segments As UInteger, ByRef num_variables As UInteger, ByRef num_moments As UInteger, ByRef year As UInteger, ByRef month As UInteger, ByRef day As UInteger, ByRef hour As UInteger, ByRef minute As UInteger, ByRef second As UInteger, ByRef optimization As enumOptimization, ByRef handle As UInteger, ByRef errcode As UInteger) : End Sub
    ''' <summary>
    ''' The library writes handle back, which is how Open fills the instance field.
    ''' </summary>
    <DllImport("bmd2.dll", EntryPoint:="bmd2open", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2open(<MarshalAs(UnmanagedType.LPStr)> filename As StringBuilder, ByRef optimization As enumOptimization, ByRef handle As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2close", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2close(ByRef handle As UInteger, ByRef errcode As UInteger) : End Sub

    <DllImport("bmd2.dll", EntryPoint:="bmd2setloglevelthreshold", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setloglevelthreshold(ByRef hl_loglevelthreshold As enumLogLevelThreshold, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getloglevelthreshold", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getloglevelthreshold(ByRef hl_loglevelthreshold As enumLogLevelThreshold) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2setindexbase", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setindexbase(ByRef base As enumIndexBase, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getindexbase", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getindexbase(ByRef base As enumIndexBase) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2setproperty", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setproperty(<MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getproperty", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getproperty(<MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, ByRef buffer_size As UInteger, <Out, MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnumproperties", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumproperties(ByRef num As UInteger, ByRef errcode As UInteger) : End Sub
    ''' <summary>
    ''' Out on the value buffer means its contents are only copied back from the library, not sent
    ''' to it.
    ''' </summary>
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnthproperty", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthproperty(ByRef property_index As UInteger, ByRef key_buffer_size As UInteger, ByRef value_buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <Out, MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub

    <DllImport("bmd2.dll", EntryPoint:="bmd2setmetadata", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setmetadata(ByRef handle As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getmetadata", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getmetadata(ByRef handle As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, ByRef buffer_size As UInteger, <Out, MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnummetadata", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnummetadata(ByRef handle As UInteger, ByRef num As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnthmetadata", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthmetadata(ByRef handle As UInteger, ByRef metadata_index As UInteger, ByRef key_buffer_size As UInteger, ByRef value_buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <Out, MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getseedmoment", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getseedmoment(ByRef handle As UInteger, ByRef buffer_size As UInteger, ByRef year As UInteger, ByRef month As UInteger, ByRef day As UInteger, ByRef hour As UInteger, ByRef minute As UInteger, ByRef second As UInteger, <MarshalAs(UnmanagedType.LPStr)> description As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnummoments", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnummoments(ByRef handle As UInteger, ByRef num_moments As UInteger, ByRef errcode As UInteger) : End Sub

    <DllImport("bmd2.dll", EntryPoint:="bmd2getmoments", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getmoments(ByRef handle As UInteger, ByRef moments As Double(), ByRef errcode As UInteger) : End Sub

    <DllImport("bmd2.dll", EntryPoint:="bmd2getnthmoment", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthmoment(ByRef handle As UInteger, ByRef moment_index As UInteger, ByRef buffer_size As UInteger, ByRef year As UInteger, ByRef month As UInteger, ByRef day As UInteger, ByRef hour As UInteger, ByRef minute As UInteger, ByRef second As UInteger, ByRef elapsed_days As Double, <MarshalAs(UnmanagedType.LPStr)> description As StringBuilder, ByRef errcode As UInteger) : End Sub

    <DllImport("bmd2.dll", EntryPoint:="bmd2getnumsegments", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumsegments(ByRef handle As UInteger, ByRef numsegs As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getsegindexbyname", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getsegindexbyname(ByRef handle As UInteger, <MarshalAs(UnmanagedType.LPStr)> segname As StringBuilder, ByRef segment_index As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2setsegmentmetadata", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setsegmentmetadata(ByRef handle As UInteger, ByRef segment_index As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getsegmentmetadata", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getsegmentmetadata(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <Out, MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnumsegmentmetadata", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumsegmentmetadata(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef num As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnthsegmentmetadata", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthsegmentmetadata(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef metadata_index As UInteger, ByRef key_buffer_size As UInteger, ByRef value_buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <Out, MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnumvariables", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumvariables(ByRef handle As UInteger, ByRef num As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getvarindexbyname", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getvarindexbyname(ByRef handle As UInteger, <MarshalAs(UnmanagedType.LPStr)> varname As StringBuilder, ByRef var_index As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2setvariablemetadata", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setvariablemetadata(ByRef handle As UInteger, ByRef variable_index As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getvariablemetadata", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getvariablemetadata(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <Out, MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnumvariablemetadata", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumvariablemetadata(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef num As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getnthvariablemetadata", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthvariablemetadata(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef metadata_index As UInteger, ByRef key_buffer_size As UInteger, ByRef value_buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <Out, MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger) : End Sub
    ''' <summary>
    ''' The Single(,) array is passed as a pointer to its first element, laid out row-major by
    ''' (variable, segment).
    ''' </summary>
    <DllImport("bmd2.dll", EntryPoint:="bmd2setnextframe", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setnextframe(ByRef handle As UInteger, ByRef moment As Double, data As Single(,), ByRef errcode As UInteger) : End Sub
    ''' <summary>
    ''' The library writes into the array DataAtTime supplies, which must already measure
    ''' NumVariables by NumSegments.
    ''' </summary>
    <DllImport("bmd2.dll", EntryPoint:="bmd2getdataattime", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getdataattime(ByRef handle As UInteger, ByRef moment_index As UInteger, ByRef moment As Double, data As Single(,), ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getdataovertime", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getdataovertime(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef variable_index As UInteger, data_x As Double(), data_y As Single(), ByRef errcode As UInteger) : End Sub
    ''' <summary>
    ''' data_x and data_y need room for every segment, since the library reports how many it filled
    ''' only afterwards.
    ''' </summary>
    <DllImport("bmd2.dll", EntryPoint:="bmd2getdataoversegment", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getdataoversegment(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef moment_index As UInteger, <MarshalAs(UnmanagedType.LPStr)> domain_metadata_key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> segment_filter As StringBuilder, data_x As Single(), data_y As Single(), ByRef num_matching_segments As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getminmaxforvariable", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getminmaxforvariable(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef min As Single, ByRef max As Single, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getminmaxforsegvar", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getminmaxforsegvar(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef variable_index As UInteger, ByRef min As Single, ByRef max As Single, ByRef errcode As UInteger) : End Sub

    ''' <summary>
    ''' EndFrames calls bmd2endframes and then polls bmd2getprogress, using bmd2canceloptimization
    ''' when Cancel was requested.
    ''' </summary>
    <DllImport("bmd2.dll", EntryPoint:="bmd2beginframes", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2beginframes(ByRef handle As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2endframes", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2endframes(ByRef handle As UInteger, ByRef errcode As UInteger) : End Sub

    <DllImport("bmd2.dll", EntryPoint:="bmd2canceloptimization", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2canceloptimization(ByRef handle As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2getprogress", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getprogress(ByRef handle As UInteger, ByRef progress As UInteger, ByRef errcode As UInteger) : End Sub
    <DllImport("bmd2.dll", EntryPoint:="bmd2isoptimized", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2isoptimized(ByRef handle As UInteger, ByRef isoptimized As UInteger, ByRef errcode As UInteger) : End Sub

#End Region

End Class
