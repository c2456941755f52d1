Imports System.Runtime.InteropServices
Module mod_NIValueMotion

    ''' <summary>
    ''' Board IDs 1 to 5 are tried in order and the first one that answers is used. If none answers,
    ''' gblNIBoardID stays 0, StageError stays True and the failure is shown and logged.
    ''' </summary>
    Function InitialiseCard_VALUE() As Boolean

    ' Searches board IDs 1 to 5 for an NI motion control card
    ' Returns:      True if successful
    '               gblNIBoardID is set to boardID
    '
        Dim card As Short
        Dim Status As Integer    ' Value returned by DLL routines
        Dim ErrorMessage As String
        Dim ErrorStatus As Integer
        Dim ErrorString As String
        Dim ActivityMessage As String

        Dim Success As Boolean
        Dim FailAction, Tries, TimeoutCode As Boolean

        Dim AxisString() As String

        InitialiseCard_VALUE = False
        ' Initialise to no card
        gblNIBoardID = 0 ' Set invalid
        gblNIBoardType = 0
        ' StageError starts True and is cleared only when a board answers. Every later routine
        ' checks this flag before touching the card.
        State.StageError = True
        'NOTE: this code does not use Find cards (FC_Focus), so we have to find the cards
        For card = 1 To 5
            Success = MotionInstalled_VALUE(card, gblNIBoardType)
            If Success Then
                ' The read-back buffer is flushed before the board is used. The returned status is
                ' not checked.
                Status = flush_rdb(card) ' Flush read back
                State.StageError = False
                gblNIBoardID = card
                ' When several boards are installed, the lowest ID wins.
                Exit For
            End If
        Next card

        If State.StageError Then
            ' User hasn't got Galil or Motion card or some other error going on 
            ErrorMessage = "Stage motion controller error."
            ErrorStatus = 0
            ErrorString = "Error"
            Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
            State.StageErrorString = "Motion controller initialisation"
            ActivityMessage = "NI Motion Controller error: " & State.StageErrorString
            Call LogActivity(ActivityMessage, False, False, False, Color.Red)
            Exit Function
        Else
            ' The message reads, for example, "NI Motion Controller: 2 Type: <type> passed."
            AxisString = New String() {"NI Motion Controller: ", CStr(gblNIBoardID), " Type: ", CStr(gblNIBoardType), " passed."}
            ActivityMessage = String.Concat(AxisString)
            Call LogActivity(ActivityMessage, False, False, False, State.LogTextColour)
            InitialiseCard_VALUE = True
            State.StageErrorString = ""
        End If

    End Function
    ''' <summary>
    ''' boardID is not changed. If the DLL call raises an error, the handler skips the BoardType
    ''' assignment, so the caller's value is kept. InitialiseCard_VALUE sets it to 0 beforehand.
    ''' </summary>
    Function MotionInstalled_VALUE(ByRef boardID As Short, ByRef BoardType As Integer) As Boolean
        ' Check if specific numbered board is present
        ' Set Parameters: boardID - board to check for
        ' BoardType is set to the type of board found
        ' Function returns true if board with boardID is found

        On Error GoTo ErrorHandler

        Dim [Type] As Short
        Dim Status As Short    ' Value returned by DLL routines
        MotionInstalled_VALUE = False

        Status = get_board_type(boardID, [Type])
        If (Status <> 0) Then
            MotionInstalled_VALUE = False ' The board hasn't been installed
        Else
            MotionInstalled_VALUE = True
        End If

        BoardType = [Type]

        Exit Function

