' Sets up the diagnostics window when it loads and handles its calibration reset, motion,
' serial-port and option-button events. The Load handler fills controls in an order that depends
' on Setup.SoftwareApplication ("UMIS" or "IBIS"/"MFR"), on the licences granted and on which
' sensors are installed. It reads its values from the shared ForceSensor, DepthSensor,
' OptionSensor, Actuator, Setup and Test objects. IsInitializing stays True while Load sets the
' radio buttons, so the CheckedChanged handlers ignore those changes and only act on later user
' clicks. The DAC calibration labels are written in the same "slope, intercept" layout both on
' load and after a reset.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmDiagnostics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Slope 1 and intercept 0 form the neutral factor pair; the labels are then rewritten so the
    ''' display matches the values now stored.
    ''' </summary>
    Private Sub cmdDACCalReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'Resets the DAC calibration factors

        ForceSensor.DACOffsetCalFactorSlope = 1
        ForceSensor.DACOffsetCalFactorIntercept = 0
        DepthSensor.DACOffsetCalFactorSlope = 1
        DepthSensor.DACOffsetCalFactorIntercept = 0
        OptionSensor.DACOffsetCalFactorSlope = 1
        OptionSensor.DACOffsetCalFactorIntercept = 0
        Actuator.DACRefCalFactor1 = 1
        Actuator.DACRefCalFactor0 = 0

        ' "##0.000" gives three decimals, so after a reset each label reads "1.000, 0.000". The
        ' actuator label shows factor 1 first and factor 0 second, matching the
        ' slope-then-intercept order of the other labels.
        lblCalRamp.Text = VB6.Format(Actuator.DACRefCalFactor1, "##0.000") & ", " & VB6.Format(Actuator.DACRefCalFactor0, "##0.000")
        lblCalForceOffset.Text = VB6.Format(ForceSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(ForceSensor.DACOffsetCalFactorIntercept, "##0.000")
        lblCalDepthOffset.Text = VB6.Format(DepthSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(DepthSensor.DACOffsetCalFactorIntercept, "##0.000")
        lblCalOptionOffset.Text = VB6.Format(OptionSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(OptionSensor.DACOffsetCalFactorIntercept, "##0.000")

    End Sub


    Private Sub cmdMotion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMotion.Click

        ' Without instrument hardware the motion window is never opened; the user gets an
        ' explanatory message instead.
        If Setup.InstrumentHardwareFitted Then
            frmDiagMotion.Show()
        Else
            DisplayMessage("This button displays the Motion Diagnostics window." & vbCrLf & "Not available in simulation mode.", 0, "Attention")
        End If
    End Sub
    Private Sub cmdSerialReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSerialReset.Click

        ' Each recognised calibrator name is passed to OpenSerialPort unchanged, and its result
        ' becomes CalibratorPresent. "(None)" or any other text matches no case, so
        ' CalibratorPresent keeps its previous value.
        Select Case cmbCalibrator.Text
            Case "Mettler"
                State.CalibratorPresent = OpenSerialPort("Mettler")
            Case "Sartorius"
                State.CalibratorPresent = OpenSerialPort("Sartorius")
            Case "Depth"
                State.CalibratorPresent = OpenSerialPort("Depth")
            Case "Keithley"
                State.CalibratorPresent = OpenSerialPort("Keithley")
            Case "Serial Port"
                State.CalibratorPresent = OpenSerialPort("Serial Port")
        End Select
    End Sub

    Private Sub frmDiagnostics_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Despite its name this is a Boolean flag: it ends up True if any of the three
        ' controller-related forms is open.
        Dim InstanceCount As Boolean

        ' While this is True, the CheckedChanged handlers below skip their hardware calls, so
        ' setting Checked during load does not switch ranges or ports. It is cleared only after
        ' everything else has been set.
        IsInitializing = True

        ' ReDim without Preserve discards any earlier time data and leaves a 2 by 1 array (first
        ' index 0 to 1, second index 0).
        ReDim garrTimeData(1, 0)
        gblProcessCancelled = False

        SSTab1.SelectedIndex = 0

        ' In UMIS the range check boxes are disabled and only display state. A box is ticked when
        ' CheckRange returns that sensor's RangeMultiplierB.
        Select Case Setup.SoftwareApplication
            Case "UMIS"
                chkForceRangeHigh.Enabled = False
                chkDepthRangeHigh.Enabled = False
                fraUMISRelays.Visible = True
                If ForceSensor.CheckRange("Force", 0, False) = ForceSensor.RangeMultiplierB Then
                    chkForceRangeHigh.Checked = True
                Else
                    chkForceRangeHigh.Checked = False
                End If
                If DepthSensor.CheckRange("Depth", 0, False) = DepthSensor.RangeMultiplierB Then
                    chkDepthRangeHigh.Checked = True
                Else
                    chkDepthRangeHigh.Checked = False
                End If
                OptionSensor.CheckRange("Option", 0, False) 'to ensure no relays activated

            ' In IBIS/MFR the range state is read from PresentRangeSwitch instead of calling
            ' CheckRange for each sensor. The depth range is first re-applied with CheckRange(...,
            ' True) only when no controller form is open.
            Case "IBIS", "MFR"

                fraUMISRelays.Visible = False

                'check if controller has been initialised
                InstanceCount = FormOpen("Controller")
                ' Or, unlike OrElse, calls FormOpen all three times; the result is True if any one
                ' of the forms is open.
                InstanceCount = InstanceCount Or FormOpen("Static")
                InstanceCount = InstanceCount Or FormOpen("Dynamic")
                If Not InstanceCount Then
                    'controller not initialised

                    DepthSensor.CheckRange("Depth", 0, True)

                End If

                If DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierB Then
                    chkDepthRangeHigh.Checked = True
                Else
                    chkDepthRangeHigh.Checked = False
                End If

                If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB Then
                    chkForceRangeHigh.Checked = True
                Else
                    chkForceRangeHigh.Checked = False
                End If


        End Select
        chkForceRangeHigh.Visible = True 'fixes resizing problem when he checks are hidden
        chkDepthRangeHigh.Visible = True 'fixes resizing problem when he checks are hidden

        ' The control-method frame appears if at least one of the three licences is granted; force
        ' control needs no licence.
        If LicenceGranted("DC") Or LicenceGranted("RH") Or LicenceGranted("ME") Then
            fraAcquisitionControlMethod.Visible = True
        Else
            fraAcquisitionControlMethod.Visible = False
        End If

        ' Force control is always offered, and the licence blocks below make the other options
        ' visible. If the stored method is not "Force" and matches no licensed block, none of
        ' these lines sets a check.
        optForceControl.Visible = True
        optDepthControl.Visible = False
        optMemsControl.Visible = False
        optRheologyControl.Visible = False

        If Test.AcquisitionControlMethod = "Force" Then
            optForceControl.Checked = True
            optDepthControl.Checked = False
            optMemsControl.Checked = False
            optRheologyControl.Checked = False
        End If

        ' The blocks run in the order DC, ME, RH, and each one changes the checks only when the
        ' stored method matches its own method.
        If LicenceGranted("DC") Then
            If Test.AcquisitionControlMethod = "Depth" Then
                optForceControl.Checked = False
                optDepthControl.Checked = True
                optMemsControl.Checked = False
                optRheologyControl.Checked = False
            End If
            optDepthControl.Visible = True
        End If

        If LicenceGranted("ME") Then
            If Test.AcquisitionControlMethod = "MEMS" Then
                optForceControl.Checked = False
                optDepthControl.Checked = True
                optMemsControl.Checked = True
                optRheologyControl.Checked = False
            End If
            optMemsControl.Visible = True
        End If

        If LicenceGranted("RH") Then
            If Test.AcquisitionControlMethod = "Rheology" Then
                optForceControl.Checked = False
                optDepthControl.Checked = False
                optMemsControl.Checked = False
                optRheologyControl.Checked = True
            End If
            optRheologyControl.Visible = True
        End If

        ' Both application branches below overwrite this with "0"; it keeps this value only for
        ' any other application string.
        txtDACVoltage0.Text = Actuator.DACRefSetVolts

        ' The DAC channel numbering differs by application. In UMIS, text boxes 4 to 7 hold force
        ' offset, depth offset, reference and ramp. In IBIS/MFR they hold reference, force offset,
        ' depth offset and option offset. The number in brackets in each optCalDAC caption names
        ' the channel it calibrates.
        Select Case Setup.SoftwareApplication
            Case "UMIS"

                lblDAC0.Text = "0 Wave/Raster"
                lblDAC1.Text = "1 Line"
                lblDAC4.Text = "1 F Offset"
                lblDAC5.Text = "2 D Offset"
                lblDAC6.Text = "3 Reference"
                lblDAC7.Text = "4 Ramp (0-10V)"


                txtDACVoltage4.Text = ForceSensor.DACOffsetSetVolts
                txtDACVoltage5.Text = DepthSensor.DACOffsetSetVolts
                txtDACVoltage6.Text = Actuator.DACRefSetVolts
                ' The integer 0 is converted implicitly to the text "0".
                txtDACVoltage7.Text = 0

                txtDACVoltage0.Text = "0"
                txtDACVoltage2.Text = "0"

                optCalDAC0.Text = "F Reference (3)"
                optCalDAC1.Text = "F Offset (1)"
                optCalDAC2.Text = "D Offset (2)"
                ' UMIS has no option-offset channel, so the fourth calibration choice gets an
                ' empty caption.
                optCalDAC3.Text = ""

            Case "IBIS", "MFR"

                lblDAC0.Text = "0 Wave/Raster"
                lblDAC1.Text = "1 Line"
                lblDAC4.Text = "4 F Reference"
                lblDAC5.Text = "5 F Offset"
                lblDAC6.Text = "6 D Offset"
                lblDAC7.Text = "7 O Offset"

                txtDACVoltage4.Text = Actuator.DACRefSetVolts
                txtDACVoltage5.Text = ForceSensor.DACOffsetSetVolts
                txtDACVoltage6.Text = DepthSensor.DACOffsetSetVolts
                txtDACVoltage7.Text = OptionSensor.DACOffsetSetVolts

                txtDACVoltage0.Text = "0"
                txtDACVoltage2.Text = "0"

                optCalDAC0.Text = "F Reference (4)"
                optCalDAC1.Text = "F Offset (5)"
                optCalDAC2.Text = "D Offset (6)"
                optCalDAC3.Text = "O Offset (7)"

                ' The DH and DL port options are disabled for IBIS/MFR.
                optPortDH.Enabled = False
                optPortDL.Enabled = False
        End Select

        txtWaveAmplitude.Text = "50"
        ' A zero maximum frequency is replaced by 1 in the Test object itself, not only in the
        ' display, before the combo and the frequency choices are set up.
        If Test.OscillateMaxFrequency = 0 Then Test.OscillateMaxFrequency = 1
        cmbOscillateMaxFrequency.Text = Test.OscillateMaxFrequency

        SetupFrequencyChoices()


        cmbOscillateWaveType.Items.Add("Random")
        cmbOscillateWaveType.Items.Add("Sine")
        cmbOscillateWaveType.Items.Add("Sawtooth")
        cmbOscillateWaveType.Items.Add("Square")
        cmbOscillateWaveType.Items.Add("Triangle")
        cmbOscillateWaveType.Text = "Sine"

        optDAC0.Checked = True
        optNanoLine.Checked = True

        cmdWaveStop.Enabled = False

        ' This reads CalibratorPresent as it stood before this load, because it is forced to False
        ' further down.
        If State.CalibratorPresent Then
            fraCalibrator.Visible = True
        Else
            fraCalibrator.Visible = False
        End If


        ' Any switch value other than RangeMultiplierA is treated as range B. CheckRange is then
        ' called with False for the chosen multiplier.
        If OptionSensor.SensorInstalled Then
            fraLateralForce.Visible = True
            If OptionSensor.PresentRangeSwitch = OptionSensor.RangeMultiplierA Then
                optLateralRangeSwitchA.Checked = True
                optLateralRangeSwitchB.Checked = False
                OptionSensor.CheckRange("Option", OptionSensor.RangeMultiplierA, False)
            Else
                optLateralRangeSwitchA.Checked = False
                optLateralRangeSwitchB.Checked = True
                OptionSensor.CheckRange("Option", OptionSensor.RangeMultiplierB, False)
            End If

        Else
            fraLateralForce.Visible = False
        End If

        If TempSensor.SensorInstalled Then
            fraTemp.Visible = True
        Else
            fraTemp.Visible = False
        End If


        ' CHsignal holds the names of input channels 0 to 15; the trailing spaces pad the names to
        ' a common width. In UMIS, channel 8 is a plain channel on DB2000/5 and DB2000/10 I/O and
        ' "Force Unfiltered" otherwise.
        Select Case Setup.SoftwareApplication
            Case "UMIS"

                CHsignal(0) = "Depth Filtered  "
                CHsignal(1) = "Depth Unfiltered"
                CHsignal(2) = "Depth LVDT      "
                CHsignal(3) = "Force LVDT      "
                CHsignal(4) = "Depth/2         "
                CHsignal(5) = "Force/2         "
                CHsignal(6) = "Comp. Out       "

                CHsignal(7) = "Force Filtered"
                If Setup.IOBrand = "DB2000/5" Or Setup.IOBrand = "DB2000/10" Then
                    CHsignal(8) = "Channel  8"
                Else
                    CHsignal(8) = "Force Unfiltered"
                End If

                CHsignal(9) = "Channel  9"
                CHsignal(10) = "Channel 10"
                CHsignal(11) = "Channel 11"
                CHsignal(12) = "Channel 12"
                CHsignal(13) = "Channel 13"
                CHsignal(14) = "Channel 14"
                CHsignal(15) = "Lateral Force"

            Case "IBIS", "MFR"

                CHsignal(0) = "Depth (Sensor)    "
                CHsignal(1) = "Depth (Unfiltered)"
                CHsignal(2) = "Depth (Filtered)  "
                CHsignal(3) = "Force (Sensor)    "
                CHsignal(4) = "Force (Unfiltered)"
                CHsignal(5) = "Force (Filtered)  "
                CHsignal(6) = "Comparator        "
                CHsignal(7) = "Driver Volts      "
                CHsignal(8) = "Channel  8"
                CHsignal(9) = "Channel  9"
                CHsignal(10) = "Channel 10"
                ' In IBIS/MFR, channels 11 and 12 are named after the AE and temperature sensors
                ' only when those sensors are installed.
                If AESensor.SensorInstalled Then
                    CHsignal(11) = "AE Sensor"
                Else
                    CHsignal(11) = "Channel 11"
                End If
                If TempSensor.SensorInstalled Then
                    CHsignal(12) = "Temperature"
                Else
                    CHsignal(12) = "Channel 12"
                End If
                CHsignal(13) = "Option (Filtered)"
                CHsignal(14) = "Option (Unfiltered)"
                CHsignal(15) = "Option (Sensor)"

        End Select

        ' The CheckedChanged handler ignores this change because IsInitializing is True, so port A
        ' is initialised explicitly once here.
        optPortA.Checked = True
        InitialisePort("A")

        Select Case Setup.SoftwareApplication
            Case "UMIS"

            Case "IBIS", "MFR"

                ' When the driver is "Running", chk1 mirrors DriverCommandLogic; otherwise it
                ' shows the inverse. For example, with logic False, chk1 is unchecked while
                ' running and checked while stopped.
                If Actuator.DriverStatus = "Running" Then
                    If Actuator.DriverCommandLogic Then
                        chk1.Checked = True
                    Else
                        chk1.Checked = False
                    End If
                Else
                    If Actuator.DriverCommandLogic Then
                        chk1.Checked = False
                    Else
                        chk1.Checked = True
                    End If
                End If
                optPortA.Checked = True
        End Select


        ' The start force is ten times the stability force; for example, 0.5 gives "5".
        txtSetForceFrom.Text = 10 * Setup.StabilityForce

        optCounter0.Checked = True

        cmbFReference.Items.Add("T")
        cmbFReference.Items.Add("Z")
        cmbFReference.Items.Add("C")
        ' Setting Text after adding T, Z and C selects the stored reference letter when it is one
        ' of them.
        cmbFReference.Text = Test.AcquisitionFReference

        cmbDReference.Items.Add("T")
        cmbDReference.Items.Add("Z")
        cmbDReference.Items.Add("C")
        cmbDReference.Text = Test.AcquisitionDReference

        ' With continuous mode off, the delay and character-wait boxes are disabled.
        chkContinuous.Checked = False
        txtCharWait.Enabled = False
        txtDelay.Enabled = False
        txtDelay.Text = "1"
        txtCharWait.Text = ""
        txtCommand.Text = ""

        ' Both branches assign False, so CalibratorPresent is always False at this point whatever
        ' the stage controller is.
        If AxisParameters(1).StageController = "PI" Or AxisParameters(1).StageController = "Serial" Then
            State.CalibratorPresent = False
        Else
            State.CalibratorPresent = False
        End If

        cmbCalibrator.Items.Add("(None)")
        cmbCalibrator.Items.Add("Mettler")
        cmbCalibrator.Items.Add("Sartorius")
        cmbCalibrator.Items.Add("Depth")
        cmbCalibrator.Items.Add("Keithley")
        cmbCalibrator.Items.Add("Serial Port")

        ' The saved calibrator type is put in the combo before CheckCalibrator runs.
        cmbCalibrator.Text = Setup.CalibratorType

        CheckCalibrator()

        chkDACCalibration.Text = "DAC Calibration: "

        ' These use the same format as the reset handler, so a reset and a reload display the
        ' factors identically.
        lblCalRamp.Text = VB6.Format(Actuator.DACRefCalFactor1, "##0.000") & ", " & VB6.Format(Actuator.DACRefCalFactor0, "##0.000")
        lblCalForceOffset.Text = VB6.Format(ForceSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(ForceSensor.DACOffsetCalFactorIntercept, "##0.000")
        lblCalDepthOffset.Text = VB6.Format(DepthSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(DepthSensor.DACOffsetCalFactorIntercept, "##0.000")
        lblCalOptionOffset.Text = VB6.Format(OptionSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(OptionSensor.DACOffsetCalFactorIntercept, "##0.000")

        ' The allowed voltage limits are divided by the current range multiplier; for example, an
        ' upper limit of 9 V with a range switch of 3 is drawn at 3 V.
        UsrDepthProgress.SetProgress(10, DepthSensor.VoltsSensor, -10, DepthSensor.AllowedLowerLimitVolts / DepthSensor.PresentRangeSwitch, DepthSensor.AllowedUpperLimitVolts / DepthSensor.PresentRangeSwitch, False)
        UsrForceProgress.SetProgress(10, ForceSensor.VoltsSensor, -10, ForceSensor.AllowedLowerLimitVolts / ForceSensor.PresentRangeSwitch, ForceSensor.AllowedUpperLimitVolts / ForceSensor.PresentRangeSwitch, False)

        lblDepthSensorCaption.Text = "Voltage should increase when indenter is pushed downwards."
        lblForceSensorCaption.Text = "Voltage should decrease when indenter is pushed downwards."

        ' The timer gets its interval now but is enabled only after IsInitializing is cleared, so
        ' no tick runs against a half-built form.
        tmrDiagnostics.Interval = Setup.MainMenuTimerInterval

        optPlotComparator.Checked = True

        cmdClose.Enabled = True
        cmdCounterStart.Enabled = True
        cmdCounterStop.Enabled = False

        IsInitializing = False
        tmrDiagnostics.Enabled = True
        Me.Show()

    End Sub
    ''' <summary>
    ''' Changing the selection raises CheckedChanged on both A and B. Testing eventSender.Checked
    ''' lets only the newly checked button act, so CheckRange runs once with True for the chosen
    ''' multiplier. eventSender is an Object, so .Checked is resolved at run time.
    ''' </summary>
    Private Sub optLateralRangeSwitchA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLateralRangeSwitchA.CheckedChanged
        If Not IsInitializing Then
            If eventSender.Checked Then
                If optLateralRangeSwitchA.Checked Then
                    OptionSensor.CheckRange("Option", OptionSensor.RangeMultiplierA, True)
                Else
                    OptionSensor.CheckRange("Option", OptionSensor.RangeMultiplierB, True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This mirrors the A handler; when B becomes checked, range multiplier B is applied.
    ''' </summary>
    Private Sub optLateralRangeSwitchB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLateralRangeSwitchB.CheckedChanged
        If Not IsInitializing Then
            If eventSender.Checked Then
                If optLateralRangeSwitchB.Checked Then
                    OptionSensor.CheckRange("Option", OptionSensor.RangeMultiplierB, True)
                Else
                    OptionSensor.CheckRange("Option", OptionSensor.RangeMultiplierA, True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' As with the range buttons, only the button becoming checked initialises its port, and
    ''' nothing happens during load.
    ''' </summary>
    Private Sub optPortA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPortA.CheckedChanged
        If Not IsInitializing Then
            If eventSender.Checked Then
                InitialisePort("A")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Port B is read rather than initialised.
    ''' </summary>
    Private Sub optPortB_Click()
        Call ReadPort()
    End Sub
    Private Sub optPortC_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPortC.CheckedChanged
        If Not IsInitializing Then
            If eventSender.Checked Then
                InitialisePort("C")
            End If
        End If
    End Sub
    Private Sub optPortDH_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPortDH.CheckedChanged
        If Not IsInitializing Then
            If eventSender.Checked Then
                InitialisePort("DH")
            End If
        End If
    End Sub
    Private Sub optPortDL_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPortDL.CheckedChanged
        If Not IsInitializing Then
            If eventSender.Checked Then
                InitialisePort("DL")
            End If
        End If
    End Sub
End Class
