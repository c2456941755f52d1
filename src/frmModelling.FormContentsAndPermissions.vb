' Part of the modelling window: it moves finite element test and solver settings between the
' shared Test, Setup and State records and the form's controls, and opens model files.
' InitialiseFormContents fills the controls from those records, and InitialiseVariables reads them
' back with Val when the form closes. Opening a model loads it with the loader for its extension,
' then refills the form, enables the buttons that fit the model, and replots the nodes if the plot
' window is showing. SetupPermissions relabels the load and size fields to suit the chosen
' indenter type.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmModelling
	Inherits System.Windows.Forms.Form
	
#Region "Windows Form Designer generated code "
#End Region 
	
	Private Sub InitialiseFormContents()
		
		Dim ProgramName As String
		Dim IsDefaultIndenter As Boolean
		
		IsInitializing = True
		
		
		' A blank or missing script path is replaced by the solver's default; the ST7 and STT
		' codes share the Strand7 folder, and an unknown code falls back to Default.scp.
		If Trim(Test.FEScriptFile) = "" Or My.Computer.FileSystem.FileExists(Test.FEScriptFile) = False Then
			ProgramName = State.FEProgram
			Select Case ProgramName
				Case "ST7"
					Test.FEScriptFile = My.Application.Info.DirectoryPath & "\Strand7\LoadSteps.scp"
				Case "STT"
					Test.FEScriptFile = My.Application.Info.DirectoryPath & "\Strand7\LoadSteps.scp"
				Case "FEA"
					Test.FEScriptFile = My.Application.Info.DirectoryPath & "\FEA\LoadSteps.scp"
				Case "ASY"
					Test.FEScriptFile = My.Application.Info.DirectoryPath & "\Ansys\LoadSteps.scp"
				Case Else
					Test.FEScriptFile = My.Application.Info.DirectoryPath & "\Default.scp"
			End Select
		End If
		txtFEScriptFile.Text = FormatCaption("", Test.FEScriptFile, 40)
		txtFEScriptFile.Enabled = False
		
		' With this pattern, 50 shows as "50.0" and 12.34567 as "12.3457", because the last four
		' places are optional.
		txtIndenterLoad.Text = VB6.Format(Test.FEMaxLoad, "#####0.0###")
		' The form is filled again each time a model is opened, so the list starts empty.
		cmbFEIndenterType.Items.Clear()
		cmbFEIndenterType.Items.Add("Sphere")
		cmbFEIndenterType.Items.Add("Cone")
		cmbFEIndenterType.Items.Add("Punch")
		cmbFEIndenterType.Items.Add("Pressure")
		' True only for a pyramidal indenter type on a model whose base name is DEFAULT in any
		' case; such an indenter is then modelled as a cone.
		IsDefaultIndenter = (Test.IndenterType = "Berkovich" Or Test.IndenterType = "Vickers" Or Test.IndenterType = "Knoop" Or Test.IndenterType = "Cube") And UCase(GetBaseName(State.FEModelFile, ".")) = "DEFAULT"
		If IsDefaultIndenter Then
			cmbFEIndenterType.Text = "Cone"
			Test.FEProbeType = "Cone"
			Test.IndenterGeometryFactor = IndenterFactor(Test.IndenterType)
			' The cone angle is worked out from the pyramid's angle and type, so the box shows the
			' converted angle rather than the stored pyramid angle.
			Test.FEIndenterAngle = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)
			txtFEIndenterAngle.Text = VB6.Format(Test.FEIndenterAngle, "###0.0##")
		Else
			' Other indenter types on the default model show the test's own type and angle; a
			' named model shows the probe type and angle saved with the FE settings.
			If UCase(GetBaseName(State.FEModelFile, ".")) = "DEFAULT" Then
				cmbFEIndenterType.Text = Test.IndenterType
				txtFEIndenterAngle.Text = VB6.Format(Test.IndenterAngle, "##0.0##")
			Else
				cmbFEIndenterType.Text = Test.FEProbeType
				txtFEIndenterAngle.Text = VB6.Format(Test.FEIndenterAngle, "##0.0##")
			End If
		End If
		
		txtSpecimenElasticModulus.Text = VB6.Format(Test.SpecimenElasticModulus, "###0.0####")
		txtSpecimenPoissonsRatio.Text = VB6.Format(Test.SpecimenPoissonsRatio, "#0.0##")
		' A zero yield stress means none was given, so a third of the hardness is shown; a
		' hardness of 9 gives 9 / 3 = 3, shown as "3.0".
		If Test.SpecimenYieldStress = 0 Then
			txtSpecimenYieldStress.Text = VB6.Format(Test.SpecimenHardness / 3, "##0.0###")
		Else
			txtSpecimenYieldStress.Text = VB6.Format(Test.SpecimenYieldStress, "##0.0###")
		End If
		txtSpecimenStrainIndex.Text = VB6.Format(Test.SpecimenStrainIndex, "#0.0###")
		
		txtFilmElasticModulus.Text = VB6.Format(Test.FilmElasticModulus, "###0.0###")
		txtFilmPoissonsRatio.Text = VB6.Format(Test.FilmPoissonsRatio, "#0.0###")
		If Test.FilmYieldStress = 0 Then
			txtFilmYieldStress.Text = VB6.Format(Test.FilmHardness / 3, "##0.0###")
		Else
			txtFilmYieldStress.Text = VB6.Format(Test.FilmYieldStress, "##0.0###")
		End If
		txtFilmStrainIndex.Text = VB6.Format(Test.FilmStrainIndex, "##0.0###")
		txtFilmThickness.Text = VB6.Format(Test.FilmThickness, "###0.0###")
		txtFilmResidualStress.Text = VB6.Format(Test.FilmResidualStress, "###0.0###")
		
		txtIndenterModulus.Text = VB6.Format(Test.IndenterModulus, "###0.0###")
		txtIndenterPoissonsRatio.Text = VB6.Format(Test.IndenterPoissonsRatio, "#0.0###")
		' The indenter modulus and Poisson's ratio are filled but hidden, and InitialiseVariables
		' does not read them back, so these Test values are left unchanged by this form.
		txtIndenterModulus.Visible = False
		txtIndenterPoissonsRatio.Visible = False
		lblIndenterModulus.Visible = False
		lblIndenterPoissonsRatio.Visible = False
		txtIndenterFriction.Text = VB6.Format(Test.IndenterFriction, "#0.0###")
		
		txtMaximumIterations.Text = VB6.Format(Setup.FEMaximumIterations, "#00")
		txtDisplacementTolerance.Text = VB6.Format(Setup.FEDisplacementTolerance, "#0.0####")
		txtResidualTolerance.Text = VB6.Format(Setup.FEResidualTolerance, "#0.0####")
		' Scientific format keeps small tolerances readable; 0.0001 shows as "1.00000E-04".
		txtZipTolerance.Text = VB6.Format(Setup.FEZipTolerance, "0.00000E+00")
		
		
		' By default the load case range covers every load step, from the first to
		' NumberOfLoadCases.
		txtLoadCaseStart.Text = "1"
		txtLoadCaseFinish.Text = CStr(NumberOfLoadCases)
		
		IsInitializing = False
	End Sub
	''' <summary>
	''' Val reads the leading number in each box, so text that does not start with a number stores
	''' 0.
	''' </summary>
	Private Sub InitialiseVariables()
		Test.FEMaxLoad = Val(txtIndenterLoad.Text)
		Test.SpecimenElasticModulus = Val(txtSpecimenElasticModulus.Text)
		Test.SpecimenPoissonsRatio = Val(txtSpecimenPoissonsRatio.Text)
		Test.SpecimenYieldStress = Val(txtSpecimenYieldStress.Text)
		Test.SpecimenStrainIndex = Val(txtSpecimenStrainIndex.Text)
		
		Test.FilmElasticModulus = Val(txtFilmElasticModulus.Text)
		Test.FilmPoissonsRatio = Val(txtFilmPoissonsRatio.Text)
		Test.FilmYieldStress = Val(txtFilmYieldStress.Text)
		Test.FilmThickness = Val(txtFilmThickness.Text)
		Test.FilmStrainIndex = Val(txtFilmStrainIndex.Text)
		Test.FilmResidualStress = Val(txtFilmResidualStress.Text)
		
		Test.IndenterFriction = Val(txtIndenterFriction.Text)
		
		' A filled box keeps its full path. When it is blank, a script named after the model file in the
		' model's folder is used. Otherwise an existing path is kept, or the solver default is
		' used. An unrecognised solver code leaves the path blank here.
		If Trim(txtFEScriptFile.Text) = "" Then
			If Trim(State.FEModelFile) <> "" Then
				Test.FEScriptFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(Trim(State.FEModelFile), ".") & ".scp"
			ElseIf Trim(Test.FEScriptFile) = "" Then
				Select Case State.FEProgram
					Case "ST7"
						Test.FEScriptFile = My.Application.Info.DirectoryPath & "\Strand7\LoadSteps.scp"
					Case "STT"
						Test.FEScriptFile = My.Application.Info.DirectoryPath & "\Strand7\LoadSteps.scp"
					Case "FEA"
						Test.FEScriptFile = My.Application.Info.DirectoryPath & "\FEA\LoadSteps.scp"
					Case "ASY"
						Test.FEScriptFile = My.Application.Info.DirectoryPath & "\Ansys\LoadSteps.scp"
				End Select
			End If
		End If
		
		Test.FEProbeType = cmbFEIndenterType.Text
		Test.FEIndenterAngle = Val(txtFEIndenterAngle.Text)
		' The radial and axial extents go into the shared rExtent and zExtent, which cmdOpen_Click
		' shows again after a model is opened.
		rExtent = Val(txtr.Text)
		zExtent = Val(txtz.Text)
		
		Setup.FEMaximumIterations = Val(txtMaximumIterations.Text)
		Setup.FEDisplacementTolerance = Val(txtDisplacementTolerance.Text)
		Setup.FEResidualTolerance = Val(txtResidualTolerance.Text)
		Setup.FEZipTolerance = Val(txtZipTolerance.Text)
	End Sub
	
	Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click, imgClose.Click
		Me.Close()
	End Sub
	
	Private Sub frmModelling_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		Dim InstrumentState As String
		
		' Closing hands control back to the instrument window: its timer is restarted and the main
		' menu's finite element button is re-enabled and focused.
		frmInstrument.Visible = True
		If Plot0.Visible = True Then Plot0.Visible = False
		If frmData.Visible = True Then frmData.Visible = False
		' The window position is saved as "Left:Top", for example "120:80".
		Setup.WindowModelling = CStr(Left) & ":" & CStr(Top)
		' Edits in the boxes reach Test and Setup only here, so they are written back before the
		' form goes away.
		InitialiseVariables()
		InstrumentState = "Enabled"
		InstrumentTimer(InstrumentState)
		frmMainMenu.cmdFiniteElement.Enabled = True
		frmMainMenu.cmdFiniteElement.Focus()
		' Cancel is written back as it was read, so the close goes ahead.
		eventArgs.Cancel = Cancel
	End Sub
	''' <summary>
	''' Always returns True. A type other than the four listed leaves the labels as they were.
	''' </summary>
	Public Function SetupPermissions() As Boolean
		
		SetupPermissions = True
		
		If cmbFEIndenterType.Text = "Sphere" Or cmbFEIndenterType.Text = "Punch" Then
			lblForce.Text = "P"
			lblIndenterAngle.Text = "R"
			lblIndenterAngleUnits.Text = "um"
			lblLoadUnits.Text = "mN"
		End If
		If cmbFEIndenterType.Text = "Pressure" Then
			lblForce.Text = "pm"
			lblIndenterAngle.Text = "r"
			lblIndenterAngleUnits.Text = "um"
			lblLoadUnits.Text = "GPa"
		End If
		If cmbFEIndenterType.Text = "Cone" Then
			lblForce.Text = "P"
			lblIndenterAngle.Text = "Angle"
			lblIndenterAngleUnits.Text = "deg"
			lblLoadUnits.Text = "mN"
		End If
	End Function
	
	Private Sub imgHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgHelp.Click
		System.Windows.Forms.Help.ShowHelp(Me, frmMainMenu.HelpProvider1.HelpNamespace, HelpNavigator.TopicId, "0111")
	End Sub
	
	Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
		' Dividing the button flags by &H100000 gives 1 for the left button and 2 for the right.
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		Dim lngReturnValue As Integer
		
		' Dragging the caption with the left button sends a title-bar mouse-down to Windows, so
		' the window moves as if its own title bar were dragged.
		If Button = 1 Then
			ReleaseCapture()
			lngReturnValue = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If
	End Sub
	Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
		
		Dim OpenFileName As String
		
		On Error GoTo ErrHandler
		
		' The button is off while the file dialog is open, so a second click cannot start another
		' open.
		cmdOpen.Enabled = False
		OpenFileName = ""
		' For the program code ST7 the filter is "ST7 (*.ST7)|*.ST7" and the suggested name is the
		' current model's base name with that extension.
		OpenFileName = OpenDiskFile(State.FEProgram & " (*." & State.FEProgram & ")|*." & State.FEProgram, GetBaseName(State.FEModelFile, ".") & "." & State.FEProgram, "", True, False)
		If OpenFileName <> "" Then
			' ST7 and STT files load only when the current program code matches the extension; FEA
			' and ASY files load whatever that code is.
			If UCase(GetExtensionName(OpenFileName)) = "ST7" And State.FEProgram = "ST7" Then
				State.FEModelFile = OpenFileName
				OpenST7ModelFile(OpenFileName)
				cmdBuild.Enabled = True
			End If
			If UCase(GetExtensionName(OpenFileName)) = "STT" And State.FEProgram = "STT" Then
				State.FEModelFile = OpenFileName
				OpenSTTModelFile(OpenFileName)
				cmdBuild.Enabled = True
			End If
			If UCase(GetExtensionName(OpenFileName)) = "FEA" Then
				State.FEModelFile = OpenFileName
				OpenFEAModelFile(OpenFileName)
				cmdBuild.Enabled = True
			End If
			If UCase(GetExtensionName(OpenFileName)) = "ASY" Then
				State.FEModelFile = OpenFileName
				OpenASYModelFile(OpenFileName)
				cmdBuild.Enabled = True
			End If
			' Refilling after the load shows the new model's settings and load step count.
			InitialiseFormContents()
			txtr.Text = VB6.Format(rExtent, "###0.0####")
			txtz.Text = VB6.Format(zExtent, "###0.0####")
			' The default model cannot be calculated. A named model can, and its results file is
			' its base name with RSLT in the same folder, so film.ST7 pairs with film.RSLT.
			If UCase(GetBaseName(OpenFileName, ".")) <> "DEFAULT" Then
				cmdCalculate.Enabled = True
				ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".RSLT"
				If My.Computer.FileSystem.FileExists(ResultsFile) Then
					cmdCreateResult.Enabled = True
				Else
					cmdCreateResult.Enabled = False
				End If
			End If
			' Row 0 of Nodes gives the axis choices, and all nodes are drawn as points without
			' lines.
			If Plot0.Visible = True And gblProcessCancelled = False Then
				Plot0.XAxis = Nodes(1, 0)
				Plot0.YAxis = Nodes(2, 0)
				Plot0.Mask = "All"
				Plot0.Lines = False
				Plot0.Points = True
				PreparePlotData(0, Nodes, Plot0.XAxis, Plot0.YAxis, True, Plot0.Mask)
				ShowPlotData(0, True, True, True, True)
			End If
			' The counts are the upper bounds of the second dimension of the node and plate
			' arrays.
			LogActivity("Total Nodes after reading:" & Str(UBound(Nodes, 2)), False, False, False, State.LogTextColour)
			LogActivity("Total plates after reading:" & Str(UBound(Plates, 2)), False, False, False, State.LogTextColour)
			LogActivity("Number of load steps:" & Str(NumberOfLoadCases), False, False, False, State.LogTextColour)
		Else
			cmdCalculate.Enabled = False
			cmdCreateResult.Enabled = False
		End If
		cmdBuild.Enabled = True
		cmdOpen.Enabled = True
		Exit Sub
		
' On an error the form goes back to a state where only opening is allowed.
ErrHandler:
		cmdOpen.Enabled = True
		cmdCalculate.Enabled = False
		cmdCreateResult.Enabled = False
		If Err.Number <> 32755 Then 'Dont worry if Cancel is clicked
			' A ProcessError result of 5 skips the failing statement. Any other result runs it
			' again.
			If ProcessError(Err.Number, Err.Description, Err.Source, "Modelling data.") = 5 Then
				Resume Next
			End If
			Resume
		End If
	End Sub
End Class
