Partial Class frmSetup
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.txtForceSensorIdent.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForceSensorIdent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtForceSensorIdent.Location = New System.Drawing.Point(8, 30)
        Me.txtForceSensorIdent.MaxLength = 0
        Me.txtForceSensorIdent.Name = "txtForceSensorIdent"
        Me.txtForceSensorIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForceSensorIdent.Size = New System.Drawing.Size(190, 20)
        Me.txtForceSensorIdent.TabIndex = 21
        Me.txtForceSensorIdent.Tag = "22"
        Me.ToolTip1.SetToolTip(Me.txtForceSensorIdent, "Force sensor identification")
        Me.txtForceStability.AcceptsReturn = True
        Me.txtForceStability.BackColor = System.Drawing.SystemColors.Window
        Me.txtForceStability.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtForceStability.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForceStability.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtForceStability.Location = New System.Drawing.Point(79, 76)
        Me.txtForceStability.MaxLength = 0
        Me.txtForceStability.Name = "txtForceStability"
        Me.txtForceStability.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForceStability.Size = New System.Drawing.Size(49, 20)
        Me.txtForceStability.TabIndex = 23
        Me.txtForceStability.Tag = "24"
        Me.ToolTip1.SetToolTip(Me.txtForceStability, "Required minimum drift before zeroing")
        Me.txtForceRange.AcceptsReturn = True
        Me.txtForceRange.BackColor = System.Drawing.SystemColors.Window
        Me.txtForceRange.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtForceRange.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForceRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtForceRange.Location = New System.Drawing.Point(79, 54)
        Me.txtForceRange.MaxLength = 0
        Me.txtForceRange.Name = "txtForceRange"
        Me.txtForceRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForceRange.Size = New System.Drawing.Size(50, 20)
        Me.txtForceRange.TabIndex = 22
        Me.txtForceRange.Tag = "23"
        Me.ToolTip1.SetToolTip(Me.txtForceRange, "Force range (0 to pk)")
        Me.txtForceTareTolerance.AcceptsReturn = True
        Me.txtForceTareTolerance.BackColor = System.Drawing.SystemColors.Window
        Me.txtForceTareTolerance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtForceTareTolerance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForceTareTolerance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtForceTareTolerance.Location = New System.Drawing.Point(79, 119)
        Me.txtForceTareTolerance.MaxLength = 0
        Me.txtForceTareTolerance.Name = "txtForceTareTolerance"
        Me.txtForceTareTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForceTareTolerance.Size = New System.Drawing.Size(34, 20)
        Me.txtForceTareTolerance.TabIndex = 25
        Me.txtForceTareTolerance.Tag = "31"
        Me.ToolTip1.SetToolTip(Me.txtForceTareTolerance, "Zeroing tolerance (% of ADC Ref Volts)")
        Me.txtForceCompliance.AcceptsReturn = True
        Me.txtForceCompliance.BackColor = System.Drawing.SystemColors.Window
        Me.txtForceCompliance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtForceCompliance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForceCompliance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtForceCompliance.Location = New System.Drawing.Point(79, 98)
        Me.txtForceCompliance.MaxLength = 0
        Me.txtForceCompliance.Name = "txtForceCompliance"
        Me.txtForceCompliance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForceCompliance.Size = New System.Drawing.Size(49, 20)
        Me.txtForceCompliance.TabIndex = 24
        Me.txtForceCompliance.Tag = "25"
        Me.ToolTip1.SetToolTip(Me.txtForceCompliance, "Sensor compliance (um/mN)")
        Me.txtDepthChannelRangeMultiplierB.AcceptsReturn = True
        Me.txtDepthChannelRangeMultiplierB.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthChannelRangeMultiplierB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthChannelRangeMultiplierB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthChannelRangeMultiplierB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthChannelRangeMultiplierB.Location = New System.Drawing.Point(155, 174)
        Me.txtDepthChannelRangeMultiplierB.MaxLength = 0
        Me.txtDepthChannelRangeMultiplierB.Name = "txtDepthChannelRangeMultiplierB"
        Me.txtDepthChannelRangeMultiplierB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthChannelRangeMultiplierB.Size = New System.Drawing.Size(41, 20)
        Me.txtDepthChannelRangeMultiplierB.TabIndex = 47
        Me.txtDepthChannelRangeMultiplierB.Tag = "46"
        Me.ToolTip1.SetToolTip(Me.txtDepthChannelRangeMultiplierB, "Calibration factor Range A")
        Me.txtDepthChannelAmpGain.AcceptsReturn = True
        Me.txtDepthChannelAmpGain.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthChannelAmpGain.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthChannelAmpGain.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthChannelAmpGain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthChannelAmpGain.Location = New System.Drawing.Point(64, 174)
        Me.txtDepthChannelAmpGain.MaxLength = 0
        Me.txtDepthChannelAmpGain.Name = "txtDepthChannelAmpGain"
        Me.txtDepthChannelAmpGain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthChannelAmpGain.Size = New System.Drawing.Size(41, 20)
        Me.txtDepthChannelAmpGain.TabIndex = 46
        Me.txtDepthChannelAmpGain.Tag = "46"
        Me.ToolTip1.SetToolTip(Me.txtDepthChannelAmpGain, "Calibration factor Range A")
        Me.txtDepthCalFactorC.AcceptsReturn = True
        Me.txtDepthCalFactorC.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthCalFactorC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthCalFactorC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthCalFactorC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthCalFactorC.Location = New System.Drawing.Point(148, 150)
        Me.txtDepthCalFactorC.MaxLength = 0
        Me.txtDepthCalFactorC.Name = "txtDepthCalFactorC"
        Me.txtDepthCalFactorC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthCalFactorC.Size = New System.Drawing.Size(41, 20)
        Me.txtDepthCalFactorC.TabIndex = 43
        Me.txtDepthCalFactorC.Tag = "47"
        Me.txtDepthCalFactorC.Text = "  "
        Me.ToolTip1.SetToolTip(Me.txtDepthCalFactorC, "Calibration factor Range C")
        Me.txtDepthStability.AcceptsReturn = True
        Me.txtDepthStability.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthStability.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthStability.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthStability.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthStability.Location = New System.Drawing.Point(87, 75)
        Me.txtDepthStability.MaxLength = 0
        Me.txtDepthStability.Name = "txtDepthStability"
        Me.txtDepthStability.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthStability.Size = New System.Drawing.Size(49, 20)
        Me.txtDepthStability.TabIndex = 38
        Me.txtDepthStability.Tag = "42"
        Me.ToolTip1.SetToolTip(Me.txtDepthStability, "Required minimum drift before zeroing")
        Me.txtDepthRange.AcceptsReturn = True
        Me.txtDepthRange.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthRange.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthRange.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthRange.Location = New System.Drawing.Point(87, 54)
        Me.txtDepthRange.MaxLength = 0
        Me.txtDepthRange.Name = "txtDepthRange"
        Me.txtDepthRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthRange.Size = New System.Drawing.Size(49, 20)
        Me.txtDepthRange.TabIndex = 37
        Me.txtDepthRange.Tag = "41"
        Me.ToolTip1.SetToolTip(Me.txtDepthRange, "Displacement range")
        Me.txtDepthSensorIdent.AcceptsReturn = True
        Me.txtDepthSensorIdent.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthSensorIdent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthSensorIdent.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthSensorIdent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthSensorIdent.Location = New System.Drawing.Point(9, 30)
        Me.txtDepthSensorIdent.MaxLength = 0
        Me.txtDepthSensorIdent.Name = "txtDepthSensorIdent"
        Me.txtDepthSensorIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthSensorIdent.Size = New System.Drawing.Size(190, 20)
        Me.txtDepthSensorIdent.TabIndex = 36
        Me.txtDepthSensorIdent.Tag = "40"
        Me.ToolTip1.SetToolTip(Me.txtDepthSensorIdent, "Displacement sensor identification")
        Me.txtDepthCalFactorB.AcceptsReturn = True
        Me.txtDepthCalFactorB.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthCalFactorB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthCalFactorB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthCalFactorB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthCalFactorB.Location = New System.Drawing.Point(106, 150)
        Me.txtDepthCalFactorB.MaxLength = 0
        Me.txtDepthCalFactorB.Name = "txtDepthCalFactorB"
        Me.txtDepthCalFactorB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthCalFactorB.Size = New System.Drawing.Size(41, 20)
        Me.txtDepthCalFactorB.TabIndex = 42
        Me.txtDepthCalFactorB.Tag = "47"
        Me.txtDepthCalFactorB.Text = "       "
        Me.ToolTip1.SetToolTip(Me.txtDepthCalFactorB, "Calibration factor Range B")
        Me.txtDepthCalFactorA.AcceptsReturn = True
        Me.txtDepthCalFactorA.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthCalFactorA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthCalFactorA.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthCalFactorA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthCalFactorA.Location = New System.Drawing.Point(64, 150)
        Me.txtDepthCalFactorA.MaxLength = 0
        Me.txtDepthCalFactorA.Name = "txtDepthCalFactorA"
        Me.txtDepthCalFactorA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthCalFactorA.Size = New System.Drawing.Size(41, 20)
        Me.txtDepthCalFactorA.TabIndex = 41
        Me.txtDepthCalFactorA.Tag = "46"
        Me.ToolTip1.SetToolTip(Me.txtDepthCalFactorA, "Calibration factor Range A")
        Me.txtDepthTareTolerance.AcceptsReturn = True
        Me.txtDepthTareTolerance.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthTareTolerance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthTareTolerance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthTareTolerance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthTareTolerance.Location = New System.Drawing.Point(87, 117)
        Me.txtDepthTareTolerance.MaxLength = 0
        Me.txtDepthTareTolerance.Name = "txtDepthTareTolerance"
        Me.txtDepthTareTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthTareTolerance.Size = New System.Drawing.Size(34, 20)
        Me.txtDepthTareTolerance.TabIndex = 40
        Me.txtDepthTareTolerance.Tag = "48"
        Me.ToolTip1.SetToolTip(Me.txtDepthTareTolerance, "Zeroing tolerance (% of ADC Ref Volts)")
        Me.txtDepthCompliance.AcceptsReturn = True
        Me.txtDepthCompliance.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthCompliance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthCompliance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthCompliance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthCompliance.Location = New System.Drawing.Point(87, 96)
        Me.txtDepthCompliance.MaxLength = 0
        Me.txtDepthCompliance.Name = "txtDepthCompliance"
        Me.txtDepthCompliance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthCompliance.Size = New System.Drawing.Size(49, 20)
        Me.txtDepthCompliance.TabIndex = 39
        Me.txtDepthCompliance.Tag = "43"
        Me.ToolTip1.SetToolTip(Me.txtDepthCompliance, "Sensor compliance (um/mN)")
        Me.txtSensorComparatorGain.AcceptsReturn = True
        Me.txtSensorComparatorGain.BackColor = System.Drawing.SystemColors.Window
        Me.txtSensorComparatorGain.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSensorComparatorGain.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSensorComparatorGain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSensorComparatorGain.Location = New System.Drawing.Point(201, 57)
        Me.txtSensorComparatorGain.MaxLength = 0
        Me.txtSensorComparatorGain.Name = "txtSensorComparatorGain"
        Me.txtSensorComparatorGain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSensorComparatorGain.Size = New System.Drawing.Size(37, 20)
        Me.txtSensorComparatorGain.TabIndex = 52
        Me.txtSensorComparatorGain.Tag = "1640"
        Me.ToolTip1.SetToolTip(Me.txtSensorComparatorGain, "Comparator gain")
        Me.txtPowerLineFrequency.AcceptsReturn = True
        Me.txtPowerLineFrequency.BackColor = System.Drawing.SystemColors.Window
        Me.txtPowerLineFrequency.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPowerLineFrequency.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPowerLineFrequency.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPowerLineFrequency.Location = New System.Drawing.Point(96, 94)
        Me.txtPowerLineFrequency.MaxLength = 0
        Me.txtPowerLineFrequency.Name = "txtPowerLineFrequency"
        Me.txtPowerLineFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPowerLineFrequency.Size = New System.Drawing.Size(37, 20)
        Me.txtPowerLineFrequency.TabIndex = 50
        Me.txtPowerLineFrequency.Tag = "1640"
        Me.ToolTip1.SetToolTip(Me.txtPowerLineFrequency, "Power line frequency")
        Me.cmbADCCard.BackColor = System.Drawing.SystemColors.Window
        Me.cmbADCCard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbADCCard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbADCCard.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbADCCard.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbADCCard.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbADCCard.Location = New System.Drawing.Point(95, 14)
        Me.cmbADCCard.Name = "cmbADCCard"
        Me.cmbADCCard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbADCCard.Size = New System.Drawing.Size(81, 22)
        Me.cmbADCCard.TabIndex = 47
        Me.cmbADCCard.Tag = "48"
        Me.ToolTip1.SetToolTip(Me.cmbADCCard, "IOBrand of Interface card")
        Me.txtADCReferenceVolts.AcceptsReturn = True
        Me.txtADCReferenceVolts.BackColor = System.Drawing.SystemColors.Window
        Me.txtADCReferenceVolts.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtADCReferenceVolts.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADCReferenceVolts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtADCReferenceVolts.Location = New System.Drawing.Point(95, 36)
        Me.txtADCReferenceVolts.MaxLength = 0
        Me.txtADCReferenceVolts.Name = "txtADCReferenceVolts"
        Me.txtADCReferenceVolts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtADCReferenceVolts.Size = New System.Drawing.Size(41, 20)
        Me.txtADCReferenceVolts.TabIndex = 49
        Me.txtADCReferenceVolts.Tag = "50"
        Me.ToolTip1.SetToolTip(Me.txtADCReferenceVolts, "Reference voltage for ADC")
        Me.txtSensorComparatorWindow.AcceptsReturn = True
        Me.txtSensorComparatorWindow.BackColor = System.Drawing.SystemColors.Window
        Me.txtSensorComparatorWindow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSensorComparatorWindow.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSensorComparatorWindow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSensorComparatorWindow.Location = New System.Drawing.Point(95, 56)
        Me.txtSensorComparatorWindow.MaxLength = 0
        Me.txtSensorComparatorWindow.Name = "txtSensorComparatorWindow"
        Me.txtSensorComparatorWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSensorComparatorWindow.Size = New System.Drawing.Size(41, 20)
        Me.txtSensorComparatorWindow.TabIndex = 51
        Me.txtSensorComparatorWindow.Tag = "51"
        Me.ToolTip1.SetToolTip(Me.txtSensorComparatorWindow, "Comparator window for valid data")
        Me.cmbDACType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDACType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDACType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDACType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDACType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDACType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbDACType.Location = New System.Drawing.Point(95, 116)
        Me.cmbDACType.Name = "cmbDACType"
        Me.cmbDACType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDACType.Size = New System.Drawing.Size(81, 22)
        Me.cmbDACType.TabIndex = 53
        Me.cmbDACType.Tag = "39"
        Me.ToolTip1.SetToolTip(Me.cmbDACType, "No bits for DAC control")
        Me.txtActuatorDriverVoltageRange.AcceptsReturn = True
        Me.txtActuatorDriverVoltageRange.BackColor = System.Drawing.SystemColors.Window
        Me.txtActuatorDriverVoltageRange.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtActuatorDriverVoltageRange.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActuatorDriverVoltageRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtActuatorDriverVoltageRange.Location = New System.Drawing.Point(161, 37)
        Me.txtActuatorDriverVoltageRange.MaxLength = 0
        Me.txtActuatorDriverVoltageRange.Name = "txtActuatorDriverVoltageRange"
        Me.txtActuatorDriverVoltageRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtActuatorDriverVoltageRange.Size = New System.Drawing.Size(34, 20)
        Me.txtActuatorDriverVoltageRange.TabIndex = 35
        Me.txtActuatorDriverVoltageRange.Tag = "34"
        Me.ToolTip1.SetToolTip(Me.txtActuatorDriverVoltageRange, "Voltage range of actuator")
        Me.cmbActuatorType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbActuatorType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbActuatorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbActuatorType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbActuatorType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbActuatorType.Location = New System.Drawing.Point(95, 12)
        Me.cmbActuatorType.Name = "cmbActuatorType"
        Me.cmbActuatorType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbActuatorType.Size = New System.Drawing.Size(81, 22)
        Me.cmbActuatorType.TabIndex = 32
        Me.cmbActuatorType.Tag = "33"
        Me.ToolTip1.SetToolTip(Me.cmbActuatorType, "PZT or coil")
        Me.txtActuatorStroke.AcceptsReturn = True
        Me.txtActuatorStroke.BackColor = System.Drawing.SystemColors.Window
        Me.txtActuatorStroke.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtActuatorStroke.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActuatorStroke.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtActuatorStroke.Location = New System.Drawing.Point(59, 37)
        Me.txtActuatorStroke.MaxLength = 0
        Me.txtActuatorStroke.Name = "txtActuatorStroke"
        Me.txtActuatorStroke.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtActuatorStroke.Size = New System.Drawing.Size(34, 20)
        Me.txtActuatorStroke.TabIndex = 34
        Me.txtActuatorStroke.Tag = "34"
        Me.ToolTip1.SetToolTip(Me.txtActuatorStroke, "Nominal stroke of actuator")
        Me.txtTempChannel.AcceptsReturn = True
        Me.txtTempChannel.BackColor = System.Drawing.SystemColors.Window
        Me.txtTempChannel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTempChannel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempChannel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTempChannel.Location = New System.Drawing.Point(107, 18)
        Me.txtTempChannel.MaxLength = 0
        Me.txtTempChannel.Name = "txtTempChannel"
        Me.txtTempChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTempChannel.Size = New System.Drawing.Size(48, 20)
        Me.txtTempChannel.TabIndex = 148
        Me.txtTempChannel.Tag = "154"
        Me.ToolTip1.SetToolTip(Me.txtTempChannel, "User ADC channel ")
        Me.txtTempCalFactor.AcceptsReturn = True
        Me.txtTempCalFactor.BackColor = System.Drawing.SystemColors.Window
        Me.txtTempCalFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTempCalFactor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempCalFactor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTempCalFactor.Location = New System.Drawing.Point(107, 42)
        Me.txtTempCalFactor.MaxLength = 0
        Me.txtTempCalFactor.Name = "txtTempCalFactor"
        Me.txtTempCalFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTempCalFactor.Size = New System.Drawing.Size(65, 20)
        Me.txtTempCalFactor.TabIndex = 149
        Me.txtTempCalFactor.Tag = "144"
        Me.ToolTip1.SetToolTip(Me.txtTempCalFactor, "Force calibrator calibration factor")
        Me.txtLateralCompliance.AcceptsReturn = True
        Me.txtLateralCompliance.BackColor = System.Drawing.SystemColors.Window
        Me.txtLateralCompliance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLateralCompliance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLateralCompliance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLateralCompliance.Location = New System.Drawing.Point(88, 106)
        Me.txtLateralCompliance.MaxLength = 0
        Me.txtLateralCompliance.Name = "txtLateralCompliance"
        Me.txtLateralCompliance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLateralCompliance.Size = New System.Drawing.Size(65, 20)
        Me.txtLateralCompliance.TabIndex = 144
        Me.txtLateralCompliance.Tag = "150"
        Me.ToolTip1.SetToolTip(Me.txtLateralCompliance, "Compliance of scratch tester table")
        Me.txtSensorComparatorTimeBase.AcceptsReturn = True
        Me.txtSensorComparatorTimeBase.BackColor = System.Drawing.SystemColors.Window
        Me.txtSensorComparatorTimeBase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSensorComparatorTimeBase.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSensorComparatorTimeBase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSensorComparatorTimeBase.Location = New System.Drawing.Point(170, 61)
        Me.txtSensorComparatorTimeBase.MaxLength = 0
        Me.txtSensorComparatorTimeBase.Name = "txtSensorComparatorTimeBase"
        Me.txtSensorComparatorTimeBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSensorComparatorTimeBase.Size = New System.Drawing.Size(49, 20)
        Me.txtSensorComparatorTimeBase.TabIndex = 14
        Me.txtSensorComparatorTimeBase.Tag = "18"
        Me.ToolTip1.SetToolTip(Me.txtSensorComparatorTimeBase, "Time to wait (sec) before taking force and displacement readings during static tes" & _
        "t")
        Me.chkTempSensorInstalled.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkTempSensorInstalled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTempSensorInstalled.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTempSensorInstalled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTempSensorInstalled.Location = New System.Drawing.Point(13, 69)
        Me.chkTempSensorInstalled.Name = "chkTempSensorInstalled"
        Me.chkTempSensorInstalled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTempSensorInstalled.Size = New System.Drawing.Size(151, 17)
        Me.chkTempSensorInstalled.TabIndex = 150
        Me.chkTempSensorInstalled.Tag = "1603"
        Me.chkTempSensorInstalled.Text = "Temp sensor installed"
        Me.ToolTip1.SetToolTip(Me.chkTempSensorInstalled, "Signifies that temperature sensor is installed")
        Me.chkTempSensorInstalled.UseVisualStyleBackColor = False
        Me.chkAISensorInstalled.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkAISensorInstalled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAISensorInstalled.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAISensorInstalled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAISensorInstalled.Location = New System.Drawing.Point(13, 101)
        Me.chkAISensorInstalled.Name = "chkAISensorInstalled"
        Me.chkAISensorInstalled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAISensorInstalled.Size = New System.Drawing.Size(151, 17)
        Me.chkAISensorInstalled.TabIndex = 155
        Me.chkAISensorInstalled.Tag = "1603"
        Me.chkAISensorInstalled.Text = "Analog sensor installed"
        Me.ToolTip1.SetToolTip(Me.chkAISensorInstalled, "Signifies that Analog Input sensor is installed")
        Me.chkAISensorInstalled.UseVisualStyleBackColor = False
        Me.txtDepthCalFactorD.AcceptsReturn = True
        Me.txtDepthCalFactorD.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthCalFactorD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthCalFactorD.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthCalFactorD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthCalFactorD.Location = New System.Drawing.Point(190, 150)
        Me.txtDepthCalFactorD.MaxLength = 0
        Me.txtDepthCalFactorD.Name = "txtDepthCalFactorD"
        Me.txtDepthCalFactorD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthCalFactorD.Size = New System.Drawing.Size(41, 20)
        Me.txtDepthCalFactorD.TabIndex = 44
        Me.txtDepthCalFactorD.Tag = "47"
        Me.txtDepthCalFactorD.Text = "  "
        Me.ToolTip1.SetToolTip(Me.txtDepthCalFactorD, "Calibration factor Range C")
        Me.txtForceCalFactorD.AcceptsReturn = True
        Me.txtForceCalFactorD.BackColor = System.Drawing.SystemColors.Window
        Me.txtForceCalFactorD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtForceCalFactorD.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForceCalFactorD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtForceCalFactorD.Location = New System.Drawing.Point(114, 198)
        Me.txtForceCalFactorD.MaxLength = 0
        Me.txtForceCalFactorD.Name = "txtForceCalFactorD"
        Me.txtForceCalFactorD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForceCalFactorD.Size = New System.Drawing.Size(41, 20)
        Me.txtForceCalFactorD.TabIndex = 29
        Me.txtForceCalFactorD.Tag = "30"
        Me.ToolTip1.SetToolTip(Me.txtForceCalFactorD, "Calibration factor Range C")
        Me.txtLateralGain.AcceptsReturn = True
        Me.txtLateralGain.BackColor = System.Drawing.SystemColors.Window
        Me.txtLateralGain.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLateralGain.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLateralGain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLateralGain.Location = New System.Drawing.Point(88, 62)
        Me.txtLateralGain.MaxLength = 0
        Me.txtLateralGain.Name = "txtLateralGain"
        Me.txtLateralGain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLateralGain.Size = New System.Drawing.Size(65, 20)
        Me.txtLateralGain.TabIndex = 142
        Me.txtLateralGain.Tag = "150"
        Me.ToolTip1.SetToolTip(Me.txtLateralGain, "Compliance of scratch tester table")
        Me.txtLateralRangeA.AcceptsReturn = True
        Me.txtLateralRangeA.BackColor = System.Drawing.SystemColors.Window
        Me.txtLateralRangeA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLateralRangeA.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLateralRangeA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLateralRangeA.Location = New System.Drawing.Point(88, 18)
        Me.txtLateralRangeA.MaxLength = 0
        Me.txtLateralRangeA.Name = "txtLateralRangeA"
        Me.txtLateralRangeA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLateralRangeA.Size = New System.Drawing.Size(65, 20)
        Me.txtLateralRangeA.TabIndex = 140
        Me.txtLateralRangeA.Tag = "148"
        Me.txtLateralRangeA.Text = "Scratch tester calibration Range"
        Me.ToolTip1.SetToolTip(Me.txtLateralRangeA, "Scratch tester Range A (mN)")
        Me.cmdUserReport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUserReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdUserReport.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUserReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUserReport.Image = CType(resources.GetObject("cmdUserReport.Image"), System.Drawing.Image)
        Me.cmdUserReport.Location = New System.Drawing.Point(133, 94)
        Me.cmdUserReport.Name = "cmdUserReport"
        Me.cmdUserReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUserReport.Size = New System.Drawing.Size(81, 26)
        Me.cmdUserReport.TabIndex = 161
        Me.cmdUserReport.Tag = "13"
        Me.cmdUserReport.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdUserReport, "Print instrument settings")
        Me.cmdUserReport.UseVisualStyleBackColor = False
        Me.chkPrinter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrinter.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrinter.Location = New System.Drawing.Point(7, 98)
        Me.chkPrinter.Name = "chkPrinter"
        Me.chkPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrinter.Size = New System.Drawing.Size(92, 22)
        Me.chkPrinter.TabIndex = 160
        Me.chkPrinter.Tag = "1603"
        Me.chkPrinter.Text = "Printer"
        Me.ToolTip1.SetToolTip(Me.chkPrinter, "Verifies that scratch tester is installed")
        Me.chkPrinter.UseVisualStyleBackColor = False
        Me.chkSoftwareRelativePaths.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkSoftwareRelativePaths.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSoftwareRelativePaths.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSoftwareRelativePaths.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSoftwareRelativePaths.Location = New System.Drawing.Point(96, 45)
        Me.chkSoftwareRelativePaths.Name = "chkSoftwareRelativePaths"
        Me.chkSoftwareRelativePaths.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSoftwareRelativePaths.Size = New System.Drawing.Size(227, 18)
        Me.chkSoftwareRelativePaths.TabIndex = 161
        Me.chkSoftwareRelativePaths.Tag = "1242"
        Me.chkSoftwareRelativePaths.Text = "Relative paths"
        Me.ToolTip1.SetToolTip(Me.chkSoftwareRelativePaths, "Activate sensor background scan mode")
        Me.chkSoftwareRelativePaths.UseVisualStyleBackColor = False
        Me.chkTareOnContact.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkTareOnContact.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTareOnContact.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTareOnContact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTareOnContact.Location = New System.Drawing.Point(11, 84)
        Me.chkTareOnContact.Name = "chkTareOnContact"
        Me.chkTareOnContact.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTareOnContact.Size = New System.Drawing.Size(227, 18)
        Me.chkTareOnContact.TabIndex = 156
        Me.chkTareOnContact.Tag = "1242"
        Me.chkTareOnContact.Text = "Tare on contact"
        Me.ToolTip1.SetToolTip(Me.chkTareOnContact, "Tare sensor on contact")
        Me.chkTareOnContact.UseVisualStyleBackColor = False
        Me.cmbStagePosition.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStagePosition.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbStagePosition.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStagePosition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbStagePosition.Location = New System.Drawing.Point(373, 106)
        Me.cmbStagePosition.Name = "cmbStagePosition"
        Me.cmbStagePosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbStagePosition.Size = New System.Drawing.Size(65, 22)
        Me.cmbStagePosition.TabIndex = 140
        Me.cmbStagePosition.Tag = "61"
        Me.cmbStagePosition.Text = "cmbStage"
        Me.ToolTip1.SetToolTip(Me.cmbStagePosition, "Reset stage position")
        Me.cmdCustomers.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdCustomers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCustomers.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCustomers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCustomers.Image = CType(resources.GetObject("cmdCustomers.Image"), System.Drawing.Image)
        Me.cmdCustomers.Location = New System.Drawing.Point(507, 144)
        Me.cmdCustomers.Name = "cmdCustomers"
        Me.cmdCustomers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCustomers.Size = New System.Drawing.Size(81, 26)
        Me.cmdCustomers.TabIndex = 4
        Me.cmdCustomers.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustomers.UseVisualStyleBackColor = False
        Me.cmdOther.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdOther.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdOther.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOther.Image = CType(resources.GetObject("cmdOther.Image"), System.Drawing.Image)
        Me.cmdOther.Location = New System.Drawing.Point(254, 39)
        Me.cmdOther.Name = "cmdOther"
        Me.cmdOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOther.Size = New System.Drawing.Size(81, 26)
        Me.cmdOther.TabIndex = 8
        Me.cmdOther.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOther.UseVisualStyleBackColor = False
        Me.cmdMotion.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdMotion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdMotion.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMotion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMotion.Image = CType(resources.GetObject("cmdMotion.Image"), System.Drawing.Image)
        Me.cmdMotion.Location = New System.Drawing.Point(173, 39)
        Me.cmdMotion.Name = "cmdMotion"
        Me.cmdMotion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMotion.Size = New System.Drawing.Size(81, 26)
        Me.cmdMotion.TabIndex = 7
        Me.cmdMotion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdMotion.UseVisualStyleBackColor = False
        Me.cmdIO.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdIO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdIO.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIO.Image = CType(resources.GetObject("cmdIO.Image"), System.Drawing.Image)
        Me.cmdIO.Location = New System.Drawing.Point(92, 39)
        Me.cmdIO.Name = "cmdIO"
        Me.cmdIO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIO.Size = New System.Drawing.Size(81, 26)
        Me.cmdIO.TabIndex = 6
        Me.cmdIO.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdIO.UseVisualStyleBackColor = False
        Me.cmdInstrument.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdInstrument.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdInstrument.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInstrument.Image = CType(resources.GetObject("cmdInstrument.Image"), System.Drawing.Image)
        Me.cmdInstrument.Location = New System.Drawing.Point(11, 39)
        Me.cmdInstrument.Name = "cmdInstrument"
        Me.cmdInstrument.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInstrument.Size = New System.Drawing.Size(81, 26)
        Me.cmdInstrument.TabIndex = 5
        Me.cmdInstrument.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdInstrument.UseVisualStyleBackColor = False
        Me.fraMotion.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraMotion.Controls.Add(Me.fraDCStages)
        Me.fraMotion.Controls.Add(Me.cmbStage_0)
        Me.fraMotion.Controls.Add(Me.cmbStage_1)
        Me.fraMotion.Controls.Add(Me.cmbStage_2)
        Me.fraMotion.Controls.Add(Me.cmbStage_3)
        Me.fraMotion.Controls.Add(Me.Frame5)
        Me.fraMotion.Controls.Add(Me.lblaxis_3)
        Me.fraMotion.Controls.Add(Me.lblaxis_2)
        Me.fraMotion.Controls.Add(Me.lblaxis_1)
        Me.fraMotion.Controls.Add(Me.lblaxis_0)
        Me.fraMotion.Controls.Add(Me.lblStage)
        Me.fraMotion.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraMotion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraMotion.Location = New System.Drawing.Point(11, 67)
        Me.fraMotion.Name = "fraMotion"
        Me.fraMotion.Padding = New System.Windows.Forms.Padding(0)
        Me.fraMotion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMotion.Size = New System.Drawing.Size(476, 420)
        Me.fraMotion.TabIndex = 208
        Me.fraMotion.TabStop = False
        Me.fraDCStages.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraDCStages.Controls.Add(Me.txtStepSize_0)
        Me.fraDCStages.Controls.Add(Me.txtBacklash_3)
        Me.fraDCStages.Controls.Add(Me.Label43)
        Me.fraDCStages.Controls.Add(Me.txtBacklash_2)
        Me.fraDCStages.Controls.Add(Me.txtBacklash_1)
        Me.fraDCStages.Controls.Add(Me.txtStepWait_0)
        Me.fraDCStages.Controls.Add(Me.txtBacklash_0)
        Me.fraDCStages.Controls.Add(Me.Label33)
        Me.fraDCStages.Controls.Add(Me.txtStepSize_1)
        Me.fraDCStages.Controls.Add(Me.txtStepWait_1)
        Me.fraDCStages.Controls.Add(Me.Label25)
        Me.fraDCStages.Controls.Add(Me.txtStepSize_2)
        Me.fraDCStages.Controls.Add(Me.Label24)
        Me.fraDCStages.Controls.Add(Me.txtStepWait_2)
        Me.fraDCStages.Controls.Add(Me.Label18)
        Me.fraDCStages.Controls.Add(Me.txtStepSize_3)
        Me.fraDCStages.Controls.Add(Me.Label13)
        Me.fraDCStages.Controls.Add(Me.lblBacklash)
        Me.fraDCStages.Controls.Add(Me.txtStepWait_3)
        Me.fraDCStages.Controls.Add(Me.Label21)
        Me.fraDCStages.Controls.Add(Me.lblStepperSize)
        Me.fraDCStages.Controls.Add(Me.txtILimit2_3)
        Me.fraDCStages.Controls.Add(Me.lblStepperWait)
        Me.fraDCStages.Controls.Add(Me.txtKd2_3)
        Me.fraDCStages.Controls.Add(Me.Label37)
        Me.fraDCStages.Controls.Add(Me.txtKi2_3)
        Me.fraDCStages.Controls.Add(Me.Label38)
        Me.fraDCStages.Controls.Add(Me.txtKp2_3)
        Me.fraDCStages.Controls.Add(Me.txtRPSPS2_3)
        Me.fraDCStages.Controls.Add(Me.txtRPM2_3)
        Me.fraDCStages.Controls.Add(Me.txtILimit2_2)
        Me.fraDCStages.Controls.Add(Me.txtKd2_2)
        Me.fraDCStages.Controls.Add(Me.txtKi2_2)
        Me.fraDCStages.Controls.Add(Me.txtKp2_2)
        Me.fraDCStages.Controls.Add(Me.txtRPSPS2_2)
        Me.fraDCStages.Controls.Add(Me.txtRPM2_2)
        Me.fraDCStages.Controls.Add(Me.txtILimit2_1)
        Me.fraDCStages.Controls.Add(Me.txtKd2_1)
        Me.fraDCStages.Controls.Add(Me.txtKi2_1)
        Me.fraDCStages.Controls.Add(Me.txtKp2_1)
        Me.fraDCStages.Controls.Add(Me.txtRPSPS2_1)
        Me.fraDCStages.Controls.Add(Me.txtRPM2_1)
        Me.fraDCStages.Controls.Add(Me.txtILimit2_0)
        Me.fraDCStages.Controls.Add(Me.txtKd2_0)
        Me.fraDCStages.Controls.Add(Me.txtKi2_0)
        Me.fraDCStages.Controls.Add(Me.txtKp2_0)
        Me.fraDCStages.Controls.Add(Me.txtRPSPS2_0)
        Me.fraDCStages.Controls.Add(Me.txtRPM2_0)
        Me.fraDCStages.Controls.Add(Me.txtRPSPS_3)
        Me.fraDCStages.Controls.Add(Me.txtRPSPS_2)
        Me.fraDCStages.Controls.Add(Me.txtTd_3)
        Me.fraDCStages.Controls.Add(Me.txtILimit_3)
        Me.fraDCStages.Controls.Add(Me.txtKd_3)
        Me.fraDCStages.Controls.Add(Me.txtKi_3)
        Me.fraDCStages.Controls.Add(Me.txtKp_3)
        Me.fraDCStages.Controls.Add(Me.txtRPM_3)
        Me.fraDCStages.Controls.Add(Me.txtTd_2)
        Me.fraDCStages.Controls.Add(Me.txtILimit_2)
        Me.fraDCStages.Controls.Add(Me.txtKd_2)
        Me.fraDCStages.Controls.Add(Me.txtKi_2)
        Me.fraDCStages.Controls.Add(Me.txtKp_2)
        Me.fraDCStages.Controls.Add(Me.txtRPM_2)
        Me.fraDCStages.Controls.Add(Me.txtRPM_0)
        Me.fraDCStages.Controls.Add(Me.txtRPSPS_0)
        Me.fraDCStages.Controls.Add(Me.txtKp_0)
        Me.fraDCStages.Controls.Add(Me.txtKi_0)
        Me.fraDCStages.Controls.Add(Me.txtKd_0)
        Me.fraDCStages.Controls.Add(Me.txtILimit_0)
        Me.fraDCStages.Controls.Add(Me.txtTd_0)
        Me.fraDCStages.Controls.Add(Me.txtRPM_1)
        Me.fraDCStages.Controls.Add(Me.txtRPSPS_1)
        Me.fraDCStages.Controls.Add(Me.txtKp_1)
        Me.fraDCStages.Controls.Add(Me.txtKi_1)
        Me.fraDCStages.Controls.Add(Me.txtKd_1)
        Me.fraDCStages.Controls.Add(Me.txtILimit_1)
        Me.fraDCStages.Controls.Add(Me.txtTd_1)
        Me.fraDCStages.Controls.Add(Me.Label3)
        Me.fraDCStages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDCStages.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraDCStages.Location = New System.Drawing.Point(4, 39)
        Me.fraDCStages.Name = "fraDCStages"
        Me.fraDCStages.Padding = New System.Windows.Forms.Padding(0)
        Me.fraDCStages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDCStages.Size = New System.Drawing.Size(455, 227)
        Me.fraDCStages.TabIndex = 216
        Me.fraDCStages.TabStop = False
        Me.fraDCStages.Tag = "1600"
        Me.fraDCStages.Text = "Closed loop stages"
        Me.txtStepSize_0.AcceptsReturn = True
        Me.txtStepSize_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtStepSize_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStepSize_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStepSize_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtStepSize.SetIndex(Me.txtStepSize_0, CType(0, Short))
        Me.txtStepSize_0.Location = New System.Drawing.Point(60, 153)
        Me.txtStepSize_0.MaxLength = 0
        Me.txtStepSize_0.Name = "txtStepSize_0"
        Me.txtStepSize_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStepSize_0.Size = New System.Drawing.Size(49, 20)
        Me.txtStepSize_0.TabIndex = 66
        Me.txtStepSize_0.Tag = "123"
        Me.txtBacklash_3.AcceptsReturn = True
        Me.txtBacklash_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtBacklash_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBacklash_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBacklash_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtBacklash.SetIndex(Me.txtBacklash_3, CType(3, Short))
        Me.txtBacklash_3.Location = New System.Drawing.Point(322, 193)
        Me.txtBacklash_3.MaxLength = 0
        Me.txtBacklash_3.Name = "txtBacklash_3"
        Me.txtBacklash_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBacklash_3.Size = New System.Drawing.Size(49, 20)
        Me.txtBacklash_3.TabIndex = 117
        Me.txtBacklash_3.Tag = "134"
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(7, 129)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(33, 17)
        Me.Label43.TabIndex = 236
        Me.Label43.Tag = "68"
        Me.Label43.Text = "Td"
        Me.txtBacklash_2.AcceptsReturn = True
        Me.txtBacklash_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtBacklash_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBacklash_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBacklash_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtBacklash.SetIndex(Me.txtBacklash_2, CType(2, Short))
        Me.txtBacklash_2.Location = New System.Drawing.Point(234, 193)
	End Sub
#End Region 
End Class
