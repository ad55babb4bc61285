' Shows a modal error report and appends it to a log file in the user's application data folder.
' The shared ErrorMsg entry points first turn timeouts, out-of-memory errors and cancellations
' into warnings, and only build this form for other errors. The constructor stores the message and
' exception. The Load handler then builds the detail text from filtered stack traces, inner
' exceptions and project details, displays it and writes the log. The copy and detail links reuse
' the strings built in Load, so they depend on Load having run.
Imports System.IO
Imports WRDB.Data

Public Class frmError

    Private _ErrorDetails As String = "", _PreferenceList As String = ""
    Private ReadOnly _ErrorText As String = ""
    Private _Ex As Exception = Nothing, _FullMsg As String = ""
    Private ReadOnly _LogFile As String = "", _Project As clsProject = Nothing

    Public Sub New(ErrorText As String, Ex As Exception, Project As clsProject)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not DesignMode Then
            Dim sAssembly = My.Application.Info.AssemblyName, oVersion = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version
            lblHeading.Text = $"An error has occurred in WRDB at {Now:g}"
            lblVersion.Text = $"Assembly: {sAssembly}; Version: {oVersion.ToString(4)}"
            oVersion = Nothing
            ' Caller text gets a ": " separator only when it is non-empty. Exception.ToString
            ' already includes the type, message and stack trace, and the message is then repeated
            ' after it.
            _ErrorText = IIf(ErrorText = "", "", ErrorText & ": ") & If(Ex Is Nothing, "", Ex.ToString & ": " & Ex.Message.ToFmt)
            _Ex = Ex
            ' This one file is appended to by every error dialog that loads.
            _LogFile = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Error.log"
            _Project = Project
        End If

    End Sub

    Public Shared Sub ErrorMsg(Optional ErrorText As String = "", Optional SQLString As String = "", Optional ex As Exception = Nothing, Optional Project As clsProject = Nothing)

        ' The SQL statement is added after the message only when SQLString is non-empty.
        ErrorMsg($"{ErrorText}" & IIf(SQLString = "", "", $"\n\nThe SQL statement was:\n\n{SQLString}\n\n"), ex, Project)

    End Sub

    ''' <summary>
    ''' The order of the checks matters. A timeout is tested before the general cancellation and
    ''' message-text checks. Only an error that none of the checks catches gets the full dialog and
    ''' a log entry.
    ''' </summary>
    Public Shared Sub ErrorMsg(Optional ErrorText As String = "", Optional ex As Exception = Nothing, Optional Project As clsProject = Nothing)

        ' Display error message and return to allow the program to continue...

        'On a timeout exception we don't want the error stack -- we just want a warning about a timeout and how the user can change their timeout setting...
        If IsTimeoutException(ex) Then
            WarningMsg(DbSqlException.TimeoutMsg(ex), "", Nothing, False, "WRDB Warning")
        ElseIf TypeOf ex Is OutOfMemoryException Then
            WarningMsg("Available system memory is insufficient to complete this operation. Please reduce the number of records selected and try again.", "", ex, False, "WRDB Warning")
        ElseIf TypeOf ex Is OperationCanceledException OrElse (ex IsNot Nothing AndAlso (ex.Message.Contains("The wait operation timed out") OrElse ex.Message.Contains("cancelled by user"))) Then
            WarningMsg("Background task was successfully cancelled or a database timeout has occurred (you can increase your database timeout setting using Project or Application Preferences).", "", Nothing, False, "WRDB Warning")
        Else
            Beep()
            ' The Using block disposes the form once the modal dialog closes.
            Using frm As New frmError(ErrorText, ex, Project)
                frm.ShowDialog()
            End Using
        End If

    End Sub

    Private Sub frmError_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Not DesignMode Then
            ' This pairs with SaveWindowPos in FormClosed, which uses the same "WRDB6" key.
            GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

            Dim BigSpacer As String = "".PadRight(80, "="), SmallSpacer = "".PadRight(50, "~")

            txtErrorMsg.Text = _ErrorText.ToFmt
            _FullMsg = $"{BigSpacer}\n\n{lblHeading.Text}\n{lblVersion.Text}\n\n{_ErrorText}\n".ToFmt
            ' With no exception, _ErrorDetails stays empty, so only the message is shown and
            ' logged.
            If _Ex Is Nothing Then
                lnkDetail.Visible = False
            Else
                Dim oAssembly = System.Reflection.Assembly.GetExecutingAssembly
                ' Assembly location, version and file time go only into _FullMsg, which feeds the
                ' log and the clipboard, not the text box.
                _FullMsg &= $"\n{SmallSpacer}\n\nInformation about the executing assembly:\nFull Name: {oAssembly.Location.Replace("\", "\\")}\nVersion: {oAssembly.GetName().Version}\nLast Updated: {File.GetLastWriteTime(oAssembly.Location):g}".ToFmt
                oAssembly = Nothing
                Dim oDetail As New Text.StringBuilder
                oDetail.AppendLine("Location where error occurred:")
                oDetail.AppendLine()
                If _Ex.StackTrace IsNot Nothing Then oDetail.AppendLine(ParseStackTrace(_Ex.StackTrace))
                oDetail.AppendLine()
                oDetail.AppendLine("Additional stack trace information:")
                oDetail.AppendLine()
                ' Environment.StackTrace is the stack at the moment the form loads, meaning the
                ' path through ErrorMsg. It is not where the exception was thrown.
                oDetail.AppendLine(ParseStackTrace(Environment.StackTrace))
                _ErrorDetails = $"\n\n{SmallSpacer}\n\n{oDetail.ToString}".ToFmt
                ' This walks inward, replacing _Ex at each step, so after the loop _Ex holds the
                ' innermost exception.
                Do Until _Ex.InnerException Is Nothing
                    _Ex = _Ex.InnerException
                    _ErrorDetails &= $"{SmallSpacer}\n\nThe next level inner exception was:\n\n{_Ex.Message}\n\n".ToFmt
                    If _Ex.StackTrace IsNot Nothing Then _ErrorDetails &= "Stack trace information:\n\n" & $"{ParseStackTrace(_Ex.StackTrace)}\n\n".ToFmt
                Loop

                ' Project details are added only when there was an exception and the project has a
                ' database.
                If _Project IsNot Nothing AndAlso _Project.DB IsNot Nothing Then
                    With _Project.DB
                        _ErrorDetails &= $"{SmallSpacer}\n\nProject details:\n\nProject Name: {_Project.Name}\nDatabase Type: {.DatabaseType.ToString}\nData Source: {.DataSource}\nDatabase Name: {.DatabaseName}\n".ToFmt

                        ' Preferences are shown in the text box but are never added to _FullMsg,
                        ' so the log and the clipboard omit them.
                        _PreferenceList = $"\nProject Preferences:\n\n{_Project.GetPreferences}\n".ToFmt
                    End With
                End If
            End If

            With txtErrorMsg
                .Text &= _ErrorDetails & _PreferenceList
            End With

            _FullMsg &= _ErrorDetails

            Dim SW As StreamWriter
            ' True opens the file in append mode, creating it if it is missing.
            SW = New StreamWriter(_LogFile, True)
            SW.WriteLine(_FullMsg)
            SW.Close()
            SW.Dispose()

            btnClose.Select()
        End If

    End Sub

    Private Sub lnkCopy_Click(sender As Object, e As EventArgs) Handles lnkCopy.Click

        'This handles whether or not clipboard is accessible (WindowsXP Remote Desktop issue)...
        Try
            ' Passing False means the copied text is not kept on the clipboard after the
            ' application exits.
            Clipboard.SetDataObject(_FullMsg, False) 'Alternative call to SetText for WindowsXP issue (arg2=False)...
        Catch ex As Exception
            MessageBox.Show("Unable to copy to clipboard.", "WRDB Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lnkDetail_Click(sender As Object, e As EventArgs) Handles lnkDetail.Click

        ' This shows only the stack and inner-exception details, without the heading message.
        MessageBox.Show(_ErrorDetails, "WRDB Error Details", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Private Sub lnkLogFile_Click(sender As Object, e As EventArgs) Handles lnkLogFile.Click

        StartProcess(_LogFile, Nothing)

    End Sub

    Private Function ParseStackTrace(StackTrace As String) As String

        Dim oParsed As New Text.StringBuilder, aryTrace = StackTrace.Split(vbCrLf)
        For Each line In aryTrace
            'Strip whitespace
            line = line.Trim()

            'Detect lines we don't want to add into our stack trace
            If line.StartsWith("at System") Or line.StartsWith("at Interop") Then Continue For

            'Detect token - no point in parsing lines that don't contain line numbers
            If line.Contains(":line ") = False Then Continue For

            'Remove path names
            Dim pathStart = line.Trim().IndexOf(" in C:\")
            Dim lineNumber = line.IndexOf(":line")
            ' Substring(3) skips the leading "at ". The line was already trimmed, so pathStart
            ' lines up with the untrimmed indices.
            If pathStart <> -1 AndAlso lineNumber <> -1 Then line = line.Substring(3, pathStart - 3) & " at " & line.Substring(lineNumber + 1, line.Length - (lineNumber + 1))
            oParsed.AppendLine(line)
        Next line
        Return oParsed.ToString()

    End Function

    Private Sub chkWordWrap_CheckedChanged(sender As Object, e As EventArgs) Handles chkWordWrap.CheckedChanged

        txtErrorMsg.WordWrap = chkWordWrap.Checked

    End Sub

    Private Sub frmError_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Saves the window position that Load restores under the same key.
        SaveWindowPos("WRDB6", Me)

    End Sub

End Class
