Partial Class frmSetup
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		'
        ' fraScratchCalibration
        '
        Me.fraScratchCalibration.Name = "fraScratchCalibration"
        Me.fraScratchCalibration.Padding = New System.Windows.Forms.Padding(0)
        Me.fraScratchCalibration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraScratchCalibration.Size = New System.Drawing.Size(233, 196)
        Me.fraScratchCalibration.TabIndex = 245
        Me.fraScratchCalibration.TabStop = False
        Me.fraScratchCalibration.Tag = "1361"
        Me.fraScratchCalibration.Text = "Scratch Tester"
        '
        'lblScratchTesterRange
        '
        Me.lblScratchTesterRange.BackColor = System.Drawing.Color.Transparent
        Me.lblScratchTesterRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScratchTesterRange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScratchTesterRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScratchTesterRange.Location = New System.Drawing.Point(159, 20)
        Me.lblScratchTesterRange.Name = "lblScratchTesterRange"
        Me.lblScratchTesterRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScratchTesterRange.Size = New System.Drawing.Size(66, 18)
        Me.lblScratchTesterRange.TabIndex = 296
        Me.lblScratchTesterRange.Text = "mN (0 to pk)"
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label51.Location = New System.Drawing.Point(9, 20)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(73, 17)
        Me.Label51.TabIndex = 295
        Me.Label51.Tag = "148"
        Me.Label51.Text = "Range A"
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label50.Location = New System.Drawing.Point(9, 64)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(65, 18)
        Me.Label50.TabIndex = 293
        Me.Label50.Tag = "150"
        Me.Label50.Text = "Amp gain"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(157, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(49, 17)
        Me.Label4.TabIndex = 291
        Me.Label4.Text = "um/mN"
        '
        'lblLateralCompliance
        '
        Me.lblLateralCompliance.BackColor = System.Drawing.Color.Transparent
        Me.lblLateralCompliance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLateralCompliance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLateralCompliance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLateralCompliance.Location = New System.Drawing.Point(9, 111)
        Me.lblLateralCompliance.Name = "lblLateralCompliance"
        Me.lblLateralCompliance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLateralCompliance.Size = New System.Drawing.Size(81, 17)
        Me.lblLateralCompliance.TabIndex = 290
        Me.lblLateralCompliance.Tag = "150"
        Me.lblLateralCompliance.Text = "Compliance"
        '
        'optLateralRangeSwitchB
        '
        Me.optLateralRangeSwitchB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optLateralRangeSwitchB.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLateralRangeSwitchB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLateralRangeSwitchB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLateralRangeSwitchB.Location = New System.Drawing.Point(96, 173)
        Me.optLateralRangeSwitchB.Name = "optLateralRangeSwitchB"
        Me.optLateralRangeSwitchB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLateralRangeSwitchB.Size = New System.Drawing.Size(68, 19)
        Me.optLateralRangeSwitchB.TabIndex = 147
        Me.optLateralRangeSwitchB.TabStop = True
        Me.optLateralRangeSwitchB.Text = "Range B"
        Me.optLateralRangeSwitchB.UseVisualStyleBackColor = False
        '
        'optLateralRangeSwitchA
        '
        Me.optLateralRangeSwitchA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optLateralRangeSwitchA.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLateralRangeSwitchA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLateralRangeSwitchA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLateralRangeSwitchA.Location = New System.Drawing.Point(27, 173)
        Me.optLateralRangeSwitchA.Name = "optLateralRangeSwitchA"
        Me.optLateralRangeSwitchA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLateralRangeSwitchA.Size = New System.Drawing.Size(68, 19)
        Me.optLateralRangeSwitchA.TabIndex = 146
        Me.optLateralRangeSwitchA.TabStop = True
        Me.optLateralRangeSwitchA.Text = "Range A"
        Me.optLateralRangeSwitchA.UseVisualStyleBackColor = False
        '
        'lblLateralStiffness
        '
        Me.lblLateralStiffness.BackColor = System.Drawing.Color.Transparent
        Me.lblLateralStiffness.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLateralStiffness.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLateralStiffness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLateralStiffness.Location = New System.Drawing.Point(9, 87)
        Me.lblLateralStiffness.Name = "lblLateralStiffness"
        Me.lblLateralStiffness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLateralStiffness.Size = New System.Drawing.Size(93, 19)
        Me.lblLateralStiffness.TabIndex = 251
        Me.lblLateralStiffness.Tag = "150"
        Me.lblLateralStiffness.Text = "Lateral stiffness"
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label54.Location = New System.Drawing.Point(157, 89)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(49, 17)
        Me.Label54.TabIndex = 250
        Me.Label54.Text = "mN/um"
        '
        'lblRangeMultiplierB
        '
        Me.lblRangeMultiplierB.BackColor = System.Drawing.Color.Transparent
        Me.lblRangeMultiplierB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRangeMultiplierB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRangeMultiplierB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRangeMultiplierB.Location = New System.Drawing.Point(9, 42)
        Me.lblRangeMultiplierB.Name = "lblRangeMultiplierB"
        Me.lblRangeMultiplierB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRangeMultiplierB.Size = New System.Drawing.Size(92, 19)
        Me.lblRangeMultiplierB.TabIndex = 246
        Me.lblRangeMultiplierB.Tag = "148"
        Me.lblRangeMultiplierB.Text = "Range B multiplier"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame2.Controls.Add(Me.Label53)
        Me.Frame2.Controls.Add(Me.chkAISensorInstalled)
        Me.Frame2.Controls.Add(Me.txtADCRange)
        Me.Frame2.Controls.Add(Me.txtADCCalFactorA)
        Me.Frame2.Controls.Add(Me.txtADCChannelFine)
        Me.Frame2.Controls.Add(Me.Label44)
        Me.Frame2.Controls.Add(Me.lblADCChannel)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame2.Location = New System.Drawing.Point(246, 149)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(224, 138)
        Me.Frame2.TabIndex = 242
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Analog User Channel"
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label53.Location = New System.Drawing.Point(10, 79)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(65, 16)
        Me.Label53.TabIndex = 285
        Me.Label53.Text = "Range"
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label44.Location = New System.Drawing.Point(10, 48)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(65, 28)
        Me.Label44.TabIndex = 244
        Me.Label44.Text = "Calibration factor"
        '
        'lblADCChannel
        '
        Me.lblADCChannel.BackColor = System.Drawing.Color.Transparent
        Me.lblADCChannel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblADCChannel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblADCChannel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblADCChannel.Location = New System.Drawing.Point(10, 27)
        Me.lblADCChannel.Name = "lblADCChannel"
        Me.lblADCChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblADCChannel.Size = New System.Drawing.Size(70, 17)
        Me.lblADCChannel.TabIndex = 243
        Me.lblADCChannel.Tag = "154"
        Me.lblADCChannel.Text = "ADC channel"
        '
        'fraInstrument
        '
        Me.fraInstrument.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraInstrument.Controls.Add(Me.chkSecurity)
        Me.fraInstrument.Controls.Add(Me.chkInstrumentAdvancedUser)
        Me.fraInstrument.Controls.Add(Me.chkInstrumentHardwareFitted)
        Me.fraInstrument.Controls.Add(Me.Frame4)
        Me.fraInstrument.Controls.Add(Me.fraDetails)
        Me.fraInstrument.Controls.Add(Me.fraSoftware)
        Me.fraInstrument.Controls.Add(Me.fraContactSettings)
        Me.fraInstrument.Controls.Add(Me.Label17)
        Me.fraInstrument.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInstrument.Location = New System.Drawing.Point(12, 67)
        Me.fraInstrument.Name = "fraInstrument"
        Me.fraInstrument.Padding = New System.Windows.Forms.Padding(0)
        Me.fraInstrument.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraInstrument.Size = New System.Drawing.Size(476, 420)
        Me.fraInstrument.TabIndex = 148
        Me.fraInstrument.TabStop = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame4.Controls.Add(Me.txtDefaultBatchDelay)
        Me.Frame4.Controls.Add(Me.chkInstrumentAutoAnalyse)
        Me.Frame4.Controls.Add(Me.Label16)
        Me.Frame4.Controls.Add(Me.Label6)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame4.Location = New System.Drawing.Point(6, 262)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(256, 78)
        Me.Frame4.TabIndex = 271
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Test Conditions"
        '
        'txtDefaultBatchDelay
        '
        Me.txtDefaultBatchDelay.Location = New System.Drawing.Point(110, 21)
        Me.txtDefaultBatchDelay.Name = "txtDefaultBatchDelay"
        Me.txtDefaultBatchDelay.Size = New System.Drawing.Size(58, 20)
        Me.txtDefaultBatchDelay.TabIndex = 15
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(171, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(65, 18)
        Me.Label16.TabIndex = 274
        Me.Label16.Text = "(hh:mm:ss)"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(104, 18)
        Me.Label6.TabIndex = 273
        Me.Label6.Tag = "18"
        Me.Label6.Text = "Default Batch Delay"
        '
        'fraDetails
        '
        Me.fraDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraDetails.Controls.Add(Me.txtCustomerNumber)
        Me.fraDetails.Controls.Add(Me.txtInstrumentOwner)
        Me.fraDetails.Controls.Add(Me.Label28)
        Me.fraDetails.Controls.Add(Me.lblInstrumentOwner)
        Me.fraDetails.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDetails.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraDetails.Location = New System.Drawing.Point(5, 12)
        Me.fraDetails.Name = "fraDetails"
        Me.fraDetails.Padding = New System.Windows.Forms.Padding(0)
        Me.fraDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDetails.Size = New System.Drawing.Size(463, 49)
        Me.fraDetails.TabIndex = 161
        Me.fraDetails.TabStop = False
        Me.fraDetails.Tag = "1200"
        Me.fraDetails.Text = "Instrument Details"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(385, 17)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(20, 16)
        Me.Label28.TabIndex = 264
        Me.Label28.Text = "No"
        '
        'lblInstrumentOwner
        '
        Me.lblInstrumentOwner.BackColor = System.Drawing.Color.Transparent
        Me.lblInstrumentOwner.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInstrumentOwner.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstrumentOwner.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInstrumentOwner.Location = New System.Drawing.Point(9, 18)
        Me.lblInstrumentOwner.Name = "lblInstrumentOwner"
        Me.lblInstrumentOwner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInstrumentOwner.Size = New System.Drawing.Size(83, 17)
        Me.lblInstrumentOwner.TabIndex = 162
        Me.lblInstrumentOwner.Tag = "8"
        Me.lblInstrumentOwner.Text = "Customer name "
        '
        'fraSoftware
        '
        Me.fraSoftware.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraSoftware.Controls.Add(Me.chkSoftwareRelativePaths)
        Me.fraSoftware.Controls.Add(Me.txtSoftwareDataFolder)
        Me.fraSoftware.Controls.Add(Me.lblSoftwareDataFolder)
        Me.fraSoftware.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSoftware.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraSoftware.Location = New System.Drawing.Point(5, 67)
        Me.fraSoftware.Name = "fraSoftware"
        Me.fraSoftware.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSoftware.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSoftware.Size = New System.Drawing.Size(463, 73)
        Me.fraSoftware.TabIndex = 157
        Me.fraSoftware.TabStop = False
        Me.fraSoftware.Tag = "1549"
        Me.fraSoftware.Text = "Software"
        '
        'lblSoftwareDataFolder
        '
        Me.lblSoftwareDataFolder.BackColor = System.Drawing.Color.Transparent
        Me.lblSoftwareDataFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoftwareDataFolder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoftwareDataFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoftwareDataFolder.Location = New System.Drawing.Point(9, 19)
        Me.lblSoftwareDataFolder.Name = "lblSoftwareDataFolder"
        Me.lblSoftwareDataFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSoftwareDataFolder.Size = New System.Drawing.Size(82, 17)
        Me.lblSoftwareDataFolder.TabIndex = 160
        Me.lblSoftwareDataFolder.Tag = "9"
        Me.lblSoftwareDataFolder.Text = "Data file folder"
        '
        'fraContactSettings
        '
        Me.fraContactSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraContactSettings.Controls.Add(Me.chkTareOnContact)
        Me.fraContactSettings.Controls.Add(Me.txtSensorComparatorTimeBase)
        Me.fraContactSettings.Controls.Add(Me.Label1)
        Me.fraContactSettings.Controls.Add(Me.txtStabilityForce)
        Me.fraContactSettings.Controls.Add(Me.txtContactBufferAdjustmentFactor)
        Me.fraContactSettings.Controls.Add(Me.Label23)
        Me.fraContactSettings.Controls.Add(Me.lblContactForce)
        Me.fraContactSettings.Controls.Add(Me.lblContactSettlingTime)
        Me.fraContactSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraContactSettings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraContactSettings.Location = New System.Drawing.Point(5, 145)
        Me.fraContactSettings.Name = "fraContactSettings"
        Me.fraContactSettings.Padding = New System.Windows.Forms.Padding(0)
        Me.fraContactSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraContactSettings.Size = New System.Drawing.Size(257, 106)
        Me.fraContactSettings.TabIndex = 149
        Me.fraContactSettings.TabStop = False
        Me.fraContactSettings.Tag = "1589"
        Me.fraContactSettings.Text = "Sensor Settings"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(157, 19)
        Me.Label1.TabIndex = 155
        Me.Label1.Tag = "18"
        Me.Label1.Text = "Servo loop time base"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(223, 18)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(25, 17)
        Me.Label23.TabIndex = 153
        Me.Label23.Text = "mN"
        '
        'lblContactForce
        '
        Me.lblContactForce.BackColor = System.Drawing.Color.Transparent
        Me.lblContactForce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContactForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContactForce.Location = New System.Drawing.Point(7, 19)
        Me.lblContactForce.Name = "lblContactForce"
        Me.lblContactForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContactForce.Size = New System.Drawing.Size(131, 18)
        Me.lblContactForce.TabIndex = 152
        Me.lblContactForce.Tag = "14"
        Me.lblContactForce.Text = "Default contact force"
        '
        'lblContactSettlingTime
        '
        Me.lblContactSettlingTime.BackColor = System.Drawing.Color.Transparent
        Me.lblContactSettlingTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContactSettlingTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactSettlingTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContactSettlingTime.Location = New System.Drawing.Point(7, 41)
        Me.lblContactSettlingTime.Name = "lblContactSettlingTime"
        Me.lblContactSettlingTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContactSettlingTime.Size = New System.Drawing.Size(157, 19)
        Me.lblContactSettlingTime.TabIndex = 150
        Me.lblContactSettlingTime.Tag = "18"
        Me.lblContactSettlingTime.Text = "Precontact adjustment factor"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(273, 315)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(189, 94)
        Me.Label17.TabIndex = 163
        Me.Label17.Text = "Warning. Do not change instrument settings in red without authorisation. "
        '
        'fraIO
        '
        Me.fraIO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraIO.Controls.Add(Me.fraADCChannel)
        Me.fraIO.Controls.Add(Me.fraADC)
        Me.fraIO.Controls.Add(Me.fraDefaultSettings)
        Me.fraIO.Controls.Add(Me.Frame1)
        Me.fraIO.Controls.Add(Me.Frame7)
        Me.fraIO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraIO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraIO.Location = New System.Drawing.Point(12, 67)
        Me.fraIO.Name = "fraIO"
        Me.fraIO.Padding = New System.Windows.Forms.Padding(0)
        Me.fraIO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraIO.Size = New System.Drawing.Size(476, 420)
        Me.fraIO.TabIndex = 164
        Me.fraIO.TabStop = False
        '
        'fraADCChannel
        '
        Me.fraADCChannel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraADCChannel.Controls.Add(Me.Label49)
        Me.fraADCChannel.Controls.Add(Me.txtForceCalFactorD)
        Me.fraADCChannel.Controls.Add(Me.txtForceChannelRangeMultiplierB)
        Me.fraADCChannel.Controls.Add(Me.txtForceChannelAmpGain)
        Me.fraADCChannel.Controls.Add(Me.txtForceCalFactorC)
        Me.fraADCChannel.Controls.Add(Me.txtForceCalFactorA)
        Me.fraADCChannel.Controls.Add(Me.txtForceCalFactorB)
        Me.fraADCChannel.Controls.Add(Me.txtForceSensorIdent)
        Me.fraADCChannel.Controls.Add(Me.txtForceStability)
        Me.fraADCChannel.Controls.Add(Me.txtForceRange)
        Me.fraADCChannel.Controls.Add(Me.txtForceTareTolerance)
        Me.fraADCChannel.Controls.Add(Me.txtForceCompliance)
        Me.fraADCChannel.Controls.Add(Me.lblForceChannelRangeMultiplierB)
        Me.fraADCChannel.Controls.Add(Me.lblForceChannelAmpGain)
        Me.fraADCChannel.Controls.Add(Me.lblmaxForce)
        Me.fraADCChannel.Controls.Add(Me.Label41)
        Me.fraADCChannel.Controls.Add(Me.lblForceToleranceBand)
        Me.fraADCChannel.Controls.Add(Me.Label20)
        Me.fraADCChannel.Controls.Add(Me.Label14)
        Me.fraADCChannel.Controls.Add(Me.Label19)
        Me.fraADCChannel.Controls.Add(Me.Label9)
        Me.fraADCChannel.Controls.Add(Me.Label8)
        Me.fraADCChannel.Controls.Add(Me.lblStability)
        Me.fraADCChannel.Controls.Add(Me.lblLoadRange)
        Me.fraADCChannel.Controls.Add(Me.lblSpringIdent)
        Me.fraADCChannel.Controls.Add(Me.lblForceTolerance)
        Me.fraADCChannel.Controls.Add(Me.lblForceSensorCompliance)
        Me.fraADCChannel.Controls.Add(Me.Label15)
        Me.fraADCChannel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraADCChannel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraADCChannel.Location = New System.Drawing.Point(6, 8)
        Me.fraADCChannel.Name = "fraADCChannel"
        Me.fraADCChannel.Padding = New System.Windows.Forms.Padding(0)
        Me.fraADCChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraADCChannel.Size = New System.Drawing.Size(210, 275)
        Me.fraADCChannel.TabIndex = 196
        Me.fraADCChannel.TabStop = False
        Me.fraADCChannel.Tag = "1643"
        Me.fraADCChannel.Text = "Force Sensor"
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label49.Location = New System.Drawing.Point(113, 178)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(37, 17)
        Me.Label49.TabIndex = 317
        Me.Label49.Tag = "30"
        Me.Label49.Text = "Direct"
        '
        'lblForceChannelRangeMultiplierB
        '
        Me.lblForceChannelRangeMultiplierB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblForceChannelRangeMultiplierB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForceChannelRangeMultiplierB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForceChannelRangeMultiplierB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForceChannelRangeMultiplierB.Location = New System.Drawing.Point(104, 249)
        Me.lblForceChannelRangeMultiplierB.Name = "lblForceChannelRangeMultiplierB"
        Me.lblForceChannelRangeMultiplierB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForceChannelRangeMultiplierB.Size = New System.Drawing.Size(55, 14)
        Me.lblForceChannelRangeMultiplierB.TabIndex = 315
        Me.lblForceChannelRangeMultiplierB.Text = "Range x"
        '
        'lblForceChannelAmpGain
        '
        Me.lblForceChannelAmpGain.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblForceChannelAmpGain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForceChannelAmpGain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForceChannelAmpGain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForceChannelAmpGain.Location = New System.Drawing.Point(3, 249)
        Me.lblForceChannelAmpGain.Name = "lblForceChannelAmpGain"
        Me.lblForceChannelAmpGain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForceChannelAmpGain.Size = New System.Drawing.Size(50, 15)
        Me.lblForceChannelAmpGain.TabIndex = 314
        Me.lblForceChannelAmpGain.Text = "Amp Gain"
        '
        'lblmaxForce
        '
        Me.lblmaxForce.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblmaxForce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmaxForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblmaxForce.Location = New System.Drawing.Point(109, 223)
        Me.lblmaxForce.Name = "lblmaxForce"
        Me.lblmaxForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblmaxForce.Size = New System.Drawing.Size(84, 19)
        Me.lblmaxForce.TabIndex = 307
        Me.lblmaxForce.Text = "xxmN"
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label41.Location = New System.Drawing.Point(62, 179)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(50, 16)
        Me.Label41.TabIndex = 289
        Me.Label41.Tag = "30"
        Me.Label41.Text = "Range C"
        '
        'lblForceToleranceBand
        '
        Me.lblForceToleranceBand.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblForceToleranceBand.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForceToleranceBand.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForceToleranceBand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForceToleranceBand.Location = New System.Drawing.Point(129, 121)
        Me.lblForceToleranceBand.Name = "lblForceToleranceBand"
        Me.lblForceToleranceBand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForceToleranceBand.Size = New System.Drawing.Size(78, 16)
        Me.lblForceToleranceBand.TabIndex = 282
        Me.lblForceToleranceBand.Text = "--"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Location = New System.Drawing.Point(7, 150)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(65, 28)
        Me.Label20.TabIndex = 207
        Me.Label20.Text = "Calibration factors"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Location = New System.Drawing.Point(62, 138)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(51, 18)
        Me.Label14.TabIndex = 206
        Me.Label14.Tag = "29"
        Me.Label14.Text = "Range A"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label19.Location = New System.Drawing.Point(112, 138)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(51, 20)
        Me.Label19.TabIndex = 205
        Me.Label19.Tag = "30"
        Me.Label19.Text = "Range B"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(131, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(44, 17)
        Me.Label9.TabIndex = 204
        Me.Label9.Text = "mN/sec"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(131, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(80, 18)
        Me.Label8.TabIndex = 203
        Me.Label8.Text = "mN (0 to pk)"
        '
        'lblStability
        '
        Me.lblStability.BackColor = System.Drawing.Color.Transparent
        Me.lblStability.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStability.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStability.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStability.Location = New System.Drawing.Point(7, 77)
        Me.lblStability.Name = "lblStability"
        Me.lblStability.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStability.Size = New System.Drawing.Size(74, 17)
        Me.lblStability.TabIndex = 202
        Me.lblStability.Tag = "24"
        Me.lblStability.Text = "Stability"
        '
        'lblLoadRange
        '
        Me.lblLoadRange.BackColor = System.Drawing.Color.Transparent
        Me.lblLoadRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLoadRange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLoadRange.Location = New System.Drawing.Point(7, 53)
        Me.lblLoadRange.Name = "lblLoadRange"
        Me.lblLoadRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoadRange.Size = New System.Drawing.Size(67, 18)
        Me.lblLoadRange.TabIndex = 201
        Me.lblLoadRange.Tag = "23"
        Me.lblLoadRange.Text = "Force range "
        '
        'lblSpringIdent
        '
        Me.lblSpringIdent.BackColor = System.Drawing.Color.Transparent
        Me.lblSpringIdent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpringIdent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpringIdent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSpringIdent.Location = New System.Drawing.Point(7, 15)
        Me.lblSpringIdent.Name = "lblSpringIdent"
        Me.lblSpringIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpringIdent.Size = New System.Drawing.Size(191, 19)
        Me.lblSpringIdent.TabIndex = 200
        Me.lblSpringIdent.Tag = "22"
        Me.lblSpringIdent.Text = "Force sensor indentification "
        '
        'lblForceTolerance
        '
        Me.lblForceTolerance.BackColor = System.Drawing.Color.Transparent
        Me.lblForceTolerance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForceTolerance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForceTolerance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForceTolerance.Location = New System.Drawing.Point(7, 120)
        Me.lblForceTolerance.Name = "lblForceTolerance"
        Me.lblForceTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForceTolerance.Size = New System.Drawing.Size(91, 17)
        Me.lblForceTolerance.TabIndex = 199
        Me.lblForceTolerance.Tag = "31"
        Me.lblForceTolerance.Text = "Tare tolerance"
        '
        'lblForceSensorCompliance
        '
        Me.lblForceSensorCompliance.BackColor = System.Drawing.Color.Transparent
        Me.lblForceSensorCompliance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForceSensorCompliance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForceSensorCompliance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForceSensorCompliance.Location = New System.Drawing.Point(7, 98)
        Me.lblForceSensorCompliance.Name = "lblForceSensorCompliance"
        Me.lblForceSensorCompliance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForceSensorCompliance.Size = New System.Drawing.Size(69, 17)
        Me.lblForceSensorCompliance.TabIndex = 198
        Me.lblForceSensorCompliance.Tag = "25"
        Me.lblForceSensorCompliance.Text = "Compliance"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(131, 99)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(64, 13)
        Me.Label15.TabIndex = 197
        Me.Label15.Text = "um/mN"
        '
        'fraADC
        '
        Me.fraADC.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraADC.Controls.Add(Me.cmbDACType)
        Me.fraADC.Controls.Add(Me.Label62)
        Me.fraADC.Controls.Add(Me.txtSensorComparatorGain)
        Me.fraADC.Controls.Add(Me.txtPowerLineFrequency)
        Me.fraADC.Controls.Add(Me.cmbADCCard)
        Me.fraADC.Controls.Add(Me.txtADCReferenceVolts)
        Me.fraADC.Controls.Add(Me.txtSensorComparatorWindow)
        Me.fraADC.Controls.Add(Me.Label2)
        Me.fraADC.Controls.Add(Me.lblComparatorWindowUnits)
        Me.fraADC.Controls.Add(Me.lbPowerLineFrequency)
        Me.fraADC.Controls.Add(Me.Label7)
        Me.fraADC.Controls.Add(Me.lblADC)
        Me.fraADC.Controls.Add(Me.lblADCReferenceVolts)
        Me.fraADC.Controls.Add(Me.Label63)
        Me.fraADC.Controls.Add(Me.lblComparatorWindow)
        Me.fraADC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraADC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraADC.Location = New System.Drawing.Point(224, 211)
        Me.fraADC.Name = "fraADC"
        Me.fraADC.Padding = New System.Windows.Forms.Padding(0)
        Me.fraADC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraADC.Size = New System.Drawing.Size(247, 143)
        Me.fraADC.TabIndex = 177
        Me.fraADC.TabStop = False
        Me.fraADC.Tag = "1624"
        Me.fraADC.Text = "I/O"
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label62.Location = New System.Drawing.Point(8, 118)
        Me.Label62.Name = "Label62"
        Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label62.Size = New System.Drawing.Size(65, 18)
        Me.Label62.TabIndex = 175
        Me.Label62.Tag = "39"
        Me.Label62.Text = "DAC type"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(167, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(40, 18)
        Me.Label2.TabIndex = 309
        Me.Label2.Tag = "1640"
        Me.Label2.Text = "Gain"
        '
        'lblComparatorWindowUnits
        '
        Me.lblComparatorWindowUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblComparatorWindowUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComparatorWindowUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComparatorWindowUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComparatorWindowUnits.Location = New System.Drawing.Point(141, 59)
        Me.lblComparatorWindowUnits.Name = "lblComparatorWindowUnits"
        Me.lblComparatorWindowUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComparatorWindowUnits.Size = New System.Drawing.Size(27, 17)
        Me.lblComparatorWindowUnits.TabIndex = 280
        Me.lblComparatorWindowUnits.Text = "V"
        '
        'lbPowerLineFrequency
        '
        Me.lbPowerLineFrequency.BackColor = System.Drawing.Color.Transparent
        Me.lbPowerLineFrequency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbPowerLineFrequency.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPowerLineFrequency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbPowerLineFrequency.Location = New System.Drawing.Point(8, 98)
        Me.lbPowerLineFrequency.Name = "lbPowerLineFrequency"
        Me.lbPowerLineFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbPowerLineFrequency.Size = New System.Drawing.Size(66, 21)
        Me.lbPowerLineFrequency.TabIndex = 183
        Me.lbPowerLineFrequency.Tag = "1640"
        Me.lbPowerLineFrequency.Text = "Frequency"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(141, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(12, 17)
        Me.Label7.TabIndex = 182
        Me.Label7.Text = "V"
        '
        'lblADC
        '
        Me.lblADC.BackColor = System.Drawing.Color.Transparent
        Me.lblADC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblADC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblADC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblADC.Location = New System.Drawing.Point(8, 15)
        Me.lblADC.Name = "lblADC"
        Me.lblADC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblADC.Size = New System.Drawing.Size(57, 17)
        Me.lblADC.TabIndex = 181
        Me.lblADC.Tag = "49"
        Me.lblADC.Text = "ADC card"
        '
        'lblADCReferenceVolts
        '
        Me.lblADCReferenceVolts.BackColor = System.Drawing.Color.Transparent
        Me.lblADCReferenceVolts.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblADCReferenceVolts.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblADCReferenceVolts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblADCReferenceVolts.Location = New System.Drawing.Point(8, 38)
        Me.lblADCReferenceVolts.Name = "lblADCReferenceVolts"
        Me.lblADCReferenceVolts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblADCReferenceVolts.Size = New System.Drawing.Size(81, 13)
        Me.lblADCReferenceVolts.TabIndex = 180
        Me.lblADCReferenceVolts.Tag = "50"
        Me.lblADCReferenceVolts.Text = "ADC Ref volts "
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label63.Location = New System.Drawing.Point(8, 56)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(81, 30)
        Me.Label63.TabIndex = 179
        Me.Label63.Tag = "51"
        Me.Label63.Text = "Comparator window +-"
        '
        'lblComparatorWindow
        '
        Me.lblComparatorWindow.BackColor = System.Drawing.Color.Transparent
        Me.lblComparatorWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComparatorWindow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComparatorWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComparatorWindow.Location = New System.Drawing.Point(89, 78)
        Me.lblComparatorWindow.Name = "lblComparatorWindow"
        Me.lblComparatorWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComparatorWindow.Size = New System.Drawing.Size(155, 16)
        Me.lblComparatorWindow.TabIndex = 178
        '
        'fraDefaultSettings
        '
        Me.fraDefaultSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraDefaultSettings.Controls.Add(Me.lblFmax)
        Me.fraDefaultSettings.Controls.Add(Me.lblDataPoints)
        Me.fraDefaultSettings.Controls.Add(Me.txtOscillateMinFrequency)
        Me.fraDefaultSettings.Controls.Add(Me.cmdCreate)
        Me.fraDefaultSettings.Controls.Add(Me.txtOscillateMaxFrequency)
        Me.fraDefaultSettings.Controls.Add(Me.lblHarmonics)
        Me.fraDefaultSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDefaultSettings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraDefaultSettings.Location = New System.Drawing.Point(224, 352)
        Me.fraDefaultSettings.Name = "fraDefaultSettings"
        Me.fraDefaultSettings.Padding = New System.Windows.Forms.Padding(0)
        Me.fraDefaultSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDefaultSettings.Size = New System.Drawing.Size(247, 65)
        Me.fraDefaultSettings.TabIndex = 169
        Me.fraDefaultSettings.TabStop = False
        Me.fraDefaultSettings.Tag = "1590"
        Me.fraDefaultSettings.Text = "Wave Output"
        '
        'lblFmax
        '
        Me.lblFmax.BackColor = System.Drawing.Color.Transparent
        Me.lblFmax.Cursor = System.Windows.Forms.Cursors.Default
End Sub
#End Region
End Class
