' Handles the import form's toolbar, help mode, window fade-in, grid headers and summary labels.
' Toolbar clicks are routed by item position to menu items through PerformClick, so the real work
' stays in the menu handlers. Load hides the form with zero opacity and calls GetWindowPos before
' Shown makes it visible. The combo box handlers relabel columns on the four grids dgXSect,
' dgScale, dgConversion and dgLoad. Adding rows opens a table picker, then a row dialog for the
' chosen table.
Imports WRDB.Graph

Namespace DorteVan
Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts cells from column 5 onward, in rows whose first cell is non-blank, that differ from
    ''' the expected value: 0 for lblLoad and 1 for any other label. For example, lblLoad with one
    ''' row whose values are {0, 2} counts 1 and shows "1 &lt;&gt; 0" in red; another label with {1,
    ''' 1} shows "All = 1.0" in black.
    ''' </summary>
    Private Sub UpdateLabel(ByRef dg As DataGridView, ByRef lbl As Label)
        Dim i As Integer, k As Integer, iCount As Integer

        iCount = 0
        With dg
            For i = 0 To .RowCount - 1
                For k = 5 To .ColumnCount - 1
                    If lbl Is lblLoad Then
                        ' Val reads blank or non-numeric text as 0, so such cells count on the 1.0
                        ' labels but not on lblLoad.
                        If Trim(.Item(0, i).Value) <> "" And Val(.Item(k, i).Value) <> 0 Then iCount += 1
                    Else
                        If Trim(.Item(0, i).Value) <> "" And Val(.Item(k, i).Value) <> 1 Then iCount += 1
                    End If
                Next k
            Next i
        End With

        With lbl
            If iCount > 0 Then
                .Text = iCount & IIf(lbl Is lblLoad, " <> 0", " <> 1.0")
                .ForeColor = Color.Red
            Else
                .Text = IIf(lbl Is lblLoad, "All = 0", "All = 1.0")
                .ForeColor = Color.Black
            End If
        End With
    End Sub

    Private Sub mnuHelpWhatsThis_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpWhatsThis.Click
        ' Static keeps its value between clicks on this form, so the warning appears only the
        ' first time help mode is switched on.
        Static nag As Object = False
        Dim fMinMax As Boolean

        ' The checked state is read before it is flipped, so a checked item means help mode is
        ' being turned off and the minimize and maximize buttons come back.
        fMinMax = CType(sender, ToolStripMenuItem).Checked

        MinimizeBox = fMinMax
        MaximizeBox = fMinMax
        ' WinForms shows the title-bar help button only while both MinimizeBox and MaximizeBox are
        ' False.
        HelpButton = Not fMinMax

        CType(sender, ToolStripMenuItem).Checked = Not fMinMax
        tbHelpWhatsThis.Checked = Not fMinMax
        If Not fMinMax AndAlso Not nag Then
            WarningMsg("Context-sensitive help is now available by clicking on the question-mark button at the upper-right corner of the form. Then click any control on the form for a short description of that control's purpose.\n\nTo revert the form so you can maximize and minimize the window, deselect this menu or toolbar button.")
            nag = True
        End If

    End Sub

    Private Sub Toolbar_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar.ItemClicked
        ' Positions 3, 7, 9, 11 and 15 have no case and do nothing; inserting a toolbar item
        ' shifts every later position and breaks this mapping.
        Select Case Toolbar.Items.IndexOf(e.ClickedItem)
            Case 0
                mnuFileOpen.PerformClick()
            Case 1
                mnuFileSave.PerformClick()
            Case 2
                mnuFileClose.PerformClick()

            Case 4
                mnuEditBrowseFile.PerformClick()
            Case 5
                mnuEditBrowseTable.PerformClick()
            Case 6
                mnuEditView.PerformClick()

            Case 8
                mnuEditPreferences.PerformClick()

            Case 10
                mnuFileImport.PerformClick()


            Case 12
                mnuEditCut.PerformClick()
            Case 13
                mnuEditCopy.PerformClick()
            Case 14
                mnuEditPaste.PerformClick()

            Case 16
                mnuHelpContents.PerformClick()
            Case 17
                mnuHelpWhatsThis.PerformClick()
        End Select
    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpContents.Click
        ShowHelp()
    End Sub

    Private Sub dt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles _
        dtEndDateTime.KeyDown, dtStartDateTime.KeyDown

        ' Enter is turned into a right-arrow key, which moves to the next part of the date/time
        ' field.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{RIGHT}")
    End Sub

    Private Sub frmImport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Zero opacity hides the form while its position is set; frmImport_Shown restores it to 1.
        Me.Opacity = 0
        Application.DoEvents()

        GetWindowPos("DorteVan 3.0", Me)
    End Sub

    Private Sub cboCloudCover_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboCloudCover.SelectionChangeCommitted
        UpdateColumnHeadings()
    End Sub

    Private Sub cboTemperature_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboTemperature.SelectionChangeCommitted
        UpdateColumnHeadings()
    End Sub

    Private Sub UpdateColumnHeadings()
        If FileType = enumFileType.MET Then
            Dim idx As Integer

            For idx = 1 To 4
                With CType(Choose(idx, dgXSect, dgScale, dgConversion, dgLoad), DataGridView)
                    ' The last column is shown only when the first cloud-cover option is selected.
                    .Columns(.ColumnCount - 1).Visible = (cboCloudCover.SelectedIndex = 0)

                    ' Temperature index 0, 1 or 2 picks the Wet_Bulb, Dew_Point or Rel_Hum heading
                    ' for column 8.
                    .Columns(8).HeaderText = arMeteorologicID(Choose(cboTemperature.SelectedIndex + 1, enumMeteorologic.Wet_Bulb, enumMeteorologic.Dew_Point, enumMeteorologic.Rel_Hum))
                End With
            Next idx
        End If
    End Sub

    Private Sub cboBCFType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboBCFType.SelectedIndexChanged
        Dim idx As Integer

        For idx = 1 To 4
            ' Index 0 gives "Flow" and index 1 gives "Depth" as the heading of column 5.
            CType(Choose(idx, dgXSect, dgScale, dgConversion, dgLoad), DataGridView).Columns(5).HeaderText = CStr(Choose(cboBCFType.SelectedIndex + 1, "Flow", "Depth"))
        Next idx
    End Sub

    Private Sub frmImport_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me.Opacity = 1
    End Sub

    Private Sub mnuEditAddRows_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditAddRows.Click

        Dim table As clsTable = Nothing
        Dim fn As String = ""

        ' When Aux is Nothing, the picker receives an empty file name.
        If Not Aux Is Nothing Then fn = Aux.FileName

        With New frmSelectTable(fn, Project.ExpertMode)
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Only the first selected table is used. On cancel, table stays Nothing and the
                ' row dialog is skipped.
                table = .SelectedTables(0)
            End If
            .Dispose()
        End With


        If table IsNot Nothing Then
            With New frmAddRows(table, Import)
                .ShowDialog(Me)
                .Dispose()
            End With
        End If
    End Sub

End Class
End Namespace
