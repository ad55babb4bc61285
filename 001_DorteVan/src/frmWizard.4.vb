Imports System.ComponentModel
Imports System.IO

Namespace DorteVan
Partial Friend Class frmWizard
	Inherits System.Windows.Forms.Form

	'Set for each entry named with its New button: Finish writes that file afresh. Files that do not exist are always written.
	Private NewFile(10) As Boolean

	Private Sub frmWizard_Load(sender As Object, e As EventArgs) Handles Me.Load
		'Control arrays follow enumWizFile
		txtFile = {txtFileP, txtFileH, txtFileQ, txtFileXsg, txtFileLat, txtFileWit, txtFileBcfU, txtFileBcfD, txtFilePow, txtFileMet, txtFileB}
		chkFile = {chkFileP, chkFileH, chkFileQ, chkFileXsg, chkFileLat, chkFileWit, chkFileBcfU, chkFileBcfD, chkFilePow, chkFileMet, chkFileB}
		btnOpen = {btnOpenP, btnOpenH, btnOpenQ, btnOpenXsg, btnOpenLat, btnOpenWit, btnOpenBcfU, btnOpenBcfD, btnOpenPow, btnOpenMet, btnOpenB}
		btnNew = {btnNewP, btnNewH, btnNewQ, btnNewXsg, btnNewLat, btnNewWit, btnnewBcfU, btnNewBcfD, btnNewPow, btnNewMet, btnNewB}
		txtConst = {txtConst_0, txtConst_1, txtConst_2, txtConst_3, txtConst_4, txtConst_5}
		For Each TB As TextBox In txtFile
			txtFile_Validating(TB, New CancelEventArgs)
		Next
		'Both simulations default to the period of a new hydrodynamic model
		Dim NewHydro As New HydroType
		NewHydro.Initialize()
		dtStartH.Value = NewHydro.StartDate : dtEndH.Value = NewHydro.EndDate
		dtStartQ.Value = NewHydro.StartDate : dtEndQ.Value = NewHydro.EndDate
		optCreateModel.Checked = True
		SSTabMain_SelectedIndexChanged(SSTabMain, e)
	End Sub

	Private Sub optCreate_CheckedChanged(sender As Object, e As EventArgs) Handles optCreateModel.CheckedChanged, optCreateProject.CheckedChanged
		If Not sender.Checked Then Exit Sub
		btnNext.Enabled = True
		txtDescription.Enabled = True
		'The model option steps through the hydrodynamic and water quality settings, with the upstream boundary among the
		'required files; the project option names the auxiliary files instead
		For intTab As Integer = SSTabMain.TabCount - 1 To 1 Step -1
			SSTabMain.TabPages.RemoveAt(intTab)
		Next
		SSTabMain.TabPages.Add(tpReqd)
		SSTabReqd.TabPages.Remove(tpReqdBCF)
		If optCreateModel.Checked Then
			SSTabReqd.TabPages.Add(tpReqdBCF)
			SSTabMain.TabPages.AddRange({tpHydro, tpQual})
		Else
			SSTabMain.TabPages.Add(tpAux)
		End If
	End Sub

	Private Sub chkFile_CheckedChanged(sender As Object, e As EventArgs) Handles chkFileP.CheckedChanged, chkFileH.CheckedChanged, chkFileQ.CheckedChanged, chkFileLat.CheckedChanged, chkFileWit.CheckedChanged, chkFileBcfU.CheckedChanged, chkFileBcfD.CheckedChanged, chkFilePow.CheckedChanged, chkFileMet.CheckedChanged, chkFileB.CheckedChanged, chkFileXsg.Click
		Dim index As Integer = Array.IndexOf(chkFile, sender)
		'The designer checks the boxes before Load fills the control arrays
		If index < 0 Then Exit Sub
		txtFile(index).Enabled = chkFile(index).Checked
		btnOpen(index).Enabled = chkFile(index).Checked
		btnNew(index).Enabled = chkFile(index).Checked
		txtFile_Validating(txtFile(index), New CancelEventArgs)
	End Sub

	Private Sub btnFile_Click(sender As Object, e As EventArgs) Handles btnOpenP.Click, btnOpenH.Click, btnOpenQ.Click, btnOpenXsg.Click, btnOpenLat.Click, btnOpenWit.Click, btnOpenBcfU.Click, btnOpenBcfD.Click, btnOpenPow.Click, btnOpenMet.Click, btnOpenB.Click,
			btnNewP.Click, btnNewH.Click, btnNewQ.Click, btnNewXsg.Click, btnNewLat.Click, btnNewWit.Click, btnnewBcfU.Click, btnNewBcfD.Click, btnNewPow.Click, btnNewMet.Click, btnNewB.Click
		'Open picks an existing file, New a save-as name for a file that Finish will write
		Dim IsNew As Boolean = Array.IndexOf(btnNew, sender) >= 0
		Dim index As Integer = IIf(IsNew, Array.IndexOf(btnNew, sender), Array.IndexOf(btnOpen, sender))
		Dim InitDir As String = IIf(index = 0 Or txtFileP.Text.StartsWith("("), GetSetting(REGAPP, Name, "ProjectDir", My.Computer.FileSystem.SpecialDirectories.MyDocuments), Path.GetDirectoryName(txtFileP.Text))
		Dim FileName As String = If(IsNew, SaveFileName(InitDir, FileFilter(index), , "New " & title(index) & " File"), OpenFileName(InitDir, FileFilter(index), , "Open " & title(index) & " File"))
		If FileName = "" Then Exit Sub
		txtFile(index).Text = FileName
		txtFile(index).ForeColor = Color.Black
		txtFile_Validating(txtFile(index), New CancelEventArgs)
		NewFile(index) = IsNew
	End Sub

	Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click, btnBack.Click
		'Next and Back step through the pages of the current tab first, then on to the first (or last) page of the next
		'(or previous) tab
		Dim Direction As Integer = IIf(sender Is btnNext, 1, -1)
		Dim tabSub As TabControl = SubTab()
		If tabSub IsNot Nothing AndAlso tabSub.SelectedIndex + Direction >= 0 AndAlso tabSub.SelectedIndex + Direction < tabSub.TabCount Then
			tabSub.SelectedIndex += Direction
		ElseIf SSTabMain.SelectedIndex + Direction >= 0 AndAlso SSTabMain.SelectedIndex + Direction < SSTabMain.TabCount Then
			SSTabMain.SelectedIndex += Direction
			tabSub = SubTab()
			If tabSub IsNot Nothing Then tabSub.SelectedIndex = IIf(Direction > 0, 0, tabSub.TabCount - 1)
		End If
	End Sub

	Private Function SubTab() As TabControl
		Return SSTabMain.SelectedTab.Controls.OfType(Of TabControl).FirstOrDefault
	End Function

	Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
		SSTabMain.SelectedIndex = 0
	End Sub

	Private Sub dt_Validating(sender As Object, e As CancelEventArgs) Handles dtStartH.Validating, dtEndH.Validating, dtStartQ.Validating, dtEndQ.Validating
		Dim IsHydro As Boolean = sender Is dtStartH Or sender Is dtEndH
		If If(IsHydro, dtEndH.Value <= dtStartH.Value, dtEndQ.Value <= dtStartQ.Value) Then
			WarningMsg("The ending date and time must be later than the starting date and time.")
			e.Cancel = True
		End If
	End Sub

	Private Sub btnFinish_Click(sender As Object, e As EventArgs) Handles btnFinish.Click
		Try
			If Not ValidateChildren(ValidationConstraints.None) Then Exit Sub
			If txtFileP.Text.StartsWith("(") Then btnFile_Click(btnNewP, e)
			If Not txtFileP.Text.StartsWith("(") Then
				CreateFiles()
			ElseIf optEmptyProject.Checked Then
				'With no name the empty project is left unnamed, to be saved later
				txtFileP.Text = ""
			Else
				Exit Sub
			End If
			DialogResult = DialogResult.OK
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Writes the project file and each new file it names, through the program's own writers. A
	''' file that exists and was not named with a New button is referenced as it is; an existing
	''' hydrodynamic file is loaded so that a new water quality file follows its branches.
	''' </summary>
	Private Sub CreateFiles()
		Dim PRJ As String = txtFileP.Text
		Dim F(10) As String
		Project.Initialize()
		Project.FileName = PRJ
		For i As Integer = 1 To 10
			'The model option uses the required files, the project option the required and auxiliary files
			If IIf(optCreateModel.Checked, i <= enumWizFile.Qnp Or i = enumWizFile.Bcf, optCreateProject.Checked And i < enumWizFile.Bcf) And chkFile(i).Checked Then
				If txtFile(i).Text.StartsWith("(") Then
					'An unnamed file takes the project's name; the boundary files are told apart by a suffix
					txtFile(i).Text = Path.ChangeExtension(PRJ, Nothing) & Choose(i - 5, "_US", "_DS", "", "", "_US") & extension(i)
				End If
				F(i) = GetLongFilename(txtFile(i).Text)
				NewFile(i) = NewFile(i) OrElse Not My.Computer.FileSystem.FileExists(F(i))
			Else
				F(i) = ""
				NewFile(i) = False
			End If
		Next
		With Project
			.Description = txtDescription.Text
			.HNPFile = F(enumWizFile.Hnp) : .QNPFile = F(enumWizFile.Qnp) : .XSGFile = F(enumWizFile.Xsg)
			.LatFileH = F(enumWizFile.Lat) : .LatFileQ = F(enumWizFile.Lat) : .WitFile = F(enumWizFile.Wit) : .PowFile = F(enumWizFile.Pow)
			If F(enumWizFile.Met) <> "" Then .NumMetFiles = 1 : .MetFile(0) = F(enumWizFile.Met)
			'The upstream boundary of either option and the downstream one belong to branch 1, for both models
			ReDim .BranchH(BranchDim - 1), .BranchQ(BranchDim - 1)
			.BranchH(0).USBCFile = F(enumWizFile.BcfU) & F(enumWizFile.Bcf)
			.BranchH(0).DSBCFile = F(enumWizFile.BcfD)
			.BranchQ(0) = .BranchH(0)
		End With

		HNPLoaded = False
		If NewFile(enumWizFile.Hnp) Then
			BuildHydro()
			SaveHNPFile(F(enumWizFile.Hnp))
		ElseIf LoadHNPFile(F(enumWizFile.Hnp), False) AndAlso optCreateProject.Checked Then
			'The project option has no water quality page: a new water quality file takes the hydrodynamic file's period
			dtStartQ.Value = Hydro.StartDate : dtEndQ.Value = Hydro.EndDate
		End If
		If NewFile(enumWizFile.Xsg) Then
			XSectLibrary.Initialize()
			SaveXSGFile(F(enumWizFile.Xsg))
		End If
		If NewFile(enumWizFile.Qnp) Then
			BuildQual()
			SaveQNPFile(F(enumWizFile.Qnp))
		End If
		For i As Integer = enumWizFile.Lat To enumWizFile.Bcf
			If NewFile(i) Then SaveAuxFile(NewAux(i, F(i)))
		Next
		SavePRJFile(PRJ)
	End Sub

	''' <summary>
	''' The one-branch model of the hydrodynamic tab: a prismatic rectangular channel, its area given
	''' by formula (A = C1 * H, no cross section library), one mile between cross sections, starting
	''' at the depth of uniform flow by Manning's equation, H = (Q n / (1.486 W S^½))^0.6.
	''' </summary>
	Private Sub BuildHydro()
		Const Width As Single = 100, ManningsN As Single = 0.035, Slope As Single = 0.0005, Length As Single = 5280
		Dim NumXSects As Integer = txtNumXSects.Text
		Dim Depth As Single = (txtUSFlow.Text * ManningsN / (1.486 * Width * Math.Sqrt(Slope))) ^ 0.6
		With Hydro
			.Initialize()
			.Reset()
			.Description = txtDescriptionHydro.Text
			.StartDate = dtStartH.Value : .EndDate = dtEndH.Value
			.CompSteps(0).DateTime = .StartDate : .CompSteps(1).DateTime = .EndDate
			.PrintSteps(0).DateTime = .StartDate : .PrintSteps(1).DateTime = .EndDate
			.XSGFile = Project.XSGFile : .LatFile = Project.LatFileH : .WitFile = Project.WitFile
			.NumBranches = 1
			ReDim .Branch(BranchDim - 1)
			.Branch(0).Initialize()
			With .Branch(0)
				.Name = txtBranchName.Text
				.USBCFile = Project.BranchH(0).USBCFile : .DSBCFile = Project.BranchH(0).DSBCFile
				'A branch end with a boundary file has the constant 0, so the editor and the run read the file
				.USBoundaryType = enumBCType.Flow : .USBoundaryValue = If(.USBCFile = "", CSng(txtUSFlow.Text), 0)
				.DSBoundaryType = enumBCType.Depth : .DSBoundaryValue = If(.DSBCFile = "", Depth, 0)
				.DSBranch = -1
				.NumXSects = NumXSects
				For i As Integer = 0 To NumXSects - 1
					With .XSect(i)
						.Initialize()
						.Name = "XSect " & i + 1
						.LookupName = "NONE"
						.Length = Length
						.Flow = txtUSFlow.Text
						.BedElevation = 100 + (NumXSects - 1 - i) * Length * Slope
						.Stage = .BedElevation + Depth
						.ManningsN = ManningsN
						.C1 = Width
					End With
				Next
			End With
		End With
	End Sub

	''' <summary>
	''' A water quality model for the branches of Hydro, with the default kinetics of frmQual's tables
	''' and the boundary constants of the water quality tab as initial conditions.
	''' </summary>
	Private Sub BuildQual()
		With Qual
			.Initialize()
			.Description = txtDescriptionQual.Text
			.StartDate = dtStartQ.Value : .EndDate = dtEndQ.Value
			.NumPlotSteps = 2
			.PlotSteps(0).DateTime = .StartDate : .PlotSteps(0).TimeStep = 1
			.PlotSteps(1).DateTime = .EndDate : .PlotSteps(1).TimeStep = 1
			.Kinetics = KineticDefaults(frmQual.GlobalKinetics)
			.LatFile = Project.LatFileQ : .PowFile = Project.PowFile
			.NumMetFiles = Project.NumMetFiles : .MetFile = Project.MetFile
			.NumBranches = Hydro.NumBranches
			ReDim .Branch(BranchDim - 1)
			For b As Integer = 0 To .NumBranches - 1
				With .Branch(b)
					.Initialize()
					.Name = Hydro.Branch(b).Name
					.Kinetics = KineticDefaults(frmQual.BranchKinetics)
					.USBCFile = Project.BranchQ(b).USBCFile : .DSBCFile = Project.BranchQ(b).DSBCFile
					.NumXSects = Hydro.Branch(b).NumXSects
					For x As Integer = 0 To .NumXSects - 1
						With .XSect(x)
							.Initialize()
							.Name = Hydro.Branch(b).XSect(x).Name
							.InitialCond = BoundaryValues()
							.Kinetics = KineticDefaults(frmQual.XSectKinetics)
						End With
					Next
				End With
			Next
		End With
	End Sub

	''' <summary>
	''' The default field (the sixth of seven) of each entry of one of frmQual's kinetics tables, in
	''' kinetics index order.
	''' </summary>
	Private Function KineticDefaults(ByVal Table As String) As Single()
		Dim Fields() As String = Table.Split(";")
		Dim Values(Fields.Length \ 7 - 1) As Single
		For i As Integer = 0 To Values.Length - 1
			Values(i) = Val(Fields(i * 7 + 5))
		Next
		Return Values
	End Function

	''' <summary>
	''' The upstream flow and the six boundary water quality constants, indexed by enumConstituent.
	''' </summary>
	Private Function BoundaryValues() As Single()
		Dim Values(ConstDim - 1) As Single
		Dim Constituent() As Integer = {enumConstituent.Temp, enumConstituent.DO_, enumConstituent.CBODu1, enumConstituent.NH3_N, enumConstituent.Ortho_P, enumConstituent.Arb}
		Values(enumConstituent.Flow) = txtUSFlow.Text
		For i As Integer = 0 To txtConst.Length - 1
			Values(Constituent(i)) = txtConst(i).Text
		Next
		Return Values
	End Function

	''' <summary>
	''' An empty auxiliary file of entry index. As in a new file of the auxiliary editor, a boundary
	''' file has one section, here for its end of branch 1 (flow upstream, depth downstream), and a
	''' meteorological file one section. The model's upstream boundary holds the upstream flow and
	''' boundary constants over both simulation periods.
	''' </summary>
	Private Function NewAux(ByVal index As enumWizFile, ByVal FileName As String) As clsAux
		Dim Aux As New clsAux(FileName, Choose(index - 3, enumFileType.LATH, enumFileType.WIT, enumFileType.BCFH, enumFileType.BCFH, enumFileType.POW, enumFileType.MET, enumFileType.BCFH))
		With Aux
			Select Case index
				Case enumWizFile.BcfU, enumWizFile.BcfD, enumWizFile.Bcf
					.NumConst = ConstDim
					.BCType = IIf(index = enumWizFile.BcfD, enumBCType.Depth, enumBCType.Flow)
					.XSect.Add(0, New clsXSectAux("Boundary", IIf(index = enumWizFile.BcfD, -1, 1)))
				Case enumWizFile.Met
					'Meteorology applies from the first cross section of branch 1 to its last, with wet bulb temperatures
					.NumConst = 6 : .DewPointOption = enumDewPoint.WetBulb
					With Hydro.Branch(0)
						Aux.XSect.Add(0, New clsXSectAux(.XSect(0).Name, 1))
						Aux.XSect(0).NodeIntake = .NumXSects
						Aux.XSect(0).NameIntake = .XSect(.NumXSects - 1).Name
					End With
			End Select
			If index = enumWizFile.Bcf Then
				Dim Values() As Single = BoundaryValues()
				.DateTime.Add(IIf(dtStartH.Value < dtStartQ.Value, dtStartH.Value, dtStartQ.Value))
				.DateTime.Add(IIf(dtEndH.Value > dtEndQ.Value, dtEndH.Value, dtEndQ.Value))
				For c As Integer = 0 To ConstDim - 1
					.XSect(0).Result(c).AddRange({Values(c), Values(c)})
				Next
			End If
		End With
		Return Aux
	End Function

End Class
End Namespace
