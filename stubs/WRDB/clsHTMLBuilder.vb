' Stands in for the WRDB library's HTML report builder (WRDB.clsHTMLBuilder): builds an HTML page
' of paragraphs and tables piece by piece; ToString returns the whole page.
Imports System.Net
Imports System.Text

Public Class clsHTMLBuilder

    Public Enum enumFontSize
        N12pt
    End Enum

    Public Enum enumColors
        Black
        White
        Brown
    End Enum

    Public Enum enumAlign
        Center
    End Enum

    Public Enum enumWidthUnits
        Undefined
        Pixels
    End Enum

    Public Enum enumBorderStyle
        Solid
    End Enum

    Public Enum enumDividerStyle
        Solid
    End Enum

    Private ReadOnly sb As New StringBuilder
    Private ReadOnly CellAligns As New List(Of enumAlign)
    Private Divider As String = ""
    Private InHeading As Boolean = False, InRow As Boolean = False, ColIndex As Integer = 0

    Private Shared Function Css(ByVal Value As [Enum]) As String
        Return Value.ToString.ToLower
    End Function

    Private Shared Function WidthStyle(ByVal Width As Integer, ByVal Units As enumWidthUnits) As String
        Return If(Width = 0 OrElse Units = enumWidthUnits.Undefined, "", $"width:{Width}px;")
    End Function

    Private Sub CloseRow()
        If InHeading OrElse InRow Then sb.AppendLine("</tr>")
        InHeading = False : InRow = False
    End Sub

    Public Sub AppendFont(ByVal Size As enumFontSize, ByVal Color As enumColors)
        sb.AppendLine($"<div style=""font-size:{Size.ToString.Substring(1)};color:{Css(Color)}"">")
    End Sub

    Public Sub AppendFontEnd()
        sb.AppendLine("</div>")
    End Sub

    Public Sub AppendPara(ByVal Align As enumAlign, ByVal Text As String)
        sb.AppendLine($"<p style=""text-align:{Css(Align)}"">{WebUtility.HtmlEncode(Text)}</p>")
    End Sub

    Public Sub AppendTable(ByVal Width As Integer, ByVal Units As enumWidthUnits, ByVal Border As enumBorderStyle, ByVal BorderWidth As Integer,
                           ByVal Divider As enumDividerStyle, ByVal Align As enumAlign)
        CellAligns.Clear()
        Me.Divider = $"border:{BorderWidth}px {Css(Divider)};"
        Dim Margin As String = If(Align = enumAlign.Center, "margin-left:auto;margin-right:auto;", "")
        sb.AppendLine($"<table style=""{WidthStyle(Width, Units)}{Margin}border:{BorderWidth}px {Css(Border)};border-collapse:collapse"">")
    End Sub

    Public Sub AppendTableEnd()
        CloseRow()
        sb.AppendLine("</table>")
    End Sub

    ''' <summary>
    ''' Adds a column: its heading goes in the heading row, and CellAlign is used by the cells below it.
    ''' </summary>
    Public Sub AppendTableColumn(ByVal Heading As String, ByVal HeadAlign As enumAlign, ByVal CellAlign As enumAlign, ByVal Width As Integer,
                                 ByVal Units As enumWidthUnits, ByVal ForeColor As enumColors, ByVal BackColor As enumColors)
        If InRow Then CloseRow()
        If Not InHeading Then sb.Append("<tr>") : InHeading = True
        CellAligns.Add(CellAlign)
        sb.Append($"<th style=""text-align:{Css(HeadAlign)};{WidthStyle(Width, Units)}color:{Css(ForeColor)};background-color:{Css(BackColor)};{Divider}"">{WebUtility.HtmlEncode(Heading)}</th>")
    End Sub

    ''' <summary>
    ''' Adds a heading cell spanning ColSpan columns and RowSpan rows to the current row.
    ''' </summary>
    Public Sub AppendTableColumnHeading(ByVal Text As String, ByVal ColSpan As Integer, ByVal RowSpan As Integer, ByVal Width As Integer,
                                        ByVal Units As enumWidthUnits, ByVal ForeColor As enumColors, ByVal BackColor As enumColors)
        sb.Append($"<th colspan=""{ColSpan}"" rowspan=""{RowSpan}"" style=""text-align:center;{WidthStyle(Width, Units)}color:{Css(ForeColor)};background-color:{Css(BackColor)};{Divider}"">{WebUtility.HtmlEncode(Text)}</th>")
    End Sub

    ''' <summary>
    ''' With no cells, starts a row for AppendTableCell; with cells, adds a whole row of them.
    ''' </summary>
    Public Sub AppendTableRow(ByVal ParamArray Cells() As String)
        CloseRow()
        sb.Append("<tr>") : InRow = True : ColIndex = 0
        If Cells.Length = 0 Then Exit Sub
        For Each s As String In Cells
            AppendTableCell(s)
        Next
        CloseRow()
    End Sub

    Public Sub AppendTableRowEnd()
        CloseRow()
    End Sub

    Public Sub AppendTableCell(ByVal Text As String)
        AppendTableCell(If(ColIndex < CellAligns.Count, CellAligns(ColIndex), enumAlign.Center), 1, 1, Text)
    End Sub

    Public Sub AppendTableCell(ByVal Align As enumAlign, ByVal Text As String)
        AppendTableCell(Align, 1, 1, Text)
    End Sub

    Public Sub AppendTableCell(ByVal Align As enumAlign, ByVal RowSpan As Integer, ByVal ColSpan As Integer, ByVal Text As String)
        sb.Append($"<td rowspan=""{RowSpan}"" colspan=""{ColSpan}"" style=""text-align:{Css(Align)};{Divider}"">{WebUtility.HtmlEncode(Text)}</td>")
        ColIndex += ColSpan
    End Sub

    Public Overrides Function ToString() As String
        Return $"<html><body>{vbCrLf}{sb}</body></html>"
    End Function

End Class
