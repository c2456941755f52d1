' Provides the diagnostics form's manual hardware controls: writing DAC voltages to the actuator
' and sensors, sending commands to a serial calibrator and echoing its replies, starting and
' stopping a wave-pattern motion, driving the counter, plot and nano stage, and setting which
' buttons are enabled. The shared gblProcessCancelled flag is cleared when an operation starts,
' set by cmdCancel_Click, and polled by the send loop. The instrument timer is disabled while
' serial traffic or wave setup runs and is re-enabled afterwards. The calibrator must be chosen
' first, because cmbCalibrator_SelectedIndexChanged stores Setup.CalibratorType and opens the
' port, and cmdSend_Click branches on that stored type. SetButtonPermissions enables buttons
' according to Test.AcquisitionControlMethod and State.IndenterPosition, then refills the DAC text
' boxes from the current set-points.
Option Strict Off
Option Explicit On
Partial Friend Class frmDiagnostics
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Text boxes map to different outputs per application: box 4 is the force offset under UMIS
	''' but the actuator reference under IBIS/MFR, and boxes 5 to 7 shift the same way. Under UMIS
	''' each channel is written only if its value is strictly between -10 and 10, so "12" or "10" is
	''' skipped while "-9.5" is sent. Val of non-numeric text gives 0, which passes the check and
	''' writes 0 V.
	''' </summary>
	Private Sub cmdDACSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDACSet.Click
		gblProcessCancelled = False
		cmdDACSet.Enabled = False
		Select Case Setup.SoftwareApplication
			Case "UMIS"
				If Val(txtDACVoltage0.Text) > -10 And Val(txtDACVoltage0.Text) < 10 Then
					Call Actuator.DACSetDirect(DAC_0, Val(txtDACVoltage0.Text))
				End If
				If Val(txtDACVoltage2.Text) > -10 And Val(txtDACVoltage2.Text) < 10 Then
					Call Actuator.DACSetDirect(DAC_1, Val(txtDACVoltage2.Text))
				End If
				If Val(txtDACVoltage4.Text) > -10 And Val(txtDACVoltage4.Text) < 10 Then
					Call ForceSensor.DACSetOff(Val(txtDACVoltage4.Text))
				End If
				If Val(txtDACVoltage5.Text) > -10 And Val(txtDACVoltage5.Text) < 10 Then
					Call DepthSensor.DACSetOff(Val(txtDACVoltage5.Text))
				End If
				If Val(txtDACVoltage6.Text) > -10 And Val(txtDACVoltage6.Text) < 10 Then
					Call Actuator.DACSetRef(Val(txtDACVoltage6.Text))
				End If
				If Val(txtDACVoltage7.Text) > -10 And Val(txtDACVoltage7.Text) < 10 Then
					Call Actuator.DACSetRamp(Val(txtDACVoltage7.Text))
				End If
            ' IBIS and MFR apply no range check, so every value is passed on as typed.
            Case "IBIS", "MFR"
                Call Actuator.DACSetDirect(DAC_0, Val(txtDACVoltage0.Text))
                Call Actuator.DACSetDirect(DAC_1, Val(txtDACVoltage2.Text))
                Call Actuator.DACSetRef(Val(txtDACVoltage4.Text))
				Call ForceSensor.DACSetOff(Val(txtDACVoltage5.Text))
				Call DepthSensor.DACSetOff(Val(txtDACVoltage6.Text))
                ' The option sensor offset is written only when that sensor is installed;
                ' otherwise box 7 is ignored.
                If OptionSensor.SensorInstalled Then
                    Call OptionSensor.DACSetOff(Val(txtDACVoltage7.Text))
                End If
        End Select
		cmdDACSet.Enabled = True
	End Sub
	
	
	''' <summary>
	''' The wait character and delay boxes can be edited only while continuous mode is checked.
	''' </summary>
	Private Sub chkContinuous_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkContinuous.CheckStateChanged
		If IsInitializing Then Exit Sub
		If chkContinuous.Checked Then
			txtCharWait.Enabled = True
			txtDelay.Enabled = True
		Else
			txtCharWait.Enabled = False
			txtDelay.Enabled = False
		End If
	End Sub
	
	
	''' <summary>
	''' The type is stored in Setup before CheckCalibrator runs, because the port is opened by
	''' Setup.CalibratorType rather than by the combo text.
	''' </summary>
	Private Sub cmbCalibrator_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCalibrator.SelectedIndexChanged
		If IsInitializing Then Exit Sub
		Setup.CalibratorType = cmbCalibrator.Text
		Call CheckCalibrator()
	End Sub
	
    ''' <summary>
    ''' Fills the command, wait-character and CR/LF boxes with per-instrument presets, then opens
    ''' the serial port. A name matching none of the cases leaves the boxes unchanged. The presets
    ''' come from the combo text and the port from Setup.CalibratorType, and the two agree when this
    ''' is reached through the selection handler.
    ''' </summary>
    Public Sub CheckCalibrator()
		
		Select Case cmbCalibrator.Text
			Case "Mettler"
				txtCharWait.Text = "g"
				txtCommand.Text = "SI"
				chkCR.Checked = True
				chkLF.Checked = True
			Case "Sartorius"
				txtCharWait.Text = "g"
				txtCommand.Text = "P"
				chkCR.Checked = True
				chkLF.Checked = True
			Case "Depth"
				txtCharWait.Text = ""
				txtCommand.Text = "xPM0123"
				chkCR.Checked = False
				chkLF.Checked = False
			Case "Keithley"
				txtCharWait.Text = ""
				txtCommand.Text = ":MEASURE:VOLT:DC?"
				chkCR.Checked = True
				chkLF.Checked = True
			Case "Serial Port"
				txtCharWait.Text = ""
				txtCommand.Text = "VE"
				chkCR.Checked = True
				chkLF.Checked = False
		End Select
		
		' With "(None)" no port is opened, and State.CalibratorPresent keeps its previous value.
		If Not (cmbCalibrator.Text = "(None)") Then
			State.CalibratorPresent = OpenSerialPort(Setup.CalibratorType)
		Else
            'Do nothing
		End If
		
	End Sub
	
	
	
	''' <summary>
	''' Raises the shared cancel flag that the send loop checks after each DoEvents.
	''' </summary>
	Private Sub cmdCancel_Click()
		gblProcessCancelled = True
	End Sub
	
	
	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		txtResponse.Text = ""
	End Sub
	
	
    ''' <summary>
    ''' Sends the command once, or repeatedly while continuous is checked, until cancel is raised or
    ''' continuous is unchecked. Each reply is appended to txtResponse after a space and scrolled
    ''' into view.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSend.Click
		
		gblProcessCancelled = False
		cmdSend.Enabled = False
		Dim flags As Integer = 0
		Dim resp As String = ""
		' The instrument timer stays disabled for the whole exchange and is re-enabled only after
		' the loop ends.
		Call InstrumentTimer("Disabled")
		Do Until gblProcessCancelled
			' DoEvents lets a Cancel click or a change to the check boxes be processed, and the
			' flag is tested again at once so no further command is written after a cancel.
			System.Windows.Forms.Application.DoEvents()
			If gblProcessCancelled Then Exit Do
			
			' The line-ending value is a count of the checked boxes: 0 for neither, 2 for both,
			' and 1 for either one alone.
			flags = 0
			If chkCR.Checked Then flags = flags + 1
            If chkLF.Checked Then flags = flags + 1
			
			Select Case Setup.CalibratorType
				Case "Mettler"
                    Call WriteSerialPort(txtCommand.Text, flags)
					resp = ReadSerialPort(0)
				Case "Sartorius"
                    ' Sartorius commands are prefixed with an ESC character (Chr(27)).
                    Call WriteSerialPort(Chr(27) & txtCommand.Text, flags)
					resp = ReadSerialPort(0)
				Case "Depth"
                    Call WriteSerialPort(txtCommand.Text, flags)
                    ' The depth device gets a fixed one-unit wait between write and read.
                    Call Wait(1)
					resp = ReadSerialPort(1)
				Case "Keithley"
                    Call WriteSerialPort(txtCommand.Text, flags)
					resp = ReadSerialPort(1)
				Case "Serial Port"
                    Call WriteSerialPort(txtCommand.Text, flags)
					' For the generic serial port, the delay box paces every read, even in
					' single-shot mode.
					Call Wait(Val(txtDelay.Text))
					resp = ReadSerialPort(1)
			End Select
			
			' In continuous mode with a wait character set, only replies containing that character
			' are shown; others cause a delay and a resend. For example, with "g" a reply "S S
			' 12.34 g" is appended, while an empty reply is discarded. InStr returns the match
			' position, so any position above 0 counts as found.
			If Not (txtCharWait.Text = "") And chkContinuous.Checked Then
				If InStr(1, resp, txtCharWait.Text) Then
					txtResponse.Text = txtResponse.Text & " " & resp
					txtResponse.SelectionStart = Len(txtResponse.Text)
					txtResponse.ScrollToCaret()
				Else
					Call Wait(Val(txtDelay.Text))
				End If
			Else
				txtResponse.Text = txtResponse.Text & " " & resp
				txtResponse.SelectionStart = Len(txtResponse.Text)
				txtResponse.ScrollToCaret()
				If chkContinuous.Checked Then Call Wait(Val(txtDelay.Text))
			End If
			
			' Without continuous mode the loop runs exactly once.
			If chkContinuous.Checked = False Then Exit Do
		Loop 
		Call InstrumentTimer("Enabled")
		cmdSend.Enabled = True
	End Sub
	
	
    ''' <summary>
    ''' Returns every DAC calibration to identity (slope 1, intercept 0), so each label then reads
    ''' "1.000, 0.000".
    ''' </summary>
    Private Sub cmdDacCalReset_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDacCalReset.Click
		
		Actuator.DACRefCalFactor1 = 1
		Actuator.DACRefCalFactor0 = 0
		ForceSensor.DACOffsetCalFactorSlope = 1
		ForceSensor.DACOffsetCalFactorIntercept = 0
		DepthSensor.DACOffsetCalFactorSlope = 1
		DepthSensor.DACOffsetCalFactorIntercept = 0
		OptionSensor.DACOffsetCalFactorSlope = 1
		OptionSensor.DACOffsetCalFactorIntercept = 0
		
		Actuator.DACRefCalFactor1 = 1
		Actuator.DACRefCalFactor0 = 0
		
		' The ramp label shows the actuator reference factors as factor 1 followed by factor 0.
		lblCalRamp.Text = VB6.Format(Actuator.DACRefCalFactor1, "##0.000") & ", " & VB6.Format(Actuator.DACRefCalFactor0, "##0.000")
		lblCalForceOffset.Text = VB6.Format(ForceSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(ForceSensor.DACOffsetCalFactorIntercept, "##0.000")
		lblCalDepthOffset.Text = VB6.Format(DepthSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(DepthSensor.DACOffsetCalFactorIntercept, "##0.000")
		lblCalOptionOffset.Text = VB6.Format(OptionSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(OptionSensor.DACOffsetCalFactorIntercept, "##0.000")
		
	End Sub
	
	
	
	''' <summary>
	''' Accepts 0 to 25 inclusive; a value outside that range does nothing, with no message.
	''' </summary>
	Private Sub cmdNanoWearStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNanoWearStart.Click
		If Val(txtNanoWear.Text) >= 0 And Val(txtNanoWear.Text) <= 25 Then
			If optNanoLine.Checked Then
				Call MoveNanoStage("Line", Val(txtNanoWear.Text), 0, False)
			End If
			If optNanoRaster.Checked Then
				Call MoveNanoStage("Raster", Val(txtNanoWear.Text), 0, False)
			End If
			
		End If
	End Sub
	
	
	
	Private Sub cmdCounterStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCounterStart.Click
		
		' Only counter 0 is handled, and any other selection ignores the button.
		If optCounter0.Checked Then
			' A running counter is stopped first, so each start begins from a stopped counter.
			If AESensor.CounterActive Then
				Call AESensor.CounterStop()
			End If
			Call AESensor.CounterStart()
			cmdCounterStart.Enabled = False
			cmdCounterStop.Enabled = True
		End If
		
	End Sub
	
	
	Private Sub cmdCounterStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCounterStop.Click
		
		If optCounter0.Checked Then
			Call AESensor.CounterStop()
			cmdCounterStart.Enabled = True
			cmdCounterStop.Enabled = False
		End If
		
	End Sub
	
	
	''' <summary>
	''' Toggles the plot's visibility and active state, and resets State.PlotCurrent to 0 both when
	''' showing and when hiding.
	''' </summary>
	Private Sub cmdPlot_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlot.Click
		cmdPlot.Enabled = False
		If Plot0.Visible Then
			Plot0.Visible = False
			State.PlotCurrent = 0
			Plot0.IsActive = False
		Else
			Plot0.Visible = True
			State.PlotCurrent = 0
			Plot0.IsActive = True
		End If
		cmdPlot.Enabled = True
	End Sub
	
	
	''' <summary>
	''' Locks the form's controls, then builds a wave file in the application directory, loads it
	''' into the actuator and starts motion on the DAC chosen by optDAC0 or optDAC1. In synchronised
	''' mode the controls are released at once. In immediate mode Start stays disabled and Stop
	''' enabled until cmdWaveStop_Click runs.
	''' </summary>
	Private Sub cmdWaveStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaveStart.Click
		Dim response As String
		Dim waveFile As String
		Dim msgType As Integer
		
		cmdClose.Enabled = False
		gblProcessCancelled = False
		cmdWaveStart.Enabled = False
		cmdWaveStop.Enabled = True
		cmdDACSet.Enabled = False
		Call InstrumentTimer("Disabled")
		cmbOscillateMaxFrequency.Enabled = False
		txtWaveAmplitude.Enabled = False
		gblProcessCancelled = False
		
		' The box holds a percentage of DAC range, and it is divided by 100 when the pattern is
		' loaded, so 50 becomes 0.5.
		Test.OscillateWaveAmplitude = Val(txtWaveAmplitude.Text) '% of DAC range
		Test.OscillateMaxFrequency = Val(cmbOscillateMaxFrequency.Text)
		Test.OscillateWaveType = cmbOscillateWaveType.Text
		
		waveFile = My.Application.Info.DirectoryPath & "\ibis.wve"
		' Minimum frequency and resolution come from Test, not from this form; only the wave type,
		' maximum frequency and amplitude are read here.
		If CreateWavePatternFile(Test.OscillateWaveType, Test.OscillateMaxFrequency, Test.OscillateMinFrequency, Test.OscillateResolution, waveFile) Then
			If Actuator.WavePatternInitialise(waveFile, Test.OscillateWaveAmplitude / 100) Then
				Call UpdateWindowCaptions()
				gblProcessCancelled = False
				If chkSynchronised.Checked Then
					If optDAC0.Checked Then
                        ' Synchronised starts pass frequency 0; immediate starts pass the selected
                        ' maximum frequency.
                        Actuator.WaveMotionStart(Actuator.DACWaveID, 0, "Synchronised")
                    End If
					If optDAC1.Checked Then
                        Actuator.WaveMotionStart(Actuator.DACRasterID, 0, "Synchronised")
                    End If
					cmdWaveStart.Enabled = True
					cmdWaveStop.Enabled = False
					cmdDACSet.Enabled = True
					cmdClose.Enabled = True
				Else
					If optDAC0.Checked Then Actuator.WaveMotionStart(Actuator.DACWaveID, Test.OscillateMaxFrequency, "Immediate")
					If optDAC1.Checked Then Actuator.WaveMotionStart(Actuator.DACRasterID, Test.OscillateMaxFrequency, "Immediate")
				End If
			Else
				response = "Wave pattern initialisation error"
				msgType = 0
				
				Call DisplayMessage(response, msgType, "Warning")
				
			End If
		Else
			response = "Wave file initialisation error"
			msgType = 0
			Call DisplayMessage(response, msgType, "Warning")
		End If
		' Max frequency stays locked in synchronised mode, matching
		' chkSynchronised_CheckedChanged.
		If chkSynchronised.Checked Then
			cmbOscillateMaxFrequency.Enabled = False
		Else
			cmbOscillateMaxFrequency.Enabled = True
		End If
		cmbOscillateWaveType.Enabled = True
		txtWaveAmplitude.Enabled = True
		Call InstrumentTimer("Enabled")
		gblProcessCancelled = False
	End Sub
	
	
	
	''' <summary>
	''' Stops only the channel whose option is checked now, then restores the buttons disabled by
	''' cmdWaveStart_Click.
	''' </summary>
	Private Sub cmdWaveStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaveStop.Click
		
		If optDAC0.Checked Then Actuator.WaveMotionStop(Actuator.DACWaveID)
		If optDAC1.Checked Then Actuator.WaveMotionStop(Actuator.DACRasterID)
		
		cmdWaveStart.Enabled = True
		cmdWaveStop.Enabled = False
		cmdDACSet.Enabled = True
		cmdClose.Enabled = True
		
	End Sub
	
	
    Private Sub cmbOscillateWaveType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOscillateWaveType.SelectedIndexChanged
		
		' The new wave type is stored before the frequency list is rebuilt.
		Test.OscillateWaveType = cmbOscillateWaveType.Text
		Call SetupFrequencyChoices()
		
	End Sub
	
	
	Private Sub chkSynchronised_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSynchronised.CheckedChanged
		If chkSynchronised.Checked Then
			cmbOscillateMaxFrequency.Enabled = False
		Else
			cmbOscillateMaxFrequency.Enabled = True
		End If
	End Sub
	
	
	Private Sub cmbFReference_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFReference.SelectedIndexChanged
		
		If IsInitializing Then Exit Sub
		
		' Clears the force sensor's initialised flag before storing the new reference choice.
		ForceSensor.SensorInitialised = False
		Test.AcquisitionFReference = cmbFReference.Text
		
	End Sub
	
	
	Private Sub cmbDReference_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDReference.SelectedIndexChanged
		
		If IsInitializing Then Exit Sub
		
		' Same as the force reference: clears the depth sensor's initialised flag before storing
		' the choice.
		DepthSensor.SensorInitialised = False
		Test.AcquisitionDReference = cmbDReference.Text
		
	End Sub
	
	
	Private Sub optRheology_CheckedChanged(ByVal eventsender As System.Object, ByVal e As System.EventArgs) Handles optRheologyControl.CheckedChanged

		If IsInitializing Then Exit Sub
		
		' Only the checking of the option acts; unchecking does nothing. The sender is read
		' late-bound, which Option Strict Off allows.
		If eventsender.Checked Then
			' Rheology is refused while the indenter is at "Surface" or "Gap".
			If Not (State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap") Then
				If SetAcquisitionControlMethod("Rheology") Then
					Test.AcquisitionControlMethod = "Rheology"
					Call SetButtonPermissions(False)
					Call frmInstrument.SetButtonPermissions(False)
				Else
					' If the control method cannot be set, the selection falls back to force
					' control.
					optForceControl.Checked = True
				End If
			Else
				Call DisplayMessage("Not available while indenter is on surface.", 0, "Error")
			End If
		End If
	End Sub
	
	
	
	''' <summary>
	''' With LockButtons True, approach, set, zeroing and method options are disabled and only
	''' actuator stop stays enabled; the range check boxes and DAC boxes are left as they are. With
	''' False, the enabled set depends on the control method and on whether the indenter is at
	''' "Surface" or "Gap".
	''' </summary>
	Public Sub SetButtonPermissions(ByVal LockButtons As Boolean)
		
		
		If LockButtons Then
			cmdSurfaceApproach.Enabled = False
			cmdSetForce.Enabled = False
			cmdActuatorStop.Enabled = True
			cmdZeroForce.Enabled = False
			cmdZeroDepth.Enabled = False
			optForceControl.Enabled = False
			optDepthControl.Enabled = False
            optMemsControl.Enabled = False
            optRheologyControl.Enabled = False
        Else
            Select Case Test.AcquisitionControlMethod
                Case "Force"
                    ' At the surface in force control, approach and force zeroing are disabled and
                    ' both range check boxes are locked.
                    If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                        cmdSurfaceApproach.Enabled = False
                        cmdSetForce.Enabled = True
                        cmdActuatorStop.Enabled = True
                        cmdZeroForce.Enabled = False
                        cmdZeroDepth.Enabled = True
                        optForceControl.Enabled = True
                        optDepthControl.Enabled = True
                        optMemsControl.Enabled = True
                        optRheologyControl.Enabled = True
                        chkDepthRangeHigh.Enabled = False
                        chkForceRangeHigh.Enabled = False
                    Else
                        cmdSurfaceApproach.Enabled = True
                        cmdSetForce.Enabled = True
                        cmdActuatorStop.Enabled = True
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = True
                        optForceControl.Enabled = True
                        optDepthControl.Enabled = True
                        optMemsControl.Enabled = True
                        optRheologyControl.Enabled = True
                        chkDepthRangeHigh.Enabled = True
                        chkForceRangeHigh.Enabled = True
                    End If
                    lblUnits.Text = "mN"
                ' MEMS and Rheology share one layout with units in um. Away from the surface, set
                ' and stop are disabled.
                Case "MEMS", "Rheology"
                    If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                        cmdSurfaceApproach.Enabled = False
                        cmdSetForce.Enabled = True
                        cmdActuatorStop.Enabled = True
                        lblUnits.Text = "um"
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = False
                        optForceControl.Enabled = True
                        optDepthControl.Enabled = True
                        optMemsControl.Enabled = True
                        optRheologyControl.Enabled = True
                        chkDepthRangeHigh.Enabled = False
                        chkForceRangeHigh.Enabled = False
                    Else
                        cmdSurfaceApproach.Enabled = True
                        cmdSetForce.Enabled = False
                        cmdActuatorStop.Enabled = False
                        lblUnits.Text = "um"
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = True
                        optForceControl.Enabled = True
                        optDepthControl.Enabled = True
                        optMemsControl.Enabled = True
                        optRheologyControl.Enabled = True
                        chkDepthRangeHigh.Enabled = True
                        chkForceRangeHigh.Enabled = True
                    End If
                Case "Depth"
                    ' In depth control at the surface while the running test is force controlled,
                    ' set, stop and all method options are disabled.
                    If (State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap") And State.TestControlMethod = "Force" Then
                        cmdSurfaceApproach.Enabled = True
                        cmdSetForce.Enabled = False
                        cmdActuatorStop.Enabled = False
                        lblUnits.Text = "mN"
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = True
                        optForceControl.Enabled = False
                        optDepthControl.Enabled = False
                        optMemsControl.Enabled = False
                        optRheologyControl.Enabled = False
                        chkDepthRangeHigh.Enabled = True
                        chkForceRangeHigh.Enabled = False
                    Else
                        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                            cmdSurfaceApproach.Enabled = False
                            cmdSetForce.Enabled = True
                            cmdActuatorStop.Enabled = True
                            lblUnits.Text = "um"
                            cmdZeroForce.Enabled = True
                            cmdZeroDepth.Enabled = False
                            optForceControl.Enabled = False
                            optDepthControl.Enabled = False
                            optMemsControl.Enabled = False
                            optRheologyControl.Enabled = False
                            chkDepthRangeHigh.Enabled = False
                            chkForceRangeHigh.Enabled = True
                        Else
                            cmdSurfaceApproach.Enabled = True
                            cmdSetForce.Enabled = False
                            cmdActuatorStop.Enabled = False
                            lblUnits.Text = "mN"
                            cmdZeroForce.Enabled = True
                            cmdZeroDepth.Enabled = True
                            optForceControl.Enabled = True
                            optDepthControl.Enabled = True
                            optMemsControl.Enabled = True
                            optRheologyControl.Enabled = True
                            chkDepthRangeHigh.Enabled = True
                            chkForceRangeHigh.Enabled = True
                        End If
                    End If
            End Select
            ' Refills the DAC boxes with the current set-points, using the same box-to-output
            ' mapping as cmdDACSet_Click, so pressing Set re-applies them. Under UMIS the ramp box
            ' is reset to "0".
            Select Case Setup.SoftwareApplication
                Case "UMIS"
                    txtDACVoltage4.Text = ForceSensor.DACOffsetSetVolts
                    txtDACVoltage5.Text = DepthSensor.DACOffsetSetVolts
                    txtDACVoltage6.Text = Actuator.DACRefSetVolts
                    txtDACVoltage7.Text = "0"
                Case "IBIS", "MFR"
                    txtDACVoltage4.Text = Actuator.DACRefSetVolts
                    txtDACVoltage5.Text = ForceSensor.DACOffsetSetVolts
                    txtDACVoltage6.Text = DepthSensor.DACOffsetSetVolts
                    txtDACVoltage7.Text = OptionSensor.DACOffsetSetVolts
            End Select
            ' Only the unlocked branch passes on to the instrument form, and it always passes
            ' False.
            Call frmInstrument.SetButtonPermissions(False)
        End If
		
	End Sub
End Class
