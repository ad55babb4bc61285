' Exposes the text-output switches in a property grid as plain Boolean properties. The class keeps
' no fields of its own. Each getter and setter reads or writes the matching flag on
' Project.RunOptions directly, so every instance shows the same values and any edit takes effect
' at once.
Imports System.ComponentModel

Namespace DorteVan
    ''' <summary>
    ''' Selects Messages when the grid first shows this object.
    ''' </summary>
    <DefaultProperty("Messages")>
    Public Class clsOptOutput
        ''' <summary>
        ''' The grid sorts categories and names alphabetically, so the "1." and "2." and "a." to
        ''' "d." prefixes fix the order on screen.
        ''' </summary>
        <DisplayName("  a. Messages:")>
        <Category("1. Create Text Files?")>
        <Description("If true, computational messages will be written to the text file called '*.MES'.")>
        Public Property Messages As Boolean
            Get
                ' Pass-through with no caching: the grid shows whatever RunOptions currently
                ' holds.
                Return Project.RunOptions.PrintMsg
            End Get
            Set(value As Boolean)
                Project.RunOptions.PrintMsg = value
            End Set
        End Property

        <DisplayName("  b. Errors:")>
        <Category("1. Create Text Files?")>
        <Description("If true, error messages will be written to the text file called '*.ERR'.")>
        Public Property Errors As Boolean
            Get
                Return Project.RunOptions.PrintErr
            End Get
            Set(value As Boolean)
                Project.RunOptions.PrintErr = value
            End Set
        End Property

        <DisplayName("  c. Detailed Output:")>
        <Category("1. Create Text Files?")>
        <Description("If true, detailed output at each time step will be written to the text file called '*.OUT'.")>
        Public Property DetailOutput As Boolean
            Get
                Return Project.RunOptions.PrintDetail
            End Get
            Set(value As Boolean)
                Project.RunOptions.PrintDetail = value
            End Set
        End Property

        <DisplayName("  d. Mass Balance:")>
        <Category("1. Create Text Files?")>
        <Description("If true, the results of mass balance calculations will be written to the text file called '*.MBL'.")>
        Public Property MassBal As Boolean
            Get
                Return Project.RunOptions.PrintMassBal
            End Get
            Set(value As Boolean)
                Project.RunOptions.PrintMassBal = value
            End Set
        End Property

        ''' <summary>
        ''' A True value makes the HNP and QNP cross-section print specifications be ignored; it is
        ''' stored as-is with no checks here.
        ''' </summary>
        <DisplayName("  a. Print All XSects?")>
        <Category("2. Output Override Options")>
        <Description("If true, the cross section print specifications in the HNP and QNP files will be ignored and all cross sections will be printed.")>
        Public Property OverrideXSect As Boolean
            Get
                Return Project.RunOptions.OverrideXSect
            End Get
            Set(value As Boolean)
                Project.RunOptions.OverrideXSect = value
            End Set
        End Property

        ''' <summary>
        ''' Sets the RunOptions flag named OverrideVar; this class does nothing else with it.
        ''' </summary>
        <DisplayName("  b. Print All Variables?")>
        <Category("2. Output Override Options")>
        <Description("If true, the variable print specifications on the Variables tab of this dialog will be ignored and all variables will be printed.")>
        Public Property OverrideVar As Boolean
            Get
                Return Project.RunOptions.OverrideVar
            End Get
            Set(value As Boolean)
                Project.RunOptions.OverrideVar = value
            End Set
        End Property
    End Class
End Namespace
