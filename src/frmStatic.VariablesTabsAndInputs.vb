' Handles the static-test form's inputs: copies every field into the shared Test record, switches
' between the Details, Acquisition, Position and Special tabs, and shows or enables controls by
' advanced-user mode and licence key. InitialiseVariables reads the controls into Test, then loads
' the area-function file named in Test into garrAreaFunction before calling CheckAFNVersion. The
' tab handlers show one frame and disable that frame's own button, so the disabled button marks
' the current tab; cmdPlot_Click depends on this. Adding a map point extends the global garrLayout
' array, saves it to Test.PositionMapFile and redraws it through CalculateLayoutArray.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmStatic
	Inherits System.Windows.Forms.Form
#Region "To set the parameters used in the previous test to be the default"
	''' <summary>
	''' Overwrites the fields of Test with the current control contents, so the next test starts
	''' from what is on screen. Numeric fields go through Val, which parses only the leading number
	''' and gives 0 for blank or non-numeric text, so an empty box stores 0 rather than raising an
	''' error.
	''' </summary>
	Sub InitialiseVariables()
		With Test
			'Test details
			.DetailTitle = txtDetailTitle.Text
			.DetailProject = txtDetailProject.Text
			.DetailMaterial = txtDetailMaterial.Text
			.DetailOperator = txtDetailOperator.Text
			.DetailDate = dtpDetailDate.Value
			.DetailComments = txtDetailComments.Text
			.DetailTemperature = txtDetailTemperature.Text
			.DetailSpecimenReference = txtDetailSpecimenReference.Text
			
			'Acquisition
			.AcquisitionControlMethod = cmbAcquisitionControlMethod.Text
			' Start delay and preload time are assigned as raw text, not through Val, so their
			' conversion depends on the field types of Test.
			.AcquisitionStartDelay = txtAcquisitionStartDelay.Text
			
			.AcquisitionInitialContactForce = Val(txtAcquisitionInitialContactForce.Text)
			.AcquisitionPreLoadTime = txtAcquisitionPreloadTime.Text
			.AcquisitionProgression = cmbAcquisitionProgression.Text
			.AcquisitionNumberOfIncrements = Val(txtAcquisitionNumberOfIncrements.Text)
			.AcquisitionMaximum = Val(txtAcquisitionMaximum.Text)
			.AcquisitionDelta = Val(txtAcquisitionDelta.Text)
			.AcquisitionHoldAtMaximum = Val(txtAcquisitionHoldAtMaximum.Text)
			.AcquisitionPointsAtMaximum = Val(txtAcquisitionPointsAtMaximum.Text)
			.AcquisitionHoldAtMinimum = Val(txtAcquisitionHoldAtMinimum.Text)
			.AcquisitionPointsAtMinimum = Val(txtAcquisitionPointsAtMinimum.Text)
			.AcquisitionNumberOfDecrements = Val(txtAcquisitionNumberOfDecrements.Text)
			.AcquisitionPercentUnload = Val(txtAcquisitionPercentUnload.Text)
			.AcquisitionUnloadOnIncrements = chkAcquisitionUnloadOnIncrements.Checked
			.AcquisitionDisableDepthSensorReset = chkAcquisitionDisableDepthSensorReset.Checked
			.AcquisitionLoadRateMethod = cmbAcquisitionLoadRateMethod.Text
			.AcquisitionLoadRateValue = Val(txtAcquisitionLoadRateValue.Text)
			
			.AcquisitionFReference = cmbFReference.Text
			.AcquisitionDReference = cmbDReference.Text
			.AcquisitionPreContact = chkAcquisitionPreContact.Checked
			.AcquisitionAEEnable = chkAcquisitionAEEnable.Checked
			.AcquisitionAIEnable = chkAcquisitionAIEnable.Checked
			.AcquisitionTempEnable = chkAcquisitionTempEnable.Checked
			.AcquisitionDisableDepthSensorReset = chkAcquisitionDisableDepthSensorReset.Checked
			.AcquisitionPreContact = chkAcquisitionPreContact.Checked
			
			'Wear and Scratch
			.WearVelocity = Val(txtWearVelocity.Text)
			.WearTraverse = Val(txtWearTraverse.Text)
			.WearPasses = Val(txtWearPasses.Text)
			.WearOffset = Val(txtWearOffset.Text)
			.WearEnable = chkWearEnable.Checked
			.ScratchVelocity = Val(txtScratchVelocity.Text)
			.ScratchTraverse = Val(txtScratchTraverse.Text)
			.ScratchDirection = cmbScratchDirection.Text
			.ScratchEnable = chkScratchEnable.Checked
			.ScratchWearPasses = Val(txtScratchWearPasses.Text)
			.ScratchWearOffset = Val(txtScratchWearOffset.Text)
			.ScratchPreScan = chkScratchPreScan.Checked
			
			'Position
			If optLine.Checked = True Then .PositionMethod = "Line"
			' PositionMethod is only written when one of the three options is checked; if none is
			' checked, Test keeps its earlier method.
			If optArea.Checked = True Then .PositionMethod = "Area"
			If optMap.Checked = True Then .PositionMethod = "Map"
			.PositionPerLine = Val(txtPositionPerLine.Text)
			.PositionDirection = cmbPositionDirection.Text
			.PositionInterval = Val(txtPositionInterval.Text)
			.PositionDelay = Val(txtPositionDelay.Text)
			.PositionOffsetX = Val(txtPositionOffsetX.Text)
			.PositionOffsetY = Val(txtPositionOffsetY.Text)
			.PositionRecordedPosition = cmbPositionRecordedPosition.Text
			.PositionRecordedDelta = Val(txtPositionRecordedDelta.Text)
			.PositionReturn = chkPositionReturn.Checked
			.PositionAutoFind = chkPositionAutoFind.Checked
			' Val returns a Double, and CInt rounds it to an Integer, so an entry of 2.6 is stored
			' as 3.
			.PositionOffsetAutoFind = CInt(Val(txtPositionOffsetAutoFind.Text))
			.PositionAutoScope = chkPositionAutoScope.Checked
			.PositionZClearance = Val(txtPositionZClearance.Text)
			
			'Specimen properties
			.SpecimenElasticModulus = Val(txtSpecimenElasticModulus.Text)
			.SpecimenPoissonsRatio = Val(txtSpecimenPoissonsRatio.Text)
			.SpecimenHardness = Val(txtSpecimenHardness.Text)
			.SpecimenLossModulus = Val(txtSpecimenLossModulus.Text)
			.SpecimenDensity = Val(txtSpecimenDensity.Text)
			.SpecimenStrainIndex = Val(txtSpecimenStrainIndex.Text)
			.SpecimenYieldStress = Val(txtSpecimenYieldStress.Text)
			
			'Indenter properties
			.IndenterType = cmbIndenterType.Text
			.IndenterID = txtIndenterID.Text
			' One text box holds both indenter angles: ReadRecord is called for field 1 and then
			' field 2 with a comma separator, and each result goes through Val into IndenterAngle
			' and IndenterAngle2.
			.IndenterAngle = Val(ReadRecord(txtIndenterAngle.Text, 1, ","))
			.IndenterAngle2 = Val(ReadRecord(txtIndenterAngle.Text, 2, ","))
			.IndenterModulus = Val(txtIndenterModulus.Text)
			.IndenterPoissonsRatio = Val(txtIndenterPoissonsRatio.Text)
			.PlateDiameter = Val(txtPlateDiameter.Text)
			.PlateGap = Val(txtPlateGap.Text)
			
			'Cantilever properties
			.CantileverType = cmbCantileverType.Text
			.CantileverLength = Val(txtCantileverLength.Text)
			.CantileverWidth = Val(txtCantileverWidth.Text)
			.CantileverThickness = Val(txtCantileverThickness.Text)
			
			'Piezoresistive force probe calibration factors
			.ProbeGaugeFactorReal = Val(txtProbeGaugeFactorReal.Text)
			.ProbeGaugeFactorImag = Val(txtProbeGaugeFactorImag.Text)
			
			'Analysis
			.Analysis_Type = "Static"
			' Loads the area-function file named by Test.AreaFunctionFile into garrAreaFunction;
			' this must happen before CheckAFNVersion below runs.
			ReadArray2FromFile(garrAreaFunction, .AreaFunctionFile, False)
		End With
		
		CheckAFNVersion()
	End Sub
