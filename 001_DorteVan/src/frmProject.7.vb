' Draws the project's branch network as a diagram. DrawNetwork loads the optional auxiliary files,
' renders every branch onto the off-screen bitmap bmpNetwork, then copies the scrolled part into
' the picture box. It draws each branch through the recursive DrawBranch, which lays the branch
' out as a row of cross-section segments with markers and labels, then descends into its
' tributaries. Along the way DrawBranch grows the shared xmin/xmax/ymax extents and the level row
' counter. Those extents are only known after drawing, so DrawNetwork draws twice, the second time
' scaled to what the first pass measured. Scroll-bar changes and form resizes call DrawNetwork
' again, and a separate handler enables context-menu items according to which button opened the
' menu.
Imports System.ComponentModel
Imports System.IO

Namespace DorteVan
Partial Friend Class frmProject
    Inherits Form

    ''' <summary>
    ''' Draws branch BranchNum on row level, starting at user x StartX, then calls itself for each
    ''' branch whose DSBranch is BranchNum, so one call on a root draws its whole tributary tree. It
    ''' reads and updates the form fields level, xmin, xmax and ymax. Any exception is passed to
    ''' ErrorMsg, and the rest of that subtree is not drawn.
    ''' </summary>
    Private Sub DrawBranch(ByVal picNetwork As PictureBox, ByVal g As Graphics, ByVal BranchNum As Integer, ByVal StartX As Single, ByVal AuxLat As clsAux, ByVal AuxWit As clsAux, ByVal AuxPow As clsAux)
        'Draws a branch's cross sections and naming labels onto the system layout diagram
        Try
            picNetwork.Font = New Font("Arial", 8)
            With ScaledPicture
                Dim XSectNodeOld As Integer
                Dim SizeB As SizeF = g.MeasureString("X", picNetwork.Font)
                ' SizeX is one character's width in user units; it sizes the markers, arrows and
                ' arrowheads so they keep a readable size at any scale.
                Dim SizeX As Integer = CInt(.ScaleDistX(SizeB.Width, clsScaledPicture.ScaleUnits.PixelsToUser))
                Dim yStep As Integer = 75
                ' yStep is the user-unit distance between branch rows; with names on, 85 more is
                ' allowed because the rotated section labels then carry up to 15 extra characters
                ' below the line.
                If chkXSectNames.Checked Then yStep = yStep + 85
                XSectNodeOld = 0
                ' Nodes are numbered 1-based across branches in branch order, so the sum over
                ' branches 0..BranchNum is the node of this branch's last section. Example:
                ' branches of 10 and 8 sections, BranchNum 1, gives 18.
                For k As Integer = 0 To BranchNum
                    XSectNodeOld += Hydro.Branch(k).NumXSects
                Next
                With Hydro.Branch(BranchNum)
                    Dim x As Integer = CInt(StartX)
                    xmax = Math.Max(xmax, x)
                    ' Example: level 2 with names off gives y = 60 + 2 * 75 = 210.
                    Dim y As Integer = 60 + level * yStep
                    g.DrawLine(Pens.Black, ScaledPicture.ScalePt(x, y - 5, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x, y + 5, clsScaledPicture.ScaleUnits.UserToPixels))
                    ' Sections run from the highest index to 0, so the highest index sits at
                    ' StartX, where the downstream boundary label goes, and XSect(0) ends at x.
                    ' XSectNodeOld is decremented at the end of each pass so it stays the node of
                    ' XSect(i).
                    For i As Integer = .NumXSects - 1 To 0 Step -1
                        g.DrawLine(Pens.Red, ScaledPicture.ScalePt(x, y, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x + Hydro.Branch(BranchNum).XSect(i).Length, y, clsScaledPicture.ScaleUnits.UserToPixels))
                        x = CInt(x + Hydro.Branch(BranchNum).XSect(i).Length)
                        ' x1 is the midpoint of the section just drawn, where its markers and
                        ' label are centred.
                        Dim x1 As Integer = CInt(x - Hydro.Branch(BranchNum).XSect(i).Length / 2)
                        g.DrawLine(Pens.Black, ScaledPicture.ScalePt(x, y + 5, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x, y - 5, clsScaledPicture.ScaleUnits.UserToPixels))
                        ymax = Math.Max(ymax, y + 5)
                        ' A marker is drawn only for auxiliary entries whose Node equals this
                        ' section's global node; lateral inflows, withdrawals and heat loads each
                        ' get their own colour and glyph.
                        If chkLatInflows.Checked AndAlso Not AuxLat Is Nothing Then
                            With AuxLat
                                For Each kvp In .XSect
                                    If kvp.Value.Node = XSectNodeOld Then
                                        g.DrawEllipse(Pens.Green, New RectangleF(ScaledPicture.ScalePt(CSng(x1 - SizeX / 2), y - 25, clsScaledPicture.ScaleUnits.UserToPixels), New SizeF(ScaledPicture.ScaleDistX(SizeX, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScaleDistY(15, clsScaledPicture.ScaleUnits.UserToPixels))))
                                        g.DrawLine(Pens.Green, ScaledPicture.ScalePt(x1, y - 5, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x1, y - 10, clsScaledPicture.ScaleUnits.UserToPixels))
                                    End If
                                Next kvp
                            End With
                        End If
                        If chkWithdrawals.Checked AndAlso Not AuxWit Is Nothing Then
                            With AuxWit
                                For Each kvp In .XSect
                                    If kvp.Value.Node = XSectNodeOld Then
                                        g.DrawLine(Pens.Red, ScaledPicture.ScalePt(CSng(x1), y - 25, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(CSng(x1 + SizeX / 2), y - 15, clsScaledPicture.ScaleUnits.UserToPixels))
                                        g.DrawLine(Pens.Red, ScaledPicture.ScalePt(CSng(x1 + SizeX / 2), y - 15, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(CSng(x1 - SizeX / 2), y - 15, clsScaledPicture.ScaleUnits.UserToPixels))
                                        g.DrawLine(Pens.Red, ScaledPicture.ScalePt(CSng(x1 - SizeX / 2), y - 15, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x1, y - 25, clsScaledPicture.ScaleUnits.UserToPixels))
                                        g.DrawLine(Pens.Red, ScaledPicture.ScalePt(x1, y - 25, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x1, y - 5, clsScaledPicture.ScaleUnits.UserToPixels))
                                    End If
                                Next kvp
                            End With
                        End If
                        If chkHeatLoads.Checked AndAlso Not AuxPow Is Nothing Then
                            With AuxPow
                                For Each kvp In .XSect
                                    If kvp.Value.Node = XSectNodeOld Then
                                        g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x1, y - 5, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(CSng(x1 + SizeX / 2), y - 15, clsScaledPicture.ScaleUnits.UserToPixels))
                                        g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(CSng(x1 + SizeX / 2), y - 15, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(CSng(x1 - SizeX / 2), y - 15, clsScaledPicture.ScaleUnits.UserToPixels))
                                        g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(CSng(x1 - SizeX / 2), y - 15, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x1, y - 5, clsScaledPicture.ScaleUnits.UserToPixels))
                                        g.DrawLine(Pens.Magenta, ScaledPicture.ScalePt(x1, y - 5, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x1, y - 25, clsScaledPicture.ScaleUnits.UserToPixels))
                                    End If
                                Next kvp
                            End With
                        End If

                        ' The label is the 1-based index, plus the name padded and then cut to
                        ' exactly 15 characters so all labels have the same length.
                        Dim XSectName As String = CStr(i + 1) & ". " & IIf(chkXSectNames.Checked, .XSect(i).Name.PadRight(15).Substring(0, 15), "")
                        Using fntXSect As New Font(picNetwork.Font, FontStyle.Regular)
                            ' Rotated 90 degrees and drawn just below the line at the section's
                            ' midpoint.
                            DrawText(g, XSectName, ScaledPicture.ScalePt(x - .XSect(i).Length / 2, y + 5, clsScaledPicture.ScaleUnits.UserToPixels),
                                     90, StringAlignment.Far, StringAlignment.Center, fntXSect, Brushes.Black)
                        End Using
                        ' Rotated text reaches down by its measured width, so that width extends
                        ' ymax and the second pass makes room for it.
                        ymax = Math.Max(ymax, y + 5 + g.MeasureString(XSectName, picNetwork.Font).Width)
                        XSectNodeOld = XSectNodeOld - 1
                    Next i
                    xmax = Math.Max(x, xmax)
                    ' The flow arrow is 80% of the branch length, but never longer than five
                    ' characters. Example: 1000 user units with SizeX 40 gives min(800, 200) =
                    ' 200, centred on the branch.
                    Dim xLen As Single = CSng(Math.Min((x - StartX) * 0.8, SizeX * 5))
                    Dim x0 As Single = (StartX + x) / 2 - xLen / 2
                    Dim y0 As Single = y - 10
                    g.DrawLine(Pens.Blue, ScaledPicture.ScalePt(x0, y0, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x0 + xLen, y0, clsScaledPicture.ScaleUnits.UserToPixels))
                    ' These two short strokes form the arrowhead at x0, the end nearer StartX,
                    ' pointing toward the downstream end.
                    g.DrawLine(Pens.Blue, ScaledPicture.ScalePt(x0, y0, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x0 + SizeX, y0 + 2.5, clsScaledPicture.ScaleUnits.UserToPixels))
                    g.DrawLine(Pens.Blue, ScaledPicture.ScalePt(x0, y0, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(x0 + SizeX, y0 - 2.5, clsScaledPicture.ScaleUnits.UserToPixels))


                    Dim fntBrName As New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
                    DrawText(g, Trim(.Name), ScaledPicture.ScalePt((StartX + x) / 2, y - 25, clsScaledPicture.ScaleUnits.UserToPixels),
                             0, StringAlignment.Center, StringAlignment.Far, fntBrName, Brushes.Black)
                    fntBrName.Dispose()
                    Dim s As String = ""
                    ' Pass 1 builds the downstream label, right-aligned to end at StartX; pass 2
                    ' builds the upstream label, left-aligned from x. Choose picks the DS or US
                    ' field by i.
                    For i As Integer = 1 To 2
                        Dim FileName As String = CStr(Choose(i, .DSBCFile, .USBCFile))
                        Dim BCType As enumBCType = CType(Choose(i, .DSBoundaryType, .USBoundaryType), enumBCType)
                        Dim BCVal As String = CStr(Choose(i, .DSBoundaryValue, .USBoundaryValue))
                        ' Without a BC file, a value of 0 shows "(Internal)"; otherwise the value
                        ' is shown by type, and a rating table without a file is flagged ERROR.
                        ' CDbl throws on a non-numeric value, which lands in the Catch.
                        If FileName = "" Then
                            s = "No BCF File\n"
                            If CDbl(BCVal) = 0 Then
                                s = s + "(Internal)"
                            Else
                                Select Case BCType
                                    Case enumBCType.Flow
                                        s = s & String.Format("(Flow={0})", BCVal)
                                    Case enumBCType.Depth
                                        s = s & String.Format("(Depth={0})", BCVal)
                                    Case enumBCType.Rating_Curve
                                        ' The rating curve shows DSAngle as a and the boundary
                                        ' value as b, on both passes.
                                        s = s & String.Format("(Rating Curve: a={0},b={1})", .DSAngle, BCVal)
                                    Case enumBCType.Rating_Table
                                        s = s & String.Format("(Rating Table) ERROR!")
                                    Case Else
                                        s = s + "(Unknown)"
                                End Select
                            End If
                        Else
                            s = """" + Path.GetFileName(FileName) + """\n"
                            ' With a file, the type alone is shown at the upstream end or when the
                            ' value is 0, except that a rating curve is flagged. Otherwise every
                            ' type is flagged ERROR, and an unlisted type adds nothing after the
                            ' file name.
                            If CDbl(BCVal) = 0 Or i = 2 Then
                                Select Case BCType
                                    Case enumBCType.Flow
                                        s = s + "(Flow)"
                                    Case enumBCType.Depth
                                        s = s + "(Depth)"
                                    Case enumBCType.Rating_Curve
                                        s = s + "(Rating Curve) ERROR!"
                                    Case enumBCType.Rating_Table
                                        s = s + "(Rating Table)"
                                    Case Else
                                        s = s + "(Unknown)"
                                End Select
                            Else
                                Select Case BCType
                                    Case enumBCType.Flow
                                        s = s & String.Format("(Flow={0}) ERROR!", BCVal)
                                    Case enumBCType.Depth
                                        s = s & String.Format("(Depth={0}) ERROR!", BCVal)
                                    Case enumBCType.Rating_Curve
                                        s = s & String.Format("(Rating Curve: a={0},b={1}) ERROR!", .DSAngle, BCVal)
                                    Case enumBCType.Rating_Table
                                        s = s & String.Format("(Rating Table) ERROR!")
                                End Select
                            End If
                        End If

                        ' In VB "\n" is a literal backslash and n, so the markers put in above
                        ' become real line breaks only here.
                        s = s.Replace("\n", vbCrLf)
                        Dim fntBC = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
                        DrawText(g, s, ScaledPicture.ScalePt(CSng(Choose(i, StartX, x)), y - 5, clsScaledPicture.ScaleUnits.UserToPixels),
                                 0, CType(Choose(i, StringAlignment.Far, StringAlignment.Near), StringAlignment), StringAlignment.Center, fntBC, Brushes.Black)
                        If i = 1 Then
                            ' Label widths are measured in pixels, converted to user units, and
                            ' push xmin left or xmax right, so the second pass in DrawNetwork
                            ' scales the diagram to include them.
                            xmin = Math.Min(StartX - ScaledPicture.ScaleDistX(g.MeasureString(s, fntBC).Width, clsScaledPicture.ScaleUnits.PixelsToUser), xmin)
                        Else
                            xmax = Math.Max(x + ScaledPicture.ScaleDistX(g.MeasureString(s, fntBC).Width, clsScaledPicture.ScaleUnits.PixelsToUser), xmax)
                        End If
                        fntBC.Dispose()
                    Next i


                    ' Level2 keeps this branch's row. Each tributary subtree advances the shared
                    ' level, so every tributary gets the next free row below everything drawn so
                    ' far. Example: this branch on row 0, its first tributary on row 1 and that
                    ' one's tributary on row 2; a second tributary here then takes row 3, and its
                    ' connector spans 3 rows.
                    Dim Level2 As Integer = level
                    For i As Integer = 0 To Hydro.NumBranches - 1
                        With Hydro.Branch(i)
                            If .DSBranch = BranchNum Then
                                Dim PenT As Pen
                                level += 1
                                Dim x2 As Integer = 0
                                ' x2 is the distance from StartX to the far edge of section
                                ' DSXSectNode, summed from the highest index down; if no index
                                ' matches, it becomes the full branch length. Example: lengths
                                ' 100, 200, 300 for indices 0, 1, 2 and DSXSectNode 1 give 300 +
                                ' 200 = 500.
                                For k As Integer = Hydro.Branch(BranchNum).NumXSects - 1 To 0 Step -1
                                    With Hydro.Branch(BranchNum).XSect(k)
                                        x2 = CInt(x2 + .Length)
                                        If Hydro.Branch(i).DSXSectNode = k Then Exit For
                                    End With
                                Next k
                                PenT = New Pen(Color.Blue)
                                PenT.DashStyle = Drawing2D.DashStyle.Dash
                                ' A dashed vertical connector rises from the tributary's row to
                                ' this branch's row at the junction, and the solid strokes below
                                ' form an arrowhead on this branch's row.
                                g.DrawLine(PenT, ScaledPicture.ScalePt(StartX + x2, 60 + level * yStep, clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(StartX + x2, 60 + level * yStep - yStep * (level - Level2), clsScaledPicture.ScaleUnits.UserToPixels))
                                PenT.DashStyle = Drawing2D.DashStyle.Solid
                                g.DrawLine(PenT, ScaledPicture.ScalePt(StartX + x2, 60 + level * yStep - yStep * (level - Level2), clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(StartX + x2 + SizeX / 2, 60 + level * yStep - yStep * (level - Level2) + 10, clsScaledPicture.ScaleUnits.UserToPixels))
                                g.DrawLine(PenT, ScaledPicture.ScalePt(StartX + x2, 60 + level * yStep - yStep * (level - Level2), clsScaledPicture.ScaleUnits.UserToPixels), ScaledPicture.ScalePt(StartX + x2 - SizeX / 2, 60 + level * yStep - yStep * (level - Level2) + 10, clsScaledPicture.ScaleUnits.UserToPixels))
                                PenT.Dispose()
                                ' The tributary starts at the junction's x, so its downstream end
                                ' sits under the section it joins.
                                DrawBranch(picNetwork, g, i, StartX + x2, AuxLat, AuxWit, AuxPow)
                            End If
                        End With
                    Next i
                End With
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub


    Friend Sub DrawNetwork(ByVal picNetwork As PictureBox)
        'Draws the system layout diagram
        Static InitG As Boolean = False
        ' A redraw asked for while one runs (the scroll bars' ValueChanged as their ranges are set)
        ' is left to the running one, whose Graphics is on bmpNetwork.
        If InitG Then Exit Sub Else InitG = True
        ' Every exit path, including the early Exit Subs, runs the Finally block, which clears the
        ' re-entry guard.
        Try
            Dim g As Graphics = Nothing
            Dim Zoom As Single
            ' With no branches there is nothing to draw, so the picture is cleared.
            If Project.NumBranchesH = 0 Then
                picNetwork.Image = Nothing
                Exit Sub
            End If
            'Open appropriate files
            If AuxLat Is Nothing Then
                ' Each auxiliary file is loaded only while its field is still Nothing, its name
                ' passes IsFilenameValid, and its checkbox is on. CheckState is used as a Boolean,
                ' so Indeterminate counts as on. A failed load unchecks the box, so DrawBranch
                ' draws no markers from that file.
                If IsFilenameValid(Project.LatFileH, enumFileMode.Read, False) Then
                    If chkLatInflows.CheckState Then
                        AuxLat = New clsAux(Project.LatFileH, enumFileType.LATH)
                        If Not LoadAuxFile(AuxLat, True, True) Then chkLatInflows.CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
                End If
            End If
            If AuxWit Is Nothing Then
                If IsFilenameValid(Project.WitFile, enumFileMode.Read, False) Then
                    If chkWithdrawals.CheckState Then
                        AuxWit = New clsAux(Project.WitFile, enumFileType.WIT)
                        If Not LoadAuxFile(AuxWit, True, True) Then chkWithdrawals.CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
                End If
            End If
            If AuxPow Is Nothing Then
                If IsFilenameValid(Project.PowFile, enumFileMode.Read, False) Then
                    If chkHeatLoads.CheckState Then
                        AuxPow = New clsAux(Project.PowFile, enumFileType.POW)
                        If Not LoadAuxFile(AuxPow, True, True) Then chkHeatLoads.CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
                End If
            End If
            ' These are provisional extents; DrawBranch grows xmin, xmax and ymax during the first
            ' pass.
            xmin = 0
            xmax = 100
            ymin = 0
            ymax = 1
            g = Nothing
            Zoom = 1.0!
            ' Zoom scales only the bitmap width, for example a 600-pixel box at 200% gives 1200
            ' pixels; the height follows the drawing's extent.
            If mnuDiagramZoom150.Checked Then
                Zoom = 1.5!
            ElseIf mnuDiagramZoom200.Checked Then
                Zoom = 2.0!
            ElseIf mnuDiagramZoom300.Checked Then
                Zoom = 3.0!
            ElseIf mnuDiagramZoom500.Checked Then
                Zoom = 5.0!
            ElseIf mnuDiagramZoom1000.Checked Then
                Zoom = 10.0!
            Else
                Zoom = 1.0!
            End If
            ' The first pass draws with the provisional extents and measures the real ones. The
            ' second rebuilds the bitmap with height ymax + 50 and scales over the measured
            ' extents. Only the second result is kept.
            For i As Integer = 1 To 2
                ' A Graphics must go before its bitmap: libgdiplus fails when a finalizer deletes
                ' one whose bitmap is already disposed.
                If g IsNot Nothing Then g.Dispose()
                If Not bmpNetwork Is Nothing Then bmpNetwork.Dispose()
                Dim w As Integer = CInt(picNetwork.Width * Zoom)
                Dim h As Integer = CInt(Math.Max(10, ymax + 50))
                ' If the Bitmap cannot be created, the width is halved and creation is retried,
                ' for example 8000, 4000, 2000. If it still fails at width 1, nothing is drawn and
                ' the method exits.
                Do
                    Try
                        bmpNetwork = New Bitmap(w, h)
                        Exit Do
                    Catch ex As Exception
                        If w <= 1 Then bmpNetwork = Nothing : Exit Sub
                        w = CInt(w / 2)
                    End Try
                Loop
                g = Graphics.FromImage(bmpNetwork)
                ' The DPI-based arguments keep a half-inch margin at any resolution, and 100
                ' further pixels are held back across the width.
                ScaledPicture = New clsScaledPicture(CInt(0.5 * g.DpiX), CInt(0.5 * g.DpiY), CInt(w - 0.5 * g.DpiX - 100), CInt(h - 0.5 * g.DpiY), xmin, ymin, xmax, ymax)

                ' level counts drawn branch rows; it is reset on each pass so the second pass lays
                ' rows out afresh.
                level = 0
                g.Clear(Color.White)
                With Hydro
                    For j As Integer = 0 To .NumBranches - 1
                        ' Each root, a branch with DSBranch -1, starts at x 0 on the next free
                        ' row. level already includes the rows its tributaries used.
                        If .Branch(j).DSBranch = -1 Then
                            DrawBranch(picNetwork, g, j, 0, AuxLat, AuxWit, AuxPow)
                            level += 1
                        End If
                    Next j
                End With
            Next i

            With vsNetwork
                ' The vertical bar works in bitmap pixels; its Value is used directly as the
                ' source y when copying below.
                .Minimum = CInt(ymin)
                .Maximum = CInt(Math.Max(ymin, ymax) + 100)
                .LargeChange = picNetwork.Height
                .SmallChange = CInt(.LargeChange / 10)
                .Refresh()
                .Visible = (.Minimum <> .Maximum)
            End With
            With hsNetwork
                .Minimum = CInt(xmin)
                ' The horizontal bar works in user units and is converted to pixels when copying.
                .Maximum = CInt(Math.Max(xmin, xmax))
                ' The large change is the width in view, as the vertical bar's is, so the last value
                ' shows the upstream end at every zoom.
                .LargeChange = CInt(ScaledPicture.ScaleDistX(picNetwork.Width, clsScaledPicture.ScaleUnits.PixelsToUser))
                .SmallChange = CInt(.LargeChange / 10)
                .Visible = (.Minimum <> .Maximum) And Not mnuDiagramZoomAuto.Checked
                ' When hidden, as under automatic zoom, the value returns to the minimum so the
                ' view starts at the left edge.
                If Not .Visible Then .Value = .Minimum
            End With

            ' Each drawn branch raises level exactly once, so a shortfall means some branch was
            ' never reached from a root through its DSBranch chain.
            If level <> Hydro.NumBranches Then
                WarningMsg("Warning: one or more orphan branches (those which do not ultimately flow into the main stem) were detected in the Network Diagram. Please examine your model structure.")
            End If

            With ScaledPicture
                ' One inch is DpiX pixels, converted to user distance and divided by 5280 to give
                ' miles, so user x units are feet. Example: 96 pixels mapping to 10560 gives "2
                ' mi". The label sits at the bottom left, at ymax + 50.
                DrawText(g, "Horizontal Scale: 1""=" & CStr(Math.Round(.ScaleDistX(1.0! * g.DpiX, clsScaledPicture.ScaleUnits.PixelsToUser) / 5280, 2)) & " mi", 0, CInt(.ScaleY(ymax + 50, clsScaledPicture.ScaleUnits.UserToPixels)), 0, StringAlignment.Near, StringAlignment.Far, Nothing, Nothing)
                Dim s As String
                If chkMetFiles.Checked And Project.NumMetFiles > 0 Then
                    s = ""
                    ' Each met file is reloaded on every redraw. The Node and NodeIntake of its
                    ' first entry are found by walking cumulative section counts. Example: with
                    ' branches of 10 and 8 sections, node 13 falls in the second (10 < 13 <= 18)
                    ' at index 13 - 10 - 1 = 2.
                    For k As Integer = 0 To Project.NumMetFiles - 1
                        Dim AuxMet As New clsAux(Project.MetFile(k), enumFileType.MET)
                        If LoadAuxFile(AuxMet, True, True) Then
                            s = s & String.Format("""{0}"": ", AuxMet.FileName)
                            Dim XSectNodeOld As Integer = 0
                            For k2 As Integer = 0 To Project.NumBranchesH - 1
                                If AuxMet.XSect(0).Node > XSectNodeOld And AuxMet.XSect(0).Node <= XSectNodeOld + Hydro.Branch(k2).NumXSects Then
                                    s = s & Hydro.Branch(k2).XSect(AuxMet.XSect(0).Node - XSectNodeOld - 1).Name & " to "
                                End If
                                If AuxMet.XSect(0).NodeIntake > XSectNodeOld And AuxMet.XSect(0).NodeIntake <= XSectNodeOld + Hydro.Branch(k2).NumXSects Then
                                    s = s & Hydro.Branch(k2).XSect(AuxMet.XSect(0).NodeIntake - XSectNodeOld - 1).Name & vbCrLf
                                End If
                                XSectNodeOld += Hydro.Branch(k2).NumXSects
                            Next k2
                        End If
                    Next k
                    ' The final character is dropped, and the list is right-aligned 10 pixels
                    ' inside the picture's width at the bottom.
                    If s.Length > 0 Then DrawText(g, s.Substring(0, s.Length - 1), picNetwork.Width - 10, CInt(.ScaleY(ymax + 50, clsScaledPicture.ScaleUnits.UserToPixels)), 0, StringAlignment.Far, StringAlignment.Far, Nothing, Nothing)
                End If
            End With

            Dim slideBitmap As Bitmap
            ' The visible bitmap matches the picture box. The source rectangle is offset by the
            ' scroll positions: the horizontal one converted from user units to pixels, the
            ' vertical one used as pixels.
            slideBitmap = New Bitmap(picNetwork.Width, picNetwork.Height)
            g.Dispose()
            g = Graphics.FromImage(slideBitmap)
            g.DrawImage(bmpNetwork,
                     0, 0,
                     New Rectangle(CInt(ScaledPicture.ScaleX(hsNetwork.Value, clsScaledPicture.ScaleUnits.UserToPixels)),
                                 vsNetwork.Value, slideBitmap.Width, slideBitmap.Height), GraphicsUnit.Pixel)
            g.Dispose()
            ' The old image is disposed only after the new one is assigned, so the picture box is
            ' never left holding a disposed bitmap.
            Dim oldImage As Image = picNetwork.Image
            picNetwork.Image = slideBitmap
            If Not oldImage Is Nothing Then oldImage.Dispose()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            InitG = False
        End Try
    End Sub

    Private Sub frmProject_ResizeEnd(sender As System.Object, e As EventArgs) Handles Me.Resize
        ' Redraws only while tab index 1 is selected, and it runs on every Resize event, not only
        ' at the end of a resize.
        If SSTabMain.SelectedIndex = 1 Then DrawNetwork(picDiagram)
    End Sub

    Private Sub hsNetwork_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsNetwork.ValueChanged, hsNetwork.ValueChanged
        ' Both scroll bars share this handler. Changes raised while DrawNetwork itself sets their
        ' ranges are dropped by its re-entry guard.
        DrawNetwork(picDiagram)
    End Sub

    Private Sub mnuOpen_Opening(sender As Object, e As CancelEventArgs) Handles mnuOpen.Opening
        ' One context menu serves several buttons. Items 2 to 4 are set by SourceControl: the
        ' btnBcfH, btnBcfQ and btnMet buttons get none of them, btnHnp gets items 2 and 3, and any
        ' other control gets all three.
        Dim cmnu As ContextMenuStrip = CType(sender, ContextMenuStrip)
        If cmnu.SourceControl Is btnBcfH Or cmnu.SourceControl Is btnBcfQ Or cmnu.SourceControl Is btnMet Then
            cmnu.Items(2).Enabled = False
            cmnu.Items(3).Enabled = False
            cmnu.Items(4).Enabled = False
        ElseIf cmnu.SourceControl Is btnHnp Then
            cmnu.Items(2).Enabled = True
            cmnu.Items(3).Enabled = True
            cmnu.Items(4).Enabled = False
        Else
            cmnu.Items(2).Enabled = True
            cmnu.Items(3).Enabled = True
            cmnu.Items(4).Enabled = True
        End If
        cmnu = Nothing
    End Sub

End Class
End Namespace
