Option Strict On
Option Explicit On

Imports WRDB
Imports System.Runtime.InteropServices
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.Integration
Imports WRDB.WinForms

Namespace DorteVan
Partial Public Module modPreRiv1

#Region "Public Types and Enumerations"

  ''' <summary>
  ''' Holds the version of an Rivers data file.
  ''' </summary>
  ''' <remarks>
  ''' These numbers must be kept in order.  They are used
  ''' to access arrays of binary formats.  If more versions are added, just stick them on the end.
  ''' </remarks>
  Friend Enum enumFileVersion
    Invalid
    Version_1_2
    Version_2_0
    Version_2_0_1
    Version_2_1
    Version_2_1_1
    Version_2_1_2
    Version_2_1_3 ' Current version
  End Enum

  ''' <summary>
  ''' The valid rivers hydraulic types
  ''' </summary>
  ''' <remarks>
  ''' If new types are added be sure to modify GetData in frmRunWizard.vb
  ''' </remarks>
  Public Enum enumHydType As Integer
    None
    DorteVan
    Wasp
  End Enum

  ''' <summary>
  ''' How to solve the advection equation
  ''' </summary>
  Public Enum enumSolution As Integer
    ''' <summary>
    ''' Numbering starts at 1, so the default value 0 of an unset enumSolution field matches no
    ''' named member. Initialize sets Upwind explicitly.
    ''' </summary>
    Upwind = 1
    Quickest
    Holly_Priessmann
  End Enum

