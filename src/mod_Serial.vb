Module mod_Serial


    ''' <summary>
    ''' Reopens the serial port, loads or creates the command map in serial.ini, then asks the
    ''' controller for its version. It returns True only when that query completes with StageError
    ''' still clear; a port that does not open, or a controller that does not answer, gives False.
    ''' </summary>
    Function InitialiseCard_Serial() As Boolean

        Dim strReturn As String
        Dim blnSuccess As Boolean

        Dim strMsg As String

        Dim Response As Integer

        Dim blnLogToFile As Boolean
        Dim blnBullet As Boolean
        Dim blnIndent As Boolean
        Dim fs As System.IO.StreamReader
        Dim ft As System.IO.StreamWriter

        ' StageError is cleared first because it gates the version query further down.
        State.StageError = False

        '## set "SerialPort1" obect
        If frmMainMenu.SerialPort1.IsOpen = True Then frmMainMenu.SerialPort1.Close()

        ' Setup.SerialPort holds only the number, so 3 becomes "COM3".
        frmMainMenu.SerialPort1.PortName = "COM" & Setup.SerialPort

        '## set and open Serial port.  See 'ActiveX Component Tool'
        If Setup.SerialPortSettings = "(Default)" Then

            frmMainMenu.SerialPort1.BaudRate = 9600
            frmMainMenu.SerialPort1.Parity = IO.Ports.Parity.None
            frmMainMenu.SerialPort1.StopBits = IO.Ports.StopBits.One
            frmMainMenu.SerialPort1.DataBits = 8

        Else

            ' The settings string is semicolon-separated. Field 1 is the baud rate, field 3 the
            ' data bits and field 4 the stop bits, where 1 maps to StopBits.One and 2 to
            ' StopBits.Two. Field 2 is not read, and parity is set to None (0).
            frmMainMenu.SerialPort1.BaudRate = Val(ReadRecord(Setup.SerialPortSettings, 1, ";"))
            frmMainMenu.SerialPort1.Parity = 0
            frmMainMenu.SerialPort1.DataBits = Val(ReadRecord(Setup.SerialPortSettings, 3, ";"))
            frmMainMenu.SerialPort1.StopBits = Val(ReadRecord(Setup.SerialPortSettings, 4, ";"))

        End If

        ' Null bytes are dropped before ReadByte sees them, so they never reach the terminator
        ' check or the reply text.
        frmMainMenu.SerialPort1.DiscardNull = True
        frmMainMenu.SerialPort1.RtsEnable = True
        frmMainMenu.SerialPort1.DtrEnable = False
        ' Both SerialCommand and SerialReport wait in a loop on ReadByte until the terminator
        ' arrives. With this timeout, a missing terminator makes ReadByte throw a TimeoutException
        ' after 500 ms of silence instead of blocking forever; both catch it as a failure.
        frmMainMenu.SerialPort1.ReadTimeout = 500
        frmMainMenu.SerialPort1.WriteTimeout = 500

        ' A port that does not open (absent or in use) sets StageError, so the version query is
        ' skipped and the function returns False.
        Try
            frmMainMenu.SerialPort1.Open()
        Catch
            State.StageError = True
        End Try
        '***********************************************************************************************
        'all following data retrieved from from .ini file - avoid using System.Register on startup because of compatibility issues with windows updates
        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\serial.ini") Then
            ' Each assignment below consumes the next line of serial.ini. The line order in the
            ' file must therefore match the order written in the Else branch when the file is
            ' created.
            fs = My.Computer.FileSystem.OpenTextFileReader(My.Application.Info.DirectoryPath & "\serial.ini")

            SerialMotion.VE = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.LS = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.TP = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.TV = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.TS = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.TE = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.TT = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.TC = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.SA = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.SV = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.SP = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.SI = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.SD = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.SL = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.SB = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.MR = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.MZ = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.MH = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.MK = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.MT = ReadRecord(fs.ReadLine, 1, ",")
            SerialMotion.MS = ReadRecord(fs.ReadLine, 1, ",")
            ' ST is held as a number because it is compared byte-for-byte with each reply byte to
            ' detect the end of a reply.
            SerialMotion.ST = Val(ReadRecord(fs.ReadLine, 1, ","))
            fs.Close()
            fs = Nothing


            '***********************************************************************************************
        Else
            strMsg = "Serial motion setup file does not exist." & vbNewLine & "Press OK to create one. "
            Response = DisplayMessage(strMsg, vbOKCancel, "Error")

            If Response = MsgBoxResult.Ok Then
                ' False overwrites any existing file rather than appending to it.
                ft = My.Computer.FileSystem.OpenTextFileWriter(My.Application.Info.DirectoryPath & "\serial.ini", False)

                SerialMotion.VE = "VE"
                SerialMotion.LS = "LS"
                SerialMotion.TP = "TP"
                SerialMotion.TV = "TV"
                SerialMotion.TS = "TS"
                SerialMotion.TE = "TE"
                SerialMotion.TT = "TT"
                SerialMotion.TC = "TC"
                SerialMotion.SA = "SA"
                SerialMotion.SV = "SV"
                SerialMotion.SP = "SP"
                SerialMotion.SI = "SI"
                SerialMotion.SD = "SD"
                SerialMotion.SL = "SL"
                SerialMotion.SB = "SB"
                SerialMotion.MR = "MR"
                SerialMotion.MZ = "MZ"
                SerialMotion.MH = "MH"
                SerialMotion.MK = "MK"
                SerialMotion.MT = "MT"
                SerialMotion.MS = "MS"
                SerialMotion.ST = 3


                ' Each line is "<mnemonic>,<description>". The mnemonic comes first so it can be
                ' read back on the next start.
                ft.WriteLine(SerialMotion.VE & ", 1. report version number")
                ft.WriteLine(SerialMotion.LS & ", 2. report limit switch status")
                ft.WriteLine(SerialMotion.TP & ", 3. report position")
                ft.WriteLine(SerialMotion.TV & ", 4. report velocity")
                ft.WriteLine(SerialMotion.TS & ", 5. report status")
                ft.WriteLine(SerialMotion.TE & ", 6. report error counts")
                ft.WriteLine(SerialMotion.TT & ", 7. report target")
                ft.WriteLine(SerialMotion.TC & ", 8. report command")
                ft.WriteLine(SerialMotion.SA & ", 9. set accel")
                ft.WriteLine(SerialMotion.SV & ",10. set velocity")
                ft.WriteLine(SerialMotion.SP & ",11. set kp")
                ft.WriteLine(SerialMotion.SI & ",12. set ki")
                ft.WriteLine(SerialMotion.SD & ",13. set kd")
                ft.WriteLine(SerialMotion.SL & ",14. set integration limit")
                ft.WriteLine(SerialMotion.SB & ",15. set time base (sec)")
                ft.WriteLine(SerialMotion.MR & ",16. set to relative movement")
                ft.WriteLine(SerialMotion.MZ & ",17. set position to zero")
                ft.WriteLine(SerialMotion.MH & ",18. halt stop")
                ft.WriteLine(SerialMotion.MK & ",19. kill stop")
                ft.WriteLine(SerialMotion.MT & ",20. set target position")
                ft.WriteLine(SerialMotion.MS & ",21. start motion (ie activate motor and servo loop)")
                ft.WriteLine(CStr(SerialMotion.ST) & ",22. terminator ascii code  for return strings")

                ft.Close()
                ft = Nothing

                strMsg = "Serial.ini saved."
                DisplayMessage(strMsg, vbInformation, "Attention")
            Else
                ' On cancel the mnemonics stay unset. StageError skips the version query, and the
                ' function returns False.
                State.StageError = True
            End If
        End If
        '***********************************************************************************************

        If Not State.StageError Then
            strReturn = SerialReport(SerialMotion.VE)

            If Not State.StageError Then
                blnSuccess = True

                strMsg = "Serial Motion Controller: " & strReturn
                blnLogToFile = False
                blnBullet = False
                blnIndent = False
                LogActivity(strMsg, blnLogToFile, blnBullet, blnIndent, State.LogTextColour)

                State.StageError = False
            Else
                strMsg = "Error initialising motion:" & strReturn
                DisplayMessage(strMsg, vbOKOnly, "Error")

                strMsg = "Serial Motion Controller error."
                LogActivity(strMsg, False, False, False, Color.Red)

                blnSuccess = False
                gblProcessCancelled = True
                State.StageError = True

            End If
        End If

        InitialiseCard_Serial = blnSuccess

    End Function
    ''' <summary>
    ''' Skipped when StageError is already set, and it still returns True in that case. The order
    ''' is: zero the position, stop by halt then kill, load the stored tuning, then zero again.
    ''' </summary>
    Public Function InitialiseMotion_Serial(ByVal Axis As Short) As Boolean

        '*****************************************************************************
        InitialiseMotion_Serial = True

        If State.StageError Then Exit Function

        ResetMotion_Serial(Axis)
        If StopMotion_Serial(Axis, True) = False Then
            State.StageError = True
        ElseIf SetParameters_Serial(Axis, 0, 0, 0, 0, 0, 0) Then
            ResetMotion_Serial(Axis)
        End If
    End Function

    ''' <summary>
    ''' The parameters are ByRef. When all six are zero, the caller's own variables are overwritten
    ''' with the stored AxisParameters values. The function always returns True.
    ''' </summary>
    Public Function SetParameters_Serial(ByRef Axis As Short, ByRef Speed As Double, ByRef Accel As Double, ByRef Prop As Short, ByRef Integral As Short, ByRef Diff As Short, ByRef IntegralLimit As Short) As Boolean

        SetParameters_Serial = True

        With AxisParameters(Axis)

            'this only changes parameters if parameter is set to 0.
            If Speed = 0 And Accel = 0 And Prop = 0 And Integral = 0 And Diff = 0 And IntegralLimit = 0 Then
                Speed = .RPM
                Accel = .rpsps
                Prop = .kp
                Integral = .ki
                Diff = .kd
                IntegralLimit = .ILimit

            Else
                'leave parameters as they are.

            End If

        End With

        '***********************************************************

        SerialCommand(CStr(Axis + 1) & "," & SerialMotion.SA & "," & Accel)
        ' Command format is "<axis+1>,<mnemonic>,<value>". For example, Axis 0 with mnemonic SV
        ' and speed 300 sends "1,SV,300".
        SerialCommand(CStr(Axis + 1) & "," & SerialMotion.SV & "," & Speed) '   ' Velocity
        SerialCommand(CStr(Axis + 1) & "," & SerialMotion.SP & "," & CStr(Prop)) '   ' KP
        SerialCommand(CStr(Axis + 1) & "," & SerialMotion.SI & "," & CStr(Integral))  '  ' KI
        SerialCommand(CStr(Axis + 1) & "," & SerialMotion.SD & "," & CStr(Diff)) '   ' KD
        SerialCommand(CStr(Axis + 1) & "," & SerialMotion.SL & "," & CStr(IntegralLimit)) '   ' Integral limit
        SerialCommand(CStr(Axis + 1) & "," & SerialMotion.SB & "," & CStr(AxisParameters(Axis).td))   ' SB time base

    End Function

    ''' <summary>
    ''' Axes are zero-based in the program and one-based on the wire, so Axis 2 is sent as "3".
    ''' </summary>
    Public Function SetMotionTarget_Serial(ByVal Axis As Short, ByVal steps As Integer) As Boolean

        SetMotionTarget_Serial = False

        SetMotionTarget_Serial = SerialCommand(CStr(Axis + 1) & "," & SerialMotion.MT & "," & CStr(steps))


    End Function

    Public Function StartMotion_Serial(ByVal Axis As Short) As Boolean

        StartMotion_Serial = False

        StartMotion_Serial = SerialCommand(CStr(Axis + 1) & "," & SerialMotion.MS)

    End Function
    Public Function StopMotion_Serial(ByVal Axis As Short, ByRef KillMotion As Boolean) As Boolean

        StopMotion_Serial = False

        ' A kill sends halt and then kill, and clears StopMode. Otherwise only halt is sent and
        ' StopMode is set. The result is that of the last command sent.
        If KillMotion Then

            AxisParameters(Axis).StopMode = False
            StopMotion_Serial = SerialCommand(CStr(Axis + 1) & "," & SerialMotion.MH)
            StopMotion_Serial = SerialCommand(CStr(Axis + 1) & "," & SerialMotion.MK)

        Else

            AxisParameters(Axis).StopMode = True
            StopMotion_Serial = SerialCommand(CStr(Axis + 1) & "," & SerialMotion.MH)


        End If


    End Function
    Public Function ResetMotion_Serial(ByVal Axis As Short) As Boolean

        ResetMotion_Serial = False

        ResetMotion_Serial = SerialCommand(CStr(Axis + 1) & "," & SerialMotion.MZ)

    End Function
    Public Function ReadPosition_Serial(ByVal Axis As Short) As Integer


        ' Val parses only the leading numeric part of the reply, so an empty or non-numeric reply
        ' reads as 0.
        ReadPosition_Serial = Val(SerialReport(CStr(Axis + 1) & "," & SerialMotion.TP))

    End Function

    Public Function ReadAxisStatus_Serial(ByVal Axis As Short) As Short

        Dim strReturn As String

        strReturn = SerialReport(CStr(Axis + 1) & "," & SerialMotion.TS)
        ' CShort("") would throw, so an empty reply is read as status 0. A non-empty, non-numeric
        ' reply still throws.
        If strReturn = "" Then strReturn = "0"

        ReadAxisStatus_Serial = CShort(strReturn)

    End Function

    Public Function ReadVelocity_Serial(ByVal Axis As Short) As Integer

        ReadVelocity_Serial = Val(SerialReport(CStr(Axis + 1) & "," & SerialMotion.TV))

    End Function

    Public Function ReadCommand_Serial(ByVal Axis As Short) As Integer

        ReadCommand_Serial = Val(SerialReport(CStr(Axis + 1) & "," & SerialMotion.TC))

    End Function
    Public Function ReadTarget_Serial(ByVal Axis As Short) As Integer

        ReadTarget_Serial = Val(SerialReport(CStr(Axis + 1) & "," & SerialMotion.TT))

    End Function
    Public Function CheckMotion_Serial(ByVal Axis As Short) As Byte

        CheckMotion_Serial = 0

        If SerialMotion.TS <> "" Then
            Dim MotionStatus As Byte = Val(SerialReport(CStr(Axis + 1) & "," & SerialMotion.TS))
        End If

    End Function

    Public Function IsWithinDeadBand_Serial(ByVal Axis As Short, ByRef Target As Integer, ByRef Deadband As Integer) As Boolean

        IsWithinDeadBand_Serial = False

        ' Both sides are made absolute, so the sign of Deadband does not matter. The comparison is
        ' strict: with a deadband of 5, an error of -4 is within and an error of 5 is not.
        If Math.Abs(Val(SerialReport(CStr(Axis + 1) & "," & SerialMotion.TE))) < Math.Abs(Deadband) Then IsWithinDeadBand_Serial = True

    End Function
    Public Function ReadFollowingError_Serial(ByVal Axis As Short) As Short

        ReadFollowingError_Serial = Val(SerialReport(CStr(Axis + 1) & "," & SerialMotion.TE))

    End Function


    ''' <summary>
    ''' Appends a carriage return, then reads and discards every reply byte up to and including the
    ''' terminator code in SerialMotion.ST. It returns True when it sees the terminator, and False
    ''' when ReadByte times out first.
    ''' </summary>
    Function SerialCommand(ByVal WriteString As String) As Boolean
        Dim NeedChar As Byte
        SerialCommand = False

        frmMainMenu.SerialPort1.Write(WriteString & Chr(13))

        Try
            While True
                NeedChar = frmMainMenu.SerialPort1.ReadByte
                If NeedChar = SerialMotion.ST Then
                    Exit While
                End If
            End While
        Catch ex As TimeoutException
            Exit Function
        End Try
        '//////////////////////////////////////////////////////////////
        SerialCommand = True

    End Function


    ''' <summary>
    ''' Collects reply bytes until the terminator. Carriage returns, line feeds and the terminator
    ''' itself are left out. For example, the bytes "1", "2", "0", CR and then the terminator give
    ''' "120". When ReadByte times out before the terminator, the reply is "" and StageError is set.
    ''' </summary>
    Function SerialReport(ByVal CommandString As String) As String
        Dim NeedChar As Byte
        Dim Bin As String
        SerialReport = ""
        Bin = ""
        NeedChar = Nothing
        '//////////////////////////////////////////////////////////////

        frmMainMenu.SerialPort1.Write(CommandString & Chr(13))

        Try
            While True
                NeedChar = frmMainMenu.SerialPort1.ReadByte
                If NeedChar = SerialMotion.ST Then
                    Exit While
                End If
                If NeedChar <> 10 And NeedChar <> 13 Then Bin = Bin & Chr(NeedChar) '//remember most serial strings start with a "
            End While
        Catch ex As TimeoutException
            Bin = ""
            State.StageError = True
        End Try
        '//////////////////////////////////////////////////////////////

        '************************************************************************
        'necessary to flush the input serial port buffer after every serial string report.
        'It appears that the serial port "hiccups" during internet banking sessions
        'and the serial buffer accumulates reports that are many
        'seconds old. This necessitates clearing the input buffer before each call to retrieve motor information.
        'When the input buffer accumulates a certain number of strings that cannot be read fast enough,
        'the program crashes.
        ClearSerialPortBuffer()

        '************************************************************************

        SerialReport = Bin

    End Function


End Module
