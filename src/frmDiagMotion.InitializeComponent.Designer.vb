Partial Class frmDiagMotion
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiagMotion))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdPlot = New System.Windows.Forms.Button
		Me.cmdReset = New System.Windows.Forms.Button
		Me.cmdStart = New System.Windows.Forms.Button
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.chkAutoReverse = New System.Windows.Forms.CheckBox
		Me.txtTarget = New System.Windows.Forms.TextBox
		Me.optForward = New System.Windows.Forms.RadioButton
		Me.optReverse = New System.Windows.Forms.RadioButton
		Me._lblDisplay_0 = New System.Windows.Forms.Label
		Me._lblDisplay_1 = New System.Windows.Forms.Label
		Me.cmdRevert = New System.Windows.Forms.Button
		Me.Frame11 = New System.Windows.Forms.GroupBox
		Me.optPortM3 = New System.Windows.Forms.RadioButton
		Me.chk7 = New System.Windows.Forms.CheckBox
		Me.chk6 = New System.Windows.Forms.CheckBox
		Me.chk5 = New System.Windows.Forms.CheckBox
		Me.chk4 = New System.Windows.Forms.CheckBox
		Me.chk3 = New System.Windows.Forms.CheckBox
		Me.chk2 = New System.Windows.Forms.CheckBox
		Me.chk1 = New System.Windows.Forms.CheckBox
		Me.chk0 = New System.Windows.Forms.CheckBox
		Me.lblPort4 = New System.Windows.Forms.Label
		Me.lblPort2 = New System.Windows.Forms.Label
		Me.lblPort1 = New System.Windows.Forms.Label
		Me.lblBinaryOut4 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.lblBinaryOut2 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.lblBinaryOut1 = New System.Windows.Forms.Label
		Me.lblPortB = New System.Windows.Forms.Label
		Me.lblDigitalValue = New System.Windows.Forms.Label
		Me.lbl7 = New System.Windows.Forms.Label
		Me.lbl6 = New System.Windows.Forms.Label
		Me.lbl5 = New System.Windows.Forms.Label
		Me.lbl4 = New System.Windows.Forms.Label
		Me.lbl3 = New System.Windows.Forms.Label
		Me.lbl2 = New System.Windows.Forms.Label
		Me.lbl1 = New System.Windows.Forms.Label
		Me.lbl0 = New System.Windows.Forms.Label
		Me.Frame5 = New System.Windows.Forms.GroupBox
		Me.chkSetVelocity = New System.Windows.Forms.CheckBox
		Me.txtTargetVelocity = New System.Windows.Forms.TextBox
		Me.chkFeedbackMode = New System.Windows.Forms.CheckBox
		Me.lblTimeCounter = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.lblFollowingError = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.lblStageCommandSignal = New System.Windows.Forms.Label
		Me.lblStageTargetCounts = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.lblMicronsToMove = New System.Windows.Forms.Label
		Me.lblMotionStatus = New System.Windows.Forms.Label
		Me.lblStepsMoved = New System.Windows.Forms.Label
		Me.lblVelocity = New System.Windows.Forms.Label
		Me.lblStageCounts = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtVelocityFactor = New System.Windows.Forms.TextBox
		Me.optStage3 = New System.Windows.Forms.RadioButton
		Me.optStage2 = New System.Windows.Forms.RadioButton
		Me.optStage1 = New System.Windows.Forms.RadioButton
		Me.txtRPM2 = New System.Windows.Forms.TextBox
		Me.txtILimit = New System.Windows.Forms.TextBox
		Me.txtKd = New System.Windows.Forms.TextBox
		Me.txtKi = New System.Windows.Forms.TextBox
		Me.txtKp = New System.Windows.Forms.TextBox
		Me.txtRPSPS = New System.Windows.Forms.TextBox
		Me.txtRPM = New System.Windows.Forms.TextBox
		Me.optStage0 = New System.Windows.Forms.RadioButton
		Me.txtRPSPS2 = New System.Windows.Forms.TextBox
		Me.txtKp2 = New System.Windows.Forms.TextBox
		Me.txtKi2 = New System.Windows.Forms.TextBox
		Me.txtKd2 = New System.Windows.Forms.TextBox
		Me.txtILimit2 = New System.Windows.Forms.TextBox
		Me.txtTd = New System.Windows.Forms.TextBox
		Me.txtStepWait = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me._lblDisplay_2 = New System.Windows.Forms.Label
		Me._lblDisplay_3 = New System.Windows.Forms.Label
		Me._lblDisplay_4 = New System.Windows.Forms.Label
		Me._lblDisplay_5 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me._lblDisplay_6 = New System.Windows.Forms.Label
		Me._lblDisplay_7 = New System.Windows.Forms.Label
		Me._lblDisplay_8 = New System.Windows.Forms.Label
		Me._lblDisplay_9 = New System.Windows.Forms.Label
		Me._lblDisplay_10 = New System.Windows.Forms.Label
		Me._lblDisplay_11 = New System.Windows.Forms.Label
		Me.tmrPlot = New System.Windows.Forms.Timer(Me.components)
		Me.tmrStageCounts = New System.Windows.Forms.Timer(Me.components)
		Me.lblDisplay = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.optStage = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.txtSlider = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.Frame11.SuspendLayout()
		Me.Frame5.SuspendLayout()
		Me.Frame1.SuspendLayout()
		CType(Me.lblDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optStage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtSlider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdPlot
		'
		Me.cmdPlot.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPlot.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmdPlot.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPlot.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPlot.Image = CType(resources.GetObject("cmdPlot.Image"), System.Drawing.Image)
		Me.cmdPlot.Location = New System.Drawing.Point(447, 112)
		Me.cmdPlot.Name = "cmdPlot"
		Me.cmdPlot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPlot.Size = New System.Drawing.Size(81, 26)
		Me.cmdPlot.TabIndex = 58
		Me.cmdPlot.Tag = "18"
		Me.cmdPlot.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdPlot, "Plot velocity vs time")
		Me.cmdPlot.UseVisualStyleBackColor = False
		'
		'cmdReset
		'
		Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReset.Image = CType(resources.GetObject("cmdReset.Image"), System.Drawing.Image)
		Me.cmdReset.Location = New System.Drawing.Point(447, 140)
		Me.cmdReset.Name = "cmdReset"
		Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReset.Size = New System.Drawing.Size(81, 26)
		Me.cmdReset.TabIndex = 2
		Me.cmdReset.Tag = "1528"
		Me.cmdReset.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdReset, "Reset motion controller")
		Me.cmdReset.UseVisualStyleBackColor = False
		'
		'cmdStart
		'
		Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmdStart.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStart.Image = CType(resources.GetObject("cmdStart.Image"), System.Drawing.Image)
		Me.cmdStart.Location = New System.Drawing.Point(447, 405)
		Me.cmdStart.Name = "cmdStart"
		Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStart.Size = New System.Drawing.Size(81, 26)
		Me.cmdStart.TabIndex = 4
		Me.cmdStart.Tag = "15"
		Me.cmdStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdStart, "Set target and begin motion")
		Me.cmdStart.UseVisualStyleBackColor = False
		'
		'cmdSave
		'
		Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmdSave.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
		Me.cmdSave.Location = New System.Drawing.Point(447, 33)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.Size = New System.Drawing.Size(81, 26)
		Me.cmdSave.TabIndex = 1
		Me.cmdSave.Tag = "11"
		Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdSave, "Save current motion parameters to motion.ini file")
		Me.cmdSave.UseVisualStyleBackColor = False
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
		Me.cmdClose.Location = New System.Drawing.Point(447, 7)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(81, 26)
		Me.cmdClose.TabIndex = 0
		Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdClose, "Return to main menu")
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'chkAutoReverse
		'
		Me.chkAutoReverse.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chkAutoReverse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutoReverse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAutoReverse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAutoReverse.Location = New System.Drawing.Point(153, 12)
		Me.chkAutoReverse.Name = "chkAutoReverse"
		Me.chkAutoReverse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutoReverse.Size = New System.Drawing.Size(105, 26)
		Me.chkAutoReverse.TabIndex = 87
		Me.chkAutoReverse.Text = "Auto reverse"
		Me.ToolTip1.SetToolTip(Me.chkAutoReverse, "Check to enable automatic reverse of direction")
		Me.chkAutoReverse.UseVisualStyleBackColor = False
		'
		'txtTarget
		'
		Me.txtTarget.AcceptsReturn = True
		Me.txtTarget.BackColor = System.Drawing.SystemColors.Window
		Me.txtTarget.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTarget.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTarget.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTarget.Location = New System.Drawing.Point(10, 31)
		Me.txtTarget.MaxLength = 0
		Me.txtTarget.Name = "txtTarget"
		Me.txtTarget.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTarget.Size = New System.Drawing.Size(57, 20)
		Me.txtTarget.TabIndex = 23
		Me.txtTarget.Text = "0"
		Me.ToolTip1.SetToolTip(Me.txtTarget, "Number of steps to move")
		'
		'optForward
		'
		Me.optForward.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.optForward.Cursor = System.Windows.Forms.Cursors.Default
		Me.optForward.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optForward.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optForward.Location = New System.Drawing.Point(75, 19)
		Me.optForward.Name = "optForward"
		Me.optForward.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optForward.Size = New System.Drawing.Size(74, 16)
		Me.optForward.TabIndex = 24
		Me.optForward.TabStop = True
		Me.optForward.Text = "Forward"
		Me.ToolTip1.SetToolTip(Me.optForward, "Move stage in forward direction")
		Me.optForward.UseVisualStyleBackColor = False
		'
		'optReverse
		'
		Me.optReverse.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.optReverse.Cursor = System.Windows.Forms.Cursors.Default
		Me.optReverse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optReverse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optReverse.Location = New System.Drawing.Point(75, 35)
		Me.optReverse.Name = "optReverse"
		Me.optReverse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optReverse.Size = New System.Drawing.Size(76, 17)
		Me.optReverse.TabIndex = 25
		Me.optReverse.TabStop = True
		Me.optReverse.Text = "Reverse"
		Me.ToolTip1.SetToolTip(Me.optReverse, "Move stage in reverse direction")
		Me.optReverse.UseVisualStyleBackColor = False
		'
		'_lblDisplay_0
		'
		Me._lblDisplay_0.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_0, CType(0, Short))
		Me._lblDisplay_0.Location = New System.Drawing.Point(10, 35)
		Me._lblDisplay_0.Name = "_lblDisplay_0"
		Me._lblDisplay_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_0.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_0.TabIndex = 40
		Me._lblDisplay_0.Text = "RPM"
		Me.ToolTip1.SetToolTip(Me._lblDisplay_0, "Pulses/s")
		'
		'_lblDisplay_1
		'
		Me._lblDisplay_1.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_1, CType(1, Short))
		Me._lblDisplay_1.Location = New System.Drawing.Point(10, 59)
		Me._lblDisplay_1.Name = "_lblDisplay_1"
		Me._lblDisplay_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_1.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_1.TabIndex = 39
		Me._lblDisplay_1.Text = "RPSPS"
		Me.ToolTip1.SetToolTip(Me._lblDisplay_1, "Pulses/s")
		'
		'cmdRevert
		'
		Me.cmdRevert.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRevert.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmdRevert.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRevert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRevert.Image = CType(resources.GetObject("cmdRevert.Image"), System.Drawing.Image)
		Me.cmdRevert.Location = New System.Drawing.Point(447, 166)
		Me.cmdRevert.Name = "cmdRevert"
		Me.cmdRevert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRevert.Size = New System.Drawing.Size(81, 26)
		Me.cmdRevert.TabIndex = 3
		Me.cmdRevert.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdRevert, "Read in existing contents of motion.ini file")
		Me.cmdRevert.UseVisualStyleBackColor = False
		'
		'Frame11
		'
		Me.Frame11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Frame11.Controls.Add(Me.optPortM3)
		Me.Frame11.Controls.Add(Me.chk7)
		Me.Frame11.Controls.Add(Me.chk6)
		Me.Frame11.Controls.Add(Me.chk5)
		Me.Frame11.Controls.Add(Me.chk4)
		Me.Frame11.Controls.Add(Me.chk3)
		Me.Frame11.Controls.Add(Me.chk2)
		Me.Frame11.Controls.Add(Me.chk1)
		Me.Frame11.Controls.Add(Me.chk0)
		Me.Frame11.Controls.Add(Me.lblPort4)
		Me.Frame11.Controls.Add(Me.lblPort2)
		Me.Frame11.Controls.Add(Me.lblPort1)
		Me.Frame11.Controls.Add(Me.lblBinaryOut4)
		Me.Frame11.Controls.Add(Me.Label13)
		Me.Frame11.Controls.Add(Me.lblBinaryOut2)
		Me.Frame11.Controls.Add(Me.Label11)
		Me.Frame11.Controls.Add(Me.lblBinaryOut1)
		Me.Frame11.Controls.Add(Me.lblPortB)
		Me.Frame11.Controls.Add(Me.lblDigitalValue)
		Me.Frame11.Controls.Add(Me.lbl7)
		Me.Frame11.Controls.Add(Me.lbl6)
		Me.Frame11.Controls.Add(Me.lbl5)
		Me.Frame11.Controls.Add(Me.lbl4)
		Me.Frame11.Controls.Add(Me.lbl3)
		Me.Frame11.Controls.Add(Me.lbl2)
		Me.Frame11.Controls.Add(Me.lbl1)
		Me.Frame11.Controls.Add(Me.lbl0)
		Me.Frame11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame11.Location = New System.Drawing.Point(270, 7)
		Me.Frame11.Name = "Frame11"
		Me.Frame11.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame11.Size = New System.Drawing.Size(174, 668)
		Me.Frame11.TabIndex = 59
		Me.Frame11.TabStop = False
		Me.Frame11.Text = "Digital I/O"
		'
		'optPortM3
		'
		Me.optPortM3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.optPortM3.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPortM3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPortM3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPortM3.Location = New System.Drawing.Point(8, 277)
		Me.optPortM3.Name = "optPortM3"
		Me.optPortM3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPortM3.Size = New System.Drawing.Size(84, 17)
		Me.optPortM3.TabIndex = 68
		Me.optPortM3.TabStop = True
		Me.optPortM3.Text = "Port 3"
		Me.optPortM3.UseVisualStyleBackColor = False
		'
		'chk7
		'
		Me.chk7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chk7.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk7.Location = New System.Drawing.Point(26, 298)
		Me.chk7.Name = "chk7"
		Me.chk7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk7.Size = New System.Drawing.Size(50, 16)
		Me.chk7.TabIndex = 67
		Me.chk7.Text = "7 128"
		Me.chk7.UseVisualStyleBackColor = False
		'
		'chk6
		'
		Me.chk6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chk6.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk6.Location = New System.Drawing.Point(26, 314)
		Me.chk6.Name = "chk6"
		Me.chk6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk6.Size = New System.Drawing.Size(55, 16)
		Me.chk6.TabIndex = 66
		Me.chk6.Text = "6 64"
		Me.chk6.UseVisualStyleBackColor = False
		'
		'chk5
		'
		Me.chk5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chk5.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk5.Location = New System.Drawing.Point(26, 329)
		Me.chk5.Name = "chk5"
		Me.chk5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk5.Size = New System.Drawing.Size(55, 16)
		Me.chk5.TabIndex = 65
		Me.chk5.Text = "5 32"
		Me.chk5.UseVisualStyleBackColor = False
		'
		'chk4
		'
		Me.chk4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chk4.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk4.Location = New System.Drawing.Point(26, 345)
		Me.chk4.Name = "chk4"
		Me.chk4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk4.Size = New System.Drawing.Size(44, 16)
		Me.chk4.TabIndex = 64
		Me.chk4.Text = "4 16"
		Me.chk4.UseVisualStyleBackColor = False
		'
		'chk3
		'
		Me.chk3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chk3.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk3.Location = New System.Drawing.Point(26, 364)
		Me.chk3.Name = "chk3"
		Me.chk3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk3.Size = New System.Drawing.Size(37, 16)
		Me.chk3.TabIndex = 63
		Me.chk3.Text = "3 8"
		Me.chk3.UseVisualStyleBackColor = False
		'
		'chk2
		'
		Me.chk2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chk2.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk2.Location = New System.Drawing.Point(26, 381)
		Me.chk2.Name = "chk2"
		Me.chk2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk2.Size = New System.Drawing.Size(37, 16)
		Me.chk2.TabIndex = 62
		Me.chk2.Text = "2 4"
		Me.chk2.UseVisualStyleBackColor = False
		'
		'chk1
		'
		Me.chk1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chk1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk1.Location = New System.Drawing.Point(26, 397)
		Me.chk1.Name = "chk1"
		Me.chk1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk1.Size = New System.Drawing.Size(37, 16)
		Me.chk1.TabIndex = 61
		Me.chk1.Text = "1 2"
		Me.chk1.UseVisualStyleBackColor = False
		'
		'chk0
		'
		Me.chk0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chk0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk0.Location = New System.Drawing.Point(26, 414)
		Me.chk0.Name = "chk0"
		Me.chk0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk0.Size = New System.Drawing.Size(37, 16)
		Me.chk0.TabIndex = 60
		Me.chk0.Text = "0 0"
		Me.chk0.UseVisualStyleBackColor = False
		'
		'lblPort4
		'
		Me.lblPort4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblPort4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPort4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPort4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPort4.Location = New System.Drawing.Point(11, 479)
		Me.lblPort4.Name = "lblPort4"
		Me.lblPort4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPort4.Size = New System.Drawing.Size(149, 109)
		Me.lblPort4.TabIndex = 86
		Me.lblPort4.Text = "--"
		'
		'lblPort2
		'
		Me.lblPort2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblPort2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPort2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPort2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPort2.Location = New System.Drawing.Point(11, 165)
		Me.lblPort2.Name = "lblPort2"
		Me.lblPort2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPort2.Size = New System.Drawing.Size(160, 110)
		Me.lblPort2.TabIndex = 85
		Me.lblPort2.Text = "--"
		'
		'lblPort1
		'
		Me.lblPort1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblPort1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPort1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPort1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPort1.Location = New System.Drawing.Point(11, 31)
		Me.lblPort1.Name = "lblPort1"
		Me.lblPort1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPort1.Size = New System.Drawing.Size(160, 109)
		Me.lblPort1.TabIndex = 84
		Me.lblPort1.Text = "--"
		'
		'lblBinaryOut4
		'
		Me.lblBinaryOut4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblBinaryOut4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBinaryOut4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBinaryOut4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBinaryOut4.Location = New System.Drawing.Point(42, 461)
		Me.lblBinaryOut4.Name = "lblBinaryOut4"
		Me.lblBinaryOut4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBinaryOut4.Size = New System.Drawing.Size(84, 13)
		Me.lblBinaryOut4.TabIndex = 83
		Me.lblBinaryOut4.Text = "0000 0000"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(9, 461)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(36, 14)
		Me.Label13.TabIndex = 82
		Me.Label13.Text = "Port 4"
		'
		'lblBinaryOut2
		'
		Me.lblBinaryOut2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblBinaryOut2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBinaryOut2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBinaryOut2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBinaryOut2.Location = New System.Drawing.Point(42, 148)
		Me.lblBinaryOut2.Name = "lblBinaryOut2"
		Me.lblBinaryOut2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBinaryOut2.Size = New System.Drawing.Size(84, 13)
		Me.lblBinaryOut2.TabIndex = 81
		Me.lblBinaryOut2.Text = "0000 0000"
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(9, 148)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(36, 14)
		Me.Label11.TabIndex = 80
		Me.Label11.Text = "Port 2"
		'
		'lblBinaryOut1
		'
		Me.lblBinaryOut1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblBinaryOut1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBinaryOut1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBinaryOut1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBinaryOut1.Location = New System.Drawing.Point(42, 15)
		Me.lblBinaryOut1.Name = "lblBinaryOut1"
		Me.lblBinaryOut1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBinaryOut1.Size = New System.Drawing.Size(84, 13)
		Me.lblBinaryOut1.TabIndex = 79
		Me.lblBinaryOut1.Text = "0000 0000"
		'
		'lblPortB
		'
		Me.lblPortB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblPortB.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPortB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPortB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPortB.Location = New System.Drawing.Point(9, 15)
		Me.lblPortB.Name = "lblPortB"
		Me.lblPortB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPortB.Size = New System.Drawing.Size(36, 14)
		Me.lblPortB.TabIndex = 78
		Me.lblPortB.Text = "Port 1"
		'
		'lblDigitalValue
		'
		Me.lblDigitalValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblDigitalValue.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDigitalValue.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDigitalValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDigitalValue.Location = New System.Drawing.Point(78, 433)
		Me.lblDigitalValue.Name = "lblDigitalValue"
		Me.lblDigitalValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDigitalValue.Size = New System.Drawing.Size(83, 17)
		Me.lblDigitalValue.TabIndex = 77
		Me.lblDigitalValue.Text = "---- ----"
		'
		'lbl7
		'
		Me.lbl7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lbl7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl7.Location = New System.Drawing.Point(79, 300)
		Me.lbl7.Name = "lbl7"
		Me.lbl7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl7.Size = New System.Drawing.Size(75, 13)
		Me.lbl7.TabIndex = 76
		Me.lbl7.Text = "----"
		'
		'lbl6
		'
		Me.lbl6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lbl6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl6.Location = New System.Drawing.Point(79, 315)
		Me.lbl6.Name = "lbl6"
		Me.lbl6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl6.Size = New System.Drawing.Size(75, 13)
		Me.lbl6.TabIndex = 75
		Me.lbl6.Text = "----"
		'
		'lbl5
		'
		Me.lbl5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lbl5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl5.Location = New System.Drawing.Point(79, 331)
		Me.lbl5.Name = "lbl5"
		Me.lbl5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl5.Size = New System.Drawing.Size(82, 13)
		Me.lbl5.TabIndex = 74
		Me.lbl5.Text = "----"
		'
		'lbl4
		'
		Me.lbl4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lbl4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl4.Location = New System.Drawing.Point(79, 346)
		Me.lbl4.Name = "lbl4"
		Me.lbl4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl4.Size = New System.Drawing.Size(82, 13)
		Me.lbl4.TabIndex = 73
		Me.lbl4.Text = "----"
		'
		'lbl3
		'
		Me.lbl3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lbl3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl3.Location = New System.Drawing.Point(79, 367)
		Me.lbl3.Name = "lbl3"
		Me.lbl3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl3.Size = New System.Drawing.Size(77, 13)
		Me.lbl3.TabIndex = 72
		Me.lbl3.Text = "----"
		'
		'lbl2
		'
		Me.lbl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lbl2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl2.Location = New System.Drawing.Point(79, 384)
		Me.lbl2.Name = "lbl2"
		Me.lbl2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl2.Size = New System.Drawing.Size(78, 13)
		Me.lbl2.TabIndex = 71
		Me.lbl2.Text = "----"
		'
		'lbl1
		'
		Me.lbl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lbl1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl1.Location = New System.Drawing.Point(79, 400)
		Me.lbl1.Name = "lbl1"
		Me.lbl1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl1.Size = New System.Drawing.Size(76, 13)
		Me.lbl1.TabIndex = 70
		Me.lbl1.Text = "----"
		'
		'lbl0
		'
		Me.lbl0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lbl0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl0.Location = New System.Drawing.Point(79, 417)
		Me.lbl0.Name = "lbl0"
		Me.lbl0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl0.Size = New System.Drawing.Size(78, 13)
		Me.lbl0.TabIndex = 69
		Me.lbl0.Text = "----"
		'
		'Frame5
		'
		Me.Frame5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Frame5.Controls.Add(Me.chkSetVelocity)
		Me.Frame5.Controls.Add(Me.txtTargetVelocity)
		Me.Frame5.Controls.Add(Me.chkFeedbackMode)
		Me.Frame5.Controls.Add(Me.chkAutoReverse)
		Me.Frame5.Controls.Add(Me.txtTarget)
		Me.Frame5.Controls.Add(Me.optForward)
		Me.Frame5.Controls.Add(Me.optReverse)
		Me.Frame5.Controls.Add(Me.lblTimeCounter)
		Me.Frame5.Controls.Add(Me.Label15)
		Me.Frame5.Controls.Add(Me.Label14)
		Me.Frame5.Controls.Add(Me.lblFollowingError)
		Me.Frame5.Controls.Add(Me.Label10)
		Me.Frame5.Controls.Add(Me.Label9)
		Me.Frame5.Controls.Add(Me.Label8)
		Me.Frame5.Controls.Add(Me.Label7)
		Me.Frame5.Controls.Add(Me.lblStageCommandSignal)
		Me.Frame5.Controls.Add(Me.lblStageTargetCounts)
		Me.Frame5.Controls.Add(Me.Label2)
		Me.Frame5.Controls.Add(Me.Label4)
		Me.Frame5.Controls.Add(Me.lblMicronsToMove)
		Me.Frame5.Controls.Add(Me.lblMotionStatus)
		Me.Frame5.Controls.Add(Me.lblStepsMoved)
		Me.Frame5.Controls.Add(Me.lblVelocity)
		Me.Frame5.Controls.Add(Me.lblStageCounts)
		Me.Frame5.Controls.Add(Me.Label1)
		Me.Frame5.Controls.Add(Me.Label5)
		Me.Frame5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame5.Location = New System.Drawing.Point(7, 429)
		Me.Frame5.Name = "Frame5"
		Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame5.Size = New System.Drawing.Size(258, 246)
		Me.Frame5.TabIndex = 41
		Me.Frame5.TabStop = False
		Me.Frame5.Text = "Test Movement"
		'
		'chkSetVelocity
		'
		Me.chkSetVelocity.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chkSetVelocity.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSetVelocity.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSetVelocity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSetVelocity.Location = New System.Drawing.Point(121, 74)
		Me.chkSetVelocity.Name = "chkSetVelocity"
		Me.chkSetVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSetVelocity.Size = New System.Drawing.Size(88, 18)
		Me.chkSetVelocity.TabIndex = 93
		Me.chkSetVelocity.Text = "Set Velocity"
		Me.chkSetVelocity.UseVisualStyleBackColor = False
		'
		'txtTargetVelocity
		'
		Me.txtTargetVelocity.AcceptsReturn = True
		Me.txtTargetVelocity.BackColor = System.Drawing.SystemColors.Window
		Me.txtTargetVelocity.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTargetVelocity.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTargetVelocity.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTargetVelocity.Location = New System.Drawing.Point(10, 72)
		Me.txtTargetVelocity.MaxLength = 0
		Me.txtTargetVelocity.Name = "txtTargetVelocity"
		Me.txtTargetVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTargetVelocity.Size = New System.Drawing.Size(57, 20)
		Me.txtTargetVelocity.TabIndex = 91
		'
		'chkFeedbackMode
		'
		Me.chkFeedbackMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.chkFeedbackMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFeedbackMode.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFeedbackMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFeedbackMode.Location = New System.Drawing.Point(153, 39)
		Me.chkFeedbackMode.Name = "chkFeedbackMode"
		Me.chkFeedbackMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFeedbackMode.Size = New System.Drawing.Size(101, 32)
		Me.chkFeedbackMode.TabIndex = 88
		Me.chkFeedbackMode.Text = "Active feedback"
		Me.chkFeedbackMode.UseVisualStyleBackColor = False
		'
		'lblTimeCounter
		'
		Me.lblTimeCounter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblTimeCounter.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeCounter.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeCounter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTimeCounter.Location = New System.Drawing.Point(91, 149)
		Me.lblTimeCounter.Name = "lblTimeCounter"
		Me.lblTimeCounter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeCounter.Size = New System.Drawing.Size(153, 15)
		Me.lblTimeCounter.TabIndex = 95
		Me.lblTimeCounter.Text = "0"
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(38, 149)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(40, 16)
		Me.Label15.TabIndex = 94
		Me.Label15.Text = "Time"
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(72, 75)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(48, 19)
		Me.Label14.TabIndex = 92
		Me.Label14.Text = "um/sec"
		'
		'lblFollowingError
		'
		Me.lblFollowingError.BackColor = System.Drawing.Color.Transparent
		Me.lblFollowingError.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFollowingError.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFollowingError.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFollowingError.Location = New System.Drawing.Point(91, 224)
		Me.lblFollowingError.Name = "lblFollowingError"
		Me.lblFollowingError.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFollowingError.Size = New System.Drawing.Size(126, 16)
		Me.lblFollowingError.TabIndex = 57
		Me.lblFollowingError.Text = "0"
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(6, 222)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(85, 16)
		Me.Label10.TabIndex = 56
		Me.Label10.Text = "Following error"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.Color.Transparent
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(38, 132)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(46, 17)
		Me.Label9.TabIndex = 55
		Me.Label9.Text = "Velocity"
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(38, 115)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(46, 17)
		Me.Label8.TabIndex = 54
		Me.Label8.Text = "Status"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(6, 205)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(85, 16)
		Me.Label7.TabIndex = 53
		Me.Label7.Text = "Command signal"
		'
		'lblStageCommandSignal
		'
		Me.lblStageCommandSignal.BackColor = System.Drawing.Color.Transparent
		Me.lblStageCommandSignal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStageCommandSignal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStageCommandSignal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStageCommandSignal.Location = New System.Drawing.Point(91, 207)
		Me.lblStageCommandSignal.Name = "lblStageCommandSignal"
		Me.lblStageCommandSignal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStageCommandSignal.Size = New System.Drawing.Size(145, 16)
		Me.lblStageCommandSignal.TabIndex = 52
		Me.lblStageCommandSignal.Text = "0"
		'
		'lblStageTargetCounts
		'
		Me.lblStageTargetCounts.BackColor = System.Drawing.Color.Transparent
		Me.lblStageTargetCounts.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStageTargetCounts.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStageTargetCounts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStageTargetCounts.Location = New System.Drawing.Point(91, 188)
		Me.lblStageTargetCounts.Name = "lblStageTargetCounts"
		Me.lblStageTargetCounts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStageTargetCounts.Size = New System.Drawing.Size(148, 16)
		Me.lblStageTargetCounts.TabIndex = 51
		Me.lblStageTargetCounts.Text = "0"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 16)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(75, 17)
		Me.Label2.TabIndex = 50
		Me.Label2.Text = "Counts to move"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(38, 98)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(46, 17)
		Me.Label4.TabIndex = 49
		Me.Label4.Text = "Moved"
		'
		'lblMicronsToMove
		'
		Me.lblMicronsToMove.BackColor = System.Drawing.Color.Transparent
		Me.lblMicronsToMove.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMicronsToMove.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMicronsToMove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMicronsToMove.Location = New System.Drawing.Point(10, 54)
		Me.lblMicronsToMove.Name = "lblMicronsToMove"
		Me.lblMicronsToMove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMicronsToMove.Size = New System.Drawing.Size(73, 17)
		Me.lblMicronsToMove.TabIndex = 48
		Me.lblMicronsToMove.Text = "0"
		'
		'lblMotionStatus
		'
		Me.lblMotionStatus.BackColor = System.Drawing.Color.Transparent
		Me.lblMotionStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMotionStatus.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMotionStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMotionStatus.Location = New System.Drawing.Point(91, 115)
		Me.lblMotionStatus.Name = "lblMotionStatus"
		Me.lblMotionStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMotionStatus.Size = New System.Drawing.Size(163, 17)
		Me.lblMotionStatus.TabIndex = 47
		Me.lblMotionStatus.Text = "0"
		'
		'lblStepsMoved
		'
		Me.lblStepsMoved.BackColor = System.Drawing.Color.Transparent
		Me.lblStepsMoved.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStepsMoved.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStepsMoved.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStepsMoved.Location = New System.Drawing.Point(91, 98)
		Me.lblStepsMoved.Name = "lblStepsMoved"
		Me.lblStepsMoved.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStepsMoved.Size = New System.Drawing.Size(127, 17)
		Me.lblStepsMoved.TabIndex = 46
		Me.lblStepsMoved.Text = "0"
		'
		'lblVelocity
		'
		Me.lblVelocity.BackColor = System.Drawing.Color.Transparent
		Me.lblVelocity.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVelocity.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVelocity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVelocity.Location = New System.Drawing.Point(91, 132)
		Me.lblVelocity.Name = "lblVelocity"
		Me.lblVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVelocity.Size = New System.Drawing.Size(126, 17)
		Me.lblVelocity.TabIndex = 45
		Me.lblVelocity.Text = "0"
		'
		'lblStageCounts
		'
		Me.lblStageCounts.BackColor = System.Drawing.Color.Transparent
		Me.lblStageCounts.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStageCounts.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStageCounts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStageCounts.Location = New System.Drawing.Point(91, 167)
		Me.lblStageCounts.Name = "lblStageCounts"
		Me.lblStageCounts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStageCounts.Size = New System.Drawing.Size(149, 19)
		Me.lblStageCounts.TabIndex = 44
		Me.lblStageCounts.Text = "0"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(6, 169)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(75, 17)
		Me.Label1.TabIndex = 43
		Me.Label1.Text = "Present Counts"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(6, 187)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(73, 17)
		Me.Label5.TabIndex = 42
		Me.Label5.Text = "Target Counts"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Frame1.Controls.Add(Me.txtVelocityFactor)
		Me.Frame1.Controls.Add(Me.optStage3)
		Me.Frame1.Controls.Add(Me.optStage2)
		Me.Frame1.Controls.Add(Me.optStage1)
		Me.Frame1.Controls.Add(Me.txtRPM2)
		Me.Frame1.Controls.Add(Me.txtILimit)
		Me.Frame1.Controls.Add(Me.txtKd)
		Me.Frame1.Controls.Add(Me.txtKi)
		Me.Frame1.Controls.Add(Me.txtKp)
		Me.Frame1.Controls.Add(Me.txtRPSPS)
		Me.Frame1.Controls.Add(Me.txtRPM)
		Me.Frame1.Controls.Add(Me.optStage0)
		Me.Frame1.Controls.Add(Me.txtRPSPS2)
		Me.Frame1.Controls.Add(Me.txtKp2)
		Me.Frame1.Controls.Add(Me.txtKi2)
		Me.Frame1.Controls.Add(Me.txtKd2)
		Me.Frame1.Controls.Add(Me.txtILimit2)
		Me.Frame1.Controls.Add(Me.txtTd)
		Me.Frame1.Controls.Add(Me.txtStepWait)
		Me.Frame1.Controls.Add(Me.Label12)
		Me.Frame1.Controls.Add(Me._lblDisplay_0)
		Me.Frame1.Controls.Add(Me._lblDisplay_1)
		Me.Frame1.Controls.Add(Me._lblDisplay_2)
		Me.Frame1.Controls.Add(Me._lblDisplay_3)
		Me.Frame1.Controls.Add(Me._lblDisplay_4)
		Me.Frame1.Controls.Add(Me._lblDisplay_5)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label6)
		Me.Frame1.Controls.Add(Me._lblDisplay_6)
		Me.Frame1.Controls.Add(Me._lblDisplay_7)
		Me.Frame1.Controls.Add(Me._lblDisplay_8)
		Me.Frame1.Controls.Add(Me._lblDisplay_9)
		Me.Frame1.Controls.Add(Me._lblDisplay_10)
		Me.Frame1.Controls.Add(Me._lblDisplay_11)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(7, 7)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(257, 416)
		Me.Frame1.TabIndex = 26
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Motion Parameters"
		'
		'txtVelocityFactor
		'
		Me.txtVelocityFactor.AcceptsReturn = True
		Me.txtVelocityFactor.BackColor = System.Drawing.SystemColors.Window
		Me.txtVelocityFactor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVelocityFactor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVelocityFactor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtVelocityFactor, CType(14, Short))
		Me.txtVelocityFactor.Location = New System.Drawing.Point(105, 388)
		Me.txtVelocityFactor.MaxLength = 0
		Me.txtVelocityFactor.Name = "txtVelocityFactor"
		Me.txtVelocityFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVelocityFactor.Size = New System.Drawing.Size(49, 20)
		Me.txtVelocityFactor.TabIndex = 90
		Me.txtVelocityFactor.Text = "0"
		'
		'optStage3
		'
		Me.optStage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.optStage3.Cursor = System.Windows.Forms.Cursors.Default
		Me.optStage3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optStage3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStage.SetIndex(Me.optStage3, CType(3, Short))
		Me.optStage3.Location = New System.Drawing.Point(153, 16)
		Me.optStage3.Name = "optStage3"
		Me.optStage3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optStage3.Size = New System.Drawing.Size(41, 17)
		Me.optStage3.TabIndex = 8
		Me.optStage3.TabStop = True
		Me.optStage3.Text = "T"
		Me.optStage3.UseVisualStyleBackColor = False
		'
		'optStage2
		'
		Me.optStage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.optStage2.Cursor = System.Windows.Forms.Cursors.Default
		Me.optStage2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optStage2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStage.SetIndex(Me.optStage2, CType(2, Short))
		Me.optStage2.Location = New System.Drawing.Point(105, 16)
		Me.optStage2.Name = "optStage2"
		Me.optStage2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optStage2.Size = New System.Drawing.Size(41, 17)
		Me.optStage2.TabIndex = 7
		Me.optStage2.TabStop = True
		Me.optStage2.Text = "Z"
		Me.optStage2.UseVisualStyleBackColor = False
		'
		'optStage1
		'
		Me.optStage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.optStage1.Cursor = System.Windows.Forms.Cursors.Default
		Me.optStage1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optStage1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStage.SetIndex(Me.optStage1, CType(1, Short))
		Me.optStage1.Location = New System.Drawing.Point(58, 16)
		Me.optStage1.Name = "optStage1"
		Me.optStage1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optStage1.Size = New System.Drawing.Size(41, 17)
		Me.optStage1.TabIndex = 6
		Me.optStage1.TabStop = True
		Me.optStage1.Text = "Y"
		Me.optStage1.UseVisualStyleBackColor = False
		'
		'txtRPM2
		'
		Me.txtRPM2.AcceptsReturn = True
		Me.txtRPM2.BackColor = System.Drawing.SystemColors.Window
		Me.txtRPM2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRPM2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRPM2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtRPM2, CType(6, Short))
		Me.txtRPM2.Location = New System.Drawing.Point(105, 188)
		Me.txtRPM2.MaxLength = 0
		Me.txtRPM2.Name = "txtRPM2"
		Me.txtRPM2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRPM2.Size = New System.Drawing.Size(49, 20)
		Me.txtRPM2.TabIndex = 15
		Me.txtRPM2.Text = "0"
		'
		'txtILimit
		'
		Me.txtILimit.AcceptsReturn = True
		Me.txtILimit.BackColor = System.Drawing.SystemColors.Window
		Me.txtILimit.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtILimit.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtILimit.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtILimit, CType(5, Short))
		Me.txtILimit.Location = New System.Drawing.Point(105, 154)
		Me.txtILimit.MaxLength = 0
		Me.txtILimit.Name = "txtILimit"
		Me.txtILimit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtILimit.Size = New System.Drawing.Size(49, 20)
		Me.txtILimit.TabIndex = 14
		Me.txtILimit.Text = "0"
		'
		'txtKd
		'
		Me.txtKd.AcceptsReturn = True
		Me.txtKd.BackColor = System.Drawing.SystemColors.Window
		Me.txtKd.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKd.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtKd, CType(4, Short))
		Me.txtKd.Location = New System.Drawing.Point(105, 130)
		Me.txtKd.MaxLength = 0
		Me.txtKd.Name = "txtKd"
		Me.txtKd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKd.Size = New System.Drawing.Size(49, 20)
		Me.txtKd.TabIndex = 13
		Me.txtKd.Text = "0"
		'
		'txtKi
		'
		Me.txtKi.AcceptsReturn = True
		Me.txtKi.BackColor = System.Drawing.SystemColors.Window
		Me.txtKi.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKi.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtKi, CType(3, Short))
		Me.txtKi.Location = New System.Drawing.Point(105, 106)
		Me.txtKi.MaxLength = 0
		Me.txtKi.Name = "txtKi"
		Me.txtKi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKi.Size = New System.Drawing.Size(49, 20)
		Me.txtKi.TabIndex = 12
		Me.txtKi.Text = "0"
		'
		'txtKp
		'
		Me.txtKp.AcceptsReturn = True
		Me.txtKp.BackColor = System.Drawing.SystemColors.Window
		Me.txtKp.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtKp, CType(2, Short))
		Me.txtKp.Location = New System.Drawing.Point(105, 83)
		Me.txtKp.MaxLength = 0
		Me.txtKp.Name = "txtKp"
		Me.txtKp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKp.Size = New System.Drawing.Size(49, 20)
		Me.txtKp.TabIndex = 11
		Me.txtKp.Text = "0"
		'
		'txtRPSPS
		'
		Me.txtRPSPS.AcceptsReturn = True
		Me.txtRPSPS.BackColor = System.Drawing.SystemColors.Window
		Me.txtRPSPS.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRPSPS.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRPSPS.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtRPSPS, CType(1, Short))
		Me.txtRPSPS.Location = New System.Drawing.Point(105, 59)
		Me.txtRPSPS.MaxLength = 0
		Me.txtRPSPS.Name = "txtRPSPS"
		Me.txtRPSPS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRPSPS.Size = New System.Drawing.Size(49, 20)
		Me.txtRPSPS.TabIndex = 10
		Me.txtRPSPS.Text = "0"
		'
		'txtRPM
		'
		Me.txtRPM.AcceptsReturn = True
		Me.txtRPM.BackColor = System.Drawing.SystemColors.Window
		Me.txtRPM.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRPM.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRPM.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtRPM, CType(0, Short))
		Me.txtRPM.Location = New System.Drawing.Point(105, 35)
		Me.txtRPM.MaxLength = 0
		Me.txtRPM.Name = "txtRPM"
		Me.txtRPM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRPM.Size = New System.Drawing.Size(49, 20)
		Me.txtRPM.TabIndex = 9
		Me.txtRPM.Text = "0"
		'
		'optStage0
		'
		Me.optStage0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.optStage0.Cursor = System.Windows.Forms.Cursors.Default
		Me.optStage0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optStage0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStage.SetIndex(Me.optStage0, CType(0, Short))
		Me.optStage0.Location = New System.Drawing.Point(10, 16)
		Me.optStage0.Name = "optStage0"
		Me.optStage0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optStage0.Size = New System.Drawing.Size(41, 17)
		Me.optStage0.TabIndex = 5
		Me.optStage0.TabStop = True
		Me.optStage0.Text = "X"
		Me.optStage0.UseVisualStyleBackColor = False
		'
		'txtRPSPS2
		'
		Me.txtRPSPS2.AcceptsReturn = True
		Me.txtRPSPS2.BackColor = System.Drawing.SystemColors.Window
		Me.txtRPSPS2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRPSPS2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRPSPS2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtRPSPS2, CType(7, Short))
		Me.txtRPSPS2.Location = New System.Drawing.Point(105, 212)
		Me.txtRPSPS2.MaxLength = 0
		Me.txtRPSPS2.Name = "txtRPSPS2"
		Me.txtRPSPS2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRPSPS2.Size = New System.Drawing.Size(49, 20)
		Me.txtRPSPS2.TabIndex = 16
		Me.txtRPSPS2.Text = "0"
		'
		'txtKp2
		'
		Me.txtKp2.AcceptsReturn = True
		Me.txtKp2.BackColor = System.Drawing.SystemColors.Window
		Me.txtKp2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKp2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKp2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtKp2, CType(8, Short))
		Me.txtKp2.Location = New System.Drawing.Point(105, 237)
		Me.txtKp2.MaxLength = 0
		Me.txtKp2.Name = "txtKp2"
		Me.txtKp2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKp2.Size = New System.Drawing.Size(49, 20)
		Me.txtKp2.TabIndex = 17
		Me.txtKp2.Text = "0"
		'
		'txtKi2
		'
		Me.txtKi2.AcceptsReturn = True
		Me.txtKi2.BackColor = System.Drawing.SystemColors.Window
		Me.txtKi2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKi2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKi2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtKi2, CType(9, Short))
		Me.txtKi2.Location = New System.Drawing.Point(105, 261)
		Me.txtKi2.MaxLength = 0
		Me.txtKi2.Name = "txtKi2"
		Me.txtKi2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKi2.Size = New System.Drawing.Size(49, 20)
		Me.txtKi2.TabIndex = 18
		Me.txtKi2.Text = "0"
		'
		'txtKd2
		'
		Me.txtKd2.AcceptsReturn = True
		Me.txtKd2.BackColor = System.Drawing.SystemColors.Window
		Me.txtKd2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKd2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKd2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtKd2, CType(10, Short))
		Me.txtKd2.Location = New System.Drawing.Point(105, 286)
		Me.txtKd2.MaxLength = 0
		Me.txtKd2.Name = "txtKd2"
		Me.txtKd2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKd2.Size = New System.Drawing.Size(49, 20)
		Me.txtKd2.TabIndex = 19
		Me.txtKd2.Text = "0"
		'
		'txtILimit2
		'
		Me.txtILimit2.AcceptsReturn = True
		Me.txtILimit2.BackColor = System.Drawing.SystemColors.Window
		Me.txtILimit2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtILimit2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtILimit2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtILimit2, CType(11, Short))
		Me.txtILimit2.Location = New System.Drawing.Point(105, 310)
		Me.txtILimit2.MaxLength = 0
		Me.txtILimit2.Name = "txtILimit2"
		Me.txtILimit2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtILimit2.Size = New System.Drawing.Size(49, 20)
		Me.txtILimit2.TabIndex = 20
		Me.txtILimit2.Text = "0"
		'
		'txtTd
		'
		Me.txtTd.AcceptsReturn = True
		Me.txtTd.BackColor = System.Drawing.SystemColors.Window
		Me.txtTd.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTd.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtTd, CType(12, Short))
		Me.txtTd.Location = New System.Drawing.Point(105, 341)
		Me.txtTd.MaxLength = 0
		Me.txtTd.Name = "txtTd"
		Me.txtTd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTd.Size = New System.Drawing.Size(49, 20)
		Me.txtTd.TabIndex = 21
		Me.txtTd.Text = "0"
		'
		'txtStepWait
		'
		Me.txtStepWait.AcceptsReturn = True
		Me.txtStepWait.BackColor = System.Drawing.SystemColors.Window
		Me.txtStepWait.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStepWait.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStepWait.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSlider.SetIndex(Me.txtStepWait, CType(13, Short))
		Me.txtStepWait.Location = New System.Drawing.Point(105, 364)
		Me.txtStepWait.MaxLength = 0
		Me.txtStepWait.Name = "txtStepWait"
		Me.txtStepWait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStepWait.Size = New System.Drawing.Size(49, 20)
		Me.txtStepWait.TabIndex = 22
		Me.txtStepWait.Text = "0"
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(11, 389)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(108, 19)
		Me.Label12.TabIndex = 89
		Me.Label12.Text = "Velocity Factor"
		'
		'_lblDisplay_2
		'
		Me._lblDisplay_2.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_2, CType(2, Short))
		Me._lblDisplay_2.Location = New System.Drawing.Point(10, 83)
		Me._lblDisplay_2.Name = "_lblDisplay_2"
		Me._lblDisplay_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_2.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_2.TabIndex = 38
		Me._lblDisplay_2.Text = "Kp"
		'
		'_lblDisplay_3
		'
		Me._lblDisplay_3.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_3, CType(3, Short))
		Me._lblDisplay_3.Location = New System.Drawing.Point(10, 106)
		Me._lblDisplay_3.Name = "_lblDisplay_3"
		Me._lblDisplay_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_3.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_3.TabIndex = 37
		Me._lblDisplay_3.Text = "Ki"
		'
		'_lblDisplay_4
		'
		Me._lblDisplay_4.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_4, CType(4, Short))
		Me._lblDisplay_4.Location = New System.Drawing.Point(10, 130)
		Me._lblDisplay_4.Name = "_lblDisplay_4"
		Me._lblDisplay_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_4.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_4.TabIndex = 36
		Me._lblDisplay_4.Text = "Kd"
		'
		'_lblDisplay_5
		'
		Me._lblDisplay_5.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_5, CType(5, Short))
		Me._lblDisplay_5.Location = New System.Drawing.Point(10, 154)
		Me._lblDisplay_5.Name = "_lblDisplay_5"
		Me._lblDisplay_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_5.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_5.TabIndex = 35
		Me._lblDisplay_5.Text = "I-Limit"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(10, 339)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(33, 17)
		Me.Label3.TabIndex = 34
		Me.Label3.Text = "Td"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(10, 362)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(57, 17)
		Me.Label6.TabIndex = 33
		Me.Label6.Text = "Step wait"
		'
		'_lblDisplay_6
		'
		Me._lblDisplay_6.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_6, CType(6, Short))
		Me._lblDisplay_6.Location = New System.Drawing.Point(10, 186)
		Me._lblDisplay_6.Name = "_lblDisplay_6"
		Me._lblDisplay_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_6.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_6.TabIndex = 32
		Me._lblDisplay_6.Text = "RPM2"
		'
		'_lblDisplay_7
		'
		Me._lblDisplay_7.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_7, CType(7, Short))
		Me._lblDisplay_7.Location = New System.Drawing.Point(10, 212)
		Me._lblDisplay_7.Name = "_lblDisplay_7"
		Me._lblDisplay_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_7.Size = New System.Drawing.Size(44, 17)
		Me._lblDisplay_7.TabIndex = 31
		Me._lblDisplay_7.Text = "RPSPS2"
		'
		'_lblDisplay_8
		'
		Me._lblDisplay_8.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_8, CType(8, Short))
		Me._lblDisplay_8.Location = New System.Drawing.Point(10, 237)
		Me._lblDisplay_8.Name = "_lblDisplay_8"
		Me._lblDisplay_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_8.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_8.TabIndex = 30
		Me._lblDisplay_8.Text = "KP2"
		'
		'_lblDisplay_9
		'
		Me._lblDisplay_9.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_9, CType(9, Short))
		Me._lblDisplay_9.Location = New System.Drawing.Point(10, 261)
		Me._lblDisplay_9.Name = "_lblDisplay_9"
		Me._lblDisplay_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_9.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_9.TabIndex = 29
		Me._lblDisplay_9.Text = "KI2"
		'
		'_lblDisplay_10
		'
		Me._lblDisplay_10.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_10, CType(10, Short))
		Me._lblDisplay_10.Location = New System.Drawing.Point(10, 286)
		Me._lblDisplay_10.Name = "_lblDisplay_10"
		Me._lblDisplay_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_10.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_10.TabIndex = 28
		Me._lblDisplay_10.Text = "KD2"
		'
		'_lblDisplay_11
		'
		Me._lblDisplay_11.BackColor = System.Drawing.Color.Transparent
		Me._lblDisplay_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDisplay_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDisplay_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDisplay.SetIndex(Me._lblDisplay_11, CType(11, Short))
		Me._lblDisplay_11.Location = New System.Drawing.Point(10, 308)
		Me._lblDisplay_11.Name = "_lblDisplay_11"
		Me._lblDisplay_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDisplay_11.Size = New System.Drawing.Size(41, 17)
		Me._lblDisplay_11.TabIndex = 27
		Me._lblDisplay_11.Text = "I-Limit2"
		'
		'tmrPlot
		'
		Me.tmrPlot.Interval = 1
		'
		'tmrStageCounts
		'
		Me.tmrStageCounts.Interval = 1
		'
		'frmDiagMotion
		'
		Me.AcceptButton = Nothing
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.CancelButton = Me.cmdClose
		Me.ClientSize = New System.Drawing.Size(536, 682)
		Me.Controls.Add(Me.Frame11)
		Me.Controls.Add(Me.cmdPlot)
		Me.Controls.Add(Me.cmdReset)
		Me.Controls.Add(Me.cmdStart)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.Frame5)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmdRevert)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDiagMotion"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Motion Diagnostics"
		Me.Frame11.ResumeLayout(False)
		Me.Frame5.ResumeLayout(False)
		Me.Frame5.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.lblDisplay, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optStage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtSlider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
