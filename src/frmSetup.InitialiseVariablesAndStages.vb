' Copies the setup form's controls into the global configuration records (Setup, the force, depth,
' temperature, analogue and option sensor records, and Actuator), and copies per-axis motion
' parameters from AxisParameters back into the four axis groups of controls. InitialiseVariables
' reads the whole form in one pass and ends by calling InitialiseMotionVariables for axes 0 to 3.
' Each of the four stage combo handlers first stores the chosen controller in AxisParameters for
' its axis. Unless IsInitializing is set, it then resets that axis to defaults, redisplays it
' through InitialiseMotionContents and updates its permissions, in that order.
Imports IBIS2.mod_Global
Imports IBIS2.Settings
Imports NationalInstruments.DAQmx
Partial Friend Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the form's current entries into the configuration records; the only adjustments are
    ''' Math.Abs on the working distance, a forced negative auto-find step, the bounds on collision
    ''' sensitivity and a fallback for a zero mass calibration.
    ''' </summary>
    Private Sub InitialiseVariables()

        With Setup
            .InstrumentOwner = txtInstrumentOwner.Text
            .CustomerNumber = txtCustomerNumber.Text
            .InstrumentHardwareFitted = chkInstrumentHardwareFitted.Checked
            .InstrumentAdvancedUser = chkInstrumentAdvancedUser.Checked
            .InstrumentAutoAnalyse = chkInstrumentAutoAnalyse.Checked
            .TareOnContact = chkTareOnContact.Checked

            .SoftwareDataFolder = txtSoftwareDataFolder.Text
            .SoftwareRelativePaths = chkSoftwareRelativePaths.Checked

            With ForceSensor
                .SensorID = txtForceSensorIdent.Text
                ' Val takes the leading numeric part of the text and gives 0 when there is none,
                ' so "2.5 N" stores 2.5 and an empty or non-numeric box stores 0 instead of
                ' raising an error; the same holds for every Val call in this method.
                .SensorRange = Val(txtForceRange.Text)
                .Stability = Val(txtForceStability.Text)
                .Compliance = Val(txtForceCompliance.Text)
                .RangeCalFactor_A = Val(txtForceCalFactorA.Text)
                .RangeCalFactor_B = Val(txtForceCalFactorB.Text)
                .RangeCalFactor_C = Val(txtForceCalFactorC.Text)
                .RangeCalFactor_D = Val(txtForceCalFactorD.Text)
                .TareTolerance = Val(txtForceTareTolerance.Text)
            End With

            With Actuator
                .ComparatorTolerance = Val(txtSensorComparatorWindow.Text)
                .ComparatorGain = Val(txtSensorComparatorGain.Text)
            End With

            With DepthSensor
                .SensorID = txtDepthSensorIdent.Text
                .SensorRange = Val(txtDepthRange.Text)
                .Stability = Val(txtDepthStability.Text)
                .Compliance = Val(txtDepthCompliance.Text)
                .RangeCalFactor_A = Val(txtDepthCalFactorA.Text)
                .RangeCalFactor_B = Val(txtDepthCalFactorB.Text)
                .RangeCalFactor_C = Val(txtDepthCalFactorC.Text)
                .RangeCalFactor_D = Val(txtDepthCalFactorD.Text)
                .TareTolerance = Val(txtDepthTareTolerance.Text)
            End With

            .ContactBufferAdjustmentFactor = Val(txtContactBufferAdjustmentFactor.Text)

            Actuator.ComparatorTimeBase = Val(txtSensorComparatorTimeBase.Text)

            With TempSensor
                .ChannelFiltered = Val(txtTempChannel.Text)
                .RangeCalFactor_A = Val(txtTempCalFactor.Text)
            End With

            With ForceSensor
                .ChannelAmpGain = Val(txtForceChannelAmpGain.Text)
                .RangeMultiplierB = Val(txtForceChannelRangeMultiplierB.Text)
            End With
            With DepthSensor
                .ChannelAmpGain = Val(txtDepthChannelAmpGain.Text)
                .RangeMultiplierB = Val(txtDepthChannelRangeMultiplierB.Text)
            End With

            With AISensor
                .ChannelFiltered = Val(txtADCChannelFine.Text)
                .SensorRange = Val(txtADCRange.Text)
                .RangeCalFactor_A = Val(txtADCCalFactorA.Text)
            End With

            .IOBrand = cmbADCCard.Text
            .IORefVolts = Val(txtADCReferenceVolts.Text)

            .IOPowerLineFrequency = Val(txtPowerLineFrequency.Text)
            .IODacType = cmbDACType.Text

            .StabilityForce = Val(txtStabilityForce.Text)

            ' Abs makes the stored working distance non-negative whatever sign is typed, so "-5"
            ' and "5" both store 5.
            .StageWorkingDistance = Math.Abs(Val(txtStageWorkingDistance.Text))

            .DefaultBatchDelay = txtDefaultBatchDelay.Text

            .StageIgnoreLimits = chkStageIgnoreLimits.Checked
            .StageIgnorePanic = chkStageIgnorePanic.Checked
            .StageScopeSpacingX = Val(txtStageScopeSpacingX.Text)
            .StageScopeSpacingY = Val(txtStageScopeSpacingY.Text)

            .StageAFMSpacingX = Val(txtStageAFMSpacingX.Text)
            .StageAFMSpacingY = Val(txtStageAFMSpacingY.Text)
            .StageLocation = cmbStagePosition.Text
            ' The auto-find step is forced to zero or below: "3" and "-3" both store -3, and blank
            ' text stores 0.
            .StageAutoFindStep = -1 * Math.Abs(Val(txtStageAutoFindStep.Text))

            ' Minimum is applied to the text's value and 1 first, then Maximum to 0 and that
            ' result, so the entry is bounded by both ends before it reaches CollisionSensitivity.
            ForceSensor.CollisionSensitivity = Maximum(0, Minimum(1, Val(txtForceCollisionSensitivity.Text)))

            .SerialPort = cmbSerialPort.Text

            .SerialPortSettings = cmbSerialPortSettings.Text

            .CalibratorType = cmbCalibratorType.Text
            .CalibratorMassCal = Val(txtCalibratorMassCal.Text)
            .CalibratorForceCal = Val(txtCalibratorForceCal.Text)
            ' Because Val gives 0 for blank or non-numeric text, an empty mass calibration box
            ' falls back to 9.81; the force and depth calibration values get no such fallback and
            ' stay 0.
            If .CalibratorMassCal = 0 Then .CalibratorMassCal = 9.81
            .CalibratorDepthCal = Val(txtCalibratorDepthCal.Text)

        End With

        With OptionSensor
            .RangeMultiplierB = Val(txtRangeMultiplierB.Text)
            .Stiffness = Val(txtLateralStiffness.Text)
            .Compliance = Val(txtLateralCompliance.Text)
            .ChannelAmpGain = Val(txtLateralGain.Text)
            .SensorRange = Val(txtLateralRangeA.Text)
        End With

        AISensor.SensorInstalled = chkAISensorInstalled.Checked
        TempSensor.SensorInstalled = chkTempSensorInstalled.Checked

        If optLateralRangeSwitchA.Checked Then OptionSensor.PresentRangeSwitch = OptionSensor.RangeMultiplierA
        If optLateralRangeSwitchB.Checked Then OptionSensor.PresentRangeSwitch = OptionSensor.RangeMultiplierB
        OptionSensor.SensorInstalled = chkLateralForceUnitInstalled.Checked

        Dim JCnt As Short
        With Actuator
            .DriverType = cmbActuatorType.Text
            .DriverStroke = Val(txtActuatorStroke.Text)
            .DriverVoltageRange = Val(txtActuatorDriverVoltageRange.Text)
        End With

        ' The four axes, 0 to 3, match the four cmbStage handlers and the four cases in
        ' InitialiseMotionContents.
        For JCnt = 0 To 3
            InitialiseMotionVariables(JCnt)
        Next JCnt
    End Sub

    ''' <summary>
    ''' The controller is stored before the IsInitializing check, so AxisParameters follows the
    ''' combo even during form set-up. The reset and refresh are skipped then.
    ''' SetDefaultMotionParameters runs before InitialiseMotionContents so that the refreshed
    ''' controls show the new values.
    ''' </summary>
    Private Sub cmbStage_0_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStage_0.SelectedIndexChanged

        AxisParameters(0).StageController = cmbStage_0.Text
        If IsInitializing Then Exit Sub
        SetDefaultMotionParameters(0)
        InitialiseMotionContents(0)
        SetMotionPermissions(0)

    End Sub

    ''' <summary>
    ''' Same sequence as axis 0, applied to axis 1.
    ''' </summary>
    Private Sub cmbStage_1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStage_1.SelectedIndexChanged

        AxisParameters(1).StageController = cmbStage_1.Text

        If IsInitializing Then Exit Sub

        SetDefaultMotionParameters(1)
        InitialiseMotionContents(1)
        SetMotionPermissions(1)

    End Sub

    ''' <summary>
    ''' Same sequence as axis 0, applied to axis 2.
    ''' </summary>
    Private Sub cmbStage_2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStage_2.SelectedIndexChanged

        AxisParameters(2).StageController = cmbStage_2.Text

        If IsInitializing Then Exit Sub

        SetDefaultMotionParameters(2)
        InitialiseMotionContents(2)
        SetMotionPermissions(2)

    End Sub

    ''' <summary>
    ''' Same sequence as axis 0, applied to axis 3.
    ''' </summary>
    Private Sub cmbStage_3_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStage_3.SelectedIndexChanged

        AxisParameters(3).StageController = cmbStage_3.Text

        If IsInitializing Then Exit Sub

        SetDefaultMotionParameters(3)
        InitialiseMotionContents(3)
        SetMotionPermissions(3)


    End Sub

    ''' <summary>
    ''' Writes AxisParameters(Index) into that axis's controls, the reverse direction of
    ''' InitialiseVariables. Numeric fields are assigned straight to Text and rely on implicit
    ''' conversion to string. An Index outside 0 to 3 matches no case, so nothing changes.
    ''' </summary>
    Private Sub InitialiseMotionContents(ByVal Index As Integer)

        Select Case Index


            Case 0
                With AxisParameters(Index)
                    ' Writing the combo text here gives back the value the stage handler has just
                    ' stored in StageController.
                    cmbStage_0.Text = .StageController
                    txtKp_0.Text = .kp
                    txtKi_0.Text = .ki
                    txtKd_0.Text = .kd
                    txtTd_0.Text = .td
                    txtILimit_0.Text = .ILimit
                    txtRPSPS_0.Text = .rpsps
                    txtRPM_0.Text = .RPM

                    ' A second gain and limit set is shown in the "2" boxes; td has no second
                    ' counterpart.
                    txtKp2_0.Text = .KP2
                    txtKi2_0.Text = .KI2
                    txtKd2_0.Text = .KD2
                    txtILimit2_0.Text = .ILimit2
                    txtRPSPS2_0.Text = .rpsps2
                    txtRPM2_0.Text = .RPM2

                    txtStepSize_0.Text = .StepSize
                    txtStepWait_0.Text = .StepWait

                    txtBacklash_0.Text = .Backlash
                    ' The axis label shows the Stage field, which none of the shown code reads
                    ' back from the form.
                    lblaxis_0.Text = .Stage

                    txtStepSize_0.Text = .StepSize

                End With


            ' Cases 1 to 3 repeat case 0 field for field on their own controls, so a field added
            ' to one axis must be added to all four cases to keep the axes consistent.
            Case 1
                With AxisParameters(Index)
                    cmbStage_1.Text = .StageController
                    txtKp_1.Text = .kp
                    txtKi_1.Text = .ki
                    txtKd_1.Text = .kd
                    txtTd_1.Text = .td
                    txtILimit_1.Text = .ILimit
                    txtRPSPS_1.Text = .rpsps
                    txtRPM_1.Text = .RPM

                    txtKp2_1.Text = .KP2
                    txtKi2_1.Text = .KI2
                    txtKd2_1.Text = .KD2
                    txtILimit2_1.Text = .ILimit2
                    txtRPSPS2_1.Text = .rpsps2
                    txtRPM2_1.Text = .RPM2

                    txtStepSize_1.Text = .StepSize
                    txtStepWait_1.Text = .StepWait

                    txtBacklash_1.Text = .Backlash
                    lblaxis_1.Text = .Stage

                    txtStepSize_1.Text = .StepSize

                End With

            Case 2
                With AxisParameters(Index)
                    cmbStage_2.Text = .StageController
                    txtKp_2.Text = .kp
                    txtKi_2.Text = .ki
                    txtKd_2.Text = .kd
                    txtTd_2.Text = .td
                    txtILimit_2.Text = .ILimit
                    txtRPSPS_2.Text = .rpsps
                    txtRPM_2.Text = .RPM

                    txtKp2_2.Text = .KP2
                    txtKi2_2.Text = .KI2
                    txtKd2_2.Text = .KD2
                    txtILimit2_2.Text = .ILimit2
                    txtRPSPS2_2.Text = .rpsps2
                    txtRPM2_2.Text = .RPM2

                    txtStepSize_2.Text = .StepSize
                    txtStepWait_2.Text = .StepWait

                    txtBacklash_2.Text = .Backlash
                    lblaxis_2.Text = .Stage

                    txtStepSize_2.Text = .StepSize

                End With
            ' Last axis; the For loop in InitialiseVariables and the cmbStage_3 handler both stop
            ' at index 3.
            Case 3
                With AxisParameters(Index)
                    cmbStage_3.Text = .StageController
                    txtKp_3.Text = .kp
                    txtKi_3.Text = .ki
                    txtKd_3.Text = .kd
                    txtTd_3.Text = .td
                    txtILimit_3.Text = .ILimit
                    txtRPSPS_3.Text = .rpsps
                    txtRPM_3.Text = .RPM

                    txtKp2_3.Text = .KP2
                    txtKi2_3.Text = .KI2
                    txtKd2_3.Text = .KD2
                    txtILimit2_3.Text = .ILimit2
                    txtRPSPS2_3.Text = .rpsps2
                    txtRPM2_3.Text = .RPM2

                    txtStepSize_3.Text = .StepSize
                    txtStepWait_3.Text = .StepWait

                    txtBacklash_3.Text = .Backlash
                    lblaxis_3.Text = .Stage

                    txtStepSize_3.Text = .StepSize

                End With
        End Select


    End Sub
End Class
