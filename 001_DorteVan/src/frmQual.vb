Option Strict Off
Option Explicit On

Imports WRDB.Controls

Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmQual
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is declared WithEvents, so handler methods can attach to it with a
    ''' Handles clause. Renaming a field means renaming every Handles clause that names it.
    ''' </summary>
    Public ToolTip1 As ToolTip
    Friend WithEvents ImageListMenu As ImageList
    Friend WithEvents _Label_32 As Label
    Friend WithEvents _Label_31 As Label
    Friend WithEvents _Label_30 As Label
    Friend WithEvents lblDescriptionQ As Label
    Friend WithEvents _Label_3 As Label
    Friend WithEvents _Label_2 As Label
    Friend WithEvents FrameSimDateH As GroupBox
    Friend WithEvents _Label_24 As Label
    Friend WithEvents _Label_14 As Label
    Friend WithEvents FrameSimDateQ As GroupBox
    Friend WithEvents txtPow As TextBox
    Friend WithEvents txtLatQ As TextBox
    Friend WithEvents cboMet As ComboBox
    Friend WithEvents _Label_1 As Label
    Friend WithEvents _Label_0 As Label
    Friend WithEvents FrameAuxFileQ As GroupBox
    Friend WithEvents txtDescriptionQ As TextBox
    Friend WithEvents _SSTabMainQ_TabPage0 As TabPage
    Friend WithEvents txtSimPeriod As TextBox
    ''' <summary>
    ''' Item i-1 stands for constituent i, for i from 1 to 16. Its check state is that constituent's
    ''' Bypass flag: LoadForm sets it and SaveForm reads it back.
    ''' </summary>
    Friend WithEvents lstModelParameters As CheckedListBox
    Friend WithEvents btnSelectAllBypass As Button
    Friend WithEvents btnSelectNoneBypass As Button
    Friend WithEvents lblSimPeriod As Label
    Friend WithEvents lblPlotted As Label
    Friend WithEvents lblBypass As Label
    Friend WithEvents _SSTabMainQ_TabPage1 As TabPage
    Friend WithEvents _SSTabMainQ_TabPage2 As TabPage
    ''' <summary>
    ''' Its text names the branch whose values the branch, cross section, initial condition, inflow
    ''' and BMP grids currently show. SaveForm saves those grids under this name.
    ''' </summary>
    Friend WithEvents cboBranchQ As ComboBox
    Friend WithEvents txtDSBcfQ As TextBox
    Friend WithEvents FrameDSQ As GroupBox
    Friend WithEvents txtUSBcfQ As TextBox
    Friend WithEvents FrameUSQ As GroupBox
    Friend WithEvents _SSTabBranchQ_TabPage0 As TabPage
    Friend WithEvents _SSTabBranchQ_TabPage1 As TabPage
    Friend WithEvents chkXSectKinetics As CheckBox
    Friend WithEvents lblBaseE As Label
    Friend WithEvents _SSTabBranchQ_TabPage2 As TabPage
    Friend WithEvents _SSTabBranchQ_TabPage3 As TabPage
    Friend WithEvents _SSTabBranchQ_TabPage4 As TabPage
    Friend WithEvents SSTabBranchQ As TabControl
    Friend WithEvents _Label_36 As Label
    Friend WithEvents _SSTabMainQ_TabPage3 As TabPage
    Friend WithEvents SSTabMainQ As TabControl
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnMet As WRDB.Controls.SplitButton
    Friend WithEvents btnPow As WRDB.Controls.SplitButton
    Friend WithEvents btnLatQ As WRDB.Controls.SplitButton
    Friend WithEvents ilTab As ImageList
    Friend WithEvents ilToolbar As ImageList
    Friend WithEvents Toolbar As WRDB.Controls.ToolStripEx
    Friend WithEvents _Toolbar_Button1 As ToolStripButton
    Friend WithEvents _Toolbar_Button2 As ToolStripButton
    Friend WithEvents _Toolbar_Button3 As ToolStripSeparator
    Friend WithEvents _Toolbar_Button4 As ToolStripButton
    Friend WithEvents _Toolbar_Button5 As ToolStripButton
    Friend WithEvents _Toolbar_Button6 As ToolStripButton
    Friend WithEvents _Toolbar_Button7 As ToolStripSeparator
    Friend WithEvents _Toolbar_Button9 As ToolStripButton
    Friend WithEvents MainMenu1 As WRDB.Controls.MenuStripEx
    Friend WithEvents mnuFile As ToolStripMenuItem
    Friend WithEvents mnuFileSave As ToolStripMenuItem
    Friend WithEvents mnuFileSaveAs As ToolStripMenuItem
    Friend WithEvents mnuFileSaveClose As ToolStripMenuItem
    Friend WithEvents sep1 As ToolStripSeparator
    Friend WithEvents mnuFilePrint As ToolStripMenuItem
    Friend WithEvents sep2 As ToolStripSeparator
    Friend WithEvents mnuFileClose As ToolStripMenuItem
    Friend WithEvents mnuEdit As ToolStripMenuItem
    Friend WithEvents mnuEditCut As ToolStripMenuItem
    Friend WithEvents mnuEditCopy As ToolStripMenuItem
    Friend WithEvents mnuEditPaste As ToolStripMenuItem
    Friend WithEvents mnuHelp As ToolStripMenuItem
    Friend WithEvents mnuHelpContents As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    ''' <summary>
    ''' One row per global entry, in entry-number order. Each row's Tag is the entry's position in
    ''' GlobalKinetics, which is also its index in Qual.Kinetics. Only column 3, the value, can be
    ''' edited.
    ''' </summary>
    Friend WithEvents dgGlobalKinetics As DataGridView
    ''' <summary>
    ''' One row per branch entry, in entry-number order. Each row's Tag is the entry's position in
    ''' BranchKinetics, used as the index into Branch(b).Kinetics for the branch being shown.
    ''' </summary>
    Friend WithEvents dgBranchKinetics As DataGridView
    ''' <summary>
    ''' Laid out sideways: one row per cross section of the shown branch and, after the name column,
    ''' one column per cross-section entry in number order. Each column's Tag is the index into
    ''' XSect(x).Kinetics.
    ''' </summary>
    Friend WithEvents dgXSectKinetics As DataGridView
    Friend WithEvents Panel1 As Panel
    ''' <summary>
    ''' Column 0 is the cross section name, and column i, for i from 1 to 16, is constituent i,
    ''' matching InitialCond(i) in LoadBranch and SaveBranch.
    ''' </summary>
    Friend WithEvents dgInitialCond As DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblInitialCond As Label
    ''' <summary>
    ''' Same layout as dgInitialCond. Column i, for i from 1 to 16, holds LatInflows(i) of the cross
    ''' section in that row.
    ''' </summary>
    Friend WithEvents dgLateralInflows As DataGridView
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblLateralInflows As Label
    Friend WithEvents txtEndDateH As TextBox
    Friend WithEvents txtStartDateH As TextBox
    Friend WithEvents dtEndDateQ As DateTimePicker
    Friend WithEvents dtStartDateQ As DateTimePicker
    Friend WithEvents mnuOpen As ContextMenuStrip
    Friend WithEvents mnuOpenEdit As ToolStripMenuItem
    Friend WithEvents mnuOpenSelect As ToolStripMenuItem
    Friend WithEvents mnuOpenCreate As ToolStripMenuItem
    Friend WithEvents mnuOpenRemove As ToolStripMenuItem
    ''' <summary>
    ''' Column 0 holds the plotted date and time, and column 1 holds its time step. SaveForm reads
    ''' rows from the top and stops at the first row whose time step is empty.
    ''' </summary>
    Friend WithEvents dgPlotted As DataGridView
    Friend WithEvents btnDSBcfQ As WRDB.Controls.SplitButton
    Friend WithEvents btnUSBcfQ As WRDB.Controls.SplitButton
    Friend WithEvents mnuOpenMet As ContextMenuStrip
    Friend WithEvents mnuOpenMetSelect As ToolStripMenuItem
    Friend WithEvents mnuOpenMetReplace As ToolStripMenuItem
    Friend WithEvents mnuOpenMetAdd As ToolStripMenuItem
    Friend WithEvents mnuOpenMetCreate As ToolStripMenuItem
    Friend WithEvents mnuOpenMetRemove As ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ProgressBar As ToolStripProgressBar
    Friend WithEvents tbHelpWhatsThis As ToolStripButton
    Friend WithEvents mnuHelpWhatsThis As ToolStripMenuItem
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents mnuEditUndo As ToolStripMenuItem
    Friend WithEvents sep3 As ToolStripSeparator
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents cboCategoryXSect As ComboBox
    Friend WithEvents btnGraphXSect As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    ''' <summary>
    ''' Holds the same branch names, in the same order, as cboBranchQ, so index b in either combo is
    ''' Qual.Branch(b).
    ''' </summary>
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents cboCategoryGlobal As ComboBox
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents cboCategoryBranch As ComboBox
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents btnGraphInitial As Button
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents btnGraphInflows As Button
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents btnSelectAll As Button
    Friend WithEvents btnSelectNone As Button
    ''' <summary>
    ''' Item x is cross section x of the shown branch, and its check state is that cross section's
    ''' PrintIt flag. The index must stay aligned with the grid rows, because SaveBranch reads both
    ''' by x.
    ''' </summary>
    Friend WithEvents lstPrint As CheckedListBox
    Friend WithEvents ContextMenuCopyPaste As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnConfigure As Button
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel

    ''' <summary>
    ''' Global kinetic coefficients, held as one flat semicolon-separated list with seven fields per
    ''' entry. The fields are entry number, label, units or option legend, suggested value or range,
    ''' keyword, default, and description.
    ''' </summary>
    Friend Const GlobalKinetics As String = " 7;Theta for CBODu1 Decay;;1.047;TH_K1;1.047;Temperature coefficient for CBOD decay;22;Theta for Denitrification for CBODu1;;1.047;TH_KDN;1;Temperature coefficient for denitrification of CBOD1;10;Theta for Organic Nitrogen to NH3 Transformation;;1.047;TH_K1N;1.047;TH_K1N" & vbTab & "Temperature coefficient for organic nitrogen decay;11;Theta for Ammonia to NO3 Transformation;;1.085;TH_KNH3;1.085;Temperature coefficient for nitrification;24;Theta for Sediment Denitrification;;;TH_KDN02;1;Temperature coefficient for sediment denitrification;16;Theta for Benthic Ortho Phosphate Release Rate;;1.074;TH_BENP;1;Temperature coefficient for benthic release of phosphorus;17;Theta for Benthic Ammonia Release Rate;;1.074;TH_BENN;1;Temperature coefficient for benthic release of ammonia; 6;Theta for Sediment Oxygen Demand;;1.065;TH_SOD;1.065;Temperature coefficient for sediment oxygen demand; 5;Theta for Reaeration;;1.024;TH_K2;1.024;Temperature coefficient for reaeration;12;Theta for Fecal Coliform Die-off;;1.047;TH_COLIF;1.047;Temperature coefficient for coliform mortality;23;Theta for Denitrification for CBODu2;;1.047;TH_ADN2;1;Temperature coefficient for denitrification of CBOD2; 8;Theta for CBODu2 Decay;;1.047;TH_BOD2;1.047;Temperature coefficient for CBOD2 decay;13;Theta for Arbituary Constituent Decay;;;TH_ARB;1;Temperature coefficient for decay of arbitrary constituent 1;14;Theta for Arbituary Constituent 2 Decay;;;TH_ARB2;1;Temperature coefficient for decay of arbitrary constituent 2;18;Theta for Phytoplankton Growth;;1.047;TH_AGRO;1;Temperature coefficient for algal growth;19;Theta for Phytoplankton Death;;1.047;TH_ADIE;0;Temperature coefficient for algal death;20;Theta for Fixed Aquatic Plant Growth;;;TH_MGRO;1;Temperature coefficient for macrophyte growth;21;Theta for Fixed Aquatic Plant Death;;;TH_MDIE;1;Temperature coefficient for macrophyte death; 9;Theta for CBODu3 Decay;;1.047;TH_CBOD3;1.047;Temperature coefficient for CBOD2 decay;15;Theta for Ortho Phosphate Loss;;;TH_SORP;1.04;Temperature coefficient for phosphate adsorption;25;Theta for Bottom Heat Flux;;;TH_BHEAT;1;Temperature coefficient for bottom heat exchange;31;Phytoplankton Phosphorus Content;mg P/mg B;0.01;APCONT;0.01;Phosphorus to biomass ratio in algae;32;Phytoplankton Nitrogen Content;mg N/mg B;0.07 - 0.1;ANCONT;0.075;Nitrogen-to-biomass ratio in algae;33;Fixed Aquatic Plant Phosphorus Content;mg P/mg B;;MPCONT;0.01;Phosphorus to biomass ratio in macrophytes;34;Fixed Aquatic Plant Nitrogen Content;mg N/mg B;0.02 - 0.04;MNCONT;0.075;Nitrogen-to-biomass ratio in macrophytes;27;Oxygen/Nitrogen Ratio for Denitrification;mg O2/mg N;0.35;ONEQUI;0.35;Incremental increase in oxygen-to-algal biomass ratio for oxygen production by algae and macrophytes when nitrate is used as a nitrogen source;26;Oxygen/Nitrogen Ratio for Nitrification;mg O2/mg N;4.57;ONITRI;4.33;Oxygen-to-nitrogen ratio for ammonia oxidation;28;Oxygen Consumption by Plant Decay;mg O2/mg B;1.59;OPDECY;1.59;Oxygen-to-biomass ratio for oxygen production by algae and macrophytes when ammonia is the nitrogen source;29;Oxygen Consumption by Iron Oxidation;mg O2/mg Fe;;OFEDEC;0.14;Oxygen-to-iron ratio for iron oxidation;30;Oxygen Consumption by Manganese Oxidation;mg O2/mg Mn;;OMNDEC;0.15;Oxygen-to-manganese ratio for oxidation;36;Time of Sunrise;Hour;0 to 24;DAWN;6;Time of sun rise (hours);37;Time of Sunset;Hour;0 to 24;SUNSET;18;Time of sun set (hours); 4;Ref. Elev. for DO Sat. Correction & Temp. Calcs.;feet-msl;;ELEV0;0;Base elevation (ft, from MSL) of study area; 2;DO Saturation Equation Option;(0=APHA, 1=ASCE);0;NDOSAT;0;; 3;Elevation Correction for DO Saturation Option;(0=Yes, 1=No);1;IOPT_EL;1;Option for correcting the DO saturation by study area elevation.; 1;Covar Reaeration Option;(0=No, 1=Yes);1;ICOVAR;1;Option of using Covar's technique (0=no, 1 = yes);35;Algae Growth Limitation Option;(1=Lt*N*P,2=Min[Lt,N,P],3=Min[Lt*N,Lt*P]);1;LIMOPT;1;;38;Use Monthly Algae Scale Factors;(0=No, 1=Yes);0;ALGOPT;0;;39;Algae Growth Scale Factor-January;;1.0;ALGFACT(1);1.0;;40;Algae Growth Scale Factor-February;;1.0;ALGFACT(2);1.0;;41;Algae Growth Scale Factor-March;;1.0;ALGFACT(3);1.0;;42;Algae Growth Scale Factor-April;;1.0;ALGFACT(4);1.0;;43;Algae Growth Scale Factor-May;;1.0;ALGFACT(5);1.0;;44;Algae Growth Scale Factor-June;;1.0;ALGFACT(6);1.0;;45;Algae Growth Scale Factor-July;;1.0;ALGFACT(7);1.0;;46;Algae Growth Scale Factor-August;;1.0;ALGFACT(8);1.0;;47;Algae Growth Scale Factor-September;;1.0;ALGFACT(9);1.0;;48;Algae Growth Scale Factor-October;;1.0;ALGFACT(10);1.0;;49;Algae Growth Scale Factor-November;;1.0;ALGFACT(11);1.0;;50;Algae Growth Scale Factor-December;;1.0;ALGFACT(12);1.0;;51;Atmospheric Long-Wave Radiation Option;(1=Swinbank, 2=Brunt, 3=T&M);1;LWRADOPT;1;;52;Vapor Pressure Calculation Option;(1=Default, 2=COE, 3=Thackston);1;VAPOPT;1;;53;Solar Radiation Attenuation Factor;;0.65;CLOUDFACT;0.65;;54;Rosner Evaporation Rate Coefficient a;;0.00068;ROSNER_A;0.00068;;55;Rosner Evaporation Rate Coefficient b;;0.00027;ROSNER_B;0.00027;;56;Photic Depth: Incident Light Lost Fraction;;0.20;PHOTIC_LOST;0.20;;57;Photic Depth: Light Remaining Fraction;;0.01;PHOTIC_REM;1;;58;Heat of Evaporation Option;(1=Rosner, 2=Jobson);1;HEAT_VAP_OPT;1;;59;Freeze Protection Option;(0=No, 1=Yes);0;FREEZE_OPT;0;"
    ''' <summary>
    ''' Branch-level coefficients, in the same seven-field layout as GlobalKinetics. There are 77
    ''' entries, numbered 1 to 77 out of order, and the string ends on an empty description, giving
    ''' 77 × 7 = 539 pieces.
    ''' </summary>
    Friend Const BranchKinetics As String = " 1;Top of Branch Dam Reaeration Option;(0=No, 1=Yes);0;IDAM0;0;Option of using dam reaeration (0=No, 1 =Yes); 2;Top of Branch Dam Reaeration Coefficient;;0.045;DAMK0;0;Dam Reaeration Coefficient (ft-1);20;CBODu1 Denitrification Rate;1/day @ 20°C;0.0 - 1.0;ADN;0;Uncorrected rate coefficient for denitrification of CBOD type 1; 7;Ammonia to NO3 Transform Rate;1/day @ 20°C;0.025 - 6;AKN;0.05;Uncorrected rate coefficient for oxidation of CBOD type 1; 4;Bottom Heat Exchange Rate;1/day @ 20°C;;ATB;0;Rate coefficient for bottom heat exchange;47;Surface Heat Exchange Coefficient (for Equilibrium Temp Method);Watts/m²-°C;;ATS;0;Rate coefficient for surface heat exchange, W m-2 oC-1 (Needed if ITEM=1); 9;Ortho Phosphate Loss Rate;1/day @ 20°C;;APO4;0.05;Specific rate coefficient, Uncorrected, for phosphate adsorption;25;Phytoplankton Decay Rate;1/day @ 20°C;0.05 - 0.5;KALGDK;0;Algal decay rate;24;Phytoplankton Growth Rate;1/day @ 20°C;1 - 3;KALGGRO;0;Algal growth rate;37;NO3 Conc. at which Denitrification is ½ Rate;mg/L;;KNCBDN;0;Nitrate conc. at which denitrification rate is ½ maximum (CBOD types 1 and 2), mg/l;38;DO Conc. at which Algal Death is ½ Max Rate;mg/L;;KOALDK;0;D.O. concentration at which algal decay rate is 1/2 maximum, mg/l;36;DO Conc. at which Denitrification is ½ Max Rate;mg/L;0.1;KOCBDN;0;D.O. concentration at which the rate of denitrification is reduced by ½, mg/l  ;32;DO Conc. at which CBODu1 Decay is ½ Max Rate;mg/L;;KOCB1;0;D.O. concentration at which CBOD decay rate is 1/2 maximum rate, mg/l;35;DO Conc. at which Nitrification is ½ Max Rate;mg/L;;KON;0;DO concentration at which nitrification rate is 1/2 (mg/l);46;Stream Temperature (for Equilibrium Temp Method);°C;;TDUM;0;; 5;Average Annual Bottom Temperature;°C;;TSINK;25;Source/sink term for bottom heat exchange, oC;10;Manganese Oxidation Rate;1/day @ 20°C;;KMNDK;0;Specific rate coefficient for manganese oxidation,  day-1;11;Iron Oxidation Rate;1/day @ 20°C;;KFEDK;0;Specific rate coefficient for iron oxidation, day-1;31;DO Threshold for Iron and Manganese Oxidation;mg/L;;OXIDAT;0;D.O. concentration below which oxidation of iron and manganese do not occur, mg/l;45;Surface Light Intensity at Local Noon (for Equilibrium Temp Method);Watts/m²;;HNEFSW;0;Surface light intensity at local noon (W m-2);39;NH3+NO3 Conc. at which Algal Growth Rate is ½ Max Rate;mg/L;0.01 - 0.3;KNPOOL;0;Total nitrogen concentration at which algal growth rate is reduced by 1/2, mg/l;40;Ortho Phosphorus Conc. at which Algal Growth Rate is ½ Max Rate;mg/L;0.001 - 0.05;KPO4X;0;Phosphorous concentration at which algal growth rate reduced by 1/2, mg/l;23;Sediment Denitrification Rate;1/day @ 20°C;0.0 - 1.0;KDNO2;0;; 6;Organic Nitrogen to NH3 Transform Rate;1/day @ 20°C;0.02 - 0.4;ACK;0.05;Rate coefficient for organic-N decay to NH3, day-1;41;Non-Algal Light Extinction Coefficient;1/m;;LAMBDA0;0;Non-algal portion of light extinction coefficient (m-1);42;Linear Algal Self-shading Coefficient;(1/m)/(ug Chl-a/L);0.0088;LAMBDA1;0;Linear algal self shading coefficient (m-1 (" & ChrW(&HF06D) & "g -Chl-1/l)-1);43;Non-Linear Algal Self-shading Coefficient;(1/m)/(ug Chl-a/L)^2/3;0.054;LAMBDA2;0;Nonlinear algal self shading coefficient (m-1 (ug -Chl-1/l)-2/3);30;Algae to Chlorophyll Conversion Factor;ug Chl-a/mg Algae;10 - 100;ALPHA0;0;Conversion factor from algae biomass to chlorophyll-a;18;Organic Nitrogen Settling Rate;m/day;0.001 - 0.1;XONS;0;Settling rate for Organic N, m day-1;14;CBODu1 Settling Rate;m/day;-0.36 - 0.36;CBODSR;0;Settling rate for CBOD, m day-1;26;Fraction of Algal/Fixed Aquatic Plant Death which goes to CBODu1;fraction;0.0 - 1.0;FCBOD;0;Fraction of algal and macrophyte decay which goes to CBOD; 8;Organic Phosphorus to Ortho Phosphate Transform Rate;1/day @ 20°C;0.01 - 0.7;KPDK;0.05;Decay rate for organic -P, day-1;19;Organic Phosphorus Settling Rate;m/day;0.001 - 0.1;KPSET;0;Settling rate for organic-P, m day-1;15;CBODu2 Settling Rate;m/day;-0.36 - 0.36;RBODSR;0;Settling rate for CBOD2 (m day-1);27;Fraction of Algal/Fixed Aquatic Plant Death which goes to CBODu2;fraction;0.0 - 1.0;FCRBOD;0;Fraction of algal and macrophyte decay which goes to CBOD2;33;DO Conc. at which CBODu2 Decay is ½ Max Rate;mg/L;;RBODDO;0;D.O. concentration at which CBOD2 decay rate is 1/2 maximum rate, mg/l;21;CBODu2 Denitrification Rate;1/day @ 20°C;0.0 - 1.0;ADN2;0;Specific rate coefficient, uncorrected, for denitrification for CBOD 2, day-1;16;CBODu3 Settling Rate;m/day;-0.36 - 0.36;CBOD3SR;0;Settling rate for CBOD3, m day-1;34;DO Conc. at which CBODu3 decay is ½ Max Rate;mg/L;;DOCBOD3;0;;12;Arbitrary Constituent Decay Rate;1/day @ 20°C;;AKARB1;0;Rate coefficient for arbitrary constituent 1, day-1;13;Arbitrary Constituent 2 Decay Rate;1/day @ 20°C;;AKARB2;0;Rate coefficient for arbitrary constituent 2, day-1;44;Light Intensity at which Photosynthesis is Reduced by ½;Watts/m²;1.2 - 6;KLITE;0;Light intensity at which photosynthesis rate reduced by ½ (W m-2); 3;Wind Driven Reaeration Option;(0=No, 1=Yes);0;QWIND0;0;Logical variable to specify if wind driven reaeration is to be used for this segment (T or F);22;CBODu3 Denitrification Rate;1/day @ 20°C;0.0 - 1.0;ADN3;0;;17;TSS Settling Rate;m/day;-0.36 - 0.36;TSSSR;0;;28;Fraction of Algal/Fixed Aquatic Plant Death which goes to CBODu3;fraction;0.0 - 1.0;FCBOD3;0;Fraction of algal and macrophyte decay which goes to CBOD3;29;Fraction of Algal/Fixed Aquatic Plant Death which goes to Respiration;fraction;0.0 - 1.0;FRESP;0;;48;Source of Fixed Aquatic Plant Nutrients;(1=Water, 2=Sediment);1;NUTROPT;1;;49;Light Extinction Equation Option;(1=Riley, 2=DiToro);1;KEXT_OPT;1;;50;Minimum Allowable Temperature for Algae Growth;°C;5;ALGTEMPMIN;5;;51;Maximum Allowable Temperature for Algae Growth;°C;40;ALGTEMPMAX;40;;52;Use Monthly Bottom Temperatures;(0=No, 1=Yes);0;BOTOPT;0;;53;Bottom Temperature-January;°C;16;BOTTEMP(1);16;;54;Bottom Temperature-February;°C;16;BOTTEMP(2);16;;55;Bottom Temperature-March;°C;16;BOTTEMP(3);16;;56;Bottom Temperature-April;°C;16;BOTTEMP(4);16;;57;Bottom Temperature-May;°C;16;BOTTEMP(5);16;;58;Bottom Temperature-June;°C;16;BOTTEMP(6);16;;59;Bottom Temperature-July;°C;16;BOTTEMP(7);16;;60;Bottom Temperature-August;°C;16;BOTTEMP(8);16;;61;Bottom Temperature-September;°C;16;BOTTEMP(9);16;;62;Bottom Temperature-October;°C;16;BOTTEMP(10);16;;63;Bottom Temperature-November;°C;16;BOTTEMP(11);16;;64;Bottom Temperature-December;°C;16;BOTTEMP(12);16;;65;Use Monthly Canopy Shading Scale Factors;(0=No, 1=Yes);0;CANOPT;0;;66;Canopy Shading Scale Factor-January;;0.0 - 1.0;CANFACT(1);1;;67;Canopy Shading Scale Factor-February;;0.0 - 1.0;CANFACT(2);1;;68;Canopy Shading Scale Factor-March;;0.0 - 1.0;CANFACT(3);1;;69;Canopy Shading Scale Factor-April;;0.0 - 1.0;CANFACT(4);1;;70;Canopy Shading Scale Factor-May;;0.0 - 1.0;CANFACT(5);1;;71;Canopy Shading Scale Factor-June;;0.0 - 1.0;CANFACT(6);1;;72;Canopy Shading Scale Factor-July;;0.0 - 1.0;CANFACT(7);1;;73;Canopy Shading Scale Factor-August;;0.0 - 1.0;CANFACT(8);1;;74;Canopy Shading Scale Factor-September;;0.0 - 1.0;CANFACT(9);1;;75;Canopy Shading Scale Factor-October;;0.0 - 1.0;CANFACT(10);1;;76;Canopy Shading Scale Factor-November;;0.0 - 1.0;CANFACT(11);1;;77;Canopy Shading Scale Factor-December;;0.0 - 1.0;CANFACT(12);1;"
    ''' <summary>
    ''' Cross-section coefficients, in the same seven-field layout as the other two lists. There are
    ''' 22 entries, numbered 1 to 22 out of order. The last entry, REAEROPT with default 5, has an
    ''' empty description, so splitting on ";" yields 22 × 7 = 154 pieces.
    ''' </summary>
    Friend Const XSectKinetics As String = " 1;Constant Dispersion Rate;ft²/sec;;DISPC;0;; 2;Dispersion Coefficient for Equation;;;DISPK;0;;10;CBODu1 Decay Rate;1/day @ 20°C;0.004 - 4;AK1;0;Rate coefficient for CBOD (day-1);11;CBODu2 Decay Rate;1/day @ 20°C;0.004 - 4;KRBOD;0;Rate coefficient for CBOD 2 (day-1);12;CBODu3 Decay Rate;1/day @ 20°C;0.004 - 4;KRBOD3;0;Rate coefficient for CBOD 3 (day-1);13;Fecal Coliform Die-off Rate;1/day @ 20°C;0.05 - 4;ACOLIDK;0;; 9;Sediment Oxygen Demand;g/m²-day;0.05 - 10;SOD;0;Rate coefficient for sediment oxygen demand, g m-2 day-1;14;Benthic Ortho Phosphate Release Rate;g/m²-day;;BENPO4;0;Rate coefficient for sediment phosphorus release, g m-2 day-1;15;Benthic Ammonia Release Rate;g/m²-day;;BENNH3;0;Rate coefficient for sediment ammonia release, g m-2 day-1;16;Fixed Aquatic Plant Density;g/m²;;MACROB;0;Macrophyte Density on Channel Surfaces, g m-2;17;Fixed Aquatic Plant Production Rate;m²/watt-day @ 20°C;;MACGRO;0;Specific macrophyte Growth Rate, m2 W-1 day-1;18;Fixed Aquatic Plant Respiration Rate;1/day @ 20°C;;MACDKY;0;Specific macrophyte Decay Rate, day-1;19;Canopy Shading;fraction;0.0 - 1.0;CANOPY;0;Canopy Shading Coefficient; 4;Constant Reaeration Rate;1/day;;KREAER;0;Rate coefficient for reach specific reareration  m day-1; 5;O'Connor - Dobbins Equation Coefficient;;12.9;AG;0;Rate coefficient for stream reaeration rate; 6;O'Connor - Dobbins Velocity Exponent;;0.5;K1;0;Exponent of velocity in stream reaeration rate formulation; 7;O'Connor - Dobbins Depth Exponent;;1.5;K2;0;Depth exponent in stream reaeration formulation; 8;Tsivoglou - Wallace Escape Coefficient;1/ft;0.02 - 0.11;TSIV;0;Coefficient in the Tsivoglou-wallace reaeration equation, ft-1;21;Phytoplankton Growth Rate;1/day @ 20°C;1 - 3;KALGGRO;0;Algal growth rate, day-1;22;Phytoplankton Decay Rate;1/day @ 20°C;0.05 - 0.5;KALGDK;0;Algal decay rate, day-1;20;Non-Algal Light Extinction Constant;1/m;;LAMBDA0;0;Non-algal portion of light extinction coefficient (m-1); 3;Reaeration Option;;;REAEROPT;5;"

    ''' <summary>
    ''' Each holds the (entry, field) table that SetKinetics splits from the matching list. The
    ''' first index is the entry's position in the list, which is also the index into the Kinetics
    ''' arrays. Field 5 is the default value that BuildFromHydro uses.
    ''' </summary>
    Private arGlobalKinetics As String(,)
    Private arBranchKinetics As String(,)
    Private arXSectKinetics As String(,)

    ''' <summary>
    ''' Full path of the file being edited. It is empty while the file is untitled, and in that case
    ''' FileSave always asks for a name before writing.
    ''' </summary>
    Private FileName As String

    ''' <summary>
    ''' LoadForm sets this to empty just before it selects the first branch.
    ''' </summary>
    Private PreviousBranch As String

    ''' <summary>
    ''' Each holds three arrays of grid positions, for the All, Coefficients and Options categories
    ''' in that order. For cross sections the positions are column indexes, offset by one for the
    ''' name column. For the other two lists they are row indexes.
    ''' </summary>
    Private VisibleXSect As List(Of Integer())
    Private VisibleGlobal As List(Of Integer())
    Private VisibleBranch As List(Of Integer())

    ''' <summary>
    ''' Opens the editor on the water quality data that LoadQNPFile has put in Qual. An empty file
    ''' name (BuildQNP) builds new data from the hydrodynamic input instead.
    ''' </summary>
    Public Sub New(ByVal FName As String)
        InitializeComponent()
        ' InitializeComponent runs outside the Try, so only failures in setting up the grids and
        ' the data are reported through ErrorMsg. The window is still created when they happen.
        Try
            FileName = FName
            ' A new file is captioned "(Untitled)". FileSave rewrites the caption once a name has
            ' been chosen.
            Text = "Water Quality Input File - " & IIf(FName = "", "(Untitled)", GetShortFileName(FName))

            ' All seven grid editors get the same font.
            Dim Fnt As New Font("Tahoma", 8.25)
            dgvPlotted = New DGVEditor(dgPlotted, Fnt, Color.Empty, Color.Empty, 0, Nothing)
            dgvGlobalKinetics = New DGVEditor(dgGlobalKinetics, Fnt, Color.Empty, Color.Empty, 0, Nothing)
            dgvBranchKinetics = New DGVEditor(dgBranchKinetics, Fnt, Color.Empty, Color.Empty, 0, Nothing)
            dgvXSectKinetics = New DGVEditor(dgXSectKinetics, Fnt, Color.Empty, Color.Empty, 0, Nothing)
            dgvInitialCond = New DGVEditor(dgInitialCond, Fnt, Color.Empty, Color.Empty, 0, Nothing)
            dgvLateralInflows = New DGVEditor(dgLateralInflows, Fnt, Color.Empty, Color.Empty, 0, Nothing)
            dgvBMPs = New DGVEditor(dgBMPs, Fnt, Color.Empty, Color.Empty, 0, Nothing)

            ' The plotted-times grid gets two columns, date/time and time step, separated by "~"
            ' in the heading string.
            dgvPlotted.SetHeadings("Date/Time~Time Step", True, 50, True)
            ' Column 0 is formatted as a date/time string, which matches the DateTime values that
            ' LoadForm writes into it.
            dgvPlotted.SetColumnFormat(DGVEditor.enumColumnTypes.DateTimeString, 0)
            dgvPlotted.AllowRowChange = True

            ' These calls must come before BuildFromHydro, which reads its default values from the
            ' returned tables. Each call also builds its grid's headings or rows and fills its
            ' category combo.
            arGlobalKinetics = SetKinetics(dgvGlobalKinetics, GlobalKinetics, cboCategoryGlobal, VisibleGlobal)
            arBranchKinetics = SetKinetics(dgvBranchKinetics, BranchKinetics, cboCategoryBranch, VisibleBranch)
            arXSectKinetics = SetKinetics(dgvXSectKinetics, XSectKinetics, cboCategoryXSect, VisibleXSect)

            ' Constituents 1 to 16 (Temp to Arb) are the columns after the cross section name; slot 0
            ' (Flow) is not used by the water quality arrays.
            Dim S As String = "XSect"
            ' Worked example: for i = 1 the heading gains "~", then arConstituentID(1), then "|("
            ' and its units and ")". The finished string has 17 columns: XSect plus 16
            ' constituents.
            For i As Integer = 1 To 16
                S &= "~" & arConstituentID(i) & "|(" & arConstituentUnits(i) & ")"
            Next
            ' The three per-cross-section grids share one layout, so column i in each of them is
            ' constituent i for both LoadBranch and SaveBranch.
            For Each dgv As DGVEditor In New DGVEditor() {dgvInitialCond, dgvLateralInflows, dgvBMPs}
                dgv.SetHeadings(S, False, 0, True)
                ' Cross section names come from the branch data, so the name column cannot be
                ' edited.
                dgv.ReadOnlyColumn(0) = True
            Next

            ' Runs last, once the coefficient tables exist. For a named file this constructor
            ' leaves Qual untouched.
            If FName = "" Then BuildFromHydro()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Splits one of the coefficient lists into (entry, field), in the list's order, which is the
    ''' order of the Kinetics arrays. The grid shows the entries in the order of their numbers: as
    ''' rows (global and branch lists) or as columns after the cross section names (XSect list).
    ''' The categories are All, Coefficients and Options, an option being an entry whose units give
    ''' the choices or whose keyword ends in OPT.
    ''' </summary>
    Private Function SetKinetics(ByVal dgv As DGVEditor, ByVal List As String, ByVal cbo As ComboBox, ByRef Visible As List(Of Integer())) As String(,)
        ' Each entry is exactly seven pieces. Each list ends in ";", so the last piece is the
        ' final entry's empty description, not a leftover piece.
        Dim s() As String = List.Split(";"c)
        ' Integer division: XSectKinetics splits into 154 pieces, so n = 22. Any partial entry at
        ' the end would be dropped.
        Dim n As Integer = s.Length \ 7
        Dim ar(n - 1, 6) As String, Num(n - 1) As Integer, Order(n - 1) As Integer
        For i As Integer = 0 To n - 1
            For j As Integer = 0 To 6
                ' Trim removes the leading space from numbers such as " 7", so the CInt below can
                ' parse them.
                ar(i, j) = s(i * 7 + j).Trim
            Next
            Num(i) = CInt(ar(i, 0))
            Order(i) = i
        Next
        ' Sorts Num and carries Order along with it, so Order(k) becomes the list position of the
        ' k-th smallest entry number. For XSectKinetics, positions 0 and 1 hold numbers 1 and 2,
        ' and REAEROPT (number 3) sits at position 21, so Order begins 0, 1, 21, 13.
        Array.Sort(Num, Order)

        Dim dg As DataGridView = dgv.DataGridView
        ' Only the cross-section grid is built by column, because each cross section carries its
        ' own value for every entry.
        Dim ByColumn As Boolean = dg Is dgXSectKinetics
        If ByColumn Then
            Dim h As String = "XSect"
            For Each i As Integer In Order
                ' Each column heading is the entry's label and units joined by "|", in
                ' entry-number order.
                h &= "~" & ar(i, 1) & "|" & ar(i, 2)
            Next
            dgv.SetHeadings(h, False, 0, True)
            dgv.ReadOnlyColumn(0) = True
        Else
            ' Four columns: label, units, suggested value, and the editable value. Rows 0 to n-1
            ' are addressed below, so the grid needs at least n rows after this call.
            dgv.SetHeadings("Coefficient~Units~Suggested~Value", False, n, False)
            For c As Integer = 0 To 2
                dgv.ReadOnlyColumn(c) = True
            Next
            ' The label column sizes to its text, and the value column takes the remaining width.
            dg.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dg.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If

        ' Lists(0) is All, Lists(1) is Coefficients and Lists(2) is Options, matching the order of
        ' the combo items added at the end.
        Dim Lists() As List(Of Integer) = {New List(Of Integer), New List(Of Integer), New List(Of Integer)}
        For k As Integer = 0 To n - 1
            Dim i As Integer = Order(k)
            If ByColumn Then
                ' Uses column k+1 because column 0 is the cross section name. The Tag is the list
                ' position i, which LoadBranch and SaveBranch use as the Kinetics index.
                dg.Columns(k + 1).Tag = i
                dg.Columns(k + 1).HeaderCell.ToolTipText = ar(i, 6)
            Else
                ' The row Tag is the list position. In the branch grid, row 0 shows IDAM0 (entry
                ' 1, position 0), and row 2 shows QWIND0 (entry 3) with Tag 42.
                dg.Rows(k).Tag = i
                dg(0, k).Value = ar(i, 1) : dg(1, k).Value = ar(i, 2) : dg(2, k).Value = ar(i, 3)
                dg(0, k).ToolTipText = ar(i, 6)
            End If
            ' An entry is an option if its units field lists the choices, as "(0=No, 1=Yes)" does,
            ' or if its keyword ends in OPT, as REAEROPT does with empty units. Anything else
            ' counts as a coefficient. Every entry goes into All and into exactly one of the other
            ' two lists.
            Dim IsOption As Boolean = ar(i, 2).StartsWith("(") OrElse ar(i, 4).EndsWith("OPT")
            ' The value added is the grid position: the row index, or for columns the index
            ' shifted by one past the name column.
            Lists(0).Add(k + IIf(ByColumn, 1, 0))
            Lists(IIf(IsOption, 2, 1)).Add(k + IIf(ByColumn, 1, 0))
        Next
        ' Visible is ByRef, so the caller's field receives this new list. It is built before the
        ' combo gets its items and selection, so the category arrays already exist when All is
        ' selected.
        Visible = New List(Of Integer())
        For Each l As List(Of Integer) In Lists
            Visible.Add(l.ToArray)
        Next
        ' Items are appended rather than replaced, and their order must match Lists: All,
        ' Coefficients, Options.
        cbo.Items.AddRange(New Object() {"All", "Coefficients", "Options"})
        cbo.SelectedIndex = 0
        ' The table is returned in list order, not number order, so its row index equals the
        ' Kinetics index.
        Return ar
    End Function

    ''' <summary>
    ''' New water quality data for the hydrodynamic input: its dates and print steps, and its
    ''' branches and cross sections, with the default kinetic coefficients of the tables.
    ''' </summary>
    Private Sub BuildFromHydro()
        ' Starts Qual afresh. Dates, print steps, branches and cross sections come from Hydro, and
        ' every Kinetics value is the default from field 5 of the tables, so SetKinetics must
        ' already have run.
        With Qual
            .Initialize()
            .FileName = ""
            .Description = ""
            .StartDate = Hydro.StartDate
            .EndDate = Hydro.EndDate
            ' The hydrodynamic print steps become the plotted steps, copied one by one in the same
            ' order.
            .NumPlotSteps = Hydro.NumPrintSteps
            For i As Integer = 0 To .NumPlotSteps - 1
                .PlotSteps(i) = Hydro.PrintSteps(i)
            Next
            ' Val turns the default text into a number: "1.047" gives 1.047 and an empty default
            ' gives 0. The loop runs once per list entry, so Kinetics(i) is the entry at list
            ' position i.
            For i As Integer = 0 To arGlobalKinetics.GetUpperBound(0)
                .Kinetics(i) = Val(arGlobalKinetics(i, 5))
            Next
            .NumBranches = Hydro.NumBranches
            ' Branch is sized to BranchDim rather than NumBranches, and only the first NumBranches
            ' slots are filled. BranchQ is resized with Preserve, so boundary file names already
            ' in the project are kept.
            ReDim .Branch(BranchDim - 1)
            ReDim Preserve Project.BranchQ(BranchDim - 1)
            For b As Integer = 0 To .NumBranches - 1
                With .Branch(b)
                    ' Each branch is initialized before its name and values are set, so fields not
                    ' set here start from their initial state.
                    .Initialize()
                    .Name = Hydro.Branch(b).Name
                    For i As Integer = 0 To arBranchKinetics.GetUpperBound(0)
                        .Kinetics(i) = Val(arBranchKinetics(i, 5))
                    Next
                    .NumXSects = Hydro.Branch(b).NumXSects
                    ' With zero cross sections this becomes ReDim XSect(-1), an empty array, and
                    ' the loop below does nothing.
                    ReDim .XSect(.NumXSects - 1)
                    For x As Integer = 0 To .NumXSects - 1
                        .XSect(x).Initialize()
                        .XSect(x).Name = Hydro.Branch(b).XSect(x).Name
                        For i As Integer = 0 To arXSectKinetics.GetUpperBound(0)
                            .XSect(x).Kinetics(i) = Val(arXSectKinetics(i, 5))
                        Next
                    Next
                End With
            Next
            ' Marks the new data as unsaved. LoadForm restores this flag as it found it, so the
            ' mark survives loading the window.
            .Modified = True
        End With
        ' Sets QNPLoaded to True once the new data is in place.
        QNPLoaded = True
    End Sub

    ''' <summary>
    ''' Fills the window from Qual. The auxiliary files are taken from the project, like the
    ''' hydrodynamic editor does, so a reload shows files changed there.
    ''' </summary>
    Public Sub LoadForm()
        ' Filling the controls below may raise change events. The flag captured here is restored
        ' in Finally, so loading leaves Qual.Modified as it was, even if loading fails.
        Dim Modified As Boolean = Qual.Modified
        Try
            With Qual
                txtDescriptionQ.Text = .Description
                ' The hydrodynamic dates are shown from Hydro, not Qual. SaveForm reads only the
                ' two date pickers.
                txtStartDateH.Text = Hydro.StartDate.ToString("MM/dd/yyyy HH:mm")
                txtEndDateH.Text = Hydro.EndDate.ToString("MM/dd/yyyy HH:mm")
                dtStartDateQ.Value = .StartDate
                dtEndDateQ.Value = .EndDate

                ' Auxiliary file names are copied from Project into Qual before they are shown, so
                ' Qual matches the project from here on.
                .LatFile = Project.LatFileQ
                txtLatQ.Text = GetShortFileName(.LatFile)
                .PowFile = Project.PowFile
                txtPow.Text = GetShortFileName(.PowFile)
                .NumMetFiles = Project.NumMetFiles
                cboMet.Items.Clear()
                For i As Integer = 0 To .NumMetFiles - 1
                    .MetFile(i) = Project.MetFile(i)
                    cboMet.Items.Add(GetShortFileName(.MetFile(i)))
                Next
                ' Selects the first met file when there is at least one, so the combo is not left
                ' blank.
                If cboMet.Items.Count > 0 Then cboMet.SelectedIndex = 0

                chkSpinUp.Checked = .PerformSpinUp
                ' The spin-up length is only displayed here. The checkbox above sets
                ' PerformSpinUp, and SaveForm reads it.
                Label2.Text = String.Format("(the spin-up period, {0} days, is set in the hydrodynamic input file)", Hydro.SpinUpPeriod)
                ' Checked when any branch uses wind driven reaeration (branch coefficient 42).
                Dim Wind As Boolean = False
                For b As Integer = 0 To .NumBranches - 1
                    ' Kinetics(42) is list position 42 of BranchKinetics, which is the QWIND0
                    ' entry (number 3). A nonzero value in any single branch is enough to check
                    ' the box.
                    Wind = Wind Or .Branch(b).Kinetics(42) <> 0
                Next
                chkWindReaer.Checked = Wind
                lstModelParameters.Items.Clear()
                For i As Integer = 1 To 16
                    ' Item i-1 is constituent i, and it is added checked when Bypass(i) is set.
                    lstModelParameters.Items.Add(arConstituentDescr(i), .Bypass(i))
                Next

                'plotted times; at least 50 rows, so there are blank rows to type into
                dgPlotted.Rows.Clear()
                ' Worked example: 12 plot steps give 50 rows, 38 of them blank; 80 plot steps give
                ' 80 rows.
                dgPlotted.RowCount = Math.Max(.NumPlotSteps, 50)
                For i As Integer = 0 To .NumPlotSteps - 1
                    ' Row i holds PlotSteps(i), in the same order that SaveForm reads them back.
                    dgPlotted(0, i).Value = .PlotSteps(i).DateTime
                    dgPlotted(1, i).Value = .PlotSteps(i).TimeStep
                Next
                dgvPlotted.RenumberRows()

                For Each row As DataGridViewRow In dgGlobalKinetics.Rows
                    ' row.Tag is the list position set by SetKinetics, so each stored value lands
                    ' in the row that shows its entry.
                    row.Cells(3).Value = .Kinetics(row.Tag)
                Next

                cboBranchQ.Items.Clear()
                ComboBox1.Items.Clear()
                For b As Integer = 0 To .NumBranches - 1
                    cboBranchQ.Items.Add(.Branch(b).Name)
                    ' Both combos list the branch names in Qual order.
                    ComboBox1.Items.Add(.Branch(b).Name)
                Next
                ' Reset before SelectedIndex is set, which loads the first branch.
                PreviousBranch = ""
                ' With no branches the selection is cleared instead of pointing at a missing first
                ' branch.
                cboBranchQ.SelectedIndex = IIf(.NumBranches = 0, -1, 0)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Qual.Modified = Modified
        End Try
    End Sub

    ''' <summary> Index of the named branch, or -1. </summary>
    Private Function BranchIndex(ByVal BranchName As String) As Integer
        ' The search is linear and the first match wins if two branches share a name. Returning -1
        ' lets callers skip unknown or empty names, such as cboBranchQ.Text when nothing is
        ' selected.
        For b As Integer = 0 To Qual.NumBranches - 1
            If Qual.Branch(b).Name = BranchName Then Return b
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Shows one branch: its boundary files and branch coefficients, and for each cross section its
    ''' coefficients, initial conditions, lateral inflows, BMP values and print flag. The same index
    ''' b is used for Qual.Branch and Project.BranchQ, so both arrays must list branches in the same
    ''' order.
    ''' </summary>
    Private Sub LoadBranch(ByVal BranchName As String)
        Try
            Dim b As Integer = BranchIndex(BranchName)
            ' An unknown name leaves the grids showing whatever they held before.
            If b = -1 Then Exit Sub
            With Qual.Branch(b)
                ' Boundary file names are taken from the project into Qual, as LoadForm does for
                ' the other auxiliary files.
                .USBCFile = Project.BranchQ(b).USBCFile
                .DSBCFile = Project.BranchQ(b).DSBCFile
                txtUSBcfQ.Text = GetShortFileName(.USBCFile)
                txtDSBcfQ.Text = GetShortFileName(.DSBCFile)

                For Each row As DataGridViewRow In dgBranchKinetics.Rows
                    row.Cells(3).Value = .Kinetics(row.Tag)
                Next

                ' One row per cross section in each grid, and one item in the print list.
                For Each dg As DataGridView In New DataGridView() {dgXSectKinetics, dgInitialCond, dgLateralInflows, dgBMPs}
                    ' Rows are cleared before the count is set, so row x is cross section x and no
                    ' stale values carry over from the branch shown before.
                    dg.Rows.Clear()
                    dg.RowCount = .NumXSects
                Next
                lstPrint.Items.Clear()
                For x As Integer = 0 To .NumXSects - 1
                    With .XSect(x)
                        dgXSectKinetics(0, x).Value = .Name
                        For c As Integer = 1 To dgXSectKinetics.ColumnCount - 1
                            ' The column Tag gives the Kinetics index, because the columns are in
                            ' entry-number order while Kinetics is in list order.
                            dgXSectKinetics(c, x).Value = .Kinetics(dgXSectKinetics.Columns(c).Tag)
                        Next
                        dgInitialCond(0, x).Value = .Name
                        dgLateralInflows(0, x).Value = .Name
                        dgBMPs(0, x).Value = .Name
                        For i As Integer = 1 To 16
                            dgInitialCond(i, x).Value = .InitialCond(i)
                            dgLateralInflows(i, x).Value = .LatInflows(i)
                            dgBMPs(i, x).Value = .BMPs(i)
                        Next
                        ' Item x of the print list matches row x of the grids, and SaveBranch
                        ' relies on that when it reads PrintIt back.
                        lstPrint.Items.Add(.Name, .PrintIt)
                    End With
                Next
            End With
            For Each dgv As DGVEditor In New DGVEditor() {dgvXSectKinetics, dgvInitialCond, dgvLateralInflows, dgvBMPs}
                ' Row headers are renumbered only after every grid has its final row count.
                dgv.RenumberRows()
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary> The full name of the file in a text or combo box; a placeholder such as "(Not Specified)" gives "". </summary>
    Private Function FileText(ByVal ctl As Control) As String
        ' Worked example: "(Not Specified)" gives "", and any other text is passed to
        ' GetLongFilename.
        Return IIf(ctl.Text.StartsWith("("), "", GetLongFilename(ctl.Text))
    End Function

    ''' <summary>
    ''' Copies the grids back into the named branch. The grids hold one branch at a time, so the
    ''' name must be the branch they currently show; SaveForm passes cboBranchQ.Text for this.
    ''' </summary>
    Private Sub SaveBranch(ByVal BranchName As String)
        Dim b As Integer = BranchIndex(BranchName)
        If b = -1 Then Exit Sub
        With Qual.Branch(b)
            ' A placeholder in the box becomes an empty file name.
            .USBCFile = FileText(txtUSBcfQ)
            .DSBCFile = FileText(txtDSBcfQ)
            ' The project is flagged as modified only when a file name actually changes.
            If Project.BranchQ(b).USBCFile <> .USBCFile Or Project.BranchQ(b).DSBCFile <> .DSBCFile Then
                Project.BranchQ(b).USBCFile = .USBCFile
                Project.BranchQ(b).DSBCFile = .DSBCFile
                Project.Modified = True
            End If

            For Each row As DataGridViewRow In dgBranchKinetics.Rows
                ' Val reads the leading number of the cell text, and an empty cell gives 0.
                ' row.Tag picks the Kinetics slot.
                .Kinetics(row.Tag) = Val(row.Cells(3).Value)
            Next
            ' Min limits the loop to the smaller of the cross section count and the grid's row
            ' count, so it never reads past either. Cross sections beyond the grid keep their
            ' values.
            For x As Integer = 0 To Math.Min(.NumXSects, dgXSectKinetics.RowCount) - 1
                With .XSect(x)
                    For c As Integer = 1 To dgXSectKinetics.ColumnCount - 1
                        ' The column Tag maps each grid column back to its Kinetics index.
                        .Kinetics(dgXSectKinetics.Columns(c).Tag) = Val(dgXSectKinetics(c, x).Value)
                    Next
                    For i As Integer = 1 To 16
                        .InitialCond(i) = Val(dgInitialCond(i, x).Value)
                        .LatInflows(i) = Val(dgLateralInflows(i, x).Value)
                        .BMPs(i) = Val(dgBMPs(i, x).Value)
                    Next
                    ' Print list item x is cross section x, as LoadBranch built it.
                    .PrintIt = lstPrint.GetItemChecked(x)
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Copies the window into Qual. Returns False, saving nothing, when a grid edit cannot be
    ''' committed.
    ''' </summary>
    Private Function SaveForm() As Boolean
        Try
            For Each dg As DataGridView In New DataGridView() {dgPlotted, dgGlobalKinetics, dgBranchKinetics, dgXSectKinetics, dgInitialCond, dgLateralInflows, dgBMPs}
                ' EndEdit commits any cell still being edited. If any grid refuses, the function
                ' returns before Qual is touched.
                If Not dg.EndEdit() Then Return False
            Next
            With Qual
                .Description = txtDescriptionQ.Text
                .StartDate = dtStartDateQ.Value
                .EndDate = dtEndDateQ.Value
                .PerformSpinUp = chkSpinUp.Checked
                .LatFile = FileText(txtLatQ)
                .PowFile = FileText(txtPow)
                .NumMetFiles = cboMet.Items.Count
                For i As Integer = 0 To .NumMetFiles - 1
                    ' The combo shows short names, so each item is turned back into a full name
                    ' before it is stored.
                    .MetFile(i) = GetLongFilename(cboMet.Items(i))
                Next
                ' Bypass is 1-based, like the constituent list it follows.
                For i As Integer = 1 To 16
                    ' The list is 0-based while Bypass is 1-based, hence i - 1.
                    .Bypass(i) = lstModelParameters.GetItemChecked(i - 1)
                Next

                ' The first row with an empty time step ends the list of plotted times.
                Dim n As Integer
                For n = 0 To dgPlotted.RowCount - 1
                    ' The loop stops at the first empty time step even if later rows are filled. A
                    ' date without a time step also ends the list.
                    If String.IsNullOrEmpty(dgPlotted(1, n).Value) Then Exit For
                    .PlotSteps(n).DateTime = dgPlotted(0, n).Value
                    .PlotSteps(n).TimeStep = Val(dgPlotted(1, n).Value)
                Next
                ' n is the index of the first empty row, or RowCount when no row is empty. Rows 0
                ' to 11 filled and row 12 empty give 12 plot steps.
                .NumPlotSteps = n

                For Each row As DataGridViewRow In dgGlobalKinetics.Rows
                    .Kinetics(row.Tag) = Val(row.Cells(3).Value)
                Next
            End With
            ' The branch is saved last, under the name shown in the combo. An empty or unknown
            ' name saves no branch data.
            SaveBranch(cboBranchQ.Text)
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary> Saves the water quality input file, asking for a name when it has none or for Save As. </summary>
    Friend Function FileSave(Optional ByVal SaveAs As Boolean = False) As Boolean
        Try
            ' SaveForm runs first, so Qual holds the window's values even if the dialog is then
            ' cancelled.
            If Not SaveForm() Then Return False
            Dim Version As enumFileVersion = enumFileVersion.Version_2_1_3
            ' A name is asked for only on Save As or while the file is untitled. Otherwise the
            ' file is written to the current FileName.
            If SaveAs OrElse String.IsNullOrEmpty(FileName) Then
                ' The dialog starts in the current file's folder, or with no folder while the file
                ' is untitled.
                Dim fname As String = SaveFileName(If(String.IsNullOrEmpty(FileName), "", IO.Path.GetDirectoryName(FileName)), arFileFilter(enumFileType.QNP), Nothing, "Save As", Version)
                ' Cancelling returns False and leaves FileName and the caption unchanged.
                If String.IsNullOrEmpty(fname) Then Return False
                FileName = fname
                Text = "Water Quality Input File - " & GetShortFileName(FileName)
            End If
            ' Qual.FileName is set just before writing, and the result of SaveQNPFile becomes this
            ' function's result.
            Qual.FileName = FileName
            Return SaveQNPFile(FileName, Version)
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

End Class
End Namespace
