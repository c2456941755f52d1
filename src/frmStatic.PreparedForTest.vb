' Runs the checks and settings that must succeed before a static test starts, and returns True
' only if nothing cancelled it. The steps run in a fixed order: stage position and zero, offset
' move, layout map, data file naming, area function, acquisition script, sensor ranges and
' voltages, contact force, calibrator type and start delay. Most steps run only while the shared
' gblProcessCancelled flag is still False, so the first failure or refusal skips the steps that
' follow. Failures leave a reason in State.TestReturnCode and a line in the activity log, and
' batch mode replaces most prompts with fixed answers. The flag is cleared again before returning,
' so callers must rely on the return value rather than on the flag.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmStatic
    Inherits System.Windows.Forms.Form

    Public Function PreparedForTest() As Boolean

        'set flags and initialise variables
        PreparedForTest = False
        On Error GoTo PreparedForTest_Error
        ' Both cancel flags start cleared so that a cancel left over from an earlier run cannot
        ' stop this one; the start delay loop also checks gblUserCancelled.
        gblProcessCancelled = False
        gblUserCancelled = False
        Dim dtmStartOfTest As Date = TimeOfDay()

        Dim iDataPointsSingle As Integer = 0
        Dim iDataPoints As Integer = 0
        Dim StartDelaySeconds As Single = 0
        Dim StartDelaySecondsLeft As Single = 0
        Dim iCountHardInitialise As Integer = 0
        Dim iDataFilesMultiple As Integer = 0
        Dim iChoice As String = 7
        Dim sSensorCheck As Single = 0
        Dim iCountContactInitialise As Integer = 0
        Dim sSensorInitial As Single = 0
        Dim LastDataFileNumber As Integer = 0
        Dim ExistingDataFileCount As Integer = 0

        ' Per-test state is reset here so that peak sensor readings and the motion distance start
        ' from zero, and an empty return code means no failure has been recorded yet.
        State.TestForceApplication = ""
        State.MotionAccumulatedDistance = 0
        ForceSensor.ValueMaximum = 0
        DepthSensor.ValueMaximum = 0
        State.TestReturnCode = ""

        'write to activity log
        LogActivity("*********************", False, True, False, State.LogTextColour)
        LogActivity("Preparing to run test: " & State.TestParameterFile, False, True, False, State.LogTextColour)
        LogActivity("Software: " & Setup.SoftwareVersion & " " & Setup.SoftwareBuildDate & " " & Setup.InstrumentOwner, False, True, False, State.LogTextColour)

        'check stage location
        If Setup.StageLocation <> "Indenter" And State.TestBatchMode = False And Test.PositionAutoScope = False Then
            ' The prompt appears only outside batch mode and without automatic positioning. Yes
            ' records the stage as being at the indenter, and any other answer cancels the test.
            Select Case DisplayMessage("Warning, specimen appears to be located at: " & Setup.StageLocation & vbCrLf & " Press Yes to continue or No to cancel test. ", MsgBoxStyle.YesNo, "Attention")
                Case MsgBoxResult.Yes
                    Setup.StageLocation = "Indenter"
                    'cancel test
                Case Else
                    LogActivity("Stage location error.", False, False, False, State.LogTextColour)
                    gblProcessCancelled = True
                    State.TestReturnCode = "Cancelled by user."
            End Select
        End If

        'set stage zerost where necessary
        If gblProcessCancelled = False Then
            ' All four axes are stopped before any zeroing or offset move, so no earlier motion is
            ' still running when positions are reset.
            StopStageMovement("X", False, False)
            StopStageMovement("Y", False, False)
            StopStageMovement("Z", False, False)
            StopStageMovement("T", False, False)
            ' Calibration tests and LISA keep their current stage position, so neither zeroing nor
            ' the offset move below applies to them.
            If Not (Test.IndenterType = "ForceCal" Or Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA") Then
                If State.TestBatchMode Then
                    ResetStageMovement("X")
                    ResetStageMovement("Y")
                    ResetStageMovement("Z")
                Else
                    ' Outside batch mode the user is asked only when at least one axis is more
                    ' than one step away from zero. For example, with a step size of 0.5 and
                    ' positions (0.3, -0.2, 0.4), no prompt appears and the zero is left
                    ' unchanged.
                    If Math.Abs(State.CurrentX) > Math.Abs(AxisParameters(StageToAxis("X")).StepSize) Or _
                    Math.Abs(State.CurrentY) > Math.Abs(AxisParameters(StageToAxis("Y")).StepSize) Or _
                    Math.Abs(State.CurrentZ) > Math.Abs(AxisParameters(StageToAxis("Z")).StepSize) Then
                        Select Case DisplayMessage("Accept: (" & VB6.Format(State.CurrentX, "###,##0.0") & "," & VB6.Format(State.CurrentY, "###,##0.0") & "," & VB6.Format(State.CurrentZ, "###,##0.0") & ")" & vbCrLf & _
                        "as new stage zero position?", MsgBoxStyle.YesNo, "Attention")
                            Case MsgBoxResult.Yes
                                ResetStageMovement("X")
                                ResetStageMovement("Y")
                                ResetStageMovement("Z")
                        End Select
                    End If
                End If
            End If
        End If

        'move to offset positions if test is an indentation cycle and test is batch mode _
        'calibration tests positiona are offset manually and accurately and are not altered
        If gblProcessCancelled = False Then

            If Not (Test.IndenterType = "ForceCal" Or Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA") Then
                If Test.PositionOffsetX <> 0 Or Test.PositionOffsetY <> 0 Then
                    If State.TestBatchMode Then
                        ' In batch mode the stage moves by the offset without asking, and X and Y
                        ' are then reset, so the offset position becomes the new zero for the
                        ' positions that follow.
                        MoveStage("X", Test.PositionOffsetX, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
                        MoveStage("Y", Test.PositionOffsetY, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
                        ResetStageMovement("X")
                        ResetStageMovement("Y")
                    Else
                        ' And binds tighter than Or here, so the prompt appears when X has a
                        ' controller and a non-zero X offset, or when Y has a controller and a
                        ' non-zero Y offset. Answering Yes then moves both axes.
                        If Not AxisParameters(StageToAxis("X")).StageController = "(None)" And Not Test.PositionOffsetX = 0 Or Not AxisParameters(StageToAxis("Y")).StageController = "(None)" And Not Test.PositionOffsetY = 0 Then
                            Select Case DisplayMessage("Move stage by offset amount?" & vbCrLf & "X: " & Test.PositionOffsetX & ", Y: " & Test.PositionOffsetY & " um", MsgBoxStyle.YesNo, "Attention")
                                Case MsgBoxResult.Yes
                                    MoveStage("X", Test.PositionOffsetX, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
                                    MoveStage("Y", Test.PositionOffsetY, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
                                    ResetStageMovement("X")
                                    ResetStageMovement("Y")
                            End Select
                        End If
                    End If
                End If
            End If
        Else
            ' This and the later Else branches log an error named after the stage being skipped,
            ' whatever step actually set the cancel flag.
            LogActivity("Stage zero error.", False, False, False, Color.Red)
        End If


        'set worklist, layout and map arrays
        If gblProcessCancelled = False Then
            ' The map is built from the test's position and acquisition settings, and lblETR then
            ' shows the test duration in hms form.
            InitialiseMap(Test.PositionMethod, Test.PositionDirection, Test.PositionPerLine, Test.PositionInterval, Test.AcquisitionMaximum, Test.AcquisitionDelta, Test.PositionMapFile)
            lblETR.Text = hms(DurationofTest())
            ' A layout whose second dimension has an upper bound of 0 is treated as holding no
            ' positions, and the test is cancelled.
            If UBound(garrLayout, 2) = 0 Then
                Call DisplayMessage("No position information in layout file", MsgBoxStyle.OkOnly, "Error")
                gblProcessCancelled = True
                LogActivity("Layout file error.", False, False, False, Color.Red)
                State.TestReturnCode = "Layout file error."
            End If
        Else
            LogActivity("Stage offset error.", False, False, False, Color.Red)


            'append and overwrite a posage data files from beginning
        End If

        If gblProcessCancelled = False Then

            ExistingDataFileCount = 0

            ' iDataFilesMultiple is still 0 at this point, so the first name ends in ".000". The
            ' log file shares the same base name with ".log".
            State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & "." & VB6.Format(iDataFilesMultiple, "000")
            State.TestLogFile = GetBaseName(State.TestParameterFile, ".") & ".log"
            ' The Yes branch below reads LastDataFileNumber after this call, so the call must
            ' leave it holding the number of the last existing data file.
            ExistingDataFileCount = CountTestDataFile(State.TestParameterFile, LastDataFileNumber)
            If ExistingDataFileCount > 0 Then
                If State.TestBatchMode Then
                    ' Batch mode always appends to existing data files and never overwrites them.
                    iChoice = MsgBoxResult.Yes
                Else
                    ' ExistingDataFileCount is shown here as the number of data files already present.
                    iChoice = DisplayMessage(VB6.Format(ExistingDataFileCount, "##0") & " Data files already exist." & vbCrLf & _
                        "Yes to append, No to overwrite, or Cancel.", MsgBoxStyle.YesNoCancel, "Attention")
                End If

                Select Case iChoice
                    Case MsgBoxResult.No
                        LogActivity("Deleting data files...", False, True, False, State.LogTextColour)
                        'cancel existing data files
                        If Not DeleteTestDataFile(State.TestParameterFile, False) Then
                            State.TestReturnCode = "Cancelled by user."
                            gblProcessCancelled = True
                        End If
                        LastDataFileNumber = -1
                    Case MsgBoxResult.Yes
                        LogActivity("Appending data files...", False, True, False, State.LogTextColour)
                        ' The extension is formatted to three digits, so appending stops once
                        ' LastDataFileNumber reaches 999. With 998 the next file is ".999".
                        If Not LastDataFileNumber < 999 Then
                            Call DisplayMessage("Data file 999 already exists.", MsgBoxStyle.OkOnly, "Error")
                            State.TestReturnCode = "Cancelled by user."
                            gblProcessCancelled = True
                        End If
                    Case MsgBoxResult.Cancel
                        ' Cancel in the three-way prompt is the only answer here that stops the
                        ' test without a further check.
                        LogActivity("Test cancelled.", False, True, False, State.LogTextColour)
                        State.TestReturnCode = "Cancelled by user."
                        gblProcessCancelled = True
                End Select
            Else
                LogActivity("Creating new data files...", False, True, False, State.LogTextColour)
                LastDataFileNumber = -1
            End If
            ' GetBaseName drops the ".000" set earlier and numbers the file one past LastDataFileNumber.
            ' For example, appending with LastDataFileNumber 4 gives ".005", while a new or overwritten
            ' set (LastDataFileNumber -1) gives ".000".
            State.TestDataFile = GetBaseName(State.TestDataFile, ".") & "." & VB6.Format(LastDataFileNumber + 1, "000")
        End If

        'error if file doesn't open
        If gblProcessCancelled = False Then
            ' Nothing in this step sets gblProcessCancelled, so it can stop the test only through
            ' an error that reaches the handler at the end.
            ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, False)
            CheckAFNVersion()
        Else
            LogActivity("File creation error.", False, False, False, Color.Red)
        End If

        'load IBIS standard script file
        If gblProcessCancelled = False Then

            ' A script path ending in "ibis.scp", in any letter case, is cleared so that it takes
            ' the same route as no script. It is then replaced by the standard Ibis.scp in the
            ' application directory.
            If UCase(Strings.Right(Test.AcquisitionScriptFile, 8)) = "IBIS.SCP" Then Test.AcquisitionScriptFile = ""

            ' if not default then ask to proceed so that default used instead

            If Not Trim$(Test.AcquisitionScriptFile) = "" And State.TestBatchMode = False Then
                ' Interactively, a non-default script is used only if the user answers Yes and the
                ' file exists. Any other answer falls back to the standard script.
                Select Case DisplayMessage("Process user script file?" & Test.AcquisitionScriptFile, MsgBoxStyle.YesNo, "Attention")
                    Case MsgBoxResult.Yes
                        If My.Computer.FileSystem.FileExists(Test.AcquisitionScriptFile) Then
                            LogActivity("Processing script file..." & Test.AcquisitionScriptFile, False, True, False, State.LogTextColour)
                        Else
                            LogActivity("Script file does not exist: " & Test.AcquisitionScriptFile, False, True, False, Color.Red)
                            gblProcessCancelled = True
                            State.TestReturnCode = "Script file error."
                        End If
                    Case Else
                        Test.AcquisitionScriptFile = My.Application.Info.DirectoryPath & "\Ibis.scp"
                End Select
            Else
                If State.TestBatchMode Then
                    If Not Trim$(Test.AcquisitionScriptFile) = "" Then
                        If My.Computer.FileSystem.FileExists(Test.AcquisitionScriptFile) Then
                            LogActivity("Processing script file..." & Test.AcquisitionScriptFile, False, True, False, State.LogTextColour)
                        Else
                            LogActivity("Script file does not exist: " & Test.AcquisitionScriptFile, False, True, False, Color.Red)
                            State.TestReturnCode = "Cancelled by user."
                            gblProcessCancelled = True
                        End If
                    Else
                        Test.AcquisitionScriptFile = My.Application.Info.DirectoryPath & "\Ibis.scp"
                    End If
                Else
                    Test.AcquisitionScriptFile = My.Application.Info.DirectoryPath & "\Ibis.scp"

                End If
            End If

            If gblProcessCancelled = False Then
                ' A result of 0 from LoadScriptFile is treated as a failed load and cancels the
                ' test.
                If LoadScriptFile(Test.AcquisitionScriptFile) = 0 Then
                    LogActivity("Script file error.", False, False, False, Color.Red)
                    gblProcessCancelled = True
                End If

            End If

        End If
        'set active force and depth sensors for automatic and preset sequences
        If gblProcessCancelled = False And (Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR") Then
            'if force sensor is currently at low range
            If Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierA And ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB Then
                ' Each range check compares the multiplier the test wants with the one in use. On
                ' a mismatch it sets the main menu's range checkbox and clears SensorInitialised,
                ' so the sensor counts as uninitialised for the new range.
                frmMainMenu.chkForceRangeHigh.Checked = False
                ForceSensor.SensorInitialised = False
            End If
            'if force sensor is currently at high range
            If Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierB And ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierA Then
                frmMainMenu.chkForceRangeHigh.Checked = True
                ForceSensor.SensorInitialised = False
            End If
            'if depth sensor is currently at low range
            If Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierA And DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierB Then
                frmMainMenu.chkDepthRangeHigh.Checked = False
                DepthSensor.SensorInitialised = False
            End If
            'if depth sensor is currently at high range
            If Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierB And DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierA Then
                frmMainMenu.chkDepthRangeHigh.Checked = True
                DepthSensor.SensorInitialised = False
            End If

            'check the voltage readings for the current F and D sensor selection
            InstrumentTimer("Disabled")
            ' The voltage warning appears only when neither sensor reports a valid setting, so one
            ' valid sensor is enough to pass. The instrument timer is disabled just before this
            ' check and re-enabled after it on every path.
            If Not (ForceSensor.ValidSensorSetting = True Or DepthSensor.ValidSensorSetting = True) Then
                'allow test to proceed or exit
                If State.TestBatchMode Then
                    'give warning and proceed automatically
                    LogActivity("Warning: Static sensor voltages may not be correct.", False, True, True, Color.Red)
                Else
                    'give warning and ask if user wants to continue
                    Select Case DisplayMessage("Sensor voltages: F: " & VB6.Format(ForceSensor.VoltsSensor, "###0.000") & _
                    " D: " & VB6.Format(DepthSensor.VoltsSensor, "###0.000") & vbCrLf & " Press Yes to proceed or no to end test. ", MsgBoxStyle.YesNo, "Attention")
                        Case MsgBoxResult.No
                            gblProcessCancelled = True
                            State.TestReturnCode = "Invalid static sensor voltages."
                    End Select
                End If

            End If
            InstrumentTimer("Enabled")
        End If

        'get default contact force from balance
        'if value is below that at the device hard initialise within the test
        'then ask if the user wishes to proceed with the test since the contact force may exceed the initial contact force
        If State.TestBatchMode Then
            'change batch mode parameters if necessary
            If Setup.StabilityForce * ForceSensor.PresentRangeSwitch > Test.AcquisitionInitialContactForce Then
                ' This contact-force step is not gated by the cancel flag. In batch mode the test
                ' value is raised without asking. For example, StabilityForce 0.1 with
                ' PresentRangeSwitch 10 gives 1.0, which replaces a test value of 0.5.
                Test.AcquisitionInitialContactForce = Setup.StabilityForce * ForceSensor.PresentRangeSwitch
            End If
        Else
            If Setup.StabilityForce * ForceSensor.PresentRangeSwitch > Test.AcquisitionInitialContactForce And gblProcessCancelled = False Then
                'give warning and ask if user wants to continue
                Select Case DisplayMessage("Default contact force x range: " & VB6.Format(Setup.StabilityForce * ForceSensor.PresentRangeSwitch, "##0.000") & " > test value: " & VB6.Format(Test.AcquisitionInitialContactForce, "##0.000") & vbCrLf & " Press Yes to proceed with test value or no to proceed with default value. ", MsgBoxStyle.YesNo, "Attention")
                    Case MsgBoxResult.No
                        ' Yes keeps the lower test value, and No raises it to the range-scaled
                        ' stability force.
                        Test.AcquisitionInitialContactForce = Setup.StabilityForce * ForceSensor.PresentRangeSwitch
                End Select
            End If
        End If

        ' The filter notices are logged whether or not the test has been cancelled.
        If ForceSensor.FilterOn = False Then
            LogActivity("Force filter is off", False, True, False, State.LogTextColour)
        End If
        If DepthSensor.FilterOn = False Then
            LogActivity("Depth filter is off", False, True, False, State.LogTextColour)
        End If

        'set the calibrator type mismatch cases here, ie in the case of static calibration and stability,
        'then the SB stability test is performed with the dial gauge
        If gblProcessCancelled = False Then
            If Test.IndenterType = "ForceCal" Then
                ' A force calibration keeps a calibrator type that is already set to anything
                ' other than empty, "Depth" or "Keithley", and otherwise uses "Mettler". A depth
                ' calibration always uses "Depth", and every other indenter type uses "(None)".
                If Setup.CalibratorType = "" Or Setup.CalibratorType = "Depth" Or Setup.CalibratorType = "Keithley" Then
                    Setup.CalibratorType = "Mettler"
                End If
            Else
                If Test.IndenterType = "DepthCal" Then
                    Setup.CalibratorType = "Depth"
                Else
                    Setup.CalibratorType = "(None)"
                End If
            End If
        End If

        ' wait for test start delay to expire
        If gblProcessCancelled = False Then
            ' A delay of "00:00:00" or an empty string skips the wait and its log entries
            ' altogether.
            If Not Test.AcquisitionStartDelay = "00:00:00" And Not Test.AcquisitionStartDelay = "" Then
                LogActivity("Starting test: " & State.TestDataFile & " " & Today & "," & TimeOfDay, False, True, False, State.LogTextColour)
                LogActivity("Waiting for start delay time " & Test.AcquisitionStartDelay & " to expire...", False, True, False, State.LogTextColour)
                ' The start delay is an "hh:mm:ss" string converted to whole seconds. For example,
                ' "01:02:03" gives 3600 + 120 + 3 = 3723. The same value is kept as the total for
                ' the progress bar, and StartDelaySecondsLeft counts it down.
                StartDelaySeconds = Hour(TimeValue(Test.AcquisitionStartDelay)) * 60 * 60 + Minute(TimeValue(Test.AcquisitionStartDelay)) * 60 + Second(TimeValue(Test.AcquisitionStartDelay))
                StartDelaySecondsLeft = StartDelaySeconds
                ' A delay string in another form that still comes to zero seconds logs the wait
                ' but skips the timer and the progress display.
                If StartDelaySeconds <> 0 Then
                    InstrumentTimer("Disabled")
                    ShowProgress(0, StartDelaySecondsLeft, StartDelaySeconds, 0, 0, "Start Delay", "Waiting for start delay time : " & Test.AcquisitionStartDelay, "", False)
                    Do While StartDelaySecondsLeft > 0
                        ' Each pass waits one second, counts down one second and refreshes the
                        ' progress bar. DoEvents lets the interface handle a cancel request, which
                        ' sets the flags checked on the next line.
                        Wait(1)
                        StartDelaySecondsLeft = StartDelaySecondsLeft - 1
                        ShowProgress(0, StartDelaySecondsLeft, StartDelaySeconds, 0, 0, "Start Delay", "Time to wait : " & hms(StartDelaySecondsLeft), "", False)
                        Application.DoEvents()
                        If gblProcessCancelled Or gblUserCancelled = True Then
                            LogActivity("Start Delay Interrupted.", False, True, False, State.LogTextColour)
                            Exit Do
                        End If
                    Loop

                    ' An interrupted delay is not final: Yes clears both flags and starts the test
                    ' at once, and No cancels it with a return code.
                    If gblProcessCancelled Or gblUserCancelled = True Then
                        Select Case DisplayMessage("Proceed with test now?", MsgBoxStyle.YesNo, "Start delay cancelled")
                            Case MsgBoxResult.Yes
                                gblProcessCancelled = False
                                gblUserCancelled = False
                            Case Else
                                gblProcessCancelled = True
                                gblUserCancelled = True
                                State.TestReturnCode = "Cancelled by user."
                                LogActivity("Test cancelled.", False, True, False, State.LogTextColour)
                        End Select
                    End If
                    'ready for start of test list procssing
                    ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
                    InstrumentTimer("Enabled")
                End If
            End If
        End If

        ' The result is taken from the flag before the flag is cleared below, so the reset does
        ' not lose the outcome.
        If gblProcessCancelled Then
            PreparedForTest = False
        Else
            PreparedForTest = True
        End If
        'signal that there is no test under way
        gblProcessCancelled = False


        Exit Function

PreparedForTest_Error:
        ' ProcessError decides how to recover. Retry re-runs the failing line and Ignore continues
        ' with the next one. Abort, or any other answer, exits and returns False, because the
        ' result has not yet been set to True.
        Select Case ProcessError(Err.Number, Err.Description, Err.Source, "Preparing for a test ")
            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
            Case vbAbort

        End Select
        Exit Function
    End Function
End Class
