Imports System.IO
Imports BMD2Net
Imports Xunit

Public Class BMD2NetTests
    ''' <summary>
    ''' Each call names a fresh file in the temp folder from a new GUID, so tests never share a
    ''' path; the file itself is not created here.
    ''' </summary>
    Private Function TempFile() As String
        Return Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".bmd2")
    End Function

    <Fact>
    Public Sub WrittenFramesReadBackAfterReopen()
        Dim f = TempFile()
        Dim seed As New Date(2020, 5, 1)
        ' The asserts below expect two segments, two variables and three moments back, matching
        ' these counts; None asks for no optimization.
        Dim bmd As New clsBMD2(f, 2, 2, 3, seed, clsBMD2.enumOptimization.None)
        bmd.SegmentName(0) = "Reach 1" : bmd.SegmentName(1) = "Reach 2"
        bmd.VariableName(0) = "DO" : bmd.VariableName(1) = "Temp"
        bmd.VariableUnits(0) = "mg/L" : bmd.VariableUnits(1) = "C"
        bmd.BeginFrames()
        For t = 0 To 2
            ' Frame t is a 2×2 array with row 0 = {t, t + 0.5} and row 1 = {20 + t, 21 + t},
            ' stamped six hours apart; t = 2 gives {{2, 2.5}, {22, 23}} at seed + 12 h.
            bmd.SetNextFrame(seed.AddHours(6 * t), New Single(,) {{t, t + 0.5F}, {20 + t, 21 + t}})
        Next
        bmd.EndFrames()
        bmd.Close()

        ' Reopening by path alone means everything asserted next is read from disk, not kept from
        ' the writer.
        bmd = New clsBMD2(f)
        Assert.Equal({"Reach 1", "Reach 2"}, bmd.SegmentNames)
        Assert.Equal({"DO", "Temp"}, bmd.VariableNames)
        Assert.Equal("C", bmd.VariableUnits(1))
        Assert.Equal({seed, seed.AddHours(6), seed.AddHours(12)}, bmd.Moments)
        Assert.Equal(1, bmd.SegmentIndex("Reach 2"))
        ' 20, 21 and 22 are element (1, 0) of the three frames, so DataOverTime takes its two
        ' indices in the reverse order of the frame array.
        Assert.Equal({20.0F, 21.0F, 22.0F}, bmd.DataOverTime(0, 1))
        ' DataAtTime(2) gives the third frame in the array's own order: element (0, 1) is 2 + 0.5
        ' = 2.5.
        Assert.Equal(2.5F, bmd.DataAtTime(2)(0, 1))
        bmd.Close()
        File.Delete(f)
    End Sub

    <Fact>
    Public Sub MetadataRoundTrips()
        Dim f = TempFile()
        ' Zero frames are written; only metadata goes into the file before Close.
        Dim bmd As New clsBMD2(f, 2, 2, 0, New Date(2021, 1, 1), clsBMD2.enumOptimization.None)
        bmd.MetaData(clsBMD2.METADATA_MODEL_NAME) = "Riv1"
        bmd.SegmentMetaData(1, clsBMD2.METADATA_SEGMENT_RIVERMILE) = "12.5"
        bmd.VariableMetaData(0, clsBMD2.METADATA_VARIABLE_DESCRIPTION) = "Dissolved oxygen"
        bmd.Close()

        bmd = New clsBMD2(f)
        Dim md As Dictionary(Of String, String) = bmd.MetaData
        Assert.Equal("Riv1", md(clsBMD2.METADATA_MODEL_NAME))
        Assert.Equal("12.5", bmd.SegmentMetaData(1)(clsBMD2.METADATA_SEGMENT_RIVERMILE))
        Assert.Equal("Dissolved oxygen", bmd.VariableMetaData(0)(clsBMD2.METADATA_VARIABLE_DESCRIPTION))
        bmd.Close()
        File.Delete(f)
    End Sub

    <Fact>
    Public Sub OpeningMissingOrForeignFileFails()
        Dim f = TempFile(), bmd As clsBMD2
        ' A missing path must raise FileNotFoundException; a plain text file may fail with any
        ' exception type, but its message must say the file is not valid.
        Assert.Throws(Of FileNotFoundException)(Sub() bmd = New clsBMD2(f))
        File.WriteAllText(f, "not a bmd2 file")
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() bmd = New clsBMD2(f))
        Assert.Contains("Not a valid BMD2 file", ex.Message)
        File.Delete(f)
    End Sub
End Class
