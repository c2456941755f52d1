Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmDynamic
	Inherits System.Windows.Forms.Form

	Public WithEvents txtOscillateBatchTests As System.Windows.Forms.TextBox
	Public WithEvents lblBatchTests As System.Windows.Forms.Label

	Public Sub PerformDynamicScanTest()

		Dim strFile(0) As String
		' Val reads only the last three characters of the file name, extension included;
		' non-numeric characters give 0, so numbering then starts from 000.
		Dim intFileNumber As Integer = CInt(Val(VB.Right(My.Computer.FileSystem.GetName(State.TestScanFile), 3)))
		Dim lngScanNo As Integer = 0
		Dim iFileCounter As Integer
		Dim strWaveFile As String = ""
		Dim strData As String
		Dim bTemp As Boolean

		' This runs after the number was read, so a new name starts from the value found above.
		' For example, base "sample" and 0 give "sample_000.scn".
		If State.TestScanFile = "" Then State.TestScanFile = GetBaseName(State.TestParameterFile, "_") & "_" & VB6.Format(intFileNumber, "000") & ".scn"

		State.SoftwareCurrentActivity = "DynamicScan"

		gblProcessCancelled = False
		strWaveFile = My.Application.Info.DirectoryPath & "\ibis.wve"

		' Test for valid reference file
		bTemp = CheckReferenceFile((Test.DynamicReferenceFile))

		If bTemp Then

			' Try to open new area function file
			bTemp = OpenAreaFunctionFile((Test.AreaFunctionFile))
			If bTemp Then

				' Update button captions etc.
				Call UpdateWindowCaptions()

				' Check sensors have been initialised
				bTemp = (ForceSensor.SensorInitialised And DepthSensor.SensorInitialised)

				If bTemp Then

					' Clear processes cancelled bit
					gblProcessCancelled = False

					lblProgress.Refresh()

					' Loop until test required
					iFileCounter = 0

					' The text box is re-read on every pass; empty or non-numeric text gives 0, so
					' no test runs.
					Do Until gblProcessCancelled Or iFileCounter >= Val(txtOscillateBatchTests.Text)

						iFileCounter = iFileCounter + 1

						' Only display a progress counter when batch tests required
						If Val(txtOscillateBatchTests.Text) > 1 Then
							lblBatchTests.Text = "Test No:" & iFileCounter & "/"
						Else
							lblBatchTests.Text = "No. Tests"
						End If

						' Initialise scan number counter
						lngScanNo = 0

						' Each pass is one scan of the average set. A wave set-up failure sets
						' gblProcessCancelled, which ends this loop and the batch loop.
						Do Until gblProcessCancelled Or lngScanNo >= (Test.OscillateScanAverages)

							' Set wave pattern
							bTemp = CreateWavePatternFile((Test.OscillateWaveType), (Test.OscillateMaxFrequency), (Test.OscillateMinFrequency), (Test.OscillateResolution), (strWaveFile))

							If bTemp Then

								' The amplitude is passed as a fraction, e.g. 50 becomes 0.5.
								bTemp = Actuator.WavePatternInitialise(strWaveFile, Test.OscillateWaveAmplitude / 100)

								If bTemp Then

									' Update scan number
									lblProgress.Text = "Scanning..."
									System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
									lngScanNo = lngScanNo + 1

									' Seconds per bin and per slowest cycle, e.g. resolution 0.5
									' gives 2 and minimum frequency 0.1 gives 10.
									ThreadParms.TimeBase = 1 / Test.OscillateResolution
									ThreadParms.TimePeriod = 1 / Test.OscillateMinFrequency
									ThreadParms.ScanCount = (lngScanNo)
									ThreadParms.ScanAverages = Test.OscillateScanAverages

									lblNoScans.Text = "Scan No.:" & lngScanNo & "/"
									' Moves the circular timer to scan N of the total, e.g. 3 of
									' 10.
									UsrCircularTimer1.PositionPointer(lngScanNo, (Test.OscillateScanAverages))
									' DoEvents repaints the labels and timer, and lets a cancel
									' request set gblProcessCancelled before the blocking scan.
									System.Windows.Forms.Application.DoEvents()

									' A failed scan shows a warning and cancels the test, so the
									' calculations below do not run on stale garrScanData.
									Try

										' Scan the sensors
										Scan2Sensors(Test.OscillateMaxFrequency, (Test.OscillateMinFrequency), (Test.OscillateResolution), "Synchronised")

										' Record time of scan
										Test.OscillateTimeOfTest = VB6.Format(TimeOfDay, "hh:mm:ss")

									Catch

										strData = "Scan data collection error"
										Call DisplayMessage((strData), 0, "Warning")
										gblProcessCancelled = True
										Continue Do
									End Try

									lblProgress.Text = "Calculating..."
									System.Windows.Forms.Application.DoEvents()

									' Calculate spectra and transfer function
									FFT(garrScanData, 0, 1, 3, True)
									FFT(garrScanData, 0, 2, 3, True)
									CalculateSpectra(garrScanData, 27, 29)

									TransferFunction(garrScanData, 27, 29, 6)

									If chkEqualise.Checked Then
										Equalise(garrScanData, 27, 29, 6)
									End If

									' Apply surface/cell area to force channel
									CalculateQuantity(garrScanData, chkAreaCorrection.Checked)

									' Calculate impedance gain
									FFT(garrScanData, 21, 1, 24, False)

									PlotScanData(0)

									' Automatically save file
									If Me.chkAutoSave.Checked Then

										' Auto-save tries numbered names upward until one is free,
										' e.g. if sample_004.scn exists the next pass tries
										' sample_005.scn; existing files are never overwritten.
										Do While True

											State.TestScanFile = GetBaseName((State.TestScanFile), "_") & "_" & VB6.Format(intFileNumber, "000") & ".scn"

											State.TestLogFile = GetBaseName((State.TestScanFile), ".") & ".log"

											' Redimension array to accommodate another file
											ReDim Preserve strFile(lngScanNo - 1)

											strFile(UBound(strFile)) = State.TestScanFile

											Call UpdateWindowCaptions()

											' Save scan array to disk
											If Not My.Computer.FileSystem.FileExists(State.TestScanFile) Then
												UpdateScanHeader()
												SaveArray2ToFile(garrScanData, (State.TestScanFile), False)
												Exit Do
											Else

												' Auto increment file name
												intFileNumber = intFileNumber + 1

												' File limit exceeded
												If intFileNumber = 999 Then
													LogActivity("File limit exceeded.", False, False, False, State.LogTextColour)
													Exit Do
												End If

											End If

										Loop

									End If

								Else

									strData = "Wave pattern initialisation error"
									Call DisplayMessage((strData), 0, "Warning")
									gblProcessCancelled = True

								End If

							Else

								strData = "Wave file initialisation error"
								Call DisplayMessage((strData), 0, "Warning")
								gblProcessCancelled = True

							End If

						Loop

						' Open data files not just acquired, and save a log file of the
						' description, assigning the description to all records selected
						If Not gblProcessCancelled Then
							' Opens only the files named during this batch test.
							OpenDynamicScanFile(strFile)

							' Pause between batch tests
							If Test.OscillateBatchTests > 0 Then
								' Clear filenames array
								ReDim strFile(0)
								If Test.OscillateScanDt > 0 Then Wait(Test.OscillateScanDt)
							End If

						End If

					Loop

					lblNoScans.Text = "No. Scans"
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

				Else

					strData = "Sensor(s) not initialised"
					Call DisplayMessage((strData), 0, "Warning")

				End If

			Else
				strData = "Area Function error"
				Call DisplayMessage((strData), 0, "Warning")

			End If

		Else
			strData = "Reference file is incompatible with scan conditions. "
			Call DisplayMessage((strData), 0, "Warning")
		End If

		lblBatchTests.Text = "No. Tests"
		lblNoScans.Text = "No. Scans"

		' Both are reset on every exit path so the next run starts idle and uncancelled.
		State.SoftwareCurrentActivity = "Idle"

		gblProcessCancelled = False

	End Sub

	''' <summary>
	''' Performs one scan: initialise the analogue scanner, stop any running wave, start the wave at
	''' MinFrequency, acquire, then stop the wave and the scanner. Each step has its own Try so a
	''' failure still lets the later stop calls run. Without hardware it waits and loads simulated
	''' data instead. No return value is assigned.
	''' </summary>
	Function Scan2Sensors(ByRef MaxFrequency As Single, ByVal MinFrequency As Single, ByVal Resolution As Single, ByRef TriggerMethod As String) As Boolean

		' ******************************************************************************************
		' Routine to scan the two IBIS 2 active sensors at the frequency specified in units of Hertz.

		Dim strTitle As String

		' Only scan if hardware present
		If Setup.InstrumentHardwareFitted Then

			' *************************************************************************
			' Code to set up and start an oscillatory axial input to the sensor

			' Initialise the wave scanner
			Try

				Call InitialiseAIScanner((MaxFrequency), (MinFrequency), (Resolution))

			Catch

				strTitle = "Wave scanner initialisation error"
				Call DisplayMessage((strTitle), 0, "Warning")

			End Try

			Try

				' Stop indenter movement in case indenter frequency <> test frequency
				Call Actuator.WaveMotionStop((Actuator.DACWaveID))

			Catch

				strTitle = "Wave motion Stop error"
				Call DisplayMessage((strTitle), 0, "Warning")

			End Try

			Try

				' As a check the port values should be read back here, but this is not done

				' Start axial oscillatory motion
				Call Actuator.WaveMotionStart((Actuator.DACWaveID), MinFrequency, "Synchronised")

			Catch Ex As Exception

				strTitle = "Wave motion Start error"
				Call DisplayMessage((strTitle), 0, "Warning")

			End Try

			' The background timer runs only when one period exceeds 2, i.e. minimum frequency
			' below 0.5; at 0.1 the period is 10. RunWorkerAsync throws if the worker is still
			' busy, and the empty Catch ignores that.
			If (1 / Test.OscillateMinFrequency) > 2 Then

				' Start background timing thread
				Try
					bwTimer.RunWorkerAsync((ThreadParms))
				Catch
				End Try

			End If

			Try
				' set buffer size (length of array to read in data - record the Number of points in data array)
				Call AcquireScanChannels(((Test.OscillateMaxFrequency / Test.OscillateResolution) * 2))
			Catch Ex As Exception

				strTitle = "Acquire scan channels error"
				Call DisplayMessage((strTitle), 0, "Warning")
			End Try

			If (1 / Test.OscillateMinFrequency) > 2 Then
				' Wait for multiple progress bar to complete
				WaitShowingTimer(2)
			End If
			Try
				' Stop axial oscillatory motion.
				Call Actuator.WaveMotionStop((Actuator.DACWaveID))

			Catch
				strTitle = "Wave motion Stop error"
				Call DisplayMessage((strTitle), 0, "Warning")

			End Try

			Try
				Call StopAIScanner()
			Catch
				strTitle = "Stop scanner error"
				Call DisplayMessage((strTitle), 0, "Warning")
			End Try

			' If sensors not fitted then simulate a scan
		Else

			If (1 / Test.OscillateMinFrequency) > 2 Then
				' Start background timing thread
				Try
					bwTimer.RunWorkerAsync((ThreadParms))
				Catch
				End Try

				' The simulated scan waits one full period of the slowest frequency.
				WaitShowingTimer(1 / Test.OscillateMinFrequency)
			End If

			' loads scan data into sensor variables for each scan, from disk
			CalculateScanData()

			If (1 / Test.OscillateMinFrequency) > 2 Then
				' Wait for multiple progress bar to complete
				WaitShowingTimer(2)
			End If
		End If

		' ********************************************************************************************

	End Function

	''' <summary>
	''' Waits as Wait does, a tenth of a second at a time, letting the window messages of this
	''' thread run between steps: the timer window belongs to this thread and counts meanwhile.
	''' </summary>
	Private Sub WaitShowingTimer(ByVal SecondsToWait As Single)
		Dim lngStep As Integer
		For lngStep = 1 To SecondsToWait * 10
			Wait(0.1)
			System.Windows.Forms.Application.DoEvents()
		Next
	End Sub

	Private Sub imgHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgHelp.Click
		System.Windows.Forms.Help.ShowHelp(Me, frmMainMenu.HelpProvider1.HelpNamespace, System.Windows.Forms.HelpNavigator.TopicId, "0071")
	End Sub


	Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
		' Integer division maps MouseButtons.Left (&H100000) to 1 and Keys.Shift (&H10000) to 1.
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim lngReturn As Integer
		Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim x As Single = eventArgs.X
		Dim y As Single = eventArgs.Y
		If Button = 1 Then
			' Releasing capture and sending WM_NCLBUTTONDOWN (&HA1) with HTCAPTION (2) lets a drag
			' on the caption label move the window.
			ReleaseCapture()
			lngReturn = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If
	End Sub


	Private Sub lblCaption_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseUp
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim x As Single = eventArgs.X
		Dim y As Single = eventArgs.Y
	End Sub

	''' <summary>
	''' CheckedChanged fires for the button losing and the button gaining the check. Only the
	''' checked one replots, so each switch redraws once, and only once a scan file name exists.
	''' </summary>
	Private Sub optAmp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAmpF.CheckedChanged
		If (Not IsInitializing) Then

			If eventSender.Checked Then
				If State.TestScanFile <> "" Then
					PlotScanData(0)
				End If
			End If

		End If
	End Sub

	Private Sub optViscosity_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optViscosity.CheckedChanged
		If (Not IsInitializing) Then

			If eventSender.Checked Then
				If State.TestScanFile <> "" Then
					PlotScanData(0)
				End If
			End If

		End If
	End Sub

	Private Sub optCommand_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCommand.CheckedChanged
		If (Not IsInitializing) Then

			If eventSender.Checked Then
				If State.TestScanFile <> "" Then
					PlotScanData(0)
				End If
			End If

		End If
	End Sub

	Private Sub optProperties_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEStorage.CheckedChanged
		If (Not IsInitializing) Then

			If eventSender.Checked Then
				If State.TestScanFile <> "" Then
					PlotScanData(0)
				End If
			End If

		End If
	End Sub

	Private Sub optRaw_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optForce.CheckedChanged
		If (Not IsInitializing) Then

			If eventSender.Checked Then
				If State.TestScanFile <> "" Then
					PlotScanData(0)
				End If
			End If

		End If
	End Sub

	Private Sub optTFMp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTFMp.CheckedChanged
		If (Not IsInitializing) Then

			If eventSender.Checked Then
				If State.TestScanFile <> "" Then
					PlotScanData(0)
				End If
			End If

		End If
	End Sub

	Private Sub optTFRI_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTFReal.CheckedChanged
		If (Not IsInitializing) Then

			If eventSender.Checked Then
				If State.TestScanFile <> "" Then
					PlotScanData(0)
				End If
			End If

		End If
	End Sub

	Private Sub chkAreaCorrection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAreaCorrection.CheckStateChanged
		If (Not IsInitializing) Then

			If State.TestScanFile <> "" Then
			End If

		End If
	End Sub

	Private Sub chkEqualise_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEqualise.CheckStateChanged
		If (Not IsInitializing) Then

			If State.TestScanFile <> "" Then
			End If

		End If
	End Sub

	Private Sub chkReference_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReference.CheckStateChanged
		If (Not IsInitializing) Then

			If Test.DynamicReferenceFile <> "" Then
				PlotScanData(0)
			End If

		End If
	End Sub


	''' <summary>
	''' Mode changes are refused while the indenter is at "Surface" or "Gap".
	''' Test.AcquisitionControlMethod changes only if SetAcquisitionControlMethod succeeds.
	''' </summary>
	Private Sub optForceControl_CheckedChanged(ByVal EventSender As System.Object, ByVal e As System.EventArgs) Handles optForceControl.CheckedChanged
		If (Not IsInitializing) Then

			Dim strActuatorControl As String

			If EventSender.Checked Then
				' Control by force

				If State.IndenterPosition <> "Surface" And State.IndenterPosition <> "Gap" Then

					' Switch to force control
					strActuatorControl = "Force"
					If SetAcquisitionControlMethod(strActuatorControl) = True Then

						Test.AcquisitionControlMethod = "Force"

						' Update trackbar and set data
						txtSetPoint.Text = CStr(Setup.StabilityForce)

						' Code to update depth(um), force(mN) label (under trackbar), step size (units) and plot units
						lblSetPointUnits.Text = "mN"

						' Disable all buttons until indenter has stabilised
						frmInstrument.SetButtonPermissions(False)
					End If
				Else
					strActuatorControl = "Not available while indenter is on the surface."
					Call DisplayMessage(strActuatorControl, 0, "Warning")
				End If
			End If
		End If
	End Sub

	Private Sub optDepthControl_CheckedChanged(ByVal EventSender As System.Object, ByVal e As System.EventArgs) Handles optDepthControl.CheckedChanged
		If (Not IsInitializing) Then

			Dim strActuatorControl As String

			If EventSender.Checked Then
				' Control by depth

				If State.IndenterPosition <> "Surface" And State.IndenterPosition <> "Gap" Then

					' Here only the recorded method changes; SetAcquisitionControlMethod is not
					' called: the approach runs under force control, and zeroing depth on the
					' surface switches to depth control (CommandZeroDepth).
					Test.AcquisitionControlMethod = "Depth"

					' Update trackbar and set data
					txtSetPoint.Text = CStr(Setup.StabilityForce)

					' Code to update depth(um), force(mN) label (under trackbar), step size (units) and plot units
					lblSetPointUnits.Text = "um"

					' Disable all buttons until indenter has stabilised
					frmInstrument.SetButtonPermissions(False)

				Else
					strActuatorControl = "Not available while indenter is on surface."
					Call DisplayMessage(strActuatorControl, 0, "Error")
				End If
			End If
		End If
	End Sub


	Private Sub optMEMSControl_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optMEMSControl.CheckedChanged
		If (Not IsInitializing) Then

			Dim strActuatorControl As String

			If eventsender.Checked Then

				If State.IndenterPosition <> "Surface" And State.IndenterPosition <> "Gap" Then

					' Control by MEMS movement

					' Switch to MEMS control
					strActuatorControl = "MEMS"
					If SetAcquisitionControlMethod(strActuatorControl) = True Then

						Test.AcquisitionControlMethod = "MEMS"

						' Update trackbar and set data to mid point of depth range
						txtSetPoint.Text = CStr(DepthSensor.PresentRange / 2)

						' Code to update depth(um), force(mN) label (under trackbar), step size (units) and plot units
						lblSetPointUnits.Text = "um"

						' Disable all buttons until indenter has stabilised
						frmInstrument.SetButtonPermissions(False)
					Else
						' On failure, checking force control raises its handler, which attempts a
						' switch to force mode.
						optForceControl.Checked = True
					End If
				Else
					strActuatorControl = "Not available while indenter is on surface."
					Call DisplayMessage(strActuatorControl, 0, "Error")
				End If
			End If
		End If
	End Sub

	Private Sub optRheologyControl_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optRheologyControl.CheckedChanged
		If (Not IsInitializing) Then

			Dim strActuatorControl As String

			If eventsender.Checked Then
				' Control by rheology

				If State.IndenterPosition <> "Surface" And State.IndenterPosition <> "Gap" Then

					strActuatorControl = "Rheology"
					If SetAcquisitionControlMethod(strActuatorControl) Then

						Test.AcquisitionControlMethod = "Rheology"

						' Update trackbar and set data to mid point of depth range
						txtSetPoint.Text = CStr(DepthSensor.PresentRange / 2)

						' Code to update depth(um), force(mN) label (under trackbar), step size (units) and plot units
						lblSetPointUnits.Text = "um"

						' Disable all buttons until indenter has stabilised
						frmInstrument.SetButtonPermissions(False)
					Else
						optForceControl.Checked = True
					End If
				Else
					strActuatorControl = "Not available while driver is energised."
					Call DisplayMessage(strActuatorControl, 0, "Error")
				End If
			End If
		End If
	End Sub


	Private Sub optDepth_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optDepth.CheckedChanged
		If (Not IsInitializing) Then

			If eventsender.Checked Then
				' The plot is also allowed while the start button is visible, even before any scan
				' file is named.
				If State.TestScanFile <> "" Or Me.cmdScanStart.Visible = True Then
					PlotScanData(0)
				End If
			End If
		End If
	End Sub

	Private Sub optAmph_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optAmph.CheckedChanged
		If (Not IsInitializing) Then

			If eventsender.Checked Then
				If State.TestScanFile <> "" Or Me.cmdScanStart.Visible = True Then
					PlotScanData(0)
				End If
			End If
		End If
	End Sub

	Private Sub optTFImag_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optTFImag.CheckedChanged
		If (Not IsInitializing) Then

			If eventsender.Checked Then
				If State.TestScanFile <> "" Or Me.cmdScanStart.Visible = True Then
					PlotScanData(0)
				End If
			End If
		End If
	End Sub

	Private Sub optTanD_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optTanD.CheckedChanged
		If (Not IsInitializing) Then

			If eventsender.Checked Then
				If State.TestScanFile <> "" Or Me.cmdScanStart.Visible = True Then
					PlotScanData(0)
				End If
			End If
		End If
	End Sub

	Private Sub optCoherence_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optCoherence.CheckedChanged
		If (Not IsInitializing) Then

			If eventsender.Checked Then
				If State.TestScanFile <> "" Or Me.cmdScanStart.Visible = True Then
					PlotScanData(0)
				End If
			End If
		End If
	End Sub

	Private Sub optELoss_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optELoss.CheckedChanged
		If (Not IsInitializing) Then

			If eventsender.Checked Then
				If State.TestScanFile <> "" Or Me.cmdScanStart.Visible = True Then
					PlotScanData((0))
				End If
			End If
		End If
	End Sub

	Private Sub optPowerCommand_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optCMDMag.CheckedChanged
		If (Not IsInitializing) Then

			If eventsender.Checked Then
				If State.TestScanFile <> "" Or Me.cmdScanStart.Visible = True Then
					PlotScanData(0)
				End If
			End If
		End If
	End Sub


	Private Sub txtPlateGap_TextChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles txtPlateGap.TextChanged
		If (Not IsInitializing) Then
			' Set latest value of scan condition
			Test.PlateGap = Val(txtPlateGap.Text)

		End If
	End Sub



	Private Sub cmbOscillateWaveType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOscillateWaveType.SelectedIndexChanged

		If (Not IsInitializing) Then
			' The available maximum frequencies depend on the wave type, so the choices are
			' rebuilt.
			Test.OscillateWaveType = cmbOscillateWaveType.Text

			Call DisplayScanConditions()

			' Update form and global thread record
			SetupFrequencyChoices()

		End If
	End Sub


	Private Sub cmbOscillateMaxFrequency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOscillateMaxFrequency.SelectedIndexChanged
		If (Not IsInitializing) Then

			' Non-numeric text gives 0 through Val.
			Test.OscillateMaxFrequency = Val(cmbOscillateMaxFrequency.Text)
			Call DisplayScanConditions()

		End If
	End Sub

	Private Sub cmdPlot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlot.Click
		cmdPlot.Enabled = False
		' Toggles the plot; showing it makes plot 0 current and redraws it.
		If Plot0.Visible Then
			Plot0.Visible = False
		Else
			Plot0.IsActive = True
			State.PlotCurrent = 0
			Plot0.Visible = True
			Activate()
			PlotScanData((0))
		End If
		cmdPlot.Enabled = True
	End Sub
End Class
