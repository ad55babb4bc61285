' Stands in for the WRDB.Controls clsReport: a printed report of text boxes, spaces and grids,
' printed or previewed through a PrintDocument, or written to a PDF file.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Controls

    Public Class clsReport

        Public Enum enumRepeatAllPages
            None
            ListOnly
            Footer
            HeaderOrFooter
            RepeatAllPages
            All
        End Enum

        Private Doc As PrintDocument

        Public Property ForceLandscape As Boolean

        Public Sub New(PrintDoc As PrintDocument)
            Doc = PrintDoc
        End Sub

        Public Sub AddTextbox(Text As String, FontSize As Single)
        End Sub

        Public Sub AddTextbox(Text As String, TextFont As Font, TextColor As Color, Alignment As HorizontalAlignment, Optional Repeat As enumRepeatAllPages = enumRepeatAllPages.None)
        End Sub

        Public Sub AddSpace(Inches As Single)
        End Sub

        Public Sub AddDataGridView(Grid As DataGridView, Optional ScaleToFit As Boolean = True, Optional Landscape As Boolean = False, Optional NoHeadings As Boolean = False, Optional ColumnWidths As Single() = Nothing)
        End Sub

        Public Sub PrintReport(Preview As Boolean)
        End Sub

        Public Sub PrintReportToPDF(OpenAfterSave As Boolean)
        End Sub

    End Class

End Namespace
