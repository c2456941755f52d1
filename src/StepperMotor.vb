''' <summary>
''' Drives one stepper axis by bit-banging digital output ports and reading a limit-switch input
''' port. STE_InitialiseMotion picks, from Setup.SoftwareApplication and the axis number, which
''' ports and bit masks carry direction, enable and step clock, then zeroes the counters. A move
''' then runs STP_SetTarget (whose sign steers counting), STP_SetDirection, STP_StartMotion, one
''' STP_MoveStepper call per step pulse, and STP_StopMotion. Every output change first reads the
''' port's current byte with GetDigitalOut and then ORs in a set mask or ANDs in a clear mask, so
''' the write builds on the port's existing state. Position is the software step count in
''' CurrentCount, not a hardware reading.
''' </summary>
Public Class StepperMotor

    Public RPM As Double
    Public rpsps As Double
    'velocity parameters
    Public kp, ki, kd, td As Short
    Public ILimit As Short
    Public StepWait As Single

    ''' <summary>
    ''' DirectionByte, StartByte and StepByte are working copies of their port's value; each is
    ''' replaced by a fresh GetDigitalOut read before it is changed.
    ''' </summary>
    Public DirectionPort As Short
    Public DirectionByte As Byte
    ''' <summary>
    ''' DirectionForward is applied with And and DirectionReverse with Or, so forward clears the
    ''' bits that are 0 in its mask and reverse sets the bits that are 1 in its mask.
    ''' </summary>
    Public DirectionForward, DirectionReverse As Byte
    Public InputPort As Short
    Public InputByte As Byte
    ''' <summary>
    ''' Bit masks tested against a PIO_B reading; STP_CheckPanic uses only ReverseLimit.
    ''' </summary>
    Public ReverseLimit, ForwardLimit As Byte
    ''' <summary>
    ''' &amp;H1 for UMIS axis 3 and for every IBIS/MFR axis, &amp;H0 for the other UMIS axes.
    ''' </summary>
    Public LimitLogic As Short
    Public StartPort As Short
    Public StartByte As Byte
    Public MotorOn, MotorOff As Byte
    Public StepPort As Short
    Public StepByte As Byte
    Public StepHi, StepLo As Byte
    ''' <summary>
    ''' StartCount holds CurrentCount as it was when STP_StartMotion ran, so the steps made since
    ''' then are CurrentCount - StartCount.
    ''' </summary>
    Public CurrentCount, StartCount As Integer
    Public CurrentVelocity As Integer
    ''' <summary>
    ''' Only the sign is used, by STP_MoveStepper: below zero counts down, zero or above counts up.
    ''' </summary>
    Public NumberOfStepsToMove As Integer
    ''' <summary>
    ''' When False, STP_MoveStepper still sends pulses but leaves CurrentCount unchanged.
    ''' </summary>
    Public CountSteps As Boolean
    ''' <summary>
    ''' Set up parameters for motor control and set position and velocity counters to 0.
    ''' </summary>
    Public Function STE_InitialiseMotion(ByVal Axis As Short) As Boolean

        'Stepper Motor Control Sequences:
        ' Set Direction byte to PIO_D
        ' Set Stepper Enable byte to PIO_D
        ' Read State of Limit Switches from PIO_B
        ' Set Stepper Clock state to PIO_D

        Select Case Setup.SoftwareApplication
            ' An unmatched application name, or an axis outside 0-3 (UMIS) or 0-2 (IBIS/MFR),
            ' leaves every port field as it was, yet the counters below are still reset and True
            ' is returned.
            Case "UMIS"
                Select Case Axis
                    Case 0
                        ' UMIS medial-lateral axis
                        DirectionPort = PIO_DH
                        ' Seeded from the module-level cached port byte; later methods overwrite
                        ' it with a live read.
                        DirectionByte = mbytPortDH
                        DirectionForward = STP_X_FORWARD
                        DirectionReverse = STP_X_REVERSE
                        InputPort = PIO_B
                        ReverseLimit = &H0
                        ForwardLimit = &H0
                        LimitLogic = &H0
                        StartPort = PIO_DH
                        StartByte = mbytPortDH
                        MotorOn = STP_X_STEPPER_ON
                        MotorOff = STP_X_STEPPER_OFF
                        StepPort = PIO_DH
                        StepByte = mbytPortDH
                        StepHi = STP_X_STEP_HI
                        StepLo = STP_X_STEP_LO
                    Case 1
                        ' UMIS anterior posterior axis
                        DirectionPort = PIO_DH
                        DirectionByte = mbytPortDH
                        DirectionForward = STP_Y_FORWARD
                        DirectionReverse = STP_Y_REVERSE
                        InputPort = PIO_B
                        ReverseLimit = &H0
                        ForwardLimit = &H0
                        LimitLogic = &H0
                        StartPort = PIO_DH
                        StartByte = mbytPortDH
                        MotorOn = STP_Y_STEPPER_ON
                        MotorOff = STP_Y_STEPPER_OFF
                        ' On this axis the step clock is on PIO_C, while direction and enable stay
                        ' on PIO_DH.
                        StepPort = PIO_C
                        StepByte = mbytPortC
                        StepHi = STP_Y_STEP_HI
                        StepLo = STP_Y_STEP_LO
                    Case 2
                        ' UMIS rotational axis
                        DirectionPort = PIO_C
                        DirectionByte = mbytPortC
                        DirectionForward = STP_Z_FORWARD        ' Set FWD direction to allow detection of lost steps
                        DirectionReverse = STP_Z_REVERSE         ' Detect this direction - get right indentation
                        InputPort = PIO_B
                        ReverseLimit = STP_Z_REVERSELIMIT
                        ForwardLimit = STP_Z_FORWARDLIMIT
                        LimitLogic = &H0
                        StartPort = PIO_C
                        StartByte = mbytPortC
                        MotorOn = STP_Z_STEPPER_ON
                        MotorOff = STP_Z_STEPPER_OFF
                        StepPort = PIO_C
                        StepByte = mbytPortC
                        StepHi = STP_Z_STEP_HI
                        StepLo = STP_Z_STEP_LO
                    Case 3
                        ' UMIS impact impulse axis
                        DirectionPort = PIO_C
                        DirectionByte = mbytPortC
                        DirectionForward = STP_T_FORWARD
                        DirectionReverse = STP_T_REVERSE
                        InputPort = PIO_B
                        ' INDEX side
                        ReverseLimit = STP_T_REVERSELIMIT
                        ForwardLimit = STP_T_FORWARDLIMIT
                        LimitLogic = &H1
                        StartPort = PIO_C
                        StartByte = mbytPortC
                        MotorOn = STP_T_STEPPER_ON
                        MotorOff = STP_T_STEPPER_OFF
                        StepPort = PIO_C
                        StepByte = mbytPortC
                        StepHi = STP_T_STEP_HI
                        StepLo = STP_T_STEP_LO
                End Select

            Case "IBIS", "MFR"
                Select Case Axis
                    Case 0
                        DirectionPort = PIO_C
                        DirectionByte = mbytPortC
                        DirectionForward = I_X_FORWARD
                        DirectionReverse = I_X_REVERSE
                        InputPort = PIO_B
                        ReverseLimit = I_X_REVERSELIMIT
                        ForwardLimit = I_X_FORWARDLIMIT
                        LimitLogic = &H1
                        StartPort = PIO_C
                        StartByte = mbytPortC
                        MotorOn = I_X_STEPPER_ON
                        MotorOff = I_X_STEPPER_OFF
                        StepPort = PIO_C
                        StepByte = mbytPortC
                        StepHi = I_X_STEP_HI
                        StepLo = I_X_STEP_LO
                    Case 1
                        DirectionPort = PIO_C
                        DirectionByte = mbytPortC
                        DirectionForward = I_Y_FORWARD
                        DirectionReverse = I_Y_REVERSE
                        InputPort = PIO_B
                        ReverseLimit = I_Y_REVERSELIMIT
                        ForwardLimit = I_Y_FORWARDLIMIT
                        LimitLogic = &H1
                        StartPort = PIO_C
                        StartByte = mbytPortC
                        MotorOn = I_Y_STEPPER_ON
                        MotorOff = I_Y_STEPPER_OFF
                        StepPort = PIO_C
                        StepByte = mbytPortC
                        StepHi = I_Y_STEP_HI
                        StepLo = I_Y_STEP_LO
                    Case 2
                        DirectionPort = PIO_C
                        DirectionByte = mbytPortC
                        DirectionForward = I_Z_FORWARD
                        DirectionReverse = I_Z_REVERSE
                        InputPort = PIO_B
                        ReverseLimit = I_Z_REVERSELIMIT
                        ForwardLimit = I_Z_FORWARDLIMIT
                        LimitLogic = &H1
                        StartPort = PIO_C
                        StartByte = mbytPortC
                        MotorOn = I_Z_STEPPER_ON
                        MotorOff = I_Z_STEPPER_OFF
                        StepPort = PIO_C
                        StepByte = mbytPortC
                        StepHi = I_Z_STEP_HI
                        StepLo = I_Z_STEP_LO
                End Select

        End Select
        '********** INITIALISE VARIABLES **********
        CurrentCount = 0
        CurrentVelocity = 0
        NumberOfStepsToMove = 0
        CountSteps = True
        Return True

    End Function

    ''' <summary>
    ''' Set the direction of motion
    ''' </summary>
    Public Function STP_SetDirection(ByRef MovementDirection As Integer) As Boolean
        'movement direction is correct - apply to motor
        Dim Potential_UMIS_Error As Boolean

        Potential_UMIS_Error = True
        ' Reading the live port value keeps the bits of any other axis that shares this port.
        DirectionByte = GetDigitalOut(Me.DirectionPort)
        ' Only a positive value selects forward; zero and negative values both select reverse,
        ' e.g. MovementDirection = 0 sets the reverse bits.
        If MovementDirection > 0 Then
            DirectionByte = DirectionByte And Me.DirectionForward
        Else
            DirectionByte = DirectionByte Or Me.DirectionReverse
        End If
        DigitalOut(Me.DirectionPort, Me.DirectionByte)
        ' Always True, and MovementDirection is not changed despite being ByRef.
        Return Potential_UMIS_Error

    End Function

    ''' <summary>
    ''' Store the target in terms of number of steps 
    ''' </summary>
    Public Function STP_SetTarget(ByRef StepsToMove As Integer) As Boolean
        Dim Potential_UMIS_Error As Boolean
        Potential_UMIS_Error = True

        ' Nothing in this class stops at this count; it only fixes the counting sign, e.g. -200
        ' makes each pulse decrement CurrentCount.
        Me.NumberOfStepsToMove = StepsToMove
        Return Potential_UMIS_Error

    End Function

    ''' <summary>
    ''' Reads the state of the input port
    ''' </summary>
    Public Function STP_CheckMotion() As Byte

        ' Returns the raw byte; callers must mask it with ForwardLimit or ReverseLimit themselves.
        Return (DigitalIn(Me.InputPort))

    End Function

    ''' <summary>
    ''' Checks whether the motor is at a pre-defined panic position
    ''' </summary>
    Public Function STP_CheckPanic() As Boolean
        STP_CheckPanic = False
        ' Reads PIO_B directly rather than InputPort, and is True only when every bit of
        ' ReverseLimit is set; e.g. mask &H0C with input &H04 gives &H04, which is not &H0C, so
        ' the result is False.
        If (DigitalIn(PIO_B) And Me.ReverseLimit) = Me.ReverseLimit Then
            STP_CheckPanic = True
        End If

    End Function

    ''' <summary>
    ''' Enables the stepper motor through its start output bit
    ''' </summary>
    Public Function STP_StartMotion() As Boolean

        ' Snapshot taken before the enable bit is written, so the step count since start begins at
        ' zero.
        Me.StartCount = Me.CurrentCount
        Me.StartByte = GetDigitalOut(Me.StartPort)
        Me.StartByte = Me.StartByte Or Me.MotorOn
        DigitalOut(Me.StartPort, Me.StartByte)

        Return True

    End Function

    ''' <summary>
    ''' Sends a pulse train to the stepper motor controller 
    ''' eMotion unit by using clock pulses sent to a specified
    ''' digital output channel
    ''' </summary>
    Public Function STP_MoveStepper(ByVal TimeToWait As Single) As Boolean

        ' The port is read once; the low phase below reuses this byte rather than re-reading, so a
        ' change made to the port by other code during the first wait is overwritten.
        Me.StepByte = GetDigitalOut(Me.StepPort)
        Me.StepByte = Me.StepByte Or Me.StepHi
        DigitalOut(Me.StepPort, Me.StepByte)
        ' One pulse takes two waits (high, then low), so the step period is 2 x TimeToWait in the
        ' units of Wait.
        Wait(TimeToWait)
        Me.StepByte = Me.StepByte And Me.StepLo
        DigitalOut(Me.StepPort, Me.StepByte)
        Wait(TimeToWait)
        ' The count is updated after the pulse is complete and is not checked against
        ' NumberOfStepsToMove, so the caller decides when to stop calling.
        If Me.CountSteps Then
            If Me.NumberOfStepsToMove < 0 Then
                Me.CurrentCount = Me.CurrentCount - 1
            Else
                Me.CurrentCount = Me.CurrentCount + 1
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Brings the stepper motor to a controlled stop
    ''' </summary>
    Public Function STP_StopMotion() As Boolean
        ' Stop the stepper motor

        Me.StartByte = GetDigitalOut(Me.StartPort)
        ' Only clears the enable bits through the MotorOff mask; there is no ramp here, and the
        ' counters are left untouched.
        Me.StartByte = Me.StartByte And Me.MotorOff
        DigitalOut(Me.StartPort, Me.StartByte)

        Return True

    End Function

    Public Function STP_ReadPosition() As Integer
        ' Software count of pulses sent, not a reading from any sensor.
        Return (Me.CurrentCount)
    End Function
    Public Function STP_ReadVelocity() As Single
        ' CurrentVelocity is an Integer widened to Single; within this class it is only ever set
        ' to 0.
        Return (Me.CurrentVelocity)
    End Function
    ''' <summary>
    ''' Sets the current position
    ''' </summary>
    Public Function STP_ResetMotion(ByRef PositionToSet As Integer) As Boolean
        ' Redefines the current position without moving the motor; the next counted pulse then
        ' moves the count by one from PositionToSet.
        Me.CurrentCount = PositionToSet
        Return (True)
    End Function

End Class
