Partial Class frmSetup
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Me.txtBacklash_2.MaxLength = 0
		Me.txtBacklash_2.Name = "txtBacklash_2"
		Me.txtBacklash_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBacklash_2.Size = New System.Drawing.Size(49, 20)
		Me.txtBacklash_2.TabIndex = 100
		Me.txtBacklash_2.Tag = "131"
		Me.txtBacklash_1.AcceptsReturn = True
		Me.txtBacklash_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtBacklash_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBacklash_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBacklash_1.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtBacklash.SetIndex(Me.txtBacklash_1, CType(1, Short))
		Me.txtBacklash_1.Location = New System.Drawing.Point(146, 193)
		Me.txtBacklash_1.MaxLength = 0
		Me.txtBacklash_1.Name = "txtBacklash_1"
		Me.txtBacklash_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBacklash_1.Size = New System.Drawing.Size(49, 20)
		Me.txtBacklash_1.TabIndex = 85
		Me.txtBacklash_1.Tag = "128"
		Me.txtStepWait_0.AcceptsReturn = True
		Me.txtStepWait_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtStepWait_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStepWait_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStepWait_0.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtStepWait.SetIndex(Me.txtStepWait_0, CType(0, Short))
		Me.txtStepWait_0.Location = New System.Drawing.Point(60, 173)
		Me.txtStepWait_0.MaxLength = 0
		Me.txtStepWait_0.Name = "txtStepWait_0"
		Me.txtStepWait_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStepWait_0.Size = New System.Drawing.Size(49, 20)
		Me.txtStepWait_0.TabIndex = 67
		Me.txtStepWait_0.Tag = "124"
		Me.txtBacklash_0.AcceptsReturn = True
		Me.txtBacklash_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtBacklash_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBacklash_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBacklash_0.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtBacklash.SetIndex(Me.txtBacklash_0, CType(0, Short))
		Me.txtBacklash_0.Location = New System.Drawing.Point(60, 193)
		Me.txtBacklash_0.MaxLength = 0
		Me.txtBacklash_0.Name = "txtBacklash_0"
		Me.txtBacklash_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBacklash_0.Size = New System.Drawing.Size(49, 20)
		Me.txtBacklash_0.TabIndex = 68
		Me.txtBacklash_0.Tag = "125"
		Me.Label33.BackColor = System.Drawing.Color.Transparent
		Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label33.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label33.Location = New System.Drawing.Point(7, 91)
		Me.Label33.Name = "Label33"
		Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label33.Size = New System.Drawing.Size(33, 17)
		Me.Label33.TabIndex = 235
		Me.Label33.Tag = "68"
		Me.Label33.Text = "Kd"
		Me.txtStepSize_1.AcceptsReturn = True
		Me.txtStepSize_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtStepSize_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStepSize_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStepSize_1.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtStepSize.SetIndex(Me.txtStepSize_1, CType(1, Short))
		Me.txtStepSize_1.Location = New System.Drawing.Point(146, 153)
		Me.txtStepSize_1.MaxLength = 0
		Me.txtStepSize_1.Name = "txtStepSize_1"
		Me.txtStepSize_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStepSize_1.Size = New System.Drawing.Size(49, 20)
		Me.txtStepSize_1.TabIndex = 83
		Me.txtStepSize_1.Tag = "126"
		Me.txtStepWait_1.AcceptsReturn = True
		Me.txtStepWait_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtStepWait_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStepWait_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStepWait_1.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtStepWait.SetIndex(Me.txtStepWait_1, CType(1, Short))
		Me.txtStepWait_1.Location = New System.Drawing.Point(146, 173)
		Me.txtStepWait_1.MaxLength = 0
		Me.txtStepWait_1.Name = "txtStepWait_1"
		Me.txtStepWait_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStepWait_1.Size = New System.Drawing.Size(49, 20)
		Me.txtStepWait_1.TabIndex = 84
		Me.txtStepWait_1.Tag = "127"
		Me.Label25.BackColor = System.Drawing.Color.Transparent
		Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label25.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label25.Location = New System.Drawing.Point(7, 73)
		Me.Label25.Name = "Label25"
		Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label25.Size = New System.Drawing.Size(33, 17)
		Me.Label25.TabIndex = 234
		Me.Label25.Tag = "68"
		Me.Label25.Text = "Ki"
		Me.txtStepSize_2.AcceptsReturn = True
		Me.txtStepSize_2.BackColor = System.Drawing.SystemColors.Window
		Me.txtStepSize_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStepSize_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStepSize_2.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtStepSize.SetIndex(Me.txtStepSize_2, CType(2, Short))
		Me.txtStepSize_2.Location = New System.Drawing.Point(234, 153)
		Me.txtStepSize_2.MaxLength = 0
		Me.txtStepSize_2.Name = "txtStepSize_2"
		Me.txtStepSize_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStepSize_2.Size = New System.Drawing.Size(49, 20)
		Me.txtStepSize_2.TabIndex = 9
		Me.txtStepSize_2.Tag = "129"
		Me.Label24.BackColor = System.Drawing.Color.Transparent
		Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label24.Location = New System.Drawing.Point(7, 55)
		Me.Label24.Name = "Label24"
		Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label24.Size = New System.Drawing.Size(33, 17)
		Me.Label24.TabIndex = 233
		Me.Label24.Tag = "68"
		Me.Label24.Text = "Kp"
		Me.txtStepWait_2.AcceptsReturn = True
		Me.txtStepWait_2.BackColor = System.Drawing.SystemColors.Window
		Me.txtStepWait_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStepWait_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStepWait_2.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtStepWait.SetIndex(Me.txtStepWait_2, CType(2, Short))
		Me.txtStepWait_2.Location = New System.Drawing.Point(234, 173)
		Me.txtStepWait_2.MaxLength = 0
		Me.txtStepWait_2.Name = "txtStepWait_2"
		Me.txtStepWait_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStepWait_2.Size = New System.Drawing.Size(49, 20)
		Me.txtStepWait_2.TabIndex = 99
		Me.txtStepWait_2.Tag = "130"
		Me.Label18.BackColor = System.Drawing.Color.Transparent
		Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label18.Location = New System.Drawing.Point(7, 36)
		Me.Label18.Name = "Label18"
		Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label18.Size = New System.Drawing.Size(43, 18)
		Me.Label18.TabIndex = 232
		Me.Label18.Tag = "68"
		Me.Label18.Text = "Accel"
		Me.txtStepSize_3.AcceptsReturn = True
		Me.txtStepSize_3.BackColor = System.Drawing.SystemColors.Window
		Me.txtStepSize_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStepSize_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStepSize_3.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtStepSize.SetIndex(Me.txtStepSize_3, CType(3, Short))
		Me.txtStepSize_3.Location = New System.Drawing.Point(322, 153)
		Me.txtStepSize_3.MaxLength = 0
		Me.txtStepSize_3.Name = "txtStepSize_3"
		Me.txtStepSize_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStepSize_3.Size = New System.Drawing.Size(49, 20)
		Me.txtStepSize_3.TabIndex = 115
		Me.txtStepSize_3.Tag = "132"
		Me.Label13.BackColor = System.Drawing.Color.Transparent
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(7, 16)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(51, 19)
		Me.Label13.TabIndex = 231
		Me.Label13.Tag = "68"
		Me.Label13.Text = "Velocity"
		Me.lblBacklash.BackColor = System.Drawing.Color.Transparent
		Me.lblBacklash.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBacklash.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBacklash.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBacklash.Location = New System.Drawing.Point(4, 195)
		Me.lblBacklash.Name = "lblBacklash"
		Me.lblBacklash.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBacklash.Size = New System.Drawing.Size(52, 17)
		Me.lblBacklash.TabIndex = 306
		Me.lblBacklash.Tag = "125"
		Me.lblBacklash.Text = "Backlash"
		Me.txtStepWait_3.AcceptsReturn = True
		Me.txtStepWait_3.BackColor = System.Drawing.SystemColors.Window
		Me.txtStepWait_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStepWait_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStepWait_3.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtStepWait.SetIndex(Me.txtStepWait_3, CType(3, Short))
		Me.txtStepWait_3.Location = New System.Drawing.Point(322, 173)
		Me.txtStepWait_3.MaxLength = 0
		Me.txtStepWait_3.Name = "txtStepWait_3"
		Me.txtStepWait_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStepWait_3.Size = New System.Drawing.Size(49, 20)
		Me.txtStepWait_3.TabIndex = 116
		Me.txtStepWait_3.Tag = "133"
		Me.Label21.BackColor = System.Drawing.Color.Transparent
		Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label21.Location = New System.Drawing.Point(377, 193)
		Me.Label21.Name = "Label21"
		Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label21.Size = New System.Drawing.Size(41, 17)
		Me.Label21.TabIndex = 305
		Me.Label21.Text = "steps"
		Me.lblStepperSize.BackColor = System.Drawing.Color.Transparent
		Me.lblStepperSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStepperSize.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStepperSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStepperSize.Location = New System.Drawing.Point(4, 154)
		Me.lblStepperSize.Name = "lblStepperSize"
		Me.lblStepperSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStepperSize.Size = New System.Drawing.Size(62, 16)
		Me.lblStepperSize.TabIndex = 235
		Me.lblStepperSize.Tag = "123"
		Me.lblStepperSize.Text = "Step Size"
		Me.lblStepperWait.BackColor = System.Drawing.Color.Transparent
		Me.lblStepperWait.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStepperWait.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStepperWait.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStepperWait.Location = New System.Drawing.Point(4, 174)
		Me.lblStepperWait.Name = "lblStepperWait"
		Me.lblStepperWait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStepperWait.Size = New System.Drawing.Size(65, 17)
		Me.lblStepperWait.TabIndex = 234
		Me.lblStepperWait.Tag = "124"
		Me.lblStepperWait.Text = "Step wait"
		Me.Label37.BackColor = System.Drawing.Color.Transparent
		Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label37.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label37.Location = New System.Drawing.Point(376, 154)
		Me.Label37.Name = "Label37"
		Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label37.Size = New System.Drawing.Size(59, 16)
		Me.Label37.TabIndex = 233
		Me.Label37.Text = "um/step"
		Me.Label38.BackColor = System.Drawing.Color.Transparent
		Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label38.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label38.Location = New System.Drawing.Point(376, 174)
		Me.Label38.Name = "Label38"
		Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label38.Size = New System.Drawing.Size(41, 17)
		Me.Label38.TabIndex = 232
		Me.Label38.Text = "sec"
		Me.txtTd_3.AcceptsReturn = True
		Me.txtTd_3.BackColor = System.Drawing.SystemColors.Window
		Me.txtTd_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTd_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTd_3.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtTd.SetIndex(Me.txtTd_3, CType(3, Short))
		Me.txtTd_3.Location = New System.Drawing.Point(322, 126)
		Me.txtTd_3.MaxLength = 0
		Me.txtTd_3.Name = "txtTd_3"
		Me.txtTd_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTd_3.Size = New System.Drawing.Size(35, 20)
		Me.txtTd_3.TabIndex = 114
		Me.txtTd_3.Tag = "113"
		Me.txtTd_3.Text = "2"
		Me.txtTd_2.AcceptsReturn = True
		Me.txtTd_2.BackColor = System.Drawing.SystemColors.Window
		Me.txtTd_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTd_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTd_2.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtTd.SetIndex(Me.txtTd_2, CType(2, Short))
		Me.txtTd_2.Location = New System.Drawing.Point(234, 126)
		Me.txtTd_2.MaxLength = 0
		Me.txtTd_2.Name = "txtTd_2"
		Me.txtTd_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTd_2.Size = New System.Drawing.Size(35, 20)
		Me.txtTd_2.TabIndex = 97
		Me.txtTd_2.Tag = "98"
		Me.txtTd_2.Text = "2"
		Me.txtTd_0.AcceptsReturn = True
		Me.txtTd_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtTd_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTd_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTd_0.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtTd.SetIndex(Me.txtTd_0, CType(0, Short))
		Me.txtTd_0.Location = New System.Drawing.Point(60, 126)
		Me.txtTd_0.MaxLength = 0
		Me.txtTd_0.Name = "txtTd_0"
		Me.txtTd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTd_0.Size = New System.Drawing.Size(35, 20)
		Me.txtTd_0.TabIndex = 65
		Me.txtTd_0.Tag = "68"
		Me.txtTd_0.Text = "2"
		Me.txtTd_1.AcceptsReturn = True
		Me.txtTd_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtTd_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTd_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTd_1.ForeColor = System.Drawing.Color.FromARGB(192, 0, 0)
		Me.txtTd.SetIndex(Me.txtTd_1, CType(1, Short))
		Me.txtTd_1.Location = New System.Drawing.Point(146, 126)
		Me.txtTd_1.MaxLength = 0
		Me.txtTd_1.Name = "txtTd_1"
		Me.txtTd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTd_1.Size = New System.Drawing.Size(35, 20)
		Me.txtTd_1.TabIndex = 76
		Me.txtTd_1.Tag = "82"
		Me.txtTd_1.Text = "2"
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(7, 109)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(49, 19)
		Me.Label3.TabIndex = 217
		Me.Label3.Tag = "68"
		Me.Label3.Text = "ILimit"
		Me.Frame5.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.Frame5.Controls.Add(Me.Label52)
		Me.Frame5.Controls.Add(Me.cmbStagePosition)
		Me.Frame5.Controls.Add(Me.chkStageIgnorePanic)
		Me.Frame5.Controls.Add(Me.txtForceCollisionSensitivity)
		Me.Frame5.Controls.Add(Me.txtStageWorkingDistance)
		Me.Frame5.Controls.Add(Me.txtStageAutoFindStep)
		Me.Frame5.Controls.Add(Me.chkStageIgnoreLimits)
		Me.Frame5.Controls.Add(Me.txtStageScopeSpacingY)
		Me.Frame5.Controls.Add(Me.txtStageAFMSpacingY)
		Me.Frame5.Controls.Add(Me.txtStageAFMSpacingX)
		Me.Frame5.Controls.Add(Me.txtStageScopeSpacingX)
		Me.Frame5.Controls.Add(Me.Label65)
		Me.Frame5.Controls.Add(Me.Label58)
		Me.Frame5.Controls.Add(Me.lblStandbyDistance)
		Me.Frame5.Controls.Add(Me.Label57)
		Me.Frame5.Controls.Add(Me.Label35)
		Me.Frame5.Controls.Add(Me.lblAFMSpacingX)
		Me.Frame5.Controls.Add(Me.lblScopeSpacingX)
		Me.Frame5.Controls.Add(Me.Label45)
		Me.Frame5.Controls.Add(Me.Label46)
		Me.Frame5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame5.Location = New System.Drawing.Point(2, 270)
		Me.Frame5.Name = "Frame5"
		Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame5.Size = New System.Drawing.Size(456, 142)
		Me.Frame5.TabIndex = 209
		Me.Frame5.TabStop = False
		Me.Frame5.Tag = "1623"
		Me.Frame5.Text = "Movement options"
		Me.Label52.BackColor = System.Drawing.Color.Transparent
		Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label52.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label52.Location = New System.Drawing.Point(259, 109)
		Me.Label52.Name = "Label52"
		Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label52.Size = New System.Drawing.Size(113, 18)
		Me.Label52.TabIndex = 277
		Me.Label52.Tag = "142"
		Me.Label52.Text = "Reset stage position"
		Me.chkStageIgnorePanic.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.chkStageIgnorePanic.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkStageIgnorePanic.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkStageIgnorePanic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkStageIgnorePanic.Location = New System.Drawing.Point(10, 96)
		Me.chkStageIgnorePanic.Name = "chkStageIgnorePanic"
		Me.chkStageIgnorePanic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkStageIgnorePanic.Size = New System.Drawing.Size(121, 20)
		Me.chkStageIgnorePanic.TabIndex = 129
		Me.chkStageIgnorePanic.Text = "Ignore panic switch"
		Me.chkStageIgnorePanic.UseVisualStyleBackColor = False
		Me.Label65.BackColor = System.Drawing.Color.Transparent
		Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label65.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label65.Location = New System.Drawing.Point(270, 76)
		Me.Label65.Name = "Label65"
		Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label65.Size = New System.Drawing.Size(102, 18)
		Me.Label65.TabIndex = 276
		Me.Label65.Tag = "142"
		Me.Label65.Text = "Collision sensitivity"
		Me.Label58.BackColor = System.Drawing.Color.Transparent
		Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label58.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label58.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label58.Location = New System.Drawing.Point(427, 38)
		Me.Label58.Name = "Label58"
		Me.Label58.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label58.Size = New System.Drawing.Size(25, 17)
		Me.Label58.TabIndex = 270
		Me.Label58.Text = "um"
		Me.Label57.BackColor = System.Drawing.Color.Transparent
		Me.Label57.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label57.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label57.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label57.Location = New System.Drawing.Point(427, 58)
		Me.Label57.Name = "Label57"
		Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label57.Size = New System.Drawing.Size(25, 17)
		Me.Label57.TabIndex = 268
		Me.Label57.Text = "um"
		Me.Label35.BackColor = System.Drawing.Color.Transparent
		Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label35.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label35.Location = New System.Drawing.Point(285, 57)
		Me.Label35.Name = "Label35"
		Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label35.Size = New System.Drawing.Size(87, 17)
		Me.Label35.TabIndex = 267
		Me.Label35.Tag = "139"
		Me.Label35.Text = "Auto-Find step"
		Me.lblAFMSpacingX.BackColor = System.Drawing.Color.Transparent
		Me.lblAFMSpacingX.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAFMSpacingX.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAFMSpacingX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAFMSpacingX.Location = New System.Drawing.Point(4, 52)
		Me.lblAFMSpacingX.Name = "lblAFMSpacingX"
		Me.lblAFMSpacingX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAFMSpacingX.Size = New System.Drawing.Size(111, 17)
		Me.lblAFMSpacingX.TabIndex = 215
		Me.lblAFMSpacingX.Tag = "137"
		Me.lblAFMSpacingX.Text = "Tip-AFM spacing  "
		Me.lblScopeSpacingX.BackColor = System.Drawing.Color.Transparent
		Me.lblScopeSpacingX.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblScopeSpacingX.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblScopeSpacingX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblScopeSpacingX.Location = New System.Drawing.Point(4, 28)
		Me.lblScopeSpacingX.Name = "lblScopeSpacingX"
		Me.lblScopeSpacingX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblScopeSpacingX.Size = New System.Drawing.Size(118, 17)
		Me.lblScopeSpacingX.TabIndex = 214
		Me.lblScopeSpacingX.Tag = "135"
		Me.lblScopeSpacingX.Text = "Tip-Scope spacing"
		Me.Label45.BackColor = System.Drawing.Color.Transparent
		Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label45.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label45.Location = New System.Drawing.Point(103, 14)
		Me.Label45.Name = "Label45"
		Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label45.Size = New System.Drawing.Size(21, 17)
		Me.Label45.TabIndex = 211
		Me.Label45.Text = "X"
		Me.Label46.BackColor = System.Drawing.Color.Transparent
		Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label46.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label46.Location = New System.Drawing.Point(166, 13)
		Me.Label46.Name = "Label46"
		Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label46.Size = New System.Drawing.Size(21, 17)
		Me.Label46.TabIndex = 210
		Me.Label46.Tag = "136"
		Me.Label46.Text = "Y"
		Me.lblaxis_3.BackColor = System.Drawing.Color.Transparent
		Me.lblaxis_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblaxis_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblaxis_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblaxis.SetIndex(Me.lblaxis_3, CType(3, Short))
		Me.lblaxis_3.Location = New System.Drawing.Point(323, 7)
		Me.lblaxis_3.Name = "lblaxis_3"
		Me.lblaxis_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblaxis_3.Size = New System.Drawing.Size(25, 17)
		Me.lblaxis_3.TabIndex = 240
		Me.lblaxis_3.Text = "T"
		Me.lblaxis_2.BackColor = System.Drawing.Color.Transparent
		Me.lblaxis_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblaxis_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblaxis_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblaxis.SetIndex(Me.lblaxis_2, CType(2, Short))
		Me.lblaxis_2.Location = New System.Drawing.Point(235, 7)
		Me.lblaxis_2.Name = "lblaxis_2"
		Me.lblaxis_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblaxis_2.Size = New System.Drawing.Size(25, 17)
		Me.lblaxis_2.TabIndex = 239
		Me.lblaxis_2.Text = "Z"
		Me.lblaxis_1.BackColor = System.Drawing.Color.Transparent
		Me.lblaxis_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblaxis_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblaxis_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblaxis.SetIndex(Me.lblaxis_1, CType(1, Short))
		Me.lblaxis_1.Location = New System.Drawing.Point(147, 7)
		Me.lblaxis_1.Name = "lblaxis_1"
		Me.lblaxis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblaxis_1.Size = New System.Drawing.Size(25, 17)
		Me.lblaxis_1.TabIndex = 238
		Me.lblaxis_1.Text = "Y"
		Me.lblaxis_0.BackColor = System.Drawing.Color.Transparent
		Me.lblaxis_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblaxis_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblaxis_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblaxis.SetIndex(Me.lblaxis_0, CType(0, Short))
		Me.lblaxis_0.Location = New System.Drawing.Point(62, 6)
		Me.lblaxis_0.Name = "lblaxis_0"
		Me.lblaxis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblaxis_0.Size = New System.Drawing.Size(14, 17)
		Me.lblaxis_0.TabIndex = 237
		Me.lblaxis_0.Text = "X"
		Me.lblStage.BackColor = System.Drawing.Color.Transparent
		Me.lblStage.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStage.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStage.Location = New System.Drawing.Point(11, 13)
		Me.lblStage.Name = "lblStage"
		Me.lblStage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStage.Size = New System.Drawing.Size(56, 33)
		Me.lblStage.TabIndex = 236
		Me.lblStage.Tag = "58"
		Me.lblStage.Text = "Stage controller"
		Me.fraOther.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.fraOther.Controls.Add(Me.fraUserReports)
		Me.fraOther.Controls.Add(Me.GroupBox1)
		Me.fraOther.Controls.Add(Me.fraScratchCalFactors)
		Me.fraOther.Controls.Add(Me.Frame6)
		Me.fraOther.Controls.Add(Me.fraScratchCalibration)
		Me.fraOther.Controls.Add(Me.Frame2)
		Me.fraOther.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOther.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fraOther.Location = New System.Drawing.Point(12, 66)
		Me.fraOther.Name = "fraOther"
		Me.fraOther.Padding = New System.Windows.Forms.Padding(0)
		Me.fraOther.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOther.Size = New System.Drawing.Size(476, 420)
		Me.fraOther.TabIndex = 241
		Me.fraOther.TabStop = False
		Me.fraUserReports.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.fraUserReports.Controls.Add(Me.chkPrinter)
		Me.fraUserReports.Controls.Add(Me.optExpired)
		Me.fraUserReports.Controls.Add(Me.optAll)
		Me.fraUserReports.Controls.Add(Me.optUnsupported)
		Me.fraUserReports.Controls.Add(Me.optSupported)
		Me.fraUserReports.Controls.Add(Me.cmdUserReport)
		Me.fraUserReports.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraUserReports.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fraUserReports.Location = New System.Drawing.Point(246, 292)
		Me.fraUserReports.Name = "fraUserReports"
		Me.fraUserReports.Padding = New System.Windows.Forms.Padding(0)
		Me.fraUserReports.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraUserReports.Size = New System.Drawing.Size(224, 125)
		Me.fraUserReports.TabIndex = 293
		Me.fraUserReports.TabStop = False
		Me.fraUserReports.Text = "User Reports"
		Me.optExpired.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.optExpired.Cursor = System.Windows.Forms.Cursors.Default
		Me.optExpired.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optExpired.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optExpired.Location = New System.Drawing.Point(7, 73)
		Me.optExpired.Name = "optExpired"
		Me.optExpired.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optExpired.Size = New System.Drawing.Size(107, 19)
		Me.optExpired.TabIndex = 159
		Me.optExpired.TabStop = True
		Me.optExpired.Text = "Invalid users"
		Me.optExpired.UseVisualStyleBackColor = False
		Me.optAll.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.optAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.optAll.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAll.Location = New System.Drawing.Point(7, 16)
		Me.optAll.Name = "optAll"
		Me.optAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optAll.Size = New System.Drawing.Size(68, 19)
		Me.optAll.TabIndex = 156
		Me.optAll.TabStop = True
		Me.optAll.Text = "All"
		Me.optAll.UseVisualStyleBackColor = False
		Me.optUnsupported.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.optUnsupported.Cursor = System.Windows.Forms.Cursors.Default
		Me.optUnsupported.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optUnsupported.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optUnsupported.Location = New System.Drawing.Point(7, 54)
		Me.optUnsupported.Name = "optUnsupported"
		Me.optUnsupported.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optUnsupported.Size = New System.Drawing.Size(118, 19)
		Me.optUnsupported.TabIndex = 158
		Me.optUnsupported.TabStop = True
		Me.optUnsupported.Text = "Unsupported users"
		Me.optUnsupported.UseVisualStyleBackColor = False
		Me.optSupported.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.optSupported.Cursor = System.Windows.Forms.Cursors.Default
		Me.optSupported.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optSupported.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSupported.Location = New System.Drawing.Point(7, 35)
		Me.optSupported.Name = "optSupported"
		Me.optSupported.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optSupported.Size = New System.Drawing.Size(112, 19)
		Me.optSupported.TabIndex = 157
		Me.optSupported.TabStop = True
		Me.optSupported.Text = "Supported users"
		Me.optSupported.UseVisualStyleBackColor = False
		Me.GroupBox1.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.GroupBox1.Controls.Add(Me.chkTempSensorInstalled)
		Me.GroupBox1.Controls.Add(Me.txtTempChannel)
		Me.GroupBox1.Controls.Add(Me.txtTempCalFactor)
		Me.GroupBox1.Controls.Add(Me.lblTempType)
		Me.GroupBox1.Controls.Add(Me.lblTempChannel)
		Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.GroupBox1.Location = New System.Drawing.Point(246, 14)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox1.Size = New System.Drawing.Size(216, 130)
		Me.GroupBox1.TabIndex = 292
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Tag = "1604"
		Me.GroupBox1.Text = "Temperature Measurement"
		Me.lblTempType.BackColor = System.Drawing.Color.Transparent
		Me.lblTempType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTempType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTempType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblTempType.Location = New System.Drawing.Point(11, 41)
		Me.lblTempType.Name = "lblTempType"
		Me.lblTempType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTempType.Size = New System.Drawing.Size(80, 25)
		Me.lblTempType.TabIndex = 294
		Me.lblTempType.Tag = "144"
		Me.lblTempType.Text = "Calibration "
		Me.lblTempChannel.BackColor = System.Drawing.Color.Transparent
		Me.lblTempChannel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTempChannel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTempChannel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblTempChannel.Location = New System.Drawing.Point(11, 19)
		Me.lblTempChannel.Name = "lblTempChannel"
		Me.lblTempChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTempChannel.Size = New System.Drawing.Size(103, 18)
		Me.lblTempChannel.TabIndex = 293
		Me.lblTempChannel.Tag = "143"
		Me.lblTempChannel.Text = "Temp Channel"
		Me.fraScratchCalFactors.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.fraScratchCalFactors.Controls.Add(Me.txtCalibratorForceCal)
		Me.fraScratchCalFactors.Controls.Add(Me.cmbCalibratorType)
		Me.fraScratchCalFactors.Controls.Add(Me.txtCalibratorMassCal)
		Me.fraScratchCalFactors.Controls.Add(Me.txtCalibratorDepthCal)
		Me.fraScratchCalFactors.Controls.Add(Me.Label59)
		Me.fraScratchCalFactors.Controls.Add(Me.lblCalibratorForceCal)
		Me.fraScratchCalFactors.Controls.Add(Me.lblBalance)
		Me.fraScratchCalFactors.Controls.Add(Me.lblCalibratorMassCal)
		Me.fraScratchCalFactors.Controls.Add(Me.lblCalibratorDepthCal)
		Me.fraScratchCalFactors.Controls.Add(Me.Label47)
		Me.fraScratchCalFactors.Controls.Add(Me.Label48)
		Me.fraScratchCalFactors.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraScratchCalFactors.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fraScratchCalFactors.Location = New System.Drawing.Point(7, 13)
		Me.fraScratchCalFactors.Name = "fraScratchCalFactors"
		Me.fraScratchCalFactors.Padding = New System.Windows.Forms.Padding(0)
		Me.fraScratchCalFactors.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraScratchCalFactors.Size = New System.Drawing.Size(233, 131)
		Me.fraScratchCalFactors.TabIndex = 255
		Me.fraScratchCalFactors.TabStop = False
		Me.fraScratchCalFactors.Tag = "1604"
		Me.fraScratchCalFactors.Text = "Force and Depth Calibrators"
		Me.Label59.BackColor = System.Drawing.Color.Transparent
		Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label59.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label59.Location = New System.Drawing.Point(176, 70)
		Me.Label59.Name = "Label59"
		Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label59.Size = New System.Drawing.Size(49, 17)
		Me.Label59.TabIndex = 300
		Me.Label59.Text = "mN/V"
		Me.lblCalibratorForceCal.BackColor = System.Drawing.Color.Transparent
		Me.lblCalibratorForceCal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCalibratorForceCal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCalibratorForceCal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblCalibratorForceCal.Location = New System.Drawing.Point(11, 69)
		Me.lblCalibratorForceCal.Name = "lblCalibratorForceCal"
		Me.lblCalibratorForceCal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCalibratorForceCal.Size = New System.Drawing.Size(73, 17)
		Me.lblCalibratorForceCal.TabIndex = 298
		Me.lblCalibratorForceCal.Tag = "144"
		Me.lblCalibratorForceCal.Text = "Force cal"
		Me.lblBalance.BackColor = System.Drawing.Color.Transparent
		Me.lblBalance.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBalance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBalance.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblBalance.Location = New System.Drawing.Point(11, 19)
		Me.lblBalance.Name = "lblBalance"
		Me.lblBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBalance.Size = New System.Drawing.Size(73, 17)
		Me.lblBalance.TabIndex = 260
		Me.lblBalance.Tag = "143"
		Me.lblBalance.Text = "Calibrator"
		Me.lblCalibratorMassCal.BackColor = System.Drawing.Color.Transparent
		Me.lblCalibratorMassCal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCalibratorMassCal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCalibratorMassCal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblCalibratorMassCal.Location = New System.Drawing.Point(11, 44)
		Me.lblCalibratorMassCal.Name = "lblCalibratorMassCal"
		Me.lblCalibratorMassCal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCalibratorMassCal.Size = New System.Drawing.Size(73, 17)
		Me.lblCalibratorMassCal.TabIndex = 259
		Me.lblCalibratorMassCal.Tag = "144"
		Me.lblCalibratorMassCal.Text = "Mass cal"
		Me.lblCalibratorDepthCal.BackColor = System.Drawing.Color.Transparent
		Me.lblCalibratorDepthCal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCalibratorDepthCal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCalibratorDepthCal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblCalibratorDepthCal.Location = New System.Drawing.Point(11, 93)
		Me.lblCalibratorDepthCal.Name = "lblCalibratorDepthCal"
		Me.lblCalibratorDepthCal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCalibratorDepthCal.Size = New System.Drawing.Size(81, 17)
		Me.lblCalibratorDepthCal.TabIndex = 258
		Me.lblCalibratorDepthCal.Tag = "145"
		Me.lblCalibratorDepthCal.Text = "Depth cal"
		Me.Label47.BackColor = System.Drawing.Color.Transparent
		Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label47.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label47.Location = New System.Drawing.Point(176, 45)
		Me.Label47.Name = "Label47"
		Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label47.Size = New System.Drawing.Size(49, 17)
		Me.Label47.TabIndex = 257
		Me.Label47.Text = "m/sec2"
		Me.Label48.BackColor = System.Drawing.Color.Transparent
		Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label48.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label48.Location = New System.Drawing.Point(176, 95)
		Me.Label48.Name = "Label48"
		Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label48.Size = New System.Drawing.Size(49, 17)
		Me.Label48.TabIndex = 256
		Me.Label48.Text = "um/V"
		Me.Frame6.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.Frame6.Controls.Add(Me.cmbSerialPort)
		Me.Frame6.Controls.Add(Me.cmbSerialPortSettings)
		Me.Frame6.Controls.Add(Me.lblSerialPort)
		Me.Frame6.Controls.Add(Me.lblSerialPortSettings)
		Me.Frame6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame6.Location = New System.Drawing.Point(7, 149)
		Me.Frame6.Name = "Frame6"
		Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame6.Size = New System.Drawing.Size(233, 61)
		Me.Frame6.TabIndex = 252
		Me.Frame6.TabStop = False
		Me.Frame6.Text = "Serial Port"
		Me.lblSerialPort.BackColor = System.Drawing.Color.Transparent
		Me.lblSerialPort.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialPort.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSerialPort.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblSerialPort.Location = New System.Drawing.Point(6, 15)
		Me.lblSerialPort.Name = "lblSerialPort"
		Me.lblSerialPort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialPort.Size = New System.Drawing.Size(65, 17)
		Me.lblSerialPort.TabIndex = 254
		Me.lblSerialPort.Tag = "146"
		Me.lblSerialPort.Text = "COM port #"
		Me.lblSerialPortSettings.BackColor = System.Drawing.Color.Transparent
		Me.lblSerialPortSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialPortSettings.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSerialPortSettings.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblSerialPortSettings.Location = New System.Drawing.Point(81, 15)
		Me.lblSerialPortSettings.Name = "lblSerialPortSettings"
		Me.lblSerialPortSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialPortSettings.Size = New System.Drawing.Size(65, 17)
		Me.lblSerialPortSettings.TabIndex = 253
		Me.lblSerialPortSettings.Tag = "147"
		Me.lblSerialPortSettings.Text = "Port settings"
		Me.fraScratchCalibration.BackColor = System.Drawing.Color.FromARGB(224, 224, 224)
		Me.fraScratchCalibration.Controls.Add(Me.txtLateralRangeA)
		Me.fraScratchCalibration.Controls.Add(Me.lblScratchTesterRange)
		Me.fraScratchCalibration.Controls.Add(Me.Label51)
		Me.fraScratchCalibration.Controls.Add(Me.Label50)
		Me.fraScratchCalibration.Controls.Add(Me.txtLateralGain)
		Me.fraScratchCalibration.Controls.Add(Me.Label4)
		Me.fraScratchCalibration.Controls.Add(Me.lblLateralCompliance)
		Me.fraScratchCalibration.Controls.Add(Me.txtLateralCompliance)
		Me.fraScratchCalibration.Controls.Add(Me.optLateralRangeSwitchB)
		Me.fraScratchCalibration.Controls.Add(Me.optLateralRangeSwitchA)
		Me.fraScratchCalibration.Controls.Add(Me.txtLateralStiffness)
		Me.fraScratchCalibration.Controls.Add(Me.txtRangeMultiplierB)
		Me.fraScratchCalibration.Controls.Add(Me.chkLateralForceUnitInstalled)
		Me.fraScratchCalibration.Controls.Add(Me.lblLateralStiffness)
		Me.fraScratchCalibration.Controls.Add(Me.Label54)
		Me.fraScratchCalibration.Controls.Add(Me.lblRangeMultiplierB)
		Me.fraScratchCalibration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraScratchCalibration.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fraScratchCalibration.Location = New System.Drawing.Point(7, 215)
	End Sub
#End Region 
End Class
