Namespace DorteVan
Module modCommon

    ''' <summary>
    ''' Shared by the recursive ExtractHelpInfo calls; it is opened and closed only at the Form
    ''' level.
    ''' </summary>
    Public sw As System.IO.StreamWriter

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub DrawText(ByVal g As Graphics, _
                         ByVal Text As String, _
                         ByVal X As Integer, _
                         ByVal Y As Integer, _
                         Optional ByVal AngleCCW As Single = 0, _
                         Optional ByVal HorizontalAlignment As StringAlignment = Drawing.StringAlignment.Near, _
                         Optional ByVal VerticalAlignment As StringAlignment = Drawing.StringAlignment.Near, _
                         Optional ByVal Font As Font = Nothing, _
                         Optional ByVal Brush As Brush = Nothing)
        Dim OwnFont As Boolean = Font Is Nothing
        Dim OwnBrush As Boolean = Brush Is Nothing
        If Font Is Nothing Then
            ' A new Font and Brush are created on every call that omits them.
            Font = New Font("Arial", 10)
        End If
        If Brush Is Nothing Then
            Brush = New SolidBrush(Color.Black)
        End If

        ' Save and Restore keep the transform from leaking into the caller's Graphics.
        Dim State As System.Drawing.Drawing2D.GraphicsState = g.Save()
        ' Translation is appended and the rotation is prepended, so the text is rotated about its
        ' own origin and then moved to (X, Y). It turns about the anchor point. The angle is
        ' negated because GDI+ rotates clockwise with y pointing down; a positive AngleCCW turns
        ' the text counter-clockwise on screen.
        g.TranslateTransform(X, Y, System.Drawing.Drawing2D.MatrixOrder.Append)
        g.RotateTransform(-AngleCCW)

        Dim sf As New StringFormat
        sf.Alignment = HorizontalAlignment
        sf.LineAlignment = VerticalAlignment
        g.DrawString(Text, Font, Brush, 0, 0, sf)

        g.Restore(State)
        sf.Dispose()
        If OwnFont Then Font.Dispose()
        If OwnBrush Then Brush.Dispose()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub DrawText(ByVal g As Graphics, _
                        ByVal Text As String, _
                        ByVal Pt As PointF, _
                        Optional ByVal AngleCCW As Single = 0, _
                        Optional ByVal HorizontalAlignment As StringAlignment = Drawing.StringAlignment.Near, _
                        Optional ByVal VerticalAlignment As StringAlignment = Drawing.StringAlignment.Near, _
                        Optional ByVal Font As Font = Nothing, _
                        Optional ByVal Brush As Brush = Nothing)
        DrawText(g, Text, Pt.X, Pt.Y, AngleCCW, HorizontalAlignment, VerticalAlignment, Font, Brush)
    End Sub

    Function ItemIn(ByVal Target As Object, ByVal ParamArray Items() As Object) As Boolean
        Dim i As Object
        For Each i In Items
            ' Object operands use late-bound VB comparison, with its conversion rules rather than
            ' reference equality.
            If Target = i Then
                Return True
            End If
        Next
        Return False
    End Function

    Function FormIsLoaded(ByRef FormName As String) As Boolean
        Dim f As Form
        For Each f In Application.OpenForms
            If f.Name = FormName Then Return True
        Next
        Return False
    End Function

    Public Sub ErrorMsg(Optional ByVal ErrorText As String = "", _
                        Optional ByVal ex As Exception = Nothing)
        Beep()
        ' This clears any wait cursor left by WriteProgress before the dialog opens.
        Application.UseWaitCursor = False
        If ErrorText = "" Then
            ErrorText = "Notice: an error has occurred in DorteVan which prevented the current operation from " & _
                "successfully completing. The error may be due to invalid input on your part " & _
                "or a programming issue. Click 'Show Detailed Error Message' to get a clue " & _
                "to the problem. You can retry the operation, paying careful attention to the " & _
                "steps leading up to the problem. Then click 'Copy Error to Clipboard' and " & _
                "paste it in an email message, along with supporting information, to someone " & _
                "who may be able to assist you (see 'Mail Tech Support' on the main form's Help menu)."
        End If
        ' The first Replace turns CRLF into CR and the second turns every CR into CRLF, so both
        ' CRLF and a bare CR end as CRLF. For example "a" CRLF "b" CR "c" becomes "a" CRLF "b"
        ' CRLF "c". A bare LF is left as it is.
        Using f As frmError = New frmError(ErrorText.Replace(vbCrLf, vbCr).Replace(vbCr, vbCrLf), ex)
            f.ShowDialog()
        End Using
    End Sub

    Friend Function StringFormat(ByVal FormatString As String, _
                                 ByVal ParamArray Arguments() As Object) As String
        'Wrapper for string format:
        '   Does string formatting
        '   Formats and returns FormatString
        'Also translates double backslashes (\\) to single backslash
        'and translates \n and \t to CR and tab

        If Arguments.Length = 0 Then
            'No arguments -- return Text unchanged
            StringFormat = FormatString

        Else 'Has arguments
            ' String.Format runs only when arguments are given, so text with literal braces and no
            ' arguments is returned untouched. "\\" is hidden as a backtick before the escapes are
            ' replaced. For example "C:\\new" becomes "C:\new" rather than "C:" plus a CR plus
            ' "ew". A backtick already in the text also comes out as a backslash.
            StringFormat = String.Format(FormatString, Arguments)

        End If

        'Get rid of any literal double backslashes
        StringFormat = StringFormat.Replace("\\", "`")
        'Replace escaped characters
        StringFormat = StringFormat.Replace("\n", vbCr).Replace("\t", vbTab).Replace("\b", ChrW(8226)) 'bullet character
        'Unhide double backslashes
        StringFormat = StringFormat.Replace("`", "\")
    End Function

    ''' <summary>
    ''' The separator is replaced by a backtick before splitting, so backticks in the input also
    ''' split. RemoveEmptyEntries is applied before trimming, so an entry of spaces survives as "".
    ''' For example " a , b,,c" split on "," gives "a", "b", "", "c". SeparatorString must not be
    ''' empty, because String.Replace rejects an empty search string.
    ''' </summary>
    Friend Function StringSplit(ByVal StringToSplit As String, _
                                ByVal SeparatorString As String, _
                                Optional ByVal RemoveEmptyEntries As Boolean = False) As String()
        'Better version of the string split function
        'The whole SeparatorString is replaced by a single character before splitting,
        'so multi-character separators are handled; each entry is trimmed
        Dim ResultsArray() As String

        'Use the string's existing Split method to split the string up. 
        ResultsArray = StringToSplit.Replace(SeparatorString, "`").Split(New Char() {"`"c}, IIf(RemoveEmptyEntries, StringSplitOptions.RemoveEmptyEntries, StringSplitOptions.None))

        For i As Integer = 0 To ResultsArray.Length - 1
            ResultsArray(i) = ResultsArray(i).Trim
        Next

        Return ResultsArray
    End Function

    ''' <summary>
    ''' Any "?" in the unformatted MessageText gives OK/Cancel instead of OK. A "?" that arrives
    ''' only through Arguments does not count. Callers that ask a question should test for
    ''' DialogResult.OK.
    ''' </summary>
    Friend Function WarningMsg(ByVal MessageText As String, _
                                ParamArray Arguments() As Object) As System.Windows.Forms.DialogResult
        'Display a warning message
        'MessageText may be a format string -- the Arguments are applied
        'Call to string format handles some special character replacements
        Return MessageBox.Show(StringFormat(MessageText, Arguments), _
                               "Warning", _
                               IIf(MessageText.Contains("?"), _
                                   MessageBoxButtons.OKCancel, _
                                   MessageBoxButtons.OK), _
                               MessageBoxIcon.Warning)
    End Function

    Function Proper(ByVal s As String) As String
        ' The text is lowercased first because ToTitleCase leaves all-caps words unchanged. For
        ' example "MAIN CHANNEL" becomes "Main Channel".
        Return My.Application.Culture.TextInfo.ToTitleCase(s.ToLower)
    End Function

    Function TestNull(ByVal Value As Object, _
                      ByVal DefaultValue As Object) As Object
        'Purpose :   Tests whether the given Value is Null/DbNull or empty string
        '            If it is, then return the given DefaultValue
        'Inputs  :   Value -- a variable to test.
        '            DefaultValue -- return value if Value is Null/DbNull or empty
        'Outputs :   Returns Value

        If IsDBNull(Value) OrElse _
           IsNothing(Value) OrElse _
           (TypeOf Value Is String AndAlso Value = "") Then
            ' A whitespace-only string is not treated as empty.
            Return DefaultValue
        Else
            Return Value
        End If
    End Function

    Public Function CreateTempFile(ByVal Prefix As String, _
                                   ByVal Extension As String) As String
        'Create a file in the "\temp\" special directory for the current user
        'The filename begins with Prefix followed by a random alphanumeric sequence
        'Extension is the final part of the filename.  It may or may not begin with "."

        If Not Extension.StartsWith(".") Then Extension = "." & Extension
        ' Only the folder is created; the file itself is not. GetRandomFileName returns
        ' "xxxxxxxx.xxx" and ChangeExtension replaces its random extension. For example Prefix
        ' "run" and "csv" give "<temp>DorteVan 3.0\runxxxxxxxx.csv".
        Dim dortevanTemp As String = System.IO.Path.GetTempPath & "DorteVan 3.0\"
        If Not My.Computer.FileSystem.DirectoryExists(dortevanTemp) Then
            My.Computer.FileSystem.CreateDirectory(dortevanTemp)
        End If
        Return dortevanTemp & System.IO.Path.ChangeExtension(Prefix & _
                                                            System.IO.Path.GetRandomFileName(), _
                                                            Extension)
    End Function

    Public Function CreateTempFile(ByVal FileName As String) As String
        'Create a file in the "\temp\" special directory for the current user
        Dim dortevanTemp As String = System.IO.Path.GetTempPath & "DorteVan 3.0\"
        If Not My.Computer.FileSystem.DirectoryExists(dortevanTemp) Then
            My.Computer.FileSystem.CreateDirectory(dortevanTemp)
        End If
        ' FileName is used as given, so repeated calls return the same path.
        Return dortevanTemp & FileName
    End Function

    Function RemoveBrackets(ByVal s As String) As String
        Return s.Replace("[", "").Replace("]", "")
    End Function

    ''' <summary>
    ''' Only the descendants of Ctl are converted, not Ctl itself.
    ''' </summary>
    Public Sub FixHelpText(ByRef Ctl As Control, ByRef Hp As HelpProvider)
        For Each c As Control In Ctl.Controls
            Dim s As String = Hp.GetHelpString(c)
            If Not String.IsNullOrEmpty(s) Then
                Hp.SetHelpString(c, s.Replace("\n", vbCr).Replace("\t", vbTab))
            End If
            FixHelpText(c, Hp)
        Next
    End Sub

    ''' <summary>
    ''' Only direct children of frm are searched, and the first StatusStrip ends the search. Inside
    ''' it the last label and the last progress bar win. Either result may stay Nothing.
    ''' </summary>
    Private Sub FindStatusBar(ByRef frm As Form, _
                              ByRef tssl As ToolStripStatusLabel, _
                              ByRef tspb As ToolStripProgressBar)
        'Finds first status bar control under the given form
        tssl = Nothing
        tspb = Nothing

        For Each c As Control In frm.Controls
            If TypeOf c Is StatusStrip Then
                For Each i As ToolStripItem In DirectCast(c, StatusStrip).Items
                    If TypeOf i Is ToolStripStatusLabel Then
                        tssl = DirectCast(i, ToolStripStatusLabel)
                    ElseIf TypeOf i Is ToolStripProgressBar Then
                        tspb = DirectCast(i, ToolStripProgressBar)
                    End If
                Next
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Frm must be a Form; unlike the other overloads, this one has no Nothing check.
    ''' </summary>
    Public Sub WriteProgress(ByVal Frm As Object)
        Dim tssl As ToolStripStatusLabel = Nothing
        Dim tspb As ToolStripProgressBar = Nothing

        FindStatusBar(Frm, tssl, tspb)

        If Not tspb Is Nothing Then tspb.Visible = False
        If Not tssl Is Nothing Then
            tssl.Text = ""
            tssl.Owner.Refresh()
        End If
        Application.UseWaitCursor = False

        ' DoEvents lets the status bar repaint during long work on the UI thread, and other event
        ' handlers may run here.
        Application.DoEvents()
    End Sub

    Public Sub WriteProgress(ByVal Frm As Object, _
                             ByVal FormatString As String, _
                             ByVal ParamArray Args() As Object)
        Dim tssl As ToolStripStatusLabel = Nothing
        Dim tspb As ToolStripProgressBar = Nothing

        If Not Frm Is Nothing Then
            FindStatusBar(Frm, tssl, tspb)

            If Not tspb Is Nothing Then tspb.Visible = False
            If Not tssl Is Nothing Then
                tssl.Text = String.Format(FormatString, Args)
                tssl.Owner.Refresh()
            End If

            ' The wait cursor stays on until the parameterless overload or ErrorMsg clears it.
            Application.UseWaitCursor = True

            Application.DoEvents()
        End If
    End Sub

    Public Sub WriteProgress(ByVal Frm As Object, _
                             ByVal Value As Long, _
                             ByVal MaxValue As Long, _
                             ByVal FormatString As String, _
                             ByVal ParamArray Args() As Object)
        ' StartTime is Static, so one timer is shared by every form and caller. It starts at the
        ' first call, so that call never writes, and after that a write happens at most once every
        ' 100 ms. Skipped calls are dropped, so the last value passed may never be shown.
        Static StartTime As Integer = My.Computer.Clock.TickCount

        'write only occasionally to save time
        If Not Frm Is Nothing AndAlso _
           My.Computer.Clock.TickCount - StartTime >= 100 Then
            Dim tssl As ToolStripStatusLabel = Nothing
            Dim tspb As ToolStripProgressBar = Nothing

            FindStatusBar(Frm, tssl, tspb)

            If Not tspb Is Nothing Then
                With tspb
                    ' MaxValue must fit in an Integer or CInt throws. Maximum is set before Value
                    ' is clamped to Minimum..Maximum. For example MaxValue 50 and Value 75 shows
                    ' 50.
                    .Maximum = CInt(MaxValue)
                    .Value = CInt(Math.Max(.Minimum, Math.Min(.Maximum, Value)))
                    .Visible = True
                    .Invalidate()
                End With
            End If
            If Not tssl Is Nothing Then
                tssl.Text = String.Format(FormatString, Args)
                tssl.Owner.Refresh()
            End If

            Application.UseWaitCursor = True

            Application.DoEvents()
            ' The interval is measured from the last write.
            StartTime = My.Computer.Clock.TickCount
        End If
    End Sub

    '----- Giving attention to form size and location -----
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub GetWindowPos(ByRef RegAppName As String, _
                            ByVal FormName As String, _
                            ByRef x As Integer, _
                            ByRef y As Integer, _
                            ByRef w As Integer, _
                            ByRef h As Integer, _
                            ByRef WindowState As FormWindowState)
        'Read stored configuration.

        'Ensure that the form will be returning onto a screen that exists 
        Dim LeftMin As Integer = Integer.MaxValue
        ' The bounds start at the opposite extremes so the first screen sets them.
        Dim RightMax As Integer = Integer.MinValue
        Dim TopMin As Integer = Integer.MaxValue
        Dim BottomMax As Integer = Integer.MinValue
        Dim i As Integer
        Dim Screens() As System.Windows.Forms.Screen = System.Windows.Forms.Screen.AllScreens
        For i = 0 To Screens.GetUpperBound(0)
            With Screens(i).WorkingArea
                LeftMin = Math.Min(LeftMin, .Left)
                RightMax = Math.Max(RightMax, .Right)
                TopMin = Math.Min(TopMin, .Top)
                BottomMax = Math.Max(BottomMax, .Bottom)
            End With
        Next i

        ' The empty-name fallback must match the one in SaveWindowPos or the settings miss each
        ' other.
        If FormName = "" Then FormName = "PrintPreview"

        ' Missing keys return the incoming value, so it stays unchanged. A stored value that is
        ' not an integer makes CInt throw.
        w = CInt(GetSetting(RegAppName, FormName, "W", CStr(w)))
        h = CInt(GetSetting(RegAppName, FormName, "H", CStr(h)))

        x = CInt(GetSetting(RegAppName, FormName, "X", CStr(x)))
        y = CInt(GetSetting(RegAppName, FormName, "Y", CStr(y)))

        ' The right and bottom edges are clamped first, then left and top. A window larger than
        ' the area keeps its top-left corner on screen. For example RightMax 1920, w 800, x 1500
        ' gives x = 1120. Only the bounding box of all working areas is checked, so a gap between
        ' monitors is not detected.
        If x + w > RightMax Then
            x = RightMax - w
        End If

        If y + h > BottomMax Then
            y = BottomMax - h
        End If

        x = Math.Max(x, LeftMin)
        y = Math.Max(y, TopMin)

        ' WindowState is only ever set to Maximized here, never reset.
        If CInt(GetSetting(RegAppName, FormName, "Maximized", CStr(0))) = 1 Then
            WindowState = FormWindowState.Maximized
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub GetWindowPos(ByVal RegAppName As String, _
                            ByRef f As Form)
        'Restores last window size and location
        With f
            ' The form is always visible when this returns, even if it was hidden before.
            .Visible = False
            If .FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable Then
                ' Properties passed ByRef are copied in and written back after the call, which is
                ' how the stored bounds reach the form.
                GetWindowPos(RegAppName, _
                             .Name, _
                             .Left, _
                             .Top, _
                             .Width, _
                             .Height, _
                             .WindowState)
            Else
                ' A non-sizable form passes a width and height of 0, so only its position is
                ' restored, and the clamp only keeps its top-left corner on screen.
                GetWindowPos(RegAppName, _
                             .Name, _
                             .Left, _
                             .Top, _
                             0, _
                             0, _
                             .WindowState)
            End If
            .Visible = True
        End With
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub SaveWindowPos(ByVal RegAppName As String, _
                             ByVal FormName As String, _
                             ByVal x As Integer, _
                             ByVal y As Integer, _
                             ByVal w As Integer, _
                             ByVal h As Integer, _
                             ByRef WindowState As FormWindowState)
        If FormName = "" Then FormName = "PrintPreview"

        SaveSetting(RegAppName, FormName, "W", CStr(w))
        SaveSetting(RegAppName, FormName, "H", CStr(h))

        SaveSetting(RegAppName, FormName, "X", CStr(x))
        SaveSetting(RegAppName, FormName, "Y", CStr(y))

        SaveSetting(RegAppName, FormName, "Maximized", CStr(IIf(WindowState = FormWindowState.Maximized, _
                                                              1, _
                                                              0)))
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub SaveWindowPos(ByVal RegAppName As String, _
                             ByRef f As Form)
        'Saves current window size and location
        With f
            ' The state is captured and the form set to Normal so that the saved bounds are the
            ' restored bounds, not the maximized ones. The form is left in Normal state.
            Dim ws As FormWindowState = .WindowState
            .WindowState = FormWindowState.Normal
            SaveWindowPos(RegAppName, _
                          .Name, _
                          .Left, _
                          .Top, _
                          .Width, _
                          .Height, _
                          ws)
        End With
    End Sub

    '----- Giving attention to control contents -----
    Public Sub GetControlValue(ByVal RegAppName As String, _
                               ByRef Cntl As Control, _
                               ByVal DefaultValue As String)

        ' The key is the form name plus the control name, so the control must be on a form.
        Dim sVal As String
        sVal = GetSetting(RegAppName, _
                          Cntl.FindForm().Name, _
                          Cntl.Name, _
                          DefaultValue)
        If TypeOf Cntl Is TextBox Then
            CType(Cntl, TextBox).Text = sVal
        ElseIf TypeOf Cntl Is CheckBox Then
            If sVal = "" Then sVal = "False"
            ' Only text that converts to a Boolean, such as "True" or "False", is accepted; other
            ' text throws.
            CType(Cntl, CheckBox).Checked = sVal
        ElseIf TypeOf Cntl Is RadioButton Then
            If sVal = "" Then sVal = "False"
            ' A radio button is only ever set to checked, never cleared; its siblings clear
            ' through the group's own exclusivity.
            If CBool(sVal) Then CType(Cntl, RadioButton).Checked = True
        ElseIf TypeOf Cntl Is ComboBox Then
            'A combobox's choices can be saved as a long string with ';' between entries
            Dim Items As String = GetSetting(RegAppName, _
                                             Cntl.FindForm().Name, _
                                             Cntl.Name & "_Items", _
                                             "")
            If sVal = "" Then sVal = "0"
            ' Val returns 0 for non-numeric text, so a bad value selects the first item.
            Dim iIndex As Integer = CInt(Val(sVal))
            With CType(Cntl, ComboBox)
                ' Saved items are loaded only into an empty list. An empty saved string still adds
                ' one blank item.
                If .Items.Count = 0 Then
                    'Fill the combobox with default items
                    'The values will be saved in a string with the items separated by semicolons
                    Dim args() As String = Items.Split(";")
                    For Each s As String In args
                        .Items.Add(s)
                    Next s
                End If
                If iIndex > .Items.Count - 1 Then
                    .SelectedIndex = -1 'no selection
                Else
                    .SelectedIndex = iIndex
                End If
            End With
        ElseIf TypeOf Cntl Is ListBox Then
            'A listbox's choices can be saved as a long string with ';' between entries
            Dim Items As String = GetSetting(RegAppName, _
                                             Cntl.FindForm().Name, _
                                             Cntl.Name & "_Items", _
                                             "")
            ' SaveControlValue writes _Items only for a ComboBox, so a ListBox reads whatever else
            ' stored that key.
            If sVal = "" Then sVal = "0"
            Dim iIndex As Integer = CInt(Val(sVal))
            With CType(Cntl, ListBox)
                If .Items.Count = 0 Then
                    'Fill the listbox with default items
                    'The values will be saved in a string with the items separated by semicolons
                    Dim args() As String = Items.Split(";")
                    For Each s As String In args
                        .Items.Add(s)
                    Next s
                End If
                If iIndex > .Items.Count - 1 Then
                    .SelectedIndex = -1 'no selection
                Else
                    .SelectedIndex = iIndex
                End If
            End With
        End If
    End Sub

    Private Function MaxTabIndex(ByVal Container As Control) As Integer
        Dim iMax As Integer = -1
        For Each c As Control In Container.Controls
            iMax = Math.Max(iMax, c.TabIndex)
        Next c
        Return iMax
    End Function

    Public Sub GetControlValues(ByVal RegAppName As String, _
                                ByRef Container As Control)
        'sequence through all the controls immediately contained in 
        'the specified Panel. For each control that is recognized, attempt to 
        'retrieve the setting from the registry. Recurse through nested containers 
        'belonging to the container.
        'This allows this procedure to save controls that are contained in a
        'panel or within nested panels
        Dim iTab As Integer

        'first do the controls in tab order
        For iTab = 0 To MaxTabIndex(Container)
            ' Children are visited in TabIndex order from 0 to the highest TabIndex present, and
            ' controls sharing a TabIndex are all visited.
            For Each Cntl As Control In Container.Controls
                If Cntl.TabIndex = iTab Then
                    GetControlValue(RegAppName, Cntl, "")

                    'recurse through nested containers
                    GetControlValues(RegAppName, Cntl)
                End If
            Next Cntl
        Next iTab
    End Sub

    Public Sub SaveControlValue(ByVal RegAppName As String, _
                                ByRef Cntl As Control)
        Dim sVal As String
        If TypeOf Cntl Is TextBox Then
            sVal = CType(Cntl, TextBox).Text
        ElseIf TypeOf Cntl Is CheckBox Then
            sVal = CType(Cntl, CheckBox).Checked.ToString
        ElseIf TypeOf Cntl Is RadioButton Then
            sVal = CType(Cntl, RadioButton).Checked.ToString
        ElseIf TypeOf Cntl Is ComboBox Then
            'A combobox's choices can be saved as a long string with ';' between entries
            Dim Combo As ComboBox = CType(Cntl, ComboBox)
            Dim iIndex As Integer = Combo.SelectedIndex
            ' -1 is saved when nothing is selected and restores as no selection.
            sVal = iIndex.ToString
            Dim Items As String = ""
            ' Items must be strings. An item containing ";" comes back as several items.
            For Each s As String In Combo.Items
                Items &= IIf(Items = "", "", ";") & s
            Next s
            SaveSetting(RegAppName, _
                        Cntl.FindForm().Name, _
                        Cntl.Name & "_Items", _
                        Items)
        ElseIf TypeOf Cntl Is ListBox Then
            With CType(Cntl, ListBox)
                Dim iIndex As Integer = .SelectedIndex
                sVal = iIndex.ToString
            End With
        Else
            ' Unrecognised controls write nothing.
            Exit Sub
        End If
        SaveSetting(RegAppName, _
                    Cntl.FindForm().Name, _
                    Cntl.Name, _
                    sVal)
    End Sub

    Public Sub SaveControlValues(ByVal RegAppName As String, _
                                 ByRef Container As Control)
        'sequence through all the controls immediately contained in 
        'the specified Panel. For each control that is recognized, attempt to 
        'save the setting in the registry. Recurse through nested containers 
        'belonging to the container.
        'This allows this procedure to save controls that are contained in a
        'panel or within nested panels
        Dim iTab As Integer

        'first do the controls in tab order
        For iTab = 0 To MaxTabIndex(Container)
            ' Uses the same TabIndex order as GetControlValues, so the same controls are visited.
            For Each Cntl As Control In Container.Controls
                If Cntl.TabIndex = iTab Then
                    SaveControlValue(RegAppName, Cntl)

                    'recurse through nested containers
                    SaveControlValues(RegAppName, Cntl)
                End If
            Next Cntl
        Next iTab
    End Sub

    Public Sub ExtractHelpInfo(ByVal Form As Control, ByVal HelpProvider As HelpProvider)
        Dim str As String

        If TypeOf Form Is Form Then
            ' The file is appended to, except for m_frmProject, which overwrites it. Recursive
            ' calls for child controls write through the shared sw, so this must first be called
            ' with a Form.
            sw = New System.IO.StreamWriter("c:\projects\dortevan 3.0\helptext.txt", Form IsNot My.Forms.m_frmProject)
            sw.WriteLine("----------------------------------------")
            sw.WriteLine("Form: " & vbTab & Form.Name)
            sw.WriteLine("----------------------------------------")
        End If

        str = HelpProvider.GetHelpString(Form)
        If str <> "" Then
            sw.WriteLine(Form.Name & vbTab & str)
        End If

        For Each ctrl As Control In Form.Controls
            ExtractHelpInfo(ctrl, HelpProvider)
        Next ctrl

        If TypeOf Form Is Form Then
            sw.Close()
        End If
    End Sub

    Friend Function InterpolateY(ByVal TargetX As Single, _
                               ByVal X1 As Single, _
                               ByVal Y1 As Single, _
                               ByVal X2 As Single, _
                               ByVal Y2 As Single) As Single
        'Finds y value at TargetX on a line segment defined by X1..Y2
        If X1 = X2 Then
            'Return the average of the two Y values
            Return (Y1 + Y2) / 2
        Else
            ' Not clamped, so it extrapolates outside X1..X2. For example (0,10) and (4,30) at 1
            ' gives 15.
            Return Y1 + (TargetX - X1) * (Y2 - Y1) / (X2 - X1)
        End If
    End Function

    Friend Function InterpolateY(ByVal TargetT As Date, _
                               ByVal T1 As Date, _
                               ByVal Y1 As Single, _
                               ByVal T2 As Date, _
                               ByVal Y2 As Single) As Single
        'Finds y value at TargetT on a line segment defined by T1..Y2
        If T1 = T2 Then
            'Return the average of the two Y values
            Return (Y1 + Y2) / 2
        Else
            ' Time is measured in hours. For example 2 at 0:00 and 8 at 6:00 gives 5 at 3:00.
            Return Y1 + (TargetT.Subtract(T1).TotalHours) * (Y2 - Y1) / (T2.Subtract(T1).TotalHours)
        End If
    End Function

    Public Sub StartProcess(ByVal filename As String, Optional ByVal Arguments As String = Nothing)
        Try
            ' UseShellExecute must be True for a document to open with its associated program;
            ' .NET 6 defaults it to False.
            Process.Start(New ProcessStartInfo(filename, Arguments) With {.UseShellExecute = True})
        Catch ex As Exception
            ' The caught exception is not attached as InnerException.
            Throw New System.Exception(String.Format("Unable to find this document ({0}) or possibly run the program associated with it." & _
                                       " For example, to view a PDF document, you must have Adobe Acrobat Reader installed (or a similar program).", filename))
        End Try
    End Sub

    ''' <summary>
    ''' Maps linearly between a pixel clip rectangle and a user rectangle. For example clip 0..400
    ''' and user 0..100 gives ScaleX(25) = 100. Passing userTop greater than userBottom makes the
    ''' height negative, which makes y grow upward. With user top 100 and bottom 0, ScaleY(100) =
    ''' clipTop. Both rectangles need a nonzero size before scaling; the parameterless constructor
    ''' leaves them empty.
    ''' </summary>
    Friend Class clsScaledPicture

        Enum ScaleUnits
            UserToPixels
            PixelsToUser
        End Enum

        Dim clipRect As Rectangle
        Dim userRect As RectangleF

        Public Sub New()
        End Sub

        Public Sub New(ByVal clipLeft As Integer, _
                       ByVal clipTop As Integer, _
                       ByVal clipRight As Integer, _
                       ByVal clipBottom As Integer)
            'constructor - Clip coordinates
            clipRect = New Rectangle(clipLeft, clipTop, clipRight - clipLeft, clipBottom - clipTop)
            ' The user rectangle defaults to the clip rectangle, so scaling is the identity until
            ' SetUser is called.
            userRect = New RectangleF(clipRect.X, clipRect.Y, clipRect.Width, clipRect.Height)
        End Sub

        Public Sub New(ByVal clipRectangle As Rectangle)
            'constructor - Clip rectangle
            clipRect = clipRectangle
            userRect = New RectangleF(clipRect.X, clipRect.Y, clipRect.Width, clipRect.Height)
        End Sub

        Public Sub New(ByVal clipLeft As Integer, _
                       ByVal clipTop As Integer, _
                       ByVal clipRight As Integer, _
                       ByVal clipBottom As Integer, _
                       ByVal userLeft As Single, _
                       ByVal userTop As Single, _
                       ByVal userRight As Single, _
                       ByVal userBottom As Single)
            'constructor - Clip coordinates and user rectangle coordinates
            clipRect = New Rectangle(clipLeft, clipTop, clipRight - clipLeft, clipBottom - clipTop)
            userRect = New RectangleF(userLeft, userTop, userRight - userLeft, userBottom - userTop)
        End Sub

        Public Sub New(ByVal clipRectangle As Rectangle, _
                       ByVal userRectangle As RectangleF)
            'constructor - Clip and user rectangles
            clipRect = clipRectangle
            userRect = userRectangle
        End Sub

        Public Sub SetClip(ByVal clipLeft As Integer, _
                           ByVal clipTop As Integer, _
                           ByVal clipRight As Integer, _
                           ByVal clipBottom As Integer)
            clipRect = New Rectangle(clipLeft, clipTop, clipRight - clipLeft, clipBottom - clipTop)
        End Sub

        Public Sub SetClip(ByVal clipRectangle As Rectangle)
            'Set clip rectangle
            clipRect = clipRectangle
        End Sub

        Public Sub SetUser(ByVal userLeft As Single, _
                           ByVal userTop As Single, _
                           ByVal userRight As Single, _
                           ByVal userBottom As Single)
            userRect = New RectangleF(userLeft, userTop, userRight - userLeft, userBottom - userTop)
        End Sub

        Public Sub SetUser(ByVal userRectangle As RectangleF)
            'Set user rectangle
            userRect = userRectangle
        End Sub

        Public Function ScaleX(ByVal X As Single, Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Single
            'Scales X user coordinate to pixels
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    Return (X - userRect.Left) * clipRect.Width / userRect.Width + clipRect.Left
                Case ScaleUnits.PixelsToUser
                    Return (X - clipRect.Left) * userRect.Width / clipRect.Width + userRect.Left
            End Select
        End Function

        Public Function ScaleY(ByVal Y As Single, Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Single
            'Scales Y user coordinate to pixels
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    Return (Y - userRect.Top) * clipRect.Height / userRect.Height + clipRect.Top
                Case ScaleUnits.PixelsToUser
                    Return (Y - clipRect.Top) * userRect.Height / clipRect.Height + userRect.Top
            End Select
        End Function

        ''' <summary>
        ''' Distances ignore both offsets; the sign follows the orientation of the rectangles.
        ''' </summary>
        Public Function ScaleDistX(ByVal X As Single, Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Single
            'Obtain scaled distance
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    Return X * clipRect.Width / userRect.Width
                Case ScaleUnits.PixelsToUser
                    Return X * userRect.Width / clipRect.Width
            End Select
        End Function

        Public Function ScaleDistY(ByVal Y As Single, Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Single
            'Obtain scaled distance
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    Return Y * clipRect.Height / userRect.Height
                Case ScaleUnits.PixelsToUser
                    Return Y * userRect.Height / clipRect.Height
            End Select
        End Function

        Public Function ScalePt(ByVal X As Single, ByVal Y As Single, Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As PointF
            'Scales a user point to pixels
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    Return New PointF((X - userRect.Left) * clipRect.Width / userRect.Width + clipRect.Left, _
                                      (Y - userRect.Top) * clipRect.Height / userRect.Height + clipRect.Top)
                Case ScaleUnits.PixelsToUser
                    Return New PointF((X - clipRect.Left) * userRect.Width / clipRect.Width + userRect.Left, _
                                      (Y - clipRect.Top) * userRect.Height / clipRect.Height + userRect.Top)
            End Select
        End Function

        Public Function ScalePt(ByVal Pt As PointF, Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As PointF
            'Scales a user point to pixels
            Return ScalePt(Pt.X, Pt.Y, ScaleOption)
        End Function

        Public Function IsInClipRect(ByVal XPixels As Integer, _
                                     ByVal YPixels As Integer) As Boolean
            ' Rectangle.Contains excludes the right and bottom edges, so clipRight itself returns
            ' False.
            Return clipRect.Contains(XPixels, YPixels)
        End Function

    End Class

End Module
End Namespace
