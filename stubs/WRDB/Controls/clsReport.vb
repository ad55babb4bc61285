' Stands in for the WRDB.Controls clsReport: a printed report of text boxes, spaces and grids,
' printed or previewed through a PrintDocument, or written to a PDF file.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms

Namespace Controls

    ''' <summary>
    ''' The report is laid out when it is printed, so grids added before their rows are filled print
    ''' with those rows; a grid that is added again prints at each earlier addition as it was then.
    ''' In text, "\n" starts a new line, "\t" splits a line into left, centred and right parts, %d is
    ''' the date and %p the page number. A repeated text box added before any other item heads every
    ''' page; one added later is every page's footer.
    ''' </summary>
    Public Class clsReport

        Public Enum enumRepeatAllPages
            None
            ListOnly
            Footer
            HeaderOrFooter
            RepeatAllPages
            All
        End Enum

        Private Class TextItem
            Public Text As String, Font As Font, Color As Color, Align As HorizontalAlignment
        End Class

        Private Class GridItem
            Public Grid As DataGridView, Copy As DataGridView, ScaleToFit As Boolean, NoHeadings As Boolean, Widths As Single()
        End Class

        ''' <summary>A string at X, Y, or a line to X2, Y2 when Text is Nothing; in points.</summary>
        Private Class DrawItem
            Public Text As String, Font As Font, Color As Color, X As Single, Y As Single, X2 As Single, Y2 As Single
        End Class

        Private Doc As PrintDocument
        Private Items As New List(Of Object)
        Private Headers As New List(Of TextItem), Footers As New List(Of TextItem)
        Private Pages As List(Of List(Of DrawItem))
        Private PageIndex As Integer
        Private PaperW, PaperH, PageLeft, PageRight, PageTop, PageBottom, Y As Single
        Private g As Graphics

        Public Property ForceLandscape As Boolean

        Public Sub New(PrintDoc As PrintDocument)
            Doc = PrintDoc
        End Sub

        Public Sub AddTextbox(Text As String, FontSize As Single)
            AddTextbox(Text, New Font("Arial", FontSize, FontStyle.Bold), Color.Black, HorizontalAlignment.Left)
        End Sub

        Public Sub AddTextbox(Text As String, TextFont As Font, TextColor As Color, Alignment As HorizontalAlignment, Optional Repeat As enumRepeatAllPages = enumRepeatAllPages.None)
            Dim t As New TextItem With {.Text = Text, .Font = TextFont, .Color = TextColor, .Align = Alignment}
            If Repeat = enumRepeatAllPages.None Then
                Items.Add(t)
            ElseIf Items.Count = 0 Then
                Headers.Add(t)
            Else
                Footers.Add(t)
            End If
        End Sub

        Public Sub AddSpace(Inches As Single)
            Items.Add(Inches * 72)
        End Sub

        ''' <summary>
        ''' Adds a grid's visible rows and columns. ScaleToFit shrinks a grid wider than the page;
        ''' Landscape turns the report's pages; ColumnWidths (inches) fix the widths of the first columns.
        ''' </summary>
        Public Sub AddDataGridView(Grid As DataGridView, Optional ScaleToFit As Boolean = True, Optional Landscape As Boolean = False, Optional NoHeadings As Boolean = False, Optional ColumnWidths As Single() = Nothing)
            Items.Add(New GridItem With {.Grid = Grid, .Copy = Snapshot(Grid), .ScaleToFit = ScaleToFit, .NoHeadings = NoHeadings, .Widths = ColumnWidths})
            If Landscape Then ForceLandscape = True
        End Sub