#End Region
	
	
	
	
#Region "Buttons etc"
	Private Sub imgHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgHelp.Click
		Help.ShowHelp(Me, frmMainMenu.HelpProvider1.HelpNamespace, HelpNavigator.TopicId, "0081")
	End Sub
	
	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		cmdPrint.Enabled = False
		
		'Print the report
		PrintDiskFile(State.TestParameterFile)
		
		cmdPrint.Enabled = True
	End Sub
	
	Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
		' Integer division turns the flag enums into small numbers. MouseButtons.Left is &H100000,
		' giving 1; Right (&H200000) gives 2; Left and Right together give 3. Shift (&H10000)
		' gives 1, Control gives 2 and Alt gives 4.
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim res As Integer
		
		' Only a drag with the left button alone starts a move. ReleaseCapture followed by
		' WM_NCLBUTTONDOWN with HTCAPTION makes Windows treat the drag as a drag on the title bar,
		' so the caption label moves the whole window.
		If Button = 1 Then
			ReleaseCapture()
			res = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If
	End Sub
	
	
#End Region
	
#Region "Control the inputs"
	''' <summary>
	''' Saves the advanced-user choice in Setup and shows or hides the expert-only acquisition,
	''' position, indenter and reference controls together. Hiding a control does not change the
	''' value InitialiseVariables reads from it.
	''' </summary>
	Private Sub chkInstrumentAdvancedUser_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInstrumentAdvancedUser.CheckStateChanged
		Setup.InstrumentAdvancedUser = chkInstrumentAdvancedUser.Checked
		
		lblAcquisitionPreloadTime.Visible = chkInstrumentAdvancedUser.Checked
		txtAcquisitionPreloadTime.Visible = chkInstrumentAdvancedUser.Checked
		lblAcquisitionHoldAtMinimum.Visible = chkInstrumentAdvancedUser.Checked
		txtAcquisitionHoldAtMinimum.Visible = chkInstrumentAdvancedUser.Checked
		lblAcquisitionPointsAtMinimum.Visible = chkInstrumentAdvancedUser.Checked
		txtAcquisitionPointsAtMinimum.Visible = chkInstrumentAdvancedUser.Checked
		lblAcquisitionProgression.Visible = chkInstrumentAdvancedUser.Checked
		cmbAcquisitionProgression.Visible = chkInstrumentAdvancedUser.Checked
		chkAcquisitionUnloadOnIncrements.Visible = chkInstrumentAdvancedUser.Checked
		
		txtAcquisitionStartDelay.Visible = chkInstrumentAdvancedUser.Checked
		lblAcquisitionStartDelay.Visible = chkInstrumentAdvancedUser.Checked
		
		chkAcquisitionPreContact.Visible = chkInstrumentAdvancedUser.Checked
		chkAcquisitionDisableDepthSensorReset.Visible = chkInstrumentAdvancedUser.Checked
		chkAcquisitionAIEnable.Visible = chkInstrumentAdvancedUser.Checked
		chkAcquisitionAEEnable.Visible = chkInstrumentAdvancedUser.Checked
		chkAcquisitionTempEnable.Visible = chkInstrumentAdvancedUser.Checked
		
		txtAcquisitionScriptFile.Visible = chkInstrumentAdvancedUser.Checked
		lblAcquisitionScriptFile.Visible = chkInstrumentAdvancedUser.Checked
		cmdBrowseAcquisitionScriptFile.Visible = chkInstrumentAdvancedUser.Checked
		
		lblAcquisitionLoadRateMethod.Visible = chkInstrumentAdvancedUser.Checked
		cmbAcquisitionLoadRateMethod.Visible = chkInstrumentAdvancedUser.Checked
		lblAcquisitionLoadRateValue.Visible = chkInstrumentAdvancedUser.Checked
		txtAcquisitionLoadRateValue.Visible = chkInstrumentAdvancedUser.Checked
		lblAcquisitionLoadRateUnits.Visible = chkInstrumentAdvancedUser.Checked
		
		lblPositionDelay.Visible = chkInstrumentAdvancedUser.Checked
		txtPositionDelay.Visible = chkInstrumentAdvancedUser.Checked
		
		lblIndenter_eta.Visible = chkInstrumentAdvancedUser.Checked
		lblIndenter_Beta.Visible = chkInstrumentAdvancedUser.Checked
		lblIndenterModulus.Visible = chkInstrumentAdvancedUser.Checked
		lblIndenterPoissonsRatio.Visible = chkInstrumentAdvancedUser.Checked
		txtIndenter_Eta.Visible = chkInstrumentAdvancedUser.Checked
		txtIndenter_Beta.Visible = chkInstrumentAdvancedUser.Checked
		lblm.Visible = chkInstrumentAdvancedUser.Checked
		txtIndenterModulus.Visible = chkInstrumentAdvancedUser.Checked
		txtIndenterPoissonsRatio.Visible = chkInstrumentAdvancedUser.Checked
		
		cmbFReference.Visible = chkInstrumentAdvancedUser.Checked
		cmbDReference.Visible = chkInstrumentAdvancedUser.Checked
	End Sub
	
	''' <summary>
	''' Sets Enabled on the acquisition, position and indenter inputs from EnabledStatus, and always
	''' returns True. The licence block comes last, so for the unregistered and analysis-only keys
	''' it overrides the general setting and keeps the hardware-specific inputs disabled even when
	''' EnabledStatus is True.
	''' </summary>
	Private Function EnableInputs(ByRef EnabledStatus As Boolean) As Boolean
		EnableInputs = True
		'This sub enables/disables all of the inputs
		'according to the request by the operator
		
		'Acquisition
		txtAcquisitionStartDelay.Enabled = EnabledStatus
		txtAcquisitionInitialContactForce.Enabled = EnabledStatus
		txtAcquisitionNumberOfIncrements.Enabled = EnabledStatus
		txtAcquisitionNumberOfDecrements.Enabled = EnabledStatus
		txtAcquisitionPercentUnload.Enabled = EnabledStatus
		txtAcquisitionMaximum.Enabled = EnabledStatus
		txtIndenterAngle.Enabled = EnabledStatus
		txtIndenterID.Enabled = EnabledStatus
		cmbIndenterType.Enabled = EnabledStatus
		txtAcquisitionPreloadTime.Enabled = EnabledStatus
		cmbAcquisitionControlMethod.Enabled = EnabledStatus
		txtAcquisitionHoldAtMinimum.Enabled = EnabledStatus
		txtAcquisitionPointsAtMinimum.Enabled = EnabledStatus
		chkAcquisitionUnloadOnIncrements.Enabled = EnabledStatus
		txtAcquisitionHoldAtMaximum.Enabled = EnabledStatus
		txtAcquisitionPointsAtMaximum.Enabled = EnabledStatus
		txtAcquisitionDelta.Enabled = EnabledStatus
		cmbAcquisitionProgression.Enabled = EnabledStatus
		cmbAcquisitionLoadRateMethod.Enabled = EnabledStatus
		txtAcquisitionLoadRateValue.Enabled = EnabledStatus
		If EnabledStatus And chkInstrumentAdvancedUser.Checked = True Then
		Else
		End If
		txtAcquisitionScriptFile.Enabled = EnabledStatus
		cmdBrowseAcquisitionScriptFile.Enabled = EnabledStatus
		chkAcquisitionDisableDepthSensorReset.Enabled = EnabledStatus
		chkAcquisitionAIEnable.Enabled = EnabledStatus
		chkAcquisitionAEEnable.Enabled = EnabledStatus
		chkAcquisitionTempEnable.Enabled = EnabledStatus
		chkAcquisitionPreContact.Enabled = EnabledStatus
		' Unlike the other lines here, this one sets Visible rather than Enabled, so the label
		' disappears completely while the inputs are locked.
		lblMaxProjected.Visible = EnabledStatus
		
		'Position
		cmbPositionRecordedPosition.Enabled = EnabledStatus
		txtPositionRecordedDelta.Enabled = EnabledStatus
		txtPositionOffsetX.Enabled = EnabledStatus
		txtPositionOffsetY.Enabled = EnabledStatus
		txtPositionDelay.Enabled = EnabledStatus
		txtMap.Enabled = EnabledStatus
		txtIndenter_Eta.Enabled = EnabledStatus
		txtIndenter_Beta.Enabled = EnabledStatus
		txtIndenterAngle.Enabled = EnabledStatus
		txtIndenterModulus.Enabled = EnabledStatus
		txtIndenterPoissonsRatio.Enabled = EnabledStatus
		
		' Any reordering must leave this block after the general assignments above, or those
		' assignments would re-enable controls that the licence forbids.
		If State.SoftwareProgramKey = "Unregistered version" Or State.SoftwareProgramKey = "Analysis version" Then
			txtAcquisitionStartDelay.Enabled = False
			lblAcquisitionStartDelay.Enabled = False
			chkAcquisitionPreContact.Enabled = False
			txtAcquisitionPreloadTime.Enabled = False
			chkAcquisitionDisableDepthSensorReset.Enabled = False
			chkAcquisitionAIEnable.Enabled = False
			chkAcquisitionAEEnable.Enabled = False
			chkAcquisitionTempEnable.Enabled = False
			txtAcquisitionScriptFile.Enabled = False
			lblAcquisitionScriptFile.Enabled = False
			cmdBrowseAcquisitionScriptFile.Enabled = False
			cmbFReference.Enabled = False
			cmbDReference.Enabled = False
		End If
	End Function
#End Region
	
	''' <summary>
	''' Toggles the data window. Its text is cleared each time it is shown, and Me.Activate gives
	''' focus back to this form. The button is disabled during the handler to block a second click.
	''' </summary>
	Private Sub cmdData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdData.Click
		cmdData.Enabled = False
		If frmData.Visible = True Then
			frmData.Visible = False
		Else
			frmData.Visible = True
			frmData.txtData.Text = ""
			Me.Activate()
		End If
		cmdData.Enabled = True
	End Sub
	
	''' <summary>
	''' Shows or hides plot 0. Showing it marks the plot active and sets PlotCurrent to 0. When the
	''' software is idle, this form is re-activated, and because a disabled tab button marks the
	''' open tab, the layout is recalculated only when the Position tab is showing.
	''' </summary>
	Private Sub cmdPlot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlot.Click
		cmdPlot.Enabled = False
		If Plot0.Visible = True Then
			Plot0.Visible = False
		Else
			Plot0.Visible = True
			Plot0.IsActive = True
			State.PlotCurrent = 0
			If State.SoftwareCurrentActivity = "Idle" Then
				Me.Activate()
				If cmdTabPosition.Enabled = False Then
					CalculateLayoutArray(True)
				Else
					'Does nothing
				End If
			End If
		End If
		cmdPlot.Enabled = True
	End Sub
	
	''' <summary>
	''' Errors jump to the handler below, whose Resume Next continues at the statement after the one
	''' that failed.
	''' </summary>
	Private Sub cmdTabAnalysis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTabAnalysis.Click
		On Error GoTo Error_Renamed
		
		' Either licence N or licence M allows analysis. With the indenter at Surface or Gap the
		' click does nothing, and FormOpen prevents a second analysis window from being opened.
		If LicenceGranted("N") = True Or LicenceGranted("M") = True Then
			If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then Exit Sub
			If Not FormOpen("Analysis") Then
				frmAnalysis.Show()
			End If
		Else
			DisplayMessage("Analysis function only available for Nanoindentation licence.", 0, "Analysis")
		End If
		Exit Sub
		
