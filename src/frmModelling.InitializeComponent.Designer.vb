Partial Class frmModelling
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModelling))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdBrowseFEScriptFile = New System.Windows.Forms.Button
        Me.txtFEScriptFile = New System.Windows.Forms.TextBox
        Me.txtIndenterLoad = New System.Windows.Forms.TextBox
        Me.chkZip = New System.Windows.Forms.CheckBox
        Me.txtZipTolerance = New System.Windows.Forms.TextBox
        Me.txtMaximumIterations = New System.Windows.Forms.TextBox
        Me.txtResidualTolerance = New System.Windows.Forms.TextBox
        Me.txtDisplacementTolerance = New System.Windows.Forms.TextBox
        Me.txtFilmThickness = New System.Windows.Forms.TextBox
        Me.txtz = New System.Windows.Forms.TextBox
        Me.txtr = New System.Windows.Forms.TextBox
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmdBuild = New System.Windows.Forms.Button
        Me.chkGeometry = New System.Windows.Forms.CheckBox
        Me.optElasticPlastic = New System.Windows.Forms.RadioButton
        Me.optElastic = New System.Windows.Forms.RadioButton
        Me.cmdCalculate = New System.Windows.Forms.Button
        Me.cmdStop = New System.Windows.Forms.Button
        Me.cmdCreateResult = New System.Windows.Forms.Button
        Me.txtLoadCaseFinish = New System.Windows.Forms.TextBox
        Me.txtLoadCaseStart = New System.Windows.Forms.TextBox
        Me.chkVM = New System.Windows.Forms.CheckBox
        Me.chkTR = New System.Windows.Forms.CheckBox
        Me.chkS3 = New System.Windows.Forms.CheckBox
        Me.chkS2 = New System.Windows.Forms.CheckBox
        Me.chkS1 = New System.Windows.Forms.CheckBox
        Me.chktrz = New System.Windows.Forms.CheckBox
        Me.chksz = New System.Windows.Forms.CheckBox
        Me.chkshoop = New System.Windows.Forms.CheckBox
        Me.chksr = New System.Windows.Forms.CheckBox
        Me.cmdPlot = New System.Windows.Forms.Button
        Me.txtFilmResidualStress = New System.Windows.Forms.TextBox
        Me.txtFilmStrainIndex = New System.Windows.Forms.TextBox
        Me.txtFilmYieldStress = New System.Windows.Forms.TextBox
        Me.txtFilmElasticModulus = New System.Windows.Forms.TextBox
        Me.txtFilmPoissonsRatio = New System.Windows.Forms.TextBox
        Me.txtSpecimenStrainIndex = New System.Windows.Forms.TextBox
        Me.txtSpecimenYieldStress = New System.Windows.Forms.TextBox
        Me.txtSpecimenPoissonsRatio = New System.Windows.Forms.TextBox
        Me.txtSpecimenElasticModulus = New System.Windows.Forms.TextBox
        Me.chkProbeCorrection = New System.Windows.Forms.CheckBox
        Me.txtIndenterFriction = New System.Windows.Forms.TextBox
        Me.txtIndenterPoissonsRatio = New System.Windows.Forms.TextBox
        Me.txtIndenterModulus = New System.Windows.Forms.TextBox
        Me.txtFEIndenterAngle = New System.Windows.Forms.TextBox
        Me.cmbFEIndenterType = New System.Windows.Forms.ComboBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdData = New System.Windows.Forms.Button
        Me.optSurfer = New System.Windows.Forms.RadioButton
        Me.optGrapher = New System.Windows.Forms.RadioButton
        Me.optText = New System.Windows.Forms.RadioButton
        Me.optIBIS = New System.Windows.Forms.RadioButton
        Me.optSurfaceD = New System.Windows.Forms.RadioButton
        Me.optDisplacements = New System.Windows.Forms.RadioButton
        Me.optAxis = New System.Windows.Forms.RadioButton
        Me.optSurface = New System.Windows.Forms.RadioButton
        Me.optStresses = New System.Windows.Forms.RadioButton
        Me.optPh = New System.Windows.Forms.RadioButton
        Me.optPlotWindow = New System.Windows.Forms.RadioButton
        Me.chkHydrostatic = New System.Windows.Forms.CheckBox
        Me.chkCreateResults = New System.Windows.Forms.CheckBox
        Me.cmbFEAProgram = New System.Windows.Forms.ComboBox
        Me.txtGridType = New System.Windows.Forms.TextBox
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.lblAcquisitionScriptFile = New System.Windows.Forms.Label
        Me.lblLoadUnits = New System.Windows.Forms.Label
        Me.lblForce = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.fraGrid = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblza = New System.Windows.Forms.Label
        Me.lblra = New System.Windows.Forms.Label
        Me.lblraUnits = New System.Windows.Forms.Label
        Me.lblzaUnits = New System.Windows.Forms.Label
        Me.fraTrajectories = New System.Windows.Forms.GroupBox
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.lblPleaseWait = New System.Windows.Forms.Label
        Me.fraOptions = New System.Windows.Forms.GroupBox
        Me.optProgressBar = New System.Windows.Forms.RadioButton
        Me.optNoDisplay = New System.Windows.Forms.RadioButton
        Me.optFullText = New System.Windows.Forms.RadioButton
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me.fraOutput = New System.Windows.Forms.GroupBox
        Me.fraStresses = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fraFilm = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.fraSpecimen = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lblSpecimenHardness = New System.Windows.Forms.Label
        Me.lblSpecimenElasticModulus = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.fraIndenter = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblIndenterPoissonsRatio = New System.Windows.Forms.Label
        Me.lblIndenterModulus = New System.Windows.Forms.Label
        Me.lblIndenterAngleUnits = New System.Windows.Forms.Label
        Me.lblIndenterAngle = New System.Windows.Forms.Label
        Me.imgHelp = New System.Windows.Forms.PictureBox
        Me.imgClose = New System.Windows.Forms.PictureBox
        Me.lblCaption = New System.Windows.Forms.Label
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.fraGrid.SuspendLayout()
        Me.fraTrajectories.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.fraOptions.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me.fraOutput.SuspendLayout()
        Me.fraStresses.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.fraFilm.SuspendLayout()
        Me.fraSpecimen.SuspendLayout()
        Me.fraIndenter.SuspendLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdBrowseFEScriptFile
        '
        Me.cmdBrowseFEScriptFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseFEScriptFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdBrowseFEScriptFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseFEScriptFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseFEScriptFile.Image = CType(resources.GetObject("cmdBrowseFEScriptFile.Image"), System.Drawing.Image)
        Me.cmdBrowseFEScriptFile.Location = New System.Drawing.Point(211, 37)
        Me.cmdBrowseFEScriptFile.Name = "cmdBrowseFEScriptFile"
        Me.cmdBrowseFEScriptFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseFEScriptFile.Size = New System.Drawing.Size(17, 17)
        Me.cmdBrowseFEScriptFile.TabIndex = 46
        Me.cmdBrowseFEScriptFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdBrowseFEScriptFile, "Browse script files")
        Me.cmdBrowseFEScriptFile.UseVisualStyleBackColor = False
        '
        'txtFEScriptFile
        '
        Me.txtFEScriptFile.AcceptsReturn = True
        Me.txtFEScriptFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFEScriptFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFEScriptFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFEScriptFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFEScriptFile.Location = New System.Drawing.Point(36, 36)
        Me.txtFEScriptFile.MaxLength = 0
        Me.txtFEScriptFile.Name = "txtFEScriptFile"
        Me.txtFEScriptFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFEScriptFile.Size = New System.Drawing.Size(175, 20)
        Me.txtFEScriptFile.TabIndex = 20
        Me.txtFEScriptFile.Tag = "91"
        Me.ToolTip1.SetToolTip(Me.txtFEScriptFile, "Script file for custom load steps (or leave blank for default steps)")
        '
        'txtIndenterLoad
        '
        Me.txtIndenterLoad.AcceptsReturn = True
        Me.txtIndenterLoad.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIndenterLoad.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIndenterLoad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndenterLoad.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIndenterLoad.Location = New System.Drawing.Point(36, 14)
        Me.txtIndenterLoad.MaxLength = 0
        Me.txtIndenterLoad.Name = "txtIndenterLoad"
        Me.txtIndenterLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIndenterLoad.Size = New System.Drawing.Size(41, 20)
        Me.txtIndenterLoad.TabIndex = 19
        Me.txtIndenterLoad.Tag = "75"
        Me.ToolTip1.SetToolTip(Me.txtIndenterLoad, "Indenter load")
        '
        'chkZip
        '
        Me.chkZip.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkZip.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZip.Location = New System.Drawing.Point(112, 77)
        Me.chkZip.Name = "chkZip"
        Me.chkZip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZip.Size = New System.Drawing.Size(17, 14)
        Me.chkZip.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.chkZip, "Check to zip mesh before saving")
        Me.chkZip.UseVisualStyleBackColor = False
        '
        'txtZipTolerance
        '
        Me.txtZipTolerance.AcceptsReturn = True
        Me.txtZipTolerance.BackColor = System.Drawing.Color.White
        Me.txtZipTolerance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZipTolerance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZipTolerance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZipTolerance.Location = New System.Drawing.Point(44, 73)
        Me.txtZipTolerance.MaxLength = 0
        Me.txtZipTolerance.Name = "txtZipTolerance"
        Me.txtZipTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZipTolerance.Size = New System.Drawing.Size(64, 20)
        Me.txtZipTolerance.TabIndex = 30
        Me.txtZipTolerance.Tag = "21"
        Me.ToolTip1.SetToolTip(Me.txtZipTolerance, "Zip tolerance")
        '
        'txtMaximumIterations
        '
        Me.txtMaximumIterations.AcceptsReturn = True
        Me.txtMaximumIterations.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMaximumIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaximumIterations.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaximumIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaximumIterations.Location = New System.Drawing.Point(92, 29)
        Me.txtMaximumIterations.MaxLength = 0
        Me.txtMaximumIterations.Name = "txtMaximumIterations"
        Me.txtMaximumIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaximumIterations.Size = New System.Drawing.Size(28, 20)
        Me.txtMaximumIterations.TabIndex = 28
        Me.txtMaximumIterations.Tag = "21"
        Me.ToolTip1.SetToolTip(Me.txtMaximumIterations, "Maximum number of iterations")
        '
        'txtResidualTolerance
        '
        Me.txtResidualTolerance.AcceptsReturn = True
        Me.txtResidualTolerance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtResidualTolerance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResidualTolerance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResidualTolerance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResidualTolerance.Location = New System.Drawing.Point(44, 51)
        Me.txtResidualTolerance.MaxLength = 0
        Me.txtResidualTolerance.Name = "txtResidualTolerance"
        Me.txtResidualTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResidualTolerance.Size = New System.Drawing.Size(41, 20)
        Me.txtResidualTolerance.TabIndex = 29
        Me.txtResidualTolerance.Tag = "21"
        Me.ToolTip1.SetToolTip(Me.txtResidualTolerance, "Force tolerance")
        '
        'txtDisplacementTolerance
        '
        Me.txtDisplacementTolerance.AcceptsReturn = True
        Me.txtDisplacementTolerance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDisplacementTolerance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisplacementTolerance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplacementTolerance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisplacementTolerance.Location = New System.Drawing.Point(44, 29)
        Me.txtDisplacementTolerance.MaxLength = 0
        Me.txtDisplacementTolerance.Name = "txtDisplacementTolerance"
        Me.txtDisplacementTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisplacementTolerance.Size = New System.Drawing.Size(41, 20)
        Me.txtDisplacementTolerance.TabIndex = 27
        Me.txtDisplacementTolerance.Tag = "21"
        Me.ToolTip1.SetToolTip(Me.txtDisplacementTolerance, "Displacement tolerance")
        '
        'txtFilmThickness
        '
        Me.txtFilmThickness.AcceptsReturn = True
        Me.txtFilmThickness.BackColor = System.Drawing.Color.White
        Me.txtFilmThickness.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilmThickness.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilmThickness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilmThickness.Location = New System.Drawing.Point(41, 61)
        Me.txtFilmThickness.MaxLength = 0
        Me.txtFilmThickness.Name = "txtFilmThickness"
        Me.txtFilmThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilmThickness.Size = New System.Drawing.Size(41, 20)
        Me.txtFilmThickness.TabIndex = 23
        Me.txtFilmThickness.Tag = "21"
        Me.ToolTip1.SetToolTip(Me.txtFilmThickness, "Film thickness")
        '
        'txtz
        '
        Me.txtz.AcceptsReturn = True
        Me.txtz.BackColor = System.Drawing.Color.White
        Me.txtz.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtz.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtz.Location = New System.Drawing.Point(22, 38)
        Me.txtz.MaxLength = 0
        Me.txtz.Name = "txtz"
        Me.txtz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtz.Size = New System.Drawing.Size(34, 20)
        Me.txtz.TabIndex = 22
        Me.txtz.Tag = "42"
        Me.ToolTip1.SetToolTip(Me.txtz, "Range ")
        '
        'txtr
        '
        Me.txtr.AcceptsReturn = True
        Me.txtr.BackColor = System.Drawing.Color.White
        Me.txtr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtr.Location = New System.Drawing.Point(22, 17)
        Me.txtr.MaxLength = 0
        Me.txtr.Name = "txtr"
        Me.txtr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtr.Size = New System.Drawing.Size(34, 20)
        Me.txtr.TabIndex = 21
        Me.txtr.Tag = "39"
        Me.ToolTip1.SetToolTip(Me.txtr, "Range")
        '
        'cmdOpen
        '
        Me.cmdOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdOpen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.Image = CType(resources.GetObject("cmdOpen.Image"), System.Drawing.Image)
        Me.cmdOpen.Location = New System.Drawing.Point(311, 3)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpen.Size = New System.Drawing.Size(81, 26)
        Me.cmdOpen.TabIndex = 32
        Me.cmdOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdOpen, "Open previously saved FE Model file")
        Me.cmdOpen.UseVisualStyleBackColor = False
        '
        'cmdBuild
        '
        Me.cmdBuild.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuild.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdBuild.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuild.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuild.Image = CType(resources.GetObject("cmdBuild.Image"), System.Drawing.Image)
        Me.cmdBuild.Location = New System.Drawing.Point(311, 28)
        Me.cmdBuild.Name = "cmdBuild"
        Me.cmdBuild.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuild.Size = New System.Drawing.Size(81, 27)
        Me.cmdBuild.TabIndex = 33
        Me.cmdBuild.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdBuild, "Rebuild model geometry and save")
        Me.cmdBuild.UseVisualStyleBackColor = False
        '
        'chkGeometry
        '
        Me.chkGeometry.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkGeometry.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGeometry.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGeometry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGeometry.Location = New System.Drawing.Point(25, 53)
        Me.chkGeometry.Name = "chkGeometry"
        Me.chkGeometry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGeometry.Size = New System.Drawing.Size(92, 38)
        Me.chkGeometry.TabIndex = 26
        Me.chkGeometry.Text = "Geometric non linearity"
        Me.ToolTip1.SetToolTip(Me.chkGeometry, "Large displacement correction option")
        Me.chkGeometry.UseVisualStyleBackColor = False
        '
        'optElasticPlastic
        '
        Me.optElasticPlastic.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optElasticPlastic.Cursor = System.Windows.Forms.Cursors.Default
        Me.optElasticPlastic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optElasticPlastic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optElasticPlastic.Location = New System.Drawing.Point(7, 35)
        Me.optElasticPlastic.Name = "optElasticPlastic"
        Me.optElasticPlastic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optElasticPlastic.Size = New System.Drawing.Size(97, 15)
        Me.optElasticPlastic.TabIndex = 25
        Me.optElasticPlastic.TabStop = True
        Me.optElasticPlastic.Text = "Elastic/Plastic"
        Me.ToolTip1.SetToolTip(Me.optElasticPlastic, "Elastic-plastic solution based on stress strain curve")
        Me.optElasticPlastic.UseVisualStyleBackColor = False
        '
        'optElastic
        '
        Me.optElastic.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optElastic.Cursor = System.Windows.Forms.Cursors.Default
        Me.optElastic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optElastic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optElastic.Location = New System.Drawing.Point(7, 17)
        Me.optElastic.Name = "optElastic"
        Me.optElastic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optElastic.Size = New System.Drawing.Size(58, 15)
        Me.optElastic.TabIndex = 24
        Me.optElastic.TabStop = True
        Me.optElastic.Text = "Elastic"
        Me.ToolTip1.SetToolTip(Me.optElastic, "Elastic solution only, no plasticity")
        Me.optElastic.UseVisualStyleBackColor = False
        '
        'cmdCalculate
        '
        Me.cmdCalculate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCalculate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCalculate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalculate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalculate.Image = CType(resources.GetObject("cmdCalculate.Image"), System.Drawing.Image)
        Me.cmdCalculate.Location = New System.Drawing.Point(308, 4)
        Me.cmdCalculate.Name = "cmdCalculate"
        Me.cmdCalculate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalculate.Size = New System.Drawing.Size(81, 26)
        Me.cmdCalculate.TabIndex = 37
        Me.cmdCalculate.Tag = "964"
        Me.cmdCalculate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCalculate, "Run FE Solver ")
        Me.cmdCalculate.UseVisualStyleBackColor = False
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdStop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStop.Image = CType(resources.GetObject("cmdStop.Image"), System.Drawing.Image)
        Me.cmdStop.Location = New System.Drawing.Point(308, 29)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStop.Size = New System.Drawing.Size(81, 26)
        Me.cmdStop.TabIndex = 38
        Me.cmdStop.Tag = "21"
        Me.cmdStop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdStop, "Stop FE Solver")
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'cmdCreateResult
        '
        Me.cmdCreateResult.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCreateResult.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCreateResult.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreateResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreateResult.Image = CType(resources.GetObject("cmdCreateResult.Image"), System.Drawing.Image)
        Me.cmdCreateResult.Location = New System.Drawing.Point(307, 4)
        Me.cmdCreateResult.Name = "cmdCreateResult"
        Me.cmdCreateResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreateResult.Size = New System.Drawing.Size(81, 26)
        Me.cmdCreateResult.TabIndex = 58
        Me.cmdCreateResult.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCreateResult, "Create output file from FE Results file")
        Me.cmdCreateResult.UseVisualStyleBackColor = False
        '
        'txtLoadCaseFinish
        '
        Me.txtLoadCaseFinish.AcceptsReturn = True
        Me.txtLoadCaseFinish.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLoadCaseFinish.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLoadCaseFinish.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoadCaseFinish.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLoadCaseFinish.Location = New System.Drawing.Point(176, 144)
        Me.txtLoadCaseFinish.MaxLength = 0
        Me.txtLoadCaseFinish.Name = "txtLoadCaseFinish"
        Me.txtLoadCaseFinish.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoadCaseFinish.Size = New System.Drawing.Size(29, 20)
        Me.txtLoadCaseFinish.TabIndex = 53
        Me.txtLoadCaseFinish.Tag = "43"
        Me.ToolTip1.SetToolTip(Me.txtLoadCaseFinish, "Finishing step")
        '
        'txtLoadCaseStart
        '
        Me.txtLoadCaseStart.AcceptsReturn = True
        Me.txtLoadCaseStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLoadCaseStart.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLoadCaseStart.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoadCaseStart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLoadCaseStart.Location = New System.Drawing.Point(176, 106)
        Me.txtLoadCaseStart.MaxLength = 0
        Me.txtLoadCaseStart.Name = "txtLoadCaseStart"
        Me.txtLoadCaseStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoadCaseStart.Size = New System.Drawing.Size(29, 20)
        Me.txtLoadCaseStart.TabIndex = 52
        Me.txtLoadCaseStart.Tag = "43"
        Me.ToolTip1.SetToolTip(Me.txtLoadCaseStart, "Starting step")
        '
        'chkVM
        '
        Me.chkVM.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkVM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVM.Location = New System.Drawing.Point(70, 148)
        Me.chkVM.Name = "chkVM"
        Me.chkVM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVM.Size = New System.Drawing.Size(81, 15)
        Me.chkVM.TabIndex = 51
        Me.chkVM.Text = "von Mises"
        Me.ToolTip1.SetToolTip(Me.chkVM, "VonMises+Y*Hydrostatic")
        Me.chkVM.UseVisualStyleBackColor = False
        '
        'chkTR
        '
        Me.chkTR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkTR.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTR.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTR.Location = New System.Drawing.Point(70, 132)
        Me.chkTR.Name = "chkTR"
        Me.chkTR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTR.Size = New System.Drawing.Size(76, 15)
        Me.chkTR.TabIndex = 50
        Me.chkTR.Text = "Tresca"
        Me.ToolTip1.SetToolTip(Me.chkTR, "Tresca+Y*Hydrostatic")
        Me.chkTR.UseVisualStyleBackColor = False
        '
        'chkS3
        '
        Me.chkS3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkS3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkS3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkS3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkS3.Location = New System.Drawing.Point(70, 116)
        Me.chkS3.Name = "chkS3"
        Me.chkS3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkS3.Size = New System.Drawing.Size(49, 15)
        Me.chkS3.TabIndex = 49
        Me.chkS3.Text = "S3"
        Me.ToolTip1.SetToolTip(Me.chkS3, "Third principal stress")
        Me.chkS3.UseVisualStyleBackColor = False
        '
        'chkS2
        '
        Me.chkS2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkS2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkS2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkS2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkS2.Location = New System.Drawing.Point(70, 99)
        Me.chkS2.Name = "chkS2"
        Me.chkS2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkS2.Size = New System.Drawing.Size(48, 15)
        Me.chkS2.TabIndex = 48
        Me.chkS2.Text = "S2"
        Me.ToolTip1.SetToolTip(Me.chkS2, "Second principal stress")
        Me.chkS2.UseVisualStyleBackColor = False
        '
        'chkS1
        '
        Me.chkS1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkS1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkS1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkS1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkS1.Location = New System.Drawing.Point(70, 82)
        Me.chkS1.Name = "chkS1"
        Me.chkS1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkS1.Size = New System.Drawing.Size(49, 15)
        Me.chkS1.TabIndex = 47
        Me.chkS1.Text = "S1"
        Me.ToolTip1.SetToolTip(Me.chkS1, "First principal stress")
        Me.chkS1.UseVisualStyleBackColor = False
        '
        'chktrz
        '
        Me.chktrz.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chktrz.Cursor = System.Windows.Forms.Cursors.Default
        Me.chktrz.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.chktrz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chktrz.Location = New System.Drawing.Point(11, 131)
        Me.chktrz.Name = "chktrz"
        Me.chktrz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chktrz.Size = New System.Drawing.Size(26, 15)
        Me.chktrz.TabIndex = 46
        Me.chktrz.Text = "t"
        Me.ToolTip1.SetToolTip(Me.chktrz, "Shear stress")
        Me.chktrz.UseVisualStyleBackColor = False
        '
        'chksz
        '
        Me.chksz.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chksz.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksz.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.chksz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chksz.Location = New System.Drawing.Point(11, 114)
        Me.chksz.Name = "chksz"
        Me.chksz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksz.Size = New System.Drawing.Size(27, 16)
        Me.chksz.TabIndex = 45
        Me.chksz.Text = "s"
        Me.ToolTip1.SetToolTip(Me.chksz, "Normal stress")
        Me.chksz.UseVisualStyleBackColor = False
        '
        'chkshoop
        '
        Me.chkshoop.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkshoop.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkshoop.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.chkshoop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkshoop.Location = New System.Drawing.Point(11, 97)
        Me.chkshoop.Name = "chkshoop"
        Me.chkshoop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkshoop.Size = New System.Drawing.Size(27, 15)
        Me.chkshoop.TabIndex = 44
        Me.chkshoop.Text = "s"
        Me.ToolTip1.SetToolTip(Me.chkshoop, "Hoop stress")
        Me.chkshoop.UseVisualStyleBackColor = False
        '
        'chksr
        '
        Me.chksr.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chksr.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksr.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.chksr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chksr.Location = New System.Drawing.Point(11, 80)
        Me.chksr.Name = "chksr"
        Me.chksr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksr.Size = New System.Drawing.Size(27, 15)
        Me.chksr.TabIndex = 43
        Me.chksr.Text = "s"
        Me.ToolTip1.SetToolTip(Me.chksr, "Radial stress")
        Me.chksr.UseVisualStyleBackColor = False
        '
        'cmdPlot
        '
        Me.cmdPlot.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPlot.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlot.Image = CType(resources.GetObject("cmdPlot.Image"), System.Drawing.Image)
        Me.cmdPlot.Location = New System.Drawing.Point(328, 71)
        Me.cmdPlot.Name = "cmdPlot"
        Me.cmdPlot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlot.Size = New System.Drawing.Size(81, 26)
        Me.cmdPlot.TabIndex = 39
        Me.cmdPlot.Tag = "2"
        Me.cmdPlot.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPlot, "Display test data")
        Me.cmdPlot.UseVisualStyleBackColor = False
        '
        'txtFilmResidualStress
        '
        Me.txtFilmResidualStress.AcceptsReturn = True
        Me.txtFilmResidualStress.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFilmResidualStress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilmResidualStress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilmResidualStress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilmResidualStress.Location = New System.Drawing.Point(21, 100)
        Me.txtFilmResidualStress.MaxLength = 0
        Me.txtFilmResidualStress.Name = "txtFilmResidualStress"
        Me.txtFilmResidualStress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilmResidualStress.Size = New System.Drawing.Size(41, 20)
        Me.txtFilmResidualStress.TabIndex = 18
        Me.txtFilmResidualStress.Tag = "24"
        Me.ToolTip1.SetToolTip(Me.txtFilmResidualStress, "Residual stress (+ Tension, - Compression)")
        '
        'txtFilmStrainIndex
        '
        Me.txtFilmStrainIndex.AcceptsReturn = True
        Me.txtFilmStrainIndex.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFilmStrainIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilmStrainIndex.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilmStrainIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilmStrainIndex.Location = New System.Drawing.Point(21, 79)
        Me.txtFilmStrainIndex.MaxLength = 0
        Me.txtFilmStrainIndex.Name = "txtFilmStrainIndex"
        Me.txtFilmStrainIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilmStrainIndex.Size = New System.Drawing.Size(41, 20)
        Me.txtFilmStrainIndex.TabIndex = 17
        Me.txtFilmStrainIndex.Tag = "24"
        Me.ToolTip1.SetToolTip(Me.txtFilmStrainIndex, "Linear strain hardening index (enter 0 for elastic-plastic)")
        '
        'txtFilmYieldStress
        '
        Me.txtFilmYieldStress.AcceptsReturn = True
        Me.txtFilmYieldStress.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFilmYieldStress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilmYieldStress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilmYieldStress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilmYieldStress.Location = New System.Drawing.Point(21, 58)
        Me.txtFilmYieldStress.MaxLength = 0
        Me.txtFilmYieldStress.Name = "txtFilmYieldStress"
        Me.txtFilmYieldStress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilmYieldStress.Size = New System.Drawing.Size(41, 20)
        Me.txtFilmYieldStress.TabIndex = 16
        Me.txtFilmYieldStress.Tag = "24"
        Me.ToolTip1.SetToolTip(Me.txtFilmYieldStress, "Yield stress (enter 0 for elastic)")
        '
        'txtFilmElasticModulus
        '
        Me.txtFilmElasticModulus.AcceptsReturn = True
        Me.txtFilmElasticModulus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFilmElasticModulus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilmElasticModulus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilmElasticModulus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilmElasticModulus.Location = New System.Drawing.Point(21, 16)
        Me.txtFilmElasticModulus.MaxLength = 0
        Me.txtFilmElasticModulus.Name = "txtFilmElasticModulus"
        Me.txtFilmElasticModulus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilmElasticModulus.Size = New System.Drawing.Size(41, 20)
        Me.txtFilmElasticModulus.TabIndex = 14
        Me.txtFilmElasticModulus.Tag = "21"
        Me.ToolTip1.SetToolTip(Me.txtFilmElasticModulus, "Film elastic modulus")
        '
        'txtFilmPoissonsRatio
        '
        Me.txtFilmPoissonsRatio.AcceptsReturn = True
        Me.txtFilmPoissonsRatio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFilmPoissonsRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilmPoissonsRatio.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilmPoissonsRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilmPoissonsRatio.Location = New System.Drawing.Point(21, 37)
        Me.txtFilmPoissonsRatio.MaxLength = 0
        Me.txtFilmPoissonsRatio.Name = "txtFilmPoissonsRatio"
        Me.txtFilmPoissonsRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilmPoissonsRatio.Size = New System.Drawing.Size(41, 20)
        Me.txtFilmPoissonsRatio.TabIndex = 15
        Me.txtFilmPoissonsRatio.Tag = "23"
        Me.ToolTip1.SetToolTip(Me.txtFilmPoissonsRatio, "Film Poisson's ratio ")
        '
        'txtSpecimenStrainIndex
        '
        Me.txtSpecimenStrainIndex.AcceptsReturn = True
        Me.txtSpecimenStrainIndex.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSpecimenStrainIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpecimenStrainIndex.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpecimenStrainIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpecimenStrainIndex.Location = New System.Drawing.Point(21, 79)
        Me.txtSpecimenStrainIndex.MaxLength = 0
        Me.txtSpecimenStrainIndex.Name = "txtSpecimenStrainIndex"
        Me.txtSpecimenStrainIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpecimenStrainIndex.Size = New System.Drawing.Size(41, 20)
        Me.txtSpecimenStrainIndex.TabIndex = 13
        Me.txtSpecimenStrainIndex.Tag = "24"
        Me.ToolTip1.SetToolTip(Me.txtSpecimenStrainIndex, "Linear strain hardening index (enter 0 for elastic-plastic)")
        '
        'txtSpecimenYieldStress
        '
        Me.txtSpecimenYieldStress.AcceptsReturn = True
        Me.txtSpecimenYieldStress.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSpecimenYieldStress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpecimenYieldStress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpecimenYieldStress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpecimenYieldStress.Location = New System.Drawing.Point(21, 58)
        Me.txtSpecimenYieldStress.MaxLength = 0
        Me.txtSpecimenYieldStress.Name = "txtSpecimenYieldStress"
        Me.txtSpecimenYieldStress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpecimenYieldStress.Size = New System.Drawing.Size(41, 20)
        Me.txtSpecimenYieldStress.TabIndex = 12
        Me.txtSpecimenYieldStress.Tag = "24"
        Me.ToolTip1.SetToolTip(Me.txtSpecimenYieldStress, "Yield stress (enter 0 for elastic)")
        '
        'txtSpecimenPoissonsRatio
        '
        Me.txtSpecimenPoissonsRatio.AcceptsReturn = True
        Me.txtSpecimenPoissonsRatio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSpecimenPoissonsRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpecimenPoissonsRatio.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpecimenPoissonsRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpecimenPoissonsRatio.Location = New System.Drawing.Point(21, 37)
        Me.txtSpecimenPoissonsRatio.MaxLength = 0
        Me.txtSpecimenPoissonsRatio.Name = "txtSpecimenPoissonsRatio"
        Me.txtSpecimenPoissonsRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpecimenPoissonsRatio.Size = New System.Drawing.Size(41, 20)
        Me.txtSpecimenPoissonsRatio.TabIndex = 11
        Me.txtSpecimenPoissonsRatio.Tag = "23"
        Me.ToolTip1.SetToolTip(Me.txtSpecimenPoissonsRatio, "Specimen Poisson's ratio ")
        '
        'txtSpecimenElasticModulus
        '
        Me.txtSpecimenElasticModulus.AcceptsReturn = True
        Me.txtSpecimenElasticModulus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSpecimenElasticModulus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpecimenElasticModulus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpecimenElasticModulus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpecimenElasticModulus.Location = New System.Drawing.Point(21, 16)
        Me.txtSpecimenElasticModulus.MaxLength = 0
        Me.txtSpecimenElasticModulus.Name = "txtSpecimenElasticModulus"
        Me.txtSpecimenElasticModulus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpecimenElasticModulus.Size = New System.Drawing.Size(41, 20)
        Me.txtSpecimenElasticModulus.TabIndex = 10
        Me.txtSpecimenElasticModulus.Tag = "21"
        Me.ToolTip1.SetToolTip(Me.txtSpecimenElasticModulus, "Specimen E (Note: assumes rigid indenter for FE analysis)")
        '
        'chkProbeCorrection
        '
        Me.chkProbeCorrection.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkProbeCorrection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProbeCorrection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkProbeCorrection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProbeCorrection.Location = New System.Drawing.Point(8, 60)
        Me.chkProbeCorrection.Name = "chkProbeCorrection"
        Me.chkProbeCorrection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProbeCorrection.Size = New System.Drawing.Size(102, 20)
        Me.chkProbeCorrection.TabIndex = 7
        Me.chkProbeCorrection.Text = "Area function"
        Me.ToolTip1.SetToolTip(Me.chkProbeCorrection, "Include area function in model")
        Me.chkProbeCorrection.UseVisualStyleBackColor = False
        '
        'txtIndenterFriction
        '
        Me.txtIndenterFriction.AcceptsReturn = True
        Me.txtIndenterFriction.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIndenterFriction.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIndenterFriction.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndenterFriction.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIndenterFriction.Location = New System.Drawing.Point(40, 104)
        Me.txtIndenterFriction.MaxLength = 0
        Me.txtIndenterFriction.Name = "txtIndenterFriction"
        Me.txtIndenterFriction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIndenterFriction.Size = New System.Drawing.Size(41, 20)
        Me.txtIndenterFriction.TabIndex = 9
        Me.txtIndenterFriction.Tag = "39"
        Me.ToolTip1.SetToolTip(Me.txtIndenterFriction, "Interfacial friction coefficient")
        '
        'txtIndenterPoissonsRatio
        '
        Me.txtIndenterPoissonsRatio.AcceptsReturn = True
        Me.txtIndenterPoissonsRatio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIndenterPoissonsRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIndenterPoissonsRatio.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndenterPoissonsRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIndenterPoissonsRatio.Location = New System.Drawing.Point(78, 38)
        Me.txtIndenterPoissonsRatio.MaxLength = 0
        Me.txtIndenterPoissonsRatio.Name = "txtIndenterPoissonsRatio"
        Me.txtIndenterPoissonsRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIndenterPoissonsRatio.Size = New System.Drawing.Size(29, 20)
        Me.txtIndenterPoissonsRatio.TabIndex = 6
        Me.txtIndenterPoissonsRatio.Tag = "43"
        Me.ToolTip1.SetToolTip(Me.txtIndenterPoissonsRatio, "Indenter Poisson's ratio")
        '
        'txtIndenterModulus
        '
        Me.txtIndenterModulus.AcceptsReturn = True
        Me.txtIndenterModulus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIndenterModulus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIndenterModulus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndenterModulus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIndenterModulus.Location = New System.Drawing.Point(16, 37)
        Me.txtIndenterModulus.MaxLength = 0
        Me.txtIndenterModulus.Name = "txtIndenterModulus"
        Me.txtIndenterModulus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIndenterModulus.Size = New System.Drawing.Size(41, 20)
        Me.txtIndenterModulus.TabIndex = 5
        Me.txtIndenterModulus.Tag = "42"
        Me.ToolTip1.SetToolTip(Me.txtIndenterModulus, "Indenter elastic modulus")
        '
        'txtFEIndenterAngle
        '
        Me.txtFEIndenterAngle.AcceptsReturn = True
        Me.txtFEIndenterAngle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFEIndenterAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFEIndenterAngle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFEIndenterAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFEIndenterAngle.Location = New System.Drawing.Point(40, 82)
        Me.txtFEIndenterAngle.MaxLength = 0
        Me.txtFEIndenterAngle.Name = "txtFEIndenterAngle"
        Me.txtFEIndenterAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFEIndenterAngle.Size = New System.Drawing.Size(41, 20)
        Me.txtFEIndenterAngle.TabIndex = 8
        Me.txtFEIndenterAngle.Tag = "39"
        Me.ToolTip1.SetToolTip(Me.txtFEIndenterAngle, "Equivalent cone angle")
        '
        'cmbFEIndenterType
        '
        Me.cmbFEIndenterType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbFEIndenterType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFEIndenterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFEIndenterType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbFEIndenterType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFEIndenterType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFEIndenterType.Location = New System.Drawing.Point(8, 13)
        Me.cmbFEIndenterType.Name = "cmbFEIndenterType"
        Me.cmbFEIndenterType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFEIndenterType.Size = New System.Drawing.Size(105, 22)
        Me.cmbFEIndenterType.TabIndex = 4
        Me.cmbFEIndenterType.Tag = "28"
        Me.ToolTip1.SetToolTip(Me.cmbFEIndenterType, "Indenter type")
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(328, 34)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 26)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Return to main menu")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdData
        '
        Me.cmdData.BackColor = System.Drawing.SystemColors.Control
        Me.cmdData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdData.Image = CType(resources.GetObject("cmdData.Image"), System.Drawing.Image)
        Me.cmdData.Location = New System.Drawing.Point(328, 96)
        Me.cmdData.Name = "cmdData"
        Me.cmdData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdData.Size = New System.Drawing.Size(81, 26)
        Me.cmdData.TabIndex = 40
        Me.cmdData.Tag = "3"
        Me.cmdData.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdData, "Display test data")
        Me.cmdData.UseVisualStyleBackColor = False
        '
        'optSurfer
        '
        Me.optSurfer.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSurfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSurfer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSurfer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSurfer.Location = New System.Drawing.Point(9, 34)
        Me.optSurfer.Name = "optSurfer"
        Me.optSurfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSurfer.Size = New System.Drawing.Size(58, 17)
        Me.optSurfer.TabIndex = 55
        Me.optSurfer.TabStop = True
        Me.optSurfer.Text = "Surfer"
        Me.ToolTip1.SetToolTip(Me.optSurfer, "Golden software contour map")
        Me.optSurfer.UseVisualStyleBackColor = False
        '
        'optGrapher
        '
        Me.optGrapher.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optGrapher.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGrapher.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGrapher.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGrapher.Location = New System.Drawing.Point(9, 53)
        Me.optGrapher.Name = "optGrapher"
        Me.optGrapher.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGrapher.Size = New System.Drawing.Size(75, 17)
        Me.optGrapher.TabIndex = 56
        Me.optGrapher.TabStop = True
        Me.optGrapher.Text = "Grapher"
        Me.ToolTip1.SetToolTip(Me.optGrapher, "Golden software Grapher plot")
        Me.optGrapher.UseVisualStyleBackColor = False
        '
        'optText
        '
        Me.optText.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optText.Cursor = System.Windows.Forms.Cursors.Default
        Me.optText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optText.Location = New System.Drawing.Point(9, 15)
        Me.optText.Name = "optText"
        Me.optText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optText.Size = New System.Drawing.Size(70, 17)
        Me.optText.TabIndex = 54
        Me.optText.TabStop = True
        Me.optText.Text = "Text only"
        Me.ToolTip1.SetToolTip(Me.optText, "ASCII text output")
        Me.optText.UseVisualStyleBackColor = False
        '
        'optIBIS
        '
        Me.optIBIS.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optIBIS.Cursor = System.Windows.Forms.Cursors.Default
        Me.optIBIS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optIBIS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optIBIS.Location = New System.Drawing.Point(9, 72)
        Me.optIBIS.Name = "optIBIS"
        Me.optIBIS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optIBIS.Size = New System.Drawing.Size(74, 17)
        Me.optIBIS.TabIndex = 57
        Me.optIBIS.TabStop = True
        Me.optIBIS.Text = "IBIS Data"
        Me.ToolTip1.SetToolTip(Me.optIBIS, "IBIS data file format")
        Me.optIBIS.UseVisualStyleBackColor = False
        '
        'optSurfaceD
        '
        Me.optSurfaceD.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSurfaceD.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSurfaceD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSurfaceD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSurfaceD.Location = New System.Drawing.Point(112, 45)
        Me.optSurfaceD.Name = "optSurfaceD"
        Me.optSurfaceD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSurfaceD.Size = New System.Drawing.Size(94, 32)
        Me.optSurfaceD.TabIndex = 117
        Me.optSurfaceD.TabStop = True
        Me.optSurfaceD.Text = "Surf Disp (dr,dz)"
        Me.ToolTip1.SetToolTip(Me.optSurfaceD, "Deformed geometry along surface (z=0)")
        Me.optSurfaceD.UseVisualStyleBackColor = False
        '
        'optDisplacements
        '
        Me.optDisplacements.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optDisplacements.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDisplacements.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDisplacements.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDisplacements.Location = New System.Drawing.Point(112, 28)
        Me.optDisplacements.Name = "optDisplacements"
        Me.optDisplacements.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDisplacements.Size = New System.Drawing.Size(87, 16)
        Me.optDisplacements.TabIndex = 116
        Me.optDisplacements.TabStop = True
        Me.optDisplacements.Text = "Disp (dr,dz)"
        Me.ToolTip1.SetToolTip(Me.optDisplacements, "Deformed mesh")
        Me.optDisplacements.UseVisualStyleBackColor = False
        '
        'optAxis
        '
        Me.optAxis.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAxis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAxis.Location = New System.Drawing.Point(7, 61)
        Me.optAxis.Name = "optAxis"
        Me.optAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAxis.Size = New System.Drawing.Size(121, 16)
        Me.optAxis.TabIndex = 42
        Me.optAxis.TabStop = True
        Me.optAxis.Text = "Stresses (Axis)"
        Me.ToolTip1.SetToolTip(Me.optAxis, "Axis stresses (r=0)")
        Me.optAxis.UseVisualStyleBackColor = False
        '
        'optSurface
        '
        Me.optSurface.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSurface.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSurface.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSurface.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSurface.Location = New System.Drawing.Point(7, 45)
        Me.optSurface.Name = "optSurface"
        Me.optSurface.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSurface.Size = New System.Drawing.Size(107, 17)
        Me.optSurface.TabIndex = 41
        Me.optSurface.TabStop = True
        Me.optSurface.Text = "Stresses (Surf)"
        Me.ToolTip1.SetToolTip(Me.optSurface, "Surface stresses (z=0)")
        Me.optSurface.UseVisualStyleBackColor = False
        '
        'optStresses
        '
        Me.optStresses.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optStresses.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStresses.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStresses.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStresses.Location = New System.Drawing.Point(7, 29)
        Me.optStresses.Name = "optStresses"
        Me.optStresses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStresses.Size = New System.Drawing.Size(109, 16)
        Me.optStresses.TabIndex = 40
        Me.optStresses.TabStop = True
        Me.optStresses.Text = "Stresses (r,z)"
        Me.ToolTip1.SetToolTip(Me.optStresses, "Stress contours")
        Me.optStresses.UseVisualStyleBackColor = False
        '
        'optPh
        '
        Me.optPh.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optPh.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPh.Location = New System.Drawing.Point(7, 13)
        Me.optPh.Name = "optPh"
        Me.optPh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPh.Size = New System.Drawing.Size(67, 16)
        Me.optPh.TabIndex = 38
        Me.optPh.TabStop = True
        Me.optPh.Text = "P vs h"
        Me.ToolTip1.SetToolTip(Me.optPh, "Load-displacement curve")
        Me.optPh.UseVisualStyleBackColor = False
        '
        'optPlotWindow
        '
        Me.optPlotWindow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optPlotWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPlotWindow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlotWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlotWindow.Location = New System.Drawing.Point(9, 96)
        Me.optPlotWindow.Name = "optPlotWindow"
        Me.optPlotWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPlotWindow.Size = New System.Drawing.Size(74, 34)
        Me.optPlotWindow.TabIndex = 58
        Me.optPlotWindow.TabStop = True
        Me.optPlotWindow.Text = "Plot window"
        Me.ToolTip1.SetToolTip(Me.optPlotWindow, "IBIS data file format")
        Me.optPlotWindow.UseVisualStyleBackColor = False
        '
        'chkHydrostatic
        '
        Me.chkHydrostatic.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkHydrostatic.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHydrostatic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHydrostatic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHydrostatic.Location = New System.Drawing.Point(111, 79)
        Me.chkHydrostatic.Name = "chkHydrostatic"
        Me.chkHydrostatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHydrostatic.Size = New System.Drawing.Size(93, 20)
        Me.chkHydrostatic.TabIndex = 118
        Me.chkHydrostatic.Text = "Hyrodstatic"
        Me.ToolTip1.SetToolTip(Me.chkHydrostatic, "Hydrostatic component")
        Me.chkHydrostatic.UseVisualStyleBackColor = False
        '
        'chkCreateResults
        '
        Me.chkCreateResults.AutoSize = True
        Me.chkCreateResults.Location = New System.Drawing.Point(16, 86)
        Me.chkCreateResults.Name = "chkCreateResults"
        Me.chkCreateResults.Size = New System.Drawing.Size(142, 18)
        Me.chkCreateResults.TabIndex = 94
        Me.chkCreateResults.Text = "Auto Create Result Files"
        Me.ToolTip1.SetToolTip(Me.chkCreateResults, "Automatically proceed to creation of result files")
        Me.chkCreateResults.UseVisualStyleBackColor = True
        '
        'cmbFEAProgram
        '
        Me.cmbFEAProgram.BackColor = System.Drawing.Color.White
        Me.cmbFEAProgram.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFEAProgram.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFEAProgram.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbFEAProgram.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFEAProgram.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFEAProgram.Location = New System.Drawing.Point(109, 15)
        Me.cmbFEAProgram.Name = "cmbFEAProgram"
        Me.cmbFEAProgram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFEAProgram.Size = New System.Drawing.Size(105, 22)
        Me.cmbFEAProgram.TabIndex = 59
        Me.cmbFEAProgram.Tag = "28"
        '
        'txtGridType
        '
        Me.txtGridType.AcceptsReturn = True
        Me.txtGridType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGridType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGridType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGridType.Location = New System.Drawing.Point(110, 44)
        Me.txtGridType.MaxLength = 0
        Me.txtGridType.Name = "txtGridType"
        Me.txtGridType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGridType.Size = New System.Drawing.Size(41, 20)
        Me.txtGridType.TabIndex = 60
        Me.txtGridType.Tag = "39"
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(10, 168)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(400, 197)
        Me.SSTab1.TabIndex = 42
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._SSTab1_TabPage0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame1)
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame2)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraGrid)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdOpen)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdBuild)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraTrajectories)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(392, 171)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Model"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame1.Controls.Add(Me.cmdBrowseFEScriptFile)
        Me.Frame1.Controls.Add(Me.txtFEScriptFile)
        Me.Frame1.Controls.Add(Me.txtIndenterLoad)
        Me.Frame1.Controls.Add(Me.lblAcquisitionScriptFile)
        Me.Frame1.Controls.Add(Me.lblLoadUnits)
        Me.Frame1.Controls.Add(Me.lblForce)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(3, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(234, 63)
        Me.Frame1.TabIndex = 43
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Load"
        '
        'lblAcquisitionScriptFile
        '
        Me.lblAcquisitionScriptFile.BackColor = System.Drawing.Color.Transparent
        Me.lblAcquisitionScriptFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcquisitionScriptFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquisitionScriptFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAcquisitionScriptFile.Location = New System.Drawing.Point(-1, 38)
        Me.lblAcquisitionScriptFile.Name = "lblAcquisitionScriptFile"
        Me.lblAcquisitionScriptFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcquisitionScriptFile.Size = New System.Drawing.Size(39, 17)
        Me.lblAcquisitionScriptFile.TabIndex = 49
        Me.lblAcquisitionScriptFile.Tag = "91"
        Me.lblAcquisitionScriptFile.Text = "Script"
        '
        'lblLoadUnits
        '
        Me.lblLoadUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblLoadUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLoadUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoadUnits.Location = New System.Drawing.Point(81, 15)
        Me.lblLoadUnits.Name = "lblLoadUnits"
        Me.lblLoadUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoadUnits.Size = New System.Drawing.Size(29, 18)
        Me.lblLoadUnits.TabIndex = 48
        Me.lblLoadUnits.Text = "mN"
        '
        'lblForce
        '
        Me.lblForce.BackColor = System.Drawing.Color.Transparent
        Me.lblForce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblForce.Location = New System.Drawing.Point(21, 16)
        Me.lblForce.Name = "lblForce"
        Me.lblForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForce.Size = New System.Drawing.Size(15, 17)
        Me.lblForce.TabIndex = 47
        Me.lblForce.Tag = "75"
        Me.lblForce.Text = "P"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame2.Controls.Add(Me.chkZip)
        Me.Frame2.Controls.Add(Me.txtZipTolerance)
        Me.Frame2.Controls.Add(Me.txtMaximumIterations)
        Me.Frame2.Controls.Add(Me.txtResidualTolerance)
        Me.Frame2.Controls.Add(Me.txtDisplacementTolerance)
        Me.Frame2.Controls.Add(Me.Label24)
        Me.Frame2.Controls.Add(Me.Label23)
        Me.Frame2.Controls.Add(Me.Label22)
        Me.Frame2.Controls.Add(Me.Label21)
        Me.Frame2.Controls.Add(Me.Label20)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(245, 69)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(139, 98)
        Me.Frame2.TabIndex = 50
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Advanced "
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(9, 76)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(28, 16)
        Me.Label24.TabIndex = 60
        Me.Label24.Text = "Zip "
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(9, 14)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(59, 14)
        Me.Label23.TabIndex = 59
        Me.Label23.Text = "Tolerance"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(93, 14)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(17, 15)
        Me.Label22.TabIndex = 58
        Me.Label22.Text = "N"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(9, 53)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(39, 18)
        Me.Label21.TabIndex = 57
        Me.Label21.Text = "Force"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(9, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(39, 18)
        Me.Label20.TabIndex = 56
        Me.Label20.Text = "Disp"
        '
        'fraGrid
        '
        Me.fraGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraGrid.Controls.Add(Me.txtFilmThickness)
        Me.fraGrid.Controls.Add(Me.txtz)
        Me.fraGrid.Controls.Add(Me.txtr)
        Me.fraGrid.Controls.Add(Me.Label19)
        Me.fraGrid.Controls.Add(Me.Label18)
        Me.fraGrid.Controls.Add(Me.lblza)
        Me.fraGrid.Controls.Add(Me.lblra)
        Me.fraGrid.Controls.Add(Me.lblraUnits)
        Me.fraGrid.Controls.Add(Me.lblzaUnits)
        Me.fraGrid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGrid.Location = New System.Drawing.Point(3, 69)
        Me.fraGrid.Name = "fraGrid"
        Me.fraGrid.Padding = New System.Windows.Forms.Padding(0)
        Me.fraGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraGrid.Size = New System.Drawing.Size(111, 98)
        Me.fraGrid.TabIndex = 61
        Me.fraGrid.TabStop = False
        Me.fraGrid.Text = "Model size"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label19.Location = New System.Drawing.Point(85, 64)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(31, 17)
        Me.Label19.TabIndex = 70
        Me.Label19.Tag = "21"
        Me.Label19.Text = "um"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(10, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(35, 18)
        Me.Label18.TabIndex = 69
        Me.Label18.Tag = "42"
        Me.Label18.Text = "Film t"
        '
        'lblza
        '
        Me.lblza.BackColor = System.Drawing.Color.Transparent
        Me.lblza.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblza.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblza.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblza.Location = New System.Drawing.Point(9, 38)
        Me.lblza.Name = "lblza"
        Me.lblza.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblza.Size = New System.Drawing.Size(14, 18)
        Me.lblza.TabIndex = 68
        Me.lblza.Tag = "42"
        Me.lblza.Text = "z"
        '
        'lblra
        '
        Me.lblra.BackColor = System.Drawing.Color.Transparent
        Me.lblra.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblra.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblra.Location = New System.Drawing.Point(10, 18)
        Me.lblra.Name = "lblra"
        Me.lblra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblra.Size = New System.Drawing.Size(11, 17)
        Me.lblra.TabIndex = 67
        Me.lblra.Tag = "39"
        Me.lblra.Text = "r"
        '
        'lblraUnits
        '
        Me.lblraUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblraUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblraUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblraUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblraUnits.Location = New System.Drawing.Point(59, 18)
        Me.lblraUnits.Name = "lblraUnits"
        Me.lblraUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblraUnits.Size = New System.Drawing.Size(29, 17)
        Me.lblraUnits.TabIndex = 66
        Me.lblraUnits.Tag = "39"
        Me.lblraUnits.Text = "um"
        '
        'lblzaUnits
        '
        Me.lblzaUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblzaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblzaUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblzaUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblzaUnits.Location = New System.Drawing.Point(59, 39)
        Me.lblzaUnits.Name = "lblzaUnits"
        Me.lblzaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblzaUnits.Size = New System.Drawing.Size(29, 16)
        Me.lblzaUnits.TabIndex = 65
        Me.lblzaUnits.Tag = "39"
        Me.lblzaUnits.Text = "um"
        '
        'fraTrajectories
        '
        Me.fraTrajectories.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraTrajectories.Controls.Add(Me.chkGeometry)
        Me.fraTrajectories.Controls.Add(Me.optElasticPlastic)
        Me.fraTrajectories.Controls.Add(Me.optElastic)
        Me.fraTrajectories.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraTrajectories.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTrajectories.Location = New System.Drawing.Point(120, 69)
        Me.fraTrajectories.Name = "fraTrajectories"
        Me.fraTrajectories.Padding = New System.Windows.Forms.Padding(0)
        Me.fraTrajectories.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTrajectories.Size = New System.Drawing.Size(120, 98)
        Me.fraTrajectories.TabIndex = 83
        Me.fraTrajectories.TabStop = False
        Me.fraTrajectories.Text = "Solution Type"
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._SSTab1_TabPage1.Controls.Add(Me.chkCreateResults)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblPleaseWait)
        Me._SSTab1_TabPage1.Controls.Add(Me.cmdCalculate)
        Me._SSTab1_TabPage1.Controls.Add(Me.cmdStop)
        Me._SSTab1_TabPage1.Controls.Add(Me.fraOptions)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(392, 171)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Solver"
        '
        'lblPleaseWait
        '
        Me.lblPleaseWait.BackColor = System.Drawing.Color.Transparent
        Me.lblPleaseWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPleaseWait.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPleaseWait.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPleaseWait.Location = New System.Drawing.Point(36, 115)
        Me.lblPleaseWait.Name = "lblPleaseWait"
        Me.lblPleaseWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPleaseWait.Size = New System.Drawing.Size(308, 28)
        Me.lblPleaseWait.TabIndex = 93
        Me.lblPleaseWait.Text = "Solver running, please wait..."
        Me.lblPleaseWait.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraOptions
        '
        Me.fraOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraOptions.Controls.Add(Me.optProgressBar)
        Me.fraOptions.Controls.Add(Me.optNoDisplay)
        Me.fraOptions.Controls.Add(Me.optFullText)
        Me.fraOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOptions.Location = New System.Drawing.Point(3, 5)
        Me.fraOptions.Name = "fraOptions"
        Me.fraOptions.Padding = New System.Windows.Forms.Padding(0)
        Me.fraOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOptions.Size = New System.Drawing.Size(203, 75)
        Me.fraOptions.TabIndex = 89
        Me.fraOptions.TabStop = False
        Me.fraOptions.Text = "Options"
        '
        'optProgressBar
        '
        Me.optProgressBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optProgressBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.optProgressBar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optProgressBar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optProgressBar.Location = New System.Drawing.Point(9, 16)
        Me.optProgressBar.Name = "optProgressBar"
        Me.optProgressBar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optProgressBar.Size = New System.Drawing.Size(134, 17)
        Me.optProgressBar.TabIndex = 34
        Me.optProgressBar.TabStop = True
        Me.optProgressBar.Text = "Progress bar only"
        Me.optProgressBar.UseVisualStyleBackColor = False
        '
        'optNoDisplay
        '
        Me.optNoDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optNoDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoDisplay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNoDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNoDisplay.Location = New System.Drawing.Point(9, 51)
        Me.optNoDisplay.Name = "optNoDisplay"
        Me.optNoDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNoDisplay.Size = New System.Drawing.Size(119, 17)
        Me.optNoDisplay.TabIndex = 36
        Me.optNoDisplay.TabStop = True
        Me.optNoDisplay.Text = "No display"
        Me.optNoDisplay.UseVisualStyleBackColor = False
        '
        'optFullText
        '
        Me.optFullText.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optFullText.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFullText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFullText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFullText.Location = New System.Drawing.Point(10, 34)
        Me.optFullText.Name = "optFullText"
        Me.optFullText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFullText.Size = New System.Drawing.Size(184, 17)
        Me.optFullText.TabIndex = 35
        Me.optFullText.TabStop = True
        Me.optFullText.Text = "Full text progress (recommended)"
        Me.optFullText.UseVisualStyleBackColor = False
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._SSTab1_TabPage2.Controls.Add(Me.fraOutput)
        Me._SSTab1_TabPage2.Controls.Add(Me.cmdCreateResult)
        Me._SSTab1_TabPage2.Controls.Add(Me.fraStresses)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(392, 171)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Results"
        '
        'fraOutput
        '
        Me.fraOutput.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraOutput.Controls.Add(Me.optPlotWindow)
        Me.fraOutput.Controls.Add(Me.optSurfer)
        Me.fraOutput.Controls.Add(Me.optGrapher)
        Me.fraOutput.Controls.Add(Me.optText)
        Me.fraOutput.Controls.Add(Me.optIBIS)
        Me.fraOutput.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutput.Location = New System.Drawing.Point(220, 3)
        Me.fraOutput.Name = "fraOutput"
        Me.fraOutput.Padding = New System.Windows.Forms.Padding(0)
        Me.fraOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOutput.Size = New System.Drawing.Size(87, 163)
        Me.fraOutput.TabIndex = 117
        Me.fraOutput.TabStop = False
        Me.fraOutput.Text = "Output"
        '
        'fraStresses
        '
        Me.fraStresses.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraStresses.Controls.Add(Me.chkHydrostatic)
        Me.fraStresses.Controls.Add(Me.optSurfaceD)
        Me.fraStresses.Controls.Add(Me.optDisplacements)
        Me.fraStresses.Controls.Add(Me.txtLoadCaseFinish)
        Me.fraStresses.Controls.Add(Me.txtLoadCaseStart)
        Me.fraStresses.Controls.Add(Me.optAxis)
        Me.fraStresses.Controls.Add(Me.optSurface)
        Me.fraStresses.Controls.Add(Me.optStresses)
        Me.fraStresses.Controls.Add(Me.optPh)
        Me.fraStresses.Controls.Add(Me.chkVM)
        Me.fraStresses.Controls.Add(Me.chkTR)
        Me.fraStresses.Controls.Add(Me.chkS3)
        Me.fraStresses.Controls.Add(Me.chkS2)
        Me.fraStresses.Controls.Add(Me.chkS1)
        Me.fraStresses.Controls.Add(Me.chktrz)
        Me.fraStresses.Controls.Add(Me.chksz)
        Me.fraStresses.Controls.Add(Me.chkshoop)
        Me.fraStresses.Controls.Add(Me.chksr)
        Me.fraStresses.Controls.Add(Me.Label36)
        Me.fraStresses.Controls.Add(Me.Label26)
        Me.fraStresses.Controls.Add(Me.Label7)
        Me.fraStresses.Controls.Add(Me.Label9)
        Me.fraStresses.Controls.Add(Me.Label8)
        Me.fraStresses.Controls.Add(Me.Label13)
        Me.fraStresses.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraStresses.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStresses.Location = New System.Drawing.Point(2, 3)
        Me.fraStresses.Name = "fraStresses"
        Me.fraStresses.Padding = New System.Windows.Forms.Padding(0)
        Me.fraStresses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStresses.Size = New System.Drawing.Size(212, 170)
        Me.fraStresses.TabIndex = 94
        Me.fraStresses.TabStop = False
        Me.fraStresses.Text = "Results"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(176, 127)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(28, 18)
        Me.Label36.TabIndex = 115
        Me.Label36.Text = "to"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(144, 106)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(34, 30)
        Me.Label26.TabIndex = 114
        Me.Label26.Text = "Load step"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(38, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(14, 12)
        Me.Label7.TabIndex = 113
        Me.Label7.Text = "r"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(33, 134)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(26, 12)
        Me.Label9.TabIndex = 112
        Me.Label9.Text = " rz"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(38, 118)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(16, 12)
        Me.Label8.TabIndex = 111
        Me.Label8.Text = " z"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(33, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(38, 19)
        Me.Label13.TabIndex = 110
        Me.Label13.Text = " hoop"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtGridType)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cmbFEAProgram)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(392, 171)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Setup"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(24, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(81, 17)
        Me.Label4.TabIndex = 61
        Me.Label4.Tag = "39"
        Me.Label4.Text = "Grid Type 1 - 7"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(22, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 17
        Me.Label1.Tag = "39"
        Me.Label1.Text = "FEA Program"
        '
        'fraFilm
        '
        Me.fraFilm.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraFilm.Controls.Add(Me.txtFilmResidualStress)
        Me.fraFilm.Controls.Add(Me.txtFilmStrainIndex)
        Me.fraFilm.Controls.Add(Me.txtFilmYieldStress)
        Me.fraFilm.Controls.Add(Me.txtFilmElasticModulus)
        Me.fraFilm.Controls.Add(Me.txtFilmPoissonsRatio)
        Me.fraFilm.Controls.Add(Me.Label25)
        Me.fraFilm.Controls.Add(Me.Label10)
        Me.fraFilm.Controls.Add(Me.Label6)
        Me.fraFilm.Controls.Add(Me.Label31)
        Me.fraFilm.Controls.Add(Me.Label29)
        Me.fraFilm.Controls.Add(Me.Label2)
        Me.fraFilm.Controls.Add(Me.Label15)
        Me.fraFilm.Controls.Add(Me.Label17)
        Me.fraFilm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraFilm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFilm.Location = New System.Drawing.Point(230, 32)
        Me.fraFilm.Name = "fraFilm"
        Me.fraFilm.Padding = New System.Windows.Forms.Padding(0)
        Me.fraFilm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFilm.Size = New System.Drawing.Size(96, 128)
        Me.fraFilm.TabIndex = 27
        Me.fraFilm.TabStop = False
        Me.fraFilm.Text = "Film"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(7, 102)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(10, 15)
        Me.Label25.TabIndex = 38
        Me.Label25.Tag = "43"
        Me.Label25.Text = "s"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label10.Location = New System.Drawing.Point(64, 103)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(32, 17)
        Me.Label10.TabIndex = 37
        Me.Label10.Tag = "24"
        Me.Label10.Text = "GPa"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(7, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(11, 17)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "x"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label31.Location = New System.Drawing.Point(64, 61)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(32, 17)
        Me.Label31.TabIndex = 32
        Me.Label31.Tag = "24"
        Me.Label31.Text = "GPa"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label29.Location = New System.Drawing.Point(7, 62)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(13, 16)
        Me.Label29.TabIndex = 31
        Me.Label29.Tag = "1354"
        Me.Label29.Text = "Y"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(10, 15)
        Me.Label2.TabIndex = 30
        Me.Label2.Tag = "43"
        Me.Label2.Text = "n"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(7, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(14, 18)
        Me.Label15.TabIndex = 29
        Me.Label15.Tag = "42"
        Me.Label15.Text = "E"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label17.Location = New System.Drawing.Point(64, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(27, 17)
        Me.Label17.TabIndex = 28
        Me.Label17.Tag = "21"
        Me.Label17.Text = "GPa"
        '
        'fraSpecimen
        '
        Me.fraSpecimen.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraSpecimen.Controls.Add(Me.txtSpecimenStrainIndex)
        Me.fraSpecimen.Controls.Add(Me.txtSpecimenYieldStress)
        Me.fraSpecimen.Controls.Add(Me.txtSpecimenPoissonsRatio)
        Me.fraSpecimen.Controls.Add(Me.txtSpecimenElasticModulus)
        Me.fraSpecimen.Controls.Add(Me.Label3)
        Me.fraSpecimen.Controls.Add(Me.Label27)
        Me.fraSpecimen.Controls.Add(Me.lblSpecimenHardness)
        Me.fraSpecimen.Controls.Add(Me.lblSpecimenElasticModulus)
        Me.fraSpecimen.Controls.Add(Me.Label11)
        Me.fraSpecimen.Controls.Add(Me.Label12)
        Me.fraSpecimen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSpecimen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSpecimen.Location = New System.Drawing.Point(132, 32)
        Me.fraSpecimen.Name = "fraSpecimen"
        Me.fraSpecimen.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSpecimen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSpecimen.Size = New System.Drawing.Size(94, 128)
        Me.fraSpecimen.TabIndex = 21
        Me.fraSpecimen.TabStop = False
        Me.fraSpecimen.Text = "Specimen "
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(7, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(11, 17)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "x"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label27.Location = New System.Drawing.Point(64, 62)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(32, 17)
        Me.Label27.TabIndex = 26
        Me.Label27.Tag = "24"
        Me.Label27.Text = "GPa"
        '
        'lblSpecimenHardness
        '
        Me.lblSpecimenHardness.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecimenHardness.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpecimenHardness.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecimenHardness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSpecimenHardness.Location = New System.Drawing.Point(7, 62)
        Me.lblSpecimenHardness.Name = "lblSpecimenHardness"
        Me.lblSpecimenHardness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpecimenHardness.Size = New System.Drawing.Size(13, 16)
        Me.lblSpecimenHardness.TabIndex = 25
        Me.lblSpecimenHardness.Tag = "1354"
        Me.lblSpecimenHardness.Text = "Y"
        '
        'lblSpecimenElasticModulus
        '
        Me.lblSpecimenElasticModulus.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecimenElasticModulus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpecimenElasticModulus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecimenElasticModulus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSpecimenElasticModulus.Location = New System.Drawing.Point(64, 19)
        Me.lblSpecimenElasticModulus.Name = "lblSpecimenElasticModulus"
        Me.lblSpecimenElasticModulus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpecimenElasticModulus.Size = New System.Drawing.Size(32, 17)
        Me.lblSpecimenElasticModulus.TabIndex = 24
        Me.lblSpecimenElasticModulus.Tag = "21"
        Me.lblSpecimenElasticModulus.Text = "GPa"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(7, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(14, 18)
        Me.Label11.TabIndex = 23
        Me.Label11.Tag = "42"
        Me.Label11.Text = "E"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(7, 39)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(10, 15)
        Me.Label12.TabIndex = 22
        Me.Label12.Tag = "43"
        Me.Label12.Text = "n"
        '
        'fraIndenter
        '
        Me.fraIndenter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fraIndenter.Controls.Add(Me.chkProbeCorrection)
        Me.fraIndenter.Controls.Add(Me.txtIndenterFriction)
        Me.fraIndenter.Controls.Add(Me.txtIndenterPoissonsRatio)
        Me.fraIndenter.Controls.Add(Me.txtIndenterModulus)
        Me.fraIndenter.Controls.Add(Me.txtFEIndenterAngle)
        Me.fraIndenter.Controls.Add(Me.cmbFEIndenterType)
        Me.fraIndenter.Controls.Add(Me.Label16)
        Me.fraIndenter.Controls.Add(Me.lblIndenterPoissonsRatio)
        Me.fraIndenter.Controls.Add(Me.lblIndenterModulus)
        Me.fraIndenter.Controls.Add(Me.lblIndenterAngleUnits)
        Me.fraIndenter.Controls.Add(Me.lblIndenterAngle)
        Me.fraIndenter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraIndenter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraIndenter.Location = New System.Drawing.Point(10, 32)
        Me.fraIndenter.Name = "fraIndenter"
        Me.fraIndenter.Padding = New System.Windows.Forms.Padding(0)
        Me.fraIndenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraIndenter.Size = New System.Drawing.Size(118, 128)
        Me.fraIndenter.TabIndex = 15
        Me.fraIndenter.TabStop = False
        Me.fraIndenter.Text = "Indenter"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(26, 106)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(10, 15)
        Me.Label16.TabIndex = 35
        Me.Label16.Tag = "43"
        Me.Label16.Text = "m"
        '
        'lblIndenterPoissonsRatio
        '
        Me.lblIndenterPoissonsRatio.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenterPoissonsRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenterPoissonsRatio.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblIndenterPoissonsRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenterPoissonsRatio.Location = New System.Drawing.Point(64, 40)
        Me.lblIndenterPoissonsRatio.Name = "lblIndenterPoissonsRatio"
        Me.lblIndenterPoissonsRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenterPoissonsRatio.Size = New System.Drawing.Size(10, 15)
        Me.lblIndenterPoissonsRatio.TabIndex = 19
        Me.lblIndenterPoissonsRatio.Tag = "43"
        Me.lblIndenterPoissonsRatio.Text = "n"
        '
        'lblIndenterModulus
        '
        Me.lblIndenterModulus.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenterModulus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenterModulus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndenterModulus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenterModulus.Location = New System.Drawing.Point(3, 39)
        Me.lblIndenterModulus.Name = "lblIndenterModulus"
        Me.lblIndenterModulus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenterModulus.Size = New System.Drawing.Size(14, 18)
        Me.lblIndenterModulus.TabIndex = 18
        Me.lblIndenterModulus.Tag = "42"
        Me.lblIndenterModulus.Text = "E"
        '
        'lblIndenterAngleUnits
        '
        Me.lblIndenterAngleUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenterAngleUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenterAngleUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndenterAngleUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenterAngleUnits.Location = New System.Drawing.Point(82, 84)
        Me.lblIndenterAngleUnits.Name = "lblIndenterAngleUnits"
        Me.lblIndenterAngleUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenterAngleUnits.Size = New System.Drawing.Size(26, 17)
        Me.lblIndenterAngleUnits.TabIndex = 17
        Me.lblIndenterAngleUnits.Text = "deg "
        '
        'lblIndenterAngle
        '
        Me.lblIndenterAngle.BackColor = System.Drawing.Color.Transparent
        Me.lblIndenterAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndenterAngle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndenterAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndenterAngle.Location = New System.Drawing.Point(4, 82)
        Me.lblIndenterAngle.Name = "lblIndenterAngle"
        Me.lblIndenterAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndenterAngle.Size = New System.Drawing.Size(36, 17)
        Me.lblIndenterAngle.TabIndex = 16
        Me.lblIndenterAngle.Tag = "39"
        Me.lblIndenterAngle.Text = "Angle"
        '
        'imgHelp
        '
        Me.imgHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgHelp.Image = CType(resources.GetObject("imgHelp.Image"), System.Drawing.Image)
        Me.imgHelp.Location = New System.Drawing.Point(383, 130)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(26, 26)
        Me.imgHelp.TabIndex = 43
        Me.imgHelp.TabStop = False
        '
        'imgClose
        '
        Me.imgClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(391, 4)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(21, 20)
        Me.imgClose.TabIndex = 44
        Me.imgClose.TabStop = False
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCaption.Location = New System.Drawing.Point(10, 7)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(374, 19)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.Text = "Finite Element Modelling"
        '
        'frmModelling
        '
        Me.AcceptButton = Nothing
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(422, 380)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.cmdPlot)
        Me.Controls.Add(Me.fraFilm)
        Me.Controls.Add(Me.fraSpecimen)
        Me.Controls.Add(Me.fraIndenter)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdData)
        Me.Controls.Add(Me.imgHelp)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.lblCaption)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmModelling"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Modelling"
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.fraGrid.ResumeLayout(False)
        Me.fraGrid.PerformLayout()
        Me.fraTrajectories.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        Me.fraOptions.ResumeLayout(False)
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me.fraOutput.ResumeLayout(False)
        Me.fraStresses.ResumeLayout(False)
        Me.fraStresses.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.fraFilm.ResumeLayout(False)
        Me.fraFilm.PerformLayout()
        Me.fraSpecimen.ResumeLayout(False)
        Me.fraSpecimen.PerformLayout()
        Me.fraIndenter.ResumeLayout(False)
        Me.fraIndenter.PerformLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
