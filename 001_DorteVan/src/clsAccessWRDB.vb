Namespace DorteVan
''' <summary>
''' Finds and starts the WRDB program (Run menu). Only the members the project form calls stand
''' here; they are written by a later issue.
''' </summary>
Friend Class clsAccessWRDB

    Friend Shared Function WRDBIsInstalled(ByRef Msg As String) As Boolean
        Throw New NotImplementedException("Start WRDB")
    End Function

    Friend Shared Sub LaunchWRDB()
        Throw New NotImplementedException("Start WRDB")
    End Sub

End Class
End Namespace
