Public Class frmSelectOption
    Public Enum enumResult
        Button1
        Button2
        Button3
        Button4
        Button5
        Cancel
    End Enum
    ''' <summary>
    ''' Stays Cancel when the window is closed from the title bar, because the click handler never
    ''' runs.
    ''' </summary>
    Public Result As enumResult = enumResult.Cancel
    Private Sub btnAppend_Click(sender As Object, e As EventArgs) Handles btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btnCancel.Click
        If sender Is btn1 Then
            Result = enumResult.Button1
        ElseIf sender Is btn2 Then
            Result = enumResult.Button2
        ElseIf sender Is btn3 Then
            Result = enumResult.Button3
        ElseIf sender Is btn4 Then
            Result = enumResult.Button4
        ElseIf sender Is btn5 Then
            Result = enumResult.Button5
        ElseIf sender Is btnCancel Then
            Result = enumResult.Cancel
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared for the whole process and keyed by exact, case-sensitive caption.
    ''' </summary>
    Public Shared DoThisFromNowOn As New Dictionary(Of String, enumResult)
    ''' <summary>
    ''' Shows a modal message that will return when the user clicks one of the buttons</summary>
    ''' <param name="ParentForm">The form to bind to as modal form. If ParentForm is set to Nothing, no parent will be assigned 
    ''' (and this forms clients of frmSelectOption will not be able to find it via My.Forms.FormName()</param>
    ''' <param name="FormCaption">Caption of the form, will act as closing enum returns (e.g. if user checks 'ignore, do the same thing again, the caption is used to see if a duplicate request can be answered automatically</param>
    ''' <param name="HeaderText">The text for the (static) top label, providing context for the ButtonTexts</param>
    ''' <param name="IgnoreText">The text showing the 'ignore' checkbox at te bottom of the form. if this parameter is not present, or an empty string, the IgnoreCheckbox is not visible on the form</param>
    ''' <param name="ButtonText">1 to 5 texts for the buttons. The position of the button text in the ButtonText table matches the button number
    ''' If less than 5 button texts are provided, only the corresponding number of buttons show.</param>
    ''' <returns></returns>
    Public Shared Function SelectOption(ParentForm As Form, FormCaption As String, HeaderText As String, IgnoreText As String, ParamArray ButtonText() As String) As enumResult
        Dim FromMemory As enumResult = enumResult.Cancel
        ' Only the caption is looked up, so a repeat with different header or button texts still
        ' gets the remembered answer.
        If DoThisFromNowOn.TryGetValue(FormCaption, FromMemory) Then
            'button text change require to issue new question -> pass cancel as 'ignore' return value
            If FromMemory = enumResult.Cancel Then
            Else
                Return FromMemory

            End If
        End If
        ' Checked after the memory lookup, so a remembered answer returns even for more than five
        ' texts.
        If ButtonText.Length > 5 Then
            Throw New IndexOutOfRangeException
        End If
        Dim dlg As New frmSelectOption
        dlg.Text = FormCaption

        dlg.lblHeader.Text = HeaderText
        For i As Integer = 1 To 5
            Dim btn As Button = Choose(i, dlg.btn1, dlg.btn2, dlg.btn3, dlg.btn4, dlg.btn5)
            ' Empty or null texts hide their button without shifting the rest: ("A", "", "C")
            ' shows btn1 and btn3, and clicking "C" returns Button3.
            If i <= ButtonText.Length AndAlso Not String.IsNullOrEmpty(ButtonText(i - 1)) Then
                btn.Text = ButtonText(i - 1)
            Else
                btn.Visible = False
            End If
        Next

        If String.IsNullOrEmpty(IgnoreText) Then
            dlg.chkIgnore.Visible = False
        Else
            dlg.chkIgnore.Text = IgnoreText
        End If
        dlg.ShowDialog(ParentForm)
        ' Storing Cancel here is harmless, since a remembered Cancel is never replayed and the
        ' question is asked again.
        If dlg.chkIgnore.Checked Then
            DoThisFromNowOn(FormCaption) = dlg.Result
        End If
        Dim SelectedResult As enumResult = dlg.Result
        dlg.Dispose()
        Return SelectedResult
    End Function
End Class