ErrorHandler:   'No NI board installed
        MotionInstalled_VALUE = False

    End Function
    ''' <summary>
    ''' Axis is 0-based and the card expects Axis + 1. Each step runs only while StageError is
    ''' False, so the first failure skips the rest and sets gblProcessCancelled.
    ''' </summary>
    Function InitialiseMotion_VALUE(ByVal Axis As Short) As Boolean

        ' Axis:         Axis Number (0 to 3)
        ' Returns:      True if successful
        ' Initialises a stage 
        ' Sets limits, position mode, encoder line count, derivative period and following error
        ' Loads the axis parameters KP, KI, KD, ILIMIT which are specific for that axis and sets the gains

        Dim MotorMask As Short
        Dim EncoderForward, EncoderReverse, ServoOn, PositionMode As Boolean
        Dim Status As Short    ' Value returned by DLL routines
        Dim ErrorMessage As String
        Dim ErrorStatus As Integer
        Dim ErrorString As String
        Dim AxisString() As String
        InitialiseMotion_VALUE = False

        ' ResetMotion_VALUE exits at once while StageError is set, so an error left over from an
        ' earlier axis makes every step below skip and this axis is reported as failed.
        Call ResetMotion_VALUE(Axis)    ' Set motion parameters off the initial values
        If State.StageError = False Then    ' If failure to initialise any axis then fail
            ' Set encoder direction (Forward=Up=ccw)

            MotorMask = 0
            EncoderForward = True    ' To allow for possible further improvement
            EncoderReverse = True
            ServoOn = True    ' Enable servo on task
            PositionMode = True    ' Use relative moves (not Absolute moves)

            ' Set Encoder direction for axes
            Select Case Axis
                Case 0 ' X
                    MotorMask = CShort(ServoOn)

                Case 1 ' Y
                    MotorMask = CShort(ServoOn) + CShort(EncoderForward)
            End Select

            ' When StageIgnoreLimits is set, enable_limits is never called for this axis.
            If Not Setup.StageIgnoreLimits Then
                ' enable software and hardware limits
                If State.StageError = False Then    ' If failure to initialise any axis then fail
                    Status = enable_limits(gblNIBoardID, MotorMask)
                    ' Any nonzero status counts as a failure.
                    If Status Then
                        ErrorMessage = "Enable Limits: " & CStr(Status)
                        ErrorStatus = 0
                        ErrorString = "Stage error"
                        Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
                        State.StageError = True
                        State.StageErrorString = "Enable limits"
                        gblProcessCancelled = True
                    End If
                End If
            End If
            If State.StageError = False Then    ' If failure to initialise any axis then fail
                ' Set_Position_Mode First as later commands depend on this:-
                Status = set_pos_mode(gblNIBoardID, Axis + 1, &HFF)    ' FF = relative position , no velocity prefiltering, dont seems to have no effect
                If Status Then
                    ErrorMessage = "Axis " & CStr(Axis) & " Setting Position Mode: " & CStr(Status)
                    ErrorStatus = 0
                    ErrorString = "Stage error"
                    Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
                    State.StageError = True
                    State.StageErrorString = "Position mode"
                    gblProcessCancelled = True
                End If
            End If
            If State.StageError = False Then    ' If failure to initialise any axis then fail
                ' Number Encoder lines per revolution (ELC)
                Status = store_elc(gblNIBoardID, Axis + 1, AxisParameters(Axis).elc)
                If Status Then
                    ErrorMessage = "Setting Encoder Line Count: " & CStr(Status)
                    ErrorStatus = 0
                    ErrorString = "Stage error"
                    Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
                    State.StageError = True
                    State.StageErrorString = "ELC"
                    gblProcessCancelled = True
                End If
            End If
            If State.StageError = False Then    ' If failure to initialise any axis then fail
                ' Derivative period
                Status = load_deriv_per(gblNIBoardID, Axis + 1, AxisParameters(Axis).td)
                If Status Then
                    ErrorMessage = "Setting Time Base: " & CStr(Status)
                    ErrorStatus = 0
                    ErrorString = "Stage error"
                    Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
                    State.StageError = True
                    State.StageErrorString = "TD"
                    gblProcessCancelled = True
                End If
            End If
            If State.StageError = False Then    ' If failure to initialise any axis then fail
                ' The same following error is loaded for every axis. It is not taken from
                ' AxisParameters.
                Status = load_fol_err(gblNIBoardID, Axis + 1, 4096)  ' 4096 = default value (hex 1000 = dec 4096)
                If Status Then
                    ErrorMessage = "Setting Following Error: " & CStr(Status)
                    ErrorStatus = 0
                    ErrorString = "Stage error"
                    Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
                    State.StageError = True
                    State.StageErrorString = "Following error"
                    gblProcessCancelled = True
                End If
            End If

            ' Now Set Motion Parameter loaded from the ini file
            If State.StageError = False Then    ' If failure to initialise any axis then fail
                ' The return value is ignored. A failure there is seen only through StageError.
                Call SetMotionParameters_VALUE(Axis, 0, 0, 0, 0, 0, 0)
            End If

            If State.StageError = False Then    ' If failure to initialise any axis then fail
                ' The position is reset last, so counting starts from zero once mode, line count
                ' and gains are in place.
                Status = reset_pos(gblNIBoardID, Axis + 1)
                If Status Then
                    ErrorMessage = " Reset Position: " & CStr(Status)
                    ErrorStatus = 0
                    ErrorString = "Stage error"
                    Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
                    State.StageError = True
                    State.StageErrorString = "Reset Pos"
                    gblProcessCancelled = True
                End If
            End If

            If State.StageError = True Then
                ' The parts are joined without spaces, e.g. "Error setting motion parameters:
                ' Axis:0Code: ELC Status: 5". When the failure came from
                ' SetMotionParameters_VALUE, Status still holds the last call made here, and that
                ' routine has already shown its own message.
                AxisString = New String() {"Error setting motion parameters: Axis:", CStr(Axis), "Code: ", State.StageErrorString, " Status: ", CStr(Status)}
                ErrorMessage = String.Concat(AxisString)
                ErrorStatus = 0
                ErrorString = "Error"
                Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
            End If
        End If
        If Not State.StageError Then
            InitialiseMotion_VALUE = True
        End If


    End Function
    ''' <summary>
    ''' Speed and the gains are ByRef, so when all six are zero the caller's own variables are
    ''' overwritten with the stored values for this axis. If any one of them is nonzero, all six are
    ''' sent as given, zeros included.
    ''' </summary>
    Function SetMotionParameters_VALUE(ByRef Axis As Short, ByRef Speed As Double, ByRef Accel As Double, ByRef Prop As Short, ByRef Integral As Short, ByRef Diff As Short, ByRef IntegralLimit As Short) As Boolean
        ' If 0 is passed to every parameter then the stored values for that axis are used
        Dim Status As Integer    ' Value returned by DLL routines
        Dim ActivityMessage As String
        Dim ErrorMessage As String
        Dim ErrorStatus As Integer
        Dim ErrorString As String
        Dim AxisString() As String
        ' A pending error is only logged here. It stays set, so every load below is skipped.
        If State.StageError = True Then
            ActivityMessage = "Motion pre-existing error: " & State.StageErrorString
            Call LogActivity(ActivityMessage, False, False, False, Color.Red)
        End If

        ' Update Parameters  if parameters transfered + First set latest motion parameters for this Axis here
        If Speed = 0 And Accel = 0 And Prop = 0 And Integral = 0 And Diff = 0 And IntegralLimit = 0 Then

            Speed = AxisParameters(Axis).RPM
            Accel = AxisParameters(Axis).rpsps
            Prop = AxisParameters(Axis).kp
            Integral = AxisParameters(Axis).ki
            Diff = AxisParameters(Axis).kd
            IntegralLimit = AxisParameters(Axis).ILimit

        End If


        ' Rotation velocity
        If State.StageError = False Then    ' If failure to initialise any axis then fail
            Status = load_rpm(gblNIBoardID, Axis + 1, Speed)
            If Status <> 0 Then
                State.StageError = True
                State.StageErrorString = "RPM"
            Else
                State.StageError = False
            End If
        End If
        ' Rotation acceleration (rev per sec per sec)
        If State.StageError = False Then    ' If failure to initialise any axis then fail
            Status = load_rpsps(gblNIBoardID, Axis + 1, Accel)
            If Status <> 0 Then
                State.StageError = True
                State.StageErrorString = "RPSPS"
            Else
                State.StageError = False
            End If

        End If
        ' Proportional gain    (can be changed any time)
        If State.StageError = False Then    ' If failure to initialise any axis then fail
            Status = load_prop_gain(gblNIBoardID, Axis + 1, Prop)
            If Status <> 0 Then
                State.StageError = True
                State.StageErrorString = "KP"
            Else
                State.StageError = False
            End If
        End If

        ' Integral gain        (can be changed any time)
        If State.StageError = False Then    ' If failure to initialise any axis then fail
            Status = load_intg_gain(gblNIBoardID, Axis + 1, Integral)
            If Status <> 0 Then
                State.StageErrorString = "KI"
                State.StageError = True
            Else
                State.StageError = False
            End If
        End If
        ' Derivative gain
        If State.StageError = False Then    ' If failure to initialise any axis then fail
            Status = load_deriv_gain(gblNIBoardID, Axis + 1, Diff)
            If Status <> 0 Then
                State.StageError = True
                State.StageErrorString = "KD"
            Else
                State.StageError = False
            End If
        End If

        ' Preload integrator gain to limit "i" integrator error correction saturation
        If State.StageError = False Then    ' If failure to initialise any axis then fail
            Status = load_intg_lim(gblNIBoardID, Axis + 1, IntegralLimit)
            If Status <> 0 Then
                State.StageError = True
                State.StageErrorString = "ILIMIT"
            Else
                State.StageError = False
            End If
        End If

        ' Status holds the result of the last call attempted, which is the one that failed.
        If State.StageError = True Then
            AxisString = New String() {"Error setting motion parameters: Axis:", CStr(Axis), "Code: ", State.StageErrorString, " Status: ", CStr(Status)}
            ErrorMessage = String.Concat(AxisString)
            ErrorStatus = 0
            ErrorString = "Error"
            Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
        End If
    End Function
    ''' <summary>
    ''' This does not check StageError first, and a successful load clears it, so it also wipes any
    ''' error flag that was already pending.
    ''' </summary>
    Function SetMotionTarget_VALUE(ByVal Axis As Short, ByVal TargetSteps As Integer) As Boolean
        Dim Status As Short
        Dim ErrorMessage As String
        Dim ErrorStatus As Integer
        Dim ErrorString As String
        SetMotionTarget_VALUE = False
        Status = load_target_pos(gblNIBoardID, Axis + 1, TargetSteps)
        If Status <> 0 Then
            ErrorMessage = "Setting Target Position: " & CStr(Status)
            ErrorStatus = 0
            ErrorString = "Hardware error"
            Call DisplayMessage(ErrorMessage, ErrorStatus, ErrorString)
            SetMotionTarget_VALUE = False
            State.StageError = True
        Else
            SetMotionTarget_VALUE = True
            State.StageError = False
        End If
    End Function
    Function StartMotion_VALUE(ByVal Axis As Short) As Boolean

        ' read the move independently of the principle Start Timer in case the system does  "slew" move
        ' i.e. a number of small moves in quick succession without waiting for completion of each (Move_Complete status)
        '
        Dim Status As Short    ' Value returned by DLL routines
        StartMotion_VALUE = False
        ' This returns before the move ends. The caller must poll for completion. A successful
        ' start does not clear StageError.
        Status = start_motion(gblNIBoardID, Axis + 1)    ' start_motion is Non-blocking call
        If Status Then State.StageError = True Else StartMotion_VALUE = True

    End Function
    ''' <summary>
    ''' KillMotion is not changed. StopMode records whether the last stop was a smooth one (True) or
    ''' a kill (False).
    ''' </summary>
    Function StopMotion_VALUE(ByVal Axis As Short, ByRef KillMotion As Boolean) As Boolean
        ' slows down the motion in Axis to a halt and locks the current target position, servos still active
        Dim Status As Integer    ' Value returned by DLL routines

        StopMotion_VALUE = False
        ' Neither branch checks StageError, so a stop is still sent while an error is pending or a
        ' limit is hit.
        If KillMotion Then    ' Abrupt stop only used in an error or user stop. Not used in many new scripts
            ' To allow stop command to be sent during an error or hardware motion limit, no check for error must be done
            AxisParameters(Axis).StopMode = False
            Status = stop_motion(gblNIBoardID, Axis + 1) ' A stop is generated, bringing the axes to a smooth stop
            ' The status from stop_motion is overwritten here, so in this branch only the
            ' kill_motion result decides the return value.
            Status = kill_motion(gblNIBoardID, Axis + 1) ' A kill command is generated, bringing the axes to a stop by impulse
        Else ' If kill modes False then HDW and Soft Error limits are ignored
            AxisParameters(Axis).StopMode = True
            Status = stop_motion(gblNIBoardID, Axis + 1)
        End If

        If CBool(Status) Then
            If Not State.StageError Then    ' Report the first error if there is one
                State.StageError = True
            End If
        Else
            StopMotion_VALUE = True
        End If

    End Function
    ''' <summary>
    ''' Returns False without touching the card while an error is pending. If the DLL call raises an
    ''' error, the handler leaves the result False.
    ''' </summary>
    Function ResetMotion_VALUE(ByVal Axis As Short) As Boolean
        ' Reset the position of the axis
        ' Parameters: Axis: axis to be reset
        ' After error, card is left unreset with error pending
        Dim Status As Integer


        On Error GoTo ErrorHandler
        ResetMotion_VALUE = False
        If State.StageError = True Then Exit Function ' If already an error then do not try to reset yet, because in Stopmotion would prevent reset of scan and damage could still occur.
        Status = reset_pos(gblNIBoardID, Axis + 1)
        If Status Then
            State.StageError = True
        Else
            ResetMotion_VALUE = True
        End If

        Exit Function

        ' This most likely to happen in the Stopmotion call, so we are already in the exit routine
ErrorHandler:

    End Function
    ''' <summary>
    ''' Returns 0 both on failure and when an error is already pending, so a 0 can only be told
    ''' apart from a real zero position by checking StageError.
    ''' </summary>
    Function ReadPosition_VALUE(ByVal Axis As Short) As Integer
        ' Read the position of a motion controller channel
        Dim ReadPosition As Integer
        Dim Status As Integer    ' Value returned by DLL routines

        ReadPosition_VALUE = 0
        If State.StageError = False Then    ' Error initialising axis
            ReadPosition = 0
            Status = read_pos(gblNIBoardID, Axis + 1, ReadPosition)

            If Status Then
                State.StageError = True
            Else
                ReadPosition_VALUE = ReadPosition
            End If
        End If
    End Function
    Function ReadVelocity_VALUE(ByVal Axis As Short) As Integer
        ' Read the velocity of the Axis
        Dim Rpm As Double
        Dim Status As Short
        ReadVelocity_VALUE = 0

        If State.StageError = False Then    ' Error initialising axis
            Rpm = 0
            Status = read_rpm(gblNIBoardID, Axis + 1, Rpm)

            If Status Then
                State.StageError = True
            Else
                ' CInt rounds half to even, so 2.5 RPM reads as 2 and 3.5 RPM reads as 4.
                ReadVelocity_VALUE = CInt(Rpm)
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns the limit byte read for the whole board, with this axis's LimitSwitch flags ORed in.
    ''' Axis 0 uses bits 64 and 128, axis 1 uses 16 and 32, axis 2 uses 4 and 8, and axis 3 uses 1
    ''' and 2. Returns 0 when an error is pending.
    ''' </summary>
    Function CheckMotion_VALUE(ByVal Axis As Short) As Short
        ' Reads the limit switch status
        Dim Status As Short    ' Value returned by DLL call
        Dim LimitStatus As Byte
        Dim Limit As Byte
        Dim SoftLimit As Byte
        Dim LimitSwitchStatus As Byte

        CheckMotion_VALUE = 0
        ' Read motion status
        LimitSwitchStatus = 0
        LimitStatus = 0
        ' Watch out, on daq error, this scan could be being executed whilst we are in the error handling subroutine.
        ' Therefore this routine might be called whilst stopmotion is being called.
        If State.StageError = False Then ' This timer can run while we are in the error handler
            Status = read_lim_stat(gblNIBoardID, LimitSwitchStatus)

            ' LimitStatus keeps the switch byte as read, before any flags are ORed in.
            LimitStatus = LimitSwitchStatus
            If Status Then ' To prevent subsequent errors
                State.StageErrorString = "Error reading limit switch status"
                State.StageError = True
            Else
                ' Each good read clears StageErrorString.
                State.StageErrorString = ""
                CheckMotion_VALUE = LimitSwitchStatus
                ' Watch out, on daq error, this scan could be being executed whilst we are in the error handling subroutine.
                ' Therefore this routine might be called whilst stopmotion is being called
                Select Case Axis
                    Case 0
                        If (LimitStatus And 64) = 64 Then
                            ' reverse limit
                            LimitSwitchStatus = LimitSwitchStatus Or AxisParameters(Axis).LimitSwitchReverse
                        End If
                        If (LimitSwitchStatus And 128) = 128 Then
                            ' forward limit
                            LimitSwitchStatus = LimitSwitchStatus Or AxisParameters(Axis).LimitSwitchForward
                        End If
                    Case 1
                        ' Y reverse limit
                        If (LimitStatus And 16) = 16 Then
                            LimitSwitchStatus = LimitSwitchStatus Or AxisParameters(Axis).LimitSwitchReverse
                        End If
                        'Y forward limit
                        If (LimitStatus And 32) = 32 Then
                            LimitSwitchStatus = LimitSwitchStatus Or AxisParameters(Axis).LimitSwitchForward
                        End If
                    Case 2
                        If (LimitStatus And 4) = 4 Then
                            ' reverse limit
                            LimitSwitchStatus = LimitSwitchStatus Or AxisParameters(Axis).LimitSwitchReverse
                        End If
                        If (LimitSwitchStatus And 8) = 8 Then
                            ' forward limit
                            LimitSwitchStatus = LimitSwitchStatus Or AxisParameters(Axis).LimitSwitchForward
                        End If
                    Case 3
                        If (LimitStatus And 1) = 1 Then
                            ' reverse limit
                            LimitSwitchStatus = LimitSwitchStatus Or AxisParameters(Axis).LimitSwitchReverse
                        End If
                        If (LimitSwitchStatus And 2) = 2 Then
                            ' forward limit
                            LimitSwitchStatus = LimitSwitchStatus Or AxisParameters(Axis).LimitSwitchForward
                        End If
                End Select

            End If
        End If
        CheckMotion_VALUE = LimitSwitchStatus
    End Function
    ''' <summary>
    ''' Deadband is in steps on either side of Target. Returns False on a read failure or a pending
    ''' error, as well as when the axis is outside the band.
    ''' </summary>
    Function IsWithinDeadBand_VALUE(ByVal Axis As Short, ByRef Target As Integer, ByRef Deadband As Integer) As Boolean
        ' Returns the true if the Axis is within deadband absolute steps of target position
        Dim Status As Short
        Dim InPosition As Integer
        IsWithinDeadBand_VALUE = False
        If State.StageError = False Then
            Status = in_pos(gblNIBoardID, Axis + 1, Target, Deadband, InPosition)
            If Status Then
                State.StageError = True
            Else
                If InPosition = 0 Then ' TRUE (within deadband)
                    IsWithinDeadBand_VALUE = True
                End If
            End If

        End If
    End Function

End Module
