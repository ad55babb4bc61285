Namespace DorteVan
''' <summary>
''' Quasi-unsteady (Riv1R) routing of flows through the branches and reaches of the network.
''' Only the members that frmProgress and frmRunOptions use are declared here; the routing itself
''' is written by a later issue.
''' </summary>
Friend Class clsRouting

    ''' <summary>
    ''' Output variables (an underscore stands for a space); the last entry counts them.
    ''' </summary>
    Friend Enum enumVariables
        Inflow
        Lat_Flow
        Wit_Flow
        Elevation
        Volume
        Area
        Topwidth
        Perim
        Outflow
        Num_Variables
    End Enum

    Friend DeltaT As Double
    Friend PrintT As Double
    Friend TotalT As Double
    Friend Tolerance As Double
    Friend BottomRiverMile As Double
    Friend MaxSubreachLength As Double
    Friend StartingDate As Date
    Friend BMDFilename As String = ""
    Friend HYDFilename As String = ""
    Friend ProjectFilename As String = ""
    Friend DoBackwater As Boolean
    Friend PrintAllXSects As Boolean
    Friend PrintAllVars As Boolean
    Friend IsComplete As Boolean
    Friend ReachTableSize As Integer
    Friend PrintVar(enumVariables.Num_Variables - 1) As Boolean
    Friend Branches As New List(Of clsBranch)
    Friend BranchList As New List(Of Integer)
    Friend lstError As New List(Of String)
    Friend CurrentActivity As String = ""
    Friend CurrentDate As Date
    ''' <summary>
    ''' Results by cross section and variable; Nothing until the first results are ready.
    ''' </summary>
    Friend LastResults(,) As Single = Nothing

    Friend Function GetProgress() As Double
        Throw New NotImplementedException("Quasi-unsteady routing")
    End Function

    Friend Sub Route()
        Throw New NotImplementedException("Quasi-unsteady routing")
    End Sub

    Friend Sub Pause()
        Throw New NotImplementedException("Quasi-unsteady routing")
    End Sub

    Friend Sub [Resume]()
        Throw New NotImplementedException("Quasi-unsteady routing")
    End Sub

    Friend Sub Cancel()
        Throw New NotImplementedException("Quasi-unsteady routing")
    End Sub

    ''' <summary>
    ''' A time series of values interpolated between its dates.
    ''' </summary>
    Friend Class InterpTimeSeries
        Inherits SortedList(Of Date, Single)

        Friend Enum enumInterpOption
            StairStep
            Linear
        End Enum

        Friend InterpOption As enumInterpOption

        Friend Sub New(ByVal InterpOption As enumInterpOption)
            Me.InterpOption = InterpOption
        End Sub
    End Class

    Friend Class clsBranch

        Friend Enum DownstreamBCType
            RatingCurve
            RatingTable
            StageHydrograph
        End Enum

        Friend Name As String = ""
        Friend Description As String = ""
        Friend DSBranchIndex As Integer
        Friend DSReachIndex As Integer
        Friend Order As Integer
        Friend DSReach As clsReach
        Friend Reaches As New List(Of clsReach)
        Friend DSBCType As DownstreamBCType
        Friend DSRatingCurve As clsRatingCurve
        Friend DSRatingTable As clsRatingTable
        Friend DSStageHydrograph As clsStageHydrograph
        Friend tsInflows As InterpTimeSeries

        Friend Sub New(ByVal Routing As clsRouting)
        End Sub

        Friend ReadOnly Property UpstreamBranches As List(Of clsBranch)
            Get
                Throw New NotImplementedException("Quasi-unsteady routing")
            End Get
        End Property

        Friend ReadOnly Property MinElevation As Double
            Get
                Throw New NotImplementedException("Quasi-unsteady routing")
            End Get
        End Property

        Friend Sub AssignSlopes()
            Throw New NotImplementedException("Quasi-unsteady routing")
        End Sub

        Friend Class clsRatingCurve
            Friend Sub New(ByVal BedElevation As Double, ByVal Angle As Double, ByVal Value As Double)
            End Sub
        End Class

        Friend Class clsRatingTable
            Friend Sub New(ByVal MinElevation As Double)
            End Sub
            Friend Sub Add(ByVal Elevation As Double, ByVal Flow As Double)
                Throw New NotImplementedException("Quasi-unsteady routing")
            End Sub
        End Class

        Friend Class clsStageHydrograph
            Inherits SortedList(Of Date, Single)
        End Class

        Friend Class clsReach
            Friend Name As String = ""
            Friend Description As String = ""
            Friend ManningsN As Double
            Friend DSDist As Double
            Friend Length As Double
            Friend ConstLatFlow As Double
            Friend PrintReach As Boolean
            Friend XSect As New List(Of PointF)
            Friend tsLatFlows As InterpTimeSeries
            Friend tsWitFlows As InterpTimeSeries

            Friend Sub New(ByVal Routing As clsRouting, ByVal Branch As clsBranch)
            End Sub

            Friend ReadOnly Property MinElevation As Double
                Get
                    Throw New NotImplementedException("Quasi-unsteady routing")
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
