Namespace DorteVan
''' <summary>
''' Finds and starts the WRDB program (Run menu). Its installer records the program's folder in
''' the registry (HKEY_LOCAL_MACHINE\SOFTWARE\WRDB, InstallDir); WRDB.exe must be there.
''' </summary>
Friend Class clsAccessWRDB

    Private Shared Function WRDBProgram() As String
        Dim Folder As String = TryCast(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\WRDB", "InstallDir", Nothing), String)
        Return If(String.IsNullOrEmpty(Folder), "", IO.Path.Combine(Folder, "WRDB.exe"))
    End Function

    ''' <summary>
    ''' True if the WRDB program is installed; otherwise Msg says that it is not.
    ''' </summary>
    Friend Shared Function WRDBIsInstalled(ByRef Msg As String) As Boolean
        If IO.File.Exists(WRDBProgram()) Then Return True
        Msg = "The Water Resources Database (WRDB) program is not installed on this computer. Install WRDB to manage the observed data used to build input files and calibrate the model."
        Return False
    End Function

    Friend Shared Sub LaunchWRDB()
        StartProcess(WRDBProgram(), Nothing)
    End Sub

End Class
End Namespace
