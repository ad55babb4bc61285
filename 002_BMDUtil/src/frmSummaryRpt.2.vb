Imports System.Net
Imports System.Text.RegularExpressions

Partial Public Class frmSummaryRpt

    ''' <summary>
    ''' The page last built, which Copy puts on the clipboard.
    ''' </summary>
    Friend ReportHTML As String = ""
    Friend txtReport As TextBox

    ''' <summary>
    ''' Mono's WebBrowser has no page engine: a page given to DocumentText is neither shown nor kept.
    ''' There the report is shown instead in a text box in the browser's place, one line per
    ''' paragraph or table row, the cells separated by tabs.
    ''' </summary>
    Private Sub ShowReport(Html As String)
        ReportHTML = Html
        rptHTML.DocumentText = Html
        If Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        If txtReport Is Nothing Then
            txtReport = New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
            TableLayoutPanel1.Controls.Remove(rptHTML)
            TableLayoutPanel1.Controls.Add(txtReport, 0, 1)
        End If
        Dim Lines As String = WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(Html, "</t[dh]>", vbTab), "<[^>]*>", ""))
        txtReport.Text = String.Join(vbCrLf, Lines.Split(vbLf).Select(Function(s) s.TrimEnd).Where(Function(s) s <> ""))
    End Sub

End Class
