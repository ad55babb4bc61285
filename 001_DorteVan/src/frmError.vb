' Shows an error dialog and writes an error log entry. The constructor stores the caller's text,
' the exception and a log path next to the executing assembly, and fills the heading and version
' labels. On load, the form builds the on-screen text and a longer log entry from those labels,
' appends the entry to the log file, and focuses the close button. The link handlers reuse that
' entry, the exception and the log path, so they depend on load having run.
Imports System.IO
Imports System.Reflection

Namespace DorteVan
Public Class frmError
    Private _ErrorText As String
    Private _FullMsg As String
    Private _Ex As Exception
    Private _LogFile As String

    Public Sub New(ErrorText As String, Ex As Exception)
        InitializeComponent()
        Dim Ver As Version = Assembly.GetExecutingAssembly.GetName.Version
        lblHeading.Text = StringFormat("An error has occurred in DorteVan at {0:MM/dd/yyyy HH:mm}", Now)
        lblVersion.Text = StringFormat("Assembly: {4}; Version: {0}.{1}.{2}.{3}.", Ver.Major, Ver.Minor, Ver.Build, Ver.Revision, Assembly.GetExecutingAssembly.GetName.Name)
        Ver = Nothing
        _ErrorText = ErrorText
        _Ex = Ex
        ' The log file is Error.log in the folder that holds the executing assembly.
        _LogFile = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location) & "\Error.log"
    End Sub
    Private Sub frmError_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'build error message text
        Dim Border As String = "".PadRight(80, "="c)
        Dim Separator As String = "".PadRight(80, "_"c)

        ' VB strings have no escape sequences, so the literal two-character "\n" and "\t" in the
        ' caller's text are turned into real line breaks and tabs here.
        Me.txtErrorMsg.Text = _ErrorText.Replace("\n", vbNewLine).Replace("\t", vbTab)
        _FullMsg = String.Format("{0}\n\n{1}\n\n{2}\n\n{3}\n\n", Border, lblHeading.Text, lblVersion.Text,
                                     _ErrorText).Replace("\n", vbNewLine).Replace("\t", vbTab)

        ' With no exception, the details link is hidden, since lnkDetail_Click reads _Ex.
        If _Ex Is Nothing Then
            Me.lnkDetail.Visible = False
        Else
            ' CRLF becomes CR, then every CR becomes CRLF, so "a" CRLF "b" CR "c" ends with CRLF
            ' after both a and b.
            Me.txtErrorMsg.Text &= String.Format("\n\nError Message:\n\n{0}",
                                                 _Ex.Message.Replace(vbCrLf, vbCr).Replace(vbCr, vbCrLf)).Replace("\n", vbNewLine)
            Dim Ass As Assembly = Assembly.GetExecutingAssembly
            _FullMsg &= String.Format("{0}\n\nInformation about the executing assembly:\n\nFull Name: {1}\nVersion: {2}\nLast Updated: {3:MM/dd/yyyy HH:mm}\n\n", Separator, Ass.Location, Ass.GetName.Version.ToString, File.GetLastWriteTime(Ass.Location)).Replace("\n", vbNewLine)
            Ass = Nothing
            _FullMsg &= String.Format("{0}\n\nThe detailed error message was:\n\n{1}\n\n", Separator, _Ex.ToString).Replace("\n", vbNewLine)
        End If
        'save the log file
        Dim strm As New StreamWriter(_LogFile, True)
        strm.WriteLine(_FullMsg)
        strm.Close()
        strm.Dispose()
        Me.btnClose.Select()
    End Sub
    Private Sub lnkCopy_Click(sender As Object, e As EventArgs) Handles lnkCopy.Click
        Try
            ' Passing False means the text is not kept on the clipboard after the application
            ' exits.
            Clipboard.SetDataObject(_FullMsg, False)
        Catch Ex As Exception
            MessageBox.Show("Unable to copy to clipboard.", "DorteVan Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkDetail_Click(sender As Object, e As EventArgs) Handles lnkDetail.Click
        MessageBox.Show(StringFormat(_Ex.ToString), "DorteVan Error Details", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub lnkLogFile_Click(sender As Object, e As EventArgs) Handles lnkLogFile.Click
        StartProcess(_LogFile, Nothing)
    End Sub

End Class
End Namespace
