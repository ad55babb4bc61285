Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Ookii.Dialogs.WinForms
Imports WRDB.Data

Module modCommon
    Public Const REGAPP As String = "WRDB6"

    Public PrintDoc As New PrintDocument

    Private Declare Auto Function GetShortPathName Lib "kernel32.dll" (ByVal path As String, ByVal shortname As System.Text.StringBuilder, ByVal maxlen As Integer) As Integer

    Public Declare Auto Function FindWindow Lib "USER32.DLL" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    Public Declare Auto Function SetForegroundWindow Lib "USER32.DLL" (ByVal hWnd As IntPtr) As Boolean

    Public Property UpdateLocation As String

    Public Sub OnThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        MessageBox.Show(e.Exception.ToString, "Unhanded Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Formats an sql string for display in a WRDB Warning
    ''' </summary>
    ''' <param name="SqlString">The sql string to format</param>
    ''' <param name="ReplaceDataFields">Set to True to replace data field lists with [Data_Fields] for easier reading</param>
    Public Function FormatSQL(ByVal SqlString As String, Optional ByVal ReplaceDataFields As Boolean = True) As String
        FormatSQL = SqlString.Replace(vbCrLf, "\n").Replace("\n  ", " ").Replace("\n", " ").Replace("  ", " ")
        If ReplaceDataFields Then
            ' replace any data fields with [Data_Fields] for easier reading.
            Do While Regex.IsMatch(FormatSQL, "Dta\.RecID.*?AS Selected_By")
                FormatSQL = Regex.Replace(FormatSQL, "Dta\.RecID.*?AS Selected_By", "<Data_Fields>")
            Loop
            For i As Integer = 1 To 9
                FormatSQL = Regex.Replace(FormatSQL, String.Format("Dta{0}\.RecID.*?AS Selected_By", i), String.Format("<Data_Fields_{0}>", i))
            Next
        End If
        FormatSQL = FormatSQL.Replace(" (SELECT ", "\n(SELECT ")
        FormatSQL = FormatSQL.Replace(" AND ", "\n    AND ")
        FormatSQL = FormatSQL.Replace(" ORDER ", "\nORDER ")
        FormatSQL = FormatSQL.Replace(" GROUP ", "\nGROUP ")
        FormatSQL = FormatSQL.Replace(" LEFT OUTER JOIN ", "\nLEFT OUTER JOIN ")
        FormatSQL = FormatSQL.Replace("/*>*/  UNION  /*<*/", "\n/*>*/  UNION  /*<*/\n")
        FormatSQL = FormatSQL.Replace(";", ";\n")
    End Function

    ''' <summary>Display a warning message to the user and report if they represent it</summary>
    ''' <param name="WarningText">The warning message to display</param>
    ''' <param name="SQLString">An optional SQL string if this is a SQL error</param>
    ''' <param name="ex">The error object, if this warning is same as result of an exception</param>
    ''' <param name="ShowRetryCancel">Set to True if a Retry and Cancel button is desired (for timeouts and deadlocks)</param>
    ''' <param name="Caption">The caption to show on the dialog.  Warning/Information/Error/Stop are specially handled</param>
    ''' <returns></returns>
    Public Function WarningMsg(ByVal WarningText As String, Optional ByVal SQLString As String = "", Optional ByVal ex As Exception = Nothing, _
                               Optional ByVal ShowRetryCancel As Boolean = False, Optional ByVal Caption As String = "WRDB Warning") As DialogResult
        Dim msg As String = WarningText
        If SQLString <> "" Then
            msg &= "\n\nThe SQL statement was:\n\n" & SQLString
        End If
        If Not ex Is Nothing Then
            msg &= "\n\nThe error message was:\n\n" & ex.Message.Replace("\", "\\")
            If Not ex.InnerException Is Nothing Then
                msg &= "\n\nThe inner error message was:\n\n" & ex.InnerException.Message
            End If
        End If
        Dim buttons As MessageBoxButtons
        Dim icon As MessageBoxIcon
        If ShowRetryCancel Then
            msg &= "\n\nIf the database or table is locked, you can click Retry in a moment to try the query again."
            buttons = MessageBoxButtons.RetryCancel
            icon = MessageBoxIcon.Warning
        ElseIf msg.Contains("?") Then
            buttons = MessageBoxButtons.OKCancel
            icon = MessageBoxIcon.Question
        ElseIf Caption = "WRDB Warning" Then
            buttons = MessageBoxButtons.OK
            icon = MessageBoxIcon.Warning
        Else
            buttons = MessageBoxButtons.OK
            icon = MessageBoxIcon.Information
        End If
        WarningMsg = MessageBox.Show(msg.ToFmt.Replace(vbCrLf, vbCr), Caption, buttons, icon)
    End Function

    Public Sub GetWindowPos(ByRef RegAppName As String, ByVal FormName As String, ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer, _
        ByRef WindowState As FormWindowState, ByVal SingleScreen As Boolean)
        ' lets make sure the form is visible
        ' query the screen dimensions
        Dim screens() As Screen
        If SingleScreen Then
            ReDim screens(0)
            screens(0) = System.Windows.Forms.Screen.PrimaryScreen
        Else
            screens = Screen.AllScreens
        End If
        Dim i%, l%, t%, r%, b%
        For i = 0 To screens.GetUpperBound(0)
            With screens(i).WorkingArea
                l = Math.Min(l, .Left)
                t = Math.Min(t, .Top)
                r = Math.Max(r, .Right)
                b = Math.Max(b, .Bottom)
            End With
        Next i

        ' get window positions
        If FormName = "" Then FormName = "PrintPreview"
        w = CInt(GetSetting(RegAppName, FormName, "W", CStr(w)))
        h = CInt(GetSetting(RegAppName, FormName, "H", CStr(h)))
        x = CInt(GetSetting(RegAppName, FormName, "X", CStr(x)))
        y = CInt(GetSetting(RegAppName, FormName, "Y", CStr(y)))

        If SingleScreen Then
            ' center the window on the screen
            x = (r - l - w) / 2
            y = (b - t - h) / 2
        Else
            ' see if the window will fit on the current screen window
            If x + w > r Then x = r - w
            x = Math.Max(l, x)
            If y + h > b Then y = b - h
            y = Math.Max(t, y)
        End If

        ' was the form maximized?
        If CInt(GetSetting(RegAppName, FormName, "Maximized", CStr(0))) = 1 Then
            WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Retrieve the window position from the registry.  This form can't be maximized (ie save its state) - the child containing forms will be.
    ''' </summary>
    ''' <param name="RegAppName">The Registry Application name for the key to be accessed</param>
    ''' <param name="f">The form to be saved</param>
    Public Sub GetWindowPos(ByRef RegAppName As String, ByRef f As Form, ByVal SingleScreen As Boolean)
        With f
            If .IsMdiChild Then
                Dim ws As FormWindowState
                Dim x As Integer
                GetWindowPos(RegAppName, .Name, x, x, .Width, .Height, ws, SingleScreen)
            Else
                Dim ws As FormWindowState
                Dim x As Integer
                If f.FormBorderStyle = FormBorderStyle.Sizable Or f.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                    GetWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, ws, SingleScreen)
                    If f.MinimizeBox And f.MaximizeBox Then f.WindowState = ws
                Else
                    GetWindowPos(RegAppName, .Name, .Left, .Top, x, x, ws, SingleScreen)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' This will save the form's current state and width if not maximized.
    ''' </summary>
    ''' <param name="RegAppName">The Name of the RegApp to save the variables in</param>
    ''' <param name="FormName">The name of the form to save</param>
    ''' <param name="x">The last saved x position</param>
    ''' <param name="y">The last saved y position</param>
    ''' <param name="w">The last saved width</param>
    ''' <param name="h">The last saved height</param>
    ''' <param name="WindowState">The last saved window state</param>
    ''' <remarks>No GUI Calls</remarks>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Sub SaveWindowPos(ByVal RegAppName As String, ByVal FormName As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal WindowState As FormWindowState)
        ' save window positions
        If FormName = "" Then FormName = "PrintPreview"
        If True Or WindowState = FormWindowState.Normal Then
            SaveSetting(RegAppName, FormName, "W", CStr(w))
            SaveSetting(RegAppName, FormName, "H", CStr(h))
            SaveSetting(RegAppName, FormName, "X", CStr(x))
            SaveSetting(RegAppName, FormName, "Y", CStr(y))
        End If
        SaveSetting(RegAppName, FormName, "Maximized", CStr(IIf(WindowState = FormWindowState.Maximized, 1, 0)))
    End Sub

    ''' <summary>
    ''' Save the window position.  This form can't be maximized (ie save its state) - the child containing forms will be.
    ''' </summary>
    ''' <param name="RegAppName">The Registry Application name for the key to be accessed</param>
    ''' <param name="f">The form to be saved</param>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Sub SaveWindowPos(ByVal RegAppName As String, ByVal f As Form)
        With f
            Dim ws As FormWindowState = .WindowState
            If ws <> FormWindowState.Normal Then .WindowState = FormWindowState.Normal
            SaveWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, ws)
        End With
    End Sub

    ''' <summary>
    ''' Returns the value from the given registry key if it exists.
    ''' </summary>
    ''' <param name="RegAppName">The Registry Application name (not the Jet Engine registry AppName) for the key to be accessed</param>
    ''' <param name="Cntl">The control to have its value set</param>
    ''' <param name="DefaultValue">The default value to be used if it does not exist in the registry.  If not given, it will be blank if a string or false if a boolean or zero for other values.</param>
    Public Sub GetControlValue(ByVal RegAppName As String, ByRef Cntl As Control, Optional ByVal DefaultValue As String = "")
        If Not Cntl.Enabled Or Cntl.Name = "" Or Cntl.FindForm Is Nothing Then ' The control needs to be saved and have a parent form.
            Exit Sub
        End If
        Dim s As String = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, DefaultValue)
        If TypeOf Cntl Is TextBox Then
            DirectCast(Cntl, TextBox).Text = s
        ElseIf TypeOf Cntl Is CheckBox Then
            If s = "" Then s = "False"
            DirectCast(Cntl, CheckBox).Checked = CBool(s)
        ElseIf TypeOf Cntl Is RadioButton Then
            If s = "" Then s = "False"
            If CBool(s) Then DirectCast(Cntl, RadioButton).Checked = True
        ElseIf TypeOf Cntl Is ComboBox Then
            Dim lst As String = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", "")
            With DirectCast(Cntl, ComboBox)
                If .DropDownStyle = ComboBoxStyle.DropDown Then ' write directly to the text
                    .Text = s
                Else
                    Dim i As Integer = Val(s)
                    If .Items.Count = 0 Then
                        ' let's see if we can add any items
                        For Each item As String In lst.Split(";")
                            .Items.Add(item)
                        Next
                    End If
                    If .Items.Contains(s) Then
                        .Text = s
                    End If
                End If
                If .Text = "" And .Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With
        ElseIf TypeOf Cntl Is ListBox Then
            If s = "" Then s = "-1"
            Dim i As Integer = Val(s)
            With DirectCast(Cntl, ListBox)
                If i > .Items.Count - 1 Then
                    .SelectedIndex = -1
                Else
                    .SelectedIndex = i
                End If
            End With
        ElseIf TypeOf Cntl Is DateTimePicker Then
            If s = "" Then s = Now()
            With DirectCast(Cntl, DateTimePicker)
                If IsDate(s) Then
                    .Value = CDate(s)
                Else
                    .Value = DateTime.Now
                End If
            End With
        ElseIf TypeOf Cntl Is TreeView Then
            With DirectCast(Cntl, TreeView)
                If .CheckBoxes Then
                    Dim dict As New Dictionary(Of String, Boolean)
                    Dim items(,) As String = GetAllSettings(RegAppName, Cntl.FindForm.Name)
                    If items IsNot Nothing Then
                        For i As Integer = 0 To items.GetUpperBound(0)
                            If items(i, 0).StartsWith(Cntl.Name & "_") Then
                                dict.Add(items(i, 0).Replace(Cntl.Name & "_", ""), CBool(items(i, 1)))
                            End If
                        Next
                        SetTreeNodeList(.Nodes, dict)
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Retrieves all controls and children of Container from the registry IN THE ORDER OF TabIndex.
    ''' </summary>
    ''' <param name="RegAppName">The Registry Application name (not the Jet Engine AppName) for the key to be accessed</param>
    ''' <param name="Container">The parent control, typically a form or GroupBox control</param>
    Public Sub GetControlValues(ByVal RegAppName As String, ByRef Container As Control)
        ' This in order so the controls get created the same each time
        For Each ctl As Control In Container.Controls.Cast(Of Control)().OrderBy(Function(c) c.TabIndex)
            GetControlValue(RegAppName, ctl)
            GetControlValues(RegAppName, ctl)
        Next
    End Sub

    ''' <summary>
    ''' Saves the passed control in the registry.
    ''' </summary>
    ''' <param name="RegAppName">The Registry Application name (not the Jet Engine AppName) for the key to be accessed</param>
    ''' <param name="Cntl">The control to be saved</param>
    Public Sub SaveControlValue(ByVal RegAppName As String, ByRef Cntl As Control)
        Dim cntlValue As String
        If TypeOf Cntl Is TextBox Then
            cntlValue = CType(Cntl, TextBox).Text
        ElseIf TypeOf Cntl Is CheckBox Then
            cntlValue = CType(Cntl, CheckBox).Checked.ToString
        ElseIf TypeOf Cntl Is RadioButton Then
            cntlValue = CType(Cntl, RadioButton).Checked.ToString
        ElseIf TypeOf Cntl Is ComboBox Then
            cntlValue = CType(Cntl, ComboBox).Text
        ElseIf TypeOf Cntl Is ListBox Then
            cntlValue = CType(Cntl, ListBox).SelectedIndex.ToString
        ElseIf TypeOf Cntl Is DateTimePicker Then
            cntlValue = CType(Cntl, DateTimePicker).Value.ToString
        ElseIf TypeOf Cntl Is TreeView Then
            With DirectCast(Cntl, TreeView)
                If .CheckBoxes Then
                    Dim dict As New Dictionary(Of String, Boolean)
                    GetTreeNodeList(.Nodes, dict)
                    For Each kvp As KeyValuePair(Of String, Boolean) In dict
                        SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_" & kvp.Key, kvp.Value.ToString)
                    Next
                    Exit Sub
                End If
            End With
            Exit Sub
        Else
            Exit Sub
        End If
        If Not String.IsNullOrEmpty(Cntl.Name) AndAlso Cntl.FindForm IsNot Nothing Then SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, cntlValue)
    End Sub

    ''' <summary>
    ''' Gets a list of all nodes in the treeview and whether they are selected
    ''' </summary>
    ''' <param name="nodes">The top-level tree/node list</param>
    ''' <param name="dictNodes">The dictionary of nodes and their checked values</param>
    Private Sub GetTreeNodeList(ByVal nodes As TreeNodeCollection, ByRef dictNodes As Dictionary(Of String, Boolean))
        For Each Nd As TreeNode In nodes
            dictNodes.Add(Nd.FullPath, Nd.Checked)
            GetTreeNodeList(Nd.Nodes, dictNodes)
        Next
    End Sub

    ''' <summary>
    ''' Sets the checked state of all nodes in the treeview from the list
    ''' </summary>
    ''' <param name="nodes">The top-level tree/node list</param>
    ''' <param name="dictNodes">The dictionary of nodes and their checked values</param>
    Private Sub SetTreeNodeList(ByVal nodes As TreeNodeCollection, ByRef dictNodes As Dictionary(Of String, Boolean))
        For Each Nd As TreeNode In nodes
            If dictNodes.ContainsKey(Nd.FullPath) Then
                Nd.Checked = dictNodes(Nd.FullPath)
            End If
            SetTreeNodeList(Nd.Nodes, dictNodes)
        Next
    End Sub

    ''' <summary>
    ''' Saves all controls and children of Container in the registry IN THE ORDER OF TabIndex.
    ''' </summary>
    ''' <param name="RegAppName">The Registry Application name for the key to be accessed</param>
    ''' <param name="Container">The parent control, typically a form or GroupBox control</param>
    Public Sub SaveControlValues(ByVal RegAppName As String, ByRef Container As Control)
        ' This in order so the controls get created the same each time
        For Each ctl As Control In Container.Controls.Cast(Of Control)().OrderBy(Function(c) c.TabIndex)
            SaveControlValue(RegAppName, ctl)
            SaveControlValues(RegAppName, ctl)
        Next

    End Sub

    ''' <summary>
    ''' Returns a file path name appropriate to store temporary files in for this user.
    ''' </summary>
    ''' <returns>Temp Path \ WRDB</returns>
    Public Function TempPath() As String
        TempPath = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "WRDB")
        CreateDirectoryIfNotExists(TempPath)
    End Function

    ''' <summary>
    ''' Returns the given value if it is not null; otherwise uses the default value
    ''' </summary>
    ''' <param name="Value">The object to test for a null value</param>
    ''' <param name="DefaultValue">The value to use if Value is null</param>
    ''' <returns>Value if not null, otherwise DefaultValue</returns>
    Public Function TestNull(ByVal Value As Object, ByVal DefaultValue As Object) As Object
        If IsDBNull(Value) Then
            Return DefaultValue
        End If
        If IsNothing(Value) Then
            Return DefaultValue
        End If
        If TypeOf Value Is String Then
            If String.IsNullOrEmpty(CStr(Value)) OrElse String.Compare(CStr(Value), "<NULL>", True) = 0 Then
                Return DefaultValue
            End If
        End If
        If TypeOf Value Is DateTime AndAlso Value = DateTime.MinValue Then
            Return DefaultValue
        End If
        If TypeOf Value Is Integer AndAlso Value = Integer.MinValue Then
            Return DefaultValue
        End If
        If TypeOf Value Is Single Then
            If Value = Single.MinValue OrElse Single.IsNaN(Value) Then Return DefaultValue
        End If
        If TypeOf Value Is Double Then
            If Value = Single.MinValue OrElse Double.IsNaN(Value) Then Return DefaultValue
        End If
        Return Value
    End Function

    Public Function Min(ParamArray List() As Integer) As Integer
        Min = List(0)
        For i As Int16 = 1 To UBound(List)
            If List(i) < Min Then Min = List(i)
        Next
    End Function

    Public Function Min(ParamArray List() As Double) As Double
        Min = List(0)
        For i As Int16 = 1 To UBound(List)
            If List(i) < Min Then Min = List(i)
        Next
    End Function

    Public Function Min(ParamArray List() As Single) As Single
        Min = List(0)
        For i As Int16 = 1 To UBound(List)
            If List(i) < Min Then Min = List(i)
        Next
    End Function

    Public Function Min(ParamArray List() As String) As String
        Min = List(0)
        For i As Int16 = 1 To UBound(List)
            If List(i) < Min Then Min = List(i)
        Next
    End Function

    Public Function Min(ParamArray List() As DateTime) As DateTime
        Dim res As String = CStr(List(0))
        For i As Int16 = 1 To UBound(List)
            If List(i) < CDate(res) Then res = List(i)
        Next
        Return CDate(res)
    End Function

    Public Function Max(ParamArray List() As Integer) As Integer
        Max = List(0)
        For i As Int16 = 1 To UBound(List)
            If List(i) > Max Then Max = List(i)
        Next
    End Function

    Public Function Max(ParamArray List() As Double) As Double
        Max = List(0)
        For i As Int16 = 1 To UBound(List)
            If List(i) > Max Then Max = List(i)
        Next
    End Function

    Public Function Max(ParamArray List() As Single) As Single
        Max = List(0)
        For i As Int16 = 1 To UBound(List)
            If List(i) > Max Then Max = List(i)
        Next
    End Function

    Public Function Max(ParamArray List() As String) As String
        Max = List(0)
        For i As Int16 = 1 To UBound(List)
            If List(i) > Max Then Max = List(i)
        Next
    End Function

    Public Function Max(ParamArray List() As DateTime) As DateTime
        Dim res As String = CStr(List(0))
        For i As Int16 = 1 To UBound(List)
            If List(i) > CDate(res) Then res = List(i)
        Next
        Return CDate(res)
    End Function

    Public Function GetShortName(ByVal path As String) As String
        Dim shortpath As System.Text.StringBuilder
        Dim length As Integer

        ' Get the short path name. 
        shortpath = New System.Text.StringBuilder(259)
        length = CInt(GetShortPathName(path, shortpath, 259))

        ' Raise error if no names were found. 
        If length = 0 Then
            Throw New IOException("Could not retrieve short name", length)
        End If

        ' Return the short name. 
        GetShortName = shortpath.ToString
    End Function

    Public Function Proper(ByVal s As String) As String
        Return Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(s.ToLower)
    End Function

    ''' <summary>
    ''' Returns the user name plus possibly '_Debug' for logging what application used what tables
    ''' </summary>
    ''' <returns>The user name</returns>
    ''' <remarks>Sometimes, in domain situations, the Environment.UserName includes the domain name
    ''' (e.g., "DOMAIN\user").  This takes out the domain name and just returns the user name.</remarks>
    Public Function GetLoginName() As String
        Dim result As String = Environment.UserName
        If result.Contains("\") Then
            result = result.Split("\")(1)
        End If
        Return result & IIf(Debugger.IsAttached, "_Debug", "")
    End Function

    ''' <summary>
    ''' Returns true if Target is equal to any of the passed Items
    ''' </summary>
    ''' <param name="Target">The target to find in the list</param>
    ''' <param name="Items">An arbitrary list of items to check</param>
    ''' <returns>True if the target equals any item passed</returns>
    Public Function ItemIn(ByVal Target As Object, ByVal ParamArray Items() As Object) As Boolean
        Dim s As New List(Of Object)
        s.AddRange(Items)
        Return s.Contains(Target)
    End Function

    ' replacement for Ini_File's Get_Key, if it exists, but empty
    Public Function GetKey(ByVal IniFile As clsIniFile, ByVal SectionName As String, ByVal KeyName As String, Optional ByVal DefaultKeyText As String = "") As String
        GetKey = IniFile.GetKeyText(SectionName, KeyName)
        If GetKey = "" Then GetKey = DefaultKeyText
    End Function

    ''' <summary>
    ''' Replaces the \n characters with newline for all tooltips, labels, textboxes, and help text on the form.
    ''' </summary>
    ''' <param name="CtlParent">The container to do it for (usually a form)</param>
    ''' <param name="Tool">Optional Tooltip controls if used</param>
    ''' <param name="Help">Optional helpprovider if used</param>
    <Diagnostics.DebuggerStepThrough()>
    Public Sub ReplaceTooltipAndHelpText(ByVal CtlParent As Control, ByVal Tool As ToolTip, ByVal Help As HelpProvider)
        For Each Ctl As Control In CtlParent.Controls
            If Tool IsNot Nothing Then
                Dim s As String = Tool.GetToolTip(Ctl)
                s = s.Replace("\n", Environment.NewLine).Replace("\t", vbTab).Replace("\b", "•")
                Tool.SetToolTip(Ctl, s)
            End If
            If TypeOf Ctl Is Label Then
                With CType(Ctl, Label)
                    .Text = .Text.Replace("\n", Environment.NewLine).Replace("\b", "•")
                End With
            End If
            If TypeOf Ctl Is TextBox Then
                With CType(Ctl, TextBox)
                    .Text = .Text.Replace("\n", Environment.NewLine).Replace("\b", "•")
                End With
            End If
            If Help IsNot Nothing Then
                Dim s As String
                s = Help.GetHelpString(Ctl)
                If s IsNot Nothing Then
                    s = s.Replace("\n", Environment.NewLine).Replace("\t", vbTab).Replace("\b", "•")
                    Help.SetHelpString(Ctl, s)
                End If
            End If
            ReplaceTooltipAndHelpText(Ctl, Tool, Help)
        Next
    End Sub

    ''' <summary>
    ''' Interpolates or extrapolates the Y value given two X, Y pairs
    ''' </summary>
    ''' <param name="TargetX">The value of X to interpolate the Y value for</param>
    ''' <param name="X1">The 1st X value to interpolate from</param>
    ''' <param name="Y1">The Y value at the 1st X value</param>
    ''' <param name="X2">The 2nd X value to interpolate from</param>
    ''' <param name="Y2">The Y value at the 2nd X value</param>
    ''' <returns>The y value interpolated or extrapolated, if X is not between X1 or X2</returns>
    Public Function InterpolateY(ByVal TargetX As Single, ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single) As Single
        If X1 = X2 Then Return (Y1 + Y2) / 2
        Return Y1 + (TargetX - X1) * (Y2 - Y1) / (X2 - X1)
    End Function

    Public Function InterpolateY(ByVal TargetT As DateTime, ByVal T1 As DateTime, ByVal Y1 As Single, ByVal T2 As DateTime, ByVal Y2 As Single) As Single
        If T1 = T2 Then Return (Y1 + Y2) / 2
        Return Y1 + TargetT.Subtract(T1).TotalHours * (Y2 - Y1) / T2.Subtract(T1).TotalHours
    End Function

    Public Function MyNumber(ByVal Number As String) As Double
        Try
            MyNumber = Double.Parse(Number, CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function MyCDate(ByVal DateString As String) As DateTime
        Try
            MyCDate = DateTime.Parse(DateString, CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return DateTime.MinValue
        End Try
    End Function

    ''' <summary>
    ''' Returns if this is sql server, oracle, or Win32. exception has a message indicating timeout
    ''' </summary>
    ''' <param name="ex">The exception to determine its timeout status</param>
    ''' <returns>true if the exception is a timeout</returns>
    Public Function IsTimeoutException(ByVal ex As Exception) As Boolean
        If TypeOf ex Is DbSqlException OrElse TypeOf ex Is Win32Exception OrElse _
                TypeOf ex Is TimeoutException OrElse TypeOf ex Is Oracle.ManagedDataAccess.Client.OracleException OrElse _
                TypeOf ex Is SqlClient.SqlException Then
            Dim s As String = ex.Message.ToLower
            If s.Contains("timeout") OrElse s.Contains("timed out") OrElse s.Contains("ora-01013") Then
                Return True
            End If
        End If
        Return False
    End Function

    Private _DisplaySeconds As Boolean = False
    Public Property DisplaySeconds As Boolean
        Get
            Return _DisplaySeconds
        End Get
        Set(value As Boolean)
            _DisplaySeconds = value
            _MyDateTimeFormat = Nothing
        End Set
    End Property

    Private _MyDateTimeFormat As String = Nothing
    Public ReadOnly Property MyDateTimeFormat() As String
        Get
            If Not String.IsNullOrEmpty(_MyDateTimeFormat) Then Return _MyDateTimeFormat
            _MyDateTimeFormat = MyDateFormat & " HH:mm" & IIf(DisplaySeconds, ":ss", "")
            Return _MyDateTimeFormat
        End Get
    End Property

    Private _MyDateFormat As String = Nothing
    Public ReadOnly Property MyDateFormat() As String
        Get
            If Not String.IsNullOrEmpty(_MyDateFormat) Then Return _MyDateFormat
            With Thread.CurrentThread.CurrentCulture
                _MyDateFormat = IIf(.Name = "en-US", "MM/dd/yyyy", .DateTimeFormat.ShortDatePattern)
            End With
            Return _MyDateFormat
        End Get
    End Property

    Public Function MyMonthDayFormat() As String
        Static MonthDayFormat As String = Nothing
        If MonthDayFormat Is Nothing Then
            With My.Application.Culture.DateTimeFormat
                MonthDayFormat = IIf(My.Application.Culture.Name = "en-US", "MM/dd", .MonthDayPattern)
            End With
        End If
        Return MonthDayFormat
    End Function

    ''' <summary>
    ''' Tries to parse the passed string into a date/time
    ''' </summary>
    ''' <param name="s">The string to parse</param>
    ''' <param name="dt">The returned datetime</param>
    ''' <returns>True if successfull, false if unable to parse</returns>
    Public Function ParseDateTime(ByVal s As String, ByRef dt As DateTime) As Boolean
        If s.Trim = "" Then Return False
        Dim DateString As String = ""
        Dim TimeString As String = ""
        Dim parts As String() = s.Split(" ")
        If parts.Length = 1 Then
            DateString = s.Trim
        ElseIf parts.Length = 2 Then
            DateString = parts(0).Trim
            TimeString = parts(1).Trim
        Else
            Return False
        End If

        Try
            If DateString = "" Then
                DateString = Now.Date.ToShortDateString
            End If
            If IsNumeric(DateString) Then
                If MyDateTimeFormat.StartsWith("MM") Then
                    Select Case DateString.Length
                        Case 2 ' DD  this appears on Win7/Samsung laptop
                            DateString = New Date(Now.Year, Now.Month, CInt(DateString.Substring(0, 2))).ToShortDateString
                        Case 3   ' MDD
                            DateString = New Date(Now.Year, CInt(DateString.Substring(0, 1)), CInt(DateString.Substring(1, 2))).ToShortDateString
                        Case 4   ' MMDD
                            DateString = New Date(Now.Year, CInt(DateString.Substring(0, 2)), CInt(DateString.Substring(2, 2))).ToShortDateString
                        Case 5   ' MDDYY
                            DateString = New Date(Thread.CurrentThread.CurrentCulture.Calendar.ToFourDigitYear(CInt(DateString.Substring(3, 2))), CInt(DateString.Substring(0, 1)), CInt(DateString.Substring(1, 2))).ToShortDateString
                        Case 6   ' MMDDYY
                            DateString = New Date(Thread.CurrentThread.CurrentCulture.Calendar.ToFourDigitYear(CInt(DateString.Substring(4, 2))), CInt(DateString.Substring(0, 2)), CInt(DateString.Substring(2, 2))).ToShortDateString
                        Case 7   ' MDDYYYY
                            DateString = New Date(CInt(DateString.Substring(3, 4)), CInt(DateString.Substring(0, 1)), CInt(DateString.Substring(1, 2))).ToShortDateString
                        Case 8   ' MMDDYYYY
                            DateString = New Date(CInt(DateString.Substring(4, 4)), CInt(DateString.Substring(0, 2)), CInt(DateString.Substring(2, 2))).ToShortDateString
                        Case Else
                            Return False
                    End Select

                Else
                    Select Case DateString.Length
                        Case 2 ' DD  this appears on Win7/Samsung laptop
                            DateString = New Date(Now.Year, Now.Month, CInt(DateString.Substring(0, 2))).ToShortDateString
                        Case 3   ' DMM
                            DateString = New Date(Now.Year, CInt(DateString.Substring(1, 2)), CInt(DateString.Substring(0, 1))).ToShortDateString
                        Case 4   ' DDMM
                            DateString = New Date(Now.Year, CInt(DateString.Substring(2, 2)), CInt(DateString.Substring(0, 2))).ToShortDateString
                        Case 5   ' DMMYY
                            DateString = New Date(Thread.CurrentThread.CurrentCulture.Calendar.ToFourDigitYear(CInt(DateString.Substring(3, 2))), CInt(DateString.Substring(1, 2)), CInt(DateString.Substring(0, 1))).ToShortDateString
                        Case 6   ' DDMMYY
                            DateString = New Date(Thread.CurrentThread.CurrentCulture.Calendar.ToFourDigitYear(CInt(DateString.Substring(4, 2))), CInt(DateString.Substring(2, 2)), CInt(DateString.Substring(0, 2))).ToShortDateString
                        Case 7   ' DMMYYYY
                            DateString = New Date(CInt(DateString.Substring(3, 4)), CInt(DateString.Substring(1, 2)), CInt(DateString.Substring(0, 1))).ToShortDateString
                        Case 8   ' DDMMYYYY
                            DateString = New Date(CInt(DateString.Substring(4, 4)), CInt(DateString.Substring(2, 2)), CInt(DateString.Substring(0, 2))).ToShortDateString
                        Case Else
                            Return False
                    End Select

                End If
            End If
            If IsNumeric(TimeString) Then
                Select Case TimeString.Length
                    Case 1, 2   ' H
                        TimeString = New Date(1, 1, 1, CInt(TimeString), 0, 0).ToShortTimeString
                    Case 3   ' HMM
                        TimeString = New Date(1, 1, 1, CInt(Val(TimeString.Substring(0, 1))), CInt(Val(TimeString.Substring(1, 2))), 0).ToShortTimeString
                    Case 4   ' HHMM
                        TimeString = New Date(1, 1, 1, CInt(Val(TimeString.Substring(0, 2))), CInt(Val(TimeString.Substring(2, 2))), 0).ToShortTimeString
                    Case Else
                        Return False
                End Select
            End If
            Return DateTime.TryParse(DateString & " " & TimeString, Thread.CurrentThread.CurrentCulture.DateTimeFormat, DateTimeStyles.AssumeLocal, dt)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsDesignMode(ByVal Cntl As Control) As Boolean
        If Cntl Is Nothing Then Return False
        If Cntl.Site IsNot Nothing AndAlso Cntl.Site.DesignMode Then Return True
        Return IsDesignMode(Cntl.Parent)
    End Function

    <Diagnostics.DebuggerStepThrough>
    Public Function IsFileOpen(ByVal filename As String) As Boolean
        Dim MyFileInfo As New FileInfo(filename)
        Try
            MyFileInfo.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
            Return False
        Catch ex As Exception
            If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                'File already open/locked
                Return True
            End If
            Return False
        End Try
    End Function

    Private Function IsFileLocked(ByVal exception As Exception) As Boolean
        Dim errorCode As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(exception) And ((1 << 16) - 1)
        Return (errorCode = 32 OrElse errorCode = 33)
    End Function


    Public Function GetRelativePath(ByVal mainDirPath As String, ByVal absoluteFilePath As String) As String
        ' Split the two paths into directories
        Dim firstPathParts() As String = mainDirPath.Trim(Path.DirectorySeparatorChar).Split(Path.DirectorySeparatorChar)
        Dim secondPathParts() As String = absoluteFilePath.Trim(Path.DirectorySeparatorChar).Split(Path.DirectorySeparatorChar)

        ' Find where the two paths diverge: i.e. find the index of the first different directory
        Dim differentDirIndex As Integer = 0
        For i As Integer = 0 To Math.Min(firstPathParts.Length, secondPathParts.Length) - 1
            If Not firstPathParts(i).ToLower().Equals(secondPathParts(i).ToLower()) Then Exit For
            differentDirIndex += 1
        Next

        ' If the two paths don't have anything in common return the second absolute path
        If differentDirIndex = 0 Then Return absoluteFilePath

        ' Create a string with a number of ../ equals to the number of directories we have to 
        ' backtrack in the first path in order to reach the first different directory with the
        ' second path
        Dim res As String = String.Empty
        For i As Integer = differentDirIndex To firstPathParts.Length - 1
            If i > differentDirIndex Then res &= Path.DirectorySeparatorChar
            res &= ".."
        Next
        If res.Length = 0 Then
            res = "."
        End If

        ' Append the sub directory path from the second path
        For i As Integer = differentDirIndex To secondPathParts.Length - 1
            res &= Path.DirectorySeparatorChar
            res &= secondPathParts(i)
        Next

        Return res
    End Function

    Public Function GetAssembly() As Assembly
        ' Returns the internal WRDB library. 
        Dim WrdbPath As String = My.Application.Info.DirectoryPath & "\WRDBLib.dll"
        Dim a As System.Reflection.Assembly = Nothing
        If My.Computer.FileSystem.FileExists(WrdbPath) Then
            a = Assembly.LoadFrom(WrdbPath)
        Else
            a = Assembly.GetExecutingAssembly
        End If
        Return a
    End Function
    ''' <summary>
    ''' Creates an "encrypted" variant of the passed text
    ''' </summary>
    ''' <param name="strText">The string to encrypt</param>
    ''' <returns>The encrypted string</returns>
    ''' <remarks></remarks>
    Public Function EncryptText(ByVal strText As String) As String
        Return Encrypt(strText, "<ENCRYPTION_KEY>")
    End Function


    ''' <summary>
    ''' Decrypts the given string
    ''' </summary>
    ''' <param name="strText">The encrypted string</param>
    ''' <returns>The decrypted string</returns>
    ''' <remarks></remarks>
    <Diagnostics.DebuggerStepThrough()>
    Public Function DecryptText(ByVal strText As String) As String
        Return Decrypt(strText, "<ENCRYPTION_KEY>")
    End Function

    Private Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        If strText = "" Then
            Return ""
        End If
        Dim byKey() As Byte = New Byte() {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
        Dim des As System.Security.Cryptography.DES = System.Security.Cryptography.DES.Create
        Dim inputByteArray() As Byte
        inputByteArray = System.Text.Encoding.UTF8.GetBytes(strText)
        Dim ms As New MemoryStream()
        Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateEncryptor(byKey, IV), System.Security.Cryptography.CryptoStreamMode.Write)
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        cs.FlushFinalBlock()
        Encrypt = Convert.ToBase64String(ms.ToArray())
    End Function
    <Diagnostics.DebuggerStepThrough()>
    Private Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        If strText = "" Then
            Return ""
        End If
        Dim byKey() As Byte = New Byte() {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray(strText.Length) As Byte
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))
            Dim des As System.Security.Cryptography.DES = System.Security.Cryptography.DES.Create
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New System.IO.MemoryStream()
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateDecryptor(byKey, IV), System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Decrypt = System.Text.Encoding.UTF8.GetString(ms.ToArray())
        Catch ex As Exception
            Throw New ApplicationException("Unable to decrypt password; please respecify.")
        End Try
    End Function

    ''' <summary>
    ''' Returns a path relative to the WRDB Path or same path if not in or ends with a net path
    ''' </summary>
    ''' <param name="Path">The absolute or relative path</param>
    Public Function RelativePath(ByVal Path As String) As String
        Dim WRDBPath As String = WRDB.Data.WRDBPath() & "\"
        If System.IO.Path.IsPathRooted(Path) AndAlso Path.StartsWith(WRDBPath, StringComparison.OrdinalIgnoreCase) _
                AndAlso Not String.Equals(WRDBPath, Path, StringComparison.OrdinalIgnoreCase) Then
            Return Path.Substring(WRDBPath.Length)
        Else
            Return Path
        End If
    End Function

    Public Function ArrayToCSV(ByVal ar() As String) As String
        Dim r As String = ""
        For Each s As String In ar
            r &= IIf(r = "", "", ",") & s.Trim
        Next
        Return r
    End Function

    Public Function ArrayToCSV(ByVal List As List(Of String)) As String
        Return ArrayToCSV(List.ToArray)
    End Function

    Public Function AbsolutePath(ByVal Path As String, Optional ByVal Ext As String = "") As String
        If Path = "" Then Return ""
        Dim DirPath As String = WRDB.Data.WRDBPath()
        If Not IO.Path.IsPathRooted(Path) Then
            AbsolutePath = IO.Path.Combine(DirPath, Path) & IIf(Ext <> "" AndAlso Path.EndsWith(Ext, StringComparison.OrdinalIgnoreCase), "", Ext)
        Else
            Return Path
        End If
    End Function
    Public Function RunProgram(ByVal RegAppName As String, ByVal Filename As String, ByVal DefaultPath As String, ByVal Arguments As String, ByVal ErrorMsg As String, _
                               Optional ByVal WorkingPath As String = "", Optional ByVal StandardOutputFile As String = "") As Boolean
        Try
            Dim ProgramPath As String = GetSetting(RegAppName, "ProgramPath", Filename, DefaultPath)
            While Not My.Computer.FileSystem.FileExists(IO.Path.Combine(ProgramPath, Filename))
                If WarningMsg(String.Format("The requested program ({0}) was not found on the expected path ({1}).\n\n{2}\n\nDo you want to reselect the program path? Click OK to browse to a new location where the program is stored, or Cancel to abort.", Filename, ProgramPath.Replace("\", "\\"), ErrorMsg), "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Return False
                Dim dlg As New VistaFolderBrowserDialog
                dlg.Description = "Select folder containing program " & Filename
                dlg.UseDescriptionForTitle = True
                dlg.ShowNewFolderButton = False
                If dlg.ShowDialog = DialogResult.OK Then
                    ProgramPath = dlg.SelectedPath
                    dlg.Dispose()
                Else
                    dlg.Dispose()
                    Return False
                End If
            End While
            SaveSetting(RegAppName, "ProgramPath", Filename, ProgramPath)
            Dim s As New ProcessStartInfo(IO.Path.Combine(ProgramPath, Filename), Arguments) With {.UseShellExecute = True}
            If WorkingPath <> "" Then
                s.WorkingDirectory = WorkingPath
            End If
            If StandardOutputFile <> "" Then
                s.RedirectStandardOutput = True
                s.UseShellExecute = False
            End If
            Dim p As Process = Process.Start(s)
            If StandardOutputFile <> "" Then
                Dim output As String = p.StandardOutput.ReadToEnd
                If output <> "" Then
                    Dim sw As New StreamWriter(IO.Path.Combine(WorkingPath, StandardOutputFile), False)
                    sw.Write(output)
                    sw.Close()
                    sw.Dispose()
                End If
                p.WaitForExit()
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub StartProcess(ByVal filename As String, Optional ByVal Arguments As String = Nothing)
        Try
            Dim pInfo As New ProcessStartInfo(filename, Arguments) With {.UseShellExecute = True}
            Process.Start(pInfo)
        Catch ex As Exception
            Throw New Exception($"Unable to run the program associated with this document: {filename}.", ex)
        End Try
    End Sub

    Public Function RemoveBrackets(ByVal s As String) As String
        Return s.Replace("[", "").Replace("]", "")
    End Function

    Public Sub FixHelpText(ByRef Ctl As Control, ByRef Hp As HelpProvider)
        Dim h As String
        For Each c As Control In Ctl.Controls
            h = Hp.GetHelpString(c)
            If Not String.IsNullOrEmpty(h) Then
                Hp.SetHelpString(c, h.Replace("\n", vbCr).Replace("\t", vbTab))
            End If
            FixHelpText(c, Hp)
        Next
    End Sub

    Private Sub FindStatusBar(ByRef frm As Form, ByRef statuslabel As ToolStripStatusLabel, ByRef progressbar As ToolStripProgressBar, ByRef lnkCancel As LinkLabel)
        statuslabel = Nothing : progressbar = Nothing
        For Each c As Control In frm.Controls
            If TypeOf c Is StatusStrip Then
                For Each i As Object In DirectCast(c, StatusStrip).Items
                    If TypeOf i Is ToolStripStatusLabel AndAlso statuslabel Is Nothing Then
                        statuslabel = i
                    ElseIf TypeOf i Is ToolStripProgressBar AndAlso progressbar Is Nothing Then
                        progressbar = i
                    ElseIf TypeOf i Is ToolStripControlHost AndAlso TypeOf DirectCast(i, ToolStripControlHost).Control Is LinkLabel AndAlso lnkCancel Is Nothing Then
                        lnkCancel = DirectCast(DirectCast(i, ToolStripControlHost).Control, LinkLabel)
                    End If
                Next
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True if tickcount has exceeded ElapsedMS since last call to this function
    ''' </summary>
    ''' <param name="ElapsedMS">The milliseconds to report a next true result</param>
    ''' <returns>Otherwise false</returns>
    Public Function IsTimeElapsed(Optional ByVal ElapsedMS As Integer = 500)
        Static LastClock As Object = 0
        Dim curClock As Integer
        curClock = My.Computer.Clock.TickCount
        If (curClock - LastClock) > ElapsedMS Then
            LastClock = curClock
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Write to the progress bar with no update unless text is given
    ''' </summary>
    ''' <param name="form">The form containing the status strip (passed to this function in case it's running cross-thread)</param>
    Public Sub WriteProgress(ByVal form As Object)
        WriteProgress(form, "")
    End Sub

    ''' <summary>
    ''' Write progress with the given message.
    ''' </summary>
    ''' <param name="form">The form containing the status strip (passed to this function in case it's running cross-thread)</param>
    ''' <param name="text">The text to display</param>
    Public Sub WriteProgress(ByVal form As Object, ByVal text As String)
        WriteProgress(form, -1, -1, text, False)
    End Sub

    ''' <summary>
    ''' Writes progress and gives the user a chance to cancel
    ''' </summary>
    ''' <param name="form">The form containing the status strip (passed to this function in case it's running cross-thread)</param>
    ''' <param name="text">The text to display</param>
    ''' <param name="canCancel">True to enable cancel</param>
    Public Sub WriteProgress(ByVal form As Object, ByVal text As String, ByVal canCancel As Boolean)
        WriteProgress(form, -1, 0, text, canCancel)
    End Sub

    ''' <summary>
    ''' Write to the status bar the given progress, if the last write was more than 100 ms ago.
    ''' </summary>
    ''' <param name="form">The form containing the status strip (passed to this function in case it's running cross-thread)</param>
    ''' <param name="value">The progress value 0..maxvalue; if negative, this is an unknown quantity elapsed</param>
    ''' <param name="maxvalue">The max value for the progress; if zero, no progress value is displayed.
    ''' If negative, the progress total value is unknown, and an animation is shown as a value.</param>
    ''' <param name="text">The status text.  If null, the text is not displayed.</param>
    ''' <remarks>This updates the value only if more than .1 s has passed from the last update</remarks>
    Public Sub WriteProgress(ByVal form As Object, ByVal value As Long, ByVal maxvalue As Long, ByVal text As String)
        WriteProgress(form, value, maxvalue, text, False)
    End Sub

    ''' <summary>
    ''' Write to the status bar the given progress, if the last write was more than 100 ms ago.
    ''' </summary>
    ''' <param name="form">The form containing the status strip (passed to this function in case it's running cross-thread)</param>
    ''' <param name="value">The progress value 0..maxvalue; if negative, this is an unknown quantity elapsed</param>
    ''' <param name="maxvalue">The max value for the progress; if zero, no progress value is displayed.
    ''' If negative, the progress total value is unknown, and an animation is shown as a value.</param>
    ''' <param name="text">The status text. </param>
    ''' <remarks>This updates the value only if more than .1 s has passed from the last update</remarks>
    Public Sub WriteProgress(ByVal form As Object, ByVal value As Long, ByVal maxvalue As Long, ByVal text As String, ByVal canCancel As Boolean)
        Static LastClock As Integer = My.Computer.Clock.TickCount
        If form Is Nothing Then Exit Sub
        If My.Computer.Clock.TickCount - LastClock < 100 Then Exit Sub ' less than 100 ms since last redraw; don't redraw
        Dim statuslabel As ToolStripStatusLabel = Nothing
        Dim progressbar As ToolStripProgressBar = Nothing
        Dim lnkCancel As LinkLabel = Nothing
        FindStatusBar(form, statuslabel, progressbar, lnkCancel)

        If statuslabel IsNot Nothing Then
            With statuslabel
                .Text = text
                .Owner.Refresh()
            End With
        End If
        If progressbar IsNot Nothing Then
            With progressbar
                .Maximum = CInt(Math.Max(value, Math.Max(maxvalue, 0)))
                .Value = CInt(Math.Max(value, 0))
                If value = -1 Then
                    .Style = ProgressBarStyle.Marquee
                Else
                    .Style = ProgressBarStyle.Blocks
                End If
                .Visible = (maxvalue <> -1)
                .Owner.Refresh()
            End With
        End If

        If lnkCancel IsNot Nothing Then
            lnkCancel.Visible = canCancel
        End If
        LastClock = My.Computer.Clock.TickCount
    End Sub


    ''' <summary>
    ''' Sets the web proxy and credentials to the default from system.net
    ''' </summary>
    Public Sub SetDefaultProxy()
        Dim webproxy As IWebProxy = WebRequest.GetSystemWebProxy()
        webproxy.Credentials = CredentialCache.DefaultCredentials
        WebRequest.DefaultWebProxy = webproxy
    End Sub

    ''' <summary>
    ''' Converts a generic list to a concatenated string using semicolons
    ''' </summary>
    ''' <param name="lst">The list to be converted</param>
    ''' <returns>The converted list</returns>
    Public Function ListToString(ByVal lst As List(Of String)) As String
        Return ListToString(lst.ToArray)
    End Function

    ''' <summary>
    ''' Converts a list of strings to a concatenated string using semicolons
    ''' </summary>
    ''' <param name="lst">The list to be converted</param>
    ''' <returns>The converted list</returns>
    Public Function ListToString(ByVal lst() As String) As String
        Dim result As New System.Text.StringBuilder
        For Each item As String In lst
            result.Append(";")
            result.Append(item)
        Next
        If result.Length > 0 Then
            result.Remove(0, 1)
        End If
        Return result.ToString
    End Function

    ''' <summary>
    ''' Create a temporary file name
    ''' </summary>
    ''' <param name="Extension">The extension to include in the file (with the . if required)</param>
    ''' <param name="Prefix">The prefix to include before the generated filename (with separator if required)</param>
    Public Function CreateTempFile(Optional ByVal Prefix As String = "", Optional ByVal Extension As String = ".txt") As String
        If Prefix <> "" Then Prefix = Prefix & "_"
        Dim TempFolder As String = Path.GetTempPath & REGAPP
        CreateDirectoryIfNotExists(TempFolder)
        Return Path.Combine(TempFolder, Path.ChangeExtension(Prefix & Path.GetRandomFileName, Extension))
    End Function

    ''' <summary>
    ''' Deletes the file only if it exists.
    ''' </summary>
    ''' <param name="FileName">The filename to delete</param>
    Public Sub DeleteFileIfExists(ByVal FileName As String)
        If Not String.IsNullOrEmpty(FileName) AndAlso My.Computer.FileSystem.FileExists(FileName) Then
            My.Computer.FileSystem.DeleteFile(FileName)
        End If
    End Sub


    ''' <summary>
    ''' Creates a temp filename, renames it, and returns the path
    ''' </summary>
    ''' <param name="FileName">The filename of the temp file</param>
    ''' <returns>The full path to the temp file</returns>
    Public Function CreateTempFile(ByVal FileName As String) As String
        CreateDirectoryIfNotExists(TempPath)
        Return Path.Combine(TempPath, FileName)
    End Function

    ''' <summary>
    ''' Ask the user if it is OK to save the information in the given file
    ''' </summary>
    ''' <param name="FileName">The filename to ask about.  If blank, prompts to "Save Untitled".</param>
    ''' <returns>Yes, No or Cancel enum</returns>
    Public Function SaveChangesWarning(ByVal FileName As String) As DialogResult
        Dim SuppressSave As Boolean = CBool(GetSetting(REGAPP, "General", "SuppressSavePrompt", "True"))
        If FileName = "" And SuppressSave Then Return DialogResult.No

        Dim Text As String = String.Format("The information in the {0} file has changed.\n\nDo you want to save the changes?", IIf(FileName = "", "Untitled", FileName))
        Return MessageBox.Show(Text.Replace("\n", vbCr), "WRDB", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>
    ''' Creates a new DataColumn object with the appropriate settings
    ''' </summary>
    ''' <param name="ColumnName">The name of the column</param>
    ''' <param name="Caption">The caption to give the column</param>
    ''' <param name="DataType">The data type for this column</param>
    ''' <param name="MaxLength">The maximum length for a string type</param>
    ''' <param name="DefaultValue">The default value for the column.  Defaults to empty string for String, -1 for integer types and nothing/empty for other types.</param>
    ''' <returns>The created DataColumn </returns>
    Public Function NewColumn(ByVal ColumnName As String, ByVal Caption As String, ByVal DataType As Type, Optional ByVal MaxLength As Integer = 0, _
                              Optional ByVal DefaultValue As Object = Nothing) As DataColumn
        Dim c As New DataColumn()
        With c
            .ColumnName = ColumnName
            .Caption = Caption
            .DataType = DataType
            If DefaultValue Is Nothing Then
                .DefaultValue = DBNull.Value
            Else
                .DefaultValue = DefaultValue
            End If
            If DataType Is GetType(String) Then
                .MaxLength = MaxLength
            End If
        End With
        Return c
    End Function

    Public Sub SetIfNull(ByRef Value As Object, ByVal DefaultValue As Object)
        If IsDBNull(Value) OrElse IsNothing(Value) OrElse (TypeOf Value Is String AndAlso Value = "") Then
            Value = DefaultValue
        End If
    End Sub

    Public Function GetSizeString(ByVal length As Long) As String
        ' Returns a formatted string representation of the given size.
        Dim kb As Long = 1024
        Dim mb As Long = 1024 * kb
        Dim gb As Long = 1024 * mb
        Dim tb As Long = 1024 * gb
        Dim result As Double = length
        Dim units As String = "B"

        If length >= tb Then
            result = Math.Round(CDbl(length) / CDbl(tb), 2)
            units = "TB"
        ElseIf length >= gb Then
            result = Math.Round(CDbl(length) / CDbl(gb), 2)
            units = "GB"
        ElseIf length >= mb Then
            result = Math.Round(CDbl(length) / CDbl(mb), 2)
            units = "MB"
        ElseIf length >= kb Then
            result = Math.Round(CDbl(length) / CDbl(kb), 2)
            units = "KB"
        End If

        Return String.Format("{0} {1}", result, units)
    End Function

    ''' <summary>
    ''' Creates an instance of the named type from the named "debug" assembly
    ''' </summary>
    ''' <param name="DLLPath">The dll to be searched</param>
    ''' <param name="TypeName">The name of the type class within the named assembly</param>
    ''' <param name="args">The arguments to pass to the constructor</param>
    ''' <returns>A reference to the created instance</returns>
    ''' <remarks>Created instances are late-bound.  Calls to this object by multiple developers will only work if all of them have identical code, or if no functions are called.</remarks>
    Public Function CreateInstance(ByVal DLLPath As String, ByVal TypeName As String, ByVal ParamArray args() As Object) As Object
        DebugAssembly(DLLPath)
        Dim mya As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(DLLPath)
        If args.Length = 0 Then
            CreateInstance = mya.CreateInstance(TypeName, True)
        Else
            CreateInstance = mya.CreateInstance(TypeName, True, Reflection.BindingFlags.CreateInstance Or Reflection.BindingFlags.OptionalParamBinding, Nothing, args, Nothing, Nothing)
        End If
    End Function
    ''' <summary>
    ''' Invokes a method or gets/sets a field or property, returning the value or object  from the named "debug" assembly
    ''' </summary>
    ''' <param name="DLLPath">The dll to be searched</param>
    ''' <param name="TypeName">The name of the type class within the named assembly</param>
    ''' <param name="MemberName">The name of the method/field/property to be invoked</param>
    ''' <param name="MemberType">A single value from reflection.membertypes.  Method or field only are allowed</param>
    ''' <param name="args">The arguments to pass to the method or property set; can be omitted if calling getProperty </param>
    ''' <returns></returns>
    ''' <remarks>You MUST use MSGBOX() to display strings returned from a method call.  Late bound objects lose their type and are handled specially in message box.</remarks>
    Public Function InvokeMethod(ByVal DLLPath As String, ByVal TypeName As String, ByVal MemberName As String, ByVal MemberType As Reflection.MemberTypes, ByVal ParamArray args() As Object) As Object
        DebugAssembly(DLLPath)
        Dim mya As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(DLLPath)
        Dim v As Reflection.BindingFlags
        Select Case MemberType
            Case Reflection.MemberTypes.Method
                v = Reflection.BindingFlags.InvokeMethod
            Case Reflection.MemberTypes.Field
                v = Reflection.BindingFlags.GetField
            Case Reflection.MemberTypes.Property
                v = Reflection.BindingFlags.GetProperty
        End Select
        Return mya.GetType(TypeName).InvokeMember(MemberName, v, System.Type.DefaultBinder, "", args)
    End Function

    Private Sub DebugAssembly(ByVal DLLPath As String)
        Dim mya As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(DLLPath)
        Dim ty() As Type = mya.GetTypes()
        Dim i As Integer
        Dim tyy As Type
        For Each tyy In ty
            Dim mem() As System.Reflection.MemberInfo
            mem = mya.GetType(tyy.FullName).GetMembers()
            For i = 0 To mem.Length - 1
                Dim myitem As System.Reflection.MemberInfo = mem(i)
            Next i
        Next
    End Sub

    Public Structure FixedLengthString
        Public mValue As String
        Public mSize As Short

        Public Sub New(ByVal Size As Integer)
            mSize = CShort(Size)
            mValue = New String(" "c, mSize)
        End Sub
        Public Property Value() As String
            Get
                Value = mValue
            End Get
            Set(ByVal value As String)
                If value.Length < mSize Then
                    mValue = value & New String(" "c, mSize - value.Length)
                Else
                    mValue = value.Substring(0, mSize)
                End If
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' The main window, once it has loaded; other forms read its selection and write to its status bar.
    ''' </summary>
    Friend BMDUtilForm As frmBMDUtil

    ''' <summary>
    ''' Enlarges the images on a form's buttons, labels and picture boxes to the screen's DPI (96 DPI is
    ''' full size), so they keep their size beside the scaled text.
    ''' </summary>
    Public Sub AdjustControlImagesDpiScale(ByVal Container As Control, Optional ByVal Scale As Single = 0)
        If Scale = 0 Then
            Using g As Graphics = Container.CreateGraphics
                Scale = g.DpiX / 96
            End Using
        End If
        If Scale = 1 Then Exit Sub
        For Each c As Control In Container.Controls
            If TypeOf c Is ButtonBase OrElse TypeOf c Is Label OrElse TypeOf c Is PictureBox Then
                Dim img As Image = CObj(c).Image
                If img IsNot Nothing Then CObj(c).Image = New Bitmap(img, CInt(img.Width * Scale), CInt(img.Height * Scale))
            End If
            AdjustControlImagesDpiScale(c, Scale)
        Next
    End Sub
End Module
