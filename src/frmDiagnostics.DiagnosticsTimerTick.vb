' Refreshes the diagnostics form from live instrument state on each tick of its timer. The force
' and depth readings, their range labels and colours, the lateral force, the temperature and the
' high-voltage text are updated on every tick. Further work depends on the selected tab: DAC
' voltages and a rolling time plot on tab 0, a 16-channel voltage table on tab 1, sensor voltage
' bars and a counter on tab 2, and control-line and limit-switch indicators on tab 3. Data comes
' from shared objects such as ForceSensor, DepthSensor, Actuator and State, and from the shared
' plot buffer garrTimeData, which is kept between ticks.
Imports System.Math
Imports NationalInstruments.DAQmx
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmDiagnostics
    Inherits System.Windows.Forms.Form

    Private Sub tmrDiagnostics_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrDiagnostics.Tick
        ' Loop index for the 16-row channel table on tab 1.
        Dim ctr As Integer

        ' The whole refresh runs only while the main menu's instrument timer is enabled; otherwise
        ' every label keeps its last text and colour.
        If frmMainMenu.tmrInstrument.Enabled Then
            ' CHECK INSTRUMENT STATUS

            If ForceSensor.PresentRange >= 2.5 * 1000 Then
                ' Force values appear to be held in mN. Once the range is 2500 mN or more, the
                ' value is always shown in N. The inner Format gives three decimals and the nine
                ' "@" placeholders right-align the text to nine characters, so 1500 becomes "
                ' 1.500 N ".
                lblCurrentForce.Text = VB6.Format(VB6.Format(CSng(ForceSensor.ValuePresent / 1000), "###0.000"), "@@@@@@@@@") & " N "
            Else
                ' On smaller ranges, N is used only above 1000 mN. Any value of 1000 or below,
                ' including large negative values, falls through to mN with four decimals, so 250
                ' becomes " 250.0000 mN ".
                If ForceSensor.ValuePresent > 1 * 1000 Then
                    lblCurrentForce.Text = VB6.Format(VB6.Format(CSng(ForceSensor.ValuePresent / 1000), "###0.000"), "@@@@@@@@@") & " N "
                Else
                    lblCurrentForce.Text = VB6.Format(VB6.Format(ForceSensor.ValuePresent, "###0.0000"), "@@@@@@@@@") & " mN "
                End If
            End If

            ' A depth past the sensor range drops to two decimals so the larger number still fits
            ' the nine-character field. For example, 12345.678 becomes " 12345.68 um ".
            If DepthSensor.ValuePresent > DepthSensor.SensorRange Then
                lblCurrentDepth.Text = VB6.Format(VB6.Format(DepthSensor.ValuePresent, "###0.00"), "@@@@@@@@@") & " um "
            Else
                lblCurrentDepth.Text = VB6.Format(VB6.Format(DepthSensor.ValuePresent, "###0.0000"), "@@@@@@@@@") & " um "
            End If

            If Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR" Then
                ' Shows the driver output scaled by its gain, rounded to whole volts. For example,
                ' 2.5 V times a gain of 40 gives "HV:100V".
                lblHV.Text = "HV:" & VB6.Format(CSng(Actuator.DriverVolts * Actuator.DriverGain), "##0V")
            End If

            Select Case Setup.SoftwareApplication
                Case "UMIS"

                    ' The high-range box is ticked exactly when the current range switch equals
                    ' multiplier B; any other value clears it.
                    If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB Then
                        chkForceRangeHigh.Checked = True
                    Else
                        chkForceRangeHigh.Checked = False
                    End If

                    If DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierB Then
                        chkDepthRangeHigh.Checked = True
                    Else
                        chkDepthRangeHigh.Checked = False
                    End If

                ' IBIS and MFR have no range checkboxes to update here.
                Case "IBIS", "MFR"

            End Select


            ' The depth label's colour encodes the range state: red for Under or Over, magenta for
            ' Direct, black for Range A, dark red for Range B and dark grey for anything else.
            Select Case DepthSensor.PresentRangeLabel

                Case "Under"
                    lblCurrentDepth.ForeColor = System.Drawing.Color.Red
                    lblDepthRange.Text = "<" & VB6.Format(DepthSensor.PresentRange, "###0 um")
                Case "Over"
                    lblCurrentDepth.ForeColor = System.Drawing.Color.Red
                    ' For Over, the shown limit is the present range scaled by multiplier B, so a
                    ' range of 100 with a multiplier of 10 reads ">1000 um".
                    lblDepthRange.Text = ">" & VB6.Format(DepthSensor.PresentRange * DepthSensor.RangeMultiplierB, "###0 um")

                Case "Direct"
                    lblCurrentDepth.ForeColor = System.Drawing.Color.Magenta
                    lblDepthRange.Text = DepthSensor.PresentRangeLabel
                Case "Range A"
                    lblCurrentDepth.ForeColor = System.Drawing.Color.Black
                    ' The acquisition reference picks how the span is written: "T" as a negative
                    ' full range, "C" as a positive full range, and "Z" as a span centred on zero.
                    ' With a range of 500, "Z" gives "-250 to 250 um".
                    Select Case Test.AcquisitionDReference
                        Case "T"
                            lblDepthRange.Text = VB6.Format(-1 * DepthSensor.PresentRange, "###0 um")
                        Case "C"
                            lblDepthRange.Text = VB6.Format(DepthSensor.PresentRange, "###0 um")
                        Case "Z"
                            lblDepthRange.Text = VB6.Format(-1 * DepthSensor.PresentRange / 2, "###0 to ") & VB6.Format(DepthSensor.PresentRange / 2, "###0 um")
                        Case Else
                            lblDepthRange.Text = DepthSensor.PresentRangeLabel
                    End Select

                Case "Range B"
                    lblCurrentDepth.ForeColor = System.Drawing.Color.DarkRed
                    Select Case Test.AcquisitionDReference
                        Case "T"
                            lblDepthRange.Text = VB6.Format(-1 * DepthSensor.PresentRange, "###0 um")
                        Case "C"
                            lblDepthRange.Text = VB6.Format(DepthSensor.PresentRange, "###0 um")
                        Case "Z"
                            lblDepthRange.Text = VB6.Format(-1 * DepthSensor.PresentRange / 2, "###0 to ") & VB6.Format(DepthSensor.PresentRange / 2, "###0 um")
                        Case Else
                            lblDepthRange.Text = DepthSensor.PresentRangeLabel
                    End Select
                Case Else
                    lblCurrentDepth.ForeColor = System.Drawing.Color.DarkGray
                    lblDepthRange.Text = VB6.Format(DepthSensor.PresentRange, "###0 um")
            End Select

            ' Force follows the same colour and label scheme as depth, but uses the force
            ' acquisition reference and mN units.
            Select Case ForceSensor.PresentRangeLabel

                Case "Under"
                    lblCurrentForce.ForeColor = System.Drawing.Color.Red
                    lblForceRange.Text = ForceSensor.PresentRangeLabel
                    lblForceRange.Text = "<" & VB6.Format(ForceSensor.PresentRange, "###0 mN")
                Case "Over"
                    lblCurrentForce.ForeColor = System.Drawing.Color.Red
                    ' The sound is started on every tick for as long as the force stays Over, so
                    ' it repeats at the timer rate.
                    PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                    lblForceRange.Text = ">" & VB6.Format(ForceSensor.PresentRange * ForceSensor.RangeMultiplierB, "###0 mN")
                Case "Direct"
                    lblCurrentForce.ForeColor = System.Drawing.Color.Magenta
                    lblForceRange.Text = ForceSensor.PresentRangeLabel
                Case "Range A"
                    lblCurrentForce.ForeColor = System.Drawing.Color.Black
                    Select Case Test.AcquisitionFReference
                        Case "T"
                            lblForceRange.Text = VB6.Format(-1 * ForceSensor.PresentRange, "###0 mN")
                        Case "C"
                            lblForceRange.Text = VB6.Format(ForceSensor.PresentRange, "###0 mN")
                        Case "Z"
                            lblForceRange.Text = VB6.Format(-1 * ForceSensor.PresentRange / 2, "###0 to ") & VB6.Format(ForceSensor.PresentRange / 2, "###0 mN")
                        Case Else
                            lblForceRange.Text = ForceSensor.PresentRangeLabel
                    End Select
                Case "Range B"
                    lblCurrentForce.ForeColor = System.Drawing.Color.DarkRed
                    Select Case Test.AcquisitionFReference
                        Case "T"
                            lblForceRange.Text = VB6.Format(-1 * ForceSensor.PresentRange, "###0 mN")
                        Case "C"
                            lblForceRange.Text = VB6.Format(ForceSensor.PresentRange, "###0 mN")
                        Case "Z"
                            lblForceRange.Text = VB6.Format(-1 * ForceSensor.PresentRange / 2, "###0 to ") & VB6.Format(ForceSensor.PresentRange / 2, "###0 mN")
                        Case Else
                            lblForceRange.Text = ForceSensor.PresentRangeLabel
                    End Select

                Case Else
                    lblCurrentForce.ForeColor = System.Drawing.Color.DarkGray
                    lblForceRange.Text = VB6.Format(ForceSensor.PresentRange, "###0 mN")
            End Select


            If OptionSensor.SensorInstalled Then
                ' Format with an empty pattern only turns the range label and switch value into
                ' text for the brackets.
                lblLateralForce.Text = VB6.Format(OptionSensor.ValuePresent, "###0.00") & " mN (" & VB6.Format(OptionSensor.PresentRangeLabel, "") & ")"
                lblLateralForceVoltage.Text = VB6.Format(OptionSensor.VoltsFiltered, "###0.000") & " V (" & VB6.Format(OptionSensor.PresentRangeSwitch, "") & ")"
            End If

            If TempSensor.SensorInstalled Then
                ' The stored temperature reading is converted before display, with two decimals
                ' and a "C" suffix.
                lblTemperature.Text = VB6.Format(ConvertToTemperature(TempSensor.ValuePresent), "###0.00") & "C"
            End If

            If State.CalibratorPresent Then
            End If

            ' Tab 0 shows DAC setpoints. For UMIS, labels 4 to 7 show the force offset, depth
            ' offset, reference and drive. Otherwise they show reference, force offset, depth
            ' offset and option-sensor offset, so the same label means a different DAC depending
            ' on the application.
            If SSTab1.SelectedIndex = 0 Then

                If Setup.SoftwareApplication = "UMIS" Then
                    lblDAC0Volts.Text = VB6.Format(Actuator.DACWveSetVolts, "##0.00000V")
                    lblDAC1Volts.Text = VB6.Format(Actuator.DACRstSetVolts, "##0.00000V")
                    lblDAC4Volts.Text = VB6.Format(ForceSensor.DACOffsetSetVolts, "##0.00000V")
                    lblDAC5Volts.Text = VB6.Format(DepthSensor.DACOffsetSetVolts, "##0.00000V")
                    lblDAC6Volts.Text = VB6.Format(Actuator.DACRefSetVolts, "##0.00000V")
                    lblDAC7Volts.Text = VB6.Format(Actuator.DACDrvSetVolts, "##0.00000V")
                Else
                    lblDAC0Volts.Text = VB6.Format(Actuator.DACWveSetVolts, "##0.00000V")
                    lblDAC1Volts.Text = VB6.Format(Actuator.DACRstSetVolts, "##0.00000V")
                    lblDAC4Volts.Text = VB6.Format(Actuator.DACRefSetVolts, "##0.00000V")
                    lblDAC5Volts.Text = VB6.Format(ForceSensor.DACOffsetSetVolts, "##0.00000V")
                    lblDAC6Volts.Text = VB6.Format(DepthSensor.DACOffsetSetVolts, "##0.00000V")
                    lblDAC7Volts.Text = VB6.Format(OptionSensor.DACOffsetSetVolts, "##0.00000V")
                End If

                ' The live plot runs only when the indenter is not approaching, no Dynamic or
                ' Static form is open, at least one of the force or depth sensors is initialised,
                ' and the plot is visible.
                If State.IndenterPosition <> "Approach" Then
                    If FormOpen("Dynamic") = False And FormOpen("Static") = False Then
                        If (ForceSensor.SensorInitialised Or DepthSensor.SensorInitialised) And Plot0.Visible Then
                            ' garrTimeData holds time in row 0 and the plotted value in row 1,
                            ' with column 0 holding the unit headers. When the newest time passes
                            ' the X-axis maximum, the buffer is shrunk to trigger a restart below.
                            If UBound(garrTimeData, 2) > 0 Then
                                If garrTimeData(0, UBound(garrTimeData, 2)) > Plot0.XAxisMax Then ReDim garrTimeData(0, 0)
                            End If
                            ' A fresh buffer gets one header column and one sample column, and the
                            ' stopwatch is restarted so the first sample's time starts near zero.
                            If UBound(garrTimeData, 2) = 0 Then
                                ReDim garrTimeData(1, 1)
                                StopWatch("Start")
                            Else
                                ' ReDim Preserve can only grow the last dimension, which is why
                                ' samples are stored along dimension 2 and one column is added per
                                ' tick.
                                ReDim Preserve garrTimeData(1, UBound(garrTimeData, 2) + 1)
                            End If
                            ' The headers are written on every tick because a ReDim without
                            ' Preserve clears them.
                            garrTimeData(0, 0) = "(sec)"
                            garrTimeData(0, UBound(garrTimeData, 2)) = StopWatch("Read")
                            Plot0.XAxisMin = 0
                            ' Since the X axis is fixed at 0 to 20, the buffer is cleared and
                            ' restarted once the stopwatch reading passes 20.
                            Plot0.XAxisMax = 20
                            If optPlotComparator.Checked Then
                                garrTimeData(1, 0) = "(V)"
                                ' The comparator view uses a fixed symmetric scale of 25
                                ' tolerances. For example, a tolerance of 0.02 gives -0.5 to 0.5.
                                Plot0.YAxisMin = -1 * Actuator.ComparatorTolerance * 25
                                Plot0.YAxisMax = 1 * Actuator.ComparatorTolerance * 25
                                garrTimeData(1, UBound(garrTimeData, 2)) = Actuator.ComparatorVolts
                            End If

                            If optPlotDepth.Checked Then
                                garrTimeData(1, 0) = "(nm)"
                                ' Depth is multiplied by 1000 so the plot shows nm instead of the
                                ' displayed um.
                                garrTimeData(1, UBound(garrTimeData, 2)) = DepthSensor.ValuePresent * 1000
                            End If
                            If optPlotForce.Checked Then
                                garrTimeData(1, 0) = "(mN)"
                                garrTimeData(1, UBound(garrTimeData, 2)) = ForceSensor.ValuePresent
                            End If
                            If optPlotDrive.Checked Then
                                garrTimeData(1, 0) = "(V)"
                                garrTimeData(1, UBound(garrTimeData, 2)) = Actuator.DriverVolts
                            End If
                            ' For the other signals, the Y axis follows the data in a 60-unit
                            ' window, moved only when a sample leaves it. A sample of 100.7 above
                            ' the top sets the maximum to 115 and the minimum to 55; a sample of
                            ' -3.2 below the bottom sets the minimum to -19 and the maximum to 41.
                            If Not optPlotComparator.Checked Then
                                If garrTimeData(1, UBound(garrTimeData, 2)) > Plot0.YAxisMax Then
                                    Plot0.YAxisMax = Int(garrTimeData(1, UBound(garrTimeData, 2))) + 15
                                    Plot0.YAxisMin = Plot0.YAxisMax - 60
                                End If
                                If garrTimeData(1, UBound(garrTimeData, 2)) < Plot0.YAxisMin Then
                                    Plot0.YAxisMin = Int(garrTimeData(1, UBound(garrTimeData, 2))) - 15
                                    Plot0.YAxisMax = Plot0.YAxisMin + 60
                                End If
                            End If
                            ' The header cells in column 0 are passed as the axis unit labels,
                            ' together with the whole buffer.
                            PreparePlotData(0, garrTimeData, garrTimeData(0, 0), garrTimeData(1, 0), True, "All")
                            ShowPlotData(0, False, False, True, True)
                        End If
                    Else
                    End If
                End If
            End If

            If SSTab1.SelectedIndex = 1 Then
                ' The channel table is rebuilt from scratch on each tick as tab-separated text,
                ' with one header line and then channels 0 to 15.
                txtChannels.Text = "Channel" & vbTab & "Function" & vbTab & "Volts" & vbCrLf
                For ctr = 0 To 15
                    txtChannels.Text = txtChannels.Text & VB6.Format(ctr, "#0") & vbTab & CHsignal(ctr) & vbTab & VB6.Format(garrReadChannelVolts(ctr), "##0.0000") & vbCrLf
                Next
            End If

            If SSTab1.SelectedIndex = 2 Then
                ' Both bars use a fixed -10 to 10 V scale. The allowed limits are divided by the
                ' present range switch, so an upper limit of 9 V with a switch value of 10 marks
                ' 0.9 V.
                UsrDepthProgress.SetProgress(-10, DepthSensor.VoltsSensor, 10, DepthSensor.AllowedLowerLimitVolts / DepthSensor.PresentRangeSwitch, DepthSensor.AllowedUpperLimitVolts / DepthSensor.PresentRangeSwitch, True)
                UsrForceProgress.SetProgress(-10, ForceSensor.VoltsSensor, 10, ForceSensor.AllowedLowerLimitVolts / ForceSensor.PresentRangeSwitch, ForceSensor.AllowedUpperLimitVolts / ForceSensor.PresentRangeSwitch, True)
                ' The limits are strict, so a voltage exactly on a limit is shown in red. The
                ' force check below works the same way.
                If DepthSensor.VoltsSensor > DepthSensor.AllowedLowerLimitVolts / DepthSensor.PresentRangeSwitch And DepthSensor.VoltsSensor < DepthSensor.AllowedUpperLimitVolts / DepthSensor.PresentRangeSwitch Then
                    lblDepthVolts.ForeColor = System.Drawing.Color.Black
                Else
                    lblDepthVolts.ForeColor = System.Drawing.Color.Red
                End If

                lblDepthVolts.Text = VB6.Format(DepthSensor.VoltsSensor, "##0.0000") & " V"

                If ForceSensor.VoltsSensor > ForceSensor.AllowedLowerLimitVolts / ForceSensor.PresentRangeSwitch And ForceSensor.VoltsSensor < ForceSensor.AllowedUpperLimitVolts / ForceSensor.PresentRangeSwitch Then
                    lblForceVolts.ForeColor = System.Drawing.Color.Black
                Else
                    lblForceVolts.ForeColor = System.Drawing.Color.Red
                End If

                lblForceVolts.Text = VB6.Format(ForceSensor.VoltsSensor, "##0.0000") & " V"

                ' The counter is read only while it is active. The result is stored back on
                ' AESensor and shown zero-padded to six digits.
                If AESensor.CounterActive Then
                    AESensor.CounterCounts = AESensor.CounterRead()
                    lblCounter0.Text = VB6.Format(AESensor.CounterCounts, "000000")
                End If
            End If

            If SSTab1.SelectedIndex = 3 Then
                ' Tab 3 copies the control-line and mode flags from State into check boxes, so the
                ' boxes mirror the state rather than set it.
                chkForceMode.Checked = State.UMISForceModeSwitch
                chkDepthMode.Checked = State.UMISDepthModeSwitch
                chkStartLine.Checked = State.UMISStartLine
                chkCancelLine.Checked = State.UMISCancelLine
                chkAbortLine.Checked = State.UMISAbortLine
                chkCaptureLed.Checked = State.UMISCaptureLED
                chkRampSpeed.Checked = State.UMISRampSpeed
                ' The ramp box is ticked only when the driver status is exactly "Running".
                If Actuator.DriverStatus = "Running" Then
                    chkRamp.Checked = True
                Else
                    chkRamp.Checked = False
                End If
                chkCS0.Checked = State.UMISCSO
                chkRampType.Checked = State.UMISRampType

                ' Polarity swaps which bit belongs to which side. The bits are X 1/2, Y 4/8, Z
                ' 16/32, and T 64/128. A polarity other than 1 or -1 leaves the colours unchanged.
                If AxisParameters(StageToAxis("X")).StagePolarity = 1 Then
                    optXRight.BackColor = TestLimitSwitch(State.LimitSwitchX, 2)
                    optXLeft.BackColor = TestLimitSwitch(State.LimitSwitchX, 1)
                End If
                If AxisParameters(StageToAxis("X")).StagePolarity = -1 Then
                    optXRight.BackColor = TestLimitSwitch(State.LimitSwitchX, 1)
                    optXLeft.BackColor = TestLimitSwitch(State.LimitSwitchX, 2)
                End If

                If AxisParameters(StageToAxis("Y")).StagePolarity = 1 Then
                    optYBack.BackColor = TestLimitSwitch(State.LimitSwitchY, 8)
                    optYForward.BackColor = TestLimitSwitch(State.LimitSwitchY, 4)
                End If
                If AxisParameters(StageToAxis("Y")).StagePolarity = -1 Then
                    optYBack.BackColor = TestLimitSwitch(State.LimitSwitchY, 4)
                    optYForward.BackColor = TestLimitSwitch(State.LimitSwitchY, 8)
                End If

                If AxisParameters(StageToAxis("Z")).StagePolarity = 1 Then
                    optZTop.BackColor = TestLimitSwitch(State.LimitSwitchZ, 32)
                    optZBottom.BackColor = TestLimitSwitch(State.LimitSwitchZ, 16)
                End If
                If AxisParameters(StageToAxis("Z")).StagePolarity = -1 Then
                    optZTop.BackColor = TestLimitSwitch(State.LimitSwitchZ, 16)
                    optZBottom.BackColor = TestLimitSwitch(State.LimitSwitchZ, 32)
                End If

                If AxisParameters(StageToAxis("T")).StagePolarity = 1 Then
                    optTRight.BackColor = TestLimitSwitch(State.LimitSwitchT, 128)
                    optTLeft.BackColor = TestLimitSwitch(State.LimitSwitchT, 64)
                End If
                If AxisParameters(StageToAxis("T")).StagePolarity = -1 Then
                    optTRight.BackColor = TestLimitSwitch(State.LimitSwitchT, 64)
                    optTLeft.BackColor = TestLimitSwitch(State.LimitSwitchT, 128)
                End If

                ' Called on every tick while tab 3 is selected, after the limit-switch colours
                ' have been set.
                ReadPort()
            End If

        End If

    End Sub


End Class
