' Runs a scheduled static test, one increment for each column of the position layout array
' garrLayout, and saves each increment's data to its own numbered file. Guards refuse to start
' while the indenter touches the specimen, while the Diagnostics window is open, or when depth
' control is asked for without hardware. The handler then locks the form, prepares the sensors and
' loops over the layout. Each pass names the data file, runs ScheduledTest, optionally analyses
' the data, saves it and flags the position map. After the loop it ramps force to zero, reports
' the outcome and unlocks the form, sharing all state through State, Test, Setup, the sensor
' objects and the global arrays.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmStatic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the Start button and runs the whole test inside this one call, using DoEvents
    ''' between increments so the form stays responsive.
    ''' </summary>
    Sub cmdStaticTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStaticTest.Click

        Dim lngLayoutCounter As Integer
        Dim varTimeRemaining As Single
        Dim dtmTimeBefore As Date
        Dim intCount As Integer

        ' If ProcessError returns 5, execution resumes at the statement after the failing one. Any
        ' other result retries the failing statement.
        On Error GoTo errHandler

        ' Each guard clears TestIsRunning and exits before any button or input has been disabled,
        ' so there is nothing to restore.
        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
            DisplayMessage("Indenter is still in contact with specimen.", 0, "Attention")
            State.TestIsRunning = False
            Exit Sub
        End If

        'check if the diagnostic window is open
        If FormOpen("Diagnostics") Then
            DisplayMessage("Please close Diagnostics window before starting a test.", 0, "Attention")
            State.TestIsRunning = False
            Exit Sub
        End If

        'Have to force acquisition for hardware sim software
        If Setup.InstrumentHardwareFitted = False And Test.AcquisitionControlMethod = "Depth" Then
            DisplayMessage("Depth control not available for simulation", 0, "Attention")
            State.TestIsRunning = False
            Exit Sub
        End If

        ' The test needs a saved parameter file whose name does not end in DEFAULT.TST in any
        ' letter case. For example, the last 11 characters of "C:\x\default.tst" upper-case to
        ' "DEFAULT.TST", so that file is refused.
        If State.TestParameterFile <> "" And Microsoft.VisualBasic.UCase(Microsoft.VisualBasic.Right(State.TestParameterFile, 11)) <> "DEFAULT.TST" Then

            ' Only Stop stays usable while the test runs. Every path that reaches the end of the
            ' method turns these buttons back at the tail.
            cmdClose.Enabled = False
            cmdTestStop.Enabled = True
            cmdStaticTest.Enabled = False

            Call InitialiseVariables()

            'disable all other input
            Me.EnableInputs(False)

            ' Without hardware, the force sensor is tared through the DAC against the test's force
            ' reference. With hardware, both ranges are checked at zero ahead of the tare load.
            If Not Setup.InstrumentHardwareFitted Then
                Call ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, True)
            Else
                'get the new force range ready for when we apply the tare load
                Call ForceSensor.CheckRange("Force", 0.0#, True)
                Call DepthSensor.CheckRange("Depth", 0.0#, True)
            End If

            'check the test file exist
            If PreparedForTest() Then

                gblUserCancelled = False

                ' The start time and the estimated total duration feed the remaining-time label on
                ' each pass.
                dtmTimeBefore = TimeOfDay
                varTimeRemaining = DurationofTest()

                'find the next filename to use
                intCount = 0

                State.TestIsCancelled = False
                State.Msg_ResultsMessage = ""

                ' Both sensors are marked uninitialised before the loop and again after it.
                ForceSensor.SensorInitialised = False
                DepthSensor.SensorInitialised = False

                LogActivity("Testing " & State.TestParameterFile & " started.", False, True, False, State.LogTextColour)
                LogActivity("at: " & DateAndTime.Today & "," & TimeOfDay, False, True, False, State.LogTextColour)
                LogActivity(Test.AcquisitionLoadRateMethod & " method in " & Test.AcquisitionControlMethod & " control", False, True, False, State.LogTextColour)

                ' The stage moves to the indenter only when auto-scope is on and the stage is not
                ' already there.
                If Test.PositionAutoScope And Not Setup.StageLocation = "Indenter" Then
                    LogActivity("Moving to indenter position...", False, False, False, State.LogTextColour)
                    frmInstrument.CommandJumpLeft()
                End If

                ' Columns start at 1, so column 0 of garrLayout is never tested. Row 5 of each
                ' column records the result: 0 means done and 1 means failed or cancelled.
                For lngLayoutCounter = 1 To UBound(garrLayout, 2)

                    ' Set for the duration of one increment and cleared again after the map is
                    ' saved.
                    State.TestIsRunning = True

                    ' The first number comes from the last three characters of the data file name
                    ' that PreparedForTest set to the next free number. If those are not digits,
                    ' Val gives 0, and the count stays 0 until an increment succeeds.
                    If intCount = 0 Then
                        'Retrieving data so don't have to manually alter the data number
                        'way of finding what number to add onto the end of the filename without using a file counter to keep track of files.
                        intCount = Val(VB.Right(State.TestDataFile, 3))
                    End If

                    'data filename constructed using Scan.DataFile + "...nnn"
                    State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & "." & VB6.Format(intCount, "000")

                    ' TestDataFile has just been rebuilt with a three-digit suffix, so a count of
                    ' 7 gives ".007" after the base name.
                    If State.TestParameterFile = My.Application.Info.DirectoryPath & "\Default.tst" Then
                        My.Computer.FileSystem.CurrentDirectory = My.Application.Info.DirectoryPath
                        Setup.SoftwareDataFolder = My.Application.Info.DirectoryPath
                    End If

                    ' For example, with 600 s estimated and 90 s elapsed, the remaining-time label
                    ' shows hms(510).
                    lblEstimatedTimeForTest.Text = hms(CInt(varTimeRemaining))
                    ' Shows progress such as "3/12": the current column against the column count.
                    lblCurrentIncrement.Text = VB6.Format(lngLayoutCounter, "##0") & "/" & VB6.Format(UBound(garrLayout, 2), "##0")
                    lblETR.Text = hms(CInt(varTimeRemaining - VB.DateDiff(Microsoft.VisualBasic.DateInterval.Second, dtmTimeBefore, TimeOfDay)))
                    lblTestFile.Text = State.TestDataFile

                    txtMap.Enabled = True

                    ' The current position is logged before the file-limit check, so even an
                    ' increment that is refused appears in the log.
                    LogLayoutArray(lngLayoutCounter)

                    ' This check comes before the test. An increment numbered above 999 is not
                    ' run, saved or flagged in the map.
                    If intCount > 999 Then
                        LogActivity("File limit exceeded.", False, True, False, System.Drawing.Color.Red)
                        DisplayMessage("File limit exceeded", 0, "Error")
                        State.TestIsCancelled = True
                        Exit For
                    End If

                    'carry out a single test increment
                    State.TestIsCancelled = Not ScheduledTest(lngLayoutCounter)

                    ' ScheduledTest returns True on success, so TestIsCancelled here means that
                    ' this increment failed.
                    If Not State.TestIsCancelled Then

                        ' Calibration indenter types go through AnalyseCal, and its result is
                        ' ignored. Other types apply corrections first, then run the unload
                        ' analysis. Analysis failures are only logged, and the data is saved
                        ' either way.
                        If Setup.InstrumentAutoAnalyse Then
                            'auto analyse and save data
                            Select Case Test.IndenterType
                                Case "ForceCal", "DepthCal", "LISA", "Other"
                                    LogActivity("Analysing data: " & State.TestDataFile, False, True, False, State.LogTextColour)
                                    If AnalyseCal() Then

                                    End If
                                Case Else
                                    LogActivity("Applying corrections: " & State.TestDataFile, False, False, False, State.LogTextColour)
                                    If AnalyseCorrections(False, lngLayoutCounter, True, False) Then
                                        LogActivity("Analysing data: " & State.TestDataFile, False, True, False, State.LogTextColour)
                                        If Test.Analysis_AonAiEnable Then
                                            'read in the Area vs Indent depth function
                                            Call ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, False)
                                            ' Runs just after the area function is read into
                                            ' garrAreaFunction.
                                            Call CheckAFNVersion()
                                        End If

                                        If AnalyseUnload(False, True, False) Then
                                            LogActivity("Analysing data: " & State.TestDataFile, False, True, False, State.LogTextColour)
                                        Else
                                            LogActivity("Error auto-analysing data: " & State.TestDataFile, False, False, True, Color.Red)
                                        End If
                                    Else
                                        LogActivity("Error auto-correcting data: " & State.TestDataFile, False, False, True, State.LogTextColour)
                                    End If
                            End Select
                        End If

                        ' The upper bound of the second dimension of garrReadData is reported as
                        ' the point count.
                        LogActivity("Writing " & State.TestDataFile & " " & VB6.Format(UBound(garrReadData, 2), "####0") & " data points", False, True, False, State.LogTextColour)

                        ' Saved after any analysis step, under the numbered name built at the top
                        ' of this pass.
                        SaveArray2ToFile(garrReadData, State.TestDataFile, False)

                        ' The count advances only after a successful increment, so a failed
                        ' increment's number is reused by the next one.
                        intCount = intCount + 1

                        garrLayout(5, lngLayoutCounter) = 0
                    Else
                        garrLayout(5, lngLayoutCounter) = 1
                    End If

                    'flag the layout file to show increment has been carried out
                    SaveArray2ToFile(garrLayout, Test.PositionMapFile, False)

                    ' Cleared before the UI refresh and the cancellation checks, so those run with
                    ' no increment in progress.
                    State.TestIsRunning = False
                    'update the force and depth range boxes
                    If State.SoftwareProgramKey = "Unregistered version" Or State.SoftwareProgramKey = "Analysis version" Then
                        ' These versions hide both range-high boxes.
                        Me.chkForceRangeHigh.Visible = False
                        Me.chkDepthRangeHigh.Visible = False
                    Else
                        If Setup.SoftwareApplication = "UMIS" Then
                            ' A box is ticked when that sensor's present range switch equals its
                            ' RangeMultiplierB.
                            If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB Then
                                Me.chkForceRangeHigh.Checked = True
                            Else : Me.chkForceRangeHigh.Checked = False
                            End If
                            If DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierB Then
                                Me.chkDepthRangeHigh.Checked = True
                            Else : Me.chkDepthRangeHigh.Checked = False
                            End If
                        End If
                    End If

                    ' The instrument timer is off while DoEvents lets pending window messages,
                    ' such as clicks, run before the cancellation check below.
                    InstrumentTimer("Disabled")

                    System.Windows.Forms.Application.DoEvents()

                    InstrumentTimer("Enabled")

                    ' A user cancel is found either in the return code text or in the global flag.
                    ' It leaves the loop with TestIsCancelled set.
                    If InStr(1, State.TestReturnCode, "Cancelled by user.") <> 0 Or gblUserCancelled Then

                        LogActivity(State.TestReturnCode, False, True, False, State.LogTextColour)
                        State.TestIsCancelled = True
                        Exit For
                    End If

                    ' In batch mode a failed increment does not count as a cancel: the flag is
                    ' cleared and its return code is added to the batch message. Outside batch
                    ' mode the flag stays set until the next pass overwrites it, so only the last
                    ' increment's result reaches the report after the loop.
                    If State.TestBatchMode And State.TestIsCancelled = True Then
                        State.TestIsCancelled = False
                        State.TestBatchMessage = State.TestBatchMessage & State.TestReturnCode
                    End If

                    If State.TestReturnCode <> "" Then
                        LogActivity(State.TestReturnCode, False, True, False, State.LogTextColour)
                    End If

                Next lngLayoutCounter

                ' Force is ramped to zero on both outcomes. Only a completed run returns the stage
                ' and moves to the scope.
                If State.TestIsCancelled Or gblUserCancelled = True Then
                    LogActivity("Testing " & State.TestParameterFile & " Cancelled. " & VB6.Format(DateAndTime.Today, "dd/mm/yy") & "," & VB6.Format(TimeOfDay, "hh:mm:ss"), False, True, False, State.LogTextColour)
                    Call Actuator.RampApply("Force", 0.0#, "(None)", 0.0#, False)

                Else
                    gblUserCancelled = False
                    Call Actuator.RampApply("Force", 0.0#, "(None)", 0.0#, False)
                    If Test.PositionReturn Then
                        Call LayoutFileMove(UBound(garrLayout, 2), 0, 0, 0, False, False)
                    End If

                    If Test.PositionAutoScope And Setup.StageLocation = "Indenter" Then
                        LogActivity("Moving to scope position...", False, False, False, State.LogTextColour)
                        frmInstrument.CommandJumpRight()
                    End If

                    LogActivity("Completed at: " & DateAndTime.Today & "," & TimeOfDay, False, True, False, State.LogTextColour)
                    'update the form
                    cmdTestStop.Focus()
                End If

                ' The sensors are marked uninitialised again, matching the reset before the loop.
                ForceSensor.SensorInitialised = False
                DepthSensor.SensorInitialised = False
                ' Batch mode writes only a log line, with no dialog.
                If Not State.TestBatchMode Then
                    If Not State.TestIsCancelled Then

                        DisplayMessage("Test completed.", 0, "Scheduled Test.")
                        LogActivity("Test completed.", False, True, True, Color.Green)
                    Else

                        DisplayMessage("Test CANCELLED.", 0, "Scheduled Test.")
                        LogActivity("Test CANCELLED.", False, True, True, Color.Red)
                    End If
                Else
                    LogActivity("Test completed.", False, True, True, Color.Green)
                End If

            Else
                If Not State.TestBatchMode Then
                    DisplayMessage("Test cancelled.", 0, "Scheduled Test.")
                End If
            End If

        Else
            DisplayMessage("Need to save to test parameter file before beginning test. ", 0, "Error")
        End If

        ' The tail runs on every path that does not end in an unhandled error, including a refused
        ' parameter file, so the buttons and inputs are always restored here.
        gblProcessCancelled = False

        cmdClose.Enabled = True
        cmdTestStop.Enabled = False
        cmdStaticTest.Enabled = True
        ' enable other input
        Me.EnableInputs(True)

        ' Cleared again here, because the loop may have been skipped or left early.
        State.TestIsRunning = False

        Exit Sub

errHandler:
        If ProcessError(Err.Number, Err.Description, Err.Source, "Performing a test ") = 5 Then Resume Next
        Resume
    End Sub

End Class
