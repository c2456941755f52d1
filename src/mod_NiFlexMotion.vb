' Wraps the FlexMotion controller API for the stage: it finds a board, configures axes, loads
' motion parameters, starts, stops and reads axes, and reads limit, panic, remote-button and port
' inputs. InitialiseCard_FLEX must run first, because it stores the chosen board in gblNIBoardID,
' which every later driver call passes. Axis arguments are zero-based and reach the driver as Axis
' + 1. Errors are shared through State.StageError: the readers and parameter loads skip their
' driver call while it is set, and several calls clear it on success, so the order of calls
' decides whether later ones run.
Option Strict Off
Option Explicit On
Module mod_NiFlexMotion
	
	Public Function InitialiseCard_FLEX() As Boolean
        On Error GoTo Closure
        Dim X As Short
        Dim Flexstatus As Integer
        Dim ErrorString As String
        InitialiseCard_FLEX = False
        ' Clear the board globals first, so a failed probe or an unrecognised type or family code
        ' leaves them at 0 or empty instead of holding a previous card's values.
        gblNIBoardType = 0
        gblNIBoardID = 0
        gblNIBoardString = "" 'String for name of board
		gblNIBoardFamily = 0
		gblNIBoardFamilyString = ""
		' Assume failure. The flag is cleared only when a board answers below, and the check after
		' the loop uses it to choose between the error message and the success log.
		State.StageError = True
		
		' IDs are tried in order and the loop stops at the first board that answers, so with
		' boards at IDs 2 and 4, board 2 is used.
		For X = 1 To 5
			ErrorString = ""
			' The initialise status is not checked. Whether this ID holds a board is decided by
			' MotionInstalled_FLEX, which also fills the family and type globals through its ByRef
			' arguments.
			Flexstatus = flex_initialize_controller(X, ErrorString)
			
			If MotionInstalled_FLEX(X, gblNIBoardFamily, gblNIBoardType) Then
				gblNIBoardID = X
				' Clear the power-up status and flush the read-back buffer of the chosen board
				' before any axis is configured; neither return code is examined.
				Flexstatus = flex_clear_pu_status(gblNIBoardID)
				Flexstatus = flex_flush_rdb(gblNIBoardID)
				State.StageError = False
				
				
				' Type codes not listed here leave gblNIBoardString empty, which then shows as an
				' empty type in the success log.
				Select Case gblNIBoardType
                    'PXI 7344
                    Case 27
                        gblNIBoardString = "PXI_7344"
                        'PCI 7344
                    Case 28
                        gblNIBoardString = "PCI_7344"
                        'PXI_7342
                    Case 36
                        gblNIBoardString = "PXI_7342"
                        'PCI_7342
                    Case 37
                        gblNIBoardString = "PCI_7342"
                        'PXI_7334
                    Case 25
                        gblNIBoardString = "PXI_7334"
                        'PCI_7334
                    Case 32
                        gblNIBoardString = "PCI_7334"
                        'FlexMotion PCI 7350 board
                    Case 34
                        gblNIBoardString = "PCI_7350"
                        'FlexMotion PXI 7350 board
                    Case 35
                        gblNIBoardString = "PXI_7350"
                        'FlexMotion PCI 7340 board
                    Case 61
                        gblNIBoardString = "PCI_7340"
                        'FlexMotion PXI 7340 board
                    Case 62
                        gblNIBoardString = "PXI_7340"
                        'FlexMotion PCI 7330 board
                    Case 63
                        gblNIBoardString = "PCI_7330"
                        'FlexMotion PXI 7330 board
                    Case 64
                        gblNIBoardString = "PXI_7330"
                End Select
				
				' Family codes other than 0 and 1 leave the family string empty.
				Select Case gblNIBoardFamily
					Case 0
						gblNIBoardFamilyString = "FLEX Motion"
					Case 1
						gblNIBoardFamilyString = "ValueMotion"
				End Select
				
				Exit For
			End If
		Next X
		
		If State.StageError Then
			ErrorString = "Stage motion controller error. Initialising card. "
            ' Shown to the user and logged in red; the function result stays False.
            DisplayMessage(ErrorString, 0, "Error")
            LogActivity("Motion Controller error. Initialising card. ", False, False, False, Color.Red)
        Else
            LogActivity("Motion Controller: " & CStr(gblNIBoardID) & " Family: " & gblNIBoardFamilyString & " Type: " & gblNIBoardString & " passed.", False, False, False, State.LogTextColour)
            InitialiseCard_FLEX = True
        End If
        Exit Function
Closure:
    End Function
	
	''' <summary>
	''' Treats a board as present when the first info query returns status zero; the query results
	''' go straight into the caller's variables through ByRef.
	''' </summary>
	Public Function MotionInstalled_FLEX(ByRef boardID As Short, ByRef BoardFamily As Integer, ByRef BoardType As Integer) As Boolean
		
		Dim Flexstatus As Integer
        On Error GoTo Closure
		MotionInstalled_FLEX = False
		
		'Check board family (FlexMotion or ValueMotion)
		Flexstatus = flex_get_motion_board_info(boardID, 1120, BoardType)
		If Flexstatus Then
            Exit Function
		End If
		' This second status is not examined, so a failure here still returns True.
		Flexstatus = flex_get_motion_board_info(boardID, 1100, BoardFamily)
		
		MotionInstalled_FLEX = True
