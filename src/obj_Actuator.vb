''' <summary>
''' Holds the settings and last-commanded voltages of a ramp-driven actuator and its DAC channels,
''' and moves the actuator to requested force or depth set points. ActuatorSettingsDefine loads the
''' defaults. RampApply is the main entry: it turns a set point into reference volts, starts the
''' ramp through RampStart when DriverStatus is "Stopped", and writes the reference through
''' DACSetRef. It then waits or polls readings, according to the loading method, until it gets a
''' result of valid, time-out, over-range or cancelled; a zero set point instead sweeps or stops
''' through RampStop. Hardware calls are guarded by Setup.InstrumentHardwareFitted, and without
''' hardware DACSetRef, DACSetRamp and RampApply still record the requested values.
''' WavePatternInitialise scales a wave file into 16-bit sample values in garrWaveForm for the wave
''' DAC that WaveMotionStart drives.
''' </summary>
Public Class obj_Actuator

    ''' <summary>
    ''' RampApply's polling loops compare depth against DriverStroke and DriverVolts against
    ''' DriverVoltageRange as over-range limits.
    ''' </summary>
    Public DriverType As String
    Public DriverCommandLogic As Boolean
    Public DriverStroke As Single

    Public DriverMonitorChannel As Integer
    Public DriverVolts As Single
    Public DriverVoltageRange As Single

    ''' <summary>
    ''' "Running" or "Stopped", set only by RampStart and RampStop; RampApply reads it to decide
    ''' whether the ramp must be started first.
    ''' </summary>
    Public DriverStatus As String
    Public DriverPresentPosition As Single
    Public DriverMinimumVoltage As Single
    Public DriverMaximumVoltage As Single

    Public DriverStiffness As Single
    Public DriverNaturalFrequency As Single

    Public DriverGain As Single

    ''' <summary>
    ''' DACSetDirect checks these IDs in the order wave, raster, reference, driver to choose which
    ''' SetVolts field records a write.
    ''' </summary>
    Public DACWaveID As Integer
    Public DACRasterID As Integer
    Public DACReferenceID As Integer
    Public DACDriverID As Integer
    Public DACRefCalFactor2 As Single
    ''' <summary>
    ''' Gain (factor 1) and offset (factor 0) that DACSetRef applies before writing the reference
    ''' DAC.
    ''' </summary>
    Public DACRefCalFactor1 As Single
    Public DACRefCalFactor0 As Single
    ''' <summary>
    ''' Last volts written per channel, recorded only after SetDAC reports success, or recorded as
    ''' requested when no hardware is fitted. The closed-loop branch of RampApply compares
    ''' DACRefSetVolts before and after a write, and the pull-off sweep starts from it.
    ''' </summary>
    Public DACRefSetVolts As Single
    Public DACDrvSetVolts As Single
    Public DACWveSetVolts As Single
    Public DACRstSetVolts As Single
    Public DACRefAdjustmentFactor As Single


    ''' <summary>
    ''' ComparatorTolerance and ComparatorTimeBase set RampApply's closed-loop settle test, and
    ''' ComparatorVolts is the error value that test reads after each acquisition.
    ''' </summary>
    Public ComparatorInputChannel As Integer
    Public ComparatorOutputChannel As Integer
    Public ComparatorTimeBase As Single
    Public ComparatorGain As Single
    Public ComparatorTolerance As Single
    Public ComparatorVolts As Single
    Public ComparatorOffset As Single

    ''' <summary>
    ''' Resets the actuator to its defaults. DACDriverID isn't assigned here, so it keeps its
    ''' current value, which is 0 on a new instance.
    ''' </summary>
    Public Sub ActuatorSettingsDefine()

        DriverType = " "
        DriverCommandLogic = True
        DriverStroke = 0

        DriverMonitorChannel = ADC_CH7
        DriverVolts = 0
        DriverVoltageRange = 0

        ' Starting as "Stopped" means the first nonzero RampApply call starts the ramp, with a
        ' prompt if Confirm is True.
        DriverStatus = "Stopped"
        DriverPresentPosition = 0
        DriverGain = 100

        DACReferenceID = DAC_4
        DACWaveID = DAC_0
        DACRasterID = DAC_1
        DACRefCalFactor1 = 1
        DACRefCalFactor0 = 0
        DACRefSetVolts = 0

        DACRefAdjustmentFactor = 0.95  'correcting for drift of the sensor signal

        ComparatorInputChannel = ADC_CH5
        ComparatorOutputChannel = ADC_CH6
        ComparatorTimeBase = 0.2
        ComparatorGain = 100
        ComparatorTolerance = 0.2
        ComparatorVolts = 0


    End Sub
    ''' <summary>
    ''' Hands straight to WaveFormStart when hardware is fitted; otherwise it does nothing.
    ''' </summary>
    Public Sub WaveMotionStart(ByVal DACSpec As Integer, ByRef Frequency As Single, ByRef Trigger As String)

        If Setup.InstrumentHardwareFitted = True Then
            Call WaveFormStart(DACSpec, Frequency, Trigger)

        Else
        End If

    End Sub
    Public Sub WaveMotionStop(ByVal DACSpec As Integer)

        If Setup.InstrumentHardwareFitted = True Then
            Call WaveFormStop(DACSpec)

        Else
        End If

    End Sub
    ''' <summary>
    ''' Writes any DAC without calibration. Without hardware nothing is written or recorded, unlike
    ''' DACSetRef and DACSetRamp.
    ''' </summary>
    Public Sub DACSetDirect(ByVal DacSpec As Integer, ByVal SetVolts As Single)

        If Setup.InstrumentHardwareFitted = True Then
            ' The stored value is updated only on success. Select Case stops at the first matching
            ' ID, so when two IDs hold the same value, only the earlier field changes.
            If SetDAC(DacSpec, SetVolts) = True Then
                Select Case DacSpec
                    Case Is = DACWaveID
                        DACWveSetVolts = SetVolts
                    Case Is = DACRasterID
                        DACRstSetVolts = SetVolts
                    Case Is = DACReferenceID
                        DACRefSetVolts = SetVolts
                    Case Is = DACDriverID
                        DACDrvSetVolts = SetVolts
                End Select
            End If

        Else
        End If

    End Sub
    Public Sub DACSetRef(ByVal SetVolts As Single)

        Dim flCommandVolts As Single = 0
        ' This is a linear calibration. With the defaults (factor 1 = 1, factor 0 = 0), 2 V
        ' requested drives 2 V. DACRefSetVolts keeps the uncalibrated value.
        flCommandVolts = SetVolts * DACRefCalFactor1 + DACRefCalFactor0

        ' Without hardware the request is still recorded, so later arithmetic on DACRefSetVolts
        ' sees the value that was asked for.
        If Setup.InstrumentHardwareFitted = True Then
            If SetDAC(DACReferenceID, flCommandVolts) = True Then
                DACRefSetVolts = SetVolts
            End If
        Else
            DACRefSetVolts = SetVolts
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as DACSetRef but for the driver channel, and the volts go out unchanged, with
    ''' no calibration.
    ''' </summary>
    Public Sub DACSetRamp(ByVal SetVolts As Single)

        Dim flCommandVolts As Single = 0
        flCommandVolts = SetVolts

        If Setup.InstrumentHardwareFitted = True Then

            If SetDAC(DACDriverID, flCommandVolts) = True Then
                DACDrvSetVolts = SetVolts
            End If

        Else
            DACDrvSetVolts = SetVolts
        End If


    End Sub
    ''' <summary>
    ''' Stops the ramp, or without hardware zeroes the depth volts and force reading instead. It
    ''' then range-checks both sensors at zero, re-enables the stage controls that RampStart
    ''' disabled and marks the driver stopped. It always returns True.
    ''' </summary>
    Public Function RampStop() As Boolean

        If Setup.InstrumentHardwareFitted = True Then
            StopAnalogRamp()
        Else
            DepthSensor.VoltsSensor = 0
            ForceSensor.ValuePresent = 0
        End If

        ForceSensor.CheckRange("Force", 0, False)
        DepthSensor.CheckRange("Depth", 0, False)

        frmInstrument.cmdAutoSurfaceFind.Enabled = True
        frmInstrument.imgStageZDown.Enabled = True
        frmInstrument.imgStageZUp.Enabled = True
        frmInstrument.imgZeroZ.Enabled = True

        ' RampApply later overwrites this position for a nonzero set point, once validation
        ' finishes.
        State.IndenterPosition = "WorkingD"
        DriverStatus = "Stopped"

        RampStop = True

    End Function
    ''' <summary>
    ''' Locks out stage movement and surface finding while the ramp runs. DriverStatus becomes
    ''' "Running" even without hardware, so RampApply won't start the ramp again.
    ''' </summary>
    Public Function RampStart() As Boolean

        frmInstrument.cmdAutoSurfaceFind.Enabled = False
        frmInstrument.imgStageZDown.Enabled = False
        frmInstrument.imgStageZUp.Enabled = False
        frmInstrument.imgZeroZ.Enabled = False

        If Setup.InstrumentHardwareFitted = True Then
            StartAnalogRamp()
        End If

        DriverStatus = "Running"
        State.IndenterPosition = "Approach"

        RampStart = True

    End Function
    ''' <summary>
    ''' Returns "Valid", "TimeOut", "Cancelled", "Over range on expansion" or "Over range on drive".
    ''' Confirm makes it ask the user before starting a stopped ramp.
    ''' </summary>
    Public Function RampApply(ByVal SensorSpec As String, ByVal SetPoint As Single, ByVal LoadingMethod As String, ByVal LoadingRate As Single, ByRef Confirm As Boolean) As String

        Dim flFullScale As Single                       'ADC volts represented by full scale
        Dim flVoltsRequested As Single
        Dim flOvershoot As Single
        Dim blnFound As Boolean
        Dim fl90Offset As Single
        Dim intTimeOutCounter As Integer
        Dim intValidate As Integer
        Dim intValidateCounter As Integer
        Dim flValidated As Single
        Dim strReason As String
        Dim strValidate As String
        Dim objSensor As obj_Sensor
        Dim sngValidationTimeBase As Single
        Dim sngStartTime As Single
        Dim sngEndTime As Single
        Dim sngTolerance As Single
        Dim intLoop As Integer
        Dim intMaxCount As Integer
        Dim fltOriginalRefSetVolts As Single

        ' Any SensorSpec other than "Depth" drives the force sensor.
        Select Case SensorSpec

            Case Is = "Force"
                objSensor = ForceSensor

            Case Is = "Depth"
                objSensor = DepthSensor

            Case Else
                objSensor = ForceSensor

        End Select

        strValidate = "Valid"
        RampApply = "Valid"
        intValidateCounter = 0
        intValidate = 0
        intLoop = 0

        ' The closed-loop time-out in seconds is set here, before ValueRequested is overwritten
        ' below, so the zero-rate formula uses the previous request. A nonzero LoadingRate is used
        ' as the time-out directly.
        If LoadingMethod = "Closed Loop" Then
            If LoadingRate = 0 Then

                If objSensor.ValueMaximum <> 0 Then
                    sngValidationTimeBase = objSensor.ControlMethodAdjustment * Maximum(10, 2 * Math.Abs(objSensor.ValueRequested - objSensor.ValueMaximum))
                Else
                    sngValidationTimeBase = objSensor.ControlMethodAdjustment * Maximum(10, 2 * (objSensor.SensorRange / 5 * objSensor.PresentRangeSwitch))
                End If

            Else


                sngValidationTimeBase = LoadingRate

            End If
        End If

        State.TimeCurrent = StopWatch("Read")

        objSensor.ValueRequested = SetPoint
        ' A zero set point means unload: an optional pull-off sweep, then stop the ramp and write
        ' the reference for zero. This path always returns "Valid".
        If SetPoint = 0 Then

            If Setup.InstrumentHardwareFitted = True Then

                If LoadingMethod = "Pull-off" Then


                    ' Row 0 holds times, row 1 force and row 2 depth; ReDim gives
                    ' ContactBufferSize + 1 columns, indices 0 to ContactBufferSize.
                    ReDim garrContactBuffer(2, Setup.ContactBufferSize)
                    fltOriginalRefSetVolts = DACRefSetVolts
                    intLoop = 0
                    For intLoop = 0 To UBound(garrContactBuffer, 2)
                        ' Steps the reference in a straight line from its starting value to
                        ' -IORefVolts. For example, a start of 2 V, IORefVolts of 10 and a buffer
                        ' size of 4 give 2, -1, -4, -7 and -10 V, with a 0.1 s settle and one
                        ' sample at each step. DACSetRef applies calibration at each step.
                        DACSetRef(fltOriginalRefSetVolts + (-Setup.IORefVolts - fltOriginalRefSetVolts) * intLoop / Setup.ContactBufferSize)
                        Call Wait(0.1)
                        AcquireReadChannels()   'take another measurement
                        ForceSensor.ValuePresent = ForceSensor.ReadSensorValue("", 0)
                        DepthSensor.ValuePresent = DepthSensor.ReadSensorValue("", 0)
                        State.TimeCurrent = StopWatch("Read")
                        garrContactBuffer(0, intLoop) = State.TimeCurrent
                        garrContactBuffer(1, intLoop) = ForceSensor.ValuePresent
                        garrContactBuffer(2, intLoop) = DepthSensor.ValuePresent

                    Next intLoop

                End If
            End If


            Call RampStop()
            ' DataToVolts converts the set point to sensor volts, the drift factor scales them,
            ' and DACSetRef then applies calibration.
            flVoltsRequested = DACRefAdjustmentFactor * DataToVolts(SetPoint, objSensor.PresentCalFactor, objSensor.VoltsFilteredZero, objSensor.PresentRange)
            Call DACSetRef(flVoltsRequested)
            State.TestForceApplication = ""
            State.IndenterPosition = "WorkingD"
            strValidate = "Valid"
            RampApply = "Valid"

        Else

            ' A cancel that was raised earlier skips all hardware work and returns "Cancelled",
            ' which also resets the position to "WorkingD".
            If gblProcessCancelled = False Then

                If Setup.InstrumentHardwareFitted = True Then

                    flVoltsRequested = DACRefAdjustmentFactor * DataToVolts(SetPoint, objSensor.PresentCalFactor, objSensor.VoltsFilteredZero, objSensor.PresentRange)
                    ' The prompt appears only when the ramp is stopped and Confirm is True. A
                    ' running ramp is never restarted.
                    If DriverStatus = "Stopped" And Confirm = True Then
                        If DisplayMessage("Warning, about to start the ramp", 1, "Ramp") = MsgBoxResult.Ok Then

                            Call RampStart()
                            Call LogActivity("Head position: " & Setup.HeadPosition, False, False, False, State.LogTextColour)

                        Else
                            ' Declining sets the shared cancel flag, which the check below turns
                            ' into "Cancelled".
                            gblProcessCancelled = True
                        End If
                    Else
                        If DriverStatus = "Stopped" Then
                            Call RampStart()
                        End If
                    End If

                    If gblProcessCancelled = False Then
                        ' A LoadingMethod that matches no case writes nothing and returns "Valid".
                        Select Case LoadingMethod
                            Case Is = "(None)"

                                ' "(None)" writes the reference, waits a fixed 0.1 s and checks
                                ' nothing.
                                Call DACSetRef(flVoltsRequested)
                                Call Wait(0.1)
                                strValidate = "Valid"

                            Case Is = "Coarse"

                                Call DACSetRef(flVoltsRequested)
                                intValidate = 0

                                sngTolerance = Maximum(objSensor.TareTolerance, 0.01) * objSensor.PresentRangeSwitch

                                sngStartTime = StopWatch("Read")

                                Cursor.Current = Cursors.WaitCursor
                                Do

                                    AcquireReadChannels()   'take reading of particular channel
                                    objSensor.ValuePresent = objSensor.ReadSensorValue("", 0)
                                    ' The window is relative to the request: with sngTolerance
                                    ' 0.05 and a request of 100, readings within 5 count. A cancel
                                    ' also counts as a hit, and intValidate is never reset here,
                                    ' so any three hits end the loop, in a row or not.
                                    If Math.Abs(objSensor.ValuePresent - objSensor.ValueRequested) < sngTolerance * objSensor.ValueRequested Or gblProcessCancelled = True Then
                                        intValidate = intValidate + 1

                                        If intValidate = 3 Then

                                            strValidate = "Valid"

                                            Exit Do
                                        End If
                                    End If
                                    ' The pause grows with the error: an error of 20 waits 2 s
                                    ' before the next reading.
                                    Call Wait(Math.Abs(objSensor.ValuePresent - objSensor.ValueRequested) / 10)

                                    sngEndTime = StopWatch("Read")

                                    ' Coarse mode uses a fixed 10 s limit, measured from the
                                    ' reference write.
                                    If sngEndTime - sngStartTime > 10 Then
                                        Call LogActivity("Time out on validating " & objSensor.SensorType, False, False, False, Color.Red)
                                        strValidate = "TimeOut"
                                        Exit Do
                                    End If

                                    ' Stops once static depth passes 98% of the stroke, for
                                    ' example above 49 for a stroke of 50.
                                    If DepthSensor.ReadStaticValue > (0.98 * Actuator.DriverStroke) Then
                                        strValidate = "Over range on expansion"
                                        Exit Do
                                    End If

                                    ' The drive-voltage limit is checked only for IBIS and MFR;
                                    ' UMIS and others skip it.
                                    Select Case Setup.SoftwareApplication

                                        Case Is = "UMIS"

                                        Case Is = "IBIS", "MFR"
                                            If Actuator.DriverVolts > Actuator.DriverVoltageRange Then
                                                strValidate = "Over range on drive"
                                                Exit Do
                                            End If

                                        Case Else

                                    End Select

                                    ' Lets the form process events, including a cancel, between
                                    ' readings.
                                    Application.DoEvents()


                                Loop While True

                                Cursor.Current = Cursors.Default

                            Case Is = "Closed Loop"


                                Cursor.Current = Cursors.WaitCursor

                                ' Keeps the reference volts from before the write, so the size of
                                ' the jump can be measured.
                                flOvershoot = DACRefSetVolts


                                Call DACSetRef(flVoltsRequested)
                                intMaxCount = 0
                                sngTolerance = objSensor.ControlMethodAdjustment * Math.Abs(ComparatorTolerance)
                                ' Half the change in reference volts: a jump from 0 to 10 V gives
                                ' 5, so IBIS or UMIS pre-wait up to 10 passes of 0.5 s, leaving
                                ' early once the comparator is within tolerance.
                                intMaxCount = CSng(Math.Abs(flOvershoot - DACRefSetVolts) / 2)
                                If Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "UMIS" Then
                                    If intMaxCount > 4 Then

                                        For intLoop = 1 To 2 * intMaxCount

                                            AcquireReadChannels()   'take reading of particular channel
                                            If Math.Abs(ComparatorVolts) < sngTolerance Then Exit For
                                            Call InstrumentTimer("Update")

                                            Call Wait(0.5)

                                        Next intLoop

                                    End If
                                End If

                                sngStartTime = StopWatch("Read")

                                ' Settles when three readings in a row fall within tolerance, each
                                ' followed by half a ComparatorTimeBase (0.1 s with the default
                                ' 0.2). Any reading outside tolerance resets the count.
                                Do

                                    AcquireReadChannels()   'take reading of particular channel
                                    Call InstrumentTimer("Update")

                                    If Math.Abs(ComparatorVolts) > sngTolerance Then

                                        sngEndTime = StopWatch("Read")
                                        ' The limit is the sngValidationTimeBase worked out at
                                        ' entry, counted from after the pre-wait.
                                        If sngEndTime - sngStartTime > sngValidationTimeBase Then
                                            Call LogActivity("Time out of " & sngValidationTimeBase & "s on validating " & objSensor.SensorType, False, True, False, Color.Red)
                                            strValidate = "TimeOut"
                                            Exit Do
                                        End If
                                        intValidate = 0
                                    Else
                                        Call Wait(ComparatorTimeBase / 2)
                                        intValidate = intValidate + 1

                                        If intValidate = 3 Then
                                            strValidate = "Valid"
                                            Exit Do
                                        End If

                                    End If

                                    Application.DoEvents()

                                    ' Cancel is checked after DoEvents, so a click in the form is
                                    ' seen on the same pass.
                                    If gblProcessCancelled = True Then
                                        strValidate = "Cancelled"
                                        Exit Do
                                    End If

                                    If DepthSensor.ReadStaticValue > (0.98 * Actuator.DriverStroke) Then
                                        strValidate = "Over range on expansion"
                                        Exit Do
                                    End If

                                    Select Case Setup.SoftwareApplication

                                        Case Is = "UMIS"

                                        Case Is = "IBIS", "MFR"
                                            If Actuator.DriverVolts > Actuator.DriverVoltageRange Then
                                                strValidate = "Over range on drive"
                                                Exit Do
                                            End If

                                        Case Else

                                    End Select

                                Loop While True

                                Cursor.Current = Cursors.Default

                            ' Waits a time scaled from the gap to the request instead of polling.
                            ' A request of 110 with 100 present and a rate of 10 gives 10 / 0.1 /
                            ' 100 = 1 s. No wait happens when the present value or the rate is 0.
                            Case Is = "StrainP", "Strainh"  'is actuator type and closed loop

                                AcquireReadChannels()
                                objSensor.ValuePresent = objSensor.ReadSensorValue("", 0)
                                flOvershoot = Math.Abs(objSensor.ValueRequested - objSensor.ValuePresent)
                                Call DACSetRef(flVoltsRequested)

                                If objSensor.ValuePresent <> 0 And LoadingRate <> 0 Then
                                    sngValidationTimeBase = Math.Abs((flOvershoot / (LoadingRate / 100)) * 1 / objSensor.ValuePresent)
                                    Call Wait(sngValidationTimeBase)
                                End If

                                strValidate = "Valid"

                            Case Is = "Depth", "Force"  'is actuator type and open loop
                                AcquireReadChannels()
                                objSensor.ValuePresent = objSensor.ReadSensorValue("", 0)
                                ' The wait is the gap divided by the rate: a request of 50 with 20
                                ' present at a rate of 10 gives 3 s, or 1.8 s under UMIS, which
                                ' waits 60%.
                                sngValidationTimeBase = Math.Abs((objSensor.ValueRequested - objSensor.ValuePresent) / LoadingRate)

                                Call DACSetRef(flVoltsRequested)

                                If Setup.SoftwareApplication = "UMIS" Then
                                    Call Wait(sngValidationTimeBase * 0.6)
                                Else
                                    Call Wait(sngValidationTimeBase)
                                End If

                                strValidate = "Valid"

                        End Select

                    Else
                        strValidate = "Cancelled"
                    End If

                Else
                    ' Without hardware the sensor is simply set to the request.
                    strValidate = "Valid"
                    objSensor.ValuePresent = SetPoint
                End If

            Else
                strValidate = "Cancelled"
            End If

            ' Any result other than cancelled, including time-outs and over-range, sets the
            ' position to "Gap" for a plate indenter and to "Surface" otherwise.
            If strValidate = "Cancelled" Then
                State.IndenterPosition = "WorkingD"
            Else
                Select Case Test.IndenterType
                    Case Is = "Plate"
                        State.IndenterPosition = "Gap"
                    Case Else
                        State.IndenterPosition = "Surface"
                End Select
            End If

            RampApply = strValidate

        End If

    End Function
    ''' <summary>
    ''' Reads a wave file into garrWaveForm and scales its samples so the largest magnitude becomes
    ''' AmplitudeValue × 32767, as a 16-bit value for the wave DAC.
    ''' </summary>
    Public Function WavePatternInitialise(ByRef WaveFile As String, ByRef AmplitudeValue As Single) As Boolean

        Dim lngLoop As Integer
        Dim flSignMultiplier As Single = 0
        Dim flScaled As Single
        Dim blnSuccess As Boolean = False

        If Setup.InstrumentHardwareFitted = True Then

            ' With no wave type or an amplitude of 0 or less, garrWaveForm is left untouched.
            If Test.OscillateWaveType <> "" Then
                If AmplitudeValue > 0 Then

                    If ReadWaveFile(WaveFile) = True Then

                        ' The peak magnitude is taken from index 1 upward, and index 0 is never
                        ' read or scaled.
                        For lngLoop = 1 To UBound(garrWaveForm, 1)
                            If Math.Abs(garrWaveForm(lngLoop)) > flSignMultiplier Then flSignMultiplier = Math.Abs(garrWaveForm(lngLoop))
                        Next


                        For lngLoop = 1 To UBound(garrWaveForm, 1)
                            flScaled = garrWaveForm(lngLoop) * (AmplitudeValue * 32767 / flSignMultiplier)
                            ' The clamp is symmetric at ±32767, so -32768 is never produced.
                            If Not (flScaled > 32767 Or flScaled < -32767) Then
                                ' Scaling maps the peak sample to AmplitudeValue*32767. Example:
                                ' peak 2 and amplitude 0.5 give a factor of 8191.75, so a sample
                                ' of 2 becomes 16384. Samples whose scaled value passes
                                ' ±32767 are clamped.
                                garrWaveForm(lngLoop) = ConvertShortToVBUnsigned(CShort(flScaled), 16)
                            ElseIf flScaled <= -32767 Then
                                garrWaveForm(lngLoop) = ConvertShortToVBUnsigned(-32767, 16)
                            Else
                                garrWaveForm(lngLoop) = ConvertShortToVBUnsigned(32767, 16)
                            End If
                        Next
                        blnSuccess = True
                    Else

                        ' If the file can't be read, every sample becomes 32767 and the function
                        ' returns False.
                        For lngLoop = 1 To UBound(garrWaveForm, 1)
                            garrWaveForm(lngLoop) = 32767
                        Next

                    End If

                Else

                End If
            End If
        Else
            ' Without hardware, samples are scaled only under force control, kept as signed shorts
            ' without ConvertShortToVBUnsigned, and the result is True even if the file read
            ' fails.
            Call ReadWaveFile(WaveFile)
            If Test.AcquisitionControlMethod = "Force" Then
                For lngLoop = 1 To UBound(garrWaveForm, 1)
                    If Math.Abs(garrWaveForm(lngLoop)) > flSignMultiplier Then flSignMultiplier = Math.Abs(garrWaveForm(lngLoop))
                Next


                For lngLoop = 1 To UBound(garrWaveForm, 1)
                    garrWaveForm(lngLoop) = CShort(garrWaveForm(lngLoop) * (AmplitudeValue * 32767 / flSignMultiplier))
                Next
            End If
            blnSuccess = True

        End If


        ' False only with hardware fitted and either no wave type, an amplitude of 0 or less, or
        ' an unreadable wave file.
        WavePatternInitialise = blnSuccess

    End Function


End Class
