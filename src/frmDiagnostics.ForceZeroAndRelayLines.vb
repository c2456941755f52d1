' Handles the diagnostics form's controls for manual force or depth set points, surface approach,
' zeroing, plot channel choice and UMIS digital lines. Each long-running handler brackets its work
' with SetButtonPermissions(True) and SetButtonPermissions(False). cmdSetForce also turns
' InstrumentTimer off and back on around the ramp and shares gblProcessCancelled with the rest of
' the program, so a cancel raised elsewhere can stop a stepped ramp. Zeroing clears
' SensorInitialised on both sensors, and set-point requests then refuse to run with a "not yet
' zeroed" message. The line checkboxes compare their new state with the flags kept in State, so a
' switch is only sent when the hardware state differs.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmDiagnostics
	Inherits System.Windows.Forms.Form

	'----- events -----------------------------------------------------------------------------

	Private Sub cmdSetForce_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetForce.Click
		Dim FromForce, ToForce As Single
		Dim Message As String
		Dim ForceStep As Single
		Dim StepNumber As Integer
		Dim Response As String
		
		SetButtonPermissions(True)
		
		' The From value is sent as an immediate set point before the direction and range checks
		' below, so it happens even when those checks later reject the request.
		CommandSetForce(Val(txtSetForceFrom.Text))
		
		' The flag is cleared before the ramp starts, so a cancel left over from an earlier
		' operation cannot end the stepped loop at its first step.
		gblProcessCancelled = False
		
		Message = "Disabled" : InstrumentTimer(Message)
		
		' The box sets the ramp direction: stepping starts at ToForce and ends at FromForce. With
		' From=10 and To=50, a checked box gives ToForce=50 and FromForce=10, so the ramp runs 50
		' down to 10. An unchecked box gives ToForce=10 and FromForce=50, so it runs 10 up to 50.
		If chkReverse.Checked Then
			ToForce = Val(txtSetForceTo.Text)
			FromForce = Val(txtSetForceFrom.Text)
		Else
			ToForce = Val(txtSetForceFrom.Text)
			FromForce = Val(txtSetForceTo.Text)
		End If
		' Set points are only applied with the indenter at the surface or gap, or for MEMS and
		' Rheology, which are controlled on the depth channel.
		If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Or State.TestControlMethod = "MEMS" Or State.TestControlMethod = "Rheology" Then
			
			Select Case State.TestControlMethod
				Case "Force"
					
					If ForceSensor.SensorInitialised Then
						If ToForce >= 0 And ToForce <= ForceSensor.PresentRange And FromForce >= 0 And FromForce <= ForceSensor.PresentRange Then
							
							' A single move is made when either end is zero or both ends are
							' equal. Only a nonzero, distinct pair is stepped.
							If ToForce = 0 Or FromForce = 0 Or ToForce = FromForce Then
								
								If Actuator.RampApply("Force", ToForce, "Closed Loop", 0, False) = "Valid" Then
									
									' Values above 1000 mN are reported in N. For example, 2500 is
									' shown as "2.500 N", right-aligned by the @ padding to nine
									' characters.
									If ToForce > 1000 Then
										Message = VB6.Format(VB6.Format(ToForce / 1000, "###0.000"), "@@@@@@@@@") & " N achieved. " : LogActivity((Message), , , , State.LogTextColour)
									ElseIf ToForce > 10 Then 
										Message = VB6.Format(VB6.Format(ToForce, "###0.000"), "@@@@@@@@") & " mN achieved. " : LogActivity((Message), , , , State.LogTextColour)
									Else
										Message = VB6.Format(VB6.Format(ToForce, "##0.000"), "@@@@@@@") & " mN achieved. " : LogActivity((Message), , , , State.LogTextColour)
									End If
								Else
									Message = "Could not achieve Set Point: " & ToForce : LogActivity((Message), , , , Color.Red)
								End If
								
							Else
								
                                ' The ramp has eleven evenly spaced points, both ends included.
                                ' With ToForce=10 and FromForce=50, ForceStep runs 10, 14, 18 ...
                                ' 50.
                                For StepNumber = 0 To 10
                                    ForceStep = ToForce + (FromForce - ToForce) * StepNumber / 10
									
									ShowProgress(ToForce, ForceStep, FromForce, 0, 0, "Set force", "Data point " & VB6.Format(ForceStep, "###0.000"), "", False)
									
                                    If Actuator.RampApply("Force", ForceStep, "Closed Loop", 0, False) = "Valid" Then
                                        
                                        If ForceStep > 1000 Then
                                            Message = VB6.Format(VB6.Format(ForceStep / 1000, "###0.000"), "@@@@@@@@@") & " N achieved. " : LogActivity((Message), , , , State.LogTextColour)
                                        ElseIf ForceStep > 10 Then
                                            Message = VB6.Format(VB6.Format(ForceStep, "###0.000"), "@@@@@@@@") & " mN achieved. " : LogActivity((Message), , , , State.LogTextColour)
                                        Else
                                            Message = VB6.Format(VB6.Format(ForceStep, "##0.000"), "@@@@@@@") & " mN achieved. " : LogActivity((Message), , , , State.LogTextColour)
                                        End If
                                    Else
                                        Message = "Could not achieve Set Point: " & ForceStep : LogActivity((Message), , , , Color.Red)
                                    End If
									
									
									' DoEvents lets clicks and other events run between steps, so
									' gblProcessCancelled can be set during the ramp and checked
									' straight after.
									System.Windows.Forms.Application.DoEvents()
									If gblProcessCancelled Then
										Exit For
									End If
									
                                Next StepNumber
								
								' Clears the progress display once the loop ends, whether all
								' steps ran or the loop was cancelled.
								ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
								
								' Flipping the box makes the next click ramp back the other way
								' from where this ramp ended.
								If chkReverse.Checked Then
									chkReverse.Checked = False
								Else
									chkReverse.Checked = True
								End If
								
							End If
							
						Else
							
							Message = "Requested force must be >0 and <= " & VB6.Format(ForceSensor.PresentRange) & " mN" : DisplayMessage((Message))
							
						End If
					Else
						
						Response = "Force channel not yet zeroed." : DisplayMessage((Response))
						
					End If
					
				' MEMS and Rheology share the depth path. The value typed in the force boxes is
				' used as a depth target in um, with 60 passed to RampApply where the force path
				' passes 0.
				Case "Depth", "MEMS", "Rheology"
			
				If DepthSensor.SensorInitialised Then
					' Unlike the force check, zero is rejected here: the target must be strictly
					' positive.
					If ToForce > 0 And ToForce <= DepthSensor.PresentRange Then
						Response = "Seeking Set Point... " : LogActivity((Response), , , , State.LogTextColour)
						If Actuator.RampApply("Depth", ToForce, "Closed Loop", 60, False) = "Valid" Then
							
							Response = VB6.Format(VB6.Format(ToForce, "###0.0000"), "@@@@@@@@@") & " um achieved. " : LogActivity((Response),  , , False, State.LogTextColour)
						Else
							Response = "Could not achieve Set Point: " & CStr(ToForce) : LogActivity((Response), False, , , Color.Red)
						End If
					Else
						
						Response = "Requested depth must be >0 and <= " & VB6.Format(DepthSensor.PresentRange) & " um" : DisplayMessage((Response))
					End If
				Else
					
					Response = "Depth channel not yet zeroed." : DisplayMessage((Response))
				End If
				
				Case Else
					
					Response = "Error in control method: " & State.TestControlMethod : DisplayMessage((Response))
					
				End Select
			Else
				'Don't set the depth if the indenter has passed the surface
				If State.TestControlMethod = "Force" Then
					' With force control and the indenter off the surface, MEMS or Rheology
					' acquisition is refused because it needs depth. Otherwise the force is
					' applied with "(None)" in place of "Closed Loop".
					If Test.AcquisitionControlMethod =  "Rheology" Or Test.AcquisitionControlMethod = "MEMS" Then
						Response = "Depth Sensor is not Zeroed. Cannot set Depth. " : DisplayMessage((Response), vbOKOnly, "Attention")
					Else
					
					If Actuator.RampApply("Force", ToForce, "(None)", 0, False) = "Valid" Then
					End If
					End If
				Else
					Response = "Indenter is not on the surface. Cannot set the depth." : DisplayMessage((Response), vbOKOnly, "Attention")
				End If
			End If
			
			
			' These steps undo the setup at the start of the handler for every branch taken: the
			' timer is re-enabled, the cancel flag is reset and the buttons are restored.
			Response = "Enabled" : InstrumentTimer(Response)
			gblProcessCancelled = False
			SetButtonPermissions(False)
			
	End Sub
	
	Private Sub cmdSurfaceApproach_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSurfaceApproach.Click
		SetButtonPermissions(True)
		' The From box doubles as the approach parameter. The extra parentheses pass the value
		' rather than a variable reference.
		CommandSurfaceApproach((Val(txtSetForceFrom.Text)), False)
		SetButtonPermissions(False)
	End Sub
	
	Private Sub cmdZero_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZero.Click
		
		gblProcessCancelled = False
		SetButtonPermissions(True)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' The actuator is stopped before the sensor ranges are reset, so nothing moves while the
		' channels are reconfigured.
		CommandActuatorStop()
		
		Select Case Setup.SoftwareApplication
			Case "UMIS"
				ForceSensor.CheckRange("Force", 0, True)
				DepthSensor.CheckRange("Depth", 0, True)
				
			' Each sensor is reset to multiplier B if it is currently switched to B, and to
			' multiplier A in every other case.
			Case "IBIS", "MFR"
				
				'Set the Range Switches of D and P sensors to Predefined Values. Save Calibrations. Set Channel Range and set Calibrations. This LIne Sets Presently Linear Range and Calibration
				If DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierB Then 'Set D sensor to Multiplier B
					DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierB, True)
				Else
					DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, True)
				End If
				
				If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB Then 'Set F sensor to Multiplier B
					ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierB, True)
				Else
					ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, True)
				End If
				
		End Select
		
		' Both sensors are marked not initialised, so cmdSetForce refuses set points until the
		' channels are zeroed again.
		ForceSensor.SensorInitialised = False
		DepthSensor.SensorInitialised = False
		
		fraAcquisitionControlMethod.Enabled = True
		If optForceControl.Checked Then
			SetAcquisitionControlMethod("Force") ' Sets the control method to force with some minor adjustment to the DACs
		End If
		' MEMS and Rheology options map to "Depth", matching the depth path that cmdSetForce uses
		' for them.
		If optDepthControl.Checked Then
			SetAcquisitionControlMethod("Depth") ' or depth control method.
		End If
		If optMemsControl.Checked Then
			SetAcquisitionControlMethod("Depth") ' or depth control method.
		End If
		If optRheologyControl.Checked Then
			SetAcquisitionControlMethod("Depth") ' or depth control method.
		End If
		
		SetButtonPermissions(False)
		gblProcessCancelled = False
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub cmdZeroForce_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZeroForce.Click
		
		SetButtonPermissions(True)
		CommandZeroForce()
		
		' Copies the DAC voltages that zeroing produced into the text boxes. UMIS shows the depth
		' offset in box 5, while IBIS and MFR show it in box 6 and the actuator reference in box
		' 4.
		Select Case Setup.SoftwareApplication
			
			Case "UMIS"
				
				txtDACVoltage5.Text = CStr(DepthSensor.DACOffsetSetVolts)
				
			Case "IBIS", "MFR"
				
				txtDACVoltage6.Text = CStr(DepthSensor.DACOffsetSetVolts)
				
				txtDACVoltage4.Text = CStr(Actuator.DACRefSetVolts)
				
		End Select
		
		SetButtonPermissions(False)
		
	End Sub
	
	Private Sub cmdZeroDepth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZeroDepth.Click
		
		SetButtonPermissions(True)
		CommandZeroDepth()
		
		' Same display update as cmdZeroForce_Click. Plotting is enabled only after a depth zero.
		Select Case Setup.SoftwareApplication
			
			Case "UMIS"
				
				txtDACVoltage5.Text = CStr(DepthSensor.DACOffsetSetVolts)
				
			Case "IBIS", "MFR"
				
				txtDACVoltage6.Text = CStr(DepthSensor.DACOffsetSetVolts)
				txtDACVoltage4.Text = CStr(Actuator.DACRefSetVolts)
				
		End Select
		
		SetButtonPermissions(False)
		cmdPlot.Enabled = True
		
	End Sub
	
	Private Sub optForceControl_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optForceControl.CheckedChanged
		
		' IsInitializing suppresses this handler while the form loads. The handlers below use the
		' same guard.
		If IsInitializing Then Exit Sub
		
		' eventSender is read late-bound, which Option Strict Off allows. Only the newly checked
		' option acts.
		If eventSender.Checked Then
			If Not (State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap") Then
				
				' Test.AcquisitionControlMethod is changed only when SetAcquisitionControlMethod
				' reports success, so a failed switch leaves the recorded method as it was.
				If SetAcquisitionControlMethod("Force") = True Then
					Test.AcquisitionControlMethod = "Force"
				End If
				
			Else
				Dim Message As String = "Not available while indenter is on the surface." : DisplayMessage((Message), vbOKOnly, "Warning")
				
			End If
			SetButtonPermissions(False)
		End If
		
	End Sub
	
	Private Sub optPlotComparator_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPlotComparator.CheckedChanged
		
		If IsInitializing Then Exit Sub
		
		If eventSender.Checked Then
			
			' Row 0 of garrTimeData holds the column headings. Only the second column's label
			' changes between the plot options.
			garrTimeData(0, 0) = "t(sec)"
			garrTimeData(1, 0) = "Volts"
			
		End If
		
	End Sub
	
	Private Sub optPlotDepth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPlotDepth.CheckedChanged
		
		If IsInitializing Then Exit Sub
		
		If eventSender.Checked Then
			garrTimeData(0, 0) = "t(sec)"
			garrTimeData(1, 0) = "h (um)"
		End If
		
	End Sub
	
	Private Sub optPlotForce_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPlotForce.CheckedChanged
		
		If IsInitializing Then Exit Sub
		
		If eventSender.Checked Then
			garrTimeData(0, 0) = "t(sec)"
			garrTimeData(1, 0) = "P (mN)"
		End If
		
	End Sub
	
	Private Sub chkAbortLine_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAbortLine.CheckStateChanged
		
		If IsInitializing Then Exit Sub
			
		
		' The State flag holds 0 or 1. Switching only when the flag disagrees with the box keeps a
		' matching state from being sent again.
		If chkAbortLine.Checked And State.UMISAbortLine = 0 Then
			ReedOn(ABORT)
		End If
		If Not chkAbortLine.Checked And State.UMISAbortLine = 1 Then 
			' Switch-off uses a numeric argument here where switch-on uses a named constant. The
			' start and cancel handlers do the same.
			ReedOff(223)
		End If
		
	End Sub
	
	Private Sub chkCancelLine_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCancelLine.CheckStateChanged
		
		If IsInitializing Then Exit Sub
		
		If chkCancelLine.Checked And State.UMISCancelLine = 0 Then
			ReedOn(CANCEL)
		End If
		If Not chkCancelLine.Checked And State.UMISCancelLine = 1 Then 
			ReedOff(239)
		End If
		
	End Sub
	
	
	Private Sub chkCaptureLed_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCaptureLed.CheckStateChanged
		
		If IsInitializing Then Exit Sub
		
		
		' Same pattern as the abort line, using the pair of named constants CAPTURE_HI and
		' CAPTURE_LO.
		If chkCaptureLed.Checked And State.UMISCaptureLED = 0 Then
			
			ReedOn(CAPTURE_HI)
			
		End If
		If Not chkCaptureLed.Checked And State.UMISCaptureLED = 1 Then 
			
			ReedOff(CAPTURE_LO)
			
		End If
		
	End Sub
	
	
	Private Sub chkCS0_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCS0.CheckStateChanged
		
		Dim TempSetDigitalVoltage As Single
		
		' The handler acts only on checking. Its own reset of Checked to False raises the event
		' again, and this guard then exits.
		If IsInitializing Or Not chkCS0.Checked Then Exit Sub
		
		
		Select Case Setup.SoftwareApplication
			
			' IBIS and MFR have no pulse sequence. The box is unchecked at once.
			Case "IBIS", "MFR"
				
				chkCS0.Enabled = False
				chkCS0.Enabled = True
				chkCS0.Checked = False
				
			Case "UMIS"
				
				' The box is disabled during the pulses so they cannot be started again while in
				' progress.
				chkCS0.Enabled = False
				
				' Writes 64, 128, 192 and then 4 to PIO_DH, each followed by 0 to clear it, with
				' 0.1 s waits between writes. The sequence takes about 0.9 s in all.
				TempSetDigitalVoltage = 0 : DigitalOut(PIO_DH, CByte(TempSetDigitalVoltage)) 'Make sure it is off in the beginning
				Wait(0.1)
				
				TempSetDigitalVoltage = 64 : DigitalOut(PIO_DH, CByte(TempSetDigitalVoltage)) 'Set CS0
				Wait(0.1)
				TempSetDigitalVoltage = 0 : DigitalOut(PIO_DH, CByte(TempSetDigitalVoltage))
				Wait(0.1)
				
				TempSetDigitalVoltage = 128 : DigitalOut(PIO_DH, CByte(TempSetDigitalVoltage)) 'Set CS0
				Wait(0.1)
				TempSetDigitalVoltage = 0 : DigitalOut(PIO_DH, CByte(TempSetDigitalVoltage)) 'Then OFF
				Wait(0.1)
				
				TempSetDigitalVoltage = 192 : DigitalOut(PIO_DH, CByte(TempSetDigitalVoltage)) 'Set CS0
				Wait(0.1)
				TempSetDigitalVoltage = 0 : DigitalOut(PIO_DH, CByte(TempSetDigitalVoltage)) 'Then OFF
				Wait(0.1)
				
				TempSetDigitalVoltage = 4 : DigitalOut(PIO_DH, CByte(TempSetDigitalVoltage)) 'Set CS0
				Wait(0.1)
				TempSetDigitalVoltage = 0 : DigitalOut(PIO_DH, CByte(TempSetDigitalVoltage)) 'Then OFF
				Wait(0.1)
				
				' Re-enabling and unchecking returns the box to its idle state, ready for the next
				' pulse request.
				chkCS0.Enabled = True
				chkCS0.Checked = False
				
		End Select
		
	End Sub
	
	Private Sub chkDepthMode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDepthMode.CheckStateChanged
		
		If IsInitializing Then Exit Sub
		
		' Same State-flag comparison as the line checkboxes, using the SWITCH_2 constants for the
		' depth mode switch.
		If chkDepthMode.Checked And State.UMISDepthModeSwitch = 0 Then
			ReedOn(SWITCH_2_ON)
		End If
		If Not chkDepthMode.Checked And State.UMISDepthModeSwitch = 1 Then 
			ReedOff(SWITCH_2_OFF)
		End If
		
	End Sub
	
	Private Sub chkForceMode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkForceMode.CheckStateChanged
		
		If IsInitializing Then Exit Sub
		
		' The force mode switch uses the SWITCH_1 constants in the same way.
		If chkForceMode.Checked And State.UMISForceModeSwitch = 0 Then
			ReedOn(SWITCH_1_ON)
		End If
		If Not chkForceMode.Checked And State.UMISForceModeSwitch = 1 Then 
			ReedOff(SWITCH_1_OFF)
		End If
		
	End Sub
	
	Private Sub chkRampSpeed_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRampSpeed.CheckStateChanged
		
		If IsInitializing Then Exit Sub
		
		' State.UMISRampSpeed is 1 for high speed, and SetRampSpeed is only called when the box
		' and the flag disagree.
		If chkRampSpeed.Checked And State.UMISRampSpeed = 0 Then
			SetRampSpeed("High")
		End If
		If Not chkRampSpeed.Checked And State.UMISRampSpeed = 1 Then 
			SetRampSpeed("Low")
		End If
	End Sub
	
	
	Private Sub chkStartLine_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStartLine.CheckStateChanged
		
		If IsInitializing Then Exit Sub
		
		' Same pattern as the other lines: the start line is switched on with START and off with a
		' numeric argument.
		If chkStartLine.Checked And State.UMISStartLine = 0 Then
			ReedOn(START)
		End If
		If Not chkStartLine.Checked And State.UMISStartLine = 1 Then 
			ReedOff(247)
		End If
		
	End Sub
End Class
