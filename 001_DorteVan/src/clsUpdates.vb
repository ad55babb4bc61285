Imports System.IO
Imports System.Text.RegularExpressions

Namespace DorteVan
''' <summary>
''' Checks an update location for a newer version of the program. The location is a folder that
''' offers installers named after the program and their version, e.g. "DorteVan 3.1.0.exe" or
''' "DorteVan_3.1.0.zip"; the highest version there is the one offered.
''' </summary>
Friend Class clsUpdates

    Friend Event Progress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal Text As String)
    Friend Event ProgressComplete()

    Private ReadOnly AppName As String
    Private ReadOnly Site As String

    Friend Sub New(ByVal AppName As String, ByVal Site As String)
        Me.AppName = AppName
        Me.Site = Site
    End Sub

    ''' <summary>
    ''' The version of the running program.
    ''' </summary>
    Friend ReadOnly Property CurrentVersion As Version
        Get
            Return GetType(clsUpdates).Assembly.GetName.Version
        End Get
    End Property

    ''' <summary>
    ''' Returns the highest version offered at UpdateLocation and its file, or Nothing if the location
    ''' cannot be read or offers none.
    ''' </summary>
    Friend Function NewestVersion(ByVal UpdateLocation As String, ByRef InstallFile As String) As Version
        Dim Newest As Version = Nothing
        If Not Directory.Exists(UpdateLocation) Then Return Nothing
        Dim rx As New Regex("^" & Regex.Escape(AppName) & "[ _-]v?(\d+(\.\d+){1,3})\.\w+$", RegexOptions.IgnoreCase)
        For Each f As String In Directory.GetFiles(UpdateLocation)
            Dim m As Match = rx.Match(Path.GetFileName(f))
            If m.Success Then
                Dim v As New Version(m.Groups(1).Value)
                If Newest Is Nothing OrElse v > Newest Then Newest = v : InstallFile = f
            End If
        Next
        Return Newest
    End Function

    ''' <summary>
    ''' Compares the running version with the newest one at UpdateLocation. If a newer one is offered
    ''' and the user agrees, its installer is copied to the temporary folder and ShutdownCommandline
    ''' names it, to be started when the program closes; then True is returned. ShowMessages also
    ''' reports when no update is found.
    ''' </summary>
    Friend Function UpdatesInstalled(ByVal UpdateLocation As String, ByVal ShowMessages As Boolean, ByRef ShutdownCommandline As String) As Boolean
        Try
            If String.IsNullOrEmpty(UpdateLocation) Then UpdateLocation = String.Format("http://{0}/Download/", Site)
            If UpdateLocation.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then UpdateLocation = New Uri(UpdateLocation).LocalPath
            Dim InstallFile As String = ""
            Dim Newest As Version = NewestVersion(UpdateLocation, InstallFile)
            If Newest Is Nothing Then
                If ShowMessages Then WarningMsg("No {0} versions were found at the update location {1}. You can change the location in the Preferences.", AppName, UpdateLocation.Replace("\", "\\"))
                Return False
            ElseIf Newest <= CurrentVersion Then
                If ShowMessages Then MessageBox.Show(String.Format("You have the latest version of {0} ({1}).", AppName, CurrentVersion), AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            If WarningMsg("Version {0} of {1} is available (you are running version {2}).\n\nDo you want to install it now? {1} will close and the installer will start.", Newest, AppName, CurrentVersion) <> DialogResult.OK Then Return False

            'Copy the installer so that it can run after the program has closed
            Dim LocalFile As String = Path.Combine(Path.GetTempPath, Path.GetFileName(InstallFile))
            Dim Buffer(65535) As Byte, Total As Long, n As Integer
            Using src As New FileStream(InstallFile, FileMode.Open, FileAccess.Read), dst As New FileStream(LocalFile, FileMode.Create)
                Do
                    n = src.Read(Buffer, 0, Buffer.Length)
                    If n = 0 Then Exit Do
                    dst.Write(Buffer, 0, n)
                    Total += n
                    RaiseEvent Progress(CInt(Total * 100 \ Math.Max(src.Length, 1)), 100, "Copying " & Path.GetFileName(InstallFile) & "...")
                Loop
            End Using
            RaiseEvent ProgressComplete()
            ShutdownCommandline = LocalFile
            Return True

        Catch ex As Exception
            RaiseEvent ProgressComplete()
            ErrorMsg("Unable to check for or copy the update.", ex)
            Return False
        End Try
    End Function

End Class
End Namespace