#Region "Constants and Data Types"

  ''' <summary>
  ''' Describes the type of branch boundary condition
  ''' </summary>
  ''' <remarks>The array ctlRiv1.cboBoundaryH and frmRunWizard/tabBoundaryH relies on this order.  See
  ''' ctlRiv1.cboBoundaryH_SelectedIndexChanged for more information.  Changes to this enumeration will
  ''' affect that function.</remarks>
  Friend Enum enumBCType
    Unknown
    Flow
    Depth
    Rating_Curve
    Rating_Table
  End Enum

  Friend Enum enumTempOption As Integer
    Delta
    Effluent
  End Enum

  ''' <summary>
  ''' When writing time-variable data to the BMD, indicates whether we
  ''' are writing the value at the start of the compute interval or the
  ''' end of the compute interval.
  ''' </summary>
  ''' <remarks></remarks>
  Friend Enum enumInterpOption As Integer
    Stairstep
    Linear
  End Enum

  Friend Structure StepType
    Public DateTime As Date
    Public TimeStep As Single
  End Structure

  Friend Enum enumXsectKinetics As Integer
    DISPC
    DISPK
    AK1
    KRBOD
    AKBOD3
    ACOLIDK
    SOD
    BENPO4
    BENNH3
    MACROB
    MACGRO
    MACDKY
    CANOPY
    KREAER
    AG
    K1
    K2
    TSIV
    KALGRO
    KALGDK
    LAMBDA0
    ReaerOpt
  End Enum

  Friend Enum enumBranchKinetics As Integer
    IDAM0
    DAMKO
    ADN
    AKN
    ATB
    ATS
    APO4
    KALGDK
    KALGRO
    KNCBDN
    KOALDK
    KOCBDN
    KOCB1
    KON
    TDUM
    TSINK
    KMNDK
    KFEDK
    OXIDAT
    HNEFSW
    KNPOOL
    KPO4X
    KDN02
    ACK
    LAMBDA0
    LAMBDA1
    LAMBDA2
    ALPHA0
    XONS
    CBODSR
    FCBOD
    KPDK
    KPSET
    RBODSR
    FCRBOD
    RBODDO
    ADN2
    CBOD3SR
    DOCBOD3
    AKARB1
    AKARB2
    KLITE
    QWINDO
    ADN3
    TSSSR
    FCBOD3
    FRESP
    NUTROPT
    LIGHTOPT
    ALGTEMPMIN
    ALGTEMPMAX
    BOTOPT
    BOTTEMP1
    BOTTEMP2
    BOTTEMP3
    BOTTEMP4
    BOTTEMP5
    BOTTEMP6
    BOTTEMP7
    BOTTEMP8
    BOTTEMP9
    BOTTEMP10
    BOTTEMP11
    BOTTEMP12
    CANOPT
    CANFACT1
    CANFACT2
    CANFACT3
    CANFACT4
    CANFACT5
    CANFACT6
    CANFACT7
    CANFACT8
    CANFACT9
    CANFACT10
    CANFACT11
    CANFACT12
  End Enum

  Friend Enum enumGlobalKinetics As Integer
    TH_K1
    TH_KDN
    TH_K1N
    TH_KNH3
    TH_KDNO2
    TH_BENP
    TH_BENN
    TH_SOD
    TH_K2
    TH_COLIF
    TH_ADN2
    TH_BOD2
    TH_ARB1
    TH_ARB2
    TH_AGRO
    TH_ADIE
    TH_MGRO
    TH_MDIE
    TH_BOD3
    TH_SORP
    TH_BHEAT
    APCONT
    ANCONT
    MPCONT
    MNCONT
    ONEQUI
    ONITRI
    OPDECY
    OFEDEC
    OMNDEC
    DAWN
    SUNSET
    ELEV0
    NDOSAT
    IOPT_EL
    ICOVAR
    AlgLim
    AlgFlag
    Alg1
    Alg2
    Alg3
    Alg4
    Alg5
    Alg6
    Alg7
    Alg8
    Alg9
    Alg10
    Alg11
    Alg12
    LwRadOpt
    VaporOpt
    CloudFact
    Rosner_A
    Rosner_B
    Photic_Lost
    Photic_Rem
    Heat_Vap_Opt
    Freeze_Opt
  End Enum

  Friend Enum enumCloudCover As Integer
    UseRadiation
    UseCloudCover
  End Enum

  Friend Enum enumColumns As Integer
    CrossSection
    Table
    StationID
    Description
    ConfigFile
    Constituent
  End Enum

  Friend Enum enumConstituent As Integer
    Flow
    Temp
    CBODu1
    Org_N
    NH3_N
    NO3_N
    Org_P
    Ortho_P
    Diss_Mn
    Diss_Fe
    ''' <summary>
    ''' The trailing underscore is needed because Do is a reserved word in Visual Basic.
    ''' </summary>
    DO_
    Fecal
    Algae
    CBODu2
    CBODu3
    TSS
    Arb
    Depth
  End Enum

  Friend Enum enumDewPoint As Integer
    Unknown
    WetBulb
    DewPoint
    RelHum
  End Enum

  Friend Enum enumFileMode As Integer
    Read
    Write
  End Enum

  Friend Enum enumFileType As Integer
    HNP
    QNP
    LATH
    WIT
    XSG
    BCFH
    LATQ
    POW
    MET
    BCFQ
    PRJ
    IMPS
    BMD
    TXT
    CFG
    ALL
  End Enum

  Friend Enum enumHelpTopics As Integer
    Licensing
  End Enum

  Friend Enum enumLatType As Integer
    Unknown
    PointSource
    Watershed
    LocalInflow
  End Enum

  Friend Enum enumMeteorologic As Integer
    Cloud
    Wind
    Dry_Bulb
    Wet_Bulb
    Press
    Solar
    Dew_Point
    Rel_Hum
  End Enum

  Friend Enum enumReaerMethod As Integer
    None_Specified
    Fixed
    OConner_Dobbins
    Tsivoglou_Wallace
    Covar
    Zero
  End Enum

  Friend Enum enumSuppress As Integer
    StartMissing
    AllMissing
    EndMissing
  End Enum

  Friend Enum enumValidate As Integer
    valDate
    valDateTime
    valTime
    valFile
  End Enum

  Friend Structure structConstituent
    Public ID As String
    Public Units As String
    Public Description As String
    Public PCode As String
  End Structure

  Friend Enum enumRiv1Type As Integer
    Riv1R   'Reservoir and salinity model
    Riv1H   'Hydraulic model
    Riv1Q   'Constituent Transport model
    Riv1RQ  'R and Q models combined
    Riv1HQ  'H and Q models combined
  End Enum

#End Region

  ''' <summary>
  ''' Contains information about the hydraulic model
  ''' </summary>
  Partial Friend Structure HydroType

    ''' <summary>
    ''' Resets the hydraulic model to default values
    ''' </summary>
    Friend Sub Reset()
      Me.Description = ""
      Me.StartDate = CDate("1/1/2000 0:00")
      Me.EndDate = CDate("1/31/2000 0:00")

      'Default computation steps
      Me.NumCompSteps = 2
      ' Reset does not allocate CompSteps or PrintSteps. Both must already hold at least two
      ' elements, or these With blocks throw.
      With Me.CompSteps(0)
        .DateTime = CDate("1/1/2000 0:00")
        .TimeStep = 3600
      End With
      With Me.CompSteps(1)
        .DateTime = CDate("1/31/2000 0:00")
        .TimeStep = 3600
      End With

      'Default print steps
      Me.NumPrintSteps = 2
      With Me.PrintSteps(0)
        .DateTime = CDate("1/1/2000 0:00")
        .TimeStep = 1
      End With
      With Me.PrintSteps(1)
        .DateTime = CDate("1/31/2000 0:00")
        .TimeStep = 1
      End With

      Me.Theta = 0.75F
      Me.Beta = 1
      ' 32.174 is gravitational acceleration in ft/s², matching the foot lengths that
      ' ComputeRiverMiles divides by 5280.
      Me.GravityAccel = 32.174F
      Me.JulianBase = 2000
      Me.MileAtBottom = 0
      Me.Tolerance = 0.1F
      Me.XSGFile = ""
      Me.LatFile = ""
      Me.WitFile = ""
      Me.NumBranches = 0
      Me.TimeSlicing = False
      Me.TimeStepRatio = 2
      Me.MaxTimeStep = 60
      Me.AutoTimeStep = False
      Me.SpinUpPeriod = 0
    End Sub

    ''' <summary>
    ''' Computes the river miles of all cross sections, starting at the given downstream branch
    ''' </summary>
    ''' <param name="DSBranchNum">Downstream branch number (-1 for the bottom of the system)</param>
    Friend Sub ComputeRiverMiles(Optional ByVal DSBranchNum As Integer = -1)
      ' Recursive walk from the bottom of the network upward. Each call handles the branches whose
      ' DSBranch equals DSBranchNum, then calls itself for each of them. The branch links must
      ' form a tree: a loop back to a branch already visited recurses until the stack overflows,
      ' and a branch whose chain never reaches -1 gets no miles.
      For I As Integer = 0 To Me.NumBranches - 1
        With Me.Branch(I)
          If .DSBranch = DSBranchNum Then
            Dim Mile As Single = 0
            If DSBranchNum = -1 Then
              Mile = Me.MileAtBottom
            Else
              ' Tributaries start from the mile already set on the receiving branch, so a branch
              ' is always numbered before the recursive call for its tributaries. DSXSectNode is
              ' read as 1-based here, and Math.Max maps a node of 0 or less to index 0.
              Mile = Me.Branch(DSBranchNum).XSect(Math.Max(0, Me.Branch(I).DSXSectNode - 1)).RiverMile
            End If
            ' Walks from the most downstream section (the last index) upstream. The last section
            ' takes the starting mile, and every other section J adds its own Length divided by
            ' 5280 feet per mile. Example: MileAtBottom 10 with Length(1) = 2640 and Length(0) =
            ' 5280 gives 10, 10.5 and 11.5 for J = 2, 1, 0. A branch with no sections is skipped.
            For J As Integer = .NumXSects - 1 To 0 Step -1
              If J <> .NumXSects - 1 Then
                Mile = CSng(Mile + .XSect(J).Length / 5280)
              End If
              .XSect(J).RiverMile = Mile
            Next
            'Compute the branches that flow into this one
            ComputeRiverMiles(I)
          End If
        End With
      Next
    End Sub
  End Structure

  ''' <summary>
  ''' Contains information about the quality model
  ''' </summary>
  Friend Structure QualType
    Public Modified As Boolean
    Public FileName As String
    Public Description As String
    Public StartDate As Date
    Public EndDate As Date
    Public LatFile As String
    Public PowFile As String
    Public NumMetFiles As Integer
    Public MetFile() As String
    Public Bypass() As Boolean
    Public NumPlotSteps As Integer
    Public PlotSteps() As StepType
    Public Kinetics() As Single
    Public NumBranches As Integer
    Public Branch() As BranchTypeQ
    Public PerformSpinUp As Boolean

    ''' <summary>
    ''' Allocates space for the quality model arrays
    ''' </summary>
    Friend Sub Initialize()
      ReDim Me.MetFile(4)
      ReDim Me.Bypass(ConstDim - 1)
      ReDim Me.PlotSteps(StepDim - 1)
      ' 59 slots, indexes 0 to 58, which is the number of members in enumGlobalKinetics (TH_K1 = 0
      ' through Freeze_Opt = 58). If the array is indexed by that enum, adding a member there
      ' needs this bound raised.
      ReDim Me.Kinetics(58)
      Me.PerformSpinUp = False
    End Sub
  End Structure

  ''' <summary>
  ''' Contains information about multiple hydraulic models.
  ''' </summary>
  Friend Structure structRunOptions
    Public HydType As enumHydType     'hydraulic model type to be used
    Public RecalcWSel As Boolean      'Rerun hydraulic model (TALVONOR_RIV1.Riv1H.dll)
    Public LoadHyd As Boolean         'Does the hydraulic model data need to be loaded from a BRF?
    Public HydName As String          'Name of the hotstart from which to load
    Public Solution As enumSolution   'How to solve the advection equation
    Public PrintMsg As Boolean        'Display messages
    Public PrintErr As Boolean        'Display errors
    Public PrintDetail As Boolean     'Display computation progress
    Public PrintMassBal As Boolean    'Display mass balance
    Public OverrideXSect As Boolean   'When loading from a hotstart, should we override existing cross-sections
    Public OverrideVar As Boolean     'When loading from a hotstart, should we override existing variables
    Public BMDMainR As Boolean        'Write data from Riv1R to the BMD file
    Public BMDMainH As Boolean        'Write data from Riv1H model to the BMD file
    Public BMDMainHDA As Boolean      'Write drawdown allocation data from Riv1H to the BMD file
    Public BMDMainQ As Boolean        'Write time-variable data from Riv1Q to the BMD file
    Public BMDMainQDA As Boolean      'Write drawdown allocation data from Riv1Q to the BMD file
    Public BMDHeatFlux As Boolean     'Write heat flux data from Riv1Q to the BMD file
    Public BMDNutrientFlux As Boolean 'Write nutrient flux data from Riv1Q to the BMD file

    Public FileMainR As String    'Name of R output file (*.txt)
    Public FileMainH As String    'Name of H output file
    Public FileMainHDA As String  'Name of TALVONOR_RIV1.Riv1H.dll drawdown allocation output file (*.txt)
    Public FileMainQ As String    'Name of Q output file (*.txt)
    Public FileMainQDA As String  'Name of TALVONOR_RIV1.Riv1Q.dll drawdown allocation output file (*.txt)
    Public FileHeatFlux As String 'Name of Heat Flux output file
    Public FileNutrientFlux As String 'Name of Nutrient Flux output file

    Public VarR() As Boolean     'Defines which reservoir constituents to write to the BMD file
    Public VarH() As Boolean     'Defines which river hydraulic constituents to write to the BMD file
    Public VarHDA() As Boolean   'Defines which river hydraulic drawdown allocation constituents to write to the BMD file
    Public VarQ() As Boolean     'Defines which river constituents to write to the BMD file
    Public VarQDA() As Boolean   'Defines which river drawdown allocation constituents to write to the BMD file
    Public VarHeat() As Boolean  'Defines which heat flux data to write to the BMD file
    Public VarAlg() As Boolean   'Defines which algae data to write to the BMD file
    Public Part_Nodes As List(Of Integer) 'List of river miles to output for partial branch output

    Public HotstartName As String  'Not currently used
    Public Riv1R_Timestep As Double 'Not sure if this is used or not.
    Public DoBackwater As Boolean 'Should we perform backwater analysis on SC?
    Public MaxSubreachLength As Integer
    Public NumTableEntries As Integer 'Number of entries to compute in SC.

    ''' <summary>
    ''' Initializes common variables.
    ''' </summary>
    ''' <param name="BypassVariableReset">Determines whether the initialization of certain variables should be bypassed.</param>
    ''' <remarks>
    ''' If variable is set to True, the initialization will set up the variables that will set
    ''' which data are written to the BMD file.  If it is False, and there already exists an
    ''' initialized instance of TALVONOR_RIV1.Riv1H.dll, this will perform that initialization when
    ''' it loads that file.  In this case, the variables represent that initialized file.
    ''' </remarks>
    Friend Sub Initialize(Optional ByVal BypassVariableReset As Boolean = False)
      ' With BypassVariableReset set, only the flags and file names before the early exit are
      ' reset. The Var arrays, Part_Nodes and the PCPRiv1 defaults keep whatever they held, which
      ' is Nothing on a fresh structure. A failed DLL load leaves them the same way.
      Try
        'Set run options
        Me.HydType = enumHydType.DorteVan
        Me.RecalcWSel = True
        Me.LoadHyd = True
        Me.Solution = enumSolution.Upwind
        Me.PrintMsg = True
        Me.PrintErr = True
        Me.PrintDetail = True
        Me.PrintMassBal = True
        Me.OverrideXSect = False
        Me.OverrideVar = False
        Me.BMDMainR = True
        Me.BMDMainH = True
        Me.BMDMainQ = True
        Me.BMDMainHDA = False
        Me.BMDMainQDA = False
        Me.BMDHeatFlux = False
        Me.BMDNutrientFlux = False
        Me.HydName = ""
        Me.FileMainR = ""
        Me.FileMainH = ""
        Me.FileMainQ = ""
        Me.FileMainHDA = ""
        Me.FileMainQDA = ""
        Me.FileHeatFlux = ""
        Me.FileNutrientFlux = ""

        'Bypass variable reset?  If so, quit early
        If BypassVariableReset Then Exit Sub

        'Load Riv1H, which contains the enumerations for data to write
        If Not LoadDLL(enumRiv1Type.Riv1H) Then
          ErrorMsg("Unable to load Riv1H DLL", Nothing)
          Exit Sub
        End If

        'Load Riv1Q, which contains the enumerations for data to write
        If Not LoadDLL(enumRiv1Type.Riv1Q) Then
          ErrorMsg("Unable to load Riv1Q DLL", Nothing)
          Exit Sub
        End If

        'Allocate space for arrays
        ReDim VarR(12)
        ' VarR has a fixed 13 entries (0 to 12). Unlike the other Var arrays, its size does not
        ' come from a DLL.
        For I As Integer = 0 To UBound(VarR)
          VarR(I) = True
        Next

        'Get the number of variables for river hydraulic constituents
        Dim NumH(1) As Integer
        ' Only NumH(0) is passed, yet NumH(1) is read below as the drawdown allocation count, so
        ' the routine is expected to fill two consecutive Integers starting at the element it is
        ' given. A count of 0 gives ReDim VarH(-1), which is an empty array, and the fill loop
        ' does not run.
        Riv1H_GetVarCount(NumH(0))
        ReDim VarH(NumH(0) - 1)
        For I As Integer = 0 To UBound(VarH)
          VarH(I) = True
        Next

        'Get the number of variables for river hydraulic drawdown allocations
        ReDim VarHDA(NumH(1) - 1)
        For I As Integer = 0 To UBound(VarHDA)
          VarHDA(I) = True
        Next

        'Get the number of variables for river quality constituents
        Dim NumQ(3) As Integer
        ' Same pattern with four counts: NumQ(0) constituents, NumQ(1) drawdown allocations,
        ' NumQ(2) heat flux and NumQ(3) algae. All counts must be read before both DLLs are
        ' unloaded below.
        Riv1Q_GetVarCount(NumQ(0))
        ReDim VarQ(NumQ(0) - 1)
        For I As Integer = 0 To UBound(VarQ)
          VarQ(I) = True
        Next

        'Get the number of variables for river quality drawdown allocations
        ReDim VarQDA(NumQ(1) - 1)
        For I As Integer = 0 To UBound(VarQDA)
          VarQDA(I) = True
        Next

        'Get the number of variables for river quality heat flux
        ReDim VarHeat(NumQ(2) - 1)
        For I As Integer = 0 To UBound(VarHeat)
          VarHeat(I) = True
        Next

        'Get the number of variables for river qulaity algae
        ReDim VarAlg(NumQ(3) - 1)
        For I As Integer = 0 To UBound(VarAlg)
          VarAlg(I) = True
        Next

        'Unload Riv1H and Riv1Q
        UnloadDLL(enumRiv1Type.Riv1HQ)

        'Setup for partial branch output
        Part_Nodes = New List(Of Integer)

        'Defaults for PCPRiv1, not used by TALVONOR_RIV1
        Me.HotstartName = ""
        Me.Riv1R_Timestep = 300
        Me.DoBackwater = True
        Me.MaxSubreachLength = 0

        'Not sure where defined
        Me.NumTableEntries = 50

      Catch ex As Exception
        ' Exceptions are shown through ErrorMsg and not rethrown, so a caller cannot tell a
        ' partial initialization from a complete one.
        ErrorMsg("", ex)
      End Try
    End Sub
  End Structure

  ''' <summary>
  ''' Contains information about a project
  ''' </summary>
  Friend Structure ProjectType
    Public Modified As Boolean
    Public FileName As String           'Name of file
    Public ConfigFilename As String     'Name of Wrdb3Config file
    Public Description As String       'Description of the project
    Public HNPFile As String            'Name of hydraulic node projection file
    Public QNPFile As String            'Name of quality node projection file
    Public LatFileH As String           'Hydraulic lateral inflow file
    Public WitFile As String            'Waste inflow tributary file
    Public XSGFile As String            'Cross section geometry file
    Public LatFileQ As String           'Quality lateral data file
    Public PowFile As String            'Name of point source file
    Public NumMetFiles As Integer
    Public MetFile() As String          'Name of meteorological file
    Public NumBranchesH As Integer          'Number of branches
    Public BranchH() As BranchTypeP
    Public NumBranchesQ As Integer          'Number of branches
    Public BranchQ() As BranchTypeP
    Public NumOtherFiles As Integer
    Public OtherFile() As String        'Filenames of other files.

    Public RunOptions As structRunOptions
    Public AutoLoad As Boolean 'When TALVONOR_RIV1 is opened, load previous project
    Public ExpertMode As Boolean 'Is TALVONOR_RIV1 in expert mode?
    Public CheckUpdates As Boolean 'Check for updates automatically?
    Public UpdateLocation As String 'Web Address to look for updates

    ''' <summary>
    ''' Initializes a project to default values
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub Initialize()

      'Default filenames
      Me.FileName = ""
      Me.Description = ""
      Me.HNPFile = ""
      Me.QNPFile = ""
      Me.LatFileH = ""
      Me.WitFile = ""
      Me.XSGFile = ""
      Me.LatFileQ = ""
      Me.PowFile = ""

      'Clear out branches
      Me.NumBranchesH = 0
      Me.NumBranchesQ = 0

      'Clear out meteorological inputs
      Me.NumMetFiles = 0

      'Clear out other files
      Me.NumOtherFiles = 0

      ' Five meteorological and fifty other-file slots, with NumMetFiles and NumOtherFiles, zeroed
      ' above, counting the used entries. ReDim without Preserve drops earlier names.
      ReDim Me.MetFile(4)
      ReDim Me.OtherFile(49)
      ' RunOptions is a field of this structure, so Initialize runs on it in place. It is called
      ' without bypass, so it also loads and unloads the Riv1H and Riv1Q DLLs to size the output
      ' arrays.
      RunOptions.Initialize()

      ' CBool throws on a stored value that is not a recognised Boolean string or number, and
      ' nothing here catches it.
      Me.AutoLoad = CBool(GetSetting(REGAPP, "General", "AutoLoad", "False"))
      Me.ExpertMode = CBool(GetSetting(REGAPP, "General", "ExpertMode", "False"))
      Me.CheckUpdates = CBool(GetSetting(REGAPP, "General", "CheckUpdates", "False"))
      Me.UpdateLocation = GetSetting(REGAPP, "General", "UpdateLocation", "http://downloads.example/Download/")
      ' A stored address equal to the older location is replaced by the current default. Any other
      ' stored value is kept as is.
      If Me.UpdateLocation = "http://www.legacy-downloads.example/Download/" Then
        Me.UpdateLocation = "http://downloads.example/Download/"
      End If
      Me.Modified = False

    End Sub

  End Structure

  ''' <summary>
  ''' Describes the boundary condition files of a branch
  ''' </summary>
  Friend Structure BranchTypeP
    Public USBCFile As String 'Upstream boundary condition file
    Public DSBCFile As String 'Downstream boundary condition file
  End Structure

  ''' <summary>
  ''' Describes a point
  ''' </summary>
  Friend Structure XSectPoint
    Public Station As Double
    Public Depth As Double
    Public Elevation As Double
  End Structure

  ''' <summary>
  ''' Describes the type of interpolation to use on a constituent that has been imported
  ''' </summary>
  Friend Enum enumInterp As Integer
    Ignore
    Interp
    StairStep
  End Enum

  ''' <summary>
  ''' Contains information for importing cross sectional data
  ''' </summary>
  Friend Structure XSectTypeI
    Public Name As String
    Public TableName As String
    Public WRDBTable As WRDB.Graph.clsTable
    Public StationID As String
    Public Description As String
    Public ConfigName As String
    Public Interp() As enumInterp
    Public ScaleFactors() As Single
    Public ConvFactors() As Single
    Public LoadFlags() As Single

    ''' <summary>
    ''' Initializes a table for importing cross-sectional data
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub Initialize()
      Me.StationID = ""
      Me.Description = ""
      Me.ConfigName = "Default"
      Me.TableName = ""
      ' ConstDim entries each, the same length as the Bypass array of QualType.
      ReDim Me.Interp(ConstDim - 1)
      ReDim Me.ScaleFactors(ConstDim - 1)
      ReDim Me.ConvFactors(ConstDim - 1)
      ReDim Me.LoadFlags(ConstDim - 1)
    End Sub

  End Structure

  ''' <summary>
  ''' Describes a file used for importing cross-sectional data.
  ''' </summary>
  ''' <remarks></remarks>
  Friend Structure ImportType
    Public Modified As Boolean
    Public FileName As String
    Public Description As String
    Public StartDate As Date
    Public EndDate As Date
    Public InterpInterval As Single
    Public InterpOption As Byte
    Public NumXSects As Integer
    Public XSect() As XSectTypeI

    Friend Sub Initialize()
      Modified = False
      FileName = ""
      Description = ""
      NumXSects = 0

      ' 10001 slots, indexes 0 to 10000, with NumXSects counting those in use. Each new element
      ' has Nothing arrays until its own Initialize runs.
      ReDim XSect(10000)

    End Sub

  End Structure

#End Region

End Module
End Namespace
