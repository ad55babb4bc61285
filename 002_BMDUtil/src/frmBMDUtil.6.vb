' Fills the info tree on the form's first tab with details of the open data source: file name,
' size scaled to B/KB/MB/GB, optimization and RAM state, counts of descriptions, segments,
' variables, times and values, and each variable's range. When a comparison has been calculated, a
' background task scans the first two sources in lstDta one time step at a time. It then adds the
' largest signed difference and where it occurs. The form-level flags IsCalculated and IsCancelled
' can stop the scan between time steps, and the status text is cleared when the method ends.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports WRDB.Data
Imports ZedGraph
Imports System.Xml.XPath
Imports BMD2Net
Imports System.Security
Imports Microsoft.Win32

Partial Public Class frmBMDUtil
    Inherits Form

#Region "Enums"
    Friend Enum enumFileFormat
        BMD
        BMD2
        TXT
        CSV
        WRDB
        R
    End Enum
#End Region

#Region "Functions"
    ''' <summary>
    ''' Declared Async Sub so the difference scan runs off the UI thread while the form stays
    ''' responsive. Callers cannot await it, so the last tree node may appear after the call has
    ''' returned.
    ''' </summary>
    Private Async Sub ResetInfo()
        Try
            ' Only the first tab is refreshed. On other tabs the method just clears the status
            ' text.
            If Me.TabControl1.SelectedIndex = 0 Then
                With Me.tvInfo
                    .Nodes.Clear()
                    ' The jump leaves the Try block, so the Finally block still runs and clears
                    ' the status text.
                    If Me.dta Is Nothing Then GoTo Done

                    .Nodes.Add(String.Format("Filename: {0}", Me.dta.FileName))
                    ' The size is divided by 1024 at most three times. For example, 5,000,000
                    ' bytes becomes 4,882.81 KB and then 4.77 MB; the third test fails, so it
                    ' shows as "4.77 MB".
                    Dim dblFileSize As Double = (My.Computer.FileSystem.GetFileInfo(Me.dta.FileName)).Length
                    Dim strFileSize As String = "B"
                    If dblFileSize > 1024 Then
                        dblFileSize /= 1024
                        strFileSize = "KB"
                    End If
                    If dblFileSize > 1024 Then
                        dblFileSize /= 1024
                        strFileSize = "MB"
                    End If
                    If dblFileSize > 1024 Then
                        dblFileSize /= 1024
                        strFileSize = "GB"
                    End If
                    .Nodes.Add(String.Format("File Size: {0:N2} {1}", dblFileSize, strFileSize))
                    .Nodes.Add(String.Format("File is Optimized: {0}", IIf(Me.dta.IsOptimized, "Yes", "No")))
                    .Nodes.Add(String.Format("Data Stored in RAM: {0}", IIf(Me.dta.IsInRam, "Yes", "No")))
                    If Me.dta.DataType = clsDataSource.enumDataType.HYD Or Me.dta.DataType = clsDataSource.enumDataType.BMD2 Then
                        ' The "Stand by..." child gives the node an expand marker in the tree.
                        .Nodes.Add(String.Format("Descriptions: {0}", Me.dta.NumDescriptions)).Nodes.Add("Stand by...")
                    End If
                    .Nodes.Add(String.Format("Segments: {0}", Me.dta.NumSegments.ToString("N0"))).Nodes.Add("Stand by...")
                    With .Nodes.Add(String.Format("Variables: {0}", Me.dta.NumVars.ToString("N0")))
                        ' HYD sources list names only. Other types also show units and the min-max
                        ' range in scientific notation with three decimals.
                        For i As Long = 0 To Me.dta.NumVars - 1
                            If Me.dta.DataType = clsDataSource.enumDataType.HYD Then
                                .Nodes.Add(String.Format("{0}", Me.dta.VarName(i)))
                            Else
                                .Nodes.Add(String.Format("{0} ({1}):  {2:E3} - {3:E3}", Me.dta.VarName(i), Me.dta.VarUnits(i), Me.dta.VarMin(i), Me.dta.VarMax(i)))
                            End If
                        Next
                    End With
                    .Nodes.Add(String.Format("Times: {0}", Me.dta.NumTimes.ToString("N0"))).Nodes.Add("Stand by...")
                    ' For example, 100 segments, 3 variables and 24 times give 7,200 values, shown
                    ' with thousands separators.
                    .Nodes.Add(String.Format("Values: {0}", (Me.dta.NumSegments * Me.dta.NumVars * Me.dta.NumTimes).ToString("N0")))

                    ' The scan compares the first two entries of lstDta and runs only after a
                    ' comparison has been calculated.
                    If Me.lstDta.Count > 0 AndAlso Me.IsCalculated Then
                        ' The difference of largest size is kept, with its sign. If none are found,
                        ' intMaxVar stays -1 and the files are reported as identical.
                        Dim dblMax As Single = 0
                        Dim intMaxSeg As Integer = -1
                        Dim intMaxVar As Integer = -1

                        ' Reset before starting, so a cancel from an earlier scan does not stop
                        ' this one.
                        Me.IsCancelled = False
                        ' The scan runs on a pool thread. After the Await, execution resumes on
                        ' the UI context, so the result node is added there.
                        Await Task.Run(Sub()
                                           Dim objLock As New Object
                                           Dim intNumSegs As Integer = CInt(Me.lstDta(0).NumSegments - 1)
                                           Dim intNumVars As Integer = CInt(Me.lstDta(0).NumVars - 1)
                                           ' Only time steps present in both sources are compared;
                                           ' 24 and 20 steps give steps 0 to 19. Segment and
                                           ' variable counts come from the first source.
                                           For j As Integer = 0 To CInt(Math.Min(Me.lstDta(0).NumTimes, Me.lstDta(1).NumTimes) - 1)
                                               Dim sngData1(,) As Single = Me.lstDta(0).Conc(j, False)
                                               Dim sngData2(,) As Single = Me.lstDta(1).Conc(j, False)
                                               ' For each time step, segments are processed in
                                               ' parallel, and the variables within a segment run
                                               ' in order.
                                               Parallel.For(0, intNumSegs + 1, Sub(i As Integer)
                                                                                   For k As Integer = 0 To intNumVars
                                                                                       Dim sngDiff As Single = sngData2(i, k) - sngData1(i, k)
                                                                                       ' The unlocked test cheaply skips most values. The
                                                                                       ' test is repeated under the lock because another
                                                                                       ' thread may have raised dblMax in the meantime. The
                                                                                       ' sign is kept: differences of 0.5 and then -2.0
                                                                                       ' leave dblMax at -2.0.
                                                                                       If Math.Abs(sngDiff) > Math.Abs(dblMax) Then
                                                                                           SyncLock objLock
                                                                                               If Math.Abs(sngDiff) > Math.Abs(dblMax) Then
                                                                                                   dblMax = sngDiff
                                                                                                   intMaxSeg = i
                                                                                                   intMaxVar = k
                                                                                               End If
                                                                                           End SyncLock
                                                                                       End If
                                                                                   Next
                                                                               End Sub)
                                               ' Cancellation is checked only between time steps,
                                               ' so a step that has started always finishes.
                                               If Not Me.IsCalculated Or Me.IsCancelled Then Exit For
                                           Next
                                       End Sub)

                        ' A scan that was cancelled, or whose comparison was cleared, adds no
                        ' node.
                        If Me.IsCalculated And Not Me.IsCancelled Then
                            Dim strLoc As String = "Files identical"
                            If intMaxVar <> -1 Then
                                strLoc = Me.dta.VarName(intMaxVar) & " at " & Me.dta.SegmentName(intMaxSeg)
                            End If
                            .Nodes.Add(String.Format("{0}: {1:N3} ({2})", "Max. Difference:", dblMax, strLoc))
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            ' Failures while building the tree or scanning are reported through frmError, because
            ' an Async Sub has no caller that could catch them.
            frmError.ErrorMsg("", ex, Nothing)
        Finally
            UpdateStatus("")
        End Try
Done:
    End Sub
#End Region

End Class
