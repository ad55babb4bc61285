' Event handlers for the project wizard form. Each tab control keeps only its selected page
' enabled and moves focus to that page's first input, while the main tab position decides whether
' Next and Back are enabled. The file text boxes, their check boxes, the extension list and the
' NewFile flags are parallel arrays indexed by enumWizFile. An empty file box shows a placeholder,
' in red when its check box is checked. A name typed without a folder is placed in the remembered
' project folder (for the project file) or in the project file's folder (for all other files).
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports WRDB.Controls

Namespace DorteVan
Partial Friend Class frmWizard
	Inherits System.Windows.Forms.Form

	'Controls in the form are stored in control arrays with elements corresponding to the enumerations below.
	'These control arrays store each control according to its usage as opposed to the physical order of controls on the form

	Enum enumWizFile
		''' <summary>
		''' Values run from 0 to 10 and index the file control arrays, so this order must match
		''' them. Required tabs 0 to 2 map to Prj, Hnp and Qnp, and auxiliary tab n maps to index n
		''' + 3.
		''' </summary>
		Prj
		Hnp
		Qnp
		Xsg
		Lat
		Wit
		BcfU
		BcfD
		Pow
		Met
		Bcf
	End Enum

	''' <summary>
	''' Pages are removed from last to first so each RemoveAt index stays valid; only the first page
	''' remains.
	''' </summary>
	Private Sub optEmptyProject_CheckedChanged(sender As Object, e As EventArgs) Handles optEmptyProject.CheckedChanged
		If sender.Checked Then
			btnNext.Enabled = False
			txtDescription.Enabled = False
			For intTab As Integer = SSTabMain.TabCount - 1 To 1 Step -1
				SSTabMain.TabPages.RemoveAt(intTab)
			Next
		End If
	End Sub

	''' <summary>
	''' Although this handles three tab controls, it always recomputes its state from SSTabMain.
	''' </summary>
	Private Sub SSTabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SSTabMain.SelectedIndexChanged, SSTabAux.SelectedIndexChanged, SSTabQual.SelectedIndexChanged
		Dim tabMain As TabControl = SSTabMain
		For i As Integer = 0 To tabMain.TabCount - 1
			' The second "=" is a comparison, so only the selected page is enabled.
			tabMain.TabPages(i).Enabled = i = tabMain.SelectedIndex
		Next
		If optCreateProject.Checked Then
			' Next is disabled only on main tab 2 when the auxiliary tabs are at their last page.
			btnNext.Enabled = Not (tabMain.SelectedIndex = 2 And SSTabAux.SelectedIndex = SSTabAux.TabPages.Count - 1)
		Else
			' In VB, And binds tighter than Or, so this reads as (main 4 and last auxiliary page)
			' or (main 3 and last quality page).
			btnNext.Enabled = Not (tabMain.SelectedIndex = 4 And SSTabAux.SelectedIndex = SSTabAux.TabPages.Count - 1 Or
						tabMain.SelectedIndex = 3 And SSTabQual.SelectedIndex = SSTabQual.TabPages.Count - 1)
		End If
		btnBack.Enabled = tabMain.SelectedIndex > 0
		tabMain.Refresh()
		tabMain = Nothing
	End Sub


	Private Sub SSTabReqd_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SSTabReqd.SelectedIndexChanged
		Dim tabReqd As TabControl = SSTabReqd
		For i As Integer = 0 To tabReqd.TabCount - 1
			tabReqd.TabPages(i).Enabled = i = tabReqd.SelectedIndex
		Next
		' Tabs 0 to 2 focus the file box at the same index; tab 3 focuses the Bcf box at index 10.
		Select Case tabReqd.SelectedIndex
			Case 0 To 2
				txtFile(tabReqd.SelectedIndex).Focus()
			Case 3
				txtFile(enumWizFile.Bcf).Focus()
		End Select
		tabReqd.Refresh()
		tabReqd = Nothing
	End Sub

	Private Sub SSTabAux_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SSTabAux.SelectedIndexChanged
		Dim tabAux As TabControl = SSTabAux
		For i As Integer = 0 To tabAux.TabCount - 1
			tabAux.TabPages(i).Enabled = i = tabAux.SelectedIndex
		Next
		' For example, auxiliary tab 1 maps to index 4 (Lat): its check box gets focus when
		' enabled, otherwise its file box does.
		If chkFile(tabAux.SelectedIndex + 3).Enabled Then
			chkFile(tabAux.SelectedIndex + 3).Focus()
		Else
			txtFile(tabAux.SelectedIndex + 3).Focus()
		End If
		tabAux.Refresh()
		tabAux = Nothing
	End Sub

	Private Sub SSTabHydro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SSTabHydro.SelectedIndexChanged
		Dim tabHydro As TabControl = SSTabHydro
		For i As Integer = 0 To tabHydro.TabCount - 1
			tabHydro.TabPages(i).Enabled = i = tabHydro.SelectedIndex
		Next
		Select Case tabHydro.SelectedIndex
			Case 0
				txtDescriptionHydro.Focus()
			Case 1
				txtBranchName.Focus()
			Case 2
				dtStartH.Focus()
		End Select
		tabHydro.Refresh()
		tabHydro = Nothing
	End Sub

	Private Sub SSTabQual_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SSTabQual.SelectedIndexChanged
		Dim tabQual As TabControl = SSTabQual
		For i As Integer = 0 To tabQual.TabCount - 1
			tabQual.TabPages(i).Enabled = i = tabQual.SelectedIndex
		Next
		Select Case tabQual.SelectedIndex
			Case 0
				txtDescriptionQual.Focus()
			Case 1
				Dim TB As TextBox = txtConst(0)
				If TB IsNot Nothing Then TB.Focus()
			Case 2
				dtStartQ.Focus()
		End Select
		tabQual.Refresh()
		tabQual = Nothing
	End Sub

	Private Sub txtConst_Validating(sender As Object, e As CancelEventArgs) Handles txtConst_0.Validating, txtConst_1.Validating, txtConst_2.Validating, txtConst_3.Validating, txtConst_4.Validating, txtConst_5.Validating
		Dim index As Integer = Array.IndexOf(txtConst, sender)
		' Choose is 1-based, hence index + 1; for example, txtConst_2 gives index 2, which selects
		' the third value, 1000.
		Dim maxVal As Single = Choose(index + 1, 35, 12, 1000, 25, 10, 100000)
		' OrElse stops before CDbl when the text is not numeric; both bounds are inclusive.
		If Not IsNumeric(txtConst(index).Text) OrElse CDbl(txtConst(index).Text) < 0 OrElse CDbl(txtConst(index).Text) > maxVal Then
			WarningMsg("The value must be in the range 0 to {0}.", maxVal)
			e.Cancel = True
		End If
	End Sub

	Private Sub txtFile_Click(sender As Object, e As EventArgs) Handles txtFileP.Click, txtFileH.Click, txtFileQ.Click, txtFileXsg.Click, txtFileLat.Click, txtFileWit.Click, txtFileBcfU.Click, txtFileBcfD.Click, txtFilePow.Click, txtFileMet.Click, txtFileB.Click
		Dim TB As TextBox = sender
		' Clicking clears the placeholder so the user can type straight into the box.
		If TB.Text = "(Enter Filename Here)" Then TB.Text = ""
		TB.ForeColor = Color.Black
		TB = Nothing
	End Sub

	Private Sub txtFile_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFileP.KeyDown, txtFileH.KeyDown, txtFileQ.KeyDown, txtFileXsg.KeyDown, txtFileLat.KeyDown, txtFileWit.KeyDown, txtFileBcfU.KeyDown, txtFileBcfD.KeyDown, txtFilePow.KeyDown, txtFileMet.KeyDown, txtFileB.KeyDown
		Dim index As Integer = Array.IndexOf(txtFile, sender)
		If txtFile(index).Text = "(Enter Filename Here)" Then
			txtFile(index).Text = ""
			txtFile(index).ForeColor = Color.Black
		End If
		' A typed name is used as found; only a name picked with a New button is written afresh.
		NewFile(index) = False
	End Sub

	Private Sub txtFile_Validating(sender As Object, e As CancelEventArgs) Handles txtFileP.Validating, txtFileH.Validating, txtFileQ.Validating, txtFileXsg.Validating, txtFileLat.Validating, txtFileWit.Validating, txtFileBcfU.Validating, txtFileBcfD.Validating, txtFilePow.Validating, txtFileMet.Validating, txtFileB.Validating
		Dim index As Integer = Array.IndexOf(txtFile, sender)
		Dim TB As TextBox = sender
		' A blank name, or any text starting with "(", is treated as no file, and the placeholder
		' is restored.
		If TB.Text.Trim = "" Or TB.Text.StartsWith("(") Then
			TB.Text = "(Enter Filename Here)"
			txtFile(index).ForeColor = IIf(chkFile(index).Checked, Color.Red, Color.Black)
		Else
			' The extension is replaced, so "model.txt" becomes "model." plus the lowercase
			' extension for this slot.
			TB.Text = Path.ChangeExtension(TB.Text, extension(index).ToLower)
			If Path.GetDirectoryName(TB.Text) = "" Then
				If index = 0 Then
					' The project folder last saved in the user's settings is used, or My
					' Documents on first use.
					TB.Text = GetSetting("DorteVan 3.0", Name, "ProjectDir", My.Computer.FileSystem.SpecialDirectories.MyDocuments) & "\" & TB.Text
				Else
					TB.Text = Path.GetDirectoryName(txtFileP.Text) & "\" & TB.Text
				End If
			End If
			' The project's folder is stored so later runs start there.
			If index = 0 Then SaveSetting("DorteVan 3.0", Name, "ProjectDir", Path.GetDirectoryName(txtFileP.Text))
		End If
		TB = Nothing
	End Sub

	Private Sub txtNumXSects_Validating(sender As Object, e As CancelEventArgs) Handles txtNumXSects.Validating
		' IsNumeric accepts decimals, so a value such as 3.5 passes; the bounds 3 and 75 are
		' inclusive.
		If Not IsNumeric(txtNumXSects.Text) OrElse CDbl(txtNumXSects.Text) < 3 OrElse CDbl(txtNumXSects.Text) > 75 Then
			WarningMsg("The number of cross sections must be in the range 3 to 75.")
			e.Cancel = True
		End If
	End Sub

	Private Sub txtUSFlow_Validating(sender As Object, e As CancelEventArgs) Handles txtUSFlow.Validating
		If Not IsNumeric(txtUSFlow.Text) OrElse CDbl(txtUSFlow.Text) < 10 OrElse CDbl(txtUSFlow.Text) > 100000 Then
			WarningMsg("The initial upstream flow must be in the range 10 cfs to 100,000 cfs.")
			e.Cancel = True
		End If
	End Sub

End Class
End Namespace
