Option Strict Off
Option Explicit On
Imports WRDB.Data
Imports System.IO
Imports System.Runtime.InteropServices

Namespace DorteVan
Partial Public Module modPreRiv1
    'Riv1 constituents, extracted from Common.inc
    Friend Const ConstDim As Integer = 17
    Friend Const MetDim As Integer = 6
    Friend Const OtherDim As Integer = 50

    ''' <summary>
    ''' The four constituent lists are parallel: the Nth entry of each describes the same
    ''' constituent. There are 18 entries, indexes 0 through ConstDim (17).
    ''' </summary>
    Private Const ConstituentID As String = "Flow,Temp,CBODu1,Org-N,NH3-N,NO3-N,Org-P,Ortho-P,Diss-Mn,Diss-Fe,DO,Fecal,Algae,CBODu2,CBODu3,TSS,Arb,Depth"
    ''' <summary>
    ''' The empty entry between the last mg/L and ft is the unit of Arb. Removing it shifts every
    ''' later unit onto the wrong constituent.
    ''' </summary>
    Private Const ConstituentUnits As String = "cfs,°C,mg/L,mg/L,mg/L,mg/L,mg/L,mg/L,mg/L,mg/L,mg/L,#/100,mg/L,mg/L,mg/L,mg/L,,ft"
    Private Const ConstituentDescr As String = "Discharge,Temperature,Ultimate CBOD 1,Organic Nitrogen,Ammonia Nitrogen,Nitrate,Organic Phosphorus,Ortho Phosphate,Dissolved Manganese,Dissolved Iron,Dissolved Oxygen,Fecal Coliform,Phytoplankton,Ultimate CBOD 2,Ultimate CBOD 3,Suspended Solids,Arbitrary Constituent,Water Depth"
    Private Const ConstituentPCode As String = "FLOWCFS,TEMP,CBODU1,NORGAN,NH3,NO2NO3,PORGAN,PORTHO,MANG,IRON,DO,FECAL,ALGAE,CBODU2,CBODU3,SOLIDTSS,ARB,DEPTH"
    ''' <summary>
    ''' The four meteorologic lists are parallel in the same way, with 8 entries each.
    ''' </summary>
    Private Const MeteorologicID As String = "Cloud,Wind,Dry-Bulb,Wet-Bulb,Press,Solar,Dew Pnt,Rel Hum"
    Private Const MeteorologicUnits As String = "Fraction,mph,°F,°F,in Hg,KJ/M2,°F,%"
    Private Const MeteorologicDescr As String = "Cloud Cover,Wind Speed,Dry Bulb Temp,Wet Bulb Temp,Atmos. Press.,Solar Rad,Dew Point Temp,Rel. Humidity"
    Private Const MeteorologicPCode As String = "M-SKYCOVER,M-WIND,M-DRYBULB,M-WETBULB,M-PRESSURE,M-SOLAR-HR,M-DEWPOINT,M-RELHUMID"

    ''' <summary>
    ''' SaveFileName names Version_2_1_3 directly, both in its optional default and in its version
    ''' choice. A new file version has to be set there as well as here.
    ''' </summary>
    Friend Const CurrentVersion As enumFileVersion = enumFileVersion.Version_2_1_3

    Private Const cHydro As String = "HYDRODYNAMIC_INPUT_FILE:"
    Private Const cQual As String = "WATER_QUALITY_INPUT_FILE:"
    Private Const cAuxH As String = "RIV1H_AUXILLARY_FILES:"
    Private Const cAuxQ As String = "RIV1Q_AUXILLARY_FILES:"
    Private Const cDesc As String = "PROJECT_DESCRIPTION:"
    Private Const cHotStart As String = "HOTSTART_FILE:"
    Private Const cFile As String = "OTHER_FILES:"
    Private Const cRunR As String = "RIV1R_RUN_OPTIONS: (RIV_HYD, TIMESTEP, HYD_NAME)"
    Private Const cRunH As String = "RIV1H_RUN_OPTIONS: (RIV_HYD, CALC_PROFILE, HYD_NAME)"
    Private Const cRunQ As String = "RIV1Q_RUN_OPTIONS: (SOLN_TYPE, HYD_NAME)"
    Private Const cTxtOut As String = "TEXT_OUTPUT_OPTIONS: (MSG,ERR,TV,MBL)"
    Private Const cOutOvr As String = "OUTPUT_OVERRIDE_OPTIONS: (XS, VAR)"
    Private Const cBMDOut As String = "BMD_OUTPUT_OPTIONS: (ROUTE,HYD,QUAL,HEAT,ALGAE,QUALDA,HYDDA)"
    Private Const cBMDFil As String = "BMD_OUTPUT_NAMES: (ROUTE,HYD,QUAL,HEAT,ALGAE,QUALDA,HYDDA)"
    Private Const cVarH As String = "RIV1H_OUTPUT_VARIABLE_OPTIONS:"
    Private Const cVarHDA As String = "RIV1H_OUTPUT_VARIABLE_OPTIONS-HDA:"
    Private Const cVarQ As String = "RIV1Q_OUTPUT_VARIABLE_OPTIONS-BMD:"
    Private Const cVarQDA As String = "RIV1Q_OUTPUT_VARIABLE_OPTIONS-BMDDA:"
    Private Const cVarHeat As String = "RIV1Q_OUTPUT_VARIABLE_OPTIONS-HEAT:"
    Private Const cVarAlg As String = "RIV1Q_OUTPUT_VARIABLE_OPTIONS-NUTR:"
    Private Const cPart As String = "PARTITION_NODES: (NUM, NODE NO...)"

    'Constituent-ID, Constituent Units, Constituent Description, and Constituent Parameter Code
    Friend arConstituentID() As String
    Friend arConstituentUnits() As String
    Friend arConstituentDescr() As String
    Friend arConstituentPCode() As String
    Friend arMeteorologicID() As String
    Friend arMeteorologicUnits() As String
    Friend arMeteorologicDescr() As String
    Friend arMeteorologicPCode() As String
    Friend arOtherID() As String
    Friend arOtherUnits() As String
    Friend arOtherDescr() As String

    'Riv1 fundamental limits (extracted from Common_Routing.inc)
    Friend Const XSectDim As Integer = 10000
    Friend Const XSectPtDim As Integer = 200
    Friend Const RatingDim As Integer = 20
    Friend Const BranchDim As Integer = 100
    Friend Const StepDim As Integer = 500
    Friend Const TimeSeriesDim As Integer = 10000
    Friend Const MetFileDim As Integer = 5
    Friend Const OtherFileDim As Integer = 50

    'Riv1 data structures
    Friend Project As ProjectType
    Friend Hydro As HydroType
    Friend Qual As QualType
    Friend XSectLibrary As XSectLibraryType
    Friend Routing As clsRouting

    'Form status flags
    Friend HNPLoaded As Boolean             'Has a hydrodynamic file been selected?
    Friend QNPLoaded As Boolean             'Has a water quality file been selected?

    'Output file names
    Friend LastBMD As String                'Last BMD file name opened

    'Windows Registry entries
    Friend Const REGAPP As String = "DorteVan 3.0"
    ''' <summary>
    ''' Each comma-separated piece is one dialog filter string, and splitting gives 15 pieces. The
    ''' Powerplant piece holds two description/pattern pairs. The "1.2" in its second description is
    ''' what SaveFileName tests to pick Version_1_2.
    ''' </summary>
    Private Const FileFilter As String = "Hydrodynamic|*.hnp|,Water Quality|*.qnp|,Lateral Inflow|*.lat|,Withdrawal|*.wit|,Cross Section Library|*.xsg|,Boundary Condition|*.bcf|,Lateral Inflow|*.lat|,Powerplant|*.pow|Powerplant v1.2|*.pow|,Meteorological|*.met|,Boundary Condition|*.bcf|,Project|*.prj|,Import Specification|*.imp*|,Binary Modeling File|*.bmd|,Model Output Text File|*.err;*.mes;*.mbl|All files|*.*,Configuration File|*.cfg"
    'Register Version 1    - Initial version
    Friend Delimiters As String            'Data file delimiters - read-in routine variable
    Friend LineNum As Integer               'Current data-file read-in line number

    Friend Const BufferSize As Integer = 1000000
    Friend FileBuffer As String
    Friend NumBuffers As Integer
    Friend FilePointer As Integer
    Friend BufferPointer As Integer
    Friend FileLength As Integer
    Friend MyFil As Integer

    'Forms
    Friend ProjectForm As frmProject
    Friend HydroForm As frmHydro
    Friend QualForm As frmQual
    Friend XSectForm As frmXSect
    Friend AuxForm As frmAux

    Private Const HelpPDF As String = "DorteVan User's Guide.pdf"

    'DLL routines
    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_Initialize(ByRef arProjName As Integer, ByRef ErrCode As Integer)
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_InitializeHYD(ByRef arProjName As Integer, ByRef ErrCode As Integer)
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_Compute()
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_Cancel()
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_GetProgress(ByRef arDateTime As Integer, ByRef Pct As Double, ByRef ErrCode As Integer)
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_GetVarCount(ByRef VarCount As Integer)
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_GetVarName(ByRef VarNum As Integer, ByRef VarType As Integer, ByRef arVarName As Integer)
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_GetVarUnits(ByRef VarNum As Integer, ByRef VarType As Integer, ByRef arVarUnits As Integer)
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_GetData(ByRef VarNum As Integer, ByRef arData As Double)
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_GetErrMsg(ByRef arMsg As Integer)
    End Sub

    <DllImport("Riv1H.dll")>
    Public Sub Riv1H_GetVersion(ByRef arVer As Integer, ByRef arMsg As Integer)
    End Sub


    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_Initialize(ByRef arProjName As Integer, ByRef ErrCode As Integer)
    End Sub

    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_Compute()
    End Sub

    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_Cancel()
    End Sub

    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_GetProgress(ByRef arDateTime As Integer, ByRef Pct As Double, ByRef ErrCode As Integer)
    End Sub

    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_GetVarCount(ByRef VarCount As Integer)
    End Sub

    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_GetVarName(ByRef VarNum As Integer, ByRef VarType As Integer, ByRef arVarName As Integer)
    End Sub

    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_GetVarUnits(ByRef VarNum As Integer, ByRef VarType As Integer, ByRef arVarUnits As Integer)
    End Sub

    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_GetData(ByRef VarNum As Integer, ByRef arData As Double)
    End Sub

    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_GetErrMsg(ByRef arMsg As Integer)
    End Sub

    <DllImport("Riv1Q.dll")>
    Public Sub Riv1Q_GetVersion(ByRef arVer As Integer, ByRef arMsg As Integer)
    End Sub

    Public Declare Function FreeLibrary Lib "kernel32.dll" (ByVal hModule As IntPtr) As Boolean
    Public Declare Function LoadLibraryA Lib "kernel32.dll" (ByVal hModule As String) As Boolean
    Public Declare Function GetModuleHandleExA Lib "kernel32.dll" (ByVal dwFlags As Integer, ByVal ModuleName As String, ByRef phModule As IntPtr) As Boolean

    ''' <summary>
    ''' There is one entry per enumFileType member in declaration order, so the enum value indexes
    ''' it directly. LATH (2) and LATQ (6) both give "LAT", BCFH (5) and BCFQ (9) both give "BCF", and
    ''' ALL (15) gives "*".
    ''' </summary>
    Friend FileExtension() As String = {"HNP", "QNP", "LAT", "WIT", "XSG", "BCF", "LAT", "POW", "MET", "BCF", "PRJ", "IMP", "BMD", "TXT", "CFG", "*"}
    ''' <summary>
    ''' The index is the enum value; slot 0 (Invalid) is blank. Version_1_2 (1) maps to "1.2"
    ''' and Version_2_1_3 (7) maps to "2.1.3". Add a text here whenever enumFileVersion gains a
    ''' member.
    ''' </summary>
    Friend VersionText() As String = {"", "1.2", "2.0", "2.0.1", "2.1", "2.1.1", "2.1.2", "2.1.3"}
    ''' <summary>
    ''' Each position equals the enumBCType value: "" is Unknown (0), "Q" is Flow (1), "H" is
    ''' Depth (2), "R" is Rating_Curve (3) and "T" is Rating_Table (4). Reordering either list breaks
    ''' both GetBCType overloads.
    ''' </summary>
    Friend arBCType() As String = {"", "Q", "H", "R", "T"}

    Friend dictConstituent As Dictionary(Of String, structConstituent) = New Dictionary(Of String, structConstituent)
    Friend dictConfiguration As Dictionary(Of String, Dictionary(Of String, structConstituent)) = New Dictionary(Of String, Dictionary(Of String, structConstituent))
    Friend arFileFilter(14) As String

    'Printing Variables
    Friend printDoc As New Printing.PrintDocument                      'Document to print
    Friend VariableIndex(16) As Boolean    'Output variable flag

    ''' <summary>
    ''' This is evaluated once, when the module is first used. The folder is My Documents\DorteVan
    ''' and is not created here.
    ''' </summary>
    Friend AppDataPath As String = String.Format("{0}\DorteVan", My.Computer.FileSystem.SpecialDirectories.MyDocuments)

    ''' <summary>
    ''' This always returns True. DllImport binds Riv1H.dll or Riv1Q.dll at the first call into it,
    ''' so nothing is loaded here, and UnloadDLL likewise does nothing.
    ''' </summary>
    Friend Function LoadDLL(ByVal DLLType As enumRiv1Type) As Boolean
        LoadDLL = True
    End Function

    Friend Function UnloadDLL(ByVal DLLType As enumRiv1Type) As Boolean
        UnloadDLL = True
    End Function

    ''' <summary>
    ''' ar must already be allocated with at least Project.FileName.Length elements, or the loop
    ''' throws. Clearing first leaves a zero after the name whenever ar is longer, and
    ''' GetFortranString stops at that zero.
    ''' </summary>
    Friend Sub GetFortranArray(ByVal s As String, ByRef ar() As Integer)
        Dim i As Integer
        Dim iSize As Integer

        'Clear arVars to integer zero value
        Array.Clear(ar, 0, ar.Length)

        'This routine builds a Fortran version of the project file name in the passed array.
        iSize = Project.FileName.Length
        For i = 0 To iSize - 1
            ' Asc gives the code in the current ANSI code page, one element per character.
            ar(i) = Asc(Project.FileName(i))
        Next
    End Sub

    Friend Sub GetFortranString(ByVal ar() As Integer, ByRef s As String)
        Dim i As Integer

        'This routine constructs an intrinsic string from the passed array.
        'It will stop when it reaches the end of the array or a null value in
        'the array.
        s = ""
        For i = 0 To ar.Length - 1
            If ar(i) = 0 Then Exit For
            ' Trim drops the blank padding a fixed-length Fortran string carries, so {72, 73, 32,
            ' 32, 0} yields "HI".
            s = s & Chr(ar(i))
        Next
        s = s.Trim()
    End Sub

    Friend Function GetBCType(ByVal BCChar As String) As enumBCType
        Dim bcindex As Integer

        ' The match is exact and case-sensitive, so "q" gives Unknown. "" matches slot 0, which is
        ' also Unknown.
        bcindex = Array.IndexOf(arBCType, BCChar)
        If bcindex = -1 Then
            GetBCType = enumBCType.Unknown
        Else
            ' Option Strict Off lets the index convert straight to the enum. This relies on
            ' arBCType positions equalling enum values.
            GetBCType = bcindex
        End If

    End Function

    Friend Function GetBCType(ByVal BCType As enumBCType) As String

        'Note: Riv1H BCType enum is one less that matching PreRiv1 arBCType index number
        If BCType >= 0 And BCType <= arBCType.Length - 1 Then
            GetBCType = arBCType(BCType)
        Else
            GetBCType = ""
        End If

    End Function

    Public Function TrimAll(ByVal s As String) As String
        ' String.Trim runs first and already strips outer CR, LF and tabs. The Replace calls then
        ' remove the inner ones without trimming again, so "x" & vbCrLf & " y " becomes "x y".
        TrimAll = s.Trim.Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
    End Function

    Friend Function TextValidated(ByVal txt As TextBox, ByVal ValidateType As enumValidate) As Boolean
        'This sub-routine is used to validate a textbox's contents against various actual data types
        'These are described in the comments inside the code

        Try

            With txt
                Select Case ValidateType
                    Case enumValidate.valDate, enumValidate.valDateTime, enumValidate.valTime
                        If IsDate(.Text) Then
                            Select Case ValidateType
                                Case enumValidate.valDate   'Verify date and reformat as "MM/DD/YY"
                                    ' CDate parses with the current culture. Rewriting the text
                                    ' leaves every accepted value in one fixed two-digit-year
                                    ' layout.
                                    .Text = String.Format("{0:MM/dd/yy}", CDate(.Text))
                                Case enumValidate.valDateTime
                                    .Text = String.Format("{0:MM/dd/yy HH:mm}", CDate(.Text))
                                Case enumValidate.valTime
                                    .Text = String.Format("{0:HH:mm}", CDate(.Text))
                            End Select
                            TextValidated = True
                        Else
                            ' On a bad date the text is left as entered, focus returns to the box,
                            ' and False is returned.
                            Beep()
                            WarningMsg("Invalid date/time entered: {0}", .Text)
                            .Focus()
                            TextValidated = False
                        End If
                    Case enumValidate.valFile   'Verify that the entered file-name actually exists
                        ' OrElse binds looser than Or, so FileExists is tried only when the text
                        ' is neither blank nor a "(" prompt such as "(NONE)". Those two cases are
                        ' accepted without checking.
                        If Trim(.Text) = "" Or Left(.Text, 1) = "(" OrElse My.Computer.FileSystem.FileExists(GetLongFilename(.Text)) Then
                            TextValidated = True
                        Else
                            WarningMsg("The file you specified ({0}) does not exist.", GetLongFilename(.Text))
                            TextValidated = False
                        End If
                    Case Else
                        TextValidated = True
                End Select
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
            TextValidated = False
        End Try
    End Function

    Friend Function SaveFileName(Optional ByVal InitDir As String = Nothing, Optional ByVal FileFilter As String = Nothing, Optional ByVal DefaultName As String = Nothing, Optional ByVal Caption As String = "Save As", Optional ByRef SaveVersion As enumFileVersion = enumFileVersion.Version_2_1_3) As String
        'This function calls the save-file dialog
        'Initial directory is INITDIR, or if a null string is passed, the project directory
        'Default Name is set to DefaultName (or null if not passed)
        'Allowed file types are set by FileFilter (or null if not passed)
        'returns the selected file name (or "" if dialog cancels or error)

        Dim s As String, sF As String

        Try

            'Make a new dialog box
            Dim SaveDialog As New SaveFileDialog

            'Set the dialog box's properties
            With SaveDialog
                .Title = Caption                            'Set the dialog box's caption
                ' A trailing "|" is stripped so that appending "|All files (*.*)|*.*" does not
                ' leave an empty pair, which the dialog rejects.
                If FileFilter IsNot Nothing AndAlso FileFilter.EndsWith("|") Then FileFilter = FileFilter.Remove(FileFilter.Length - 1, 1)
                .Filter = IIf(FileFilter Is Nothing, "", FileFilter & "|") & "All files (*.*)|*.*" 'Set allowed file types
                .FilterIndex = 0                            'Make "All Files" (last) the default
                .OverwritePrompt = True
                .AddExtension = True
                .CheckPathExists = True
                If Not String.IsNullOrEmpty(DefaultName) Then .FileName = DefaultName    'Set the default filename

                'Set the initial directory - First check if a local initialization was passed
                If String.IsNullOrEmpty(InitDir) AndAlso Not String.IsNullOrEmpty(Project.FileName) Then
                    .InitialDirectory = Path.GetDirectoryName(Project.FileName)
                Else  'Otherwise, use the passed initialization value
                    .InitialDirectory = TestNull(InitDir, "")
                End If
                Do   'Repeat dialog call until user passes a valid file-extension or cancels
                    If SaveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        If .DefaultExt = "" OrElse (Path.GetExtension(.FileName).ToUpper = "." & .DefaultExt.ToUpper) Then  'If the file extension matches the default, assume all is OK
                            Exit Do
                        Else
                            WarningMsg("You must save the file with a file extension of {0}", .DefaultExt)
                            .FileName = DefaultName
                        End If
                    Else
                        'If the dialog is canceled (or another error occurs), exit the routine
                        Return ""
                    End If
                Loop

                'Save the initial directory to the Registry and return the selected file's path
                SaveSetting(REGAPP, "BrowseDir", Path.GetExtension(.FileName), Path.GetDirectoryName(.FileName))
                ' The folder was just stored under the extension, e.g. ".hnp", so each file type
                ' keeps its own save folder.
                s = .FileName
                Dim arFilter() As String = If(FileFilter, "").Split("|")
                ' FilterIndex is one-based over description/pattern pairs, so index 2 reads
                ' arFilter(2), the second description. With "Powerplant|*.pow|Powerplant
                ' v1.2|*.pow", choosing the second entry gives "Powerplant v1.2" and so
                ' Version_1_2. Picking the appended "All files" entry points past arFilter, which
                ' leaves sF empty and yields Version_2_1_3.
                Dim iFilter As Integer = CType((.FilterIndex - 1) * 2, Integer)
                sF = If(iFilter >= 0 AndAlso iFilter < arFilter.Length, arFilter(iFilter), "")
                If sF.Contains("1.2") Then
                    SaveVersion = enumFileVersion.Version_1_2
                Else
                    SaveVersion = enumFileVersion.Version_2_1_3
                End If
                'File filter index is one based, and corresponds to positions in the file filter. It must be doubled to
                'account for extension lists.
            End With

            Return s

        Catch ex As Exception
            ErrorMsg("", ex)
            ' An error returns Nothing while a cancel returns "", so test the result with
            ' String.IsNullOrEmpty.
            Return Nothing
        End Try

    End Function

    Friend Function OpenFileName(Optional ByRef InitDir As String = Nothing, Optional ByVal FileFilter As String = Nothing, Optional ByVal DefaultName As String = Nothing, Optional ByVal Caption As String = "Open", Optional ByVal AllowMultiSelect As Boolean = False) As String
        'This function calls the open-file dialog.
        'Initial directory is INITDIR, or if a null string is passed, the project directory or the last used InitDir.
        'Default Name is set to DefaultName (or null if not passed)
        'Allowed file types are set by FileFilter (or null if not passed)
        'returns the selected file name (or "" if dialog cancels or error)
        'Changes the Initial Directory value if necessary

        Application.DoEvents()

        'Make a new dialog box
        Dim OpenDialog As New OpenFileDialog
        Try
            'Set the dialog box's properties
            With OpenDialog
                'Set the dialog box's caption
                .Title = Caption
                'Set allowed file types
                If FileFilter IsNot Nothing AndAlso FileFilter.EndsWith("|") Then FileFilter = FileFilter.Remove(FileFilter.Length - 1, 1)
                .Filter = IIf(FileFilter Is Nothing, "All files (*.*)|*.*", FileFilter)
                .FilterIndex = 0                            'Make "All Files" (last) the default
                .CheckFileExists = True
                .CheckPathExists = True
                .AddExtension = True
                .Multiselect = AllowMultiSelect
                If Not DefaultName Is Nothing Then
                    'If the defaultname starts with an open parenthesis, do not set the
                    'filename. It contains a prompt to the user for what to select:
                    '  usually "(NONE)" or "(SELECT FILE...)"
                    If Not DefaultName.StartsWith("(") Then
                        'Otherwise, set the default filename
                        .FileName = DefaultName
                    End If
                End If
                'Set the initial directory - First check if a local initialization was passed
                If String.IsNullOrEmpty(InitDir) Then
                    'Otherwise, use the project directory if one is set (first time needs to
                    'use the InitDir in the Registry)
                    If Project.FileName = "" Then
                        .InitialDirectory = GetSetting(REGAPP, "General", "InitDir")
                    Else
                        .InitialDirectory = Path.GetDirectoryName(Project.FileName)
                    End If
                Else  'Otherwise, use the passed initialization value
                    .InitialDirectory = InitDir
                End If
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' With multi-select, all chosen names come back as one comma-joined string,
                    ' first selection first.
                    Dim s As String = .FileNames(0)
                    For i As Integer = 1 To .FileNames.Length - 1
                        s &= "," & .FileNames(i)
                    Next
                    'Save the initial directory to the Registry and return the selected file's path
                    InitDir = Path.GetDirectoryName(.FileNames(0))
                    ' The caller's ByRef InitDir now holds the folder of the first selected file.
                    ' The same folder becomes the General/InitDir fallback used when no folder is
                    ' passed and no project is open.
                    SaveSetting(REGAPP, "General", "InitDir", InitDir)
                    Return s
                Else
                    'Return an empty value
                    Return ""
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
            'Return bogus value
            Return ""
        Finally
            ' Finally runs after OK, cancel and errors alike, so FileNames(0) can be the preset
            ' DefaultName rather than a picked file. The "(" and "..." tests keep prompts such as
            ' "(SELECT FILE...)", and the extension test presets such as "Default", out of the
            ' per-extension BrowseDir setting.
            If OpenDialog.FileNames.Length > 0 AndAlso Not String.IsNullOrEmpty(OpenDialog.FileNames(0)) AndAlso
               Not OpenDialog.FileNames(0).StartsWith("(") AndAlso Not OpenDialog.FileNames(0).EndsWith("...") AndAlso Path.HasExtension(OpenDialog.FileNames(0)) Then
                SaveSetting(REGAPP, "BrowseDir", Path.GetExtension(OpenDialog.FileNames(0)), Path.GetDirectoryName(OpenDialog.FileNames(0)))
            End If
        End Try
    End Function

    Friend Function BuildQNP() As Boolean
        Dim sFName As String

        'This function builds a new QNP input file based on an existing HNP file.
        If Not Project.ExpertMode Then
            ' Expert mode skips this warning. False comes back only when the user cancels it, and
            ' True otherwise, whatever FileEdit does.
            If WarningMsg("This routine will build a new Water Quality input file using an existing Hydrodynamic input file. Simulation start and end times and cross section names are imported, and default kinetic parameters are assigned. Great care should be taken to assure that the default parameters are appropriate to this modeling situation.\n\nNote that this new created file will NOT be automatically referenced in your Project file; if you want to use it, you'll have to manually select it.\n\nAre you sure you want to continue?") = DialogResult.Cancel Then
                Return False
            End If
        End If

        'All set, get the filename out there!
        sFName = ""
        FileEdit(sFName, enumFileType.QNP, 0, 0, enumBCType.Unknown)

        Return True

    End Function

End Module
End Namespace
