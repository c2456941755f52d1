Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        '
        'lblFmax
        '
        Me.lblFmax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFmax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFmax.Location = New System.Drawing.Point(131, 17)
        Me.lblFmax.Name = "lblFmax"
        Me.lblFmax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFmax.Size = New System.Drawing.Size(115, 19)
        Me.lblFmax.TabIndex = 176
        Me.lblFmax.Tag = "56"
        Me.lblFmax.Text = "Fmax @ Res"
        '
        'lblDataPoints
        '
        Me.lblDataPoints.BackColor = System.Drawing.Color.Transparent
        Me.lblDataPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataPoints.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataPoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataPoints.Location = New System.Drawing.Point(7, 42)
        Me.lblDataPoints.Name = "lblDataPoints"
        Me.lblDataPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataPoints.Size = New System.Drawing.Size(88, 18)
        Me.lblDataPoints.TabIndex = 175
        Me.lblDataPoints.Tag = "56"
        Me.lblDataPoints.Text = "Resolution"
        '
        'txtOscillateMinFrequency
        '
        Me.txtOscillateMinFrequency.AcceptsReturn = True
        Me.txtOscillateMinFrequency.BackColor = System.Drawing.SystemColors.Window
        Me.txtOscillateMinFrequency.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOscillateMinFrequency.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOscillateMinFrequency.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOscillateMinFrequency.Location = New System.Drawing.Point(95, 39)
        Me.txtOscillateMinFrequency.MaxLength = 0
        Me.txtOscillateMinFrequency.Name = "txtOscillateMinFrequency"
        Me.txtOscillateMinFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOscillateMinFrequency.Size = New System.Drawing.Size(34, 20)
        Me.txtOscillateMinFrequency.TabIndex = 174
        Me.txtOscillateMinFrequency.Tag = "56"
        Me.txtOscillateMinFrequency.Text = "1"
        '
        'cmdCreate
        '
        Me.cmdCreate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCreate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCreate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreate.Image = CType(resources.GetObject("cmdCreate.Image"), System.Drawing.Image)
        Me.cmdCreate.Location = New System.Drawing.Point(163, 33)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreate.Size = New System.Drawing.Size(81, 26)
        Me.cmdCreate.TabIndex = 57
        Me.cmdCreate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCreate.UseVisualStyleBackColor = False
        '
        'txtOscillateMaxFrequency
        '
        Me.txtOscillateMaxFrequency.AcceptsReturn = True
        Me.txtOscillateMaxFrequency.BackColor = System.Drawing.SystemColors.Window
        Me.txtOscillateMaxFrequency.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOscillateMaxFrequency.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOscillateMaxFrequency.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOscillateMaxFrequency.Location = New System.Drawing.Point(95, 16)
        Me.txtOscillateMaxFrequency.MaxLength = 0
        Me.txtOscillateMaxFrequency.Name = "txtOscillateMaxFrequency"
        Me.txtOscillateMaxFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOscillateMaxFrequency.Size = New System.Drawing.Size(34, 20)
        Me.txtOscillateMaxFrequency.TabIndex = 55
        Me.txtOscillateMaxFrequency.Tag = "56"
        Me.txtOscillateMaxFrequency.Text = "128"
        '
        'lblHarmonics
        '
        Me.lblHarmonics.BackColor = System.Drawing.Color.Transparent
        Me.lblHarmonics.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHarmonics.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHarmonics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHarmonics.Location = New System.Drawing.Point(6, 19)
        Me.lblHarmonics.Name = "lblHarmonics"
        Me.lblHarmonics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHarmonics.Size = New System.Drawing.Size(91, 17)
        Me.lblHarmonics.TabIndex = 171
        Me.lblHarmonics.Tag = "56"
        Me.lblHarmonics.Text = "Frequency"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame1.Controls.Add(Me.txtActuatorDriverVoltageRange)
        Me.Frame1.Controls.Add(Me.cmbActuatorType)
        Me.Frame1.Controls.Add(Me.txtActuatorStroke)
        Me.Frame1.Controls.Add(Me.Label12)
        Me.Frame1.Controls.Add(Me.Label71)
        Me.Frame1.Controls.Add(Me.Label67)
        Me.Frame1.Controls.Add(Me.Label32)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame1.Location = New System.Drawing.Point(6, 283)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(210, 71)
        Me.Frame1.TabIndex = 165
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Driver"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(96, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(31, 20)
        Me.Label12.TabIndex = 318
        Me.Label12.Text = "um "
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Location = New System.Drawing.Point(124, 39)
        Me.Label71.Name = "Label71"
        Me.Label71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label71.Size = New System.Drawing.Size(48, 17)
        Me.Label71.TabIndex = 296
        Me.Label71.Tag = "35"
        Me.Label71.Text = "Volts"
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label67.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Location = New System.Drawing.Point(8, 16)
        Me.Label67.Name = "Label67"
        Me.Label67.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label67.Size = New System.Drawing.Size(83, 17)
        Me.Label67.TabIndex = 168
        Me.Label67.Tag = "32"
        Me.Label67.Text = "Type"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label32.Location = New System.Drawing.Point(11, 39)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(42, 17)
        Me.Label32.TabIndex = 166
        Me.Label32.Tag = "34"
        Me.Label32.Text = "Stroke"
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame7.Controls.Add(Me.Label42)
        Me.Frame7.Controls.Add(Me.Label5)
        Me.Frame7.Controls.Add(Me.txtDepthCalFactorD)
        Me.Frame7.Controls.Add(Me.txtDepthChannelRangeMultiplierB)
        Me.Frame7.Controls.Add(Me.txtDepthChannelAmpGain)
        Me.Frame7.Controls.Add(Me.txtDepthCalFactorC)
        Me.Frame7.Controls.Add(Me.txtDepthStability)
        Me.Frame7.Controls.Add(Me.txtDepthRange)
        Me.Frame7.Controls.Add(Me.txtDepthSensorIdent)
        Me.Frame7.Controls.Add(Me.txtDepthCalFactorB)
        Me.Frame7.Controls.Add(Me.txtDepthCalFactorA)
        Me.Frame7.Controls.Add(Me.txtDepthTareTolerance)
        Me.Frame7.Controls.Add(Me.txtDepthCompliance)
        Me.Frame7.Controls.Add(Me.lblDepthChannelAmpGain)
        Me.Frame7.Controls.Add(Me.lblDepthChannelRangeMultiplierB)
        Me.Frame7.Controls.Add(Me.lblDepthToleranceBand)
        Me.Frame7.Controls.Add(Me.Label34)
        Me.Frame7.Controls.Add(Me.lblDepthStability)
        Me.Frame7.Controls.Add(Me.lblDepthRange)
        Me.Frame7.Controls.Add(Me.Label11)
        Me.Frame7.Controls.Add(Me.Label39)
        Me.Frame7.Controls.Add(Me.Label29)
        Me.Frame7.Controls.Add(Me.Label30)
        Me.Frame7.Controls.Add(Me.Label22)
        Me.Frame7.Controls.Add(Me.lblDepthTolerance)
        Me.Frame7.Controls.Add(Me.lblDepthCompliance)
        Me.Frame7.Controls.Add(Me.Label40)
        Me.Frame7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame7.Location = New System.Drawing.Point(224, 8)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame7.Size = New System.Drawing.Size(247, 204)
        Me.Frame7.TabIndex = 184
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "Displacement Sensor"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label42.Location = New System.Drawing.Point(195, 135)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(48, 13)
        Me.Label42.TabIndex = 320
        Me.Label42.Tag = "47"
        Me.Label42.Text = "Direct"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(152, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 319
        Me.Label5.Tag = "47"
        Me.Label5.Text = "RC"
        '
        'lblDepthChannelAmpGain
        '
        Me.lblDepthChannelAmpGain.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDepthChannelAmpGain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthChannelAmpGain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthChannelAmpGain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepthChannelAmpGain.Location = New System.Drawing.Point(12, 177)
        Me.lblDepthChannelAmpGain.Name = "lblDepthChannelAmpGain"
        Me.lblDepthChannelAmpGain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthChannelAmpGain.Size = New System.Drawing.Size(53, 16)
        Me.lblDepthChannelAmpGain.TabIndex = 317
        Me.lblDepthChannelAmpGain.Text = "Amp Gain"
        '
        'lblDepthChannelRangeMultiplierB
        '
        Me.lblDepthChannelRangeMultiplierB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDepthChannelRangeMultiplierB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthChannelRangeMultiplierB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthChannelRangeMultiplierB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepthChannelRangeMultiplierB.Location = New System.Drawing.Point(111, 177)
        Me.lblDepthChannelRangeMultiplierB.Name = "lblDepthChannelRangeMultiplierB"
        Me.lblDepthChannelRangeMultiplierB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthChannelRangeMultiplierB.Size = New System.Drawing.Size(52, 15)
        Me.lblDepthChannelRangeMultiplierB.TabIndex = 316
        Me.lblDepthChannelRangeMultiplierB.Text = "Range x"
        '
        'lblDepthToleranceBand
        '
        Me.lblDepthToleranceBand.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDepthToleranceBand.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthToleranceBand.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthToleranceBand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepthToleranceBand.Location = New System.Drawing.Point(137, 118)
        Me.lblDepthToleranceBand.Name = "lblDepthToleranceBand"
        Me.lblDepthToleranceBand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthToleranceBand.Size = New System.Drawing.Size(68, 17)
        Me.lblDepthToleranceBand.TabIndex = 281
        Me.lblDepthToleranceBand.Text = "--"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(139, 76)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(43, 17)
        Me.Label34.TabIndex = 195
        Me.Label34.Text = "um/sec"
        '
        'lblDepthStability
        '
        Me.lblDepthStability.BackColor = System.Drawing.Color.Transparent
        Me.lblDepthStability.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthStability.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthStability.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDepthStability.Location = New System.Drawing.Point(9, 75)
        Me.lblDepthStability.Name = "lblDepthStability"
        Me.lblDepthStability.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthStability.Size = New System.Drawing.Size(104, 17)
        Me.lblDepthStability.TabIndex = 194
        Me.lblDepthStability.Tag = "42"
        Me.lblDepthStability.Text = "Stability"
        '
        'lblDepthRange
        '
        Me.lblDepthRange.BackColor = System.Drawing.Color.Transparent
        Me.lblDepthRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthRange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDepthRange.Location = New System.Drawing.Point(9, 54)
        Me.lblDepthRange.Name = "lblDepthRange"
        Me.lblDepthRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthRange.Size = New System.Drawing.Size(113, 17)
        Me.lblDepthRange.TabIndex = 193
        Me.lblDepthRange.Tag = "41"
        Me.lblDepthRange.Text = "Displ range "
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(139, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(76, 17)
        Me.Label11.TabIndex = 192
        Me.Label11.Text = "um (0 to pk)"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label39.Location = New System.Drawing.Point(9, 15)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(177, 17)
        Me.Label39.TabIndex = 191
        Me.Label39.Tag = "40"
        Me.Label39.Text = "Displacement sensor indentification "
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label29.Location = New System.Drawing.Point(108, 135)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(31, 17)
        Me.Label29.TabIndex = 190
        Me.Label29.Tag = "47"
        Me.Label29.Text = "RB"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label30.Location = New System.Drawing.Point(65, 135)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(30, 17)
        Me.Label30.TabIndex = 189
        Me.Label30.Tag = "46"
        Me.Label30.Text = "RA"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Location = New System.Drawing.Point(9, 146)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(65, 28)
        Me.Label22.TabIndex = 188
        Me.Label22.Text = "Calibration factors"
        '
        'lblDepthTolerance
        '
        Me.lblDepthTolerance.BackColor = System.Drawing.Color.Transparent
        Me.lblDepthTolerance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthTolerance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthTolerance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepthTolerance.Location = New System.Drawing.Point(9, 117)
        Me.lblDepthTolerance.Name = "lblDepthTolerance"
        Me.lblDepthTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthTolerance.Size = New System.Drawing.Size(79, 16)
        Me.lblDepthTolerance.TabIndex = 187
        Me.lblDepthTolerance.Tag = "48"
        Me.lblDepthTolerance.Text = "Tare tolerance"
        '
        'lblDepthCompliance
        '
        Me.lblDepthCompliance.BackColor = System.Drawing.Color.Transparent
        Me.lblDepthCompliance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthCompliance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthCompliance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepthCompliance.Location = New System.Drawing.Point(9, 96)
        Me.lblDepthCompliance.Name = "lblDepthCompliance"
        Me.lblDepthCompliance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthCompliance.Size = New System.Drawing.Size(69, 17)
        Me.lblDepthCompliance.TabIndex = 186
        Me.lblDepthCompliance.Tag = "43"
        Me.lblDepthCompliance.Text = "Compliance"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(139, 97)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(64, 13)
        Me.Label40.TabIndex = 185
        Me.Label40.Text = "um/mN"
        '
        'imgHelp
        '
        Me.imgHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgHelp.Image = CType(resources.GetObject("imgHelp.Image"), System.Drawing.Image)
        Me.imgHelp.Location = New System.Drawing.Point(559, 454)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(26, 26)
        Me.imgHelp.TabIndex = 276
        Me.imgHelp.TabStop = False
        '
        'imgClose
        '
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(567, 10)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(21, 20)
        Me.imgClose.TabIndex = 277
        Me.imgClose.TabStop = False
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCaption.Location = New System.Drawing.Point(11, 10)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(543, 19)
        Me.lblCaption.TabIndex = 147
        Me.lblCaption.Text = "Setup Instrument"
        '
        'frmSetup
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(597, 498)
        Me.Controls.Add(Me.cmdCustomers)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdOther)
        Me.Controls.Add(Me.cmdMotion)
        Me.Controls.Add(Me.cmdIO)
        Me.Controls.Add(Me.cmdInstrument)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.imgHelp)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.fraIO)
        Me.Controls.Add(Me.fraOther)
        Me.Controls.Add(Me.fraMotion)
        Me.Controls.Add(Me.fraInstrument)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(63, 76)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Setup"
        Me.fraMotion.ResumeLayout(False)
        Me.fraDCStages.ResumeLayout(False)
        Me.fraDCStages.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.fraOther.ResumeLayout(False)
        Me.fraUserReports.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraScratchCalFactors.ResumeLayout(False)
        Me.fraScratchCalFactors.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.fraScratchCalibration.ResumeLayout(False)
        Me.fraScratchCalibration.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.fraInstrument.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.fraDetails.ResumeLayout(False)
        Me.fraDetails.PerformLayout()
        Me.fraSoftware.ResumeLayout(False)
        Me.fraSoftware.PerformLayout()
        Me.fraContactSettings.ResumeLayout(False)
        Me.fraContactSettings.PerformLayout()
        Me.fraIO.ResumeLayout(False)
        Me.fraADCChannel.ResumeLayout(False)
        Me.fraADCChannel.PerformLayout()
        Me.fraADC.ResumeLayout(False)
        Me.fraADC.PerformLayout()
        Me.fraDefaultSettings.ResumeLayout(False)
        Me.fraDefaultSettings.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame7.ResumeLayout(False)
        Me.Frame7.PerformLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblaxis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBacklash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtILimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtILimit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKd2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKi2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRPM2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRPSPS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRPSPS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStepSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStepWait, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
