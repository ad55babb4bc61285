' Holds the settings and cross-section data for one file: its name and type, three description
' lines, the chosen options, location and dust values, a list of timestamps, and clsXSectAux
' entries kept sorted by integer key. The constructor stores the name and type, then calls Clear.
Namespace DorteVan
Friend Class clsAux

	Friend Modified As Boolean
	Friend FileName As String
	Friend FileType As enumFileType
	Friend Description(2) As String
	Friend InterpOption As enumInterpOption
	Friend BCType As enumBCType
	Friend TempOption As enumTempOption
	Friend DustAttenuation As Single
	Friend Latitude As Single
	Friend Longitude As Single
	Friend LongitudeStd As Single
    Friend DewPointOption As enumDewPoint
	Friend CloudCoverOption As enumCloudCover = enumCloudCover.UseRadiation
	Friend IsRatingTable As Boolean
    Friend DateTime As New List(Of System.DateTime)
    Friend NumConst As Integer
    ''' <summary>
    ''' Seventeen flags, indices 0 to 16, matching the 17 slots in each clsXSectAux array.
    ''' </summary>
    Friend ConstUsed(16) As Boolean
    Friend XSect As New SortedDictionary(Of Integer, clsXSectAux)

    Friend Sub New(_FileName As String, _FileType As enumFileType)

        FileName = _FileName
        FileType = _FileType

        Clear()

    End Sub

	''' <summary>
	''' Empties only the descriptions, timestamps and cross-sections; Modified, the options and the
	''' location fields keep their values.
	''' </summary>
	Friend Sub Clear()

		Description(0) = ""
		Description(1) = ""
		Description(2) = ""

		DateTime.Clear()

		XSect.Clear()

	End Sub

End Class
End Namespace
