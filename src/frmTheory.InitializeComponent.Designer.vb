Partial Class frmTheory
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCaption = New System.Windows.Forms.Label
        Me.imgHelp = New System.Windows.Forms.PictureBox
        Me.imgClose = New System.Windows.Forms.PictureBox
        Me.fraIndenter = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbIndenterType = New System.Windows.Forms.ComboBox
        Me.lblIndenterAngle = New System.Windows.Forms.Label
        Me.txtIndenterAngle = New System.Windows.Forms.TextBox
        Me.lblIndenterAngleUnits = New System.Windows.Forms.Label
        Me.lblIndenterModulus = New System.Windows.Forms.Label
        Me.txtIndenterModulus = New System.Windows.Forms.TextBox
        Me.lblIndenterPoissonsRatio = New System.Windows.Forms.Label
        Me.txtIndenterPoissonsRatio = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtIndenterEta = New System.Windows.Forms.TextBox
        Me.lblIndenterB = New System.Windows.Forms.Label
        Me.txtIndenterB = New System.Windows.Forms.TextBox
        Me.lblIndentern = New System.Windows.Forms.Label
        Me.txtIndentern = New System.Windows.Forms.TextBox
        Me.lblmc = New System.Windows.Forms.Label
        Me.fraSpecimen = New System.Windows.Forms.GroupBox
        Me.lblSpecimenElasticModulus = New System.Windows.Forms.Label
        Me.txtSpecimenElasticModulus = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtSpecimenPoissonsRatio = New System.Windows.Forms.TextBox
        Me.lblSpecimenHardness = New System.Windows.Forms.Label
        Me.txtSpecimenHardness = New System.Windows.Forms.TextBox
        Me.fraFilm = New System.Windows.Forms.GroupBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage
        Me.cmbCalculationType = New System.Windows.Forms.ComboBox
        Me.lblIndenterLoad = New System.Windows.Forms.Label
        Me.txtIndenterLoad = New System.Windows.Forms.TextBox
        Me.lblIndenterLoadUnits = New System.Windows.Forms.Label
        Me.fraGrid = New System.Windows.Forms.GroupBox
        Me.lblra = New System.Windows.Forms.Label
        Me.txtra = New System.Windows.Forms.TextBox
        Me.lblraUnits = New System.Windows.Forms.Label
        Me.lblza = New System.Windows.Forms.Label
        Me.txtza = New System.Windows.Forms.TextBox
        Me.lblzaUnits = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDelta = New System.Windows.Forms.TextBox
        Me.fraOutput = New System.Windows.Forms.GroupBox
        Me.optText = New System.Windows.Forms.RadioButton
        Me.optGrapher = New System.Windows.Forms.RadioButton
        Me.optSurfer = New System.Windows.Forms.RadioButton
        Me.fraStresses = New System.Windows.Forms.GroupBox
        Me.chksr = New System.Windows.Forms.CheckBox
        Me.chkshoop = New System.Windows.Forms.CheckBox
        Me.chksz = New System.Windows.Forms.CheckBox
        Me.chktrz = New System.Windows.Forms.CheckBox
        Me.chkalpha = New System.Windows.Forms.CheckBox
        Me.chkS1 = New System.Windows.Forms.CheckBox
        Me.chkS2 = New System.Windows.Forms.CheckBox
        Me.chkS3 = New System.Windows.Forms.CheckBox
        Me.chksq = New System.Windows.Forms.CheckBox
        Me.chktq = New System.Windows.Forms.CheckBox
        Me.chktmax = New System.Windows.Forms.CheckBox
        Me.chkHydrostatic = New System.Windows.Forms.CheckBox
        Me.chkTR = New System.Windows.Forms.CheckBox
        Me.chkVM = New System.Windows.Forms.CheckBox
        Me.chkOct = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTheta = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtWeightingFactor = New System.Windows.Forms.TextBox
        Me.fraTrajectories = New System.Windows.Forms.GroupBox
        Me.opts1Traj = New System.Windows.Forms.RadioButton
        Me.opts3Traj = New System.Windows.Forms.RadioButton
        Me.optT1Traj = New System.Windows.Forms.RadioButton
        Me.optT2Traj = New System.Windows.Forms.RadioButton
        Me.optCrackPath = New System.Windows.Forms.RadioButton
        Me.chkMag = New System.Windows.Forms.CheckBox
        Me.fraDisplacements = New System.Windows.Forms.GroupBox
        Me.chkdr = New System.Windows.Forms.CheckBox
        Me.chkdz = New System.Windows.Forms.CheckBox
        Me.cmdCreate = New System.Windows.Forms.Button
        Me.cmdStop = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtLoad = New System.Windows.Forms.TextBox
        Me.cmdElastic = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lblEStar = New System.Windows.Forms.Label
        Me.txtEstar = New System.Windows.Forms.Label
        Me.lbla = New System.Windows.Forms.Label
        Me.txta = New System.Windows.Forms.Label
        Me.txtPlastica = New System.Windows.Forms.Label
        Me.lblpm = New System.Windows.Forms.Label
        Me.txtpm = New System.Windows.Forms.Label
        Me.lblPlasticpm = New System.Windows.Forms.Label
        Me.lblDelta = New System.Windows.Forms.Label
        Me.txtD = New System.Windows.Forms.Label
        Me.txtPlasticD = New System.Windows.Forms.Label
        Me.lbluz = New System.Windows.Forms.Label
        Me.txtuz = New System.Windows.Forms.Label
        Me.txtPlasticuz = New System.Windows.Forms.Label
        Me.imgSphereEquation = New System.Windows.Forms.PictureBox
        Me.imgPunchEquation = New System.Windows.Forms.PictureBox
        Me.imgConeEquation = New System.Windows.Forms.PictureBox
        Me.imgPowerLawEquation = New System.Windows.Forms.PictureBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPowerLawIndex = New System.Windows.Forms.TextBox
        Me.lblns = New System.Windows.Forms.Label
        Me.cmdEta = New System.Windows.Forms.Button
        Me.lblEta = New System.Windows.Forms.Label
        Me.cmdFracture = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblCaption.Location = New System.Drawing.Point(4, 4)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(580, 18)
        Me.lblCaption.Text = "Theory"
        Me.imgHelp.Location = New System.Drawing.Point(598, 4)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(16, 16)
        Me.imgHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgClose.Location = New System.Drawing.Point(618, 4)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(16, 16)
        Me.imgClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fraIndenter.Controls.Add(Me.Label10)
        Me.fraIndenter.Controls.Add(Me.cmbIndenterType)
        Me.fraIndenter.Controls.Add(Me.lblIndenterAngle)
        Me.fraIndenter.Controls.Add(Me.txtIndenterAngle)
        Me.fraIndenter.Controls.Add(Me.lblIndenterAngleUnits)
        Me.fraIndenter.Controls.Add(Me.lblIndenterModulus)
        Me.fraIndenter.Controls.Add(Me.txtIndenterModulus)
        Me.fraIndenter.Controls.Add(Me.lblIndenterPoissonsRatio)
        Me.fraIndenter.Controls.Add(Me.txtIndenterPoissonsRatio)
        Me.fraIndenter.Controls.Add(Me.Label29)
        Me.fraIndenter.Controls.Add(Me.txtIndenterEta)
        Me.fraIndenter.Controls.Add(Me.lblIndenterB)
        Me.fraIndenter.Controls.Add(Me.txtIndenterB)
        Me.fraIndenter.Controls.Add(Me.lblIndentern)
        Me.fraIndenter.Controls.Add(Me.txtIndentern)
        Me.fraIndenter.Controls.Add(Me.lblmc)
        Me.fraIndenter.Location = New System.Drawing.Point(4, 26)
        Me.fraIndenter.Name = "fraIndenter"
        Me.fraIndenter.Size = New System.Drawing.Size(220, 182)
        Me.fraIndenter.Text = "Indenter"
        Me.Label10.Location = New System.Drawing.Point(8, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 18)
        Me.Label10.Text = "Type"
        Me.cmbIndenterType.Location = New System.Drawing.Point(96, 18)
        Me.cmbIndenterType.Name = "cmbIndenterType"
        Me.cmbIndenterType.Size = New System.Drawing.Size(100, 21)
        Me.cmbIndenterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lblIndenterAngle.Location = New System.Drawing.Point(8, 48)
        Me.lblIndenterAngle.Name = "lblIndenterAngle"
        Me.lblIndenterAngle.Size = New System.Drawing.Size(86, 18)
        Me.lblIndenterAngle.Text = "Angle"
        Me.txtIndenterAngle.Location = New System.Drawing.Point(96, 44)
        Me.txtIndenterAngle.Name = "txtIndenterAngle"
        Me.txtIndenterAngle.Size = New System.Drawing.Size(60, 20)
        Me.lblIndenterAngleUnits.Location = New System.Drawing.Point(160, 48)
        Me.lblIndenterAngleUnits.Name = "lblIndenterAngleUnits"
        Me.lblIndenterAngleUnits.Size = New System.Drawing.Size(40, 18)
        Me.lblIndenterAngleUnits.Text = "deg"
        Me.lblIndenterModulus.Location = New System.Drawing.Point(8, 74)
        Me.lblIndenterModulus.Name = "lblIndenterModulus"
        Me.lblIndenterModulus.Size = New System.Drawing.Size(86, 18)
        Me.lblIndenterModulus.Text = "E (GPa)"
        Me.txtIndenterModulus.Location = New System.Drawing.Point(96, 70)
        Me.txtIndenterModulus.Name = "txtIndenterModulus"
        Me.txtIndenterModulus.Size = New System.Drawing.Size(60, 20)
        Me.lblIndenterPoissonsRatio.Location = New System.Drawing.Point(8, 100)
        Me.lblIndenterPoissonsRatio.Name = "lblIndenterPoissonsRatio"
        Me.lblIndenterPoissonsRatio.Size = New System.Drawing.Size(86, 18)
        Me.lblIndenterPoissonsRatio.Text = "Poissons ratio"
        Me.txtIndenterPoissonsRatio.Location = New System.Drawing.Point(96, 96)
        Me.txtIndenterPoissonsRatio.Name = "txtIndenterPoissonsRatio"
        Me.txtIndenterPoissonsRatio.Size = New System.Drawing.Size(60, 20)
        Me.Label29.Location = New System.Drawing.Point(8, 126)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(86, 18)
        Me.Label29.Text = "Eta"
        Me.txtIndenterEta.Location = New System.Drawing.Point(96, 122)
        Me.txtIndenterEta.Name = "txtIndenterEta"
        Me.txtIndenterEta.Size = New System.Drawing.Size(60, 20)
        Me.lblIndenterB.Location = New System.Drawing.Point(8, 152)
        Me.lblIndenterB.Name = "lblIndenterB"
        Me.lblIndenterB.Size = New System.Drawing.Size(20, 18)
        Me.lblIndenterB.Text = "B"
        Me.txtIndenterB.Location = New System.Drawing.Point(30, 148)
        Me.txtIndenterB.Name = "txtIndenterB"
        Me.txtIndenterB.Size = New System.Drawing.Size(50, 20)
        Me.lblIndentern.Location = New System.Drawing.Point(88, 152)
        Me.lblIndentern.Name = "lblIndentern"
        Me.lblIndentern.Size = New System.Drawing.Size(20, 18)
        Me.lblIndentern.Text = "n"
        Me.txtIndentern.Location = New System.Drawing.Point(110, 148)
        Me.txtIndentern.Name = "txtIndentern"
        Me.txtIndentern.Size = New System.Drawing.Size(50, 20)
        Me.lblmc.Location = New System.Drawing.Point(164, 152)
        Me.lblmc.Name = "lblmc"
        Me.lblmc.Size = New System.Drawing.Size(52, 18)
        Me.fraSpecimen.Controls.Add(Me.lblSpecimenElasticModulus)
        Me.fraSpecimen.Controls.Add(Me.txtSpecimenElasticModulus)
        Me.fraSpecimen.Controls.Add(Me.Label27)
        Me.fraSpecimen.Controls.Add(Me.txtSpecimenPoissonsRatio)
        Me.fraSpecimen.Controls.Add(Me.lblSpecimenHardness)
        Me.fraSpecimen.Controls.Add(Me.txtSpecimenHardness)
        Me.fraSpecimen.Location = New System.Drawing.Point(4, 212)
        Me.fraSpecimen.Name = "fraSpecimen"
        Me.fraSpecimen.Size = New System.Drawing.Size(220, 100)
        Me.fraSpecimen.Text = "Specimen"
        Me.lblSpecimenElasticModulus.Location = New System.Drawing.Point(8, 22)
        Me.lblSpecimenElasticModulus.Name = "lblSpecimenElasticModulus"
        Me.lblSpecimenElasticModulus.Size = New System.Drawing.Size(90, 18)
        Me.lblSpecimenElasticModulus.Text = "E (GPa)"
        Me.txtSpecimenElasticModulus.Location = New System.Drawing.Point(100, 18)
        Me.txtSpecimenElasticModulus.Name = "txtSpecimenElasticModulus"
        Me.txtSpecimenElasticModulus.Size = New System.Drawing.Size(60, 20)
        Me.Label27.Location = New System.Drawing.Point(8, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(90, 18)
        Me.Label27.Text = "Poissons ratio"
        Me.txtSpecimenPoissonsRatio.Location = New System.Drawing.Point(100, 44)
        Me.txtSpecimenPoissonsRatio.Name = "txtSpecimenPoissonsRatio"
        Me.txtSpecimenPoissonsRatio.Size = New System.Drawing.Size(60, 20)
        Me.lblSpecimenHardness.Location = New System.Drawing.Point(8, 74)
        Me.lblSpecimenHardness.Name = "lblSpecimenHardness"
        Me.lblSpecimenHardness.Size = New System.Drawing.Size(90, 18)
        Me.lblSpecimenHardness.Text = "H (GPa)"
        Me.txtSpecimenHardness.Location = New System.Drawing.Point(100, 70)
        Me.txtSpecimenHardness.Name = "txtSpecimenHardness"
        Me.txtSpecimenHardness.Size = New System.Drawing.Size(60, 20)
        Me.fraFilm.Location = New System.Drawing.Point(4, 316)
        Me.fraFilm.Name = "fraFilm"
        Me.fraFilm.Size = New System.Drawing.Size(220, 40)
        Me.fraFilm.Text = "Film"
        Me.cmdClose.Location = New System.Drawing.Point(4, 470)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 28)
        Me.cmdClose.Text = "Close"
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.Location = New System.Drawing.Point(230, 26)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.Size = New System.Drawing.Size(406, 474)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmbCalculationType)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblIndenterLoad)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtIndenterLoad)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblIndenterLoadUnits)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraGrid)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraOutput)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraStresses)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraTrajectories)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraDisplacements)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdCreate)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdStop)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Text = "Stress field"
        Me.cmbCalculationType.Location = New System.Drawing.Point(8, 8)
        Me.cmbCalculationType.Name = "cmbCalculationType"
        Me.cmbCalculationType.Size = New System.Drawing.Size(130, 21)
        Me.cmbCalculationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lblIndenterLoad.Location = New System.Drawing.Point(150, 12)
        Me.lblIndenterLoad.Name = "lblIndenterLoad"
        Me.lblIndenterLoad.Size = New System.Drawing.Size(40, 18)
        Me.lblIndenterLoad.Text = "Load"
        Me.txtIndenterLoad.Location = New System.Drawing.Point(192, 8)
        Me.txtIndenterLoad.Name = "txtIndenterLoad"
        Me.txtIndenterLoad.Size = New System.Drawing.Size(60, 20)
        Me.lblIndenterLoadUnits.Location = New System.Drawing.Point(256, 12)
        Me.lblIndenterLoadUnits.Name = "lblIndenterLoadUnits"
        Me.lblIndenterLoadUnits.Size = New System.Drawing.Size(30, 18)
        Me.lblIndenterLoadUnits.Text = "mN"
        Me.fraGrid.Controls.Add(Me.lblra)
        Me.fraGrid.Controls.Add(Me.txtra)
        Me.fraGrid.Controls.Add(Me.lblraUnits)
        Me.fraGrid.Controls.Add(Me.lblza)
        Me.fraGrid.Controls.Add(Me.txtza)
        Me.fraGrid.Controls.Add(Me.lblzaUnits)
        Me.fraGrid.Controls.Add(Me.Label14)
        Me.fraGrid.Controls.Add(Me.txtDelta)
        Me.fraGrid.Location = New System.Drawing.Point(8, 36)
        Me.fraGrid.Name = "fraGrid"
        Me.fraGrid.Size = New System.Drawing.Size(186, 100)
        Me.fraGrid.Text = "Grid"
        Me.lblra.Location = New System.Drawing.Point(8, 22)
        Me.lblra.Name = "lblra"
        Me.lblra.Size = New System.Drawing.Size(40, 18)
        Me.lblra.Text = "r/a"
        Me.txtra.Location = New System.Drawing.Point(50, 18)
        Me.txtra.Name = "txtra"
        Me.txtra.Size = New System.Drawing.Size(60, 20)
        Me.lblraUnits.Location = New System.Drawing.Point(114, 22)
        Me.lblraUnits.Name = "lblraUnits"
        Me.lblraUnits.Size = New System.Drawing.Size(30, 18)
        Me.lblraUnits.Text = "um"
        Me.lblza.Location = New System.Drawing.Point(8, 48)
        Me.lblza.Name = "lblza"
        Me.lblza.Size = New System.Drawing.Size(40, 18)
        Me.lblza.Text = "z/a"
        Me.txtza.Location = New System.Drawing.Point(50, 44)
        Me.txtza.Name = "txtza"
        Me.txtza.Size = New System.Drawing.Size(60, 20)
        Me.lblzaUnits.Location = New System.Drawing.Point(114, 48)
        Me.lblzaUnits.Name = "lblzaUnits"
        Me.lblzaUnits.Size = New System.Drawing.Size(30, 18)
        Me.lblzaUnits.Text = "um"
        Me.Label14.Location = New System.Drawing.Point(8, 74)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 18)
        Me.Label14.Text = "Delta"
        Me.txtDelta.Location = New System.Drawing.Point(50, 70)
        Me.txtDelta.Name = "txtDelta"
        Me.txtDelta.Size = New System.Drawing.Size(60, 20)
        Me.fraOutput.Controls.Add(Me.optText)
        Me.fraOutput.Controls.Add(Me.optGrapher)
        Me.fraOutput.Controls.Add(Me.optSurfer)
        Me.fraOutput.Location = New System.Drawing.Point(200, 36)
        Me.fraOutput.Name = "fraOutput"
        Me.fraOutput.Size = New System.Drawing.Size(190, 100)
        Me.fraOutput.Text = "Output"
        Me.optText.Location = New System.Drawing.Point(8, 20)
        Me.optText.Name = "optText"
        Me.optText.Size = New System.Drawing.Size(100, 20)
        Me.optText.Text = "Text"
        Me.optGrapher.Location = New System.Drawing.Point(8, 44)
        Me.optGrapher.Name = "optGrapher"
        Me.optGrapher.Size = New System.Drawing.Size(100, 20)
        Me.optGrapher.Text = "Grapher"
        Me.optSurfer.Location = New System.Drawing.Point(8, 68)
        Me.optSurfer.Name = "optSurfer"
        Me.optSurfer.Size = New System.Drawing.Size(100, 20)
        Me.optSurfer.Text = "Surfer"
        Me.fraStresses.Controls.Add(Me.chksr)
        Me.fraStresses.Controls.Add(Me.chkshoop)
        Me.fraStresses.Controls.Add(Me.chksz)
        Me.fraStresses.Controls.Add(Me.chktrz)
        Me.fraStresses.Controls.Add(Me.chkalpha)
        Me.fraStresses.Controls.Add(Me.chkS1)
        Me.fraStresses.Controls.Add(Me.chkS2)
        Me.fraStresses.Controls.Add(Me.chkS3)
        Me.fraStresses.Controls.Add(Me.chksq)
        Me.fraStresses.Controls.Add(Me.chktq)
        Me.fraStresses.Controls.Add(Me.chktmax)
        Me.fraStresses.Controls.Add(Me.chkHydrostatic)
        Me.fraStresses.Controls.Add(Me.chkTR)
        Me.fraStresses.Controls.Add(Me.chkVM)
        Me.fraStresses.Controls.Add(Me.chkOct)
        Me.fraStresses.Controls.Add(Me.Label3)
        Me.fraStresses.Controls.Add(Me.txtTheta)
        Me.fraStresses.Controls.Add(Me.Label4)
        Me.fraStresses.Controls.Add(Me.txtWeightingFactor)
        Me.fraStresses.Location = New System.Drawing.Point(8, 140)
        Me.fraStresses.Name = "fraStresses"
        Me.fraStresses.Size = New System.Drawing.Size(382, 150)
        Me.fraStresses.Text = "Stresses"
        Me.chksr.Location = New System.Drawing.Point(8, 18)
        Me.chksr.Name = "chksr"
        Me.chksr.Size = New System.Drawing.Size(118, 20)
        Me.chksr.Text = "sr"
        Me.chkshoop.Location = New System.Drawing.Point(8, 38)
        Me.chkshoop.Name = "chkshoop"
        Me.chkshoop.Size = New System.Drawing.Size(118, 20)
        Me.chkshoop.Text = "s hoop"
        Me.chksz.Location = New System.Drawing.Point(8, 58)
        Me.chksz.Name = "chksz"
        Me.chksz.Size = New System.Drawing.Size(118, 20)
        Me.chksz.Text = "sz"
        Me.chktrz.Location = New System.Drawing.Point(8, 78)
        Me.chktrz.Name = "chktrz"
        Me.chktrz.Size = New System.Drawing.Size(118, 20)
        Me.chktrz.Text = "trz"
        Me.chkalpha.Location = New System.Drawing.Point(8, 98)
        Me.chkalpha.Name = "chkalpha"
        Me.chkalpha.Size = New System.Drawing.Size(118, 20)
        Me.chkalpha.Text = "alpha"
        Me.chkS1.Location = New System.Drawing.Point(132, 18)
        Me.chkS1.Name = "chkS1"
        Me.chkS1.Size = New System.Drawing.Size(118, 20)
        Me.chkS1.Text = "S1"
        Me.chkS2.Location = New System.Drawing.Point(132, 38)
        Me.chkS2.Name = "chkS2"
        Me.chkS2.Size = New System.Drawing.Size(118, 20)
        Me.chkS2.Text = "S2"
        Me.chkS3.Location = New System.Drawing.Point(132, 58)
        Me.chkS3.Name = "chkS3"
        Me.chkS3.Size = New System.Drawing.Size(118, 20)
        Me.chkS3.Text = "S3"
        Me.chksq.Location = New System.Drawing.Point(132, 78)
        Me.chksq.Name = "chksq"
        Me.chksq.Size = New System.Drawing.Size(118, 20)
        Me.chksq.Text = "s q"
        Me.chktq.Location = New System.Drawing.Point(132, 98)
        Me.chktq.Name = "chktq"
        Me.chktq.Size = New System.Drawing.Size(118, 20)
        Me.chktq.Text = "t q"
        Me.chktmax.Location = New System.Drawing.Point(256, 18)
        Me.chktmax.Name = "chktmax"
        Me.chktmax.Size = New System.Drawing.Size(118, 20)
        Me.chktmax.Text = "t max"
        Me.chkHydrostatic.Location = New System.Drawing.Point(256, 38)
        Me.chkHydrostatic.Name = "chkHydrostatic"
        Me.chkHydrostatic.Size = New System.Drawing.Size(118, 20)
        Me.chkHydrostatic.Text = "Hydrostatic"
        Me.chkTR.Location = New System.Drawing.Point(256, 58)
        Me.chkTR.Name = "chkTR"
        Me.chkTR.Size = New System.Drawing.Size(118, 20)
        Me.chkTR.Text = "Tresca"
        Me.chkVM.Location = New System.Drawing.Point(256, 78)
        Me.chkVM.Name = "chkVM"
        Me.chkVM.Size = New System.Drawing.Size(118, 20)
        Me.chkVM.Text = "von Mises"
        Me.chkOct.Location = New System.Drawing.Point(256, 98)
        Me.chkOct.Name = "chkOct"
        Me.chkOct.Size = New System.Drawing.Size(118, 20)
        Me.chkOct.Text = "Octahedral"
        Me.Label3.Location = New System.Drawing.Point(8, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 18)
        Me.Label3.Text = "Angle q (deg)"
        Me.txtTheta.Location = New System.Drawing.Point(90, 120)
        Me.txtTheta.Name = "txtTheta"
        Me.txtTheta.Size = New System.Drawing.Size(50, 20)
        Me.Label4.Location = New System.Drawing.Point(156, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 18)
        Me.Label4.Text = "Weighting factor"
        Me.txtWeightingFactor.Location = New System.Drawing.Point(258, 120)
        Me.txtWeightingFactor.Name = "txtWeightingFactor"
        Me.txtWeightingFactor.Size = New System.Drawing.Size(50, 20)
        Me.fraTrajectories.Controls.Add(Me.opts1Traj)
        Me.fraTrajectories.Controls.Add(Me.opts3Traj)
        Me.fraTrajectories.Controls.Add(Me.optT1Traj)
        Me.fraTrajectories.Controls.Add(Me.optT2Traj)
        Me.fraTrajectories.Controls.Add(Me.optCrackPath)
        Me.fraTrajectories.Controls.Add(Me.chkMag)
        Me.fraTrajectories.Location = New System.Drawing.Point(8, 294)
        Me.fraTrajectories.Name = "fraTrajectories"
        Me.fraTrajectories.Size = New System.Drawing.Size(186, 118)
        Me.fraTrajectories.Text = "Trajectories"
        Me.opts1Traj.Location = New System.Drawing.Point(8, 18)
        Me.opts1Traj.Name = "opts1Traj"
        Me.opts1Traj.Size = New System.Drawing.Size(76, 20)
        Me.opts1Traj.Text = "S1"
        Me.opts3Traj.Location = New System.Drawing.Point(8, 40)
        Me.opts3Traj.Name = "opts3Traj"
        Me.opts3Traj.Size = New System.Drawing.Size(76, 20)
        Me.opts3Traj.Text = "S3"
        Me.optT1Traj.Location = New System.Drawing.Point(8, 62)
        Me.optT1Traj.Name = "optT1Traj"
        Me.optT1Traj.Size = New System.Drawing.Size(76, 20)
        Me.optT1Traj.Text = "T1"
        Me.optT2Traj.Location = New System.Drawing.Point(8, 84)
        Me.optT2Traj.Name = "optT2Traj"
        Me.optT2Traj.Size = New System.Drawing.Size(76, 20)
        Me.optT2Traj.Text = "T2"
        Me.optCrackPath.Location = New System.Drawing.Point(90, 18)
        Me.optCrackPath.Name = "optCrackPath"
        Me.optCrackPath.Size = New System.Drawing.Size(90, 20)
        Me.optCrackPath.Text = "Crack path"
        Me.chkMag.Location = New System.Drawing.Point(90, 40)
        Me.chkMag.Name = "chkMag"
        Me.chkMag.Size = New System.Drawing.Size(90, 20)
        Me.chkMag.Text = "Magnitude"
        Me.fraDisplacements.Controls.Add(Me.chkdr)
        Me.fraDisplacements.Controls.Add(Me.chkdz)
        Me.fraDisplacements.Location = New System.Drawing.Point(200, 294)
        Me.fraDisplacements.Name = "fraDisplacements"
        Me.fraDisplacements.Size = New System.Drawing.Size(190, 70)
        Me.fraDisplacements.Text = "Displacements"
        Me.chkdr.Location = New System.Drawing.Point(8, 20)
        Me.chkdr.Name = "chkdr"
        Me.chkdr.Size = New System.Drawing.Size(80, 20)
        Me.chkdr.Text = "dr"
        Me.chkdz.Location = New System.Drawing.Point(8, 44)
        Me.chkdz.Name = "chkdz"
        Me.chkdz.Size = New System.Drawing.Size(80, 20)
        Me.chkdz.Text = "dz"
        Me.cmdCreate.Location = New System.Drawing.Point(200, 376)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(90, 28)
        Me.cmdCreate.Text = "Create"
        Me.cmdStop.Location = New System.Drawing.Point(298, 376)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(90, 28)
        Me.cmdStop.Text = "Stop"
        Me._SSTab1_TabPage1.Controls.Add(Me.Label22)
        Me._SSTab1_TabPage1.Controls.Add(Me.txtLoad)
        Me._SSTab1_TabPage1.Controls.Add(Me.cmdElastic)
        Me._SSTab1_TabPage1.Controls.Add(Me.Label23)
        Me._SSTab1_TabPage1.Controls.Add(Me.Label24)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblEStar)
        Me._SSTab1_TabPage1.Controls.Add(Me.txtEstar)
        Me._SSTab1_TabPage1.Controls.Add(Me.lbla)
        Me._SSTab1_TabPage1.Controls.Add(Me.txta)
        Me._SSTab1_TabPage1.Controls.Add(Me.txtPlastica)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblpm)
        Me._SSTab1_TabPage1.Controls.Add(Me.txtpm)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblPlasticpm)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblDelta)
        Me._SSTab1_TabPage1.Controls.Add(Me.txtD)
        Me._SSTab1_TabPage1.Controls.Add(Me.txtPlasticD)
        Me._SSTab1_TabPage1.Controls.Add(Me.lbluz)
        Me._SSTab1_TabPage1.Controls.Add(Me.txtuz)
        Me._SSTab1_TabPage1.Controls.Add(Me.txtPlasticuz)
        Me._SSTab1_TabPage1.Controls.Add(Me.imgSphereEquation)
        Me._SSTab1_TabPage1.Controls.Add(Me.imgPunchEquation)
        Me._SSTab1_TabPage1.Controls.Add(Me.imgConeEquation)
        Me._SSTab1_TabPage1.Controls.Add(Me.imgPowerLawEquation)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Text = "Elastic contact"
        Me.Label22.Location = New System.Drawing.Point(8, 12)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 18)
        Me.Label22.Text = "Load (mN)"
        Me.txtLoad.Location = New System.Drawing.Point(90, 8)
        Me.txtLoad.Name = "txtLoad"
        Me.txtLoad.Size = New System.Drawing.Size(70, 20)
        Me.cmdElastic.Location = New System.Drawing.Point(170, 6)
        Me.cmdElastic.Name = "cmdElastic"
        Me.cmdElastic.Size = New System.Drawing.Size(90, 26)
        Me.cmdElastic.Text = "Calculate"
        Me.Label23.Location = New System.Drawing.Point(90, 42)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 18)
        Me.Label23.Text = "Elastic"
        Me.Label24.Location = New System.Drawing.Point(200, 42)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(100, 18)
        Me.Label24.Text = "Plastic"
        Me.lblEStar.Location = New System.Drawing.Point(8, 64)
        Me.lblEStar.Name = "lblEStar"
        Me.lblEStar.Size = New System.Drawing.Size(80, 18)
        Me.lblEStar.Text = "E*"
        Me.txtEstar.Location = New System.Drawing.Point(90, 64)
        Me.txtEstar.Name = "txtEstar"
        Me.txtEstar.Size = New System.Drawing.Size(100, 18)
        Me.lbla.Location = New System.Drawing.Point(8, 86)
        Me.lbla.Name = "lbla"
        Me.lbla.Size = New System.Drawing.Size(80, 18)
        Me.lbla.Text = "a"
        Me.txta.Location = New System.Drawing.Point(90, 86)
        Me.txta.Name = "txta"
        Me.txta.Size = New System.Drawing.Size(100, 18)
        Me.txtPlastica.Location = New System.Drawing.Point(200, 86)
        Me.txtPlastica.Name = "txtPlastica"
        Me.txtPlastica.Size = New System.Drawing.Size(100, 18)
        Me.lblpm.Location = New System.Drawing.Point(8, 108)
        Me.lblpm.Name = "lblpm"
        Me.lblpm.Size = New System.Drawing.Size(80, 18)
        Me.lblpm.Text = "pm"
        Me.txtpm.Location = New System.Drawing.Point(90, 108)
        Me.txtpm.Name = "txtpm"
        Me.txtpm.Size = New System.Drawing.Size(100, 18)
        Me.lblPlasticpm.Location = New System.Drawing.Point(200, 108)
        Me.lblPlasticpm.Name = "lblPlasticpm"
        Me.lblPlasticpm.Size = New System.Drawing.Size(100, 18)
        Me.lblDelta.Location = New System.Drawing.Point(8, 130)
        Me.lblDelta.Name = "lblDelta"
        Me.lblDelta.Size = New System.Drawing.Size(80, 18)
        Me.lblDelta.Text = "D"
        Me.txtD.Location = New System.Drawing.Point(90, 130)
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(100, 18)
        Me.txtPlasticD.Location = New System.Drawing.Point(200, 130)
        Me.txtPlasticD.Name = "txtPlasticD"
        Me.txtPlasticD.Size = New System.Drawing.Size(100, 18)
        Me.lbluz.Location = New System.Drawing.Point(8, 152)
        Me.lbluz.Name = "lbluz"
        Me.lbluz.Size = New System.Drawing.Size(80, 18)
        Me.lbluz.Text = "uz"
        Me.txtuz.Location = New System.Drawing.Point(90, 152)
        Me.txtuz.Name = "txtuz"
        Me.txtuz.Size = New System.Drawing.Size(100, 18)
        Me.txtPlasticuz.Location = New System.Drawing.Point(200, 152)
        Me.txtPlasticuz.Name = "txtPlasticuz"
        Me.txtPlasticuz.Size = New System.Drawing.Size(100, 18)
        Me.imgSphereEquation.Location = New System.Drawing.Point(8, 180)
        Me.imgSphereEquation.Name = "imgSphereEquation"
        Me.imgSphereEquation.Size = New System.Drawing.Size(380, 120)
        Me.imgPunchEquation.Location = New System.Drawing.Point(8, 180)
        Me.imgPunchEquation.Name = "imgPunchEquation"
        Me.imgPunchEquation.Size = New System.Drawing.Size(380, 120)
        Me.imgConeEquation.Location = New System.Drawing.Point(8, 180)
        Me.imgConeEquation.Name = "imgConeEquation"
        Me.imgConeEquation.Size = New System.Drawing.Size(380, 120)
        Me.imgPowerLawEquation.Location = New System.Drawing.Point(8, 180)
        Me.imgPowerLawEquation.Name = "imgPowerLawEquation"
        Me.imgPowerLawEquation.Size = New System.Drawing.Size(380, 120)
        Me._SSTab1_TabPage2.Controls.Add(Me.Label13)
        Me._SSTab1_TabPage2.Controls.Add(Me.txtPowerLawIndex)
        Me._SSTab1_TabPage2.Controls.Add(Me.lblns)
        Me._SSTab1_TabPage2.Controls.Add(Me.cmdEta)
        Me._SSTab1_TabPage2.Controls.Add(Me.lblEta)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Text = "Eta"
        Me.Label13.Location = New System.Drawing.Point(8, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 18)
        Me.Label13.Text = "Power law index"
        Me.txtPowerLawIndex.Location = New System.Drawing.Point(110, 8)
        Me.txtPowerLawIndex.Name = "txtPowerLawIndex"
        Me.txtPowerLawIndex.Size = New System.Drawing.Size(60, 20)
        Me.lblns.Location = New System.Drawing.Point(176, 12)
        Me.lblns.Name = "lblns"
        Me.lblns.Size = New System.Drawing.Size(80, 18)
        Me.cmdEta.Location = New System.Drawing.Point(8, 36)
        Me.cmdEta.Name = "cmdEta"
        Me.cmdEta.Size = New System.Drawing.Size(90, 26)
        Me.cmdEta.Text = "Calculate"
        Me.lblEta.Location = New System.Drawing.Point(110, 42)
        Me.lblEta.Name = "lblEta"
        Me.lblEta.Size = New System.Drawing.Size(120, 18)
        Me._SSTab1_TabPage3.Controls.Add(Me.cmdFracture)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Text = "Fracture"
        Me.cmdFracture.Location = New System.Drawing.Point(8, 8)
        Me.cmdFracture.Name = "cmdFracture"
        Me.cmdFracture.Size = New System.Drawing.Size(90, 26)
        Me.cmdFracture.Text = "Calculate"
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.imgHelp)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.fraIndenter)
        Me.Controls.Add(Me.fraSpecimen)
        Me.Controls.Add(Me.fraFilm)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.SSTab1)
        Me.ClientSize = New System.Drawing.Size(640, 504)
        Me.MaximizeBox = False
        Me.Name = "frmTheory"
        Me.Text = "Theory"
        Me.ToolTip1.SetToolTip(Me.imgHelp, "Help")
        Me.ToolTip1.SetToolTip(Me.imgClose, "Close")
        Me.ResumeLayout(False)

    End Sub
End Class
