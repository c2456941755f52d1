Partial Class frmStatic
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatic))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTestStop = New System.Windows.Forms.Button()
        Me.cmdStaticTest = New System.Windows.Forms.Button()
        Me.cmdTabAnalysis = New System.Windows.Forms.Button()
        Me.cmdTabDetails = New System.Windows.Forms.Button()
        Me.cmdTabAcquisition = New System.Windows.Forms.Button()
        Me.cmdTabPosition = New System.Windows.Forms.Button()
        Me.cmdTabSpecial = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdPlot = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdData = New System.Windows.Forms.Button()
        Me.chkDepthRangeHigh = New System.Windows.Forms.CheckBox()
        Me.chkForceRangeHigh = New System.Windows.Forms.CheckBox()
        Me.chkAcquisitionDisableDepthSensorReset = New System.Windows.Forms.CheckBox()
        Me.txtAcquisitionScriptFile = New System.Windows.Forms.TextBox()
        Me.cmbAcquisitionControlMethod = New System.Windows.Forms.ComboBox()
        Me.cmdBrowseAcquisitionScriptFile = New System.Windows.Forms.Button()
        Me.txtDetailTemperature = New System.Windows.Forms.TextBox()
        Me.txtDetailSpecimenReference = New System.Windows.Forms.TextBox()
        Me.txtDetailTitle = New System.Windows.Forms.TextBox()
        Me.txtDetailProject = New System.Windows.Forms.TextBox()
        Me.txtDetailOperator = New System.Windows.Forms.TextBox()
        Me.txtDetailComments = New System.Windows.Forms.TextBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.fraScratch = New System.Windows.Forms.GroupBox()
        Me.txtScratchWearOffset = New System.Windows.Forms.TextBox()
        Me.txtScratchWearPasses = New System.Windows.Forms.TextBox()
        Me.chkScratchPreScan = New System.Windows.Forms.CheckBox()
        Me.txtScratchTraverse = New System.Windows.Forms.TextBox()
        Me.cmbScratchDirection = New System.Windows.Forms.ComboBox()
        Me.txtScratchVelocity = New System.Windows.Forms.TextBox()
        Me.chkScratchEnable = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblScratchWearOffset = New System.Windows.Forms.Label()
        Me.lblScratchWearPasses = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblScratchTraverse = New System.Windows.Forms.Label()
        Me.lblScratchDirection = New System.Windows.Forms.Label()
        Me.lblScratchVelocity = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Image2 = New System.Windows.Forms.PictureBox()
        Me.txtPositionOffsetAutoFind = New System.Windows.Forms.TextBox()
        Me.chkPositionAutoFind = New System.Windows.Forms.CheckBox()
        Me.txtMapFileForce = New System.Windows.Forms.TextBox()
        Me.cmdMapFileAddPoint = New System.Windows.Forms.Button()
        Me.chkMapFileSubdivide = New System.Windows.Forms.CheckBox()
        Me.txtMapFileSubdivideSteps = New System.Windows.Forms.TextBox()
        Me.cmbPositionRecordedPosition = New System.Windows.Forms.ComboBox()
        Me.txtPositionRecordedDelta = New System.Windows.Forms.TextBox()
        Me.txtPositionDelay = New System.Windows.Forms.TextBox()
        Me.cmbPositionDirection = New System.Windows.Forms.ComboBox()
        Me.txtPositionPerLine = New System.Windows.Forms.TextBox()
        Me.txtPositionInterval = New System.Windows.Forms.TextBox()
        Me.txtPositionOffsetY = New System.Windows.Forms.TextBox()
        Me.txtPositionOffsetX = New System.Windows.Forms.TextBox()
        Me.chkPositionReturn = New System.Windows.Forms.CheckBox()
        Me.txtPositionMapFile = New System.Windows.Forms.TextBox()
        Me.cmdBrowsePositionMapFile = New System.Windows.Forms.Button()
        Me.cmdReview = New System.Windows.Forms.Button()
        Me.cmbFReference = New System.Windows.Forms.ComboBox()
        Me.cmbIndenterType = New System.Windows.Forms.ComboBox()
        Me.txtAcquisitionInitialContactForce = New System.Windows.Forms.TextBox()
        Me.txtAcquisitionLoadRateValue = New System.Windows.Forms.TextBox()
        Me.cmbAcquisitionLoadRateMethod = New System.Windows.Forms.ComboBox()
        Me.cmbAcquisitionProgression = New System.Windows.Forms.ComboBox()
        Me.txtAcquisitionNumberOfIncrements = New System.Windows.Forms.TextBox()
        Me.txtAcquisitionHoldAtMinimum = New System.Windows.Forms.TextBox()
        Me.txtAcquisitionPointsAtMinimum = New System.Windows.Forms.TextBox()
        Me.txtAcquisitionDelta = New System.Windows.Forms.TextBox()
        Me.txtAcquisitionMaximum = New System.Windows.Forms.TextBox()
        Me.txtAcquisitionPointsAtMaximum = New System.Windows.Forms.TextBox()
        Me.txtAcquisitionHoldAtMaximum = New System.Windows.Forms.TextBox()
        Me.txtAcquisitionPercentUnload = New System.Windows.Forms.TextBox()
        Me.chkAcquisitionUnloadOnIncrements = New System.Windows.Forms.CheckBox()
        Me.txtAcquisitionNumberOfDecrements = New System.Windows.Forms.TextBox()
        Me.txtAreaFunctionFile = New System.Windows.Forms.TextBox()
        Me.cmdBrowseAreaFunctionFile = New System.Windows.Forms.Button()
        Me.txtIndenter_n = New System.Windows.Forms.TextBox()
        Me.txtIndenter_B = New System.Windows.Forms.TextBox()
        Me.txtIndenterPoissonsRatio = New System.Windows.Forms.TextBox()
        Me.txtIndenterModulus = New System.Windows.Forms.TextBox()
        Me.txtIndenterAngle = New System.Windows.Forms.TextBox()
        Me.txtIndenter_Beta = New System.Windows.Forms.TextBox()
        Me.txtIndenter_Eta = New System.Windows.Forms.TextBox()
        Me.txtCantileverWidth = New System.Windows.Forms.TextBox()
        Me.txtCantileverLength = New System.Windows.Forms.TextBox()
        Me.txtCantileverThickness = New System.Windows.Forms.TextBox()
        Me.cmbCantileverType = New System.Windows.Forms.ComboBox()
        Me.txtProbeGaugeFactorImag = New System.Windows.Forms.TextBox()
        Me.txtProbeGaugeFactorReal = New System.Windows.Forms.TextBox()
        Me.txtPlateGap = New System.Windows.Forms.TextBox()
        Me.txtPlateDiameter = New System.Windows.Forms.TextBox()
        Me.txtWearOffset = New System.Windows.Forms.TextBox()
        Me.txtWearPasses = New System.Windows.Forms.TextBox()
        Me.txtWearTraverse = New System.Windows.Forms.TextBox()
        Me.txtWearVelocity = New System.Windows.Forms.TextBox()
        Me.chkWearEnable = New System.Windows.Forms.CheckBox()
        Me.chkAcquisitionAEEnable = New System.Windows.Forms.CheckBox()
        Me.chkAcquisitionAIEnable = New System.Windows.Forms.CheckBox()
        Me.chkAcquisitionTempEnable = New System.Windows.Forms.CheckBox()
        Me.cmdCalcIndent = New System.Windows.Forms.Button()
        Me.cmbDReference = New System.Windows.Forms.ComboBox()
        Me.chkPositionAutoScope = New System.Windows.Forms.CheckBox()
        Me.txtPositionZClearance = New System.Windows.Forms.TextBox()
        Me.fraAcquisition = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblAcquisitionReference = New System.Windows.Forms.Label()
        Me.txtAcquisitionPreloadTime = New System.Windows.Forms.MaskedTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblEstimatedTimeForTest = New System.Windows.Forms.Label()
        Me.lblTestFile = New System.Windows.Forms.Label()
        Me.fraCantilever = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.fraProbe = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblGaugeFactor = New System.Windows.Forms.Label()
        Me.txtAcquisitionStartDelay = New System.Windows.Forms.MaskedTextBox()
        Me.chkAcquisitionPreContact = New System.Windows.Forms.CheckBox()
        Me.lblCurrentIncrement = New System.Windows.Forms.Label()
        Me.txtIndenterID = New System.Windows.Forms.TextBox()
        Me.chkInstrumentAdvancedUser = New System.Windows.Forms.CheckBox()
        Me.lblETR = New System.Windows.Forms.Label()
        Me.lblTimeRemaining = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fraIndenter = New System.Windows.Forms.Panel()
        Me.lblm = New System.Windows.Forms.Label()
        Me.lblIndenter_n = New System.Windows.Forms.Label()
        Me.lblIndenter_B = New System.Windows.Forms.Label()
        Me.lblIndenterPoissonsRatio = New System.Windows.Forms.Label()
        Me.lblIndenterModulus = New System.Windows.Forms.Label()
        Me.lblIndenterUnits = New System.Windows.Forms.Label()
        Me.lblIndenterAngle = New System.Windows.Forms.Label()
        Me.lblIndenter_eta = New System.Windows.Forms.Label()
        Me.lblIndenter_Beta = New System.Windows.Forms.Label()
        Me.fraRheology = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblIndenterType = New System.Windows.Forms.Label()
        Me.lblAcquisitionStartDelay = New System.Windows.Forms.Label()
        Me.lblAcquisitionPreloadTime = New System.Windows.Forms.Label()
        Me.lblAcquisitionInitialContactForce = New System.Windows.Forms.Label()
        Me.lblAcquisitionPreloadUnits = New System.Windows.Forms.Label()
        Me.lblAcquisitionLoadRateMethod = New System.Windows.Forms.Label()
        Me.lblAcquisitionLoadRateValue = New System.Windows.Forms.Label()
        Me.lblAcquisitionProgression = New System.Windows.Forms.Label()
        Me.lblAcquisitionNumberOfIncrements = New System.Windows.Forms.Label()
        Me.lblAcquisitionLoadRateUnits = New System.Windows.Forms.Label()
        Me.lblAcquisitionHoldAtMinimum = New System.Windows.Forms.Label()
        Me.lblAcquisitionPointsAtMinimum = New System.Windows.Forms.Label()
        Me.lblAcquisitionDelta = New System.Windows.Forms.Label()
        Me.lblAcquisitionMaximum = New System.Windows.Forms.Label()
        Me.lblAcquisitionMaximumUnits = New System.Windows.Forms.Label()
        Me.lblAcquisitionPointsAtMaximum = New System.Windows.Forms.Label()
        Me.lblAcquisitionHoldAtMaximum = New System.Windows.Forms.Label()
        Me.lblAcqusitionPercentUnload = New System.Windows.Forms.Label()
        Me.lblAcquisitionPercentOfMax = New System.Windows.Forms.Label()
        Me.lblAcquisitionNumberOfDecrements = New System.Windows.Forms.Label()
        Me.lblMaxProjected = New System.Windows.Forms.Label()
        Me.imgIndenter = New System.Windows.Forms.PictureBox()
        Me.lblAcquisitionScriptFile = New System.Windows.Forms.Label()
        Me.lblAcquisitionControlMethod = New System.Windows.Forms.Label()
        Me.fraDetails = New System.Windows.Forms.GroupBox()
        Me.dtpDetailDate = New System.Windows.Forms.DateTimePicker()
        Me.txtDetailMaterial = New System.Windows.Forms.TextBox()
        Me.fraSpecimen = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSpecimenDensity = New System.Windows.Forms.Label()
        Me.txtSpecimenDensity = New System.Windows.Forms.TextBox()
        Me.lblYieldstress = New System.Windows.Forms.Label()
        Me.txtSpecimenYieldStress = New System.Windows.Forms.TextBox()
        Me.lblSpecimenStrainIndex = New System.Windows.Forms.Label()
        Me.lblSpecimenLossModulus = New System.Windows.Forms.Label()
        Me.lblSpecimenHardness = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblSpecimenElasticModulus = New System.Windows.Forms.Label()
        Me.txtSpecimenStrainIndex = New System.Windows.Forms.TextBox()
        Me.txtSpecimenLossModulus = New System.Windows.Forms.TextBox()
        Me.txtSpecimenHardness = New System.Windows.Forms.TextBox()
        Me.txtSpecimenPoissonsRatio = New System.Windows.Forms.TextBox()
        Me.txtSpecimenElasticModulus = New System.Windows.Forms.TextBox()
        Me.lblSpecimenElasticModulusUnits = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblDetailTemperature = New System.Windows.Forms.Label()
        Me.lblDetailSpecimenReference = New System.Windows.Forms.Label()
        Me.lblDetailTitle = New System.Windows.Forms.Label()
        Me.lblDetailDate = New System.Windows.Forms.Label()
        Me.lblDetailMaterial = New System.Windows.Forms.Label()
        Me.lblDetailProject = New System.Windows.Forms.Label()
        Me.lblDetailOperator = New System.Windows.Forms.Label()
        Me.lblDetailComments = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.fraSpecial = New System.Windows.Forms.GroupBox()
        Me.fraGeneralInput = New System.Windows.Forms.GroupBox()
        Me.fraWear = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblWearOffset = New System.Windows.Forms.Label()
        Me.lblWearPasses = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblWearTraverse = New System.Windows.Forms.Label()
        Me.lblWearVelocity = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.fraPosition = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtMap = New System.Windows.Forms.RichTextBox()
        Me.fraMapFile = New System.Windows.Forms.Panel()
        Me.lblForce = New System.Windows.Forms.Label()
        Me.lblForceUnits = New System.Windows.Forms.Label()
        Me.lblSteps = New System.Windows.Forms.Label()
        Me.optLine = New System.Windows.Forms.RadioButton()
        Me.optArea = New System.Windows.Forms.RadioButton()
        Me.optMap = New System.Windows.Forms.RadioButton()
        Me.lblPositionOffsetAutoFind = New System.Windows.Forms.Label()
        Me.lblPositionRecordedDelta = New System.Windows.Forms.Label()
        Me.lblPositionRecordedPosition = New System.Windows.Forms.Label()
        Me.lblPositionDelay = New System.Windows.Forms.Label()
        Me.lblPositionDirection = New System.Windows.Forms.Label()
        Me.lblPositionPerLine = New System.Windows.Forms.Label()
        Me.lblPositionInterval = New System.Windows.Forms.Label()
        Me.lblPositionOffsetY = New System.Windows.Forms.Label()
        Me.lblPositionOffsetX = New System.Windows.Forms.Label()
        Me.imgHelp = New System.Windows.Forms.PictureBox()
        Me.imgClose = New System.Windows.Forms.PictureBox()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.fraScratch.SuspendLayout()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraAcquisition.SuspendLayout()
        Me.fraCantilever.SuspendLayout()
        Me.fraProbe.SuspendLayout()
        Me.fraIndenter.SuspendLayout()
        Me.fraRheology.SuspendLayout()
        CType(Me.imgIndenter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraDetails.SuspendLayout()
        Me.fraSpecimen.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSpecial.SuspendLayout()
        Me.fraGeneralInput.SuspendLayout()
        Me.fraWear.SuspendLayout()
        Me.fraPosition.SuspendLayout()
        Me.fraMapFile.SuspendLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdTestStop
        '
        Me.cmdTestStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTestStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTestStop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTestStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestStop.Image = CType(resources.GetObject("cmdTestStop.Image"), System.Drawing.Image)
        Me.cmdTestStop.Location = New System.Drawing.Point(504, 402)
        Me.cmdTestStop.Name = "cmdTestStop"
        Me.cmdTestStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestStop.Size = New System.Drawing.Size(81, 26)
        Me.cmdTestStop.TabIndex = 192
        Me.cmdTestStop.Tag = "21"
        Me.cmdTestStop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTestStop, "Interrupt indentation testing")
        Me.cmdTestStop.UseVisualStyleBackColor = False
        '
        'cmdStaticTest
        '
        Me.cmdStaticTest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStaticTest.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdStaticTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStaticTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStaticTest.Image = CType(resources.GetObject("cmdStaticTest.Image"), System.Drawing.Image)
        Me.cmdStaticTest.Location = New System.Drawing.Point(504, 377)
        Me.cmdStaticTest.Name = "cmdStaticTest"
        Me.cmdStaticTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStaticTest.Size = New System.Drawing.Size(81, 26)
        Me.cmdStaticTest.TabIndex = 191
        Me.cmdStaticTest.Tag = "15"
        Me.cmdStaticTest.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdStaticTest, "Begin testing")
        Me.cmdStaticTest.UseVisualStyleBackColor = False
        '
        'cmdTabAnalysis
        '
        Me.cmdTabAnalysis.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTabAnalysis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTabAnalysis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabAnalysis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabAnalysis.Image = CType(resources.GetObject("cmdTabAnalysis.Image"), System.Drawing.Image)
        Me.cmdTabAnalysis.Location = New System.Drawing.Point(340, 44)
        Me.cmdTabAnalysis.Name = "cmdTabAnalysis"
        Me.cmdTabAnalysis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTabAnalysis.Size = New System.Drawing.Size(81, 26)
        Me.cmdTabAnalysis.TabIndex = 8
        Me.cmdTabAnalysis.Tag = "18"
        Me.cmdTabAnalysis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTabAnalysis, "Analyse and display test results")
        Me.cmdTabAnalysis.UseVisualStyleBackColor = False
        '
        'cmdTabDetails
        '
        Me.cmdTabDetails.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTabDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTabDetails.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabDetails.Image = CType(resources.GetObject("cmdTabDetails.Image"), System.Drawing.Image)
        Me.cmdTabDetails.Location = New System.Drawing.Point(17, 44)
        Me.cmdTabDetails.Name = "cmdTabDetails"
        Me.cmdTabDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTabDetails.Size = New System.Drawing.Size(81, 26)
        Me.cmdTabDetails.TabIndex = 4
        Me.cmdTabDetails.Tag = "18"
        Me.cmdTabDetails.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTabDetails, "Show test details")
        Me.cmdTabDetails.UseVisualStyleBackColor = False
        '
        'cmdTabAcquisition
        '
        Me.cmdTabAcquisition.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTabAcquisition.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTabAcquisition.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabAcquisition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabAcquisition.Image = CType(resources.GetObject("cmdTabAcquisition.Image"), System.Drawing.Image)
        Me.cmdTabAcquisition.Location = New System.Drawing.Point(98, 44)
        Me.cmdTabAcquisition.Name = "cmdTabAcquisition"
        Me.cmdTabAcquisition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTabAcquisition.Size = New System.Drawing.Size(81, 26)
        Me.cmdTabAcquisition.TabIndex = 5
        Me.cmdTabAcquisition.Tag = "18"
        Me.cmdTabAcquisition.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTabAcquisition, "Test parameters")
        Me.cmdTabAcquisition.UseVisualStyleBackColor = False
        '
        'cmdTabPosition
        '
        Me.cmdTabPosition.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTabPosition.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTabPosition.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabPosition.Image = CType(resources.GetObject("cmdTabPosition.Image"), System.Drawing.Image)
        Me.cmdTabPosition.Location = New System.Drawing.Point(179, 44)
        Me.cmdTabPosition.Name = "cmdTabPosition"
        Me.cmdTabPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTabPosition.Size = New System.Drawing.Size(81, 26)
        Me.cmdTabPosition.TabIndex = 6
        Me.cmdTabPosition.Tag = "18"
        Me.cmdTabPosition.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTabPosition, "Scheduled stage movement")
        Me.cmdTabPosition.UseVisualStyleBackColor = False
        '
        'cmdTabSpecial
        '
        Me.cmdTabSpecial.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTabSpecial.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTabSpecial.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabSpecial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabSpecial.Image = CType(resources.GetObject("cmdTabSpecial.Image"), System.Drawing.Image)
        Me.cmdTabSpecial.Location = New System.Drawing.Point(260, 44)
        Me.cmdTabSpecial.Name = "cmdTabSpecial"
        Me.cmdTabSpecial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTabSpecial.Size = New System.Drawing.Size(81, 26)
        Me.cmdTabSpecial.TabIndex = 7
        Me.cmdTabSpecial.Tag = "18"
        Me.cmdTabSpecial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdTabSpecial, "Other test parameters")
        Me.cmdTabSpecial.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(504, 42)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 26)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Return to main menu")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdPlot
        '
        Me.cmdPlot.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPlot.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlot.Image = CType(resources.GetObject("cmdPlot.Image"), System.Drawing.Image)
        Me.cmdPlot.Location = New System.Drawing.Point(504, 121)
        Me.cmdPlot.Name = "cmdPlot"
        Me.cmdPlot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlot.Size = New System.Drawing.Size(81, 26)
        Me.cmdPlot.TabIndex = 2
        Me.cmdPlot.Tag = "18"
        Me.cmdPlot.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPlot, "Plot test data")
        Me.cmdPlot.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(504, 67)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(81, 26)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Tag = "11"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Save settings to file")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdData
        '
        Me.cmdData.BackColor = System.Drawing.SystemColors.Control
        Me.cmdData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdData.Image = CType(resources.GetObject("cmdData.Image"), System.Drawing.Image)
        Me.cmdData.Location = New System.Drawing.Point(504, 146)
        Me.cmdData.Name = "cmdData"
        Me.cmdData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdData.Size = New System.Drawing.Size(81, 26)
        Me.cmdData.TabIndex = 3
        Me.cmdData.Tag = "18"
        Me.cmdData.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdData, "Display test data")
        Me.cmdData.UseVisualStyleBackColor = False
        '
        'chkDepthRangeHigh
        '
        Me.chkDepthRangeHigh.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkDepthRangeHigh.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDepthRangeHigh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDepthRangeHigh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDepthRangeHigh.Location = New System.Drawing.Point(369, 325)
        Me.chkDepthRangeHigh.Name = "chkDepthRangeHigh"
        Me.chkDepthRangeHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDepthRangeHigh.Size = New System.Drawing.Size(99, 19)
        Me.chkDepthRangeHigh.TabIndex = 42
        Me.chkDepthRangeHigh.Text = "Depth Range B"
        Me.ToolTip1.SetToolTip(Me.chkDepthRangeHigh, "Set to Depth x10")
        Me.chkDepthRangeHigh.UseVisualStyleBackColor = False
        '
        'chkForceRangeHigh
        '
        Me.chkForceRangeHigh.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkForceRangeHigh.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkForceRangeHigh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkForceRangeHigh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkForceRangeHigh.Location = New System.Drawing.Point(369, 307)
        Me.chkForceRangeHigh.Name = "chkForceRangeHigh"
        Me.chkForceRangeHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForceRangeHigh.Size = New System.Drawing.Size(99, 17)
        Me.chkForceRangeHigh.TabIndex = 41
        Me.chkForceRangeHigh.Text = "Force Range B"
        Me.ToolTip1.SetToolTip(Me.chkForceRangeHigh, "Set to Force x10")
        Me.chkForceRangeHigh.UseVisualStyleBackColor = False
        '
        'chkAcquisitionDisableDepthSensorReset
        '
        Me.chkAcquisitionDisableDepthSensorReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkAcquisitionDisableDepthSensorReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAcquisitionDisableDepthSensorReset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcquisitionDisableDepthSensorReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAcquisitionDisableDepthSensorReset.Location = New System.Drawing.Point(5, 80)
        Me.chkAcquisitionDisableDepthSensorReset.Name = "chkAcquisitionDisableDepthSensorReset"
        Me.chkAcquisitionDisableDepthSensorReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAcquisitionDisableDepthSensorReset.Size = New System.Drawing.Size(158, 19)
        Me.chkAcquisitionDisableDepthSensorReset.TabIndex = 105
        Me.chkAcquisitionDisableDepthSensorReset.Tag = "1669"
        Me.chkAcquisitionDisableDepthSensorReset.Text = "Disable depth sensor reset"
        Me.ToolTip1.SetToolTip(Me.chkAcquisitionDisableDepthSensorReset, "Disables a depth sensor reset at the start of each subsequent test")
        Me.chkAcquisitionDisableDepthSensorReset.UseVisualStyleBackColor = False
        '
        'txtAcquisitionScriptFile
        '
        Me.txtAcquisitionScriptFile.AcceptsReturn = True
        Me.txtAcquisitionScriptFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtAcquisitionScriptFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAcquisitionScriptFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAcquisitionScriptFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAcquisitionScriptFile.Location = New System.Drawing.Point(257, 352)
        Me.txtAcquisitionScriptFile.MaxLength = 0
        Me.txtAcquisitionScriptFile.Name = "txtAcquisitionScriptFile"
        Me.txtAcquisitionScriptFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAcquisitionScriptFile.Size = New System.Drawing.Size(158, 20)
        Me.txtAcquisitionScriptFile.TabIndex = 22
        Me.txtAcquisitionScriptFile.Tag = "91"
        Me.ToolTip1.SetToolTip(Me.txtAcquisitionScriptFile, "Script file for custom tests")
        '
        'cmbAcquisitionControlMethod
        '
        Me.cmbAcquisitionControlMethod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAcquisitionControlMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAcquisitionControlMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAcquisitionControlMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbAcquisitionControlMethod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAcquisitionControlMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAcquisitionControlMethod.Location = New System.Drawing.Point(70, 296)
        Me.cmbAcquisitionControlMethod.Name = "cmbAcquisitionControlMethod"
        Me.cmbAcquisitionControlMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAcquisitionControlMethod.Size = New System.Drawing.Size(73, 22)
        Me.cmbAcquisitionControlMethod.TabIndex = 20
        Me.cmbAcquisitionControlMethod.Tag = "27"
        Me.ToolTip1.SetToolTip(Me.cmbAcquisitionControlMethod, "Progression method for increments")
        '
        'cmdBrowseAcquisitionScriptFile
        '
        Me.cmdBrowseAcquisitionScriptFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseAcquisitionScriptFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdBrowseAcquisitionScriptFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseAcquisitionScriptFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseAcquisitionScriptFile.Image = CType(resources.GetObject("cmdBrowseAcquisitionScriptFile.Image"), System.Drawing.Image)
        Me.cmdBrowseAcquisitionScriptFile.Location = New System.Drawing.Point(418, 352)
        Me.cmdBrowseAcquisitionScriptFile.Name = "cmdBrowseAcquisitionScriptFile"
        Me.cmdBrowseAcquisitionScriptFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseAcquisitionScriptFile.Size = New System.Drawing.Size(17, 17)
        Me.cmdBrowseAcquisitionScriptFile.TabIndex = 23
        Me.cmdBrowseAcquisitionScriptFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdBrowseAcquisitionScriptFile, "Browse script files")
        Me.cmdBrowseAcquisitionScriptFile.UseVisualStyleBackColor = False
        '
        'txtDetailTemperature
        '
        Me.txtDetailTemperature.AcceptsReturn = True
        Me.txtDetailTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.txtDetailTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDetailTemperature.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDetailTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDetailTemperature.Location = New System.Drawing.Point(82, 194)
        Me.txtDetailTemperature.MaxLength = 0
        Me.txtDetailTemperature.Name = "txtDetailTemperature"
        Me.txtDetailTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDetailTemperature.Size = New System.Drawing.Size(78, 20)
        Me.txtDetailTemperature.TabIndex = 50
        Me.txtDetailTemperature.Tag = "16"
        Me.ToolTip1.SetToolTip(Me.txtDetailTemperature, "Temperature during the test")
        '
        'txtDetailSpecimenReference
        '
        Me.txtDetailSpecimenReference.AcceptsReturn = True
        Me.txtDetailSpecimenReference.BackColor = System.Drawing.SystemColors.Window
        Me.txtDetailSpecimenReference.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDetailSpecimenReference.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDetailSpecimenReference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDetailSpecimenReference.Location = New System.Drawing.Point(82, 172)
        Me.txtDetailSpecimenReference.MaxLength = 0
        Me.txtDetailSpecimenReference.Name = "txtDetailSpecimenReference"
        Me.txtDetailSpecimenReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDetailSpecimenReference.Size = New System.Drawing.Size(149, 20)
        Me.txtDetailSpecimenReference.TabIndex = 49
        Me.txtDetailSpecimenReference.Tag = "16"
        Me.ToolTip1.SetToolTip(Me.txtDetailSpecimenReference, "Reference or serial no of test piece")
        '
        'txtDetailTitle
        '
        Me.txtDetailTitle.AcceptsReturn = True
        Me.txtDetailTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtDetailTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDetailTitle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDetailTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDetailTitle.Location = New System.Drawing.Point(82, 58)
        Me.txtDetailTitle.MaxLength = 0
        Me.txtDetailTitle.Name = "txtDetailTitle"
        Me.txtDetailTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDetailTitle.Size = New System.Drawing.Size(149, 20)
        Me.txtDetailTitle.TabIndex = 44
        Me.txtDetailTitle.Tag = "14"
        Me.ToolTip1.SetToolTip(Me.txtDetailTitle, "Title for test")
        '
        'txtDetailProject
        '
        Me.txtDetailProject.AcceptsReturn = True
        Me.txtDetailProject.BackColor = System.Drawing.SystemColors.Window
        Me.txtDetailProject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDetailProject.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDetailProject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDetailProject.Location = New System.Drawing.Point(82, 126)
        Me.txtDetailProject.MaxLength = 0
        Me.txtDetailProject.Name = "txtDetailProject"
        Me.txtDetailProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDetailProject.Size = New System.Drawing.Size(149, 20)
        Me.txtDetailProject.TabIndex = 47
        Me.txtDetailProject.Tag = "18"
        Me.ToolTip1.SetToolTip(Me.txtDetailProject, "Name of project within which test belongs")
        '
        'txtDetailOperator
        '
        Me.txtDetailOperator.AcceptsReturn = True
        Me.txtDetailOperator.BackColor = System.Drawing.SystemColors.Window
        Me.txtDetailOperator.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDetailOperator.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDetailOperator.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDetailOperator.Location = New System.Drawing.Point(82, 103)
        Me.txtDetailOperator.MaxLength = 0
        Me.txtDetailOperator.Name = "txtDetailOperator"
        Me.txtDetailOperator.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDetailOperator.Size = New System.Drawing.Size(149, 20)
        Me.txtDetailOperator.TabIndex = 46
        Me.txtDetailOperator.Tag = "16"
        Me.ToolTip1.SetToolTip(Me.txtDetailOperator, "Person doing the test")
        '
        'txtDetailComments
        '
        Me.txtDetailComments.AcceptsReturn = True
        Me.txtDetailComments.BackColor = System.Drawing.SystemColors.Window
        Me.txtDetailComments.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDetailComments.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDetailComments.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDetailComments.Location = New System.Drawing.Point(82, 217)
        Me.txtDetailComments.MaxLength = 0
        Me.txtDetailComments.Multiline = True
        Me.txtDetailComments.Name = "txtDetailComments"
        Me.txtDetailComments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDetailComments.Size = New System.Drawing.Size(149, 99)
        Me.txtDetailComments.TabIndex = 51
        Me.txtDetailComments.Tag = "20"
        Me.ToolTip1.SetToolTip(Me.txtDetailComments, "Comments about the test")
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(170, 336)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(81, 26)
        Me.cmdPrint.TabIndex = 52
        Me.cmdPrint.Tag = "13"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPrint, "Print test parameter file")
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'fraScratch
        '
        Me.fraScratch.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraScratch.Controls.Add(Me.txtScratchWearOffset)
        Me.fraScratch.Controls.Add(Me.txtScratchWearPasses)
        Me.fraScratch.Controls.Add(Me.chkScratchPreScan)
        Me.fraScratch.Controls.Add(Me.txtScratchTraverse)
        Me.fraScratch.Controls.Add(Me.cmbScratchDirection)
        Me.fraScratch.Controls.Add(Me.txtScratchVelocity)
        Me.fraScratch.Controls.Add(Me.chkScratchEnable)
        Me.fraScratch.Controls.Add(Me.Label6)
        Me.fraScratch.Controls.Add(Me.lblScratchWearOffset)
        Me.fraScratch.Controls.Add(Me.lblScratchWearPasses)
        Me.fraScratch.Controls.Add(Me.Label31)
        Me.fraScratch.Controls.Add(Me.lblScratchTraverse)
        Me.fraScratch.Controls.Add(Me.lblScratchDirection)
        Me.fraScratch.Controls.Add(Me.lblScratchVelocity)
        Me.fraScratch.Controls.Add(Me.Label28)
        Me.fraScratch.Controls.Add(Me.Image2)
        Me.fraScratch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraScratch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraScratch.Location = New System.Drawing.Point(15, 17)
        Me.fraScratch.Name = "fraScratch"
        Me.fraScratch.Padding = New System.Windows.Forms.Padding(0)
        Me.fraScratch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraScratch.Size = New System.Drawing.Size(168, 376)
        Me.fraScratch.TabIndex = 175
        Me.fraScratch.TabStop = False
        Me.fraScratch.Tag = "1360"
        Me.fraScratch.Text = "Scratch Test"
        Me.ToolTip1.SetToolTip(Me.fraScratch, "1668")
        '
        'txtScratchWearOffset
        '
        Me.txtScratchWearOffset.AcceptsReturn = True
        Me.txtScratchWearOffset.BackColor = System.Drawing.SystemColors.Window
        Me.txtScratchWearOffset.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScratchWearOffset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScratchWearOffset.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScratchWearOffset.Location = New System.Drawing.Point(91, 109)
        Me.txtScratchWearOffset.MaxLength = 0
        Me.txtScratchWearOffset.Name = "txtScratchWearOffset"
        Me.txtScratchWearOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScratchWearOffset.Size = New System.Drawing.Size(41, 20)
        Me.txtScratchWearOffset.TabIndex = 94
        Me.txtScratchWearOffset.Tag = "64"
        Me.ToolTip1.SetToolTip(Me.txtScratchWearOffset, "Orthogonal offset after pass for multiple passes")
        '
        'txtScratchWearPasses
        '
        Me.txtScratchWearPasses.AcceptsReturn = True
        Me.txtScratchWearPasses.BackColor = System.Drawing.SystemColors.Window
        Me.txtScratchWearPasses.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScratchWearPasses.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScratchWearPasses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScratchWearPasses.Location = New System.Drawing.Point(91, 86)
        Me.txtScratchWearPasses.MaxLength = 0
        Me.txtScratchWearPasses.Name = "txtScratchWearPasses"
        Me.txtScratchWearPasses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScratchWearPasses.Size = New System.Drawing.Size(41, 20)
        Me.txtScratchWearPasses.TabIndex = 93
        Me.txtScratchWearPasses.Tag = "64"
        Me.ToolTip1.SetToolTip(Me.txtScratchWearPasses, "Number of passes")
        '
        'chkScratchPreScan
        '
        Me.chkScratchPreScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkScratchPreScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkScratchPreScan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkScratchPreScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkScratchPreScan.Location = New System.Drawing.Point(9, 136)
        Me.chkScratchPreScan.Name = "chkScratchPreScan"
        Me.chkScratchPreScan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkScratchPreScan.Size = New System.Drawing.Size(150, 17)
        Me.chkScratchPreScan.TabIndex = 95
        Me.chkScratchPreScan.Tag = "1339"
        Me.chkScratchPreScan.Text = "Include pre-scan"
        Me.ToolTip1.SetToolTip(Me.chkScratchPreScan, "Pre-scan surface for depth profile")
        Me.chkScratchPreScan.UseVisualStyleBackColor = False
        '
        'txtScratchTraverse
        '
        Me.txtScratchTraverse.AcceptsReturn = True
        Me.txtScratchTraverse.BackColor = System.Drawing.SystemColors.Window
        Me.txtScratchTraverse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScratchTraverse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScratchTraverse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScratchTraverse.Location = New System.Drawing.Point(92, 38)
        Me.txtScratchTraverse.MaxLength = 0
        Me.txtScratchTraverse.Name = "txtScratchTraverse"
        Me.txtScratchTraverse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScratchTraverse.Size = New System.Drawing.Size(41, 20)
        Me.txtScratchTraverse.TabIndex = 91
        Me.txtScratchTraverse.Tag = "64"
        Me.ToolTip1.SetToolTip(Me.txtScratchTraverse, "Maximum length of scratch")
        '
        'cmbScratchDirection
        '
        Me.cmbScratchDirection.BackColor = System.Drawing.SystemColors.Window
        Me.cmbScratchDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbScratchDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScratchDirection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbScratchDirection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbScratchDirection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbScratchDirection.Location = New System.Drawing.Point(92, 61)
        Me.cmbScratchDirection.Name = "cmbScratchDirection"
        Me.cmbScratchDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbScratchDirection.Size = New System.Drawing.Size(73, 22)
        Me.cmbScratchDirection.TabIndex = 92
        Me.cmbScratchDirection.Tag = "65"
        Me.ToolTip1.SetToolTip(Me.cmbScratchDirection, "Direction for scratch test")
        '
        'txtScratchVelocity
        '
        Me.txtScratchVelocity.AcceptsReturn = True
        Me.txtScratchVelocity.BackColor = System.Drawing.SystemColors.Window
        Me.txtScratchVelocity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScratchVelocity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScratchVelocity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScratchVelocity.Location = New System.Drawing.Point(92, 15)
        Me.txtScratchVelocity.MaxLength = 0
        Me.txtScratchVelocity.Name = "txtScratchVelocity"
        Me.txtScratchVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScratchVelocity.Size = New System.Drawing.Size(41, 20)
        Me.txtScratchVelocity.TabIndex = 90
        Me.txtScratchVelocity.Tag = "63"
        Me.ToolTip1.SetToolTip(Me.txtScratchVelocity, "Stage velocity for scratch test")
        '
        'chkScratchEnable
        '
        Me.chkScratchEnable.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkScratchEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkScratchEnable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkScratchEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkScratchEnable.Location = New System.Drawing.Point(9, 159)
        Me.chkScratchEnable.Name = "chkScratchEnable"
        Me.chkScratchEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkScratchEnable.Size = New System.Drawing.Size(126, 17)
        Me.chkScratchEnable.TabIndex = 96
        Me.chkScratchEnable.Tag = "1339"
        Me.chkScratchEnable.Text = "Enable Scratch Test"
        Me.ToolTip1.SetToolTip(Me.chkScratchEnable, "Enable stage movement for a scratch test")
        Me.chkScratchEnable.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(136, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 17)
        Me.Label6.TabIndex = 208
        Me.Label6.Text = "um"
        '
        'lblScratchWearOffset
        '
        Me.lblScratchWearOffset.BackColor = System.Drawing.Color.Transparent
        Me.lblScratchWearOffset.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScratchWearOffset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScratchWearOffset.ForeColor = System.Drawing.Color.Black
        Me.lblScratchWearOffset.Location = New System.Drawing.Point(9, 114)
        Me.lblScratchWearOffset.Name = "lblScratchWearOffset"
        Me.lblScratchWearOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScratchWearOffset.Size = New System.Drawing.Size(83, 20)
        Me.lblScratchWearOffset.TabIndex = 207
        Me.lblScratchWearOffset.Tag = "65"
        Me.lblScratchWearOffset.Text = "Pass offset"
        '
        'lblScratchWearPasses
        '
        Me.lblScratchWearPasses.BackColor = System.Drawing.Color.Transparent
        Me.lblScratchWearPasses.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScratchWearPasses.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScratchWearPasses.ForeColor = System.Drawing.Color.Black
        Me.lblScratchWearPasses.Location = New System.Drawing.Point(9, 88)
        Me.lblScratchWearPasses.Name = "lblScratchWearPasses"
        Me.lblScratchWearPasses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScratchWearPasses.Size = New System.Drawing.Size(81, 17)
        Me.lblScratchWearPasses.TabIndex = 206
        Me.lblScratchWearPasses.Tag = "65"
        Me.lblScratchWearPasses.Text = "No. passes"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(137, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(25, 17)
        Me.Label31.TabIndex = 180
        Me.Label31.Text = "um"
        '
        'lblScratchTraverse
        '
        Me.lblScratchTraverse.BackColor = System.Drawing.Color.Transparent
        Me.lblScratchTraverse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScratchTraverse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScratchTraverse.ForeColor = System.Drawing.Color.Black
        Me.lblScratchTraverse.Location = New System.Drawing.Point(10, 42)
        Me.lblScratchTraverse.Name = "lblScratchTraverse"
        Me.lblScratchTraverse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScratchTraverse.Size = New System.Drawing.Size(67, 17)
        Me.lblScratchTraverse.TabIndex = 179
        Me.lblScratchTraverse.Tag = "64"
        Me.lblScratchTraverse.Text = "Traverse (l)"
        '
        'lblScratchDirection
        '
        Me.lblScratchDirection.BackColor = System.Drawing.Color.Transparent
        Me.lblScratchDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScratchDirection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScratchDirection.ForeColor = System.Drawing.Color.Black
        Me.lblScratchDirection.Location = New System.Drawing.Point(10, 65)
        Me.lblScratchDirection.Name = "lblScratchDirection"
        Me.lblScratchDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScratchDirection.Size = New System.Drawing.Size(70, 17)
        Me.lblScratchDirection.TabIndex = 178
        Me.lblScratchDirection.Tag = "65"
        Me.lblScratchDirection.Text = "Direction"
        '
        'lblScratchVelocity
        '
        Me.lblScratchVelocity.BackColor = System.Drawing.Color.Transparent
        Me.lblScratchVelocity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScratchVelocity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScratchVelocity.ForeColor = System.Drawing.Color.Black
        Me.lblScratchVelocity.Location = New System.Drawing.Point(10, 18)
        Me.lblScratchVelocity.Name = "lblScratchVelocity"
        Me.lblScratchVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScratchVelocity.Size = New System.Drawing.Size(74, 17)
        Me.lblScratchVelocity.TabIndex = 177
        Me.lblScratchVelocity.Tag = "63"
        Me.lblScratchVelocity.Text = "Velocity (v)"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(137, 17)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
#End Region
End Class
