Imports System.IO.Ports

''' <summary>
''' Every calibrator shares frmMainMenu.SerialPort1, so opening one closes the link to any other and
''' reuses the port object.
''' </summary>
Module mod_Calibrators

    ' Calibrator Types
    ' ----------------
    ' (None)
    ' Mettler
    ' Sartorius
    ' Depth
    ' Keithley
    ' Serial Port (Others)

    Public Function OpenSerialPort(ByRef CalibratorType As String) As Boolean
        ' Temp stays empty when no reply is read, as with "(None)" where no query is sent, so the
        ' result is then False and "not connected" is logged.
        Dim Temp As String = ""
        ' Any exception while configuring, opening or querying the port is caught below and leaves
        ' this False.
        Dim ReturnCode As Boolean = False
        Try


            ' Close the serialport
            If frmMainMenu.SerialPort1.IsOpen = True Then frmMainMenu.SerialPort1.Close()

            ' Set the serial port for communication
            frmMainMenu.SerialPort1.PortName = "COM" & Setup.SerialPort

            ' Update the baud rate communications
            If Setup.SerialPortSettings = "(Default)" Then

                ' Baud rate depends on calibrator in use
                Select Case CalibratorType
                    ' An unlisted type such as "(None)" keeps whatever settings the port already
                    ' had.
                    Case "Mettler"
                        frmMainMenu.SerialPort1.BaudRate = 2400
                        frmMainMenu.SerialPort1.Parity = Parity.Even
                        frmMainMenu.SerialPort1.DataBits = 7
                        frmMainMenu.SerialPort1.StopBits = StopBits.One
                        frmMainMenu.SerialPort1.DiscardNull = False
                    Case "Sartorius"
                        frmMainMenu.SerialPort1.BaudRate = 1200
                        frmMainMenu.SerialPort1.Parity = Parity.Odd
                        frmMainMenu.SerialPort1.DataBits = 7
                        frmMainMenu.SerialPort1.StopBits = StopBits.One
                        frmMainMenu.SerialPort1.DiscardNull = False
                    Case "Depth"
                        frmMainMenu.SerialPort1.BaudRate = 2400
                        frmMainMenu.SerialPort1.Parity = Parity.None
                        frmMainMenu.SerialPort1.DataBits = 8
                        frmMainMenu.SerialPort1.StopBits = StopBits.One
                        frmMainMenu.SerialPort1.DiscardNull = False
                    Case "Keithley"
                        frmMainMenu.SerialPort1.BaudRate = 2400
                        frmMainMenu.SerialPort1.Parity = Parity.None
                        frmMainMenu.SerialPort1.DataBits = 8
                        frmMainMenu.SerialPort1.StopBits = StopBits.One
                        ' Only Keithley sets Handshake, so other types keep whatever handshake the
                        ' port last had.
                        frmMainMenu.SerialPort1.Handshake = Handshake.XOnXOff
                        frmMainMenu.SerialPort1.DiscardNull = False
                    Case "Serial Port" ' General Purpose Serial Port
                        frmMainMenu.SerialPort1.BaudRate = 9600
                        frmMainMenu.SerialPort1.Parity = Parity.None
                        frmMainMenu.SerialPort1.DataBits = 8
                        frmMainMenu.SerialPort1.StopBits = StopBits.One
                        frmMainMenu.SerialPort1.DiscardNull = False
                End Select

            Else
                ' The default setting for the serial port are overridden by the user settings
                frmMainMenu.SerialPort1.BaudRate = ReadRecord(Setup.SerialPortSettings, 1, ";")
                ' The override is ";"-separated: field 1 baud rate, field 3 data bits, field 4
                ' stop bits. Field 2 is not read and parity is always None. For example,
                ' "9600;x;8;1" gives 9600 baud, 8 data bits and StopBits value 1.
                frmMainMenu.SerialPort1.Parity = Parity.None
                frmMainMenu.SerialPort1.DataBits = ReadRecord(Setup.SerialPortSettings, 3, ";")
                frmMainMenu.SerialPort1.StopBits = ReadRecord(Setup.SerialPortSettings, 4, ";")

            End If

            ' Older depth gauge controllers require this
            frmMainMenu.SerialPort1.RtsEnable = True
            ' These are applied after the default or override settings, so they hold in both
            ' cases.
            frmMainMenu.SerialPort1.DtrEnable = False

            ' Open the serial port
            frmMainMenu.SerialPort1.Open()
            LogActivity("Serial Port " & frmMainMenu.SerialPort1.PortName, False, False, False, State.LogTextColour)

            ' Display message if the calibrator is selected
            If CalibratorType <> "(None)" Then LogActivity("Looking for " & CalibratorType & " calibrator...   ", False, False, False, State.LogTextColour)

            ' Reads the unique ID of the calibrator (ensures that a specific calibrator is present and attached to the Serial Port)
            Select Case CalibratorType
                ' The number passed to ReadSerialPort does not change how it reads. Any reply
                ' containing CR, LF or Chr(3) is accepted.
                Case "Mettler"
                    WriteSerialPort("ID", 2)
                    Temp = ReadSerialPort(2) ' CR Terminated  'Use CRLF if port not opened & closed first
                Case "Sartorius"
                    WriteSerialPort(Chr(27) & "x1_", 2)
                    Temp = ReadSerialPort(2) ' CR Terminated
                Case "Depth"
                    ' Code 0 sends one character every 50 ms with no terminator. For these seven
                    ' characters that is about 0.35 s, plus the 0.2 s that follows every write.
                    WriteSerialPort("xVE0123", 0)
                    Temp = ReadSerialPort(1) ' CRLF Terminated
                Case "Keithley"
                    ' The preset is sent before *IDN? so the identity reply is the only thing
                    ' read.
                    WriteSerialPort(":SYSTem:PRESet", 1)
                    WriteSerialPort("*IDN?", 1)
                    Temp = ReadSerialPort(2) ' CR Terminated
                Case "Serial Port" ' General Purpose Serial port - attempted to get version of SW on COM port instrument
                    WriteSerialPort("VE", 2)
                    ' This adds 0.1 s to the 0.5 s that ReadSerialPort already waits.
                    Wait(0.1)
                    Temp = ReadSerialPort(1) ' CRLF Terminated
            End Select

            ' Check the returned string from the calibrator to see if it is valid
            If Setup.SerialPortSettings = "(Default)" Then
                Select Case CalibratorType
                    Case "Mettler"
                        If Mid(Temp, 1, 1) <> "S" Then Temp = ""
                    Case "Sartorius"
                        ' Mid is 1-based, so this compares characters 5 and 6 of the reply.
                        If Mid(Temp, 5, 2) <> "BP" Then Temp = ""
                    Case "Depth"
                        If Mid(Temp, 1, 1) <> "V" Then Temp = ""
                    Case "Keithley"
                        If Mid(Temp, 1, 1) <> "K" Then Temp = ""
                    ' Any reply is accepted for the general purpose port.
                    Case "Serial Port" 'General purpose COM port
                End Select
            End If

            ' The "Invalid" prefix comes from ReadSerialPort when the reply had no terminator.
            If Temp <> "" And Left(Temp, 7) <> "Invalid" Then
                ReturnCode = True
                LogActivity(CalibratorType & " connected: " & Temp, False, False, False, State.LogTextColour)
            Else
                LogActivity(CalibratorType & " not connected. ", False, False, False, State.LogTextColour)
            End If

            ' Clear serial line
            ClearSerialPortBuffer()

        Catch

        End Try

        ' Return status of calibrator
        Return ReturnCode

    End Function

    ''' <summary>
    ''' Terminator codes: 0 sends each character separately, 1 appends CR, and any other value
    ''' appends CRLF. The function always returns True. Write errors are not caught here.
    ''' </summary>
    Public Function WriteSerialPort(ByVal WriteString As String, ByRef Terminator As Integer) As Boolean
        Dim i As Integer
        Dim temp As String = ""
        Dim ReturnCode As Boolean = False

        LogActivity("Writing to serial port: " & WriteString, False, False, False, State.LogTextColour)

        ' Make sure the serial line is clear
        ClearSerialPortBuffer()

        Select Case Terminator
            Case 0 ' Send one character at a time
                For i = 1 To Len(WriteString)
                    frmMainMenu.SerialPort1.Write(Mid(WriteString, i, 1))
                    Wait(0.05)
                Next i

            Case 1 ' CR Terminated
                frmMainMenu.SerialPort1.Write(WriteString & vbCr)

            Case Else ' All other commands terminate with CRLF
                frmMainMenu.SerialPort1.Write(WriteString & vbCrLf)

        End Select

        ' Every write waits 0.2 s so the instrument can respond before the caller reads.
        Wait(0.2)
        ReturnCode = True

        Return ReturnCode
    End Function

    ''' <summary>
    ''' This reads once after a fixed 0.5 s and does not wait for more. If an exception occurs, the
    ''' result is Nothing, which VB string comparison treats as equal to "".
    ''' </summary>
    Public Function ReadSerialPort(ByRef Terminator As Integer) As String
        Dim temp As String = ""
        Dim RetVal As String = ""
        Dim strPortContent As String = ""

        Wait(0.5)

        Try
            ' Read from the serial port
            strPortContent = frmMainMenu.SerialPort1.ReadExisting()

            If InStr(1, strPortContent, vbCr) <> 0 Then
                RetVal = strPortContent
            ElseIf InStr(1, strPortContent, vbLf) <> 0 Then
                RetVal = strPortContent
            ElseIf InStr(1, strPortContent, Chr(3)) <> 0 Then
                RetVal = strPortContent
            Else
                ' The bars make an empty or whitespace reply visible in the log.
                RetVal = "Invalid |" & strPortContent & "|"
            End If

            Wait(0.01)

            ClearSerialPortBuffer()

            ReadSerialPort = RetVal
            LogActivity("Serial port read: " & RetVal & " ", False, False, False, State.LogTextColour)

        Catch

        End Try

    End Function
    Public Function ReadDepthCalibrator() As Double
        ' Purpose:          Reads the value from the Depth calibrator and returns it in microns

        Dim strInput As String = ""
        Dim NewValue As Double = 0.0
        Dim strCalibrator As String = ""

        ' Allow instrument to settle
        Wait(1)

        ' Use value from the calibrator if it is present
        If State.CalibratorPresent = True Then
            WriteSerialPort("xPM0123", 0)
            Wait(0.5) ' Longer delay as it seems to take a while for the megohm-meter to settle

            strCalibrator = ReadSerialPort(1)
            ' Short replies give 0. An "Invalid" reply also gives 0, because Val returns 0 for
            ' text that does not start with a number.
            If Len(strCalibrator) > 4 And strCalibrator <> "" Then

                ' LISA indenters use the raw reading. Others are scaled, so a reading of 12.5 with
                ' a factor of 2 gives 25.
                If Test.IndenterType = "LISA" Then
                    NewValue = Val(strCalibrator)
                Else
                    ' Depth gauge value is to be localised by the calibration  value entered in setup 
                    NewValue = Val(strCalibrator) * Setup.CalibratorDepthCal
                End If
            Else
                NewValue = 0.0
            End If

            ' Enter value manually if the calibrator is not attached to the serial port
        Else
            ' Cancel or an empty entry sets gblProcessCancelled and returns 0. Callers must check
            ' the flag, since 0 is also a valid reading.
            strInput = InputBox("Enter Calibrator Reading: ", "Depth Calibration ")
            If strInput = "" Then
                gblProcessCancelled = True
            Else

                If Test.IndenterType = "LISA" Then
                    NewValue = Val(strInput)
                Else
                    ' Depth gauge value is to be localised by the calibration  value entered in setup 
                    NewValue = Val(strInput) * Setup.CalibratorDepthCal
                End If
            End If

        End If

        ReadDepthCalibrator = NewValue

    End Function
    ''' <summary>
    ''' Returns 0 when a calibrator is present but the type is neither Mettler nor Sartorius, or
    ''' when no reply contains "g".
    ''' </summary>
    Public Function ReadForceCalibrator() As Double
        ' Purpose:                           Reads the force from the calibrator and returns it (in Newtons)
        ' Time for Sartorius and Mettler weight balance to settle is dependent on the mass
        ' Sartorius can take up to 40 seconds to settle

        Dim strInput As String = ""
        Dim TempString As String = ""
        Dim NewValue As Double = 0.0
        Dim Retries As Integer

        ' Allow instrument to settle
        Wait(1)

        ' Use value from the calibrator if it is present
        If State.CalibratorPresent = True Then

            Select Case Setup.CalibratorType
                Case "Mettler"

                    TempString = ""
                    Retries = 0
                    ' Each attempt takes about 0.8 s (0.2 + 0.1 + 0.5 + 0.01), so 100 attempts
                    ' take roughly 80 s before giving up with 0.
                    Do While Retries < 100 'This loop added 20040825 V10.2                              
                        WriteSerialPort("SI", 2)
                        Wait(0.1)
                        TempString = ReadSerialPort(2)
                        If InStr(1, TempString, "g") > 0 Then
                            ' The length runs past the "g". Val skips spaces and stops at the
                            ' first character that is not part of a number, so the unit is
                            ' ignored.
                            NewValue = Val(Mid(TempString, 3, InStr(1, TempString, "g") - 1)) * Setup.CalibratorMassCal
                            Exit Do
                        End If
                        Retries = Retries + 1
                    Loop

                Case "Sartorius"

                    TempString = ""
                    Retries = 0
                    Wait(1)

                    ' A failed attempt waits 5 s more, so 50 attempts take about 285 s. This
                    ' covers the balance settling time noted above.
                    Do While Retries < 50 'This loop added 20040825 V10.2 allows balance to settle
                        WriteSerialPort(Chr(27) & "P", 2)
                        TempString = ReadSerialPort(2)
                        If InStr(1, TempString, "g") > 0 Then
                            ' Parsing starts at character 2 here and at character 3 for Mettler.
                            NewValue = Val(Mid(TempString, 2, InStr(1, TempString, "g") - 1)) * Setup.CalibratorMassCal
                            Exit Do
                        Else
                            Wait(5)
                        End If
                        Retries = Retries + 1
                    Loop

            End Select

            ' Enter value manually if the calibrator is not attached to the serial port
        Else
            strInput = InputBox("Enter Calibrator Reading: ", "Force Calibration")
            If strInput = "" Then
                gblProcessCancelled = True
            Else
                ' Manual force entries are always scaled, with no LISA exception as in the depth
                ' reading.
                NewValue = Val(strInput) * Setup.CalibratorMassCal
            End If

        End If

        ReadForceCalibrator = NewValue

    End Function
    ''' <summary>
    ''' There is no settle wait and no calibration scaling. The instrument reading is returned as
    ''' read.
    ''' </summary>
    Public Function ReadKeithleyCalibrator() As Double
        ' Purpose:          Reads the voltage from the Keithley calibrator and returns it

        Dim strInput As String = ""
        Dim NewValue As Double = 0.0
        Dim strCalibrator As String = ""

        ' Use value from the calibrator if it is present
        If State.CalibratorPresent = True Then
            WriteSerialPort(":MEASURE:VOLT:DC?", 1)
            strCalibrator = ReadSerialPort(2)
            ' Replies of one character or less give 0.
            If Len(strCalibrator) > 1 And strCalibrator <> "" Then
                NewValue = Val(strCalibrator)
            Else
                NewValue = 0.0
            End If

        Else
            strInput = InputBox("Enter Calibrator Reading: ", "Keithley Calibrator ")
            If strInput = "" Then
                gblProcessCancelled = True
            Else
                NewValue = Val(strInput)
            End If
        End If

        ' Return the voltage value
        ReadKeithleyCalibrator = NewValue

    End Function

End Module
