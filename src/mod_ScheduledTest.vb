' Runs one scripted indentation on the instrument and returns True unless it was cancelled by the
' user or by an error. ScheduledTest first moves the stage to this indentation's layout position.
' It then reads the acquisition script row by row. An "IC" row tares the sensors, approaches the
' surface, may start a scratch and records the first point. Every other row ramps force or depth
' to a setpoint and records loading, hold, scratch, wear and unloading points through ReadSensors
' and LogData. The shared flags gblProcessCancelled and gblUserCancelled gate each phase, so a
' failure in one step makes later steps fall through and ends the row loop. After the script, the
' indenter is retracted or a pull-off is recorded, the scratch stage returns to its start,
' acoustic emission counting stops and the calibrator port is closed.
Imports Microsoft.VisualBasic.Compatibility

Partial Module mod_ScheduledTest
    ''' <summary>
    ''' Works on the global Test, Setup and State settings, the layout array and the script file.
    ''' IndentationNumber picks the layout column and turns on first-indentation-only behaviour such
    ''' as the scratch prescan. The function never assigns it, even though it is passed ByRef. The
    ''' return value is worked out again at the end from both cancel flags.
    ''' </summary>
    Public Function ScheduledTest(ByRef IndentationNumber As Integer) As Boolean

        ' Receives the choice returned by ProcessError in the error handler; it is compared with
        ' vbIgnore to pick between skipping the failed statement and retrying it.
        Dim ActiveAction As Single
        Dim ActuatorZSetting As Single
        Dim CalibratorVoltage As Single
        Dim ClockCalibrator As Single
        Dim CounterContactPoints As Integer
        Dim CounterReadingsHold As Single
        Dim CounterReadingsLoad As Integer
        Dim CounterReadingsUnload As Integer
        Dim CounterSampleNumber As Integer
        Dim CounterScratchPasses As Single
        Dim CounterScratchPrescanCalibrationPoints As Single
        Dim CounterScratchReadings As Integer
        Dim CounterScratchWearPasses As Single
        Dim HoldConstantSetting As Single
        Dim IncidentArray As Single
        Dim InitialContactForce As Single
        Dim LoadIncrementSetting As Single
        Dim LoadIncrementTime As Single
        Dim LoggingDepth As Boolean
        Dim LoggingForce As Boolean
        Dim MoveStatus As String
        Dim NumberOfForceReadings As Single
        Dim OptionRangeValue As Single
        Dim ParameterMaximum As Single
        Dim ParameterPickOffSetting As Single
        ' Reader over the acquisition script. It stays Nothing when the file is missing or a
        ' cancel is already pending, and the row loop that reads it runs only when neither flag is
        ' set.
        Dim reTestScript As System.IO.StreamReader
        Dim ScratchLengthDone As Single
        Dim ScratchRange As Single
        Dim ScratchTimeCounter As Single
        Dim SecondsCounterLoad As Single
        Dim SecondsElapsed As Single
        Dim StartCalibratorPosition As Single
        Dim StartPositionIndex As Single
        Dim StartPositionScratch As Single
        ' Clock time taken just before each load-step ramp, so the ramp's duration can be stored
        ' in whole seconds.
        Dim StartTime As Date
        Dim StopWatchScratch As Single
        Dim TestLoadSteps As Single
        Dim textline As String


        ' Any runtime error below jumps to procErr, which ramps force to zero before asking
        ' ProcessError what to do.
        On Error GoTo procErr

        ' A local copy, because an IC row and the high-range switch both overwrite it. The
        ' load-ramp validity check still compares against the Test value itself, not this copy.
        InitialContactForce = Test.AcquisitionInitialContactForce
        NumberOfForceReadings = 1000

        '   Initialise counters
        CounterScratchPasses = 0

        'Initialise variables
        TestLoadSteps = 0

        'prepare  steps
        If Test.AcquisitionUnloadOnIncrements Then
            ' Total step count. It is used only as the progress-bar maximum and to choose the
            ' compact display above 100 steps. When the test unloads after each increment, each of
            ' the N increments carries D decrements: N=5 and D=3 give 5 + 5*3 = 20. Otherwise the
            ' total is 5 + 3 = 8.
            TestLoadSteps = Test.AcquisitionNumberOfIncrements + (Test.AcquisitionNumberOfIncrements * Test.AcquisitionNumberOfDecrements)
        Else
            TestLoadSteps = Test.AcquisitionNumberOfIncrements + Test.AcquisitionNumberOfDecrements
        End If


        ' Header block in the activity log for this indentation: a banner, the indentation number,
        ' the data file and the step total.
        Call LogActivity("********************************************************************************", , , True, State.LogTextColour)
        Call LogActivity("Indentation No.: " & IndentationNumber, , , True, State.LogTextColour)
        Call LogActivity("Data file: " & State.TestDataFile, , , , State.LogTextColour)
        Call LogActivity("Total number of load steps: " & TestLoadSteps, , , , State.LogTextColour)

        ' Cleared here so that each failure branch below can append its own message with a
        ' trailing newline. Cancel messages replace the text outright instead of appending to it.
        State.TestReturnCode = ""
        StartPositionScratch = 0
        StartPositionIndex = 0
        ' SoftwareCurrentActivity switches to ThermalDrift during the contact hold and back again,
        ' and is set to Idle on every normal exit.
        State.SoftwareCurrentActivity = "StaticTest"
        ' Only the process flag is reset at entry. A user cancel still pending from earlier makes
        ' every guarded phase below skip, and the function then returns False.
        gblProcessCancelled = False
        '   Move the stage to the correct layout position and set its current coordinate variables
        If Test.IndenterType <> "ForceCal" And Test.IndenterType <> "DepthCal" And Test.IndenterType <> "LISA" Then
            ' Calibration runs (ForceCal, DepthCal, LISA) stay where the stage is. Other indenter
            ' types move to layout columns 1 to 3 of this indentation before anything else. The
            ' log line after prints the resulting State coordinates beside the layout values.
            Call LayoutFileMove(IndentationNumber, garrLayout(1, IndentationNumber), garrLayout(2, IndentationNumber), garrLayout(3, IndentationNumber), Test.PositionAutoFind, False)
        End If
        Call LogActivity("Stage moved to coordinates: " & State.CurrentX & "(" & garrLayout(1, IndentationNumber) & "), " & State.CurrentY & "(" & garrLayout(2, IndentationNumber) & "), " & State.CurrentZ, , , , State.LogTextColour)


        ' Raw sensor voltages from before any taring, kept in the log for reference.
        Call LogActivity("Force sensor: " & VB6.Format(ForceSensor.VoltsSensor, "###0.000V") & " Depth sensor: " & VB6.Format(DepthSensor.VoltsSensor, "###0.000V"), , , , State.LogTextColour)

        'Choose scratch start position
        Select Case Test.ScratchDirection
            ' StartPositionScratch is the stage coordinate on the scratch axis before any scratch
            ' motion. The return move after the test uses it to bring the stage back. An
            ' unrecognised direction leaves it at zero.
            Case "Back", "Forward"
                StartPositionScratch = State.CurrentY   'Y axis scratch selected
            Case "Left", "Right"
                StartPositionScratch = State.CurrentX   'X axis scratch selected
        End Select

        ' The script is opened only when nothing is cancelled. The first ReadLine consumes the
        ' opening row, so the row loop starts processing at the second line of the file.
        If gblProcessCancelled = False And gblUserCancelled = False Then
            If My.Computer.FileSystem.FileExists(Test.AcquisitionScriptFile) = True Then
                reTestScript = My.Computer.FileSystem.OpenTextFileReader(Test.AcquisitionScriptFile)
                textline = reTestScript.ReadLine
            Else
                ' Without a script the process flag is set. This makes the delay, port and
                ' acquisition blocks all skip, and the function returns False.
                reTestScript = Nothing
                Call LogActivity("Script file not found: " & Test.AcquisitionScriptFile, , False, , Color.Red)
                State.TestReturnCode = "Script file error." & vbNewLine
                gblProcessCancelled = True
            End If
        Else
            reTestScript = Nothing
        End If

        If gblProcessCancelled = False And gblUserCancelled = False Then
            State.SoftwareCurrentActivity = "StaticTest"

            '   If required wait for specified position delay time to expire
            If Test.PositionDelay > 0 Then
                ' SecondsElapsed counts down from the configured position delay in one-second
                ' waits, with the instrument timer disabled meanwhile. A delay of 2.5 runs three
                ' passes (2.5, 1.5, 0.5), because the loop stops once the count is not above zero.
                SecondsElapsed = Test.PositionDelay
                Call InstrumentTimer("Disabled")
                Call LogActivity("Waiting for indentation delay of " & SecondsElapsed & " secs to expire...", , , , State.LogTextColour)

                Do While SecondsElapsed > 0
                    'Show on progressbar
                    If Test.PositionDelay > 2 Then
                        ' The settling progress bar is shown only for delays longer than 2
                        ' seconds; shorter delays wait without any display.
                        Call ShowProgress(0, SecondsElapsed, Test.PositionDelay, 0, 0, "Position delay", "Waiting for stage motion settling time : " & VB6.Format(Test.PositionDelay, "###0.0"))
                    End If
                    SecondsElapsed = SecondsElapsed - 1
                    Call Wait(1)
                    Application.DoEvents()
                    ' A user cancel here only cuts the wait short. Both flags are cleared straight
                    ' after the loop, so the test still continues.
                    If gblUserCancelled = True Then
                        Exit Do
                    End If
                Loop
                gblUserCancelled = False
                gblProcessCancelled = False
                Call ShowProgress()
                Call InstrumentTimer("Enabled")
            Else
                'If no position delay wait a moment anyway to prevent EMI
                Call Wait(0.5)
            End If
        End If

        'Open ComPort for calibrator
        If gblProcessCancelled = False Then
            ' The calibrator serial port is opened only for calibration runs: ForceCal uses the
            ' port type from Setup, and DepthCal or LISA use the Depth port.
            ' State.CalibratorPresent then decides three things: whether setpoints are sent over
            ' serial or asked from the user, and whether the port is closed at the end.
            If Test.IndenterType = "ForceCal" Then
                State.CalibratorPresent = OpenSerialPort(Setup.CalibratorType)
            End If
            If Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA" Then
                State.CalibratorPresent = OpenSerialPort("Depth")
            End If
        End If


        '   ******************************************* Initialisation phase *************************************************
        If gblProcessCancelled = False And gblUserCancelled = False Then
            ' Resets the data array, the text display and the per-run values. CounterReadingsLoad
            ' and CounterReadingsUnload start at 1, so their first increment reaches 2. That is
            ' the value that triggers the one-time "Logging data for ..." messages.
            Call ResetDataFileArray()
            frmData.txtData.Text = "Mode      Force(mN) Depth(um)"
            CounterSampleNumber = 0
            ForceSensor.ValuePresent = 0
            DepthSensor.ValuePresent = 0
            OptionSensor.ValuePresent = 0
            ForceSensor.ValueMaximum = 0
            DepthSensor.ValueMaximum = 0
            State.AnalysisCreepDepth = 0
            State.AnalysisCreepTime = 0
            State.TestForceApplication = ""
            CounterReadingsLoad = 1
            CounterReadingsUnload = 1
            CounterReadingsHold = 0
            CounterScratchWearPasses = 0
            LoadIncrementSetting = 0
            StartCalibratorPosition = 0
            ' MoveStatus carries the last RampApply result from row to row. A "Cancelled" status
            ' ends the row loop just like a user cancel.
            MoveStatus = "Valid"
            ' LoggingForce is set when the force range is switched up for an over-range test. It
            ' tells the end of the function to restore the configured force range.
            LoggingForce = False
            LoggingDepth = False

            ' One pass per script row, until the end of the stream or any cancel. DoEvents lets
            ' the UI run, so the cancel button can set gblUserCancelled between rows.
            Do While gblProcessCancelled = False And gblUserCancelled = False
                Application.DoEvents()
                If reTestScript.EndOfStream Then Exit Do
                textline = reTestScript.ReadLine

                ' If present ignore entire line starting with a quotation mark
                If InStr(1, textline, ",", CompareMethod.Binary) > 0 And Not (Mid(textline, 1, 1) = "'") Then
                    State.TestForceApplication = ReadRecord(textline, 1, ",")

                    ' For long schedules the progress bar is updated once per row here. The
                    ' detailed per-step displays further down only run for schedules under 100
                    ' steps.
                    If TestLoadSteps > 100 Then
                        Call ShowProgress(, CounterScratchPasses, TestLoadSteps, , , "Scheduled Test", State.TestForceApplication & " please wait...")
                    End If

                    ' Val returns 0 for text that does not start with a number, so a missing or
                    ' non-numeric field 2 means no hold and no dwell time.
                    HoldConstantSetting = Val(ReadRecord(textline, 2, ","))
                    ' With DepthCal or LISA on fitted hardware, the setpoint is simply the layout
                    ' maximum in column 4, and fields 3 and 4 are not read.
                    If (Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA") And Setup.InstrumentHardwareFitted Then
                        LoadIncrementSetting = garrLayout(4, IndentationNumber)
                    Else
                        OptionRangeValue = Val(ReadRecord(textline, 3, ","))
                        LoadIncrementTime = Val(ReadRecord(textline, 4, ","))
                        ' Column 4 of the layout holds the per-indentation maximum, so one script
                        ' can run at a different peak on each position.
                        ParameterMaximum = garrLayout(4, IndentationNumber)     'Sets Maximum Force for each set indent
                        Select Case Test.AcquisitionControlMethod
                            Case "Force"
                                ' Force setpoint = fraction x (maximum - contact) + contact, so
                                ' fraction 0 gives the contact force and 1 gives the maximum.
                                ' Example: maximum 100, contact 0.1 and fraction 0.5 give 0.5*99.9
                                ' + 0.1 = 50.05. A result whose magnitude is below the contact
                                ' force is replaced by the contact force, with a warning.
                                If Math.Abs(OptionRangeValue * (ParameterMaximum - InitialContactForce) + InitialContactForce) < Math.Abs(InitialContactForce) Then
                                    LoadIncrementSetting = InitialContactForce
                                    Call LogActivity("Warning: Requested load < Initial contact.", , False, True, State.LogTextColour)
                                Else
                                    LoadIncrementSetting = OptionRangeValue * (ParameterMaximum - InitialContactForce) + InitialContactForce
                                End If
                                ' In force control the depth target for this row is zeroed.
                                StartCalibratorPosition = 0
                            Case "Depth"
                                ' Depth target = field 4 x maximum. It is never allowed below a
                                ' floor worked out from the comparator: adjustment x tolerance /
                                ' (2 x reference volts) x depth range / gain. With a floor of 0.05
                                ' and a maximum of 2, fraction 0.5 gives 1.0. Fraction 0.01 gives
                                ' 0.02, which is raised to 0.05. LoadIncrementSetting keeps its
                                ' previous value on these rows.
                                If Math.Abs(LoadIncrementTime * ParameterMaximum) <= Math.Abs(DepthSensor.ControlMethodAdjustment * (Val(Actuator.ComparatorTolerance) / (2 * Setup.IORefVolts)) * Val(DepthSensor.PresentRange) / Actuator.ComparatorGain) Then
                                    StartCalibratorPosition = Math.Abs(DepthSensor.ControlMethodAdjustment * (Val(Actuator.ComparatorTolerance) / (2 * Setup.IORefVolts)) * Val(DepthSensor.PresentRange) / Actuator.ComparatorGain)
                                Else
                                    StartCalibratorPosition = LoadIncrementTime * ParameterMaximum
                                End If
                            Case Else
                                ' Any other control method only shows a message. The setpoints
                                ' keep their previous values, and the row goes on to the later
                                ' blocks.
                                Call DisplayMessage("Error in control method:" & Test.AcquisitionControlMethod, vbOKOnly, "Warning")
                        End Select
                    End If

                    If gblProcessCancelled = False And gblUserCancelled = False Then

                        '***********************************************Determine which sensors require zeroing************************************************
                        If State.TestForceApplication = "IC" Then
                            State.AnalysisCreepDepth = 0
                            LoadIncrementSetting = Test.AcquisitionInitialContactForce
                            InitialContactForce = LoadIncrementSetting
                            ' Contact is always made under force control. The switch to depth
                            ' control comes later, after the depth sensor has been tared against
                            ' force.
                            Call SetAcquisitionControlMethod("Force")
                            'If scratch prescanning set maximum lateral scratch force
                            If IndentationNumber = 1 Then
                                If Test.ScratchEnable And Test.ScratchPreScan Then
                                    ParameterMaximum = Setup.StabilityForce
                                End If
                            End If

                            ' The lateral (option) channel is tared before the approach when a
                            ' scratch test has that sensor installed, and the AI channel is tared
                            ' when it is enabled.
                            If OptionSensor.SensorInstalled And Test.ScratchEnable Then
                                Call LogActivity("Set Scratch Range: " & OptionSensor.PresentRangeSwitch, , , , State.LogTextColour)
                                Call OptionSensor.Tare("Direct", "", 0, False)
                            End If

                            If Test.AcquisitionAIEnable Then
                                Call AISensor.Tare("Direct", "", 0, False)
                            End If

                            ' The whole initialisation runs only when there is a non-zero setpoint
                            ' or no hardware is fitted. If neither holds, the IC row does nothing
                            ' and the loop moves on to the next row.
                            If (LoadIncrementSetting > 0 Or StartCalibratorPosition > 0 Or (Setup.InstrumentHardwareFitted = False)) And gblProcessCancelled = False And gblUserCancelled = False Then

                                ' Range selection depends on the application. UMIS uses range A
                                ' for both sensors. IBIS and MFR use the test's configured
                                ' switches. Any other application skips the range checks and
                                ' leaves ForceSensor.SensorInitialised as it was.
                                Select Case Setup.SoftwareApplication
                                    Case "UMIS"
                                        Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA)
                                        Call DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA)
                                        ForceSensor.SensorInitialised = False
                                    Case "IBIS", "MFR"
                                        Call ForceSensor.CheckRange("Force", Test.AcquisitionForceRangeSwitch, True)
                                        ' The empty branch leaves the depth range untouched on
                                        ' indentations after the first when depth-sensor reset is
                                        ' disabled.
                                        If Test.AcquisitionDisableDepthSensorReset And IndentationNumber > 1 Then
                                        Else
                                            Call DepthSensor.CheckRange("Depth", Test.AcquisitionDepthRangeSwitch, True)
                                        End If
                                        If Test.IndenterType = "DepthCal" Then
                                            ' A DepthCal run whose parameter file has the base
                                            ' name DepthCalB overrides the depth range with range
                                            ' B.
                                            If GetBaseName(State.TestParameterFile, ".") = "DepthCalB" Then
                                                Call DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierB, True)
                                            End If
                                        End If
                                        'Check to see if test is over-ranged
                                        If ParameterMaximum > ForceSensor.SensorRange Then
                                            If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierA Then
                                                Call LogActivity("Requested max force over-range, switching to High range.", , , , State.LogTextColour)
                                                Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierB, True)
                                                If LoadIncrementSetting <= (0.9 * Setup.StabilityForce * ForceSensor.PresentRangeSwitch) Then
                                                    LoadIncrementSetting = Setup.StabilityForce * ForceSensor.PresentRangeSwitch
                                                    InitialContactForce = LoadIncrementSetting
                                                End If
                                                LoggingForce = True
                                                ForceSensor.SensorInitialised = False
                                            Else
                                                ForceSensor.SensorInitialised = False
                                            End If
                                        Else
                                            ForceSensor.SensorInitialised = False
                                        End If
                                End Select
                                Call LogActivity("Force: " & VB6.Format(ForceSensor.PresentRange, "###0.0 mN") & " Depth: " & VB6.Format(DepthSensor.PresentRange, "###0.0 um"), , , , State.LogTextColour)
                                Call LogActivity("Calibration factors: Force: " & VB6.Format(ForceSensor.PresentCalFactor, "###0.0000") & " Depth: " & VB6.Format(DepthSensor.PresentCalFactor, "###0.0000"), , , , State.LogTextColour)

                                Call LogActivity("Zero force channel. (" & VB6.Format(Actuator.ComparatorVolts, "###0.000") & " V)", , False, False, State.LogTextColour)

                                ' Force is zeroed against the test's force reference, within the
                                ' sensor's tolerance. A "Failed" result sets the process flag.
                                ' That leads to the "Unable to zero force sensor" branch, which
                                ' ends the row loop.
                                If ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, True) = "Failed" Then
                                    gblProcessCancelled = True
                                    State.TestReturnCode = State.TestReturnCode & "Error zeroing force. " & vbNewLine
                                End If
                                If gblProcessCancelled = False And gblUserCancelled = False Then
                                    If (Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA") And Setup.InstrumentHardwareFitted Then
                                        ' A zero depth-calibrator constant would be a divisor in
                                        ' the target below, so the run is stopped with a message
                                        ' instead.
                                        If Setup.CalibratorDepthCal = 0 Then
                                            Call DisplayMessage("Depth calibrator calibration constant has not been entered in setup. ", vbOKOnly, "Error")
                                            gblProcessCancelled = True
                                        Else        'Set depth cal to ramp to 95% of available stroke less working distance
                                            ' Calibrator target = the smaller of 9.5 and 0.95 x
                                            ' (the smaller of stroke minus working distance and
                                            ' depth range x switch), divided by the negated
                                            ' calibration constant. It becomes a four-digit code:
                                            ' Int(factor x target x 4096/10) + 204, clamped to
                                            ' 204..3892. A target of 5 gives 2048 + 204 = 2252. A
                                            ' positive constant makes the target negative, so the
                                            ' code clamps to 204.
                                            ActuatorZSetting = Minimum(9.5, 0.95 * Minimum(Actuator.DriverStroke - Setup.StageWorkingDistance, (DepthSensor.SensorRange * DepthSensor.PresentRangeSwitch)) / (-1 * Setup.CalibratorDepthCal))
                                            ClockCalibrator = 1
                                            CalibratorVoltage = Int(ClockCalibrator * (ActuatorZSetting * 4096 / 10)) + 204
                                            If CalibratorVoltage < 204 Then CalibratorVoltage = 204
                                            If CalibratorVoltage > 3892 Then CalibratorVoltage = 3892

                                            ' With a calibrator on serial, the code is sent as
                                            ' "xDA" plus four digits and one reply is read.
                                            ' Otherwise the user is asked to set the unclamped
                                            ' target by hand. The 2-second travel wait follows
                                            ' either way.
                                            If State.CalibratorPresent Then
                                                Call WriteSerialPort("xDA" & VB6.Format(CalibratorVoltage, "0000"), 0)
                                                Call ReadSerialPort(1)
                                            Else
                                                CalibratorVoltage = ClockCalibrator * ActuatorZSetting
                                                Call DisplayMessage("Set the Depth Calibrator to about: " & VB6.Format(CalibratorVoltage, "0.000") & vbNewLine & "and press OK when ready to continue", vbOKOnly, "Depth Calibration")
                                            End If
                                            'Allow travel time of actuator
                                            Call Wait(2)
                                        End If
                                    End If      'Calibrator setting

                                    '****************************************************Zero displacement sensor**********************************************************
                                    'If Pre-contact enabled then
                                    If Test.AcquisitionPreContact = True Then
                                        Call LogActivity("Fast Zero depth channel. (" & VB6.Format(Actuator.ComparatorVolts, "###0.000") & " V)", , False, False, State.LogTextColour)
                                        Call DepthSensor.Tare("Fast", Test.AcquisitionDReference, DepthSensor.VoltsSurface / DepthSensor.PresentRangeSwitch, False)
                                        If SurfaceApproach(LoadIncrementSetting, False, True) = False Then
                                            Call DepthSensor.Tare("Fast", Test.AcquisitionDReference, DepthSensor.VoltsSurface / DepthSensor.PresentRangeSwitch, False)
                                            gblProcessCancelled = True
                                            State.TestReturnCode = State.TestReturnCode & "Approach error. " & vbNewLine
                                        End If
                                    Else
                                        ' Without pre-contact, SurfaceApproach is called with its
                                        ' second argument True. A pending user cancel skips the
                                        ' approach, and the flag stays set, so the block that
                                        ' follows is skipped too.
                                        If gblUserCancelled = False Then
                                            'Jog the indenter to the surface
                                            If SurfaceApproach(LoadIncrementSetting, True, True) = False Then
                                                gblProcessCancelled = True
                                                State.TestReturnCode = State.TestReturnCode & "Approach error at " & VB6.Format(LoadIncrementSetting, "###0.000 ") & Test.AcquisitionControlMethod & vbNewLine
                                            End If
                                        Else        'User has elected to skip approach

                                        End If
                                    End If

                                    If gblProcessCancelled = False And gblUserCancelled = False Then
                                        ' Depth zeroing is skipped, with the sensor simply marked
                                        ' initialised, on later indentations when reset is
                                        ' disabled and on ForceCal runs. With pre-contact a
                                        ' "Surface" tare is used and the approach data are copied
                                        ' in. In force control without pre-contact, a DAC tare
                                        ' must return "Valid". Depth control does no tare here.
                                        If Test.AcquisitionDisableDepthSensorReset And IndentationNumber > 1 Then
                                            DepthSensor.SensorInitialised = True
                                        Else
                                            ' If instrument calibration mode
                                            If Test.IndenterType = "ForceCal" Then
                                                DepthSensor.SensorInitialised = True
                                            Else
                                                If Test.AcquisitionPreContact Then
                                                    If DepthSensor.Tare("Surface", Test.AcquisitionDReference, 0, False) = "Failed" Then
                                                        gblProcessCancelled = True
                                                        State.TestReturnCode = State.TestReturnCode & "Zero depth error. " & vbNewLine
                                                    End If
                                                    Call LogActivity("Logging pre-contact data... ", , , , State.LogTextColour)

                                                    'Capture data from contact buffer array
                                                    For CounterContactPoints = UBound(garrContactBuffer, 2) To 0 Step -1
                                                        ' Check for data present
                                                        If garrContactBuffer(0, CounterContactPoints) <> 0 Then
                                                            CounterScratchPrescanCalibrationPoints = UBound(garrReadData, 2) + 1
                                                            ' ReDim Preserve can only grow the last dimension,
                                                            ' which is why samples are stored as columns. Each
                                                            ' append adds one column after the current upper
                                                            ' bound.
                                                            ReDim Preserve garrReadData(30, CounterScratchPrescanCalibrationPoints)
                                                            IncidentArray = garrContactBuffer(2, CounterContactPoints)
                                                            garrReadData(0, CounterScratchPrescanCalibrationPoints) = "Approach"
                                                            garrReadData(1, CounterScratchPrescanCalibrationPoints) = garrContactBuffer(0, CounterContactPoints)
                                                            garrReadData(2, CounterScratchPrescanCalibrationPoints) = garrContactBuffer(1, CounterContactPoints)
                                                            garrReadData(3, CounterScratchPrescanCalibrationPoints) = VoltsToData(IncidentArray, DepthSensor.PresentCalFactor, DepthSensor.VoltsFilteredZero, DepthSensor.PresentRange)
                                                            'Set default analysis data
                                                            garrReadData(7, CounterScratchPrescanCalibrationPoints) = garrReadData(2, CounterScratchPrescanCalibrationPoints)
                                                            garrReadData(8, CounterScratchPrescanCalibrationPoints) = garrReadData(3, CounterScratchPrescanCalibrationPoints)
                                                        End If
                                                    Next CounterContactPoints
                                                Else
                                                    If Test.AcquisitionControlMethod = "Force" Then
                                                        If DepthSensor.Tare("DAC", Test.AcquisitionDReference, DepthSensor.TareTolerance, False) <> "Valid" Then
                                                            gblProcessCancelled = True
                                                            State.TestReturnCode = State.TestReturnCode & "Zero depth error. " & vbNewLine
                                                        End If
                                                    Else

                                                    End If
                                                End If
                                            End If  'Decision on whether normal or instrument calibration test
                                        End If

                                        '**********************************************START DATA acquisition**********************************************
                                        'If scratch is enabled set of data points to be taken at the surface
                                        If Test.ScratchEnable And gblProcessCancelled = False And gblUserCancelled = False And Test.AcquisitionNumberOfIncrements > 1 Then

                                            ' Log zero lateral force
                                            ReadSensors()

                                            Call LogActivity("Lateral Force at Contact: " & VB6.Format(OptionSensor.ValuePresent, "###0.00") & " mN ", , , , State.LogTextColour)
                                            ' Log Scratch start distance and direction
                                            Call LogActivity("Scratch tester movement: " & Test.ScratchDirection, , , , State.LogTextColour)

                                            'Determine scratch length by scratch direction
                                            Select Case Test.ScratchDirection
                                                Case "Back"
                                                    ScratchRange = Test.ScratchTraverse
                                                    StartPositionIndex = State.CurrentY ' Y axis scratch selected
                                                    If Setup.InstrumentHardwareFitted Then
                                                        ' On hardware, the axis speed is set from the
                                                        ' scratch velocity: velocity x gearbox ratio / pitch
                                                        ' x velocity factor, so 10 x 5 / 2 x 1 = 25. All
                                                        ' other axis parameters are passed back unchanged.
                                                        Call SetAxisParameters(StageToAxis("Y"), Test.ScratchVelocity * AxisParameters(StageToAxis("Y")).GearBoxRatio / AxisParameters(StageToAxis("Y")).Pitch * AxisParameters(StageToAxis("Y")).VelocityFactor, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                                                    End If
                                                    Call StartStageMovement("Y", ScratchRange, True)
                                                Case "Forward"
                                                    ScratchRange = -1 * Test.ScratchTraverse
                                                    StartPositionIndex = State.CurrentY ' Y axis scratch selected
                                                    If Setup.InstrumentHardwareFitted Then
                                                        Call SetAxisParameters(StageToAxis("Y"), Test.ScratchVelocity * AxisParameters(StageToAxis("Y")).GearBoxRatio / AxisParameters(StageToAxis("Y")).Pitch * AxisParameters(StageToAxis("Y")).VelocityFactor, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                                                    End If
                                                    Call StartStageMovement("Y", ScratchRange, True)
                                                Case "Left"
                                                    ScratchRange = -1 * Test.ScratchTraverse
                                                    StartPositionIndex = State.CurrentX ' X axis scratch selected
                                                    If Setup.InstrumentHardwareFitted Then
                                                        Call SetAxisParameters(StageToAxis("X"), Test.ScratchVelocity * AxisParameters(StageToAxis("X")).GearBoxRatio / AxisParameters(StageToAxis("X")).Pitch * AxisParameters(StageToAxis("X")).VelocityFactor, AxisParameters(StageToAxis("X")).rpsps, AxisParameters(StageToAxis("X")).kp, AxisParameters(StageToAxis("X")).ki, AxisParameters(StageToAxis("X")).kd, AxisParameters(StageToAxis("X")).ILimit, AxisParameters(StageToAxis("X")).StepWait)
                                                    End If
                                                    Call StartStageMovement("X", ScratchRange, True)
                                                Case "Right"
                                                    ScratchRange = Test.ScratchTraverse
                                                    StartPositionIndex = State.CurrentX ' X axis scratch selected
                                                    If Setup.InstrumentHardwareFitted Then
                                                        Call SetAxisParameters(StageToAxis("X"), Test.ScratchVelocity * AxisParameters(StageToAxis("X")).GearBoxRatio / AxisParameters(StageToAxis("X")).Pitch * AxisParameters(StageToAxis("X")).VelocityFactor, AxisParameters(StageToAxis("X")).rpsps, AxisParameters(StageToAxis("X")).kp, AxisParameters(StageToAxis("X")).ki, AxisParameters(StageToAxis("X")).kd, AxisParameters(StageToAxis("X")).ILimit, AxisParameters(StageToAxis("X")).StepWait)
                                                    End If
                                                    Call StartStageMovement("X", ScratchRange, True)
                                            End Select
                                        End If


                                        '***********************************************Hold at contact time for diffusion phase stability ************************************************
                                        If gblProcessCancelled = False And gblUserCancelled = False Then

                                            ' The pre-load time string is parsed as a time of day
                                            ' and turned into seconds: "00:01:30" gives 0 + 60 +
                                            ' 30 = 90. Zero means no contact hold.
                                            SecondsCounterLoad = Hour(TimeValue(Test.AcquisitionPreLoadTime)) * 60 * 60 + Minute(TimeValue(Test.AcquisitionPreLoadTime)) * 60 + Second(TimeValue(Test.AcquisitionPreLoadTime))
                                            SecondsElapsed = SecondsCounterLoad
                                            If SecondsCounterLoad <> 0 Then
                                                Call LogActivity("Contact delay...", , False, False, State.LogTextColour)
                                                ' The first progress display appears only for short
                                                ' schedules. The loop below still updates the bar
                                                ' every second, whatever the schedule length.
                                                If TestLoadSteps < 100 Then
                                                    Call ShowProgress(, SecondsElapsed, SecondsCounterLoad, , , "Contact hold", "Waiting for start delay time : " & Test.AcquisitionPreLoadTime)
                                                End If

                                                State.SoftwareCurrentActivity = "ThermalDrift"
                                                Do While SecondsElapsed > 0
                                                    Call Wait(1)
                                                    SecondsElapsed = SecondsElapsed - 1
                                                    'Show progress
                                                    Call ShowProgress(, SecondsElapsed, SecondsCounterLoad, , , "Contact Hold", "Time to wait : " & hms(SecondsElapsed))
                                                    Application.DoEvents()
                                                    If gblUserCancelled = True Then
                                                        Exit Do
                                                    End If
                                                Loop
                                                State.SoftwareCurrentActivity = "StaticTest"

                                                Call ShowProgress()
                                                ' A cancelled hold asks whether to go on. Yes clears
                                                ' both flags and the test continues. No leaves the
                                                ' user flag set, so the remaining phases skip and
                                                ' the row loop stops.
                                                If gblUserCancelled = True Then
                                                    If DisplayMessage("Proceed with test?", vbYesNo, "Contact Hold Cancelled") = vbYes Then
                                                        gblProcessCancelled = False
                                                        gblUserCancelled = False
                                                    Else
                                                        Call LogActivity("Cancelled.", , , , State.LogTextColour)
                                                        State.TestReturnCode = "Cancelled by user. "
                                                    End If
                                                End If
                                                'Set zero force and depth variables
                                                If Test.IndenterType = "ForceCal" Then
                                                    DepthSensor.SensorInitialised = True
                                                Else
                                                    If Not (Test.ScratchEnable Or Test.AcquisitionDisableDepthSensorReset And IndentationNumber > 1) Then
                                                        Call DepthSensor.Tare("DAC", Test.AcquisitionDReference, DepthSensor.TareTolerance, False)
                                                    End If
                                                End If
                                            Else        'No load hold
                                                ' Without a contact hold, only the Closed Loop
                                                ' method gets a settling wait.
                                                If Test.AcquisitionControlMethod = "Closed Loop" Then
                                                    Call Wait(Setup.SensorSettlingTime)
                                                End If
                                            End If
                                        End If

                                        '****************************************************Start acoustic emission sensor********************************************************
                                        If Test.AcquisitionAEEnable And gblProcessCancelled = False And gblUserCancelled = False Then
                                            AESensor.CounterStart()
                                            Call LogActivity("Acoustic emission counting started. ", , , , State.LogTextColour)
                                        End If      'Acoustic Emission sensor

                                        'Switch to depth control
                                        If Test.AcquisitionControlMethod = "Depth" Then
                                            If DepthSensor.Tare("DAC", "Force", DepthSensor.TareTolerance, False) = "Valid" Then
                                                If Not SetAcquisitionControlMethod("Depth") Then
                                                    State.TestReturnCode = State.TestReturnCode & "Acquisition control method error. " & vbNewLine
                                                    gblProcessCancelled = True
                                                End If
                                            Else
                                            End If
                                        End If
                                    Else
                                    End If
                                Else
                                    ' Reached when the force tare failed, or when a cancel arrived
                                    ' during calibrator setup, the approach or depth zeroing. The
                                    ' process flag is forced here, so the function returns False
                                    ' even for a user cancel.
                                    gblProcessCancelled = True
                                    Call LogActivity("Unable to zero force sensor at " & VB6.Format(IndentationNumber, "##0"), , , , State.LogTextColour)
                                    State.TestReturnCode = State.TestReturnCode & "Zero force error. " & vbNewLine
                                    Exit Do
                                End If

                                ' The Then branch is empty: only a cancel set by the steps above
                                ' triggers the log message and ends the row loop.
                                If gblProcessCancelled = False And gblUserCancelled = False Then
                                Else
                                    Call LogActivity("Unable to find zero force/depth for " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN", , , , State.LogTextColour)
                                    Exit Do
                                End If

                                State.SoftwareCurrentActivity = "StaticTest"

                                'Proceed if sensors have been set up successfully
                                ReadSensors()
                                'Start log clock if not pre-loading, or read sensor and log initial values
                                If Test.AcquisitionPreContact = False Then
                                    Call StopWatch("Start")
                                Else
                                    ' CounterScratchPrescanCalibrationPoints still holds the last
                                    ' column index written by the approach copy.
                                    Call LogActivity("Pre-contact data: " & VB6.Format(CounterScratchPrescanCalibrationPoints, "####0") & " points", , , , State.LogTextColour)
                                End If
                                State.TimeCurrent = StopWatch("Read")
                                CounterSampleNumber = LogData()

                                '   Display zero force during Initialisation
                                If Test.ScratchEnable = False Then
                                    Select Case Test.IndenterType
                                        Case "ForceCal"
                                            Call DisplayTestData("PCal (mN)", "P (mN)")
                                        Case "DepthCal"
                                            Call DisplayTestData("hCal (um)", "h (um)")
                                        Case Else
                                            Call DisplayTestData("ht (raw)", "P (raw)")
                                    End Select
                                End If

                                Select Case Test.IndenterType
                                    Case "ForceCal"
                                        Call LogActivity("Logging data for IC at Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " and Cal: " & VB6.Format(State.CalibratorCurrentReading, "##0.000") & " mN", , , , State.LogTextColour)
                                    Case "DepthCal"
                                        Call LogActivity("Logging data for IC at Cal: " & VB6.Format(State.CalibratorCurrentReading, "##0.000") & " um and Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.00000"), , , , State.LogTextColour)
                                    Case Else
                                        Call LogActivity("Logging data for IC at Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " (" & VB6.Format(LoadIncrementSetting, "###0.000") & ") and Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.00000"), , , , State.LogTextColour)
                                End Select

                                'exit load cycle if Cancelled has been clicked
                                System.Windows.Forms.Application.DoEvents()
                                If gblUserCancelled = True Then
                                    State.TestReturnCode = "Cancelled by user."
                                    Exit Do
                                End If
                            Else
                            End If

                        Else
                            ' Load-step branch for every non-IC row. The instrument timer is
                            ' disabled here and is enabled again only after the row loop and
                            ' post-test sequence.
                            State.SoftwareCurrentActivity = "StaticTest"
                            '   Display test program progress
                            Call InstrumentTimer("Disabled")
                            ' With more than 100 steps, only a step counter is shown. Otherwise
                            ' the bar shows live force, depth or calibrator values, plus the
                            ' calibrator-to-sensor ratio on calibration runs.
                            If TestLoadSteps > 100 Then
                                Call ShowProgress(, CounterScratchPasses, TestLoadSteps, , , "Scheduled Test", "Collecting data, please wait...")
                            Else
                                Select Case Test.IndenterType
                                    Case "ForceCal"
                                        Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Cal: " & VB6.Format(State.CalibratorCurrentReading, "##0.000") & " mN " & VB6.Format(State.CalibratorCurrentReading / ForceSensor.ValuePresent, "#0.000"), VB6.Format(CounterScratchPasses, "##0"))
                                    Case "DepthCal"
                                        Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Cal: " & VB6.Format(State.CalibratorCurrentReading, "##0.000") & " um " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um " & VB6.Format(State.CalibratorCurrentReading / DepthSensor.ValuePresent, "#0.000"), VB6.Format(CounterScratchPasses, "##0"))
                                    Case Else
                                        Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                End Select
                            End If
                            'Increment test step counter
                            If State.TestForceApplication = "Loading" Or State.TestForceApplication = "Unloading" Then
                                CounterScratchPasses = CounterScratchPasses + 1
                            End If


                            StartTime = TimeOfDay
                            Select Case Test.AcquisitionControlMethod
                                Case "Force"
                                    ' A ramp is issued only when the new setpoint differs from the
                                    ' force last requested. An equal value simply holds the
                                    ' current load.
                                    If LoadIncrementSetting <> ForceSensor.ValueRequested Then

                                        If Test.ScratchEnable Then
                                            'Prescan load limited to initial contact point
                                            If Test.ScratchPreScan Then
                                                ' On the first indentation of a scratch prescan,
                                                ' every load step is capped at the contact force.
                                                ' Field 13 of the ";"-separated record stored in
                                                ' garrReadData(0,0) is set to "Prescan" to mark the
                                                ' data.
                                                If IndentationNumber = 1 Then
                                                    LoadIncrementSetting = Test.AcquisitionInitialContactForce
                                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "Prescan", 13, ";")
                                                End If
                                            End If
                                        End If

                                        'LOAD RAMP
                                        If LoadIncrementSetting >= Test.AcquisitionInitialContactForce Then
                                            If (State.TestForceApplication = "Maximum" Or State.TestForceApplication = "Partial Max") And Test.AcquisitionLoadRateMethod <> "(None)" Then
                                                'LOADING
                                                MoveStatus = Actuator.RampApply("Force", LoadIncrementSetting, "Closed Loop", Test.AcquisitionLoadRateValue, False)
                                            Else
                                                ' A prescan on the first indentation also pauses
                                                ' after each ramp for maximum / rate / increments,
                                                ' for example 100 / 10 / 20 = 0.5. It pauses 0.5
                                                ' when the rate is not positive.
                                                If Test.ScratchEnable And Test.AcquisitionNumberOfIncrements > 1 Then
                                                    ' Perform slow pre-scan load
                                                    If Test.ScratchPreScan And IndentationNumber = 1 Then
                                                        MoveStatus = Actuator.RampApply("Force", LoadIncrementSetting, Test.AcquisitionLoadRateMethod, Test.AcquisitionLoadRateValue, False)
                                                        If Test.AcquisitionLoadRateValue > 0 Then
                                                            Call Wait(Test.AcquisitionMaximum / Test.AcquisitionLoadRateValue / Test.AcquisitionNumberOfIncrements)
                                                        Else
                                                            Call Wait(0.5)
                                                        End If
                                                    Else
                                                        MoveStatus = Actuator.RampApply("Force", LoadIncrementSetting, Test.AcquisitionLoadRateMethod, Test.AcquisitionLoadRateValue, False)
                                                    End If
                                                Else
                                                    MoveStatus = Actuator.RampApply("Force", LoadIncrementSetting, Test.AcquisitionLoadRateMethod, Test.AcquisitionLoadRateValue, False)
                                                End If
                                            End If

                                        Else
                                            ' A zero setpoint on Max Hold or Unload Hold rows is
                                            ' accepted silently. Any other setpoint below contact
                                            ' only logs "Invalid load" and makes no ramp, so
                                            ' MoveStatus keeps its previous value.
                                            If Not (LoadIncrementSetting = 0 And (State.TestForceApplication = "Max Hold" Or State.TestForceApplication = "Unload Hold")) Then
                                                Call LogActivity("Invalid load.", , , , State.LogTextColour)
                                            End If
                                        End If
                                    Else
                                        'Position remains constant
                                    End If


                                ' Depth control ramps to the depth target with the configured rate
                                ' method. A target equal to the depth last requested holds
                                ' position.
                                Case "Depth"
                                    If StartCalibratorPosition <> DepthSensor.ValueRequested Then
                                        'RAMP
                                        MoveStatus = Actuator.RampApply("Depth", StartCalibratorPosition, Test.AcquisitionLoadRateMethod, Test.AcquisitionLoadRateValue, False)
                                    Else
                                        'HOLD
                                    End If
                                Case Else
                                    ' An unknown method shows an error, but the row still goes on
                                    ' to the data-capture blocks.
                                    Call DisplayMessage("Error in control method: " & Test.AcquisitionControlMethod, vbOKOnly, "Error")

                            End Select
                            System.Windows.Forms.Application.DoEvents()

                            ' A ramp that reports "Cancelled" counts as a user cancel and ends the
                            ' row loop with the cancel message.
                            If gblUserCancelled = True Or MoveStatus = "Cancelled" Then
                                State.TestReturnCode = "Cancelled by user."
                                Exit Do
                            End If

                            ' Whole seconds between the clock time before and after the ramp.
                            State.TimeToCaptureAForce = DateDiff(DateInterval.Second, StartTime, TimeOfDay)


                            '**************************************************************** DATA CAPTURE OF LOAD CREEP
                            If State.TestForceApplication = "Load Dwell" Then
                                If Test.IndenterType <> "ForceCal" Then
                                    Call ReadSensors()
                                End If

                                System.Windows.Forms.Application.DoEvents()
                                If gblUserCancelled = True Then
                                    State.TestReturnCode = "Cancelled by user."
                                    Exit Do
                                End If
                                If HoldConstantSetting <> 0 Then Call Wait(HoldConstantSetting)
                            Else
                                If Test.AcquisitionControlMethod = "Closed Loop" Then
                                    Call Wait(Setup.SensorSettlingTime)
                                End If
                            End If

                            '**************************************************************** DATA CAPTURE OF LOADING AND MAXIMUM LOAD
                            If State.TestForceApplication = "Loading" Or State.TestForceApplication = "Maximum" Or State.TestForceApplication = "Partial Max" Then

                                ' Log scratch movement during loading
                                If Test.ScratchEnable Then
                                    If Setup.InstrumentHardwareFitted Then
                                        State.CurrentX = ReadStagePosition("X")
                                        State.CurrentY = ReadStagePosition("Y")
                                    Else
                                        Select Case Test.ScratchDirection
                                            Case "Forward", "Back"
                                                State.CurrentY = State.CurrentY + 1
                                            Case "Left", "Right"
                                                State.CurrentX = State.CurrentX + 1
                                        End Select
                                    End If
                                    Select Case Test.ScratchDirection
                                        Case "Forward", "Back"
                                            If Setup.InstrumentHardwareFitted Then
                                                If AxisParameters(StageToAxis("Y")).StageController = "STP" Then Call IncrementStepper(State.StepperCurrentAxis, True, True)
                                            End If
                                            ScratchLengthDone = State.CurrentY - StartPositionIndex
                                        Case "Left", "Right"
                                            If Setup.InstrumentHardwareFitted Then
                                                If AxisParameters(StageToAxis("X")).StageController = "STP" Then Call IncrementStepper(State.StepperCurrentAxis, True, True)
                                            End If
                                            ScratchLengthDone = State.CurrentX - StartPositionIndex
                                    End Select
                                End If


                                ReadSensors()
                                CounterReadingsLoad = CounterReadingsLoad + 1
                                System.Windows.Forms.Application.DoEvents()
                                If gblUserCancelled = True Then
                                    State.TestReturnCode = "Cancelled by user."
                                    Exit Do
                                End If

                                'Register absolute force and depth achieved
                                ForceSensor.ValueMaximum = ForceSensor.ValuePresent
                                DepthSensor.ValueMaximum = DepthSensor.ValuePresent

                                'save data
                                CounterSampleNumber = LogData()

                                ' Scratch charts show lateral distance against raw depth for the
                                ' first-indentation prescan, and against friction otherwise.
                                ' Single-increment scratch tests draw nothing here.
                                If Test.ScratchEnable Then        'Scratch test
                                    If Test.AcquisitionNumberOfIncrements > 1 Then
                                        If Test.ScratchPreScan And IndentationNumber = 1 Then
                                            Call DisplayTestData("Lateral Distance (um)", "ht (raw)")
                                        Else
                                            Call DisplayTestData("Lateral Distance (um)", "Friction")
                                        End If
                                    End If
                                Else
                                    Select Case Test.IndenterType
                                        Case "ForceCal"
                                            Call DisplayTestData("PCal (mN)", "P (mN)")
                                        Case "DepthCal"
                                            Call DisplayTestData("hCal (um)", "h (um)")
                                        Case Else
                                            Call DisplayTestData("ht (raw)", "P (raw)")
                                    End Select
                                End If

                                If Test.IndenterType = "ForceCal" Then
                                    Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Cal: " & VB6.Format(State.CalibratorCurrentReading, "##0.000") & " mN", VB6.Format(CounterScratchPasses, "##0"))
                                    Call LogActivity("Logging data at " & State.TestForceApplication & " Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " (" & VB6.Format(LoadIncrementSetting, "###0.000") & ")" & " and Cal: " & VB6.Format(State.CalibratorCurrentReading, "##0.00000"), , , , State.LogTextColour)
                                ElseIf Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA" Then
                                    Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Cal: " & VB6.Format(State.CalibratorCurrentReading, "###0.000") & " um " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                    Call LogActivity("Logging data at Cal: " & VB6.Format(State.CalibratorCurrentReading, "###0.000") & " (" & VB6.Format(LoadIncrementSetting, "###0.000") & ") and Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.00000"), , , , State.LogTextColour)
                                Else    'Nanoindentation or Microindentation
                                    ' Detailed progress and per-step logging run only for
                                    ' schedules under 100 steps. Longer schedules log just the
                                    ' Maximum and Partial Max points. "Logging data for loading"
                                    ' appears once, when the load counter first reaches 2.
                                    If TestLoadSteps < 100 Then
                                        Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                        If State.TestForceApplication = "Maximum" Or State.TestForceApplication = "Partial Max" Then
                                            Call LogActivity("Logging " & State.TestForceApplication & " Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000 mN") & " (" & VB6.Format(LoadIncrementSetting, "###0.000 mN") & ") and Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000 um"), , , , State.LogTextColour)
                                            Call LogActivity("Force: " & ForceSensor.PresentRangeLabel & "/" & VB6.Format(ForceSensor.PresentRange, "###0.0 mN") & " Depth: " & DepthSensor.PresentRangeLabel & "/" & VB6.Format(DepthSensor.PresentRange, "###0.0 um"), , , , State.LogTextColour)
                                        Else
                                            If CounterReadingsLoad = 2 Then Call LogActivity("Logging data for loading... ", , , , State.LogTextColour)
                                        End If
                                        If Test.ScratchEnable And Test.AcquisitionNumberOfIncrements > 1 Then Call LogActivity("with scratch... ", , , , State.LogTextColour)
                                    Else
                                        If State.TestForceApplication = "Maximum" Or State.TestForceApplication = "Partial Max" Then
                                            Call LogActivity("Logging " & State.TestForceApplication & " Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000 mN") & " (" & VB6.Format(LoadIncrementSetting, "###0.000 mN") & " and Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000 um"), , , , State.LogTextColour)
                                            Call LogActivity("Force: " & ForceSensor.PresentRangeLabel & "/" & VB6.Format(ForceSensor.PresentRange, "###0.0 mN") & " Depth: " & DepthSensor.PresentRangeLabel & "/" & VB6.Format(DepthSensor.PresentRange, "###0.0 um"), , , , State.LogTextColour)
                                        End If
                                    End If
                                End If

                                System.Windows.Forms.Application.DoEvents()
                                If gblUserCancelled = True Then
                                    State.TestReturnCode = "Cancelled by user."
                                    Exit Do
                                End If

                            End If

                            '************************************************* DATA CAPTURE OF THE LOAD HOLD
                            If (State.TestForceApplication = "Max Hold" Or State.TestForceApplication = "Partial Hold") And Test.ScratchEnable = False And Test.WearEnable = False Then        'No scratch tester therefore Log load hold values
                                ParameterPickOffSetting = 0
                                Do
                                    CounterReadingsHold = CounterReadingsHold + 1
                                    ' On DepthCal and LISA runs the calibrator is stepped down
                                    ' during the hold: factor = 1 - elapsed / hold-at-maximum.
                                    ' Halfway through, the code becomes Int(0.5 x target x
                                    ' 4096/10) + 204. The code is logged before it is clamped to
                                    ' 204..3892.
                                    If Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA" Then
                                        Call LogActivity("Depth Cal Hold at max load " & Test.AcquisitionHoldAtMaximum & "s at " & VB6.Format(LoadIncrementSetting, "###0.000") & " mN", , , , State.LogTextColour)
                                        ActuatorZSetting = Minimum(9.5, 0.95 * Minimum(Actuator.DriverStroke - Setup.StageWorkingDistance, (DepthSensor.SensorRange * DepthSensor.PresentRangeSwitch)) / (-1 * Setup.CalibratorDepthCal))
                                        ClockCalibrator = 1 - ParameterPickOffSetting / Test.AcquisitionHoldAtMaximum
                                        CalibratorVoltage = Int(ClockCalibrator * (ActuatorZSetting * 4096 / 10)) + 204
                                        Call LogActivity("Calibrator voltage: " & VB6.Format(CalibratorVoltage, "#0.000") & "V", , , , State.LogTextColour)
                                        If CalibratorVoltage > 3892 Then CalibratorVoltage = 3892
                                        If CalibratorVoltage < 204 Then CalibratorVoltage = 204
                                        If State.CalibratorPresent Then
                                            Call WriteSerialPort("xDA" & VB6.Format(CalibratorVoltage, "0000"), 0)
                                            Call Wait(0.5)
                                            Call ReadSerialPort(1)
                                        Else
                                            CalibratorVoltage = ClockCalibrator * ActuatorZSetting
                                            Call DisplayMessage("Set the Depth Calibrator to about: " & VB6.Format(CalibratorVoltage, "0.000") & vbNewLine & "and press OK when ready to continue", vbOKOnly, "Depth Calibration")
                                        End If
                                        'Allow travel time of actuator
                                        Call Wait(2)
                                    End If
                                    System.Windows.Forms.Application.DoEvents()
                                    ' Exit Do leaves only this hold loop. The row loop then stops
                                    ' at its While test, because gblUserCancelled stays set.
                                    If gblUserCancelled = True Then
                                        State.TestReturnCode = "Cancelled by user."
                                        Exit Do
                                    End If

                                    'Capture data
                                    ReadSensors()

                                    If Test.AcquisitionPointsAtMaximum > 0 Then
                                        Call Wait(HoldConstantSetting / Test.AcquisitionPointsAtMaximum)
                                        ParameterPickOffSetting = ParameterPickOffSetting + (HoldConstantSetting / Test.AcquisitionPointsAtMaximum)
                                        CounterSampleNumber = LogData()
                                        Select Case Test.IndenterType
                                            Case "ForceCal"
                                                Call DisplayTestData("PCal (mN)", "P (mN)")
                                            Case "DepthCal"
                                                Call DisplayTestData("hCal (um)", "h (um)")
                                                Call ShowProgress(, CounterReadingsHold, Test.AcquisitionPointsAtMaximum, 0, 0, "Scheduled Test", "Cal: " & VB6.Format(State.CalibratorCurrentReading, "##0.000") & " um " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um " & VB6.Format(State.CalibratorCurrentReading / DepthSensor.ValuePresent, "#0.000"), VB6.Format(CounterScratchPasses, "##0"))
                                                Call LogActivity("Hold at max load " & VB6.Format(ClockCalibrator * 100, "#0.0") & "% at " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN", , , , State.LogTextColour)
                                            Case Else
                                                Call DisplayTestData("ht (raw)", "P (raw)")
                                                Select Case Test.AcquisitionControlMethod
                                                    Case "Force"
                                                        Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Hold at Max Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                                        Call LogActivity(State.TestForceApplication & " at " & VB6.Format(ParameterPickOffSetting, "####0.0") & "s at " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN", , , , State.LogTextColour)
                                                    Case "Depth"
                                                        If TestLoadSteps < 100 Then
                                                            Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Hold at Max Depth: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                                        End If
                                                        Call LogActivity("Hold at max depth " & VB6.Format(ParameterPickOffSetting, "####0.0") & "s at " & VB6.Format(DepthSensor.ValuePresent, "###0.000") & " um", , , , State.LogTextColour)
                                                    Case Else
                                                        Call DisplayMessage("Error in control method: " & Test.AcquisitionControlMethod, vbOKOnly, "Error")
                                                End Select  'Aquisition control method
                                        End Select
                                    Else    'Scan test
                                        Call Wait(1)
                                        ParameterPickOffSetting = ParameterPickOffSetting + 1
                                    End If      'Scan test

                                    ' The test is >=, so a pass that lands exactly on the hold
                                    ' value ends the hold.
                                    If ParameterPickOffSetting >= HoldConstantSetting Then Exit Do

                                Loop    'Loadhold
                            End If


                            '************************************************* DATA CAPTURE OF THE LOAD HOLD WITH SCRATCH
                            If State.TestForceApplication = "Max Hold" And Test.ScratchEnable = True And Test.AcquisitionNumberOfIncrements = 1 Then
                                'Determine if scratch test is to be done immediately before holding
                                If Test.AcquisitionNumberOfIncrements = 1 Then
                                    ' Log zero lateral force
                                    ReadSensors()
                                    Call LogActivity("Lateral Force at Contact: " & VB6.Format(OptionSensor.ValuePresent, "###0.00") & " mN ", , , , State.LogTextColour)
                                    Select Case Test.ScratchDirection
                                        Case "Back"
                                            ScratchRange = Test.ScratchTraverse
                                            StartPositionIndex = State.CurrentY ' Y axis scratch selected
                                            If Setup.InstrumentHardwareFitted Then
                                                Call SetAxisParameters(StageToAxis("Y"), Test.ScratchVelocity * AxisParameters(StageToAxis("Y")).GearBoxRatio / AxisParameters(StageToAxis("Y")).Pitch * AxisParameters(StageToAxis("Y")).VelocityFactor, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                                            End If
                                            Call StartStageMovement("Y", ScratchRange, True)

                                        Case "Forward"
                                            ScratchRange = -1 * Test.ScratchTraverse
                                            StartPositionIndex = State.CurrentY ' Y axis scratch selected
                                            If Setup.InstrumentHardwareFitted Then
                                                Call SetAxisParameters(StageToAxis("Y"), Test.ScratchVelocity * AxisParameters(StageToAxis("Y")).GearBoxRatio / AxisParameters(StageToAxis("Y")).Pitch * AxisParameters(StageToAxis("Y")).VelocityFactor, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                                            End If
                                            Call StartStageMovement("Y", ScratchRange, True)
                                        Case "Left"
                                            ScratchRange = -1 * Test.ScratchTraverse
                                            StartPositionIndex = State.CurrentX ' X axis scratch selected
                                            If Setup.InstrumentHardwareFitted Then
                                                Call SetAxisParameters(StageToAxis("X"), Test.ScratchVelocity * AxisParameters(StageToAxis("X")).GearBoxRatio / AxisParameters(StageToAxis("X")).Pitch * AxisParameters(StageToAxis("X")).VelocityFactor, AxisParameters(StageToAxis("X")).rpsps, AxisParameters(StageToAxis("X")).kp, AxisParameters(StageToAxis("X")).ki, AxisParameters(StageToAxis("X")).kd, AxisParameters(StageToAxis("X")).ILimit, AxisParameters(StageToAxis("X")).StepWait)
                                            End If
                                            Call StartStageMovement("X", ScratchRange, True)
                                        Case "Right"
                                            ScratchRange = Test.ScratchTraverse
                                            StartPositionIndex = State.CurrentX ' X axis scratch selected
                                            If Setup.InstrumentHardwareFitted Then
                                                Call SetAxisParameters(StageToAxis("X"), Test.ScratchVelocity * AxisParameters(StageToAxis("X")).GearBoxRatio / AxisParameters(StageToAxis("X")).Pitch * AxisParameters(StageToAxis("X")).VelocityFactor, AxisParameters(StageToAxis("X")).rpsps, AxisParameters(StageToAxis("X")).kp, AxisParameters(StageToAxis("X")).ki, AxisParameters(StageToAxis("X")).kd, AxisParameters(StageToAxis("X")).ILimit, AxisParameters(StageToAxis("X")).StepWait)
                                            End If
                                            Call StartStageMovement("X", ScratchRange, True)
                                    End Select


                                    Call Wait(0.5)

                                End If
                                'Log current position
                                StopWatchScratch = StopWatch("Read")
                                ScratchTimeCounter = StopWatchScratch

                                'Capture load data
                                CounterScratchWearPasses = 0
                                ' Each pass reads or simulates the stage position, then either
                                ' steps stepper axes or waits 0.1 on other controllers. It logs
                                ' the scratch length, checks for cancel, and reads the sensors.
                                Do
                                    'determine stage position since last data capture
                                    If Setup.InstrumentHardwareFitted Then
                                        State.CurrentX = ReadStagePosition("X")
                                        State.CurrentY = ReadStagePosition("Y")
                                        Call LogActivity("Stage current position " & VB6.Format(State.CurrentX, "###0.00") & " um ", , , , State.LogTextColour)
                                    Else
                                        Select Case Test.ScratchDirection
                                            Case "Forward", "Back"
                                                State.CurrentY = State.CurrentY + 1
                                            Case "Left", "Right"
                                                State.CurrentX = State.CurrentX + 1
                                        End Select
                                    End If
                                    Select Case Test.ScratchDirection
                                        Case "Forward", "Back"
                                            If Setup.InstrumentHardwareFitted = True Then
                                                If AxisParameters(StageToAxis("Y")).StageController = "STP" Then
                                                    Call IncrementStepper(State.StepperCurrentAxis, True, True)
                                                Else
                                                    'Wait for EMC storm to abate
                                                    Call Wait(0.1)
                                                End If
                                            End If
                                            ScratchLengthDone = State.CurrentY - StartPositionIndex
                                        Case "Left", "Right"
                                            If Setup.InstrumentHardwareFitted = True Then
                                                If AxisParameters(StageToAxis("X")).StageController = "STP" Then
                                                    Call IncrementStepper(State.StepperCurrentAxis, True, True)
                                                Else
                                                    'Wait for EMC storm to abate
                                                    Call Wait(0.1)
                                                End If
                                            End If

                                            ScratchLengthDone = State.CurrentX - StartPositionIndex

                                    End Select

                                    ' Positions are read again after the length was computed, and
                                    ' the progress display shows these newer coordinates.
                                    State.CurrentX = ReadStagePosition("X")
                                    State.CurrentY = ReadStagePosition("Y")

                                    If Test.ScratchDirection = "Forward" Or Test.ScratchDirection = "Back" Then
                                        Call ShowProgress(, ScratchLengthDone, ScratchRange, 0, 0, "Scratch Test", "Hold at max with scratch " & VB6.Format(ScratchLengthDone, "###0.00") & " um at " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN ", VB6.Format(State.CurrentY, "###0.00"))
                                        Call LogActivity("Scratch current length " & VB6.Format(ScratchLengthDone, "###0.00") & "/" & ScratchRange & " um at " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN ", , , , State.LogTextColour)

                                    Else
                                        Call ShowProgress(, ScratchLengthDone, ScratchRange, 0, 0, "Scratch Test", "Hold at max with scratch " & VB6.Format(ScratchLengthDone, "###0.00") & " um at " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN ", VB6.Format(State.CurrentX, "###0.00"))
                                        Call LogActivity("Scratch current length " & VB6.Format(ScratchLengthDone, "###0.00") & "/" & ScratchRange & " um at " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN ", , , , State.LogTextColour)

                                    End If
                                    System.Windows.Forms.Application.DoEvents()
                                    If gblUserCancelled = True Then
                                        State.TestReturnCode = "Cancelled by user."
                                        Exit Do
                                    End If
                                    'Capture data
                                    ReadSensors()
                                    State.TimeCurrent = StopWatch("Read")
                                    ' A point is recorded once the stage has moved and more than
                                    ' (hold / 4) / points-at-maximum of stopwatch time has passed
                                    ' since the last point. Hold 20 and 10 points give one point
                                    ' per 0.5.
                                    If Math.Abs(ScratchLengthDone) > 0 Then
                                        If State.TimeCurrent - ScratchTimeCounter > (HoldConstantSetting / 4) / Test.AcquisitionPointsAtMaximum Then
                                            CounterScratchReadings = CounterScratchReadings + 1
                                            ScratchTimeCounter = State.TimeCurrent
                                            CounterSampleNumber = LogData()
                                            If Test.ScratchPreScan And IndentationNumber = 1 Then
                                                Call DisplayTestData("Lateral Distance (um)", "ht (raw)")
                                            Else
                                                Call DisplayTestData("Lateral Distance (um)", "Friction")
                                            End If
                                        End If
                                    End If

                                    'Stop the axis if scratch is complete, the hold time has expired or all wear passes are done
                                    If Math.Abs(ScratchLengthDone) >= Math.Abs(ScratchRange) Or State.TimeCurrent - StopWatchScratch > 4 * HoldConstantSetting Or (CounterScratchWearPasses > Test.ScratchWearPasses And Test.ScratchWearPasses > 0) Then
                                        Select Case Test.ScratchDirection
                                            Case "Forward", "Back"
                                                Call StopStageMovement("Y", True)
                                            Case "Left", "Right"
                                                Call StopStageMovement("X", True)
                                        End Select

                                        ' Wear scratching (more than one pass, and not the
                                        ' first-indentation prescan) reverses direction for each
                                        ' new pass. Test.ScratchDirection itself is flipped, so
                                        ' the new direction stays in Test after this run. If fewer
                                        ' passes than configured are done, scratching continues;
                                        ' otherwise the loop ends.
                                        If Test.ScratchWearPasses > 1 And Not (Test.ScratchPreScan And IndentationNumber = 1) Then
                                            CounterScratchWearPasses = CounterScratchWearPasses + 1
                                            If CounterScratchWearPasses < Test.ScratchWearPasses Then
                                                State.CurrentX = ReadStagePosition("X")
                                                State.CurrentY = ReadStagePosition("Y")
                                                ' A positive wear offset shifts the stage sideways
                                                ' on the other axis before the reverse pass, so the
                                                ' passes do not overlap exactly.
                                                If Test.ScratchWearOffset > 0 Then
                                                    'Log wear offset
                                                    Select Case Test.ScratchDirection
                                                        Case "Forward", "Back"
                                                            Call LogActivity("Wear offset. Moving X stage " & VB6.Format(Test.ScratchWearOffset, "###0.0"), , , , State.LogTextColour)
                                                            Call MoveStage("X", Test.ScratchWearOffset, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
                                                        Case "Left", "Right"
                                                            Call LogActivity("Wear offset. Moving Y stage " & VB6.Format(Test.ScratchWearOffset, "###0.0"), , , , State.LogTextColour)
                                                            Call MoveStage("Y", Test.ScratchWearOffset, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
                                                    End Select
                                                    Call Wait(0.2)
                                                End If

                                                ' Each reversal swaps the sign of the traverse,
                                                ' records the new start coordinate, restores the
                                                ' scratch speed and starts the move again.
                                                Select Case Test.ScratchDirection
                                                    Case "Back"
                                                        Test.ScratchDirection = "Forward"
                                                        ScratchRange = -1 * Test.ScratchTraverse
                                                        StartPositionIndex = State.CurrentY ' Y axis scratch selected
                                                        Call LogActivity("Y axis scratch length: " & VB6.Format(ScratchRange, "###0.0") & "um", , , , State.LogTextColour)
                                                        If Setup.InstrumentHardwareFitted Then
                                                            Call SetAxisParameters(StageToAxis("Y"), Test.ScratchVelocity * AxisParameters(StageToAxis("Y")).GearBoxRatio / AxisParameters(StageToAxis("Y")).Pitch * AxisParameters(StageToAxis("Y")).VelocityFactor, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                                                        End If
                                                        Call StartStageMovement("Y", ScratchRange, True)
                                                    Case "Forward"
                                                        Test.ScratchDirection = "Back"
                                                        ScratchRange = Test.ScratchTraverse
                                                        StartPositionIndex = State.CurrentY ' Y axis scratch selected
                                                        Call LogActivity("Y axis scratch length: " & VB6.Format(ScratchRange, "###0.0") & "um", , , , State.LogTextColour)
                                                        If Setup.InstrumentHardwareFitted Then
                                                            Call SetAxisParameters(StageToAxis("Y"), Test.ScratchVelocity * AxisParameters(StageToAxis("Y")).GearBoxRatio / AxisParameters(StageToAxis("Y")).Pitch * AxisParameters(StageToAxis("Y")).VelocityFactor, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                                                        End If
                                                        Call StartStageMovement("Y", ScratchRange, True)
                                                    Case "Left"
                                                        Test.ScratchDirection = "Right"
                                                        ScratchRange = Test.ScratchTraverse
                                                        StartPositionIndex = State.CurrentX ' X axis scratch selected
                                                        Call LogActivity("X axis scratch length: " & VB6.Format(ScratchRange, "###0.0") & "um", , , , State.LogTextColour)
                                                        If Setup.InstrumentHardwareFitted Then
                                                            Call SetAxisParameters(StageToAxis("X"), Test.ScratchVelocity * AxisParameters(StageToAxis("X")).GearBoxRatio / AxisParameters(StageToAxis("X")).Pitch * AxisParameters(StageToAxis("X")).VelocityFactor, AxisParameters(StageToAxis("X")).rpsps, AxisParameters(StageToAxis("X")).kp, AxisParameters(StageToAxis("X")).ki, AxisParameters(StageToAxis("X")).kd, AxisParameters(StageToAxis("X")).ILimit, AxisParameters(StageToAxis("X")).StepWait)
                                                        End If
                                                        Call StartStageMovement("X", ScratchRange, True)
                                                    Case "Right"
                                                        Test.ScratchDirection = "Left"
                                                        ScratchRange = -1 * Test.ScratchTraverse
                                                        StartPositionIndex = State.CurrentX ' X axis scratch selected
                                                        Call LogActivity("X axis scratch length: " & VB6.Format(ScratchRange, "###0.0") & "um", , , , State.LogTextColour)
                                                        If Setup.InstrumentHardwareFitted Then
                                                            Call SetAxisParameters(StageToAxis("X"), Test.ScratchVelocity * AxisParameters(StageToAxis("X")).GearBoxRatio / AxisParameters(StageToAxis("X")).Pitch * AxisParameters(StageToAxis("X")).VelocityFactor, AxisParameters(StageToAxis("X")).rpsps, AxisParameters(StageToAxis("X")).kp, AxisParameters(StageToAxis("X")).ki, AxisParameters(StageToAxis("X")).kd, AxisParameters(StageToAxis("X")).ILimit, AxisParameters(StageToAxis("X")).StepWait)
                                                        End If
                                                        Call StartStageMovement("X", ScratchRange, True)
                                                End Select
                                                Call LogActivity("Wear pass: " & VB6.Format(CounterScratchWearPasses, "##0") & " " & Test.ScratchDirection, , , , State.LogTextColour)
                                                Call Wait(0.2)
                                            Else
                                                Exit Do
                                            End If
                                        Else    'One way scratch pass not partial wear pass
                                            Exit Do
                                        End If
                                        ' Both timers restart, so the timeout and the point
                                        ' spacing apply afresh to the new pass.
                                        StopWatchScratch = StopWatch("Read")
                                        ScratchTimeCounter = StopWatchScratch
                                    Else  'Scratch not completed

                                    End If

                                Loop    'Keeping scratching during hold

                            End If      '(End of load hold after scratch)

                            '*********************************************NanoWear routine******************************************
                            If State.TestForceApplication = "Max Hold" And Test.WearEnable = True Then

                                'Start raster control and set to zero
                                Call MoveNanoStage("Raster", 0, 0, False)
                                Call MoveNanoStage("Line", 0, 0, False)
                                ' k runs 0, 2, 4 ... up to WearPasses, so WearPasses 4 gives k =
                                ' 0, 2, 4 and six strokes, logged as 1 to 6. Both axes return to
                                ' zero afterwards.
                                For CounterScratchWearPasses = 0 To Test.WearPasses Step 2
                                    Call LogActivity("NanoWear pass: " & VB6.Format(CounterScratchWearPasses + 1, "##0"), , , , State.LogTextColour)
                                    Call MoveNanoStage("Raster", ((CounterScratchWearPasses) * Test.WearOffset), 0, False)
                                    Call MoveNanoStage("Line", Test.WearTraverse, Test.WearVelocity, True)
                                    Select Case Test.IndenterType
                                        Case "ForceCal"
                                            Call DisplayTestData("PCal (mN)", "P (mN)")
                                        Case "DepthCal"
                                            Call DisplayTestData("hCal (um)", "h (um)")
                                        Case Else
                                            Call DisplayTestData("ht (raw)", "P (raw)")
                                    End Select
                                    Call LogActivity("NanoWear pass: " & VB6.Format(CounterScratchWearPasses + 2, "##0"), , , , State.LogTextColour)
                                    Call MoveNanoStage("Raster", ((CounterScratchWearPasses + 1) * Test.WearOffset), 0, False)
                                    Call MoveNanoStage("Line", 0, Test.WearVelocity, True)
                                Next CounterScratchWearPasses
                                Call MoveNanoStage("Raster", 0, 0, False)
                                Call MoveNanoStage("Line", 0, 0, False)

                            End If


                            '**************************************************************** DATA CAPTURE OF UNLOAD CREEP
                            If State.TestForceApplication = "Unload Dwell" Then
                                If Test.IndenterType <> "ForceCal" Then
                                    Call ReadSensors()
                                End If

                                System.Windows.Forms.Application.DoEvents()
                                If gblUserCancelled = True Then
                                    State.TestReturnCode = "Cancelled by user."
                                    Exit Do
                                End If
                                'If creep required then wait...
                                Call Wait(HoldConstantSetting)
                            Else
                                If Test.AcquisitionControlMethod = "Closed Loop" Then
                                    Call Wait(Setup.SensorSettlingTime)
                                End If
                            End If

                            'Log unload value
                            If State.TestForceApplication = "Unloading" Or State.TestForceApplication = "Partial Unload" Then
                                CounterReadingsUnload = CounterReadingsUnload + 1
                                ReadSensors()
                                CounterSampleNumber = LogData()
                                If Test.ScratchEnable = False Then
                                    Select Case Test.IndenterType
                                        Case "ForceCal"
                                            Call DisplayTestData("PCal (mN)", "P (mN)")
                                        Case "DepthCal"
                                            Call DisplayTestData("hCal (um)", "h (um)")
                                        Case Else
                                            Call DisplayTestData("ht (raw)", "P (raw)")
                                    End Select
                                End If

                                If Test.IndenterType = "ForceCal" Then
                                    Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Cal: " & VB6.Format(State.CalibratorCurrentReading, "##0.000") & " mN", VB6.Format(CounterScratchPasses, "##0"))
                                    Call LogActivity("Logging data at " & State.TestForceApplication & " Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " (" & VB6.Format(LoadIncrementSetting, "###0.000") & ")" & " and Cal: " & VB6.Format(State.CalibratorCurrentReading, "##0.00000"), , , , State.LogTextColour)
                                ElseIf Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA" Then
                                    Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Cal: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " um " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                    Call LogActivity("Logging data at Cal: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " (" & VB6.Format(LoadIncrementSetting, "###0.000") & ") and Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.00000"), , , , State.LogTextColour)
                                Else
                                    If TestLoadSteps < 100 Then
                                        Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                        If CounterReadingsUnload = 2 Then
                                            If State.TestForceApplication = "Partial Unload" Then
                                                Call LogActivity("Logging data for partial unloading... ", , , , State.LogTextColour)
                                            Else
                                                Call LogActivity("Logging data for unloading... ", , , , State.LogTextColour)
                                            End If
                                            If Test.ScratchEnable Then Call LogActivity("with scratch... ", , , , State.LogTextColour)
                                        End If
                                    Else

                                    End If
                                End If

                                System.Windows.Forms.Application.DoEvents()
                                If gblUserCancelled = True Then
                                    State.TestReturnCode = "Cancelled by user."
                                    Exit Do
                                End If
                            End If

                            '************************************************* DATA CAPTURE OF THE UNLOAD HOLD
                            If State.TestForceApplication = "Unload Hold" Or State.TestForceApplication = "Partial Unload Hold" Then

                                ParameterPickOffSetting = 0
                                Do While ParameterPickOffSetting < HoldConstantSetting
                                    Select Case Test.AcquisitionControlMethod
                                        Case "Force"
                                            Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Hold at Unload Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                            Call LogActivity("Hold at unload " & ParameterPickOffSetting + 1 & "s at " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN", , , , State.LogTextColour)

                                        Case "Depth"
                                            Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Hold at Unload Depth: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                            Call LogActivity("Hold at unload " & ParameterPickOffSetting + 1 & "s at " & VB6.Format(DepthSensor.ValuePresent, "###0.000") & " um", , , , State.LogTextColour)

                                        Case Else
                                            If TestLoadSteps < 100 Then
                                                Call ShowProgress(, CounterScratchPasses, TestLoadSteps, 0, 0, "Scheduled Test", "Hold at Unload Force: " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN " & "Depth: " & VB6.Format(DepthSensor.ValuePresent, "##0.000") & " um", VB6.Format(CounterScratchPasses, "##0"))
                                            End If
                                            Call LogActivity("Hold at unload " & ParameterPickOffSetting + 1 & "s at " & VB6.Format(ForceSensor.ValuePresent, "###0.000") & " mN", , , , State.LogTextColour)
                                    End Select

                                    System.Windows.Forms.Application.DoEvents()
                                    If gblUserCancelled = True Then
                                        State.TestReturnCode = "Cancelled by user."
                                        ' Leaves only the unload-hold loop. The row loop ends at
                                        ' its While test because the user flag stays set.
                                        Exit Do
                                    End If
                                    ReadSensors()
                                    If Test.AcquisitionPointsAtMinimum > 0 Then
                                        CounterSampleNumber = LogData()
                                        Select Case Test.IndenterType
                                            Case "ForceCal"
                                                Call DisplayTestData("PCal (mN)", "P (mN)")
                                            Case "DepthCal"
                                                Call DisplayTestData("hCal (um)", "h (um)")
                                            Case Else
                                                Call DisplayTestData("ht (raw)", "P (raw)")
                                        End Select
                                        Call Wait(HoldConstantSetting / Test.AcquisitionPointsAtMinimum)
                                        ParameterPickOffSetting = ParameterPickOffSetting + (HoldConstantSetting / Test.AcquisitionPointsAtMinimum)
                                    Else
                                        Call Wait(1)
                                        ParameterPickOffSetting = ParameterPickOffSetting + 1
                                    End If
                                Loop    'Unloadhold during unload
                            End If      '(End of unload_hold)
                        End If  'Decision on initial contact or load step
                    Else
                        Exit Do
                    End If
                Else
                End If
            Loop


            ' The final result is decided again at the end from the same two flags.
            If gblUserCancelled = True Or gblProcessCancelled = True Then
                ScheduledTest = False
            End If

            ' The script reader is closed whether the loop ended at the end of the stream or
            ' through a cancel.
            reTestScript.Close()
            reTestScript = Nothing
            Call ShowProgress()

            '********************************************************************************************************************************************************************************************
            'START OF SEQUENCE FOLLOWING UNLOADING
            '********************************************************************************************************************************************************************************************
            If gblProcessCancelled = False And gblUserCancelled = False Then

                ' Post-test sequence, skipped on any cancel or error. With pre-contact, and State
                ' recording force control, the indenter is pulled off with the "Pull-off" ramp
                ' mode. The contact buffer is then appended as "Pull-off" rows.
                If Test.AcquisitionPreContact = True And State.TestControlMethod = "Force" Then
                    Call LogActivity("Recording pull-off data... ", , , , State.LogTextColour)
                    Call Actuator.RampApply("Force", 0, "Pull-off", 0, False)
                    Call LogActivity("Logging pull-off data... ", , , , State.LogTextColour)

                    'Capture data from contact buffer array
                    For CounterContactPoints = 0 To UBound(garrContactBuffer, 2)
                        ' Check for data present
                        If IsNumeric(garrContactBuffer(0, CounterContactPoints)) AndAlso garrContactBuffer(0, CounterContactPoints) <> 0 Then

                            CounterScratchPrescanCalibrationPoints = UBound(garrReadData, 2) + 1
                            ReDim Preserve garrReadData(30, CounterScratchPrescanCalibrationPoints)
                            garrReadData(0, CounterScratchPrescanCalibrationPoints) = "Pull-off"
                            garrReadData(1, CounterScratchPrescanCalibrationPoints) = garrContactBuffer(0, CounterContactPoints)
                            garrReadData(2, CounterScratchPrescanCalibrationPoints) = garrContactBuffer(1, CounterContactPoints)
                            garrReadData(3, CounterScratchPrescanCalibrationPoints) = garrContactBuffer(2, CounterContactPoints)
                            'Set default analysis data
                            garrReadData(7, CounterScratchPrescanCalibrationPoints) = garrContactBuffer(1, CounterContactPoints)
                            garrReadData(8, CounterScratchPrescanCalibrationPoints) = garrContactBuffer(2, CounterContactPoints)
                        End If
                    Next CounterContactPoints
                Else
                    ' Otherwise the indenter is retracted according to the method recorded in
                    ' State. Force control ramps force to zero and reselects force control. MEMS
                    ' and Rheology ramp depth to zero. Depth control ramps depth to zero, switches
                    ' back to force and marks the depth sensor uninitialised.
                    Call LogActivity("Retracting indenter...", , False, False, State.LogTextColour)
                    Select Case State.TestControlMethod
                        Case "Force"
                            Call Actuator.RampApply("Force", 0, "(None)", 0, False)
                            Call SetAcquisitionControlMethod("Force")
                            frmInstrument.SetButtonPermissions(False)
                        Case "MEMS", "Rheology"
                            Call Actuator.RampApply("Depth", 0, "(None)", 0, False)
                            frmInstrument.SetButtonPermissions(False)

                        Case "Depth"
                            Call Actuator.RampApply("Depth", 0, "(None)", 0, False)
                            Call SetAcquisitionControlMethod("Force")
                            frmInstrument.SetButtonPermissions(False)
                            DepthSensor.SensorInitialised = False

                    End Select      'AquisitionControlMethod
                End If
            End If



            'turn off limit switches at the end of a scan
            If Test.ScratchEnable And gblProcessCancelled = False And gblUserCancelled = False Then
                Call StopStageMovement("X", True)
                Call StopStageMovement("Y", True)
                Call StopStageMovement("Z", True)
                'Reset scratch stage current positions
                State.CurrentX = ReadStagePosition("X")
                State.CurrentY = ReadStagePosition("Y")
                Call LogActivity("Scratch tester movement stopped.", , , , State.LogTextColour)
                Call LogActivity("Stage moving back to start position.", , , , State.LogTextColour)
                If Setup.InstrumentHardwareFitted Then
                    Call SetAxisParameters(StageToAxis("Y"), Test.ScratchVelocity * AxisParameters(StageToAxis("Y")).GearBoxRatio / AxisParameters(StageToAxis("Y")).Pitch * AxisParameters(StageToAxis("Y")).VelocityFactor, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                End If
                Select Case Test.ScratchDirection
                    Case "Back", "Forward"
                        If Setup.InstrumentHardwareFitted Then
                            ' Normal RPM replaces the scratch speed before the return move.
                            Call SetAxisParameters(StageToAxis("Y"), AxisParameters(StageToAxis("Y")).RPM, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                        End If
                        Call MoveStage("Y", -(State.CurrentY - StartPositionScratch), AxisParameters(StageToAxis("Y")).ServoTime, False, False, False, True)
                    Case "Left", "Right"
                        If Setup.InstrumentHardwareFitted Then
                            Call SetAxisParameters(StageToAxis("X"), AxisParameters(StageToAxis("X")).RPM, AxisParameters(StageToAxis("X")).rpsps, AxisParameters(StageToAxis("X")).kp, AxisParameters(StageToAxis("X")).ki, AxisParameters(StageToAxis("X")).kd, AxisParameters(StageToAxis("X")).ILimit, AxisParameters(StageToAxis("X")).StepWait)
                        End If
                        Call MoveStage("X", -(State.CurrentX - StartPositionScratch), AxisParameters(StageToAxis("X")).ServoTime, False, False, False, True)

                End Select
                Call Wait(0.2)

            End If

            'stop acoustic emission counting
            If Test.AcquisitionAEEnable And gblProcessCancelled = False And gblUserCancelled = False Then
                AESensor.CounterStop()
                Call LogActivity("Acoustic emission counting stopped. ", , , , State.LogTextColour)

            End If  'stop acoustic emission conting

            ' A force range raised for an over-range test is set back to the configured switch.
            If LoggingForce = True Then
                Call ForceSensor.CheckRange("Force", Test.AcquisitionForceRangeSwitch, True)
            End If
            If LoggingDepth = True Then
                Call DepthSensor.CheckRange("Depth", Test.AcquisitionDepthRangeSwitch, True)
            End If
            ' The stopwatch is stopped before the final static reading.
            Call StopWatch("Stop")


            'Fetch static values so that static position, force and depth can be determined
            If Setup.InstrumentHardwareFitted Then
                Call Wait(1)
            End If
            ReadSensors()

            ' Calibration runs: DepthCal and LISA send code 0000 to the calibrator, and the serial
            ' port is closed whenever a calibrator was present.
            If Test.IndenterType = "ForceCal" Or Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA" Then
                If State.CalibratorPresent = True And (Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA") Then
                    Call WriteSerialPort("xDA" & VB6.Format(0, "0000"), 0)
                    Call ReadSerialPort(1)
                End If
                If State.CalibratorPresent Then
                    If frmMainMenu.SerialPort1.IsOpen Then
                        frmMainMenu.SerialPort1.Close()
                    End If
                End If
            End If

            ' The shaft position from the depth sensor's static value is displayed before and
            ' after DoEvents.
            State.ShaftPosition = DepthSensor.ReadStaticValue
            Call DisplayIndenterPosition(State.ShaftPosition)
            System.Windows.Forms.Application.DoEvents()
            Call DisplayIndenterPosition(State.ShaftPosition)

            ' The instrument timer is enabled again here, whether or not the post-test sequence
            ' ran.
            Call InstrumentTimer("Enabled")
        End If      'If load cycle not cancelled by user or by error

        ' Returns True only when neither cancel flag is set. Only gblProcessCancelled is cleared
        ' before leaving, so a user cancel stays visible to the caller.
        State.SoftwareCurrentActivity = "Idle"
        If gblProcessCancelled = True Or gblUserCancelled = True Then
            ScheduledTest = False
        Else
            ScheduledTest = True
        End If
        gblProcessCancelled = False
        Exit Function

' Error handler: the load is ramped to zero first. Choosing Ignore sets the process flag and
' resumes after the failing statement, so the remaining guarded phases are skipped. Any other
' choice retries the failing statement with Resume.
procErr:
        Call Actuator.RampApply("Force", 0, "(None)", 0, False)
        ActiveAction = ProcessError(Err.Number, Err.Description, Err.Source, "Performing a test ")
        If ActiveAction = vbIgnore Then
            gblProcessCancelled = True
            Resume Next
        End If
        Resume

    End Function
End Module
