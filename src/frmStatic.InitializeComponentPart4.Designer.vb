Partial Class frmStatic
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatic))
		Me.lblAcquisitionProgression.Name = "lblAcquisitionProgression"
		Me.lblAcquisitionProgression.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionProgression.Size = New System.Drawing.Size(72, 18)
		Me.lblAcquisitionProgression.TabIndex = 254
		Me.lblAcquisitionProgression.Tag = "73"
		Me.lblAcquisitionProgression.Text = "Progression"
		Me.lblAcquisitionNumberOfIncrements.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionNumberOfIncrements.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionNumberOfIncrements.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionNumberOfIncrements.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAcquisitionNumberOfIncrements.Location = New System.Drawing.Point(260, 140)
		Me.lblAcquisitionNumberOfIncrements.Name = "lblAcquisitionNumberOfIncrements"
		Me.lblAcquisitionNumberOfIncrements.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionNumberOfIncrements.Size = New System.Drawing.Size(61, 28)
		Me.lblAcquisitionNumberOfIncrements.TabIndex = 253
		Me.lblAcquisitionNumberOfIncrements.Tag = "74"
		Me.lblAcquisitionNumberOfIncrements.Text = "No. increments"
		Me.lblAcquisitionLoadRateUnits.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionLoadRateUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionLoadRateUnits.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionLoadRateUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcquisitionLoadRateUnits.Location = New System.Drawing.Point(303, 215)
		Me.lblAcquisitionLoadRateUnits.Name = "lblAcquisitionLoadRateUnits"
		Me.lblAcquisitionLoadRateUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionLoadRateUnits.Size = New System.Drawing.Size(42, 18)
		Me.lblAcquisitionLoadRateUnits.TabIndex = 252
		Me.lblAcquisitionLoadRateUnits.Text = "--"
		Me.lblAcquisitionHoldAtMinimum.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionHoldAtMinimum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionHoldAtMinimum.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionHoldAtMinimum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAcquisitionHoldAtMinimum.Location = New System.Drawing.Point(366, 223)
		Me.lblAcquisitionHoldAtMinimum.Name = "lblAcquisitionHoldAtMinimum"
		Me.lblAcquisitionHoldAtMinimum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionHoldAtMinimum.Size = New System.Drawing.Size(79, 16)
		Me.lblAcquisitionHoldAtMinimum.TabIndex = 251
		Me.lblAcquisitionHoldAtMinimum.Tag = "82"
		Me.lblAcquisitionHoldAtMinimum.Text = "Hold @min (s)"
		Me.lblAcquisitionPointsAtMinimum.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionPointsAtMinimum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionPointsAtMinimum.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionPointsAtMinimum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcquisitionPointsAtMinimum.Location = New System.Drawing.Point(371, 262)
		Me.lblAcquisitionPointsAtMinimum.Name = "lblAcquisitionPointsAtMinimum"
		Me.lblAcquisitionPointsAtMinimum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionPointsAtMinimum.Size = New System.Drawing.Size(65, 16)
		Me.lblAcquisitionPointsAtMinimum.TabIndex = 250
		Me.lblAcquisitionPointsAtMinimum.Tag = "83"
		Me.lblAcquisitionPointsAtMinimum.Text = "Points to log "
		Me.lblAcquisitionDelta.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionDelta.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionDelta.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionDelta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcquisitionDelta.Location = New System.Drawing.Point(264, 70)
		Me.lblAcquisitionDelta.Name = "lblAcquisitionDelta"
		Me.lblAcquisitionDelta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionDelta.Size = New System.Drawing.Size(24, 17)
		Me.lblAcquisitionDelta.TabIndex = 249
		Me.lblAcquisitionDelta.Tag = "76"
		Me.lblAcquisitionDelta.Text = "dP"
		Me.lblAcquisitionMaximum.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionMaximum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionMaximum.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionMaximum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAcquisitionMaximum.Location = New System.Drawing.Point(289, 28)
		Me.lblAcquisitionMaximum.Name = "lblAcquisitionMaximum"
		Me.lblAcquisitionMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionMaximum.Size = New System.Drawing.Size(56, 17)
		Me.lblAcquisitionMaximum.TabIndex = 248
		Me.lblAcquisitionMaximum.Tag = "75"
		Me.lblAcquisitionMaximum.Text = "Maximum "
		Me.lblAcquisitionMaximumUnits.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionMaximumUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionMaximumUnits.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionMaximumUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcquisitionMaximumUnits.Location = New System.Drawing.Point(333, 49)
		Me.lblAcquisitionMaximumUnits.Name = "lblAcquisitionMaximumUnits"
		Me.lblAcquisitionMaximumUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionMaximumUnits.Size = New System.Drawing.Size(25, 18)
		Me.lblAcquisitionMaximumUnits.TabIndex = 247
		Me.lblAcquisitionMaximumUnits.Text = "mN"
		Me.lblAcquisitionPointsAtMaximum.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionPointsAtMaximum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionPointsAtMaximum.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionPointsAtMaximum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcquisitionPointsAtMaximum.Location = New System.Drawing.Point(369, 65)
		Me.lblAcquisitionPointsAtMaximum.Name = "lblAcquisitionPointsAtMaximum"
		Me.lblAcquisitionPointsAtMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionPointsAtMaximum.Size = New System.Drawing.Size(67, 16)
		Me.lblAcquisitionPointsAtMaximum.TabIndex = 246
		Me.lblAcquisitionPointsAtMaximum.Tag = "78"
		Me.lblAcquisitionPointsAtMaximum.Text = "Points to log "
		Me.lblAcquisitionHoldAtMaximum.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionHoldAtMaximum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionHoldAtMaximum.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionHoldAtMaximum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAcquisitionHoldAtMaximum.Location = New System.Drawing.Point(369, 28)
		Me.lblAcquisitionHoldAtMaximum.Name = "lblAcquisitionHoldAtMaximum"
		Me.lblAcquisitionHoldAtMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionHoldAtMaximum.Size = New System.Drawing.Size(84, 16)
		Me.lblAcquisitionHoldAtMaximum.TabIndex = 245
		Me.lblAcquisitionHoldAtMaximum.Tag = "77"
		Me.lblAcquisitionHoldAtMaximum.Text = "Hold @max (s)"
		Me.lblAcqusitionPercentUnload.BackColor = System.Drawing.Color.Transparent
		Me.lblAcqusitionPercentUnload.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcqusitionPercentUnload.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcqusitionPercentUnload.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcqusitionPercentUnload.Location = New System.Drawing.Point(369, 153)
		Me.lblAcqusitionPercentUnload.Name = "lblAcqusitionPercentUnload"
		Me.lblAcqusitionPercentUnload.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcqusitionPercentUnload.Size = New System.Drawing.Size(69, 17)
		Me.lblAcqusitionPercentUnload.TabIndex = 244
		Me.lblAcqusitionPercentUnload.Tag = "80"
		Me.lblAcqusitionPercentUnload.Text = "Unloading to"
		Me.lblAcquisitionPercentOfMax.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionPercentOfMax.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionPercentOfMax.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionPercentOfMax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcquisitionPercentOfMax.Location = New System.Drawing.Point(396, 169)
		Me.lblAcquisitionPercentOfMax.Name = "lblAcquisitionPercentOfMax"
		Me.lblAcquisitionPercentOfMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionPercentOfMax.Size = New System.Drawing.Size(67, 15)
		Me.lblAcquisitionPercentOfMax.TabIndex = 243
		Me.lblAcquisitionPercentOfMax.Text = "% of max"
		Me.lblAcquisitionNumberOfDecrements.AutoSize = True
		Me.lblAcquisitionNumberOfDecrements.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionNumberOfDecrements.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionNumberOfDecrements.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionNumberOfDecrements.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAcquisitionNumberOfDecrements.Location = New System.Drawing.Point(369, 115)
		Me.lblAcquisitionNumberOfDecrements.Name = "lblAcquisitionNumberOfDecrements"
		Me.lblAcquisitionNumberOfDecrements.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionNumberOfDecrements.Size = New System.Drawing.Size(83, 14)
		Me.lblAcquisitionNumberOfDecrements.TabIndex = 242
		Me.lblAcquisitionNumberOfDecrements.Tag = "79"
		Me.lblAcquisitionNumberOfDecrements.Text = "No. decrements"
		Me.lblMaxProjected.BackColor = System.Drawing.Color.Transparent
		Me.lblMaxProjected.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMaxProjected.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMaxProjected.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMaxProjected.Location = New System.Drawing.Point(236, 50)
		Me.lblMaxProjected.Name = "lblMaxProjected"
		Me.lblMaxProjected.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMaxProjected.Size = New System.Drawing.Size(53, 13)
		Me.lblMaxProjected.TabIndex = 241
		Me.lblMaxProjected.Text = "0 um"
		Me.imgIndenter.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgIndenter.Image = CType(resources.GetObject("imgIndenter.Image"), System.Drawing.Image)
		Me.imgIndenter.Location = New System.Drawing.Point(152, 96)
		Me.imgIndenter.Name = "imgIndenter"
		Me.imgIndenter.Size = New System.Drawing.Size(55, 48)
		Me.imgIndenter.TabIndex = 264
		Me.imgIndenter.TabStop = False
		Me.lblAcquisitionScriptFile.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionScriptFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionScriptFile.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionScriptFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcquisitionScriptFile.Location = New System.Drawing.Point(203, 354)
		Me.lblAcquisitionScriptFile.Name = "lblAcquisitionScriptFile"
		Me.lblAcquisitionScriptFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionScriptFile.Size = New System.Drawing.Size(57, 17)
		Me.lblAcquisitionScriptFile.TabIndex = 159
		Me.lblAcquisitionScriptFile.Tag = "91"
		Me.lblAcquisitionScriptFile.Text = "Script file"
		Me.lblAcquisitionControlMethod.BackColor = System.Drawing.Color.Transparent
		Me.lblAcquisitionControlMethod.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAcquisitionControlMethod.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAcquisitionControlMethod.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAcquisitionControlMethod.Location = New System.Drawing.Point(26, 299)
		Me.lblAcquisitionControlMethod.Name = "lblAcquisitionControlMethod"
		Me.lblAcquisitionControlMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAcquisitionControlMethod.Size = New System.Drawing.Size(41, 16)
		Me.lblAcquisitionControlMethod.TabIndex = 158
		Me.lblAcquisitionControlMethod.Tag = "27"
		Me.lblAcquisitionControlMethod.Text = "Control"
		Me.fraDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.fraDetails.Controls.Add(Me.dtpDetailDate)
		Me.fraDetails.Controls.Add(Me.txtDetailMaterial)
		Me.fraDetails.Controls.Add(Me.fraSpecimen)
		Me.fraDetails.Controls.Add(Me.txtDetailTemperature)
		Me.fraDetails.Controls.Add(Me.txtDetailSpecimenReference)
		Me.fraDetails.Controls.Add(Me.txtDetailTitle)
		Me.fraDetails.Controls.Add(Me.txtDetailProject)
		Me.fraDetails.Controls.Add(Me.txtDetailOperator)
		Me.fraDetails.Controls.Add(Me.txtDetailComments)
		Me.fraDetails.Controls.Add(Me.cmdPrint)
		Me.fraDetails.Controls.Add(Me.lblDetailTemperature)
		Me.fraDetails.Controls.Add(Me.lblDetailSpecimenReference)
		Me.fraDetails.Controls.Add(Me.lblDetailTitle)
		Me.fraDetails.Controls.Add(Me.lblDetailDate)
		Me.fraDetails.Controls.Add(Me.lblDetailMaterial)
		Me.fraDetails.Controls.Add(Me.lblDetailProject)
		Me.fraDetails.Controls.Add(Me.lblDetailOperator)
		Me.fraDetails.Controls.Add(Me.lblDetailComments)
		Me.fraDetails.Controls.Add(Me.Image1)
		Me.fraDetails.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraDetails.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fraDetails.Location = New System.Drawing.Point(16, 71)
		Me.fraDetails.Name = "fraDetails"
		Me.fraDetails.Padding = New System.Windows.Forms.Padding(0)
		Me.fraDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDetails.Size = New System.Drawing.Size(470, 418)
		Me.fraDetails.TabIndex = 98
		Me.fraDetails.TabStop = False
		Me.dtpDetailDate.CalendarMonthBackground = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.dtpDetailDate.CalendarTitleBackColor = System.Drawing.Color.LightSteelBlue
		Me.dtpDetailDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpDetailDate.Location = New System.Drawing.Point(82, 80)
		Me.dtpDetailDate.Name = "dtpDetailDate"
		Me.dtpDetailDate.Size = New System.Drawing.Size(84, 20)
		Me.dtpDetailDate.TabIndex = 45
		Me.txtDetailMaterial.Location = New System.Drawing.Point(81, 149)
		Me.txtDetailMaterial.Name = "txtDetailMaterial"
		Me.txtDetailMaterial.Size = New System.Drawing.Size(149, 20)
		Me.txtDetailMaterial.TabIndex = 48
		Me.fraSpecimen.Controls.Add(Me.Label9)
		Me.fraSpecimen.Controls.Add(Me.Label8)
		Me.fraSpecimen.Controls.Add(Me.Label1)
		Me.fraSpecimen.Controls.Add(Me.lblSpecimenDensity)
		Me.fraSpecimen.Controls.Add(Me.txtSpecimenDensity)
		Me.fraSpecimen.Controls.Add(Me.cmdCalcIndent)
		Me.fraSpecimen.Controls.Add(Me.lblYieldstress)
		Me.fraSpecimen.Controls.Add(Me.txtSpecimenYieldStress)
		Me.fraSpecimen.Controls.Add(Me.lblSpecimenStrainIndex)
		Me.fraSpecimen.Controls.Add(Me.lblSpecimenLossModulus)
		Me.fraSpecimen.Controls.Add(Me.lblSpecimenHardness)
		Me.fraSpecimen.Controls.Add(Me.Label4)
		Me.fraSpecimen.Controls.Add(Me.lblSpecimenElasticModulus)
		Me.fraSpecimen.Controls.Add(Me.txtSpecimenStrainIndex)
		Me.fraSpecimen.Controls.Add(Me.txtSpecimenLossModulus)
		Me.fraSpecimen.Controls.Add(Me.txtSpecimenHardness)
		Me.fraSpecimen.Controls.Add(Me.txtSpecimenPoissonsRatio)
		Me.fraSpecimen.Controls.Add(Me.txtSpecimenElasticModulus)
		Me.fraSpecimen.Controls.Add(Me.lblSpecimenElasticModulusUnits)
		Me.fraSpecimen.Controls.Add(Me.Label25)
		Me.fraSpecimen.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraSpecimen.ForeColor = System.Drawing.SystemColors.MenuText
		Me.fraSpecimen.Location = New System.Drawing.Point(255, 14)
		Me.fraSpecimen.Name = "fraSpecimen"
		Me.fraSpecimen.Size = New System.Drawing.Size(108, 348)
		Me.fraSpecimen.TabIndex = 212
		Me.fraSpecimen.TabStop = False
		Me.fraSpecimen.Text = "Specimen"
		Me.Label9.BackColor = System.Drawing.Color.Transparent
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label9.Location = New System.Drawing.Point(66, 289)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(41, 13)
		Me.Label9.TabIndex = 123
		Me.Label9.Tag = "24"
		Me.Label9.Text = "GPa"
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label8.Location = New System.Drawing.Point(65, 159)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(41, 13)
		Me.Label8.TabIndex = 122
		Me.Label8.Tag = "24"
		Me.Label8.Text = "GPa"
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.Location = New System.Drawing.Point(65, 199)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(41, 13)
		Me.Label1.TabIndex = 121
		Me.Label1.Tag = "24"
		Me.Label1.Text = "kg/m3"
		Me.lblSpecimenDensity.AutoSize = True
		Me.lblSpecimenDensity.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecimenDensity.Location = New System.Drawing.Point(11, 179)
		Me.lblSpecimenDensity.Name = "lblSpecimenDensity"
		Me.lblSpecimenDensity.Size = New System.Drawing.Size(43, 14)
		Me.lblSpecimenDensity.TabIndex = 120
		Me.lblSpecimenDensity.Text = "Density"
		Me.txtSpecimenDensity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecimenDensity.Location = New System.Drawing.Point(15, 196)
		Me.txtSpecimenDensity.Name = "txtSpecimenDensity"
		Me.txtSpecimenDensity.Size = New System.Drawing.Size(48, 20)
		Me.txtSpecimenDensity.TabIndex = 119
		Me.lblYieldstress.AutoSize = True
		Me.lblYieldstress.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblYieldstress.Location = New System.Drawing.Point(12, 268)
		Me.lblYieldstress.Name = "lblYieldstress"
		Me.lblYieldstress.Size = New System.Drawing.Size(65, 14)
		Me.lblYieldstress.TabIndex = 117
		Me.lblYieldstress.Text = "Yield stress"
		Me.txtSpecimenYieldStress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecimenYieldStress.Location = New System.Drawing.Point(15, 285)
		Me.txtSpecimenYieldStress.Name = "txtSpecimenYieldStress"
		Me.txtSpecimenYieldStress.Size = New System.Drawing.Size(48, 20)
		Me.txtSpecimenYieldStress.TabIndex = 58
		Me.lblSpecimenStrainIndex.AutoSize = True
		Me.lblSpecimenStrainIndex.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecimenStrainIndex.Location = New System.Drawing.Point(12, 223)
		Me.lblSpecimenStrainIndex.Name = "lblSpecimenStrainIndex"
		Me.lblSpecimenStrainIndex.Size = New System.Drawing.Size(64, 14)
		Me.lblSpecimenStrainIndex.TabIndex = 115
		Me.lblSpecimenStrainIndex.Text = "Strain index"
		Me.lblSpecimenLossModulus.AutoSize = True
		Me.lblSpecimenLossModulus.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecimenLossModulus.Location = New System.Drawing.Point(12, 140)
		Me.lblSpecimenLossModulus.Name = "lblSpecimenLossModulus"
		Me.lblSpecimenLossModulus.Size = New System.Drawing.Size(74, 14)
		Me.lblSpecimenLossModulus.TabIndex = 114
		Me.lblSpecimenLossModulus.Text = "Loss modulus"
		Me.lblSpecimenHardness.AutoSize = True
		Me.lblSpecimenHardness.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecimenHardness.Location = New System.Drawing.Point(12, 100)
		Me.lblSpecimenHardness.Name = "lblSpecimenHardness"
		Me.lblSpecimenHardness.Size = New System.Drawing.Size(54, 14)
		Me.lblSpecimenHardness.TabIndex = 113
		Me.lblSpecimenHardness.Text = "Hardness"
		Me.Label4.AutoSize = True
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(12, 60)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(75, 14)
		Me.Label4.TabIndex = 112
		Me.Label4.Text = "Poissons ratio"
		Me.lblSpecimenElasticModulus.AutoSize = True
		Me.lblSpecimenElasticModulus.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecimenElasticModulus.Location = New System.Drawing.Point(12, 20)
		Me.lblSpecimenElasticModulus.Name = "lblSpecimenElasticModulus"
		Me.lblSpecimenElasticModulus.Size = New System.Drawing.Size(81, 14)
		Me.lblSpecimenElasticModulus.TabIndex = 111
		Me.lblSpecimenElasticModulus.Text = "Elastic modulus"
		Me.txtSpecimenStrainIndex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecimenStrainIndex.Location = New System.Drawing.Point(15, 238)
		Me.txtSpecimenStrainIndex.Name = "txtSpecimenStrainIndex"
		Me.txtSpecimenStrainIndex.Size = New System.Drawing.Size(48, 20)
		Me.txtSpecimenStrainIndex.TabIndex = 57
		Me.txtSpecimenLossModulus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecimenLossModulus.Location = New System.Drawing.Point(15, 155)
		Me.txtSpecimenLossModulus.Name = "txtSpecimenLossModulus"
		Me.txtSpecimenLossModulus.Size = New System.Drawing.Size(48, 20)
		Me.txtSpecimenLossModulus.TabIndex = 56
		Me.txtSpecimenHardness.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecimenHardness.Location = New System.Drawing.Point(15, 115)
		Me.txtSpecimenHardness.Name = "txtSpecimenHardness"
		Me.txtSpecimenHardness.Size = New System.Drawing.Size(48, 20)
		Me.txtSpecimenHardness.TabIndex = 55
		Me.txtSpecimenPoissonsRatio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtSpecimenPoissonsRatio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecimenPoissonsRatio.Location = New System.Drawing.Point(15, 75)
		Me.txtSpecimenPoissonsRatio.Name = "txtSpecimenPoissonsRatio"
		Me.txtSpecimenPoissonsRatio.Size = New System.Drawing.Size(35, 20)
		Me.txtSpecimenPoissonsRatio.TabIndex = 54
		Me.txtSpecimenElasticModulus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecimenElasticModulus.Location = New System.Drawing.Point(15, 35)
		Me.txtSpecimenElasticModulus.Name = "txtSpecimenElasticModulus"
		Me.txtSpecimenElasticModulus.Size = New System.Drawing.Size(48, 20)
		Me.txtSpecimenElasticModulus.TabIndex = 53
		Me.lblSpecimenElasticModulusUnits.BackColor = System.Drawing.Color.Transparent
		Me.lblSpecimenElasticModulusUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecimenElasticModulusUnits.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecimenElasticModulusUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblSpecimenElasticModulusUnits.Location = New System.Drawing.Point(65, 38)
		Me.lblSpecimenElasticModulusUnits.Name = "lblSpecimenElasticModulusUnits"
		Me.lblSpecimenElasticModulusUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecimenElasticModulusUnits.Size = New System.Drawing.Size(37, 17)
		Me.lblSpecimenElasticModulusUnits.TabIndex = 105
		Me.lblSpecimenElasticModulusUnits.Tag = "21"
		Me.lblSpecimenElasticModulusUnits.Text = "GPa"
		Me.Label25.BackColor = System.Drawing.Color.Transparent
		Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label25.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label25.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label25.Location = New System.Drawing.Point(65, 119)
		Me.Label25.Name = "Label25"
		Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label25.Size = New System.Drawing.Size(41, 13)
		Me.Label25.TabIndex = 104
		Me.Label25.Tag = "24"
		Me.Label25.Text = "GPa"
		Me.lblDetailTemperature.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDetailTemperature.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDetailTemperature.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDetailTemperature.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblDetailTemperature.Location = New System.Drawing.Point(15, 195)
		Me.lblDetailTemperature.Name = "lblDetailTemperature"
		Me.lblDetailTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDetailTemperature.Size = New System.Drawing.Size(69, 17)
		Me.lblDetailTemperature.TabIndex = 182
		Me.lblDetailTemperature.Tag = "19"
		Me.lblDetailTemperature.Text = "Temperature"
		Me.lblDetailSpecimenReference.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDetailSpecimenReference.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDetailSpecimenReference.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDetailSpecimenReference.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblDetailSpecimenReference.Location = New System.Drawing.Point(15, 166)
		Me.lblDetailSpecimenReference.Name = "lblDetailSpecimenReference"
		Me.lblDetailSpecimenReference.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDetailSpecimenReference.Size = New System.Drawing.Size(62, 29)
		Me.lblDetailSpecimenReference.TabIndex = 181
		Me.lblDetailSpecimenReference.Tag = "19"
		Me.lblDetailSpecimenReference.Text = "Specimen Reference"
		Me.lblDetailTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDetailTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDetailTitle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDetailTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDetailTitle.Location = New System.Drawing.Point(16, 57)
		Me.lblDetailTitle.Name = "lblDetailTitle"
		Me.lblDetailTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDetailTitle.Size = New System.Drawing.Size(41, 17)
		Me.lblDetailTitle.TabIndex = 111
		Me.lblDetailTitle.Tag = "14"
		Me.lblDetailTitle.Text = "Title"
		Me.lblDetailDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDetailDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDetailDate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDetailDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDetailDate.Location = New System.Drawing.Point(15, 81)
		Me.lblDetailDate.Name = "lblDetailDate"
		Me.lblDetailDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDetailDate.Size = New System.Drawing.Size(54, 17)
		Me.lblDetailDate.TabIndex = 110
		Me.lblDetailDate.Tag = "15"
		Me.lblDetailDate.Text = "Date"
		Me.lblDetailMaterial.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDetailMaterial.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDetailMaterial.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDetailMaterial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblDetailMaterial.Location = New System.Drawing.Point(15, 147)
		Me.lblDetailMaterial.Name = "lblDetailMaterial"
		Me.lblDetailMaterial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDetailMaterial.Size = New System.Drawing.Size(49, 17)
		Me.lblDetailMaterial.TabIndex = 109
		Me.lblDetailMaterial.Tag = "19"
		Me.lblDetailMaterial.Text = "Material "
		Me.lblDetailProject.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDetailProject.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDetailProject.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDetailProject.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDetailProject.Location = New System.Drawing.Point(15, 126)
		Me.lblDetailProject.Name = "lblDetailProject"
		Me.lblDetailProject.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDetailProject.Size = New System.Drawing.Size(41, 17)
		Me.lblDetailProject.TabIndex = 108
		Me.lblDetailProject.Tag = "18"
		Me.lblDetailProject.Text = "Project"
		Me.lblDetailOperator.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDetailOperator.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDetailOperator.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDetailOperator.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDetailOperator.Location = New System.Drawing.Point(15, 104)
		Me.lblDetailOperator.Name = "lblDetailOperator"
		Me.lblDetailOperator.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDetailOperator.Size = New System.Drawing.Size(59, 16)
		Me.lblDetailOperator.TabIndex = 107
		Me.lblDetailOperator.Tag = "16"
		Me.lblDetailOperator.Text = "Operator"
		Me.lblDetailComments.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDetailComments.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDetailComments.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDetailComments.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDetailComments.Location = New System.Drawing.Point(15, 217)
		Me.lblDetailComments.Name = "lblDetailComments"
		Me.lblDetailComments.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDetailComments.Size = New System.Drawing.Size(57, 25)
		Me.lblDetailComments.TabIndex = 106
		Me.lblDetailComments.Tag = "20"
		Me.lblDetailComments.Text = "Comments"
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(9, 14)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(242, 323)
		Me.Image1.TabIndex = 211
		Me.Image1.TabStop = False
		Me.fraSpecial.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.fraSpecial.Controls.Add(Me.fraGeneralInput)
		Me.fraSpecial.Controls.Add(Me.fraWear)
		Me.fraSpecial.Controls.Add(Me.fraScratch)
		Me.fraSpecial.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraSpecial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fraSpecial.Location = New System.Drawing.Point(17, 73)
		Me.fraSpecial.Name = "fraSpecial"
		Me.fraSpecial.Padding = New System.Windows.Forms.Padding(0)
		Me.fraSpecial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSpecial.Size = New System.Drawing.Size(470, 416)
		Me.fraSpecial.TabIndex = 100
		Me.fraSpecial.TabStop = False
		Me.fraGeneralInput.Controls.Add(Me.chkAcquisitionTempEnable)
		Me.fraGeneralInput.Controls.Add(Me.chkAcquisitionAIEnable)
		Me.fraGeneralInput.Controls.Add(Me.chkAcquisitionAEEnable)
		Me.fraGeneralInput.Controls.Add(Me.chkAcquisitionDisableDepthSensorReset)
		Me.fraGeneralInput.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraGeneralInput.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fraGeneralInput.Location = New System.Drawing.Point(192, 206)
		Me.fraGeneralInput.Name = "fraGeneralInput"
		Me.fraGeneralInput.Size = New System.Drawing.Size(167, 190)
		Me.fraGeneralInput.TabIndex = 189
		Me.fraGeneralInput.TabStop = False
		Me.fraGeneralInput.Text = "Analog inputs"
		Me.fraWear.Controls.Add(Me.Label10)
		Me.fraWear.Controls.Add(Me.chkWearEnable)
		Me.fraWear.Controls.Add(Me.txtWearOffset)
		Me.fraWear.Controls.Add(Me.txtWearPasses)
		Me.fraWear.Controls.Add(Me.txtWearTraverse)
		Me.fraWear.Controls.Add(Me.txtWearVelocity)
		Me.fraWear.Controls.Add(Me.Label16)
		Me.fraWear.Controls.Add(Me.lblWearOffset)
		Me.fraWear.Controls.Add(Me.lblWearPasses)
		Me.fraWear.Controls.Add(Me.Label20)
		Me.fraWear.Controls.Add(Me.lblWearTraverse)
		Me.fraWear.Controls.Add(Me.lblWearVelocity)
		Me.fraWear.Controls.Add(Me.Label26)
		Me.fraWear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraWear.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fraWear.Location = New System.Drawing.Point(191, 17)
		Me.fraWear.Name = "fraWear"
		Me.fraWear.Size = New System.Drawing.Size(168, 183)
		Me.fraWear.TabIndex = 188
		Me.fraWear.TabStop = False
		Me.fraWear.Text = "Nano Wear"
		Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(7, 144)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(151, 36)
		Me.Label10.TabIndex = 221
		Me.Label10.Text = "This function requires the nanowear stage option."
		Me.Label16.BackColor = System.Drawing.Color.Transparent
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(130, 89)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(25, 17)
		Me.Label16.TabIndex = 219
		Me.Label16.Text = "um"
		Me.lblWearOffset.BackColor = System.Drawing.Color.Transparent
		Me.lblWearOffset.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWearOffset.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWearOffset.ForeColor = System.Drawing.Color.Black
		Me.lblWearOffset.Location = New System.Drawing.Point(3, 91)
		Me.lblWearOffset.Name = "lblWearOffset"
		Me.lblWearOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWearOffset.Size = New System.Drawing.Size(83, 20)
		Me.lblWearOffset.TabIndex = 218
		Me.lblWearOffset.Tag = "65"
		Me.lblWearOffset.Text = "Pass offset"
		Me.lblWearPasses.BackColor = System.Drawing.Color.Transparent
		Me.lblWearPasses.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWearPasses.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWearPasses.ForeColor = System.Drawing.Color.Black
		Me.lblWearPasses.Location = New System.Drawing.Point(3, 65)
		Me.lblWearPasses.Name = "lblWearPasses"
		Me.lblWearPasses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWearPasses.Size = New System.Drawing.Size(81, 17)
		Me.lblWearPasses.TabIndex = 217
		Me.lblWearPasses.Tag = "65"
		Me.lblWearPasses.Text = "No. passes"
		Me.Label20.BackColor = System.Drawing.Color.Transparent
		Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label20.Location = New System.Drawing.Point(130, 40)
		Me.Label20.Name = "Label20"
		Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label20.Size = New System.Drawing.Size(25, 17)
		Me.Label20.TabIndex = 214
		Me.Label20.Text = "um"
		Me.lblWearTraverse.BackColor = System.Drawing.Color.Transparent
		Me.lblWearTraverse.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWearTraverse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWearTraverse.ForeColor = System.Drawing.Color.Black
		Me.lblWearTraverse.Location = New System.Drawing.Point(3, 42)
		Me.lblWearTraverse.Name = "lblWearTraverse"
		Me.lblWearTraverse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWearTraverse.Size = New System.Drawing.Size(67, 17)
		Me.lblWearTraverse.TabIndex = 213
		Me.lblWearTraverse.Tag = "64"
		Me.lblWearTraverse.Text = "Traverse (l)"
		Me.lblWearVelocity.BackColor = System.Drawing.Color.Transparent
		Me.lblWearVelocity.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWearVelocity.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWearVelocity.ForeColor = System.Drawing.Color.Black
		Me.lblWearVelocity.Location = New System.Drawing.Point(3, 18)
		Me.lblWearVelocity.Name = "lblWearVelocity"
		Me.lblWearVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWearVelocity.Size = New System.Drawing.Size(74, 17)
		Me.lblWearVelocity.TabIndex = 212
		Me.lblWearVelocity.Tag = "63"
		Me.lblWearVelocity.Text = "Velocity (v)"
		Me.Label26.BackColor = System.Drawing.Color.Transparent
		Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label26.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label26.Location = New System.Drawing.Point(130, 17)
		Me.Label26.Name = "Label26"
		Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label26.Size = New System.Drawing.Size(31, 17)
		Me.Label26.TabIndex = 211
		Me.Label26.Text = "um/s"
		Me.fraPosition.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.fraPosition.Controls.Add(Me.Label18)
		Me.fraPosition.Controls.Add(Me.txtPositionZClearance)
		Me.fraPosition.Controls.Add(Me.txtMap)
		Me.fraPosition.Controls.Add(Me.chkPositionAutoScope)
		Me.fraPosition.Controls.Add(Me.txtPositionOffsetAutoFind)
		Me.fraPosition.Controls.Add(Me.chkPositionAutoFind)
		Me.fraPosition.Controls.Add(Me.fraMapFile)
		Me.fraPosition.Controls.Add(Me.cmbPositionRecordedPosition)
		Me.fraPosition.Controls.Add(Me.txtPositionRecordedDelta)
		Me.fraPosition.Controls.Add(Me.txtPositionDelay)
		Me.fraPosition.Controls.Add(Me.cmbPositionDirection)
		Me.fraPosition.Controls.Add(Me.txtPositionPerLine)
		Me.fraPosition.Controls.Add(Me.txtPositionInterval)
		Me.fraPosition.Controls.Add(Me.optLine)
		Me.fraPosition.Controls.Add(Me.optArea)
		Me.fraPosition.Controls.Add(Me.optMap)
		Me.fraPosition.Controls.Add(Me.txtPositionOffsetY)
		Me.fraPosition.Controls.Add(Me.txtPositionOffsetX)
		Me.fraPosition.Controls.Add(Me.chkPositionReturn)
		Me.fraPosition.Controls.Add(Me.txtPositionMapFile)
		Me.fraPosition.Controls.Add(Me.cmdBrowsePositionMapFile)
		Me.fraPosition.Controls.Add(Me.cmdReview)
		Me.fraPosition.Controls.Add(Me.lblPositionOffsetAutoFind)
		Me.fraPosition.Controls.Add(Me.lblPositionRecordedDelta)
		Me.fraPosition.Controls.Add(Me.lblPositionRecordedPosition)
		Me.fraPosition.Controls.Add(Me.lblPositionDelay)
		Me.fraPosition.Controls.Add(Me.lblPositionDirection)
		Me.fraPosition.Controls.Add(Me.lblPositionPerLine)
		Me.fraPosition.Controls.Add(Me.lblPositionInterval)
		Me.fraPosition.Controls.Add(Me.lblPositionOffsetY)
		Me.fraPosition.Controls.Add(Me.lblPositionOffsetX)
		Me.fraPosition.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraPosition.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fraPosition.Location = New System.Drawing.Point(17, 72)
		Me.fraPosition.Name = "fraPosition"
		Me.fraPosition.Padding = New System.Windows.Forms.Padding(0)
		Me.fraPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraPosition.Size = New System.Drawing.Size(470, 416)
		Me.fraPosition.TabIndex = 101
		Me.fraPosition.TabStop = False
		Me.Label18.BackColor = System.Drawing.Color.Transparent
		Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label18.Location = New System.Drawing.Point(394, 185)
		Me.Label18.Name = "Label18"
		Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label18.Size = New System.Drawing.Size(71, 17)
		Me.Label18.TabIndex = 193
		Me.Label18.Tag = "57"
		Me.Label18.Text = "Z Clearance"
		Me.txtMap.Location = New System.Drawing.Point(10, 166)
		Me.txtMap.Name = "txtMap"
		Me.txtMap.Size = New System.Drawing.Size(244, 237)
		Me.txtMap.TabIndex = 191
		Me.txtMap.Text = ""
		Me.fraMapFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.fraMapFile.Controls.Add(Me.txtMapFileForce)
		Me.fraMapFile.Controls.Add(Me.cmdMapFileAddPoint)
		Me.fraMapFile.Controls.Add(Me.chkMapFileSubdivide)
		Me.fraMapFile.Controls.Add(Me.txtMapFileSubdivideSteps)
		Me.fraMapFile.Controls.Add(Me.lblForce)
		Me.fraMapFile.Controls.Add(Me.lblForceUnits)
		Me.fraMapFile.Controls.Add(Me.lblSteps)
		Me.fraMapFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraMapFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraMapFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMapFile.Location = New System.Drawing.Point(10, 70)
		Me.fraMapFile.Name = "fraMapFile"
		Me.fraMapFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMapFile.Size = New System.Drawing.Size(238, 89)
		Me.fraMapFile.TabIndex = 162
		Me.lblForce.BackColor = System.Drawing.Color.Transparent
		Me.lblForce.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblForce.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblForce.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblForce.Location = New System.Drawing.Point(94, 14)
		Me.lblForce.Name = "lblForce"
		Me.lblForce.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblForce.Size = New System.Drawing.Size(34, 17)
		Me.lblForce.TabIndex = 165
		Me.lblForce.Tag = "53"
		Me.lblForce.Text = "Load"
		Me.lblForceUnits.BackColor = System.Drawing.Color.Transparent
		Me.lblForceUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblForceUnits.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblForceUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblForceUnits.Location = New System.Drawing.Point(94, 49)
		Me.lblForceUnits.Name = "lblForceUnits"
		Me.lblForceUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblForceUnits.Size = New System.Drawing.Size(25, 17)
		Me.lblForceUnits.TabIndex = 164
		Me.lblForceUnits.Text = "mN"
		Me.lblSteps.BackColor = System.Drawing.Color.Transparent
		Me.lblSteps.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSteps.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSteps.ForeColor = System.Drawing.SystemColors.ControlText
	End Sub
#End Region 
End Class
