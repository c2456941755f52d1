' Samples the instruments, stores each reading as one new column of the shared two-dimensional
' array garrReadData, and shows the newest column in a text window, results message and plot.
' ReadSensors writes current values into the sensor objects and State. LogData then copies those
' values into a column of 31 rows. DisplayTestData reads the last column back. LogData only sees
' fresh values if ReadSensors ran before it. DisplayTestData shows whatever column was appended
' last.
Imports NationalInstruments.DAQmx
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System

Partial Module mod_ScheduledTest

    Private Function LogData() As Integer
        'Log the data
        Dim intCount As Integer
        ' The second dimension is the sample index, so a new column goes one past the current
        ' upper bound. For example, an upper bound of 5 gives column 6. ReDim Preserve may only
        ' grow this last dimension, which is why samples are columns and fields are rows.
        intCount = UBound(garrReadData, 2) + 1
        ReDim Preserve garrReadData(30, intCount)
        garrReadData(0, intCount) = State.TestForceApplication
        garrReadData(1, intCount) = State.TimeCurrent
        ' -999 is the sentinel for a failed force reading. Row 0 becomes "Invalid" and rows 2 to 6
        ' are blanked, so rows 7 and 8 below also copy blanks.
        If ForceSensor.ValuePresent = -999.0! Then
            garrReadData(0, intCount) = "Invalid"
            garrReadData(2, intCount) = " "
            garrReadData(3, intCount) = " "
            garrReadData(4, intCount) = " "
            garrReadData(5, intCount) = " "
            garrReadData(6, intCount) = " "
            LogActivity("Invalid data.", False, True, False, State.LogTextColour)
        Else
            ' Rows 2 and 3 depend on the indenter type. Calibration types put the calibrator in
            ' row 2 and the measured sensor in row 3. LISA puts depth in row 2 and force in row 3.
            ' Any other type puts force in row 2 and depth in row 3.
            Select Case Test.IndenterType
                Case Is = "ForceCal"
                    garrReadData(2, intCount) = State.CalibratorCurrentReading
                    garrReadData(3, intCount) = ForceSensor.ValuePresent
                Case Is = "DepthCal"
                    garrReadData(2, intCount) = State.CalibratorCurrentReading
                    garrReadData(3, intCount) = DepthSensor.ValuePresent
                Case Is = "LISA"
                    garrReadData(3, intCount) = ForceSensor.ValuePresent
                    garrReadData(2, intCount) = DepthSensor.ValuePresent
                Case Else
                    garrReadData(2, intCount) = ForceSensor.ValuePresent
                    garrReadData(3, intCount) = DepthSensor.ValuePresent
            End Select

            ' Row 4 is always 0 here, and DisplayTestData prints and reports that row.
            garrReadData(4, intCount) = 0
            If State.TestForceApplication = "IC" Then
                garrReadData(5, intCount) = " "
                garrReadData(6, intCount) = " "
            Else
                If Test.ScratchEnable = True Then
                    garrReadData(5, intCount) = Math.Abs(OptionSensor.ValuePresent)
                    garrReadData(6, intCount) = OptionSensor.PresentPosition
                    ' Row 16 is the scratch sensor magnitude divided by row 2; for example, 1.5
                    ' over 3.0 gives 0.5. A zero row 2 gives a blank instead of a division by
                    ' zero. On the "IC" and invalid paths, row 16 is not written at this point.
                    If garrReadData(2, intCount) <> 0 Then
                        garrReadData(16, intCount) = garrReadData(5, intCount) / garrReadData(2, intCount)
                    Else
                        garrReadData(16, intCount) = " "
                    End If
                Else
                    garrReadData(5, intCount) = " "
                    garrReadData(6, intCount) = " "
                    garrReadData(16, intCount) = " "
                End If
            End If
        End If
        garrReadData(7, intCount) = garrReadData(2, intCount)
        garrReadData(8, intCount) = garrReadData(3, intCount)
        garrReadData(9, intCount) = AISensor.ValuePresent
        garrReadData(10, intCount) = " "
        garrReadData(11, intCount) = " "
        garrReadData(12, intCount) = " "
        garrReadData(13, intCount) = " "
        garrReadData(14, intCount) = " "
        garrReadData(15, intCount) = " "
        ' In "Max Hold" with wear enabled, row 16 is overwritten with the current line, replacing
        ' any scratch ratio set above.
        If (State.TestForceApplication = "Max Hold") And Test.WearEnable = True Then
            garrReadData(15, intCount) = State.CurrentRaster
            garrReadData(16, intCount) = State.CurrentLine
        ElseIf State.TestForceApplication = "Maximum" Then
            Select Case Test.PositionRecordedPosition
                Case Is = "X"
                    garrReadData(15, intCount) = State.CurrentX
                Case Is = "Y"
                    garrReadData(15, intCount) = State.CurrentY
                Case Is = "Accumulated"
                    ' A zero squared move means the stage has not moved, so the running total is
                    ' stored unchanged.
                    If (State.CurrentX - State.PreviousX) ^ 2.0! + (State.CurrentY - State.PreviousY) ^ 2.0! = 0 Then
                        garrReadData(15, intCount) = State.MotionAccumulatedDistance
                    Else
                        Dim dblDistance As Single = Math.Sqrt((State.CurrentY - State.PreviousY) ^ 2.0! + (State.CurrentX - State.PreviousX) ^ 2.0!)
                        ' The total resets to 0 once adding this step would pass the recording
                        ' delta. For example, a move from (0,0) to (3,4) is 5; with a total of 2
                        ' and a delta of 6, the sum 7 resets it to 0, while a delta of 10 keeps 7.
                        If State.MotionAccumulatedDistance + dblDistance > Test.PositionRecordedDelta Then
                            State.MotionAccumulatedDistance = 0
                        Else
                            State.MotionAccumulatedDistance = State.MotionAccumulatedDistance + _
                                                              dblDistance
                        End If
                    End If
                    garrReadData(15, intCount) = State.MotionAccumulatedDistance
            End Select
        Else
            garrReadData(15, intCount) = " "
        End If
        garrReadData(17, intCount) = " "
        garrReadData(18, intCount) = " "
        garrReadData(19, intCount) = " "
        garrReadData(20, intCount) = " "
        garrReadData(21, intCount) = " "
        garrReadData(22, intCount) = " "
        garrReadData(23, intCount) = " "
        garrReadData(24, intCount) = AESensor.CounterCounts
        garrReadData(25, intCount) = AESensor.ValuePresent
        garrReadData(26, intCount) = " "
        garrReadData(27, intCount) = " "
        garrReadData(28, intCount) = " "
        garrReadData(29, intCount) = " "
        garrReadData(30, intCount) = " "

        Return intCount
    End Function


    Public Function DisplayTestData(ByRef RowToPlot As String, ByRef ColToPlot As String) As Boolean
        Dim intCount As Integer
        ' There is no +1 here, so this targets the most recently logged column.
        intCount = UBound(garrReadData, 2)

        If frmData.Visible Then
            With frmData.txtData
                ' Each line shows time, row 3 and row 4. The inner Format fixes the decimals, and
                ' the outer "@" pattern right-aligns the text in a fixed-width space-padded field.
                frmData.txtData.Text = frmData.txtData.Text & vbCrLf & _
                                       VB6.Format(garrReadData(1, intCount), "@@@@@@@@@") & _
                                       ", " & VB6.Format(VB6.Format(garrReadData(3, intCount), "0.000"), "@@@@@@@@") & _
                                       ", " & VB6.Format(VB6.Format(garrReadData(4, intCount), "0.0000"), "@@@@@@@@")
                ' Moving the caret to the end lets ScrollToCaret bring the newest line into view.
                frmData.txtData.SelectionStart = VB.Len(frmData.txtData.Text)
            End With
            frmData.txtData.ScrollToCaret()
        End If

        Call PreparePlotData(State.PlotCurrent, garrReadData, RowToPlot, ColToPlot, True, "All")
        ' Only samples tagged "Maximum" are added to the results message, as row 4 then row 3.
        If garrReadData(0, intCount) = "Maximum" Then
            State.Msg_ResultsMessage = State.Msg_ResultsMessage & _
             (VB6.Format(VB6.Format(garrReadData(4, intCount), "0.0000"), "@@@@@@@@@") & _
             "," & VB6.Format(VB6.Format(garrReadData(3, intCount), "0.000"), "@@@@@@@@") & vbCrLf)
        End If

        If Plot0.Visible = True Then Call ShowPlotData(State.PlotCurrent, True, True, True, True)
    End Function

    Private Function ReadSensors() As Single

        ' The time stamp is taken before any hardware read, so logged times mark the start of the
        ' sample.
        State.TimeCurrent = StopWatch("Read")

        ' Calibration and LISA types read the hardware even when the force and depth sensors are
        ' not initialised. Otherwise, uninitialised sensors make both values 0.
        If (ForceSensor.SensorInitialised And DepthSensor.SensorInitialised) Or _
          Test.IndenterType = "ForceCal" Or Test.IndenterType = "DepthCal" Or _
          Test.IndenterType = "LISA" Then
            'call to hardware read methods
            Select Case Test.IndenterType
                Case Is = "ForceCal"
                    Call Wait(0.5!)
                    AcquireReadChannels()
                    ' Force calibration always reads with the fixed mode "Loading" rather than the
                    ' test's force application.
                    ForceSensor.ValuePresent = ForceSensor.ReadSensorValue("Loading", DepthSensor.ValuePresent)
                    State.CalibratorCurrentReading = ReadForceCalibrator()
                Case Is = "DepthCal", "LISA"
                    AcquireReadChannels()
                    ' Force is computed with the previous depth value, while depth on the next
                    ' line uses the force value just read. Swapping these lines would change which
                    ' reading each one gets.
                    ForceSensor.ValuePresent = ForceSensor.ReadSensorValue(State.TestForceApplication, DepthSensor.ValuePresent)
                    DepthSensor.ValuePresent = DepthSensor.ReadSensorValue(State.TestForceApplication, ForceSensor.ValuePresent)
                    State.CalibratorCurrentReading = ReadDepthCalibrator()
                    ' During "IC", the calibrator reading becomes the new zero and is reported as
                    ' 0. Later readings are offsets from it; for example, a zero of 2.30 and a
                    ' reading of 2.45 give 0.15.
                    If State.TestForceApplication = "IC" Then
                        State.CalibratorZero = State.CalibratorCurrentReading
                        State.CalibratorCurrentReading = 0!
                    Else
                        State.CalibratorCurrentReading = State.CalibratorCurrentReading - State.CalibratorZero
                    End If
                Case Else
                    AcquireReadChannels()
                    ForceSensor.ValuePresent = ForceSensor.ReadSensorValue(State.TestForceApplication, _
                                               DepthSensor.ValuePresent)
                    DepthSensor.ValuePresent = DepthSensor.ReadSensorValue(State.TestForceApplication, _
                                               ForceSensor.ValuePresent)
            End Select
        Else
            ForceSensor.ValuePresent = 0
            DepthSensor.ValuePresent = 0
        End If
        If Test.AcquisitionTempEnable And TempSensor.SensorInstalled Then
            TempSensor.ValuePresent = TempSensor.ReadSensorValue("", 0!)
        End If
        If Test.AcquisitionAEEnable And AESensor.SensorInstalled Then
            AESensor.CounterCounts = AESensor.CounterRead()
            AESensor.ValuePresent = AESensor.ReadSensorValue("", 0!)
        End If
        If Test.AcquisitionAIEnable And AISensor.SensorInstalled Then
            AISensor.ValuePresent = AISensor.ReadSensorValue("", 0!)
        End If
        If Test.ScratchEnable = True Then
            OptionSensor.ValuePresent = OptionSensor.ReadSensorValue("", 0!)
            ' The scratch position is read from the stage axis matching the direction: X for left
            ' or right, Y for back or forward. Any other direction leaves the previous position.
            Select Case Test.ScratchDirection
                Case "Left", "Right"
                    OptionSensor.PresentPosition = ReadStagePosition("X")
                Case "Back", "Forward"
                    OptionSensor.PresentPosition = ReadStagePosition("Y")
            End Select
        End If
        InstrumentTimer("Update")

    End Function


End Module
