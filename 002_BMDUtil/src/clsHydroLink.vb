' Wraps the native hydrolink.dll library so the program can open, read and write hyd files holding
' segment and flow-path data over a series of moments. Every call passes the same native handle
' and returns its status in the shared errcode field, and any nonzero status becomes a
' HydroLinkException carrying the library's own error text. Reading moves forward only:
' MomentComplete steps one moment ahead, and Seek goes backward by closing and reopening the file,
' then stepping forward again. The file-opening constructor walks every moment once to cache their
' dates, so later date lookups need no file access.
Imports System.Runtime.InteropServices
Imports System.Text

Public Class clsHydroLink
    ''' <summary>
    ''' Raised whenever a library call leaves a nonzero error code; the message is filled in when
    ''' the exception is built, so it reflects the most recent library error at that moment.
    ''' </summary>
    Public Class HydroLinkException
        Inherits Exception
        Public Sub New()
            ' GetLastError runs inside the constructor, so the exception must be created right
            ' after the failing call, before any other library call can replace the error text.
            MyBase.New("The following error occurred while accessing the hyd file: " & GetLastError)
        End Sub
    End Class

    ''' <summary>
    ''' The native side writes the message into a StringBuilder with a capacity of 512 characters,
    ''' and the filled text is returned as a String.
    ''' </summary>
    Private Shared Function GetLastError() As String
        Dim sb As New StringBuilder(512)
        _hlgetlasterror(sb)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Every import below uses the Cdecl convention, and strings cross the boundary as ANSI LPStr
    ''' buffers. Most arguments are ByRef, so the library receives pointers and can write results
    ''' back into the caller's variables.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetlasterror", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetlasterror(<MarshalAs(UnmanagedType.LPStr)> ByVal message As StringBuilder)
    End Sub
    ''' <summary>
    ''' The creator is exchanged as the numeric value of enumCreator, so the enum values have to
    ''' match what the library stores.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetcreator", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetcreator(
        ByRef handle As UInteger,
        ByRef creator As enumCreator,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetcreator", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetcreator(
        ByRef handle As UInteger,
        ByRef creator As enumCreator,
        ByRef errcode As UInteger)
    End Sub
    ''' <summary>
    ''' Opening sets handle, which every later call needs, and errcode. mode takes the numeric value
    ''' of enumOpenMode.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlopen", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlopen(
        <MarshalAs(UnmanagedType.LPStr)> ByVal filename As StringBuilder,
        ByRef mode As UInteger,
        ByRef handle As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlclose", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlclose(
        ByRef handle As UInteger,
        ByRef errcode As UInteger)
    End Sub
    ''' <summary>
    ''' hl_debug is ByRef, so after the call it holds whatever the library left in it. Open copies
    ''' that value back into DebugMode.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetdebug", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetdebug(
        ByRef hl_debug As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetdebug", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetdebug(
        ByRef hl_debug As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetlanguage", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetlanguage(
        ByRef handle As UInteger,
        ByRef hl_language As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetlanguage", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetlanguage(
        ByRef handle As UInteger,
        ByRef hl_language As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hladddescription", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hladddescription(
        ByRef handle As UInteger,
        ByRef id As UInteger,
        <MarshalAs(UnmanagedType.LPStr)> ByVal description As StringBuilder,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetnumdescriptions", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetnumdescriptions(
        ByRef handle As UInteger,
        ByRef numdesc As UInteger,
        ByRef errcode As UInteger)
    End Sub
    ''' <summary>
    ''' desc_index selects the description to read. The library writes the description's id into id
    ''' and its text into the StringBuilder buffer.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetdescription", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetdescription(
        ByRef handle As UInteger,
        ByRef desc_index As UInteger,
        ByRef id As UInteger,
        <Out(), MarshalAs(UnmanagedType.LPStr)> ByVal description As StringBuilder,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetseedmoment", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetseedmoment(
        ByRef handle As UInteger,
        ByRef month As UInteger,
        ByRef day As UInteger,
        ByRef year As UInteger,
        ByRef hour As UInteger,
        ByRef minute As UInteger,
        ByRef second As UInteger,
        ByRef errcode As UInteger)
    End Sub
    ''' <summary>
    ''' The date and time components come back as separate integers. The elapsed-days and
    ''' description outputs are received here as well, but the wrapper properties do not return
    ''' them.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetseedmoment", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetseedmoment(
        ByRef handle As UInteger,
        ByRef month As UInteger,
        ByRef day As UInteger,
        ByRef year As UInteger,
        ByRef hour As UInteger,
        ByRef minute As UInteger,
        ByRef second As UInteger,
        ByRef elapsed_days As Single,
        <MarshalAs(UnmanagedType.LPStr)> ByVal description As StringBuilder,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetendmoment", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetendmoment(
        ByRef handle As UInteger,
        ByRef month As UInteger,
        ByRef day As UInteger,
        ByRef year As UInteger,
        ByRef hour As UInteger,
        ByRef minute As UInteger,
        ByRef second As UInteger,
        ByRef elapsed_days As Single,
        <MarshalAs(UnmanagedType.LPStr)> ByVal description As StringBuilder,
        ByRef errcode As UInteger)
    End Sub
    ''' <summary>
    ''' Reads the moment at moment_index. CurrentMoment uses it when variable time steps are off.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetnthmoment", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetnthmoment(
        ByRef handle As UInteger,
        ByRef moment_index As UInteger,
        ByRef month As UInteger,
        ByRef day As UInteger,
        ByRef year As UInteger,
        ByRef hour As UInteger,
        ByRef minute As UInteger,
        ByRef second As UInteger,
        ByRef elapsed_days As Single,
        <MarshalAs(UnmanagedType.LPStr)> ByVal description As StringBuilder,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetcurrentmoment", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetcurrentmoment(
        ByRef handle As UInteger,
        ByRef month As UInteger,
        ByRef day As UInteger,
        ByRef year As UInteger,
        ByRef hour As UInteger,
        ByRef minute As UInteger,
        ByRef second As UInteger,
        ByRef elapsed_days As Single,
        <MarshalAs(UnmanagedType.LPStr)> ByVal description As StringBuilder,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetnumsegments", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetnumsegments(
        ByRef handle As UInteger,
        ByRef numsegs As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetnumsegments", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetnumsegments(
        ByRef handle As UInteger,
        ByRef numsegs As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetsegname", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetsegname(
        ByRef handle As UInteger,
        ByRef segment_index As UInteger,
        <MarshalAs(UnmanagedType.LPStr)> ByVal segname As StringBuilder,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetsegname", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetsegname(
        ByRef handle As UInteger,
        ByRef segment_index As UInteger,
        <MarshalAs(UnmanagedType.LPStr)> ByVal segname As StringBuilder,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetnumflowpaths", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetnumflowpaths(
        ByRef handle As UInteger,
        ByRef numfp As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetnumflowpaths", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetnumflowpaths(
        ByRef handle As UInteger,
        ByRef numfp As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetnumsegconsts", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetnumsegconsts(
        ByRef handle As UInteger,
        ByRef numsc As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetnumsegconsts", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetnumsegconsts(
        ByRef handle As UInteger,
        ByRef numsc As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetnumfpconsts", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetnumfpconsts(
        ByRef handle As UInteger,
        ByRef numfpc As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetnumfpconsts", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetnumfpconsts(
        ByRef handle As UInteger,
        ByRef numfpc As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetsegconsttype", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetsegconsttype(
        ByRef handle As UInteger,
        ByRef sc_index As UInteger,
        ByRef sc_type As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetsegconsttype", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetsegconsttype(
        ByRef handle As UInteger,
        ByRef sc_index As UInteger,
        ByRef sc_type As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetfpconsttype", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetfpconsttype(
        ByRef handle As UInteger,
        ByRef fp_index As UInteger,
        ByRef fp_type As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetfpconsttype", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetfpconsttype(
        ByRef handle As UInteger,
        ByRef fp_index As UInteger,
        ByRef fp_type As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetvartimestep", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetvartimestep(
        ByRef handle As UInteger,
        ByRef vartimestep As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetvartimestep", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetvartimestep(
        ByRef handle As UInteger,
        ByRef vartimestep As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgethydtimestep", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgethydtimestep(
        ByRef handle As UInteger,
        ByRef timestep As Single,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsethydtimestep", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsethydtimestep(
        ByRef handle As UInteger,
        ByRef timestep As Single,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetupdateint", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetupdateint(
        ByRef handle As UInteger,
        ByRef updateinterval As Single,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetupdateint", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetupdateint(
        ByRef handle As UInteger,
        ByRef updateinterval As Single,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgethydtowaspratio", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgethydtowaspratio(
        ByRef handle As UInteger,
        ByRef ratio As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsethydtowaspratio", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsethydtowaspratio(
        ByRef handle As UInteger,
        ByRef ratio As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetnumlayers", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetnumlayers(
        ByRef handle As UInteger,
        ByRef numlayers As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetnumlayers", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetnumlayers(
        ByRef handle As UInteger,
        ByRef numlayers As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetflowpath", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetflowpath(
        ByRef handle As UInteger,
        ByRef flow_index As UInteger,
        ByRef from_seg As UInteger,
        ByRef to_seg As UInteger,
        ByRef direction As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetflowpath", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetflowpath(
        ByRef handle As UInteger,
        ByRef flow_index As UInteger,
        ByRef from_seg As UInteger,
        ByRef to_seg As UInteger,
        ByRef direction As UInteger,
        ByRef errcode As UInteger)
    End Sub
    ''' <summary>
    ''' values is a blittable Single array, so the marshaller pins it and the library fills it in
    ''' place; the caller must size it before the call.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetflowinfo", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetflowinfo(
        ByRef handle As UInteger,
        ByRef const_index As UInteger,
        ByVal values() As Single,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetflowinfo", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetflowinfo(
        ByRef handle As UInteger,
        ByRef const_index As UInteger,
        ByVal values() As Single,
        ByRef errcode As UInteger)
    End Sub
    ''' <summary>
    ''' Fills one Single per segment for the segment constant chosen by segconst_index, at the
    ''' current moment.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetseginfo", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetseginfo(
        ByRef handle As UInteger,
        ByRef segconst_index As UInteger,
        ByVal values() As Single,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetseginfo", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetseginfo(
        ByRef handle As UInteger,
        ByRef segconst_index As UInteger,
        ByVal values() As Single,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgettimestep", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgettimestep(
        ByRef handle As UInteger,
        ByRef value As Single,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsettimestep", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsettimestep(
        ByRef handle As UInteger,
        ByRef value As Single,
        ByRef errcode As UInteger)
    End Sub
    ''' <summary>
    ''' Called once for each moment stepped through; the wrapper's currentIndex counter relies on
    ''' this one-call-per-moment pairing.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlmomentcomplete", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlmomentcomplete(
        ByRef handle As UInteger,
        ByRef errcode As UInteger)
    End Sub
    ''' <summary>
    ''' Gives the total number of moments in the file. NumMoments caches this value.
    ''' </summary>
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetnummoments", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetnummoments(
        ByRef handle As UInteger,
        ByRef num_moments As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetnummoments", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetnummoments(
        ByRef handle As UInteger,
        ByRef num_moments As UInteger,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlgetcompfact", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlgetcompfact(
        ByRef handle As UInteger,
        ByRef value As Single,
        ByRef errcode As UInteger)
    End Sub
    <DllImport("hydrolink.dll", EntryPoint:="_hlsetcompressionlevel", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub _hlsetcompressionlevel(
        ByRef handle As UInteger,
        ByRef complevel As UInteger,
        ByRef errcode As UInteger)
    End Sub

    ''' <summary>
    ''' Path of the file last opened successfully. Seek needs it to reopen the file when moving
    ''' backward.
    ''' </summary>
    Dim filename As Object = ""
    ''' <summary>
    ''' Native handle set by _hlopen and passed to every later call; it stays 0 until a file is
    ''' opened.
    ''' </summary>
    Dim handle As UInteger = 0
    ''' <summary>
    ''' Shared status output, overwritten by each library call and checked right after it. A nonzero
    ''' value means the call failed.
    ''' </summary>
    Dim errcode As UInteger = 0
    ''' <summary>
    ''' Zero-based index of the moment the reader is positioned on. Open resets it to 0, and each
    ''' MomentComplete adds 1.
    ''' </summary>
    Dim currentIndex As UInteger = 0

    ''' <summary>
    ''' Passed to _hlopen as its numeric value: Read is 0 and Write is 1.
    ''' </summary>
    Public Enum enumOpenMode As UInteger
        Read
        Write
    End Enum
    Public Enum enumLanguage As UInteger
        C_CPP
        Fortran
    End Enum
    Public Enum enumDebugMode As UInteger
        Release
        Debug
    End Enum
    Public Enum enumSegConstType As UInteger
        Volume
        Depth
        Velocity
        Temperature
        Salinity
    End Enum
    Public Enum enumFpConstType As UInteger
        Flow
        CRNU
        Dispersion
        SedFlux1
        SedFlux2
        SedFlux3
    End Enum
    Public Enum enumVarTimeStepType As UInteger
        Off
        [On]
    End Enum
    ''' <summary>
    ''' Members without an explicit value continue from the previous one. So WASPEUTRO through
    ''' WASPMERC are 12 to 15, WASPSIMPTOX is 18, WASPNONION is 19 and WASPADVEUTRO is 21.
    ''' </summary>
    Public Enum enumCreator As UInteger
        WASP
        EFDC
        DYNHYD
        RIV1H
        CH3D
        LSPC
        WAMVIEW
        [TEST]
        WASPEUTRO = 12
        WASPTOXI
        WASPHEAT
        WASPMERC
        WASPSIMPTOX = 18
        WASPNONION
        WASPADVEUTRO = 21
    End Enum

    ''' <summary>
    ''' Creates the object without opening a file: handle stays 0 and the moment cache stays empty
    ''' until Open is called.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Opens the file for reading with a local handle and closes it at once, so the instance's own
    ''' handle, path and position are left untouched. A failure at either step throws
    ''' HydroLinkException.
    ''' </summary>
    Public Sub test(ByVal filename As String)
        Dim Debug As enumDebugMode = clsHydroLink.DebugMode
        _hlsetdebug(Debug)
        DebugMode = Debug
        ' The explicit NUL terminator and the 512-character capacity give the library a terminated
        ' ANSI buffer to read the path from.
        Dim s As New StringBuilder(filename & vbNullChar, 512)
        Dim mode As UInteger = enumOpenMode.Read
        Dim handle As UInteger = 0
        Dim errcode As UInteger = 0
        _hlopen(s, mode, handle, errcode)
        If errcode <> 0 Then
            Throw New HydroLinkException
        End If
        _hlclose(handle, errcode)
        If errcode <> 0 Then
            Throw New HydroLinkException
        End If

    End Sub

    ''' <summary>
    ''' Opens the file, then reads each moment's date once into lstMoments, so NthMoment and
    ''' MomentIndex can work from memory. If Open fails, the cache stays empty.
    ''' </summary>
    Sub New(ByVal filename As String, ByVal mode As enumOpenMode)
        If Open(filename, mode) Then
            lstMoments.Clear()
            ' For each t, Seek steps forward one moment from the previous index, so the loop reads
            ' the file in a single forward pass.
            For t As Long = 0 To NumMoments - 1
                Seek(t)
                lstMoments.Add(CurrentMoment)
            Next
            ' Returns to the first moment. With more than one moment, currentIndex is past 0, so
            ' Seek closes and reopens the file.
            Seek(0)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the file opened, or False after showing the error dialog. Library failures
    ''' are caught here and not passed on to the caller.
    ''' </summary>
    Public Function Open(ByVal filename As String, ByVal mode As enumOpenMode) As Boolean
        Try
            ' The shared DebugMode is applied before each open, and the value the library leaves
            ' in hl_debug is written back to DebugMode.
            Dim hl_debug As UInteger = DebugMode
            _hlsetdebug(hl_debug)
            DebugMode = hl_debug
            Dim s As New StringBuilder(filename & vbNullChar, 512)
            _hlopen(s, mode, handle, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Me.filename = filename
            ' In read mode, one MomentComplete loads the first moment. currentIndex is then reset
            ' to 0 so that this first moment counts as index 0.
            If mode = enumOpenMode.Read Then
                MomentComplete()
            End If
            currentIndex = 0
            ' The language is set to C_CPP (enum value 0) on every open, overriding any earlier
            ' Language setting for this handle.
            Dim language As enumLanguage = enumLanguage.C_CPP
            _hlsetlanguage(handle, language, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return errcode = 0
        Catch ex As BadImageFormatException
            frmError.ErrorMsg("WASP HYD files can only be read using a 32-bit program.", ex, Nothing)
            Return False
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Releases the native handle. It throws on failure, so it returns True whenever it returns at
    ''' all.
    ''' </summary>
    Public Function Close() As Boolean
        _hlclose(handle, errcode)
        If errcode <> 0 Then
            Throw New HydroLinkException
        End If
        Return errcode = 0
    End Function

    ''' <summary>
    ''' Each get or set goes straight to the library, so the value always reflects the open file and
    ''' nothing is cached here.
    ''' </summary>
    Public Property Creator() As enumCreator
        Get
            Dim creatorValue As enumCreator

            _hlgetcreator(handle, creatorValue, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return creatorValue
        End Get
        Set(value As enumCreator)
            _hlsetcreator(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shared by all instances. It is sent to the library on every Open and test call, and receives
    ''' the value the library hands back.
    ''' </summary>
    Public Shared Property DebugMode() As enumDebugMode

    ''' <summary>
    ''' Read-only value from the library. For a file that is not open, the call fails with handle 0.
    ''' </summary>
    Public ReadOnly Property CompressionFactor() As Single
        Get
            Dim result As Single = 0.0

            _hlgetcompfact(handle, result, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return result

        End Get
    End Property

    ''' <summary>
    ''' The Integer is converted to the UInteger the import expects, so a negative level fails that
    ''' conversion before the library is called.
    ''' </summary>
    Public WriteOnly Property CompressionLevel() As Integer
        Set(value As Integer)
            _hlsetcompressionlevel(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    Public Property Language() As enumLanguage
        Get
            Dim lang As enumLanguage
            _hlgetlanguage(handle, lang, errcode)

            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return lang
        End Get
        Set(value As enumLanguage)
            _hlsetlanguage(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' The library's UInteger count is narrowed to Integer on return.
    ''' </summary>
    Public ReadOnly Property NumDescriptions() As Integer
        Get
            Dim numdesc As UInteger = 0

            _hlgetnumdescriptions(handle, numdesc, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return numdesc
        End Get
    End Property

    ''' <summary>
    ''' Default property, so obj(i) reads description i. Only the text is returned; the id the
    ''' library writes into descId is dropped.
    ''' </summary>
    Default Public ReadOnly Property Description(index As Integer) As String
        Get
            Dim sb As New StringBuilder(512)
            Dim descId As UInteger = 999

            _hlgetdescription(handle, index, descId, sb, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return sb.ToString
        End Get
    End Property

    ''' <summary>
    ''' Adds a NUL-terminated copy of desc in a 512-character buffer under the given id. It throws
    ''' on failure, so a return value is always True.
    ''' </summary>
    Public Function AddDescription(id As Integer, desc As String) As Boolean
        Dim s As New StringBuilder(desc + vbNullChar, 512)
        _hladddescription(handle, id, s, errcode)
        If errcode <> 0 Then
            Throw New HydroLinkException
        End If
        Return errcode = 0
    End Function

    ''' <summary>
    ''' Sets the segment count that the library stores for the file. SegmentInfo and GetSegmentTable
    ''' size their results from this count.
    ''' </summary>
    Public Property NumSegments() As Integer
        Get
            Dim numsegs As UInteger = 0

            _hlgetnumsegments(handle, numsegs, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return numsegs
        End Get
        Set(value As Integer)
            _hlsetnumsegments(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter reads into a 512-character buffer. The setter sends the name NUL-terminated, the
    ''' same way file paths are sent.
    ''' </summary>
    Public Property SegmentName(index As Integer) As String
        Get
            Dim sb As New StringBuilder(512)

            _hlgetsegname(handle, index, sb, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return sb.ToString

        End Get
        Set(value As String)
            ' SegmentIndex builds its name list only once, so renaming a segment after that list
            ' exists does not update it.
            Dim s As New StringBuilder(value + vbNullChar, 512)

            _hlsetsegname(handle, index, s, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    Public Property NumSegmentConsts() As Integer
        Get
            Dim numsc As UInteger = 0

            _hlgetnumsegconsts(handle, numsc, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return numsc
        End Get
        Set(value As Integer)
            _hlsetnumsegconsts(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the kind of value stored for segment constant index as an enumSegConstType member.
    ''' VariableIndex matches names against these member names.
    ''' </summary>
    Public Property SegmentConstType(index As Integer) As enumSegConstType
        Get
            Dim scv As enumSegConstType = enumSegConstType.Velocity

            _hlgetsegconsttype(handle, index, scv, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return scv
        End Get
        Set(value As enumSegConstType)
            _hlsetsegconsttype(handle, index, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter allocates NumSegments entries, for example 0 to 9 for ten segments, and the
    ''' library fills them for the current moment. The setter passes the caller's array without
    ''' checking its length.
    ''' </summary>
    Public Property SegmentInfo(segconstindex As Integer) As Single()
        Get
            ' NumSegments is read from the library on every call, so each read makes two native
            ' calls.
            Dim values(NumSegments - 1) As Single
            _hlgetseginfo(handle, segconstindex, values, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return values
        End Get
        Set(value As Single())
            _hlsetseginfo(handle, segconstindex, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' Moves the shared read position to time_index before reading, so the current moment stays
    ''' changed afterward. Asking for an earlier moment reopens the file.
    ''' </summary>
    Public Overloads ReadOnly Property NthSegmentInfo(time_index As Long, segconstindex As Integer) As Single()
        Get
            Seek(time_index)
            Dim values(NumSegments - 1) As Single
            _hlgetseginfo(handle, segconstindex, values, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return values
        End Get
    End Property

    Public Property NumFlowPaths() As Integer
        Get
            Dim numfp As UInteger = 0

            _hlgetnumflowpaths(handle, numfp, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return numfp
        End Get
        Set(value As Integer)
            _hlsetnumflowpaths(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the endpoints and direction of one flow path, as UInteger fields that the library
    ''' writes into directly.
    ''' </summary>
    Public Class clsFlowPath
        Public From_Seg As UInteger = 0
        Public To_Seg As UInteger = 0
        Public Direction As UInteger = 0
    End Class
    ''' <summary>
    ''' The getter passes the fields of a new clsFlowPath ByRef, so the library writes the from
    ''' segment, to segment and direction straight into them.
    ''' </summary>
    Public Property Flowpath(Index As Integer) As clsFlowPath
        Get
            Dim FP As New clsFlowPath
            With FP
                _hlgetflowpath(handle, Index, .From_Seg, .To_Seg, .Direction, errcode)
                If errcode <> 0 Then
                    Throw New HydroLinkException
                End If
            End With
            Return FP
        End Get
        Set(value As clsFlowPath)
            With value
                _hlsetflowpath(handle, Index, .From_Seg, .To_Seg, .Direction, errcode)
                If errcode <> 0 Then
                    Throw New HydroLinkException
                End If
            End With
        End Set
    End Property
    ''' <summary>
    ''' Builds a label such as "From 3 to 4; Dir 1". FlowPathIndex searches for names in exactly
    ''' this format.
    ''' </summary>
    Public ReadOnly Property FlowpathName(Index As Integer) As String
        Get
            With Flowpath(Index)
                Return String.Format("From {0} to {1}; Dir {2}", .From_Seg, .To_Seg, .Direction)
            End With
        End Get
    End Property
    ''' <summary>
    ''' Works like SegmentInfo, but the array has one entry per flow path (NumFlowPaths) for
    ''' flow-path constant const_index.
    ''' </summary>
    Public Property FlowInfo(const_index As Integer) As Single()
        Get
            Dim values(NumFlowPaths - 1) As Single
            _hlgetflowinfo(handle, const_index, values, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return values

        End Get
        Set(value As Single())
            _hlsetflowinfo(handle, const_index, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' Seeks first, so, as with NthSegmentInfo, the current moment stays at time_index afterward.
    ''' </summary>
    Public Overloads ReadOnly Property NthFlowInfo(time_index As Long, const_index As Integer) As Single()
        Get
            Seek(time_index)
            Return Me.FlowInfo(const_index)
        End Get
    End Property

    ''' <summary>
    ''' The native reader only moves forward. To go back, it closes and reopens the file, which
    ''' lands on moment 0, then calls MomentComplete until the index is reached. From 2, Seek(5)
    ''' makes three calls, while Seek(1) reopens and makes one call.
    ''' </summary>
    Private Sub Seek(time_index As Long)
        If time_index < currentIndex Then
            Dim filename = Me.filename
            Close()
            Open(filename, enumOpenMode.Read)
        End If
        ' If time_index equals currentIndex, nothing happens. Seeking past the last moment keeps
        ' calling MomentComplete until the library reports an error.
        Do Until currentIndex >= time_index
            MomentComplete()
        Loop
    End Sub

    ''' <summary>
    ''' Works like the index-based Seek, but compares moment dates. It stops on the first moment
    ''' whose date is at or after datetime.
    ''' </summary>
    Private Sub Seek(datetime As Date)
        ' Each CurrentMoment read makes native calls, so the loop below asks the library for the
        ' date once per step.
        If datetime < CurrentMoment Then
            Dim filename = Me.filename
            Close()
            Open(filename, enumOpenMode.Read)
        End If
        Do Until CurrentMoment >= datetime
            MomentComplete()
        Loop
    End Sub
    Public Property NumFlowPathConsts() As Integer
        Get
            Dim numfpc As UInteger = 0

            _hlgetnumfpconsts(handle, numfpc, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return numfpc

        End Get
        Set(value As Integer)
            _hlsetnumfpconsts(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property


    Public Property FlowPathConstType(index As Integer) As enumFpConstType
        Get
            Dim fpv As enumFpConstType = enumFpConstType.Flow
            _hlgetfpconsttype(handle, index, fpv, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return fpv
        End Get
        Set(value As enumFpConstType)
            _hlsetfpconsttype(handle, index, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    Public Property NumLayers() As Integer
        Get
            Dim layers As UInteger = 0

            _hlgetnumlayers(handle, layers, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return layers
        End Get

        Set(value As Integer)
            _hlsetnumlayers(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter drops the elapsed-days and description outputs. The setter splits the Date into
    ''' whole components, so milliseconds are lost.
    ''' </summary>
    Public Property SeedMoment() As Date
        Get
            Dim month, day, year, hour, minute, second As UInteger
            Dim elapsed_days As Single
            Dim description As New StringBuilder(512)

            _hlgetseedmoment(handle, month, day, year, hour, minute, second, elapsed_days, description, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            ' The Date constructor throws ArgumentOutOfRangeException if the library returns
            ' components that do not form a valid date, such as month 0.
            Return New Date(year, month, day, hour, minute, second)
        End Get
        Set(value As Date)
            Dim month As UInteger = value.Month
            Dim day As UInteger = value.Day
            Dim year As UInteger = value.Year
            Dim hour As UInteger = value.Hour
            Dim minute As UInteger = value.Minute
            Dim second As UInteger = value.Second
            _hlsetseedmoment(handle, month, day, year, hour, minute, second, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If

        End Set
    End Property

    ''' <summary>
    ''' Read-only. It builds the last moment's date the same way SeedMoment's getter does.
    ''' </summary>
    Public ReadOnly Property EndMoment() As Date
        Get
            Dim month, day, year, hour, minute, second As UInteger
            Dim elapsed_days As Single
            Dim description As New StringBuilder(512)

            _hlgetendmoment(handle, month, day, year, hour, minute, second, elapsed_days, description, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return New Date(year, month, day, hour, minute, second)
        End Get
    End Property

    ''' <summary>
    ''' Filled only by the file-opening constructor, with one date per moment in file order.
    ''' MomentIndex's binary search relies on that order.
    ''' </summary>
    Private ReadOnly lstMoments As New List(Of Date)
    ''' <summary>
    ''' Reads from the cache without touching the file. An index outside the cache throws
    ''' ArgumentOutOfRangeException from the List indexer.
    ''' </summary>
    Public ReadOnly Property NthMoment(index As Long) As Date
        Get
            Return lstMoments(index)
        End Get
    End Property

    ''' <summary>
    ''' Checks the variable-time-step setting first. When it is On, it asks the library for the
    ''' current moment directly; otherwise it asks for the moment at currentIndex.
    ''' </summary>
    Public ReadOnly Property CurrentMoment() As Date
        Get
            Dim vartimestep As enumVarTimeStepType = enumVarTimeStepType.Off
            Dim month, day, year, hour, minute, second As UInteger
            Dim elapsed_days As Single
            Dim sb As StringBuilder
            _hlgetvartimestep(handle, vartimestep, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            sb = New StringBuilder(512)
            If vartimestep = enumVarTimeStepType.On Then
                _hlgetcurrentmoment(handle, month, day, year, hour, minute, second, elapsed_days,
                                    sb, errcode)
                If errcode <> 0 Then
                    Throw New HydroLinkException
                End If
            Else
                _hlgetnthmoment(handle, CurrentMomentIndex, month, day, year, hour, minute, second,
                                elapsed_days, sb, errcode)
            End If
            ' Seconds are whole numbers, so two moments within the same second produce equal
            ' dates.
            Return New Date(year, month, day, hour, minute, second)
        End Get
    End Property

    Public ReadOnly Property CurrentMomentIndex As Long
        Get
            Return currentIndex

        End Get
    End Property

    ''' <summary>
    ''' Returns the index of the cached moment nearest to dt. Dates before the first or after the
    ''' last give 0 or the last index, and an empty cache gives 0.
    ''' </summary>
    Public Function MomentIndex(dt As Date) As Long
        If lstMoments.Count = 0 OrElse dt < lstMoments(0) Then
            Return 0
        ElseIf dt > lstMoments.Last Then
            Return lstMoments.Count - 1
        Else
            ' List.BinarySearch returns the matching index, or, when there is no match, the
            ' bitwise complement of the index where dt would be inserted.
            Dim found = lstMoments.BinarySearch(dt)
            If found < 0 Then
                ' Xor -1 flips every bit, turning the complement back into the insertion index.
                ' For moments at 0:00, 1:00 and 2:00 with dt of 0:20, -2 becomes 1.
                found = found Xor -1 '-1 = -(insertion index + 1)
            End If
            If found > lstMoments.Count - 1 Then
                Return lstMoments.Count - 1
            Else
                If found > 0 Then
                    ' Picks the earlier neighbor when it is strictly closer. For 0:20, the gaps
                    ' are 1200 s back and 2400 s forward, so the result is 0. A tie keeps the
                    ' later moment, and an exact match keeps its own index.
                    If dt.Subtract(lstMoments(found - 1)).TotalSeconds < lstMoments(found).Subtract(dt).TotalSeconds Then
                        found -= 1
                    End If
                End If
            End If
            Return found
        End If
    End Function

    ''' <summary>
    ''' Stored in the library as the numeric value of enumVarTimeStepType (Off is 0, On is 1).
    ''' CurrentMoment reads it to decide how to fetch the date.
    ''' </summary>
    Public Property VariableTimeSteps() As enumVarTimeStepType
        Get
            Dim vartimestep As enumVarTimeStepType
            _hlgetvartimestep(handle, vartimestep, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return vartimestep

        End Get
        Set(value As enumVarTimeStepType)
            _hlsetvartimestep(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    Public Property HydTimeStep() As Single
        Get
            Dim timestep As Single = 0

            _hlgethydtimestep(handle, timestep, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return timestep

        End Get
        Set(value As Single)
            _hlsethydtimestep(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    Public Property UpdateInterval() As Single
        Get
            Dim interval As Single = 0

            _hlgetupdateint(handle, interval, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return interval

        End Get
        Set(value As Single)
            _hlsetupdateint(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' The library's UInteger ratio is returned as Integer. The setter converts the Integer back,
    ''' so a negative value fails that conversion.
    ''' </summary>
    Public Property HydToWaspRatio() As Integer
        Get
            Dim ratio As UInteger = 0

            _hlgethydtowaspratio(handle, ratio, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return ratio

        End Get
        Set(value As Integer)
            _hlsethydtowaspratio(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    Public Property TimeStep() As Single
        Get
            Dim Value As Single

            _hlgettimestep(handle, Value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
            Return Value

        End Get
        Set(value As Single)
            _hlsettimestep(handle, value, errcode)
            If errcode <> 0 Then
                Throw New HydroLinkException
            End If
        End Set
    End Property

    ''' <summary>
    ''' Advances the library by one moment and raises currentIndex to match. It throws before the
    ''' increment if the call fails, so the counter is not moved then.
    ''' </summary>
    Public Sub MomentComplete()
        _hlmomentcomplete(handle, errcode)
        If errcode <> 0 Then
            Throw New HydroLinkException
        End If
        currentIndex += 1
    End Sub

    Public ReadOnly Property NumMoments() As Long
        Get
            ' A Static local keeps its value for the life of this instance, so the count is
            ' fetched once and then reused. -1 marks "not fetched yet."
            Static _numMoments As Long = -1
            If _numMoments = -1 Then
                Dim moments As UInteger = 0
                ' If the native call throws, for example because the library could not be loaded,
                ' the result is 0 and nothing is cached, so the next read tries again.
                Try
                    _hlgetnummoments(handle, moments, errcode)
                Catch ex As Exception
                    Return 0
                End Try
                If errcode <> 0 Then
                    Throw New HydroLinkException
                End If
                _numMoments = moments
                Return moments

            End If
            Return _numMoments
        End Get
    End Property

    ''' <summary>
    ''' Returns one row per segment in index order, so row n holds SegmentName(n). Each name is read
    ''' with a separate library call.
    ''' </summary>
    Public Function GetSegmentTable() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Name", GetType(String))
        For n = 0 To NumSegments - 1
            Dim dr = dt.Rows.Add
            dr(0) = SegmentName(n)
        Next
        Return dt
    End Function
    ''' <summary>
    ''' Returns one row per segment constant, holding the enumSegConstType member name. A type value
    ''' outside the enum appears as its number.
    ''' </summary>
    Public Function GetVariableTable() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Name", GetType(String))
        For n = 0 To NumSegmentConsts - 1
            Dim dr = dt.Rows.Add
            dr(0) = SegmentConstType(n).ToString
        Next
        Return dt
    End Function
    Dim SegNames As List(Of String)
    ''' <summary>
    ''' On the first call it caches all segment names. The lookup is an exact, case-sensitive match
    ''' that returns the first match, or -1 if none is found.
    ''' </summary>
    Public Function SegmentIndex(ByVal SegName As String) As Integer
        If SegNames Is Nothing Then
            SegNames = New List(Of String)
            For n = 0 To NumSegments - 1
                SegNames.Add(Me.SegmentName(n))
            Next
        End If
        Return SegNames.IndexOf(SegName)
    End Function

    Dim FpNames As List(Of String)
    ''' <summary>
    ''' Matches names built by FlowpathName, such as "From 3 to 4; Dir 1", against a list cached on
    ''' the first call. It returns -1 if there is no match.
    ''' </summary>
    Public Function FlowPathIndex(ByVal SegName As String) As Integer
        If FpNames Is Nothing Then
            FpNames = New List(Of String)
            For n = 0 To NumFlowPaths - 1
                FpNames.Add(Me.FlowpathName(n))
            Next
        End If
        Return FpNames.IndexOf(SegName)
    End Function

    Dim VarNames As List(Of String)
    ''' <summary>
    ''' Matches enum member names such as "Depth" against the segment constant types, cached on the
    ''' first call. It returns -1 for an unknown name.
    ''' </summary>
    Public Function VariableIndex(ByVal VarName As String) As Integer
        If VarNames Is Nothing Then
            VarNames = New List(Of String)
            For n = 0 To NumSegmentConsts - 1
                VarNames.Add(Me.SegmentConstType(n).ToString)
            Next
        End If
        Return VarNames.IndexOf(VarName)
    End Function

    Dim FPCNames As List(Of String)
    ''' <summary>
    ''' Works like VariableIndex, but for flow-path constant types, so names like "Flow" or
    ''' "Dispersion" map to their constant index.
    ''' </summary>
    Public Function FlowPathConstIndex(ByVal VarName As String) As Integer
        If FPCNames Is Nothing Then
            FPCNames = New List(Of String)
            For n = 0 To NumFlowPathConsts - 1
                FPCNames.Add(Me.FlowPathConstType(n).ToString)
            Next
        End If
        Return FPCNames.IndexOf(VarName)
    End Function

End Class
