' Fills the hardware setup form from the current configuration. It first loads fixed option lists
' into the combo boxes. It then copies values from the Setup, ForceSensor, DepthSensor,
' TempSensor, AISensor, OptionSensor and Actuator objects into text boxes, check boxes and option
' buttons, formatting most numbers with VB6 format patterns. Last, it runs
' InitialiseMotionContents and then SetMotionPermissions for each of the four stages.
' IsInitializing is True from the first step until the very last line.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmSetup
    Inherits System.Windows.Forms.Form

    ' ======================================================
    ' Functions to allow the user to specify all the hardware
    ' present in the system.
    ' ======================================================

    Private Sub InitialiseFormContents()

        ' The flag is raised before any control is touched and is cleared only after the stage
        ' loop, so every assignment below runs while it is True; there is no Try/Finally, so an
        ' exception partway through leaves it True.
        IsInitializing = True

        ' Populate combo boxes

        ' Create list of all stage options on stages fitted on "Stage 1"
        cmbStage_0.Items.Add("(None)")
        ' Items.Add appends in order, so each entry's index is its position: here "(None)" is 0,
        ' "STP" is 1, "STN" is 8, "PI" is 9 and the custom "Z Axis" is 12. Items.Add never clears
        ' the list, so running this routine again on the same form would add duplicate entries.
        cmbStage_0.Items.Add("STP")
        cmbStage_0.Items.Add("FLEX-IDC")
        cmbStage_0.Items.Add("FLEX-IPZ")
        cmbStage_0.Items.Add("FLEX-N")
        cmbStage_0.Items.Add("FLEX-J")
        cmbStage_0.Items.Add("Serial")
        cmbStage_0.Items.Add("NI")
        cmbStage_0.Items.Add("STN")
        cmbStage_0.Items.Add("PI")
        cmbStage_0.Items.Add("FLEX-S")
        cmbStage_0.Items.Add("FLEX-C")
        '*****CUSTOM*****
        cmbStage_0.Items.Add("Z Axis")
        ' ****************

        ' Create list of all stage options on stages fitted on "Stage 2"
        cmbStage_1.Items.Add("(None)")
        cmbStage_1.Items.Add("STP")
        cmbStage_1.Items.Add("FLEX-IDC")
        cmbStage_1.Items.Add("FLEX-IPZ")
        cmbStage_1.Items.Add("FLEX-N")
        cmbStage_1.Items.Add("FLEX-J")
        cmbStage_1.Items.Add("Serial")
        cmbStage_1.Items.Add("NI")
        cmbStage_1.Items.Add("STN")
        ' This list differs from the Stage 1 list only by "STN-R" inserted after "STN", so every
        ' later entry sits one place further down: "PI" is index 10 here but 9 in cmbStage_0.
        cmbStage_1.Items.Add("STN-R")
        cmbStage_1.Items.Add("PI")
        cmbStage_1.Items.Add("FLEX-S")
        cmbStage_1.Items.Add("FLEX-C")
        '*****CUSTOM*****
        cmbStage_1.Items.Add("Z Axis")
        ' ****************

        ' Create list of all stage options on stages fitted on "Stage 3"
        ' Stage 3 is only ever used as an articulated stage
        cmbStage_2.Items.Add("(None)")
        cmbStage_2.Items.Add("STP")
        cmbStage_2.Items.Add("FLEX-IDC")
        cmbStage_2.Items.Add("FLEX-IPZ")
        cmbStage_2.Items.Add("FLEX-N")
        cmbStage_2.Items.Add("FLEX-J")
        ' Unlike the first two lists, "FLEX-S" comes before "Serial", and there is no NI, STN, PI,
        ' FLEX-C or Z Axis choice for this stage.
        cmbStage_2.Items.Add("FLEX-S")
        cmbStage_2.Items.Add("Serial")

        ' Create list of all stage options on stages fitted on "Stage 4"
        cmbStage_3.Items.Add("(None)")
        cmbStage_3.Items.Add("STP")
        ' Stage 4 offers axis names rather than the controller names used for stages 1 to 3.
        cmbStage_3.Items.Add("X Axis")
        cmbStage_3.Items.Add("Y Axis")
        cmbStage_3.Items.Add("Serial")

        cmbStagePosition.Items.Add("Indenter")
        cmbStagePosition.Items.Add("Scope")
        cmbStagePosition.Items.Add("AFM")

        cmbADCCard.Items.Add("(None)")
        cmbADCCard.Items.Add("DB2000")
        cmbADCCard.Items.Add("DB2000/5")
        cmbADCCard.Items.Add("DB2000/10")
        cmbADCCard.Items.Add("DB2001")
        cmbADCCard.Items.Add("DB1000")
        cmbADCCard.Items.Add("NI6221")

        cmbDACType.Items.Add("16 bit")
        cmbDACType.Items.Add("20 bit")

        cmbSerialPort.Items.Add("(None)")
        ' Serial ports are listed as the bare numbers "1" to "5" as text, after "(None)";
        ' cmbSerialPort.Text is later set from Setup.SerialPort.
        cmbSerialPort.Items.Add("1")
        cmbSerialPort.Items.Add("2")
        cmbSerialPort.Items.Add("3")
        cmbSerialPort.Items.Add("4")
        cmbSerialPort.Items.Add("5")

        cmbCalibratorType.Items.Add("(None)")
        cmbCalibratorType.Items.Add("Mettler")
        cmbCalibratorType.Items.Add("Sartorius")
        cmbCalibratorType.Items.Add("Depth")
        cmbCalibratorType.Items.Add("Keithley")
        cmbCalibratorType.Items.Add("IBIS Force")

        cmbSerialPortSettings.Items.Add("(Default)")
        cmbSerialPortSettings.Items.Add("(Custom)")

        cmbActuatorType.Items.Add("FPA0500")
        cmbActuatorType.Items.Add("P290")

        ' ==========================================

        ' === Instrument Settings Tab ===

        ' Instrument owner

        txtInstrumentOwner.Text = Setup.InstrumentOwner

        ' Instrument customer number

        txtCustomerNumber.Text = Setup.CustomerNumber

        ' Hardware status

        chkInstrumentHardwareFitted.Checked = Setup.InstrumentHardwareFitted
        chkInstrumentAdvancedUser.Checked = Setup.InstrumentAdvancedUser
        chkInstrumentAutoAnalyse.Checked = Setup.InstrumentAutoAnalyse
        chkTareOnContact.Checked = Setup.TareOnContact

        ' Location for custom generated files

        txtSoftwareDataFolder.Text = Setup.SoftwareDataFolder
        chkSoftwareRelativePaths.Checked = Setup.SoftwareRelativePaths

        ' === Force Sensor Settings ===

        ' Sensor description

        txtForceSensorIdent.Text = ForceSensor.SensorID
        ' In these VB6 patterns, "#" is an optional digit and "0" a required one, and extra
        ' integer digits are never cut off; for example, 5 shows as "5.0" and 1234.5 shows as
        ' "1234.5". The value is rounded to the number of decimals in the pattern.
        txtForceRange.Text = VB6.Format(ForceSensor.SensorRange, "##0.0")
        txtForceStability.Text = VB6.Format(ForceSensor.Stability, "##0.000")
        ' Compliance gets five decimals here, while depth compliance below gets six, so small
        ' compliance values stay visible instead of rounding to zero.
        txtForceCompliance.Text = VB6.Format(ForceSensor.Compliance, "##0.00000")

        ' Sensor calibration factor

        txtForceCalFactorA.Text = VB6.Format(ForceSensor.RangeCalFactor_A, "##0.0000")
        txtForceCalFactorB.Text = VB6.Format(ForceSensor.RangeCalFactor_B, "##0.0000")
        txtForceCalFactorC.Text = VB6.Format(ForceSensor.RangeCalFactor_C, "##0.0000")
        txtForceCalFactorD.Text = VB6.Format(ForceSensor.RangeCalFactor_D, "##0.0000")

        ' Sensor tare tolerance

        txtForceTareTolerance.Text = VB6.Format(ForceSensor.TareTolerance, "###0.000")

        ' Actuator comparator

        txtSensorComparatorWindow.Text = VB6.Format(Actuator.ComparatorTolerance, "###0.0000")
        ' The comparator gain pattern has no decimal part, so the gain is shown rounded to a whole
        ' number.
        txtSensorComparatorGain.Text = VB6.Format(Actuator.ComparatorGain, "##0")

        ' === Depth Sensor Settings ===

        ' Sensor description

        txtDepthSensorIdent.Text = DepthSensor.SensorID
        txtDepthRange.Text = VB6.Format(DepthSensor.SensorRange, "##0.0")
        txtDepthStability.Text = VB6.Format(DepthSensor.Stability, "##0.000")
        txtDepthCompliance.Text = VB6.Format(DepthSensor.Compliance, "##0.000000")

        ' Sensor calibration factor

        txtDepthCalFactorA.Text = VB6.Format(DepthSensor.RangeCalFactor_A, "##0.0000")
        txtDepthCalFactorB.Text = VB6.Format(DepthSensor.RangeCalFactor_B, "##0.0000")
        txtDepthCalFactorC.Text = VB6.Format(DepthSensor.RangeCalFactor_C, "##0.0000")
        txtDepthCalFactorD.Text = VB6.Format(DepthSensor.RangeCalFactor_D, "##0.0000")

        ' Sensor tare tolerance

        txtDepthTareTolerance.Text = VB6.Format(DepthSensor.TareTolerance, "##0.000")

        ' === Sensor/Channel Association Tab ===

        ' Force

        txtForceChannelAmpGain.Text = VB6.Format(ForceSensor.ChannelAmpGain, "##0.0")
        txtForceChannelRangeMultiplierB.Text = VB6.Format(ForceSensor.RangeMultiplierB, "##0.0")

        ' Depth

        txtDepthChannelAmpGain.Text = VB6.Format(DepthSensor.ChannelAmpGain, "##0.0")
        txtDepthChannelRangeMultiplierB.Text = VB6.Format(DepthSensor.RangeMultiplierB, "##0.0")

        ' Temperature sensor
        txtTempChannel.Text = TempSensor.ChannelFiltered
        ' Unlike the fields around it, these two values are assigned without VB6.Format, so the
        ' text box shows the value's default string conversion with no fixed number of decimals.
        txtTempCalFactor.Text = TempSensor.RangeCalFactor_A

        ' AI sensor

        txtADCChannelFine.Text = VB6.Format(AISensor.ChannelFiltered, "##0")
        txtADCCalFactorA.Text = VB6.Format(AISensor.RangeCalFactor_A, "##0.000")
        txtADCRange.Text = VB6.Format(AISensor.SensorRange, "##0.000")

        ' === General Settings Tab A ===

        ' A/D Brand

        cmbADCCard.Text = Setup.IOBrand

        ' A/D Reference Volts

        txtADCReferenceVolts.Text = VB6.Format(Setup.IORefVolts, "##0.00")

        ' FC Box Power Line Frequency

        txtPowerLineFrequency.Text = VB6.Format(Setup.IOPowerLineFrequency, "###0")

        ' D/A Resolution

        cmbDACType.Text = Setup.IODacType

        ' === General Settings Tab B ===

        ' Stability 

        txtStabilityForce.Text = VB6.Format(Setup.StabilityForce, "##0.000")
        ' The "0.000" pattern has one required integer digit, but larger values still keep all
        ' their integer digits; for example, 12.5 shows as "12.500".
        txtContactBufferAdjustmentFactor.Text = VB6.Format(Setup.ContactBufferAdjustmentFactor, "0.000")

        ' Comparator

        txtSensorComparatorTimeBase.Text = VB6.Format(Actuator.ComparatorTimeBase, "0.000")

        ' === General Settings Tab C ===

        ' Stage working distance

        txtStageWorkingDistance.Text = VB6.Format(Setup.StageWorkingDistance, "##0.00")

        ' The batch delay is assigned unformatted, as a direct conversion of the stored value.
        txtDefaultBatchDelay.Text = Setup.DefaultBatchDelay

        ' Ignore Limits

        chkStageIgnoreLimits.Checked = Setup.StageIgnoreLimits

        ' Ignore Panic

        chkStageIgnorePanic.Checked = Setup.StageIgnorePanic

        ' Scope stage spacing

        txtStageScopeSpacingX.Text = VB6.Format(Setup.StageScopeSpacingX, "#####0.00")
        ' Scope and AFM spacing use six integer positions and two decimals, so offsets such as
        ' 123456.789 show as "123456.79".
        txtStageScopeSpacingY.Text = VB6.Format(Setup.StageScopeSpacingY, "#####0.00")

        ' AFM stage spacing

        txtStageAFMSpacingX.Text = VB6.Format(Setup.StageAFMSpacingX, "#####0.00")
        txtStageAFMSpacingY.Text = VB6.Format(Setup.StageAFMSpacingY, "#####0.00")

        ' Auto Find Step

        txtStageAutoFindStep.Text = VB6.Format(Setup.StageAutoFindStep, "###0")

        ' Collision sensitivity

        txtForceCollisionSensitivity.Text = VB6.Format(ForceSensor.CollisionSensitivity, "#0.00")

        ' Serial port

        cmbSerialPort.Text = Setup.SerialPort
        ' Port settings are expected to match "(Default)" or "(Custom)", the two entries added to
        ' cmbSerialPortSettings above.
        cmbSerialPortSettings.Text = Setup.SerialPortSettings

        ' Calibrators (warning - Hardware ID unknown at time of development
        ' ================================================================

        ' Type
        cmbCalibratorType.Text = Setup.CalibratorType

        ' Calibrator masses and force
        txtCalibratorMassCal.Text = VB6.Format(Setup.CalibratorMassCal, "###0.000")
        txtCalibratorForceCal.Text = VB6.Format(Setup.CalibratorForceCal, "###0.000")
        txtCalibratorDepthCal.Text = VB6.Format(Setup.CalibratorDepthCal, "###0.000")

        ' Lateral force sensor range switch setting

        txtLateralRangeA.Text = VB6.Format(OptionSensor.SensorRange, "###0.000")
        txtRangeMultiplierB.Text = VB6.Format(OptionSensor.RangeMultiplierB, "###0.000")

        txtLateralStiffness.Text = VB6.Format(OptionSensor.Stiffness, "###0.000")
        txtLateralCompliance.Text = VB6.Format(OptionSensor.Compliance, "###0.00000")
        txtLateralGain.Text = VB6.Format(OptionSensor.ChannelAmpGain, "###0.000")

        ' Exactly one of the two option buttons ends up checked. A is checked only when
        ' PresentRangeSwitch equals RangeMultiplierA, and any other value selects B. Both buttons
        ' are set explicitly in each branch.
        If OptionSensor.PresentRangeSwitch = OptionSensor.RangeMultiplierA Then
            optLateralRangeSwitchA.Checked = True
            optLateralRangeSwitchB.Checked = False
        Else
            optLateralRangeSwitchA.Checked = False
            optLateralRangeSwitchB.Checked = True
        End If

        ' Lateral Range of Motion Sensor fitted

        chkLateralForceUnitInstalled.Checked = OptionSensor.SensorInstalled

        ' Actuator

        'Driver Type

        cmbActuatorType.Text = Actuator.DriverType

        ' Actuator Stroke
        txtActuatorStroke.Text = VB6.Format(Actuator.DriverStroke, "###0.0")

        txtActuatorDriverVoltageRange.Text = VB6.Format(Actuator.DriverVoltageRange, "#0.0")

        ' Security level

        If Setup.SecurityLevel = "Admin" Then
            chkSecurity.Checked = True
        Else
            chkSecurity.Checked = False
        End If

        chkTempSensorInstalled.Checked = TempSensor.SensorInstalled

        chkAISensorInstalled.Checked = AISensor.SensorInstalled

        ' The stage location is chosen from Indenter, Scope or AFM, the three entries added to
        ' cmbStagePosition above.
        cmbStagePosition.Text = Setup.StageLocation

        Dim Stage As Short

        ' Stages 0 to 3 correspond to the four combo boxes cmbStage_0 to cmbStage_3, labelled
        ' "Stage 1" to "Stage 4" in the list comments above. For each stage,
        ' InitialiseMotionContents runs before SetMotionPermissions, and both run while
        ' IsInitializing is still True.
        For Stage = 0 To 3

            InitialiseMotionContents(Stage)
            SetMotionPermissions(Stage)

        Next Stage

        ' The flag is cleared only here, after all the controls and every stage have been filled.
        IsInitializing = False

    End Sub

End Class
