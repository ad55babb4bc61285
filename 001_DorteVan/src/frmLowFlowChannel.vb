Namespace DorteVan
''' <summary>
''' Tools | Create Low Flow Channels of the cross section library editor: on OK every section in
''' XSectLibrary gets a trapezoidal channel cut below its deepest point; the caller then marks the
''' library modified.
''' </summary>
Friend Class frmLowFlowChannel

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim W As Double = Val(txtWidth.Text), D As Double = Val(txtDepth.Text), S As Double = Val(txtSlope.Text)
        If Not (IsNumeric(txtWidth.Text) And IsNumeric(txtDepth.Text) And IsNumeric(txtSlope.Text)) OrElse W < 0 OrElse D <= 0 OrElse S <= 0 Then
            WarningMsg("The bottom width must be zero or more and the depth and side slope must be greater than zero.")
            Exit Sub
        End If
        ' While the editor shows elevations, they are what the user last edited.
        Dim frm As frmXSect = TryCast(Owner, frmXSect)
        With XSectLibrary
            For i As Integer = 0 To .XSects.Count - 1
                Dim XSect As XSectGeomType = .XSects(i)
                If frm IsNot Nothing AndAlso frm.chkStaElev.Checked Then XSect.ConvertDepths(XSectGeomType.enumConvertOption.ElevToDepth)
                If CutChannel(XSect, W, D, S) Then .XSects(i) = XSect
            Next
        End With
        ' The editor shows the section on screen again, with its new points.
        If frm IsNot Nothing Then frm.UpdateXSect()
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' The channel is centred on the deepest point: its bottom is D below it and W wide, its sides rise
    ''' S feet across for each foot up until they meet the existing bed. Depths are worked on (the
    ''' depth at each station becomes the larger of bed and channel), the invert is lowered by the depth
    ''' added so the banks keep their elevations, and the elevations are recomputed. Sections with
    ''' fewer than three points are left alone.
    ''' </summary>
    Private Function CutChannel(ByRef XSect As XSectGeomType, W As Double, D As Double, S As Double) As Boolean
        Dim Pts As List(Of XSectPoint) = XSect.Points
        If Pts Is Nothing OrElse Pts.Count < 3 Then Return False
        Dim iMax As Integer = 0
        For i As Integer = 1 To Pts.Count - 1
            If Pts(i).Depth > Pts(iMax).Depth Then iMax = i
        Next
        Dim C As Double = Pts(iMax).Station, Bottom As Double = Pts(iMax).Depth + D
        Dim First As Double = Pts(0).Station, Last As Double = Pts(Pts.Count - 1).Station
        Dim Channel = Function(x As Double) Bottom - Math.Max(0, Math.Abs(x - C) - W / 2) / S

        ' Stations of the new section: the old ones plus the channel's corners and rims that lie
        ' between the end points.
        Dim Stations As New SortedSet(Of Double)
        For Each Pt As XSectPoint In Pts
            Stations.Add(Pt.Station)
        Next
        For Each x As Double In {C - W / 2 - S * D, C - W / 2, C + W / 2, C + W / 2 + S * D}
            x = Math.Round(x, 2)
            If x > First AndAlso x < Last Then Stations.Add(x)
        Next

        Dim NewPts As New List(Of XSectPoint), j As Integer = 0
        For Each x As Double In Stations
            ' Bed depth at x, interpolated between the old points.
            Do While j < Pts.Count - 2 AndAlso Pts(j + 1).Station < x
                j += 1
            Loop
            Dim Bed As Double = Pts(j).Depth + (Pts(j + 1).Depth - Pts(j).Depth) * (x - Pts(j).Station) / (Pts(j + 1).Station - Pts(j).Station)
            Dim Pt As New XSectPoint With {.Station = x, .Depth = Bed}
            If x > First AndAlso x < Last Then Pt.Depth = Math.Round(Math.Max(Bed, Channel(x)), 2)
            NewPts.Add(Pt)
        Next

        ' The list is refilled in place because the editor's current section shares it.
        Pts.Clear()
        Pts.AddRange(NewPts)
        XSect.InvertElev -= D
        XSect.ConvertDepths(XSectGeomType.enumConvertOption.DepthToElev)
        Return True
    End Function

End Class
End Namespace
