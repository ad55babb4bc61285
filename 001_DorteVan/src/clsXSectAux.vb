' Holds one cross-section's node and name, its intake node and name, and 17 parallel slots of
' scale factor, conversion factor and result series. Both constructors call Clear.
Namespace DorteVan
Friend Class clsXSectAux
	
	Friend Node As Integer
	Friend Name As String
    Friend NodeIntake As Integer
    Friend NameIntake As String
    Friend TempOption As enumTempOption
    Friend LatType As enumLatType = enumLatType.Unknown
    Friend ScaleFactors(16) As Single
	Friend ConvFactors(16) As Single
    Friend Result(16) As List(Of Single)

    Public Sub New()
        Clear()
    End Sub

    Public Sub New(_Name As String, _Node As Integer)
        Name = _Name
        Node = _Node
        Clear()
    End Sub

    ''' <summary>
    ''' Sets every factor to 1 and gives each slot a new empty list, replacing any earlier results.
    ''' </summary>
    Friend Sub Clear()

        Dim i As Integer
        For i = 0 To 16
            ScaleFactors(i) = 1
            ConvFactors(i) = 1
            Result(i) = New List(Of Single)
        Next i

    End Sub

    ''' <summary>
    ''' Appends NumToAdd zeros to each of the 17 lists, so 3 adds 51 values in all; zero or a
    ''' negative count adds nothing.
    ''' </summary>
    Friend Sub AddNullResults(NumToAdd As Integer)

        Dim i, j As Integer

        For i = 0 To 16
            For j = 0 To NumToAdd - 1
                Result(i).Add(0)
            Next j
        Next i

    End Sub

End Class
End Namespace