' A runtime error lands here with the result still False.
Closure:
		'End of function
		
	End Function
	
	''' <summary>
	''' Configures one zero-based axis (0 to 3) in fixed steps. Each step runs only while
	''' State.StageError is clear, so the first failure records its step name in
	''' State.StageErrorString and skips the rest. The flag is not cleared on entry, so an error
	''' left by an earlier call also skips configuration. The result is True only when no error is
	''' set at the end; otherwise the axis and step name are logged in red.
	''' </summary>
	Public Function InitialiseMotion_FLEX(ByVal Axis As Short) As Boolean
		
		Dim czRetStr As String
		Dim mlReturnCode As Integer
		Dim SpeedFactor As Double
		Dim AccelFactor As Double
		Dim kp As Short
		Dim ki As Short
		Dim kd As Short
        Dim Il As Short

		InitialiseMotion_FLEX = False
		
		'Giving values to members of AxisParameters()
		AxisParameters(Axis).AxisLastDirection = 1
		
		mlReturnCode = flex_enable_axis(gblNIBoardID, 0, 1, 0)
		
		' Each axis gets its own configuration values. The enable masks 2, 6, 14 and 30 each add
		' one more set bit, so the mask for a higher axis contains every bit of the lower ones.
		Select Case Axis
			Case 0
				mlReturnCode = flex_config_axis(gblNIBoardID, Axis + 1, 33, 0, 49, 0)
				mlReturnCode = flex_enable_axis(gblNIBoardID, 0, 3, 2)
			Case 1
				mlReturnCode = flex_config_axis(gblNIBoardID, Axis + 1, 34, 0, 50, 0)
				mlReturnCode = flex_enable_axis(gblNIBoardID, 0, 3, 6)
			Case 2
				mlReturnCode = flex_config_axis(gblNIBoardID, Axis + 1, 35, 0, 51, 0)
				mlReturnCode = flex_enable_axis(gblNIBoardID, 0, 3, 14)
			Case 3
				mlReturnCode = flex_config_axis(gblNIBoardID, Axis + 1, 36, 0, 52, 0)
				mlReturnCode = flex_enable_axis(gblNIBoardID, 0, 3, 30)
			' Any axis outside 0 to 3 is refused here, which skips every gated step below and
			' makes the function return False.
			Case Else
				State.StageError = True
				State.StageErrorString = "Axis configuration"
		End Select
		
		'Don't set parameters unless the axis configuration is ok
		If mlReturnCode = 0 Then
			' mlReturnCode holds the status from the enable call made last in the Select above. A
			' nonzero status skips all parameter loading and sets the error flag in the Else
			' branch further down.
			If Not State.StageError Then
				'Set limit switch polarity
				'The ValueMotion card wires Open as 1 and Closed as 0
				'The FlexMotion wires Open as 0 and Closed as 1
				'Syringe burette and fluid pump operate using the same inputs so have
				'opposite polarities. S8 wiring prevents Burette Eload from using FlexMotorselect
				'Get the default operation to zero
				If AxisParameters(Axis).StageController = "FLEX-J" And Not Setup.StageIgnoreLimits Then
					' FLEX-J and FLEX-C both enable limits with full 16-bit masks (65535) and
					' differ only in the polarity passed. When Setup.StageIgnoreLimits is set,
					' both fall through to the branch that disables limits.
					If Not State.StageError Then
						
						mlReturnCode = flex_set_limit_input_polarity(gblNIBoardID, 0, 0)
						' Only the status of this enable call is tested; the polarity call's
						' status is overwritten.
						mlReturnCode = flex_enable_axis_limit(gblNIBoardID, 0, 65535, 65535)
						If mlReturnCode Then
                            czRetStr = "Enable Limits: " & CStr(mlReturnCode)
                            DisplayMessage(czRetStr, 0, "Stage error")
                            State.StageErrorString = "Ensable limits"
							State.StageError = True
							gblProcessCancelled = True
						Else
							LogActivity("Limit switches enabled", False, False, False, State.LogTextColour)
						End If
					End If
				ElseIf AxisParameters(Axis).StageController = "FLEX-C" And Not Setup.StageIgnoreLimits Then 
					If Not State.StageError Then 
						
						' FLEX-C passes a different polarity value than FLEX-J; the enable masks
						' are the same.
						mlReturnCode = flex_set_limit_input_polarity(gblNIBoardID, 14, 14)
						mlReturnCode = flex_enable_axis_limit(gblNIBoardID, 0, 65535, 65535)
						If mlReturnCode Then
                            czRetStr = "Enable Limits: " & CStr(mlReturnCode)
                            DisplayMessage(czRetStr, 0, "Stage error")
                            State.StageErrorString = "Ensable limits"
							State.StageError = True
							gblProcessCancelled = True
						Else
							LogActivity("Limit switches enabled", False, False, False, State.LogTextColour)
						End If
						
					End If
					
				Else
					
					' Reached for every other controller, and for FLEX-J or FLEX-C when limits are
					' ignored: limits are turned off with zero masks.
					If Not State.StageError Then 
						mlReturnCode = flex_set_limit_input_polarity(gblNIBoardID, 65535, 65535)
						mlReturnCode = flex_enable_axis_limit(gblNIBoardID, 0, 0, 0)
						If mlReturnCode Then
                            czRetStr = "Axis " & CStr(Axis) & " Disable Limits: " & CStr(mlReturnCode)
                            DisplayMessage(czRetStr, 0, "Stage error")
                            State.StageError = True
							State.StageErrorString = "Disable limits"
							gblProcessCancelled = True
						End If
					End If
				End If
				
				If Not State.StageError Then 
					' The operation mode is set before the counts, time base, PID and move values
					' are loaded.
					mlReturnCode = flex_set_op_mode(gblNIBoardID, Axis + 1, 1)
					If mlReturnCode Then
                        czRetStr = "Axis " & CStr(Axis) & " Setting Position Mode: " & CStr(mlReturnCode)
                        DisplayMessage(czRetStr, 0, "Stage error")
                        State.StageError = True
						State.StageErrorString = "Position mode"
						gblProcessCancelled = True
					End If
				End If
				
				'Setting the encoder line count
				If Not State.StageError Then 
					' The encoder line count comes from the axis's elc setting; a failure records
					' ELC as the step.
					mlReturnCode = flex_load_counts_steps_rev(gblNIBoardID, Axis + 1, 0, AxisParameters(Axis).elc)
					If mlReturnCode Then
                        czRetStr = "Axis " & CStr(Axis) & "Setting Encoder Line Count: " & CStr(mlReturnCode)
                        DisplayMessage(czRetStr, 0, "Stage error")
                        State.StageError = True
						State.StageErrorString = "ELC"
						gblProcessCancelled = True
					End If
				End If
				
				If Not State.StageError Then 
					' The time base is loaded as PID parameter index 4 from the axis's td setting.
					mlReturnCode = flex_load_single_pid_parameter(gblNIBoardID, Axis + 1, 4, AxisParameters(Axis).td, 255)
					If mlReturnCode Then
                        czRetStr = "Axis " & CStr(Axis) & " Setting Time Base: " & CStr(mlReturnCode)
                        DisplayMessage(czRetStr, 0, "Stage error")
                        State.StageError = True
						State.StageErrorString = "TD"
						gblProcessCancelled = True
					End If
				End If
				
				If Not State.StageError Then 
					' &H7FFF is 32767, the largest positive 16-bit value, and is loaded as the
					' following-error limit.
					mlReturnCode = flex_load_follow_err(gblNIBoardID, Axis + 1, &H7FFF, 255)
					If mlReturnCode Then
                        czRetStr = "Axis " & CStr(Axis) & " Setting Following Error: " & CStr(mlReturnCode)
                        DisplayMessage(czRetStr, 0, "Stage error")
                        State.StageError = True
						State.StageErrorString = "Following error"
						gblProcessCancelled = True
					End If
				End If
				
				If Not State.StageError Then
                    ' Passing all zeros makes SetMotionParameters_FLEX substitute the axis's
                    ' stored speed, acceleration and PID values. Its Boolean result is not used; a
                    ' failure surfaces through State.StageError, which the next step checks.
                    SpeedFactor = 0
                    AccelFactor = 0
                    kp = 0
                    ki = 0
                    kd = 0
                    Il = 0
                    SetMotionParameters_FLEX(Axis, SpeedFactor, AccelFactor, kp, ki, kd, Il)
				End If
				
				If Not State.StageError Then 
					' CShort raises an overflow for a Deadband above 32767 or below -32768. This
					' function has no error handler, so that exception reaches the caller.
					mlReturnCode = flex_config_mc_criteria(gblNIBoardID, Axis + 1, 16, CShort(AxisParameters(Axis).Deadband), 0, 0)
					If mlReturnCode Then
                        czRetStr = "Axis " & CStr(Axis) & " Setting Deadband: " & CStr(mlReturnCode)
                        DisplayMessage(czRetStr, 0, "Stage error")
                        State.StageError = True
						State.StageErrorString = "Deadband"
						gblProcessCancelled = True
					End If
				End If
				
				If Not State.StageError Then 
					' The position counter is zeroed here and a target of zero is loaded next, so
					' the loaded target matches the reset position.
					mlReturnCode = flex_reset_pos(gblNIBoardID, Axis + 1, 0, 0, 255)
					If mlReturnCode Then
                        czRetStr = "Axis " & CStr(Axis) & " Reset Position: " & CStr(mlReturnCode)
                        DisplayMessage(czRetStr, 0, "Stage error")
                        State.StageError = True
						State.StageErrorString = "Reset Pos"
						gblProcessCancelled = True
					End If
				End If
				
				If Not State.StageError Then 
					mlReturnCode = flex_load_target_pos(gblNIBoardID, Axis + 1, 0, 255)
					If mlReturnCode Then
                        czRetStr = "Axis " & CStr(Axis) & " Reset Target: " & CStr(mlReturnCode)
                        DisplayMessage(czRetStr, 0, "Stage error")
                        State.StageError = True
						State.StageErrorString = "Reset target"
						gblProcessCancelled = True
					End If
				End If
			End If
		Else
			' Only the flag is set here and StageErrorString is left as it was, so the final log
			' may show an empty or older step name.
			State.StageError = True
		End If
		
		'Setting the IO Direction for FLEX-N
		If AxisParameters(Axis).StageController = "FLEX-N" Then
			' The FLEX-N port setup runs even when an earlier step failed. Ports 1, 2 and 4 get
			' direction 255 and port 3 gets 0, then all four polarities are set to 0, and each
			' call runs only if the one before it succeeded.
			mlReturnCode = flex_set_port_direction(gblNIBoardID, 1, 255)
			If mlReturnCode Then
                czRetStr = "Error setting Port 1 Direction: " & CStr(mlReturnCode)
                DisplayMessage(czRetStr, 0, "Stage error")
                State.StageError = True
				State.StageErrorString = "Port Direction 1"
				gblProcessCancelled = True
			Else
				mlReturnCode = flex_set_port_direction(gblNIBoardID, 2, 255)
				If mlReturnCode Then
                    czRetStr = "Error setting Port 2 Direction: " & CStr(mlReturnCode)
                    DisplayMessage(czRetStr, 0, "Stage error")
                    State.StageError = True
					State.StageErrorString = "Port Direction 2"
					gblProcessCancelled = True
				Else
					mlReturnCode = flex_set_port_direction(gblNIBoardID, 3, 0)
					If mlReturnCode Then
                        czRetStr = "Error setting Port 3 Direction: " & CStr(mlReturnCode)
                        DisplayMessage(czRetStr, 0, "Stage error")
                        State.StageError = True
						State.StageErrorString = "Port Direction 3"
						gblProcessCancelled = True
					Else
						mlReturnCode = flex_set_port_direction(gblNIBoardID, 4, 255)
						If mlReturnCode Then
                            czRetStr = "Error setting Port 4 Direction: " & CStr(mlReturnCode)
                            DisplayMessage(czRetStr, 0, "Stage error")
                            State.StageError = True
							State.StageErrorString = "Port 4 Direction"
							gblProcessCancelled = True
						Else
							mlReturnCode = flex_set_port_pol(gblNIBoardID, 1, 0)
							If mlReturnCode Then
                                czRetStr = "Error setting Port 1 Polarity: " & CStr(mlReturnCode)
                                DisplayMessage(czRetStr, 0, "Stage error")
                                State.StageError = True
								State.StageErrorString = "Port 1 Polarity"
								gblProcessCancelled = True
							Else
								mlReturnCode = flex_set_port_pol(gblNIBoardID, 2, 0)
								If mlReturnCode Then
                                    czRetStr = "Error setting Port 2 Polarity: " & CStr(mlReturnCode)
                                    DisplayMessage(czRetStr, 0, "Stage error")
                                    State.StageError = True
									State.StageErrorString = "Port 2 Polarity"
									gblProcessCancelled = True
								Else
									mlReturnCode = flex_set_port_pol(gblNIBoardID, 3, 0)
									If mlReturnCode Then
                                        czRetStr = "Error setting Port 3 Polarity: " & CStr(mlReturnCode)
                                        DisplayMessage(czRetStr, 0, "Stage error")
                                        State.StageError = True
										State.StageErrorString = "Port 3 Polarity"
										gblProcessCancelled = True
									Else
										mlReturnCode = flex_set_port_pol(gblNIBoardID, 4, 0)
										If mlReturnCode Then
                                            czRetStr = "Error setting Port 4 Polarity: " & CStr(mlReturnCode)
                                            DisplayMessage(czRetStr, 0, "Stage error")
                                            State.StageError = True
											State.StageErrorString = "Port 4 Polarity"
											gblProcessCancelled = True
										End If
									End If
								End If
							End If
						End If
					End If
				End If
			End If
        End If

        If AxisParameters(Axis).StageController = "FLEX-J" Then
            'pass this for FLEX-J stage
        End If

        If Not State.StageError Then
            InitialiseMotion_FLEX = True
        Else
            czRetStr = "Error initialsing axis: " & CStr(Axis) & " " & State.StageErrorString
            LogActivity(czRetStr, False, False, True, Color.Red)
        End If
    End Function
	
	''' <summary>
	''' Loads speed, acceleration and four PID values for one axis in a fixed order, each gated on
	''' State.StageError. All arguments are ByRef, so when the zero substitution below happens, the
	''' caller's variables receive the axis defaults. The result is set True at entry and not
	''' changed; failures are reported through State.StageError, StageErrorString and a message box.
	''' </summary>
	Public Function SetMotionParameters_FLEX(ByRef Axis As Short, ByRef Speed As Double, ByRef Accel As Double, ByRef Prop As Short, ByRef Integral As Short, ByRef Diff As Short, ByRef IntegralLimit As Short) As Boolean
		
		'        Steps points to the axis parameters array at the position of the Axis
		'        Speed is the value to which RPM will be set
		'        Accel is the value to which RPPS will be set
		
		Dim Flexstatus As Integer
		Dim ErrorString As String
		
		SetMotionParameters_FLEX = True
		
		' A pre-existing error is only logged, not cleared, so every load below is skipped.
		If State.StageError Then
			ErrorString = "Motion pre-existing error: " & State.StageErrorString
			LogActivity(ErrorString, False, False, False, Color.Red)
		End If
		
		'If speed, Accel and PIDs are 0 then they are undefined and should be made the same
		'as defined for the axis.
		If Speed = 0 And Accel = 0 And Prop = 0 And Integral = 0 And Diff = 0 And IntegralLimit = 0 Then
			' All six values must be zero for the substitution. If only the speed is zero, for
			' example, a zero speed is loaded as given.
			Speed = AxisParameters(Axis).RPM
			Accel = AxisParameters(Axis).rpsps
			Prop = AxisParameters(Axis).kp
			Integral = AxisParameters(Axis).ki
			Diff = AxisParameters(Axis).kd
			IntegralLimit = AxisParameters(Axis).ILimit
        End If
		
		If Not State.StageError Then
            Flexstatus = flex_load_rpm(gblNIBoardID, Axis + 1, Speed, 255)
            If Flexstatus Then
                State.StageError = True
                State.StageErrorString = "rpm"
            Else
                State.StageError = False
            End If
        End If

        If Not State.StageError Then
            ' Unlike the PID loads, rpm and rpsps failures show no message of their own; they
            ' appear only in the summary message at the end.
            Flexstatus = flex_load_rpsps(gblNIBoardID, Axis + 1, 0, Accel, 255)
            If Flexstatus Then
                State.StageError = True
                State.StageErrorString = "rpsps"
            Else
                State.StageError = False
            End If
        End If
		
		If Not State.StageError Then
			' PID loads use index 0 for proportional, 1 for integral, 3 for derivative and 2 for
			' the integral limit, in that order.
			Flexstatus = flex_load_single_pid_parameter(gblNIBoardID, Axis + 1, 0, Prop, 255)
			If Flexstatus Then
                ErrorString = "Setting KP: " & CStr(Flexstatus)
                DisplayMessage(ErrorString, 0, "Stage error")
                State.StageError = True
				State.StageErrorString = "kp"
				gblProcessCancelled = True
			End If
		End If
		
		If Not State.StageError Then
			Flexstatus = flex_load_single_pid_parameter(gblNIBoardID, Axis + 1, 1, Integral, 255)
			If Flexstatus Then
                ErrorString = "Setting KI: " & CStr(Flexstatus)
                DisplayMessage(ErrorString, 0, "Stage error")
                State.StageErrorString = "ki"
				State.StageError = True
				gblProcessCancelled = True
			End If
		End If
		
		If Not State.StageError Then
			Flexstatus = flex_load_single_pid_parameter(gblNIBoardID, Axis + 1, 3, Diff, 255)
			If Flexstatus Then
                ErrorString = "Setting KD: " & CStr(Flexstatus)
                DisplayMessage(ErrorString, 0, "Stage error")
                State.StageError = True
				State.StageErrorString = "kd"
				gblProcessCancelled = True
			End If
		End If
		
		If Not State.StageError Then
			Flexstatus = flex_load_single_pid_parameter(gblNIBoardID, Axis + 1, 2, IntegralLimit, 255)
			If Flexstatus Then
                ErrorString = "Setting ILimit: " & CStr(Flexstatus)
                DisplayMessage(ErrorString, 0, "Stage error")
                State.StageError = True
				State.StageErrorString = "il"
				gblProcessCancelled = True
			End If
		End If
		
		If State.StageError Then
            ' Flexstatus holds the status of the last load attempted, which is the failing one.
            ' With a pre-existing error no load runs and it shows 0.
            ErrorString = "Error setting motion parameters: Axis:" & Axis & "Code: " & State.StageErrorString & " Status: " & Flexstatus
            DisplayMessage(ErrorString, 0, "Error")
		End If
	End Function
	
	''' <summary>
	''' Loads a new target in counts without checking State.StageError first. Success clears the
	''' flag and failure sets it and shows a hardware error, so this call can also end an earlier
	''' stage error.
	''' </summary>
	Public Function SetMotionTarget_FLEX(ByVal Axis As Short, ByVal TargetSteps As Integer) As Boolean
		
		Dim Flexstatus As Integer
		Dim ErrorString As String
		
		SetMotionTarget_FLEX = False
		
		Flexstatus = flex_load_target_pos(gblNIBoardID, Axis + 1, TargetSteps, 255)
		If Flexstatus Then
            ErrorString = "Setting Target Position: " & CStr(Flexstatus)
            DisplayMessage(ErrorString, 0, "Hardware error")
            SetMotionTarget_FLEX = False
			State.StageError = True
		Else
			SetMotionTarget_FLEX = True
			State.StageError = False
		End If
		
	End Function
	
    ''' <summary>
    ''' Returns the DAC output read back for the axis, or 0 when the flag is already set or the read
    ''' fails. Callers must check State.StageError to tell a real 0 from a failure.
    ''' </summary>
    Public Function ReadCommand_Flex(ByRef Axis As Short) As Integer

        Dim Flexstatus As Integer
        Dim ActualDACValue As Short

        ReadCommand_Flex = 0
        If Not State.StageError Then
            ActualDACValue = 0
            Flexstatus = flex_read_dac_rtn(gblNIBoardID, Axis + 1, ActualDACValue)
            If Flexstatus Then
                State.StageError = True
                Exit Function
            Else
                ReadCommand_Flex = ActualDACValue
            End If

        End If

    End Function
	
	''' <summary>
	''' A failed start sets the error flag and logs in red; success does not clear the flag.
	''' </summary>
	Public Function StartMotion_FLEX(ByVal Axis As Short) As Boolean
		
		Dim mlReturnCode As Integer
		Dim mlStart As Integer
		
		StartMotion_FLEX = False
		
		mlStart = 0
		mlReturnCode = flex_start(gblNIBoardID, Axis + 1, mlStart)
		
		If mlReturnCode Then
            State.StageError = True
            LogActivity("Error with starting flex motion  ", False, False, True, Color.Red)
        Else
            StartMotion_FLEX = True
        End If

	End Function
	
    ''' <summary>
    ''' With KillMotion, stop codes 1 and then 2 are sent and StopMode becomes False; otherwise only
    ''' code 1 is sent and StopMode becomes True. Only the status of the last stop call decides the
    ''' result, and success does not clear State.StageError.
    ''' </summary>
    Public Function StopMotion_FLEX(ByVal Axis As Short, ByRef KillMotion As Boolean) As Boolean

        Dim flexStopnow As Integer
        On Error GoTo Closure
        StopMotion_FLEX = False

        If KillMotion Then
            AxisParameters(Axis).StopMode = False
            flexStopnow = flex_stop_motion(gblNIBoardID, Axis + 1, 1, 0)
            flexStopnow = flex_stop_motion(gblNIBoardID, Axis + 1, 2, 0)
        Else
            AxisParameters(Axis).StopMode = True
            flexStopnow = flex_stop_motion(gblNIBoardID, Axis + 1, 1, 0)
        End If
        If flexStopnow Then
            LogActivity("Error with stop  ", False, False, True, Color.Red)
            State.StageError = True
        Else
            StopMotion_FLEX = True
        End If
        Exit Function

