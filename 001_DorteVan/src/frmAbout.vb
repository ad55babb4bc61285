' Fills an About dialog when the form loads: the application title, its version and build time,
' version strings read from the Riv1H and Riv1Q libraries, a description and a disclaimer. OK
' closes the form; the system-information button runs MSINFO32.EXE through StartProcess and shows
' a message if that throws.
Namespace DorteVan
Friend Class frmAbout
  Inherits System.Windows.Forms.Form

  Private Sub cmdSysInfo_Click(sender As Object, e As EventArgs) Handles cmdSysInfo.Click
    StartSysInfo()
  End Sub

  Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
    Me.Close()
  End Sub

  Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Me.Text = "About " & My.Application.Info.Title

    ' The build date is the last-write time of the running assembly file, shown as month/day/year
    ' and 24-hour time.
    lblVersion.Text = String.Format("DorteVan Version: {0}; Build Date: {1:MM/dd/yyyy HH:mm}", My.Application.Info.Version.ToString(4), System.IO.File.GetLastWriteTime(Me.GetType.Assembly.Location))

    ' ReDim with upper bound 255 gives each buffer 256 elements, but only the first element of
    ' each is handed to the version calls.
    Dim ver As Integer() = Nothing
    ReDim ver(255)
    Dim verExtra As Integer() = Nothing
    ReDim verExtra(255)
    Dim str As String = "Unknown"
    ' Any exception from the library call or the string conversion leaves the label showing
    ' Unknown instead of stopping the form from loading.
    Try
      Riv1H_GetVersion(ver(0), verExtra(0))
      Call GetFortranString(ver, str)
    Catch ex As Exception
      str = "Unknown"
    End Try
    lblVersionRiv1H.Text = String.Format("Riv1H Version: {0}; Build Date: {1:MM/dd/yyyy HH:mm}", str, System.IO.File.GetLastWriteTime(My.Application.Info.DirectoryPath & "\Riv1H.dll"))
    ' The same buffers and str are reused for the second library; the Catch resets str so a
    ' failure here cannot show the first library's version.
    Try
      Riv1Q_GetVersion(ver(0), verExtra(0))
      Call GetFortranString(ver, str)
    Catch ex As Exception
      str = "Unknown"
    End Try
    lblVersionRiv1Q.Text = String.Format("Riv1Q Version: {0}; Build Date: {1:MM/dd/yyyy HH:mm}", str, System.IO.File.GetLastWriteTime(My.Application.Info.DirectoryPath & "\Riv1Q.dll"))

    Me.lblTitle.Text = My.Application.Info.Title
    ' VB string literals have no escape sequences, so each two-character \n is replaced with
    ' vbCrLf to split the description into paragraphs.
    Me.txtDescription.Text = "This program was developed to create, read, graph, and analyze DorteVan model input and output files as well as a variety of other data file formats to assist model calibration. It was developed by Alex Sample, Ph.D., P.E., of Sample Hydro Consulting, LLC, Springfield.\n\nThe project was sponsored by the State Water Quality Agency with significant technical guidance by Dr. Jordan Roe (RIP). Dr. Roe's expertise and energy drove many endeavors and positively impacted all his colleagues.\n\nDorteVan was funded in part by the Federal Partner Agency, Region IV, Capital City, with Pat Doe as the Technical Coordinator. The authors also thank Dr. Casey Lane, State Water Quality Agency, and Morgan Brook, Example Consultants, Inc., for their contributions to the project. The author also acknowledges the Example River Authority (ERA) and its contractors, Contractor One and Contractor Two, for their financial and technical support enhancing DorteVan through ERA’s WMP projects, which were under the direction and management of Dr. Taylor Smith of ERA and Dr. Jamie Park of Contractor One/Contractor Two.\n\nRiley Stone, Example Modeling Services, Inc., has been the primary developer of the Riv1H and Riv1Q computational code which forms the engine for DorteVan. His assistance in testing and development of this set of graphical tools is also gratefully acknowledged.".Replace("\n", vbCrLf)

    Me.lblDisclaimer.Text = "Note: this version has been carefully checked for computational accuracy. However, the Division or developer does not assume responsibility or liability for the application of this computer program. The user is responsible for verifying the correctness and applicability of all model inputs and results."

  End Sub

  ''' <summary>
  ''' Any exception from StartProcess is caught and reported in a message box instead of
  ''' propagating.
  ''' </summary>
  Public Sub StartSysInfo()
    Try
      Call StartProcess("MSINFO32.EXE", Nothing)
    Catch ex As Exception
      MessageBox.Show("Unable to run MSINFO32.EXE; use Windows to determine you current hardware and software configuration.")
    End Try
  End Sub
End Class
End Namespace
