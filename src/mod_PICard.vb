''' <summary>
''' Talks to a motion controller over the main form's serial port by sending short text commands and
''' reading back replies. Each command is prefixed with the axis index plus one, so axis 0 is
''' addressed as "1". Every call funnels through PICommand, which only waits for an end marker, or
''' PIReport, which also collects the reply text. InitialiseCard_PI must run first because it
''' configures and opens the port. The other routines reset, configure, move, stop and poll one
''' axis, using per-axis scaling and gains from AxisParameters.
''' </summary>
Module mod_PICard

    'Reset the motor.
    'Set the Speed at which it is to travel
    'Set the acceleration at which it is to travel.
    'Set Proportional constants PID
    'Read Current position.

    'Set Stage to reset.


    Function InitialiseCard_PI() As Boolean
        Dim r As String
        Dim nCardNumber() As Integer
        Dim bOK As Boolean

        ' Closing first lets the port name and framing be changed, since SerialPort rejects some
        ' of these settings while open.
        If frmMainMenu.SerialPort1.IsOpen = True Then
            frmMainMenu.SerialPort1.Close()
        End If

        frmMainMenu.SerialPort1.PortName = "COM" & Setup.SerialPort

        If Setup.SerialPortSettings = "(Default)" Then
            frmMainMenu.SerialPort1.BaudRate = 9600
            frmMainMenu.SerialPort1.Parity = System.IO.Ports.Parity.None
            frmMainMenu.SerialPort1.DataBits = 8
            frmMainMenu.SerialPort1.StopBits = System.IO.Ports.StopBits.One
        Else
            ' Settings are semicolon-separated: field 1 is the baud rate, field 3 the data bits
            ' and field 4 the stop bits. Field 2 is never read, so parity stays None either way.
            frmMainMenu.SerialPort1.BaudRate = Val(ReadRecord(Setup.SerialPortSettings, 1, ";"))
            frmMainMenu.SerialPort1.Parity = System.IO.Ports.Parity.None
            frmMainMenu.SerialPort1.DataBits = Val(ReadRecord(Setup.SerialPortSettings, 3, ";"))
            frmMainMenu.SerialPort1.StopBits = Val(ReadRecord(Setup.SerialPortSettings, 4, ";"))
        End If

        frmMainMenu.SerialPort1.DiscardNull = True
        frmMainMenu.SerialPort1.RtsEnable = True
        frmMainMenu.SerialPort1.DtrEnable = False
        ' ReadByte in PICommand and PIReport blocks for up to 6000 ms and then throws
        ' TimeoutException, which is how a silent controller shows up.
        frmMainMenu.SerialPort1.ReadTimeout = 6000
        frmMainMenu.SerialPort1.Open()

        PICommand("CM2")

        ' Any non-empty reply to the version query counts as a live controller, and its text goes
        ' into the activity log.
        r = PIReport("VE")
        If r = "" = False Then
            bOK = True
            LogActivity("PI Motion Controller: " & r, False, False, False, State.LogTextColour)
            State.StageError = False
        Else
            DisplayMessage("Error initialising motion:" & r, 0, "Error")
            LogActivity("PI Motion Controller error.", False, False, False, Color.Red)
            bOK = False
            ' Besides returning False, it sets the global cancel flag and StageError so that other
            ' code can see the failure.
            gblProcessCancelled = True
            State.StageError = True
        End If

        Return bOK
    End Function

    Public Function InitialiseMotion_PI(ByVal Axis As Short) As Boolean
        Dim tmrTimout As Short
        Dim bOK As Boolean

        bOK = True
        ResetMotion_PI(Axis)
        StopMotion_PI(Axis)
        ' Parameters are loaded only if this command reports success; ResetMotion_PI is sent both
        ' before and after it.
        If PICommand(Axis + 1 & "LS" & 5000) Then
            ' Passing six zeros makes SetParameters_PI take every value from AxisParameters for
            ' this axis.
            SetParameters_PI(Axis, 0, 0, 0, 0, 0, 0)
        Else
            LogActivity("Error setting stage parameters", False, False, True, Color.Red)
        End If
        ResetMotion_PI(Axis)

        Return bOK
    End Function

    Public Function SetParameters_PI(ByRef Axis As Short, ByRef Speed As Double, ByRef Accel As Double, ByRef Prop As Short, _
                                                       ByRef Integral As Short, ByRef Diff As Short, _
                                                       ByRef IntegralLimit As Short) As Boolean
        Dim nTries As Short
        SetParameters_PI = True

        'Check for any supplied values of zero.  If so, read the appropriate axis parameters
        If Speed = 0 And Accel = 0 And Prop = 0 And Integral = 0 And Diff = 0 And IntegralLimit = 0 Then
            Speed = AxisParameters(Axis).RPM
            Accel = AxisParameters(Axis).rpsps
            Prop = AxisParameters(Axis).kp
            Integral = AxisParameters(Axis).ki
            Diff = AxisParameters(Axis).kd
            IntegralLimit = AxisParameters(Axis).ILimit
        End If

        'Set Acceleration & deceleration
        PICommand(Axis + 1 & "SA" & CType(4 * AxisParameters(Axis).elc * Accel * AxisParameters(Axis).GearBoxRatio, Integer))
        PICommand(Axis + 1 & "SD" & CType(4 * AxisParameters(Axis).elc * Accel * AxisParameters(Axis).GearBoxRatio, Integer))
        'Set Velocity
        PICommand(Axis + 1 & "SV" & CType(4 * AxisParameters(Axis).elc * Speed * AxisParameters(Axis).GearBoxRatio / 60, Integer))
        'Set position feedback to zero
        PICommand(Axis + 1 & "CP")

        'Set proportional gain
        If PICommand(Axis + 1 & "SG" & Prop) Then
            'Set Integral mode
            If Integral > 0 Then
                PICommand(Axis + 1 & "IN")  'Non-weighted integration
            Else
                PICommand(Axis + 1 & "IF")  'Integration off
            End If

            'Set differential gain
            PICommand(Axis + 1 & "SE" & Diff)
        End If
    End Function

    Public Function StartMotion_PI(ByVal Axis As Short, ByVal steps As Integer) As Boolean
        Dim bOK As Boolean
        Dim sError As String

        bOK = PICommand(Axis + 1 & "AB")
        ' This overwrites the result of the abort command, so only the motor-on result decides
        ' whether the relative move of steps is issued.
        bOK = PICommand(Axis + 1 & "MN")
        If bOK Then
            bOK = PICommand(Axis + 1 & "MR" & steps)
            If Not (bOK) Then
                sError = "Error starting motion trajectory"
                LogActivity(sError, False, False, True, Color.Red)
            End If
        Else
            sError = "Error setting turning motor on"
            LogActivity(sError, False, False, True, Color.Red)
        End If

        StartMotion_PI = bOK

    End Function

    Public Function StopMotion_PI(ByVal Axis As Short) As Boolean
        Dim bStopMotion As Boolean
        Dim bOK As Boolean
        Dim sError As String

        bStopMotion = False

        bOK = True

        bOK = PICommand(Axis + 1 & "AB")
        If bOK Then
            ' The motor is switched off only after the abort command succeeds.
            bOK = PICommand(Axis + 1 & "MF")
            If Not (bOK) Then
                sError = "Error setting turning motor off"
                LogActivity(sError, False, False, True, Color.Red)
            End If
        Else
            sError = "Error stopping motion"
            LogActivity(sError, False, False, True, Color.Red)
        End If

        StopMotion_PI = bOK


    End Function

    Public Function ResetMotion_PI(ByVal Axis As Short) As Boolean
        Dim bOK As Boolean

        bOK = PICommand(Axis + 1 & "DH")
        If bOK = False Then
            LogActivity("Error resetting motion", False, False, True, Color.Red)
        End If
        Return bOK
    End Function

    Public Function ReadPosition_PI(ByVal Axis As Short) As Integer
        ' Val turns a non-numeric or empty reply into 0.
        Return Val(PIReport(Axis + 1 & "TP"))
    End Function

    Public Function ReadAxisStatus_PI(ByVal Axis As Short) As Short
        Dim r As String

        r = PIReport(Axis + 1 & "TS")
        ' An empty reply becomes "0" before it is implicitly converted to Short.
        If r = "" Then r = "0"
        Return r
    End Function

    Public Function ReadVelocity_PI(ByVal Axis As Short) As Integer
        Return Val(PIReport(Axis + 1 & "TV"))
    End Function

    Public Function ReadFollowingError_PI(ByVal Axis As Short) As Integer
        Return Val(PIReport(Axis + 1 & "TE"))
    End Function

    Public Function ReadCommand_PI(ByVal Axis As Short) As Integer
        Return Val(PIReport(Axis + 1 & "TO"))
    End Function


    Public Function CheckMotion_PI(ByVal Axis As Short) As Byte
        Dim Status As Byte
        Dim tmpStatus As Byte

        Status = 0
        tmpStatus = 0

        ' Val's Double result goes into a Byte, so a reply above 255 raises OverflowException.
        tmpStatus = Val(PIReport(Axis + 1 & "TS"))   'We just have to
        'know that this axis has parameter PA1 set(1 instead of 0, say) for
        'Exactly the same information to pop up on a different axis.
        'Would be nice to know this in the manual, but....
        'I've also deduced that tmpstatus returns 4.
        'Perhaps they are both involved.

        'is bit 1 is set? If so, motion stopped either by controller or stopped because of limits.
        If (tmpStatus And 2) = 2 Then 'Needs to be the same value as the outputs in the ValidatelimitSwitches function
            'Which limit switch has been activated?  Negative or positive one?
            Status = Status Or AxisParameters(Axis).LimitSwitchReverse
            Status = Status Or AxisParameters(Axis).LimitSwitchForward
            CheckMotion_PI = Status
        End If
    End Function

    Public Function IsWithinDeadBand_PI(ByVal Axis As Short, ByRef Target As Integer, _
                                        ByRef Deadband As Integer) As Boolean
        IsWithinDeadBand_PI = False
        ' The test uses the absolute following error, not the position. With Deadband 10, an error
        ' of -9 passes and an error of 10 does not.
        If Math.Abs(Val(PIReport(Axis + 1 & "TE"))) < Math.Abs(Deadband) Then
            Return True
        End If
    End Function

    Public Function PICommand(ByVal WriteString As String) As Boolean

        Dim c As Byte
        Dim message As String

        PICommand = False

        'Write to com
        frmMainMenu.SerialPort1.Write(WriteString & vbCr)
        ' Bytes are discarded until one with value 2 arrives, which ends the exchange. If it never
        ' arrives, ReadByte throws after the port timeout instead of the function returning False.
        Do Until 1 = 0
            c = frmMainMenu.SerialPort1.ReadByte()
            If c = 3 Then
            ElseIf c = 2 Then
                Exit Do
            End If
        Loop
        ' Reaching this line means the end marker arrived, so a returned result is always True.
        PICommand = True

    End Function
    Public Function PIReport(ByVal CommandString As String) As String
        Dim Reply As String
        Dim c As Byte
        Dim tmpString As String

        PIReport = ""
        tmpString = ""
        c = 0

        'Write to com
        frmMainMenu.SerialPort1.Write(CommandString & vbCr)
        Do Until 1 = 0
            c = frmMainMenu.SerialPort1.ReadByte()
            ' Line feeds, carriage returns and bytes of value 3 are dropped; every other byte
            ' before the value-2 end marker is kept as a character.
            If c = 3 Then
            ElseIf c = 2 Then
                Exit Do
            ElseIf c <> 10 And c <> 13 Then
                tmpString = tmpString & Chr(c)
            End If
        Loop
        ' Clearing the buffer after the end marker keeps leftover bytes from being read as part of
        ' the next reply.
        ClearSerialPortBuffer()

        ' A reply starting with "0" loses its first three characters. For example, "01:500"
        ' becomes "500".
        If Mid(tmpString, 1, 1) = "0" Then
            tmpString = Mid(tmpString, 4, Len(tmpString) - 3)
        End If

        PIReport = tmpString

    End Function


End Module