' Runtime errors end here with the result False.
Closure:

    End Function
	
	''' <summary>
	''' Writes PositionToSet into the axis's position counter. Success clears State.StageError, so
	''' this can recover from an earlier stage error.
	''' </summary>
	Public Function ResetMotion_FLEX(ByVal Axis As Short, ByRef PositionToSet As Integer) As Boolean
		
		Dim Flexstatus As Integer
		
		On Error GoTo MotionError
		' The axis is killed first and the stop result is ignored, so the position is rewritten on
		' a halted axis.
		StopMotion_FLEX(Axis, True)
		ResetMotion_FLEX = False
		
		Flexstatus = flex_reset_pos(gblNIBoardID, Axis + 1, PositionToSet, 0, 255)
		If Flexstatus Then
			State.StageError = True
			Exit Function
			
		Else
			ResetMotion_FLEX = True
			State.StageError = False
		End If
		
		Exit Function
		
MotionError: 
		
		'End of function
	End Function

    ''' <summary>
    ''' Returns the position counter, or 0 when the flag is already set or the read fails; a failed
    ''' read sets the flag.
    ''' </summary>
    Public Function ReadPosition_FLEX(ByVal Axis As Short) As Integer

        Dim Flexstatus As Integer
        Dim APos As Integer

        ReadPosition_FLEX = 0

        If Not State.StageError Then

            APos = 0
            Flexstatus = flex_read_pos_rtn(gblNIBoardID, Axis + 1, APos)
            If Flexstatus Then
                State.StageError = True
            Else
                ReadPosition_FLEX = APos
            End If

		End If

    End Function

    ''' <summary>
    ''' The driver returns a Double rpm. CInt rounds to the nearest integer with halves going to
    ''' even, so 2.5 gives 2 and 3.5 gives 4.
    ''' </summary>
    Public Function ReadVelocity_FLEX(ByVal Axis As Short) As Integer

        Dim Flexstatus As Integer
        Dim VelocityRPM As Double

        ReadVelocity_FLEX = 0

        If Not State.StageError Then

            VelocityRPM = 0
            Flexstatus = flex_read_rpm_rtn(gblNIBoardID, Axis + 1, VelocityRPM)
            If Flexstatus Then
                State.StageError = True
            Else
                ReadVelocity_FLEX = CInt(VelocityRPM)
            End If

        End If

    End Function

    ''' <summary>
    ''' Returns the loaded target position, with the same 0-on-error pattern as the other readers.
    ''' </summary>
    Public Function ReadTarget_FLEX(ByRef Axis As Short) As Integer

        Dim Flexstatus As Integer
        Dim Target As Integer

        ReadTarget_FLEX = 0

        If Not State.StageError Then

            Target = 0
            Flexstatus = flex_read_target_pos_rtn(gblNIBoardID, Axis + 1, Target)
            If Flexstatus Then
                State.StageError = True
            Else
                ReadTarget_FLEX = Target
            End If

        End If

    End Function

    ''' <summary>
    ''' Returns the raw 16-bit status word. IsWithinDeadBand_FLEX reads the same word and tests its
    ''' top bit.
    ''' </summary>
    Public Function ReadAxisStatus_FLEX(ByRef Axis As Short) As Short

        Dim Flexstatus As Integer
        Dim AxisStatus As Short

        ReadAxisStatus_FLEX = 0

        If Not State.StageError Then
            Flexstatus = flex_read_axis_status_rtn(gblNIBoardID, Axis + 1, AxisStatus)
            If Flexstatus Then
                State.StageError = True
            Else
                ReadAxisStatus_FLEX = AxisStatus
            End If
        End If

    End Function

    ''' <summary>
    ''' The 16-bit following error is widened to Integer and keeps its sign.
    ''' </summary>
    Public Function ReadFollowingError_FLEX(ByRef Axis As Short) As Integer

        Dim Flexstatus As Integer
        Dim FollowError As Short

        ReadFollowingError_FLEX = 0

        If Not State.StageError Then 
            FollowError = 0
            Flexstatus = flex_read_follow_err_rtn(gblNIBoardID, Axis + 1, FollowError)
            If Flexstatus Then
                State.StageError = True
            Else
                ReadFollowingError_FLEX = CInt(FollowError)
            End If
        End If

    End Function

	''' <summary>
	''' Builds a byte of limit flags for one axis by ORing the axis's LimitSwitchReverse and
	''' LimitSwitchForward values into Masking when the matching input is active. The input source
	''' depends on the axis's StageController: motion-board ports for FLEX-N, the separate digital
	''' IO board for FLEX-IDC and FLEX-IPZ, and the controller's limit-status call for FLEX-C.
	''' FLEX-S, other controller names and a preset error flag return 0.
	''' </summary>
	Public Function CheckMotion_FLEX(ByVal Axis As Short) As Byte
		
		Dim ApiReturn As Short
		Dim Masking As Byte
		Dim Masking2 As Short
		Dim Masking3 As Short 'Byte returned by PeekIO (Port1) inputs
        ' This local hides the global of the same name, so the global family string is left
        ' untouched; here it holds the axis's controller name.
        Dim gblNIBoardFamilyString As String
        Dim status As Short
		
		CheckMotion_FLEX = 0
		
        If Not State.StageError Then

            gblNIBoardFamilyString = AxisParameters(Axis).StageController


            'Do not read limits for axes 2,3,4 for FLEX-N since no motors attached;
            'Instead set them one. Reading limits from unfitted axes can make stage unusable
            'Description of Port direction
            'PIO in 7250 is digital I/O splitter board and PIO 150 feeds to Port S8 of FLEX-N
            'PIO in 7250 connection to S8 of FLEX-N
            'Bit0 in 7250 -> Bit 0 in S8 Axis1 DCW_AL     (In nos 65280)
            'Bit1 in 7250 -> Bit 1 in S8 Axis1 DCCW_AL    (In nos 65280)
            'Bit2 in 7250 -> Bit 2 in S8 Axis2 DCW_AL
            'Bit3 in 7250 -> Bit 3 in S8 Axis2 DCCW_AL
            'Bit4 in 7250 -> Bit 0 in S6 Axis1 DCCW_AL            5
            'Bit5 in 7250 -> Bit 1 in S6 Axis1 DCW_AL             6
            'Bit6 in 7250 -> Bit 2 in S6 Axis2 DCCW_AL            6
            'Bit7 in 7250 -> Bit 3 in S6 Axis2 DCW_AL             6
            If gblNIBoardFamilyString = "FLEX-N" Then
                CheckMotion_FLEX = 0
                ' Cases use the one-based axis number, so zero-based axis 0 is Case 1 and axis 1
                ' is Case 2; axes 2 and above fall to Case Else and report no limits.
                Select Case Axis + 1
                    Case 1
                        status = 1
                        ' The port byte is stored in the shared mbytPortM1, which CheckPanicN_FLEX
                        ' and CheckRemote_FLEX also overwrite.
                        mbytPortM1 = DigitalIn_Motion(Axis, status)
                        ' A limit counts as active only when every bit of its mask constant is set
                        ' in the port byte.
                        If (mbytPortM1 And X_REVERSE_LIMIT) = X_REVERSE_LIMIT Then
                            Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                        End If
                        If (mbytPortM1 And X_FORWARD_LIMIT) = X_FORWARD_LIMIT Then
                            Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                        End If
                    Case 2
                        status = 2
                        mbytPortM2 = DigitalIn_Motion(Axis, status)
                        If (mbytPortM2 And Y_REVERSE_LIMIT) = Y_REVERSE_LIMIT Then
                            Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                        End If
                        If (mbytPortM2 And Y_FORWARD_LIMIT) = Y_FORWARD_LIMIT Then
                            Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                        End If
                    Case 0
                        status = 1
                        mbytPortM1 = DigitalIn_Motion(Axis, status)
                        If (mbytPortM1 And Z_REVERSE_LIMIT) = Z_REVERSE_LIMIT Then
                            Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                        End If
                        If (mbytPortM1 And Z_FORWARD_LIMIT) = Z_FORWARD_LIMIT Then
                            Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                        End If

                    Case Else
                        Masking = 0
                End Select

                'FLEX-S does not have an API finite state machine to control it
                'FLEX-IDC does not have an API finite state machine to control it
            ElseIf gblNIBoardFamilyString = "FLEX-S" Then
            ElseIf gblNIBoardFamilyString = "FLEX-IDC" OrElse gblNIBoardFamilyString = "FLEX-IPZ" Then
                CheckMotion_FLEX = 0
                ' With no IO board configured, the limits read as clear.
                If Not Setup.IOBrand = "(None)" Then
                    Select Case Axis
                        Case 0
                            ' The port byte is inverted before masking, so a limit bit that reads
                            ' 0 counts as active; a raw 11111110 becomes 00000001 after Not.
                            mbytPortB = Not DigitalIn(PIO_B)

                            If (mbytPortB And I_X_REVERSELIMIT) = I_X_REVERSELIMIT Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                            End If
                            If (mbytPortB And I_X_FORWARDLIMIT) = I_X_FORWARDLIMIT Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                            End If
                        Case 1
                            mbytPortB = Not DigitalIn(PIO_B)
                            If (mbytPortB And I_Y_REVERSELIMIT) = I_Y_REVERSELIMIT Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                            End If
                            If (mbytPortB And I_Y_FORWARDLIMIT) = I_Y_FORWARDLIMIT Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                            End If
                        Case 2
                            mbytPortB = Not DigitalIn(PIO_B)
                            If (mbytPortB And I_Z_REVERSELIMIT) = I_Z_REVERSELIMIT Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                            End If
                            If (mbytPortB And I_Z_FORWARDLIMIT) = I_Z_FORWARDLIMIT Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                            End If

                        Case Else
                            Masking = 0
                    End Select
                Else
                    Masking = 0
                End If
            ElseIf gblNIBoardFamilyString = "FLEX-C" Then
                Masking2 = 0
                Masking3 = 0
                ' One call returns the forward and reverse limit-status words for all axes. A
                ' nonzero return sets the error flag and leaves Masking at 0.
                ApiReturn = flex_read_axis_limit_status_rtn(gblNIBoardID, 0, Masking2, Masking3)
                If ApiReturn Then
                    State.StageErrorString = "Error reading limit switch status"
                    State.StageError = True
                Else
                    Select Case Axis
                        Case 0
                            ' Each word is halved before masking, and axis n tests bit value 2^n
                            ' of the result. For axis 0, a reverse word of 2 halves to 1 and sets
                            ' the reverse flag.
                            If (Masking3 / 2 And 1) = 1 Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                            End If
                            If (Masking2 / 2 And 1) = 1 Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                            End If
                        Case 1
                            If (Masking3 / 2 And 2) = 2 Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                            End If
                            If (Masking2 / 2 And 2) = 2 Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                            End If
                        Case 2
                            If (Masking3 / 2 And 4) = 4 Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                            End If
                            If (Masking2 / 2 And 4) = 4 Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                            End If
                        Case 3
                            If (Masking3 / 2 And 8) = 8 Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchReverse
                            End If
                            If (Masking2 / 2 And 8) = 8 Then
                                Masking = Masking Or AxisParameters(Axis).LimitSwitchForward
                            End If
                    End Select

                End If

            End If

        End If

        ' Masking is a local that starts at 0, so every path that sets no flag returns 0.
        CheckMotion_FLEX = Masking

    End Function
	
	''' <summary>
	''' Reads motion port 1 and reports the panic switch as pressed when all bits of M_PANICSWITCH
	''' are set. It does not check State.StageError.
	''' </summary>
	Public Function CheckPanicN_FLEX() As Boolean
		
		Dim Port As Short
		Dim Bit As Short
		
        Port = 1
        Bit = 1
        
        mbytPortM1 = DigitalIn_Motion(Port, Bit)

        If (mbytPortM1 And M_PANICSWITCH) = M_PANICSWITCH Then
            CheckPanicN_FLEX = True
        Else
            CheckPanicN_FLEX = False
        End If

    End Function

    ''' <summary>
    ''' Reads ADC channel 84 and reports panic when the value is below 2, so 0 or 1 count as
    ''' pressed. The read status is not checked.
    ''' </summary>
    Public Function CheckPanicJ_FLEX() As Boolean

        Dim apireturn As Integer
        Dim StopPanicTemp As Integer

        CheckPanicJ_FLEX = False

        StopPanicTemp = 0
        apireturn = flex_read_adc16_rtn(gblNIBoardID, 84, StopPanicTemp)
        If StopPanicTemp < 2 Then
            CheckPanicJ_FLEX = True
        End If

    End Function
	
	''' <summary>
	''' Returns the pressed remote button for stage letter X, Y or Z, or (None). Later tests
	''' overwrite earlier ones: if both X buttons read active the result is XLEFT, and for Z an
	''' active up button wins over down. Any other letter returns (None) without a read.
	''' </summary>
	Public Function CheckRemote_FLEX(ByVal StageToCheck As String) As String
	
		Dim Port As Short
		Dim Bit As Short
		
		CheckRemote_FLEX = "(None)"
		
		Select Case StageToCheck
			Case "X"
				Port = 1
				Bit = 2
				
				mbytPortM2 = DigitalIn_Motion(Port, Bit)
				
				If (mbytPortM2 And X_MOTOR_RIGHT_BUTTON) = X_MOTOR_RIGHT_BUTTON Then
					CheckRemote_FLEX = "XRIGHT"
				End If
				If (mbytPortM2 And X_MOTOR_LEFT_BUTTON) = X_MOTOR_LEFT_BUTTON Then
					CheckRemote_FLEX = "XLEFT"
				End If
			Case "Y"
				Port = 1
				Bit = 2
				
				mbytPortM2 = DigitalIn_Motion(Port, Bit)
				
				If (mbytPortM2 And Y_MOTOR_FORWARD_BUTTON) = Y_MOTOR_FORWARD_BUTTON Then
					CheckRemote_FLEX = "YFORWARD"
				End If
				If (mbytPortM2 And Y_MOTOR_BACK_BUTTON) = Y_MOTOR_BACK_BUTTON Then
					CheckRemote_FLEX = "YBACK"
				End If
			Case "Z"
				Port = 1
				Bit = 1
				
				' Z reads its down button on one port and its up button on another, so two reads
				' are made.
				mbytPortM1 = DigitalIn_Motion(Port, Bit)
				
				If (mbytPortM1 And Z_MOTOR_DOWN_BUTTON) = Z_MOTOR_DOWN_BUTTON Then
					CheckRemote_FLEX = "ZDOWN"
				End If
				
				Port = 1
				Bit = 2
				
				mbytPortM2 = DigitalIn_Motion(Port, Bit)
				
				If (mbytPortM2 And Z_MOTOR_UP_BUTTON) = Z_MOTOR_UP_BUTTON Then
					CheckRemote_FLEX = "ZUP"
				End If
		End Select
		
	End Function
	
	''' <summary>
	''' Reports the axis as settled when bit 15 (value 32768) of its status word is set. A failed
	''' status read overrides the bit test with False and sets the error flag.
	''' </summary>
	Public Function IsWithinDeadBand_FLEX(ByVal Axis As Short, ByRef Target As Integer, ByRef Deadband As Integer) As Boolean
		
		Dim AxisStatus As Short
		Dim Flexstatus As Integer
		
		IsWithinDeadBand_FLEX = False
		
		If Not State.StageError Then
			Flexstatus = flex_read_axis_status_rtn(gblNIBoardID, Axis + 1, AxisStatus)
			If (AxisStatus And 32768) = 32768 Then
				IsWithinDeadBand_FLEX = True
			End If
			If Flexstatus Then
                State.StageError = True
                IsWithinDeadBand_FLEX = False
            End If
        End If

    End Function
	
	''' <summary>
	''' Maps NI_Address 1 to 4 onto controller ports 1 to 4 and returns the byte read. Any other
	''' address returns 0 without a read, and the read status is not checked.
	''' </summary>
	Public Function DigitalIn_FLEX(ByRef NI_Address As Short) As Byte

        Dim RetValue As Short
        Dim ReturnCode As Integer

        ' Finding board address and port number from the AI address map in the AIO file.

        ' Requests a digital input
        RetValue = 0
        Select Case NI_Address - 1
            Case 0
                ' Digital inputs on PIO_1, PIO_2, PIO_3, PIO_4
                ReturnCode = flex_read_port_rtn(gblNIBoardID, 1, RetValue)
            Case 1
                ReturnCode = flex_read_port_rtn(gblNIBoardID, 2, RetValue)
            Case 2
                ReturnCode = flex_read_port_rtn(gblNIBoardID, 3, RetValue)
            Case 3
                ReturnCode = flex_read_port_rtn(gblNIBoardID, 4, RetValue)
        End Select

        DigitalIn_FLEX = RetValue

    End Function

	''' <summary>
	''' Writes OutValue to the port for NI_Address 1 to 4, passing it as the bits to set and its
	''' complement as the bits to reset, so every bit is driven. OutValue 5 (00000101) sets bits 0
	''' and 2 and resets the rest with 250 (11111010). The result is set True at entry and not
	''' changed, and port 1 is read back afterwards with the value discarded.
	''' </summary>
	Public Function DigitalOut_FLEX(ByRef NI_Address As Short, ByRef OutValue As Byte) As Boolean
		
		Dim ReturnCode As Integer
		Dim Flexstatus As Integer
		Dim RetValue As Short

		DigitalOut_FLEX = True
		
        Select Case NI_Address - 1
            Case 0
                ' Digital outputs on PIO_1, PIO_2, PIO_3, PIO_4
                ReturnCode = flex_set_port(gblNIBoardID, 1, OutValue, Not (OutValue), 255)
            Case 1
                ReturnCode = flex_set_port(gblNIBoardID, 2, OutValue, Not (OutValue), 255)
            Case 2
                ReturnCode = flex_set_port(gblNIBoardID, 3, OutValue, Not (OutValue), 255)
            Case 3
                ReturnCode = flex_set_port(gblNIBoardID, 4, OutValue, Not (OutValue), 255)
        End Select
        Flexstatus = flex_read_port_rtn(gblNIBoardID, 1, RetValue)

    End Function
	
End Module
