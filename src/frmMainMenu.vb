' Drives program start-up, registration gating, periodic instrument polling, test-file commands
' and orderly shutdown from one main menu form. Load calls SetupMainProgram, which checks disk
' write access through a marker file, picks and reads the instrument configuration file, validates
' the user, loads motion and default test or scan parameters, and starts either the hardware or
' simulation. Load then turns the registration key into a data limit and either starts the
' instrument timer or ends the process. While running, tmrInstrument_Tick polls sensors,
' range-switch availability, stage positions, limit switches and joystick input through the shared
' State, Setup, Test and sensor objects. imgClose_Click undoes start-up in reverse and saves
' settings with a clean-exit flag.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmMainMenu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' While True, both range check-box handlers do nothing. While False, setting Checked from
    ''' code, as Load and cmdOpen_Click do, runs the same range-switch logic as a user click. Those
    ''' handlers compare the present switch first, so setting a box to the range already active
    ''' causes no hardware call.
    ''' </summary>
    Private IsInitializing As Boolean
    ''' <summary>
    ''' Font created in PrintFile before printing starts and read by pd_PrintPage for every page. It
    ''' fixes both the text style and the line height used to work out how many lines fit on a page.
    ''' </summary>
    Private PrintFont As Font
    ''' <summary>
    ''' Reader opened by PrintFile and consumed by pd_PrintPage across all pages of one print job.
    ''' It must stay open for the whole Print call, because each page carries on reading from where
    ''' the previous page stopped.
    ''' </summary>
    Private StreamToPrint As System.IO.StreamReader
    Private WithEvents bwTimer As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Runs the whole start-up. Any SetupMainProgram result other than "Success" shows the problem
    ''' and ends the process. A registration key that maps to a negative data limit also ends the
    ''' process, after writing "Disabled" into the marker file. Only the remaining path shows the
    ''' menu, positions it, configures range switching, powers on, and starts the instrument timer.
    ''' </summary>
    Private Sub frmMainMenu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Both values must be set before SetupMainProgram runs, because that function compares
        ' Val(State.SoftwareVersion) against the version stored in the configuration file and may
        ' copy these values into Setup.
        State.SoftwareBuildDate = #9/28/2016#
        State.SoftwareVersion = "221"

        ' Returns "Success" or a short problem text. As a side effect it also sets
        ' State.SoftwareProgramKey and State.SoftwareSecurityAccess, which the code below reads.
        Dim Response As String = SetupMainProgram()
        ' The comparison is an exact string match, so any wording change in SetupMainProgram's
        ' success value would send every start-up to the failure branch.
        If Response = "Success" Then
            'Display. Software at this point has initialised with no errors. Decide to
            'run as program or exit according to registration key.
            Me.Show()
            ' Called only after Show so that captions are written to a visible form.
            Call UpdateWindowCaptions()
            ' The help file path is resolved from the executable's folder, not the current
            ' directory. imgHelp_Click later reads this HelpNamespace to open a topic.
            HelpProvider1.HelpNamespace = My.Application.Info.DirectoryPath & "\HelpIBIS\IBIS.CHM"

            ' Writes one heading line and then one log line for each licence code that
            ' LicenceGranted accepts, so the activity log lists the licensed features.
            Call LogActivity("Software Licences:", False, False, False, State.LogTextColour)
            ' These first four licences only log their feature. Whatever they set on the
            ' finite-element button is overwritten a few lines down.
            If LicenceGranted("N") Then
                cmdFiniteElement.Enabled = True
                Call LogActivity("- Nanoindentation", False, False, False, State.LogTextColour)
            End If
            If LicenceGranted("DC") Then
                cmdFiniteElement.Enabled = True
                Call LogActivity("- Depth Control", False, False, False, State.LogTextColour)
            End If
            If LicenceGranted("ME") Then
                cmdFiniteElement.Enabled = True
                Call LogActivity("- MEMS Testing", False, False, False, State.LogTextColour)
            End If
            If LicenceGranted("RH") Then
                cmdFiniteElement.Enabled = True
                Call LogActivity("- MicroRheology", False, False, False, State.LogTextColour)
            End If
            ' Resets the finite-element button, so its final state depends only on the four
            ' finite-element licence checks that follow. It stays disabled unless at least one of
            ' them is granted.
            cmdFiniteElement.Enabled = False
            If LicenceGranted("STT") Then
                cmdFiniteElement.Enabled = True
                Call LogActivity("- Finite Element Analysis", False, False, False, State.LogTextColour)
            End If
            If LicenceGranted("ST7") Then
                Call LogActivity("- Finite Element Analysis: Strand7", False, False, False, State.LogTextColour)
                cmdFiniteElement.Enabled = True
            End If
            If LicenceGranted("ASY") Then
                Call LogActivity("- Finite Element Analysis: Ansys", False, False, False, State.LogTextColour)
                cmdFiniteElement.Enabled = True
            End If
            If LicenceGranted("TXT") Then
                Call LogActivity("- Finite Element Analysis", False, False, False, State.LogTextColour)
                cmdFiniteElement.Enabled = True
            End If

            ' Maps the registration key to a data limit. Full keys give 999, restricted keys give
            ' 1, and blocking keys give -1. A key that matches no case leaves
            ' State.SoftwareDataLimit at whatever value it already held. For example, "Training
            ' version" gives 1 and still runs, while "Invalid key format" gives -1 and ends the
            ' program below.
            Select Case State.SoftwareProgramKey
                Case Is = "Valid User"
                    'NO CHANGES AS WHEN DATA RESTRICTED BUT NOT NORMAL ANALYSIS OR SIMULATION USER
                    'MAXIMUM DATA VALUE IF USER IS VALID
                    State.SoftwareDataLimit = 999
                    Call LogActivity("Valid user. ", False, False, False, Color.Green)
                Case Is = "Analysis version"
                    'NO CHANGES AS WHEN DATA RESTRICTED BUT NOT NORMAL ANALYSIS OR SIMULATION USER
                    'MAXIMUM DATA VALUE IF USER IS VALID
                    State.SoftwareDataLimit = 999
                    Call LogActivity("Valid Analysis user. ", False, False, True, Color.Green)
                Case Is = "Temporary Registration"
                    State.SoftwareDataLimit = 999
                    ' The remaining restart count is allowed instances minus the session count,
                    ' which imgClose_Click increments on every exit. For example, 10 allowed
                    ' instances after 3 recorded sessions logs 7.
                    Call LogActivity("Temporary registration. No data restrictions. Allowed restarts: " & _
                        (State.SoftwareAllowedInstances - Setup.SoftwareNumberSessions), False, False, True, Color.Red)
                Case Is = "Training version"
                    State.SoftwareDataLimit = 1
                    Call LogActivity("Training version. Data restrictions apply. ", False, False, True, State.LogTextColour)
                Case Is = "Unregistered version"
                    State.SoftwareDataLimit = 1
                    Call LogActivity("Unregistered version. Program restrictions apply. ", False, False, True, State.LogTextColour)
                Case Is = "Temporary Registration Expired"
                    State.SoftwareDataLimit = 1
                    Call LogActivity("Program restricted because of expiration of temporary registration.", False, False, True, Color.Red)
                Case Is = "Invalid user"
                    State.SoftwareDataLimit = -1
                    Call LogActivity("Program disabled because of invalid user: " & Setup.InstrumentOwner, False, False, True, Color.Red)
                Case Is = "Unsupported User"
                    State.SoftwareDataLimit = -1
                    Call LogActivity("Program hardware disabled because user priveleges cancelled: " & Setup.CustomerNumber, False, False, True, Color.Red)
                Case Is = "Invalid key format"
                    State.SoftwareDataLimit = -1
                    Call LogActivity("Program disabled because of invalid code format. ", False, False, True, Color.Red)
            End Select

            ' Zero is the threshold. Limits of 999 and 1 both start the program, and only the
            ' negative limit from the blocking keys refuses to start.
            If State.SoftwareDataLimit >= 0 Then
                'All clear, run program.
                If State.SoftwareSecurityAccess = "Admin" Then
                    cmdSetup.Enabled = True
                Else
                    cmdSetup.Enabled = False
                End If
                ' The empty Catch means any failure while setting the browser address is ignored
                ' and start-up continues with no message page.
                Try
                    ' Checks in a fixed order. An unregistered key wins first, then a service
                    ' agreement expiry date earlier than today, and otherwise the supported-user
                    ' page is shown.
                    If State.SoftwareProgramKey = "Unregistered version" Then
                        webMainMenu.Url = New Uri("http://www.messages.example/unregisteredmessages.htm")
                    ElseIf Setup.ServiceAgreementExpiry < Today Then
                        'Unsupported user. No upgrades allowed
                        webMainMenu.Url = New Uri("http://www.messages.example/unsupportedmessages.htm")
                    Else
                        'Brief supported user messages
                        webMainMenu.Url = New Uri("http://www.messages.example/supportedmessages.htm")
                    End If
                Catch
                End Try
                ' Setup.WindowMainMenu holds "Left:Top" as written by imgClose_Click. Fields 1 and
                ' 2 are split on the colon, and Val turns a missing or non-numeric field into 0.
                Dim XPos As Single = Val(ReadRecord(Setup.WindowMainMenu, 1, ":"))
                Dim YPos As Single = Val(ReadRecord(Setup.WindowMainMenu, 2, ":"))
                ' Falls back to centring when no position was saved (both 0), or when the saved
                ' point lies off the primary screen. That means X left of minus the form width, X
                ' past the screen width, Y negative, or Y below 90% of the screen height. For
                ' example, on a 1920x1080 screen a form 800x600 is centred at Left 560, Top 240.
                If (XPos = 0 And YPos = 0) Or XPos < -Me.Width Or XPos > Screen.PrimaryScreen.Bounds.Width Or _
                    YPos > Screen.PrimaryScreen.Bounds.Height * 0.9 Or YPos < 0 Then
                    Me.Left = Screen.PrimaryScreen.Bounds.Width - (Screen.PrimaryScreen.Bounds.Width / 2) - Me.Width / 2
                    Me.Top = Screen.PrimaryScreen.Bounds.Height - (Screen.PrimaryScreen.Bounds.Height / 2) - Me.Height / 2
                Else
                    Me.Left = XPos
                    Me.Top = YPos
                End If
                ' The lateral force readout is shown only when the optional sensor is installed.
                ' The timer tick updates its text only under the same condition.
                If OptionSensor.SensorInstalled Then lblLateralForce.Visible = True Else lblLateralForce.Visible = False
                ' Sets the indenter position display's initial target from the stage working
                ' distance and the actuator stroke. These values come from the parameters read
                ' during SetupMainProgram.
                UsrIndentPos.PositionTarget(0, Setup.StageWorkingDistance / 1.8, Actuator.DriverStroke, Setup.StageWorkingDistance, Actuator.DriverType, Actuator.DriverStroke)

                ' Only these two application values allow manual range switching. Their check
                ' boxes start out showing the range the sensors already report. Every other
                ' application has the boxes disabled and forces both sensors to range A.
                If Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR" Then
                    chkForceRangeHigh.Enabled = True
                    chkDepthRangeHigh.Enabled = True
                    ' Setting Checked here runs the CheckedChanged handlers. They compare against
                    ' PresentRangeSwitch first, so matching the present range triggers no further
                    ' switch.
                    If DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierB Then chkDepthRangeHigh.Checked = True Else chkDepthRangeHigh.Checked = False
                    If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB Then chkForceRangeHigh.Checked = True Else chkForceRangeHigh.Checked = False
                Else
                    chkForceRangeHigh.Enabled = False
                    chkDepthRangeHigh.Enabled = False
                    ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, True)
                    DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, True)
                End If
                ' The boxes are made visible in every case, so for the other applications they
                ' appear disabled rather than hidden.
                chkForceRangeHigh.Visible = True
                chkDepthRangeHigh.Visible = True
                ' The power check is made only with hardware fitted. A failure only logs a warning
                ' and does not stop start-up.
                If Setup.InstrumentHardwareFitted Then
                    If Not PowerOn() Then
                        Call LogActivity("Electronics unit may not be switched on.", False, False, False, Color.Red)
                    End If
                End If
                ' frmInstrument is shown before the timer is enabled because every tick writes
                ' into that form's labels and check boxes.
                tmrInstrument.Interval = Setup.MainMenuTimerInterval
                frmInstrument.Show()
                Call InstrumentTimer("Enabled")
            Else
                ' The refusal path writes "Disabled" into the marker file, which SetupMainProgram
                ' reads into State.SoftwareValidationResponse on the next launch. If that write
                ' fails, the cancel flag is set, and End terminates the process either way.
                Call DisplayMessage("Program start not permitted." & vbCrLf & State.SoftwareProgramKey, 0, "Attention")
                Try
                    My.Computer.FileSystem.WriteAllText("test.txt", "Disabled", False)
                Catch ex As Exception
                    gblProcessCancelled = True
                End Try
                End
            End If
        Else
            ' Reached when SetupMainProgram returned its problem text. End stops the process
            ' without running the normal shutdown in imgClose_Click.
            Call DisplayMessage("Problem:" & Response, 0, "Attention")
            End
        End If

    End Sub

    ''' <summary>
    ''' Performs start-up in a fixed order: splash screen, write-access check, configuration file
    ''' choice and read, security level, version reconciliation, clean-exit bookkeeping, user
    ''' validation, motion and default parameter files, and hardware or simulation initialisation.
    ''' Problems are returned as text for frmMainMenu_Load to show. A missing configuration file
    ''' instead ends the process from inside this function.
    ''' </summary>
    Public Function SetupMainProgram() As String
        'This routine is the main startup after the frmSplash is displayed for the set period.
        frmSplash.Show()
        ' The splash is held for one second and closed before any progress display appears.
        Wait(1)
        frmSplash.Close()

        ' This value is the default result; each failure branch below overwrites it with its own
        ' text.
        SetupMainProgram = "Success"
        ' Progress is reported as a step out of 10. The call with zeros further down clears the
        ' display.
        Call ShowProgress(0, 1, 10, 0, 0, "IBIS", "Launching IBIS software...", "", False)
        gblProcessCancelled = False

        ' The marker file is a relative path, so it resolves against the directory current at
        ' launch; the current directory is only changed to the application folder further down. An
        ' existing file supplies its first line as the validation response. A missing file is
        ' created holding "Enabled", and if that write fails, write access is treated as missing
        ' and start-up is cancelled.
        If My.Computer.FileSystem.FileExists("test.txt") Then
            'Previously run in this directory for write access.
            Dim StreamToRead As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader("test.txt")
            State.SoftwareValidationResponse = StreamToRead.ReadLine()
            StreamToRead.Close()
        Else
            Try
                'Test for write access and create initial test file.
                My.Computer.FileSystem.WriteAllText("test.txt", "Enabled", False)
                Call LogActivity("Program first time use.", False, False, True, State.LogTextColour)
            Catch ex As Exception
                SetupMainProgram = "Cannot write to root directory."
                gblProcessCancelled = True
            End Try
        End If

        ' Cleared so that an empty path after the file search below reliably means no
        ' configuration file was found.
        State.TestINIFile = ""
        If Not gblProcessCancelled Then
            ' The interface is initialised before any parameters are read, and only when the
            ' write-access check passed.
            Call InitialiseSoftwareInterface()
            Call ShowProgress(0, 2, 10, 0, 0, "IBIS", "Reading instrument parameters...", "", False)
            ' If running from harddrive need to set application working directory.
            My.Computer.FileSystem.CurrentDirectory = My.Application.Info.DirectoryPath
            ' When both model configuration files exist, the user chooses one in a dialog. If
            ' neither option is checked, the path stays empty, which leads to the "Configuration
            ' file not found" branch and End.
            If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\IbisC.ini") And _
                My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\IbisB.ini") Then
                'Provide dialog to select option and store last used option to run.
                frmModel.ShowDialog()
                If frmModel.optModelB.Checked Then
                    State.TestINIFile = My.Application.Info.DirectoryPath & "\IbisB.ini"
                    Call LogActivity("Multiple Model Selection MODEL B.", False, False, True, State.LogTextColour)
                ElseIf frmModel.optModelC.Checked Then
                    State.TestINIFile = My.Application.Info.DirectoryPath & "\IbisC.ini"
                    Call LogActivity("Multiple Model Selection MODEL C.", False, False, True, State.LogTextColour)
                Else
                    State.TestINIFile = ""
                End If
                frmModel.Close()
            Else
                ' The single-model configuration file is used only when the two-model pair is not
                ' present.
                If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\Ibis.ini") Then
                    State.TestINIFile = My.Application.Info.DirectoryPath & "\Ibis.ini"
                End If
            End If
            ' Everything below needs the Setup values read from the chosen configuration file.
            If State.TestINIFile <> "" Then
                Call ReadInstrumentParameters(State.TestINIFile, True)
                If Setup.SoftwareApplication = "UMIS" Then
                    Call ModifyForUMIS()
                End If

                Setup.SoftwareUserDetails = GetUserName()
                ' The "(None)" security level grants Admin to everyone. Otherwise only a local
                ' administrator gets Admin, and all other users get "USER", which locks Setup and
                ' Diagnostics.
                If Setup.SecurityLevel <> "(None)" Then
                    If IsLocalAdministrator() Then State.SoftwareSecurityAccess = "Admin" Else State.SoftwareSecurityAccess = "USER"
                Else
                    State.SoftwareSecurityAccess = "Admin"
                End If
                ' Versions are compared numerically with Val, and a non-numeric value counts as 0.
                ' For example, a stored "219" with a running "221" updates Setup silently, while a
                ' stored "230" warns about going back first. Both cases overwrite Setup's version
                ' and build date, and equal values leave them alone.
                If Val(State.SoftwareVersion) > Val(Setup.SoftwareVersion) Then
                    Setup.SoftwareVersion = State.SoftwareVersion
                    Setup.SoftwareBuildDate = State.SoftwareBuildDate
                ElseIf Val(State.SoftwareVersion) < Val(Setup.SoftwareVersion) Then
                    Call DisplayMessage("Warning, you are going back to a previous version", 0, "Warning")
                    Setup.SoftwareVersion = State.SoftwareVersion
                    Setup.SoftwareBuildDate = State.SoftwareBuildDate
                End If
                'Get head position at startup.
                If Setup.SoftwareCleanExit Then
                    Setup.SoftwareCleanExit = False
                    Call SaveInstrumentParameters(State.TestINIFile, False)
                    Setup.SoftwareCleanExit = True
                    Call LogActivity("Head position: " & Setup.HeadPosition, False, False, True, State.LogTextColour)
                Else
                    Call LogActivity("Warning. Previous abnormal exit.", False, False, True, Color.Red)
                    Call LogActivity("Head position is assumed to be: " & Setup.HeadPosition, False, False, True, State.LogTextColour)
                End If

                ' The parameter reads above can set the cancel flag, and in that case validation
                ' and hardware start-up are skipped entirely.
                If Not gblProcessCancelled Then
                    ' The key is reported before ValidUser runs, so this shows the key as it stood
                    ' after reading the configuration file.
                    Call ShowProgress(0, 3, 10, 0, 0, "IBIS", "Registration: " & State.SoftwareProgramKey, "", False)
                    ' A passing check sets the key to "Valid User", which Load maps to the full
                    ' data limit. A failing check sets "Unsupported User", which Load maps to -1
                    ' and refuses to run.
                    If ValidUser() Then
                        State.SoftwareProgramKey = "Valid User"
                        Call ShowProgress(0, 4, 10, 0, 0, "IBIS", "Reading motion parameters...", "", False)
                        ' Motion parameters come from a fixed file in the application folder,
                        ' whatever the data folder is.
                        Call ReadMotionParameters(My.Application.Info.DirectoryPath & "\Motion.ini", False)

                        ' One application value loads the default scan file and clears the test
                        ' parameter file. Every other value loads the default test parameter file
                        ' and clears the scan file. In both cases the log file path is GetBaseName
                        ' of the loaded file with ".log" appended.
                        Select Case Setup.SoftwareApplication
                            Case Is = "MFR"
                                Call ResetScanFileArray()
                                State.TestScanFile = My.Application.Info.DirectoryPath & "\Default.scn"
                                Call ShowProgress(0, 5, 10, 0, 0, "IBIS", "Reading default scan parameters...", "", False)
                                Call ReadScanParameters(State.TestScanFile, garrScanData, True)
                                State.TestParameterFile = ""
                                State.TestLogFile = GetBaseName(State.TestScanFile, ".") & ".log"
                            Case Else
                                Call ResetScanFileArray()
                                State.TestParameterFile = My.Application.Info.DirectoryPath & "\Default.tst"
                                Call ShowProgress(0, 5, 10, 0, 0, "IBIS", "Reading default test parameters...", "", False)
                                Call ReadTestParameters(State.TestParameterFile, True)
                                State.TestScanFile = ""
                                State.TestLogFile = GetBaseName(State.TestParameterFile, ".") & ".log"
                        End Select
                        'Check default directory for data files. If non existent then use default.
                        If Not My.Computer.FileSystem.DirectoryExists(Setup.SoftwareDataFolder) Then
                            Setup.SoftwareDataFolder = My.Application.Info.DirectoryPath
                        Else
                            My.Computer.FileSystem.CurrentDirectory = Setup.SoftwareDataFolder
                        End If

                        ' Checked again because reading motion, scan or test parameters can set
                        ' the cancel flag. That case returns "Default parameters file not found."
                        If Not gblProcessCancelled Then
                            'Actuator is registered as a default normnally acting device. Only Force 
                            'or Depth control can be registered with polarity reversals.
                            Call InterfaceSettingsDefine()
                            If Setup.InstrumentHardwareFitted Then
                                Call ShowProgress(0, 8, 10, 0, 0, "", "Initialising hardware...", "", False)
                                ' InitialiseHardware returns False when no hardware answers, which
                                ' switches the rest of the session into simulation. It also
                                ' changes the log colour, so later log lines show that simulation
                                ' mode is active.
                                Setup.InstrumentHardwareFitted = InitialiseHardware(True) 'Changes to false if not detected.
                                If Not Setup.InstrumentHardwareFitted Then
                                    Call LogActivity("Simulation mode", False, False, True, Color.Red)
                                    State.LogTextColour = Color.DarkOrange

                                End If
                                ' Both the hardware path and the simulation path finish with both
                                ' sensors on range A. Load may move them to range B afterwards for
                                ' the two switchable applications.
                                ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, True)
                                DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, True)

                            Else
                                Setup.InstrumentHardwareFitted = False
                                Call ShowProgress(0, 8, 10, 0, 0, "IBIS", "Simulation mode...", "", False)
                                Call LogActivity("Simulation mode", False, False, True, Color.Red)
                                State.LogTextColour = Color.DarkOrange
                                ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, True)
                                DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, True)
                            End If

                            ' Stage axes are reset only when no stage error is flagged. The same
                            ' flag gates stage polling in the timer and stage stopping on exit.
                            If Not State.StageError Then
                                Call ResetStageMovement("X")
                                Call ResetStageMovement("Y")
                                Call ResetStageMovement("Z")
                                Call ResetStageMovement("T")
                            End If

                            ' Set again here, so a successful run returns "Success" even though
                            ' the default was assigned at the start.
                            SetupMainProgram = "Success"
                            Call ShowProgress(0, 10, 10, 0, 0, "IBIS", "IBIS normal launch...", "", False)
                            Call Wait(0.1)
                        Else
                            Call DisplayMessage("Default parameters file not found." & vbCrLf & "Cannot continue.", 0, "Error")
                            SetupMainProgram = "Default parameters file not found."
                        End If
                    Else
                        State.SoftwareProgramKey = "Unsupported User"
                        SetupMainProgram = "Unsupported User"
                    End If

                    ' Clears the progress display on every path through validation, including an
                    ' unsupported user.
                    Call ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
                End If
            Else
                ' End stops the process here, so the caller never sees a return value for a
                ' missing configuration file.
                Call DisplayMessage("Configuration file not found." & vbCrLf & "Cannot continue.", 0, "Error")
                End
            End If
        Else
            ' The return value still holds the write-access error text, which Load shows before
            ' ending.
            Call DisplayMessage("There is a problem with the program security settings." & vbCrLf & "Administrator write access to disk required. Cannot continue.", 0, "Error")
        End If

    End Function

    ''' <summary>
    ''' Shuts down in reverse order of start-up. It saves window positions, stops the timer, closes
    ''' the instrument panel, stops stages and actuator, and closes the serial port and hardware. It
    ''' then updates Setup and saves it to the configuration file chosen at start-up. The Trouble
    ''' handler resumes at the statement after any failing one, so one failing step does not skip
    ''' the rest.
    ''' </summary>
    Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgClose.Click
        On Error GoTo Trouble

        ' Positions are stored as "Left:Top", the format frmMainMenu_Load splits on the colon at
        ' the next start.
        Setup.WindowMainMenu = Me.Left & ":" & Me.Top
        Setup.WindowData = frmData.Left & ":" & frmData.Top
        Setup.WindowInstrument = frmInstrument.Left & ":" & frmInstrument.Top
        ' The timer is disabled before anything is torn down, so a tick cannot read sensors or
        ' write into frmInstrument while it is closing.
        Call InstrumentTimer("Disabled")
        frmInstrument.Close()
        Call LogActivity("Program exit: " & Today & " " & TimeOfDay, False, False, False, State.LogTextColour)

        Call ShowProgress(0, -10, -10, 0, 0, "", "Stopping stage movement...", "", False)
        ' Skipped under a stage error, matching the start-up reset and the timer's stage polling.
        If Not State.StageError Then
            Call StopStageMovement("X", True, False)
            Call StopStageMovement("Y", True, False)
            Call StopStageMovement("Z", True, False)
            Call StopStageMovement("T", True, False)
        End If

        Call ShowProgress(0, -7, -10, 0, 0, "", "Stopping actuator...", "", False)
        ' The actuator force is ramped to zero before the hardware is closed, while it can still
        ' be commanded.
        Call Actuator.RampApply("Force", 0, "(None)", 0, False)

        If SerialPort1.IsOpen Then SerialPort1.Close()
        Call ShowProgress(0, -3, -10, 0, 0, "", "Closing hardware...", "", False)
        Call CloseHardware()
        ' The default test file is never remembered as the last file. The check compares the
        ' upper-cased last 11 characters with "DEFAULT.TST", so a path ending "\default.tst" and
        ' an empty path both store an empty string.
        If State.TestParameterFile <> "" And UCase(Strings.Right(UCase(State.TestParameterFile), 11)) <> "DEFAULT.TST" Then
            Setup.SoftwareLastFile = State.TestParameterFile
        Else
            Setup.SoftwareLastFile = ""
        End If
        ' Track number of mutitple instances of software which will be terminated if exceeded.
        Setup.SoftwareNumberSessions = Setup.SoftwareNumberSessions + 1

        ' Keep track of program exit date for unregistered upgrades.
        If State.SoftwareProgramKey = "Unsupported User" Then
        Else
            ' Skipped when the key is "Unsupported User", which keeps the earlier last-used date.
            Setup.SoftwareDateLastUsed = Today
        End If
        ' Saved as True just below. SetupMainProgram reads it at the next start to decide whether
        ' to warn about an abnormal exit.
        Setup.SoftwareCleanExit = True

        Call ShowProgress(0, -6, -10, 0, 0, "", "Saving instrument settings...", "", False)
        ' Written to the same configuration file chosen at start-up, including the session count
        ' and window positions set above.
        Call SaveInstrumentParameters(State.TestINIFile, False)
        Call ShowProgress(0, 0, -10, 0, 0, "", "Normal termination from IBIS", "", False)
        Call Wait(0.25)
        Me.Close()
        End

Trouble:
        Resume Next
    End Sub

    ''' <summary>
    ''' Lets the user drag the window by its caption label. While the left button is held it
    ''' releases mouse capture and sends a non-client left-button-down on the caption, so Windows
    ''' runs its normal window move. MouseButtons.Left is &amp;H100000, so the integer division
    ''' gives exactly 1 only when the left button alone is down.
    ''' </summary>
    Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        If Button = 1 Then
            Call ReleaseCapture()
            Dim Ret As Integer = SendMessage(Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If

    End Sub

    ''' <summary>
    ''' Clears the hint whenever the pointer is over the bare form, so each hint set by a control's
    ''' MouseMove lasts only while the pointer stays on that control.
    ''' </summary>
    Private Sub frmMainMenu_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = ""

    End Sub

    ''' <summary>
    ''' Hint text for the tools image. frmMainMenu_MouseMove clears it once the pointer leaves for
    ''' the form background.
    ''' </summary>
    Private Sub imgTools_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Show Diagnostics and Setup options."
    End Sub

    ''' <summary>
    ''' Hint for the exit image, whose click runs the full shutdown in imgClose_Click.
    ''' </summary>
    Private Sub imgClose_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgClose.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Exit IBIS"
    End Sub

    ''' <summary>
    ''' Hint for the open button, matching cmdOpen_Click, which reads a .tst or .par test parameter
    ''' file.
    ''' </summary>
    Private Sub cmdOpen_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdOpen.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Open an existing test parameter file."
    End Sub

    ''' <summary>
    ''' Hint for the save button, matching cmdSave_Click, which may copy data to a new name before
    ''' saving.
    ''' </summary>
    Private Sub cmdSave_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSave.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Save test parameter file."
    End Sub

    ''' <summary>
    ''' Hint for the close button, matching cmdCloseTest_Click, which reloads the default test file
    ''' rather than leaving no file open.
    ''' </summary>
    Private Sub cmdCloseTest_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCloseTest.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Close test parameter file."
    End Sub

    Private Sub cmdPrint_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdPrint.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Print test parameter file."
    End Sub
    Private Sub cmdBatch_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdBatch.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Queue test parameter files."
    End Sub

    Private Sub imgHelp_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgHelp.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Display Help system."
    End Sub

    Private Sub imgWebPage_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Go to IBIS web page."
    End Sub

    Private Sub imgIBIS_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgIBIS.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Display information about IBIS."
    End Sub

    Private Sub cmdStage_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Stage movement."
    End Sub

    ''' <summary>
    ''' Hint for the button that toggles the instrument panel's visibility in cmdControl_Click.
    ''' </summary>
    Private Sub cmdControl_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdControl.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Show/Hide controller. "
    End Sub

    Private Sub cmdDynamic_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDynamic.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Dynamic Tests. "
    End Sub

    Private Sub cmdStatic_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdStatic.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Static tests."
    End Sub

    Private Sub cmdDiagnostics_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDiagnostics.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Instrument diagnostics."
    End Sub
    Private Sub cmdSetup_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSetup.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Instrument setup."
    End Sub
    Private Sub cmdEdit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Edit data file."
    End Sub
    Private Sub cmdTheoretical_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdTheoretical.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Theoretical analysis."
    End Sub

    Private Sub cmdFiniteElement_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdFiniteElement.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        lblHint.Text = "Finite element analysis."
    End Sub

    ''' <summary>
    ''' Attaches pd_PrintPage for this one job, prints the file, and detaches the handler again so
    ''' that repeated calls do not print each page through several handlers. Any exception, such as
    ''' a missing file or printer failure, is swallowed by the empty Catch, so the caller gets no
    ''' sign that nothing printed. The ByRef argument is only read.
    ''' </summary>
    Public Sub PrintFile(ByRef FileToPrint As String)

        ' Adds code to the print document's PrintPage event. 
        AddHandler PrintDocument1.PrintPage, New Printing.PrintPageEventHandler(AddressOf Me.pd_PrintPage)
        ' Opens a stream and reads in text to print. 
        Try
            ' The reader is opened before the font and the print call. The Finally closes it even
            ' when Print throws, and the outer Catch then hides that error.
            StreamToPrint = New System.IO.StreamReader(FileToPrint)
            Try
                PrintFont = New Font("Arial", 10)
                ' Print is synchronous and raises PrintPage once per page until the handler sets
                ' HasMorePages to False. Both shared fields must therefore be ready before this
                ' call.
                PrintDocument1.Print()
            Finally
                StreamToPrint.Close()
            End Try

        Catch ex As System.Exception

        End Try

        ' Removes code previously added to the print document's PrintPage event. 
        RemoveHandler PrintDocument1.PrintPage, AddressOf Me.pd_PrintPage

    End Sub

    ''' <summary>
    ''' Prints one page per call from the shared StreamToPrint, continuing where the previous page
    ''' stopped. The line count per page is the margin height divided by the font's line height. For
    ''' example, a margin height of 900 with a line height of 18 allows 50 lines, drawn at top
    ''' margin plus 0, 18, 36 and so on.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        ' This procedure is the code that actually prints a document.        

        ' Initial variable values.

        Dim linesPerPage As Single = 0
        Dim yPos As Single = 0
        Dim count As Integer = 0
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        Dim line As String = Nothing

        ' Calculates the number of lines per page from the height of the 
        ' MarginBounds rectle.

        linesPerPage = ev.MarginBounds.Height / _
            PrintFont.GetHeight(ev.Graphics)

        ' Loops through each line in the StreamToPrint.

        While count < linesPerPage

            ' ReadLine returns Nothing at the end of the stream, which ends the page loop early.
            line = StreamToPrint.ReadLine()

            ' Prints text to current lines on each page until 
            ' no more material in StreamToPrint or LinesPerPage
            ' exceeded. Calculates the offset from the TopMargin
            ' for the current yPos.

            If line Is Nothing Then
                Exit While
            End If

            ' Each line's vertical offset is its index on this page times the line height, so
            ' offsets start from the top margin again on every page.
            yPos = topMargin + (count * _
                       PrintFont.GetHeight(ev.Graphics))

            ev.Graphics.DrawString(line, PrintFont, _
                   System.Drawing.Brushes.Black, leftMargin, yPos, _
                               New StringFormat())
            count += 1

        End While

        ' Checks for more lines to PrintPage and adds another page if required.

        If Not (line Is Nothing) Then

            ' The loop ended with a line still in hand only when the page filled up, so another
            ' page is requested. The next call starts by reading the following line.
            ev.HasMorePages = True

        Else

            ev.HasMorePages = False

        End If

    End Sub

    Private Sub imgHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgHelp.Click
        ' Opens the help file chosen in Load at a fixed topic ID. If the help file was not found,
        ' ShowHelp reports its own failure.
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.TopicId, "0011")
    End Sub

    ''' <summary>
    ''' Reuses the splash form as the About box by showing the licence, acknowledgement and close
    ''' controls, which stay hidden during the start-up splash.
    ''' </summary>
    Private Sub imgIBIS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgIBIS.Click
        frmSplash.Show()
        frmSplash.cmdLicence.Visible = True
        frmSplash.cmdAcknowledgements.Visible = True
        frmSplash.cmdClose.Visible = True
        frmSplash.lblProgramVersion.Visible = True
        frmSplash.lblTitle1.Visible = True
        frmSplash.cmdClose.Focus()
    End Sub

    ''' <summary>
    ''' Loads a new test parameter file and pushes its acquisition settings into frmInstrument and
    ''' the range check boxes. The instrument timer is stopped during the dialog and read, and
    ''' restarted only when no analysis, modelling or theory form is open. An error at any step goes
    ''' to Trouble, which shows the error, applies the same restart rule and re-enables the button.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
        On Error GoTo Trouble

        cmdOpen.Enabled = False
        Dim TestFileOpened As String
        ' Opening a new file is refused while the static testing window is open. The timer is left
        ' untouched in that case.
        If FormOpen("Static") Then
            Call DisplayMessage("Please close Static Testing window before opening new file.", 0, "Attention")
        Else
            Call InstrumentTimer("Disabled")
            ' In this file mode nothing is opened. The timer is still restarted below under the
            ' usual rule.
            If State.SoftwareFileMode = "AFN" Then
                'AFM FILEMODE SELECTED TO UNDERTAKE SPECIAL PROCESSES ONLY. MUST NOT
                'ALL PRROCEED TO PERFORM ANY OF THE ACTIONS OF THIS SUBROUTINE EXCEPT
                'FOR BASIC DATAC OLELCTION
            Else
                ' OpenDiskFile returns an empty string when the user cancels, which leaves the
                ' current file and settings unchanged.
                TestFileOpened = OpenDiskFile("Test Parameter Files (*.tst;*par)|*.tst;*.par", State.TestParameterFile, "", True, False)
                If TestFileOpened <> "" Then
                    ' The log file follows the parameter file's base name, so it always sits next
                    ' to the test file it belongs to.
                    State.TestParameterFile = TestFileOpened
                    State.TestLogFile = GetBaseName(State.TestParameterFile, ".") & ".log"
                    Call ReadTestParameters(TestFileOpened, True)
                    Call UpdateWindowCaptions()
                    'Shift to frmInstrument form so NI parameters can be updated.
                    frmInstrument.cmbFReference.Text = Test.AcquisitionFReference
                    frmInstrument.cmbDReference.Text = Test.AcquisitionDReference
                    frmInstrument.txtSetForce.Text = Test.AcquisitionInitialContactForce
                    ' Setting these boxes runs the CheckedChanged handlers. For the two switchable
                    ' applications this moves the hardware range to match the file's saved range,
                    ' unless it is already there.
                    If Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierB Then chkForceRangeHigh.Checked = True Else chkForceRangeHigh.Checked = False
                    If Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierB Then chkDepthRangeHigh.Checked = True Else chkDepthRangeHigh.Checked = False
                End If
            End If
            ' The empty Then branch leaves the timer disabled while an analysis, modelling or
            ' theory form is open.
            If FormOpen("Analysis") Or FormOpen("Modelling") Or FormOpen("Theory") Then
            Else
                Call InstrumentTimer("Enabled")
            End If
        End If
        cmdOpen.Enabled = True
        cmdOpen.Focus()
        Exit Sub

Trouble:
        Call DisplayMessage("Could not open test parameter file." & vbCrLf & Err.Description, 0, "Attention")
        If FormOpen("Analysis") Or FormOpen("Modelling") Or FormOpen("Theory") Then
        Else
            Call InstrumentTimer("Enabled")
        End If
        cmdOpen.Enabled = True
    End Sub

    ''' <summary>
    ''' Closing a test file records it as the last file and reloads the default test file, so a
    ''' parameter file is always loaded. The finite element model file is cleared as well. The
    ''' button is disabled while reloading and re-enabled at the end.
    ''' </summary>
    Private Sub cmdCloseTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseTest.Click

        cmdCloseTest.Enabled = False
        ' Stored before the path is replaced, so the closed file, not the default, is remembered.
        Setup.SoftwareLastFile = State.TestParameterFile
        Call LogActivity("File closed: " & State.TestParameterFile, False, False, False, State.LogTextColour)

        State.TestParameterFile = My.Application.Info.DirectoryPath & "\Default.tst"

        State.TestLogFile = GetBaseName(State.TestParameterFile, ".") & ".log"
        ' The model file is cleared so that it does not stay attached to the default parameters.
        State.FEModelFile = ""
        Call ReadTestParameters(State.TestParameterFile, True)
        Call LogActivity("File opened: " & State.TestParameterFile, False, False, False, State.LogTextColour)
        Call UpdateWindowCaptions()

        cmdOpen.Enabled = True
        cmdCloseTest.Enabled = True
        cmdCloseTest.Focus()
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        cmdPrint.Enabled = False

        ' Prints the current test parameter file through PrintDiskFile. The button is disabled for
        ' the duration, which stops a second click from starting another job.
        PrintDiskFile(State.TestParameterFile)

        cmdPrint.Enabled = True
        cmdPrint.Focus()
    End Sub

    ''' <summary>
    ''' Saves the current test parameters, possibly under a new name. When the chosen path differs
    ''' from the current one, CopyTestDataFile copies the existing file to the new path first, and
    ''' the parameters are then saved there. For example, saving Run1.tst as Run2.tst copies Run1's
    ''' file to Run2.tst and makes Run2.tst current. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        cmdSave.Enabled = False
        If State.TestParameterFile = "" Then
            Call DisplayMessage("No test parameter file loaded.", 0, "Test Parameter file")
        Else
            Dim SaveCurrentFile As String
            ' The timer is stopped while the dialog is open and restarted afterwards only when no
            ' analysis, modelling or theory form is open.
            Call InstrumentTimer("Disabled")
            SaveCurrentFile = SaveDiskFile("Test Parameter Files (*.tst;*par)|*.tst;*.par", GetFileName(State.TestParameterFile), False, False)
            If SaveCurrentFile <> "" Then
                If SaveCurrentFile <> State.TestParameterFile Then
                    ' CopyTestDataFile copies only when the file name actually changes. Saving to
                    ' the same path just rewrites the parameters.
                    Call CopyTestDataFile(State.TestParameterFile, SaveCurrentFile, True)
                End If
                State.TestParameterFile = SaveCurrentFile
                ' After a rename, the log file follows the new base name, so later log entries go
                ' next to the new file.
                State.TestLogFile = GetBaseName(State.TestParameterFile, ".") & ".log"
                Call SaveTestParameters(State.TestParameterFile, False)
                Call LogActivity("Currently opened file: " & State.TestParameterFile, False, False, False, State.LogTextColour)
                Call UpdateWindowCaptions()
            End If

            If FormOpen("Analysis") Or FormOpen("Modelling") Or FormOpen("Theory") Then
            Else
                Call InstrumentTimer("Enabled")
            End If
        End If
        cmdSave.Enabled = True
        cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' Opens batch queuing and hides the instrument panel. This handler leaves cmdBatch disabled.
    ''' </summary>
    Private Sub cmdBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBatch.Click
        cmdBatch.Enabled = False
        frmInstrument.Visible = False
        frmBatch.Show()
    End Sub

    Private Sub cmdDiagnostics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDiagnostics.Click
        ' Diagnostics need both real hardware and Admin access. In simulation or for a "USER"
        ' login, only an explanation is shown and the button stays enabled.
        If Setup.InstrumentHardwareFitted And State.SoftwareSecurityAccess = "Admin" Then
            cmdDiagnostics.Enabled = False
            ' The cancel flag is cleared before diagnostics open, so a cancellation left over from
            ' earlier work does not stop the new session at once.
            gblProcessCancelled = False
            frmDiagnostics.Show()
        Else
            Call DisplayMessage("This button displays the Diagnostics Command Centre." & vbCrLf & _
                 "Not available in simulation/secured mode.", 0, "Attention")
        End If

    End Sub

    ''' <summary>
    ''' Static and dynamic testing exclude each other. Opening one disables both buttons, and this
    ''' handler re-enables neither.
    ''' </summary>
    Private Sub cmdDynamic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDynamic.Click
        cmdDynamic.Enabled = False
        cmdStatic.Enabled = False
        frmDynamic.Show()
    End Sub

    Private Sub cmdStatic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStatic.Click
        cmdStatic.Enabled = False
        cmdDynamic.Enabled = False
        frmStatic.Show()
    End Sub

    ''' <summary>
    ''' A second Admin check guards setup even though Load already disabled the button for other
    ''' users.
    ''' </summary>
    Private Sub cmdSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetup.Click
        If State.SoftwareSecurityAccess = "Admin" Then
            frmInstrument.Visible = False
            cmdSetup.Enabled = False
            frmSetup.Show()
        Else
            Call DisplayMessage("Warning, only Administrator has access to setup.", 0, "Warning")
        End If
    End Sub

    Private Sub cmdFiniteElement_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFiniteElement.Click
        frmInstrument.Visible = False
        ' The button stays disabled while modelling is open, so only one modelling window is
        ' started from here. The instrument panel is hidden first.
        cmdFiniteElement.Enabled = False
        frmModelling.Show()
    End Sub
    Private Sub cmdTheoretical_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTheoretical.Click
        frmInstrument.Visible = False
        cmdTheoretical.Enabled = False
        frmTheory.Show()
    End Sub

    ''' <summary>
    ''' Toggles the instrument panel without touching the timer, which keeps updating the panel
    ''' while it is hidden.
    ''' </summary>
    Private Sub cmdControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdControl.Click
        If frmInstrument.Visible Then
            frmInstrument.Visible = False
        Else
            frmInstrument.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Switches the force sensor range when the user changes the high-range box. The application
    ''' that cannot switch ranges ignores the change. For the two switchable applications, the
    ''' hardware range is changed only when it differs from the request, and then the diagnostics
    ''' and static forms' boxes are mirrored and the choice is recorded in Test. Test then carries
    ''' it into saved parameter files. Any other application value does nothing.
    ''' </summary>
    Private Sub chkForceRangeHigh_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
    Handles chkForceRangeHigh.CheckedChanged
        ' While IsInitializing is True, no range change is made at all.
        If Not IsInitializing Then
            Select Case Setup.SoftwareApplication
                Case Is = "UMIS"
                    'NOT POSSIBLE TO TEST ON RANGE SWITCHING.
                Case Is = "IBIS", "MFR"
                    If chkForceRangeHigh.Checked Then
                        If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB Then
                        Else
                            ' CheckRange is called with False here, while start-up calls it with
                            ' True for the default range.
                            ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierB, False)
                            If FormOpen("Diagnostics") Then frmDiagnostics.chkForceRangeHigh.Checked = True
                            If FormOpen("Static") Then frmStatic.chkForceRangeHigh.Checked = True
                            ' Recording the range in Test lets cmdOpen_Click and saved parameter
                            ' files restore the same range later.
                            Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierB
                        End If
                    Else
                        If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierA Then
                        Else
                            ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, False)
                            If FormOpen("Diagnostics") Then frmDiagnostics.chkForceRangeHigh.Checked = False
                            If FormOpen("Static") Then frmStatic.chkForceRangeHigh.Checked = False
                            Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierA
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Depth counterpart of the force handler, with the same application rule, the same skip when
    ''' the hardware already has the requested range, and the same mirroring to the diagnostics and
    ''' static forms. Test.AcquisitionDepthRangeSwitch records the result.
    ''' </summary>
    Private Sub chkDepthRangeHigh_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
    Handles chkDepthRangeHigh.CheckedChanged
        If Not IsInitializing Then
            Select Case Setup.SoftwareApplication
                Case Is = "UMIS"
                    'NOT POSSIBLE TO TEST ON RANGE SWITCHING.
                Case Is = "IBIS", "MFR"
                    If chkDepthRangeHigh.Checked Then
                        If DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierB Then
                        Else
                            DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierB, False)
                            If FormOpen("Diagnostics") Then frmDiagnostics.chkDepthRangeHigh.Checked = True
                            If FormOpen("Static") Then frmStatic.chkDepthRangeHigh.Checked = True
                            Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierB
                        End If
                    Else
                        If DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierA Then
                        Else
                            DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, False)
                            If FormOpen("Diagnostics") Then frmDiagnostics.chkDepthRangeHigh.Checked = False
                            If FormOpen("Static") Then frmStatic.chkDepthRangeHigh.Checked = False
                            Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierA
                        End If
                    End If
            End Select
        End If
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Only the on-screen log text is cleared. What LogActivity may have written elsewhere is
        ' not affected.
        txtActivityLog.Text = ""
    End Sub

    ''' <summary>
    ''' Runs every Setup.MainMenuTimerInterval milliseconds. While the stage is idle it reads
    ''' sensors, updates the force and depth bars, readings and range-box availability. It then
    ''' polls stage positions and limit switches, stops panning on collision or limit switch, and
    ''' applies joystick movement and button commands. Last it refreshes the panic indicator,
    ''' limit-switch colours and stage coordinates on frmInstrument. TimerIsRunning is set before
    ''' the error handler is armed and cleared only at the normal end.
    ''' </summary>
    Public Sub tmrInstrument_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrInstrument.Tick
        State.TimerIsRunning = True
        On Error GoTo Trouble
        ' Sensor reading, range availability and the indenter display are all skipped unless the
        ' stage is idle.
        If State.StageStatus = "Idle" Then
            If Setup.InstrumentHardwareFitted Then
                'Only read channels if interface is fitted. Otherwise simulate.
                Call AcquireReadChannels()
            End If
            ' Maps the sensor voltage from the range -IORefVolts..+IORefVolts onto 0..label width.
            ' For example, with IORefVolts 10, 0 V gives half the width, +10 V the full width and
            ' -10 V zero. Because of Abs, a value below -IORefVolts grows the bar again: -15 V
            ' gives a quarter width.
            shpForceBar.Width = System.Math.Abs(ForceSensor.VoltsSensor + Setup.IORefVolts) / (2 * Setup.IORefVolts) * lblCurrentForce.Width
            shpDepthBar.Width = System.Math.Abs(DepthSensor.VoltsSensor + Setup.IORefVolts) / (2 * Setup.IORefVolts) * lblCurrentDepth.Width

            ' The order matters. Depth is computed using the previous force value, and force is
            ' then computed using the depth value just obtained.
            DepthSensor.ValuePresent = DepthSensor.ReadSensorValue("Loading", ForceSensor.ValuePresent)
            ForceSensor.ValuePresent = ForceSensor.ReadSensorValue("Loading", DepthSensor.ValuePresent)
            If OptionSensor.SensorInstalled Then
                OptionSensor.ValuePresent = OptionSensor.ReadSensorValue("", 0)
                ' The lateral force is shown with four decimals in mN, and only when the optional
                ' sensor is installed.
                lblLateralForce.Text = "Flat: " & VB6.Format(OptionSensor.ValuePresent, "###0.0000") & " mN"
            End If
            If TempSensor.SensorInstalled Then
                TempSensor.ValuePresent = TempSensor.ReadSensorValue("", 0)
            End If

            ' Range-box availability is updated only with real hardware. In simulation the boxes
            ' keep the state Load gave them.
            If Setup.InstrumentHardwareFitted Then
                Select Case Setup.SoftwareApplication
                    ' For the application that cannot switch ranges, the boxes only show the range
                    ' the hardware reports, and only when the indenter is at its working position.
                    ' The handlers ignore these Checked changes for that application.
                    Case Is = "UMIS"
                        If State.IndenterPosition = "WorkingD" Then
                            If ForceSensor.CheckRange("Force", 0, False) = ForceSensor.RangeMultiplierB Then chkForceRangeHigh.Checked = True Else chkForceRangeHigh.Checked = False
                            If DepthSensor.CheckRange("Depth", 0, False) = DepthSensor.RangeMultiplierB Then chkDepthRangeHigh.Checked = True Else chkDepthRangeHigh.Checked = False
                        End If
                    Case Is = "IBIS", "MFR"
                        ' For the switchable applications, availability depends on the control
                        ' method and the indenter position. At "Surface" or "Gap", force control
                        ' locks the force range, while MEMS and Rheology lock the depth range.
                        ' Away from those positions both boxes are enabled.
                        Select Case Test.AcquisitionControlMethod
                            Case Is = "Force"
                                If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                                    chkForceRangeHigh.Enabled = False
                                    chkDepthRangeHigh.Enabled = True
                                Else
                                    chkForceRangeHigh.Enabled = True
                                    chkDepthRangeHigh.Enabled = True

                                End If
                            Case Is = "MEMS", "Rheology"
                                If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                                    chkForceRangeHigh.Enabled = True
                                    chkDepthRangeHigh.Enabled = False
                                Else
                                    chkForceRangeHigh.Enabled = True
                                    chkDepthRangeHigh.Enabled = True
                                End If
                            Case Is = "Depth"
                                ' Depth control locks both ranges at "Surface" or "Gap" when the
                                ' current test control is force, and otherwise only the depth
                                ' range. For example, depth acquisition at "Gap" with force test
                                ' control disables both boxes.
                                If (State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap") And State.TestControlMethod = "Force" Then
                                    chkForceRangeHigh.Enabled = False
                                    chkDepthRangeHigh.Enabled = False
                                Else
                                    If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                                        chkForceRangeHigh.Enabled = True
                                        chkDepthRangeHigh.Enabled = False
                                    Else
                                        chkForceRangeHigh.Enabled = True
                                        chkDepthRangeHigh.Enabled = True
                                    End If
                                End If
                        End Select
                End Select
            End If

            ' The shaft position comes from the depth sensor's static reading and feeds the
            ' indenter position display.
            State.ShaftPosition = DepthSensor.ReadStaticValue()
            Call DisplayIndenterPosition(State.ShaftPosition)
            Call DisplaySensorReadings()

        End If


        ' Stage polling and joystick handling run only without a stage error, the same flag that
        ' start-up and shutdown use.
        If Not State.StageError Then
            ' Positions and limit switches are read while idle or panning, so no read competes
            ' with other stage movements.
            If State.StageStatus = "Panning" Or State.StageStatus = "Idle" Then
                State.CurrentX = ReadStagePosition("X")
                State.CurrentY = ReadStagePosition("Y")
                State.CurrentZ = ReadStagePosition("Z")
                State.LimitSwitchX = CheckStageLimits("X")
                State.LimitSwitchY = CheckStageLimits("Y")
                State.LimitSwitchZ = CheckStageLimits("Z")
                State.LimitSwitchT = CheckStageLimits("T")
                Call CheckPanicSwitch()
                If State.StageStatus = "Panning" Then
                    ' Collision checking runs only while panning and only with a positive
                    ' collision sensitivity. A detected collision stops all four axes, plays a
                    ' sound and logs the collision force in mN.
                    If ForceSensor.CollisionSensitivity > 0 Then
                        If CollisionWithSurface(0) Then
                            Call StopStageMovement("X", True, False)
                            Call StopStageMovement("Y", True, False)
                            Call StopStageMovement("Z", True, False)
                            Call StopStageMovement("T", True, False)
                            Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                            Call LogActivity("Warning, collision with indenter detected at: " & VB6.Format(State.CollisionForce, "##0.00 mN"), False, False, True, Color.Red)
                        End If
                    End If

                    ' Any non-zero limit-switch value stops all four axes while panning. The check
                    ' is skipped when the panic switch is set.
                    If (State.LimitSwitchX <> 0 Or State.LimitSwitchY <> 0 Or State.LimitSwitchZ <> 0 Or State.LimitSwitchT <> 0) And Not State.PANICSWITCH Then
                        Call StopStageMovement("X", True, False)
                        Call StopStageMovement("Y", True, False)
                        Call StopStageMovement("Z", True, False)
                        Call StopStageMovement("T", True, False)
                        Call LogActivity("Warning, Limit switch. ", False, False, True, Color.Red)
                    End If
                    If State.PANICSWITCH Then
                        'All buttons such as Single and triple point analysis will not function and the user will not be 
                        'able to analysis data as the SetROI returns an error.
                    End If

                End If
            End If

            ' Joystick control needs the joystick installed and enabled, remote control ticked on
            ' the panel, and no collision flagged. Otherwise the joystick readouts show "--".
            If State.JoystickInstalled And State.JoystickEnabled And frmInstrument.chkEnableRemote.Checked And Not State.COLLISIONSWITCH Then
                frmInstrument.lblJoyButtonX.Text = VB6.Format(State.JoyX, "0.000")
                frmInstrument.lblJoyButtonY.Text = VB6.Format(State.JoyY, "0.000")
                frmInstrument.lblJoyButtonZ.Text = VB6.Format(State.JoyZ, "0.000")
                'Test for X, Y and Z axes.
                If AxisParameters(StageToAxis("X")).StageActive Then
                    If Math.Abs(State.JoyX) > AxisParameters(StageToAxis("X")).JoystickDeadband Then
                        'Only move if joystick above deadband setting.
                        If AxisParameters(StageToAxis("X")).StageController = "STP" Then
                            ' Moves stepper to ready position so immediate movement 8 steps then stops
                            'avoiding overlap.
                            Call IncrementStepper(StageToAxis("X"), True, True)
                        End If
                        State.StageStatus = "Panning"

                        ' Only the speed scales with the deflection. Acceleration, gains, integral
                        ' limit and step wait always come straight from the axis parameters.
                        Call SetAxisParameters(StageToAxis("X"), Math.Abs(State.JoyX) * AxisParameters(StageToAxis("X")).RPM, AxisParameters(StageToAxis("X")).rpsps, AxisParameters(StageToAxis("X")).kp, AxisParameters(StageToAxis("X")).ki, AxisParameters(StageToAxis("X")).kd, AxisParameters(StageToAxis("X")).ILimit, AxisParameters(StageToAxis("X")).StepWait)
                    Else
                        'When joystick is less than deadband and off then simply stop whatever axis is moving.
                        Call StopStageMovement("X", True, True)
                        State.StageStatus = "Idle"
                    End If
                Else
                    ' Use for collinear actuators where X, Y and Z trigger the the theta axis.
                    If Math.Abs(State.JoyX) > AxisParameters(StageToAxis("X")).JoystickDeadband Then
                        State.StageStatus = "Panning"
                        Call SetAxisParameters(StageToAxis("X"), Math.Abs(State.JoyX) * AxisParameters(StageToAxis("X")).RPM, AxisParameters(StageToAxis("X")).rpsps, AxisParameters(StageToAxis("X")).kp, AxisParameters(StageToAxis("X")).ki, AxisParameters(StageToAxis("X")).kd, AxisParameters(StageToAxis("X")).ILimit, AxisParameters(StageToAxis("X")).StepWait)
                        Call StartStageMovement("X", Math.Sign(State.JoyX) * AxisParameters(StageToAxis("X")).AxisPanLimit, True)
                    End If

                End If
                If AxisParameters(StageToAxis("Y")).StageActive Then
                    If Math.Abs(State.JoyY) > AxisParameters(StageToAxis("Y")).JoystickDeadband Then
                        'Only move if joystick above deadband setting.
                        If AxisParameters(StageToAxis("Y")).StageController = "STP" Then
                            ' Moves stepper to ready position so immediate movement 8 steps then stops
                            'avoiding overlap.
                            Call IncrementStepper(StageToAxis("Y"), True, True)
                        End If
                        State.StageStatus = "Panning"
                        Call SetAxisParameters(StageToAxis("Y"), Math.Abs(State.JoyY) * AxisParameters(StageToAxis("Y")).RPM, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                    Else
                        'When joystick is less than deadband and off then simply stop whatever axis is moving.
                        Call StopStageMovement("Y", True, True)
                        State.StageStatus = "Idle"
                    End If
                Else
                    ' Use for collinear actuators where X, Y and Z trigger the the theta axis.
                    If Math.Abs(State.JoyY) > AxisParameters(StageToAxis("Y")).JoystickDeadband Then
                        State.StageStatus = "Panning"
                        Call SetAxisParameters(StageToAxis("Y"), Math.Abs(State.JoyY) * AxisParameters(StageToAxis("Y")).RPM, AxisParameters(StageToAxis("Y")).rpsps, AxisParameters(StageToAxis("Y")).kp, AxisParameters(StageToAxis("Y")).ki, AxisParameters(StageToAxis("Y")).kd, AxisParameters(StageToAxis("Y")).ILimit, AxisParameters(StageToAxis("Y")).StepWait)
                        Call StartStageMovement("Y", Math.Sign(State.JoyY) * AxisParameters(StageToAxis("Y")).AxisPanLimit, True)
                    End If

                End If
                If AxisParameters(StageToAxis("Z")).StageActive Then
                    If Math.Abs(State.JoyZ) > AxisParameters(StageToAxis("Z")).JoystickDeadband Then
                        'Only move if joystick above deadband setting.
                        If AxisParameters(StageToAxis("Z")).StageController = "STP" Then
                            ' Moves stepper to ready position so immediate movement 8 steps then stops
                            'avoiding overlap.
                            Call IncrementStepper(StageToAxis("Z"), True, True)
                        End If
                        State.StageStatus = "Panning"
                        Call SetAxisParameters(StageToAxis("Z"), Math.Abs(State.JoyZ) * AxisParameters(StageToAxis("Z")).RPM, AxisParameters(StageToAxis("Z")).rpsps, AxisParameters(StageToAxis("Z")).kp, AxisParameters(StageToAxis("Z")).ki, AxisParameters(StageToAxis("Z")).kd, AxisParameters(StageToAxis("Z")).ILimit, AxisParameters(StageToAxis("Z")).StepWait)
                    Else
                        'When joystick is less than deadband and off then simply stop whatever axis is moving.
                        Call StopStageMovement("Z", True, True)
                        State.StageStatus = "Idle"
                    End If
                Else
                    ' Use for collinear actuators where X, Y and Z trigger the the theta axis.
                    If Math.Abs(State.JoyZ) > AxisParameters(StageToAxis("Z")).JoystickDeadband Then
                        State.StageStatus = "Panning"
                        Call SetAxisParameters(StageToAxis("Z"), Math.Abs(State.JoyZ) * AxisParameters(StageToAxis("Z")).RPM, AxisParameters(StageToAxis("Z")).rpsps, AxisParameters(StageToAxis("Z")).kp, AxisParameters(StageToAxis("Z")).ki, AxisParameters(StageToAxis("Z")).kd, AxisParameters(StageToAxis("Z")).ILimit, AxisParameters(StageToAxis("Z")).StepWait)
                        Call StartStageMovement("Z", Math.Sign(State.JoyZ) * AxisParameters(StageToAxis("Z")).AxisPanLimit, True)
                    End If

                End If

                ' Check main instrument buttons for activated joystick buttons only if stage is Idle.
                If State.StageStatus = "Idle" Then
                    If State.JoyButtons(0) = 128 Then
                        ' Determine if surface approach button activated.
                        If frmInstrument.cmdSurfaceApproach.Enabled Then
                            ' The surface approach uses the force typed on the instrument panel.
                            ' Val turns non-numeric text into 0.
                            Call CommandSurfaceApproach(Val(frmInstrument.txtSetForce.Text), False)
                        End If
                    End If
                    If State.JoyButtons(1) = 128 Then
                        ' Determine if Actuator Stop button activated.
                        If frmInstrument.cmdActuatorStop.Enabled Then
                            Call CommandActuatorStop()
                        End If
                    End If
                    If State.JoyButtons(2) = 128 Then
                        ' Determine if force set button activated.
                        If frmInstrument.cmdSetForce.Enabled Then
                            Call CommandSetForce(Val(frmInstrument.txtSetForce.Text))
                        End If
                    End If
                    If State.JoyButtons(3) = 128 Then
                        ' Determine if Auto Surface Find button activated.
                        If frmInstrument.cmdAutoSurfaceFind.Enabled Then
                            Call CommandAutoSurfaceFind()
                        End If
                    End If
                    If State.JoyButtons(4) = 128 Then
                        ' Determine if Z Up stage movement activated.
                    End If
                    If State.JoyButtons(5) = 128 Then
                        ' Determine if Zero Force button activated.
                        If frmInstrument.cmdZeroForce.Enabled Then
                            Call CommandZeroForce()
                        End If
                    End If
                    If State.JoyButtons(6) = 128 Then
                        ' Determine if Z Down stage movement activated.
                    End If
                    If State.JoyButtons(7) = 128 Then
                        ' Determine if Zero Depth button activated.
                        If frmInstrument.cmdZeroDepth.Enabled Then
                            Call CommandZeroDepth()
                        End If
                    End If
                    If State.JoyButtons(8) = 128 Then
                        ' Determine if Zero Position button activated.
                        If frmInstrument.cmdZeroPosition.Enabled Then
                            Call frmInstrument.CommandZeroPosition()
                        End If
                    End If
                    If State.JoyButtons(9) = 128 Then
                        ' Determine if Z Up preset position button activated.
                    End If
                    If State.JoyButtons(10) = 128 Then
                        ' Determine if Zero X Y movement activated.
                        If frmInstrument.imgZeroXY.Enabled Then
                            Call frmInstrument.CommandZeroXY()
                        End If
                    End If
                    If State.JoyButtons(11) = 128 Then
                        ' Determine if Zero Z movement activated.
                        If frmInstrument.imgZeroZ.Enabled Then
                            Call frmInstrument.CommandZeroZ()
                        End If
                    End If

                    ' Each of the four point-of-view hat values runs a jump command, and only
                    ' while that jump button on the instrument panel is enabled.
                    If State.JoyPOV(0) = 0 Then
                        ' Determine if Jump Back button activated.
                        If frmInstrument.cmdJumpBack.Enabled Then
                            Call frmInstrument.CommandJumpLeft()
                        End If
                    End If
                    If State.JoyPOV(0) = 9000 Then
                        ' Determine if Jump Right button activated.
                        If frmInstrument.cmdJumpRight.Enabled Then
                            Call frmInstrument.CommandJumpRight()
                        End If
                    End If
                    If State.JoyPOV(0) = 18000 Then
                        ' Determine if Jump Forward button activated.
                        If frmInstrument.cmdJumpForward.Enabled Then
                            Call frmInstrument.CommandJumpRight()
                        End If
                    End If
                    If State.JoyPOV(0) = 27000 Then
                        ' Determine if Jump Left button activated.
                        If frmInstrument.cmdJumpLeft.Enabled Then
                            Call frmInstrument.CommandJumpLeft()
                        End If
                    End If
                End If

            Else
                ' Shown whenever joystick control is not available, so stale deflection values are
                ' not left on screen.
                frmInstrument.lblJoyButtonX.Text = "--"
                frmInstrument.lblJoyButtonY.Text = "--"
                frmInstrument.lblJoyButtonZ.Text = "--"
            End If
        Else

        End If

        ' The green branch also hides the indicator; the red branch shows it again.
        If State.PANICSWITCH Then
            '  All buttons such as Single and triple point analysis will not function and the user will not be 
            '  able to analysis data as the SetROI returns an error.
            frmInstrument.optPanic.BackColor = Color.Red
            frmInstrument.optPanic.Visible = True
        Else
            frmInstrument.optPanic.BackColor = Color.Green
            frmInstrument.optPanic.Visible = False
        End If

        ' Each axis tests a pair of limit-switch bit values: X uses 1 and 2, Y 4 and 8, Z 16 and
        ' 32, and T 64 and 128. A polarity of 1 sends one value to each label, and -1 swaps them,
        ' so the colours follow the physical ends. Any other polarity leaves that axis's label
        ' colours unchanged.
        If AxisParameters(StageToAxis("X")).StagePolarity = 1 Then
            ' Forward positive.
            frmInstrument.lblXRight.ForeColor = TestLimitSwitch(State.LimitSwitchX, 2)
            frmInstrument.lblXLeft.ForeColor = TestLimitSwitch(State.LimitSwitchX, 1)
        End If
        If AxisParameters(StageToAxis("X")).StagePolarity = -1 Then
            ' Reverse positive.
            frmInstrument.lblXRight.ForeColor = TestLimitSwitch(State.LimitSwitchX, 1)
            frmInstrument.lblXLeft.ForeColor = TestLimitSwitch(State.LimitSwitchX, 2)
        End If

        If AxisParameters(StageToAxis("Y")).StagePolarity = 1 Then
            ' Forward positive.
            frmInstrument.lblYBack.ForeColor = TestLimitSwitch(State.LimitSwitchY, 8)
            frmInstrument.lblYForward.ForeColor = TestLimitSwitch(State.LimitSwitchY, 4)
        End If
        If AxisParameters(StageToAxis("Y")).StagePolarity = -1 Then
            ' Reverse positive.
            frmInstrument.lblYBack.ForeColor = TestLimitSwitch(State.LimitSwitchY, 4)
            frmInstrument.lblYForward.ForeColor = TestLimitSwitch(State.LimitSwitchY, 8)
        End If

        If AxisParameters(StageToAxis("Z")).StagePolarity = 1 Then
            ' Forward positive.
            frmInstrument.lblZTop.ForeColor = TestLimitSwitch(State.LimitSwitchZ, 32)
            frmInstrument.lblZBottom.ForeColor = TestLimitSwitch(State.LimitSwitchZ, 16)
        End If
        If AxisParameters(StageToAxis("Z")).StagePolarity = -1 Then
            ' Reverse positive.
            frmInstrument.lblZTop.ForeColor = TestLimitSwitch(State.LimitSwitchZ, 16)
            frmInstrument.lblZBottom.ForeColor = TestLimitSwitch(State.LimitSwitchZ, 32)
        End If

        If AxisParameters(StageToAxis("T")).StagePolarity = 1 Then
            ' Forward positive.
            frmInstrument.lblTRight.ForeColor = TestLimitSwitch(State.LimitSwitchT, 128)
            frmInstrument.lblTLeft.ForeColor = TestLimitSwitch(State.LimitSwitchT, 64)
        End If
        If AxisParameters(StageToAxis("T")).StagePolarity = -1 Then
            ' Reverse positive.
            frmInstrument.lblTRight.ForeColor = TestLimitSwitch(State.LimitSwitchT, 64)
            frmInstrument.lblTLeft.ForeColor = TestLimitSwitch(State.LimitSwitchT, 128)
        End If

        ' Coordinates are shown with two decimals from State. Under a stage error they are not
        ' re-read, so the last known values stay on screen.
        frmInstrument.lblX.Text = VB6.Format(State.CurrentX, "####0.00")
        frmInstrument.lblY.Text = VB6.Format(State.CurrentY, "####0.00")
        frmInstrument.lblZ.Text = VB6.Format(State.CurrentZ, "####0.00")
        ' Cleared only on the normal path.
        State.TimerIsRunning = False

        Exit Sub
Trouble:

    End Sub

End Class
