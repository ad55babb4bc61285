Imports System.Threading.Tasks

Namespace DorteVan
''' <summary>
''' Sends a graph and its data to a spreadsheet. Only the member frmXSect calls stands here; the
''' export is written by a later issue.
''' </summary>
Friend Class clsExcel

    Friend Function ExportZedChartAsync(ByVal Zed As ZedGraph.ZedGraphControl, ByVal PaneNum As Integer, ByVal Title As String, ByVal XAxis As Object, ByVal YAxis As Object) As Task
        Throw New NotImplementedException("Export to Excel")
    End Function

End Class
End Namespace
