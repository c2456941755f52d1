Partial Class frmDynamic
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDynamic))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmdBrowseDynamicReferenceFile = New System.Windows.Forms.Button
        Me.cmdBrowseAreaFunctionFile = New System.Windows.Forms.Button
        Me.txtOscillateScanAverages = New System.Windows.Forms.TextBox
        Me.txtAreaFunctionFile = New System.Windows.Forms.TextBox
        Me.chkAreaCorrection = New System.Windows.Forms.CheckBox
        Me.txtDynamicReferenceFile = New System.Windows.Forms.TextBox
        Me.cmdScanStart = New System.Windows.Forms.Button
        Me.chkEqualise = New System.Windows.Forms.CheckBox
        Me.cmdPlot = New System.Windows.Forms.Button
        Me.chkReference = New System.Windows.Forms.CheckBox
        Me.cmdCalculate = New System.Windows.Forms.Button
        Me.chkAutoSave = New System.Windows.Forms.CheckBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtScanComment = New System.Windows.Forms.TextBox
        Me.txtPlateGap = New System.Windows.Forms.TextBox
        Me.optCMDMag = New System.Windows.Forms.RadioButton
        Me.optCommand = New System.Windows.Forms.RadioButton
        Me.cmbOscillateWaveType = New System.Windows.Forms.ComboBox
        Me.cmbOscillateMaxFrequency = New System.Windows.Forms.ComboBox
        Me.optELoss = New System.Windows.Forms.RadioButton
        Me.optTFImag = New System.Windows.Forms.RadioButton
        Me.optAmph = New System.Windows.Forms.RadioButton
        Me.optDepth = New System.Windows.Forms.RadioButton
        Me.optForce = New System.Windows.Forms.RadioButton
        Me.optTFReal = New System.Windows.Forms.RadioButton
        Me.optTFMp = New System.Windows.Forms.RadioButton
        Me.optViscosity = New System.Windows.Forms.RadioButton
        Me.optEStorage = New System.Windows.Forms.RadioButton
        Me.optAmpF = New System.Windows.Forms.RadioButton
        Me.chkHiRes = New System.Windows.Forms.CheckBox
        Me.hsbAmplitude = New System.Windows.Forms.HScrollBar
        Me.txtPlateDiameter = New System.Windows.Forms.TextBox
        Me.txtSpecimenDensity = New System.Windows.Forms.TextBox
        Me.txtDetailTemperature = New System.Windows.Forms.TextBox
        Me.cmbProbeType = New System.Windows.Forms.ComboBox
        Me.txtProbeGaugeFactorReal = New System.Windows.Forms.TextBox
        Me.txtProbeGaugeFactorImag = New System.Windows.Forms.TextBox
        Me.cmbDReference = New System.Windows.Forms.ComboBox
        Me.cmbFReference = New System.Windows.Forms.ComboBox
        Me.cmdAutoSurfaceFind = New System.Windows.Forms.Button
        Me.cmdActuatorStop = New System.Windows.Forms.Button
        Me.cmdSurfaceApproach = New System.Windows.Forms.Button
        Me.cmdZeroDepth = New System.Windows.Forms.Button
        Me.cmdZeroForce = New System.Windows.Forms.Button
        Me.txtSetPoint = New System.Windows.Forms.TextBox
        Me.txtOscillateScanDt = New System.Windows.Forms.TextBox
        Me.cmdSetForce = New System.Windows.Forms.Button
        Me.txtOscillateBatchTests = New System.Windows.Forms.TextBox
        Me.lblProbeGaugeFactorImag = New System.Windows.Forms.Label
        Me.lblProbeGaugeFactorReal = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblTemperature = New System.Windows.Forms.Label
        Me.lblSpecimenDensity = New System.Windows.Forms.Label
        Me.lblPlateDia = New System.Windows.Forms.Label
        Me.lblPlateGap = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblNoScans = New System.Windows.Forms.Label
        Me.lblProbeCal = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblRefTransReal = New System.Windows.Forms.Label
        Me.lblRefTransImag = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.fraWavePattern = New System.Windows.Forms.GroupBox
        Me.lblBatchTests = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.UsrCircularTimer1 = New ClassLibrary1.usrCircularTimer
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblScanConditions = New System.Windows.Forms.Label
        Me.lblAmplitude = New System.Windows.Forms.Label
        Me.lblFrequency = New System.Windows.Forms.Label
        Me.optForceControl = New System.Windows.Forms.RadioButton
        Me.optRheologyControl = New System.Windows.Forms.RadioButton
        Me.optDepthControl = New System.Windows.Forms.RadioButton
        Me.optMEMSControl = New System.Windows.Forms.RadioButton
        Me.fraPlot = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.optCoherence = New System.Windows.Forms.RadioButton
        Me.optTanD = New System.Windows.Forms.RadioButton
        Me.imgHelp = New System.Windows.Forms.PictureBox
        Me.imgClose = New System.Windows.Forms.PictureBox
        Me.lblCaption = New System.Windows.Forms.Label
        Me.fraAnalysis = New System.Windows.Forms.GroupBox
        Me.lblSetPointUnits = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.fraControl = New System.Windows.Forms.GroupBox
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraWavePattern.SuspendLayout()
        Me.fraPlot.SuspendLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraAnalysis.SuspendLayout()
        Me.fraControl.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(507, 38)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 26)
        Me.cmdClose.TabIndex = 75
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Return to main menu")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdOpen
        '
        Me.cmdOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdOpen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.Image = CType(resources.GetObject("cmdOpen.Image"), System.Drawing.Image)
        Me.cmdOpen.Location = New System.Drawing.Point(507, 64)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpen.Size = New System.Drawing.Size(81, 26)
        Me.cmdOpen.TabIndex = 76
        Me.cmdOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdOpen, "Open previously saved wave from file")
        Me.cmdOpen.UseVisualStyleBackColor = False
        '
        'cmdBrowseDynamicReferenceFile
        '
        Me.cmdBrowseDynamicReferenceFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseDynamicReferenceFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdBrowseDynamicReferenceFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDynamicReferenceFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseDynamicReferenceFile.Image = CType(resources.GetObject("cmdBrowseDynamicReferenceFile.Image"), System.Drawing.Image)
        Me.cmdBrowseDynamicReferenceFile.Location = New System.Drawing.Point(163, 208)
        Me.cmdBrowseDynamicReferenceFile.Name = "cmdBrowseDynamicReferenceFile"
        Me.cmdBrowseDynamicReferenceFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDynamicReferenceFile.Size = New System.Drawing.Size(17, 17)
        Me.cmdBrowseDynamicReferenceFile.TabIndex = 35
        Me.cmdBrowseDynamicReferenceFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdBrowseDynamicReferenceFile, "Browse dynamic reference files")
        Me.cmdBrowseDynamicReferenceFile.UseVisualStyleBackColor = False
        '
        'cmdBrowseAreaFunctionFile
        '
        Me.cmdBrowseAreaFunctionFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseAreaFunctionFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdBrowseAreaFunctionFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseAreaFunctionFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseAreaFunctionFile.Image = CType(resources.GetObject("cmdBrowseAreaFunctionFile.Image"), System.Drawing.Image)
        Me.cmdBrowseAreaFunctionFile.Location = New System.Drawing.Point(163, 164)
        Me.cmdBrowseAreaFunctionFile.Name = "cmdBrowseAreaFunctionFile"
        Me.cmdBrowseAreaFunctionFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseAreaFunctionFile.Size = New System.Drawing.Size(17, 17)
        Me.cmdBrowseAreaFunctionFile.TabIndex = 31
        Me.cmdBrowseAreaFunctionFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdBrowseAreaFunctionFile, "Browse area files")
        Me.cmdBrowseAreaFunctionFile.UseVisualStyleBackColor = False
        '
        'txtOscillateScanAverages
        '
        Me.txtOscillateScanAverages.AcceptsReturn = True
        Me.txtOscillateScanAverages.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOscillateScanAverages.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOscillateScanAverages.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOscillateScanAverages.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOscillateScanAverages.Location = New System.Drawing.Point(78, 232)
        Me.txtOscillateScanAverages.MaxLength = 0
        Me.txtOscillateScanAverages.Name = "txtOscillateScanAverages"
        Me.txtOscillateScanAverages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOscillateScanAverages.Size = New System.Drawing.Size(28, 20)
        Me.txtOscillateScanAverages.TabIndex = 11
        Me.txtOscillateScanAverages.Text = "1"
        Me.ToolTip1.SetToolTip(Me.txtOscillateScanAverages, "Number of Scans per Test")
        '
        'txtAreaFunctionFile
        '
        Me.txtAreaFunctionFile.AcceptsReturn = True
        Me.txtAreaFunctionFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtAreaFunctionFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAreaFunctionFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaFunctionFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAreaFunctionFile.Location = New System.Drawing.Point(9, 161)
        Me.txtAreaFunctionFile.MaxLength = 0
        Me.txtAreaFunctionFile.Name = "txtAreaFunctionFile"
        Me.txtAreaFunctionFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAreaFunctionFile.Size = New System.Drawing.Size(153, 20)
        Me.txtAreaFunctionFile.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.txtAreaFunctionFile, "Area correction file")
        '
        'chkAreaCorrection
        '
        Me.chkAreaCorrection.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkAreaCorrection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAreaCorrection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAreaCorrection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAreaCorrection.Location = New System.Drawing.Point(125, 145)
        Me.chkAreaCorrection.Name = "chkAreaCorrection"
        Me.chkAreaCorrection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAreaCorrection.Size = New System.Drawing.Size(63, 16)
        Me.chkAreaCorrection.TabIndex = 29
        Me.chkAreaCorrection.Text = "Enable"
        Me.ToolTip1.SetToolTip(Me.chkAreaCorrection, "Enable area correction")
        Me.chkAreaCorrection.UseVisualStyleBackColor = False
        '
        'txtDynamicReferenceFile
        '
        Me.txtDynamicReferenceFile.AcceptsReturn = True
        Me.txtDynamicReferenceFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtDynamicReferenceFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDynamicReferenceFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDynamicReferenceFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDynamicReferenceFile.Location = New System.Drawing.Point(9, 206)
        Me.txtDynamicReferenceFile.MaxLength = 0
        Me.txtDynamicReferenceFile.Name = "txtDynamicReferenceFile"
        Me.txtDynamicReferenceFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDynamicReferenceFile.Size = New System.Drawing.Size(152, 20)
        Me.txtDynamicReferenceFile.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.txtDynamicReferenceFile, "Dynamic reference file")
        '
        'cmdScanStart
        '
        Me.cmdScanStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdScanStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdScanStart.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdScanStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdScanStart.Image = CType(resources.GetObject("cmdScanStart.Image"), System.Drawing.Image)
        Me.cmdScanStart.Location = New System.Drawing.Point(41, 335)
        Me.cmdScanStart.Name = "cmdScanStart"
        Me.cmdScanStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdScanStart.Size = New System.Drawing.Size(81, 26)
        Me.cmdScanStart.TabIndex = 13
        Me.cmdScanStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdScanStart, "Start applying waveform and scan channels")
        Me.cmdScanStart.UseVisualStyleBackColor = False
        '
        'chkEqualise
        '
        Me.chkEqualise.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkEqualise.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEqualise.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEqualise.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEqualise.Location = New System.Drawing.Point(125, 188)
        Me.chkEqualise.Name = "chkEqualise"
        Me.chkEqualise.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEqualise.Size = New System.Drawing.Size(71, 17)
        Me.chkEqualise.TabIndex = 33
        Me.chkEqualise.Text = "Enable"
        Me.ToolTip1.SetToolTip(Me.chkEqualise, "Equalise the data with the reference spectrum")
        Me.chkEqualise.UseVisualStyleBackColor = False
        '
        'cmdPlot
        '
        Me.cmdPlot.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPlot.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlot.Image = CType(resources.GetObject("cmdPlot.Image"), System.Drawing.Image)
        Me.cmdPlot.Location = New System.Drawing.Point(67, 290)
        Me.cmdPlot.Name = "cmdPlot"
        Me.cmdPlot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlot.Size = New System.Drawing.Size(81, 26)
        Me.cmdPlot.TabIndex = 60
        Me.cmdPlot.Tag = "18"
        Me.cmdPlot.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPlot, "Plot Test Results")
        Me.cmdPlot.UseVisualStyleBackColor = False
        '
        'chkReference
        '
        Me.chkReference.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReference.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReference.Location = New System.Drawing.Point(90, 210)
        Me.chkReference.Name = "chkReference"
        Me.chkReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReference.Size = New System.Drawing.Size(46, 19)
        Me.chkReference.TabIndex = 57
        Me.chkReference.Text = "Ref"
        Me.ToolTip1.SetToolTip(Me.chkReference, "Display reference wave properties")
        Me.chkReference.UseVisualStyleBackColor = False
        '
        'cmdCalculate
        '
        Me.cmdCalculate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCalculate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCalculate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalculate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalculate.Image = CType(resources.GetObject("cmdCalculate.Image"), System.Drawing.Image)
        Me.cmdCalculate.Location = New System.Drawing.Point(109, 289)
        Me.cmdCalculate.Name = "cmdCalculate"
        Me.cmdCalculate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalculate.Size = New System.Drawing.Size(81, 26)
        Me.cmdCalculate.TabIndex = 42
        Me.cmdCalculate.Tag = "964"
        Me.cmdCalculate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCalculate, "Recalculate Results")
        Me.cmdCalculate.UseVisualStyleBackColor = False
        '
        'chkAutoSave
        '
        Me.chkAutoSave.AutoSize = True
        Me.chkAutoSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoSave.Location = New System.Drawing.Point(10, 312)
        Me.chkAutoSave.Name = "chkAutoSave"
        Me.chkAutoSave.Size = New System.Drawing.Size(101, 18)
        Me.chkAutoSave.TabIndex = 12
        Me.chkAutoSave.Text = "Save Data Files"
        Me.ToolTip1.SetToolTip(Me.chkAutoSave, "Automatically save after each scan")
        Me.chkAutoSave.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(507, 90)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(81, 26)
        Me.cmdSave.TabIndex = 77
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Save current scan to file")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'txtScanComment
        '
        Me.txtScanComment.AcceptsReturn = True
        Me.txtScanComment.BackColor = System.Drawing.SystemColors.Window
        Me.txtScanComment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScanComment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanComment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ErrorProvider1.SetIconAlignment(Me.txtScanComment, System.Windows.Forms.ErrorIconAlignment.BottomLeft)
        Me.txtScanComment.Location = New System.Drawing.Point(9, 264)
        Me.txtScanComment.MaxLength = 0
        Me.txtScanComment.Name = "txtScanComment"
        Me.txtScanComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScanComment.Size = New System.Drawing.Size(179, 20)
        Me.txtScanComment.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.txtScanComment, "Comment")
        '
        'txtPlateGap
        '
        Me.txtPlateGap.AcceptsReturn = True
        Me.txtPlateGap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPlateGap.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlateGap.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlateGap.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlateGap.Location = New System.Drawing.Point(97, 48)
        Me.txtPlateGap.MaxLength = 0
        Me.txtPlateGap.Name = "txtPlateGap"
        Me.txtPlateGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlateGap.Size = New System.Drawing.Size(44, 20)
        Me.txtPlateGap.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.txtPlateGap, "Plate Gap (um)")
        '
        'optCMDMag
        '
        Me.optCMDMag.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optCMDMag.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCMDMag.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCMDMag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCMDMag.Location = New System.Drawing.Point(8, 244)
        Me.optCMDMag.Name = "optCMDMag"
        Me.optCMDMag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCMDMag.Size = New System.Drawing.Size(92, 20)
        Me.optCMDMag.TabIndex = 59
        Me.optCMDMag.TabStop = True
        Me.optCMDMag.Text = "|Command|"
        Me.ToolTip1.SetToolTip(Me.optCMDMag, "Command Amplitude Spectrum")
        Me.optCMDMag.UseVisualStyleBackColor = False
        '
        'optCommand
        '
        Me.optCommand.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCommand.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCommand.Location = New System.Drawing.Point(8, 227)
        Me.optCommand.Name = "optCommand"
        Me.optCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCommand.Size = New System.Drawing.Size(92, 20)
        Me.optCommand.TabIndex = 58
        Me.optCommand.TabStop = True
        Me.optCommand.Text = "Command"
        Me.ToolTip1.SetToolTip(Me.optCommand, "Command Signal")
        Me.optCommand.UseVisualStyleBackColor = False
        '
        'cmbOscillateWaveType
        '
        Me.cmbOscillateWaveType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbOscillateWaveType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOscillateWaveType.DropDownWidth = 110
        Me.cmbOscillateWaveType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbOscillateWaveType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOscillateWaveType.FormattingEnabled = True
        Me.cmbOscillateWaveType.Location = New System.Drawing.Point(7, 35)
        Me.cmbOscillateWaveType.Name = "cmbOscillateWaveType"
        Me.cmbOscillateWaveType.Size = New System.Drawing.Size(110, 22)
        Me.cmbOscillateWaveType.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbOscillateWaveType, "Command Signal Wave Shape")
        '
        'cmbOscillateMaxFrequency
        '
        Me.cmbOscillateMaxFrequency.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbOscillateMaxFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOscillateMaxFrequency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbOscillateMaxFrequency.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOscillateMaxFrequency.FormattingEnabled = True
        Me.cmbOscillateMaxFrequency.Location = New System.Drawing.Point(7, 79)
        Me.cmbOscillateMaxFrequency.Name = "cmbOscillateMaxFrequency"
        Me.cmbOscillateMaxFrequency.Size = New System.Drawing.Size(110, 22)
        Me.cmbOscillateMaxFrequency.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbOscillateMaxFrequency, "Frequency (Max)")
        '
        'optELoss
        '
        Me.optELoss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optELoss.Cursor = System.Windows.Forms.Cursors.Default
        Me.optELoss.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optELoss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optELoss.Location = New System.Drawing.Point(70, 184)
        Me.optELoss.Name = "optELoss"
        Me.optELoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optELoss.Size = New System.Drawing.Size(55, 18)
        Me.optELoss.TabIndex = 56
        Me.optELoss.TabStop = True
        Me.optELoss.Text = "E"""
        Me.ToolTip1.SetToolTip(Me.optELoss, "Loss Modulus (GPa)")
        Me.optELoss.UseVisualStyleBackColor = False
        '
        'optTFImag
        '
        Me.optTFImag.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optTFImag.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTFImag.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTFImag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTFImag.Location = New System.Drawing.Point(70, 89)
        Me.optTFImag.Name = "optTFImag"
        Me.optTFImag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTFImag.Size = New System.Drawing.Size(53, 18)
        Me.optTFImag.TabIndex = 50
        Me.optTFImag.TabStop = True
        Me.optTFImag.Text = "TF Im"
        Me.ToolTip1.SetToolTip(Me.optTFImag, "Imaginary Part of Transfer Function")
        Me.optTFImag.UseVisualStyleBackColor = False
        '
        'optAmph
        '
        Me.optAmph.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optAmph.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAmph.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAmph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAmph.Location = New System.Drawing.Point(70, 52)
        Me.optAmph.Name = "optAmph"
        Me.optAmph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAmph.Size = New System.Drawing.Size(66, 18)
        Me.optAmph.TabIndex = 47
        Me.optAmph.TabStop = True
        Me.optAmph.Text = "Amp |h|"
        Me.ToolTip1.SetToolTip(Me.optAmph, "Displacement Amplitude Spectrum")
        Me.optAmph.UseVisualStyleBackColor = False
        '
        'optDepth
        '
        Me.optDepth.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optDepth.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDepth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDepth.Location = New System.Drawing.Point(70, 34)
        Me.optDepth.Name = "optDepth"
        Me.optDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDepth.Size = New System.Drawing.Size(55, 18)
        Me.optDepth.TabIndex = 45
        Me.optDepth.TabStop = True
        Me.optDepth.Text = "Depth"
        Me.ToolTip1.SetToolTip(Me.optDepth, "Displacement vs Time")
        Me.optDepth.UseVisualStyleBackColor = False
        '
        'optForce
        '
        Me.optForce.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optForce.Cursor = System.Windows.Forms.Cursors.Default
        Me.optForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optForce.Location = New System.Drawing.Point(8, 34)
        Me.optForce.Name = "optForce"
        Me.optForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optForce.Size = New System.Drawing.Size(55, 18)
        Me.optForce.TabIndex = 44
        Me.optForce.TabStop = True
        Me.optForce.Text = "Force"
        Me.ToolTip1.SetToolTip(Me.optForce, "Force vs Time")
        Me.optForce.UseVisualStyleBackColor = False
        '
        'optTFReal
        '
        Me.optTFReal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optTFReal.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTFReal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTFReal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTFReal.Location = New System.Drawing.Point(8, 89)
        Me.optTFReal.Name = "optTFReal"
        Me.optTFReal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTFReal.Size = New System.Drawing.Size(55, 18)
        Me.optTFReal.TabIndex = 49
        Me.optTFReal.TabStop = True
        Me.optTFReal.Text = "TF Re"
        Me.ToolTip1.SetToolTip(Me.optTFReal, "Real Part of Transfer Function")
        Me.optTFReal.UseVisualStyleBackColor = False
        '
        'optTFMp
        '
        Me.optTFMp.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optTFMp.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTFMp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTFMp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTFMp.Location = New System.Drawing.Point(8, 108)
        Me.optTFMp.Name = "optTFMp"
        Me.optTFMp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTFMp.Size = New System.Drawing.Size(55, 18)
        Me.optTFMp.TabIndex = 51
        Me.optTFMp.TabStop = True
        Me.optTFMp.Text = "|TF|"
        Me.ToolTip1.SetToolTip(Me.optTFMp, "Magnitude of Transfer Function")
        Me.optTFMp.UseVisualStyleBackColor = False
        '
        'optViscosity
        '
        Me.optViscosity.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optViscosity.Cursor = System.Windows.Forms.Cursors.Default
        Me.optViscosity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optViscosity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optViscosity.Location = New System.Drawing.Point(8, 165)
        Me.optViscosity.Name = "optViscosity"
        Me.optViscosity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optViscosity.Size = New System.Drawing.Size(55, 18)
        Me.optViscosity.TabIndex = 54
        Me.optViscosity.TabStop = True
        Me.optViscosity.Text = "n'"
        Me.ToolTip1.SetToolTip(Me.optViscosity, "Viscosity (Pas)")
        Me.optViscosity.UseVisualStyleBackColor = False
        '
        'optEStorage
        '
        Me.optEStorage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optEStorage.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEStorage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEStorage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEStorage.Location = New System.Drawing.Point(8, 184)
        Me.optEStorage.Name = "optEStorage"
        Me.optEStorage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEStorage.Size = New System.Drawing.Size(55, 18)
        Me.optEStorage.TabIndex = 55
        Me.optEStorage.TabStop = True
        Me.optEStorage.Text = "E'"
        Me.ToolTip1.SetToolTip(Me.optEStorage, "Storage Modulus (GPa)")
        Me.optEStorage.UseVisualStyleBackColor = False
        '
        'optAmpF
        '
        Me.optAmpF.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optAmpF.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAmpF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAmpF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAmpF.Location = New System.Drawing.Point(8, 52)
        Me.optAmpF.Name = "optAmpF"
        Me.optAmpF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAmpF.Size = New System.Drawing.Size(60, 18)
        Me.optAmpF.TabIndex = 46
        Me.optAmpF.TabStop = True
        Me.optAmpF.Text = "Amp |F|"
        Me.ToolTip1.SetToolTip(Me.optAmpF, "Force Amplitude Spectrum")
        Me.optAmpF.UseVisualStyleBackColor = False
        '
        'chkHiRes
        '
        Me.chkHiRes.AutoSize = True
        Me.chkHiRes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHiRes.Location = New System.Drawing.Point(58, 61)
        Me.chkHiRes.Name = "chkHiRes"
        Me.chkHiRes.Size = New System.Drawing.Size(57, 18)
        Me.chkHiRes.TabIndex = 3
        Me.chkHiRes.Text = "Hi Res"
        Me.ToolTip1.SetToolTip(Me.chkHiRes, "Hi Res 0.1 time base")
        Me.chkHiRes.UseVisualStyleBackColor = True
        '
        'hsbAmplitude
        '
        Me.hsbAmplitude.Location = New System.Drawing.Point(7, 172)
        Me.hsbAmplitude.Name = "hsbAmplitude"
        Me.hsbAmplitude.Size = New System.Drawing.Size(110, 19)
        Me.hsbAmplitude.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.hsbAmplitude, "Amplitude of Command Signal")
        '
        'txtPlateDiameter
        '
        Me.txtPlateDiameter.AcceptsReturn = True
        Me.txtPlateDiameter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPlateDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlateDiameter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlateDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlateDiameter.Location = New System.Drawing.Point(97, 72)
        Me.txtPlateDiameter.MaxLength = 0
        Me.txtPlateDiameter.Name = "txtPlateDiameter"
        Me.txtPlateDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlateDiameter.Size = New System.Drawing.Size(44, 20)
        Me.txtPlateDiameter.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.txtPlateDiameter, "Plate Diameter (mm)")
        '
        'txtSpecimenDensity
        '
        Me.txtSpecimenDensity.AcceptsReturn = True
        Me.txtSpecimenDensity.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpecimenDensity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpecimenDensity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpecimenDensity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpecimenDensity.Location = New System.Drawing.Point(97, 96)
        Me.txtSpecimenDensity.MaxLength = 0
        Me.txtSpecimenDensity.Name = "txtSpecimenDensity"
        Me.txtSpecimenDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpecimenDensity.Size = New System.Drawing.Size(44, 20)
        Me.txtSpecimenDensity.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.txtSpecimenDensity, "Specimen density kg/m3")
        '
        'txtDetailTemperature
        '
        Me.txtDetailTemperature.AcceptsReturn = True
        Me.txtDetailTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.txtDetailTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDetailTemperature.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDetailTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDetailTemperature.Location = New System.Drawing.Point(97, 120)
        Me.txtDetailTemperature.MaxLength = 0
        Me.txtDetailTemperature.Name = "txtDetailTemperature"
        Me.txtDetailTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDetailTemperature.Size = New System.Drawing.Size(44, 20)
        Me.txtDetailTemperature.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.txtDetailTemperature, "Test Temperature")
        '
        'cmbProbeType
        '
        Me.cmbProbeType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbProbeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProbeType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbProbeType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProbeType.FormattingEnabled = True
        Me.cmbProbeType.Location = New System.Drawing.Point(78, 16)
        Me.cmbProbeType.Name = "cmbProbeType"
        Me.cmbProbeType.Size = New System.Drawing.Size(110, 22)
        Me.cmbProbeType.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.cmbProbeType, "Command Signal Wave Shape")
        '
        'txtProbeGaugeFactorReal
        '
        Me.txtProbeGaugeFactorReal.AcceptsReturn = True
        Me.txtProbeGaugeFactorReal.BackColor = System.Drawing.SystemColors.Window
        Me.txtProbeGaugeFactorReal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProbeGaugeFactorReal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProbeGaugeFactorReal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProbeGaugeFactorReal.Location = New System.Drawing.Point(24, 48)
        Me.txtProbeGaugeFactorReal.MaxLength = 0
        Me.txtProbeGaugeFactorReal.Name = "txtProbeGaugeFactorReal"
        Me.txtProbeGaugeFactorReal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProbeGaugeFactorReal.Size = New System.Drawing.Size(44, 20)
        Me.txtProbeGaugeFactorReal.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtProbeGaugeFactorReal, "Spring Gauge Factor Real")
        '
        'txtProbeGaugeFactorImag
        '
        Me.txtProbeGaugeFactorImag.AcceptsReturn = True
        Me.txtProbeGaugeFactorImag.BackColor = System.Drawing.SystemColors.Window
        Me.txtProbeGaugeFactorImag.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProbeGaugeFactorImag.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProbeGaugeFactorImag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProbeGaugeFactorImag.Location = New System.Drawing.Point(24, 72)
        Me.txtProbeGaugeFactorImag.MaxLength = 0
        Me.txtProbeGaugeFactorImag.Name = "txtProbeGaugeFactorImag"
        Me.txtProbeGaugeFactorImag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProbeGaugeFactorImag.Size = New System.Drawing.Size(44, 20)
        Me.txtProbeGaugeFactorImag.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.txtProbeGaugeFactorImag, "Spring Gauge Factor Imaginary")
        '
        'cmbDReference
        '
        Me.cmbDReference.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDReference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDReference.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDReference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDReference.Location = New System.Drawing.Point(166, 71)
        Me.cmbDReference.Name = "cmbDReference"
        Me.cmbDReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDReference.Size = New System.Drawing.Size(34, 22)
        Me.cmbDReference.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.cmbDReference, "Depth Reference position")
        '
        'cmbFReference
        '
        Me.cmbFReference.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFReference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbFReference.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFReference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFReference.Location = New System.Drawing.Point(166, 44)
        Me.cmbFReference.Name = "cmbFReference"
        Me.cmbFReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFReference.Size = New System.Drawing.Size(34, 22)
        Me.cmbFReference.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.cmbFReference, "Force Reference position")
        '
        'cmdAutoSurfaceFind
        '
        Me.cmdAutoSurfaceFind.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAutoSurfaceFind.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAutoSurfaceFind.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutoSurfaceFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAutoSurfaceFind.Image = CType(resources.GetObject("cmdAutoSurfaceFind.Image"), System.Drawing.Image)
        Me.cmdAutoSurfaceFind.Location = New System.Drawing.Point(261, 11)
        Me.cmdAutoSurfaceFind.Name = "cmdAutoSurfaceFind"
        Me.cmdAutoSurfaceFind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAutoSurfaceFind.Size = New System.Drawing.Size(40, 40)
        Me.cmdAutoSurfaceFind.TabIndex = 72
        Me.cmdAutoSurfaceFind.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAutoSurfaceFind, "Find surface with Z motor")
        Me.cmdAutoSurfaceFind.UseVisualStyleBackColor = False
        '
        'cmdActuatorStop
        '
        Me.cmdActuatorStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdActuatorStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdActuatorStop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdActuatorStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdActuatorStop.Image = CType(resources.GetObject("cmdActuatorStop.Image"), System.Drawing.Image)
        Me.cmdActuatorStop.Location = New System.Drawing.Point(261, 83)
        Me.cmdActuatorStop.Name = "cmdActuatorStop"
        Me.cmdActuatorStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdActuatorStop.Size = New System.Drawing.Size(40, 40)
        Me.cmdActuatorStop.TabIndex = 74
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
        Me.cmdSurfaceApproach.Location = New System.Drawing.Point(211, 48)
        Me.cmdSurfaceApproach.Name = "cmdSurfaceApproach"
        Me.cmdSurfaceApproach.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSurfaceApproach.Size = New System.Drawing.Size(40, 40)
        Me.cmdSurfaceApproach.TabIndex = 73
        Me.cmdSurfaceApproach.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSurfaceApproach, "Approach surface with actuator")
        Me.cmdSurfaceApproach.UseVisualStyleBackColor = False
        '
        'cmdZeroDepth
        '
        Me.cmdZeroDepth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZeroDepth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdZeroDepth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdZeroDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdZeroDepth.Image = CType(resources.GetObject("cmdZeroDepth.Image"), System.Drawing.Image)
        Me.cmdZeroDepth.Location = New System.Drawing.Point(82, 71)
        Me.cmdZeroDepth.Name = "cmdZeroDepth"
        Me.cmdZeroDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdZeroDepth.Size = New System.Drawing.Size(81, 26)
        Me.cmdZeroDepth.TabIndex = 68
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
        Me.cmdZeroForce.Location = New System.Drawing.Point(82, 42)
        Me.cmdZeroForce.Name = "cmdZeroForce"
        Me.cmdZeroForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdZeroForce.Size = New System.Drawing.Size(81, 26)
        Me.cmdZeroForce.TabIndex = 67
        Me.cmdZeroForce.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdZeroForce, "Zero force sensor")
        Me.cmdZeroForce.UseVisualStyleBackColor = False
        '
        'txtSetPoint
        '
        Me.txtSetPoint.AcceptsReturn = True
        Me.txtSetPoint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSetPoint.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSetPoint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetPoint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSetPoint.Location = New System.Drawing.Point(256, 57)
        Me.txtSetPoint.MaxLength = 0
        Me.txtSetPoint.Name = "txtSetPoint"
        Me.txtSetPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSetPoint.Size = New System.Drawing.Size(33, 20)
        Me.txtSetPoint.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.txtSetPoint, "Set point")
        '
        'txtOscillateScanDt
        '
        Me.txtOscillateScanDt.AcceptsReturn = True
        Me.txtOscillateScanDt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOscillateScanDt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOscillateScanDt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOscillateScanDt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOscillateScanDt.Location = New System.Drawing.Point(78, 283)
        Me.txtOscillateScanDt.MaxLength = 0
        Me.txtOscillateScanDt.Name = "txtOscillateScanDt"
        Me.txtOscillateScanDt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOscillateScanDt.Size = New System.Drawing.Size(28, 20)
        Me.txtOscillateScanDt.TabIndex = 63
        Me.txtOscillateScanDt.Text = "1"
        Me.ToolTip1.SetToolTip(Me.txtOscillateScanDt, "Time to wait between Tests")
        '
        'cmdSetForce
        '
        Me.cmdSetForce.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetForce.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSetForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetForce.Image = CType(resources.GetObject("cmdSetForce.Image"), System.Drawing.Image)
        Me.cmdSetForce.Location = New System.Drawing.Point(311, 48)
        Me.cmdSetForce.Name = "cmdSetForce"
        Me.cmdSetForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetForce.Size = New System.Drawing.Size(40, 40)
        Me.cmdSetForce.TabIndex = 76
        Me.cmdSetForce.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSetForce, "Set force")
        Me.cmdSetForce.UseVisualStyleBackColor = False
        '
        'txtOscillateBatchTests
        '
        Me.txtOscillateBatchTests.AcceptsReturn = True
        Me.txtOscillateBatchTests.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOscillateBatchTests.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOscillateBatchTests.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOscillateBatchTests.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOscillateBatchTests.Location = New System.Drawing.Point(78, 260)
        Me.txtOscillateBatchTests.MaxLength = 0
        Me.txtOscillateBatchTests.Name = "txtOscillateBatchTests"
        Me.txtOscillateBatchTests.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOscillateBatchTests.Size = New System.Drawing.Size(28, 20)
        Me.txtOscillateBatchTests.TabIndex = 65
        Me.txtOscillateBatchTests.Text = "1"
        Me.ToolTip1.SetToolTip(Me.txtOscillateBatchTests, "Number of Tests")
        '
        'lblProbeGaugeFactorImag
        '
        Me.lblProbeGaugeFactorImag.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblProbeGaugeFactorImag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProbeGaugeFactorImag.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeGaugeFactorImag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProbeGaugeFactorImag.Location = New System.Drawing.Point(9, 74)
        Me.lblProbeGaugeFactorImag.Name = "lblProbeGaugeFactorImag"
        Me.lblProbeGaugeFactorImag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProbeGaugeFactorImag.Size = New System.Drawing.Size(18, 18)
        Me.lblProbeGaugeFactorImag.TabIndex = 19
        Me.lblProbeGaugeFactorImag.Text = "I"
        '
        'lblProbeGaugeFactorReal
        '
        Me.lblProbeGaugeFactorReal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblProbeGaugeFactorReal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProbeGaugeFactorReal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeGaugeFactorReal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProbeGaugeFactorReal.Location = New System.Drawing.Point(9, 51)
        Me.lblProbeGaugeFactorReal.Name = "lblProbeGaugeFactorReal"
        Me.lblProbeGaugeFactorReal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProbeGaugeFactorReal.Size = New System.Drawing.Size(18, 18)
        Me.lblProbeGaugeFactorReal.TabIndex = 16
        Me.lblProbeGaugeFactorReal.Text = "R"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(9, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(69, 15)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Probe Type"
        '
        'lblTemperature
        '
        Me.lblTemperature.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTemperature.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTemperature.Location = New System.Drawing.Point(9, 121)
        Me.lblTemperature.Name = "lblTemperature"
        Me.lblTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTemperature.Size = New System.Drawing.Size(78, 19)
        Me.lblTemperature.TabIndex = 26
        Me.lblTemperature.Text = "Temperature"
        '
        'lblSpecimenDensity
        '
        Me.lblSpecimenDensity.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSpecimenDensity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpecimenDensity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecimenDensity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpecimenDensity.Location = New System.Drawing.Point(9, 98)
        Me.lblSpecimenDensity.Name = "lblSpecimenDensity"
        Me.lblSpecimenDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpecimenDensity.Size = New System.Drawing.Size(87, 18)
        Me.lblSpecimenDensity.TabIndex = 24
        Me.lblSpecimenDensity.Text = "Density (kg/m3)"
        '
        'lblPlateDia
        '
        Me.lblPlateDia.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblPlateDia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlateDia.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlateDia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlateDia.Location = New System.Drawing.Point(9, 75)
        Me.lblPlateDia.Name = "lblPlateDia"
        Me.lblPlateDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlateDia.Size = New System.Drawing.Size(78, 19)
        Me.lblPlateDia.TabIndex = 23
        Me.lblPlateDia.Text = "Plate Dia (mm)"
        '
        'lblPlateGap
        '
        Me.lblPlateGap.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblPlateGap.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlateGap.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlateGap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlateGap.Location = New System.Drawing.Point(9, 51)
        Me.lblPlateGap.Name = "lblPlateGap"
        Me.lblPlateGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlateGap.Size = New System.Drawing.Size(78, 19)
        Me.lblPlateGap.TabIndex = 22
        Me.lblPlateGap.Text = "Plate Gap (um)"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(9, 249)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(69, 15)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Comment"
        '
        'lblNoScans
        '
        Me.lblNoScans.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblNoScans.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoScans.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoScans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoScans.Location = New System.Drawing.Point(7, 235)
        Me.lblNoScans.Name = "lblNoScans"
        Me.lblNoScans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoScans.Size = New System.Drawing.Size(70, 18)
        Me.lblNoScans.TabIndex = 10
        Me.lblNoScans.Text = "No. Scans"
        Me.lblNoScans.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProbeCal
        '
        Me.lblProbeCal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblProbeCal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProbeCal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeCal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProbeCal.Location = New System.Drawing.Point(8, 146)
        Me.lblProbeCal.Name = "lblProbeCal"
        Me.lblProbeCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProbeCal.Size = New System.Drawing.Size(69, 15)
        Me.lblProbeCal.TabIndex = 28
        Me.lblProbeCal.Text = "Probe Cal file"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 229)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(20, 18)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Re"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(81, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(22, 16)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Img"
        '
        'lblRefTransReal
        '
        Me.lblRefTransReal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblRefTransReal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefTransReal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTransReal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefTransReal.Location = New System.Drawing.Point(30, 228)
        Me.lblRefTransReal.Name = "lblRefTransReal"
        Me.lblRefTransReal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefTransReal.Size = New System.Drawing.Size(49, 19)
        Me.lblRefTransReal.TabIndex = 37
        Me.lblRefTransReal.Text = "-"
        '
        'lblRefTransImag
        '
        Me.lblRefTransImag.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblRefTransImag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefTransImag.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTransImag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefTransImag.Location = New System.Drawing.Point(102, 228)
        Me.lblRefTransImag.Name = "lblRefTransImag"
        Me.lblRefTransImag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefTransImag.Size = New System.Drawing.Size(49, 19)
        Me.lblRefTransImag.TabIndex = 39
        Me.lblRefTransImag.Text = "-"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 189)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(69, 15)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Reference file"
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(10, 101)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(44, 18)
        Me.lblProgress.TabIndex = 71
        Me.lblProgress.Text = "Idle..."
        '
        'fraWavePattern
        '
        Me.fraWavePattern.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraWavePattern.Controls.Add(Me.txtOscillateBatchTests)
        Me.fraWavePattern.Controls.Add(Me.lblBatchTests)
        Me.fraWavePattern.Controls.Add(Me.txtOscillateScanDt)
        Me.fraWavePattern.Controls.Add(Me.Label13)
        Me.fraWavePattern.Controls.Add(Me.Label9)
        Me.fraWavePattern.Controls.Add(Me.UsrCircularTimer1)
        Me.fraWavePattern.Controls.Add(Me.cmdScanStart)
        Me.fraWavePattern.Controls.Add(Me.chkAutoSave)
        Me.fraWavePattern.Controls.Add(Me.Label7)
        Me.fraWavePattern.Controls.Add(Me.txtOscillateScanAverages)
        Me.fraWavePattern.Controls.Add(Me.hsbAmplitude)
        Me.fraWavePattern.Controls.Add(Me.lblNoScans)
        Me.fraWavePattern.Controls.Add(Me.chkHiRes)
        Me.fraWavePattern.Controls.Add(Me.Label2)
        Me.fraWavePattern.Controls.Add(Me.cmbOscillateWaveType)
        Me.fraWavePattern.Controls.Add(Me.lblScanConditions)
        Me.fraWavePattern.Controls.Add(Me.cmbOscillateMaxFrequency)
        Me.fraWavePattern.Controls.Add(Me.lblAmplitude)
        Me.fraWavePattern.Controls.Add(Me.lblFrequency)
        Me.fraWavePattern.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraWavePattern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraWavePattern.Location = New System.Drawing.Point(10, 38)
        Me.fraWavePattern.Name = "fraWavePattern"
        Me.fraWavePattern.Padding = New System.Windows.Forms.Padding(0)
        Me.fraWavePattern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraWavePattern.Size = New System.Drawing.Size(131, 449)
        Me.fraWavePattern.TabIndex = 30
        Me.fraWavePattern.TabStop = False
        Me.fraWavePattern.Text = "Scan"
        '
        'lblBatchTests
        '
        Me.lblBatchTests.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblBatchTests.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBatchTests.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchTests.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBatchTests.Location = New System.Drawing.Point(8, 263)
        Me.lblBatchTests.Name = "lblBatchTests"
        Me.lblBatchTests.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBatchTests.Size = New System.Drawing.Size(68, 18)
        Me.lblBatchTests.TabIndex = 64
        Me.lblBatchTests.Text = "No. Tests"
        Me.lblBatchTests.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(28, 287)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(41, 18)
        Me.Label13.TabIndex = 62
        Me.Label13.Text = "t (sec)"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(19, 287)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(17, 18)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "D"
        '
        'UsrCircularTimer1
        '
        Me.UsrCircularTimer1.Location = New System.Drawing.Point(14, 198)
        Me.UsrCircularTimer1.Name = "UsrCircularTimer1"
        Me.UsrCircularTimer1.Size = New System.Drawing.Size(33, 34)
        Me.UsrCircularTimer1.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(7, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(69, 18)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Amplitude"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(36, 18)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Wave Type"
        '
        'lblScanConditions
        '
        Me.lblScanConditions.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblScanConditions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScanConditions.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanConditions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScanConditions.Location = New System.Drawing.Point(7, 105)
        Me.lblScanConditions.Name = "lblScanConditions"
        Me.lblScanConditions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScanConditions.Size = New System.Drawing.Size(121, 45)
        Me.lblScanConditions.TabIndex = 5
        Me.lblScanConditions.Text = "Scan Conditions"
        '
        'lblAmplitude
        '
        Me.lblAmplitude.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAmplitude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmplitude.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmplitude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmplitude.Location = New System.Drawing.Point(88, 192)
        Me.lblAmplitude.Name = "lblAmplitude"
        Me.lblAmplitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmplitude.Size = New System.Drawing.Size(44, 19)
        Me.lblAmplitude.TabIndex = 8
        Me.lblAmplitude.Text = "%"
        '
        'lblFrequency
        '
        Me.lblFrequency.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblFrequency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrequency.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrequency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrequency.Location = New System.Drawing.Point(7, 62)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrequency.Size = New System.Drawing.Size(36, 18)
        Me.lblFrequency.TabIndex = 2
        Me.lblFrequency.Text = "Freq."
        '
        'optForceControl
        '
        Me.optForceControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optForceControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.optForceControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optForceControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optForceControl.Location = New System.Drawing.Point(10, 19)
        Me.optForceControl.Name = "optForceControl"
        Me.optForceControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optForceControl.Size = New System.Drawing.Size(60, 17)
        Me.optForceControl.TabIndex = 62
        Me.optForceControl.TabStop = True
        Me.optForceControl.Text = "Force"
        Me.optForceControl.UseVisualStyleBackColor = False
        '
        'optRheologyControl
        '
        Me.optRheologyControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optRheologyControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRheologyControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRheologyControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRheologyControl.Location = New System.Drawing.Point(10, 70)
        Me.optRheologyControl.Name = "optRheologyControl"
        Me.optRheologyControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRheologyControl.Size = New System.Drawing.Size(70, 20)
        Me.optRheologyControl.TabIndex = 65
        Me.optRheologyControl.TabStop = True
        Me.optRheologyControl.Text = "Rheology"
        Me.optRheologyControl.UseVisualStyleBackColor = False
        '
        'optDepthControl
        '
        Me.optDepthControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optDepthControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDepthControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDepthControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDepthControl.Location = New System.Drawing.Point(10, 36)
        Me.optDepthControl.Name = "optDepthControl"
        Me.optDepthControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDepthControl.Size = New System.Drawing.Size(60, 17)
        Me.optDepthControl.TabIndex = 63
        Me.optDepthControl.TabStop = True
        Me.optDepthControl.Text = "Depth "
        Me.optDepthControl.UseVisualStyleBackColor = False
        '
        'optMEMSControl
        '
        Me.optMEMSControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optMEMSControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMEMSControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMEMSControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMEMSControl.Location = New System.Drawing.Point(10, 53)
        Me.optMEMSControl.Name = "optMEMSControl"
        Me.optMEMSControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMEMSControl.Size = New System.Drawing.Size(60, 17)
        Me.optMEMSControl.TabIndex = 64
        Me.optMEMSControl.TabStop = True
        Me.optMEMSControl.Text = "MEMS"
        Me.optMEMSControl.UseVisualStyleBackColor = False
        '
        'fraPlot
        '
        Me.fraPlot.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraPlot.Controls.Add(Me.Label12)
        Me.fraPlot.Controls.Add(Me.Label11)
        Me.fraPlot.Controls.Add(Me.optCMDMag)
        Me.fraPlot.Controls.Add(Me.optELoss)
        Me.fraPlot.Controls.Add(Me.optCoherence)
        Me.fraPlot.Controls.Add(Me.optTanD)
        Me.fraPlot.Controls.Add(Me.optTFImag)
        Me.fraPlot.Controls.Add(Me.optAmph)
        Me.fraPlot.Controls.Add(Me.optDepth)
        Me.fraPlot.Controls.Add(Me.cmdPlot)
        Me.fraPlot.Controls.Add(Me.chkReference)
        Me.fraPlot.Controls.Add(Me.optForce)
        Me.fraPlot.Controls.Add(Me.optTFReal)
        Me.fraPlot.Controls.Add(Me.optTFMp)
        Me.fraPlot.Controls.Add(Me.optViscosity)
        Me.fraPlot.Controls.Add(Me.optEStorage)
        Me.fraPlot.Controls.Add(Me.optAmpF)
        Me.fraPlot.Controls.Add(Me.optCommand)
        Me.fraPlot.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPlot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPlot.Location = New System.Drawing.Point(347, 38)
        Me.fraPlot.Name = "fraPlot"
        Me.fraPlot.Padding = New System.Windows.Forms.Padding(0)
        Me.fraPlot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPlot.Size = New System.Drawing.Size(157, 320)
        Me.fraPlot.TabIndex = 28
        Me.fraPlot.TabStop = False
        Me.fraPlot.Text = "Plot"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(7, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(93, 17)
        Me.Label12.TabIndex = 48
        Me.Label12.Text = "Frequency"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(7, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(93, 17)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Time"
        '
        'optCoherence
        '
        Me.optCoherence.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optCoherence.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCoherence.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCoherence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCoherence.Location = New System.Drawing.Point(8, 146)
        Me.optCoherence.Name = "optCoherence"
        Me.optCoherence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCoherence.Size = New System.Drawing.Size(55, 18)
        Me.optCoherence.TabIndex = 53
        Me.optCoherence.TabStop = True
        Me.optCoherence.Text = "Coh"
        Me.optCoherence.UseVisualStyleBackColor = False
        '
        'optTanD
        '
        Me.optTanD.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optTanD.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTanD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTanD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTanD.Location = New System.Drawing.Point(8, 127)
        Me.optTanD.Name = "optTanD"
        Me.optTanD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTanD.Size = New System.Drawing.Size(55, 18)
        Me.optTanD.TabIndex = 52
        Me.optTanD.TabStop = True
        Me.optTanD.Text = "tan d"
        Me.optTanD.UseVisualStyleBackColor = False
        '
        'imgHelp
        '
        Me.imgHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgHelp.Image = CType(resources.GetObject("imgHelp.Image"), System.Drawing.Image)
        Me.imgHelp.Location = New System.Drawing.Point(561, 458)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(26, 26)
        Me.imgHelp.TabIndex = 42
        Me.imgHelp.TabStop = False
        '
        'imgClose
        '
        Me.imgClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(567, 9)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(21, 20)
        Me.imgClose.TabIndex = 43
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
        Me.lblCaption.Size = New System.Drawing.Size(506, 19)
        Me.lblCaption.TabIndex = 54
        Me.lblCaption.Text = "Dynamic"
        '
        'fraAnalysis
        '
        Me.fraAnalysis.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraAnalysis.Controls.Add(Me.Label6)
        Me.fraAnalysis.Controls.Add(Me.txtScanComment)
        Me.fraAnalysis.Controls.Add(Me.lblProbeGaugeFactorImag)
        Me.fraAnalysis.Controls.Add(Me.Label10)
        Me.fraAnalysis.Controls.Add(Me.lblProbeGaugeFactorReal)
        Me.fraAnalysis.Controls.Add(Me.chkEqualise)
        Me.fraAnalysis.Controls.Add(Me.txtProbeGaugeFactorImag)
        Me.fraAnalysis.Controls.Add(Me.txtDynamicReferenceFile)
        Me.fraAnalysis.Controls.Add(Me.txtProbeGaugeFactorReal)
        Me.fraAnalysis.Controls.Add(Me.Label1)
        Me.fraAnalysis.Controls.Add(Me.lblRefTransImag)
        Me.fraAnalysis.Controls.Add(Me.cmdCalculate)
        Me.fraAnalysis.Controls.Add(Me.cmbProbeType)
        Me.fraAnalysis.Controls.Add(Me.chkAreaCorrection)
        Me.fraAnalysis.Controls.Add(Me.lblTemperature)
        Me.fraAnalysis.Controls.Add(Me.lblRefTransReal)
        Me.fraAnalysis.Controls.Add(Me.lblSpecimenDensity)
        Me.fraAnalysis.Controls.Add(Me.Label4)
        Me.fraAnalysis.Controls.Add(Me.txtDetailTemperature)
        Me.fraAnalysis.Controls.Add(Me.txtAreaFunctionFile)
        Me.fraAnalysis.Controls.Add(Me.txtSpecimenDensity)
        Me.fraAnalysis.Controls.Add(Me.Label3)
        Me.fraAnalysis.Controls.Add(Me.txtPlateDiameter)
        Me.fraAnalysis.Controls.Add(Me.lblProbeCal)
        Me.fraAnalysis.Controls.Add(Me.lblPlateDia)
        Me.fraAnalysis.Controls.Add(Me.cmdBrowseAreaFunctionFile)
        Me.fraAnalysis.Controls.Add(Me.lblPlateGap)
        Me.fraAnalysis.Controls.Add(Me.cmdBrowseDynamicReferenceFile)
        Me.fraAnalysis.Controls.Add(Me.txtPlateGap)
        Me.fraAnalysis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAnalysis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAnalysis.Location = New System.Drawing.Point(145, 38)
        Me.fraAnalysis.Name = "fraAnalysis"
        Me.fraAnalysis.Padding = New System.Windows.Forms.Padding(0)
        Me.fraAnalysis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAnalysis.Size = New System.Drawing.Size(199, 320)
        Me.fraAnalysis.TabIndex = 71
        Me.fraAnalysis.TabStop = False
        Me.fraAnalysis.Text = "Analysis"
        '
        'lblSetPointUnits
        '
        Me.lblSetPointUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSetPointUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSetPointUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetPointUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSetPointUnits.Location = New System.Drawing.Point(288, 60)
        Me.lblSetPointUnits.Name = "lblSetPointUnits"
        Me.lblSetPointUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSetPointUnits.Size = New System.Drawing.Size(25, 18)
        Me.lblSetPointUnits.TabIndex = 75
        Me.lblSetPointUnits.Text = "um"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(81, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(45, 18)
        Me.Label8.TabIndex = 66
        Me.Label8.Text = "Zero"
        '
        'fraControl
        '
        Me.fraControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraControl.Controls.Add(Me.lblProgress)
        Me.fraControl.Controls.Add(Me.optForceControl)
        Me.fraControl.Controls.Add(Me.Label8)
        Me.fraControl.Controls.Add(Me.cmdSetForce)
        Me.fraControl.Controls.Add(Me.optRheologyControl)
        Me.fraControl.Controls.Add(Me.cmdZeroForce)
        Me.fraControl.Controls.Add(Me.cmdZeroDepth)
        Me.fraControl.Controls.Add(Me.optDepthControl)
        Me.fraControl.Controls.Add(Me.cmdAutoSurfaceFind)
        Me.fraControl.Controls.Add(Me.lblSetPointUnits)
        Me.fraControl.Controls.Add(Me.optMEMSControl)
        Me.fraControl.Controls.Add(Me.cmbDReference)
        Me.fraControl.Controls.Add(Me.cmdSurfaceApproach)
        Me.fraControl.Controls.Add(Me.txtSetPoint)
        Me.fraControl.Controls.Add(Me.cmbFReference)
        Me.fraControl.Controls.Add(Me.cmdActuatorStop)
        Me.fraControl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraControl.Location = New System.Drawing.Point(145, 361)
        Me.fraControl.Name = "fraControl"
        Me.fraControl.Padding = New System.Windows.Forms.Padding(0)
        Me.fraControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraControl.Size = New System.Drawing.Size(359, 125)
        Me.fraControl.TabIndex = 77
        Me.fraControl.TabStop = False
        Me.fraControl.Text = "Control"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmDynamic
        '
        Me.AcceptButton = Nothing
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(599, 500)
        Me.Controls.Add(Me.fraControl)
        Me.Controls.Add(Me.fraAnalysis)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.fraWavePattern)
        Me.Controls.Add(Me.fraPlot)
        Me.Controls.Add(Me.imgHelp)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.lblCaption)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDynamic"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Dynamic"
        Me.fraWavePattern.ResumeLayout(False)
        Me.fraWavePattern.PerformLayout()
        Me.fraPlot.ResumeLayout(False)
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraAnalysis.ResumeLayout(False)
        Me.fraAnalysis.PerformLayout()
        Me.fraControl.ResumeLayout(False)
        Me.fraControl.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
