Partial Class frmInstrument
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInstrument))
        Me.cmdZeroPosition = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblZ = New System.Windows.Forms.Label
        Me.lblY = New System.Windows.Forms.Label
        Me.lblX = New System.Windows.Forms.Label
        Me.lblCaption = New System.Windows.Forms.Label
        Me.cmdAutoSurfaceFind = New System.Windows.Forms.Button
        Me.imgControlHelp = New System.Windows.Forms.PictureBox
        Me.cmdActuatorStop = New System.Windows.Forms.Button
        Me.cmdSurfaceApproach = New System.Windows.Forms.Button
        Me.txtSetForce = New System.Windows.Forms.TextBox
        Me.cmdSetForce = New System.Windows.Forms.Button
        Me.lblUnits = New System.Windows.Forms.Label
        Me.cmdMotionTools = New System.Windows.Forms.Button
        Me.imgStageHelp = New System.Windows.Forms.PictureBox
        Me.cmbStepSizeX = New System.Windows.Forms.ComboBox
        Me.lblStepSizeX = New System.Windows.Forms.Label
        Me.cmdZeroDepth = New System.Windows.Forms.Button
        Me.cmdZeroForce = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.optScope = New System.Windows.Forms.RadioButton
        Me.optAFM = New System.Windows.Forms.RadioButton
        Me.lblAFMSpacing = New System.Windows.Forms.Label
        Me.lblScopeSpacing = New System.Windows.Forms.Label
        Me.imgClose = New System.Windows.Forms.PictureBox
        Me.cmbStepSizeZ = New System.Windows.Forms.ComboBox
        Me.lblStepSizeZ = New System.Windows.Forms.Label
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.optPanic = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.imgStageZUp = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.imgStageZDown = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.imgStageZRight = New System.Windows.Forms.PictureBox
        Me.imgZeroZ = New System.Windows.Forms.PictureBox
        Me.imgStageZLeft = New System.Windows.Forms.PictureBox
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.imgStageBack = New System.Windows.Forms.PictureBox
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.imgStageForward = New System.Windows.Forms.PictureBox
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.imgStageRight = New System.Windows.Forms.PictureBox
        Me.imgZeroXY = New System.Windows.Forms.PictureBox
        Me.imgStageLeft = New System.Windows.Forms.PictureBox
        Me.lblZTop = New System.Windows.Forms.Label
        Me.lblXRight = New System.Windows.Forms.Label
        Me.lblYBack = New System.Windows.Forms.Label
        Me.lblTRight = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdJumpRight = New System.Windows.Forms.Button
        Me.cmdJumpLeft = New System.Windows.Forms.Button
        Me.chkAbsolute = New System.Windows.Forms.CheckBox
        Me.cmbFReference = New System.Windows.Forms.ComboBox
        Me.cmbDReference = New System.Windows.Forms.ComboBox
        Me.cmdJumpBack = New System.Windows.Forms.Button
        Me.cmdJumpForward = New System.Windows.Forms.Button
        Me.lblYForward = New System.Windows.Forms.Label
        Me.lblZBottom = New System.Windows.Forms.Label
        Me.lblXLeft = New System.Windows.Forms.Label
        Me.lblTLeft = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkEnableRemote = New System.Windows.Forms.CheckBox
        Me.lblJoyButtonX = New System.Windows.Forms.Label
        Me.lblJoyButtonZ = New System.Windows.Forms.Label
        Me.lblJoyButtonY = New System.Windows.Forms.Label
        Me.txtGoToX = New System.Windows.Forms.TextBox
        Me.txtGoToY = New System.Windows.Forms.TextBox
        CType(Me.imgControlHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStageHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStageZUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStageZDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStageZRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgZeroZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStageZLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStageBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStageForward, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStageRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgZeroXY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStageLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdZeroPosition
        '
        Me.cmdZeroPosition.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZeroPosition.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdZeroPosition.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdZeroPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdZeroPosition.Image = CType(resources.GetObject("cmdZeroPosition.Image"), System.Drawing.Image)
        Me.cmdZeroPosition.Location = New System.Drawing.Point(171, 52)
        Me.cmdZeroPosition.Name = "cmdZeroPosition"
        Me.cmdZeroPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdZeroPosition.Size = New System.Drawing.Size(26, 26)
        Me.cmdZeroPosition.TabIndex = 7
        Me.cmdZeroPosition.Tag = "1527"
        Me.cmdZeroPosition.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdZeroPosition, "Reset stage counters to zero")
        Me.cmdZeroPosition.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(207, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 20)
        Me.Label4.TabIndex = 149
        Me.Label4.Text = "X"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(207, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 20)
        Me.Label3.TabIndex = 148
        Me.Label3.Text = "Y"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(208, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 20)
        Me.Label2.TabIndex = 147
        Me.Label2.Text = "Z"
        '
        'lblZ
        '
        Me.lblZ.BackColor = System.Drawing.Color.Gainsboro
        Me.lblZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZ.Location = New System.Drawing.Point(232, 52)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.Size = New System.Drawing.Size(112, 27)
        Me.lblZ.TabIndex = 146
        Me.lblZ.Text = "000000.1"
        '
        'lblY
        '
        Me.lblY.BackColor = System.Drawing.Color.Gainsboro
        Me.lblY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY.Location = New System.Drawing.Point(232, 80)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(112, 27)
        Me.lblY.TabIndex = 122
        Me.lblY.Text = "000000.1"
        '
        'lblX
        '
        Me.lblX.BackColor = System.Drawing.Color.Gainsboro
        Me.lblX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.Location = New System.Drawing.Point(232, 108)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(112, 27)
        Me.lblX.TabIndex = 1
        Me.lblX.Text = "000000.1"
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.Color.Black
        Me.lblCaption.Location = New System.Drawing.Point(-3, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(575, 23)
        Me.lblCaption.TabIndex = 127
        Me.lblCaption.Text = "Controller"
        '
        'cmdAutoSurfaceFind
        '
        Me.cmdAutoSurfaceFind.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAutoSurfaceFind.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAutoSurfaceFind.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutoSurfaceFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAutoSurfaceFind.Image = CType(resources.GetObject("cmdAutoSurfaceFind.Image"), System.Drawing.Image)
        Me.cmdAutoSurfaceFind.Location = New System.Drawing.Point(444, 52)
        Me.cmdAutoSurfaceFind.Name = "cmdAutoSurfaceFind"
        Me.cmdAutoSurfaceFind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAutoSurfaceFind.Size = New System.Drawing.Size(40, 40)
        Me.cmdAutoSurfaceFind.TabIndex = 13
        Me.cmdAutoSurfaceFind.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAutoSurfaceFind, "Find surface with Z motor")
        Me.cmdAutoSurfaceFind.UseVisualStyleBackColor = False
        '
        'imgControlHelp
        '
        Me.imgControlHelp.BackColor = System.Drawing.Color.Transparent
        Me.imgControlHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgControlHelp.Image = CType(resources.GetObject("imgControlHelp.Image"), System.Drawing.Image)
        Me.imgControlHelp.Location = New System.Drawing.Point(536, 180)
        Me.imgControlHelp.Name = "imgControlHelp"
        Me.imgControlHelp.Size = New System.Drawing.Size(26, 26)
        Me.imgControlHelp.TabIndex = 132
        Me.imgControlHelp.TabStop = False
        '
        'cmdActuatorStop
        '
        Me.cmdActuatorStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdActuatorStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdActuatorStop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdActuatorStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdActuatorStop.Image = CType(resources.GetObject("cmdActuatorStop.Image"), System.Drawing.Image)
        Me.cmdActuatorStop.Location = New System.Drawing.Point(444, 158)
        Me.cmdActuatorStop.Name = "cmdActuatorStop"
        Me.cmdActuatorStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdActuatorStop.Size = New System.Drawing.Size(40, 40)
        Me.cmdActuatorStop.TabIndex = 15
        Me.cmdActuatorStop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdActuatorStop, "Retract actuator")
        Me.cmdActuatorStop.UseVisualStyleBackColor = False
        '
        'cmdSurfaceApproach
        '
        Me.cmdSurfaceApproach.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSurfaceApproach.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSurfaceApproach.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSurfaceApproach.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSurfaceApproach.Image = CType(resources.GetObject("cmdSurfaceApproach.Image"), System.Drawing.Image)
        Me.cmdSurfaceApproach.Location = New System.Drawing.Point(394, 102)
        Me.cmdSurfaceApproach.Name = "cmdSurfaceApproach"
        Me.cmdSurfaceApproach.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSurfaceApproach.Size = New System.Drawing.Size(40, 40)
        Me.cmdSurfaceApproach.TabIndex = 14
        Me.cmdSurfaceApproach.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSurfaceApproach, "Approach surface with actuator")
        Me.cmdSurfaceApproach.UseVisualStyleBackColor = False
        '
        'txtSetForce
        '
        Me.txtSetForce.AcceptsReturn = True
        Me.txtSetForce.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSetForce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSetForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetForce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSetForce.Location = New System.Drawing.Point(448, 116)
        Me.txtSetForce.MaxLength = 0
        Me.txtSetForce.Name = "txtSetForce"
        Me.txtSetForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSetForce.Size = New System.Drawing.Size(39, 20)
        Me.txtSetForce.TabIndex = 16
        '
        'cmdSetForce
        '
        Me.cmdSetForce.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetForce.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSetForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetForce.Image = CType(resources.GetObject("cmdSetForce.Image"), System.Drawing.Image)
        Me.cmdSetForce.Location = New System.Drawing.Point(496, 102)
        Me.cmdSetForce.Name = "cmdSetForce"
        Me.cmdSetForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetForce.Size = New System.Drawing.Size(40, 40)
        Me.cmdSetForce.TabIndex = 17
        Me.cmdSetForce.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSetForce, "Set force")
        Me.cmdSetForce.UseVisualStyleBackColor = False
        '
        'lblUnits
        '
        Me.lblUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnits.Location = New System.Drawing.Point(457, 135)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnits.Size = New System.Drawing.Size(24, 18)
        Me.lblUnits.TabIndex = 131
        Me.lblUnits.Text = "mN"
        '
        'cmdMotionTools
        '
        Me.cmdMotionTools.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMotionTools.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdMotionTools.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMotionTools.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMotionTools.Image = CType(resources.GetObject("cmdMotionTools.Image"), System.Drawing.Image)
        Me.cmdMotionTools.Location = New System.Drawing.Point(3, 12)
        Me.cmdMotionTools.Name = "cmdMotionTools"
        Me.cmdMotionTools.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMotionTools.Size = New System.Drawing.Size(18, 17)
        Me.cmdMotionTools.TabIndex = 156
        Me.cmdMotionTools.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdMotionTools.UseVisualStyleBackColor = False
        '
        'imgStageHelp
        '
        Me.imgStageHelp.BackColor = System.Drawing.Color.Transparent
        Me.imgStageHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgStageHelp.Image = CType(resources.GetObject("imgStageHelp.Image"), System.Drawing.Image)
        Me.imgStageHelp.Location = New System.Drawing.Point(5, 180)
        Me.imgStageHelp.Name = "imgStageHelp"
        Me.imgStageHelp.Size = New System.Drawing.Size(26, 26)
        Me.imgStageHelp.TabIndex = 154
        Me.imgStageHelp.TabStop = False
        '
        'cmbStepSizeX
        '
        Me.cmbStepSizeX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbStepSizeX.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbStepSizeX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStepSizeX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbStepSizeX.Location = New System.Drawing.Point(162, 263)
        Me.cmbStepSizeX.Name = "cmbStepSizeX"
        Me.cmbStepSizeX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbStepSizeX.Size = New System.Drawing.Size(73, 22)
        Me.cmbStepSizeX.TabIndex = 11
        Me.cmbStepSizeX.TabStop = False
        Me.cmbStepSizeX.Text = "0"
        '
        'lblStepSizeX
        '
        Me.lblStepSizeX.BackColor = System.Drawing.Color.Transparent
        Me.lblStepSizeX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStepSizeX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStepSizeX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStepSizeX.Location = New System.Drawing.Point(238, 263)
        Me.lblStepSizeX.Name = "lblStepSizeX"
        Me.lblStepSizeX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStepSizeX.Size = New System.Drawing.Size(86, 34)
        Me.lblStepSizeX.TabIndex = 148
        Me.lblStepSizeX.Tag = "1119"
        Me.lblStepSizeX.Text = "Jog (um)"
        '
        'cmdZeroDepth
        '
        Me.cmdZeroDepth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZeroDepth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdZeroDepth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdZeroDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdZeroDepth.Image = CType(resources.GetObject("cmdZeroDepth.Image"), System.Drawing.Image)
        Me.cmdZeroDepth.Location = New System.Drawing.Point(445, 231)
        Me.cmdZeroDepth.Name = "cmdZeroDepth"
        Me.cmdZeroDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdZeroDepth.Size = New System.Drawing.Size(81, 26)
        Me.cmdZeroDepth.TabIndex = 21
        Me.cmdZeroDepth.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdZeroDepth, "Zero depth sensor")
        Me.cmdZeroDepth.UseVisualStyleBackColor = False
        '
        'cmdZeroForce
        '
        Me.cmdZeroForce.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZeroForce.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdZeroForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdZeroForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdZeroForce.Image = CType(resources.GetObject("cmdZeroForce.Image"), System.Drawing.Image)
        Me.cmdZeroForce.Location = New System.Drawing.Point(445, 204)
        Me.cmdZeroForce.Name = "cmdZeroForce"
        Me.cmdZeroForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdZeroForce.Size = New System.Drawing.Size(81, 26)
        Me.cmdZeroForce.TabIndex = 20
        Me.cmdZeroForce.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdZeroForce, "Zero force sensor")
        Me.cmdZeroForce.UseVisualStyleBackColor = False
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdReset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Image = CType(resources.GetObject("cmdReset.Image"), System.Drawing.Image)
        Me.cmdReset.Location = New System.Drawing.Point(7, 222)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset.Size = New System.Drawing.Size(18, 17)
        Me.cmdReset.TabIndex = 178
        Me.cmdReset.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdReset, "Update tip to scope/AFM spacing")
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'optScope
        '
        Me.optScope.BackColor = System.Drawing.Color.Transparent
        Me.optScope.Cursor = System.Windows.Forms.Cursors.Default
        Me.optScope.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optScope.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optScope.Location = New System.Drawing.Point(30, 211)
        Me.optScope.Name = "optScope"
        Me.optScope.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optScope.Size = New System.Drawing.Size(57, 17)
        Me.optScope.TabIndex = 5
        Me.optScope.TabStop = True
        Me.optScope.Tag = "52"
        Me.optScope.Text = "Scope"
        Me.ToolTip1.SetToolTip(Me.optScope, "Set translation target to scope")
        Me.optScope.UseVisualStyleBackColor = False
        '
        'optAFM
        '
        Me.optAFM.BackColor = System.Drawing.Color.Transparent
        Me.optAFM.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAFM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAFM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAFM.Location = New System.Drawing.Point(30, 230)
        Me.optAFM.Name = "optAFM"
        Me.optAFM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAFM.Size = New System.Drawing.Size(49, 17)
        Me.optAFM.TabIndex = 6
        Me.optAFM.TabStop = True
        Me.optAFM.Text = "AFM"
        Me.ToolTip1.SetToolTip(Me.optAFM, "Set translation target to AFM")
        Me.optAFM.UseVisualStyleBackColor = False
        '
        'lblAFMSpacing
        '
        Me.lblAFMSpacing.BackColor = System.Drawing.Color.Transparent
        Me.lblAFMSpacing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAFMSpacing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAFMSpacing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAFMSpacing.Location = New System.Drawing.Point(85, 231)
        Me.lblAFMSpacing.Name = "lblAFMSpacing"
        Me.lblAFMSpacing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAFMSpacing.Size = New System.Drawing.Size(73, 17)
        Me.lblAFMSpacing.TabIndex = 177
        Me.lblAFMSpacing.Text = "Spacing"
        '
        'lblScopeSpacing
        '
        Me.lblScopeSpacing.BackColor = System.Drawing.Color.Transparent
        Me.lblScopeSpacing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScopeSpacing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScopeSpacing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScopeSpacing.Location = New System.Drawing.Point(84, 212)
        Me.lblScopeSpacing.Name = "lblScopeSpacing"
        Me.lblScopeSpacing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScopeSpacing.Size = New System.Drawing.Size(73, 17)
        Me.lblScopeSpacing.TabIndex = 176
        Me.lblScopeSpacing.Text = "Spacing"
        '
        'imgClose
        '
        Me.imgClose.BackColor = System.Drawing.Color.Transparent
        Me.imgClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(548, 0)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(22, 23)
        Me.imgClose.TabIndex = 173
        Me.imgClose.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgClose, "Hide controller window")
        '
        'cmbStepSizeZ
        '
        Me.cmbStepSizeZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbStepSizeZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbStepSizeZ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStepSizeZ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbStepSizeZ.Location = New System.Drawing.Point(346, 263)
        Me.cmbStepSizeZ.Name = "cmbStepSizeZ"
        Me.cmbStepSizeZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbStepSizeZ.Size = New System.Drawing.Size(56, 22)
        Me.cmbStepSizeZ.TabIndex = 12
        Me.cmbStepSizeZ.TabStop = False
        Me.cmbStepSizeZ.Text = "0"
        '
        'lblStepSizeZ
        '
        Me.lblStepSizeZ.BackColor = System.Drawing.Color.Transparent
        Me.lblStepSizeZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStepSizeZ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStepSizeZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStepSizeZ.Location = New System.Drawing.Point(408, 263)
        Me.lblStepSizeZ.Name = "lblStepSizeZ"
        Me.lblStepSizeZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStepSizeZ.Size = New System.Drawing.Size(74, 34)
        Me.lblStepSizeZ.TabIndex = 178
        Me.lblStepSizeZ.Tag = "1119"
        Me.lblStepSizeZ.Text = "Jog (um)"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.optPanic})
        Me.ShapeContainer1.Size = New System.Drawing.Size(570, 305)
        Me.ShapeContainer1.TabIndex = 180
        Me.ShapeContainer1.TabStop = False
        '
        'optPanic
        '
        Me.optPanic.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optPanic.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.optPanic.Location = New System.Drawing.Point(353, 74)
        Me.optPanic.Name = "optPanic"
        Me.optPanic.Size = New System.Drawing.Size(10, 10)
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(372, 165)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox1.TabIndex = 181
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(322, 165)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox2.TabIndex = 182
        Me.PictureBox2.TabStop = False
        '
        'imgStageZUp
        '
        Me.imgStageZUp.BackColor = System.Drawing.Color.Transparent
        Me.imgStageZUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgStageZUp.Image = CType(resources.GetObject("imgStageZUp.Image"), System.Drawing.Image)
        Me.imgStageZUp.Location = New System.Drawing.Point(347, 165)
        Me.imgStageZUp.Name = "imgStageZUp"
        Me.imgStageZUp.Size = New System.Drawing.Size(25, 25)
        Me.imgStageZUp.TabIndex = 183
        Me.imgStageZUp.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(372, 215)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox4.TabIndex = 184
        Me.PictureBox4.TabStop = False
        '
        'imgStageZDown
        '
        Me.imgStageZDown.BackColor = System.Drawing.Color.Transparent
        Me.imgStageZDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.imgStageZDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgStageZDown.Image = CType(resources.GetObject("imgStageZDown.Image"), System.Drawing.Image)
        Me.imgStageZDown.Location = New System.Drawing.Point(347, 215)
        Me.imgStageZDown.Name = "imgStageZDown"
        Me.imgStageZDown.Size = New System.Drawing.Size(25, 25)
        Me.imgStageZDown.TabIndex = 185
        Me.imgStageZDown.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(322, 215)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox6.TabIndex = 186
        Me.PictureBox6.TabStop = False
        '
        'imgStageZRight
        '
        Me.imgStageZRight.BackColor = System.Drawing.Color.Transparent
        Me.imgStageZRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgStageZRight.Image = CType(resources.GetObject("imgStageZRight.Image"), System.Drawing.Image)
        Me.imgStageZRight.Location = New System.Drawing.Point(372, 190)
        Me.imgStageZRight.Name = "imgStageZRight"
        Me.imgStageZRight.Size = New System.Drawing.Size(25, 25)
        Me.imgStageZRight.TabIndex = 187
        Me.imgStageZRight.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgStageZRight, "Jog Z (+) up")
        '
        'imgZeroZ
        '
        Me.imgZeroZ.BackColor = System.Drawing.Color.Transparent
        Me.imgZeroZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgZeroZ.Image = CType(resources.GetObject("imgZeroZ.Image"), System.Drawing.Image)
        Me.imgZeroZ.Location = New System.Drawing.Point(347, 190)
        Me.imgZeroZ.Name = "imgZeroZ"
        Me.imgZeroZ.Size = New System.Drawing.Size(25, 25)
        Me.imgZeroZ.TabIndex = 188
        Me.imgZeroZ.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgZeroZ, "Move Z to 0")
        '
        'imgStageZLeft
        '
        Me.imgStageZLeft.BackColor = System.Drawing.Color.Transparent
        Me.imgStageZLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgStageZLeft.Image = CType(resources.GetObject("imgStageZLeft.Image"), System.Drawing.Image)
        Me.imgStageZLeft.InitialImage = CType(resources.GetObject("imgStageZLeft.InitialImage"), System.Drawing.Image)
        Me.imgStageZLeft.Location = New System.Drawing.Point(322, 190)
        Me.imgStageZLeft.Name = "imgStageZLeft"
        Me.imgStageZLeft.Size = New System.Drawing.Size(25, 25)
        Me.imgStageZLeft.TabIndex = 189
        Me.imgStageZLeft.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgStageZLeft, "Jog Z (-) down")
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox10.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(227, 165)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox10.TabIndex = 190
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox11.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(177, 165)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox11.TabIndex = 191
        Me.PictureBox11.TabStop = False
        '
        'imgStageBack
        '
        Me.imgStageBack.BackColor = System.Drawing.Color.Transparent
        Me.imgStageBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgStageBack.Image = CType(resources.GetObject("imgStageBack.Image"), System.Drawing.Image)
        Me.imgStageBack.Location = New System.Drawing.Point(202, 165)
        Me.imgStageBack.Name = "imgStageBack"
        Me.imgStageBack.Size = New System.Drawing.Size(25, 25)
        Me.imgStageBack.TabIndex = 192
        Me.imgStageBack.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgStageBack, "Jog Y +ve (back)")
        '
        'PictureBox13
        '
        Me.PictureBox13.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox13.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(227, 215)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox13.TabIndex = 193
        Me.PictureBox13.TabStop = False
        '
        'imgStageForward
        '
        Me.imgStageForward.BackColor = System.Drawing.Color.Transparent
        Me.imgStageForward.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.imgStageForward.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgStageForward.Image = CType(resources.GetObject("imgStageForward.Image"), System.Drawing.Image)
        Me.imgStageForward.Location = New System.Drawing.Point(202, 215)
        Me.imgStageForward.Name = "imgStageForward"
        Me.imgStageForward.Size = New System.Drawing.Size(25, 25)
        Me.imgStageForward.TabIndex = 194
        Me.imgStageForward.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgStageForward, "Jog Y (-) forward")
        '
        'PictureBox15
        '
        Me.PictureBox15.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox15.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(177, 215)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox15.TabIndex = 195
        Me.PictureBox15.TabStop = False
        '
        'imgStageRight
        '
        Me.imgStageRight.BackColor = System.Drawing.Color.Transparent
        Me.imgStageRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgStageRight.Image = CType(resources.GetObject("imgStageRight.Image"), System.Drawing.Image)
        Me.imgStageRight.Location = New System.Drawing.Point(227, 190)
        Me.imgStageRight.Name = "imgStageRight"
        Me.imgStageRight.Size = New System.Drawing.Size(25, 25)
        Me.imgStageRight.TabIndex = 196
        Me.imgStageRight.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgStageRight, "Jog X (+) right")
        '
        'imgZeroXY
        '
        Me.imgZeroXY.BackColor = System.Drawing.Color.Transparent
        Me.imgZeroXY.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgZeroXY.Image = CType(resources.GetObject("imgZeroXY.Image"), System.Drawing.Image)
        Me.imgZeroXY.Location = New System.Drawing.Point(202, 190)
        Me.imgZeroXY.Name = "imgZeroXY"
        Me.imgZeroXY.Size = New System.Drawing.Size(25, 25)
        Me.imgZeroXY.TabIndex = 197
        Me.imgZeroXY.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgZeroXY, "Move XY to (0,0) or absolute XY")
        '
        'imgStageLeft
        '
        Me.imgStageLeft.BackColor = System.Drawing.Color.Transparent
        Me.imgStageLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgStageLeft.Image = CType(resources.GetObject("imgStageLeft.Image"), System.Drawing.Image)
        Me.imgStageLeft.Location = New System.Drawing.Point(177, 190)
        Me.imgStageLeft.Name = "imgStageLeft"
        Me.imgStageLeft.Size = New System.Drawing.Size(25, 25)
        Me.imgStageLeft.TabIndex = 198
        Me.imgStageLeft.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgStageLeft, "Jog X (-) left")
        '
        'lblZTop
        '
        Me.lblZTop.AutoSize = True
        Me.lblZTop.BackColor = System.Drawing.Color.Transparent
        Me.lblZTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZTop.Location = New System.Drawing.Point(350, 236)
        Me.lblZTop.Margin = New System.Windows.Forms.Padding(0)
        Me.lblZTop.Name = "lblZTop"
        Me.lblZTop.Size = New System.Drawing.Size(28, 29)
        Me.lblZTop.TabIndex = 199
        Me.lblZTop.Text = "Z"
        '
        'lblXRight
        '
        Me.lblXRight.AutoSize = True
        Me.lblXRight.BackColor = System.Drawing.Color.Transparent
        Me.lblXRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXRight.Location = New System.Drawing.Point(248, 187)
        Me.lblXRight.Name = "lblXRight"
        Me.lblXRight.Size = New System.Drawing.Size(31, 29)
        Me.lblXRight.TabIndex = 201
        Me.lblXRight.Text = "X"
        '
        'lblYBack
        '
        Me.lblYBack.AutoSize = True
        Me.lblYBack.BackColor = System.Drawing.Color.Transparent
        Me.lblYBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYBack.Location = New System.Drawing.Point(200, 138)
        Me.lblYBack.Name = "lblYBack"
        Me.lblYBack.Size = New System.Drawing.Size(30, 29)
        Me.lblYBack.TabIndex = 202
        Me.lblYBack.Text = "Y"
        '
        'lblTRight
        '
        Me.lblTRight.AutoSize = True
        Me.lblTRight.BackColor = System.Drawing.Color.Transparent
        Me.lblTRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTRight.Location = New System.Drawing.Point(155, 108)
        Me.lblTRight.Name = "lblTRight"
        Me.lblTRight.Size = New System.Drawing.Size(30, 29)
        Me.lblTRight.TabIndex = 203
        Me.lblTRight.Text = "S"
        '
        'cmdJumpRight
        '
        Me.cmdJumpRight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdJumpRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdJumpRight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdJumpRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdJumpRight.Image = CType(resources.GetObject("cmdJumpRight.Image"), System.Drawing.Image)
        Me.cmdJumpRight.Location = New System.Drawing.Point(118, 102)
        Me.cmdJumpRight.Name = "cmdJumpRight"
        Me.cmdJumpRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdJumpRight.Size = New System.Drawing.Size(40, 40)
        Me.cmdJumpRight.TabIndex = 4
        Me.cmdJumpRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdJumpRight, "Move to Scope position")
        Me.cmdJumpRight.UseVisualStyleBackColor = False
        '
        'cmdJumpLeft
        '
        Me.cmdJumpLeft.BackColor = System.Drawing.SystemColors.Control
        Me.cmdJumpLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdJumpLeft.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdJumpLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdJumpLeft.Image = CType(resources.GetObject("cmdJumpLeft.Image"), System.Drawing.Image)
        Me.cmdJumpLeft.Location = New System.Drawing.Point(47, 102)
        Me.cmdJumpLeft.Name = "cmdJumpLeft"
        Me.cmdJumpLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdJumpLeft.Size = New System.Drawing.Size(40, 40)
        Me.cmdJumpLeft.TabIndex = 2
        Me.cmdJumpLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdJumpLeft, "Move to Indenter position")
        Me.cmdJumpLeft.UseVisualStyleBackColor = False
        '
        'chkAbsolute
        '
        Me.chkAbsolute.AutoSize = True
        Me.chkAbsolute.BackColor = System.Drawing.Color.Transparent
        Me.chkAbsolute.Location = New System.Drawing.Point(107, 288)
        Me.chkAbsolute.Name = "chkAbsolute"
        Me.chkAbsolute.Size = New System.Drawing.Size(67, 17)
        Me.chkAbsolute.TabIndex = 8
        Me.chkAbsolute.Text = "Absolute"
        Me.ToolTip1.SetToolTip(Me.chkAbsolute, "Absolute XY motion")
        Me.chkAbsolute.UseVisualStyleBackColor = False
        '
        'cmbFReference
        '
        Me.cmbFReference.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFReference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbFReference.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFReference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFReference.Location = New System.Drawing.Point(527, 205)
        Me.cmbFReference.Name = "cmbFReference"
        Me.cmbFReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFReference.Size = New System.Drawing.Size(34, 22)
        Me.cmbFReference.TabIndex = 217
        Me.ToolTip1.SetToolTip(Me.cmbFReference, "Force Reference position")
        '
        'cmbDReference
        '
        Me.cmbDReference.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDReference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDReference.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDReference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDReference.Location = New System.Drawing.Point(527, 232)
        Me.cmbDReference.Name = "cmbDReference"
        Me.cmbDReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDReference.Size = New System.Drawing.Size(34, 22)
        Me.cmbDReference.TabIndex = 218
        Me.ToolTip1.SetToolTip(Me.cmbDReference, "Depth Reference position")
        '
        'cmdJumpBack
        '
        Me.cmdJumpBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdJumpBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdJumpBack.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdJumpBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdJumpBack.Image = CType(resources.GetObject("cmdJumpBack.Image"), System.Drawing.Image)
        Me.cmdJumpBack.Location = New System.Drawing.Point(83, 64)
        Me.cmdJumpBack.Name = "cmdJumpBack"
        Me.cmdJumpBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdJumpBack.Size = New System.Drawing.Size(40, 40)
        Me.cmdJumpBack.TabIndex = 1
        Me.cmdJumpBack.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdJumpBack.UseVisualStyleBackColor = False
        '
        'cmdJumpForward
        '
        Me.cmdJumpForward.BackColor = System.Drawing.SystemColors.Control
        Me.cmdJumpForward.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdJumpForward.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdJumpForward.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdJumpForward.Image = CType(resources.GetObject("cmdJumpForward.Image"), System.Drawing.Image)
        Me.cmdJumpForward.Location = New System.Drawing.Point(83, 139)
        Me.cmdJumpForward.Name = "cmdJumpForward"
        Me.cmdJumpForward.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdJumpForward.Size = New System.Drawing.Size(40, 40)
        Me.cmdJumpForward.TabIndex = 3
        Me.cmdJumpForward.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdJumpForward.UseVisualStyleBackColor = False
        '
        'lblYForward
        '
        Me.lblYForward.AutoSize = True
        Me.lblYForward.BackColor = System.Drawing.Color.Transparent
        Me.lblYForward.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYForward.Location = New System.Drawing.Point(200, 236)
        Me.lblYForward.Name = "lblYForward"
        Me.lblYForward.Size = New System.Drawing.Size(30, 29)
        Me.lblYForward.TabIndex = 204
        Me.lblYForward.Text = "Y"
        '
        'lblZBottom
        '
        Me.lblZBottom.AutoSize = True
        Me.lblZBottom.BackColor = System.Drawing.Color.Transparent
        Me.lblZBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZBottom.Location = New System.Drawing.Point(350, 134)
        Me.lblZBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.lblZBottom.Name = "lblZBottom"
        Me.lblZBottom.Size = New System.Drawing.Size(28, 29)
        Me.lblZBottom.TabIndex = 205
        Me.lblZBottom.Text = "Z"
        '
        'lblXLeft
        '
        Me.lblXLeft.AutoSize = True
        Me.lblXLeft.BackColor = System.Drawing.Color.Transparent
        Me.lblXLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXLeft.Location = New System.Drawing.Point(155, 188)
        Me.lblXLeft.Name = "lblXLeft"
        Me.lblXLeft.Size = New System.Drawing.Size(31, 29)
        Me.lblXLeft.TabIndex = 206
        Me.lblXLeft.Text = "X"
        '
        'lblTLeft
        '
        Me.lblTLeft.AutoSize = True
        Me.lblTLeft.BackColor = System.Drawing.Color.Transparent
        Me.lblTLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTLeft.Location = New System.Drawing.Point(25, 108)
        Me.lblTLeft.Name = "lblTLeft"
        Me.lblTLeft.Size = New System.Drawing.Size(20, 29)
        Me.lblTLeft.TabIndex = 207
        Me.lblTLeft.Text = "I"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(441, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 208
        Me.Label1.Text = "Set point"
        '
        'chkEnableRemote
        '
        Me.chkEnableRemote.AutoSize = True
        Me.chkEnableRemote.BackColor = System.Drawing.Color.Transparent
        Me.chkEnableRemote.Location = New System.Drawing.Point(253, 138)
        Me.chkEnableRemote.Name = "chkEnableRemote"
        Me.chkEnableRemote.Size = New System.Drawing.Size(66, 17)
        Me.chkEnableRemote.TabIndex = 213
        Me.chkEnableRemote.Text = "Remote "
        Me.chkEnableRemote.UseVisualStyleBackColor = False
        '
        'lblJoyButtonX
        '
        Me.lblJoyButtonX.AutoSize = True
        Me.lblJoyButtonX.BackColor = System.Drawing.Color.Transparent
        Me.lblJoyButtonX.Location = New System.Drawing.Point(266, 217)
        Me.lblJoyButtonX.Name = "lblJoyButtonX"
        Me.lblJoyButtonX.Size = New System.Drawing.Size(13, 13)
        Me.lblJoyButtonX.TabIndex = 214
        Me.lblJoyButtonX.Text = "--"
        '
        'lblJoyButtonZ
        '
        Me.lblJoyButtonZ.AutoSize = True
        Me.lblJoyButtonZ.BackColor = System.Drawing.Color.Transparent
        Me.lblJoyButtonZ.Location = New System.Drawing.Point(408, 243)
        Me.lblJoyButtonZ.Name = "lblJoyButtonZ"
        Me.lblJoyButtonZ.Size = New System.Drawing.Size(13, 13)
        Me.lblJoyButtonZ.TabIndex = 215
        Me.lblJoyButtonZ.Text = "--"
        '
        'lblJoyButtonY
        '
        Me.lblJoyButtonY.AutoSize = True
        Me.lblJoyButtonY.BackColor = System.Drawing.Color.Transparent
        Me.lblJoyButtonY.Location = New System.Drawing.Point(253, 247)
        Me.lblJoyButtonY.Name = "lblJoyButtonY"
        Me.lblJoyButtonY.Size = New System.Drawing.Size(13, 13)
        Me.lblJoyButtonY.TabIndex = 216
        Me.lblJoyButtonY.Text = "--"
        '
        'txtGoToX
        '
        Me.txtGoToX.AcceptsReturn = True
        Me.txtGoToX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGoToX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGoToX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGoToX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGoToX.Location = New System.Drawing.Point(188, 260)
        Me.txtGoToX.MaxLength = 0
        Me.txtGoToX.Name = "txtGoToX"
        Me.txtGoToX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGoToX.Size = New System.Drawing.Size(64, 20)
        Me.txtGoToX.TabIndex = 9
        '
        'txtGoToY
        '
        Me.txtGoToY.AcceptsReturn = True
        Me.txtGoToY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGoToY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGoToY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGoToY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGoToY.Location = New System.Drawing.Point(188, 282)
        Me.txtGoToY.MaxLength = 0
        Me.txtGoToY.Name = "txtGoToY"
        Me.txtGoToY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGoToY.Size = New System.Drawing.Size(64, 20)
        Me.txtGoToY.TabIndex = 10
        '
        'frmInstrument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(570, 305)
        Me.Controls.Add(Me.cmbDReference)
        Me.Controls.Add(Me.cmbFReference)
        Me.Controls.Add(Me.chkAbsolute)
        Me.Controls.Add(Me.txtGoToY)
        Me.Controls.Add(Me.txtGoToX)
        Me.Controls.Add(Me.lblJoyButtonY)
        Me.Controls.Add(Me.lblJoyButtonZ)
        Me.Controls.Add(Me.lblJoyButtonX)
        Me.Controls.Add(Me.chkEnableRemote)
        Me.Controls.Add(Me.cmdJumpLeft)
        Me.Controls.Add(Me.cmdJumpRight)
        Me.Controls.Add(Me.cmdJumpForward)
        Me.Controls.Add(Me.cmdJumpBack)
        Me.Controls.Add(Me.cmbStepSizeZ)
        Me.Controls.Add(Me.imgStageBack)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTRight)
        Me.Controls.Add(Me.imgStageForward)
        Me.Controls.Add(Me.imgStageRight)
        Me.Controls.Add(Me.imgStageLeft)
        Me.Controls.Add(Me.imgStageZRight)
        Me.Controls.Add(Me.imgStageZLeft)
        Me.Controls.Add(Me.cmbStepSizeX)
        Me.Controls.Add(Me.lblTLeft)
        Me.Controls.Add(Me.lblXLeft)
        Me.Controls.Add(Me.lblZBottom)
        Me.Controls.Add(Me.lblYForward)
        Me.Controls.Add(Me.lblYBack)
        Me.Controls.Add(Me.optAFM)
        Me.Controls.Add(Me.optScope)
        Me.Controls.Add(Me.lblXRight)
        Me.Controls.Add(Me.lblZTop)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.imgZeroXY)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.imgStageZUp)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.imgStageZDown)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.imgZeroZ)
        Me.Controls.Add(Me.cmdZeroPosition)
        Me.Controls.Add(Me.lblZ)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblY)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdMotionTools)
        Me.Controls.Add(Me.imgStageHelp)
        Me.Controls.Add(Me.cmdAutoSurfaceFind)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.lblStepSizeX)
        Me.Controls.Add(Me.imgControlHelp)
        Me.Controls.Add(Me.cmdActuatorStop)
        Me.Controls.Add(Me.cmdSurfaceApproach)
        Me.Controls.Add(Me.txtSetForce)
        Me.Controls.Add(Me.cmdSetForce)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.cmdZeroDepth)
        Me.Controls.Add(Me.cmdZeroForce)
        Me.Controls.Add(Me.lblStepSizeZ)
        Me.Controls.Add(Me.lblAFMSpacing)
        Me.Controls.Add(Me.lblScopeSpacing)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInstrument"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Controller"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(240, Byte), Integer))
        CType(Me.imgControlHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStageHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStageZUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStageZDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStageZRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgZeroZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStageZLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStageBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStageForward, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStageRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgZeroXY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStageLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
