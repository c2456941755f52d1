Partial Class frmStatic
	Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatic))
        Me.ToolTip1.SetToolTip(Me.txtWearOffset, "Orthogonal offset after pass for multiple passes")
        Me.txtWearPasses.AcceptsReturn = True
        Me.txtWearPasses.BackColor = System.Drawing.SystemColors.Window
        Me.txtWearPasses.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWearPasses.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWearPasses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWearPasses.Location = New System.Drawing.Point(85, 63)
        Me.txtWearPasses.MaxLength = 0
        Me.txtWearPasses.Name = "txtWearPasses"
        Me.txtWearPasses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWearPasses.Size = New System.Drawing.Size(41, 20)
        Me.txtWearPasses.TabIndex = 99
        Me.txtWearPasses.Tag = "64"
        Me.ToolTip1.SetToolTip(Me.txtWearPasses, "Number of passes")
        Me.txtWearTraverse.AcceptsReturn = True
        Me.txtWearTraverse.BackColor = System.Drawing.SystemColors.Window
        Me.txtWearTraverse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWearTraverse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWearTraverse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWearTraverse.Location = New System.Drawing.Point(85, 39)
        Me.txtWearTraverse.MaxLength = 0
        Me.txtWearTraverse.Name = "txtWearTraverse"
        Me.txtWearTraverse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWearTraverse.Size = New System.Drawing.Size(41, 20)
        Me.txtWearTraverse.TabIndex = 98
        Me.txtWearTraverse.Tag = "64"
        Me.ToolTip1.SetToolTip(Me.txtWearTraverse, "Maximum traverse for PZT Wear track")
        Me.txtWearVelocity.AcceptsReturn = True
        Me.txtWearVelocity.BackColor = System.Drawing.SystemColors.Window
        Me.txtWearVelocity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWearVelocity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWearVelocity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWearVelocity.Location = New System.Drawing.Point(85, 15)
        Me.txtWearVelocity.MaxLength = 0
        Me.txtWearVelocity.Name = "txtWearVelocity"
        Me.txtWearVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWearVelocity.Size = New System.Drawing.Size(41, 20)
        Me.txtWearVelocity.TabIndex = 97
        Me.txtWearVelocity.Tag = "63"
        Me.ToolTip1.SetToolTip(Me.txtWearVelocity, "Stage velocity for PZT wear test")
        Me.chkWearEnable.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkWearEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWearEnable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWearEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWearEnable.Location = New System.Drawing.Point(6, 119)
        Me.chkWearEnable.Name = "chkWearEnable"
        Me.chkWearEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWearEnable.Size = New System.Drawing.Size(126, 17)
        Me.chkWearEnable.TabIndex = 101
        Me.chkWearEnable.Tag = "1339"
        Me.chkWearEnable.Text = "Enable Wear Test"
        Me.ToolTip1.SetToolTip(Me.chkWearEnable, "Enable PZT stage movement for a wear test")
        Me.chkWearEnable.UseVisualStyleBackColor = False
        Me.chkAcquisitionAEEnable.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkAcquisitionAEEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAcquisitionAEEnable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcquisitionAEEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAcquisitionAEEnable.Location = New System.Drawing.Point(5, 20)
        Me.chkAcquisitionAEEnable.Name = "chkAcquisitionAEEnable"
        Me.chkAcquisitionAEEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAcquisitionAEEnable.Size = New System.Drawing.Size(126, 17)
        Me.chkAcquisitionAEEnable.TabIndex = 102
        Me.chkAcquisitionAEEnable.Tag = "1339"
        Me.chkAcquisitionAEEnable.Text = "Enable AE counter"
        Me.ToolTip1.SetToolTip(Me.chkAcquisitionAEEnable, "Enable accumulation of AE counts")
        Me.chkAcquisitionAEEnable.UseVisualStyleBackColor = False
        Me.chkAcquisitionAIEnable.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkAcquisitionAIEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAcquisitionAIEnable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcquisitionAIEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAcquisitionAIEnable.Location = New System.Drawing.Point(5, 40)
        Me.chkAcquisitionAIEnable.Name = "chkAcquisitionAIEnable"
        Me.chkAcquisitionAIEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAcquisitionAIEnable.Size = New System.Drawing.Size(126, 17)
        Me.chkAcquisitionAIEnable.TabIndex = 103
        Me.chkAcquisitionAIEnable.Tag = "1339"
        Me.chkAcquisitionAIEnable.Text = "Enable Analog Input"
        Me.ToolTip1.SetToolTip(Me.chkAcquisitionAIEnable, "Enable Analog Input")
        Me.chkAcquisitionAIEnable.UseVisualStyleBackColor = False
        Me.chkAcquisitionTempEnable.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkAcquisitionTempEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAcquisitionTempEnable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcquisitionTempEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAcquisitionTempEnable.Location = New System.Drawing.Point(5, 60)
        Me.chkAcquisitionTempEnable.Name = "chkAcquisitionTempEnable"
        Me.chkAcquisitionTempEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAcquisitionTempEnable.Size = New System.Drawing.Size(126, 17)
        Me.chkAcquisitionTempEnable.TabIndex = 104
        Me.chkAcquisitionTempEnable.Tag = "1339"
        Me.chkAcquisitionTempEnable.Text = "Enable Temperature "
        Me.ToolTip1.SetToolTip(Me.chkAcquisitionTempEnable, "Enable Temperature Input")
        Me.chkAcquisitionTempEnable.UseVisualStyleBackColor = False
        Me.cmdCalcIndent.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCalcIndent.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCalcIndent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalcIndent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalcIndent.Image = CType(resources.GetObject("cmdCalcIndent.Image"), System.Drawing.Image)
        Me.cmdCalcIndent.Location = New System.Drawing.Point(6, 314)
        Me.cmdCalcIndent.Name = "cmdCalcIndent"
        Me.cmdCalcIndent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalcIndent.Size = New System.Drawing.Size(81, 26)
        Me.cmdCalcIndent.TabIndex = 118
        Me.cmdCalcIndent.Tag = "964"
        Me.cmdCalcIndent.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCalcIndent, "Calculate theoretical indentation curve")
        Me.cmdCalcIndent.UseVisualStyleBackColor = False
        Me.cmbDReference.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDReference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDReference.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDReference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDReference.Location = New System.Drawing.Point(139, 341)
        Me.cmbDReference.Name = "cmbDReference"
        Me.cmbDReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDReference.Size = New System.Drawing.Size(32, 22)
        Me.cmbDReference.TabIndex = 265
        Me.ToolTip1.SetToolTip(Me.cmbDReference, "Reference position")
        Me.chkPositionAutoScope.AutoSize = True
        Me.chkPositionAutoScope.Location = New System.Drawing.Point(354, 138)
        Me.chkPositionAutoScope.Name = "chkPositionAutoScope"
        Me.chkPositionAutoScope.Size = New System.Drawing.Size(83, 18)
        Me.chkPositionAutoScope.TabIndex = 85
        Me.chkPositionAutoScope.Text = "Auto Scope"
        Me.ToolTip1.SetToolTip(Me.chkPositionAutoScope, "Move to Scope position after test")
        Me.chkPositionAutoScope.UseVisualStyleBackColor = True
        Me.txtPositionZClearance.AcceptsReturn = True
        Me.txtPositionZClearance.BackColor = System.Drawing.SystemColors.Window
        Me.txtPositionZClearance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPositionZClearance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPositionZClearance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPositionZClearance.Location = New System.Drawing.Point(354, 183)
        Me.txtPositionZClearance.MaxLength = 0
        Me.txtPositionZClearance.Name = "txtPositionZClearance"
        Me.txtPositionZClearance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPositionZClearance.Size = New System.Drawing.Size(35, 20)
        Me.txtPositionZClearance.TabIndex = 192
        Me.txtPositionZClearance.Tag = "59"
        Me.ToolTip1.SetToolTip(Me.txtPositionZClearance, "Z Clearance for Autofind")
        Me.fraAcquisition.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraAcquisition.Controls.Add(Me.Label13)
        Me.fraAcquisition.Controls.Add(Me.Label12)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionReference)
        Me.fraAcquisition.Controls.Add(Me.cmbDReference)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionPreloadTime)
        Me.fraAcquisition.Controls.Add(Me.Label7)
        Me.fraAcquisition.Controls.Add(Me.lblEstimatedTimeForTest)
        Me.fraAcquisition.Controls.Add(Me.lblTestFile)
        Me.fraAcquisition.Controls.Add(Me.fraCantilever)
        Me.fraAcquisition.Controls.Add(Me.fraProbe)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionStartDelay)
        Me.fraAcquisition.Controls.Add(Me.chkAcquisitionPreContact)
        Me.fraAcquisition.Controls.Add(Me.cmbFReference)
        Me.fraAcquisition.Controls.Add(Me.lblCurrentIncrement)
        Me.fraAcquisition.Controls.Add(Me.txtIndenterID)
        Me.fraAcquisition.Controls.Add(Me.chkInstrumentAdvancedUser)
        Me.fraAcquisition.Controls.Add(Me.lblETR)
        Me.fraAcquisition.Controls.Add(Me.cmbIndenterType)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionInitialContactForce)
        Me.fraAcquisition.Controls.Add(Me.lblTimeRemaining)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionLoadRateValue)
        Me.fraAcquisition.Controls.Add(Me.cmbAcquisitionLoadRateMethod)
        Me.fraAcquisition.Controls.Add(Me.cmbAcquisitionProgression)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionNumberOfIncrements)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionHoldAtMinimum)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionPointsAtMinimum)
        Me.fraAcquisition.Controls.Add(Me.Label2)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionDelta)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionMaximum)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionPointsAtMaximum)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionHoldAtMaximum)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionPercentUnload)
        Me.fraAcquisition.Controls.Add(Me.chkAcquisitionUnloadOnIncrements)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionNumberOfDecrements)
        Me.fraAcquisition.Controls.Add(Me.txtAreaFunctionFile)
        Me.fraAcquisition.Controls.Add(Me.cmdBrowseAreaFunctionFile)
        Me.fraAcquisition.Controls.Add(Me.fraIndenter)
        Me.fraAcquisition.Controls.Add(Me.fraRheology)
        Me.fraAcquisition.Controls.Add(Me.Label5)
        Me.fraAcquisition.Controls.Add(Me.lblIndenterType)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionStartDelay)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionPreloadTime)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionInitialContactForce)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionPreloadUnits)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionLoadRateMethod)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionLoadRateValue)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionProgression)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionNumberOfIncrements)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionLoadRateUnits)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionHoldAtMinimum)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionPointsAtMinimum)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionDelta)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionMaximum)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionMaximumUnits)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionPointsAtMaximum)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionHoldAtMaximum)
        Me.fraAcquisition.Controls.Add(Me.lblAcqusitionPercentUnload)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionPercentOfMax)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionNumberOfDecrements)
        Me.fraAcquisition.Controls.Add(Me.lblMaxProjected)
        Me.fraAcquisition.Controls.Add(Me.imgIndenter)
        Me.fraAcquisition.Controls.Add(Me.chkDepthRangeHigh)
        Me.fraAcquisition.Controls.Add(Me.chkForceRangeHigh)
        Me.fraAcquisition.Controls.Add(Me.txtAcquisitionScriptFile)
        Me.fraAcquisition.Controls.Add(Me.cmbAcquisitionControlMethod)
        Me.fraAcquisition.Controls.Add(Me.cmdBrowseAcquisitionScriptFile)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionScriptFile)
        Me.fraAcquisition.Controls.Add(Me.lblAcquisitionControlMethod)
        Me.fraAcquisition.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAcquisition.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraAcquisition.Location = New System.Drawing.Point(16, 73)
        Me.fraAcquisition.Name = "fraAcquisition"
        Me.fraAcquisition.Padding = New System.Windows.Forms.Padding(0)
        Me.fraAcquisition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAcquisition.Size = New System.Drawing.Size(470, 414)
        Me.fraAcquisition.TabIndex = 99
        Me.fraAcquisition.TabStop = False
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(137, 325)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(41, 16)
        Me.Label13.TabIndex = 268
        Me.Label13.Tag = "27"
        Me.Label13.Text = "Depth"
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(87, 325)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(41, 16)
        Me.Label12.TabIndex = 267
        Me.Label12.Tag = "27"
        Me.Label12.Text = "Force"
        Me.lblAcquisitionReference.BackColor = System.Drawing.Color.Transparent
        Me.lblAcquisitionReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcquisitionReference.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquisitionReference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAcquisitionReference.Location = New System.Drawing.Point(26, 345)
        Me.lblAcquisitionReference.Name = "lblAcquisitionReference"
        Me.lblAcquisitionReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcquisitionReference.Size = New System.Drawing.Size(58, 16)
        Me.lblAcquisitionReference.TabIndex = 266
        Me.lblAcquisitionReference.Tag = "27"
        Me.lblAcquisitionReference.Text = "Reference"
        Me.txtAcquisitionPreloadTime.Location = New System.Drawing.Point(258, 246)
        Me.txtAcquisitionPreloadTime.Name = "txtAcquisitionPreloadTime"
        Me.txtAcquisitionPreloadTime.Size = New System.Drawing.Size(53, 20)
        Me.txtAcquisitionPreloadTime.TabIndex = 27
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(19, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(116, 16)
        Me.Label7.TabIndex = 206
        Me.Label7.Tag = "815"
        Me.Label7.Text = "Estimated time for test: "
        Me.lblEstimatedTimeForTest.BackColor = System.Drawing.Color.Transparent
        Me.lblEstimatedTimeForTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEstimatedTimeForTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedTimeForTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimatedTimeForTest.Location = New System.Drawing.Point(132, 18)
        Me.lblEstimatedTimeForTest.Name = "lblEstimatedTimeForTest"
        Me.lblEstimatedTimeForTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEstimatedTimeForTest.Size = New System.Drawing.Size(56, 16)
        Me.lblEstimatedTimeForTest.TabIndex = 205
        Me.lblEstimatedTimeForTest.Text = "00:00:00"
        Me.lblTestFile.BackColor = System.Drawing.Color.Transparent
        Me.lblTestFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTestFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTestFile.Location = New System.Drawing.Point(41, 50)
        Me.lblTestFile.Name = "lblTestFile"
        Me.lblTestFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTestFile.Size = New System.Drawing.Size(148, 15)
        Me.lblTestFile.TabIndex = 200
        Me.lblTestFile.Text = "-"
        Me.fraCantilever.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraCantilever.Controls.Add(Me.txtCantileverWidth)
        Me.fraCantilever.Controls.Add(Me.txtCantileverLength)
        Me.fraCantilever.Controls.Add(Me.txtCantileverThickness)
        Me.fraCantilever.Controls.Add(Me.cmbCantileverType)
        Me.fraCantilever.Controls.Add(Me.Label15)
        Me.fraCantilever.Controls.Add(Me.Label23)
        Me.fraCantilever.Controls.Add(Me.Label24)
        Me.fraCantilever.Controls.Add(Me.Label34)
        Me.fraCantilever.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraCantilever.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCantilever.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCantilever.Location = New System.Drawing.Point(23, 164)
        Me.fraCantilever.Name = "fraCantilever"
        Me.fraCantilever.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCantilever.Size = New System.Drawing.Size(155, 83)
        Me.fraCantilever.TabIndex = 239
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(6, 57)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(38, 16)
        Me.Label15.TabIndex = 131
        Me.Label15.Tag = "33"
        Me.Label15.Text = "b (um)"
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(6, 37)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(34, 16)
        Me.Label23.TabIndex = 130
        Me.Label23.Tag = "32"
        Me.Label23.Text = "l (um)"
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(81, 38)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(36, 16)
        Me.Label24.TabIndex = 129
        Me.Label24.Tag = "34"
        Me.Label24.Text = "h (um)"
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(6, 13)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(39, 18)
        Me.Label34.TabIndex = 128
        Me.Label34.Tag = "31"
        Me.Label34.Text = "Type"
        Me.fraProbe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraProbe.Controls.Add(Me.txtProbeGaugeFactorImag)
        Me.fraProbe.Controls.Add(Me.txtProbeGaugeFactorReal)
        Me.fraProbe.Controls.Add(Me.Label17)
        Me.fraProbe.Controls.Add(Me.Label14)
        Me.fraProbe.Controls.Add(Me.lblGaugeFactor)
        Me.fraProbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraProbe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraProbe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraProbe.Location = New System.Drawing.Point(33, 164)
        Me.fraProbe.Name = "fraProbe"
        Me.fraProbe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraProbe.Size = New System.Drawing.Size(83, 73)
        Me.fraProbe.TabIndex = 237
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(3, 49)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(23, 19)
        Me.Label17.TabIndex = 119
        Me.Label17.Tag = "36"
        Me.Label17.Text = "Im"
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(3, 27)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(29, 18)
        Me.Label14.TabIndex = 118
        Me.Label14.Tag = "35"
        Me.Label14.Text = "Re"
        Me.lblGaugeFactor.BackColor = System.Drawing.Color.Transparent
        Me.lblGaugeFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGaugeFactor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGaugeFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGaugeFactor.Location = New System.Drawing.Point(3, 7)
        Me.lblGaugeFactor.Name = "lblGaugeFactor"
        Me.lblGaugeFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGaugeFactor.Size = New System.Drawing.Size(74, 19)
        Me.lblGaugeFactor.TabIndex = 117
        Me.lblGaugeFactor.Tag = "1352"
        Me.lblGaugeFactor.Text = "Gauge factor"
        Me.txtAcquisitionStartDelay.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAcquisitionStartDelay.Location = New System.Drawing.Point(258, 324)
        Me.txtAcquisitionStartDelay.Name = "txtAcquisitionStartDelay"
        Me.txtAcquisitionStartDelay.Size = New System.Drawing.Size(61, 20)
        Me.txtAcquisitionStartDelay.TabIndex = 24
        Me.chkAcquisitionPreContact.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkAcquisitionPreContact.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAcquisitionPreContact.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcquisitionPreContact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAcquisitionPreContact.Location = New System.Drawing.Point(170, 250)
        Me.chkAcquisitionPreContact.Name = "chkAcquisitionPreContact"
        Me.chkAcquisitionPreContact.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAcquisitionPreContact.Size = New System.Drawing.Size(105, 17)
        Me.chkAcquisitionPreContact.TabIndex = 26
        Me.chkAcquisitionPreContact.Text = "Pre-contact"
        Me.chkAcquisitionPreContact.UseVisualStyleBackColor = False
        Me.lblCurrentIncrement.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentIncrement.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentIncrement.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentIncrement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrentIncrement.Location = New System.Drawing.Point(19, 62)
        Me.lblCurrentIncrement.Name = "lblCurrentIncrement"
        Me.lblCurrentIncrement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentIncrement.Size = New System.Drawing.Size(70, 15)
        Me.lblCurrentIncrement.TabIndex = 204
        Me.lblCurrentIncrement.Text = "Indentation"
        Me.txtIndenterID.AcceptsReturn = True
        Me.txtIndenterID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIndenterID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIndenterID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndenterID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIndenterID.Location = New System.Drawing.Point(107, 116)
        Me.txtIndenterID.MaxLength = 0
        Me.txtIndenterID.Name = "txtIndenterID"
        Me.txtIndenterID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIndenterID.Size = New System.Drawing.Size(43, 20)
        Me.txtIndenterID.TabIndex = 10
        Me.txtIndenterID.Tag = "29"
        Me.chkInstrumentAdvancedUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkInstrumentAdvancedUser.Checked = True
        Me.chkInstrumentAdvancedUser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInstrumentAdvancedUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInstrumentAdvancedUser.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInstrumentAdvancedUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInstrumentAdvancedUser.Location = New System.Drawing.Point(258, 380)
        Me.chkInstrumentAdvancedUser.Name = "chkInstrumentAdvancedUser"
        Me.chkInstrumentAdvancedUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInstrumentAdvancedUser.Size = New System.Drawing.Size(127, 30)
        Me.chkInstrumentAdvancedUser.TabIndex = 43
        Me.chkInstrumentAdvancedUser.Text = "Advanced options"
        Me.chkInstrumentAdvancedUser.UseVisualStyleBackColor = False
        Me.lblETR.BackColor = System.Drawing.Color.Transparent
        Me.lblETR.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblETR.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblETR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblETR.Location = New System.Drawing.Point(132, 34)
        Me.lblETR.Name = "lblETR"
        Me.lblETR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblETR.Size = New System.Drawing.Size(61, 17)
        Me.lblETR.TabIndex = 202
        Me.lblETR.Text = "00:00:00"
        Me.lblTimeRemaining.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeRemaining.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeRemaining.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeRemaining.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeRemaining.Location = New System.Drawing.Point(19, 33)
        Me.lblTimeRemaining.Name = "lblTimeRemaining"
        Me.lblTimeRemaining.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeRemaining.Size = New System.Drawing.Size(96, 16)
        Me.lblTimeRemaining.TabIndex = 203
        Me.lblTimeRemaining.Tag = "815"
        Me.lblTimeRemaining.Text = "Time remaining: "
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(19, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(25, 13)
        Me.Label2.TabIndex = 201
        Me.Label2.Text = "File:"
        Me.fraIndenter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraIndenter.Controls.Add(Me.txtIndenter_n)
        Me.fraIndenter.Controls.Add(Me.txtIndenter_B)
        Me.fraIndenter.Controls.Add(Me.txtIndenterPoissonsRatio)
        Me.fraIndenter.Controls.Add(Me.txtIndenterModulus)
        Me.fraIndenter.Controls.Add(Me.txtIndenterAngle)
        Me.fraIndenter.Controls.Add(Me.txtIndenter_Beta)
        Me.fraIndenter.Controls.Add(Me.txtIndenter_Eta)
        Me.fraIndenter.Controls.Add(Me.lblm)
        Me.fraIndenter.Controls.Add(Me.lblIndenter_n)
        Me.fraIndenter.Controls.Add(Me.lblIndenter_B)
        Me.fraIndenter.Controls.Add(Me.lblIndenterPoissonsRatio)
        Me.fraIndenter.Controls.Add(Me.lblIndenterModulus)
        Me.fraIndenter.Controls.Add(Me.lblIndenterUnits)
        Me.fraIndenter.Controls.Add(Me.lblIndenterAngle)
        Me.fraIndenter.Controls.Add(Me.lblIndenter_eta)
        Me.fraIndenter.Controls.Add(Me.lblIndenter_Beta)
        Me.fraIndenter.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraIndenter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraIndenter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraIndenter.Location = New System.Drawing.Point(16, 164)
        Me.fraIndenter.Name = "fraIndenter"
        Me.fraIndenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraIndenter.Size = New System.Drawing.Size(120, 120)
        Me.fraIndenter.TabIndex = 238
        Me.lblm.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblm.Location = New System.Drawing.Point(70, 74)
        Me.lblm.Name = "lblm"
        Me.lblm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblm.Size = New System.Drawing.Size(39, 18)
        Me.lblm.TabIndex = 186
        Me.lblm.Text = "--"
        Me.lblIndenter_n.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenter_n.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenter_n.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndenter_n.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenter_n.Location = New System.Drawing.Point(60, 54)
        Me.lblIndenter_n.Name = "lblIndenter_n"
        Me.lblIndenter_n.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenter_n.Size = New System.Drawing.Size(14, 18)
        Me.lblIndenter_n.TabIndex = 185
        Me.lblIndenter_n.Tag = "42"
        Me.lblIndenter_n.Text = "n"
        Me.lblIndenter_B.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenter_B.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenter_B.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndenter_B.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenter_B.Location = New System.Drawing.Point(60, 34)
        Me.lblIndenter_B.Name = "lblIndenter_B"
        Me.lblIndenter_B.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenter_B.Size = New System.Drawing.Size(14, 18)
        Me.lblIndenter_B.TabIndex = 184
        Me.lblIndenter_B.Tag = "42"
        Me.lblIndenter_B.Text = "B"
        Me.lblIndenterPoissonsRatio.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenterPoissonsRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenterPoissonsRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenterPoissonsRatio.Location = New System.Drawing.Point(3, 98)
        Me.lblIndenterPoissonsRatio.Name = "lblIndenterPoissonsRatio"
        Me.lblIndenterPoissonsRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenterPoissonsRatio.Size = New System.Drawing.Size(10, 15)
        Me.lblIndenterPoissonsRatio.TabIndex = 126
        Me.lblIndenterPoissonsRatio.Tag = "43"
        Me.lblIndenterPoissonsRatio.Text = "n"
        Me.lblIndenterModulus.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenterModulus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenterModulus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndenterModulus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenterModulus.Location = New System.Drawing.Point(3, 75)
        Me.lblIndenterModulus.Name = "lblIndenterModulus"
        Me.lblIndenterModulus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenterModulus.Size = New System.Drawing.Size(14, 18)
        Me.lblIndenterModulus.TabIndex = 125
        Me.lblIndenterModulus.Tag = "42"
        Me.lblIndenterModulus.Text = "E"
        Me.lblIndenterUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenterUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndenterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenterUnits.Location = New System.Drawing.Point(94, 10)
        Me.lblIndenterUnits.Name = "lblIndenterUnits"
        Me.lblIndenterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenterUnits.Size = New System.Drawing.Size(29, 16)
        Me.lblIndenterUnits.TabIndex = 124
        Me.lblIndenterUnits.Text = "deg "
        Me.lblIndenterAngle.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenterAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenterAngle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndenterAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenterAngle.Location = New System.Drawing.Point(3, 12)
        Me.lblIndenterAngle.Name = "lblIndenterAngle"
        Me.lblIndenterAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenterAngle.Size = New System.Drawing.Size(44, 16)
        Me.lblIndenterAngle.TabIndex = 123
        Me.lblIndenterAngle.Tag = "39"
        Me.lblIndenterAngle.Text = "Radius"
        Me.lblIndenter_eta.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenter_eta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenter_eta.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblIndenter_eta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenter_eta.Location = New System.Drawing.Point(3, 33)
        Me.lblIndenter_eta.Name = "lblIndenter_eta"
        Me.lblIndenter_eta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenter_eta.Size = New System.Drawing.Size(11, 17)
        Me.lblIndenter_eta.TabIndex = 122
        Me.lblIndenter_eta.Tag = "40"
        Me.lblIndenter_eta.Text = "e"
        Me.lblIndenter_Beta.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenter_Beta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenter_Beta.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblIndenter_Beta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenter_Beta.Location = New System.Drawing.Point(3, 54)
        Me.lblIndenter_Beta.Name = "lblIndenter_Beta"
        Me.lblIndenter_Beta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenter_Beta.Size = New System.Drawing.Size(10, 17)
        Me.lblIndenter_Beta.TabIndex = 121
        Me.lblIndenter_Beta.Tag = "41"
        Me.lblIndenter_Beta.Text = "b"
        Me.fraRheology.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraRheology.Controls.Add(Me.txtPlateGap)
        Me.fraRheology.Controls.Add(Me.txtPlateDiameter)
        Me.fraRheology.Controls.Add(Me.Label11)
        Me.fraRheology.Controls.Add(Me.Label3)
        Me.fraRheology.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraRheology.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraRheology.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRheology.Location = New System.Drawing.Point(41, 164)
        Me.fraRheology.Name = "fraRheology"
        Me.fraRheology.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRheology.Size = New System.Drawing.Size(140, 64)
        Me.fraRheology.TabIndex = 240
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(6, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(58, 16)
        Me.Label11.TabIndex = 134
        Me.Label11.Tag = "38"
        Me.Label11.Text = "Gap(um)"
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(6, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(68, 20)
        Me.Label3.TabIndex = 133
        Me.Label3.Tag = "37"
        Me.Label3.Text = "Radius(mm)"
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(107, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(33, 16)
        Me.Label5.TabIndex = 262
        Me.Label5.Tag = "29"
        Me.Label5.Text = "Code"
        Me.lblIndenterType.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenterType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenterType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndenterType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenterType.Location = New System.Drawing.Point(18, 99)
        Me.lblIndenterType.Name = "lblIndenterType"
        Me.lblIndenterType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenterType.Size = New System.Drawing.Size(50, 17)
        Me.lblIndenterType.TabIndex = 261
        Me.lblIndenterType.Tag = "28"
        Me.lblIndenterType.Text = "Indenter"
        Me.lblAcquisitionStartDelay.BackColor = System.Drawing.Color.Transparent
        Me.lblAcquisitionStartDelay.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcquisitionStartDelay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquisitionStartDelay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAcquisitionStartDelay.Location = New System.Drawing.Point(258, 295)
        Me.lblAcquisitionStartDelay.Name = "lblAcquisitionStartDelay"
        Me.lblAcquisitionStartDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcquisitionStartDelay.Size = New System.Drawing.Size(73, 29)
        Me.lblAcquisitionStartDelay.TabIndex = 260
        Me.lblAcquisitionStartDelay.Tag = "67"
        Me.lblAcquisitionStartDelay.Text = "Start delay (hh:mm:ss)"
        Me.lblAcquisitionPreloadTime.BackColor = System.Drawing.Color.Transparent
        Me.lblAcquisitionPreloadTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcquisitionPreloadTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquisitionPreloadTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAcquisitionPreloadTime.Location = New System.Drawing.Point(315, 239)
        Me.lblAcquisitionPreloadTime.Name = "lblAcquisitionPreloadTime"
        Me.lblAcquisitionPreloadTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcquisitionPreloadTime.Size = New System.Drawing.Size(59, 37)
        Me.lblAcquisitionPreloadTime.TabIndex = 259
        Me.lblAcquisitionPreloadTime.Tag = "69"
        Me.lblAcquisitionPreloadTime.Text = "Hold (hh:mm:ss)"
        Me.lblAcquisitionInitialContactForce.BackColor = System.Drawing.Color.Transparent
        Me.lblAcquisitionInitialContactForce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcquisitionInitialContactForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquisitionInitialContactForce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAcquisitionInitialContactForce.Location = New System.Drawing.Point(178, 273)
        Me.lblAcquisitionInitialContactForce.Name = "lblAcquisitionInitialContactForce"
        Me.lblAcquisitionInitialContactForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcquisitionInitialContactForce.Size = New System.Drawing.Size(76, 19)
        Me.lblAcquisitionInitialContactForce.TabIndex = 258
        Me.lblAcquisitionInitialContactForce.Tag = "68"
        Me.lblAcquisitionInitialContactForce.Text = "Initial contact"
        Me.lblAcquisitionPreloadUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblAcquisitionPreloadUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcquisitionPreloadUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquisitionPreloadUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAcquisitionPreloadUnits.Location = New System.Drawing.Point(301, 276)
        Me.lblAcquisitionPreloadUnits.Name = "lblAcquisitionPreloadUnits"
        Me.lblAcquisitionPreloadUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcquisitionPreloadUnits.Size = New System.Drawing.Size(35, 17)
        Me.lblAcquisitionPreloadUnits.TabIndex = 257
        Me.lblAcquisitionPreloadUnits.Text = "mN"
        Me.lblAcquisitionLoadRateMethod.BackColor = System.Drawing.Color.Transparent
        Me.lblAcquisitionLoadRateMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcquisitionLoadRateMethod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquisitionLoadRateMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAcquisitionLoadRateMethod.Location = New System.Drawing.Point(258, 175)
        Me.lblAcquisitionLoadRateMethod.Name = "lblAcquisitionLoadRateMethod"
        Me.lblAcquisitionLoadRateMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcquisitionLoadRateMethod.Size = New System.Drawing.Size(56, 19)
        Me.lblAcquisitionLoadRateMethod.TabIndex = 256
        Me.lblAcquisitionLoadRateMethod.Tag = "70"
        Me.lblAcquisitionLoadRateMethod.Text = "Load rate"
        Me.lblAcquisitionLoadRateValue.BackColor = System.Drawing.Color.Transparent
        Me.lblAcquisitionLoadRateValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcquisitionLoadRateValue.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquisitionLoadRateValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAcquisitionLoadRateValue.Location = New System.Drawing.Point(229, 215)
        Me.lblAcquisitionLoadRateValue.Name = "lblAcquisitionLoadRateValue"
        Me.lblAcquisitionLoadRateValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcquisitionLoadRateValue.Size = New System.Drawing.Size(31, 16)
        Me.lblAcquisitionLoadRateValue.TabIndex = 255
        Me.lblAcquisitionLoadRateValue.Tag = "71"
        Me.lblAcquisitionLoadRateValue.Text = "Rate"
        Me.lblAcquisitionProgression.BackColor = System.Drawing.Color.Transparent
        Me.lblAcquisitionProgression.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcquisitionProgression.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquisitionProgression.ForeColor = System.Drawing.Color.Black
        Me.lblAcquisitionProgression.Location = New System.Drawing.Point(258, 90)
		
	End Sub
End Class
