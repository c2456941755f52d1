Partial Class frmAnalysis
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnalysis))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTabResults = New System.Windows.Forms.Button
        Me.cmdTabOther = New System.Windows.Forms.Button
        Me.cmdTabCreep = New System.Windows.Forms.Button
        Me.cmdTabAnalysis = New System.Windows.Forms.Button
        Me.cmdPlot = New System.Windows.Forms.Button
        Me.cmdData = New System.Windows.Forms.Button
        Me.cmdSetComment = New System.Windows.Forms.Button
        Me.txtFileComment = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.chkScratchSlopeEnable = New System.Windows.Forms.CheckBox
        Me.txtScratchSlope = New System.Windows.Forms.TextBox
        Me.txtAreaFunctionFile = New System.Windows.Forms.TextBox
        Me.chkAreaCorrection = New System.Windows.Forms.CheckBox
        Me.cmdBrowseAreaFunctionFile = New System.Windows.Forms.Button
        Me.txtAFMArea = New System.Windows.Forms.TextBox
        Me.cmdAFMAreaSet = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.txtRlxA = New System.Windows.Forms.TextBox
        Me.txtRlxm = New System.Windows.Forms.TextBox
        Me.txtRlxhr = New System.Windows.Forms.TextBox
        Me.txtConvergence = New System.Windows.Forms.TextBox
        Me.cmdAnalysis = New System.Windows.Forms.Button
        Me.txtCf = New System.Windows.Forms.TextBox
        Me.chkCompliance = New System.Windows.Forms.CheckBox
        Me.cmdCorrections = New System.Windows.Forms.Button
        Me.cmbhiRegression = New System.Windows.Forms.ComboBox
        Me.chkhiAnimate = New System.Windows.Forms.CheckBox
        Me.txthiNum = New System.Windows.Forms.TextBox
        Me.chkInitialPenetration = New System.Windows.Forms.CheckBox
        Me.txteta = New System.Windows.Forms.TextBox
        Me.txtBeta = New System.Windows.Forms.TextBox
        Me.txtnuSpecimen = New System.Windows.Forms.TextBox
        Me.chkCalcAnimate = New System.Windows.Forms.CheckBox
        Me.cmbhpRegression = New System.Windows.Forms.ComboBox
        Me.txthpNum = New System.Windows.Forms.TextBox
        Me.optConvert = New System.Windows.Forms.RadioButton
        Me.optAverage = New System.Windows.Forms.RadioButton
        Me.cmdMaths = New System.Windows.Forms.Button
        Me.txtScratchCal = New System.Windows.Forms.TextBox
        Me.chkScratchRangeB = New System.Windows.Forms.CheckBox
        Me.chkForceRangeB = New System.Windows.Forms.CheckBox
        Me.chkDepthRangeB = New System.Windows.Forms.CheckBox
        Me.txtDepthCal = New System.Windows.Forms.TextBox
        Me.txtForceCalA = New System.Windows.Forms.TextBox
        Me.cmdAdjust = New System.Windows.Forms.Button
        Me.txtHSpecimen = New System.Windows.Forms.TextBox
        Me.chkMartens = New System.Windows.Forms.CheckBox
        Me.optHardness = New System.Windows.Forms.RadioButton
        Me.optModulus = New System.Windows.Forms.RadioButton
        Me.txtESpecimen = New System.Windows.Forms.TextBox
        Me.txtnuSpecimenArea = New System.Windows.Forms.TextBox
        Me.cmdAreaCreate = New System.Windows.Forms.Button
        Me.cmdSaveAreaFile = New System.Windows.Forms.Button
        Me.cmbAreaFit = New System.Windows.Forms.ComboBox
        Me.cmdAreaFit = New System.Windows.Forms.Button
        Me.cmdCf = New System.Windows.Forms.Button
        Me.txtCFDel = New System.Windows.Forms.TextBox
        Me.txtDiscardPoints = New System.Windows.Forms.TextBox
        Me.txtIterations = New System.Windows.Forms.TextBox
        Me.txtTolerance = New System.Windows.Forms.TextBox
        Me.cmbCreepModel = New System.Windows.Forms.ComboBox
        Me.chkCrAnimate = New System.Windows.Forms.CheckBox
        Me.cmdCreepFit = New System.Windows.Forms.Button
        Me.cmbWeight = New System.Windows.Forms.ComboBox
        Me.txtE1 = New System.Windows.Forms.TextBox
        Me.txtRelax1 = New System.Windows.Forms.TextBox
        Me.txtRelax3 = New System.Windows.Forms.TextBox
        Me.txtViscosity = New System.Windows.Forms.TextBox
        Me.txtE2 = New System.Windows.Forms.TextBox
        Me.txtRelax2 = New System.Windows.Forms.TextBox
        Me.txtViscosity2 = New System.Windows.Forms.TextBox
        Me.txtRelax4 = New System.Windows.Forms.TextBox
        Me.cmdPullOff = New System.Windows.Forms.Button
        Me.cmdApproach = New System.Windows.Forms.Button
        Me.cmdCreep = New System.Windows.Forms.Button
        Me.cmdUnloadHold = New System.Windows.Forms.Button
        Me.cmdPrintResults = New System.Windows.Forms.Button
        Me.cmdSlopeCalc = New System.Windows.Forms.Button
        Me.optSubtract = New System.Windows.Forms.RadioButton
        Me.optSmooth = New System.Windows.Forms.RadioButton
        Me.cmdLfvsl = New System.Windows.Forms.Button
        Me.cmdCfvsl = New System.Windows.Forms.Button
        Me.cmdhtvsl = New System.Windows.Forms.Button
        Me.optCommentSummary = New System.Windows.Forms.RadioButton
        Me.optReCalcTipRadius = New System.Windows.Forms.RadioButton
        Me.optCreateScript = New System.Windows.Forms.RadioButton
        Me.cmdAreaFilePrint = New System.Windows.Forms.Button
        Me.chkAddProfile = New System.Windows.Forms.CheckBox
        Me.chkPlot0 = New System.Windows.Forms.CheckBox
        Me.chkPlot1 = New System.Windows.Forms.CheckBox
        Me.chkPlot2 = New System.Windows.Forms.CheckBox
        Me.chkPlot3 = New System.Windows.Forms.CheckBox
        Me.optTDUnload = New System.Windows.Forms.RadioButton
        Me.optTDMax = New System.Windows.Forms.RadioButton
        Me.chkThermalDrift = New System.Windows.Forms.CheckBox
        Me.cmdAreaFunction = New System.Windows.Forms.Button
        Me.chkR = New System.Windows.Forms.CheckBox
        Me.optCreateCorrected = New System.Windows.Forms.RadioButton
        Me.optOPfC = New System.Windows.Forms.RadioButton
        Me.chkInstrumentAdvancedUser = New System.Windows.Forms.CheckBox
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.lstFiles = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.FraAnalysis = New System.Windows.Forms.GroupBox
        Me.fraAreaCorrection = New System.Windows.Forms.GroupBox
        Me.lblAFMAreaUnits = New System.Windows.Forms.Label
        Me.lblAFMArea = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblnuSpecimen = New System.Windows.Forms.Label
        Me.lblunloadpoints = New System.Windows.Forms.Label
        Me.lblbeta = New System.Windows.Forms.Label
        Me.lbleta = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblhiusing = New System.Windows.Forms.Label
        Me.lblhipoints = New System.Windows.Forms.Label
        Me.lblScratchSlopeUnits = New System.Windows.Forms.Label
        Me.lblCfUnits = New System.Windows.Forms.Label
        Me.chkInstrumentAutoAnalyse = New System.Windows.Forms.CheckBox
        Me.fraPowerFitOptions = New System.Windows.Forms.GroupBox
        Me.lblRlxA = New System.Windows.Forms.Label
        Me.lblRlxm = New System.Windows.Forms.Label
        Me.lblRlxhr = New System.Windows.Forms.Label
        Me.lblConvergence = New System.Windows.Forms.Label
        Me.fraOther = New System.Windows.Forms.GroupBox
        Me.fraCalibration = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDepthCalX1 = New System.Windows.Forms.Label
        Me.lblForceCalX1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkSlopeAnimate = New System.Windows.Forms.CheckBox
        Me.lblSlopeResult = New System.Windows.Forms.Label
        Me.fraMaths = New System.Windows.Forms.GroupBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCf = New System.Windows.Forms.Label
        Me.fraAreaFunction = New System.Windows.Forms.GroupBox
        Me.lblSpecimenModulus = New System.Windows.Forms.Label
        Me.lblSpecimenPoisson = New System.Windows.Forms.Label
        Me.lblnuSpecimenArea = New System.Windows.Forms.Label
        Me.fraCreep = New System.Windows.Forms.GroupBox
        Me.fraE1 = New System.Windows.Forms.Panel
        Me.lblE1 = New System.Windows.Forms.Label
        Me.lblRelax1 = New System.Windows.Forms.Label
        Me.fran1 = New System.Windows.Forms.Panel
        Me.lblViscosity = New System.Windows.Forms.Label
        Me.lblRelax3 = New System.Windows.Forms.Label
        Me.fraE2 = New System.Windows.Forms.Panel
        Me.lblRelax2 = New System.Windows.Forms.Label
        Me.lblE2 = New System.Windows.Forms.Label
        Me.fran2 = New System.Windows.Forms.Panel
        Me.lblRelax4 = New System.Windows.Forms.Label
        Me.lblViscosity2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.imgModel1 = New System.Windows.Forms.PictureBox
        Me.imgModel3 = New System.Windows.Forms.PictureBox
        Me.imgModel2 = New System.Windows.Forms.PictureBox
        Me.lblIterations = New System.Windows.Forms.Label
        Me.lblTolerance = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblWeight = New System.Windows.Forms.Label
        Me.fraResults = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optDetailed = New System.Windows.Forms.RadioButton
        Me.optSummary = New System.Windows.Forms.RadioButton
        Me.optLineSummary = New System.Windows.Forms.RadioButton
        Me.chkPrinter = New System.Windows.Forms.CheckBox
        Me.optISO14577 = New System.Windows.Forms.RadioButton
        Me.fraPlot = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.optPlot3 = New System.Windows.Forms.RadioButton
        Me.optPlot2 = New System.Windows.Forms.RadioButton
        Me.optPlot1 = New System.Windows.Forms.RadioButton
        Me.optPlot0 = New System.Windows.Forms.RadioButton
        Me.cmbY = New System.Windows.Forms.ComboBox
        Me.cmbX = New System.Windows.Forms.ComboBox
        Me.cmdPvsh = New System.Windows.Forms.Button
        Me.cmdEvsh = New System.Windows.Forms.Button
        Me.cmdHvsh = New System.Windows.Forms.Button
        Me.lblXAxis = New System.Windows.Forms.Label
        Me.lblYaxis = New System.Windows.Forms.Label
        Me.imgHelp = New System.Windows.Forms.PictureBox
        Me.imgClose = New System.Windows.Forms.PictureBox
        Me.lblCaption = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FraAnalysis.SuspendLayout()
        Me.fraAreaCorrection.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraPowerFitOptions.SuspendLayout()
        Me.fraOther.SuspendLayout()
        Me.fraCalibration.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fraMaths.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.fraAreaFunction.SuspendLayout()
        Me.fraCreep.SuspendLayout()
        Me.fraE1.SuspendLayout()
        Me.fran1.SuspendLayout()
        Me.fraE2.SuspendLayout()
        Me.fran2.SuspendLayout()
        CType(Me.imgModel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgModel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgModel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraResults.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fraPlot.SuspendLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdTabResults
        '
        Me.cmdTabResults.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTabResults.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTabResults.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabResults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabResults.Image = CType(resources.GetObject("cmdTabResults.Image"), System.Drawing.Image)
        Me.cmdTabResults.Location = New System.Drawing.Point(429, 40)
        Me.cmdTabResults.Name = "cmdTabResults"
        Me.cmdTabResults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTabResults.Size = New System.Drawing.Size(81, 26)
        Me.cmdTabResults.TabIndex = 6
        Me.cmdTabResults.Tag = "18"
        Me.cmdTabResults.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTabResults, "Display test data")
        Me.cmdTabResults.UseVisualStyleBackColor = False
        '
        'cmdTabOther
        '
        Me.cmdTabOther.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTabOther.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTabOther.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabOther.Image = CType(resources.GetObject("cmdTabOther.Image"), System.Drawing.Image)
        Me.cmdTabOther.Location = New System.Drawing.Point(349, 40)
        Me.cmdTabOther.Name = "cmdTabOther"
        Me.cmdTabOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTabOther.Size = New System.Drawing.Size(81, 26)
        Me.cmdTabOther.TabIndex = 5
        Me.cmdTabOther.Tag = "18"
        Me.cmdTabOther.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTabOther, "Display test data")
        Me.cmdTabOther.UseVisualStyleBackColor = False
        '
        'cmdTabCreep
        '
        Me.cmdTabCreep.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTabCreep.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTabCreep.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabCreep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabCreep.Image = CType(resources.GetObject("cmdTabCreep.Image"), System.Drawing.Image)
        Me.cmdTabCreep.Location = New System.Drawing.Point(269, 40)
        Me.cmdTabCreep.Name = "cmdTabCreep"
        Me.cmdTabCreep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTabCreep.Size = New System.Drawing.Size(81, 26)
        Me.cmdTabCreep.TabIndex = 4
        Me.cmdTabCreep.Tag = "18"
        Me.cmdTabCreep.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTabCreep, "Display test data")
        Me.cmdTabCreep.UseVisualStyleBackColor = False
        '
        'cmdTabAnalysis
        '
        Me.cmdTabAnalysis.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTabAnalysis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTabAnalysis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabAnalysis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabAnalysis.Image = CType(resources.GetObject("cmdTabAnalysis.Image"), System.Drawing.Image)
        Me.cmdTabAnalysis.Location = New System.Drawing.Point(188, 40)
        Me.cmdTabAnalysis.Name = "cmdTabAnalysis"
        Me.cmdTabAnalysis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTabAnalysis.Size = New System.Drawing.Size(81, 26)
        Me.cmdTabAnalysis.TabIndex = 3
        Me.cmdTabAnalysis.Tag = "18"
        Me.cmdTabAnalysis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTabAnalysis, "Display test data")
        Me.cmdTabAnalysis.UseVisualStyleBackColor = False
        '
        'cmdPlot
        '
        Me.cmdPlot.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPlot.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlot.Image = CType(resources.GetObject("cmdPlot.Image"), System.Drawing.Image)
        Me.cmdPlot.Location = New System.Drawing.Point(560, 92)
        Me.cmdPlot.Name = "cmdPlot"
        Me.cmdPlot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlot.Size = New System.Drawing.Size(81, 26)
        Me.cmdPlot.TabIndex = 1
        Me.cmdPlot.Tag = "18"
        Me.cmdPlot.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPlot, "Display test data")
        Me.cmdPlot.UseVisualStyleBackColor = False
        '
        'cmdData
        '
        Me.cmdData.BackColor = System.Drawing.SystemColors.Control
        Me.cmdData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdData.Image = CType(resources.GetObject("cmdData.Image"), System.Drawing.Image)
        Me.cmdData.Location = New System.Drawing.Point(560, 116)
        Me.cmdData.Name = "cmdData"
        Me.cmdData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdData.Size = New System.Drawing.Size(81, 26)
        Me.cmdData.TabIndex = 2
        Me.cmdData.Tag = "18"
        Me.cmdData.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdData, "Display test data")
        Me.cmdData.UseVisualStyleBackColor = False
        '
        'cmdSetComment
        '
        Me.cmdSetComment.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSetComment.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSetComment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetComment.Location = New System.Drawing.Point(150, 40)
        Me.cmdSetComment.Name = "cmdSetComment"
        Me.cmdSetComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetComment.Size = New System.Drawing.Size(29, 20)
        Me.cmdSetComment.TabIndex = 39
        Me.cmdSetComment.Text = "Cmt"
        Me.ToolTip1.SetToolTip(Me.cmdSetComment, "Applies comments to selected data files")
        Me.cmdSetComment.UseVisualStyleBackColor = False
        '
        'txtFileComment
        '
        Me.txtFileComment.AcceptsReturn = True
        Me.txtFileComment.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileComment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileComment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileComment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileComment.Location = New System.Drawing.Point(13, 40)
        Me.txtFileComment.MaxLength = 0
        Me.txtFileComment.Name = "txtFileComment"
        Me.txtFileComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileComment.Size = New System.Drawing.Size(138, 20)
        Me.txtFileComment.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.txtFileComment, "Insert data file comment here")
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(560, 40)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 26)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Tag = "10"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Return to main menu")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'chkScratchSlopeEnable
        '
        Me.chkScratchSlopeEnable.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkScratchSlopeEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkScratchSlopeEnable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkScratchSlopeEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkScratchSlopeEnable.Location = New System.Drawing.Point(3, 118)
        Me.chkScratchSlopeEnable.Name = "chkScratchSlopeEnable"
        Me.chkScratchSlopeEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkScratchSlopeEnable.Size = New System.Drawing.Size(98, 17)
        Me.chkScratchSlopeEnable.TabIndex = 15
        Me.chkScratchSlopeEnable.Tag = "961"
        Me.chkScratchSlopeEnable.Text = "Slope"
        Me.ToolTip1.SetToolTip(Me.chkScratchSlopeEnable, "Enable slope correction for scratch testing")
        Me.chkScratchSlopeEnable.UseVisualStyleBackColor = False
        '
        'txtScratchSlope
        '
        Me.txtScratchSlope.AcceptsReturn = True
        Me.txtScratchSlope.BackColor = System.Drawing.SystemColors.Window
        Me.txtScratchSlope.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScratchSlope.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScratchSlope.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScratchSlope.Location = New System.Drawing.Point(3, 135)
        Me.txtScratchSlope.MaxLength = 0
        Me.txtScratchSlope.Name = "txtScratchSlope"
        Me.txtScratchSlope.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScratchSlope.Size = New System.Drawing.Size(65, 20)
        Me.txtScratchSlope.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtScratchSlope, "Slope of specimen in um vertical/um lateral")
        '
        'txtAreaFunctionFile
        '
        Me.txtAreaFunctionFile.AcceptsReturn = True
        Me.txtAreaFunctionFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAreaFunctionFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAreaFunctionFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaFunctionFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAreaFunctionFile.Location = New System.Drawing.Point(1, 37)
        Me.txtAreaFunctionFile.MaxLength = 0
        Me.txtAreaFunctionFile.Name = "txtAreaFunctionFile"
        Me.txtAreaFunctionFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAreaFunctionFile.Size = New System.Drawing.Size(218, 20)
        Me.txtAreaFunctionFile.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.txtAreaFunctionFile, "Area correction file")
        '
        'chkAreaCorrection
        '
        Me.chkAreaCorrection.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkAreaCorrection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAreaCorrection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAreaCorrection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAreaCorrection.Location = New System.Drawing.Point(3, 17)
        Me.chkAreaCorrection.Name = "chkAreaCorrection"
        Me.chkAreaCorrection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAreaCorrection.Size = New System.Drawing.Size(120, 19)
        Me.chkAreaCorrection.TabIndex = 21
        Me.chkAreaCorrection.Tag = "963"
        Me.chkAreaCorrection.Text = "Area correction "
        Me.ToolTip1.SetToolTip(Me.chkAreaCorrection, "Include indenter area function correction")
        Me.chkAreaCorrection.UseVisualStyleBackColor = False
        '
        'cmdBrowseAreaFunctionFile
        '
        Me.cmdBrowseAreaFunctionFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseAreaFunctionFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdBrowseAreaFunctionFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseAreaFunctionFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseAreaFunctionFile.Image = CType(resources.GetObject("cmdBrowseAreaFunctionFile.Image"), System.Drawing.Image)
        Me.cmdBrowseAreaFunctionFile.Location = New System.Drawing.Point(223, 37)
        Me.cmdBrowseAreaFunctionFile.Name = "cmdBrowseAreaFunctionFile"
        Me.cmdBrowseAreaFunctionFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseAreaFunctionFile.Size = New System.Drawing.Size(17, 17)
        Me.cmdBrowseAreaFunctionFile.TabIndex = 23
        Me.cmdBrowseAreaFunctionFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdBrowseAreaFunctionFile, "Browse area files")
        Me.cmdBrowseAreaFunctionFile.UseVisualStyleBackColor = False
        '
        'txtAFMArea
        '
        Me.txtAFMArea.AcceptsReturn = True
        Me.txtAFMArea.BackColor = System.Drawing.SystemColors.Window
        Me.txtAFMArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAFMArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAFMArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAFMArea.Location = New System.Drawing.Point(54, 59)
        Me.txtAFMArea.MaxLength = 0
        Me.txtAFMArea.Name = "txtAFMArea"
        Me.txtAFMArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAFMArea.Size = New System.Drawing.Size(41, 20)
        Me.txtAFMArea.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.txtAFMArea, "Independent area measurement")
        '
        'cmdAFMAreaSet
        '
        Me.cmdAFMAreaSet.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAFMAreaSet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAFMAreaSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAFMAreaSet.Location = New System.Drawing.Point(99, 60)
        Me.cmdAFMAreaSet.Name = "cmdAFMAreaSet"
        Me.cmdAFMAreaSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAFMAreaSet.Size = New System.Drawing.Size(39, 20)
        Me.cmdAFMAreaSet.TabIndex = 25
        Me.cmdAFMAreaSet.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.cmdAFMAreaSet, "Set independent area measurement to selected data files")
        Me.cmdAFMAreaSet.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Image = CType(resources.GetObject("cmdClear.Image"), System.Drawing.Image)
        Me.cmdClear.Location = New System.Drawing.Point(274, 12)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(81, 26)
        Me.cmdClear.TabIndex = 49
        Me.cmdClear.Tag = "20"
        Me.cmdClear.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClear, "Clear results and go back to raw data")
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'txtRlxA
        '
        Me.txtRlxA.AcceptsReturn = True
        Me.txtRlxA.BackColor = System.Drawing.SystemColors.Window
        Me.txtRlxA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRlxA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRlxA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRlxA.Location = New System.Drawing.Point(47, 18)
        Me.txtRlxA.MaxLength = 0
        Me.txtRlxA.Name = "txtRlxA"
        Me.txtRlxA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRlxA.Size = New System.Drawing.Size(34, 20)
        Me.txtRlxA.TabIndex = 32
        Me.txtRlxA.Tag = "154"
        Me.ToolTip1.SetToolTip(Me.txtRlxA, "Relaxation factor A")
        '
        'txtRlxm
        '
        Me.txtRlxm.AcceptsReturn = True
        Me.txtRlxm.BackColor = System.Drawing.SystemColors.Window
        Me.txtRlxm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRlxm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRlxm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRlxm.Location = New System.Drawing.Point(47, 40)
        Me.txtRlxm.MaxLength = 0
        Me.txtRlxm.Name = "txtRlxm"
        Me.txtRlxm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRlxm.Size = New System.Drawing.Size(34, 20)
        Me.txtRlxm.TabIndex = 33
        Me.txtRlxm.Tag = "154"
        Me.ToolTip1.SetToolTip(Me.txtRlxm, "Relaxation factor m")
        '
        'txtRlxhr
        '
        Me.txtRlxhr.AcceptsReturn = True
        Me.txtRlxhr.BackColor = System.Drawing.SystemColors.Window
        Me.txtRlxhr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRlxhr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRlxhr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRlxhr.Location = New System.Drawing.Point(47, 62)
        Me.txtRlxhr.MaxLength = 0
        Me.txtRlxhr.Name = "txtRlxhr"
        Me.txtRlxhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRlxhr.Size = New System.Drawing.Size(34, 20)
        Me.txtRlxhr.TabIndex = 34
        Me.txtRlxhr.Tag = "154"
        Me.ToolTip1.SetToolTip(Me.txtRlxhr, "Relaxation factor hr")
        '
        'txtConvergence
        '
        Me.txtConvergence.AcceptsReturn = True
        Me.txtConvergence.BackColor = System.Drawing.SystemColors.Window
        Me.txtConvergence.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConvergence.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConvergence.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtConvergence.Location = New System.Drawing.Point(47, 84)
        Me.txtConvergence.MaxLength = 0
        Me.txtConvergence.Name = "txtConvergence"
        Me.txtConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConvergence.Size = New System.Drawing.Size(34, 20)
        Me.txtConvergence.TabIndex = 35
        Me.txtConvergence.Tag = "154"
        Me.ToolTip1.SetToolTip(Me.txtConvergence, "Convergence tolerance")
        '
        'cmdAnalysis
        '
        Me.cmdAnalysis.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAnalysis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAnalysis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnalysis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnalysis.Image = CType(resources.GetObject("cmdAnalysis.Image"), System.Drawing.Image)
        Me.cmdAnalysis.Location = New System.Drawing.Point(274, 62)
        Me.cmdAnalysis.Name = "cmdAnalysis"
        Me.cmdAnalysis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAnalysis.Size = New System.Drawing.Size(81, 26)
        Me.cmdAnalysis.TabIndex = 51
        Me.cmdAnalysis.Tag = "964"
        Me.cmdAnalysis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAnalysis, "Perform analysis on data")
        Me.cmdAnalysis.UseVisualStyleBackColor = False
        '
        'txtCf
        '
        Me.txtCf.AcceptsReturn = True
        Me.txtCf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCf.Location = New System.Drawing.Point(3, 91)
        Me.txtCf.MaxLength = 0
        Me.txtCf.Name = "txtCf"
        Me.txtCf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCf.Size = New System.Drawing.Size(65, 20)
        Me.txtCf.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtCf, "Frame compliance")
        '
        'chkCompliance
        '
        Me.chkCompliance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkCompliance.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCompliance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCompliance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCompliance.Location = New System.Drawing.Point(3, 72)
        Me.chkCompliance.Name = "chkCompliance"
        Me.chkCompliance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCompliance.Size = New System.Drawing.Size(98, 19)
        Me.chkCompliance.TabIndex = 13
        Me.chkCompliance.Tag = "961"
        Me.chkCompliance.Text = "Compliance (Cf)"
        Me.ToolTip1.SetToolTip(Me.chkCompliance, "Include compliance correction")
        Me.chkCompliance.UseVisualStyleBackColor = False
        '
        'cmdCorrections
        '
        Me.cmdCorrections.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCorrections.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCorrections.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCorrections.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCorrections.Image = CType(resources.GetObject("cmdCorrections.Image"), System.Drawing.Image)
        Me.cmdCorrections.Location = New System.Drawing.Point(274, 37)
        Me.cmdCorrections.Name = "cmdCorrections"
        Me.cmdCorrections.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCorrections.Size = New System.Drawing.Size(81, 26)
        Me.cmdCorrections.TabIndex = 50
        Me.cmdCorrections.Tag = "964"
        Me.cmdCorrections.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCorrections, "Perform analysis on data")
        Me.cmdCorrections.UseVisualStyleBackColor = False
        '
        'cmbhiRegression
        '
        Me.cmbhiRegression.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbhiRegression.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbhiRegression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbhiRegression.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbhiRegression.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbhiRegression.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbhiRegression.Location = New System.Drawing.Point(3, 179)
        Me.cmbhiRegression.Name = "cmbhiRegression"
        Me.cmbhiRegression.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbhiRegression.Size = New System.Drawing.Size(62, 22)
        Me.cmbhiRegression.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.cmbhiRegression, "Fitting method")
        '
        'chkhiAnimate
        '
        Me.chkhiAnimate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkhiAnimate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkhiAnimate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkhiAnimate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkhiAnimate.Location = New System.Drawing.Point(4, 229)
        Me.chkhiAnimate.Name = "chkhiAnimate"
        Me.chkhiAnimate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkhiAnimate.Size = New System.Drawing.Size(72, 17)
        Me.chkhiAnimate.TabIndex = 18
        Me.chkhiAnimate.Tag = "1649"
        Me.chkhiAnimate.Text = "Animate"
        Me.ToolTip1.SetToolTip(Me.chkhiAnimate, "Show animation of fitted curve")
        Me.chkhiAnimate.UseVisualStyleBackColor = False
        '
        'txthiNum
        '
        Me.txthiNum.AcceptsReturn = True
        Me.txthiNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txthiNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txthiNum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txthiNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txthiNum.Location = New System.Drawing.Point(3, 203)
        Me.txthiNum.MaxLength = 0
        Me.txthiNum.Name = "txthiNum"
        Me.txthiNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txthiNum.Size = New System.Drawing.Size(33, 20)
        Me.txthiNum.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.txthiNum, "Number of data points to use for fitting")
        '
        'chkInitialPenetration
        '
        Me.chkInitialPenetration.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkInitialPenetration.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInitialPenetration.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInitialPenetration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInitialPenetration.Location = New System.Drawing.Point(3, 158)
        Me.chkInitialPenetration.Name = "chkInitialPenetration"
        Me.chkInitialPenetration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInitialPenetration.Size = New System.Drawing.Size(129, 19)
        Me.chkInitialPenetration.TabIndex = 17
        Me.chkInitialPenetration.Tag = "962"
        Me.chkInitialPenetration.Text = "Initial penetration (hi)"
        Me.ToolTip1.SetToolTip(Me.chkInitialPenetration, "Include initial penetration correction")
        Me.chkInitialPenetration.UseVisualStyleBackColor = False
        '
        'txteta
        '
        Me.txteta.AcceptsReturn = True
        Me.txteta.BackColor = System.Drawing.SystemColors.Window
        Me.txteta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txteta.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txteta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txteta.Location = New System.Drawing.Point(20, 81)
        Me.txteta.MaxLength = 0
        Me.txteta.Name = "txteta"
        Me.txteta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txteta.Size = New System.Drawing.Size(41, 20)
        Me.txteta.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.txteta, "The ""Oliver and Pharr"" intercept factor")
        '
        'txtBeta
        '
        Me.txtBeta.AcceptsReturn = True
        Me.txtBeta.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBeta.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBeta.Location = New System.Drawing.Point(20, 102)
        Me.txtBeta.MaxLength = 0
        Me.txtBeta.Name = "txtBeta"
        Me.txtBeta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBeta.Size = New System.Drawing.Size(41, 20)
        Me.txtBeta.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.txtBeta, "The ""King"" shape factor")
        '
        'txtnuSpecimen
        '
        Me.txtnuSpecimen.AcceptsReturn = True
        Me.txtnuSpecimen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtnuSpecimen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtnuSpecimen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnuSpecimen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtnuSpecimen.Location = New System.Drawing.Point(8, 127)
        Me.txtnuSpecimen.MaxLength = 0
        Me.txtnuSpecimen.Name = "txtnuSpecimen"
        Me.txtnuSpecimen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtnuSpecimen.Size = New System.Drawing.Size(28, 20)
        Me.txtnuSpecimen.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.txtnuSpecimen, "Specimen Poisson's ratio")
        '
        'chkCalcAnimate
        '
        Me.chkCalcAnimate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkCalcAnimate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCalcAnimate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCalcAnimate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCalcAnimate.Location = New System.Drawing.Point(7, 62)
        Me.chkCalcAnimate.Name = "chkCalcAnimate"
        Me.chkCalcAnimate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCalcAnimate.Size = New System.Drawing.Size(67, 15)
        Me.chkCalcAnimate.TabIndex = 28
        Me.chkCalcAnimate.Tag = "1649"
        Me.chkCalcAnimate.Text = "Animate"
        Me.ToolTip1.SetToolTip(Me.chkCalcAnimate, "Show animation of fitted curve")
        Me.chkCalcAnimate.UseVisualStyleBackColor = False
        '
        'cmbhpRegression
        '
        Me.cmbhpRegression.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbhpRegression.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbhpRegression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbhpRegression.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbhpRegression.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbhpRegression.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbhpRegression.Location = New System.Drawing.Point(7, 38)
        Me.cmbhpRegression.Name = "cmbhpRegression"
        Me.cmbhpRegression.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbhpRegression.Size = New System.Drawing.Size(62, 22)
        Me.cmbhpRegression.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.cmbhpRegression, "Type of regression analysis to apply to unloading points")
        '
        'txthpNum
        '
        Me.txthpNum.AcceptsReturn = True
        Me.txthpNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txthpNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txthpNum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txthpNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txthpNum.Location = New System.Drawing.Point(7, 16)
        Me.txthpNum.MaxLength = 0
        Me.txthpNum.Name = "txthpNum"
        Me.txthpNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txthpNum.Size = New System.Drawing.Size(26, 20)
        Me.txthpNum.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.txthpNum, "Upper % of unloading for fitting")
        '
        'optConvert
        '
        Me.optConvert.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optConvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.optConvert.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optConvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optConvert.Location = New System.Drawing.Point(9, 73)
        Me.optConvert.Name = "optConvert"
        Me.optConvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optConvert.Size = New System.Drawing.Size(122, 15)
        Me.optConvert.TabIndex = 75
        Me.optConvert.TabStop = True
        Me.optConvert.Text = "Convert CSV to IBIS"
        Me.ToolTip1.SetToolTip(Me.optConvert, "Convert a CSV file to IBIS data file format")
        Me.optConvert.UseVisualStyleBackColor = False
        '
        'optAverage
        '
        Me.optAverage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optAverage.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAverage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAverage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAverage.Location = New System.Drawing.Point(9, 13)
        Me.optAverage.Name = "optAverage"
        Me.optAverage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAverage.Size = New System.Drawing.Size(70, 15)
        Me.optAverage.TabIndex = 70
        Me.optAverage.TabStop = True
        Me.optAverage.Text = "Average"
        Me.ToolTip1.SetToolTip(Me.optAverage, "Create an data file containing the average of the selected files")
        Me.optAverage.UseVisualStyleBackColor = False
        '
        'cmdMaths
        '
        Me.cmdMaths.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMaths.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdMaths.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMaths.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMaths.Image = CType(resources.GetObject("cmdMaths.Image"), System.Drawing.Image)
        Me.cmdMaths.Location = New System.Drawing.Point(250, 13)
        Me.cmdMaths.Name = "cmdMaths"
        Me.cmdMaths.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMaths.Size = New System.Drawing.Size(81, 26)
        Me.cmdMaths.TabIndex = 69
        Me.cmdMaths.Tag = "964"
        Me.cmdMaths.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdMaths, "Perform analysis on data")
        Me.cmdMaths.UseVisualStyleBackColor = False
        '
        'txtScratchCal
        '
        Me.txtScratchCal.AcceptsReturn = True
        Me.txtScratchCal.BackColor = System.Drawing.SystemColors.Window
        Me.txtScratchCal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScratchCal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScratchCal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtScratchCal.Location = New System.Drawing.Point(47, 69)
        Me.txtScratchCal.MaxLength = 0
        Me.txtScratchCal.Name = "txtScratchCal"
        Me.txtScratchCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScratchCal.Size = New System.Drawing.Size(48, 20)
        Me.txtScratchCal.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.txtScratchCal, "Depth calibration factor used for getting the displayed data")
        '
        'chkScratchRangeB
        '
        Me.chkScratchRangeB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkScratchRangeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkScratchRangeB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkScratchRangeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkScratchRangeB.Location = New System.Drawing.Point(99, 69)
        Me.chkScratchRangeB.Name = "chkScratchRangeB"
        Me.chkScratchRangeB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkScratchRangeB.Size = New System.Drawing.Size(36, 18)
        Me.chkScratchRangeB.TabIndex = 62
        Me.chkScratchRangeB.Text = "B"
        Me.ToolTip1.SetToolTip(Me.chkScratchRangeB, "Check if Range B")
        Me.chkScratchRangeB.UseVisualStyleBackColor = False
        '
        'chkForceRangeB
        '
        Me.chkForceRangeB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkForceRangeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkForceRangeB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkForceRangeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkForceRangeB.Location = New System.Drawing.Point(99, 29)
        Me.chkForceRangeB.Name = "chkForceRangeB"
        Me.chkForceRangeB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForceRangeB.Size = New System.Drawing.Size(36, 18)
        Me.chkForceRangeB.TabIndex = 58
        Me.chkForceRangeB.Text = "B"
        Me.ToolTip1.SetToolTip(Me.chkForceRangeB, "Check if Range B")
        Me.chkForceRangeB.UseVisualStyleBackColor = False
        '
        'chkDepthRangeB
        '
        Me.chkDepthRangeB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkDepthRangeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDepthRangeB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDepthRangeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDepthRangeB.Location = New System.Drawing.Point(99, 48)
        Me.chkDepthRangeB.Name = "chkDepthRangeB"
        Me.chkDepthRangeB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDepthRangeB.Size = New System.Drawing.Size(36, 18)
        Me.chkDepthRangeB.TabIndex = 60
        Me.chkDepthRangeB.Text = "B"
        Me.ToolTip1.SetToolTip(Me.chkDepthRangeB, "Check if Range B")
        Me.chkDepthRangeB.UseVisualStyleBackColor = False
        '
        'txtDepthCal
        '
        Me.txtDepthCal.AcceptsReturn = True
        Me.txtDepthCal.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthCal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDepthCal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthCal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepthCal.Location = New System.Drawing.Point(47, 49)
        Me.txtDepthCal.MaxLength = 0
        Me.txtDepthCal.Name = "txtDepthCal"
        Me.txtDepthCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepthCal.Size = New System.Drawing.Size(48, 20)
        Me.txtDepthCal.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.txtDepthCal, "Depth calibration factor used for getting the displayed data")
        '
        'txtForceCalA
        '
        Me.txtForceCalA.AcceptsReturn = True
        Me.txtForceCalA.BackColor = System.Drawing.SystemColors.Window
        Me.txtForceCalA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtForceCalA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForceCalA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtForceCalA.Location = New System.Drawing.Point(47, 29)
        Me.txtForceCalA.MaxLength = 0
        Me.txtForceCalA.Name = "txtForceCalA"
        Me.txtForceCalA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForceCalA.Size = New System.Drawing.Size(48, 20)
        Me.txtForceCalA.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.txtForceCalA, "Force calibration factor used for getting the displayed data")
        '
        'cmdAdjust
        '
        Me.cmdAdjust.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdjust.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAdjust.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdjust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdjust.Image = CType(resources.GetObject("cmdAdjust.Image"), System.Drawing.Image)
        Me.cmdAdjust.Location = New System.Drawing.Point(20, 88)
        Me.cmdAdjust.Name = "cmdAdjust"
        Me.cmdAdjust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdjust.Size = New System.Drawing.Size(81, 26)
        Me.cmdAdjust.TabIndex = 56
        Me.cmdAdjust.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAdjust, "Adjust raw data to new cal factors")
        Me.cmdAdjust.UseVisualStyleBackColor = False
        '
        'txtHSpecimen
        '
        Me.txtHSpecimen.AcceptsReturn = True
        Me.txtHSpecimen.BackColor = System.Drawing.SystemColors.Window
        Me.txtHSpecimen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHSpecimen.Enabled = False
        Me.txtHSpecimen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHSpecimen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHSpecimen.Location = New System.Drawing.Point(162, 74)
        Me.txtHSpecimen.MaxLength = 0
        Me.txtHSpecimen.Name = "txtHSpecimen"
        Me.txtHSpecimen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHSpecimen.Size = New System.Drawing.Size(40, 20)
        Me.txtHSpecimen.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.txtHSpecimen, "Specimen Hardness for area function determination")
        '
        'chkMartens
        '
        Me.chkMartens.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkMartens.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMartens.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMartens.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMartens.Location = New System.Drawing.Point(208, 74)
        Me.chkMartens.Name = "chkMartens"
        Me.chkMartens.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMartens.Size = New System.Drawing.Size(66, 20)
        Me.chkMartens.TabIndex = 65
        Me.chkMartens.Text = "Martens"
        Me.ToolTip1.SetToolTip(Me.chkMartens, "Reference for area function is Martens hardness")
        Me.chkMartens.UseVisualStyleBackColor = False
        '
        'optHardness
        '
        Me.optHardness.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optHardness.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHardness.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHardness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHardness.Location = New System.Drawing.Point(98, 30)
        Me.optHardness.Name = "optHardness"
        Me.optHardness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHardness.Size = New System.Drawing.Size(74, 16)
        Me.optHardness.TabIndex = 60
        Me.optHardness.TabStop = True
        Me.optHardness.Text = "Hardness"
        Me.ToolTip1.SetToolTip(Me.optHardness, "Reference for area function is hardness")
        Me.optHardness.UseVisualStyleBackColor = False
        '
        'optModulus
        '
        Me.optModulus.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optModulus.Cursor = System.Windows.Forms.Cursors.Default
        Me.optModulus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optModulus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optModulus.Location = New System.Drawing.Point(98, 12)
        Me.optModulus.Name = "optModulus"
        Me.optModulus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optModulus.Size = New System.Drawing.Size(73, 16)
        Me.optModulus.TabIndex = 59
        Me.optModulus.TabStop = True
        Me.optModulus.Text = "Modulus"
        Me.ToolTip1.SetToolTip(Me.optModulus, "Reference for area function is elastic modulus")
        Me.optModulus.UseVisualStyleBackColor = False
        '
        'txtESpecimen
        '
        Me.txtESpecimen.AcceptsReturn = True
        Me.txtESpecimen.BackColor = System.Drawing.SystemColors.Window
        Me.txtESpecimen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtESpecimen.Enabled = False
        Me.txtESpecimen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtESpecimen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtESpecimen.Location = New System.Drawing.Point(162, 75)
        Me.txtESpecimen.MaxLength = 0
        Me.txtESpecimen.Name = "txtESpecimen"
        Me.txtESpecimen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtESpecimen.Size = New System.Drawing.Size(41, 20)
        Me.txtESpecimen.TabIndex = 49
        Me.txtESpecimen.Tag = "1352"
        Me.ToolTip1.SetToolTip(Me.txtESpecimen, "Specimen modulus for simulation")
        '
        'txtnuSpecimenArea
        '
        Me.txtnuSpecimenArea.AcceptsReturn = True
        Me.txtnuSpecimenArea.BackColor = System.Drawing.SystemColors.Window
        Me.txtnuSpecimenArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtnuSpecimenArea.Enabled = False
        Me.txtnuSpecimenArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnuSpecimenArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtnuSpecimenArea.Location = New System.Drawing.Point(162, 96)
        Me.txtnuSpecimenArea.MaxLength = 0
        Me.txtnuSpecimenArea.Name = "txtnuSpecimenArea"
        Me.txtnuSpecimenArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtnuSpecimenArea.Size = New System.Drawing.Size(41, 20)
        Me.txtnuSpecimenArea.TabIndex = 62
        Me.txtnuSpecimenArea.Tag = "1353"
        Me.ToolTip1.SetToolTip(Me.txtnuSpecimenArea, "Specimen Poisson's ratio for simulation")
        '
        'cmdAreaCreate
        '
        Me.cmdAreaCreate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAreaCreate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAreaCreate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAreaCreate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAreaCreate.Image = CType(resources.GetObject("cmdAreaCreate.Image"), System.Drawing.Image)
        Me.cmdAreaCreate.Location = New System.Drawing.Point(7, 14)
        Me.cmdAreaCreate.Name = "cmdAreaCreate"
        Me.cmdAreaCreate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAreaCreate.Size = New System.Drawing.Size(81, 26)
        Me.cmdAreaCreate.TabIndex = 55
        Me.cmdAreaCreate.Tag = "948"
        Me.cmdAreaCreate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAreaCreate, "Create area function file from current test data and simulation settings")
        Me.cmdAreaCreate.UseVisualStyleBackColor = False
        '
        'cmdSaveAreaFile
        '
        Me.cmdSaveAreaFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveAreaFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSaveAreaFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveAreaFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveAreaFile.Image = CType(resources.GetObject("cmdSaveAreaFile.Image"), System.Drawing.Image)
        Me.cmdSaveAreaFile.Location = New System.Drawing.Point(7, 66)
        Me.cmdSaveAreaFile.Name = "cmdSaveAreaFile"
        Me.cmdSaveAreaFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveAreaFile.Size = New System.Drawing.Size(81, 26)
        Me.cmdSaveAreaFile.TabIndex = 57
        Me.cmdSaveAreaFile.Tag = "950"
        Me.cmdSaveAreaFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSaveAreaFile, "Save area function to AFN file")
        Me.cmdSaveAreaFile.UseVisualStyleBackColor = False
        '
        'cmbAreaFit
        '
        Me.cmbAreaFit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAreaFit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAreaFit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAreaFit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAreaFit.Location = New System.Drawing.Point(95, 49)
        Me.cmbAreaFit.Name = "cmbAreaFit"
        Me.cmbAreaFit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAreaFit.Size = New System.Drawing.Size(79, 22)
        Me.cmbAreaFit.TabIndex = 60
        Me.cmbAreaFit.Text = "cmbAreaFit"
        Me.ToolTip1.SetToolTip(Me.cmbAreaFit, "Fitting algorithm for area function data")
        '
        'cmdAreaFit
        '
        Me.cmdAreaFit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAreaFit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAreaFit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAreaFit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAreaFit.Image = CType(resources.GetObject("cmdAreaFit.Image"), System.Drawing.Image)
        Me.cmdAreaFit.Location = New System.Drawing.Point(7, 40)
        Me.cmdAreaFit.Name = "cmdAreaFit"
        Me.cmdAreaFit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAreaFit.Size = New System.Drawing.Size(81, 26)
        Me.cmdAreaFit.TabIndex = 56
        Me.cmdAreaFit.Tag = "949"
        Me.cmdAreaFit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAreaFit, "Smooth area function file data")
        Me.cmdAreaFit.UseVisualStyleBackColor = False
        '
        'cmdCf
        '
        Me.cmdCf.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCf.Image = CType(resources.GetObject("cmdCf.Image"), System.Drawing.Image)
        Me.cmdCf.Location = New System.Drawing.Point(7, 17)
        Me.cmdCf.Name = "cmdCf"
        Me.cmdCf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCf.Size = New System.Drawing.Size(81, 26)
        Me.cmdCf.TabIndex = 66
        Me.cmdCf.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCf, "Calculate compliance Cf")
        Me.cmdCf.UseVisualStyleBackColor = False
        '
        'txtCFDel
        '
        Me.txtCFDel.AcceptsReturn = True
        Me.txtCFDel.BackColor = System.Drawing.SystemColors.Window
        Me.txtCFDel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCFDel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCFDel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCFDel.Location = New System.Drawing.Point(90, 21)
        Me.txtCFDel.MaxLength = 0
        Me.txtCFDel.Name = "txtCFDel"
        Me.txtCFDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCFDel.Size = New System.Drawing.Size(33, 20)
        Me.txtCFDel.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.txtCFDel, "Number of data points to exclude from fitting")
        '
        'txtDiscardPoints
        '
        Me.txtDiscardPoints.AcceptsReturn = True
        Me.txtDiscardPoints.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiscardPoints.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiscardPoints.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscardPoints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiscardPoints.Location = New System.Drawing.Point(40, 129)
        Me.txtDiscardPoints.MaxLength = 0
        Me.txtDiscardPoints.Name = "txtDiscardPoints"
        Me.txtDiscardPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiscardPoints.Size = New System.Drawing.Size(33, 20)
        Me.txtDiscardPoints.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.txtDiscardPoints, "Number of data points to exclude from fitting")
        '
        'txtIterations
        '
        Me.txtIterations.AcceptsReturn = True
        Me.txtIterations.BackColor = System.Drawing.SystemColors.Window
        Me.txtIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIterations.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIterations.Location = New System.Drawing.Point(72, 81)
        Me.txtIterations.MaxLength = 0
        Me.txtIterations.Name = "txtIterations"
        Me.txtIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIterations.Size = New System.Drawing.Size(51, 20)
        Me.txtIterations.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.txtIterations, "Maximum No iterations to perform")
        '
        'txtTolerance
        '
        Me.txtTolerance.AcceptsReturn = True
        Me.txtTolerance.BackColor = System.Drawing.SystemColors.Window
        Me.txtTolerance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTolerance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTolerance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTolerance.Location = New System.Drawing.Point(72, 57)
        Me.txtTolerance.MaxLength = 0
        Me.txtTolerance.Name = "txtTolerance"
        Me.txtTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTolerance.Size = New System.Drawing.Size(51, 20)
        Me.txtTolerance.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.txtTolerance, "Tolerance for convergence")
        '
        'cmbCreepModel
        '
        Me.cmbCreepModel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbCreepModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCreepModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCreepModel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCreepModel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCreepModel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCreepModel.Location = New System.Drawing.Point(99, 27)
        Me.cmbCreepModel.Name = "cmbCreepModel"
        Me.cmbCreepModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCreepModel.Size = New System.Drawing.Size(83, 22)
        Me.cmbCreepModel.TabIndex = 41
        Me.cmbCreepModel.Tag = "1632"
        Me.ToolTip1.SetToolTip(Me.cmbCreepModel, "Mechanical model for creep analysis")
        '
        'chkCrAnimate
        '
        Me.chkCrAnimate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkCrAnimate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCrAnimate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCrAnimate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCrAnimate.Location = New System.Drawing.Point(186, 30)
        Me.chkCrAnimate.Name = "chkCrAnimate"
        Me.chkCrAnimate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCrAnimate.Size = New System.Drawing.Size(72, 15)
        Me.chkCrAnimate.TabIndex = 42
        Me.chkCrAnimate.Tag = "1649"
        Me.chkCrAnimate.Text = "Animate"
        Me.ToolTip1.SetToolTip(Me.chkCrAnimate, "Show animation of fitted curve")
        Me.chkCrAnimate.UseVisualStyleBackColor = False
        '
        'cmdCreepFit
        '
        Me.cmdCreepFit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCreepFit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCreepFit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreepFit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreepFit.Image = CType(resources.GetObject("cmdCreepFit.Image"), System.Drawing.Image)
        Me.cmdCreepFit.Location = New System.Drawing.Point(15, 25)
        Me.cmdCreepFit.Name = "cmdCreepFit"
        Me.cmdCreepFit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreepFit.Size = New System.Drawing.Size(81, 26)
        Me.cmdCreepFit.TabIndex = 40
        Me.cmdCreepFit.Tag = "949"
        Me.cmdCreepFit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCreepFit, "Begin fitting procedure for creep analysis")
        Me.cmdCreepFit.UseVisualStyleBackColor = False
        '
        'cmbWeight
        '
        Me.cmbWeight.BackColor = System.Drawing.SystemColors.Window
        Me.cmbWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbWeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbWeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbWeight.Location = New System.Drawing.Point(40, 104)
        Me.cmbWeight.Name = "cmbWeight"
        Me.cmbWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbWeight.Size = New System.Drawing.Size(73, 22)
        Me.cmbWeight.TabIndex = 45
        Me.cmbWeight.Tag = "1667"
        Me.ToolTip1.SetToolTip(Me.cmbWeight, "Apply more weight to data at high or low end of the data")
        '
        'txtE1
        '
        Me.txtE1.AcceptsReturn = True
        Me.txtE1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtE1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtE1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtE1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtE1.Location = New System.Drawing.Point(4, 26)
        Me.txtE1.MaxLength = 0
        Me.txtE1.Name = "txtE1"
        Me.txtE1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtE1.Size = New System.Drawing.Size(40, 20)
        Me.txtE1.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.txtE1, "Elastic modulus")
        '
        'txtRelax1
        '
        Me.txtRelax1.AcceptsReturn = True
        Me.txtRelax1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRelax1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRelax1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRelax1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRelax1.Location = New System.Drawing.Point(4, 46)
        Me.txtRelax1.MaxLength = 0
        Me.txtRelax1.Name = "txtRelax1"
        Me.txtRelax1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRelax1.Size = New System.Drawing.Size(40, 20)
        Me.txtRelax1.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.txtRelax1, "Relaxation factor")
        '
        'txtRelax3
        '
        Me.txtRelax3.AcceptsReturn = True
        Me.txtRelax3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRelax3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRelax3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRelax3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRelax3.Location = New System.Drawing.Point(23, 30)
        Me.txtRelax3.MaxLength = 0
        Me.txtRelax3.Name = "txtRelax3"
        Me.txtRelax3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRelax3.Size = New System.Drawing.Size(40, 20)
        Me.txtRelax3.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.txtRelax3, "Relaxation factor")
        '
        'txtViscosity
        '
        Me.txtViscosity.AcceptsReturn = True
        Me.txtViscosity.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtViscosity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtViscosity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtViscosity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtViscosity.Location = New System.Drawing.Point(23, 10)
        Me.txtViscosity.MaxLength = 0
        Me.txtViscosity.Name = "txtViscosity"
        Me.txtViscosity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtViscosity.Size = New System.Drawing.Size(40, 20)
        Me.txtViscosity.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.txtViscosity, "Viscosity GPas")
        '
        'txtE2
        '
        Me.txtE2.AcceptsReturn = True
        Me.txtE2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtE2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtE2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtE2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtE2.Location = New System.Drawing.Point(11, 25)
        Me.txtE2.MaxLength = 0
        Me.txtE2.Name = "txtE2"
        Me.txtE2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtE2.Size = New System.Drawing.Size(40, 20)
        Me.txtE2.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.txtE2, "Elastic modulus")
        '
        'txtRelax2
        '
        Me.txtRelax2.AcceptsReturn = True
        Me.txtRelax2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRelax2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRelax2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRelax2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRelax2.Location = New System.Drawing.Point(11, 45)
        Me.txtRelax2.MaxLength = 0
        Me.txtRelax2.Name = "txtRelax2"
        Me.txtRelax2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRelax2.Size = New System.Drawing.Size(40, 20)
        Me.txtRelax2.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.txtRelax2, "Relaxation factor")
        '
        'txtViscosity2
        '
        Me.txtViscosity2.AcceptsReturn = True
        Me.txtViscosity2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtViscosity2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtViscosity2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtViscosity2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtViscosity2.Location = New System.Drawing.Point(18, 13)
        Me.txtViscosity2.MaxLength = 0
        Me.txtViscosity2.Name = "txtViscosity2"
        Me.txtViscosity2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtViscosity2.Size = New System.Drawing.Size(40, 20)
        Me.txtViscosity2.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.txtViscosity2, "Viscosity GPas")
        '
        'txtRelax4
        '
        Me.txtRelax4.AcceptsReturn = True
        Me.txtRelax4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRelax4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRelax4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRelax4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRelax4.Location = New System.Drawing.Point(18, 33)
        Me.txtRelax4.MaxLength = 0
        Me.txtRelax4.Name = "txtRelax4"
        Me.txtRelax4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRelax4.Size = New System.Drawing.Size(40, 20)
        Me.txtRelax4.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.txtRelax4, "Relaxation factor")
        '
        'cmdPullOff
        '
        Me.cmdPullOff.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdPullOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPullOff.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPullOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPullOff.Image = CType(resources.GetObject("cmdPullOff.Image"), System.Drawing.Image)
        Me.cmdPullOff.Location = New System.Drawing.Point(71, 212)
        Me.cmdPullOff.Name = "cmdPullOff"
        Me.cmdPullOff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPullOff.Size = New System.Drawing.Size(56, 44)
        Me.cmdPullOff.TabIndex = 86
        Me.cmdPullOff.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPullOff, "Pull off buffer")
        Me.cmdPullOff.UseVisualStyleBackColor = False
        '
        'cmdApproach
        '
        Me.cmdApproach.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdApproach.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdApproach.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApproach.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApproach.Image = CType(resources.GetObject("cmdApproach.Image"), System.Drawing.Image)
        Me.cmdApproach.Location = New System.Drawing.Point(71, 163)
        Me.cmdApproach.Name = "cmdApproach"
        Me.cmdApproach.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApproach.Size = New System.Drawing.Size(56, 44)
        Me.cmdApproach.TabIndex = 85
        Me.cmdApproach.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdApproach, "Approach buffer")
        Me.cmdApproach.UseVisualStyleBackColor = False
        '
        'cmdCreep
        '
        Me.cmdCreep.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdCreep.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCreep.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreep.Image = CType(resources.GetObject("cmdCreep.Image"), System.Drawing.Image)
        Me.cmdCreep.Location = New System.Drawing.Point(71, 15)
        Me.cmdCreep.Name = "cmdCreep"
        Me.cmdCreep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreep.Size = New System.Drawing.Size(56, 44)
        Me.cmdCreep.TabIndex = 83
        Me.cmdCreep.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCreep, "Creep at max load")
        Me.cmdCreep.UseVisualStyleBackColor = False
        '
        'cmdUnloadHold
        '
        Me.cmdUnloadHold.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdUnloadHold.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdUnloadHold.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnloadHold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUnloadHold.Image = CType(resources.GetObject("cmdUnloadHold.Image"), System.Drawing.Image)
        Me.cmdUnloadHold.Location = New System.Drawing.Point(71, 62)
        Me.cmdUnloadHold.Name = "cmdUnloadHold"
        Me.cmdUnloadHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUnloadHold.Size = New System.Drawing.Size(56, 44)
        Me.cmdUnloadHold.TabIndex = 84
        Me.cmdUnloadHold.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdUnloadHold, "Creep at unload")
        Me.cmdUnloadHold.UseVisualStyleBackColor = False
        '
        'cmdPrintResults
        '
        Me.cmdPrintResults.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPrintResults.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPrintResults.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintResults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintResults.Image = CType(resources.GetObject("cmdPrintResults.Image"), System.Drawing.Image)
        Me.cmdPrintResults.Location = New System.Drawing.Point(5, 141)
        Me.cmdPrintResults.Name = "cmdPrintResults"
        Me.cmdPrintResults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintResults.Size = New System.Drawing.Size(81, 26)
        Me.cmdPrintResults.TabIndex = 18
        Me.cmdPrintResults.Tag = "102"
        Me.cmdPrintResults.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPrintResults, "Print results to file and printer")
        Me.cmdPrintResults.UseVisualStyleBackColor = False
        '
        'cmdSlopeCalc
        '
        Me.cmdSlopeCalc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSlopeCalc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSlopeCalc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSlopeCalc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSlopeCalc.Image = CType(resources.GetObject("cmdSlopeCalc.Image"), System.Drawing.Image)
        Me.cmdSlopeCalc.Location = New System.Drawing.Point(7, 17)
        Me.cmdSlopeCalc.Name = "cmdSlopeCalc"
        Me.cmdSlopeCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSlopeCalc.Size = New System.Drawing.Size(81, 26)
        Me.cmdSlopeCalc.TabIndex = 68
        Me.cmdSlopeCalc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSlopeCalc, "Calculate specimen slope")
        Me.cmdSlopeCalc.UseVisualStyleBackColor = False
        '
        'optSubtract
        '
        Me.optSubtract.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSubtract.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSubtract.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSubtract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSubtract.Location = New System.Drawing.Point(9, 43)
        Me.optSubtract.Name = "optSubtract"
        Me.optSubtract.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSubtract.Size = New System.Drawing.Size(110, 15)
        Me.optSubtract.TabIndex = 72
        Me.optSubtract.TabStop = True
        Me.optSubtract.Text = "Subtract Profile"
        Me.ToolTip1.SetToolTip(Me.optSubtract, "Subtract prescan ht from ht")
        Me.optSubtract.UseVisualStyleBackColor = False
        '
        'optSmooth
        '
        Me.optSmooth.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSmooth.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSmooth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSmooth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSmooth.Location = New System.Drawing.Point(9, 28)
        Me.optSmooth.Name = "optSmooth"
        Me.optSmooth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSmooth.Size = New System.Drawing.Size(81, 16)
        Me.optSmooth.TabIndex = 71
        Me.optSmooth.TabStop = True
        Me.optSmooth.Text = "Smooth"
        Me.ToolTip1.SetToolTip(Me.optSmooth, "Smooth data into one file")
        Me.optSmooth.UseVisualStyleBackColor = False
        '
        'cmdLfvsl
        '
        Me.cmdLfvsl.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdLfvsl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdLfvsl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLfvsl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLfvsl.Image = CType(resources.GetObject("cmdLfvsl.Image"), System.Drawing.Image)
        Me.cmdLfvsl.Location = New System.Drawing.Point(9, 163)
        Me.cmdLfvsl.Name = "cmdLfvsl"
        Me.cmdLfvsl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLfvsl.Size = New System.Drawing.Size(56, 44)
        Me.cmdLfvsl.TabIndex = 80
        Me.cmdLfvsl.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLfvsl, "Lateral force vs scratch length")
        Me.cmdLfvsl.UseVisualStyleBackColor = False
        '
        'cmdCfvsl
        '
        Me.cmdCfvsl.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdCfvsl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCfvsl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCfvsl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCfvsl.Image = CType(resources.GetObject("cmdCfvsl.Image"), System.Drawing.Image)
        Me.cmdCfvsl.Location = New System.Drawing.Point(9, 212)
        Me.cmdCfvsl.Name = "cmdCfvsl"
        Me.cmdCfvsl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCfvsl.Size = New System.Drawing.Size(56, 44)
        Me.cmdCfvsl.TabIndex = 81
        Me.cmdCfvsl.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCfvsl, "Coefficient of friction vs scratch length")
        Me.cmdCfvsl.UseVisualStyleBackColor = False
        '
        'cmdhtvsl
        '
        Me.cmdhtvsl.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdhtvsl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdhtvsl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdhtvsl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdhtvsl.Image = CType(resources.GetObject("cmdhtvsl.Image"), System.Drawing.Image)
        Me.cmdhtvsl.Location = New System.Drawing.Point(9, 261)
        Me.cmdhtvsl.Name = "cmdhtvsl"
        Me.cmdhtvsl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdhtvsl.Size = New System.Drawing.Size(56, 44)
        Me.cmdhtvsl.TabIndex = 82
        Me.cmdhtvsl.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdhtvsl, "ht vs scratch length")
        Me.cmdhtvsl.UseVisualStyleBackColor = False
        '
        'optCommentSummary
        '
        Me.optCommentSummary.BackColor = System.Drawing.Color.Transparent
        Me.optCommentSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCommentSummary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCommentSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCommentSummary.Location = New System.Drawing.Point(9, 96)
        Me.optCommentSummary.Name = "optCommentSummary"
        Me.optCommentSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCommentSummary.Size = New System.Drawing.Size(75, 20)
        Me.optCommentSummary.TabIndex = 101
        Me.optCommentSummary.TabStop = True
        Me.optCommentSummary.Text = "Comment"
        Me.ToolTip1.SetToolTip(Me.optCommentSummary, "Comment summary")
        Me.optCommentSummary.UseVisualStyleBackColor = False
        '
        'optReCalcTipRadius
        '
        Me.optReCalcTipRadius.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optReCalcTipRadius.Cursor = System.Windows.Forms.Cursors.Default
        Me.optReCalcTipRadius.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optReCalcTipRadius.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optReCalcTipRadius.Location = New System.Drawing.Point(9, 58)
        Me.optReCalcTipRadius.Name = "optReCalcTipRadius"
        Me.optReCalcTipRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optReCalcTipRadius.Size = New System.Drawing.Size(133, 15)
        Me.optReCalcTipRadius.TabIndex = 74
        Me.optReCalcTipRadius.TabStop = True
        Me.optReCalcTipRadius.Text = "Recalculate tip radius"
        Me.ToolTip1.SetToolTip(Me.optReCalcTipRadius, "Recalculate tip radius")
        Me.optReCalcTipRadius.UseVisualStyleBackColor = False
        '
        'optCreateScript
        '
        Me.optCreateScript.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optCreateScript.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCreateScript.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCreateScript.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCreateScript.Location = New System.Drawing.Point(9, 88)
        Me.optCreateScript.Name = "optCreateScript"
        Me.optCreateScript.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCreateScript.Size = New System.Drawing.Size(133, 15)
        Me.optCreateScript.TabIndex = 76
        Me.optCreateScript.TabStop = True
        Me.optCreateScript.Text = "Create script file"
        Me.ToolTip1.SetToolTip(Me.optCreateScript, "Create script file from data file")
        Me.optCreateScript.UseVisualStyleBackColor = False
        '
        'cmdAreaFilePrint
        '
        Me.cmdAreaFilePrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAreaFilePrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAreaFilePrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAreaFilePrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAreaFilePrint.Image = CType(resources.GetObject("cmdAreaFilePrint.Image"), System.Drawing.Image)
        Me.cmdAreaFilePrint.Location = New System.Drawing.Point(61, 92)
        Me.cmdAreaFilePrint.Name = "cmdAreaFilePrint"
        Me.cmdAreaFilePrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAreaFilePrint.Size = New System.Drawing.Size(26, 26)
        Me.cmdAreaFilePrint.TabIndex = 58
        Me.cmdAreaFilePrint.Tag = "18"
        Me.cmdAreaFilePrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAreaFilePrint, "Print area function report")
        Me.cmdAreaFilePrint.UseVisualStyleBackColor = False
        '
        'chkAddProfile
        '
        Me.chkAddProfile.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkAddProfile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAddProfile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddProfile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAddProfile.Location = New System.Drawing.Point(108, 44)
        Me.chkAddProfile.Name = "chkAddProfile"
        Me.chkAddProfile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAddProfile.Size = New System.Drawing.Size(68, 16)
        Me.chkAddProfile.TabIndex = 73
        Me.chkAddProfile.Text = "Add"
        Me.ToolTip1.SetToolTip(Me.chkAddProfile, "Add profile ")
        Me.chkAddProfile.UseVisualStyleBackColor = False
        '
        'chkPlot0
        '
        Me.chkPlot0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkPlot0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlot0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlot0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlot0.Location = New System.Drawing.Point(19, 50)
        Me.chkPlot0.Name = "chkPlot0"
        Me.chkPlot0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlot0.Size = New System.Drawing.Size(19, 19)
        Me.chkPlot0.TabIndex = 89
        Me.chkPlot0.Tag = "963"
        Me.ToolTip1.SetToolTip(Me.chkPlot0, "Include indenter area function correction")
        Me.chkPlot0.UseVisualStyleBackColor = False
        '
        'chkPlot1
        '
        Me.chkPlot1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkPlot1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlot1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlot1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlot1.Location = New System.Drawing.Point(19, 70)
        Me.chkPlot1.Name = "chkPlot1"
        Me.chkPlot1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlot1.Size = New System.Drawing.Size(19, 19)
        Me.chkPlot1.TabIndex = 91
        Me.chkPlot1.Tag = "963"
        Me.ToolTip1.SetToolTip(Me.chkPlot1, "Include indenter area function correction")
        Me.chkPlot1.UseVisualStyleBackColor = False
        '
        'chkPlot2
        '
        Me.chkPlot2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkPlot2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlot2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlot2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlot2.Location = New System.Drawing.Point(19, 90)
        Me.chkPlot2.Name = "chkPlot2"
        Me.chkPlot2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlot2.Size = New System.Drawing.Size(19, 19)
        Me.chkPlot2.TabIndex = 93
        Me.chkPlot2.Tag = "963"
        Me.ToolTip1.SetToolTip(Me.chkPlot2, "Include indenter area function correction")
        Me.chkPlot2.UseVisualStyleBackColor = False
        '
        'chkPlot3
        '
        Me.chkPlot3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkPlot3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlot3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlot3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlot3.Location = New System.Drawing.Point(19, 110)
        Me.chkPlot3.Name = "chkPlot3"
        Me.chkPlot3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlot3.Size = New System.Drawing.Size(19, 19)
        Me.chkPlot3.TabIndex = 95
        Me.chkPlot3.Tag = "963"
        Me.ToolTip1.SetToolTip(Me.chkPlot3, "Include indenter area function correction")
        Me.chkPlot3.UseVisualStyleBackColor = False
        '
        'optTDUnload
        '
        Me.optTDUnload.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optTDUnload.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTDUnload.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTDUnload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTDUnload.Location = New System.Drawing.Point(15, 50)
        Me.optTDUnload.Name = "optTDUnload"
        Me.optTDUnload.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTDUnload.Size = New System.Drawing.Size(71, 19)
        Me.optTDUnload.TabIndex = 11
        Me.optTDUnload.TabStop = True
        Me.optTDUnload.Tag = "960"
        Me.optTDUnload.Text = "Unload"
        Me.ToolTip1.SetToolTip(Me.optTDUnload, "Use data from unload hold")
        Me.optTDUnload.UseVisualStyleBackColor = False
        '
        'optTDMax
        '
        Me.optTDMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optTDMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTDMax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTDMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTDMax.Location = New System.Drawing.Point(15, 35)
        Me.optTDMax.Name = "optTDMax"
        Me.optTDMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTDMax.Size = New System.Drawing.Size(65, 17)
        Me.optTDMax.TabIndex = 10
        Me.optTDMax.TabStop = True
        Me.optTDMax.Tag = "907"
        Me.optTDMax.Text = "Max"
        Me.ToolTip1.SetToolTip(Me.optTDMax, "Use data from max hold")
        Me.optTDMax.UseVisualStyleBackColor = False
        '
        'chkThermalDrift
        '
        Me.chkThermalDrift.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkThermalDrift.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkThermalDrift.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkThermalDrift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkThermalDrift.Location = New System.Drawing.Point(4, 19)
        Me.chkThermalDrift.Name = "chkThermalDrift"
        Me.chkThermalDrift.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkThermalDrift.Size = New System.Drawing.Size(117, 17)
        Me.chkThermalDrift.TabIndex = 9
        Me.chkThermalDrift.Tag = "958"
        Me.chkThermalDrift.Text = "Thermal drift @"
        Me.ToolTip1.SetToolTip(Me.chkThermalDrift, "Include thermal drift correction")
        Me.chkThermalDrift.UseVisualStyleBackColor = False
        '
        'cmdAreaFunction
        '
        Me.cmdAreaFunction.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdAreaFunction.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAreaFunction.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAreaFunction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAreaFunction.Image = CType(resources.GetObject("cmdAreaFunction.Image"), System.Drawing.Image)
        Me.cmdAreaFunction.Location = New System.Drawing.Point(216, 12)
        Me.cmdAreaFunction.Name = "cmdAreaFunction"
        Me.cmdAreaFunction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAreaFunction.Size = New System.Drawing.Size(56, 44)
        Me.cmdAreaFunction.TabIndex = 63
        Me.cmdAreaFunction.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAreaFunction, "Display area function")
        Me.cmdAreaFunction.UseVisualStyleBackColor = False
        '
        'chkR
        '
        Me.chkR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkR.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkR.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkR.Location = New System.Drawing.Point(217, 57)
        Me.chkR.Name = "chkR"
        Me.chkR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkR.Size = New System.Drawing.Size(28, 16)
        Me.chkR.TabIndex = 64
        Me.chkR.Text = "R"
        Me.ToolTip1.SetToolTip(Me.chkR, "Plot radius instead of A/Ai")
        Me.chkR.UseVisualStyleBackColor = False
        '
        'optCreateCorrected
        '
        Me.optCreateCorrected.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optCreateCorrected.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCreateCorrected.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCreateCorrected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCreateCorrected.Location = New System.Drawing.Point(162, 58)
        Me.optCreateCorrected.Name = "optCreateCorrected"
        Me.optCreateCorrected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCreateCorrected.Size = New System.Drawing.Size(170, 20)
        Me.optCreateCorrected.TabIndex = 77
        Me.optCreateCorrected.TabStop = True
        Me.optCreateCorrected.Text = "Create area corrected Pvs h"
        Me.ToolTip1.SetToolTip(Me.optCreateCorrected, "Create corrected P-h curve from area-corrected data file")
        Me.optCreateCorrected.UseVisualStyleBackColor = False
        '
        'optOPfC
        '
        Me.optOPfC.BackColor = System.Drawing.Color.Transparent
        Me.optOPfC.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOPfC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOPfC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOPfC.Location = New System.Drawing.Point(9, 116)
        Me.optOPfC.Name = "optOPfC"
        Me.optOPfC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOPfC.Size = New System.Drawing.Size(75, 20)
        Me.optOPfC.TabIndex = 104
        Me.optOPfC.TabStop = True
        Me.optOPfC.Text = "OPfC"
        Me.ToolTip1.SetToolTip(Me.optOPfC, "SIOMEC export")
        Me.optOPfC.UseVisualStyleBackColor = False
        '
        'chkInstrumentAdvancedUser
        '
        Me.chkInstrumentAdvancedUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkInstrumentAdvancedUser.Checked = True
        Me.chkInstrumentAdvancedUser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInstrumentAdvancedUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInstrumentAdvancedUser.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInstrumentAdvancedUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInstrumentAdvancedUser.Location = New System.Drawing.Point(274, 288)
        Me.chkInstrumentAdvancedUser.Name = "chkInstrumentAdvancedUser"
        Me.chkInstrumentAdvancedUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInstrumentAdvancedUser.Size = New System.Drawing.Size(76, 34)
        Me.chkInstrumentAdvancedUser.TabIndex = 36
        Me.chkInstrumentAdvancedUser.Text = "Advanced options"
        Me.chkInstrumentAdvancedUser.UseVisualStyleBackColor = False
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSelectAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectAll.Image = CType(resources.GetObject("cmdSelectAll.Image"), System.Drawing.Image)
        Me.cmdSelectAll.Location = New System.Drawing.Point(12, 420)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectAll.Size = New System.Drawing.Size(81, 26)
        Me.cmdSelectAll.TabIndex = 8
        Me.cmdSelectAll.Tag = "902"
        Me.cmdSelectAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSelectAll.UseVisualStyleBackColor = False
        '
        'lstFiles
        '
        Me.lstFiles.BackColor = System.Drawing.SystemColors.Window
        Me.lstFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFiles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.Location = New System.Drawing.Point(13, 64)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Pattern = "*.*"
        Me.lstFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFiles.Size = New System.Drawing.Size(168, 354)
        Me.lstFiles.TabIndex = 7
        Me.lstFiles.TabStop = False
        '
        'FraAnalysis
        '
        Me.FraAnalysis.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FraAnalysis.Controls.Add(Me.fraAreaCorrection)
        Me.FraAnalysis.Controls.Add(Me.GroupBox3)
        Me.FraAnalysis.Controls.Add(Me.GroupBox2)
        Me.FraAnalysis.Controls.Add(Me.chkInstrumentAdvancedUser)
        Me.FraAnalysis.Controls.Add(Me.cmdClear)
        Me.FraAnalysis.Controls.Add(Me.chkInstrumentAutoAnalyse)
        Me.FraAnalysis.Controls.Add(Me.fraPowerFitOptions)
        Me.FraAnalysis.Controls.Add(Me.cmdAnalysis)
        Me.FraAnalysis.Controls.Add(Me.cmdCorrections)
        Me.FraAnalysis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FraAnalysis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FraAnalysis.Location = New System.Drawing.Point(187, 64)
        Me.FraAnalysis.Name = "FraAnalysis"
        Me.FraAnalysis.Padding = New System.Windows.Forms.Padding(0)
        Me.FraAnalysis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FraAnalysis.Size = New System.Drawing.Size(360, 375)
        Me.FraAnalysis.TabIndex = 123
        Me.FraAnalysis.TabStop = False
        '
        'fraAreaCorrection
        '
        Me.fraAreaCorrection.Controls.Add(Me.cmdBrowseAreaFunctionFile)
        Me.fraAreaCorrection.Controls.Add(Me.txtAreaFunctionFile)
        Me.fraAreaCorrection.Controls.Add(Me.cmdAFMAreaSet)
        Me.fraAreaCorrection.Controls.Add(Me.lblAFMAreaUnits)
        Me.fraAreaCorrection.Controls.Add(Me.lblAFMArea)
        Me.fraAreaCorrection.Controls.Add(Me.chkAreaCorrection)
        Me.fraAreaCorrection.Controls.Add(Me.txtAFMArea)
        Me.fraAreaCorrection.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAreaCorrection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraAreaCorrection.Location = New System.Drawing.Point(9, 283)
        Me.fraAreaCorrection.Name = "fraAreaCorrection"
        Me.fraAreaCorrection.Size = New System.Drawing.Size(249, 81)
        Me.fraAreaCorrection.TabIndex = 169
        Me.fraAreaCorrection.TabStop = False
        Me.fraAreaCorrection.Text = "Area Correction"
        '
        'lblAFMAreaUnits
        '
        Me.lblAFMAreaUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAFMAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAFMAreaUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAFMAreaUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAFMAreaUnits.Location = New System.Drawing.Point(139, 61)
        Me.lblAFMAreaUnits.Name = "lblAFMAreaUnits"
        Me.lblAFMAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAFMAreaUnits.Size = New System.Drawing.Size(34, 18)
        Me.lblAFMAreaUnits.TabIndex = 173
        Me.lblAFMAreaUnits.Text = "um 2"
        '
        'lblAFMArea
        '
        Me.lblAFMArea.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAFMArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAFMArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAFMArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAFMArea.Location = New System.Drawing.Point(1, 59)
        Me.lblAFMArea.Name = "lblAFMArea"
        Me.lblAFMArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAFMArea.Size = New System.Drawing.Size(54, 18)
        Me.lblAFMArea.TabIndex = 172
        Me.lblAFMArea.Text = "AFM Area"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkCalcAnimate)
        Me.GroupBox3.Controls.Add(Me.cmbhpRegression)
        Me.GroupBox3.Controls.Add(Me.lblnuSpecimen)
        Me.GroupBox3.Controls.Add(Me.txthpNum)
        Me.GroupBox3.Controls.Add(Me.txtBeta)
        Me.GroupBox3.Controls.Add(Me.lblunloadpoints)
        Me.GroupBox3.Controls.Add(Me.txtnuSpecimen)
        Me.GroupBox3.Controls.Add(Me.txteta)
        Me.GroupBox3.Controls.Add(Me.lblbeta)
        Me.GroupBox3.Controls.Add(Me.lbleta)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox3.Location = New System.Drawing.Point(148, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(110, 155)
        Me.GroupBox3.TabIndex = 168
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Unload Analysis"
        '
        'lblnuSpecimen
        '
        Me.lblnuSpecimen.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblnuSpecimen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblnuSpecimen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnuSpecimen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblnuSpecimen.Location = New System.Drawing.Point(39, 129)
        Me.lblnuSpecimen.Name = "lblnuSpecimen"
        Me.lblnuSpecimen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblnuSpecimen.Size = New System.Drawing.Size(25, 18)
        Me.lblnuSpecimen.TabIndex = 129
        Me.lblnuSpecimen.Text = "v Specimen"
        '
        'lblunloadpoints
        '
        Me.lblunloadpoints.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblunloadpoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblunloadpoints.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblunloadpoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblunloadpoints.Location = New System.Drawing.Point(36, 17)
        Me.lblunloadpoints.Name = "lblunloadpoints"
        Me.lblunloadpoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblunloadpoints.Size = New System.Drawing.Size(56, 19)
        Me.lblunloadpoints.TabIndex = 125
        Me.lblunloadpoints.Tag = "952"
        Me.lblunloadpoints.Text = "upper % "
        '
        'lblbeta
        '
        Me.lblbeta.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblbeta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblbeta.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblbeta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblbeta.Location = New System.Drawing.Point(7, 103)
        Me.lblbeta.Name = "lblbeta"
        Me.lblbeta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblbeta.Size = New System.Drawing.Size(13, 17)
        Me.lblbeta.TabIndex = 131
        Me.lblbeta.Tag = "956"
        Me.lblbeta.Text = "b"
        '
        'lbleta
        '
        Me.lbleta.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbleta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbleta.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lbleta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbleta.Location = New System.Drawing.Point(9, 83)
        Me.lbleta.Name = "lbleta"
        Me.lbleta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbleta.Size = New System.Drawing.Size(14, 17)
        Me.lbleta.TabIndex = 130
        Me.lbleta.Tag = "36"
        Me.lbleta.Text = "e"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblhiusing)
        Me.GroupBox2.Controls.Add(Me.chkThermalDrift)
        Me.GroupBox2.Controls.Add(Me.txthiNum)
        Me.GroupBox2.Controls.Add(Me.optTDMax)
        Me.GroupBox2.Controls.Add(Me.lblhipoints)
        Me.GroupBox2.Controls.Add(Me.chkScratchSlopeEnable)
        Me.GroupBox2.Controls.Add(Me.chkInitialPenetration)
        Me.GroupBox2.Controls.Add(Me.txtScratchSlope)
        Me.GroupBox2.Controls.Add(Me.lblScratchSlopeUnits)
        Me.GroupBox2.Controls.Add(Me.optTDUnload)
        Me.GroupBox2.Controls.Add(Me.txtCf)
        Me.GroupBox2.Controls.Add(Me.chkhiAnimate)
        Me.GroupBox2.Controls.Add(Me.chkCompliance)
        Me.GroupBox2.Controls.Add(Me.cmbhiRegression)
        Me.GroupBox2.Controls.Add(Me.lblCfUnits)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox2.Location = New System.Drawing.Point(7, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(136, 266)
        Me.GroupBox2.TabIndex = 167
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Corrections"
        '
        'lblhiusing
        '
        Me.lblhiusing.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblhiusing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblhiusing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhiusing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblhiusing.Location = New System.Drawing.Point(71, 182)
        Me.lblhiusing.Name = "lblhiusing"
        Me.lblhiusing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblhiusing.Size = New System.Drawing.Size(38, 17)
        Me.lblhiusing.TabIndex = 132
        Me.lblhiusing.Tag = "953"
        Me.lblhiusing.Text = "using"
        '
        'lblhipoints
        '
        Me.lblhipoints.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblhipoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblhipoints.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhipoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblhipoints.Location = New System.Drawing.Point(37, 207)
        Me.lblhipoints.Name = "lblhipoints"
        Me.lblhipoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblhipoints.Size = New System.Drawing.Size(42, 16)
        Me.lblhipoints.TabIndex = 133
        Me.lblhipoints.Tag = "954"
        Me.lblhipoints.Text = "points"
        '
        'lblScratchSlopeUnits
        '
        Me.lblScratchSlopeUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblScratchSlopeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScratchSlopeUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScratchSlopeUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScratchSlopeUnits.Location = New System.Drawing.Point(69, 138)
        Me.lblScratchSlopeUnits.Name = "lblScratchSlopeUnits"
        Me.lblScratchSlopeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScratchSlopeUnits.Size = New System.Drawing.Size(38, 17)
        Me.lblScratchSlopeUnits.TabIndex = 178
        Me.lblScratchSlopeUnits.Text = "um/um"
        '
        'lblCfUnits
        '
        Me.lblCfUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblCfUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCfUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCfUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCfUnits.Location = New System.Drawing.Point(69, 94)
        Me.lblCfUnits.Name = "lblCfUnits"
        Me.lblCfUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCfUnits.Size = New System.Drawing.Size(46, 17)
        Me.lblCfUnits.TabIndex = 134
        Me.lblCfUnits.Text = "um/mN"
        '
        'chkInstrumentAutoAnalyse
        '
        Me.chkInstrumentAutoAnalyse.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkInstrumentAutoAnalyse.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInstrumentAutoAnalyse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInstrumentAutoAnalyse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInstrumentAutoAnalyse.Location = New System.Drawing.Point(274, 324)
        Me.chkInstrumentAutoAnalyse.Name = "chkInstrumentAutoAnalyse"
        Me.chkInstrumentAutoAnalyse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInstrumentAutoAnalyse.Size = New System.Drawing.Size(69, 36)
        Me.chkInstrumentAutoAnalyse.TabIndex = 37
        Me.chkInstrumentAutoAnalyse.Text = "Auto analyse"
        Me.chkInstrumentAutoAnalyse.UseVisualStyleBackColor = False
        '
        'fraPowerFitOptions
        '
        Me.fraPowerFitOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraPowerFitOptions.Controls.Add(Me.txtRlxA)
        Me.fraPowerFitOptions.Controls.Add(Me.txtRlxm)
        Me.fraPowerFitOptions.Controls.Add(Me.txtRlxhr)
        Me.fraPowerFitOptions.Controls.Add(Me.txtConvergence)
        Me.fraPowerFitOptions.Controls.Add(Me.lblRlxA)
        Me.fraPowerFitOptions.Controls.Add(Me.lblRlxm)
        Me.fraPowerFitOptions.Controls.Add(Me.lblRlxhr)
        Me.fraPowerFitOptions.Controls.Add(Me.lblConvergence)
        Me.fraPowerFitOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPowerFitOptions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraPowerFitOptions.Location = New System.Drawing.Point(148, 169)
        Me.fraPowerFitOptions.Name = "fraPowerFitOptions"
        Me.fraPowerFitOptions.Padding = New System.Windows.Forms.Padding(0)
        Me.fraPowerFitOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPowerFitOptions.Size = New System.Drawing.Size(110, 109)
        Me.fraPowerFitOptions.TabIndex = 140
        Me.fraPowerFitOptions.TabStop = False
        Me.fraPowerFitOptions.Text = "Power Law"
        '
        'lblRlxA
        '
        Me.lblRlxA.BackColor = System.Drawing.Color.Transparent
        Me.lblRlxA.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRlxA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRlxA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRlxA.Location = New System.Drawing.Point(10, 19)
        Me.lblRlxA.Name = "lblRlxA"
        Me.lblRlxA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRlxA.Size = New System.Drawing.Size(35, 17)
        Me.lblRlxA.TabIndex = 148
        Me.lblRlxA.Tag = "154"
        Me.lblRlxA.Text = "Rlx A"
        '
        'lblRlxm
        '
        Me.lblRlxm.BackColor = System.Drawing.Color.Transparent
        Me.lblRlxm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRlxm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRlxm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRlxm.Location = New System.Drawing.Point(10, 42)
        Me.lblRlxm.Name = "lblRlxm"
        Me.lblRlxm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRlxm.Size = New System.Drawing.Size(36, 17)
        Me.lblRlxm.TabIndex = 147
        Me.lblRlxm.Tag = "154"
        Me.lblRlxm.Text = "Rlx m"
        '
        'lblRlxhr
        '
        Me.lblRlxhr.BackColor = System.Drawing.Color.Transparent
        Me.lblRlxhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRlxhr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRlxhr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRlxhr.Location = New System.Drawing.Point(10, 65)
        Me.lblRlxhr.Name = "lblRlxhr"
        Me.lblRlxhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRlxhr.Size = New System.Drawing.Size(35, 17)
        Me.lblRlxhr.TabIndex = 146
        Me.lblRlxhr.Tag = "154"
        Me.lblRlxhr.Text = "Rlx hr"
        '
        'lblConvergence
        '
        Me.lblConvergence.BackColor = System.Drawing.Color.Transparent
        Me.lblConvergence.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConvergence.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConvergence.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblConvergence.Location = New System.Drawing.Point(10, 87)
        Me.lblConvergence.Name = "lblConvergence"
        Me.lblConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConvergence.Size = New System.Drawing.Size(40, 17)
        Me.lblConvergence.TabIndex = 145
        Me.lblConvergence.Tag = "154"
        Me.lblConvergence.Text = "Toler."
        '
        'fraOther
        '
        Me.fraOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraOther.Controls.Add(Me.fraCalibration)
        Me.fraOther.Controls.Add(Me.GroupBox1)
        Me.fraOther.Controls.Add(Me.fraMaths)
        Me.fraOther.Controls.Add(Me.Frame3)
        Me.fraOther.Controls.Add(Me.fraAreaFunction)
        Me.fraOther.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraOther.Location = New System.Drawing.Point(187, 65)
        Me.fraOther.Name = "fraOther"
        Me.fraOther.Padding = New System.Windows.Forms.Padding(0)
        Me.fraOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOther.Size = New System.Drawing.Size(360, 375)
        Me.fraOther.TabIndex = 111
        Me.fraOther.TabStop = False
        '
        'fraCalibration
        '
        Me.fraCalibration.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraCalibration.Controls.Add(Me.txtScratchCal)
        Me.fraCalibration.Controls.Add(Me.chkScratchRangeB)
        Me.fraCalibration.Controls.Add(Me.chkForceRangeB)
        Me.fraCalibration.Controls.Add(Me.chkDepthRangeB)
        Me.fraCalibration.Controls.Add(Me.txtDepthCal)
        Me.fraCalibration.Controls.Add(Me.txtForceCalA)
        Me.fraCalibration.Controls.Add(Me.cmdAdjust)
        Me.fraCalibration.Controls.Add(Me.Label4)
        Me.fraCalibration.Controls.Add(Me.Label2)
        Me.fraCalibration.Controls.Add(Me.lblDepthCalX1)
        Me.fraCalibration.Controls.Add(Me.lblForceCalX1)
        Me.fraCalibration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCalibration.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraCalibration.Location = New System.Drawing.Point(187, 134)
        Me.fraCalibration.Name = "fraCalibration"
        Me.fraCalibration.Padding = New System.Windows.Forms.Padding(0)
        Me.fraCalibration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCalibration.Size = New System.Drawing.Size(156, 124)
        Me.fraCalibration.TabIndex = 119
        Me.fraCalibration.TabStop = False
        Me.fraCalibration.Text = "Calibration"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(0, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(45, 17)
        Me.Label4.TabIndex = 156
        Me.Label4.Tag = "1656"
        Me.Label4.Text = "Scratch :"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(5, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(138, 18)
        Me.Label2.TabIndex = 122
        Me.Label2.Text = "Enter new cal factors"
        '
        'lblDepthCalX1
        '
        Me.lblDepthCalX1.BackColor = System.Drawing.Color.Transparent
        Me.lblDepthCalX1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthCalX1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthCalX1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDepthCalX1.Location = New System.Drawing.Point(4, 49)
        Me.lblDepthCalX1.Name = "lblDepthCalX1"
        Me.lblDepthCalX1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthCalX1.Size = New System.Drawing.Size(41, 17)
        Me.lblDepthCalX1.TabIndex = 121
        Me.lblDepthCalX1.Tag = "1656"
        Me.lblDepthCalX1.Text = "Depth :"
        '
        'lblForceCalX1
        '
        Me.lblForceCalX1.BackColor = System.Drawing.Color.Transparent
        Me.lblForceCalX1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForceCalX1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForceCalX1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblForceCalX1.Location = New System.Drawing.Point(5, 32)
        Me.lblForceCalX1.Name = "lblForceCalX1"
        Me.lblForceCalX1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForceCalX1.Size = New System.Drawing.Size(42, 17)
        Me.lblForceCalX1.TabIndex = 120
        Me.lblForceCalX1.Tag = "1654"
        Me.lblForceCalX1.Text = "Force :"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.chkSlopeAnimate)
        Me.GroupBox1.Controls.Add(Me.cmdSlopeCalc)
        Me.GroupBox1.Controls.Add(Me.lblSlopeResult)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox1.Location = New System.Drawing.Point(9, 207)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(175, 50)
        Me.GroupBox1.TabIndex = 181
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Specimen Slope"
        '
        'chkSlopeAnimate
        '
        Me.chkSlopeAnimate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkSlopeAnimate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSlopeAnimate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSlopeAnimate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSlopeAnimate.Location = New System.Drawing.Point(92, 14)
        Me.chkSlopeAnimate.Name = "chkSlopeAnimate"
        Me.chkSlopeAnimate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSlopeAnimate.Size = New System.Drawing.Size(68, 16)
        Me.chkSlopeAnimate.TabIndex = 69
        Me.chkSlopeAnimate.Text = "Animate"
        Me.chkSlopeAnimate.UseVisualStyleBackColor = False
        '
        'lblSlopeResult
        '
        Me.lblSlopeResult.BackColor = System.Drawing.Color.Transparent
        Me.lblSlopeResult.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlopeResult.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlopeResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSlopeResult.Location = New System.Drawing.Point(91, 31)
        Me.lblSlopeResult.Name = "lblSlopeResult"
        Me.lblSlopeResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlopeResult.Size = New System.Drawing.Size(102, 15)
        Me.lblSlopeResult.TabIndex = 113
        Me.lblSlopeResult.Text = "##"
        '
        'fraMaths
        '
        Me.fraMaths.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraMaths.Controls.Add(Me.optCreateCorrected)
        Me.fraMaths.Controls.Add(Me.chkAddProfile)
        Me.fraMaths.Controls.Add(Me.optCreateScript)
        Me.fraMaths.Controls.Add(Me.optReCalcTipRadius)
        Me.fraMaths.Controls.Add(Me.optSmooth)
        Me.fraMaths.Controls.Add(Me.optSubtract)
        Me.fraMaths.Controls.Add(Me.optConvert)
        Me.fraMaths.Controls.Add(Me.optAverage)
        Me.fraMaths.Controls.Add(Me.cmdMaths)
        Me.fraMaths.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraMaths.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraMaths.Location = New System.Drawing.Point(7, 258)
        Me.fraMaths.Name = "fraMaths"
        Me.fraMaths.Padding = New System.Windows.Forms.Padding(0)
        Me.fraMaths.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMaths.Size = New System.Drawing.Size(340, 114)
        Me.fraMaths.TabIndex = 180
        Me.fraMaths.TabStop = False
        Me.fraMaths.Text = "Utilities"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame3.Controls.Add(Me.cmdCf)
        Me.Frame3.Controls.Add(Me.txtCFDel)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.Controls.Add(Me.lblCf)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame3.Location = New System.Drawing.Point(9, 133)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(174, 72)
        Me.Frame3.TabIndex = 112
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Compliance"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(125, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(49, 42)
        Me.Label1.TabIndex = 114
        Me.Label1.Tag = "954"
        Me.Label1.Text = "discard upper points"
        '
        'lblCf
        '
        Me.lblCf.BackColor = System.Drawing.Color.Transparent
        Me.lblCf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCf.Location = New System.Drawing.Point(10, 46)
        Me.lblCf.Name = "lblCf"
        Me.lblCf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCf.Size = New System.Drawing.Size(102, 15)
        Me.lblCf.TabIndex = 113
        Me.lblCf.Text = "##"
        '
        'fraAreaFunction
        '
        Me.fraAreaFunction.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraAreaFunction.Controls.Add(Me.cmdAreaFilePrint)
        Me.fraAreaFunction.Controls.Add(Me.txtHSpecimen)
        Me.fraAreaFunction.Controls.Add(Me.chkMartens)
        Me.fraAreaFunction.Controls.Add(Me.optHardness)
        Me.fraAreaFunction.Controls.Add(Me.optModulus)
        Me.fraAreaFunction.Controls.Add(Me.txtESpecimen)
        Me.fraAreaFunction.Controls.Add(Me.txtnuSpecimenArea)
        Me.fraAreaFunction.Controls.Add(Me.cmdAreaCreate)
        Me.fraAreaFunction.Controls.Add(Me.cmdSaveAreaFile)
        Me.fraAreaFunction.Controls.Add(Me.cmbAreaFit)
        Me.fraAreaFunction.Controls.Add(Me.cmdAreaFit)
        Me.fraAreaFunction.Controls.Add(Me.cmdAreaFunction)
        Me.fraAreaFunction.Controls.Add(Me.chkR)
        Me.fraAreaFunction.Controls.Add(Me.lblSpecimenModulus)
        Me.fraAreaFunction.Controls.Add(Me.lblSpecimenPoisson)
        Me.fraAreaFunction.Controls.Add(Me.lblnuSpecimenArea)
        Me.fraAreaFunction.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAreaFunction.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraAreaFunction.Location = New System.Drawing.Point(9, 11)
        Me.fraAreaFunction.Name = "fraAreaFunction"
        Me.fraAreaFunction.Padding = New System.Windows.Forms.Padding(0)
        Me.fraAreaFunction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAreaFunction.Size = New System.Drawing.Size(280, 121)
        Me.fraAreaFunction.TabIndex = 115
        Me.fraAreaFunction.TabStop = False
        Me.fraAreaFunction.Tag = "963"
        Me.fraAreaFunction.Text = "Area Function"
        '
        'lblSpecimenModulus
        '
        Me.lblSpecimenModulus.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecimenModulus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpecimenModulus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecimenModulus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSpecimenModulus.Location = New System.Drawing.Point(98, 77)
        Me.lblSpecimenModulus.Name = "lblSpecimenModulus"
        Me.lblSpecimenModulus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpecimenModulus.Size = New System.Drawing.Size(72, 16)
        Me.lblSpecimenModulus.TabIndex = 118
        Me.lblSpecimenModulus.Tag = "1352"
        Me.lblSpecimenModulus.Text = "Modulus (E)"
        '
        'lblSpecimenPoisson
        '
        Me.lblSpecimenPoisson.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecimenPoisson.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpecimenPoisson.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecimenPoisson.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSpecimenPoisson.Location = New System.Drawing.Point(95, 97)
        Me.lblSpecimenPoisson.Name = "lblSpecimenPoisson"
        Me.lblSpecimenPoisson.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpecimenPoisson.Size = New System.Drawing.Size(65, 20)
        Me.lblSpecimenPoisson.TabIndex = 117
        Me.lblSpecimenPoisson.Tag = "1353"
        Me.lblSpecimenPoisson.Text = "v Specimen"
        '
        'lblnuSpecimenArea
        '
        Me.lblnuSpecimenArea.BackColor = System.Drawing.Color.Transparent
        Me.lblnuSpecimenArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblnuSpecimenArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnuSpecimenArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblnuSpecimenArea.Location = New System.Drawing.Point(207, 98)
        Me.lblnuSpecimenArea.Name = "lblnuSpecimenArea"
        Me.lblnuSpecimenArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblnuSpecimenArea.Size = New System.Drawing.Size(36, 17)
        Me.lblnuSpecimenArea.TabIndex = 116
        Me.lblnuSpecimenArea.Text = "GPa"
        '
        'fraCreep
        '
        Me.fraCreep.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraCreep.Controls.Add(Me.txtDiscardPoints)
        Me.fraCreep.Controls.Add(Me.txtIterations)
        Me.fraCreep.Controls.Add(Me.txtTolerance)
        Me.fraCreep.Controls.Add(Me.cmbCreepModel)
        Me.fraCreep.Controls.Add(Me.chkCrAnimate)
        Me.fraCreep.Controls.Add(Me.cmdCreepFit)
        Me.fraCreep.Controls.Add(Me.cmbWeight)
        Me.fraCreep.Controls.Add(Me.fraE1)
        Me.fraCreep.Controls.Add(Me.fran1)
        Me.fraCreep.Controls.Add(Me.fraE2)
        Me.fraCreep.Controls.Add(Me.fran2)
        Me.fraCreep.Controls.Add(Me.Label5)
        Me.fraCreep.Controls.Add(Me.imgModel1)
        Me.fraCreep.Controls.Add(Me.imgModel3)
        Me.fraCreep.Controls.Add(Me.imgModel2)
        Me.fraCreep.Controls.Add(Me.lblIterations)
        Me.fraCreep.Controls.Add(Me.lblTolerance)
        Me.fraCreep.Controls.Add(Me.Label20)
        Me.fraCreep.Controls.Add(Me.lblWeight)
        Me.fraCreep.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCreep.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraCreep.Location = New System.Drawing.Point(187, 65)
        Me.fraCreep.Name = "fraCreep"
        Me.fraCreep.Padding = New System.Windows.Forms.Padding(0)
        Me.fraCreep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCreep.Size = New System.Drawing.Size(360, 375)
        Me.fraCreep.TabIndex = 94
        Me.fraCreep.TabStop = False
        '
        'fraE1
        '
        Me.fraE1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraE1.Controls.Add(Me.txtE1)
        Me.fraE1.Controls.Add(Me.txtRelax1)
        Me.fraE1.Controls.Add(Me.lblE1)
        Me.fraE1.Controls.Add(Me.lblRelax1)
        Me.fraE1.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraE1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraE1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraE1.Location = New System.Drawing.Point(188, 63)
        Me.fraE1.Name = "fraE1"
        Me.fraE1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraE1.Size = New System.Drawing.Size(72, 72)
        Me.fraE1.TabIndex = 104
        '
        'lblE1
        '
        Me.lblE1.BackColor = System.Drawing.Color.Transparent
        Me.lblE1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblE1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblE1.Location = New System.Drawing.Point(4, 8)
        Me.lblE1.Name = "lblE1"
        Me.lblE1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblE1.Size = New System.Drawing.Size(53, 18)
        Me.lblE1.TabIndex = 106
        Me.lblE1.Text = "E1 (GPa)"
        '
        'lblRelax1
        '
        Me.lblRelax1.BackColor = System.Drawing.Color.Transparent
        Me.lblRelax1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRelax1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelax1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelax1.Location = New System.Drawing.Point(46, 49)
        Me.lblRelax1.Name = "lblRelax1"
        Me.lblRelax1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRelax1.Size = New System.Drawing.Size(23, 16)
        Me.lblRelax1.TabIndex = 105
        Me.lblRelax1.Tag = "1661"
        Me.lblRelax1.Text = "Rlx"
        '
        'fran1
        '
        Me.fran1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fran1.Controls.Add(Me.txtRelax3)
        Me.fran1.Controls.Add(Me.txtViscosity)
        Me.fran1.Controls.Add(Me.lblViscosity)
        Me.fran1.Controls.Add(Me.lblRelax3)
        Me.fran1.Cursor = System.Windows.Forms.Cursors.Default
        Me.fran1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fran1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fran1.Location = New System.Drawing.Point(197, 136)
        Me.fran1.Name = "fran1"
        Me.fran1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fran1.Size = New System.Drawing.Size(85, 54)
        Me.fran1.TabIndex = 101
        '
        'lblViscosity
        '
        Me.lblViscosity.BackColor = System.Drawing.Color.Transparent
        Me.lblViscosity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblViscosity.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblViscosity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblViscosity.Location = New System.Drawing.Point(9, 11)
        Me.lblViscosity.Name = "lblViscosity"
        Me.lblViscosity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblViscosity.Size = New System.Drawing.Size(20, 18)
        Me.lblViscosity.TabIndex = 103
        Me.lblViscosity.Text = "h1"
        '
        'lblRelax3
        '
        Me.lblRelax3.BackColor = System.Drawing.Color.Transparent
        Me.lblRelax3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRelax3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelax3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelax3.Location = New System.Drawing.Point(2, 31)
        Me.lblRelax3.Name = "lblRelax3"
        Me.lblRelax3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRelax3.Size = New System.Drawing.Size(23, 16)
        Me.lblRelax3.TabIndex = 102
        Me.lblRelax3.Tag = "1661"
        Me.lblRelax3.Text = "Rlx"
        '
        'fraE2
        '
        Me.fraE2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraE2.Controls.Add(Me.txtE2)
        Me.fraE2.Controls.Add(Me.txtRelax2)
        Me.fraE2.Controls.Add(Me.lblRelax2)
        Me.fraE2.Controls.Add(Me.lblE2)
        Me.fraE2.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraE2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraE2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraE2.Location = New System.Drawing.Point(18, 193)
        Me.fraE2.Name = "fraE2"
        Me.fraE2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraE2.Size = New System.Drawing.Size(82, 73)
        Me.fraE2.TabIndex = 98
        '
        'lblRelax2
        '
        Me.lblRelax2.BackColor = System.Drawing.Color.Transparent
        Me.lblRelax2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRelax2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelax2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelax2.Location = New System.Drawing.Point(53, 48)
        Me.lblRelax2.Name = "lblRelax2"
        Me.lblRelax2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRelax2.Size = New System.Drawing.Size(23, 16)
        Me.lblRelax2.TabIndex = 100
        Me.lblRelax2.Tag = "1661"
        Me.lblRelax2.Text = "Rlx"
        '
        'lblE2
        '
        Me.lblE2.BackColor = System.Drawing.Color.Transparent
        Me.lblE2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblE2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblE2.Location = New System.Drawing.Point(11, 9)
        Me.lblE2.Name = "lblE2"
        Me.lblE2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblE2.Size = New System.Drawing.Size(52, 18)
        Me.lblE2.TabIndex = 99
        Me.lblE2.Text = "E2 (GPa)"
        '
        'fran2
        '
        Me.fran2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fran2.Controls.Add(Me.txtViscosity2)
        Me.fran2.Controls.Add(Me.txtRelax4)
        Me.fran2.Controls.Add(Me.lblRelax4)
        Me.fran2.Controls.Add(Me.lblViscosity2)
        Me.fran2.Cursor = System.Windows.Forms.Cursors.Default
        Me.fran2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fran2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fran2.Location = New System.Drawing.Point(216, 192)
        Me.fran2.Name = "fran2"
        Me.fran2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fran2.Size = New System.Drawing.Size(65, 59)
        Me.fran2.TabIndex = 95
        '
        'lblRelax4
        '
        Me.lblRelax4.BackColor = System.Drawing.Color.Transparent
        Me.lblRelax4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRelax4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelax4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelax4.Location = New System.Drawing.Point(-1, 36)
        Me.lblRelax4.Name = "lblRelax4"
        Me.lblRelax4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRelax4.Size = New System.Drawing.Size(23, 16)
        Me.lblRelax4.TabIndex = 97
        Me.lblRelax4.Tag = "1661"
        Me.lblRelax4.Text = "Rlx"
        '
        'lblViscosity2
        '
        Me.lblViscosity2.BackColor = System.Drawing.Color.Transparent
        Me.lblViscosity2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblViscosity2.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblViscosity2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblViscosity2.Location = New System.Drawing.Point(4, 15)
        Me.lblViscosity2.Name = "lblViscosity2"
        Me.lblViscosity2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblViscosity2.Size = New System.Drawing.Size(18, 18)
        Me.lblViscosity2.TabIndex = 96
        Me.lblViscosity2.Text = "h2"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(77, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(49, 42)
        Me.Label5.TabIndex = 159
        Me.Label5.Tag = "954"
        Me.Label5.Text = "discard lower points"
        '
        'imgModel1
        '
        Me.imgModel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgModel1.Image = CType(resources.GetObject("imgModel1.Image"), System.Drawing.Image)
        Me.imgModel1.Location = New System.Drawing.Point(148, 107)
        Me.imgModel1.Name = "imgModel1"
        Me.imgModel1.Size = New System.Drawing.Size(24, 201)
        Me.imgModel1.TabIndex = 160
        Me.imgModel1.TabStop = False
        '
        'imgModel3
        '
        Me.imgModel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgModel3.Image = CType(resources.GetObject("imgModel3.Image"), System.Drawing.Image)
        Me.imgModel3.Location = New System.Drawing.Point(118, 104)
        Me.imgModel3.Name = "imgModel3"
        Me.imgModel3.Size = New System.Drawing.Size(85, 201)
        Me.imgModel3.TabIndex = 161
        Me.imgModel3.TabStop = False
        '
        'imgModel2
        '
        Me.imgModel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgModel2.Image = CType(resources.GetObject("imgModel2.Image"), System.Drawing.Image)
        Me.imgModel2.Location = New System.Drawing.Point(119, 108)
        Me.imgModel2.Name = "imgModel2"
        Me.imgModel2.Size = New System.Drawing.Size(83, 201)
        Me.imgModel2.TabIndex = 162
        Me.imgModel2.TabStop = False
        '
        'lblIterations
        '
        Me.lblIterations.BackColor = System.Drawing.Color.Transparent
        Me.lblIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIterations.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIterations.Location = New System.Drawing.Point(15, 81)
        Me.lblIterations.Name = "lblIterations"
        Me.lblIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIterations.Size = New System.Drawing.Size(54, 16)
        Me.lblIterations.TabIndex = 110
        Me.lblIterations.Text = "Iterations"
        '
        'lblTolerance
        '
        Me.lblTolerance.BackColor = System.Drawing.Color.Transparent
        Me.lblTolerance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTolerance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTolerance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTolerance.Location = New System.Drawing.Point(15, 60)
        Me.lblTolerance.Name = "lblTolerance"
        Me.lblTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTolerance.Size = New System.Drawing.Size(59, 16)
        Me.lblTolerance.TabIndex = 109
        Me.lblTolerance.Tag = "1662"
        Me.lblTolerance.Text = "Tolerance"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(100, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(53, 18)
        Me.Label20.TabIndex = 108
        Me.Label20.Text = "Model"
        '
        'lblWeight
        '
        Me.lblWeight.BackColor = System.Drawing.Color.Transparent
        Me.lblWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWeight.Location = New System.Drawing.Point(11, 107)
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeight.Size = New System.Drawing.Size(34, 19)
        Me.lblWeight.TabIndex = 107
        Me.lblWeight.Text = "Wgt"
        '
        'fraResults
        '
        Me.fraResults.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraResults.Controls.Add(Me.GroupBox4)
        Me.fraResults.Controls.Add(Me.fraPlot)
        Me.fraResults.Controls.Add(Me.cmdhtvsl)
        Me.fraResults.Controls.Add(Me.cmdCfvsl)
        Me.fraResults.Controls.Add(Me.cmdLfvsl)
        Me.fraResults.Controls.Add(Me.cmdPullOff)
        Me.fraResults.Controls.Add(Me.cmdApproach)
        Me.fraResults.Controls.Add(Me.cmbY)
        Me.fraResults.Controls.Add(Me.cmbX)
        Me.fraResults.Controls.Add(Me.cmdPvsh)
        Me.fraResults.Controls.Add(Me.cmdEvsh)
        Me.fraResults.Controls.Add(Me.cmdHvsh)
        Me.fraResults.Controls.Add(Me.cmdCreep)
        Me.fraResults.Controls.Add(Me.cmdUnloadHold)
        Me.fraResults.Controls.Add(Me.lblXAxis)
        Me.fraResults.Controls.Add(Me.lblYaxis)
        Me.fraResults.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraResults.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraResults.Location = New System.Drawing.Point(188, 65)
        Me.fraResults.Name = "fraResults"
        Me.fraResults.Padding = New System.Windows.Forms.Padding(0)
        Me.fraResults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraResults.Size = New System.Drawing.Size(360, 375)
        Me.fraResults.TabIndex = 90
        Me.fraResults.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.optOPfC)
        Me.GroupBox4.Controls.Add(Me.optDetailed)
        Me.GroupBox4.Controls.Add(Me.cmdPrintResults)
        Me.GroupBox4.Controls.Add(Me.optSummary)
        Me.GroupBox4.Controls.Add(Me.optLineSummary)
        Me.GroupBox4.Controls.Add(Me.chkPrinter)
        Me.GroupBox4.Controls.Add(Me.optISO14577)
        Me.GroupBox4.Controls.Add(Me.optCommentSummary)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox4.Location = New System.Drawing.Point(237, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox4.Size = New System.Drawing.Size(112, 194)
        Me.GroupBox4.TabIndex = 142
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Report"
        '
        'optDetailed
        '
        Me.optDetailed.BackColor = System.Drawing.Color.Transparent
        Me.optDetailed.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDetailed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDetailed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDetailed.Location = New System.Drawing.Point(9, 16)
        Me.optDetailed.Name = "optDetailed"
        Me.optDetailed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDetailed.Size = New System.Drawing.Size(93, 20)
        Me.optDetailed.TabIndex = 97
        Me.optDetailed.TabStop = True
        Me.optDetailed.Tag = "1651"
        Me.optDetailed.Text = "Detailed"
        Me.optDetailed.UseVisualStyleBackColor = False
        '
        'optSummary
        '
        Me.optSummary.BackColor = System.Drawing.Color.Transparent
        Me.optSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSummary.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSummary.Location = New System.Drawing.Point(9, 36)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSummary.Size = New System.Drawing.Size(92, 20)
        Me.optSummary.TabIndex = 98
        Me.optSummary.TabStop = True
        Me.optSummary.Tag = "1652"
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = False
        '
        'optLineSummary
        '
        Me.optLineSummary.BackColor = System.Drawing.Color.Transparent
        Me.optLineSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLineSummary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLineSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLineSummary.Location = New System.Drawing.Point(9, 56)
        Me.optLineSummary.Name = "optLineSummary"
        Me.optLineSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLineSummary.Size = New System.Drawing.Size(94, 20)
        Me.optLineSummary.TabIndex = 99
        Me.optLineSummary.TabStop = True
        Me.optLineSummary.Tag = "1660"
        Me.optLineSummary.Text = "Line Summary"
        Me.optLineSummary.UseVisualStyleBackColor = False
        '
        'chkPrinter
        '
        Me.chkPrinter.BackColor = System.Drawing.Color.Transparent
        Me.chkPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrinter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrinter.Location = New System.Drawing.Point(5, 169)
        Me.chkPrinter.Name = "chkPrinter"
        Me.chkPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrinter.Size = New System.Drawing.Size(62, 18)
        Me.chkPrinter.TabIndex = 103
        Me.chkPrinter.Text = "Printer"
        Me.chkPrinter.UseVisualStyleBackColor = False
        '
        'optISO14577
        '
        Me.optISO14577.BackColor = System.Drawing.Color.Transparent
        Me.optISO14577.Cursor = System.Windows.Forms.Cursors.Default
        Me.optISO14577.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optISO14577.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optISO14577.Location = New System.Drawing.Point(9, 76)
        Me.optISO14577.Name = "optISO14577"
        Me.optISO14577.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optISO14577.Size = New System.Drawing.Size(84, 20)
        Me.optISO14577.TabIndex = 100
        Me.optISO14577.TabStop = True
        Me.optISO14577.Text = "ISO14577"
        Me.optISO14577.UseVisualStyleBackColor = False
        '
        'fraPlot
        '
        Me.fraPlot.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraPlot.Controls.Add(Me.chkPlot3)
        Me.fraPlot.Controls.Add(Me.chkPlot2)
        Me.fraPlot.Controls.Add(Me.chkPlot1)
        Me.fraPlot.Controls.Add(Me.chkPlot0)
        Me.fraPlot.Controls.Add(Me.Label6)
        Me.fraPlot.Controls.Add(Me.Label3)
        Me.fraPlot.Controls.Add(Me.optPlot3)
        Me.fraPlot.Controls.Add(Me.optPlot2)
        Me.fraPlot.Controls.Add(Me.optPlot1)
        Me.fraPlot.Controls.Add(Me.optPlot0)
        Me.fraPlot.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPlot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraPlot.Location = New System.Drawing.Point(135, 233)
        Me.fraPlot.Name = "fraPlot"
        Me.fraPlot.Padding = New System.Windows.Forms.Padding(0)
        Me.fraPlot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPlot.Size = New System.Drawing.Size(214, 133)
        Me.fraPlot.TabIndex = 141
        Me.fraPlot.TabStop = False
        Me.fraPlot.Text = "Plot Control"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(64, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(53, 19)
        Me.Label6.TabIndex = 138
        Me.Label6.Text = "Active"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(48, 36)
        Me.Label3.TabIndex = 137
        Me.Label3.Text = "Show/ Hide"
        '
        'optPlot3
        '
        Me.optPlot3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optPlot3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPlot3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlot3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlot3.Location = New System.Drawing.Point(57, 110)
        Me.optPlot3.Name = "optPlot3"
        Me.optPlot3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPlot3.Size = New System.Drawing.Size(153, 19)
        Me.optPlot3.TabIndex = 96
        Me.optPlot3.TabStop = True
        Me.optPlot3.Text = "Plot 4"
        Me.optPlot3.UseVisualStyleBackColor = False
        '
        'optPlot2
        '
        Me.optPlot2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optPlot2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPlot2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlot2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlot2.Location = New System.Drawing.Point(57, 90)
        Me.optPlot2.Name = "optPlot2"
        Me.optPlot2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPlot2.Size = New System.Drawing.Size(153, 19)
        Me.optPlot2.TabIndex = 94
        Me.optPlot2.TabStop = True
        Me.optPlot2.Text = "Plot 3"
        Me.optPlot2.UseVisualStyleBackColor = False
        '
        'optPlot1
        '
        Me.optPlot1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optPlot1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPlot1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlot1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlot1.Location = New System.Drawing.Point(57, 70)
        Me.optPlot1.Name = "optPlot1"
        Me.optPlot1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPlot1.Size = New System.Drawing.Size(153, 19)
        Me.optPlot1.TabIndex = 92
        Me.optPlot1.TabStop = True
        Me.optPlot1.Text = "Plot 2"
        Me.optPlot1.UseVisualStyleBackColor = False
        '
        'optPlot0
        '
        Me.optPlot0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optPlot0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPlot0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlot0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlot0.Location = New System.Drawing.Point(57, 50)
        Me.optPlot0.Name = "optPlot0"
        Me.optPlot0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPlot0.Size = New System.Drawing.Size(153, 19)
        Me.optPlot0.TabIndex = 90
        Me.optPlot0.TabStop = True
        Me.optPlot0.Text = "Plot 1"
        Me.optPlot0.UseVisualStyleBackColor = False
        '
        'cmbY
        '
        Me.cmbY.BackColor = System.Drawing.SystemColors.Window
        Me.cmbY.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbY.Location = New System.Drawing.Point(147, 16)
        Me.cmbY.Name = "cmbY"
        Me.cmbY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbY.Size = New System.Drawing.Size(84, 22)
        Me.cmbY.TabIndex = 87
        '
        'cmbX
        '
        Me.cmbX.BackColor = System.Drawing.SystemColors.Window
        Me.cmbX.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbX.Location = New System.Drawing.Point(147, 43)
        Me.cmbX.Name = "cmbX"
        Me.cmbX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbX.Size = New System.Drawing.Size(85, 22)
        Me.cmbX.TabIndex = 88
        '
        'cmdPvsh
        '
        Me.cmdPvsh.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdPvsh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPvsh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPvsh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPvsh.Image = CType(resources.GetObject("cmdPvsh.Image"), System.Drawing.Image)
        Me.cmdPvsh.Location = New System.Drawing.Point(9, 15)
        Me.cmdPvsh.Name = "cmdPvsh"
        Me.cmdPvsh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPvsh.Size = New System.Drawing.Size(56, 44)
        Me.cmdPvsh.TabIndex = 77
        Me.cmdPvsh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPvsh.UseVisualStyleBackColor = False
        '
        'cmdEvsh
        '
        Me.cmdEvsh.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdEvsh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdEvsh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEvsh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEvsh.Image = CType(resources.GetObject("cmdEvsh.Image"), System.Drawing.Image)
        Me.cmdEvsh.Location = New System.Drawing.Point(9, 62)
        Me.cmdEvsh.Name = "cmdEvsh"
        Me.cmdEvsh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEvsh.Size = New System.Drawing.Size(56, 44)
        Me.cmdEvsh.TabIndex = 78
        Me.cmdEvsh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEvsh.UseVisualStyleBackColor = False
        '
        'cmdHvsh
        '
        Me.cmdHvsh.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdHvsh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdHvsh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHvsh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHvsh.Image = CType(resources.GetObject("cmdHvsh.Image"), System.Drawing.Image)
        Me.cmdHvsh.Location = New System.Drawing.Point(9, 110)
        Me.cmdHvsh.Name = "cmdHvsh"
        Me.cmdHvsh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHvsh.Size = New System.Drawing.Size(56, 44)
        Me.cmdHvsh.TabIndex = 79
        Me.cmdHvsh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdHvsh.UseVisualStyleBackColor = False
        '
        'lblXAxis
        '
        Me.lblXAxis.BackColor = System.Drawing.Color.Transparent
        Me.lblXAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXAxis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblXAxis.Location = New System.Drawing.Point(131, 44)
        Me.lblXAxis.Name = "lblXAxis"
        Me.lblXAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXAxis.Size = New System.Drawing.Size(15, 16)
        Me.lblXAxis.TabIndex = 136
        Me.lblXAxis.Text = "X"
        '
        'lblYaxis
        '
        Me.lblYaxis.BackColor = System.Drawing.Color.Transparent
        Me.lblYaxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblYaxis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYaxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblYaxis.Location = New System.Drawing.Point(132, 17)
        Me.lblYaxis.Name = "lblYaxis"
        Me.lblYaxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblYaxis.Size = New System.Drawing.Size(14, 16)
        Me.lblYaxis.TabIndex = 135
        Me.lblYaxis.Text = "Y"
        '
        'imgHelp
        '
        Me.imgHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgHelp.Image = CType(resources.GetObject("imgHelp.Image"), System.Drawing.Image)
        Me.imgHelp.Location = New System.Drawing.Point(614, 413)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(26, 26)
        Me.imgHelp.TabIndex = 124
        Me.imgHelp.TabStop = False
        '
        'imgClose
        '
        Me.imgClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(618, 7)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(21, 20)
        Me.imgClose.TabIndex = 125
        Me.imgClose.TabStop = False
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCaption.Location = New System.Drawing.Point(11, 9)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(600, 19)
        Me.lblCaption.TabIndex = 89
        Me.lblCaption.Text = "Analysis"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(655, 454)
        Me.Controls.Add(Me.cmdTabResults)
        Me.Controls.Add(Me.cmdTabOther)
        Me.Controls.Add(Me.cmdTabCreep)
        Me.Controls.Add(Me.cmdTabAnalysis)
        Me.Controls.Add(Me.cmdPlot)
        Me.Controls.Add(Me.cmdData)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.lstFiles)
        Me.Controls.Add(Me.cmdSetComment)
        Me.Controls.Add(Me.txtFileComment)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.imgHelp)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.fraOther)
        Me.Controls.Add(Me.fraCreep)
        Me.Controls.Add(Me.FraAnalysis)
        Me.Controls.Add(Me.fraResults)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnalysis"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Analysis"
        Me.FraAnalysis.ResumeLayout(False)
        Me.fraAreaCorrection.ResumeLayout(False)
        Me.fraAreaCorrection.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.fraPowerFitOptions.ResumeLayout(False)
        Me.fraPowerFitOptions.PerformLayout()
        Me.fraOther.ResumeLayout(False)
        Me.fraCalibration.ResumeLayout(False)
        Me.fraCalibration.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.fraMaths.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.fraAreaFunction.ResumeLayout(False)
        Me.fraAreaFunction.PerformLayout()
        Me.fraCreep.ResumeLayout(False)
        Me.fraCreep.PerformLayout()
        Me.fraE1.ResumeLayout(False)
        Me.fraE1.PerformLayout()
        Me.fran1.ResumeLayout(False)
        Me.fran1.PerformLayout()
        Me.fraE2.ResumeLayout(False)
        Me.fraE2.PerformLayout()
        Me.fran2.ResumeLayout(False)
        Me.fran2.PerformLayout()
        CType(Me.imgModel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgModel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgModel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraResults.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.fraPlot.ResumeLayout(False)
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
