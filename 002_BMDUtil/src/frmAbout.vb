' Fills an About dialog when it loads and offers two buttons, one to close it and one to launch
' the Windows system information tool. The text it shows is the app title, the version, the build
' time, whether the process is 32 or 64 bit, a description and a disclaimer. The build time is
' read from the assembly file's last write time, not from stored metadata.
Imports System.IO

Friend Class frmAbout

	Private Sub cmdSysInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSysInfo.Click
		StartSysInfo()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub

	Private Sub frmAbout_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        Me.Text = "About " & My.Application.Info.Title

        lblVersion.Text = String.Format("BMDUtil Version: {0}; Build Date: {1:MM/dd/yyyy HH:mm}; Platform: {2}",
                                        My.Application.Info.Version.ToString(4),
                                        File.GetLastWriteTime(Me.GetType.Assembly.Location),
                                        IIf(Environment.Is64BitProcess, "64 bit", "32 bit"))

		lblTitle.Text = My.Application.Info.Title
        ' VB does not treat "\n" as an escape, so the final Replace turns those two characters
        ' into real line breaks.
        lblDescription.Text =
            ("This program was developed to read, graph, and analyze BMD model output files. " &
                "It was developed by Jordan A. Example, Ph.D., P.E., of Northfield Hydro Consulting, " &
                "Rivertown, Stateland." &
                "\n\nThe author wishes to acknowledge Pat Sample of Region IV USEPA and the Riverbend " &
                "Water Authority (RWA) and its contractors, Alpha Consultants and Beta Engineers, for their " &
                "financial and technical support through RWA’s WMP projects, which were under the " &
                "direction and management of Dr. Casey R. Doe of RWA and Dr. Morgan T. Roe of Alpha/Beta.").Replace("\n", vbNewLine)
        lblDisclaimer.Text =
                "The user is responsible for verifying the correctness and applicability of all model inputs " &
                "and results."
		' Rescales control images for the current DPI after the labels are filled.
		AdjustControlImagesDpiScale(Me)

	End Sub

    Public Sub StartSysInfo()
        Dim SysInfoPath As String = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\" & "MSINFO32.EXE"

        If My.Computer.FileSystem.FileExists(SysInfoPath) Then
            Shell(SysInfoPath)
        Else
            ' The click handler does not catch this, so a missing file surfaces as an unhandled
            ' exception.
            Throw New FileNotFoundException("File not found.", SysInfoPath)
        End If
    End Sub

End Class
