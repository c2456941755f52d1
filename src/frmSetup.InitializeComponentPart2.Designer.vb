Partial Class frmSetup
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
		Me.ToolTip1.SetToolTip(Me.txtKd_2, "Derivative Gain")
		Me.txtKi_2.AcceptsReturn = True
		Me.txtKi_2.BackColor = System.Drawing.SystemColors.Window
		Me.txtKi_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKi_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKi_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtKi.SetIndex(Me.txtKi_2, CType(2, Short))
		Me.txtKi_2.Location = New System.Drawing.Point(234, 71)
		Me.txtKi_2.MaxLength = 0
		Me.txtKi_2.Name = "txtKi_2"
		Me.txtKi_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKi_2.Size = New System.Drawing.Size(35, 20)
		Me.txtKi_2.TabIndex = 94
		Me.txtKi_2.Tag = "95"
		Me.txtKi_2.Text = "200"
		Me.ToolTip1.SetToolTip(Me.txtKi_2, "Integral Gain")
		Me.txtKp_2.AcceptsReturn = True
		Me.txtKp_2.BackColor = System.Drawing.SystemColors.Window
		Me.txtKp_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKp_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKp_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtKp.SetIndex(Me.txtKp_2, CType(2, Short))
		Me.txtKp_2.Location = New System.Drawing.Point(234, 52)
		Me.txtKp_2.MaxLength = 0
		Me.txtKp_2.Name = "txtKp_2"
		Me.txtKp_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKp_2.Size = New System.Drawing.Size(35, 20)
		Me.txtKp_2.TabIndex = 93
		Me.txtKp_2.Tag = "94"
		Me.txtKp_2.Text = "200"
		Me.ToolTip1.SetToolTip(Me.txtKp_2, "Proportional Gain")
		Me.txtRPM_2.AcceptsReturn = True
		Me.txtRPM_2.BackColor = System.Drawing.SystemColors.Window
		Me.txtRPM_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRPM_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRPM_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtRPM.SetIndex(Me.txtRPM_2, CType(2, Short))
		Me.txtRPM_2.Location = New System.Drawing.Point(234, 14)
		Me.txtRPM_2.MaxLength = 0
		Me.txtRPM_2.Name = "txtRPM_2"
		Me.txtRPM_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRPM_2.Size = New System.Drawing.Size(35, 20)
		Me.txtRPM_2.TabIndex = 92
		Me.txtRPM_2.Tag = "92"
		Me.txtRPM_2.Text = "100000"
		Me.ToolTip1.SetToolTip(Me.txtRPM_2, "Velocity in Rotation/min")
		Me.txtRPM_0.AcceptsReturn = True
		Me.txtRPM_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtRPM_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRPM_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRPM_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtRPM.SetIndex(Me.txtRPM_0, CType(0, Short))
		Me.txtRPM_0.Location = New System.Drawing.Point(60, 14)
		Me.txtRPM_0.MaxLength = 0
		Me.txtRPM_0.Name = "txtRPM_0"
		Me.txtRPM_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRPM_0.Size = New System.Drawing.Size(35, 20)
		Me.txtRPM_0.TabIndex = 59
		Me.txtRPM_0.Tag = "62"
		Me.txtRPM_0.Text = "100000"
		Me.ToolTip1.SetToolTip(Me.txtRPM_0, "Velocity in Rotation/min")
		Me.txtRPSPS_0.AcceptsReturn = True
		Me.txtRPSPS_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtRPSPS_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRPSPS_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRPSPS_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtRPSPS.SetIndex(Me.txtRPSPS_0, CType(0, Short))
		Me.txtRPSPS_0.Location = New System.Drawing.Point(60, 34)
		Me.txtRPSPS_0.MaxLength = 0
		Me.txtRPSPS_0.Name = "txtRPSPS_0"
		Me.txtRPSPS_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRPSPS_0.Size = New System.Drawing.Size(35, 20)
		Me.txtRPSPS_0.TabIndex = 60
		Me.txtRPSPS_0.Tag = "63"
		Me.txtRPSPS_0.Text = "25"
		Me.ToolTip1.SetToolTip(Me.txtRPSPS_0, "Acceleration in Rotation/s/s")
		Me.txtKp_0.AcceptsReturn = True
		Me.txtKp_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtKp_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKp_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKp_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtKp.SetIndex(Me.txtKp_0, CType(0, Short))
		Me.txtKp_0.Location = New System.Drawing.Point(60, 52)
		Me.txtKp_0.MaxLength = 0
		Me.txtKp_0.Name = "txtKp_0"
		Me.txtKp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKp_0.Size = New System.Drawing.Size(35, 20)
		Me.txtKp_0.TabIndex = 61
		Me.txtKp_0.Tag = "64"
		Me.txtKp_0.Text = "200"
		Me.ToolTip1.SetToolTip(Me.txtKp_0, "Proportional Gain")
		Me.txtKi_0.AcceptsReturn = True
		Me.txtKi_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtKi_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKi_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKi_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtKi.SetIndex(Me.txtKi_0, CType(0, Short))
		Me.txtKi_0.Location = New System.Drawing.Point(60, 71)
		Me.txtKi_0.MaxLength = 0
		Me.txtKi_0.Name = "txtKi_0"
		Me.txtKi_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKi_0.Size = New System.Drawing.Size(35, 20)
		Me.txtKi_0.TabIndex = 62
		Me.txtKi_0.Tag = "65"
		Me.txtKi_0.Text = "200"
		Me.ToolTip1.SetToolTip(Me.txtKi_0, "Integral gain")
		Me.txtKd_0.AcceptsReturn = True
		Me.txtKd_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtKd_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKd_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKd_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtKd.SetIndex(Me.txtKd_0, CType(0, Short))
		Me.txtKd_0.Location = New System.Drawing.Point(60, 89)
		Me.txtKd_0.MaxLength = 0
		Me.txtKd_0.Name = "txtKd_0"
		Me.txtKd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKd_0.Size = New System.Drawing.Size(35, 20)
		Me.txtKd_0.TabIndex = 63
		Me.txtKd_0.Tag = "66"
		Me.txtKd_0.Text = "1000"
		Me.ToolTip1.SetToolTip(Me.txtKd_0, "Derivative Gain")
		Me.txtILimit_0.AcceptsReturn = True
		Me.txtILimit_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtILimit_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtILimit_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtILimit_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtILimit.SetIndex(Me.txtILimit_0, CType(0, Short))
		Me.txtILimit_0.Location = New System.Drawing.Point(60, 107)
		Me.txtILimit_0.MaxLength = 0
		Me.txtILimit_0.Name = "txtILimit_0"
		Me.txtILimit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtILimit_0.Size = New System.Drawing.Size(35, 20)
		Me.txtILimit_0.TabIndex = 64
		Me.txtILimit_0.Tag = "67"
		Me.txtILimit_0.Text = "2000"
		Me.ToolTip1.SetToolTip(Me.txtILimit_0, "Integration Limit")
		Me.txtRPM_1.AcceptsReturn = True
		Me.txtRPM_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtRPM_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRPM_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRPM_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtRPM.SetIndex(Me.txtRPM_1, CType(1, Short))
		Me.txtRPM_1.Location = New System.Drawing.Point(146, 14)
		Me.txtRPM_1.MaxLength = 0
		Me.txtRPM_1.Name = "txtRPM_1"
		Me.txtRPM_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRPM_1.Size = New System.Drawing.Size(35, 20)
		Me.txtRPM_1.TabIndex = 76
		Me.txtRPM_1.Tag = "77"
		Me.txtRPM_1.Text = "100000"
		Me.ToolTip1.SetToolTip(Me.txtRPM_1, "Velocity in Rotation/min")
		Me.txtRPSPS_1.AcceptsReturn = True
		Me.txtRPSPS_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtRPSPS_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRPSPS_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRPSPS_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtRPSPS.SetIndex(Me.txtRPSPS_1, CType(1, Short))
		Me.txtRPSPS_1.Location = New System.Drawing.Point(146, 34)
		Me.txtRPSPS_1.MaxLength = 0
		Me.txtRPSPS_1.Name = "txtRPSPS_1"
		Me.txtRPSPS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRPSPS_1.Size = New System.Drawing.Size(35, 20)
		Me.txtRPSPS_1.TabIndex = 77
		Me.txtRPSPS_1.Tag = "78"
		Me.txtRPSPS_1.Text = "25"
		Me.ToolTip1.SetToolTip(Me.txtRPSPS_1, "Acceleration in Rotation/s/s")
		Me.txtKp_1.AcceptsReturn = True
		Me.txtKp_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtKp_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKp_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKp_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtKp.SetIndex(Me.txtKp_1, CType(1, Short))
		Me.txtKp_1.Location = New System.Drawing.Point(146, 52)
		Me.txtKp_1.MaxLength = 0
		Me.txtKp_1.Name = "txtKp_1"
		Me.txtKp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKp_1.Size = New System.Drawing.Size(35, 20)
		Me.txtKp_1.TabIndex = 72
		Me.txtKp_1.Tag = "78"
		Me.txtKp_1.Text = "200"
		Me.ToolTip1.SetToolTip(Me.txtKp_1, "Proportional Gain")
		Me.txtKi_1.AcceptsReturn = True
		Me.txtKi_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtKi_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKi_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKi_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtKi.SetIndex(Me.txtKi_1, CType(1, Short))
		Me.txtKi_1.Location = New System.Drawing.Point(146, 71)
		Me.txtKi_1.MaxLength = 0
		Me.txtKi_1.Name = "txtKi_1"
		Me.txtKi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKi_1.Size = New System.Drawing.Size(35, 20)
		Me.txtKi_1.TabIndex = 73
		Me.txtKi_1.Tag = "79"
		Me.txtKi_1.Text = "200"
		Me.ToolTip1.SetToolTip(Me.txtKi_1, "Integral Gain")
		Me.txtKd_1.AcceptsReturn = True
		Me.txtKd_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtKd_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKd_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKd_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtKd.SetIndex(Me.txtKd_1, CType(1, Short))
		Me.txtKd_1.Location = New System.Drawing.Point(146, 89)
		Me.txtKd_1.MaxLength = 0
		Me.txtKd_1.Name = "txtKd_1"
		Me.txtKd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKd_1.Size = New System.Drawing.Size(35, 20)
		Me.txtKd_1.TabIndex = 74
		Me.txtKd_1.Tag = "80"
		Me.txtKd_1.Text = "1000"
		Me.ToolTip1.SetToolTip(Me.txtKd_1, "Derivative Gain")
		Me.txtILimit_1.AcceptsReturn = True
		Me.txtILimit_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtILimit_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtILimit_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtILimit_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtILimit.SetIndex(Me.txtILimit_1, CType(1, Short))
		Me.txtILimit_1.Location = New System.Drawing.Point(146, 107)
		Me.txtILimit_1.MaxLength = 0
		Me.txtILimit_1.Name = "txtILimit_1"
		Me.txtILimit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtILimit_1.Size = New System.Drawing.Size(35, 20)
		Me.txtILimit_1.TabIndex = 75
		Me.txtILimit_1.Tag = "81"
		Me.txtILimit_1.Text = "2000"
		Me.ToolTip1.SetToolTip(Me.txtILimit_1, "Integration Limit")
		Me.cmbStage_0.BackColor = System.Drawing.SystemColors.Window
		Me.cmbStage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbStage_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbStage_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmbStage_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbStage_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmbStage.SetIndex(Me.cmbStage_0, CType(0, Short))
		Me.cmbStage_0.Location = New System.Drawing.Point(63, 20)
		Me.cmbStage_0.Name = "cmbStage_0"
		Me.cmbStage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbStage_0.Size = New System.Drawing.Size(65, 22)
		Me.cmbStage_0.TabIndex = 58
		Me.cmbStage_0.Tag = "58"
		Me.ToolTip1.SetToolTip(Me.cmbStage_0, "Type of stage fitted")
		Me.cmbStage_1.BackColor = System.Drawing.SystemColors.Window
		Me.cmbStage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbStage_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbStage_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmbStage_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbStage_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmbStage.SetIndex(Me.cmbStage_1, CType(1, Short))
		Me.cmbStage_1.Location = New System.Drawing.Point(147, 21)
		Me.cmbStage_1.Name = "cmbStage_1"
		Me.cmbStage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbStage_1.Size = New System.Drawing.Size(65, 22)
		Me.cmbStage_1.TabIndex = 75
		Me.cmbStage_1.Tag = "59"
		Me.ToolTip1.SetToolTip(Me.cmbStage_1, "Type of stage fitted ")
		Me.cmbStage_2.BackColor = System.Drawing.SystemColors.Window
		Me.cmbStage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbStage_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbStage_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmbStage_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbStage_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmbStage.SetIndex(Me.cmbStage_2, CType(2, Short))
		Me.cmbStage_2.Location = New System.Drawing.Point(235, 21)
		Me.cmbStage_2.Name = "cmbStage_2"
		Me.cmbStage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbStage_2.Size = New System.Drawing.Size(65, 22)
		Me.cmbStage_2.TabIndex = 91
		Me.cmbStage_2.Tag = "60"
		Me.ToolTip1.SetToolTip(Me.cmbStage_2, "Type of stage fitted ")
		Me.cmbStage_3.BackColor = System.Drawing.SystemColors.Window
		Me.cmbStage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbStage_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbStage_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmbStage_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbStage_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmbStage.SetIndex(Me.cmbStage_3, CType(3, Short))
		Me.cmbStage_3.Location = New System.Drawing.Point(323, 21)
		Me.cmbStage_3.Name = "cmbStage_3"
		Me.cmbStage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbStage_3.Size = New System.Drawing.Size(65, 22)
		Me.cmbStage_3.TabIndex = 107
		Me.cmbStage_3.Tag = "61"
		Me.ToolTip1.SetToolTip(Me.cmbStage_3, "Type of stage fitted ")
		Me.txtForceCollisionSensitivity.AcceptsReturn = True
		Me.txtForceCollisionSensitivity.BackColor = System.Drawing.SystemColors.Window
		Me.txtForceCollisionSensitivity.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtForceCollisionSensitivity.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtForceCollisionSensitivity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtForceCollisionSensitivity.Location = New System.Drawing.Point(372, 74)
		Me.txtForceCollisionSensitivity.MaxLength = 0
		Me.txtForceCollisionSensitivity.Name = "txtForceCollisionSensitivity"
		Me.txtForceCollisionSensitivity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtForceCollisionSensitivity.Size = New System.Drawing.Size(49, 20)
		Me.txtForceCollisionSensitivity.TabIndex = 133
		Me.txtForceCollisionSensitivity.Tag = "139"
		Me.ToolTip1.SetToolTip(Me.txtForceCollisionSensitivity, "Collision sensitivity (0-1, 1 is more sensitive)")
		Me.txtStageWorkingDistance.AcceptsReturn = True
		Me.txtStageWorkingDistance.BackColor = System.Drawing.SystemColors.Window
		Me.txtStageWorkingDistance.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStageWorkingDistance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStageWorkingDistance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtStageWorkingDistance.Location = New System.Drawing.Point(372, 34)
		Me.txtStageWorkingDistance.MaxLength = 0
		Me.txtStageWorkingDistance.Name = "txtStageWorkingDistance"
		Me.txtStageWorkingDistance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStageWorkingDistance.Size = New System.Drawing.Size(49, 20)
		Me.txtStageWorkingDistance.TabIndex = 131
		Me.txtStageWorkingDistance.Tag = "17"
		Me.ToolTip1.SetToolTip(Me.txtStageWorkingDistance, "Z axis wind up for stand-by working distance")
		Me.txtStageAutoFindStep.AcceptsReturn = True
		Me.txtStageAutoFindStep.BackColor = System.Drawing.SystemColors.Window
		Me.txtStageAutoFindStep.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStageAutoFindStep.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStageAutoFindStep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtStageAutoFindStep.Location = New System.Drawing.Point(372, 54)
		Me.txtStageAutoFindStep.MaxLength = 0
		Me.txtStageAutoFindStep.Name = "txtStageAutoFindStep"
		Me.txtStageAutoFindStep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStageAutoFindStep.Size = New System.Drawing.Size(49, 20)
		Me.txtStageAutoFindStep.TabIndex = 132
		Me.txtStageAutoFindStep.Tag = "139"
		Me.ToolTip1.SetToolTip(Me.txtStageAutoFindStep, "Step size for Z axis during AutoFind (enter -ve for downward step)")
		Me.chkStageIgnoreLimits.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chkStageIgnoreLimits.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkStageIgnoreLimits.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkStageIgnoreLimits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkStageIgnoreLimits.Location = New System.Drawing.Point(10, 76)
		Me.chkStageIgnoreLimits.Name = "chkStageIgnoreLimits"
		Me.chkStageIgnoreLimits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkStageIgnoreLimits.Size = New System.Drawing.Size(83, 19)
		Me.chkStageIgnoreLimits.TabIndex = 128
		Me.chkStageIgnoreLimits.Tag = "1653"
		Me.chkStageIgnoreLimits.Text = "Ignore limits"
		Me.ToolTip1.SetToolTip(Me.chkStageIgnoreLimits, "Ignores limit switch on X,Y,Z movement")
		Me.chkStageIgnoreLimits.UseVisualStyleBackColor = False
		Me.txtStageScopeSpacingY.AcceptsReturn = True
		Me.txtStageScopeSpacingY.BackColor = System.Drawing.SystemColors.Window
		Me.txtStageScopeSpacingY.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStageScopeSpacingY.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStageScopeSpacingY.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStageScopeSpacingY.Location = New System.Drawing.Point(166, 27)
		Me.txtStageScopeSpacingY.MaxLength = 0
		Me.txtStageScopeSpacingY.Name = "txtStageScopeSpacingY"
		Me.txtStageScopeSpacingY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStageScopeSpacingY.Size = New System.Drawing.Size(57, 20)
		Me.txtStageScopeSpacingY.TabIndex = 125
		Me.txtStageScopeSpacingY.Tag = "136"
		Me.ToolTip1.SetToolTip(Me.txtStageScopeSpacingY, "Tip to scope spacing (um)")
		Me.txtStageAFMSpacingY.AcceptsReturn = True
		Me.txtStageAFMSpacingY.BackColor = System.Drawing.SystemColors.Window
		Me.txtStageAFMSpacingY.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStageAFMSpacingY.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStageAFMSpacingY.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStageAFMSpacingY.Location = New System.Drawing.Point(166, 52)
		Me.txtStageAFMSpacingY.MaxLength = 0
		Me.txtStageAFMSpacingY.Name = "txtStageAFMSpacingY"
		Me.txtStageAFMSpacingY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStageAFMSpacingY.Size = New System.Drawing.Size(57, 20)
		Me.txtStageAFMSpacingY.TabIndex = 127
		Me.txtStageAFMSpacingY.Tag = "138"
		Me.ToolTip1.SetToolTip(Me.txtStageAFMSpacingY, "Tip to AFM spacing (um)")
		Me.txtStageAFMSpacingX.AcceptsReturn = True
		Me.txtStageAFMSpacingX.BackColor = System.Drawing.SystemColors.Window
		Me.txtStageAFMSpacingX.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStageAFMSpacingX.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStageAFMSpacingX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStageAFMSpacingX.Location = New System.Drawing.Point(102, 52)
		Me.txtStageAFMSpacingX.MaxLength = 0
		Me.txtStageAFMSpacingX.Name = "txtStageAFMSpacingX"
		Me.txtStageAFMSpacingX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStageAFMSpacingX.Size = New System.Drawing.Size(57, 20)
		Me.txtStageAFMSpacingX.TabIndex = 126
		Me.txtStageAFMSpacingX.Tag = "137"
		Me.ToolTip1.SetToolTip(Me.txtStageAFMSpacingX, "Tip to AFM spacing (um)")
		Me.txtStageScopeSpacingX.AcceptsReturn = True
		Me.txtStageScopeSpacingX.BackColor = System.Drawing.SystemColors.Window
		Me.txtStageScopeSpacingX.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStageScopeSpacingX.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStageScopeSpacingX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStageScopeSpacingX.Location = New System.Drawing.Point(102, 27)
		Me.txtStageScopeSpacingX.MaxLength = 0
		Me.txtStageScopeSpacingX.Name = "txtStageScopeSpacingX"
		Me.txtStageScopeSpacingX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStageScopeSpacingX.Size = New System.Drawing.Size(57, 20)
		Me.txtStageScopeSpacingX.TabIndex = 124
		Me.txtStageScopeSpacingX.Tag = "135"
		Me.ToolTip1.SetToolTip(Me.txtStageScopeSpacingX, "Tip to scope spacing (um)")
		Me.lblStandbyDistance.BackColor = System.Drawing.Color.Transparent
		Me.lblStandbyDistance.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStandbyDistance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStandbyDistance.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStandbyDistance.Location = New System.Drawing.Point(280, 37)
		Me.lblStandbyDistance.Name = "lblStandbyDistance"
		Me.lblStandbyDistance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStandbyDistance.Size = New System.Drawing.Size(92, 17)
		Me.lblStandbyDistance.TabIndex = 269
		Me.lblStandbyDistance.Tag = "17"
		Me.lblStandbyDistance.Text = "Working distance"
		Me.ToolTip1.SetToolTip(Me.lblStandbyDistance, "Tip to sample distance at standby position")
		Me.txtCalibratorForceCal.AcceptsReturn = True
		Me.txtCalibratorForceCal.BackColor = System.Drawing.SystemColors.Window
		Me.txtCalibratorForceCal.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCalibratorForceCal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCalibratorForceCal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtCalibratorForceCal.Location = New System.Drawing.Point(106, 69)
		Me.txtCalibratorForceCal.MaxLength = 0
		Me.txtCalibratorForceCal.Name = "txtCalibratorForceCal"
		Me.txtCalibratorForceCal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCalibratorForceCal.Size = New System.Drawing.Size(65, 20)
		Me.txtCalibratorForceCal.TabIndex = 136
		Me.txtCalibratorForceCal.Tag = "144"
		Me.txtCalibratorForceCal.Text = "Acceleration due to gravity"
		Me.ToolTip1.SetToolTip(Me.txtCalibratorForceCal, "Force calibrator calibration factor")
		Me.cmbCalibratorType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbCalibratorType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbCalibratorType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbCalibratorType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmbCalibratorType.Location = New System.Drawing.Point(106, 17)
		Me.cmbCalibratorType.Name = "cmbCalibratorType"
		Me.cmbCalibratorType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbCalibratorType.Size = New System.Drawing.Size(67, 22)
		Me.cmbCalibratorType.TabIndex = 134
		Me.cmbCalibratorType.Tag = "143"
		Me.ToolTip1.SetToolTip(Me.cmbCalibratorType, "Type (IOBrand) of calibrator")
		Me.txtCalibratorMassCal.AcceptsReturn = True
		Me.txtCalibratorMassCal.BackColor = System.Drawing.SystemColors.Window
		Me.txtCalibratorMassCal.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCalibratorMassCal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCalibratorMassCal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtCalibratorMassCal.Location = New System.Drawing.Point(106, 44)
		Me.txtCalibratorMassCal.MaxLength = 0
		Me.txtCalibratorMassCal.Name = "txtCalibratorMassCal"
		Me.txtCalibratorMassCal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCalibratorMassCal.Size = New System.Drawing.Size(65, 20)
		Me.txtCalibratorMassCal.TabIndex = 135
		Me.txtCalibratorMassCal.Tag = "144"
		Me.txtCalibratorMassCal.Text = "Acceleration due to gravity"
		Me.ToolTip1.SetToolTip(Me.txtCalibratorMassCal, "Mass calibrator calibration factor (g m/s2)")
		Me.txtCalibratorDepthCal.AcceptsReturn = True
		Me.txtCalibratorDepthCal.BackColor = System.Drawing.SystemColors.Window
		Me.txtCalibratorDepthCal.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCalibratorDepthCal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCalibratorDepthCal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtCalibratorDepthCal.Location = New System.Drawing.Point(106, 94)
		Me.txtCalibratorDepthCal.MaxLength = 0
		Me.txtCalibratorDepthCal.Name = "txtCalibratorDepthCal"
		Me.txtCalibratorDepthCal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCalibratorDepthCal.Size = New System.Drawing.Size(65, 20)
		Me.txtCalibratorDepthCal.TabIndex = 137
		Me.txtCalibratorDepthCal.Tag = "145"
		Me.txtCalibratorDepthCal.Text = "Depth calibrator factor"
		Me.ToolTip1.SetToolTip(Me.txtCalibratorDepthCal, "Depth calibrator calibration factor")
		Me.cmbSerialPort.BackColor = System.Drawing.SystemColors.Window
		Me.cmbSerialPort.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbSerialPort.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbSerialPort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmbSerialPort.Location = New System.Drawing.Point(4, 31)
		Me.cmbSerialPort.Name = "cmbSerialPort"
		Me.cmbSerialPort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbSerialPort.Size = New System.Drawing.Size(65, 22)
		Me.cmbSerialPort.TabIndex = 138
		Me.cmbSerialPort.Tag = "146"
		Me.cmbSerialPort.Text = "cmbSerialPort"
		Me.ToolTip1.SetToolTip(Me.cmbSerialPort, "COM Port used for interface")
		Me.cmbSerialPortSettings.BackColor = System.Drawing.SystemColors.Window
		Me.cmbSerialPortSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbSerialPortSettings.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbSerialPortSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmbSerialPortSettings.Location = New System.Drawing.Point(81, 31)
		Me.cmbSerialPortSettings.Name = "cmbSerialPortSettings"
		Me.cmbSerialPortSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbSerialPortSettings.Size = New System.Drawing.Size(65, 22)
		Me.cmbSerialPortSettings.TabIndex = 139
		Me.cmbSerialPortSettings.Tag = "147"
		Me.cmbSerialPortSettings.Text = "cmbSerialPort"
		Me.ToolTip1.SetToolTip(Me.cmbSerialPortSettings, "Baud rate, Parity, Data bits, Stop bits")
		Me.txtLateralStiffness.AcceptsReturn = True
		Me.txtLateralStiffness.BackColor = System.Drawing.SystemColors.Window
		Me.txtLateralStiffness.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLateralStiffness.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLateralStiffness.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtLateralStiffness.Location = New System.Drawing.Point(88, 84)
		Me.txtLateralStiffness.MaxLength = 0
		Me.txtLateralStiffness.Name = "txtLateralStiffness"
		Me.txtLateralStiffness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLateralStiffness.Size = New System.Drawing.Size(65, 20)
		Me.txtLateralStiffness.TabIndex = 143
		Me.txtLateralStiffness.Tag = "150"
		Me.ToolTip1.SetToolTip(Me.txtLateralStiffness, "Lateral stiffness of scratch tester table")
		Me.txtRangeMultiplierB.AcceptsReturn = True
		Me.txtRangeMultiplierB.BackColor = System.Drawing.SystemColors.Window
		Me.txtRangeMultiplierB.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRangeMultiplierB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRangeMultiplierB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtRangeMultiplierB.Location = New System.Drawing.Point(88, 40)
		Me.txtRangeMultiplierB.MaxLength = 0
		Me.txtRangeMultiplierB.Name = "txtRangeMultiplierB"
		Me.txtRangeMultiplierB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRangeMultiplierB.Size = New System.Drawing.Size(65, 20)
		Me.txtRangeMultiplierB.TabIndex = 141
		Me.txtRangeMultiplierB.Tag = "148"
		Me.txtRangeMultiplierB.Text = "Scratch tester calibration factor"
		Me.ToolTip1.SetToolTip(Me.txtRangeMultiplierB, "Range B multiplier")
		Me.chkLateralForceUnitInstalled.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chkLateralForceUnitInstalled.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLateralForceUnitInstalled.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLateralForceUnitInstalled.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLateralForceUnitInstalled.Location = New System.Drawing.Point(13, 154)
		Me.chkLateralForceUnitInstalled.Name = "chkLateralForceUnitInstalled"
		Me.chkLateralForceUnitInstalled.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLateralForceUnitInstalled.Size = New System.Drawing.Size(151, 17)
		Me.chkLateralForceUnitInstalled.TabIndex = 145
		Me.chkLateralForceUnitInstalled.Tag = "1603"
		Me.chkLateralForceUnitInstalled.Text = "Scratch tester installed"
		Me.ToolTip1.SetToolTip(Me.chkLateralForceUnitInstalled, "Verifies that scratch tester is installed")
		Me.chkLateralForceUnitInstalled.UseVisualStyleBackColor = False
		Me.txtADCRange.AcceptsReturn = True
		Me.txtADCRange.BackColor = System.Drawing.SystemColors.Window
		Me.txtADCRange.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtADCRange.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtADCRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtADCRange.Location = New System.Drawing.Point(84, 75)
		Me.txtADCRange.MaxLength = 0
		Me.txtADCRange.Name = "txtADCRange"
		Me.txtADCRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtADCRange.Size = New System.Drawing.Size(41, 20)
		Me.txtADCRange.TabIndex = 154
		Me.txtADCRange.Tag = "156"
		Me.ToolTip1.SetToolTip(Me.txtADCRange, "User ADC channel range")
		Me.txtADCCalFactorA.AcceptsReturn = True
		Me.txtADCCalFactorA.BackColor = System.Drawing.SystemColors.Window
		Me.txtADCCalFactorA.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtADCCalFactorA.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtADCCalFactorA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtADCCalFactorA.Location = New System.Drawing.Point(84, 50)
		Me.txtADCCalFactorA.MaxLength = 0
		Me.txtADCCalFactorA.Name = "txtADCCalFactorA"
		Me.txtADCCalFactorA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtADCCalFactorA.Size = New System.Drawing.Size(41, 20)
		Me.txtADCCalFactorA.TabIndex = 152
		Me.txtADCCalFactorA.Tag = "155"
		Me.ToolTip1.SetToolTip(Me.txtADCCalFactorA, "User ADC channel calibration factor")
		Me.txtADCChannelFine.AcceptsReturn = True
		Me.txtADCChannelFine.BackColor = System.Drawing.SystemColors.Window
		Me.txtADCChannelFine.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtADCChannelFine.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtADCChannelFine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtADCChannelFine.Location = New System.Drawing.Point(84, 25)
		Me.txtADCChannelFine.MaxLength = 0
		Me.txtADCChannelFine.Name = "txtADCChannelFine"
		Me.txtADCChannelFine.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtADCChannelFine.Size = New System.Drawing.Size(34, 20)
		Me.txtADCChannelFine.TabIndex = 151
		Me.txtADCChannelFine.Tag = "154"
		Me.ToolTip1.SetToolTip(Me.txtADCChannelFine, "User ADC channel ")
		Me.chkSecurity.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chkSecurity.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSecurity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSecurity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSecurity.Location = New System.Drawing.Point(6, 380)
		Me.chkSecurity.Name = "chkSecurity"
		Me.chkSecurity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSecurity.Size = New System.Drawing.Size(137, 18)
		Me.chkSecurity.TabIndex = 19
		Me.chkSecurity.Tag = "1242"
		Me.chkSecurity.Text = "Security"
		Me.ToolTip1.SetToolTip(Me.chkSecurity, "Warning, if checked, then local Administrator only has access to Setup")
		Me.chkSecurity.UseVisualStyleBackColor = False
		Me.chkInstrumentAutoAnalyse.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chkInstrumentAutoAnalyse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInstrumentAutoAnalyse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInstrumentAutoAnalyse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInstrumentAutoAnalyse.Location = New System.Drawing.Point(10, 47)
		Me.chkInstrumentAutoAnalyse.Name = "chkInstrumentAutoAnalyse"
		Me.chkInstrumentAutoAnalyse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInstrumentAutoAnalyse.Size = New System.Drawing.Size(137, 18)
		Me.chkInstrumentAutoAnalyse.TabIndex = 16
		Me.chkInstrumentAutoAnalyse.Text = "Auto Analyse"
		Me.ToolTip1.SetToolTip(Me.chkInstrumentAutoAnalyse, "Automatically analyses and optimises calculations")
		Me.chkInstrumentAutoAnalyse.UseVisualStyleBackColor = False
		Me.chkInstrumentAdvancedUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chkInstrumentAdvancedUser.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInstrumentAdvancedUser.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInstrumentAdvancedUser.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInstrumentAdvancedUser.Location = New System.Drawing.Point(6, 399)
		Me.chkInstrumentAdvancedUser.Name = "chkInstrumentAdvancedUser"
		Me.chkInstrumentAdvancedUser.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInstrumentAdvancedUser.Size = New System.Drawing.Size(137, 18)
		Me.chkInstrumentAdvancedUser.TabIndex = 20
		Me.chkInstrumentAdvancedUser.Text = "Advanced user"
		Me.ToolTip1.SetToolTip(Me.chkInstrumentAdvancedUser, "Shows all available program options")
		Me.chkInstrumentAdvancedUser.UseVisualStyleBackColor = False
		Me.chkInstrumentHardwareFitted.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chkInstrumentHardwareFitted.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInstrumentHardwareFitted.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInstrumentHardwareFitted.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInstrumentHardwareFitted.Location = New System.Drawing.Point(6, 342)
		Me.chkInstrumentHardwareFitted.Name = "chkInstrumentHardwareFitted"
		Me.chkInstrumentHardwareFitted.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInstrumentHardwareFitted.Size = New System.Drawing.Size(137, 18)
		Me.chkInstrumentHardwareFitted.TabIndex = 17
		Me.chkInstrumentHardwareFitted.Tag = "1242"
		Me.chkInstrumentHardwareFitted.Text = "Hardware installed"
		Me.ToolTip1.SetToolTip(Me.chkInstrumentHardwareFitted, "Check here to enable operation of interface cards")
		Me.chkInstrumentHardwareFitted.UseVisualStyleBackColor = False
		Me.txtCustomerNumber.AcceptsReturn = True
		Me.txtCustomerNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtCustomerNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCustomerNumber.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCustomerNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtCustomerNumber.Location = New System.Drawing.Point(409, 15)
		Me.txtCustomerNumber.MaxLength = 0
		Me.txtCustomerNumber.Name = "txtCustomerNumber"
		Me.txtCustomerNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCustomerNumber.Size = New System.Drawing.Size(49, 20)
		Me.txtCustomerNumber.TabIndex = 10
		Me.txtCustomerNumber.Tag = "1622"
		Me.ToolTip1.SetToolTip(Me.txtCustomerNumber, "Special code for backwards compatibility")
		Me.txtInstrumentOwner.AcceptsReturn = True
		Me.txtInstrumentOwner.BackColor = System.Drawing.SystemColors.Window
		Me.txtInstrumentOwner.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtInstrumentOwner.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtInstrumentOwner.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtInstrumentOwner.Location = New System.Drawing.Point(97, 15)
		Me.txtInstrumentOwner.MaxLength = 0
		Me.txtInstrumentOwner.Name = "txtInstrumentOwner"
		Me.txtInstrumentOwner.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtInstrumentOwner.Size = New System.Drawing.Size(274, 20)
		Me.txtInstrumentOwner.TabIndex = 9
		Me.txtInstrumentOwner.Tag = "8"
		Me.ToolTip1.SetToolTip(Me.txtInstrumentOwner, "Name of instrument owner")
		Me.txtSoftwareDataFolder.AcceptsReturn = True
		Me.txtSoftwareDataFolder.BackColor = System.Drawing.SystemColors.Window
		Me.txtSoftwareDataFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSoftwareDataFolder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSoftwareDataFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSoftwareDataFolder.Location = New System.Drawing.Point(97, 18)
		Me.txtSoftwareDataFolder.MaxLength = 0
		Me.txtSoftwareDataFolder.Name = "txtSoftwareDataFolder"
		Me.txtSoftwareDataFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSoftwareDataFolder.Size = New System.Drawing.Size(327, 20)
		Me.txtSoftwareDataFolder.TabIndex = 11
		Me.txtSoftwareDataFolder.Tag = "9"
		Me.ToolTip1.SetToolTip(Me.txtSoftwareDataFolder, "Full path name for default data file folder")
		Me.txtStabilityForce.AcceptsReturn = True
		Me.txtStabilityForce.BackColor = System.Drawing.SystemColors.Window
		Me.txtStabilityForce.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStabilityForce.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStabilityForce.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStabilityForce.Location = New System.Drawing.Point(170, 16)
		Me.txtStabilityForce.MaxLength = 0
		Me.txtStabilityForce.Name = "txtStabilityForce"
		Me.txtStabilityForce.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStabilityForce.Size = New System.Drawing.Size(49, 20)
		Me.txtStabilityForce.TabIndex = 12
		Me.txtStabilityForce.Tag = "14"
		Me.ToolTip1.SetToolTip(Me.txtStabilityForce, "Default minimum initial contact force")
		Me.txtContactBufferAdjustmentFactor.AcceptsReturn = True
		Me.txtContactBufferAdjustmentFactor.BackColor = System.Drawing.SystemColors.Window
		Me.txtContactBufferAdjustmentFactor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtContactBufferAdjustmentFactor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtContactBufferAdjustmentFactor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtContactBufferAdjustmentFactor.Location = New System.Drawing.Point(170, 38)
		Me.txtContactBufferAdjustmentFactor.MaxLength = 0
		Me.txtContactBufferAdjustmentFactor.Name = "txtContactBufferAdjustmentFactor"
		Me.txtContactBufferAdjustmentFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtContactBufferAdjustmentFactor.Size = New System.Drawing.Size(49, 20)
		Me.txtContactBufferAdjustmentFactor.TabIndex = 13
		Me.txtContactBufferAdjustmentFactor.Tag = "18"
		Me.ToolTip1.SetToolTip(Me.txtContactBufferAdjustmentFactor, "Time to wait (sec) before taking force and displacement readings during static te" & _
				"st")
		Me.txtForceChannelRangeMultiplierB.AcceptsReturn = True
		Me.txtForceChannelRangeMultiplierB.BackColor = System.Drawing.SystemColors.Window
		Me.txtForceChannelRangeMultiplierB.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtForceChannelRangeMultiplierB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtForceChannelRangeMultiplierB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtForceChannelRangeMultiplierB.Location = New System.Drawing.Point(151, 247)
		Me.txtForceChannelRangeMultiplierB.MaxLength = 0
		Me.txtForceChannelRangeMultiplierB.Name = "txtForceChannelRangeMultiplierB"
		Me.txtForceChannelRangeMultiplierB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtForceChannelRangeMultiplierB.Size = New System.Drawing.Size(41, 20)
		Me.txtForceChannelRangeMultiplierB.TabIndex = 32
		Me.txtForceChannelRangeMultiplierB.Tag = "29"
		Me.ToolTip1.SetToolTip(Me.txtForceChannelRangeMultiplierB, "Calibration factor Range A")
		Me.txtForceChannelAmpGain.AcceptsReturn = True
		Me.txtForceChannelAmpGain.BackColor = System.Drawing.SystemColors.Window
		Me.txtForceChannelAmpGain.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtForceChannelAmpGain.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtForceChannelAmpGain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtForceChannelAmpGain.Location = New System.Drawing.Point(57, 247)
		Me.txtForceChannelAmpGain.MaxLength = 0
		Me.txtForceChannelAmpGain.Name = "txtForceChannelAmpGain"
		Me.txtForceChannelAmpGain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtForceChannelAmpGain.Size = New System.Drawing.Size(41, 20)
		Me.txtForceChannelAmpGain.TabIndex = 31
		Me.txtForceChannelAmpGain.Tag = "29"
		Me.ToolTip1.SetToolTip(Me.txtForceChannelAmpGain, "Calibration factor Range A")
		Me.txtForceCalFactorC.AcceptsReturn = True
		Me.txtForceCalFactorC.BackColor = System.Drawing.SystemColors.Window
		Me.txtForceCalFactorC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtForceCalFactorC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtForceCalFactorC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtForceCalFactorC.Location = New System.Drawing.Point(59, 198)
		Me.txtForceCalFactorC.MaxLength = 0
		Me.txtForceCalFactorC.Name = "txtForceCalFactorC"
		Me.txtForceCalFactorC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtForceCalFactorC.Size = New System.Drawing.Size(41, 20)
		Me.txtForceCalFactorC.TabIndex = 28
		Me.txtForceCalFactorC.Tag = "30"
		Me.ToolTip1.SetToolTip(Me.txtForceCalFactorC, "Calibration factor Range C")
		Me.txtForceCalFactorA.AcceptsReturn = True
		Me.txtForceCalFactorA.BackColor = System.Drawing.SystemColors.Window
		Me.txtForceCalFactorA.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtForceCalFactorA.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtForceCalFactorA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtForceCalFactorA.Location = New System.Drawing.Point(61, 153)
		Me.txtForceCalFactorA.MaxLength = 0
		Me.txtForceCalFactorA.Name = "txtForceCalFactorA"
		Me.txtForceCalFactorA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtForceCalFactorA.Size = New System.Drawing.Size(41, 20)
		Me.txtForceCalFactorA.TabIndex = 26
		Me.txtForceCalFactorA.Tag = "29"
		Me.ToolTip1.SetToolTip(Me.txtForceCalFactorA, "Calibration factor Range A")
		Me.txtForceCalFactorB.AcceptsReturn = True
		Me.txtForceCalFactorB.BackColor = System.Drawing.SystemColors.Window
		Me.txtForceCalFactorB.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtForceCalFactorB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtForceCalFactorB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtForceCalFactorB.Location = New System.Drawing.Point(114, 153)
		Me.txtForceCalFactorB.MaxLength = 0
		Me.txtForceCalFactorB.Name = "txtForceCalFactorB"
		Me.txtForceCalFactorB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtForceCalFactorB.Size = New System.Drawing.Size(41, 20)
		Me.txtForceCalFactorB.TabIndex = 27
		Me.txtForceCalFactorB.Tag = "30"
		Me.ToolTip1.SetToolTip(Me.txtForceCalFactorB, "Calibration factor Range B")
		Me.txtForceSensorIdent.AcceptsReturn = True
		Me.txtForceSensorIdent.BackColor = System.Drawing.SystemColors.Window
		Me.txtForceSensorIdent.Cursor = System.Windows.Forms.Cursors.IBeam
	End Sub
#End Region 
End Class
