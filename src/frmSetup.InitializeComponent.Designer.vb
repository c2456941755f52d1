Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.txtILimit2_3 = New System.Windows.Forms.TextBox
        Me.txtKd2_3 = New System.Windows.Forms.TextBox
        Me.txtKi2_3 = New System.Windows.Forms.TextBox
        Me.txtKp2_3 = New System.Windows.Forms.TextBox
        Me.txtRPSPS2_3 = New System.Windows.Forms.TextBox
        Me.txtRPM2_3 = New System.Windows.Forms.TextBox
        Me.txtILimit2_2 = New System.Windows.Forms.TextBox
        Me.txtKd2_2 = New System.Windows.Forms.TextBox
        Me.txtKi2_2 = New System.Windows.Forms.TextBox
        Me.txtKp2_2 = New System.Windows.Forms.TextBox
        Me.txtRPSPS2_2 = New System.Windows.Forms.TextBox
        Me.txtRPM2_2 = New System.Windows.Forms.TextBox
        Me.txtILimit2_1 = New System.Windows.Forms.TextBox
        Me.txtKd2_1 = New System.Windows.Forms.TextBox
        Me.txtKi2_1 = New System.Windows.Forms.TextBox
        Me.txtKp2_1 = New System.Windows.Forms.TextBox
        Me.txtRPSPS2_1 = New System.Windows.Forms.TextBox
        Me.txtRPM2_1 = New System.Windows.Forms.TextBox
        Me.txtILimit2_0 = New System.Windows.Forms.TextBox
        Me.txtKd2_0 = New System.Windows.Forms.TextBox
        Me.txtKi2_0 = New System.Windows.Forms.TextBox
        Me.txtKp2_0 = New System.Windows.Forms.TextBox
        Me.txtRPSPS2_0 = New System.Windows.Forms.TextBox
        Me.txtRPM2_0 = New System.Windows.Forms.TextBox
        Me.txtRPSPS_3 = New System.Windows.Forms.TextBox
        Me.txtRPSPS_2 = New System.Windows.Forms.TextBox
        Me.txtILimit_3 = New System.Windows.Forms.TextBox
        Me.txtKd_3 = New System.Windows.Forms.TextBox
        Me.txtKi_3 = New System.Windows.Forms.TextBox
        Me.txtKp_3 = New System.Windows.Forms.TextBox
        Me.txtRPM_3 = New System.Windows.Forms.TextBox
        Me.txtILimit_2 = New System.Windows.Forms.TextBox
        Me.txtKd_2 = New System.Windows.Forms.TextBox
        Me.txtKi_2 = New System.Windows.Forms.TextBox
        Me.txtKp_2 = New System.Windows.Forms.TextBox
        Me.txtRPM_2 = New System.Windows.Forms.TextBox
        Me.txtRPM_0 = New System.Windows.Forms.TextBox
        Me.txtRPSPS_0 = New System.Windows.Forms.TextBox
        Me.txtKp_0 = New System.Windows.Forms.TextBox
        Me.txtKi_0 = New System.Windows.Forms.TextBox
        Me.txtKd_0 = New System.Windows.Forms.TextBox
        Me.txtILimit_0 = New System.Windows.Forms.TextBox
        Me.txtRPM_1 = New System.Windows.Forms.TextBox
        Me.txtRPSPS_1 = New System.Windows.Forms.TextBox
        Me.txtKp_1 = New System.Windows.Forms.TextBox
        Me.txtKi_1 = New System.Windows.Forms.TextBox
        Me.txtKd_1 = New System.Windows.Forms.TextBox
        Me.txtILimit_1 = New System.Windows.Forms.TextBox
        Me.cmbStage_0 = New System.Windows.Forms.ComboBox
        Me.cmbStage_1 = New System.Windows.Forms.ComboBox
        Me.cmbStage_2 = New System.Windows.Forms.ComboBox
        Me.cmbStage_3 = New System.Windows.Forms.ComboBox
        Me.txtForceCollisionSensitivity = New System.Windows.Forms.TextBox
        Me.txtStageWorkingDistance = New System.Windows.Forms.TextBox
        Me.txtStageAutoFindStep = New System.Windows.Forms.TextBox
        Me.chkStageIgnoreLimits = New System.Windows.Forms.CheckBox
        Me.txtStageScopeSpacingY = New System.Windows.Forms.TextBox
        Me.txtStageAFMSpacingY = New System.Windows.Forms.TextBox
        Me.txtStageAFMSpacingX = New System.Windows.Forms.TextBox
        Me.txtStageScopeSpacingX = New System.Windows.Forms.TextBox
        Me.lblStandbyDistance = New System.Windows.Forms.Label
        Me.txtCalibratorForceCal = New System.Windows.Forms.TextBox
        Me.cmbCalibratorType = New System.Windows.Forms.ComboBox
        Me.txtCalibratorMassCal = New System.Windows.Forms.TextBox
        Me.txtCalibratorDepthCal = New System.Windows.Forms.TextBox
        Me.cmbSerialPort = New System.Windows.Forms.ComboBox
        Me.cmbSerialPortSettings = New System.Windows.Forms.ComboBox
        Me.txtLateralStiffness = New System.Windows.Forms.TextBox
        Me.txtRangeMultiplierB = New System.Windows.Forms.TextBox
        Me.chkLateralForceUnitInstalled = New System.Windows.Forms.CheckBox
        Me.txtADCRange = New System.Windows.Forms.TextBox
        Me.txtADCCalFactorA = New System.Windows.Forms.TextBox
        Me.txtADCChannelFine = New System.Windows.Forms.TextBox
        Me.chkSecurity = New System.Windows.Forms.CheckBox
        Me.chkInstrumentAutoAnalyse = New System.Windows.Forms.CheckBox
        Me.chkInstrumentAdvancedUser = New System.Windows.Forms.CheckBox
        Me.chkInstrumentHardwareFitted = New System.Windows.Forms.CheckBox
        Me.txtCustomerNumber = New System.Windows.Forms.TextBox
        Me.txtInstrumentOwner = New System.Windows.Forms.TextBox
        Me.txtSoftwareDataFolder = New System.Windows.Forms.TextBox
        Me.txtStabilityForce = New System.Windows.Forms.TextBox
        Me.txtContactBufferAdjustmentFactor = New System.Windows.Forms.TextBox
        Me.txtForceChannelRangeMultiplierB = New System.Windows.Forms.TextBox
        Me.txtForceChannelAmpGain = New System.Windows.Forms.TextBox
        Me.txtForceCalFactorC = New System.Windows.Forms.TextBox
        Me.txtForceCalFactorA = New System.Windows.Forms.TextBox
        Me.txtForceCalFactorB = New System.Windows.Forms.TextBox
        Me.txtForceSensorIdent = New System.Windows.Forms.TextBox
        Me.txtForceStability = New System.Windows.Forms.TextBox
        Me.txtForceRange = New System.Windows.Forms.TextBox
        Me.txtForceTareTolerance = New System.Windows.Forms.TextBox
        Me.txtForceCompliance = New System.Windows.Forms.TextBox
        Me.txtDepthChannelRangeMultiplierB = New System.Windows.Forms.TextBox
        Me.txtDepthChannelAmpGain = New System.Windows.Forms.TextBox
        Me.txtDepthCalFactorC = New System.Windows.Forms.TextBox
        Me.txtDepthStability = New System.Windows.Forms.TextBox
        Me.txtDepthRange = New System.Windows.Forms.TextBox
        Me.txtDepthSensorIdent = New System.Windows.Forms.TextBox
        Me.txtDepthCalFactorB = New System.Windows.Forms.TextBox
        Me.txtDepthCalFactorA = New System.Windows.Forms.TextBox
        Me.txtDepthTareTolerance = New System.Windows.Forms.TextBox
        Me.txtDepthCompliance = New System.Windows.Forms.TextBox
        Me.txtSensorComparatorGain = New System.Windows.Forms.TextBox
        Me.txtPowerLineFrequency = New System.Windows.Forms.TextBox
        Me.cmbADCCard = New System.Windows.Forms.ComboBox
        Me.txtADCReferenceVolts = New System.Windows.Forms.TextBox
        Me.txtSensorComparatorWindow = New System.Windows.Forms.TextBox
        Me.cmbDACType = New System.Windows.Forms.ComboBox
        Me.txtActuatorDriverVoltageRange = New System.Windows.Forms.TextBox
        Me.cmbActuatorType = New System.Windows.Forms.ComboBox
        Me.txtActuatorStroke = New System.Windows.Forms.TextBox
        Me.txtTempChannel = New System.Windows.Forms.TextBox
        Me.txtTempCalFactor = New System.Windows.Forms.TextBox
        Me.txtLateralCompliance = New System.Windows.Forms.TextBox
        Me.txtSensorComparatorTimeBase = New System.Windows.Forms.TextBox
        Me.chkTempSensorInstalled = New System.Windows.Forms.CheckBox
        Me.chkAISensorInstalled = New System.Windows.Forms.CheckBox
        Me.txtDepthCalFactorD = New System.Windows.Forms.TextBox
        Me.txtForceCalFactorD = New System.Windows.Forms.TextBox
        Me.txtLateralGain = New System.Windows.Forms.TextBox
        Me.txtLateralRangeA = New System.Windows.Forms.TextBox
        Me.cmdUserReport = New System.Windows.Forms.Button
        Me.chkPrinter = New System.Windows.Forms.CheckBox
        Me.chkSoftwareRelativePaths = New System.Windows.Forms.CheckBox
        Me.chkTareOnContact = New System.Windows.Forms.CheckBox
        Me.cmbStagePosition = New System.Windows.Forms.ComboBox
        Me.cmdCustomers = New System.Windows.Forms.Button
        Me.cmdOther = New System.Windows.Forms.Button
        Me.cmdMotion = New System.Windows.Forms.Button
        Me.cmdIO = New System.Windows.Forms.Button
        Me.cmdInstrument = New System.Windows.Forms.Button
        Me.fraMotion = New System.Windows.Forms.GroupBox
        Me.fraDCStages = New System.Windows.Forms.GroupBox
        Me.txtStepSize_0 = New System.Windows.Forms.TextBox
        Me.txtBacklash_3 = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtBacklash_2 = New System.Windows.Forms.TextBox
        Me.txtBacklash_1 = New System.Windows.Forms.TextBox
        Me.txtStepWait_0 = New System.Windows.Forms.TextBox
        Me.txtBacklash_0 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtStepSize_1 = New System.Windows.Forms.TextBox
        Me.txtStepWait_1 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtStepSize_2 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtStepWait_2 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtStepSize_3 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblBacklash = New System.Windows.Forms.Label
        Me.txtStepWait_3 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblStepperSize = New System.Windows.Forms.Label
        Me.lblStepperWait = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtTd_3 = New System.Windows.Forms.TextBox
        Me.txtTd_2 = New System.Windows.Forms.TextBox
        Me.txtTd_0 = New System.Windows.Forms.TextBox
        Me.txtTd_1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.chkStageIgnorePanic = New System.Windows.Forms.CheckBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.lblAFMSpacingX = New System.Windows.Forms.Label
        Me.lblScopeSpacingX = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.lblaxis_3 = New System.Windows.Forms.Label
        Me.lblaxis_2 = New System.Windows.Forms.Label
        Me.lblaxis_1 = New System.Windows.Forms.Label
        Me.lblaxis_0 = New System.Windows.Forms.Label
        Me.lblStage = New System.Windows.Forms.Label
        Me.fraOther = New System.Windows.Forms.GroupBox
        Me.fraUserReports = New System.Windows.Forms.GroupBox
        Me.optExpired = New System.Windows.Forms.RadioButton
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.optUnsupported = New System.Windows.Forms.RadioButton
        Me.optSupported = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblTempType = New System.Windows.Forms.Label
        Me.lblTempChannel = New System.Windows.Forms.Label
        Me.fraScratchCalFactors = New System.Windows.Forms.GroupBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.lblCalibratorForceCal = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.lblCalibratorMassCal = New System.Windows.Forms.Label
        Me.lblCalibratorDepthCal = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.lblSerialPort = New System.Windows.Forms.Label
        Me.lblSerialPortSettings = New System.Windows.Forms.Label
        Me.fraScratchCalibration = New System.Windows.Forms.GroupBox
        Me.lblScratchTesterRange = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblLateralCompliance = New System.Windows.Forms.Label
        Me.optLateralRangeSwitchB = New System.Windows.Forms.RadioButton
        Me.optLateralRangeSwitchA = New System.Windows.Forms.RadioButton
        Me.lblLateralStiffness = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.lblRangeMultiplierB = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.lblADCChannel = New System.Windows.Forms.Label
        Me.fraInstrument = New System.Windows.Forms.GroupBox
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.txtDefaultBatchDelay = New System.Windows.Forms.MaskedTextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.fraDetails = New System.Windows.Forms.GroupBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblInstrumentOwner = New System.Windows.Forms.Label
        Me.fraSoftware = New System.Windows.Forms.GroupBox
        Me.lblSoftwareDataFolder = New System.Windows.Forms.Label
        Me.fraContactSettings = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblContactForce = New System.Windows.Forms.Label
        Me.lblContactSettlingTime = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.fraIO = New System.Windows.Forms.GroupBox
        Me.fraADCChannel = New System.Windows.Forms.GroupBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.lblForceChannelRangeMultiplierB = New System.Windows.Forms.Label
        Me.lblForceChannelAmpGain = New System.Windows.Forms.Label
        Me.lblmaxForce = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.lblForceToleranceBand = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblStability = New System.Windows.Forms.Label
        Me.lblLoadRange = New System.Windows.Forms.Label
        Me.lblSpringIdent = New System.Windows.Forms.Label
        Me.lblForceTolerance = New System.Windows.Forms.Label
        Me.lblForceSensorCompliance = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.fraADC = New System.Windows.Forms.GroupBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblComparatorWindowUnits = New System.Windows.Forms.Label
        Me.lbPowerLineFrequency = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblADC = New System.Windows.Forms.Label
        Me.lblADCReferenceVolts = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.lblComparatorWindow = New System.Windows.Forms.Label
        Me.fraDefaultSettings = New System.Windows.Forms.GroupBox
        Me.lblFmax = New System.Windows.Forms.Label
        Me.lblDataPoints = New System.Windows.Forms.Label
        Me.txtOscillateMinFrequency = New System.Windows.Forms.TextBox
        Me.cmdCreate = New System.Windows.Forms.Button
        Me.txtOscillateMaxFrequency = New System.Windows.Forms.TextBox
        Me.lblHarmonics = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Frame7 = New System.Windows.Forms.GroupBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblDepthChannelAmpGain = New System.Windows.Forms.Label
        Me.lblDepthChannelRangeMultiplierB = New System.Windows.Forms.Label
        Me.lblDepthToleranceBand = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.lblDepthStability = New System.Windows.Forms.Label
        Me.lblDepthRange = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblDepthTolerance = New System.Windows.Forms.Label
        Me.lblDepthCompliance = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.imgHelp = New System.Windows.Forms.PictureBox
        Me.imgClose = New System.Windows.Forms.PictureBox
        Me.lblCaption = New System.Windows.Forms.Label
        Me.cmbStage = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.lblaxis = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtBacklash = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtILimit = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtILimit2 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtKd = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtKd2 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtKi = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtKi2 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtKp = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtKp2 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtRPM = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtRPM2 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtRPSPS = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtRPSPS2 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtStepSize = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtStepWait = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtTd = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.fraMotion.SuspendLayout()
        Me.fraDCStages.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.fraOther.SuspendLayout()
        Me.fraUserReports.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fraScratchCalFactors.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.fraScratchCalibration.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.fraInstrument.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.fraDetails.SuspendLayout()
        Me.fraSoftware.SuspendLayout()
        Me.fraContactSettings.SuspendLayout()
        Me.fraIO.SuspendLayout()
        Me.fraADCChannel.SuspendLayout()
        Me.fraADC.SuspendLayout()
        Me.fraDefaultSettings.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame7.SuspendLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblaxis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBacklash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtILimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtILimit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKd2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKi2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRPM2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRPSPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRPSPS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStepSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStepWait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.Location = New System.Drawing.Point(507, 69)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 26)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "12"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCancel, "Discard changes and return to main menu")
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(507, 43)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(81, 26)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Tag = "11"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Save settings to file")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(507, 119)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(81, 26)
        Me.cmdPrint.TabIndex = 2
        Me.cmdPrint.Tag = "13"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPrint, "Print instrument settings")
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'txtILimit2_3
        '
        Me.txtILimit2_3.AcceptsReturn = True
        Me.txtILimit2_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtILimit2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtILimit2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtILimit2_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtILimit2.SetIndex(Me.txtILimit2_3, CType(3, Short))
        Me.txtILimit2_3.Location = New System.Drawing.Point(360, 107)
        Me.txtILimit2_3.MaxLength = 0
        Me.txtILimit2_3.Name = "txtILimit2_3"
        Me.txtILimit2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtILimit2_3.Size = New System.Drawing.Size(35, 20)
        Me.txtILimit2_3.TabIndex = 123
        Me.txtILimit2_3.Tag = "121"
        Me.txtILimit2_3.Text = "2000"
        Me.ToolTip1.SetToolTip(Me.txtILimit2_3, "Integration Limit")
        '
        'txtKd2_3
        '
        Me.txtKd2_3.AcceptsReturn = True
        Me.txtKd2_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtKd2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKd2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKd2_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKd2.SetIndex(Me.txtKd2_3, CType(3, Short))
        Me.txtKd2_3.Location = New System.Drawing.Point(360, 89)
        Me.txtKd2_3.MaxLength = 0
        Me.txtKd2_3.Name = "txtKd2_3"
        Me.txtKd2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKd2_3.Size = New System.Drawing.Size(35, 20)
        Me.txtKd2_3.TabIndex = 122
        Me.txtKd2_3.Tag = "120"
        Me.txtKd2_3.Text = "1000"
        Me.ToolTip1.SetToolTip(Me.txtKd2_3, "Derivative Gain")
        '
        'txtKi2_3
        '
        Me.txtKi2_3.AcceptsReturn = True
        Me.txtKi2_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtKi2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKi2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKi2_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKi2.SetIndex(Me.txtKi2_3, CType(3, Short))
        Me.txtKi2_3.Location = New System.Drawing.Point(360, 71)
        Me.txtKi2_3.MaxLength = 0
        Me.txtKi2_3.Name = "txtKi2_3"
        Me.txtKi2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKi2_3.Size = New System.Drawing.Size(35, 20)
        Me.txtKi2_3.TabIndex = 121
        Me.txtKi2_3.Tag = "119"
        Me.txtKi2_3.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKi2_3, "Integral gain")
        '
        'txtKp2_3
        '
        Me.txtKp2_3.AcceptsReturn = True
        Me.txtKp2_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtKp2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKp2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKp2_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKp2.SetIndex(Me.txtKp2_3, CType(3, Short))
        Me.txtKp2_3.Location = New System.Drawing.Point(360, 52)
        Me.txtKp2_3.MaxLength = 0
        Me.txtKp2_3.Name = "txtKp2_3"
        Me.txtKp2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKp2_3.Size = New System.Drawing.Size(35, 20)
        Me.txtKp2_3.TabIndex = 120
        Me.txtKp2_3.Tag = "118"
        Me.txtKp2_3.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKp2_3, "Proportional Gain")
        '
        'txtRPSPS2_3
        '
        Me.txtRPSPS2_3.AcceptsReturn = True
        Me.txtRPSPS2_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPSPS2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPSPS2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPSPS2_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPSPS2.SetIndex(Me.txtRPSPS2_3, CType(3, Short))
        Me.txtRPSPS2_3.Location = New System.Drawing.Point(360, 34)
        Me.txtRPSPS2_3.MaxLength = 0
        Me.txtRPSPS2_3.Name = "txtRPSPS2_3"
        Me.txtRPSPS2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPSPS2_3.Size = New System.Drawing.Size(35, 20)
        Me.txtRPSPS2_3.TabIndex = 119
        Me.txtRPSPS2_3.Tag = "117"
        Me.txtRPSPS2_3.Text = "25"
        Me.ToolTip1.SetToolTip(Me.txtRPSPS2_3, "Acceleration in Rotation/s/s")
        '
        'txtRPM2_3
        '
        Me.txtRPM2_3.AcceptsReturn = True
        Me.txtRPM2_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPM2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPM2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPM2_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPM2.SetIndex(Me.txtRPM2_3, CType(3, Short))
        Me.txtRPM2_3.Location = New System.Drawing.Point(360, 14)
        Me.txtRPM2_3.MaxLength = 0
        Me.txtRPM2_3.Name = "txtRPM2_3"
        Me.txtRPM2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPM2_3.Size = New System.Drawing.Size(35, 20)
        Me.txtRPM2_3.TabIndex = 118
        Me.txtRPM2_3.Tag = "116"
        Me.txtRPM2_3.Text = "100000"
        Me.ToolTip1.SetToolTip(Me.txtRPM2_3, "Velocity in Rotation/min")
        '
        'txtILimit2_2
        '
        Me.txtILimit2_2.AcceptsReturn = True
        Me.txtILimit2_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtILimit2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtILimit2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtILimit2_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtILimit2.SetIndex(Me.txtILimit2_2, CType(2, Short))
        Me.txtILimit2_2.Location = New System.Drawing.Point(274, 107)
        Me.txtILimit2_2.MaxLength = 0
        Me.txtILimit2_2.Name = "txtILimit2_2"
        Me.txtILimit2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtILimit2_2.Size = New System.Drawing.Size(35, 20)
        Me.txtILimit2_2.TabIndex = 106
        Me.txtILimit2_2.Tag = "106"
        Me.txtILimit2_2.Text = "2000"
        Me.ToolTip1.SetToolTip(Me.txtILimit2_2, "Integration Limit")
        '
        'txtKd2_2
        '
        Me.txtKd2_2.AcceptsReturn = True
        Me.txtKd2_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtKd2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKd2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKd2_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKd2.SetIndex(Me.txtKd2_2, CType(2, Short))
        Me.txtKd2_2.Location = New System.Drawing.Point(274, 89)
        Me.txtKd2_2.MaxLength = 0
        Me.txtKd2_2.Name = "txtKd2_2"
        Me.txtKd2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKd2_2.Size = New System.Drawing.Size(35, 20)
        Me.txtKd2_2.TabIndex = 105
        Me.txtKd2_2.Tag = "105"
        Me.txtKd2_2.Text = "1000"
        Me.ToolTip1.SetToolTip(Me.txtKd2_2, "Derivative Gain")
        '
        'txtKi2_2
        '
        Me.txtKi2_2.AcceptsReturn = True
        Me.txtKi2_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtKi2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKi2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKi2_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKi2.SetIndex(Me.txtKi2_2, CType(2, Short))
        Me.txtKi2_2.Location = New System.Drawing.Point(274, 71)
        Me.txtKi2_2.MaxLength = 0
        Me.txtKi2_2.Name = "txtKi2_2"
        Me.txtKi2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKi2_2.Size = New System.Drawing.Size(35, 20)
        Me.txtKi2_2.TabIndex = 104
        Me.txtKi2_2.Tag = "104"
        Me.txtKi2_2.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKi2_2, "Integral gain")
        '
        'txtKp2_2
        '
        Me.txtKp2_2.AcceptsReturn = True
        Me.txtKp2_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtKp2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKp2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKp2_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKp2.SetIndex(Me.txtKp2_2, CType(2, Short))
        Me.txtKp2_2.Location = New System.Drawing.Point(274, 52)
        Me.txtKp2_2.MaxLength = 0
        Me.txtKp2_2.Name = "txtKp2_2"
        Me.txtKp2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKp2_2.Size = New System.Drawing.Size(35, 20)
        Me.txtKp2_2.TabIndex = 103
        Me.txtKp2_2.Tag = "103"
        Me.txtKp2_2.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKp2_2, "Proportional Gain")
        '
        'txtRPSPS2_2
        '
        Me.txtRPSPS2_2.AcceptsReturn = True
        Me.txtRPSPS2_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPSPS2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPSPS2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPSPS2_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPSPS2.SetIndex(Me.txtRPSPS2_2, CType(2, Short))
        Me.txtRPSPS2_2.Location = New System.Drawing.Point(274, 34)
        Me.txtRPSPS2_2.MaxLength = 0
        Me.txtRPSPS2_2.Name = "txtRPSPS2_2"
        Me.txtRPSPS2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPSPS2_2.Size = New System.Drawing.Size(35, 20)
        Me.txtRPSPS2_2.TabIndex = 102
        Me.txtRPSPS2_2.Tag = "102"
        Me.txtRPSPS2_2.Text = "25"
        Me.ToolTip1.SetToolTip(Me.txtRPSPS2_2, "Acceleration in Rotation/s/s")
        '
        'txtRPM2_2
        '
        Me.txtRPM2_2.AcceptsReturn = True
        Me.txtRPM2_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPM2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPM2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPM2_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPM2.SetIndex(Me.txtRPM2_2, CType(2, Short))
        Me.txtRPM2_2.Location = New System.Drawing.Point(274, 14)
        Me.txtRPM2_2.MaxLength = 0
        Me.txtRPM2_2.Name = "txtRPM2_2"
        Me.txtRPM2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPM2_2.Size = New System.Drawing.Size(35, 20)
        Me.txtRPM2_2.TabIndex = 101
        Me.txtRPM2_2.Tag = "101"
        Me.txtRPM2_2.Text = "100000"
        Me.ToolTip1.SetToolTip(Me.txtRPM2_2, "Velocity in Rotation/min")
        '
        'txtILimit2_1
        '
        Me.txtILimit2_1.AcceptsReturn = True
        Me.txtILimit2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtILimit2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtILimit2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtILimit2_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtILimit2.SetIndex(Me.txtILimit2_1, CType(1, Short))
        Me.txtILimit2_1.Location = New System.Drawing.Point(185, 107)
        Me.txtILimit2_1.MaxLength = 0
        Me.txtILimit2_1.Name = "txtILimit2_1"
        Me.txtILimit2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtILimit2_1.Size = New System.Drawing.Size(35, 20)
        Me.txtILimit2_1.TabIndex = 90
        Me.txtILimit2_1.Tag = "91"
        Me.txtILimit2_1.Text = "2000"
        Me.ToolTip1.SetToolTip(Me.txtILimit2_1, "Integration Limit")
        '
        'txtKd2_1
        '
        Me.txtKd2_1.AcceptsReturn = True
        Me.txtKd2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtKd2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKd2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKd2_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKd2.SetIndex(Me.txtKd2_1, CType(1, Short))
        Me.txtKd2_1.Location = New System.Drawing.Point(185, 89)
        Me.txtKd2_1.MaxLength = 0
        Me.txtKd2_1.Name = "txtKd2_1"
        Me.txtKd2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKd2_1.Size = New System.Drawing.Size(35, 20)
        Me.txtKd2_1.TabIndex = 89
        Me.txtKd2_1.Tag = "90"
        Me.txtKd2_1.Text = "1000"
        Me.ToolTip1.SetToolTip(Me.txtKd2_1, "Derivative Gain")
        '
        'txtKi2_1
        '
        Me.txtKi2_1.AcceptsReturn = True
        Me.txtKi2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtKi2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKi2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKi2_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKi2.SetIndex(Me.txtKi2_1, CType(1, Short))
        Me.txtKi2_1.Location = New System.Drawing.Point(185, 71)
        Me.txtKi2_1.MaxLength = 0
        Me.txtKi2_1.Name = "txtKi2_1"
        Me.txtKi2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKi2_1.Size = New System.Drawing.Size(35, 20)
        Me.txtKi2_1.TabIndex = 89
        Me.txtKi2_1.Tag = "89"
        Me.txtKi2_1.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKi2_1, "Integral gain")
        '
        'txtKp2_1
        '
        Me.txtKp2_1.AcceptsReturn = True
        Me.txtKp2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtKp2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKp2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKp2_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKp2.SetIndex(Me.txtKp2_1, CType(1, Short))
        Me.txtKp2_1.Location = New System.Drawing.Point(185, 52)
        Me.txtKp2_1.MaxLength = 0
        Me.txtKp2_1.Name = "txtKp2_1"
        Me.txtKp2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKp2_1.Size = New System.Drawing.Size(35, 20)
        Me.txtKp2_1.TabIndex = 88
        Me.txtKp2_1.Tag = "88"
        Me.txtKp2_1.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKp2_1, "Proportional Gain")
        '
        'txtRPSPS2_1
        '
        Me.txtRPSPS2_1.AcceptsReturn = True
        Me.txtRPSPS2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPSPS2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPSPS2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPSPS2_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPSPS2.SetIndex(Me.txtRPSPS2_1, CType(1, Short))
        Me.txtRPSPS2_1.Location = New System.Drawing.Point(185, 34)
        Me.txtRPSPS2_1.MaxLength = 0
        Me.txtRPSPS2_1.Name = "txtRPSPS2_1"
        Me.txtRPSPS2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPSPS2_1.Size = New System.Drawing.Size(35, 20)
        Me.txtRPSPS2_1.TabIndex = 87
        Me.txtRPSPS2_1.Tag = "87"
        Me.txtRPSPS2_1.Text = "25"
        Me.ToolTip1.SetToolTip(Me.txtRPSPS2_1, "Acceleration in Rotation/s/s")
        '
        'txtRPM2_1
        '
        Me.txtRPM2_1.AcceptsReturn = True
        Me.txtRPM2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPM2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPM2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPM2_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPM2.SetIndex(Me.txtRPM2_1, CType(1, Short))
        Me.txtRPM2_1.Location = New System.Drawing.Point(185, 14)
        Me.txtRPM2_1.MaxLength = 0
        Me.txtRPM2_1.Name = "txtRPM2_1"
        Me.txtRPM2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPM2_1.Size = New System.Drawing.Size(35, 20)
        Me.txtRPM2_1.TabIndex = 86
        Me.txtRPM2_1.Tag = "86"
        Me.txtRPM2_1.Text = "100000"
        Me.ToolTip1.SetToolTip(Me.txtRPM2_1, "Velocity in Rotation/min")
        '
        'txtILimit2_0
        '
        Me.txtILimit2_0.AcceptsReturn = True
        Me.txtILimit2_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtILimit2_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtILimit2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtILimit2_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtILimit2.SetIndex(Me.txtILimit2_0, CType(0, Short))
        Me.txtILimit2_0.Location = New System.Drawing.Point(98, 107)
        Me.txtILimit2_0.MaxLength = 0
        Me.txtILimit2_0.Name = "txtILimit2_0"
        Me.txtILimit2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtILimit2_0.Size = New System.Drawing.Size(35, 20)
        Me.txtILimit2_0.TabIndex = 69
        Me.txtILimit2_0.Tag = "74"
        Me.txtILimit2_0.Text = "2000"
        Me.ToolTip1.SetToolTip(Me.txtILimit2_0, "Integration Limit")
        '
        'txtKd2_0
        '
        Me.txtKd2_0.AcceptsReturn = True
        Me.txtKd2_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtKd2_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKd2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKd2_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKd2.SetIndex(Me.txtKd2_0, CType(0, Short))
        Me.txtKd2_0.Location = New System.Drawing.Point(98, 89)
        Me.txtKd2_0.MaxLength = 0
        Me.txtKd2_0.Name = "txtKd2_0"
        Me.txtKd2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKd2_0.Size = New System.Drawing.Size(35, 20)
        Me.txtKd2_0.TabIndex = 73
        Me.txtKd2_0.Tag = "75"
        Me.txtKd2_0.Text = "1000"
        Me.ToolTip1.SetToolTip(Me.txtKd2_0, "Derivative Gain")
        '
        'txtKi2_0
        '
        Me.txtKi2_0.AcceptsReturn = True
        Me.txtKi2_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtKi2_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKi2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKi2_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKi2.SetIndex(Me.txtKi2_0, CType(0, Short))
        Me.txtKi2_0.Location = New System.Drawing.Point(98, 71)
        Me.txtKi2_0.MaxLength = 0
        Me.txtKi2_0.Name = "txtKi2_0"
        Me.txtKi2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKi2_0.Size = New System.Drawing.Size(35, 20)
        Me.txtKi2_0.TabIndex = 72
        Me.txtKi2_0.Tag = "74"
        Me.txtKi2_0.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKi2_0, "Integral gain")
        '
        'txtKp2_0
        '
        Me.txtKp2_0.AcceptsReturn = True
        Me.txtKp2_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtKp2_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKp2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKp2_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKp2.SetIndex(Me.txtKp2_0, CType(0, Short))
        Me.txtKp2_0.Location = New System.Drawing.Point(98, 52)
        Me.txtKp2_0.MaxLength = 0
        Me.txtKp2_0.Name = "txtKp2_0"
        Me.txtKp2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKp2_0.Size = New System.Drawing.Size(35, 20)
        Me.txtKp2_0.TabIndex = 71
        Me.txtKp2_0.Tag = "73"
        Me.txtKp2_0.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKp2_0, "Proportional Gain")
        '
        'txtRPSPS2_0
        '
        Me.txtRPSPS2_0.AcceptsReturn = True
        Me.txtRPSPS2_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPSPS2_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPSPS2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPSPS2_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPSPS2.SetIndex(Me.txtRPSPS2_0, CType(0, Short))
        Me.txtRPSPS2_0.Location = New System.Drawing.Point(98, 34)
        Me.txtRPSPS2_0.MaxLength = 0
        Me.txtRPSPS2_0.Name = "txtRPSPS2_0"
        Me.txtRPSPS2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPSPS2_0.Size = New System.Drawing.Size(35, 20)
        Me.txtRPSPS2_0.TabIndex = 70
        Me.txtRPSPS2_0.Tag = "72"
        Me.txtRPSPS2_0.Text = "25"
        Me.ToolTip1.SetToolTip(Me.txtRPSPS2_0, "Acceleration in Rotation/s/s")
        '
        'txtRPM2_0
        '
        Me.txtRPM2_0.AcceptsReturn = True
        Me.txtRPM2_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPM2_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPM2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPM2_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPM2.SetIndex(Me.txtRPM2_0, CType(0, Short))
        Me.txtRPM2_0.Location = New System.Drawing.Point(98, 14)
        Me.txtRPM2_0.MaxLength = 0
        Me.txtRPM2_0.Name = "txtRPM2_0"
        Me.txtRPM2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPM2_0.Size = New System.Drawing.Size(35, 20)
        Me.txtRPM2_0.TabIndex = 69
        Me.txtRPM2_0.Tag = "71"
        Me.txtRPM2_0.Text = "100000"
        Me.ToolTip1.SetToolTip(Me.txtRPM2_0, "Velocity in Rotation/min")
        '
        'txtRPSPS_3
        '
        Me.txtRPSPS_3.AcceptsReturn = True
        Me.txtRPSPS_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPSPS_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPSPS_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPSPS_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPSPS.SetIndex(Me.txtRPSPS_3, CType(3, Short))
        Me.txtRPSPS_3.Location = New System.Drawing.Point(322, 34)
        Me.txtRPSPS_3.MaxLength = 0
        Me.txtRPSPS_3.Name = "txtRPSPS_3"
        Me.txtRPSPS_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPSPS_3.Size = New System.Drawing.Size(35, 20)
        Me.txtRPSPS_3.TabIndex = 109
        Me.txtRPSPS_3.Tag = "108"
        Me.txtRPSPS_3.Text = "25"
        Me.ToolTip1.SetToolTip(Me.txtRPSPS_3, "Acceleration in Rotation/s/s")
        '
        'txtRPSPS_2
        '
        Me.txtRPSPS_2.AcceptsReturn = True
        Me.txtRPSPS_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPSPS_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPSPS_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPSPS_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPSPS.SetIndex(Me.txtRPSPS_2, CType(2, Short))
        Me.txtRPSPS_2.Location = New System.Drawing.Point(234, 34)
        Me.txtRPSPS_2.MaxLength = 0
        Me.txtRPSPS_2.Name = "txtRPSPS_2"
        Me.txtRPSPS_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPSPS_2.Size = New System.Drawing.Size(35, 20)
        Me.txtRPSPS_2.TabIndex = 92
        Me.txtRPSPS_2.Tag = "93"
        Me.txtRPSPS_2.Text = "25"
        Me.ToolTip1.SetToolTip(Me.txtRPSPS_2, "Acceleration in Rotation/s/s")
        '
        'txtILimit_3
        '
        Me.txtILimit_3.AcceptsReturn = True
        Me.txtILimit_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtILimit_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtILimit_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtILimit_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtILimit.SetIndex(Me.txtILimit_3, CType(3, Short))
        Me.txtILimit_3.Location = New System.Drawing.Point(322, 107)
        Me.txtILimit_3.MaxLength = 0
        Me.txtILimit_3.Name = "txtILimit_3"
        Me.txtILimit_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtILimit_3.Size = New System.Drawing.Size(35, 20)
        Me.txtILimit_3.TabIndex = 113
        Me.txtILimit_3.Tag = "112"
        Me.txtILimit_3.Text = "2000"
        Me.ToolTip1.SetToolTip(Me.txtILimit_3, "Integration Limit")
        '
        'txtKd_3
        '
        Me.txtKd_3.AcceptsReturn = True
        Me.txtKd_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtKd_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKd_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKd_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKd.SetIndex(Me.txtKd_3, CType(3, Short))
        Me.txtKd_3.Location = New System.Drawing.Point(322, 89)
        Me.txtKd_3.MaxLength = 0
        Me.txtKd_3.Name = "txtKd_3"
        Me.txtKd_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKd_3.Size = New System.Drawing.Size(35, 20)
        Me.txtKd_3.TabIndex = 112
        Me.txtKd_3.Tag = "111"
        Me.txtKd_3.Text = "1000"
        Me.ToolTip1.SetToolTip(Me.txtKd_3, "Derivative Gain")
        '
        'txtKi_3
        '
        Me.txtKi_3.AcceptsReturn = True
        Me.txtKi_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtKi_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKi_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKi_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKi.SetIndex(Me.txtKi_3, CType(3, Short))
        Me.txtKi_3.Location = New System.Drawing.Point(322, 71)
        Me.txtKi_3.MaxLength = 0
        Me.txtKi_3.Name = "txtKi_3"
        Me.txtKi_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKi_3.Size = New System.Drawing.Size(35, 20)
        Me.txtKi_3.TabIndex = 111
        Me.txtKi_3.Tag = "110"
        Me.txtKi_3.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKi_3, "Integral Gain")
        '
        'txtKp_3
        '
        Me.txtKp_3.AcceptsReturn = True
        Me.txtKp_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtKp_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKp_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKp_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKp.SetIndex(Me.txtKp_3, CType(3, Short))
        Me.txtKp_3.Location = New System.Drawing.Point(322, 52)
        Me.txtKp_3.MaxLength = 0
        Me.txtKp_3.Name = "txtKp_3"
        Me.txtKp_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKp_3.Size = New System.Drawing.Size(35, 20)
        Me.txtKp_3.TabIndex = 110
        Me.txtKp_3.Tag = "109"
        Me.txtKp_3.Text = "200"
        Me.ToolTip1.SetToolTip(Me.txtKp_3, "Proportional Gain")
        '
        'txtRPM_3
        '
        Me.txtRPM_3.AcceptsReturn = True
        Me.txtRPM_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtRPM_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRPM_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRPM_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRPM.SetIndex(Me.txtRPM_3, CType(3, Short))
        Me.txtRPM_3.Location = New System.Drawing.Point(322, 14)
        Me.txtRPM_3.MaxLength = 0
        Me.txtRPM_3.Name = "txtRPM_3"
        Me.txtRPM_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRPM_3.Size = New System.Drawing.Size(35, 20)
        Me.txtRPM_3.TabIndex = 108
        Me.txtRPM_3.Tag = "107"
        Me.txtRPM_3.Text = "100000"
        Me.ToolTip1.SetToolTip(Me.txtRPM_3, "Velocity in Rotation/min")
        '
        'txtILimit_2
        '
        Me.txtILimit_2.AcceptsReturn = True
        Me.txtILimit_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtILimit_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtILimit_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtILimit_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtILimit.SetIndex(Me.txtILimit_2, CType(2, Short))
        Me.txtILimit_2.Location = New System.Drawing.Point(234, 107)
        Me.txtILimit_2.MaxLength = 0
        Me.txtILimit_2.Name = "txtILimit_2"
        Me.txtILimit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtILimit_2.Size = New System.Drawing.Size(35, 20)
        Me.txtILimit_2.TabIndex = 96
        Me.txtILimit_2.Tag = "97"
        Me.txtILimit_2.Text = "2000"
        Me.ToolTip1.SetToolTip(Me.txtILimit_2, "Integration Limit")
        '
        'txtKd_2
        '
        Me.txtKd_2.AcceptsReturn = True
        Me.txtKd_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtKd_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKd_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKd_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKd.SetIndex(Me.txtKd_2, CType(2, Short))
        Me.txtKd_2.Location = New System.Drawing.Point(234, 89)
        Me.txtKd_2.MaxLength = 0
        Me.txtKd_2.Name = "txtKd_2"
        Me.txtKd_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKd_2.Size = New System.Drawing.Size(35, 20)
        Me.txtKd_2.TabIndex = 95
        Me.txtKd_2.Tag = "96"
        Me.txtKd_2.Text = "1000"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
End Class
