' Runs the diagnostics form's DAC calibration and compliance checks, and its shutdown path. The
' Start handler first stops the diagnostics and instrument timers. For each chosen DAC it saves
' that DAC's slope and intercept, puts 1 and 0 in their place, and steps the DAC through integer
' set points. At each point it takes a reading from the calibrator or a typed voltmeter value,
' then fits a line through the pairs and keeps or restores the factors depending on the user's
' answer. A force-compliance step divides a displacement-scaled force reading by the present force
' value. The close button, FormClosing and QueryUnload handlers share the shutdown steps, and the
' main menu's Diagnostics button is re-enabled at the end.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmDiagnostics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Work runs in a fixed order: the timers and the Start button are turned off, then the checked
    ''' DAC sweeps run, then compliance, and the timers and button come back on at the end.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
        Dim iIndex As Integer
        Dim ReadScaled(,) As Object
        Dim DataCounter As Single
        Dim CalFactor1 As Single
        Dim CalFactor0 As Single
        Dim CalFactor() As Single
        ' An Object so it can hold either the calibrator reading turned into text or the InputBox
        ' string; an empty string is what ends a sweep.
        Dim Answer As Object
        Dim BoundsLower As Integer
        Dim BoundsUpper As Integer
        ' SetPoint stays 0 and is only passed through to LinearRegression.
        Dim SetPoint As Single
        Dim DisplayText As String
        Dim DisplayStyle As Integer
        Dim DisplayTitle As String
        Dim ReadComplianceV1 As Single
        Dim ReadComplianceV2 As Single
        Dim CalCompliance As Single
        'Set a timer - stop the diagnostics timer.
        cmdStart.Enabled = False
        tmrDiagnostics.Enabled = False 'To prevent response errors from GPIB.
        Call InstrumentTimer("Disabled")
        ' Three rows by twenty columns. Row 0 holds readings and row 1 set volts. Points go in
        ' columns 1 up to 19, and this code leaves column 0 unwritten, so a sweep holds at most 19
        ' points at this size.
        ReDim ReadScaled(2, 19)
        'Ramp-and-Ref DAC Calibration and Verification
        If chkDACCalibration.Checked Then
            SetPoint = 0
            'Verify we're calibrating the RAMP/REF DAC - we need this DAC calibrated
            ' in order to calibrate the OFFSET DACs.
            If optCalDAC0.Checked Then 'Ramp-and-Ref DAC
                'Disable the calibration for the time being.
                CalFactor1 = Actuator.DACRefCalFactor1
                ' The old pair is kept so Cancel can restore it, and the sweep then runs with
                ' slope 1 and intercept 0 in place.
                CalFactor0 = Actuator.DACRefCalFactor0
                Actuator.DACRefCalFactor1 = 1
                Actuator.DACRefCalFactor0 = 0
                ForceSensor.DACSetOff(0)
                DepthSensor.DACSetOff(0)
                DataCounter = 0
                DisplayText = "Connect Voltmeter to TP27 (REF DAC) and press Enter to continue."
                DisplayStyle = 0
                DisplayTitle = "Attention"
                Call DisplayMessage(DisplayText, DisplayStyle, DisplayTitle)
                ' Assigning to an Integer rounds the product. For example, with IORefVolts at 9,
                ' -7.65 and 7.65 become -8 and 8, so the loop below steps -8 to 8 and takes 17
                ' points.
                BoundsLower = Setup.IORefVolts * -0.85
                BoundsUpper = Setup.IORefVolts * 0.85
                For iIndex = BoundsLower To BoundsUpper
                    Actuator.DACSetRef(iIndex)
                    ' Gives the DAC output time to settle before it is read.
                    Call Wait(1)
                    'INPUT routine here to read the voltmeter.
                    If State.CalibratorPresent Then
                        ' With a calibrator the reading is taken automatically and turned into
                        ' text; otherwise the user types it.
                        Answer = CStr(ReadKeithleyCalibrator())
                    Else
                        Answer = InputBox("Set to " & VB6.Format(iIndex, "0") & " of 9V. Enter TP27 Voltmeter Reading: ", "RAMP/REF DAC Calibration ", "")
                    End If
                    ' Cancel or an empty entry stops the sweep and keeps the points already taken.
                    ' Val turns a non-numeric entry into 0, which is stored as a point and does
                    ' not end the sweep.
                    If Answer = "" Then
                        Exit For
                    Else
                        'The values stored are SetValue, ReadValue
                        ReadScaled(1, DataCounter + 1) = Actuator.DACRefSetVolts 'SetPoint
                        ReadScaled(0, DataCounter + 1) = Val(Answer) 'ReadValue
                        If State.CalibratorPresent Then
                            ' Progress is shown as point number over UBound(ReadScaled, 2), which
                            ' is 19 while the array is at full size.
                            ShowProgress((0), (DataCounter + 1), (UBound(ReadScaled, 2)), 0, 0, "DAC Calibration", "Data point " & DataCounter + 1 & vbNewLine & "Set point: " & VB6.Format(ReadScaled(1, DataCounter + 1), "###0.000") & ", Reading: " & VB6.Format(ReadScaled(0, DataCounter + 1), "###0.000"), "", False)
                        End If
                        ' DataCounter is both the count of stored points and the last filled
                        ' column.
                        DataCounter = DataCounter + 1
                    End If
                Next iIndex
                ' Only the columns of points taken are fitted; unfilled columns would count as (0, 0).
                ReDim Preserve ReadScaled(2, DataCounter)
                ' After the fit, CalFactor(1) holds the slope and CalFactor(0) the intercept, as
                ' the confirmation text labels them.
                ReDim CalFactor(1)
                DisplayTitle = "(None)"
                Call LinearRegression(ReadScaled, CalFactor, SetPoint, DisplayTitle)
                'Load the Ramp-and-Ref calibration factors.
                ReDim CalFactor(1)
                DisplayTitle = "(None)"
                Call LinearRegression(ReadScaled, CalFactor, SetPoint, DisplayTitle)
                ' The slope shows five decimals and the intercept four; a slope of 1.002 and an
                ' intercept of -0.0153 read "Slope: 1.00200 Intercept: -0.0153".
                DisplayTitle = "New Calibration: Slope: " & VB6.Format(CalFactor(1), "###0.00000") & " Intercept: " & VB6.Format(CalFactor(0), "###0.0000") & vbNewLine & "Press OK to save, or cancel to discard."
                DisplayStyle = 1
                DisplayText = "Ramp/Ref DAC Calibration"
                ' Only OK installs the fitted pair. Any other answer puts the saved pair back, so
                ' the DAC is never left with 1 and 0.
                If DisplayMessage(DisplayTitle, DisplayStyle, DisplayText) = vbOK Then
                    Actuator.DACRefCalFactor1 = CalFactor(1)
                    Actuator.DACRefCalFactor0 = CalFactor(0)
                    Actuator.DACRefCalFactor1 = CalFactor(1)
                    Actuator.DACRefCalFactor0 = CalFactor(0)
                Else
                    Actuator.DACRefCalFactor1 = CalFactor1
                    Actuator.DACRefCalFactor0 = CalFactor0
                End If
                ' Sets the reference DAC from IORefVolts, the force offset target factor and the
                ' ramp adjustment factor, plus the intercept now in effect. Each offset sweep
                ' starts from this same expression.
                Actuator.DACSetRef(-Setup.IORefVolts * ForceSensor.DACOffTargetFactor * Actuator.DACRefAdjustmentFactor + Actuator.DACRefCalFactor0)
                ' When the calibrator path was used, ShowProgress is called with zero counts and
                ' empty text after the sweep.
                If State.CalibratorPresent Then ShowProgress((0), (0), (0), 0, 0, "", "", "", False)
            End If
            'Force Sensor Offset A Calibration
            If optCalDAC1.Checked Then
                ' The blocks run in this order, so when more than one option is checked, the
                ' Ramp/Ref factors are settled before the offset sweeps use DACRefCalFactor0.
                CalFactor1 = ForceSensor.DACOffsetCalFactorSlope
                CalFactor0 = ForceSensor.DACOffsetCalFactorIntercept
                ForceSensor.DACOffsetCalFactorSlope = 1
                ForceSensor.DACOffsetCalFactorIntercept = 0
                DataCounter = 0
                ' The reference DAC and both offset DACs are put at their starting levels before
                ' the force offset sweep begins.
                Actuator.DACSetRef(-Setup.IORefVolts * ForceSensor.DACOffTargetFactor * Actuator.DACRefAdjustmentFactor + Actuator.DACRefCalFactor0)
                ForceSensor.DACSetOff(0)
                DepthSensor.DACSetOff(0)
                ' From here on, DisplayTitle holds the message body and DisplayText the caption,
                ' which is the reverse of the first prompt. They are passed in swapped positions,
                ' so the dialog still shows the body as text.
                DisplayTitle = "Connect Voltmeter to TP21F (Force Offset DAC) and press Enter to continue."
                DisplayStyle = 0
                DisplayText = "Attention"
                Call DisplayMessage(DisplayTitle, DisplayStyle, DisplayText)
                'Reduce the range of set points
                BoundsLower = Setup.IORefVolts * -0.9
                BoundsUpper = Setup.IORefVolts * 0.9
                For iIndex = BoundsLower To BoundsUpper
                    ForceSensor.DACSetOff(iIndex)
                    ' A shorter settling pause than the reference sweep uses.
                    Call Wait(0.5)
                    If State.CalibratorPresent Then 'calibrator present
                        Answer = CStr(ReadKeithleyCalibrator())
                    Else
                        Answer = InputBox("Set to " & VB6.Format(iIndex, "0") & " of 9V. Enter TP21F Voltmeter Reading: ", "FORCE OFFSET DAC Calibration ", "")
                    End If
                    If Answer = "" Then
                        Exit For
                    Else
                        'The values stored are SetValue, ReadValue
                        ReadScaled(1, DataCounter + 1) = ForceSensor.DACOffsetSetVolts  'SetPoint
                        ReadScaled(0, DataCounter + 1) = Val(Answer) 'ReadValue
                        If State.CalibratorPresent Then
                            ShowProgress((0), (DataCounter + 1), (UBound(ReadScaled, 2)), 0, 0, "DAC Calibration", "Data point " & DataCounter + 1 & vbNewLine & "Set point: " & VB6.Format(ReadScaled(1, DataCounter + 1), "###0.000") & ", Reading: " & VB6.Format(ReadScaled(0, DataCounter + 1), "###0.000"), "", False)
                        End If
                        DataCounter = DataCounter + 1
                    End If
                Next iIndex
                ReDim Preserve ReadScaled(2, DataCounter)
                ReDim CalFactor(1)
                DisplayTitle = "(None)"
                Call LinearRegression(ReadScaled, CalFactor, SetPoint, DisplayTitle)
                DisplayTitle = "New Calibration: Slope: " & VB6.Format(CalFactor(1), "###0.00000") & " Intercept: " & VB6.Format(CalFactor(0), "###0.0000") & vbNewLine & "Press OK to save, or cancel to discard."
                DisplayStyle = 1
                DisplayText = "Force Offset DAC Calibration"
                ' As with the reference DAC, OK keeps the fitted pair and any other answer
                ' restores the saved pair.
                If DisplayMessage(DisplayTitle, DisplayStyle, DisplayText) = vbOK Then 'Per the charts.
                    ForceSensor.DACOffsetCalFactorSlope = CalFactor(1)
                    ForceSensor.DACOffsetCalFactorIntercept = CalFactor(0)
                Else
                    ForceSensor.DACOffsetCalFactorSlope = CalFactor1
                    ForceSensor.DACOffsetCalFactorIntercept = CalFactor0
                End If
                ' The force offset DAC goes back to 0 after the sweep, whatever the user chose.
                ForceSensor.DACSetOff(0)
                If State.CalibratorPresent Then ShowProgress((0), (0), (0), 0, 0, "", "", "", False)
            End If
            ' Disp Position Sensor Offset Calibration
            If optCalDAC2.Checked Then 'Depth Sensor Offset
                ' The depth offset block follows the force block step for step, using
                ' DepthSensor's pair and test point TP21D.
                CalFactor1 = DepthSensor.DACOffsetCalFactorSlope
                CalFactor0 = DepthSensor.DACOffsetCalFactorIntercept
                DepthSensor.DACOffsetCalFactorSlope = 1
                DepthSensor.DACOffsetCalFactorIntercept = 0
                DataCounter = 0
                Actuator.DACSetRef(-Setup.IORefVolts * ForceSensor.DACOffTargetFactor * Actuator.DACRefAdjustmentFactor + Actuator.DACRefCalFactor0)
                ForceSensor.DACSetOff(0)
                DepthSensor.DACSetOff(0)
                DisplayTitle = "Connect Voltmeter to TP21D (Depth Offset DAC) and press Enter to continue."
                DisplayStyle = 0
                DisplayText = "Attention"
                Call DisplayMessage(DisplayTitle, DisplayStyle, DisplayText)
                'Reduce the range of set points
                BoundsLower = Setup.IORefVolts * -0.9
                BoundsUpper = Setup.IORefVolts * 0.9
                For iIndex = BoundsLower To BoundsUpper
                    DepthSensor.DACSetOff(iIndex)
                    Call Wait(0.5)
                    'INPUT routine here to read the voltmeter.
                    If State.CalibratorPresent Then 'calibrator present
                        Answer = CStr(ReadKeithleyCalibrator())
                    Else
                        Answer = InputBox("Set to " & VB6.Format(iIndex, "0") & " of 9V. Enter TP21D Voltmeter Reading: ", "DEPTH OFFSET DAC Calibration ", "")
                    End If
                    If Answer = "" Then
                        Exit For
                    Else
                        'The values stored are SetValue, ReadValue
                        ReadScaled(1, DataCounter + 1) = DepthSensor.DACOffsetSetVolts  'SetPoint
                        ' Val stores 0 for a non-numeric typed entry; only an empty answer ends
                        ' the sweep.
                        ReadScaled(0, DataCounter + 1) = Val(Answer) 'ReadValue
                        If State.CalibratorPresent Then
                            ShowProgress((0), (DataCounter + 1), (UBound(ReadScaled, 2)), 0, 0, "DAC Calibration", "Data point " & DataCounter + 1 & vbNewLine & "Set point: " & VB6.Format(ReadScaled(1, DataCounter + 1), "###0.000") & ", Reading: " & VB6.Format(ReadScaled(0, DataCounter + 1), "###0.000"), "", False)
                        End If
                        DataCounter = DataCounter + 1
                    End If
                Next iIndex
                ReDim Preserve ReadScaled(2, DataCounter)
                ReDim CalFactor(1)
                DisplayTitle = "(None)"
                Call LinearRegression(ReadScaled, CalFactor, SetPoint, DisplayTitle)
                DisplayTitle = "New Calibration: Slope: " & VB6.Format(CalFactor(1), "###0.00000") & " Intercept: " & VB6.Format(CalFactor(0), "###0.0000") & vbNewLine & "Press OK to save, or cancel to discard."
                DisplayStyle = 1
                DisplayText = "Depth Offset DAC Calibration"
                If DisplayMessage(DisplayTitle, DisplayStyle, DisplayText) = vbOK Then 'Per the charts.
                    DepthSensor.DACOffsetCalFactorSlope = CalFactor(1)
                    DepthSensor.DACOffsetCalFactorIntercept = CalFactor(0)
                Else
                    DepthSensor.DACOffsetCalFactorSlope = CalFactor1
                    DepthSensor.DACOffsetCalFactorIntercept = CalFactor0
                End If
                ' The depth offset DAC goes back to 0 whichever pair was kept.
                DepthSensor.DACSetOff(0)
            End If
            ' Runs only when option 3 is checked and the application is "IBIS" or "MFR"; for any
            ' other application this option does nothing and shows no message.
            If optCalDAC3.Checked And (Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR") Then 'Option A and Option B Depth Sensor Offset
                CalFactor1 = OptionSensor.DACOffsetCalFactorSlope
                CalFactor0 = OptionSensor.DACOffsetCalFactorIntercept
                OptionSensor.DACOffsetCalFactorSlope = 1
                OptionSensor.DACOffsetCalFactorIntercept = 0
                DataCounter = 0
                ' The reference DAC and the force and depth offsets are set first; the option DAC
                ' itself is stepped inside the loop.
                Actuator.DACSetRef(-Setup.IORefVolts * ForceSensor.DACOffTargetFactor * Actuator.DACRefAdjustmentFactor + Actuator.DACRefCalFactor0)
                ForceSensor.DACSetOff(0)
                DepthSensor.DACSetOff(0)
                DisplayTitle = "Connect Voltmeter to TP21O (Option DAC) and press Enter to continue."
                DisplayStyle = 0
                DisplayText = "Attention"
                Call DisplayMessage(DisplayTitle, DisplayStyle, DisplayText)
                'Reduce the range of set points
                BoundsLower = Setup.IORefVolts * -0.9
                BoundsUpper = Setup.IORefVolts * 0.9
                For iIndex = BoundsLower To BoundsUpper
                    OptionSensor.DACSetOff(iIndex)
                    Call Wait(0.5)
                    'INPUT routine here to read the voltmeter.
                    If State.CalibratorPresent Then 'calibrator present
                        Answer = CStr(ReadKeithleyCalibrator())
                    Else
                        Answer = InputBox("Set to " & VB6.Format(iIndex, "0") & " of 9V. Enter TP21O Voltmeter Reading: ", "Option DAC Calibration ", "")
                    End If
                    If Answer = "" Then
                        Exit For
                    Else
                        'The values stored are SetValue, ReadValue
                        ReadScaled(1, DataCounter + 1) = OptionSensor.DACOffsetSetVolts 'SetPoint
                        ReadScaled(0, DataCounter + 1) = Val(Answer) 'ReadValue
                        If State.CalibratorPresent Then
                            ShowProgress((0), (DataCounter + 1), (UBound(ReadScaled, 2)), 0, 0, "DAC Calibration", "Data point " & DataCounter + 1 & vbNewLine & "Set point: " & VB6.Format(ReadScaled(1, DataCounter + 1), "###0.000") & ", Reading: " & VB6.Format(ReadScaled(0, DataCounter + 1), "###0.000"), "", False)
                        End If
                        DataCounter = DataCounter + 1
                    End If
                Next iIndex
                ReDim Preserve ReadScaled(2, DataCounter)
                ReDim CalFactor(1)
                DisplayTitle = "(None)"
                Call LinearRegression(ReadScaled, CalFactor, SetPoint, DisplayTitle)
                DisplayTitle = "New Calibration: Slope: " & VB6.Format(CalFactor(1), "###0.00000") & " Intercept: " & VB6.Format(CalFactor(0), "###0.0000") & vbNewLine & "Press OK to save, or cancel to discard."
                DisplayStyle = 1
                DisplayText = "Depth Offset DAC Calibration"
                ' OK installs the fitted OptionSensor pair; any other answer restores the saved
                ' one.
                If DisplayMessage(DisplayTitle, DisplayStyle, DisplayText) = vbOK Then 'Per the charts.
                    OptionSensor.DACOffsetCalFactorSlope = CalFactor(1)
                    OptionSensor.DACOffsetCalFactorIntercept = CalFactor(0)
                Else
                    OptionSensor.DACOffsetCalFactorSlope = CalFactor1
                    OptionSensor.DACOffsetCalFactorIntercept = CalFactor0
                End If
                OptionSensor.DACSetOff(0)
            End If
            ' Slope and intercept are shown to three decimals for the ramp, force and depth DACs.
            ' These labels are refreshed even after a cancelled sweep, so they show the pair now
            ' in effect.
            lblCalRamp.Text = VB6.Format(Actuator.DACRefCalFactor1, "##0.000") & ", " & VB6.Format(Actuator.DACRefCalFactor0, "##0.000")
            lblCalForceOffset.Text = VB6.Format(ForceSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(ForceSensor.DACOffsetCalFactorIntercept, "##0.000")
            lblCalDepthOffset.Text = VB6.Format(DepthSensor.DACOffsetCalFactorSlope, "##0.000") & ", " & VB6.Format(DepthSensor.DACOffsetCalFactorIntercept, "##0.000")
            ' When the calibrator was used, the progress display gets one last call with empty
            ' values after all sweeps.
            If State.CalibratorPresent Then ShowProgress((0), (0), (0), 0, 0, "", "", "", False)
        End If
        'Perform compliance calibration here
        If chkForceCompliance.Checked Then
            ReadComplianceV1 = ForceSensor.ReadStaticValue()
            ' The force channel voltage is converted with the force zero, and scaled by the force
            ' range switch times the depth sensor's range and gain, giving a value in the
            ' micrometre units the label shows.
            ReadComplianceV2 = VoltsToData(ReadComplianceV1, 1, ForceSensor.VoltsSensorZero, ForceSensor.PresentRangeSwitch * DepthSensor.SensorRange * DepthSensor.ChannelAmpGain)
            ' The ratio is displacement per force. For example, 2.5 um over 50 mN gives 0.050
            ' um/mN. A zero force reports 0 instead of an infinite or undefined ratio.
            If ForceSensor.ValuePresent <> 0 Then
                CalCompliance = ReadComplianceV2 / ForceSensor.ValuePresent
            Else 'divide by 0
                CalCompliance = 0
            End If
            lblForceSensorComplianceReadings.Text = VB6.Format(ReadComplianceV2, "###0.000 um") & " " & VB6.Format(ForceSensor.ValuePresent, "###0.000 mN")
            lblForceSensorCompliance.Text = VB6.Format(CalCompliance, "###0.000 um/mN")
        End If
        ' The timers and the Start button come back on only after both optional steps have
        ' finished.
        tmrDiagnostics.Enabled = True
        Call InstrumentTimer("Enabled")
        cmdStart.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes at once if DriverStatus is "Stopped". Otherwise it asks first, and Cancel leaves the
    ''' form open and the actuator as it was.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        If Actuator.DriverStatus <> "Stopped" Then
            If DisplayMessage("Actuator is still activated." & vbNewLine & "Continue with close?", 1, "Caution") = vbOK Then Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Tares the option sensor using the "Direct" mode string and fixed arguments.
    ''' </summary>
    Private Sub cmdScratchZero_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScratchZero.Click
        OptionSensor.Tare("Direct", "", 0, False)
    End Sub

    ''' <summary>
    ''' Cancel is read from the event and written back unchanged, so closing goes ahead.
    ''' </summary>
    Private Sub frmDiagnostics_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' The diagnostics timer is stopped before anything is torn down.
        tmrDiagnostics.Enabled = False
        If Plot0.Visible Then Plot0.Visible = False
        If frmData.Visible Then frmData.Visible = False
        ' The shared cancel flag is cleared each time this form closes.
        gblProcessCancelled = False
        ' The Then branch is empty on purpose. The ramp is stopped only when none of the forms
        ' named Controller, Static or Dynamic is open; otherwise it keeps running.
        If FormOpen("Controller") Or FormOpen("Static") Or FormOpen("Dynamic") Then
        Else
            Actuator.RampStop()
        End If
        If AESensor.SensorInstalled Then
            AESensor.CounterStop()
        End If
        ' Control goes back to the main menu, whose Diagnostics button is re-enabled and given
        ' focus.
        frmMainMenu.cmdDiagnostics.Enabled = True
        frmMainMenu.cmdDiagnostics.Focus()
        ' The main menu's serial port is closed unless axis 1's stage controller is "PI" or
        ' "Serial"; in those two cases it stays open.
        If (AxisParameters(1).StageController <> "PI" And AxisParameters(1).StageController <> "Serial") Then
            If frmMainMenu.SerialPort1.IsOpen Then
                frmMainMenu.SerialPort1.Close()
            End If
        End If
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Has no Handles clause. When called, it runs the close-button logic, including the
    ''' running-actuator prompt, and leaves its CANCEL and UnloadMode arguments untouched.
    ''' </summary>
    Private Sub frmDiagnostics_QueryUnload(ByRef CANCEL As Short, ByRef UnloadMode As Short)
        Call cmdClose_Click(cmdClose, New System.EventArgs())
    End Sub
End Class