#Region "Layout"

        Private Sub LayoutPages()
            Dim W As Single = 850, H As Single = 1100, M As New Margins(75, 75, 75, 75), Landscape As Boolean = ForceLandscape
            Try
                W = Doc.DefaultPageSettings.PaperSize.Width : H = Doc.DefaultPageSettings.PaperSize.Height
                M = Doc.DefaultPageSettings.Margins
                Landscape = Landscape OrElse Doc.DefaultPageSettings.Landscape
            Catch ex As Exception
                'no printer: US Letter
            End Try
            If Landscape Then
                Dim t As Single = W : W = H : H = t
            End If
            PaperW = W * 0.72F : PaperH = H * 0.72F
            PageLeft = M.Left * 0.72F : PageRight = PaperW - M.Right * 0.72F : PageTop = M.Top * 0.72F
            Dim FooterH As Single = Footers.Sum(Function(f) TextHeight(f))
            PageBottom = PaperH - M.Bottom * 0.72F - FooterH
            Pages = New List(Of List(Of DrawItem))
            Using bmp As New Bitmap(1, 1)
                g = Graphics.FromImage(bmp)
                NewPage()
                For Each Item As Object In Items
                    If TypeOf Item Is Single Then
                        Y += CSng(Item)
                        If Y > PageBottom Then NewPage()
                    ElseIf TypeOf Item Is TextItem Then
                        If Y + TextHeight(Item) > PageBottom AndAlso Pages(Pages.Count - 1).Count > 0 Then NewPage()
                        PutText(Item, Pages.Count)
                    Else
                        PutGrid(Item)
                    End If
                Next
                For p As Integer = 0 To Pages.Count - 1
                    Y = PageBottom
                    For Each f As TextItem In Footers
                        PutText(f, p + 1, Pages(p))
                    Next
                Next
                g.Dispose()
            End Using
        End Sub

        Private Sub NewPage()
            Pages.Add(New List(Of DrawItem))
            Y = PageTop
            For Each h As TextItem In Headers
                PutText(h, Pages.Count)
            Next
            If Headers.Count > 0 Then Y += 4
        End Sub

        Private Function ExpandText(t As TextItem, PageNo As Integer) As String()
            Return t.Text.Replace("\n", vbLf).Replace("\t", vbTab).Replace(vbCr, "").Replace("%d", Now.ToString("MM/dd/yy HH:mm")).Replace("%p", CStr(PageNo)).Split(ChrW(10))
        End Function

        Private Function TextHeight(t As TextItem) As Single
            Return ExpandText(t, 1).Length * t.Font.GetHeight(72)
        End Function

        Private Sub PutText(t As TextItem, PageNo As Integer, Optional Page As List(Of DrawItem) = Nothing)
            If Page Is Nothing Then Page = Pages(Pages.Count - 1)
            For Each Line As String In ExpandText(t, PageNo)
                Dim Parts() As String = Line.Split(ChrW(9))
                For i As Integer = 0 To Parts.Length - 1
                    If Parts(i) = "" Then Continue For
                    Dim Align As HorizontalAlignment = If(Parts.Length = 1, t.Align, CType(Choose(Math.Min(i, 2) + 1, HorizontalAlignment.Left, HorizontalAlignment.Center, HorizontalAlignment.Right), HorizontalAlignment))
                    Dim w As Single = Measure(Parts(i), t.Font)
                    Dim X As Single = If(Align = HorizontalAlignment.Left, PageLeft, If(Align = HorizontalAlignment.Right, PageRight - w, (PageLeft + PageRight - w) / 2))
                    Page.Add(New DrawItem With {.Text = Parts(i), .Font = t.Font, .Color = t.Color, .X = X, .Y = Y})
                Next
                Y += t.Font.GetHeight(72)
            Next
        End Sub

        ''' <summary>The grid as it is now: its styles, columns, rows and their values.</summary>
        Private Shared Function Snapshot(Grid As DataGridView) As DataGridView
            Dim s As New DataGridView With {.AllowUserToAddRows = False, .Font = Grid.Font, .ColumnHeadersVisible = Grid.ColumnHeadersVisible, .CellBorderStyle = Grid.CellBorderStyle,
                .DefaultCellStyle = Grid.DefaultCellStyle.Clone, .RowsDefaultCellStyle = Grid.RowsDefaultCellStyle.Clone, .AlternatingRowsDefaultCellStyle = Grid.AlternatingRowsDefaultCellStyle.Clone,
                .RowHeadersVisible = Grid.RowHeadersVisible}
            s.TopLeftHeaderCell.Value = Grid.TopLeftHeaderCell.Value
            For Each c As DataGridViewColumn In Grid.Columns
                s.Columns.Add(CType(c.Clone, DataGridViewColumn))
            Next
            For Each r As DataGridViewRow In Grid.Rows
                If r.IsNewRow Then Continue For
                Dim i As Integer = s.Rows.Add(CType(r.Clone, DataGridViewRow))
                For Each Cell As DataGridViewCell In r.Cells
                    s(Cell.ColumnIndex, i).Value = Cell.Value
                Next
            Next
            Return s
        End Function

        Private Sub PutGrid(gi As GridItem)
            Dim dgv As DataGridView = If(Items.Skip(Items.IndexOf(gi) + 1).OfType(Of GridItem).Any(Function(g) g.Grid Is gi.Grid), gi.Copy, gi.Grid)
            Dim Cols As List(Of DataGridViewColumn) = (From c As DataGridViewColumn In dgv.Columns Where c.Visible Order By c.DisplayIndex).ToList
            Dim Rows As List(Of DataGridViewRow) = (From r As DataGridViewRow In dgv.Rows Where r.Visible AndAlso Not r.IsNewRow).ToList
            If Cols.Count = 0 Then Exit Sub
            Dim HeadFont As New Font(dgv.Font, FontStyle.Bold)
            'row headers that the grid shows print first, headed by its top-left header cell; column widths given are the columns'
            Dim Skip As Integer = If(dgv.RowHeadersVisible AndAlso Rows.Any(Function(r) CellText(r.HeaderCell) <> ""), 0, 1)
            Dim Titles As List(Of String) = {Convert.ToString(dgv.TopLeftHeaderCell.Value)}.Concat(Cols.Select(Function(c) c.HeaderText)).Skip(Skip).ToList
            Dim CellOf As Func(Of DataGridViewRow, Integer, DataGridViewCell) = Function(r, k) If(k < 0, r.HeaderCell, r.Cells(Cols(k).Index))
            Dim Headings As Boolean = Not gi.NoHeadings AndAlso dgv.ColumnHeadersVisible AndAlso Titles.Any(Function(t) t <> "")
            Dim Lines As Boolean = dgv.CellBorderStyle <> DataGridViewCellBorderStyle.None
            Dim W(Titles.Count - 1) As Single
            For i As Integer = 0 To Titles.Count - 1
                Dim k As Integer = i + Skip - 1
                If gi.Widths IsNot Nothing AndAlso k >= 0 AndAlso k < gi.Widths.Length Then W(i) = gi.Widths(k) * 72 : Continue For
                If Headings Then W(i) = Measure(Titles(i), HeadFont)
                For Each r As DataGridViewRow In Rows
                    W(i) = Math.Max(W(i), Measure(CellText(CellOf(r, k)), CellOf(r, k).InheritedStyle.Font))
                Next
                W(i) += 6
            Next
            Dim Scale As Single = If(gi.ScaleToFit AndAlso W.Sum > PageRight - PageLeft, (PageRight - PageLeft) / W.Sum, 1)
            If Headings Then PutRow(Titles, Titles.Select(Function(t) HeadFont).ToList, Titles.Select(Function(t) DataGridViewContentAlignment.MiddleCenter).ToList, W, Scale, Lines)
            For Each r As DataGridViewRow In Rows
                Dim Cells As List(Of DataGridViewCell) = Enumerable.Range(Skip - 1, Titles.Count).Select(Function(k) CellOf(r, k)).ToList
                If Y + RowHeight(Cells.Select(Function(c) CellText(c)).ToList, Cells.Select(Function(c) c.InheritedStyle.Font).ToList, Scale) > PageBottom Then
                    NewPage()
                    If Headings Then PutRow(Titles, Titles.Select(Function(t) HeadFont).ToList, Titles.Select(Function(t) DataGridViewContentAlignment.MiddleCenter).ToList, W, Scale, Lines)
                End If
                PutRow(Cells.Select(Function(c) CellText(c)).ToList, Cells.Select(Function(c) c.InheritedStyle.Font).ToList, Cells.Select(Function(c) c.InheritedStyle.Alignment).ToList, W, Scale, Lines)
            Next
        End Sub

        ''' <summary>
        ''' The same font with its size in pixels: on a graphics in pixels scaled to points (or unscaled,
        ''' for measuring) it has its size in points. This is how text lays out in points on every
        ''' graphics, including libgdiplus, which ignores a page unit of points for text.
        ''' </summary>
        Private Shared Function PointFont(f As Font) As Font
            Return New Font(f.FontFamily, f.SizeInPoints, f.Style, GraphicsUnit.Pixel)
        End Function

        Private Function Measure(Text As String, f As Font) As Single
            Return g.MeasureString(Text, PointFont(f)).Width
        End Function

        Private Function CellText(Cell As DataGridViewCell) As String
            Return Convert.ToString(Cell.FormattedValue).Replace(vbCr, "")
        End Function

        Private Function RowHeight(Texts As List(Of String), Fonts As List(Of Font), Scale As Single) As Single
            Dim h As Single = 0
            For i As Integer = 0 To Texts.Count - 1
                h = Math.Max(h, Texts(i).Split(ChrW(10)).Length * Fonts(i).GetHeight(72) * Scale)
            Next
            Return h + 2
        End Function

        Private Sub PutRow(Texts As List(Of String), Fonts As List(Of Font), Aligns As List(Of DataGridViewContentAlignment), W() As Single, Scale As Single, Lines As Boolean)
            Dim Page As List(Of DrawItem) = Pages(Pages.Count - 1)
            Dim h As Single = RowHeight(Texts, Fonts, Scale), X As Single = PageLeft
            For i As Integer = 0 To Texts.Count - 1
                Dim cw As Single = W(i) * Scale
                If X + cw > PageRight + 1 Then cw = PageRight - X
                If cw <= 0 Then Exit For
                Dim f As Font = If(Scale < 1, New Font(Fonts(i).FontFamily, Fonts(i).SizeInPoints * Scale, Fonts(i).Style, GraphicsUnit.Point), Fonts(i))
                'text wider than its column is cut short
                Dim Text As String = Texts(i), tw As Single = Measure(Text, f)
                Do While Text <> "" AndAlso tw > cw - 2
                    Text = Text.Substring(0, Text.Length - 1) : tw = Measure(Text, f)
                Loop
                Dim Align As String = Aligns(i).ToString
                Dim tx As Single = If(Align.EndsWith("Right"), X + cw - tw - 1, If(Align.EndsWith("Center"), X + (cw - tw) / 2, X + 1))
                If Text <> "" Then Page.Add(New DrawItem With {.Text = Text, .Font = f, .Color = Color.Black, .X = tx, .Y = Y + 1})
                If Lines Then Page.Add(New DrawItem With {.X = X, .Y = Y, .X2 = X + cw, .Y2 = Y}) : Page.Add(New DrawItem With {.X = X, .Y = Y, .X2 = X, .Y2 = Y + h})
                X += cw
            Next
            If Lines Then Page.Add(New DrawItem With {.X = X, .Y = Y, .X2 = X, .Y2 = Y + h}) : Page.Add(New DrawItem With {.X = PageLeft, .Y = Y + h, .X2 = X, .Y2 = Y + h})
            Y += h
        End Sub

