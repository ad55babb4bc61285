' Stands in for the graph program Graph.exe, which DorteVan's auxiliary file editor starts as
' Graph.exe "<file>.Graph": shows the tables that the .Graph settings file lists through the WRDB
' graph window (WRDB.Graph.clsGraph). BMD tables are read with BMDUtil.exe's clsBMD, so this
' program is placed beside DorteVan.exe and BMDUtil.exe.
Module modGraph

    Sub Main(ByVal Args() As String)
        Application.EnableVisualStyles()
        Dim GraphFile As String = If(Args.Length > 0, Args(0), "")
        Call New WRDB.Graph.clsGraph().ShowGraph(Nothing, GraphFile, True, "Graph - " & IO.Path.GetFileName(GraphFile))
    End Sub

End Module
