' Drives a force and depth measuring instrument at the command level: it resets shared settings at
' start-up, brings the I/O cards and DACs up and down, carries out operator commands (stop,
' autofind, zero depth or force, set a force or depth, approach the surface), runs the
' surface-approach loop, and refreshes the main form's readouts. Each command clears
' gblProcessCancelled and gblUserCancelled, checks State.IndenterPosition against the control
' methods in State and Test, and then calls CheckRange and Tare on the sensors,
' Actuator.RampApply, SurfaceApproach or SurfaceFind. All state is shared through the Setup,
' State, Test, sensor and actuator objects, the cancellation globals and the frmMainMenu labels.
' Some calls depend on order: set-point commands act only once Tare has set SensorInitialised on
' the relevant sensor. Blocking loops disable InstrumentTimer and enable it again when they
' finish.
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Declares no fields of its own. Every routine reads and writes the shared Setup, State, Test,
''' sensor, actuator and plot objects and the two cancellation globals, so a change made here is
''' seen by all other code that uses them.
''' </summary>
Module mod_HighLevelIO
    ''' <summary>
    ''' Resets the software side to a known starting point without touching the stage or ramps. Each
    ''' sensor gets its settings by name, the file paths and message strings are emptied, and the
    ''' stage coordinates, limit-switch states and timers go to zero. Control starts in Force, the
    ''' four plots are defaulted and numbered, and SetupCustomers runs last, after all of these
    ''' defaults are in place.
    ''' </summary>
    Public Sub InitialiseSoftwareInterface()

        ForceSensor.SensorSettingsDefine("Force")
        DepthSensor.SensorSettingsDefine("Depth")
        OptionSensor.SensorSettingsDefine("Option")
        AISensor.SensorSettingsDefine("AISensor")
        AESensor.SensorSettingsDefine("AESensor")
        TempSensor.SensorSettingsDefine("TempSensor")
        Actuator.ActuatorSettingsDefine()

        State.SoftwareAllowedInstances = 50
        State.SoftwareFileMode = "TST"
        State.SoftwareCurrentActivity = "Idle"
        State.SoftwareRegistrationTempKey = "00-0000000000"

        State.Msg_ErrorsNoted = ""
        State.Msg_AbortMessage = ""
        State.Msg_ResultsMessage = ""
        State.FieldUpdate = True

        State.TestBatchMode = False
        State.TestParameterFile = ""
        State.TestBatFile = ""
        State.TestMapFile = ""
        State.TestAFNFile = ""
        State.TestINIFile = ""
        State.TestDataFile = ""
        State.TestLogFile = ""
        State.TestTempFile = ""
        State.TestScanFile = ""
        ' Starting in Force matches the fallback that SetAcquisitionControlMethod uses when a
        ' licence is refused. CommandZeroDepth, CommandZeroForce and CommandSetForce all branch on
        ' this value, so it must be one of Force, Depth, MEMS or Rheology.
        State.TestControlMethod = "Force"

        State.CurrentX = 0
        State.CurrentY = 0
        State.CurrentZ = 0
        State.CurrentT = 0
        State.CurrentX0 = 0
        State.CurrentY0 = 0
        State.CurrentZ0 = 0
        State.CurrentT0 = 0
        State.PreviousX = 0
        State.PreviousY = 0
        State.PreviousZ = 0
        State.StepSizeX = 0
        State.StepSizeY = 0
        State.StepSizeZ = 0
        State.LimitSwitchX = 0
        State.LimitSwitchY = 0
        State.LimitSwitchZ = 0
        State.LimitSwitchT = 0
        State.PANICSWITCH = False
        State.StageError = False
        State.StageStatus = "Idle"
        State.JumpTarget = "Indenter"
        State.TimeCurrent = 0
        State.TimeStart = 0
        State.TimeStop = 0
        State.CalibratorPresent = False
        State.UMISRampSpeed = 1
        State.UMISCSO = 0
        State.TestForceApplication = ""
        State.FEModelNumber = 1
        State.LogTextColour = System.Drawing.Color.Black

        ' The plot IDs are assigned after PlotSettingsDefault has run, so the index values 0 to 3
        ' set below are the ones that remain.
        Plot0.PlotSettingsDefault()
        Plot1.PlotSettingsDefault()
        Plot2.PlotSettingsDefault()
        Plot3.PlotSettingsDefault()
        Plot0.PlotID = 0
        Plot1.PlotID = 1
        Plot2.PlotID = 2
        Plot3.PlotID = 3

        ' This flag is polled by SurfaceApproach and set by CommandActuatorStop. Clearing it here
        ' means no cancellation carries over into the first command after start-up.
        gblProcessCancelled = False

        Call SetupCustomers()

    End Sub
    ''' <summary>
    ''' Returns False only when InitialiseHardwareInterface fails. A motion-controller failure is
    ''' logged (only when Verbose is True) and flags StageError, but the function still returns
    ''' True. When Setup.InstrumentHardwareFitted is False, nothing is opened and the result is
    ''' True.
    ''' </summary>
    Function InitialiseHardware(ByRef Verbose As Boolean) As Boolean

        InitialiseHardware = True
        ' StageError is set True on entry, before any hardware check runs, and this routine only
        ' ever sets it to True.
        State.StageError = True
        If Setup.InstrumentHardwareFitted Then
            If InitialiseHardwareInterface() Then
                If InitialiseStageMotion() Then
                    InitialiseHardware = True
                    State.LogTextColour = Color.Black
                    Call LogActivity("Hardware passed.", False, False, False, State.LogTextColour)
                Else
                    If Verbose Then Call LogActivity("Motion controller error.", False, False, True, Color.Red)
                    State.StageError = True
                End If
            Else
                ' The I/O-interface failure path leaves at once with False, so
                ' InitialiseStageMotion is never tried after a failed card bring-up.
                Call LogActivity("Error with data acqusiition card DAC initialisation.", False, False, True, Color.Red)
                Return False
            End If
        Else
        End If

    End Function
    ''' <summary>
    ''' Closes the I/O interface only on fitted hardware. IOIsInitialised is cleared only when
    ''' CloseIOInterface reports success, so after a failed close the flag stays set. In that case
    ''' InitialiseHardwareInterface closes the interface again before reopening it.
    ''' </summary>
    Function CloseHardware() As Boolean

        If Setup.InstrumentHardwareFitted Then
            If CloseIOInterface(True) Then Setup.IOIsInitialised = False
        End If

        If State.JoystickInstalled Then
        End If

    End Function
    ''' <summary>
    ''' With no I/O brand configured ("(None)"), it returns True without any checks. Otherwise it
    ''' selects range A on the force and depth sensors and returns True only if both report a valid
    ''' setting. The non-short-circuit And evaluates ValidSensorSetting on both sensors even when
    ''' the force check fails.
    ''' </summary>
    Function PowerOn() As Boolean
        Dim Access As Boolean

        PowerOn = False
        Access = Setup.IOBrand <> "(None)"
        If Access Then
            Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, True)
            Call DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, True)
            Access = ForceSensor.ValidSensorSetting() And DepthSensor.ValidSensorSetting()
            If Access Then PowerOn = True
        Else
            PowerOn = True
        End If

    End Function
    ''' <summary>
    ''' Brings up the I/O path in a fixed order. It closes any open interface, opens a fresh one,
    ''' logs the selected ranges and calibration factors, puts the control loop in Force, stops any
    ''' ramp, and then zeroes the DACs through InitialiseDAC. It returns True only when both the
    ''' open and the DAC step succeed.
    ''' </summary>
    Function InitialiseHardwareInterface() As Boolean
        Dim Access As Boolean

        InitialiseHardwareInterface = False

        ' A repeat call closes the existing interface before opening a new one. The flag is
        ' cleared before OpenIOInterface, so a failed open leaves IOIsInitialised False.
        If Setup.IOIsInitialised Then Call CloseIOInterface(False)
        Setup.IOIsInitialised = False

        Access = OpenIOInterface()
        If Access Then
            Setup.IOIsInitialised = True
            Call LogActivity("I/O passed.", False, False, False, State.LogTextColour)
            ' The head is assumed to be at its working distance after bring-up. The Command
            ' routines treat any position other than Surface or Gap as off the surface, so they
            ' allow re-ranging and zeroing from this state.
            State.IndenterPosition = "WorkingD"

            ' Range A is selected on both main sensors before the log line below, so the logged
            ' labels, ranges and calibration factors describe the settings in force once bring-up
            ' finishes.
            Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, True)
            Call DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, True)
            Call LogActivity("Force: " & ForceSensor.PresentRangeLabel & "/" & _
            Format(ForceSensor.PresentRange, "###0.0 mN") & " Depth: " & DepthSensor.PresentRangeLabel & "/" & _
            Format(DepthSensor.PresentRange, "###0.0 um"), False, True, False, State.LogTextColour)
            Call LogActivity("Calibration factors: Force: " & Format(ForceSensor.PresentCalFactor, "###0.00000") & _
            " Depth: " & Format(DepthSensor.PresentCalFactor, "###0.00000"), False, True, False, State.LogTextColour)

            Call OptionSensor.CheckRange("Option", OptionSensor.RangeMultiplierA, True)
            ' The control method is set to Force and any running ramp is stopped before the DACs
            ' are zeroed, so InitialiseDAC starts with the actuator in a known mode.
            Call SetAcquisitionControlMethod("Force")
            Call Actuator.RampStop()

            Access = InitialiseDAC()
            If Access Then
                Call LogActivity("DAC passed.", False, False, False, State.LogTextColour)

                InitialiseHardwareInterface = True
            Else
                Call LogActivity("Error with data acqusiition card DAC initialisation.", False, False, True, Color.Red)
                Return False
            End If
        Else
            Call LogActivity("Analog IO error.", False, False, True, Color.Red)
            InitialiseHardwareInterface = False
        End If

    End Function
    ''' <summary>
    ''' Puts the output DACs into a known state. The offset DACs of the force, depth and option
    ''' sensors go to 0, and the actuator reference is driven to a computed value and then straight
    ''' back to 0. For example, with IORefVolts 10, DACOffTargetFactor 0.95 (the value ModifyForUMIS
    ''' sets), an adjustment factor of 1 and a cal factor of 0, the first reference call is -9.5,
    ''' followed by 0. The result is True once this sequence has been issued.
    ''' </summary>
    Function InitialiseDAC() As Boolean

        InitialiseDAC = False

        If Setup.SoftwareApplication = "UMIS" Then
            'Enable autozero before putting channels to zero
            Call ReedOff(251)
        End If
        Call ForceSensor.DACSetOff(0)
        Call DepthSensor.DACSetOff(0)
        Call OptionSensor.DACSetOff(0)
        Call Actuator.DACSetRef(-Setup.IORefVolts * ForceSensor.DACOffTargetFactor * Actuator.DACRefAdjustmentFactor + Actuator.DACRefCalFactor0)
        Call Actuator.DACSetRef(0)

        InitialiseDAC = True

    End Function
    ''' <summary>
    ''' During an approach (IndenterPosition "Approach"), only the cancellation flag is raised. The
    ''' running approach loop polls it and carries out its own stop and clean-up. Otherwise the
    ''' timer is paused and the controlled quantity is ramped open-loop to zero. Depth control is
    ''' then handed back to Force, while MEMS and Rheology stay in their own mode.
    ''' </summary>
    Sub CommandActuatorStop()

        If State.IndenterPosition = "Approach" Then
            gblProcessCancelled = True
        Else
            Call InstrumentTimer("Disabled")

            Select Case Test.AcquisitionControlMethod
                Case "Force"
                    Call Actuator.RampApply("Force", 0, "(None)", 0, False)
                Case "MEMS", "Rheology"
                    Call Actuator.RampApply("Depth", 0, "(None)", 0, False)
                Case "Depth"
                    Call Actuator.RampApply("Depth", 0, "(None)", 0, False)
                    Call SetAcquisitionControlMethod("Force")
            End Select
            ' The flag is cleared before the timer resumes, so a cancel pressed during the ramp
            ' does not carry into the next command.
            gblProcessCancelled = False

            Call InstrumentTimer("Enabled")
        End If

    End Sub
    ''' <summary>
    ''' Runs the stage autofind only when the stage is at the indenter and the indenter is not
    ''' already on the surface or at the gap. Force, Depth, MEMS and spring-type Rheology use the
    ''' configured working distance. Other Rheology indenters use PlateGap plus half the depth
    ''' range; for example, a gap of 50 um with a 200 um range gives a target of 150 um. Control
    ''' methods not listed fall through without doing anything.
    ''' </summary>
    Sub CommandAutoSurfaceFind()

        gblProcessCancelled = False
        gblUserCancelled = False

        If Setup.StageLocation = "Indenter" Then
            If State.IndenterPosition <> "Surface" And State.IndenterPosition <> "Gap" Then
                Select Case Test.AcquisitionControlMethod
                    Case "Force", "Depth"
                        If Not (SurfaceFind(Setup.StageWorkingDistance, "WorkingD")) Then
                            Call LogActivity("Autofind was not successful.", False, False, False, Color.Red)
                        End If
                    Case "MEMS"
                        If Not (SurfaceFind(Setup.StageWorkingDistance, "WorkingD")) Then
                            Call LogActivity("Autofind was not successful.", False, False, False, Color.Red)
                        End If
                    Case "Rheology"
                        Select Case Test.IndenterType
                            Case "Spring"
                                'Must surface find to ensure indenter is away from the surface
                                If Not (SurfaceFind(Setup.StageWorkingDistance, "WorkingD")) Then
                                    Call LogActivity("Autofind was not successful.", False, False, False, Color.Red)
                                End If
                            Case Else
                                'Rheology will be working near the surface, so distance measured from the gap gauge position instead of the LVDT gauge
                                If Not (SurfaceFind(Test.PlateGap + DepthSensor.PresentRange / 2, "WorkingD")) Then
                                    Call LogActivity("Autofind was not successful.", False, False, False, Color.Red)
                                End If
                        End Select
                End Select
            Else
                Call DisplayMessage("Indenter is on the surface.", 0, "Error")
            End If
        Else
            Call DisplayMessage("Stage is at " & Setup.StageLocation, 0, "Error")
        End If

        ' Clearing the flag after the find stops a cancel raised during SurfaceFind from aborting
        ' the next command.
        gblProcessCancelled = False

    End Sub
    ''' <summary>
    ''' Zeroes the depth channel in a way that depends on contact state and control mode. Off the
    ''' surface, it first reselects the depth range: UMIS passes 0 as the multiplier, and IBIS or
    ''' MFR take range B or A from the main form's check box. On the surface, the range already in
    ''' use is kept. The If chain that follows then decides whether to refuse, tare, or tare and
    ''' switch the control mode.
    ''' </summary>
    Function CommandZeroDepth() As Boolean

        gblProcessCancelled = False
        gblUserCancelled = False

        If State.IndenterPosition <> "Surface" And State.IndenterPosition <> "Gap" Then
            Select Case Setup.SoftwareApplication
                Case "UMIS"
                    Call DepthSensor.CheckRange("Depth", 0, False)
                Case "IBIS", "MFR"
                    If frmMainMenu.chkDepthRangeHigh.Checked Then
                        Call DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierB, False)
                    Else
                        Call DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, False)
                    End If
            End Select
        End If

        ' On the surface or at the gap in any depth-type control, zeroing is refused, because the
        ' depth channel is then the one closing the loop.
        If (State.IndenterPosition = "Surface" Or _
        State.IndenterPosition = "Gap") And _
        (State.TestControlMethod = "Depth" Or _
        State.TestControlMethod = "MEMS" Or _
        State.TestControlMethod = "Rheology") _
         Then
            Call DisplayMessage("Cannot zero depth sensor while in active depth control.", 0, "Attention")
        ElseIf (State.IndenterPosition = "Surface" Or _
        State.IndenterPosition = "Gap") And _
        State.TestControlMethod = "Force" And _
        Test.AcquisitionControlMethod = "Depth" Then
            'Zero the displacement channel in the approach tolerance window when control sensor is force but contact is depth.
            If DepthSensor.Tare("DAC", "Force", DepthSensor.TareTolerance, False) = "Valid" Then
                Call SetAcquisitionControlMethod("Depth")
            End If
        ElseIf State.TestControlMethod = "Force" And _
        Test.AcquisitionControlMethod = "Force" Then
            ' Force control with force acquisition tares depth against the test's depth reference.
            ' This applies on or off the surface, since the Surface/Gap cases above were handled
            ' first.
            Call DepthSensor.Tare("DAC", Test.AcquisitionDReference, DepthSensor.TareTolerance, False)
        ElseIf Test.AcquisitionControlMethod = "MEMS" Or _
        Test.AcquisitionControlMethod = "Rheology" Then
            ' For MEMS and Rheology, the control method is switched before the tare, and the tare
            ' is called with its final argument True, unlike the force-control branch above.
            Call SetAcquisitionControlMethod(Test.AcquisitionControlMethod)
            Call DepthSensor.Tare("DAC", Test.AcquisitionDReference, DepthSensor.TareTolerance, True)
        Else
            'Depth control but not finished approach.
        End If

        gblProcessCancelled = False

    End Function
    ''' <summary>
    ''' Refuses to zero force while the indenter is in contact under force control. Otherwise it
    ''' reselects the force range the same way CommandZeroDepth does for depth, and tares according
    ''' to the acquisition method. Only plain Force acquisition passes True as the final Tare
    ''' argument. Depth acquisition tares only when the loop is actually in depth control.
    ''' </summary>
    Function CommandZeroForce() As Boolean

        gblProcessCancelled = False
        gblUserCancelled = False

        If (State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap") And _
        State.TestControlMethod = "Force" Then
            Call DisplayMessage("Cannot zero in force control while indenter is on surface.", 0, "Error")
        Else
            Select Case Setup.SoftwareApplication
                Case "UMIS"
                    Call ForceSensor.CheckRange("Force", 0, False)
                Case "IBIS", "MFR"
                    If frmMainMenu.chkForceRangeHigh.Checked Then
                        Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierB, False)
                    Else
                        Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, False)
                    End If
            End Select

            Select Case Test.AcquisitionControlMethod
                Case "Force"
                    Call ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, True)
                Case "MEMS", "Rheology"
                    Call ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, False)
                Case "Depth"
                    If State.TestControlMethod = "Depth" Then
                        Call ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, False)
                    Else
                        Call DisplayMessage("Cannot zero in force control while indenter is on surface.", 0, "Error")
                    End If
            End Select
        End If

        gblProcessCancelled = False

    End Function
    ''' <summary>
    ''' SetPoint is in mN under force control and in um under Depth, MEMS or Rheology. On the
    ''' surface or gap, or in MEMS or Rheology, the ramp is closed-loop and the set point must
    ''' satisfy 0 &lt; SetPoint &lt;= PresentRange of the controlling sensor, which must already be
    ''' zeroed. Off the surface in force control, an open-loop force ramp runs with no range check,
    ''' unless the acquisition method is MEMS or Rheology. Off the surface in any other mode, the
    ''' request is refused.
    ''' </summary>
    Sub CommandSetForce(ByVal SetPoint As Single)

        gblProcessCancelled = False
        ' No branch below returns early, so InstrumentTimer is always enabled again at the end of
        ' the sub.
        Call InstrumentTimer("Disabled")

        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Or State.TestControlMethod = "MEMS" Or State.TestControlMethod = "Rheology" Then

            Select Case State.TestControlMethod
                Case "Force"
                    If ForceSensor.SensorInitialised Then
                        If SetPoint > 0 And SetPoint <= ForceSensor.PresentRange Then
                            If Actuator.RampApply("Force", SetPoint, "Closed Loop", 0, False) = "Valid" Then
                                ' The achieved value is formatted to three decimals and then
                                ' right-aligned with the @ placeholders. Values over 1000 mN are
                                ' shown in N, so 2500 becomes "2.500" padded to nine characters,
                                ' while 50 stays in mN as "50.000".
                                If SetPoint > 1000 Then
                                    Call LogActivity(Format(Format(SetPoint / 1000, "###0.000"), "@@@@@@@@@") & " N achieved. ", False, False, False, State.LogTextColour)
                                ElseIf SetPoint > 10 Then
                                    Call LogActivity(Format(Format(SetPoint, "###0.000"), "@@@@@@@@") & " mN achieved. ", False, False, False, State.LogTextColour)
                                Else
                                    Call LogActivity(Format(Format(SetPoint, "##0.000"), "@@@@@@@") & " mN achieved. ", False, False, False, State.LogTextColour)
                                End If
                            Else
                                Call LogActivity("Could not achieve Set Point: " & SetPoint, False, False, False, Color.Red)
                            End If
                        Else
                            Call DisplayMessage("Requested force must be >0 and <= " & Format(ForceSensor.PresentRange, "") & " mN", 0, "Error")
                        End If
                    Else
                        Call DisplayMessage("Force channel not yet zeroed.", 0, "Error")
                    End If
                Case "Depth", "MEMS", "Rheology"
                    If DepthSensor.SensorInitialised Then
                        If SetPoint > 0 And SetPoint <= DepthSensor.PresentRange Then
                            Call LogActivity("Seeking Set Point... ", False, False, False, State.LogTextColour)
                            ' Depth set points use closed-loop control with 60 as the fourth
                            ' RampApply argument, where the force branch passes 0. A "Seeking"
                            ' line is logged first because this ramp is expected to take time.
                            If Actuator.RampApply("Depth", SetPoint, "Closed Loop", 60, False) = "Valid" Then
                                Call LogActivity(Format(Format(SetPoint, "###0.0000"), "@@@@@@@@@") & " um achieved. ", False, False, False, State.LogTextColour)
                            Else
                                Call LogActivity("Could not achieve Set Point: " & SetPoint, False, False, False, Color.Red)
                            End If
                        Else
                            Call DisplayMessage("Requested depth must be >0 and <= " & Format(DepthSensor.PresentRange, "") & " um", 0, "Error")
                        End If
                    Else
                        Call DisplayMessage("Depth channel not yet zeroed.", 0, "Error")
                    End If
                Case Else
                    Call DisplayMessage("Error in control method: " & State.TestControlMethod, 0, "Error")
            End Select
        Else
            If State.TestControlMethod = "Force" Then
                If Test.AcquisitionControlMethod = "Rheology" Or Test.AcquisitionControlMethod = "MEMS" Then
                    Call DisplayMessage("Depth Sensor is not Zeroed. Cannot set Depth. ", 0, "Attention")
                Else
                    ' This open-loop force ramp checks neither the range nor whether the force
                    ' sensor has been zeroed; its result is tested but not reported.
                    If Actuator.RampApply("Force", SetPoint, "(None)", 0, False) = "Valid" Then
                    End If
                End If
            Else
                Call DisplayMessage("Indenter is not on the surface. Cannot set the depth.", 0, "Attention")
            End If
        End If

        Call InstrumentTimer("Enabled")
        gblProcessCancelled = False

    End Sub

    ''' <summary>
    ''' SetPoint is the contact force for Force and Depth acquisition (0 is accepted and later
    ''' replaced by Setup.StabilityForce) and the target depth for MEMS and Rheology (it must be
    ''' above 0). Because SetPoint is passed ByVal, the contact force that SurfaceApproach may write
    ''' back only changes this local copy. WithDepthZero runs CommandZeroDepth once the force-mode
    ''' approach has finished.
    ''' </summary>
    Function CommandSurfaceApproach(ByVal SetPoint As Single, ByVal WithDepthZero As Boolean) As Boolean
        On Error GoTo ErrorHandler

        gblProcessCancelled = False
        gblUserCancelled = False

        'Ensure diagnostic message has been seen before progressing. 
        If Setup.SoftwareApplication = "UMIS" Then Call LogActivity("Force Range: " & ForceSensor.PresentRangeSwitch & " Depth Range: " & DepthSensor.PresentRangeSwitch, False, False, False, State.LogTextColour)

        'Ensure stage is in right place before proceeding if it is the magnetic indenter being driven
        If Setup.StageLocation <> "Indenter" Then
            ' If the stage is away from the indenter, the operator must confirm. A reply code of 7
            ' raises the cancellation flag, which skips the whole approach block below.
            If DisplayMessage("Stage is at " & Setup.StageLocation & "Continue?", 4, "Error") = 7 Then gblProcessCancelled = True
        End If

        If Not (gblProcessCancelled) Then
            Select Case Test.AcquisitionControlMethod
                Case "Force", "Depth"
                    'Force will be nulled before an approach, so if control method is depth, change to force during approach.
                    If State.TestControlMethod = "Depth" Then Call SetAcquisitionControlMethod("Force")

                    'Need to zero force and depth sensor immediately before approach in case .ctx file used range file established when zero acquired.
                    If Not (ForceSensor.SensorInitialised) Then
                        'Can fail with ~= 50% uncertainty on higher force range
                        Select Case Setup.SoftwareApplication
                            Case "UMIS"
                                Call ForceSensor.CheckRange("Force", 0, False)
                            Case "IBIS", "MFR"
                                ' Before the approach, IBIS and MFR keep whichever of range A or B
                                ' the force switch already shows, instead of reading the main
                                ' form's check box as CommandZeroForce does.
                                If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB Then
                                    Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierB, False)
                                Else
                                    Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, False)
                                End If
                        End Select
                        Call ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, True)
                    End If

                    If ForceSensor.SensorInitialised And Not (gblProcessCancelled) Then
                        ' A set point of 0 passes this check because SurfaceApproach replaces a
                        ' zero contact force with the configured stability force.
                        If SetPoint >= 0 And SetPoint <= ForceSensor.PresentRange Then
                            ' Validation in SurfaceApproach (a closed-loop hold at the contact
                            ' force) runs only when pre-contact acquisition is off. With
                            ' pre-contact on, the first contact detected is accepted as it stands.
                            If Test.AcquisitionPreContact Then
                                If Not (SurfaceApproach(SetPoint, False, True)) Then gblProcessCancelled = True
                            Else
                                If Not (SurfaceApproach(SetPoint, True, True)) Then gblProcessCancelled = True
                            End If
                            If WithDepthZero Then
                                Call CommandZeroDepth()
                            End If
                        Else
                            Call DisplayMessage("Approach Force must be >0 and < " & ForceSensor.PresentRange & " mN.", 0, "Error")
                            gblProcessCancelled = True
                        End If
                    End If

                    ' Any failed or cancelled path ramps the force open-loop back to zero. The
                    ' message tells an unzeroed channel apart from a cancellation.
                    If gblProcessCancelled Or Not (ForceSensor.SensorInitialised) Then
                        Call Actuator.RampApply("Force", 0, "(None)", 0, False)

                        If Not (ForceSensor.SensorInitialised) Then
                            Call DisplayMessage("Force channel not zeroed.", 0, "Error")
                        Else
                            Call DisplayMessage("Approach cancelled.", 0, "Error")
                        End If
                    Else
                        'We are on the surface
                    End If
                Case "MEMS", "Rheology"
                    ' MEMS and Rheology zero depth and then force only when needed, and then seek
                    ' the depth directly with the same closed-loop ramp that CommandSetForce uses.
                    If Not (DepthSensor.SensorInitialised) Then Call CommandZeroDepth()
                    If Not (ForceSensor.SensorInitialised) Then Call CommandZeroForce()

                    If DepthSensor.SensorInitialised Then
                        If SetPoint > 0 And SetPoint <= DepthSensor.PresentRange Then
                            Call LogActivity("Seeking " & Format(SetPoint, "###0.0##") & " um", False, False, False, State.LogTextColour)
                            If Actuator.RampApply("Depth", SetPoint, "Closed Loop", 60, False) = "Valid" Then
                                Call LogActivity(Format(SetPoint, "###0.0##") & " um achieved.", False, False, False, State.LogTextColour)
                            End If
                        Else
                            Call DisplayMessage("Requested depth must be >0 and <= " & Format(DepthSensor.PresentRange, "") & " um", 0, "Error")
                        End If
                    Else
                        Call DisplayMessage("Depth channel not yet zeroed.", 0, "Error")
                    End If
                Case Else
                    Call DisplayMessage("Invalid control method.", 0, "Error")
            End Select

            gblProcessCancelled = False
        End If

        Exit Function

' ProcessError decides how to continue. A return of 5 skips the failing statement with Resume
' Next; any other value runs the same statement again with Resume.
ErrorHandler:
        If ProcessError(Err.Number, Err.Description, Err.Source, "setting the standby distance") = 5 Then
            Resume Next
        End If
        Resume

    End Function

    ''' <summary>
    ''' Moves the indenter from its working distance onto the surface and returns True when contact
    ''' is made (or, without hardware, simulated). Both ContactForce and the flags are ByRef.
    ''' ContactForce is replaced by the stability force when it is 0, and by the measured force at
    ''' contact when pre-contact acquisition is on. The outer loop allows three attempts, counted in
    ''' Count. Index records whether the single autofind recovery has been used; after it, Count is
    ''' reset to give three more attempts. Each attempt runs the inner loop to one ApproachResult
    ''' string, and the Select that follows either ends the approach or starts another attempt.
    ''' </summary>
    Function SurfaceApproach(ByRef ContactForce As Single, ByRef Validate As Boolean, ByRef Verbose As Boolean) As Boolean
        Dim Step0 As Boolean
        Dim TimeSurface As Single
        Dim ForceSetPoint As Single
        Dim Count As Single
        Dim CountDepthRead As Integer
        Dim CountOccurence As Single
        Dim Index As Integer
        Dim DisplayThreshold As Single
        Dim BEFORE As Boolean
        Dim ElapsedTime As Single
        Dim ElapsedDepth As Single
        Dim ValidationDepth As Single
        Dim ContactedBefore As Boolean
        Dim DiagnosticReadings As Boolean
        Dim BufferReading As Boolean
        Dim BEFOREVOLTS As Single
        Dim LimitZ As Boolean
        Dim StaticDepth As Single
        Dim TimeStart As Date
        Dim TimeTot As Single
        Dim SecondsInDay As Single
        Dim ApproachResult As String

        SurfaceApproach = False
        State.SoftwareCurrentActivity = "SurfaceApproach"

        Count = 0
        CountOccurence = 0
        Index = 0
        ElapsedTime = 0
        CountDepthRead = 0
        ApproachResult = ""
        State.TestForceApplication = ""
        gblUserCancelled = False

        ' A zero contact force is replaced by Setup.StabilityForce. Because the parameter is
        ' ByRef, the caller's variable takes this value too.
        If ContactForce = 0 Then ContactForce = Setup.StabilityForce
        TimeStart = TimeOfDay
        ContactedBefore = False
        BufferReading = False
        TimeSurface = 0

        Do While Count < 3
            ApproachResult = ""
            ContactedBefore = False
            ElapsedTime = 0
            CountDepthRead = 0
            BufferReading = False
            State.TestForceApplication = ""
            Count = Count + 1
            ' The contact buffer is reallocated for each attempt, so pre-contact data pushed
            ' during a failed attempt is discarded.
            ReDim garrContactBuffer(3, Setup.ContactBufferSize)
            LimitZ = False
            BEFORE = False
            DiagnosticReadings = True

            ' These three depths shape the progress display and the contact checks. With a working
            ' distance of 180 um, DisplayThreshold is 100, ElapsedDepth is 130 and ValidationDepth
            ' is 230. Contact is accepted later only when the shaft is past 0.9 × ElapsedDepth,
            ' which is 117 um in this example.
            DisplayThreshold = Setup.StageWorkingDistance / 1.8
            ElapsedDepth = Setup.StageWorkingDistance - DisplayThreshold / 2
            ValidationDepth = ElapsedDepth + DisplayThreshold 'This is the absolute depth at which we start to try and validate. IF we get there and no request has been made to exert any force, we will have to leave the indenter here until the phsyically retract in TestRetract()

            gblProcessCancelled = False
            If Setup.InstrumentHardwareFitted Then
                'Just need to start ramp here, leave loop to handle display and reset.
                Dim FFile As IO.StreamWriter
                ' The diagnostics file is opened for appending in the application folder on every
                ' attempt. Each loop pass writes a row of shaft position, requested force and
                ' present force, and the file is closed once the inner loop ends.
                FFile = My.Computer.FileSystem.OpenTextFileWriter(My.Application.Info.DirectoryPath & "\Ibis.dia", True)
                FFile.WriteLine("Diagnostics for Approach for : " & State.TestParameterFile)
                FFile.WriteLine("Depth Sensor, Value Requested, Current Force")

                BEFOREVOLTS = 0
                TimeTot = 0
                ForceSensor.ValueRequested = 0

                Call AcquireReadChannels()
                ' The depth volts read here are the reference for the first safety-gap test below.
                ' They stay fixed until the gap has been passed, after which the value is
                ' refreshed every ten reads.
                StaticDepth = DepthSensor.VoltsSensor

                ' The approach aims for at least 1% of the force range. With a 500 mN range and a
                ' 2 mN contact force, ForceSetPoint is 5 mN; with a 10 mN contact force it stays
                ' at 10 mN.
                ForceSetPoint = Maximum(0.01 * ForceSensor.PresentRange, ContactForce)

                Call StopWatch("Start") '(strictly should be measuring time to make contact if testing warm up)
                Call InstrumentTimer("Disabled")
                Step0 = True
                ' Each pass reads both channels, updates the requested force from the shaft
                ' position, logs to file, checks for passing the safety gap and for contact, and
                ' then tests the exit conditions in order: overload, Z limit, time out, stroke
                ' over range, drive over range and cancellation. ApproachResult carries the reason
                ' out of the loop.
                Do While True
                    CountDepthRead = CountDepthRead + 1
                    BEFORE = False
                    Call AcquireReadChannels()
                    ' Each reading is corrected using the other channel's current value. Force is
                    ' read with the previous pass's depth, and depth is then read with the force
                    ' just obtained.
                    ForceSensor.ValuePresent = ForceSensor.ReadSensorValue("Loading", DepthSensor.ValuePresent)
                    DepthSensor.ValuePresent = DepthSensor.ReadSensorValue("Loading", ForceSensor.ValuePresent)

                    ' DepthWeightedValue scales the requested force between ForceSetPoint and
                    ' ContactForce by shaft position. Values below ContactForce are raised to it,
                    ' and values above it are ramped open-loop. Once the request reaches
                    ' ContactForce, one last ramp is issued and LimitZ freezes the request at
                    ' ContactForce for the rest of the attempt.
                    If Not (LimitZ) Then
                        State.ShaftPosition = DepthSensor.ReadStaticValue()
                        ForceSensor.ValueRequested = DepthWeightedValue(State.ShaftPosition, ElapsedDepth, ForceSetPoint, ContactForce)
                        If ForceSensor.ValueRequested < ContactForce And Not (LimitZ) Then ForceSensor.ValueRequested = ContactForce
                        If ForceSensor.ValueRequested > ContactForce And Not (LimitZ) Then Call Actuator.RampApply("Force", ForceSensor.ValueRequested, "(None)", 0, False)
                        If ForceSensor.ValueRequested = ContactForce And Not (LimitZ) Then
                            Call Actuator.RampApply("Force", ForceSensor.ValueRequested, "(None)", 0, False)
                            LimitZ = True
                        End If
                    End If

                    FFile.WriteLine(State.ShaftPosition & " um, " & ForceSensor.ValueRequested & " mN, " & ForceSensor.ValuePresent & "mN")

                    ' The head position and the sensor volts at the start of the approach are
                    ' logged only on the first pass of each attempt.
                    If Step0 Then
                        Call LogActivity("Head position: " & Setup.HeadPosition, False, True, False, State.LogTextColour)
                        Call LogActivity("Force sensor: " & Format(ForceSensor.VoltsSensor, "###0.000V") & " Depth sensor: " & Format(DepthSensor.VoltsSensor, "###0.000V"), False, True, False, State.LogTextColour)
                        Call LogActivity("Approaching surface...", False, True, False, State.LogTextColour)
                    End If
                    Step0 = False

                    ' time consuming part
                    State.TimeCurrent = StopWatch("Read")
                    ' The contact window opens once the gap has been passed and the request is
                    ' within 10% of the contact force. With a contact force of 2 mN, that means a
                    ' request of 2.2 mN or less.
                    If ForceSensor.ValueRequested / ContactForce <= 1.1 And ContactedBefore Then

                        'Collect contact reference at start of validation period. 
                        If Setup.TareOnContact Then
                            Call AcquireReadChannels()
                            'Replace the baseline referec values read at approach start so these precont reading all relate to the time and force on attaining contact and will therefore be properly compensated by progressive bucket.
                            ForceSensor.VoltsFilteredZero = ForceSensor.VoltsFiltered
                            ForceSensor.VoltsUnfilteredZero = ForceSensor.VoltsUnfiltered
                            ForceSensor.VoltsCoarseZero = ForceSensor.VoltsCoarse
                            ForceSensor.VoltsSensorZero = ForceSensor.VoltsSensor
                        End If

                        ' DiagnosticReadings is reset at the start of each attempt, so the drive
                        ' voltage is logged once per attempt. UMIS systems skip this log line.
                        If DiagnosticReadings Then
                            If Not (Setup.SoftwareApplication = "UMIS") Then
                                Call LogActivity("Drive HV at nominal working distance: " & Format(Actuator.DriverVolts * Actuator.DriverGain, "##0.0 V"), False, True, False, State.LogTextColour)
                            End If
                            DiagnosticReadings = False
                        End If

                        'Express during contact start-up to prevent buffer filling with data that will then be very variable when surface occurs and mask result
                        If Abs(DepthSensor.VoltsFiltered) < 0.95 * Setup.IORefVolts Then 'The measure is to ensure the surface has not been struck, the buffer is filling with force and depth and the OS is in the over-ranged condition
                            If DiagnosticReadings And Test.AcquisitionPreContact Then Call LogActivity("Reading precontact data... ", False, True, False, State.LogTextColour)
                            Call PushData(garrContactBuffer, State.TimeCurrent, ForceSensor.ValuePresent, DepthSensor.VoltsFiltered)
                        End If
                    End If

                    State.ShaftPosition = DepthSensor.ReadStaticValue
                    Call DisplayIndenterPosition(State.ShaftPosition)

                    ' The readouts switch to two decimals once a value passes the sensor's own
                    ' range, and use four decimals below it.
                    If ForceSensor.ValuePresent > ForceSensor.SensorRange Then
                        frmMainMenu.lblCurrentForce.Text = Format(Format(ForceSensor.ValuePresent, "###0.00"), "@@@@@@@@@") & " mN "
                    Else
                        frmMainMenu.lblCurrentForce.Text = Format(Format(ForceSensor.ValuePresent, "###0.0000"), "@@@@@@@@@") & " mN "
                    End If
                    If DepthSensor.ValuePresent > DepthSensor.SensorRange Then
                        frmMainMenu.lblCurrentDepth.Text = Format(Format(DepthSensor.ValuePresent, "###0.00"), "@@@@@@@@@") & " um "
                    Else
                        frmMainMenu.lblCurrentDepth.Text = Format(Format(DepthSensor.ValuePresent, "###0.0000"), "@@@@@@@@@") & " um "
                    End If
                    If ContactedBefore Then
                        Call ShowProgress(0, State.ShaftPosition, Actuator.DriverStroke, ElapsedDepth, ValidationDepth, "Approaching surface...", "Approaching surface..." & Format(ForceSensor.ValuePresent, "###0.0000") & " mN", "", True)
                    Else
                        Call ShowProgress(0, State.ShaftPosition, Actuator.DriverStroke, ElapsedDepth, ValidationDepth, "Moving through safety gap...", "Moving through safety gap..." & Format(ForceSensor.ValuePresent, "###0.0000") & " mN", "", True)
                    End If

                    ' After the gap, BufferReading latches True the first time the depth volts are
                    ' within TareTolerance percent of StaticDepth, which means the head has
                    ' stopped moving. Nothing clears it again within the attempt.
                    If ContactedBefore Then
                        If Not (Abs(PercentChange(DepthSensor.VoltsSensor, StaticDepth)) > DepthSensor.TareTolerance) Then BufferReading = True
                    End If
                    ' Contact is considered only after the gap has been passed, and only when one
                    ' of three conditions holds: force within ±ContactTolerance of the contact
                    ' force; force at or above the lower bound but within the present range; or
                    ' force at or above the lower bound while the request is within 10% of the
                    ' contact force. With a tolerance of 0.1 and a contact force of 2 mN, any
                    ' reading of 1.8 mN or more qualifies while it is within range.
                    If (((ForceSensor.ValuePresent <= (1 + ForceSensor.ContactTolerance) * ContactForce) And _
                                (ForceSensor.ValuePresent >= (1 - ForceSensor.ContactTolerance) * ContactForce)) _
                    Or ((ForceSensor.ValuePresent >= (1 - ForceSensor.ContactTolerance) * ContactForce) _
                    And (ForceSensor.ValuePresent <= ForceSensor.PresentRange)) _
                    Or ((ForceSensor.ValuePresent >= (1 - ForceSensor.ContactTolerance) * ContactForce) And ForceSensor.ValueRequested / ContactForce <= 1.1)) And ContactedBefore Then
                        'Detect impact (spike will occur on impact due to the speed at which the approach occurs)
                        If State.ShaftPosition > ElapsedDepth Then
                            If BufferReading Then
                                If Not (ForceSensor.PresentRangeLabel = "Over" Or ForceSensor.PresentRangeLabel = "Under") Then
                                    ' If triggered reading: Immediately redirect. When triggered reading goes LOW we have made contact, at which point we stop leaving a gap, approaching as normal.
                                    BEFORE = True
                                End If
                            Else
                                BEFORE = False
                            End If
                        Else
                            If ForceSensor.ValuePresent >= (1 + ForceSensor.ContactTolerance) * ContactForce Then BEFORE = True
                            If BufferReading Then BEFORE = True
                        End If
                    End If

                    If BEFORE Then  'loop breaking condition 1
                        ' TimeSurface holds a force, not a time. The "Unexpected contact force"
                        ' message after the loop reports this value.
                        TimeSurface = ForceSensor.ValuePresent

                        ' Contact is accepted only beyond 90% of ElapsedDepth. A detection nearer
                        ' the start counts toward ElapsedTime, and on the fourth such pass the
                        ' attempt ends with "Head too close to surface".
                        If State.ShaftPosition > 0.9 * ElapsedDepth Then
                            If ForceSensor.PresentRangeLabel = "Over" Or ForceSensor.PresentRangeLabel = "Under" Then
                                BEFORE = False
                            Else
                                FFile.WriteLine("Surface detected: " & State.ShaftPosition & " um")
                                Call LogActivity("Surface detected.", False, True, False, State.LogTextColour)
                                If Not (Setup.SoftwareApplication = "UMIS") Then Call LogActivity("Drive HV at surface contact: " & Format(Actuator.DriverVolts * Actuator.DriverGain, "##0.0 V"), False, True, False, State.LogTextColour)
                                If Setup.SoftwareApplication = "UMIS" Then
                                    ' The surface volts are the depth volts scaled by the range
                                    ' switch and divided by the buffer adjustment factor, with the
                                    ' sign inverted on UMIS. For example, 0.5 V with a switch of 2
                                    ' and a factor of 10 gives 0.1, which is logged multiplied by
                                    ' 100 as 10.0000.
                                    DepthSensor.VoltsSurface = -1 * (DepthSensor.VoltsSensor * DepthSensor.PresentRangeSwitch / Setup.ContactBufferAdjustmentFactor)
                                Else
                                    DepthSensor.VoltsSurface = DepthSensor.VoltsSensor * DepthSensor.PresentRangeSwitch / Setup.ContactBufferAdjustmentFactor
                                End If
                                If Test.AcquisitionPreContact Then
                                    Call LogActivity("Depth channel surface volts: " & Format(DepthSensor.VoltsSurface * 100, "##0.0000"), False, True, False, State.LogTextColour)
                                    FFile.WriteLine("Depth channel surface volts: " & DepthSensor.VoltsSurface * 100)
                                End If

                                ' With validation, a closed-loop hold at the contact force decides
                                ' between "Contact" and "Invalidated force". The channels are then
                                ' read again so the labels and range captions show the state after
                                ' the hold.
                                If Validate Then
                                    Call ShowProgress(0, 1, 100, 0, 0, "Surface detected.", "Validating force..." & Format(ContactForce, "###0.000") & " mN)", "", False)
                                    Call LogActivity("Validating contact...", False, False, False, State.LogTextColour)

                                    If Actuator.RampApply("Force", ContactForce, "Closed Loop", 0, False) = "Valid" Then
                                        ApproachResult = "Contact"
                                        FFile.WriteLine("On surface: " & ForceSensor.ValuePresent & " mN")
                                    Else
                                        ApproachResult = "Invalidated force"
                                        FFile.WriteLine("Could not validate force. " & ForceSensor.ValueRequested & " mN")
                                    End If

                                    Call AcquireReadChannels()
                                    ForceSensor.ValuePresent = ForceSensor.ReadSensorValue("Loading", DepthSensor.ValuePresent)
                                    DepthSensor.ValuePresent = DepthSensor.ReadSensorValue("Loading", ForceSensor.ValuePresent)
                                    If ForceSensor.ValuePresent > ForceSensor.SensorRange Then
                                        frmMainMenu.lblCurrentForce.Text = Format(Format(ForceSensor.ValuePresent, "###0.00"), "@@@@@@@@@") & " mN "
                                    Else
                                        frmMainMenu.lblCurrentForce.Text = Format(Format(ForceSensor.ValuePresent, "###0.0000"), "@@@@@@@@@") & " mN "
                                    End If
                                    If DepthSensor.ValuePresent > DepthSensor.SensorRange Then
                                        frmMainMenu.lblCurrentDepth.Text = Format(Format(DepthSensor.ValuePresent, "###0.00"), "@@@@@@@@@") & " um "
                                    Else
                                        frmMainMenu.lblCurrentDepth.Text = Format(Format(DepthSensor.ValuePresent, "###0.0000"), "@@@@@@@@@") & " um "
                                    End If
                                    ' reset range display to force sensor.
                                    If ForceSensor.PresentRangeLabel = "Direct" Then
                                        frmMainMenu.lblForceRange.Text = ForceSensor.PresentRangeLabel
                                    Else
                                        frmMainMenu.lblForceRange.Text = Format((ForceSensor.PresentRange), "###0 mN")
                                    End If
                                    If DepthSensor.PresentRangeLabel = "Direct" Then
                                        frmMainMenu.lblDepthRange.Text = DepthSensor.PresentRangeLabel
                                    Else
                                        frmMainMenu.lblDepthRange.Text = Format((DepthSensor.PresentRange), "###0 um")
                                    End If
                                Else
                                    ApproachResult = "Contact"
                                End If
                                Exit Do
                            End If
                        Else
                            'Too close to surface, move back and leave. Display "Out of order. Contact service engineer."
                            ElapsedTime = ElapsedTime + 1
                            'Cant just reverse back a little bit to leave a gap because after dhire ramp cancelled the later ramp value persists in the software variable
                            If ElapsedTime > 3 Then  'This will stop loop breaking condition 2 being triggered
                                ApproachResult = "Head too close to surface"
                                'progress bar will have already moved through most of its travel after the impact. I have increased its travel rate to account for this.
                                Wait(1)
                                Exit Do 'But before ending the loop, do the diagnostics.
                            End If
                        End If
                    ElseIf Not (ContactedBefore) And Abs(PercentChange(DepthSensor.VoltsSensor, StaticDepth)) > 2 Then
                        If BEFOREVOLTS = 0 Then
                            BEFOREVOLTS = StopWatch("Read")
                            Call LogActivity("Safety gap time: " & Format(BEFOREVOLTS, "###0.000") & " s", False, True, False, State.LogTextColour)
                        End If
                        'Loop breaking condition 2: Head must be further than 1/3 from  the surface (based on max range of LVDT output volts as easiest measure of travel)
                        ContactedBefore = True
                    ElseIf ContactedBefore And CountDepthRead >= 10 Then
                        CountDepthRead = 0
                        StaticDepth = DepthSensor.VoltsSensor
                    ElseIf CountDepthRead > 10 Then
                        CountDepthRead = 0
                    End If

                    ' An Over or Under force range ends the attempt at once with "Overload",
                    ' whatever the contact state.
                    If ForceSensor.PresentRangeLabel = "Over" Then
                        ApproachResult = "Overload"
                        Exit Do
                    End If
                    If ForceSensor.PresentRangeLabel = "Under" Then
                        ApproachResult = "Overload"
                        Exit Do
                    End If
                    ' The Z limit switch is checked only when Z is driven by an STP controller
                    ' that neither X nor Y reports as its Z axis.
                    If (AxisParameters(StageToAxis("Z")).StageController = "STP" _
                    And AxisParameters(StageToAxis("X")).StageController <> "Z Axis" _
                    And AxisParameters(StageToAxis("Y")).StageController <> "Z Axis") Then
                        If CheckStageLimits("Z") <> 0 Then
                            ApproachResult = "Z limit switch activated"
                            Exit Do
                        End If
                    End If
                    ' TimeCurrent comes from the stopwatch started at the beginning of this
                    ' attempt, so each attempt times out on its own once it passes 200.
                    If State.TimeCurrent > 200 Then
                        ApproachResult = "Time out"
                        Exit Do
                    End If
                    ' Expansion is over range when the static depth passes 98% of the driver
                    ' stroke; with a 100 um stroke, that is anything beyond 98 um.
                    If DepthSensor.ReadStaticValue() > 0.98 * Actuator.DriverStroke Then
                        ApproachResult = "Over range on expansion"
                        Exit Do
                    End If
                    Select Case Setup.SoftwareApplication
                        Case "UMIS"
                        Case "IBIS", "MFR"
                            If Actuator.DriverVolts > Actuator.DriverVoltageRange Then
                                ApproachResult = "Over range on drive"
                                Exit Do
                            End If
                    End Select
                    ' DoEvents lets the user interface run, so a stop or cancel handler can set
                    ' the global flags that are checked on the next line.
                    Application.DoEvents()

                    If gblProcessCancelled Or gblUserCancelled Then
                        ApproachResult = "Cancelled"
                        Exit Do
                    End If
                Loop
                FFile.Close()

                Call InstrumentTimer("Enabled")

                ' This Select sits inside the outer attempt loop. Each case that reaches Exit Do
                ' ends the whole approach, while "Time out" and "Head too close to surface" before
                ' the third attempt, and "Stalled" answered with OK, fall through to the next
                ' attempt.
                Select Case ApproachResult
                    Case "Cancelled"
                        ' The flag is cleared around RampStop and raised again afterwards, so
                        ' CommandSurfaceApproach still sees the cancellation when this function
                        ' returns.
                        gblProcessCancelled = False
                        Call Actuator.RampStop()
                        Call LogActivity("Approach cancelled by user.", False, True, False, State.LogTextColour)
                        gblProcessCancelled = True
                        SurfaceApproach = False
                        Exit Do
                    Case "Overload"
                        Call Actuator.RampStop()
                        Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                        Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                        Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                        Call LogActivity("Force range overload during approach. ", False, True, False, State.LogTextColour)
                        State.TestForceApplication = ""
                        SurfaceApproach = False
                        Exit Do
                    Case "Time out"
                        ' A successful re-zero starts the next attempt; a time out on the third
                        ' attempt ends the approach.
                        If Count = 3 Then
                            Call Actuator.RampStop()
                            Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                            Call LogActivity("Time out, cannot find surface after 3 tries. ", False, True, False, State.LogTextColour)
                            SurfaceApproach = False
                            Exit Do
                        Else
                            Call LogActivity("Time out during approach, trying again... ", False, False, False, State.LogTextColour)
                            Call Actuator.RampStop()
                            Call Wait(1)
                            If ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, True) = "Failed" Then
                                Call LogActivity("Could not re-zero the force sensor. ", False, True, False, State.LogTextColour)
                                SurfaceApproach = False
                                Exit Do
                            End If
                        End If
                    Case "Invalidated force"
                        Call Actuator.RampStop()
                        Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                        Call LogActivity("Could not validate force. ", False, True, False, State.LogTextColour)
                        SurfaceApproach = False
                        Exit Do
                    Case "Head too close to surface"
                        ' On the third attempt, recovery is allowed once, through Index. The stage
                        ' must be at the indenter with a real Z controller that X and Y do not
                        ' share, and positioning must not be by map. The head is then autofound,
                        ' optionally moved to the test offset (except for the ForceCal, DepthCal
                        ' and LISA indenters), and the force is re-zeroed; Count is reset to 0 to
                        ' give three more attempts. A second exhaustion, or any failed step, ends
                        ' the approach.
                        If Count = 3 Then
                            Call Actuator.RampStop()
                            Call Wait(1)
                            Call LogActivity("Head too close to specimen surface. ", False, True, False, State.LogTextColour)

                            If Setup.StageLocation = "Indenter" Then
                                If AxisParameters(StageToAxis("Z")).StageController <> "(None)" And _
                                AxisParameters(StageToAxis("X")).StageController <> "Z Axis" And _
                                AxisParameters(StageToAxis("Y")).StageController <> "Z Axis" And _
                                Test.PositionMethod <> "Map" Then
                                    If Index = 0 Then
                                        Call LogActivity("Executing Autofind operation... ", False, True, False, State.LogTextColour)
                                        If SurfaceFind(Setup.StageWorkingDistance, "WorkingD") Then
                                            Call LogActivity("Autofind operation successful. ", False, True, False, State.LogTextColour)
                                            If Test.IndenterType <> "ForceCal" And _
                                            Test.IndenterType <> "DepthCal" And _
                                            Test.IndenterType <> "LISA" Then
                                                If Test.PositionOffsetX <> 0 Or Test.PositionOffsetY <> 0 Then
                                                    Call MoveStage("X", Test.PositionOffsetX, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
                                                    Call MoveStage("Y", Test.PositionOffsetY, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
                                                End If
                                            End If
                                            If ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, True) <> "Failed" Then
                                                Index = 1
                                                Count = 0
                                                CountOccurence = 0
                                            Else
                                                SurfaceApproach = False
                                                Call LogActivity("Zero force sensor after autofind unsuccessful. ", False, True, False, Color.Red)
                                                Exit Do
                                            End If
                                        Else
                                            SurfaceApproach = False
                                            Call LogActivity("Autofind operation unsuccessful. ", False, True, False, Color.Red)
                                            Exit Do
                                        End If
                                    Else
                                        SurfaceApproach = False
                                        Call LogActivity("Cannot locate surface after autofind.", False, True, False, Color.Red)
                                        Exit Do
                                    End If
                                Else
                                    SurfaceApproach = False
                                    Call LogActivity("Cannot properly locate surface after three attempts. ", False, True, False, Color.Red)
                                    Exit Do
                                End If
                            Else
                                SurfaceApproach = False
                                Call LogActivity("Cannot locate surface after three attempts. ", False, True, False, Color.Red)
                                Exit Do
                            End If
                        Else
                            ' Before the third attempt, an early contact is retried from the same
                            ' head position after stopping the ramp and re-zeroing the force.
                            Call LogActivity("Unexpected contact force detected at " & Format(TimeSurface, "#0.000") & " mN" & Chr(13) & Chr(10) & "Trying again without moving head... ", False, True, False, Color.Red)
                            Call LogActivity("Indenter position: " & State.IndenterPosition, False, True, False, State.LogTextColour)
                            Call Actuator.RampStop()
                            Call Wait(1)
                            If Not (ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, True) = "Failed") Then
                                Call LogActivity("Force sensor zeroed. Trying approach again... ", False, True, False, State.LogTextColour)
                            Else
                                Call LogActivity("Could not re-zero the force sensor. ", False, True, False, Color.Red)
                                SurfaceApproach = False
                                Exit Do
                            End If
                        End If
                    Case "Bottom limit switch activated"
                        Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                        Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                        Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                        Call LogActivity("Bottom limit switch activated during approach. ", False, True, False, Color.Red)
                        Call DisplayMessage("WARNING! Bottom Limit Switch Activated, Wind Head UP now!", 0, "Attention")
                        SurfaceApproach = False
                        Exit Do
                    Case "Over range on expansion"
                        ' Unlike a head-too-close result, an expansion over range before the third
                        ' attempt ends the approach at once, and only the third attempt gets the
                        ' autofind recovery.
                        If Count = 3 Then
                            Call Actuator.RampStop()
                            Call Wait(1)
                            Call LogActivity("Over range on " & Actuator.DriverType & " expansion", False, True, False, Color.Red)
                            If Setup.StageLocation = "Indenter" Then
                                If AxisParameters(StageToAxis("Z")).StageController <> "(None)" And _
                                AxisParameters(StageToAxis("X")).StageController <> "Z Axis" And _
                                AxisParameters(StageToAxis("Y")).StageController <> "Z Axis" And _
                                Test.PositionMethod <> "Map" Then
                                    If Index = 0 Then
                                        Call LogActivity("Executing Autofind operation... ", False, True, False, State.LogTextColour)
                                        If SurfaceFind(Setup.StageWorkingDistance, "WorkingD") Then
                                            Call LogActivity("Autofind operation successful. ", False, True, False, State.LogTextColour)
                                            If Test.IndenterType <> "ForceCal" And _
                                            Test.IndenterType <> "DepthCal" And _
                                            Test.IndenterType <> "LISA" Then
                                                If Test.PositionOffsetX <> 0 Or Test.PositionOffsetY <> 0 Then
                                                    Call MoveStage("X", Test.PositionOffsetX, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
                                                    Call MoveStage("Y", Test.PositionOffsetY, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
                                                End If
                                            End If
                                            If ForceSensor.Tare("DAC", Test.AcquisitionFReference, ForceSensor.TareTolerance, True) <> "Failed" Then
                                                Index = 1
                                                Count = 0
                                                CountOccurence = 0
                                            Else
                                                SurfaceApproach = False
                                                Call LogActivity("Zero force sensor after autofind unsuccessful. ", False, True, False, Color.Red)
                                                Exit Do
                                            End If
                                        Else
                                            SurfaceApproach = False
                                            Call LogActivity("Autofind operation unsuccessful. ", False, True, False, Color.Red)
                                            Exit Do
                                        End If
                                    Else
                                        SurfaceApproach = False
                                        Call LogActivity("Cannot locate surface after autofind.", False, True, False, Color.Red)
                                        Exit Do
                                    End If
                                Else
                                    SurfaceApproach = False
                                    Call LogActivity("Cannot properly locate surface after three attempts. ", False, True, False, Color.Red)
                                    Exit Do
                                End If
                            Else
                                SurfaceApproach = False
                                Call LogActivity("Cannot locate surface after three attempts. ", False, True, False, Color.Red)
                                Exit Do
                            End If
                        Else
                            Call Actuator.RampStop()
                            Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                            Call LogActivity("Over range on " & Actuator.DriverType & " expansion", False, True, False, Color.Red)
                            Call DisplayMessage("Over range on " & Actuator.DriverType & " expansion", 0, "Attention")
                            SurfaceApproach = False
                            Exit Do
                        End If
                    Case "Over range on drive"
                        Call Actuator.RampStop()
                        Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                        Call LogActivity("Over range on " & Actuator.DriverType & " drive", False, True, False, Color.Red)
                        Call DisplayMessage("Over range on " & Actuator.DriverType & " drive volts", 0, "Attention")
                        SurfaceApproach = False
                        Exit Do
                    Case "Stalled"
                        Call LogActivity("Ramp has stopped before contact made. ", False, True, False, Color.Red)
                        ' The operator chooses between waiting and cancelling. A reply of 2 stops
                        ' the ramp and fails; any other reply resets Count so the attempt limit
                        ' starts again.
                        If DisplayMessage("Ramp has stopped at " & Format(ForceSensor.ValuePresent, "###0.000") & " before contact." & Chr(13) & Chr(10) & "Press OK to keep waiting or Cancel.", 1, "Attention") = 2 Then
                            Call Actuator.RampStop()
                            SurfaceApproach = False
                            Exit Do
                        Else
                            Count = 0
                        End If
                    Case "LVDT Error"
                        Call Actuator.RampStop()
                        Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                        Call LogActivity("LVDT settings may not be correct. " & Chr(13) & Chr(10) & "Force: " & Format(ForceSensor.VoltsSensor, "##0.00") & " Depth: " & Format(DepthSensor.VoltsSensor, "##0.00"), False, True, False, Color.Red)
                        Call DisplayMessage("LVDT Settings error. ", 0, "Attention")
                        SurfaceApproach = False
                        Exit Do
                    Case "Contact"
                        ' "IC" in TestForceApplication marks a completed approach and is cleared
                        ' again at the start of the next one. Plate indenters report the depth at
                        ' contact; all others report the force.
                        State.TestForceApplication = "IC"

                        SurfaceApproach = True 'The test has not failed to access teh surface. Do not report this as an error, it is handles by the loop control within the routien
                        Select Case Test.IndenterType
                            Case "Plate"
                                Call LogActivity(State.IndenterPosition & " achieved at: " & Format(DepthSensor.ValuePresent, "###0.000") & " um", False, True, False, State.LogTextColour)
                            Case Else
                                Call LogActivity(State.IndenterPosition & " achieved at: " & Format(ForceSensor.ValuePresent, "###0.000") & " mN", False, True, False, State.LogTextColour)
                        End Select
                        Call LogActivity("Estimated working distance: " & Format(State.ShaftPosition, "##0.0 um"), False, True, False, State.LogTextColour)
                        'This is used in the calibration module to get force and depth at contact to calibrate zero based on result entered by user.
                        If Test.AcquisitionPreContact Then
                            ContactForce = ForceSensor.ValuePresent
                        End If
                        Exit Do
                    ' Any ApproachResult not listed above, including the empty string, stops the
                    ' ramp and fails with the raw result shown to the operator.
                    Case Else
                        Call Actuator.RampStop()
                        Call DisplayMessage("Error in approach: " & ApproachResult, 0, "Attention")
                        SurfaceApproach = False
                        Exit Do
                End Select
            Else
                'Hardware not fitted case
                Call InstrumentTimer("Disabled")
                ForceSensor.ValuePresent = 0
                DepthSensor.ValuePresent = 0
                DepthSensor.VoltsSensor = -10
                DepthSensor.VoltsSensorZero = -10
                State.IndenterPosition = "Approach"
                DepthSensor.SensorInitialised = False
                Do While DepthSensor.ValuePresent < Setup.StageWorkingDistance And Not (gblProcessCancelled)
                    State.ShaftPosition = DepthSensor.ReadStaticValue
                    Call DisplayIndenterPosition(State.ShaftPosition)
                    Call ShowProgress(0, State.ShaftPosition, Actuator.DriverStroke, ElapsedDepth, ValidationDepth, "Approaching surface...", "Approaching surface..." & "(" & Format(ForceSensor.ValueRequested, "##0.000") & "/" & Format(ForceSensor.ValuePresent, "###0.0000") & " mN) (" & Format(Actuator.ComparatorVolts, "##0.000") & "V)", "", True)
                    DepthSensor.VoltsSensor = DepthSensor.VoltsSensor + 2
                    DepthSensor.ValuePresent = State.ShaftPosition
                    Application.DoEvents()
                Loop
                If Not (gblProcessCancelled) And Not (gblUserCancelled) Then
                    'Ramp has completed properly.
                    Select Case Test.IndenterType
                        Case "Plate"
                            DepthSensor.ValuePresent = 0 'Approach() is also called in gap condition during initialisation. For the gap condiiton only, explicitly set the depth to zero so the contact variable is displayed correctly at zero at the end of the approach.
                            State.IndenterPosition = "Gap"
                            Call LogActivity(State.IndenterPosition & " achieved at: " & Format(DepthSensor.ValuePresent, "###0.000") & " um", False, True, False, State.LogTextColour)
                        Case Else
                            ForceSensor.ValuePresent = ContactForce
                            Call DepthSensor.Tare("DAC", Test.AcquisitionDReference, DepthSensor.TareTolerance, False)
                            State.IndenterPosition = "Surface"
                            Call LogActivity(State.IndenterPosition & " achieved at: " & Format(ForceSensor.ValuePresent, "###0.000") & " mN", False, True, False, State.LogTextColour)
                    End Select
                    State.TestForceApplication = "IC"
                    SurfaceApproach = True 'The test has not failed to access the surface. Do not report this as an error, it is handles by the loop control within the routine
                    gblProcessCancelled = False
                Else
                    SurfaceApproach = False
                End If
                Call InstrumentTimer("Enabled")
                ' This Exit Do leaves the outer attempt loop, so the simulation runs only once.
                Exit Do
            End If

        Loop

        State.SoftwareCurrentActivity = "Idle"
        SecondsInDay = 86400

        ' The approach time is the whole number of seconds between the time of day at entry and at
        ' exit, across all attempts.
        State.TimeToApproachSurface = DateDiff(DateInterval.Second, TimeStart, TimeOfDay)
        Call ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

    End Function

    Function DisplayIndenterPosition(ByVal PositionValue As Single) As Boolean

        ' Passes the shaft position, actuator stroke and drive volts, and the depth range scaled
        ' by the channel amplifier gain to the indenter position control, together with the named
        ' position state.
        frmMainMenu.UsrIndentPos.PositionIndenter(0, PositionValue, Actuator.DriverStroke, Actuator.DriverVolts, Actuator.DriverVoltageRange, DepthSensor.PresentRange * DepthSensor.ChannelAmpGain, State.IndenterPosition)

    End Function
    ''' <summary>
    ''' Refreshes the force and depth readouts and range captions from the sensors' present values.
    ''' Nothing is shown when no I/O brand is configured, and the function always returns True.
    ''' </summary>
    Function DisplaySensorReadings() As Boolean

        Dim GROUNDING As String

        DisplaySensorReadings = True
        If Setup.IOBrand <> "(None)" Then

            'AUTO RANGE DISPLAY 
            If ForceSensor.ValuePresent > ForceSensor.SensorRange Then
                If ForceSensor.ValuePresent > 1000 Then
                    frmMainMenu.lblCurrentForce.Text = Format(Format((ForceSensor.ValuePresent / 1000), "###0.000"), "@@@@@@@@@") & " N "
                Else
                    frmMainMenu.lblCurrentForce.Text = Format(Format(ForceSensor.ValuePresent, "###0.00"), "@@@@@@@@@") & " mN "
                End If
            ElseIf ForceSensor.PresentRange >= 2500 Then
                frmMainMenu.lblCurrentForce.Text = Format(Format((ForceSensor.ValuePresent / 1000), "###0.000"), "@@@@@@@@@") & " N "
            ElseIf ForceSensor.ValuePresent > 1000 Then
                frmMainMenu.lblCurrentForce.Text = Format(Format((ForceSensor.ValuePresent / 1000), "###0.000"), "@@@@@@@@@") & " N "
            Else
                frmMainMenu.lblCurrentForce.Text = Format(Format(ForceSensor.ValuePresent, "###0.0000"), "@@@@@@@@@") & " mN "
            End If

            If DepthSensor.ValuePresent > DepthSensor.SensorRange Then
                frmMainMenu.lblCurrentDepth.Text = Format(Format(DepthSensor.ValuePresent, "###0.00"), "@@@@@@@@@") & " um "
            Else
                frmMainMenu.lblCurrentDepth.Text = Format(Format(DepthSensor.ValuePresent, "###0.0000"), "@@@@@@@@@") & " um "
            End If


            ' The range caption follows the range label. Under and Over are red, with Over shown
            ' as the range times multiplier B; Direct is magenta; range A is black and range B
            ' dark red. For A and B, the reference letter picks the caption: T shows the negative
            ' full range, C the positive full range, and Z a symmetric span of half the range
            ' either side of zero, so a 200 um range reads from -100 to 100.
            Select Case DepthSensor.PresentRangeLabel
                Case "Under"
                    frmMainMenu.lblCurrentDepth.ForeColor = Color.Red
                    frmMainMenu.lblDepthRange.Text = "<" & Format(DepthSensor.PresentRange, "###0 um")
                Case "Over"
                    frmMainMenu.lblCurrentDepth.ForeColor = Color.Red
                    frmMainMenu.lblDepthRange.Text = ">" & Format(DepthSensor.PresentRange * DepthSensor.RangeMultiplierB, "###0 um")
                Case "Direct"
                    frmMainMenu.lblCurrentDepth.ForeColor = Color.Magenta
                    frmMainMenu.lblDepthRange.Text = DepthSensor.PresentRangeLabel
                Case "Range A"
                    frmMainMenu.lblCurrentDepth.ForeColor = Color.Black
                    Select Case Test.AcquisitionDReference
                        Case "T"
                            frmMainMenu.lblDepthRange.Text = Format(-1 * DepthSensor.PresentRange, "###0 um")
                        Case "C"
                            frmMainMenu.lblDepthRange.Text = Format(DepthSensor.PresentRange, "###0 um")
                        Case "Z"
                            frmMainMenu.lblDepthRange.Text = Format(-1 * DepthSensor.PresentRange / 2, "###0 to ") & Format(DepthSensor.PresentRange / 2, "###0 um")
                        Case Else
                            frmMainMenu.lblDepthRange.Text = DepthSensor.PresentRangeLabel
                    End Select
                Case "Range B"
                    frmMainMenu.lblCurrentDepth.ForeColor = Color.DarkRed
                    Select Case Test.AcquisitionDReference
                        Case "T"
                            frmMainMenu.lblDepthRange.Text = Format((-1 * DepthSensor.PresentRange), "###0 um")
                        Case "C"
                            frmMainMenu.lblDepthRange.Text = Format(DepthSensor.PresentRange, "###0 um")
                        Case "Z"
                            frmMainMenu.lblDepthRange.Text = Format((-1 * DepthSensor.PresentRange / 2), "###0 to ") & Format((DepthSensor.PresentRange / 2), "###0 um")
                        Case Else
                            frmMainMenu.lblDepthRange.Text = DepthSensor.PresentRangeLabel
                    End Select
                Case Else
                    frmMainMenu.lblCurrentDepth.ForeColor = Color.DarkGray
                    frmMainMenu.lblDepthRange.Text = Format(DepthSensor.PresentRange, "###0 um")
            End Select
            Select Case ForceSensor.PresentRangeLabel
                Case "Under"
                    frmMainMenu.lblCurrentForce.ForeColor = Color.Red
                    frmMainMenu.lblForceRange.Text = ForceSensor.PresentRangeLabel
                    frmMainMenu.lblForceRange.Text = "<" & Format(ForceSensor.PresentRange, "###0 mN")
                Case "Over"
                    frmMainMenu.lblCurrentForce.ForeColor = Color.Red
                    ' The warning sound plays on every refresh while the force range reads Over,
                    ' not just once when the overload starts.
                    GROUNDING = My.Application.Info.DirectoryPath & "\CHORD.WAV"
                    Call PlaySound(GROUNDING)
                    frmMainMenu.lblForceRange.Text = ">" & Format(ForceSensor.PresentRange * ForceSensor.RangeMultiplierB, "###0 mN")
                Case "Direct"
                    frmMainMenu.lblCurrentForce.ForeColor = Color.Magenta
                    frmMainMenu.lblForceRange.Text = ForceSensor.PresentRangeLabel
                Case "Range A"
                    frmMainMenu.lblCurrentForce.ForeColor = Color.Black
                    Select Case Test.AcquisitionFReference
                        Case "T"
                            frmMainMenu.lblForceRange.Text = Format(-1 * ForceSensor.PresentRange, "###0 mN")
                        Case "C"
                            frmMainMenu.lblForceRange.Text = Format(ForceSensor.PresentRange, "###0 mN")
                        Case "Z"
                            frmMainMenu.lblForceRange.Text = Format(-1 * ForceSensor.PresentRange / 2, "###0 to ") & Format(ForceSensor.PresentRange / 2, "###0 mN")
                        Case Else
                            'not declared
                            frmMainMenu.lblForceRange.Text = ForceSensor.PresentRangeLabel
                    End Select
                Case "Range B"
                    frmMainMenu.lblCurrentForce.ForeColor = Color.DarkRed
                    Select Case Test.AcquisitionFReference
                        Case "T"
                            frmMainMenu.lblForceRange.Text = Format((-1 * ForceSensor.PresentRange), "###0 mN")
                        Case "C"
                            frmMainMenu.lblForceRange.Text = Format(ForceSensor.PresentRange, "###0 mN")
                        Case "Z"
                            frmMainMenu.lblForceRange.Text = Format((-1 * ForceSensor.PresentRange / 2), "###0 to ") & Format((ForceSensor.PresentRange / 2), "###0 mN")
                        Case Else
                            'not declared
                            frmMainMenu.lblForceRange.Text = ForceSensor.PresentRangeLabel
                    End Select
                Case Else
                    frmMainMenu.lblCurrentForce.ForeColor = Color.DarkGray
                    frmMainMenu.lblForceRange.Text = Format(ForceSensor.PresentRange, "###0 mN")
            End Select
        End If

    End Function
    ''' <summary>
    ''' Drives the Z stage in steps of Setup.StageAutoFindStep until the indenter meets the surface,
    ''' then backs off by WorkingDistance plus a compliance allowance and records
    ''' WorkingDistanceLabel as the head position. It returns True only after that move; without
    ''' hardware it returns True at once. The sensors must read valid, the step must be negative,
    ''' and the head must not already be near the surface.
    ''' </summary>
    Function SurfaceFind(ByVal WorkingDistance As Single, ByVal WorkingDistanceLabel As String) As Boolean
        Dim HaltCount As Integer
        Dim VoltsForce0 As Single
        Dim VoltsDepth0 As Single
        Dim Step0 As Single
        Dim DeltaStep As Single
        Dim BEFOREHOLD As Boolean

        SurfaceFind = False
        BEFOREHOLD = False 'Signals whether actuator contact has already occured or not.
        State.SoftwareCurrentActivity = "SurfaceFind"
        If Setup.InstrumentHardwareFitted Then
            Call InstrumentTimer("Disabled")
            ' The present ranges are passed as the CheckRange argument, so the find keeps the
            ' ranges already in use instead of choosing A or B.
            Call ForceSensor.CheckRange("Force", ForceSensor.PresentRange, True)
            Call DepthSensor.CheckRange("Depth", DepthSensor.PresentRange, True)
            If ForceSensor.ValidSensorSetting() And DepthSensor.ValidSensorSetting() Then
                Step0 = 1
                DeltaStep = Setup.StageAutoFindStep
                ' A zero or positive step is refused before any motion, because the stepping loop
                ' below moves by DeltaStep each pass.
                If DeltaStep >= 0 Then
                    Call DisplayMessage("AutoFind step distance <0, cannot continue.", 0, "Attention")
                Else
                    'Release disp & force sensors
                    Call AcquireReadChannels()
                    '... and compensate force and disp endpoints...
                    VoltsDepth0 = DepthSensor.VoltsSensor
                    VoltsForce0 = ForceSensor.VoltsSensor
                    ' The too-close test depends on the application. UMIS refuses when the depth
                    ' volts reach the reference divided by the range switch (5 V with a 10 V
                    ' reference and a switch of 2). IBIS and MFR refuse when the force volts reach
                    ' 98% of the reference (9.8 V).
                    If (((Setup.SoftwareApplication = "UMIS") And (VoltsDepth0 >= Setup.IORefVolts / DepthSensor.PresentRangeSwitch)) _
                    Or ((Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR") And (Abs(VoltsForce0) >= 0.98 * Setup.IORefVolts))) Then
                        Call DisplayMessage("Measurement head is too close to the specimen.", 0, "Warning")
                    Else
                        If Setup.InstrumentHardwareFitted Then Call ResetStageMovement("Z")

                        Call LogActivity("Performing Find...", False, True, False, State.LogTextColour)
                        Call LogActivity("Force sensor: " & Format(ForceSensor.VoltsSensor, "###0.000V") & " Depth sensor: " & Format(DepthSensor.VoltsSensor, "###0.000V"), False, True, False, State.LogTextColour)
                        ' Step0 starts at 1 and holds the distance of the last move, so a move
                        ' that returns 0 also ends the loop. Each pass checks, in order:
                        ' over-travel against the safety limit, the Z limit switch, and a
                        ' collision against the starting force volts.
                        Do While Not (Step0 = 0)
                            If Abs(State.CurrentZ) > Setup.StageAutoFindSafetyLimit Then
                                Call LogActivity("Over travel (" & Format((Setup.StageAutoFindSafetyLimit / 1000), "##0.0") & " mm) on auto detect.", False, False, False, Color.Red)
                                If Not (State.TestBatchMode) Then
                                    If DisplayMessage("Press Cancel to move z axis back to starting position" & Chr(13) & Chr(10) & "or OK to leave at current position.", 1, "Attention") = 2 Then
                                        ' On over-travel, outside batch mode, a reply of 2 moves Z
                                        ' back by -CurrentZ, which returns it to where the find
                                        ' started.
                                        Step0 = MoveStage("Z", -State.CurrentZ, 0, False, True, False, True)
                                    End If
                                End If
                                Exit Do
                            ElseIf Not (CheckStageLimits("Z") = 0) Then
                                Call DisplayMessage("Z axis limit reached.", 0, "Attention")
                                Setup.HeadPosition = "Limit"
                                Call LogActivity("Head position: " & Setup.HeadPosition, False, False, False, State.LogTextColour)
                                Exit Do
                            ElseIf CollisionWithSurface(VoltsForce0) Then
                                BEFOREHOLD = True
                                Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                            End If

                            If Not (BEFOREHOLD) Then
                                Step0 = MoveStage("Z", DeltaStep, AxisParameters(StageToAxis("Z")).ServoTime, False, True, AxisParameters(StageToAxis("Z")).ActiveFeedback, True)
                                ' A step that travels less than 95% of the request counts as
                                ' blocked by the surface. With a -10 um step, a move of 9 um is
                                ' under 9.5 um and triggers contact.
                                If Abs(Step0) < Abs(0.95 * DeltaStep) Then BEFOREHOLD = True
                            End If
                            If BEFOREHOLD Then
                                ' The back-off allowance is the collision force times the sensor
                                ' compliance plus the stage contact compliance. Assigning it to an
                                ' Integer rounds to the nearest whole number, so 2.4 plus 3 gives
                                ' 5.
                                HaltCount = State.CollisionForce * ForceSensor.Compliance + Setup.StageContactCompliance
                                Call Wait(1.5)

                                Call ResetStageMovement("Z")
                                Call LogActivity("Surface detected. Moving to " & WorkingDistanceLabel & " position...", False, True, False, State.LogTextColour)
                                ' The retract adds the compliance allowance to the working
                                ' distance, so the head ends up at the requested distance from the
                                ' surface rather than from the point where it stopped.
                                Step0 = MoveStage("Z", WorkingDistance + HaltCount, AxisParameters(StageToAxis("Z")).ServoTime, True, True, False, False)
                                Call LogActivity("Moved to " & WorkingDistanceLabel & " position: " & Format((WorkingDistance), "####0.0 um"), False, True, False, State.LogTextColour)
                                Call ResetStageMovement("Z")
                                Setup.HeadPosition = WorkingDistanceLabel
                                SurfaceFind = True
                                Exit Do

                            Else
                                Application.DoEvents()
                            End If

                            'Sit in loop until Halt signaled
                        Loop
                    End If
                End If
            Else
                Call LogActivity("Force sensor: " & Format(ForceSensor.VoltsSensor, "##0.000 V"), False, False, False, State.LogTextColour)
                Call LogActivity("Depth sensor: " & Format(DepthSensor.VoltsSensor, "##0.000 V"), False, False, False, State.LogTextColour)
                Call DisplayMessage("Static force and depth sensor readings are not correct." & Chr(13) & Chr(10) & "Auto find function temporarily halted. Please check cable connections. ", 0, "Warning")
                Setup.HeadPosition = "Unknown"
            End If

            ' Z motion is stopped on every hardware path, including the refusals above, before the
            ' sensors are checked again.
            Call StopStageMovement("Z", True, False)
            Call Wait(0.5)

            ' If the sensors read invalid after the find, Z is moved by the working distance plus
            ' HaltCount and a warning is shown. HaltCount is 0 if no contact happened, so the move
            ' is then just the working distance.
            If Not (ForceSensor.ValidSensorSetting() And DepthSensor.ValidSensorSetting()) Then
                'Neet to reinstate head positon as "Unknown" in the case the find fails. This has been disabled because if the find fails there will still be a valid head position, namely the previous one. There is never a working distance &Head Position unknown
                Step0 = MoveStage("Z", Abs(Setup.StageWorkingDistance) + HaltCount, AxisParameters(StageToAxis("Z")).ServoTime, True, True, False, True)
                Call LogActivity("Force sensor: " & Format(ForceSensor.VoltsSensor, "##0.000 V"), False, False, False, State.LogTextColour)
                Call LogActivity("Depth sensor: " & Format(DepthSensor.VoltsSensor, "##0.000 V"), False, False, False, State.LogTextColour)
                Call DisplayMessage("Danger: LVDT settings do not appear to be correct." & Chr(13) & Chr(10) & "Indenter could still be in contact with the surface.", 0, "Warning")
            End If

            Call InstrumentTimer("Enabled")
        Else
            SurfaceFind = True
        End If

        State.SoftwareCurrentActivity = "Idle"

    End Function
    ''' <summary>
    ''' Sets State.TestControlMethod and, on fitted hardware, the hardware control loop. With the
    ''' DB2000/5 brand, Force is forced and the comparator reads the filtered force channel. Depth
    ''' and MEMS need the DC licence and Rheology needs RH; a refused licence sets only the state
    ''' value back to Force. MEMS and Rheology both drive the hardware in depth control. The MEMS
    ''' and Rheology checks sit outside the brand test, so they apply on every brand. An
    ''' unrecognised mode changes nothing and returns False.
    ''' </summary>
    Function SetAcquisitionControlMethod(ByRef ModeToSwitch As String) As Boolean

        SetAcquisitionControlMethod = False

        If Setup.IOBrand = "DB2000/5" Then
            State.TestControlMethod = "Force"
            Actuator.ComparatorInputChannel = ForceSensor.ChannelFiltered
            SetAcquisitionControlMethod = True
        Else
            If ModeToSwitch = "Force" Then
                State.TestControlMethod = "Force"
                If Setup.InstrumentHardwareFitted Then
                    Call SetControlMethod("Force")
                End If
                SetAcquisitionControlMethod = True
            End If
            If ModeToSwitch = "Depth" Then
                If LicenceGranted("DC") Then
                    State.TestControlMethod = "Depth"
                    If Setup.InstrumentHardwareFitted Then
                        Call SetControlMethod("Depth")
                    End If
                    SetAcquisitionControlMethod = True
                Else
                    Call DisplayMessage("Special licence required for depth control.", 0, "Error")
                    State.TestControlMethod = "Force"
                End If
            End If
        End If

        If ModeToSwitch = "MEMS" Then
            If LicenceGranted("DC") Then
                State.TestControlMethod = "MEMS"
                If Setup.InstrumentHardwareFitted Then
                    Call SetControlMethod("Depth")
                End If
                SetAcquisitionControlMethod = True
            Else
                Call DisplayMessage("Special licence required for depth control.", 0, "Error")
                State.TestControlMethod = "Force"
            End If
        End If
        If ModeToSwitch = "Rheology" Then
            If LicenceGranted("RH") Then
                State.TestControlMethod = "Rheology"
                If Setup.InstrumentHardwareFitted Then
                    Call SetControlMethod("Depth")
                End If
                SetAcquisitionControlMethod = True
            Else
                Call DisplayMessage("Special licence required for Rheology control.", 0, "Error")
                State.TestControlMethod = "Force"
            End If
        End If

    End Function
    ''' <summary>
    ''' Maps the UMIS signals onto channels. The customer number decides which of the two rear-panel
    ''' switch identifiers is 1 and which is 2, and each OFF value is the Not of its ON value. The
    ''' force and depth sensors then get their coarse, sensor, unfiltered and filtered ADC channels,
    ''' amplifier gain and offset DAC. The 0.95 off-target factors set here are the ones
    ''' InitialiseDAC uses to compute the actuator reference.
    ''' </summary>
    Sub ModifyForUMIS()

        'Control Sensor udentifiers need to be dimensioned to size 10 in the enumeration trype

        Select Case LTrim(Trim(Setup.CustomerNumber))
            Case "95A6", "95A2", "95A4", "97A4", "9500", "2K5A5", "95A3" 'If fitted with I/V and pow meter switches (relays) on the rear panel change the identifiers
                SWITCH_2_ON = 1
                SWITCH_2_OFF = Not (SWITCH_2_ON)
                SWITCH_1_ON = 2
                SWITCH_1_OFF = Not (SWITCH_1_ON)
            Case Else
                SWITCH_2_ON = 2
                SWITCH_2_OFF = Not (SWITCH_2_ON)
                SWITCH_1_ON = 1
                SWITCH_1_OFF = Not (SWITCH_1_ON)
        End Select

        ForceSensor.ChannelCoarse = ADC_CH5
        ForceSensor.ChannelSensor = ADC_CH3
        ' Only the DB2000 and DB2001 brands read the unfiltered force on channel 8. Every other
        ' brand shares channel 7 with the filtered force.
        If Setup.IOBrand = "DB2000" Or Setup.IOBrand = "DB2001" Then
            ForceSensor.ChannelUnfiltered = ADC_CH8
        Else
            ForceSensor.ChannelUnfiltered = ADC_CH7
        End If
        ForceSensor.ChannelFiltered = ADC_CH7
        ForceSensor.ChannelAmpGain = 5
        ForceSensor.DACOffsetID = DAC_4
        ForceSensor.DACOffTargetFactor = 0.95
        DepthSensor.ChannelCoarse = ADC_CH4
        DepthSensor.ChannelSensor = ADC_CH2
        DepthSensor.ChannelUnfiltered = ADC_CH1
        DepthSensor.ChannelFiltered = ADC_CH0
        'Depth OFfset DAC connected to DAC 5 which is an unused input so that DB2000 +10/-10 volts depth can be preserved by incrementing the range switch
        'No problems changing range with 1771 because gain is not changed just the offset value
        DepthSensor.DACOffsetID = DAC_5
        DepthSensor.DACOffTargetFactor = 0.95
        OptionSensor.ChannelUnfiltered = ADC_CH15
        OptionSensor.ChannelFiltered = ADC_CH15
        ' The comparator input is the same channel 7 as the filtered force, which matches the
        ' channel that SetAcquisitionControlMethod assigns for the DB2000/5 brand.
        Actuator.ComparatorInputChannel = ADC_CH7
        Actuator.DACReferenceID = DAC_6
        Actuator.DACDriverID = DAC_7

    End Sub
    ''' <summary>
    ''' Rewrites the caption of the main form and of each form that is currently open, using the
    ''' parameter, scan, model or batch file as appropriate and 65 as the FormatCaption width
    ''' argument. Forms that are closed are skipped.
    ''' </summary>
    Sub UpdateWindowCaptions()

        frmMainMenu.lblCaption.Text = FormatCaption(Setup.SoftwareApplication & " Ver." & Setup.SoftwareVersion, State.TestParameterFile, 65)
        If FormOpen("Controller") Then frmInstrument.lblCaption.Text = FormatCaption(Setup.SoftwareApplication, State.TestParameterFile, 65)
        If FormOpen("Static") Then frmStatic.lblCaption.Text = FormatCaption("Scheduled Testing: ", State.TestParameterFile, 65)
        If FormOpen("Dynamic") Then frmDynamic.lblCaption.Text = FormatCaption("Dynamic Scan: ", State.TestScanFile, 65)
        If FormOpen("Analysis") Then frmAnalysis.lblCaption.Text = FormatCaption("Analysis: ", State.TestParameterFile, 65)
        If FormOpen("Modelling") Then frmModelling.lblCaption.Text = FormatCaption("Modelling: ", Trim(State.FEModelFile), 65)
        If FormOpen("Batch") Then frmBatch.lblCaption.Text = FormatCaption("Batch: ", State.TestBatFile, 65)

    End Sub
    ''' <summary>
    ''' Empties the data form's text box.
    ''' </summary>
    Sub ClearData()

        frmData.txtData.Text = ""

    End Sub

End Module