#End Region

#Region "Output"

        ''' <summary>Prints the report through its PrintDocument, first in a preview window when Preview.</summary>
        Public Sub PrintReport(Preview As Boolean)
            LayoutPages()
            AddHandler Doc.BeginPrint, AddressOf Doc_BeginPrint
            AddHandler Doc.QueryPageSettings, AddressOf Doc_QueryPageSettings
            AddHandler Doc.PrintPage, AddressOf Doc_PrintPage
            Try
                If Not Preview Then
                    Doc.Print()
                ElseIf Doc.PrinterSettings.IsValid Then
                    Using dlg As New PrintPreviewDialog With {.Document = Doc, .Width = 800, .Height = 700}
                        dlg.ShowDialog()
                    End Using
                Else
                    ShowPreview()
                End If
            Finally
                RemoveHandler Doc.BeginPrint, AddressOf Doc_BeginPrint
                RemoveHandler Doc.QueryPageSettings, AddressOf Doc_QueryPageSettings
                RemoveHandler Doc.PrintPage, AddressOf Doc_PrintPage
            End Try
        End Sub

        Private Sub Doc_BeginPrint(sender As Object, e As PrintEventArgs)
            PageIndex = 0
        End Sub

        Private Sub Doc_QueryPageSettings(sender As Object, e As QueryPageSettingsEventArgs)
            If ForceLandscape Then e.PageSettings.Landscape = True
        End Sub

        Private Sub Doc_PrintPage(sender As Object, e As PrintPageEventArgs)
            DrawPage(e.Graphics, PageIndex)
            PageIndex += 1
            e.HasMorePages = PageIndex < Pages.Count
        End Sub

        Private Sub DrawPage(Gr As Graphics, Page As Integer)
            Gr.PageUnit = GraphicsUnit.Pixel
            Gr.ScaleTransform(Gr.DpiX / 72, Gr.DpiY / 72)
            Using Pen As New Pen(Color.Black, 0.5)
                For Each d As DrawItem In Pages(Page)
                    If d.Text Is Nothing Then
                        Gr.DrawLine(Pen, d.X, d.Y, d.X2, d.Y2)
                    Else
                        Using Brush As New SolidBrush(d.Color)
                            Gr.DrawString(d.Text, PointFont(d.Font), Brush, d.X, d.Y)
                        End Using
                    End If
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Preview window for when the PrintDocument has no valid printer (the PrintPreviewDialog then
        ''' cannot render): shows the pages drawn on bitmaps, page by page.
        ''' </summary>
        Private Sub ShowPreview()
            Using frm As New Form With {.Text = "Print Preview", .Width = 850, .Height = 900, .StartPosition = FormStartPosition.CenterScreen}
                'for screen readers: the report's text, a line per text or cell
                frm.AccessibleDescription = String.Join(vbLf, From p In Pages, d In p Where d.Text IsNot Nothing Select d.Text)
                Dim pic As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize}
                Dim pnl As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.AppWorkspace}
                Dim bar As New ToolStrip, lbl As New ToolStripLabel, Page As Integer = 0
                Dim ShowPage As Action(Of Integer) = Sub(p)
                                                         Page = Math.Max(0, Math.Min(p, Pages.Count - 1))
                                                         Dim bmp As New Bitmap(CInt(PaperW * 96 / 72), CInt(PaperH * 96 / 72))
                                                         Using Gr As Graphics = Graphics.FromImage(bmp)
                                                             Gr.Clear(Color.White)
                                                             DrawPage(Gr, Page)
                                                         End Using
                                                         If pic.Image IsNot Nothing Then pic.Image.Dispose()
                                                         pic.Image = bmp
                                                         lbl.Text = String.Format("Page {0} of {1}", Page + 1, Pages.Count)
                                                     End Sub
                bar.Items.Add("&Print", Nothing, Sub()
                                                      Try
                                                          Doc.Print()
                                                      Catch ex As Exception
                                                          MessageBox.Show(ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                      End Try
                                                  End Sub)
                bar.Items.Add("< Pre&vious", Nothing, Sub() ShowPage(Page - 1))
                bar.Items.Add("&Next >", Nothing, Sub() ShowPage(Page + 1))
                bar.Items.Add(lbl)
                bar.Items.Add("&Close", Nothing, Sub() frm.Close())
                pnl.Controls.Add(pic)
                frm.Controls.Add(pnl)
                frm.Controls.Add(bar)
                ShowPage(0)
                frm.ShowDialog()
                pic.Image.Dispose()
            End Using
        End Sub

        ''' <summary>Asks for a file name and writes the report there as a PDF file; opens it afterwards when OpenAfterSave.</summary>
        Public Sub PrintReportToPDF(OpenAfterSave As Boolean)
            Dim FileName As String
            Using dlg As New SaveFileDialog With {.Title = "Save Report as PDF", .Filter = "PDF Files (*.pdf)|*.pdf|All Files (*.*)|*.*", .DefaultExt = "pdf"}
                If dlg.ShowDialog <> DialogResult.OK Then Exit Sub
                FileName = dlg.FileName
            End Using
            WritePDF(FileName)
            If OpenAfterSave Then
                Try
                    Process.Start(FileName)
                Catch ex As Exception
                    'no program is registered to show PDF files: the file stays written
                End Try
            End If
        End Sub

        ''' <summary>Writes the laid-out pages as a PDF file using the standard Helvetica fonts.</summary>
        Friend Sub WritePDF(FileName As String)
            LayoutPages()
            Dim N As Func(Of Single, String) = Function(v) v.ToString("0.##", CultureInfo.InvariantCulture)
            Dim Objs As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", "",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica-Bold /Encoding /WinAnsiEncoding >>"}
            Dim Kids As New List(Of String)
            For Each Page As List(Of DrawItem) In Pages
                Dim sb As New System.Text.StringBuilder("0.5 w 0 0 0 RG" & vbLf)
                For Each d As DrawItem In Page
                    If d.Text Is Nothing Then
                        sb.AppendFormat("{0} {1} m {2} {3} l S{4}", N(d.X), N(PaperH - d.Y), N(d.X2), N(PaperH - d.Y2), vbLf)
                        Continue For
                    End If
                    Dim Size As Single = d.Font.SizeInPoints, LineY As Single = d.Y
                    For Each Line As String In d.Text.Split(ChrW(10))
                        sb.AppendFormat("BT /F{0} {1} Tf {2} {3} {4} rg {5} {6} Td ({7}) Tj ET{8}", If(d.Font.Bold, 2, 1), N(Size), N(d.Color.R / 255.0F), N(d.Color.G / 255.0F), N(d.Color.B / 255.0F),
                                        N(d.X), N(PaperH - LineY - Size * 0.9F), Line.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)"), vbLf)
                        LineY += d.Font.GetHeight(72)
                    Next
                Next
                Dim Content As String = sb.ToString
                Objs.Add(String.Format("<< /Length {0} >>{1}stream{1}{2}endstream", Latin1.GetByteCount(Content), vbLf, Content))
                Objs.Add(String.Format("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0} {1}] /Resources << /Font << /F1 3 0 R /F2 4 0 R >> >> /Contents {2} 0 R >>", N(PaperW), N(PaperH), Objs.Count))
                Kids.Add(Objs.Count & " 0 R")
            Next
            Objs(1) = String.Format("<< /Type /Pages /Kids [{0}] /Count {1} >>", String.Join(" ", Kids), Kids.Count)
            Using fs As New FileStream(FileName, FileMode.Create)
                Dim Write As Action(Of String) = Sub(s) fs.Write(Latin1.GetBytes(s), 0, Latin1.GetByteCount(s))
                Dim Offsets As New List(Of Long)
                Write("%PDF-1.4" & vbLf)
                For i As Integer = 0 To Objs.Count - 1
                    Offsets.Add(fs.Position)
                    Write(String.Format("{0} 0 obj{1}{2}{1}endobj{1}", i + 1, vbLf, Objs(i)))
                Next
                Dim XRef As Long = fs.Position
                Write(String.Format("xref{0}0 {1}{0}0000000000 65535 f {0}", vbLf, Objs.Count + 1))
                For Each o As Long In Offsets
                    Write(o.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                Write(String.Format("trailer{0}<< /Size {1} /Root 1 0 R >>{0}startxref{0}{2}{0}%%EOF{0}", vbLf, Objs.Count + 1, XRef))
            End Using
        End Sub

        Private ReadOnly Property Latin1 As System.Text.Encoding
            Get
                Return System.Text.Encoding.GetEncoding(28591)
            End Get
        End Property

#End Region

    End Class

End Namespace