Error_Renamed: 
		Resume Next
	End Sub
	
	''' <summary>
	''' Shows the Details frame and disables its own button as the current-tab marker. For the
	''' unregistered and analysis-only keys, the Special tab stays disabled.
	''' </summary>
	Private Sub cmdTabDetails_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTabDetails.Click
		fraDetails.Visible = True
		fraAcquisition.Visible = False
		fraPosition.Visible = False
		fraSpecial.Visible = False
		
		If State.SoftwareProgramKey = "Unregistered version" Or State.SoftwareProgramKey = "Analysis version" Then
			cmdTabDetails.Enabled = False
			cmdTabAcquisition.Enabled = True
			cmdTabPosition.Enabled = True
			cmdTabSpecial.Enabled = False
			cmdTabAnalysis.Enabled = True
		Else
			cmdTabDetails.Enabled = False
			cmdTabAcquisition.Enabled = True
			cmdTabPosition.Enabled = True
			cmdTabSpecial.Enabled = True
			cmdTabAnalysis.Enabled = True
		End If
		' Refreshes the Poisson's ratio box from Test each time the tab opens, which replaces any
		' unsaved text that was typed in it.
		txtSpecimenPoissonsRatio.Text = CStr(Test.SpecimenPoissonsRatio)
	End Sub
	
	''' <summary>
	''' Public, so other code can switch to the Acquisition tab. The same licence rule keeps Special
	''' disabled for restricted keys.
	''' </summary>
	Public Sub cmdTabAcquisition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTabAcquisition.Click
		fraDetails.Visible = False
		fraAcquisition.Visible = True
		fraPosition.Visible = False
		fraSpecial.Visible = False
		
		If State.SoftwareProgramKey = "Unregistered version" Or State.SoftwareProgramKey = "Analysis version" Then
			cmdTabDetails.Enabled = True
			cmdTabAcquisition.Enabled = False
			cmdTabPosition.Enabled = True
			cmdTabSpecial.Enabled = False
			cmdTabAnalysis.Enabled = True
		Else
			cmdTabDetails.Enabled = True
			cmdTabAcquisition.Enabled = False
			cmdTabPosition.Enabled = True
			cmdTabSpecial.Enabled = True
			cmdTabAnalysis.Enabled = True
		End If
		' Eta and Beta are redisplayed from Test with three fixed decimals; for example 0.75
		' becomes "0.750".
		txtIndenter_Eta.Text = VB6.Format(Test.Indenter_Eta, "##0.000")
		txtIndenter_Beta.Text = VB6.Format(Test.Indenter_Beta, "##0.000")
	End Sub
	
	''' <summary>
	''' Public like the Acquisition handler. Opening the Position tab always recalculates the layout
	''' array so the positions shown are current.
	''' </summary>
	Public Sub cmdTabPosition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTabPosition.Click
		fraDetails.Visible = False
		fraAcquisition.Visible = False
		fraPosition.Visible = True
		fraSpecial.Visible = False
		cmdTabDetails.Enabled = True
		cmdTabAcquisition.Enabled = True
		cmdTabPosition.Enabled = False
		cmdTabSpecial.Enabled = True
		cmdTabAnalysis.Enabled = True
		CalculateLayoutArray(True)
	End Sub
	
	''' <summary>
	''' Unlike the other tab handlers, this one enables every other tab button without a licence
	''' check.
	''' </summary>
	Private Sub cmdTabSpecial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTabSpecial.Click
		
		fraDetails.Visible = False
		fraAcquisition.Visible = False
		fraPosition.Visible = False
		fraSpecial.Visible = True
		cmdTabDetails.Enabled = True
		cmdTabAcquisition.Enabled = True
		cmdTabPosition.Enabled = True
		cmdTabSpecial.Enabled = False
		cmdTabAnalysis.Enabled = True
		
	End Sub
	
	''' <summary>
	''' Appends one or more points to the map file, ending at the stage's current X, Y and Z. It
	''' needs a map file name and a value in the map-file force box; otherwise it shows an error and
	''' changes nothing.
	''' </summary>
	Private Sub cmdMapFileAddPoint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMapFileAddPoint.Click
		cmdMapFileAddPoint.Enabled = False
		
		'This sub adds a point to the selected map file in the same
		'direction as for the previous point.
		
		Dim i As Integer
		Dim k As Integer = 0
		Dim itemp As Integer
		Dim xFirst, yFirst, xCurrent, yCurrent As Single
		Dim temp As String
		
		If Test.PositionMapFile <> "" Then
			If txtMapFileForce.Text <> "" Then
				temp = "Map"
				' InitialiseMap is given the position settings and the map file, and the last
				' column index of garrLayout is read after it returns; that index i is the most
				' recent point.
				Call InitialiseMap(temp, cmbPositionDirection.Text, Val(txtPositionPerLine.Text), Val(txtPositionInterval.Text), Val(txtAcquisitionMaximum.Text), Val(txtAcquisitionDelta.Text), Test.PositionMapFile)
				i = UBound(garrLayout, 2)
				' Subdivide steps k sets how many points are added. If there are no points yet (i
				' = 0) or k is 0, one point is added at the current position.
				k = CInt(Val(txtMapFileSubdivideSteps.Text))
				If i = 0 Or k = 0 Then
					k = 1
				End If
				For itemp = 1 To k
					If k = 1 Then
						xCurrent = State.CurrentX
						yCurrent = State.CurrentY
					Else
						xFirst = garrLayout(1, i)
						yFirst = garrLayout(2, i)
						' Each new point sits a fraction itemp/k of the way from the last point to
						' the current position. For example, with the last point at X=0, the
						' current X at 30 and k=3, the new X values are 10, 20 and 30, so the
						' final point always lands on the current position.
						xCurrent = CSng((itemp * ((State.CurrentX - xFirst) / k) + xFirst))
						yCurrent = CSng((itemp * ((State.CurrentY - yFirst) / k) + yFirst))
					End If
					' ReDim Preserve may only grow the last dimension, which is why points are
					' stored as columns: rows 0 to 5 hold label, X, Y, Z, force and a zero flag.
					ReDim Preserve garrLayout(5, i + itemp)
					' The label is one less than the column index; for example column 5 gets the
					' label "4".
					garrLayout(0, i + itemp) = CStr(i + itemp - 1)
					garrLayout(1, i + itemp) = xCurrent
					garrLayout(2, i + itemp) = yCurrent
					' Every added point takes the current Z, and the Z values are not
					' interpolated.
					garrLayout(3, i + itemp) = State.CurrentZ
					garrLayout(4, i + itemp) = Val(txtMapFileForce.Text)
					garrLayout(5, i + itemp) = 0
				Next 
				
				'Save the array to disk
				SaveArray2ToFile(garrLayout, Test.PositionMapFile, False)
				
				' The layout is recalculated only after the file is saved, so the view shows the
				' points that were written to disk.
				CalculateLayoutArray(True)
			Else
				DisplayMessage("Must enter a value for " & cmbAcquisitionControlMethod.Text, 0, "Error")
			End If
		Else
			DisplayMessage("No map file specified", 0, "Error")
		End If
		
		cmdMapFileAddPoint.Enabled = True
	End Sub
	
End Class
