' Stands in for the WRDB graphing program (WRDB.Graph.clsGraph): shows the graphs that a .Graph
' settings file describes, drawn with ZedGraph.
Namespace Graph

    Public Class clsGraph

        ''' <summary>
        ''' Shows the graphs of GraphFile ("" gives an empty graph) in a window titled Title.
        ''' </summary>
        Public Sub ShowGraph(ByVal Owner As Object, ByVal GraphFile As String, ByVal Modal As Boolean, ByVal Title As String)
            Throw New NotImplementedException
        End Sub

    End Class

End Namespace
