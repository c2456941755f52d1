Option Strict Off
Option Explicit On

Imports NationalInstruments.DAQmx
Imports NationalInstruments

Module mod_Steppers

    ''' <summary>
    ''' Returns True and writes a pass line to the activity log when StageError is clear. Otherwise
    ''' it shows an error message and logs it in red.
    ''' </summary>
    Public Function InitialiseCard_STE() As Boolean

        '   return true if success, false if not

        Dim ReturnValue As Boolean = False

        ' StageError is cleared before it is tested.
        State.StageError = False

        'test flags and report a status display
        Dim msg As String
        Dim ErrorNumber As Integer
        Dim Caption As String
        Dim ClearFirst As Boolean
        Dim WriteToFile As Boolean
        Dim BoldText As Boolean
        If State.StageError Then
            'report a problem
            msg = "Stage motion controller error."
            ErrorNumber = 0
            Caption = "Error"
            DisplayMessage(msg, ErrorNumber, Caption)

            'record hardware error to the Programme log
            State.StageErrorString = "Motion controller initialisation"
            msg = "STE Motion Controller error: " & State.StageErrorString
            ClearFirst = False : WriteToFile = False : BoldText = False
            LogActivity(msg, ClearFirst, WriteToFile, BoldText, Color.Red)

        Else
            'all is good .. report it to the user via the log
            msg = "STE Virtual Stepper Motion Controller.  passed."
            ' All three flags are False, as in the error branch.
            BoldText = False : WriteToFile = False : ClearFirst = False
            LogActivity(msg, ClearFirst, WriteToFile, BoldText, State.LogTextColour)
            ReturnValue = True
            ' The error string is cleared only on the success path.
            State.StageErrorString = ""

        End If

        Return ReturnValue

    End Function

    ''' <summary>
    ''' Success is judged only from State.StageError after the steps run. An Axis outside 0 to 3
    ''' does nothing and still returns True when no error is set.
    ''' </summary>
    Public Function InitialiseMotion_STE(ByVal Axis As Short) As Boolean

        'initialise motion to STE MOTION CONTROL SERVER 
        'set up the motion parameters and constants
        'prepare the specific axis for motion

        'arguements are ~
        '      'Speed is portion of 18 RPM
        '      'Accel is portion of motor / gear revolutions per second squared (RPS/S)
        '      'Prop, Integral and IntegralLimit and Diff represent the PID loop
        '      'StepWait is pause in milliseconds

        Select Case Axis
            Case 0
                ' The stepper is initialised before the parameters are applied, and every
                ' parameter comes from this axis's AxisParameters entry.
                Stepper0.STE_InitialiseMotion(Axis)
                SetMotionParameters_STE(Axis, AxisParameters(Axis).RPM, AxisParameters(Axis).rpsps, AxisParameters(Axis).kp, AxisParameters(Axis).ki, AxisParameters(Axis).kd, AxisParameters(Axis).ILimit, AxisParameters(Axis).StepWait)

            Case 1
                Stepper1.STE_InitialiseMotion(Axis)
                SetMotionParameters_STE(Axis, AxisParameters(Axis).RPM, AxisParameters(Axis).rpsps, AxisParameters(Axis).kp, AxisParameters(Axis).ki, AxisParameters(Axis).kd, AxisParameters(Axis).ILimit, AxisParameters(Axis).StepWait)

            Case 2
                Stepper2.STE_InitialiseMotion(Axis)
                SetMotionParameters_STE(Axis, AxisParameters(Axis).RPM, AxisParameters(Axis).rpsps, AxisParameters(Axis).kp, AxisParameters(Axis).ki, AxisParameters(Axis).kd, AxisParameters(Axis).ILimit, AxisParameters(Axis).StepWait)

            Case 3
                Stepper3.STE_InitialiseMotion(Axis)
                SetMotionParameters_STE(Axis, AxisParameters(Axis).RPM, AxisParameters(Axis).rpsps, AxisParameters(Axis).kp, AxisParameters(Axis).ki, AxisParameters(Axis).kd, AxisParameters(Axis).ILimit, AxisParameters(Axis).StepWait)

        End Select

        'evaluate success
        Dim ReturnValue As Boolean  'return
        If Not State.StageError Then ReturnValue = True

        'return
        Return ReturnValue

    End Function

    ''' <summary>
    ''' Reports any StageError already set: a red entry in the activity log, then a message box.
    ''' </summary>
    Public Function SetMotionParameters_STE(ByVal Axis As Short, ByRef Speed As Short, ByRef Accel As Short, ByRef Prop As Short, ByRef Integral As Short, ByRef Diff As Short, ByRef IntegralLimit As Short, ByRef WaitTime As Single) As Boolean

        'prepare motor/controller for motion
        '    setup limits and the rest

        'dimension return property
        Dim ReturnValue As Boolean = True

        'establish stepper motor in play
        Dim ActiveStepper As StepperMotor = Stepper0

        Select Case Axis
            Case 0 : ActiveStepper = Stepper0
            Case 1 : ActiveStepper = Stepper1
            Case 2 : ActiveStepper = Stepper2
            Case 3 : ActiveStepper = Stepper2
        End Select

        ''check for error
        If State.StageError Then

            'log motion error on programme activity log
            Dim msg As String = "Motion pre-existing error: " & State.StageErrorString
            ' The three flags are passed to LogActivity at their default of False.
            Dim ClearFirst, WriteToFile, BoldText As Boolean
            LogActivity(msg, ClearFirst, WriteToFile, BoldText, Color.Red)

        End If

        'report error
        If State.StageError Then
            Dim msg As String = "Error setting motion parameters: " & State.StageErrorString
            Dim ErrorNumber As Integer = 0
            Dim Caption As String = "Error"
            DisplayMessage(msg, ErrorNumber, Caption)
        End If

    End Function

    Public Function SetDirection_STP(ByVal Axis As Short, ByVal DirectionToMove As Integer) As Boolean

        Dim ReturnValue As Boolean = False
        Dim Status As Boolean

        Select Case Axis
            Case 0 : Status = Stepper0.STP_SetDirection(DirectionToMove)
            Case 1 : Status = Stepper1.STP_SetDirection(DirectionToMove)
            Case 2 : Status = Stepper2.STP_SetDirection(DirectionToMove)
            Case 3 : Status = Stepper3.STP_SetDirection(DirectionToMove)
        End Select

        ' StageError is overwritten with the result of this call alone, so a success clears an
        ' error left by an earlier call. An Axis outside 0 to 3 leaves Status False and is
        ' reported as a hardware error.
        If Not Status Then
            ' Status is Boolean here, so the text shown is always "Setting motion direction:
            ' False".
            Dim ErrorMessage As String = "Setting motion direction: " & Status
            Dim ErrorNumber As Integer = 0
            Dim Caption As String = "Hardware error"
            DisplayMessage(ErrorMessage, ErrorNumber, Caption)
            ReturnValue = False
            State.StageError = True
        Else
            ReturnValue = True
            State.StageError = False
        End If

        Return ReturnValue

    End Function

    Public Function SetMotionTarget_STP(ByVal Axis As Short, ByVal TargetSteps As Integer) As Boolean

        Dim ReturnValue As Boolean = False
        Dim Status As Boolean

        Select Case Axis
            Case 0 : Status = Stepper0.STP_SetTarget(TargetSteps)
            Case 1 : Status = Stepper1.STP_SetTarget(TargetSteps)
            Case 2 : Status = Stepper2.STP_SetTarget(TargetSteps)
            Case 3 : Status = Stepper3.STP_SetTarget(TargetSteps)
        End Select

        ' As with direction, any Axis outside 0 to 3 takes this branch and sets StageError.
        If Not Status Then
            Dim ErrorMessage As String = "Setting target position: " & Status
            Dim ErrorNumber As Integer = 0
            Dim Caption As String = "Hardware error"
            DisplayMessage(ErrorMessage, ErrorNumber, Caption)
            ReturnValue = False
            State.StageError = True
        Else
            ReturnValue = True
            State.StageError = False
        End If

        Return ReturnValue

    End Function

    Public Function MoveStepper_STP(ByVal Axis As Short) As Boolean

        Dim ReturnValue As Boolean = False
        Dim Status As Boolean

        Select Case Axis
            Case 0
                ' StepWait is read from the axis's own AxisParameters entry, the pause in
                ' milliseconds named in InitialiseMotion_STE.
                Status = Stepper0.STP_MoveStepper(AxisParameters(Axis).StepWait)
            Case 1
                Status = Stepper1.STP_MoveStepper(AxisParameters(Axis).StepWait)
            Case 2
                Status = Stepper2.STP_MoveStepper(AxisParameters(Axis).StepWait)
            Case 3
                Status = Stepper3.STP_MoveStepper(AxisParameters(Axis).StepWait)
        End Select

        ' This failure branch also sets StageError, which later makes CheckMotion_STE return 0
        ' without reading the hardware.
        If Not Status Then
            Dim ErrorMessage As String = "Move stepper: " & Status
            Dim ErrorNumber As Integer = 0
            Dim Caption As String = "Hardware error"
            DisplayMessage(ErrorMessage, ErrorNumber, Caption)
            ReturnValue = False
            State.StageError = True
        Else
            ReturnValue = True
            State.StageError = False
        End If

        Return ReturnValue

    End Function

    Public Function StartMotion_STP(ByVal Axis As Short, ByVal CountTheSteps As Boolean) As Boolean

        Dim ReturnValue As Boolean = False
        Dim Status As Boolean

        Select Case Axis
            Case 0
                ' CountSteps is set before STP_StartMotion so the flag is already in place when
                ' motion begins.
                Stepper0.CountSteps = CountTheSteps
                Status = Stepper0.STP_StartMotion()
            Case 1
                Stepper1.CountSteps = CountTheSteps
                Status = Stepper1.STP_StartMotion()
            Case 2
                Stepper2.CountSteps = CountTheSteps
                Status = Stepper2.STP_StartMotion()
            Case 3
                Stepper3.CountSteps = CountTheSteps
                Status = Stepper3.STP_StartMotion()
        End Select

        If Not Status Then
            Dim ErrorMessage As String = "Start motion: " & Status
            Dim ErrorNumber As Integer = 0
            Dim Caption As String = "Hardware error"
            DisplayMessage(ErrorMessage, ErrorNumber, Caption)
            ReturnValue = False
            State.StageError = True
        Else
            ReturnValue = True
            State.StageError = False
        End If

        Return ReturnValue

    End Function

    Public Function StopMotion_STP(ByVal Axis As Short, ByRef KillMotion As Boolean) As Boolean

        Dim Status As Boolean
        Dim ReturnValue As Boolean = False
        Select Case Axis
            Case 0 : Status = Stepper0.STP_StopMotion()
            Case 1 : Status = Stepper1.STP_StopMotion()
            Case 2 : Status = Stepper2.STP_StopMotion()
            Case 3 : Status = Stepper3.STP_StopMotion()
        End Select

        If Not Status Then
            Dim ErrorMessage As String = "Stop motion: " & Status
            Dim ErrorNumber As Integer = 0
            Dim Caption As String = "Hardware error"
            DisplayMessage(ErrorMessage, ErrorNumber, Caption)
            ReturnValue = False
            State.StageError = True
        Else
            ReturnValue = True
            State.StageError = False
        End If

        Return ReturnValue

    End Function

    Public Function ResetMotion_STP(ByVal Axis As Short) As Boolean

        Dim Status As Boolean
        Dim ReturnValue As Boolean = False
        Dim pulses As Integer
        Select Case Axis
            ' pulses is passed to STP_ResetMotion and goes no further than this function.
            Case 0 : Status = Stepper0.STP_ResetMotion(pulses)
            Case 1 : Status = Stepper1.STP_ResetMotion(pulses)
            Case 2 : Status = Stepper2.STP_ResetMotion(pulses)
            Case 3 : Status = Stepper3.STP_ResetMotion(pulses)
        End Select

        If Not Status Then
            Dim ErrorMessage As String = "Reset motion: " & Status
            Dim ErrorNumber As Integer = 0
            Dim Caption As String = "Hardware error"
            DisplayMessage(ErrorMessage, ErrorNumber, Caption)
            ReturnValue = False
            State.StageError = True
        Else
            ReturnValue = True
            State.StageError = False
        End If

        Return ReturnValue
    End Function

    Public Function ReadPosition_STP(ByVal Axis As Short) As Integer

        Dim Status As Integer
        ' An Axis outside 0 to 3 returns 0, which cannot be told apart from a real position of 0,
        ' and no error is reported.
        Select Case Axis
            Case 0 : Status = Stepper0.STP_ReadPosition()
            Case 1 : Status = Stepper1.STP_ReadPosition()
            Case 2 : Status = Stepper2.STP_ReadPosition()
            Case 3 : Status = Stepper3.STP_ReadPosition()
        End Select

        Return Status

    End Function

    Public Function ReadVelocity_STP(ByVal Axis As Short) As Single

        Dim Status As Single
        ' An Axis outside 0 to 3 returns 0 without any error report.
        Select Case Axis
            Case 0 : Status = Stepper0.STP_ReadVelocity()
            Case 1 : Status = Stepper1.STP_ReadVelocity()
            Case 2 : Status = Stepper2.STP_ReadVelocity()
            Case 3 : Status = Stepper3.STP_ReadVelocity()
        End Select

        Return Status

    End Function

    ''' <summary>
    ''' Axis is passed ByRef but is never assigned here.
    ''' </summary>
    Public Function CheckPanic_STE(ByRef Axis As Short) As Boolean

        'check host emergency stop switch for custom application
        ' this is a spring loaded emergency stop
        'check STE limit (speed) switchs for raster and mazu motors

        Dim Status As Boolean
        ' Only axis 2 under UMIS reads the emergency stop; every other axis and application
        ' returns False.
        Select Case Axis
            Case 0
            Case 1
            Case 2
                'emergency stop is SBAL Mfr ten Pack
                Select Case Setup.SoftwareApplication
                    Case "UMIS"
                        Status = Stepper2.STP_CheckPanic()

                    Case "IBIS", "MFR"

                End Select
            Case 3
        End Select

        'pass back
        Return Status

    End Function

    Public Function CheckMotion_STE(ByVal Axis As Short) As Byte

        'check state of motion hardware.
        '   returns byte of axis limit switch (and other) input states

        Dim ReturnValue As Byte = 0 'dim default return property as 0
        ' While StageError is set the hardware is not read and 0 is returned, the same value as no
        ' limit tripped.
        If Not State.StageError Then
            Dim StatusValue As Byte
            Select Case Axis
                ' When LimitLogic is 1 the value from STP_CheckMotion is inverted with Not, so
                ' inputs that read opposite to the mask bits are flipped before the mask tests
                ' below; any other LimitLogic value uses the reading as is.
                Case 0 : If Stepper0.LimitLogic = 1 Then StatusValue = Not Stepper0.STP_CheckMotion() Else StatusValue = Stepper0.STP_CheckMotion()
                Case 1 : If Stepper1.LimitLogic = 1 Then StatusValue = Not Stepper1.STP_CheckMotion() Else StatusValue = Stepper1.STP_CheckMotion()
                Case 2 : If Stepper2.LimitLogic = 1 Then StatusValue = Not Stepper2.STP_CheckMotion() Else StatusValue = Stepper2.STP_CheckMotion()
                Case 3 : If Stepper3.LimitLogic = 1 Then StatusValue = Not Stepper3.STP_CheckMotion() Else StatusValue = Stepper3.STP_CheckMotion()
            End Select

            'configure return based on axis...
            Dim CheckStatus As Byte = 0
            ' The error string is cleared on every check, but StageError is left as it was.
            State.StageErrorString = ""
            Select Case Axis
                Case 0
                    'don't test the other axes in UMIS
                    If Not Setup.SoftwareApplication = "UMIS" Then
                        ' A limit counts as tripped only when every bit of the axis mask is set,
                        ' and it is then reported as the axis's own
                        ' LimitSwitchForward/LimitSwitchReverse flag, not the raw bit. For
                        ' example, with a mask of 4 and a reading of 6, 6 And 4 = 4, so the flag
                        ' is set.
                        If (StatusValue And Stepper0.ForwardLimit) = Stepper0.ForwardLimit Then CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchForward
                        If (StatusValue And Stepper0.ReverseLimit) = Stepper0.ReverseLimit Then CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchReverse
                    End If
                Case 1
                    'don't test the limit input for reverse in UMIS
                    If Not Setup.SoftwareApplication = "UMIS" Then
                        If (StatusValue And Stepper1.ForwardLimit) = Stepper1.ForwardLimit Then CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchForward
                        If (StatusValue And Stepper1.ReverseLimit) = Stepper1.ReverseLimit Then CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchReverse
                    End If
                Case 2
                    ' Under UMIS the forward test on axis 2 is inverted: the forward flag is
                    ' raised when the mask bits are not all set.
                    If Setup.SoftwareApplication = "UMIS" Then
                        'the ordering of checks on Z2 has a catch
                        'the mod_Feeding routine checks for a forward limit trip as normal home reference
                        'however it also calls read position for Z2 after a Z2.MotionAxis(Z_Axis) command has been called
                        'the read position protocol checks for limit ports at the end of the ReportSteps subroutine
                        'by changing limit to ... open = 0 and tripped = 1 ... to accomadate the mod_Feeding routine
                        'we now limit check Z2 limits to avoid 2 communication collisions on the same serial port
                        'moved authority for Z2 limit checking to the read position routine in mod_Raster.vb
                        If Not (StatusValue And Stepper2.ForwardLimit) = Stepper2.ForwardLimit Then CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchForward
                        ' A reverse trip on axis 2 under UMIS is dropped when CustomerNumber is
                        ' "95A3", so the caller sees no reverse limit for that setup.
                        If (StatusValue And Stepper2.ReverseLimit) = Stepper2.ReverseLimit Then
                            'however ... we now allow 95.A3 files to play fast &loose with the Z2 range
                            If Not Setup.CustomerNumber = "95A3" Then
                                CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchReverse
                            End If
                        End If
                    Else
                        If (StatusValue And Stepper2.ForwardLimit) = Stepper2.ForwardLimit Then CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchForward
                        If (StatusValue And Stepper2.ReverseLimit) = Stepper2.ReverseLimit Then CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchReverse
                    End If
                Case 3
                    If (StatusValue And Stepper3.ForwardLimit) = Stepper3.ForwardLimit Then CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchForward
                    If (StatusValue And Stepper3.ReverseLimit) = Stepper3.ReverseLimit Then CheckStatus = CheckStatus Or AxisParameters(Axis).LimitSwitchReverse
            End Select

            'return status of state byte for the axis
            ReturnValue = CheckStatus
        End If
        Return ReturnValue

    End Function

End Module
