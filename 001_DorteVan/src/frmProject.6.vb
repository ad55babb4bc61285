' Copies the form's file-path boxes, boundary-file and met-file lists and other-file list into the
' shared Project object, and handles the form's toolbars and its path textboxes. SaveForm moves
' data from the controls into Project. Switching to tab 1 calls SaveForm, loads the HNP file if it
' is not already loaded, and then draws the network. Editing any path box marks the project
' modified, and editing the HNP or QNP box also clears its loaded flag. On leaving a path box,
' Validating first turns a blank box into "(Not Specified)"; the Validated handlers then compare
' the long path with the stored one and clear the matching run options.
Imports System.IO

Namespace DorteVan
Partial Friend Class frmProject
	Inherits System.Windows.Forms.Form

	Public WithEvents mnuRunR As System.Windows.Forms.ToolStripMenuItem

	''' <summary>
	''' Writes every control value into Project in turn. Any exception goes to ErrorMsg and the
	''' later assignments are skipped, so Project can end up only partly updated.
	''' </summary>
	Private Sub SaveForm()
		Try
			With Project

				.Description = txtDescription.Text
				.HNPFile = GetLongFilename(txtHnp.Text)
				.QNPFile = GetLongFilename(txtQnp.Text)
				.LatFileH = GetLongFilename(txtLatH.Text)
				.WitFile = GetLongFilename(txtWit.Text)
				.XSGFile = GetLongFilename(txtXsg.Text)
				.LatFileQ = GetLongFilename(txtLatQ.Text)
				.PowFile = GetLongFilename(txtPow.Text)

				' Each item holds a path before "<" and a 1-based branch number after the last
				' space. Text after "<" that starts with "US" sets the upstream file; anything
				' else sets the downstream file. For example, "C:\a.bcf <US Branch 3" gives
				' BranchNo 3 and sets BranchH(2).USBCFile to the long form of "C:\a.bcf".
				For i = 0 To cboBcfH.Items.Count - 1
					Dim NumberIndex As Integer = CObj(cboBcfH.Items(i)).LastIndexOf(" ")
					Dim BranchNo As Integer = Val(CObj(cboBcfH.Items(i)).Substring(NumberIndex + 1))
					With .BranchH(BranchNo - 1)
						If CObj(cboBcfH.Items(i)).Split("<")(1).StartsWith("US") Then
							.USBCFile = GetLongFilename(CObj(cboBcfH.Items(i)).Split("<")(0).Trim)
						Else
							.DSBCFile = GetLongFilename(CObj(cboBcfH.Items(i)).Split("<")(0).Trim)
						End If
					End With
				Next i
				' Same parsing as the H list, but written into BranchQ.
				For i = 0 To cboBcfQ.Items.Count - 1
					Dim NumberIndex As Integer = CObj(cboBcfQ.Items(i)).LastIndexOf(" ")
					Dim BranchNo As Integer = Val(CObj(cboBcfQ.Items(i)).Substring(NumberIndex + 1))
					With .BranchQ(BranchNo - 1)
						If CObj(cboBcfQ.Items(i)).Split("<")(1).StartsWith("US") Then
							.USBCFile = GetLongFilename(CObj(cboBcfQ.Items(i)).Split("<")(0).Trim)
						Else
							.DSBCFile = GetLongFilename(CObj(cboBcfQ.Items(i)).Split("<")(0).Trim)
						End If
					End With
				Next i

				' The met-file count follows the combo box, and only the path before "<" is kept
				' from each item.
				.NumMetFiles = cboMet.Items.Count
				For i = 0 To .NumMetFiles - 1
					Dim strFile As String = CStr(cboMet.Items(i))
					strFile = strFile.Split("<")(0).Trim
					.MetFile(i) = GetLongFilename(strFile)
				Next i

				' The path is read from Tag, which StickIconOntoListView sets to the path as
				' given. The item's Text may be lower-cased or only the file name.
				.NumOtherFiles = lvFileList.Items.Count
				For i = 0 To .NumOtherFiles - 1
					.OtherFile(i) = CStr(lvFileList.Items(i).Tag)
				Next i

			End With

		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub SSTabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SSTabMain.SelectedIndexChanged
		Static PreviousTab As Integer = SSTabMain.SelectedIndex

		' SaveForm must run first so that Project.HNPFile matches the textbox before LoadHNPFile
		' reads it. Changing txtHnp clears HNPLoaded, which forces a reload here.
		If SSTabMain.SelectedIndex = 1 Then
			SaveForm()
			If HNPLoaded = False Then
				LoadHNPFile(Project.HNPFile, True)
			End If
			DrawNetwork(Me.picDiagram)
		End If

		PreviousTab = SSTabMain.SelectedIndex

	End Sub

	''' <summary>
	''' Gets the shell's large and small icons for the file and adds each to its image list under
	''' the path as key. ImageIndex uses the last large-icon index, which relies on both image lists
	''' growing together. The item text is the full path in SmallIcon and List views and the bare
	''' file name otherwise.
	''' </summary>
	Private Sub StickIconOntoListView(ByRef strFile As String)
		Dim obj As New clsFileIcon(strFile) With
			{.Flags = clsFileIcon.SHGetFileInfoConstants.SHGFI_LARGEICON}
		Dim imgLarge As Icon = obj.ShellIcon
		obj.Flags = clsFileIcon.SHGetFileInfoConstants.SHGFI_SMALLICON
		Dim imgSmall As Icon = obj.ShellIcon
		ilLargeIcons.Images.Add(strFile, imgLarge)
		ilSmallIcons.Images.Add(strFile, imgSmall)
		With lvFileList.Items.Add(LCase(strFile))
			.ImageIndex = ilLargeIcons.Images.Count - 1
			.ToolTipText = LCase(strFile)
			.Tag = strFile
			.Text = CStr(IIf(lvFileList.View = View.SmallIcon OrElse lvFileList.View = View.List, strFile, Path.GetFileName(strFile)))
		End With
	End Sub

	Private Sub tbFileList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbFileList.ItemClicked
		Try
			' Actions are chosen by the clicked button's position, so reordering the toolbar
			' changes which action runs. Positions that are not listed do nothing.
			Select Case tbFileList.Items.IndexOf(e.ClickedItem)
				Case 0 'Add Files
					Project.Modified = True
					Dim strInitialDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
					If String.IsNullOrEmpty(Project.FileName) = False Then
						If My.Computer.FileSystem.FileExists(Project.FileName) Then strInitialDir = Path.GetDirectoryName(Project.FileName)
					End If
					' A multi-select result comes back as one comma-separated string, and an empty
					' string means nothing was chosen. Only paths that exist are added.
					Dim strFiles As String = OpenFileName(strInitialDir, "All files (*.*)|*.*", Nothing, "Open", True)
					If strFiles = "" Then Exit Sub
					Dim Files() As String = strFiles.Split(",")
					For Each strFile As String In Files
						If My.Computer.FileSystem.FileExists(strFile) Then StickIconOntoListView(strFile)
					Next
				Case 1 'Remove Files
					Project.Modified = True
					With lvFileList
						' Removing from the highest selected index down keeps the remaining
						' selected indices valid as items are removed.
						For i As Integer = .SelectedIndices.Count - 1 To 0 Step -1
							.Items.RemoveAt(.SelectedIndices(i))
						Next
					End With
				Case 3 'Open File Externally
					With lvFileList
						For i As Integer = .SelectedIndices.Count - 1 To 0 Step -1
							StartProcess(CStr(.Items(.SelectedIndices(i)).Tag), Nothing)
						Next
					End With
				' Choose is 1-based, so position minus 4 maps 5 to LargeIcon, 6 to SmallIcon and 7
				' to List. Only LargeIcon shows the bare file name; the other two show the full
				' path from Tag.
				Case 5 To 7 'View Large/Small/List
					With lvFileList
						For i As Integer = 0 To .Items.Count - 1
							With .Items(i)
								.Text = CStr(IIf(tbFileList.Items.IndexOf(e.ClickedItem) = 5, Path.GetFileName(.Tag), .Tag))
							End With
						Next
						.View = Choose(tbFileList.Items.IndexOf(e.ClickedItem) - 4, System.Windows.Forms.View.LargeIcon, System.Windows.Forms.View.SmallIcon, System.Windows.Forms.View.List)
					End With
				' Details view leaves each item's text as it is.
				Case 8   'Details
					lvFileList.View = View.Details
			End Select

		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub Toolbar_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles Toolbar.ItemClicked
		' Each toolbar button forwards to its menu item by position, so the menu handlers hold the
		' real logic.
		Select Case Toolbar.Items.IndexOf(e.ClickedItem)
			Case 0
				mnuFileNew.PerformClick()
			Case 1
				mnuFileOpen.PerformClick()
			Case 2
				mnuFileOpenLast.PerformClick()
			Case 3
				mnuFileSave.PerformClick()
			Case 4
				mnuFileClose.PerformClick()
			Case 8
				mnuEditUndo.PerformClick()
			Case 9
				mnuEditCut.PerformClick()
			Case 10
				mnuEditCopy.PerformClick()
			Case 11
				mnuEditPaste.PerformClick()
			Case 13
				mnuRunR.PerformClick()
			Case 14
				mnuRunH.PerformClick()
			Case 15
				mnuRunQ.PerformClick()
			Case 18
				mnuRunPost.PerformClick()
			Case 19
				mnuRunWRDB.PerformClick()
			Case 21
				mnuHelpContents.PerformClick()
			Case 22
				mnuHelpWhatsThis.PerformClick()
		End Select
	End Sub

	''' <summary>
	''' Clicking the main part of the split button runs mnuRunHQ. In the drop-down, item 0 runs RQ
	''' and item 1 runs HQ.
	''' </summary>
	Private Sub tbRunBoth_ButtonClick(sender As Object, e As EventArgs) Handles tbRunBoth.ButtonClick
		mnuRunHQ.PerformClick()
	End Sub

	Private Sub tbRunBoth_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbRunBoth.DropDownItemClicked
		Select Case tbRunBoth.DropDownItems.IndexOf(e.ClickedItem)
			Case 0
				mnuRunRQ.PerformClick()
			Case 1
				mnuRunHQ.PerformClick()
		End Select
	End Sub

	Private Sub txtDescription_Enter(sender As Object, e As EventArgs) Handles txtDescription.Enter
		With txtDescription
			.SelectionStart = 0
			.SelectionLength = Len(.Text)
		End With
	End Sub

	Private Sub txtDescription_TextChanged(sender As Object, e As EventArgs) Handles txtDescription.TextChanged
		Project.Modified = True
	End Sub

	Private Sub txt_DragDrop(sender As Object, e As DragEventArgs) Handles _
			txtHnp.DragDrop,
			txtQnp.DragDrop,
			txtLatH.DragDrop,
			txtWit.DragDrop,
			txtXsg.DragDrop,
			txtLatQ.DragDrop,
			txtPow.DragDrop
		With CType(sender, TextBox)
			' Only the first dropped path is used, and it is stored in short form. SaveForm
			' converts it back with GetLongFilename.
			.Text = GetShortFileName(CStr(CObj(e.Data.GetData(DataFormats.FileDrop))(0)))
			.Focus()
			.SelectAll()
		End With
	End Sub

	Private Sub txt_DragEnter(sender As Object, e As DragEventArgs) Handles _
			txtHnp.DragEnter,
			txtQnp.DragEnter,
			txtLatH.DragEnter,
			txtWit.DragEnter,
			txtXsg.DragEnter,
			txtLatQ.DragEnter,
			txtPow.DragEnter
		If e.Data.GetDataPresent(DataFormats.FileDrop) Then
			' The box name without "txt" is passed to GetFileType, which gives a zero-based type;
			' adding 1 fits Choose's 1-based index, so type 0 gives ".HNP". The dropped file's
			' extension is upper-cased before comparing, so case does not matter.
			Dim strExt As String = Choose(GetFileType(CType(sender, TextBox).Name.Replace("txt", "")) + 1, ".HNP", ".QNP", ".LAT", ".WIT", ".XSG", ".BCF", ".LAT", ".POW", ".MET", ".BCF")
			If Path.GetExtension(CStr(CObj(e.Data.GetData(DataFormats.FileDrop))(0))).ToUpper = strExt Then
				e.Effect = DragDropEffects.Copy
			Else
				e.Effect = DragDropEffects.None
			End If
		Else
			e.Effect = DragDropEffects.None
		End If
	End Sub

	Private Sub txtFile_Enter(sender As Object, e As EventArgs) Handles _
			txtHnp.Enter,
			txtQnp.Enter,
			txtLatH.Enter,
			txtWit.Enter,
			txtXsg.Enter,
			txtLatQ.Enter,
			txtPow.Enter
		With CType(sender, TextBox)
			' txtFile_Validating puts this placeholder in blank boxes, and it is cleared on entry
			' so the user starts with an empty box.
			If .Text = "(Not Specified)" Then
				.Text = ""
				.ForeColor = SystemColors.MenuText
			End If
			.SelectAll()
		End With
	End Sub

	Private Sub txtFile_TextChanged(sender As Object, e As EventArgs) Handles _
			txtLatH.TextChanged,
			txtWit.TextChanged,
			txtXsg.TextChanged,
			txtLatQ.TextChanged,
			txtPow.TextChanged,
			txtHnp.TextChanged,
			txtQnp.TextChanged
		' Clearing HNPLoaded or QNPLoaded makes the next use reload that file. MenuEnable(True) is
		' then called to refresh the menus.
		Project.Modified = True
		If sender Is txtHnp Then
			HNPLoaded = False
			MenuEnable(True)
		ElseIf sender Is txtQnp Then
			QNPLoaded = False
			MenuEnable(True)
		End If
	End Sub

	Private Sub txtHnp_Validated(sender As Object, e As EventArgs) Handles txtHnp.Validated
		' Validating runs before this, so a blank box already reads "(Not Specified)" here. Run
		' options tied to the old HNP file are cleared whenever the long form of the text differs
		' from the stored path.
		If GetLongFilename(txtHnp.Text) <> Project.HNPFile Then
			Project.RunOptions.HydName = ""
			Project.RunOptions.FileMainH = ""
		End If
	End Sub

	Private Sub txtQnp_Validated(sender As Object, e As EventArgs) Handles txtQnp.Validated
		' Run option files tied to the old QNP file are cleared whenever the long form of the text
		' differs from the stored path.
		If GetLongFilename(txtQnp.Text) <> Project.QNPFile Then
			Project.RunOptions.FileMainQ = ""
			Project.RunOptions.FileMainQDA = ""
			Project.RunOptions.FileHeatFlux = ""
			Project.RunOptions.FileNutrientFlux = ""
		End If
	End Sub

	Private Sub txtFile_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _
		txtHnp.Validating,
		txtQnp.Validating,
		txtLatH.Validating,
		txtWit.Validating,
		txtXsg.Validating,
		txtLatQ.Validating,
		txtPow.Validating
		With CType(sender, TextBox)
			' Text that is only whitespace also becomes the placeholder, so the Validated handlers
			' that follow compare the placeholder's long form with the stored path.
			If Trim(.Text) = "" Then .Text = "(Not Specified)"
		End With
	End Sub

End Class
End Namespace
