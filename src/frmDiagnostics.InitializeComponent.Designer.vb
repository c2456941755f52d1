Partial Class frmDiagnostics
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tmrDiagnostics = New System.Windows.Forms.Timer(Me.components)
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage4 = New System.Windows.Forms.TabPage
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.lblDAC0 = New System.Windows.Forms.Label
        Me.txtDACVoltage0 = New System.Windows.Forms.TextBox
        Me.lblDAC0Volts = New System.Windows.Forms.Label
        Me.lblDAC1 = New System.Windows.Forms.Label
        Me.txtDACVoltage2 = New System.Windows.Forms.TextBox
        Me.lblDAC1Volts = New System.Windows.Forms.Label
        Me.lblDAC4 = New System.Windows.Forms.Label
        Me.txtDACVoltage4 = New System.Windows.Forms.TextBox
        Me.lblDAC4Volts = New System.Windows.Forms.Label
        Me.lblDAC5 = New System.Windows.Forms.Label
        Me.txtDACVoltage5 = New System.Windows.Forms.TextBox
        Me.lblDAC5Volts = New System.Windows.Forms.Label
        Me.lblDAC6 = New System.Windows.Forms.Label
        Me.txtDACVoltage6 = New System.Windows.Forms.TextBox
        Me.lblDAC6Volts = New System.Windows.Forms.Label
        Me.lblDAC7 = New System.Windows.Forms.Label
        Me.txtDACVoltage7 = New System.Windows.Forms.TextBox
        Me.lblDAC7Volts = New System.Windows.Forms.Label
        Me.cmdDACSet = New System.Windows.Forms.Button
        Me.fraPlot = New System.Windows.Forms.GroupBox
        Me.optPlotComparator = New System.Windows.Forms.RadioButton
        Me.optPlotDepth = New System.Windows.Forms.RadioButton
        Me.optPlotForce = New System.Windows.Forms.RadioButton
        Me.optPlotDrive = New System.Windows.Forms.RadioButton
        Me.cmdPlot = New System.Windows.Forms.Button
        Me.fraNanoWear = New System.Windows.Forms.GroupBox
        Me.optNanoLine = New System.Windows.Forms.RadioButton
        Me.optNanoRaster = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNanoWear = New System.Windows.Forms.TextBox
        Me.cmdNanoWearStart = New System.Windows.Forms.Button
        Me.fraWavePattern = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbOscillateWaveType = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbOscillateMaxFrequency = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtWaveAmplitude = New System.Windows.Forms.TextBox
        Me.lblAmplitudeUnits = New System.Windows.Forms.Label
        Me.optDAC0 = New System.Windows.Forms.RadioButton
        Me.optDAC1 = New System.Windows.Forms.RadioButton
        Me.chkSynchronised = New System.Windows.Forms.CheckBox
        Me.cmdWaveStart = New System.Windows.Forms.Button
        Me.cmdWaveStop = New System.Windows.Forms.Button
        Me.txtChannels = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.lblDepthSensor = New System.Windows.Forms.Label
        Me.UsrDepthProgress = New ClassLibrary1.usrProgressBar
        Me.lblDepthVolts = New System.Windows.Forms.Label
        Me.lblDepthSensorCaption = New System.Windows.Forms.Label
        Me.lblForceSensor = New System.Windows.Forms.Label
        Me.UsrForceProgress = New ClassLibrary1.usrProgressBar
        Me.lblForceVolts = New System.Windows.Forms.Label
        Me.lblForceSensorCaption = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optCounter0 = New System.Windows.Forms.RadioButton
        Me.lblCounter0 = New System.Windows.Forms.Label
        Me.cmdCounterStart = New System.Windows.Forms.Button
        Me.cmdCounterStop = New System.Windows.Forms.Button
        Me.Frame9 = New System.Windows.Forms.GroupBox
        Me.optPortA = New System.Windows.Forms.RadioButton
        Me.optPortC = New System.Windows.Forms.RadioButton
        Me.optPortDH = New System.Windows.Forms.RadioButton
        Me.optPortDL = New System.Windows.Forms.RadioButton
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.lbl7 = New System.Windows.Forms.Label
        Me.lblDigitalValue = New System.Windows.Forms.Label
        Me.Frame11 = New System.Windows.Forms.GroupBox
        Me.lblPortB = New System.Windows.Forms.Label
        Me.lblBinaryOut = New System.Windows.Forms.Label
        Me.fraUMISRelays = New System.Windows.Forms.GroupBox
        Me.chkForceMode = New System.Windows.Forms.CheckBox
        Me.chkDepthMode = New System.Windows.Forms.CheckBox
        Me.chkStartLine = New System.Windows.Forms.CheckBox
        Me.chkCancelLine = New System.Windows.Forms.CheckBox
        Me.chkAbortLine = New System.Windows.Forms.CheckBox
        Me.chkCaptureLed = New System.Windows.Forms.CheckBox
        Me.chkRampSpeed = New System.Windows.Forms.CheckBox
        Me.chkRamp = New System.Windows.Forms.CheckBox
        Me.chkRampType = New System.Windows.Forms.CheckBox
        Me.chkCS0 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.optXLeft = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.optXRight = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.optYBack = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.optYForward = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.optZTop = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.optZBottom = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.optTLeft = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.optTRight = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.Frame10 = New System.Windows.Forms.GroupBox
        Me.chkDACCalibration = New System.Windows.Forms.CheckBox
        Me.optCalDAC0 = New System.Windows.Forms.RadioButton
        Me.lblCalRamp = New System.Windows.Forms.Label
        Me.optCalDAC1 = New System.Windows.Forms.RadioButton
        Me.lblCalForceOffset = New System.Windows.Forms.Label
        Me.optCalDAC2 = New System.Windows.Forms.RadioButton
        Me.lblCalDepthOffset = New System.Windows.Forms.Label
        Me.optCalDAC3 = New System.Windows.Forms.RadioButton
        Me.lblCalOptionOffset = New System.Windows.Forms.Label
        Me.chkForceCompliance = New System.Windows.Forms.CheckBox
        Me.lblForceSensorComplianceReadings = New System.Windows.Forms.Label
        Me.lblForceSensorCompliance = New System.Windows.Forms.Label
        Me.cmdStart = New System.Windows.Forms.Button
        Me.cmdDacCalReset = New System.Windows.Forms.Button
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.cmbCalibrator = New System.Windows.Forms.ComboBox
        Me.cmdSerialReset = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtCommand = New System.Windows.Forms.TextBox
        Me.chkCR = New System.Windows.Forms.CheckBox
        Me.chkLF = New System.Windows.Forms.CheckBox
        Me.chkContinuous = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtDelay = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtCharWait = New System.Windows.Forms.TextBox
        Me.cmdSend = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.txtResponse = New System.Windows.Forms.TextBox
        Me.Frame13 = New System.Windows.Forms.GroupBox
        Me.lblCurrentForce = New System.Windows.Forms.Label
        Me.lblForceRange = New System.Windows.Forms.Label
        Me.chkForceRangeHigh = New System.Windows.Forms.CheckBox
        Me.cmbFReference = New System.Windows.Forms.ComboBox
        Me.Frame12 = New System.Windows.Forms.GroupBox
        Me.lblCurrentDepth = New System.Windows.Forms.Label
        Me.lblDepthRange = New System.Windows.Forms.Label
        Me.chkDepthRangeHigh = New System.Windows.Forms.CheckBox
        Me.cmbDReference = New System.Windows.Forms.ComboBox
        Me.lblHV = New System.Windows.Forms.Label
        Me.fraAcquisitionControlMethod = New System.Windows.Forms.GroupBox
        Me.optForceControl = New System.Windows.Forms.RadioButton
        Me.optDepthControl = New System.Windows.Forms.RadioButton
        Me.optMemsControl = New System.Windows.Forms.RadioButton
        Me.optRheologyControl = New System.Windows.Forms.RadioButton
        Me.txtSetForceFrom = New System.Windows.Forms.TextBox
        Me.txtSetForceTo = New System.Windows.Forms.TextBox
        Me.lblUnits = New System.Windows.Forms.Label
        Me.chkReverse = New System.Windows.Forms.CheckBox
        Me.cmdSetForce = New System.Windows.Forms.Button
        Me.cmdSurfaceApproach = New System.Windows.Forms.Button
        Me.cmdZeroForce = New System.Windows.Forms.Button
        Me.cmdZeroDepth = New System.Windows.Forms.Button
        Me.cmdZero = New System.Windows.Forms.Button
        Me.cmdActuatorStop = New System.Windows.Forms.Button
        Me.cmdMotion = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.fraLateralForce = New System.Windows.Forms.GroupBox
        Me.lblLateralForce = New System.Windows.Forms.Label
        Me.lblLateralForceVoltage = New System.Windows.Forms.Label
        Me.optLateralRangeSwitchA = New System.Windows.Forms.RadioButton
        Me.optLateralRangeSwitchB = New System.Windows.Forms.RadioButton
        Me.cmdScratchZero = New System.Windows.Forms.Button
        Me.fraTemp = New System.Windows.Forms.GroupBox
        Me.lblTemperature = New System.Windows.Forms.Label
        Me.fraCalibrator = New System.Windows.Forms.GroupBox
        Me.SuspendLayout()
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage4)
        Me.SSTab1.Location = New System.Drawing.Point(4, 4)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.Size = New System.Drawing.Size(520, 510)
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame3)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraPlot)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraNanoWear)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraWavePattern)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Text = "DACs"
        Me.Frame3.Controls.Add(Me.lblDAC0)
        Me.Frame3.Controls.Add(Me.txtDACVoltage0)
        Me.Frame3.Controls.Add(Me.lblDAC0Volts)
        Me.Frame3.Controls.Add(Me.lblDAC1)
        Me.Frame3.Controls.Add(Me.txtDACVoltage2)
        Me.Frame3.Controls.Add(Me.lblDAC1Volts)
        Me.Frame3.Controls.Add(Me.lblDAC4)
        Me.Frame3.Controls.Add(Me.txtDACVoltage4)
        Me.Frame3.Controls.Add(Me.lblDAC4Volts)
        Me.Frame3.Controls.Add(Me.lblDAC5)
        Me.Frame3.Controls.Add(Me.txtDACVoltage5)
        Me.Frame3.Controls.Add(Me.lblDAC5Volts)
        Me.Frame3.Controls.Add(Me.lblDAC6)
        Me.Frame3.Controls.Add(Me.txtDACVoltage6)
        Me.Frame3.Controls.Add(Me.lblDAC6Volts)
        Me.Frame3.Controls.Add(Me.lblDAC7)
        Me.Frame3.Controls.Add(Me.txtDACVoltage7)
        Me.Frame3.Controls.Add(Me.lblDAC7Volts)
        Me.Frame3.Controls.Add(Me.cmdDACSet)
        Me.Frame3.Location = New System.Drawing.Point(4, 4)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(250, 200)
        Me.Frame3.Text = "DAC outputs"
        Me.lblDAC0.Location = New System.Drawing.Point(6, 22)
        Me.lblDAC0.Name = "lblDAC0"
        Me.lblDAC0.Size = New System.Drawing.Size(100, 18)
        Me.lblDAC0.Text = "DAC 0"
        Me.txtDACVoltage0.Location = New System.Drawing.Point(108, 20)
        Me.txtDACVoltage0.Name = "txtDACVoltage0"
        Me.txtDACVoltage0.Size = New System.Drawing.Size(56, 20)
        Me.lblDAC0Volts.Location = New System.Drawing.Point(168, 22)
        Me.lblDAC0Volts.Name = "lblDAC0Volts"
        Me.lblDAC0Volts.Size = New System.Drawing.Size(78, 18)
        Me.lblDAC1.Location = New System.Drawing.Point(6, 47)
        Me.lblDAC1.Name = "lblDAC1"
        Me.lblDAC1.Size = New System.Drawing.Size(100, 18)
        Me.lblDAC1.Text = "DAC 1"
        Me.txtDACVoltage2.Location = New System.Drawing.Point(108, 45)
        Me.txtDACVoltage2.Name = "txtDACVoltage2"
        Me.txtDACVoltage2.Size = New System.Drawing.Size(56, 20)
        Me.lblDAC1Volts.Location = New System.Drawing.Point(168, 47)
        Me.lblDAC1Volts.Name = "lblDAC1Volts"
        Me.lblDAC1Volts.Size = New System.Drawing.Size(78, 18)
        Me.lblDAC4.Location = New System.Drawing.Point(6, 72)
        Me.lblDAC4.Name = "lblDAC4"
        Me.lblDAC4.Size = New System.Drawing.Size(100, 18)
        Me.lblDAC4.Text = "DAC 4"
        Me.txtDACVoltage4.Location = New System.Drawing.Point(108, 70)
        Me.txtDACVoltage4.Name = "txtDACVoltage4"
        Me.txtDACVoltage4.Size = New System.Drawing.Size(56, 20)
        Me.lblDAC4Volts.Location = New System.Drawing.Point(168, 72)
        Me.lblDAC4Volts.Name = "lblDAC4Volts"
        Me.lblDAC4Volts.Size = New System.Drawing.Size(78, 18)
        Me.lblDAC5.Location = New System.Drawing.Point(6, 97)
        Me.lblDAC5.Name = "lblDAC5"
        Me.lblDAC5.Size = New System.Drawing.Size(100, 18)
        Me.lblDAC5.Text = "DAC 5"
        Me.txtDACVoltage5.Location = New System.Drawing.Point(108, 95)
        Me.txtDACVoltage5.Name = "txtDACVoltage5"
        Me.txtDACVoltage5.Size = New System.Drawing.Size(56, 20)
        Me.lblDAC5Volts.Location = New System.Drawing.Point(168, 97)
        Me.lblDAC5Volts.Name = "lblDAC5Volts"
        Me.lblDAC5Volts.Size = New System.Drawing.Size(78, 18)
        Me.lblDAC6.Location = New System.Drawing.Point(6, 122)
        Me.lblDAC6.Name = "lblDAC6"
        Me.lblDAC6.Size = New System.Drawing.Size(100, 18)
        Me.lblDAC6.Text = "DAC 6"
        Me.txtDACVoltage6.Location = New System.Drawing.Point(108, 120)
        Me.txtDACVoltage6.Name = "txtDACVoltage6"
        Me.txtDACVoltage6.Size = New System.Drawing.Size(56, 20)
        Me.lblDAC6Volts.Location = New System.Drawing.Point(168, 122)
        Me.lblDAC6Volts.Name = "lblDAC6Volts"
        Me.lblDAC6Volts.Size = New System.Drawing.Size(78, 18)
        Me.lblDAC7.Location = New System.Drawing.Point(6, 147)
        Me.lblDAC7.Name = "lblDAC7"
        Me.lblDAC7.Size = New System.Drawing.Size(100, 18)
        Me.lblDAC7.Text = "DAC 7"
        Me.txtDACVoltage7.Location = New System.Drawing.Point(108, 145)
        Me.txtDACVoltage7.Name = "txtDACVoltage7"
        Me.txtDACVoltage7.Size = New System.Drawing.Size(56, 20)
        Me.lblDAC7Volts.Location = New System.Drawing.Point(168, 147)
        Me.lblDAC7Volts.Name = "lblDAC7Volts"
        Me.lblDAC7Volts.Size = New System.Drawing.Size(78, 18)
        Me.cmdDACSet.Location = New System.Drawing.Point(108, 170)
        Me.cmdDACSet.Name = "cmdDACSet"
        Me.cmdDACSet.Size = New System.Drawing.Size(56, 24)
        Me.cmdDACSet.Text = "Set"
        Me.fraPlot.Controls.Add(Me.optPlotComparator)
        Me.fraPlot.Controls.Add(Me.optPlotDepth)
        Me.fraPlot.Controls.Add(Me.optPlotForce)
        Me.fraPlot.Controls.Add(Me.optPlotDrive)
        Me.fraPlot.Controls.Add(Me.cmdPlot)
        Me.fraPlot.Location = New System.Drawing.Point(260, 4)
        Me.fraPlot.Name = "fraPlot"
        Me.fraPlot.Size = New System.Drawing.Size(248, 100)
        Me.fraPlot.Text = "Plot"
        Me.optPlotComparator.Location = New System.Drawing.Point(8, 18)
        Me.optPlotComparator.Name = "optPlotComparator"
        Me.optPlotComparator.Size = New System.Drawing.Size(110, 20)
        Me.optPlotComparator.Text = "Comparator"
        Me.optPlotDepth.Location = New System.Drawing.Point(124, 18)
        Me.optPlotDepth.Name = "optPlotDepth"
        Me.optPlotDepth.Size = New System.Drawing.Size(110, 20)
        Me.optPlotDepth.Text = "Depth"
        Me.optPlotForce.Location = New System.Drawing.Point(8, 42)
        Me.optPlotForce.Name = "optPlotForce"
        Me.optPlotForce.Size = New System.Drawing.Size(110, 20)
        Me.optPlotForce.Text = "Force"
        Me.optPlotDrive.Location = New System.Drawing.Point(124, 42)
        Me.optPlotDrive.Name = "optPlotDrive"
        Me.optPlotDrive.Size = New System.Drawing.Size(110, 20)
        Me.optPlotDrive.Text = "Drive"
        Me.cmdPlot.Location = New System.Drawing.Point(8, 68)
        Me.cmdPlot.Name = "cmdPlot"
        Me.cmdPlot.Size = New System.Drawing.Size(100, 24)
        Me.cmdPlot.Text = "Plot"
        Me.fraNanoWear.Controls.Add(Me.optNanoLine)
        Me.fraNanoWear.Controls.Add(Me.optNanoRaster)
        Me.fraNanoWear.Controls.Add(Me.Label11)
        Me.fraNanoWear.Controls.Add(Me.txtNanoWear)
        Me.fraNanoWear.Controls.Add(Me.cmdNanoWearStart)
        Me.fraNanoWear.Location = New System.Drawing.Point(260, 108)
        Me.fraNanoWear.Name = "fraNanoWear"
        Me.fraNanoWear.Size = New System.Drawing.Size(248, 96)
        Me.fraNanoWear.Text = "Nano wear"
        Me.optNanoLine.Location = New System.Drawing.Point(8, 18)
        Me.optNanoLine.Name = "optNanoLine"
        Me.optNanoLine.Size = New System.Drawing.Size(70, 20)
        Me.optNanoLine.Text = "Line"
        Me.optNanoRaster.Location = New System.Drawing.Point(84, 18)
        Me.optNanoRaster.Name = "optNanoRaster"
        Me.optNanoRaster.Size = New System.Drawing.Size(70, 20)
        Me.optNanoRaster.Text = "Raster"
        Me.Label11.Location = New System.Drawing.Point(8, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 18)
        Me.Label11.Text = "Size (0-25)"
        Me.txtNanoWear.Location = New System.Drawing.Point(110, 44)
        Me.txtNanoWear.Name = "txtNanoWear"
        Me.txtNanoWear.Size = New System.Drawing.Size(50, 20)
        Me.cmdNanoWearStart.Location = New System.Drawing.Point(166, 42)
        Me.cmdNanoWearStart.Name = "cmdNanoWearStart"
        Me.cmdNanoWearStart.Size = New System.Drawing.Size(74, 24)
        Me.cmdNanoWearStart.Text = "Start"
        Me.fraWavePattern.Controls.Add(Me.Label12)
        Me.fraWavePattern.Controls.Add(Me.cmbOscillateWaveType)
        Me.fraWavePattern.Controls.Add(Me.Label13)
        Me.fraWavePattern.Controls.Add(Me.cmbOscillateMaxFrequency)
        Me.fraWavePattern.Controls.Add(Me.Label14)
        Me.fraWavePattern.Controls.Add(Me.Label15)
        Me.fraWavePattern.Controls.Add(Me.txtWaveAmplitude)
        Me.fraWavePattern.Controls.Add(Me.lblAmplitudeUnits)
        Me.fraWavePattern.Controls.Add(Me.optDAC0)
        Me.fraWavePattern.Controls.Add(Me.optDAC1)
        Me.fraWavePattern.Controls.Add(Me.chkSynchronised)
        Me.fraWavePattern.Controls.Add(Me.cmdWaveStart)
        Me.fraWavePattern.Controls.Add(Me.cmdWaveStop)
        Me.fraWavePattern.Location = New System.Drawing.Point(4, 210)
        Me.fraWavePattern.Name = "fraWavePattern"
        Me.fraWavePattern.Size = New System.Drawing.Size(504, 104)
        Me.fraWavePattern.Text = "Wave pattern"
        Me.Label12.Location = New System.Drawing.Point(8, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 18)
        Me.Label12.Text = "Wave type"
        Me.cmbOscillateWaveType.Location = New System.Drawing.Point(106, 18)
        Me.cmbOscillateWaveType.Name = "cmbOscillateWaveType"
        Me.cmbOscillateWaveType.Size = New System.Drawing.Size(100, 21)
        Me.cmbOscillateWaveType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Label13.Location = New System.Drawing.Point(8, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 18)
        Me.Label13.Text = "Max frequency"
        Me.cmbOscillateMaxFrequency.Location = New System.Drawing.Point(106, 44)
        Me.cmbOscillateMaxFrequency.Name = "cmbOscillateMaxFrequency"
        Me.cmbOscillateMaxFrequency.Size = New System.Drawing.Size(100, 21)
        Me.Label14.Location = New System.Drawing.Point(210, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(26, 18)
        Me.Label14.Text = "Hz"
        Me.Label15.Location = New System.Drawing.Point(8, 74)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 18)
        Me.Label15.Text = "Amplitude"
        Me.txtWaveAmplitude.Location = New System.Drawing.Point(106, 70)
        Me.txtWaveAmplitude.Name = "txtWaveAmplitude"
        Me.txtWaveAmplitude.Size = New System.Drawing.Size(60, 20)
        Me.lblAmplitudeUnits.Location = New System.Drawing.Point(170, 74)
        Me.lblAmplitudeUnits.Name = "lblAmplitudeUnits"
        Me.lblAmplitudeUnits.Size = New System.Drawing.Size(30, 18)
        Me.lblAmplitudeUnits.Text = "%"
        Me.optDAC0.Location = New System.Drawing.Point(240, 18)
        Me.optDAC0.Name = "optDAC0"
        Me.optDAC0.Size = New System.Drawing.Size(120, 20)
        Me.optDAC0.Text = "DAC 0"
        Me.optDAC1.Location = New System.Drawing.Point(240, 44)
        Me.optDAC1.Name = "optDAC1"
        Me.optDAC1.Size = New System.Drawing.Size(120, 20)
        Me.optDAC1.Text = "DAC 1"
        Me.chkSynchronised.Location = New System.Drawing.Point(240, 70)
        Me.chkSynchronised.Name = "chkSynchronised"
        Me.chkSynchronised.Size = New System.Drawing.Size(120, 20)
        Me.chkSynchronised.Text = "Synchronised"
        Me.cmdWaveStart.Location = New System.Drawing.Point(380, 18)
        Me.cmdWaveStart.Name = "cmdWaveStart"
        Me.cmdWaveStart.Size = New System.Drawing.Size(100, 26)
        Me.cmdWaveStart.Text = "Start"
        Me.cmdWaveStop.Location = New System.Drawing.Point(380, 50)
        Me.cmdWaveStop.Name = "cmdWaveStop"
        Me.cmdWaveStop.Size = New System.Drawing.Size(100, 26)
        Me.cmdWaveStop.Text = "Stop"
        Me._SSTab1_TabPage1.Controls.Add(Me.txtChannels)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Text = "Channels"
        Me.txtChannels.Location = New System.Drawing.Point(4, 4)
        Me.txtChannels.Name = "txtChannels"
        Me.txtChannels.Size = New System.Drawing.Size(504, 320)
        Me.txtChannels.Multiline = True
        Me.txtChannels.ReadOnly = True
        Me.txtChannels.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._SSTab1_TabPage2.Controls.Add(Me.Frame1)
        Me._SSTab1_TabPage2.Controls.Add(Me.GroupBox1)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Text = "Sensors"
        Me.Frame1.Controls.Add(Me.lblDepthSensor)
        Me.Frame1.Controls.Add(Me.UsrDepthProgress)
        Me.Frame1.Controls.Add(Me.lblDepthVolts)
        Me.Frame1.Controls.Add(Me.lblDepthSensorCaption)
        Me.Frame1.Controls.Add(Me.lblForceSensor)
        Me.Frame1.Controls.Add(Me.UsrForceProgress)
        Me.Frame1.Controls.Add(Me.lblForceVolts)
        Me.Frame1.Controls.Add(Me.lblForceSensorCaption)
        Me.Frame1.Location = New System.Drawing.Point(4, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(504, 140)
        Me.Frame1.Text = "Sensor voltages"
        Me.lblDepthSensor.Location = New System.Drawing.Point(8, 22)
        Me.lblDepthSensor.Name = "lblDepthSensor"
        Me.lblDepthSensor.Size = New System.Drawing.Size(100, 18)
        Me.lblDepthSensor.Text = "Depth sensor"
        Me.UsrDepthProgress.Location = New System.Drawing.Point(110, 18)
        Me.UsrDepthProgress.Name = "UsrDepthProgress"
        Me.UsrDepthProgress.Size = New System.Drawing.Size(300, 24)
        Me.lblDepthVolts.Location = New System.Drawing.Point(416, 22)
        Me.lblDepthVolts.Name = "lblDepthVolts"
        Me.lblDepthVolts.Size = New System.Drawing.Size(80, 18)
        Me.lblDepthSensorCaption.Location = New System.Drawing.Point(110, 46)
        Me.lblDepthSensorCaption.Name = "lblDepthSensorCaption"
        Me.lblDepthSensorCaption.Size = New System.Drawing.Size(380, 18)
        Me.lblForceSensor.Location = New System.Drawing.Point(8, 78)
        Me.lblForceSensor.Name = "lblForceSensor"
        Me.lblForceSensor.Size = New System.Drawing.Size(100, 18)
        Me.lblForceSensor.Text = "Force sensor"
        Me.UsrForceProgress.Location = New System.Drawing.Point(110, 74)
        Me.UsrForceProgress.Name = "UsrForceProgress"
        Me.UsrForceProgress.Size = New System.Drawing.Size(300, 24)
        Me.lblForceVolts.Location = New System.Drawing.Point(416, 78)
        Me.lblForceVolts.Name = "lblForceVolts"
        Me.lblForceVolts.Size = New System.Drawing.Size(80, 18)
        Me.lblForceSensorCaption.Location = New System.Drawing.Point(110, 102)
        Me.lblForceSensorCaption.Name = "lblForceSensorCaption"
        Me.lblForceSensorCaption.Size = New System.Drawing.Size(380, 18)
        Me.GroupBox1.Controls.Add(Me.optCounter0)
        Me.GroupBox1.Controls.Add(Me.lblCounter0)
        Me.GroupBox1.Controls.Add(Me.cmdCounterStart)
        Me.GroupBox1.Controls.Add(Me.cmdCounterStop)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 150)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(250, 80)
        Me.GroupBox1.Text = "Counter"
        Me.optCounter0.Location = New System.Drawing.Point(8, 20)
        Me.optCounter0.Name = "optCounter0"
        Me.optCounter0.Size = New System.Drawing.Size(90, 20)
        Me.optCounter0.Text = "Counter 0"
        Me.lblCounter0.Location = New System.Drawing.Point(100, 22)
        Me.lblCounter0.Name = "lblCounter0"
        Me.lblCounter0.Size = New System.Drawing.Size(80, 18)
        Me.lblCounter0.Text = "000000"
        Me.cmdCounterStart.Location = New System.Drawing.Point(8, 46)
        Me.cmdCounterStart.Name = "cmdCounterStart"
        Me.cmdCounterStart.Size = New System.Drawing.Size(80, 24)
        Me.cmdCounterStart.Text = "Start"
        Me.cmdCounterStop.Location = New System.Drawing.Point(96, 46)
        Me.cmdCounterStop.Name = "cmdCounterStop"
        Me.cmdCounterStop.Size = New System.Drawing.Size(80, 24)
        Me.cmdCounterStop.Text = "Stop"
        Me._SSTab1_TabPage3.Controls.Add(Me.Frame9)
        Me._SSTab1_TabPage3.Controls.Add(Me.Frame11)
        Me._SSTab1_TabPage3.Controls.Add(Me.fraUMISRelays)
        Me._SSTab1_TabPage3.Controls.Add(Me.Label2)
        Me._SSTab1_TabPage3.Controls.Add(Me.Label3)
        Me._SSTab1_TabPage3.Controls.Add(Me.Label5)
        Me._SSTab1_TabPage3.Controls.Add(Me.Label7)
        Me._SSTab1_TabPage3.Controls.Add(Me.Label8)
        Me._SSTab1_TabPage3.Controls.Add(Me.Label9)
        Me._SSTab1_TabPage3.Controls.Add(Me.Label10)
        Me._SSTab1_TabPage3.Controls.Add(Me.Label1)
        Me._SSTab1_TabPage3.Controls.Add(Me.ShapeContainer2)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Text = "Ports"
        Me.Frame9.Controls.Add(Me.optPortA)
        Me.Frame9.Controls.Add(Me.optPortC)
        Me.Frame9.Controls.Add(Me.optPortDH)
        Me.Frame9.Controls.Add(Me.optPortDL)
        Me.Frame9.Controls.Add(Me.chk0)
        Me.Frame9.Controls.Add(Me.lbl0)
        Me.Frame9.Controls.Add(Me.chk1)
        Me.Frame9.Controls.Add(Me.lbl1)
        Me.Frame9.Controls.Add(Me.chk2)
        Me.Frame9.Controls.Add(Me.lbl2)
        Me.Frame9.Controls.Add(Me.chk3)
        Me.Frame9.Controls.Add(Me.lbl3)
        Me.Frame9.Controls.Add(Me.chk4)
        Me.Frame9.Controls.Add(Me.lbl4)
        Me.Frame9.Controls.Add(Me.chk5)
        Me.Frame9.Controls.Add(Me.lbl5)
        Me.Frame9.Controls.Add(Me.chk6)
        Me.Frame9.Controls.Add(Me.lbl6)
        Me.Frame9.Controls.Add(Me.chk7)
        Me.Frame9.Controls.Add(Me.lbl7)
        Me.Frame9.Controls.Add(Me.lblDigitalValue)
        Me.Frame9.Location = New System.Drawing.Point(4, 4)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.Size = New System.Drawing.Size(250, 250)
        Me.Frame9.Text = "Output port"
        Me.optPortA.Location = New System.Drawing.Point(8, 18)
        Me.optPortA.Name = "optPortA"
        Me.optPortA.Size = New System.Drawing.Size(54, 20)
        Me.optPortA.Text = "A"
        Me.optPortC.Location = New System.Drawing.Point(64, 18)
        Me.optPortC.Name = "optPortC"
        Me.optPortC.Size = New System.Drawing.Size(54, 20)
        Me.optPortC.Text = "C"
        Me.optPortDH.Location = New System.Drawing.Point(120, 18)
        Me.optPortDH.Name = "optPortDH"
        Me.optPortDH.Size = New System.Drawing.Size(54, 20)
        Me.optPortDH.Text = "DH"
        Me.optPortDL.Location = New System.Drawing.Point(176, 18)
        Me.optPortDL.Name = "optPortDL"
        Me.optPortDL.Size = New System.Drawing.Size(54, 20)
        Me.optPortDL.Text = "DL"
        Me.chk0.Location = New System.Drawing.Point(8, 198)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(40, 20)
        Me.chk0.Text = "0"
        Me.lbl0.Location = New System.Drawing.Point(50, 200)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(120, 18)
        Me.chk1.Location = New System.Drawing.Point(8, 176)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(40, 20)
        Me.chk1.Text = "1"
        Me.lbl1.Location = New System.Drawing.Point(50, 178)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(120, 18)
        Me.chk2.Location = New System.Drawing.Point(8, 154)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(40, 20)
        Me.chk2.Text = "2"
        Me.lbl2.Location = New System.Drawing.Point(50, 156)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(120, 18)
        Me.chk3.Location = New System.Drawing.Point(8, 132)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(40, 20)
        Me.chk3.Text = "3"
        Me.lbl3.Location = New System.Drawing.Point(50, 134)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(120, 18)
        Me.chk4.Location = New System.Drawing.Point(8, 110)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(40, 20)
        Me.chk4.Text = "4"
        Me.lbl4.Location = New System.Drawing.Point(50, 112)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(120, 18)
        Me.chk5.Location = New System.Drawing.Point(8, 88)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(40, 20)
        Me.chk5.Text = "5"
        Me.lbl5.Location = New System.Drawing.Point(50, 90)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(120, 18)
        Me.chk6.Location = New System.Drawing.Point(8, 66)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(40, 20)
        Me.chk6.Text = "6"
        Me.lbl6.Location = New System.Drawing.Point(50, 68)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(120, 18)
        Me.chk7.Location = New System.Drawing.Point(8, 44)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(40, 20)
        Me.chk7.Text = "7"
        Me.lbl7.Location = New System.Drawing.Point(50, 46)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(120, 18)
        Me.lblDigitalValue.Location = New System.Drawing.Point(8, 222)
        Me.lblDigitalValue.Name = "lblDigitalValue"
        Me.lblDigitalValue.Size = New System.Drawing.Size(100, 18)
        Me.Frame11.Controls.Add(Me.lblPortB)
        Me.Frame11.Controls.Add(Me.lblBinaryOut)
        Me.Frame11.Location = New System.Drawing.Point(4, 260)
        Me.Frame11.Name = "Frame11"
        Me.Frame11.Size = New System.Drawing.Size(250, 50)
        Me.Frame11.Text = "Input port"
        Me.lblPortB.Location = New System.Drawing.Point(8, 22)
        Me.lblPortB.Name = "lblPortB"
        Me.lblPortB.Size = New System.Drawing.Size(50, 18)
        Me.lblPortB.Text = "Port B"
        Me.lblBinaryOut.Location = New System.Drawing.Point(60, 22)
        Me.lblBinaryOut.Name = "lblBinaryOut"
        Me.lblBinaryOut.Size = New System.Drawing.Size(180, 18)
        Me.fraUMISRelays.Controls.Add(Me.chkForceMode)
        Me.fraUMISRelays.Controls.Add(Me.chkDepthMode)
        Me.fraUMISRelays.Controls.Add(Me.chkStartLine)
        Me.fraUMISRelays.Controls.Add(Me.chkCancelLine)
        Me.fraUMISRelays.Controls.Add(Me.chkAbortLine)
        Me.fraUMISRelays.Controls.Add(Me.chkCaptureLed)
        Me.fraUMISRelays.Controls.Add(Me.chkRampSpeed)
        Me.fraUMISRelays.Controls.Add(Me.chkRamp)
        Me.fraUMISRelays.Controls.Add(Me.chkRampType)
        Me.fraUMISRelays.Controls.Add(Me.chkCS0)
        Me.fraUMISRelays.Location = New System.Drawing.Point(260, 4)
        Me.fraUMISRelays.Name = "fraUMISRelays"
        Me.fraUMISRelays.Size = New System.Drawing.Size(248, 250)
        Me.fraUMISRelays.Text = "UMIS relays"
        Me.chkForceMode.Location = New System.Drawing.Point(8, 18)
        Me.chkForceMode.Name = "chkForceMode"
        Me.chkForceMode.Size = New System.Drawing.Size(200, 20)
        Me.chkForceMode.Text = "Force mode"
        Me.chkDepthMode.Location = New System.Drawing.Point(8, 40)
        Me.chkDepthMode.Name = "chkDepthMode"
        Me.chkDepthMode.Size = New System.Drawing.Size(200, 20)
        Me.chkDepthMode.Text = "Depth mode"
        Me.chkStartLine.Location = New System.Drawing.Point(8, 62)
        Me.chkStartLine.Name = "chkStartLine"
        Me.chkStartLine.Size = New System.Drawing.Size(200, 20)
        Me.chkStartLine.Text = "Start line"
        Me.chkCancelLine.Location = New System.Drawing.Point(8, 84)
        Me.chkCancelLine.Name = "chkCancelLine"
        Me.chkCancelLine.Size = New System.Drawing.Size(200, 20)
        Me.chkCancelLine.Text = "Cancel line"
        Me.chkAbortLine.Location = New System.Drawing.Point(8, 106)
        Me.chkAbortLine.Name = "chkAbortLine"
        Me.chkAbortLine.Size = New System.Drawing.Size(200, 20)
        Me.chkAbortLine.Text = "Abort line"
        Me.chkCaptureLed.Location = New System.Drawing.Point(8, 128)
        Me.chkCaptureLed.Name = "chkCaptureLed"
        Me.chkCaptureLed.Size = New System.Drawing.Size(200, 20)
        Me.chkCaptureLed.Text = "Capture LED"
        Me.chkRampSpeed.Location = New System.Drawing.Point(8, 150)
        Me.chkRampSpeed.Name = "chkRampSpeed"
        Me.chkRampSpeed.Size = New System.Drawing.Size(200, 20)
        Me.chkRampSpeed.Text = "Ramp speed high"
        Me.chkRamp.Location = New System.Drawing.Point(8, 172)
        Me.chkRamp.Name = "chkRamp"
        Me.chkRamp.Size = New System.Drawing.Size(200, 20)
        Me.chkRamp.Text = "Ramp"
        Me.chkRampType.Location = New System.Drawing.Point(8, 194)
        Me.chkRampType.Name = "chkRampType"
        Me.chkRampType.Size = New System.Drawing.Size(200, 20)
        Me.chkRampType.Text = "Ramp type"
        Me.chkCS0.Location = New System.Drawing.Point(8, 216)
        Me.chkCS0.Name = "chkCS0"
        Me.chkCS0.Size = New System.Drawing.Size(200, 20)
        Me.chkCS0.Text = "CS0"
        Me.Label2.Location = New System.Drawing.Point(282, 264)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 18)
        Me.Label2.Text = "X left"
        Me.Label3.Location = New System.Drawing.Point(402, 264)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 18)
        Me.Label3.Text = "X right"
        Me.Label5.Location = New System.Drawing.Point(282, 288)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 18)
        Me.Label5.Text = "Y back"
        Me.Label7.Location = New System.Drawing.Point(402, 288)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 18)
        Me.Label7.Text = "Y forward"
        Me.Label8.Location = New System.Drawing.Point(282, 312)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 18)
        Me.Label8.Text = "Z top"
        Me.Label9.Location = New System.Drawing.Point(402, 312)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 18)
        Me.Label9.Text = "Z bottom"
        Me.Label10.Location = New System.Drawing.Point(282, 336)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 18)
        Me.Label10.Text = "T left"
        Me.Label1.Location = New System.Drawing.Point(402, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 18)
        Me.Label1.Text = "T right"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.optXLeft, Me.optXRight, Me.optYBack, Me.optYForward, Me.optZTop, Me.optZBottom, Me.optTLeft, Me.optTRight})
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Size = New System.Drawing.Size(512, 484)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.TabStop = False
        Me.optXLeft.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.optXLeft.Location = New System.Drawing.Point(264, 266)
        Me.optXLeft.Name = "optXLeft"
        Me.optXLeft.Size = New System.Drawing.Size(12, 12)
        Me.optXLeft.BackColor = System.Drawing.Color.Black
        Me.optXRight.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.optXRight.Location = New System.Drawing.Point(384, 266)
        Me.optXRight.Name = "optXRight"
        Me.optXRight.Size = New System.Drawing.Size(12, 12)
        Me.optXRight.BackColor = System.Drawing.Color.Black
        Me.optYBack.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.optYBack.Location = New System.Drawing.Point(264, 290)
        Me.optYBack.Name = "optYBack"
        Me.optYBack.Size = New System.Drawing.Size(12, 12)
        Me.optYBack.BackColor = System.Drawing.Color.Black
        Me.optYForward.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.optYForward.Location = New System.Drawing.Point(384, 290)
        Me.optYForward.Name = "optYForward"
        Me.optYForward.Size = New System.Drawing.Size(12, 12)
        Me.optYForward.BackColor = System.Drawing.Color.Black
        Me.optZTop.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.optZTop.Location = New System.Drawing.Point(264, 314)
        Me.optZTop.Name = "optZTop"
        Me.optZTop.Size = New System.Drawing.Size(12, 12)
        Me.optZTop.BackColor = System.Drawing.Color.Black
        Me.optZBottom.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.optZBottom.Location = New System.Drawing.Point(384, 314)
        Me.optZBottom.Name = "optZBottom"
        Me.optZBottom.Size = New System.Drawing.Size(12, 12)
        Me.optZBottom.BackColor = System.Drawing.Color.Black
        Me.optTLeft.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.optTLeft.Location = New System.Drawing.Point(264, 338)
        Me.optTLeft.Name = "optTLeft"
        Me.optTLeft.Size = New System.Drawing.Size(12, 12)
        Me.optTLeft.BackColor = System.Drawing.Color.Black
        Me.optTRight.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.optTRight.Location = New System.Drawing.Point(384, 338)
        Me.optTRight.Name = "optTRight"
        Me.optTRight.Size = New System.Drawing.Size(12, 12)
        Me.optTRight.BackColor = System.Drawing.Color.Black
        Me._SSTab1_TabPage4.Controls.Add(Me.Frame10)
        Me._SSTab1_TabPage4.Controls.Add(Me.Frame6)
        Me._SSTab1_TabPage4.Name = "_SSTab1_TabPage4"
        Me._SSTab1_TabPage4.Text = "Calibration"
        Me.Frame10.Controls.Add(Me.chkDACCalibration)
        Me.Frame10.Controls.Add(Me.optCalDAC0)
        Me.Frame10.Controls.Add(Me.lblCalRamp)
        Me.Frame10.Controls.Add(Me.optCalDAC1)
        Me.Frame10.Controls.Add(Me.lblCalForceOffset)
        Me.Frame10.Controls.Add(Me.optCalDAC2)
        Me.Frame10.Controls.Add(Me.lblCalDepthOffset)
        Me.Frame10.Controls.Add(Me.optCalDAC3)
        Me.Frame10.Controls.Add(Me.lblCalOptionOffset)
        Me.Frame10.Controls.Add(Me.chkForceCompliance)
        Me.Frame10.Controls.Add(Me.lblForceSensorComplianceReadings)
        Me.Frame10.Controls.Add(Me.lblForceSensorCompliance)
        Me.Frame10.Controls.Add(Me.cmdStart)
        Me.Frame10.Controls.Add(Me.cmdDacCalReset)
        Me.Frame10.Location = New System.Drawing.Point(4, 4)
        Me.Frame10.Name = "Frame10"
        Me.Frame10.Size = New System.Drawing.Size(250, 260)
        Me.Frame10.Text = "DAC calibration"
        Me.chkDACCalibration.Location = New System.Drawing.Point(8, 18)
        Me.chkDACCalibration.Name = "chkDACCalibration"
        Me.chkDACCalibration.Size = New System.Drawing.Size(200, 20)
        Me.chkDACCalibration.Text = "DAC Calibration"
        Me.optCalDAC0.Location = New System.Drawing.Point(8, 42)
        Me.optCalDAC0.Name = "optCalDAC0"
        Me.optCalDAC0.Size = New System.Drawing.Size(120, 20)
        Me.lblCalRamp.Location = New System.Drawing.Point(130, 44)
        Me.lblCalRamp.Name = "lblCalRamp"
        Me.lblCalRamp.Size = New System.Drawing.Size(110, 18)
        Me.optCalDAC1.Location = New System.Drawing.Point(8, 66)
        Me.optCalDAC1.Name = "optCalDAC1"
        Me.optCalDAC1.Size = New System.Drawing.Size(120, 20)
        Me.lblCalForceOffset.Location = New System.Drawing.Point(130, 68)
        Me.lblCalForceOffset.Name = "lblCalForceOffset"
        Me.lblCalForceOffset.Size = New System.Drawing.Size(110, 18)
        Me.optCalDAC2.Location = New System.Drawing.Point(8, 90)
        Me.optCalDAC2.Name = "optCalDAC2"
        Me.optCalDAC2.Size = New System.Drawing.Size(120, 20)
        Me.lblCalDepthOffset.Location = New System.Drawing.Point(130, 92)
        Me.lblCalDepthOffset.Name = "lblCalDepthOffset"
        Me.lblCalDepthOffset.Size = New System.Drawing.Size(110, 18)
        Me.optCalDAC3.Location = New System.Drawing.Point(8, 114)
        Me.optCalDAC3.Name = "optCalDAC3"
        Me.optCalDAC3.Size = New System.Drawing.Size(120, 20)
        Me.lblCalOptionOffset.Location = New System.Drawing.Point(130, 116)
        Me.lblCalOptionOffset.Name = "lblCalOptionOffset"
        Me.lblCalOptionOffset.Size = New System.Drawing.Size(110, 18)
        Me.chkForceCompliance.Location = New System.Drawing.Point(8, 140)
        Me.chkForceCompliance.Name = "chkForceCompliance"
        Me.chkForceCompliance.Size = New System.Drawing.Size(200, 20)
        Me.chkForceCompliance.Text = "Force compliance"
        Me.lblForceSensorComplianceReadings.Location = New System.Drawing.Point(8, 164)
        Me.lblForceSensorComplianceReadings.Name = "lblForceSensorComplianceReadings"
        Me.lblForceSensorComplianceReadings.Size = New System.Drawing.Size(234, 18)
        Me.lblForceSensorCompliance.Location = New System.Drawing.Point(8, 186)
        Me.lblForceSensorCompliance.Name = "lblForceSensorCompliance"
        Me.lblForceSensorCompliance.Size = New System.Drawing.Size(234, 18)
        Me.cmdStart.Location = New System.Drawing.Point(8, 222)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(100, 26)
        Me.cmdStart.Text = "Start"
        Me.cmdDacCalReset.Location = New System.Drawing.Point(116, 222)
        Me.cmdDacCalReset.Name = "cmdDacCalReset"
        Me.cmdDacCalReset.Size = New System.Drawing.Size(100, 26)
        Me.cmdDacCalReset.Text = "Reset"
        Me.Frame6.Controls.Add(Me.cmbCalibrator)
        Me.Frame6.Controls.Add(Me.cmdSerialReset)
        Me.Frame6.Controls.Add(Me.Label17)
        Me.Frame6.Controls.Add(Me.txtCommand)
        Me.Frame6.Controls.Add(Me.chkCR)
        Me.Frame6.Controls.Add(Me.chkLF)
        Me.Frame6.Controls.Add(Me.chkContinuous)
        Me.Frame6.Controls.Add(Me.Label20)
        Me.Frame6.Controls.Add(Me.txtDelay)
        Me.Frame6.Controls.Add(Me.Label21)
        Me.Frame6.Controls.Add(Me.txtCharWait)
        Me.Frame6.Controls.Add(Me.cmdSend)
        Me.Frame6.Controls.Add(Me.cmdClear)
        Me.Frame6.Controls.Add(Me.txtResponse)
        Me.Frame6.Location = New System.Drawing.Point(260, 4)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Size = New System.Drawing.Size(248, 300)
        Me.Frame6.Text = "Calibrator"
        Me.cmbCalibrator.Location = New System.Drawing.Point(8, 20)
        Me.cmbCalibrator.Name = "cmbCalibrator"
        Me.cmbCalibrator.Size = New System.Drawing.Size(120, 21)
        Me.cmbCalibrator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdSerialReset.Location = New System.Drawing.Point(136, 18)
        Me.cmdSerialReset.Name = "cmdSerialReset"
        Me.cmdSerialReset.Size = New System.Drawing.Size(104, 24)
        Me.cmdSerialReset.Text = "Open port"
        Me.Label17.Location = New System.Drawing.Point(8, 52)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(60, 18)
        Me.Label17.Text = "Command"
        Me.txtCommand.Location = New System.Drawing.Point(70, 50)
        Me.txtCommand.Name = "txtCommand"
        Me.txtCommand.Size = New System.Drawing.Size(170, 20)
        Me.chkCR.Location = New System.Drawing.Point(8, 76)
        Me.chkCR.Name = "chkCR"
        Me.chkCR.Size = New System.Drawing.Size(50, 20)
        Me.chkCR.Text = "CR"
        Me.chkLF.Location = New System.Drawing.Point(60, 76)
        Me.chkLF.Name = "chkLF"
        Me.chkLF.Size = New System.Drawing.Size(50, 20)
        Me.chkLF.Text = "LF"
        Me.chkContinuous.Location = New System.Drawing.Point(112, 76)
        Me.chkContinuous.Name = "chkContinuous"
        Me.chkContinuous.Size = New System.Drawing.Size(100, 20)
        Me.chkContinuous.Text = "Continuous"
        Me.Label20.Location = New System.Drawing.Point(8, 104)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 18)
        Me.Label20.Text = "Delay (s)"
        Me.txtDelay.Location = New System.Drawing.Point(80, 100)
        Me.txtDelay.Name = "txtDelay"
        Me.txtDelay.Size = New System.Drawing.Size(50, 20)
        Me.Label21.Location = New System.Drawing.Point(136, 104)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 18)
        Me.Label21.Text = "Wait for"
        Me.txtCharWait.Location = New System.Drawing.Point(194, 100)
        Me.txtCharWait.Name = "txtCharWait"
        Me.txtCharWait.Size = New System.Drawing.Size(46, 20)
        Me.cmdSend.Location = New System.Drawing.Point(8, 126)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(100, 24)
        Me.cmdSend.Text = "Send"
        Me.cmdClear.Location = New System.Drawing.Point(116, 126)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(100, 24)
        Me.cmdClear.Text = "Clear"
        Me.txtResponse.Location = New System.Drawing.Point(8, 156)
        Me.txtResponse.Name = "txtResponse"
        Me.txtResponse.Size = New System.Drawing.Size(232, 136)
        Me.txtResponse.Multiline = True
        Me.txtResponse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Frame13.Controls.Add(Me.lblCurrentForce)
        Me.Frame13.Controls.Add(Me.lblForceRange)
        Me.Frame13.Controls.Add(Me.chkForceRangeHigh)
        Me.Frame13.Controls.Add(Me.cmbFReference)
        Me.Frame13.Location = New System.Drawing.Point(532, 4)
        Me.Frame13.Name = "Frame13"
        Me.Frame13.Size = New System.Drawing.Size(220, 66)
        Me.Frame13.Text = "Force"
        Me.lblCurrentForce.Location = New System.Drawing.Point(8, 18)
        Me.lblCurrentForce.Name = "lblCurrentForce"
        Me.lblCurrentForce.Size = New System.Drawing.Size(120, 18)
        Me.lblForceRange.Location = New System.Drawing.Point(8, 40)
        Me.lblForceRange.Name = "lblForceRange"
        Me.lblForceRange.Size = New System.Drawing.Size(120, 18)
        Me.chkForceRangeHigh.Location = New System.Drawing.Point(134, 16)
        Me.chkForceRangeHigh.Name = "chkForceRangeHigh"
        Me.chkForceRangeHigh.Size = New System.Drawing.Size(80, 20)
        Me.chkForceRangeHigh.Text = "Range B"
        Me.cmbFReference.Location = New System.Drawing.Point(134, 38)
        Me.cmbFReference.Name = "cmbFReference"
        Me.cmbFReference.Size = New System.Drawing.Size(40, 21)
        Me.cmbFReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Frame12.Controls.Add(Me.lblCurrentDepth)
        Me.Frame12.Controls.Add(Me.lblDepthRange)
        Me.Frame12.Controls.Add(Me.chkDepthRangeHigh)
        Me.Frame12.Controls.Add(Me.cmbDReference)
        Me.Frame12.Location = New System.Drawing.Point(532, 74)
        Me.Frame12.Name = "Frame12"
        Me.Frame12.Size = New System.Drawing.Size(220, 66)
        Me.Frame12.Text = "Depth"
        Me.lblCurrentDepth.Location = New System.Drawing.Point(8, 18)
        Me.lblCurrentDepth.Name = "lblCurrentDepth"
        Me.lblCurrentDepth.Size = New System.Drawing.Size(120, 18)
        Me.lblDepthRange.Location = New System.Drawing.Point(8, 40)
        Me.lblDepthRange.Name = "lblDepthRange"
        Me.lblDepthRange.Size = New System.Drawing.Size(120, 18)
        Me.chkDepthRangeHigh.Location = New System.Drawing.Point(134, 16)
        Me.chkDepthRangeHigh.Name = "chkDepthRangeHigh"
        Me.chkDepthRangeHigh.Size = New System.Drawing.Size(80, 20)
        Me.chkDepthRangeHigh.Text = "Range B"
        Me.cmbDReference.Location = New System.Drawing.Point(134, 38)
        Me.cmbDReference.Name = "cmbDReference"
        Me.cmbDReference.Size = New System.Drawing.Size(40, 21)
        Me.cmbDReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lblHV.Location = New System.Drawing.Point(540, 146)
        Me.lblHV.Name = "lblHV"
        Me.lblHV.Size = New System.Drawing.Size(100, 18)
        Me.fraAcquisitionControlMethod.Controls.Add(Me.optForceControl)
        Me.fraAcquisitionControlMethod.Controls.Add(Me.optDepthControl)
        Me.fraAcquisitionControlMethod.Controls.Add(Me.optMemsControl)
        Me.fraAcquisitionControlMethod.Controls.Add(Me.optRheologyControl)
        Me.fraAcquisitionControlMethod.Location = New System.Drawing.Point(532, 166)
        Me.fraAcquisitionControlMethod.Name = "fraAcquisitionControlMethod"
        Me.fraAcquisitionControlMethod.Size = New System.Drawing.Size(220, 66)
        Me.fraAcquisitionControlMethod.Text = "Control method"
        Me.optForceControl.Location = New System.Drawing.Point(8, 18)
        Me.optForceControl.Name = "optForceControl"
        Me.optForceControl.Size = New System.Drawing.Size(100, 20)
        Me.optForceControl.Text = "Force"
        Me.optDepthControl.Location = New System.Drawing.Point(110, 18)
        Me.optDepthControl.Name = "optDepthControl"
        Me.optDepthControl.Size = New System.Drawing.Size(100, 20)
        Me.optDepthControl.Text = "Depth"
        Me.optMemsControl.Location = New System.Drawing.Point(8, 40)
        Me.optMemsControl.Name = "optMemsControl"
        Me.optMemsControl.Size = New System.Drawing.Size(100, 20)
        Me.optMemsControl.Text = "MEMS"
        Me.optRheologyControl.Location = New System.Drawing.Point(110, 40)
        Me.optRheologyControl.Name = "optRheologyControl"
        Me.optRheologyControl.Size = New System.Drawing.Size(100, 20)
        Me.optRheologyControl.Text = "Rheology"
        Me.txtSetForceFrom.Location = New System.Drawing.Point(532, 238)
        Me.txtSetForceFrom.Name = "txtSetForceFrom"
        Me.txtSetForceFrom.Size = New System.Drawing.Size(60, 20)
        Me.txtSetForceTo.Location = New System.Drawing.Point(598, 238)
        Me.txtSetForceTo.Name = "txtSetForceTo"
        Me.txtSetForceTo.Size = New System.Drawing.Size(60, 20)
        Me.lblUnits.Location = New System.Drawing.Point(664, 240)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(30, 18)
        Me.lblUnits.Text = "mN"
        Me.chkReverse.Location = New System.Drawing.Point(532, 262)
        Me.chkReverse.Name = "chkReverse"
        Me.chkReverse.Size = New System.Drawing.Size(100, 20)
        Me.chkReverse.Text = "Reverse"
        Me.cmdSetForce.Location = New System.Drawing.Point(532, 286)
        Me.cmdSetForce.Name = "cmdSetForce"
        Me.cmdSetForce.Size = New System.Drawing.Size(106, 26)
        Me.cmdSetForce.Text = "Set Force"
        Me.cmdSurfaceApproach.Location = New System.Drawing.Point(646, 286)
        Me.cmdSurfaceApproach.Name = "cmdSurfaceApproach"
        Me.cmdSurfaceApproach.Size = New System.Drawing.Size(106, 26)
        Me.cmdSurfaceApproach.Text = "Approach"
        Me.cmdZeroForce.Location = New System.Drawing.Point(532, 316)
        Me.cmdZeroForce.Name = "cmdZeroForce"
        Me.cmdZeroForce.Size = New System.Drawing.Size(106, 26)
        Me.cmdZeroForce.Text = "Zero Force"
        Me.cmdZeroDepth.Location = New System.Drawing.Point(646, 316)
        Me.cmdZeroDepth.Name = "cmdZeroDepth"
        Me.cmdZeroDepth.Size = New System.Drawing.Size(106, 26)
        Me.cmdZeroDepth.Text = "Zero Depth"
        Me.cmdZero.Location = New System.Drawing.Point(532, 346)
        Me.cmdZero.Name = "cmdZero"
        Me.cmdZero.Size = New System.Drawing.Size(106, 26)
        Me.cmdZero.Text = "Zero"
        Me.cmdActuatorStop.Location = New System.Drawing.Point(646, 346)
        Me.cmdActuatorStop.Name = "cmdActuatorStop"
        Me.cmdActuatorStop.Size = New System.Drawing.Size(106, 26)
        Me.cmdActuatorStop.Text = "Stop"
        Me.cmdMotion.Location = New System.Drawing.Point(532, 376)
        Me.cmdMotion.Name = "cmdMotion"
        Me.cmdMotion.Size = New System.Drawing.Size(106, 26)
        Me.cmdMotion.Text = "Motion"
        Me.cmdClose.Location = New System.Drawing.Point(646, 376)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(106, 26)
        Me.cmdClose.Text = "Close"
        Me.fraLateralForce.Controls.Add(Me.lblLateralForce)
        Me.fraLateralForce.Controls.Add(Me.lblLateralForceVoltage)
        Me.fraLateralForce.Controls.Add(Me.optLateralRangeSwitchA)
        Me.fraLateralForce.Controls.Add(Me.optLateralRangeSwitchB)
        Me.fraLateralForce.Controls.Add(Me.cmdScratchZero)
        Me.fraLateralForce.Location = New System.Drawing.Point(532, 408)
        Me.fraLateralForce.Name = "fraLateralForce"
        Me.fraLateralForce.Size = New System.Drawing.Size(220, 66)
        Me.fraLateralForce.Text = "Lateral force"
        Me.lblLateralForce.Location = New System.Drawing.Point(8, 18)
        Me.lblLateralForce.Name = "lblLateralForce"
        Me.lblLateralForce.Size = New System.Drawing.Size(130, 18)
        Me.lblLateralForceVoltage.Location = New System.Drawing.Point(8, 42)
        Me.lblLateralForceVoltage.Name = "lblLateralForceVoltage"
        Me.lblLateralForceVoltage.Size = New System.Drawing.Size(130, 18)
        Me.optLateralRangeSwitchA.Location = New System.Drawing.Point(140, 16)
        Me.optLateralRangeSwitchA.Name = "optLateralRangeSwitchA"
        Me.optLateralRangeSwitchA.Size = New System.Drawing.Size(36, 20)
        Me.optLateralRangeSwitchA.Text = "A"
        Me.optLateralRangeSwitchB.Location = New System.Drawing.Point(178, 16)
        Me.optLateralRangeSwitchB.Name = "optLateralRangeSwitchB"
        Me.optLateralRangeSwitchB.Size = New System.Drawing.Size(36, 20)
        Me.optLateralRangeSwitchB.Text = "B"
        Me.cmdScratchZero.Location = New System.Drawing.Point(140, 38)
        Me.cmdScratchZero.Name = "cmdScratchZero"
        Me.cmdScratchZero.Size = New System.Drawing.Size(74, 24)
        Me.cmdScratchZero.Text = "Zero"
        Me.fraTemp.Controls.Add(Me.lblTemperature)
        Me.fraTemp.Location = New System.Drawing.Point(532, 478)
        Me.fraTemp.Name = "fraTemp"
        Me.fraTemp.Size = New System.Drawing.Size(106, 40)
        Me.fraTemp.Text = "Temperature"
        Me.lblTemperature.Location = New System.Drawing.Point(8, 16)
        Me.lblTemperature.Name = "lblTemperature"
        Me.lblTemperature.Size = New System.Drawing.Size(90, 18)
        Me.fraCalibrator.Location = New System.Drawing.Point(646, 478)
        Me.fraCalibrator.Name = "fraCalibrator"
        Me.fraCalibrator.Size = New System.Drawing.Size(106, 40)
        Me.fraCalibrator.Text = "Calibrator"
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.Frame13)
        Me.Controls.Add(Me.Frame12)
        Me.Controls.Add(Me.lblHV)
        Me.Controls.Add(Me.fraAcquisitionControlMethod)
        Me.Controls.Add(Me.txtSetForceFrom)
        Me.Controls.Add(Me.txtSetForceTo)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.chkReverse)
        Me.Controls.Add(Me.cmdSetForce)
        Me.Controls.Add(Me.cmdSurfaceApproach)
        Me.Controls.Add(Me.cmdZeroForce)
        Me.Controls.Add(Me.cmdZeroDepth)
        Me.Controls.Add(Me.cmdZero)
        Me.Controls.Add(Me.cmdActuatorStop)
        Me.Controls.Add(Me.cmdMotion)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.fraLateralForce)
        Me.Controls.Add(Me.fraTemp)
        Me.Controls.Add(Me.fraCalibrator)
        Me.ClientSize = New System.Drawing.Size(760, 522)
        Me.MaximizeBox = False
        Me.Name = "frmDiagnostics"
        Me.Text = "Diagnostics"
        Me.ResumeLayout(False)

    End Sub
End Class
